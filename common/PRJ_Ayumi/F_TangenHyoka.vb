Namespace PRJ_Ayumi

    ''' <summary>
    ''' 単元評価: the units (単元) of a subject in the term (M_TANGEN: a name and the viewpoint each
    ''' unit assesses) and the pupils' evaluation of each unit, A, B or C (D_TANGEN_KANTEN). These
    ''' are the test results the report card's evaluation paste and the evaluation screen's hints
    ''' read. The teacher adds or removes units, enters the evaluations and goes back with 戻る,
    ''' which stores them (DialogResult OK when anything was stored).
    ''' </summary>
    Public Class F_TangenHyoka
        Inherits ComControl.ComHimaFormC

        Public Enum 起動モード
            通知表
            指導要録
        End Enum

        ''' <summary>
        ''' Only changes the frame mode and subtitle set in PreInitialDataClass; the units and
        ''' evaluations read and stored are the same in both modes.
        ''' </summary>
        Public Property ExecMode As 起動モード = 起動モード.通知表

        Friend WithEvents grdTangen As DataGridView
        Friend WithEvents txtTangenNm As TextBox
        Friend WithEvents cmbKanten As ComboBox
        Friend WithEvents btnAdd As ComControl.ComHimaButton
        Friend WithEvents btnDel As ComControl.ComHimaButton

        ''' <summary>The units shown: one per grid column after the name column.</summary>
        Private ReadOnly _tangens As New List(Of ComTeacher.TC_TANGEN)
        ''' <summary>The teacher data the caller handed over; its unit list is read again after storing.</summary>
        Private _callerTCN As ComTeacher.TCN
        ''' <summary>
        ''' Set by editing a cell to a new value, adding a unit or deleting one; ProcExecute stores
        ''' nothing while it is False.
        ''' </summary>
        Private _changed As Boolean
        ''' <summary>
        ''' True once ProcExecute has stored; OnCloseButton then sets DialogResult OK, even when the
        ''' store happened on an earlier term or subject change.
        ''' </summary>
        Private _saved As Boolean

        ''' <summary>
        ''' Grid columns 0 and 1 are number and name; a unit column at index c shows _tangens(c -
        ''' COL_FIXED). Example: column 4 is the third unit.
        ''' </summary>
        Private Const COL_FIXED As Integer = 2

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            Me.Title = "単元評価"
            Me.MenuNo = ComShare.CS.clsCst.メニューNO.通知表作成
            grdTangen = New DataGridView With {.Name = "grdTangen", .Dock = DockStyle.Fill, .AllowUserToAddRows = False,
                                               .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                               .SelectionMode = DataGridViewSelectionMode.CellSelect, .BackgroundColor = Color.White,
                                               .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing,
                                               .ColumnHeadersHeight = 48}
            ' Headers wrap so the unit name and, on the next line, its viewpoint both fit in the
            ' 48-pixel header.
            grdTangen.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
            pnlFill.Controls.Add(grdTangen)
            Dim lbl As New Label With {.Text = "単元名", .Location = New Point(10, 60), .Size = New Size(180, 18)}
            txtTangenNm = New TextBox With {.Name = "txtTangenNm", .Location = New Point(10, 80), .Size = New Size(180, 23)}
            Dim lbl2 As New Label With {.Text = "観点", .Location = New Point(10, 110), .Size = New Size(180, 18)}
            cmbKanten = New ComboBox With {.Name = "cmbKanten", .Location = New Point(10, 130), .Size = New Size(180, 23),
                                           .DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "KantenSeiNm"}
            btnAdd = New ComControl.ComHimaButton With {.Name = "btnAdd", .Caption = "単元を追加", .ImageName = "B_追加",
                                                        .Location = New Point(10, 165), .Size = New Size(180, 33)}
            btnDel = New ComControl.ComHimaButton With {.Name = "btnDel", .Caption = "選んだ単元を削除", .ImageName = "B_削除",
                                                        .Location = New Point(10, 215), .Size = New Size(180, 33)}
            pnlRight.Controls.AddRange(New Control() {lbl, txtTangenNm, lbl2, cmbKanten, btnAdd, btnDel})
            ResumeLayout(False)
        End Sub

        Protected Overrides Sub PreInitialDataClass()
            ' Kept at initialisation so ProcExecute can give this object a unit list freshly read
            ' after storing.
            _callerTCN = C_TCN
            Me.EXCELボタン = False
            Me.SetExecModeFrame(If(ExecMode = 起動モード.通知表, フレームモード.通知表, フレームモード.指導要録))
            Me.SubTitle = If(ExecMode = 起動モード.通知表, "【通知表】", "【指導要録】")
        End Sub

        Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim subjectCd As Integer = ComShare.GL.clsGlobal.G_SubjectCd
            ' The viewpoint choices follow the current subject and are reloaded on every search.
            cmbKanten.DataSource = ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(subjectCd, False).ToList()

            _tangens.Clear()
            ' Only the current term and subject are shown; the order by TangenNo then KantenCd
            ' fixes the column order and thus the index mapping through _tangens.
            _tangens.AddRange(C_TCN.L_TC_TANGEN_HYOKA.LIST.Where(Function(t) t.Gaki = gaki AndAlso t.SubjectCd = subjectCd).
                              OrderBy(Function(t) t.TangenNo).ThenBy(Function(t) t.KantenCd))
            grdTangen.Columns.Clear()
            grdTangen.Rows.Clear()
            grdTangen.Columns.Add("colNo", "番号")
            grdTangen.Columns.Add("colName", "氏名")
            grdTangen.Columns(0).ReadOnly = True
            grdTangen.Columns(0).Width = 50
            grdTangen.Columns(1).ReadOnly = True
            grdTangen.Columns(1).Width = 140
            For Each t As ComTeacher.TC_TANGEN In _tangens
                Dim k As ComSys.SY_KANTEN = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(subjectCd, t.KantenCd)
                ' Example: unit 2 with viewpoint 1 gives column name colT2_1 and a header of the
                ' unit name over the viewpoint name in brackets.
                Dim i As Integer = grdTangen.Columns.Add("colT" & t.TangenNo.ToString() & "_" & t.KantenCd.ToString(),
                                                         t.TangenNm & vbCrLf & "（" & k.KantenRkNm & "）")
                grdTangen.Columns(i).Width = 110
                grdTangen.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(C_CL.ClassId)
                Dim cells As New List(Of Object) From {jd.MeiboNo, jd.Name}
                For Each t As ComTeacher.TC_TANGEN In _tangens
                    Dim x As ComClass.JD_TANGEN_KANTEN = FindHyoka(jd.JidoId, t)
                    ' A pupil without a record for the unit gets an empty cell.
                    cells.Add(If(x Is Nothing, String.Empty, x.Hyoka))
                Next
                Dim r As Integer = grdTangen.Rows.Add(cells.ToArray())
                ' The pupil id in the row Tag is what CellEndEdit uses to find or create the
                ' record.
                grdTangen.Rows(r).Tag = jd.JidoId
                ' Transferred pupils are only coloured; their cells stay editable.
                If jd.TenFlg = 1 Then grdTangen.Rows(r).DefaultCellStyle.BackColor = ComShare.CS.clsCst.Color_転出
            Next
        End Sub

        Private Function FindHyoka(ByVal jidoId As String, ByVal t As ComTeacher.TC_TANGEN) As ComClass.JD_TANGEN_KANTEN
            ' Matches all five keys; returns Nothing when the pupil has no record for that unit
            ' and viewpoint.
            Return C_CL.L_JD_TANGEN_KANTEN.LIST.FirstOrDefault(
                Function(x) x.JidoId = jidoId AndAlso x.Gaki = t.Gaki AndAlso x.SubjectCd = t.SubjectCd AndAlso x.TangenNo = t.TangenNo AndAlso x.KantenCd = t.KantenCd)
        End Function

        ''' <summary>An entered evaluation made A, B or C (half width); anything else is cleared.</summary>
        Private Sub grdTangen_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdTangen.CellEndEdit
            ' Number and name columns are read-only and carry no evaluation.
            If e.ColumnIndex < COL_FIXED Then Exit Sub
            Dim c As DataGridViewCell = grdTangen.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' Trimmed, made half width and upper case, so full-width ａ becomes A; anything other
            ' than A, B or C, such as D or AB, is cleared.
            Dim v As String = StrConv(If(c.Value, String.Empty).ToString().Trim(), VbStrConv.Narrow).ToUpperInvariant()
            If v <> "A" AndAlso v <> "B" AndAlso v <> "C" Then v = String.Empty
            c.Value = v
            Dim jidoId As String = CStr(grdTangen.Rows(e.RowIndex).Tag)
            Dim t As ComTeacher.TC_TANGEN = _tangens(e.ColumnIndex - COL_FIXED)
            Dim x As ComClass.JD_TANGEN_KANTEN = FindHyoka(jidoId, t)
            ' A record is created on the first edit even when the value is empty; ProcExecute
            ' skips empty values, so such a record is never stored.
            If x Is Nothing Then
                x = New ComClass.JD_TANGEN_KANTEN With {.JidoId = jidoId, .Gaki = t.Gaki, .SubjectCd = t.SubjectCd, .TangenNo = t.TangenNo, .KantenCd = t.KantenCd}
                C_CL.L_JD_TANGEN_KANTEN.LIST.Add(x)
            End If
            ' Re-entering the same value does not mark the screen changed.
            If x.Hyoka <> v Then
                x.Hyoka = v
                _changed = True
            End If
        End Sub

        Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
            Dim k As ComSys.SY_KANTEN = TryCast(cmbKanten.SelectedItem, ComSys.SY_KANTEN)
            ' The name is checked before the viewpoint, so an empty name gets the fuller message.
            If String.IsNullOrEmpty(txtTangenNm.Text.Trim()) Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.DANGER14, "単元名を入力し、観点")
                Exit Sub
            End If
            If k Is Nothing Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.DANGER14, "観点")
                Exit Sub
            End If
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim subjectCd As Integer = ComShare.GL.clsGlobal.G_SubjectCd
            ' The new number is one above the highest for the term and subject, or 1 for the
            ' first. Example: numbers 1, 2 and 4 give 5; numbers freed by deletion are not reused.
            Dim no As Integer = 1
            If C_TCN.L_TC_TANGEN_HYOKA.LIST.Any(Function(t) t.Gaki = gaki AndAlso t.SubjectCd = subjectCd) Then
                no = C_TCN.L_TC_TANGEN_HYOKA.LIST.Where(Function(t) t.Gaki = gaki AndAlso t.SubjectCd = subjectCd).Max(Function(t) t.TangenNo) + 1
            End If
            ' The unit is only added to C_TCN's list in memory; it reaches M_TANGEN when
            ' ProcExecute runs.
            C_TCN.L_TC_TANGEN_HYOKA.LIST.Add(New ComTeacher.TC_TANGEN With {
                .TeacherId = C_TCN.TeacherId, .Nen = C_TCN.Nen, .Gaki = gaki, .SubjectCd = subjectCd, .TangenNo = no,
                .TangenNm = txtTangenNm.Text.Trim(), .KantenCd = k.KantenCd})
            txtTangenNm.Text = String.Empty
            _changed = True
            ' Redrawing rebuilds every column, so the new unit appears in its sorted place.
            ProcSearch(画面表示理由.再表示)
        End Sub

        Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
            ' The current cell must lie in a unit column; that column decides which unit is
            ' deleted.
            If grdTangen.CurrentCell Is Nothing OrElse grdTangen.CurrentCell.ColumnIndex < COL_FIXED Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.選択なし, "削除する単元")
                Exit Sub
            End If
            Dim t As ComTeacher.TC_TANGEN = _tangens(grdTangen.CurrentCell.ColumnIndex - COL_FIXED)
            C_TCN.L_TC_TANGEN_HYOKA.LIST.Remove(t)
            ' All pupils' evaluations for the deleted unit go with it, matched on term, subject,
            ' number and viewpoint.
            C_CL.L_JD_TANGEN_KANTEN.LIST.RemoveAll(Function(x) x.Gaki = t.Gaki AndAlso x.SubjectCd = t.SubjectCd AndAlso x.TangenNo = t.TangenNo AndAlso x.KantenCd = t.KantenCd)
            _changed = True
            ProcSearch(画面表示理由.再表示)
        End Sub

        ''' <summary>
        ''' Pending edits are stored before the term changes; ProcExecute either returns True or
        ''' throws.
        ''' </summary>
        Protected Overrides Function OnPreGakiChanged() As Boolean
            Return ProcExecute()
        End Function

        Protected Overrides Function OnPreSubjectChanged() As Boolean
            Return ProcExecute()
        End Function

        Protected Overrides Function OnPreClassDataReload() As Boolean
            Return ProcExecute()
        End Function

        Protected Overrides Function OnCloseButton() As Boolean
            ' Stores pending edits before the form closes.
            If Not ProcExecute() Then Return False
            If _saved Then Me.DialogResult = DialogResult.OK
            Return True
        End Function

        ''' <summary>
        ''' Stores the teacher's units of the grade (replacing the stored ones) and the class's unit
        ''' evaluations in one transaction, when anything changed.
        ''' </summary>
        Private Function ProcExecute() As Boolean
            ' Ends an edit still open so CellEndEdit runs and the last typed value is in the list
            ' before _changed is checked.
            grdTangen.EndEdit()
            ' Nothing changed means no database access at all.
            If Not _changed Then Return True
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            db.Connect()
            Try
                db.BeginTransaction()
                Try
                    ' Every unit of this teacher and year is deleted, across all terms and
                    ' subjects, and the whole in-memory list is inserted again, so the list must
                    ' hold every term's units, not only the ones shown.
                    db.Execute("DELETE FROM M_TANGEN WHERE TeacherId = @p0 AND Nen = @p1", C_TCN.TeacherId, C_TCN.Nen)
                    For Each t As ComTeacher.TC_TANGEN In C_TCN.L_TC_TANGEN_HYOKA.LIST
                        db.Execute("INSERT INTO M_TANGEN (TeacherId, Nen, Gaki, SubjectCd, TangenNo, TangenNm, KantenCd) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                   C_TCN.TeacherId, C_TCN.Nen, t.Gaki, t.SubjectCd, t.TangenNo, t.TangenNm, t.KantenCd)
                    Next
                    ' Likewise every unit evaluation of the class's pupils, found through D_JIDO
                    ' by ClassId, is replaced by the in-memory list.
                    db.Execute("DELETE FROM D_TANGEN_KANTEN WHERE JidoId IN (SELECT JidoId FROM D_JIDO WHERE ClassId = @p0)", C_CL.ClassId)
                    For Each x As ComClass.JD_TANGEN_KANTEN In C_CL.L_JD_TANGEN_KANTEN.LIST
                        ' Empty evaluations are not inserted, so clearing a cell removes the
                        ' pupil's stored evaluation.
                        If String.IsNullOrEmpty(x.Hyoka) Then Continue For
                        db.Execute("INSERT OR REPLACE INTO D_TANGEN_KANTEN (JidoId, Gaki, SubjectCd, TangenNo, KantenCd, Hyoka) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                   x.JidoId, x.Gaki, x.SubjectCd, x.TangenNo, x.KantenCd, x.Hyoka)
                    Next
                    db.Commit()
                Catch
                    ' On any failure both tables roll back together and the exception is rethrown;
                    ' _changed and _saved stay as they were.
                    db.RollBack()
                    Throw
                End Try
                If _callerTCN IsNot Nothing Then
                    ' Runs after the commit, while still connected, and gives _callerTCN a unit
                    ' list read back from the database.
                    _callerTCN.L_TC_TANGEN_HYOKA = New ComTeacher.LIST_TC_TANGEN_HYOKA(db, _callerTCN.TeacherId, _callerTCN.Nen)
                End If
            Finally
                ' Disconnects in every case, including after a rethrown error.
                db.DisConnect(True)
            End Try
            _changed = False
            _saved = True
            Return True
        End Function

    End Class

End Namespace
