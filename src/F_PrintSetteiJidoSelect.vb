Imports ComDB
Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComTeacher
Imports System.Data

Public Class F_PrintSetteiJidoSelect
    Inherits ComControl.ComHimaSubFormA

    Public Property P_OUTPUT() As Boolean() = Nothing

    Public Property C_CL() As ComClass.CL = Nothing

    Public Property chkTenFlg() As Boolean = False

    Private _selectedIndexesList As List(Of Integer) = New List(Of Integer)

    Public Property SelectedIndexesList As List(Of Integer)
        Set(value As List(Of Integer))
            _selectedIndexesList = value
            ApplySelection()
        End Set
        Get
            Return _selectedIndexesList
        End Get
    End Property

    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ProcInit()
    End Sub

    ''' <summary>
    ''' OKボタン押下時に保存処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean
        If ProcExecute() = False Then
            Return False
        End If
        Return True
    End Function

    Private Sub ProcInit()
        ' The key joins class and term with no separator: class 12, term 3 gives
        ' "F_PrintSetteiSelectJIDO_123".
        Dim D_PD As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiSelectJIDO_" & clsGlobal.G_ClassId.ToString() & clsGlobal.G_Gaki.ToString())
        Dim selectedIndexesStr As String
        ' A list assigned through SelectedIndexesList before Load is emptied here and replaced by
        ' the saved default.
        _selectedIndexesList.Clear()
        ' An empty TeacherId means no default was saved for this key.
        If Not String.IsNullOrEmpty(D_PD.TeacherId) Then
            selectedIndexesStr = D_PD.S02
            ' Saved indexes count rows of the filtered list, so they are reused only when the
            ' transferred-pupil filter matches the one they were saved with.
            If D_PD.S01 = chkTenFlg.ToString() Then
                If Not String.IsNullOrEmpty(selectedIndexesStr) Then
                    ' Unparseable or negative entries are dropped, so "0,x,2" restores rows 0 and
                    ' 2.
                    _selectedIndexesList = selectedIndexesStr.Split(","c).Select(Function(s)
                                                                                     Dim n As Integer
                                                                                     Return If(Integer.TryParse(s, n), n, -1)
                                                                                 End Function).Where(Function(n) n >= 0).ToList()
                End If
            End If
        End If
        If fncNameSet() = False Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' リストボックスの児童一覧をセットする
    ''' </summary>
    ''' <returns>true:成功 false:失敗</returns>
    ''' <remarks></remarks>
    Private Function fncNameSet() As Boolean
        Dim dt As DataTable
        Dim dr As DataRow

        fncNameSet = False

        Try
            ' Detached while rebinding so clearing and binding the list do not overwrite the
            ' stored indexes; the Finally reattaches it even on failure.
            RemoveHandler lstJido.SelectedIndexChanged, AddressOf lstJidou_SelectedIndexChanged

            lstJido.DataSource = Nothing
            lstJido.Items.Clear()

            dt = New DataTable()
            dt.Columns.Add("DSPNAME")
            dt.Columns.Add("DSPVAL")

            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
                ' Pupils with TenFlg 1 are left out only when chkTenFlg is True.
                If chkTenFlg = False OrElse jd.TenFlg <> 1 Then
                    dr = dt.NewRow()
                    dr("DSPNAME") = fncFormatIntSyuseki(jd.MeiboNo) & jd.Name
                    dr("DSPVAL") = jd.JidoId
                    dt.Rows.Add(dr)
                End If
            Next jd

            lstJido.DataSource = dt
            lstJido.DisplayMember = "DSPNAME"
            lstJido.ValueMember = "DSPVAL"
            lstJido.SelectedItems.Clear()

            ApplySelection()

            fncNameSet = True

        Catch ex As Exception
            Throw ex
        Finally
            AddHandler lstJido.SelectedIndexChanged, AddressOf lstJidou_SelectedIndexChanged
        End Try

    End Function

    Private Sub ApplySelection()
        ' Before Load the list is empty, so the setter only stores the indexes and fncNameSet
        ' applies them later.
        If lstJido.Items.Count = 0 Then
            Return
        End If
        Dim indexesToSelect As List(Of Integer) = _selectedIndexesList
        lstJido.ClearSelected()
        For Each selectedIndex As Integer In indexesToSelect
            ' Indexes beyond the current row count are skipped.
            If selectedIndex >= 0 AndAlso selectedIndex < lstJido.Items.Count Then
                lstJido.SetSelected(selectedIndex, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pads numbers below 10 with a leading space: 7 gives " 7    ", 12 gives "12    ".
    ''' </summary>
    Private Function fncFormatIntSyuseki(intSyuseki As Integer) As String
        Try
            fncFormatIntSyuseki = String.Empty

            If intSyuseki < 10 Then
                fncFormatIntSyuseki = String.Format(" {0}    ", intSyuseki.ToString())
            Else
                fncFormatIntSyuseki = String.Format("{0}    ", intSyuseki.ToString())
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Private Sub lstJidou_SelectedIndexChanged(sender As Object, e As System.EventArgs)
        Dim i As Integer
        ' Rebuilt from the ListBox each time, so select-all and clear also reach the saved list
        ' through this event.
        _selectedIndexesList = New List(Of Integer)
        For Each i In lstJido.SelectedIndices
            _selectedIndexesList.Add(i)
        Next i
    End Sub

    ''' <summary>
    ''' 全員を選択ボタンクリック時に一覧全選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click
        Dim i As Integer
        Try
            Cursor.Current = Cursors.WaitCursor
            With lstJido
                For i = 0 To .Items.Count - 1
                    .SetSelected(i, True)
                Next
            End With
        Catch ex As Exception
            Throw ex
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 選択をクリアボタンクリック時に一覧の選択を解除
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnUnselect_Click(sender As System.Object, e As System.EventArgs) Handles btnUnSelect.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            With lstJido
                .ClearSelected()
            End With
        Catch ex As Exception
            Throw ex
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' DBへデータ保存処理を行う
    ''' </summary>
    ''' <returns>true:成功 false:失敗</returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean
        Dim RET As Boolean
        Dim D_TC_PD As ComTeacher.TC_PRINT_DEFAULT

        ' The cached record is changed before connecting, so it keeps the new values even if the
        ' database update is rolled back.
        D_TC_PD = SetTC_PRINT_DEFAULT_SELECT_JIDO()
        G_TC.L_TC_PRINT_DEFAULT.SetData(D_TC_PD)

        Try
            '/////////////////////////////////////////////////
            'DBとの接続を開始(トランザクション開始前に行う)
            G_DB.Connect()
            Try
                'トランザクション開始
                G_DB.BeginTransaction()

                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()       'コミット

                RET = True
            Catch ex As Exception
                G_DB.RollBack()     'ロールバック
                ' Failures reach the caller as exceptions, not as False.
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
        Return RET
    End Function

    Private Function SetTC_PRINT_DEFAULT_SELECT_JIDO() As TC_PRINT_DEFAULT
        Dim DataList As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiSelectJIDO_" & clsGlobal.G_ClassId.ToString() & clsGlobal.G_Gaki.ToString())
        DataList.TeacherId = clsGlobal.G_TeacherId
        DataList.Title = "F_PrintSetteiSelectJIDO_" & clsGlobal.G_ClassId.ToString() & clsGlobal.G_Gaki.ToString()
        DataList.S01 = chkTenFlg.ToString()
        DataList.S02 = String.Join(",", _selectedIndexesList)

        Return DataList
    End Function

End Class
