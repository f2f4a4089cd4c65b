Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComShare.MS
Imports ComShare.CS
Imports ComShare.GL
Imports ComClass
Imports ComControl
''' <summary>
''' 学習の記録の設定画面クラス
''' </summary>
''' <remarks>学習の記録の設定を行う</remarks>
Public Class F_PrintSetteiMimenixAyumi
    Inherits ComHimaSubFormA

    '事前処理済フラグ
    Private _LoadFlg As Boolean = False

    '表示元フォーム
    Private _Parent As Form = Nothing

    ''' <summary>印刷デフォルト用</summary>
    Public Property _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = Nothing

    ''' <summary>クラスコレクション</summary>
    Public Property C_CL As CL = Nothing

    ''' <summary>
    ''' Compared as text against S01 of the saved pupil selection. Set it before Load.
    ''' </summary>
    Public Property chkTenFlg As Boolean = False

#Region "Public メソッド"

    ''' <summary>
    ''' Filled at Load from the saved selection, then replaced by the pupil-select dialog.
    ''' </summary>
    Public Property SelectedIndexesList As List(Of Integer) = New List(Of Integer)

    ''' <summary>印刷モード</summary>
    Public WriteOnly Property PrintMode As 印刷モード
        Set(ByVal value As 印刷モード)
            ' ProcInit reads this once at Load, so it must be set before the dialog is shown.
            _PrintMode = value
        End Set
    End Property
    Private _PrintMode As 印刷モード = 印刷モード.学習

    ''' <summary>タイトル</summary>
    Public WriteOnly Property Title As String
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property
    Private _Title As String = Nothing

    ''' <summary>出力形式を返します</summary>
    ''' <returns></returns>
    Public ReadOnly Property OutPut() As 出力形式
        Get
            Return _OutPut
        End Get
    End Property
    Private _OutPut As 出力形式 = 出力形式.Excel

    ''' <summary>教科コード</summary>
    ''' <returns>選択された教科コード</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SubjectCd() As String
        Get
            Return _SubjectCd
        End Get
    End Property
    Private _SubjectCd As String = String.Empty

    ''' <summary>教科名称</summary>
    ''' <returns>選択された教科名称</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SubjectNm() As String
        Get
            Return _SubjectNm
        End Get
    End Property
    Private _SubjectNm As String = String.Empty

    ''' <summary>フォーム名</summary>
    ''' <returns>フォーム名</returns>
    ''' <remarks></remarks>
    Public Property FormName As String = ""

    ''' <summary>
    ''' 表示処理（SHOW）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog() As DialogResult

        Dim P_Ret As DialogResult = DirectCast(Me, Form).ShowDialog()

        ' ProcExecute also runs here after an OK close. Its Boolean result is ignored, so a failed
        ' check can't undo the close.
        If P_Ret = Windows.Forms.DialogResult.OK Then
            ProcExecute()
        End If

        Return P_Ret

    End Function

    ''' <summary>
    ''' 表示処理（SHOW）
    ''' </summary>
    ''' <param name="Parent">表示元フォーム</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal Parent As Form) As DialogResult

        _Parent = Parent
        Dim P_Ret As DialogResult = DirectCast(Me, Form).ShowDialog(Parent)

        If P_Ret = Windows.Forms.DialogResult.OK Then
            ProcExecute()
        End If

        Return P_Ret

    End Function

#End Region

#Region "Private イベント"

    ''' <summary>
    ''' ロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load

        Try

            ' True only while ProcInit runs. Finally clears it even if ProcInit throws.
            _LoadFlg = True

            '初期処理
            ProcInit()

        Finally

            _LoadFlg = False

        End Try

    End Sub

    ''' <summary>
    ''' OKボタン押下時
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean

        'OK
        If (ProcExecute() = False) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' 出力形式の変更時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbOutPut1_CheckedChanged(sender As Object, e As EventArgs) _
        Handles rdbOutPut1.CheckedChanged, rdbOutPut2.CheckedChanged

        '出力形式の制御
        ControlOutPut()

    End Sub

#End Region

#Region "Private メソッド"

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcInit()

        Me.IconImage = "アイコン_Excel出力"
        Me.TitleString = "出力の設定"
        Me.pnlFnc2.Title = "出力記号の設定"

        'コンボボックスの生成
        CreateComboBox()

        ' Setting Checked raises CheckedChanged, which calls ControlOutPut before the saved format
        ' is applied below.
        rdbOutPut1.Checked = True

        Dim objTC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

        Select Case _PrintMode

            Case Is = 印刷モード.学習

                '出力記号区分は、基本設定から設定
                objTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)

                ' The key is built from G_Nen and G_Gaki, e.g. "F_KantenSettei32". An empty
                ' TeacherId means no saved record exists, so the built-in symbols are used.
                If (String.IsNullOrEmpty(objTC_PRINT_DEFAULT.TeacherId)) Then
                    txtHyokaA.Text = "A"
                    txtHyokaB.Text = "B"
                    txtHyokaC.Text = "C"
                    txtHyokaD.Text = "D"
                    txtHyokaE.Text = "E"
                    txtHyotei5.Text = "5"
                    txtHyotei4.Text = "4"
                    txtHyotei3.Text = "3"
                    txtHyotei2.Text = "2"
                    txtHyotei1.Text = "1"
                Else
                    txtHyokaA.Text = objTC_PRINT_DEFAULT.S11
                    txtHyokaB.Text = objTC_PRINT_DEFAULT.S12
                    txtHyokaC.Text = objTC_PRINT_DEFAULT.S13
                    txtHyokaD.Text = objTC_PRINT_DEFAULT.S14
                    txtHyokaE.Text = objTC_PRINT_DEFAULT.S15
                    txtHyotei5.Text = objTC_PRINT_DEFAULT.S16
                    txtHyotei4.Text = objTC_PRINT_DEFAULT.S17
                    txtHyotei3.Text = objTC_PRINT_DEFAULT.S18
                    txtHyotei2.Text = objTC_PRINT_DEFAULT.S19
                    txtHyotei1.Text = objTC_PRINT_DEFAULT.S20
                End If

                lblHyokaA.Visible = True
                lblHyokaB.Visible = True
                lblHyokaC.Visible = True
                ' A, B and C are always shown. D appears from 4 levels and E from 5.
                lblHyokaD.Visible = (GetGakDankai() >= 4)
                lblHyokaE.Visible = (GetGakDankai() >= 5)

                txtHyokaA.Visible = True
                txtHyokaB.Visible = True
                txtHyokaC.Visible = True
                txtHyokaD.Visible = (GetGakDankai() >= 4)
                txtHyokaE.Visible = (GetGakDankai() >= 5)

                ' 1 and 2 are always shown. 3, 4 and 5 appear as the level count reaches them.
                lblHyotei5.Visible = (GetHyoteiDankai() >= 5)
                lblHyotei4.Visible = (GetHyoteiDankai() >= 4)
                lblHyotei3.Visible = (GetHyoteiDankai() >= 3)
                lblHyotei2.Visible = True
                lblHyotei1.Visible = True

                txtHyotei5.Visible = (GetHyoteiDankai() >= 5)
                txtHyotei4.Visible = (GetHyoteiDankai() >= 4)
                txtHyotei3.Visible = (GetHyoteiDankai() >= 3)
                txtHyotei2.Visible = True
                txtHyotei1.Visible = True

                SetHyoteiLocation(GetHyoteiDankai())
            Case Is = 印刷モード.指導要録

                '出力記号区分は、印刷デフォルトから設定
                If (String.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId)) Then
                    txtHyokaA.Text = "A"
                    txtHyokaB.Text = "B"
                    txtHyokaC.Text = "C"
                    txtHyotei3.Text = "3"
                    txtHyotei2.Text = "2"
                    txtHyotei1.Text = "1"
                Else
                    txtHyokaA.Text = _TC_PRINT_DEFAULT.S11
                    txtHyokaB.Text = _TC_PRINT_DEFAULT.S12
                    txtHyokaC.Text = _TC_PRINT_DEFAULT.S13
                    txtHyotei3.Text = _TC_PRINT_DEFAULT.S18
                    txtHyotei2.Text = _TC_PRINT_DEFAULT.S19
                    txtHyotei1.Text = _TC_PRINT_DEFAULT.S20
                End If

                lblHyokaA.Visible = True
                lblHyokaB.Visible = True
                lblHyokaC.Visible = True
                lblHyokaD.Visible = False
                lblHyokaE.Visible = False

                txtHyokaA.Visible = True
                txtHyokaB.Visible = True
                txtHyokaC.Visible = True
                txtHyokaD.Visible = False
                txtHyokaE.Visible = False

                lblHyotei5.Visible = False
                lblHyotei4.Visible = False
                lblHyotei3.Visible = True
                lblHyotei2.Visible = True
                lblHyotei1.Visible = True

                txtHyotei5.Visible = False
                txtHyotei4.Visible = False
                txtHyotei3.Visible = True
                txtHyotei2.Visible = True
                txtHyotei1.Visible = True

                SetHyoteiLocation(3)
        End Select

        '出力形式の制御
        ControlOutPut()

        ' S01 "1" means Excel and "2" means CSV, and any other value falls back to Excel. S43 is
        ' read even when no record exists, so FindData has to return an object with an empty
        ' TeacherId rather than Nothing.
        Dim objTC_PRINT_DEFAULT2 = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiMimenixAyumi")
        If (String.IsNullOrEmpty(objTC_PRINT_DEFAULT2.TeacherId)) Then
            rdbOutPut1.Checked = True
        Else
            Select Case objTC_PRINT_DEFAULT2.S01
                Case Is = "1"
                    rdbOutPut1.Checked = True
                Case Is = "2"
                    rdbOutPut2.Checked = True
                Case Else
                    rdbOutPut1.Checked = True
            End Select
        End If

        '出力児童の選択
        pnlFnc5.Visible = True
        Select Case objTC_PRINT_DEFAULT2.S43
            Case Is = "1"
                chkJidoSelect.Checked = True
                btnSelectJido.Enabled = True
            Case Else
                chkJidoSelect.Checked = False
                btnSelectJido.Enabled = False
        End Select

        ' The key combines G_ClassId and G_Gaki, e.g. "F_PrintSetteiSelectJIDO_" + "12" + "1". S01
        ' must equal chkTenFlg.ToString ("True" or "False") and S02 must be non-empty, or the
        ' saved pupil selection is ignored and the list stays empty.
        Dim objTC_PRINT_DEFAULT_Select = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiSelectJIDO_" + G_ClassId.ToString + G_Gaki.ToString)
        SelectedIndexesList.Clear()
        If (Not String.IsNullOrEmpty(objTC_PRINT_DEFAULT_Select.TeacherId)) Then
            Dim TenFlg As String = objTC_PRINT_DEFAULT_Select.S01
            Dim strSelectJido As String = objTC_PRINT_DEFAULT_Select.S02
            If TenFlg = chkTenFlg.ToString AndAlso Not String.IsNullOrEmpty(strSelectJido) Then
                ' S02 is a comma-separated index list. Entries that don't parse or are negative
                ' are dropped, so "0,3,x,-1,5" gives [0, 3, 5].
                SelectedIndexesList = strSelectJido.Split(","c).Select(
                    Function(s As String) As Integer
                        Dim num As Integer
                        Return If(Integer.TryParse(s, num), num, -1)
                    End Function).Where(Function(num As Integer) num >= 0).ToList()
            End If
        End If

    End Sub

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean

        '出力する児童を1人以上選択しなければ印刷する事はできません。
        Dim b2 As Boolean = chkJidoSelect.Checked
        ' With pupil selection on, at least one pupil is required. Otherwise nothing is saved and
        ' the dialog stays open.
        If (b2 And Me.SelectedIndexesList.Count = 0) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.選択不可, "児童")
            Return False
        End If

        ' All three records are first put into the in-memory list. updateM_PRINT_DEFAULT writes
        ' them to the database together in one transaction.
        SetTC_PRINT_DEFAULT()

        If _PrintMode = 印刷モード.学習 Then
            Dim objTC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT_AYUMI()
            G_TC.L_TC_PRINT_DEFAULT.SetData(objTC_PRINT_DEFAULT)
        End If

        Dim objTC_PRINT_DEFAULT2 = SetTC_PRINT_DEFAULT_MIMENIX()
        G_TC.L_TC_PRINT_DEFAULT.SetData(objTC_PRINT_DEFAULT2)

        Try
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()

                ' OutPut and the subject are set only after the commit. If the update fails they
                ' keep their earlier values.
                Select Case True

                    Case (True = rdbOutPut1.Checked)
                        _OutPut = 出力形式.Excel
                    Case (True = rdbOutPut2.Checked)
                        _OutPut = 出力形式.CSV

                End Select

                '選択された教科名称とコードを保持
                _SubjectCd = CStr(CType(cmbSubjectCd.SelectedItem, ComSys.SY_SUBJECT).SubjectCd)
                _SubjectNm = CType(cmbSubjectCd.SelectedItem, ComSys.SY_SUBJECT).SubjectNm

                Return True

            Catch ex As Exception
                ' Undo any partial write of the default records, then let the error reach the
                ' caller. The Finally below disconnects in every case.
                G_DB.RollBack()
                Throw
            End Try

        Finally
            G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' 先生デフォルト取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTC_PRINT_DEFAULT()
        ' The caller's record is keyed by FormName through Title, so set FormName before OK.
        _TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        _TC_PRINT_DEFAULT.Title = Me.FormName
        ' S11 to S20 of the caller's record are updated only in this mode. S14 to S17 come from
        ' boxes that are hidden in this mode and never filled from defaults.
        If _PrintMode = 印刷モード.指導要録 Then
            _TC_PRINT_DEFAULT.S11 = txtHyokaA.Text 'A
            _TC_PRINT_DEFAULT.S12 = txtHyokaB.Text 'B
            _TC_PRINT_DEFAULT.S13 = txtHyokaC.Text 'C
            _TC_PRINT_DEFAULT.S14 = txtHyokaD.Text 'D
            _TC_PRINT_DEFAULT.S15 = txtHyokaE.Text 'E
            _TC_PRINT_DEFAULT.S16 = txtHyotei5.Text '5
            _TC_PRINT_DEFAULT.S17 = txtHyotei4.Text '4
            _TC_PRINT_DEFAULT.S18 = txtHyotei3.Text '3
            _TC_PRINT_DEFAULT.S19 = txtHyotei2.Text '2
            _TC_PRINT_DEFAULT.S20 = txtHyotei1.Text
        End If

        G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT)
    End Sub

    ''' <summary>
    ''' Writes all ten symbols, including boxes hidden for the current level count.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT_AYUMI() As ComTeacher.TC_PRINT_DEFAULT

        Dim objTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)
        objTC_PRINT_DEFAULT.TeacherId = G_TeacherId
        objTC_PRINT_DEFAULT.Title = "F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString
        objTC_PRINT_DEFAULT.S11 = txtHyokaA.Text 'A
        objTC_PRINT_DEFAULT.S12 = txtHyokaB.Text 'B
        objTC_PRINT_DEFAULT.S13 = txtHyokaC.Text 'C
        objTC_PRINT_DEFAULT.S14 = txtHyokaD.Text 'D
        objTC_PRINT_DEFAULT.S15 = txtHyokaE.Text 'E
        objTC_PRINT_DEFAULT.S16 = txtHyotei5.Text '5
        objTC_PRINT_DEFAULT.S17 = txtHyotei4.Text '4
        objTC_PRINT_DEFAULT.S18 = txtHyotei3.Text '3
        objTC_PRINT_DEFAULT.S19 = txtHyotei2.Text '2
        objTC_PRINT_DEFAULT.S20 = txtHyotei1.Text

        Return objTC_PRINT_DEFAULT

    End Function

    Private Function SetTC_PRINT_DEFAULT_MIMENIX() As ComTeacher.TC_PRINT_DEFAULT

        Dim objTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiMimenixAyumi")
        objTC_PRINT_DEFAULT.TeacherId = G_TeacherId
        objTC_PRINT_DEFAULT.Title = "F_PrintSetteiMimenixAyumi"
        ' If neither option is checked, S01 keeps its previous value.
        Select Case True
            Case (True = rdbOutPut1.Checked)
                objTC_PRINT_DEFAULT.S01 = "1"
            Case (True = rdbOutPut2.Checked)
                objTC_PRINT_DEFAULT.S01 = "2"
        End Select

        '出力児童の選択
        If chkJidoSelect.Checked = True Then
            objTC_PRINT_DEFAULT.S43 = "1"
        Else
            objTC_PRINT_DEFAULT.S43 = "0"
        End If


        Return objTC_PRINT_DEFAULT

    End Function


    ''' <summary>
    ''' コンボボックス生成関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateComboBox()

        '教科コンボボックスを設定
        SetSubjectCombo(Me.cmbSubjectCd)

    End Sub

    ''' <summary>
    ''' 教科コンボボックスの設定
    ''' </summary>
    ''' <param name="cmbObj">設定するコンボボックス</param>
    ''' <remarks></remarks>
    Private Sub SetSubjectCombo(ByVal cmbObj As ComClassicComboBox)

        Dim List = G_SY.L_SY_SUBJECT.GetTestSubject(False, G_Nen)

        For Each obj In List

            '担任（教科担任だけど、専科教員として登録された教科を持っているケース）であれば
            If G_TeacherKbn.ToString = InputCharTypeExtend.ToID(clsCst.先生区分.担任) Then
                '画面対象の教科コードが、専科教員として登録されている教科コードでない場合
                If Not G_TC.CheckSenkaSubject(G_Nen, obj.SubjectCd) Then
                    '教科コンボボックスから該当の教科を除外する
                    Continue For
                End If
            End If
            cmbSubjectCd.Items.Add(obj)
        Next

        ' SelectedIndex = 0 throws ArgumentOutOfRangeException when the filter leaves no subject.
        cmbSubjectCd.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' 出力形式の制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlOutPut()

        Select Case True

            ' Excel needs no subject, so the combo is hidden and the panel title cleared.
            Case (True = rdbOutPut1.Checked)
                pnlFnc3.Title = String.Empty
                cmbSubjectCd.Visible = False

            Case (True = rdbOutPut2.Checked)
                pnlFnc3.Title = "教科の選択"
                cmbSubjectCd.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' Number of evaluation levels (A to E) saved in the "F_KantenSettei" record. It is 3 when no
    ''' record exists, and every call reads that record again.
    ''' </summary>
    Private Function GetGakDankai() As Integer

        Dim objTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)
        If (Not String.IsNullOrEmpty(objTC_PRINT_DEFAULT.TeacherId)) Then
            ' CType throws InvalidCastException when S01 is empty or not numeric.
            Return CType(objTC_PRINT_DEFAULT.S01, Integer)
        End If

        Return 3

    End Function

    ''' <summary>
    ''' Number of rating levels saved in S02 of the same record. It is 3 when no record exists, and
    ''' non-numeric text throws the same way.
    ''' </summary>
    Private Function GetHyoteiDankai() As Integer

        Dim objTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)
        If (Not String.IsNullOrEmpty(objTC_PRINT_DEFAULT.TeacherId)) Then
            Return CType(objTC_PRINT_DEFAULT.S02, Integer)
        End If

        Return 3

    End Function

    ''' <summary>
    ''' Packs the visible rating boxes left to right, e.g. level 3 puts 3, 2 and 1 on one row. A
    ''' value of 5 or any value not listed keeps the designer layout.
    ''' </summary>
    Private Sub SetHyoteiLocation(ByVal HyoteiDankai As Integer)
        Select Case HyoteiDankai

            Case 4
                lblHyotei4.Location = New System.Drawing.Point(41, 96)
                txtHyotei4.Location = New System.Drawing.Point(80, 91)
                lblHyotei3.Location = New System.Drawing.Point(136, 96)
                txtHyotei3.Location = New System.Drawing.Point(175, 91)
                lblHyotei2.Location = New System.Drawing.Point(231, 96)
                txtHyotei2.Location = New System.Drawing.Point(270, 91)
                lblHyotei1.Location = New System.Drawing.Point(41, 124)
                txtHyotei1.Location = New System.Drawing.Point(80, 119)
            Case 3
                lblHyotei3.Location = New System.Drawing.Point(41, 96)
                txtHyotei3.Location = New System.Drawing.Point(80, 91)
                lblHyotei2.Location = New System.Drawing.Point(136, 96)
                txtHyotei2.Location = New System.Drawing.Point(175, 91)
                lblHyotei1.Location = New System.Drawing.Point(231, 96)
                txtHyotei1.Location = New System.Drawing.Point(270, 91)
            Case 2
                lblHyotei2.Location = New System.Drawing.Point(41, 96)
                txtHyotei2.Location = New System.Drawing.Point(80, 91)
                lblHyotei1.Location = New System.Drawing.Point(136, 96)
                txtHyotei1.Location = New System.Drawing.Point(175, 91)
        End Select
    End Sub

