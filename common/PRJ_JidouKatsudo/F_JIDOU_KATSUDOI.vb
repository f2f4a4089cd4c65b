Namespace PRJ_JidouKatsudo

    ''' <summary>
    ''' 行動の記録: the ten behaviour items (JD_INFO.Kodo(1..10), ○ or blank) of the class's pupils
    ''' in the term, the item names from the teacher's "F_PrintSetteiKodo" row (S01..S10; the
    ''' standard names when there is none). A click or the space key on a cell marks or clears it,
    ''' Delete clears it, anything typed into it marks it. 戻る stores the records. The
    ''' linkage button stores them and raises 校務支援連携指導要録 with the class data shown and the
    ''' hide-transferred-pupils box; a handler that cancels is reported to the teacher.
    ''' ExecMode 3 (校務支援, the cumulative record) works on the whole year (term 9) only.
    ''' </summary>
    Public Class F_JIDOU_KATSUDOI
        Inherits ComControl.ComHimaFormC

        ''' <summary>Asks the program to export the behaviour record of the class to the school-affairs system.</summary>
        Public Event 校務支援連携指導要録(ByVal TCN As ComTeacher.TCN, ByVal CL As ComClass.CL, ByVal blnTenFlg As Boolean, ByVal e As System.ComponentModel.CancelEventArgs)

        ''' <summary>3 = for the school-affairs cumulative record (year only); other values show every term.</summary>
        Public Property ExecMode As Integer
        ''' <summary>True when opened from another screen: the class stays the one that screen has chosen.</summary>
        Public Property IsSubDialog As Boolean

        Friend WithEvents grdKodo As DataGridView
        Friend WithEvents chkTenFlg As ComControl.ComCheckBox
        Friend WithEvents btnRenkei As ComControl.ComHimaButton

        Private Const MARU As String = "○"
        Private Const COL_KODO As Integer = 2
        Private Const KODO_COUNT As Integer = 10
        Private Shared ReadOnly DefaultNames As String() = {"基本的な生活習慣", "健康・体力の向上", "自主・自律", "責任感", "創意工夫",
                                                            "思いやり・協力", "生命尊重・自然愛護", "勤労・奉仕", "公正・公平", "公共心・公徳心"}

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            Me.Title = "行動の記録"
            grdKodo = New DataGridView With {.Name = "grdKodo", .Dock = DockStyle.Fill, .AllowUserToAddRows = False,
                                             .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .RowHeadersVisible = False,
                                             .SelectionMode = DataGridViewSelectionMode.CellSelect, .BackgroundColor = Color.White,
                                             .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing,
                                             .ColumnHeadersHeight = 60, .EditMode = DataGridViewEditMode.EditProgrammatically, .ReadOnly = True}
            ' Read-only as well: under Mono the grid opens a cell editor on a double-click or a key even
            ' when editing is programmatic. Only SetKodo changes a cell.
            grdKodo.Columns.Add("colNo", "番号")
            grdKodo.Columns.Add("colName", "氏名")
            grdKodo.Columns(0).Width = 46
            grdKodo.Columns(1).Width = 130
            For i As Integer = 0 To 1
                grdKodo.Columns(i).ReadOnly = True
                grdKodo.Columns(i).Frozen = True
            Next
            For i As Integer = 1 To KODO_COUNT
                Dim c As Integer = grdKodo.Columns.Add("colKodo" & i.ToString(), String.Empty)
                grdKodo.Columns(c).Width = 62
                grdKodo.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
                grdKodo.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                grdKodo.Columns(c).HeaderCell.Style.WrapMode = DataGridViewTriState.True
            Next
            pnlFill.Controls.Add(grdKodo)

            chkTenFlg = New ComControl.ComCheckBox With {.Name = "chkTenFlg", .Text = "転出児童を表示しない", .Location = New Point(10, 60), .Size = New Size(180, 24)}
            btnRenkei = New ComControl.ComHimaButton With {.Name = "btnRenkei", .Caption = "校務支援システム連携", .ImageName = "B_校務支援システム連携",
                                                           .Location = New Point(10, 100), .Size = New Size(180, 40)}
            pnlRight.Controls.Add(chkTenFlg)
            pnlRight.Controls.Add(btnRenkei)
            ResumeLayout(False)
        End Sub

        Protected Overrides Sub PreInitialDataClass()
            Me.EXCELボタン = False
            Me.教科コンボ使用 = False
            Me.SetExecModeFrame(フレームモード.指導要録)
            If ExecMode = 3 Then
                Me.SubTitle = "【指導要録】"
                Me.学期コンボ種類 = 学期種類.年間のみ
            End If
            If IsSubDialog Then Me.学級コンボ使用 = False
        End Sub

        Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
            Dim names As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")
            If String.IsNullOrEmpty(names.TeacherId) Then
                ' The standard names go into the teacher's list, as the program's other readers of
                ' the row do, so the exports started from here head their columns with them too.
                names.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
                names.Title = "F_PrintSetteiKodo"
                For i As Integer = 1 To KODO_COUNT
                    names.Value(i) = DefaultNames(i - 1)
                Next
                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.LIST.Add(names)
            End If
            For i As Integer = 1 To KODO_COUNT
                grdKodo.Columns(COL_KODO + i - 1).HeaderText = names.Value(i)
            Next
            grdKodo.Rows.Clear()
            If C_CL Is Nothing Then Exit Sub
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(C_CL.ClassId)
                Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(gaki, jd.JidoId)
                Dim cells As New List(Of Object) From {jd.MeiboNo, jd.Name}
                For i As Integer = 1 To KODO_COUNT
                    cells.Add(info.Kodo(i))
                Next
                Dim r As Integer = grdKodo.Rows.Add(cells.ToArray())
                grdKodo.Rows(r).Tag = jd.JidoId
                If jd.TenFlg = 1 Then
                    grdKodo.Rows(r).DefaultCellStyle.BackColor = ComShare.CS.clsCst.Color_転出
                    grdKodo.Rows(r).Visible = Not chkTenFlg.Checked
                End If
            Next
        End Sub

        Private Sub chkTenFlg_CheckedChanged(sender As Object, e As EventArgs) Handles chkTenFlg.CheckedChanged
            For Each row As DataGridViewRow In grdKodo.Rows
                If C_CL.L_JD_BASE.FindData(CStr(row.Tag)).TenFlg = 1 Then row.Visible = Not chkTenFlg.Checked
            Next
        End Sub