#End Region


    Public Enum 印刷モード
        学習
        指導要録
    End Enum

    ''' <summary>
    ''' The saved S01 uses "1" and "2", not these ordinals (Excel = 0, CSV = 1), so keep the two
    ''' separate when persisting.
    ''' </summary>
    Public Enum 出力形式
        Excel
        CSV
    End Enum

    Private Sub chkJidoSelect_CheckedChanged(sender As Object, e As EventArgs) Handles chkJidoSelect.CheckedChanged
        ' The select button is usable only while the checkbox is on.
        If chkJidoSelect.Checked Then
            btnSelectJido.Enabled = True
        Else
            btnSelectJido.Enabled = False
        End If
    End Sub

    Private Sub btnSelectJido_Click(sender As Object, e As EventArgs) Handles btnSelectJido.Click
        Dim btnResult As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim SelectedJidoIndexesList As List(Of Integer) = Nothing
        Dim OpenedF_PrintSetteiJidoSelect As Boolean = False

        Using Frm = New F_PrintSetteiJidoSelect
            '最初入っているインデックス
            Frm.C_CL = C_CL
            Frm.SelectedIndexesList = Me.SelectedIndexesList
            btnResult = Frm.ShowDialog()
            ' This runs whatever button closed the child form, so its list replaces this one even
            ' on Cancel.
            Me.SelectedIndexesList = Frm.SelectedIndexesList
        End Using

        If btnResult = Windows.Forms.DialogResult.OK Then
        End If
    End Sub

End Class