#Region "入力"

        ''' <summary>Marks or clears a behaviour cell and puts it into the pupil's record.</summary>
        Private Sub SetKodo(ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal value As String)
            If rowIndex < 0 OrElse colIndex < COL_KODO Then Exit Sub
            Dim v As String = If(String.IsNullOrEmpty(value), String.Empty, MARU)
            grdKodo.Rows(rowIndex).Cells(colIndex).Value = v
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim jidoId As String = CStr(grdKodo.Rows(rowIndex).Tag)
            Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(gaki, jidoId)
            info.JidoId = jidoId
            info.Gaki = gaki
            info.Kodo(colIndex - COL_KODO + 1) = v
            C_CL.L_JD_INFO.SetData(info)
        End Sub

        Private Sub Toggle(ByVal rowIndex As Integer, ByVal colIndex As Integer)
            If rowIndex < 0 OrElse colIndex < COL_KODO Then Exit Sub
            SetKodo(rowIndex, colIndex, If(CStr(grdKodo.Rows(rowIndex).Cells(colIndex).Value) = MARU, String.Empty, MARU))
        End Sub

        Private Sub grdKodo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdKodo.CellClick
            Toggle(e.RowIndex, e.ColumnIndex)
        End Sub

        Private Sub grdKodo_KeyDown(sender As Object, e As KeyEventArgs) Handles grdKodo.KeyDown
            If grdKodo.CurrentCell Is Nothing Then Exit Sub
            Select Case e.KeyCode
                Case Keys.Space
                    Toggle(grdKodo.CurrentCell.RowIndex, grdKodo.CurrentCell.ColumnIndex)
                    e.Handled = True
                Case Keys.Delete, Keys.Back
                    SetKodo(grdKodo.CurrentCell.RowIndex, grdKodo.CurrentCell.ColumnIndex, String.Empty)
                    e.Handled = True
            End Select
        End Sub

        Private Sub grdKodo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles grdKodo.KeyPress
            If grdKodo.CurrentCell Is Nothing OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c Then Exit Sub
            SetKodo(grdKodo.CurrentCell.RowIndex, grdKodo.CurrentCell.ColumnIndex, MARU)
            e.Handled = True
        End Sub

#End Region

#Region "保存・連携"

        Protected Overrides Function OnPreGakiChanged() As Boolean
            Return ProcExecute()
        End Function

        Protected Overrides Function OnPreClassDataReload() As Boolean
            Return ProcExecute()
        End Function

        Protected Overrides Function OnCloseButton() As Boolean
            Return ProcExecute()
        End Function

        ''' <summary>Stores the pupils' records in one transaction.</summary>
        Private Function ProcExecute() As Boolean
            If C_CL Is Nothing Then Return True
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            db.Connect()
            Try
                db.BeginTransaction()
                Try
                    C_CL.L_JD_INFO.updateD_JIDO_INFO()
                    db.Commit()
                Catch
                    db.RollBack()
                    Throw
                End Try
            Finally
                db.DisConnect(True)
            End Try
            Return True
        End Function

        Private Sub btnRenkei_Click(sender As Object, e As EventArgs) Handles btnRenkei.Click
            ProcRenkei()
        End Sub

        ''' <summary>
        ''' Stores the records, then asks for the export of the class shown; False (with a message)
        ''' when the handler cancels.
        ''' </summary>
        Friend Function ProcRenkei() As Boolean
            If Not ProcExecute() Then Return False
            Dim args As New System.ComponentModel.CancelEventArgs(False)
            RaiseEvent 校務支援連携指導要録(C_TCN, C_CL, chkTenFlg.Checked, args)
            If args.Cancel Then
                MessageBox.Show(Me, "設定されている校務支援システムでは、行動の記録を連携できません。", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Return True
        End Function

#End Region

    End Class

End Namespace
