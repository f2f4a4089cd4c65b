' Lets a teacher edit, for the current Nen, Gaki and subject, which viewpoint rows appear on the
' report, with their viewpoint name and item text, plus the labels of the rating and grade scales.
' ProcSearch fills the scale controls from a per-Nen/Gaki print-default record and fills the grid
' from C_TCN.L_TC_GAKUSYU_YOSU_KOUMU. ProcExecute copies both back and writes them in one
' transaction. Every Nen, Gaki or subject change, every dialog button, the Excel export and
' closing all call ProcExecute first, so edits are committed before data is reloaded or read back.
' S01 of the "F_KoumuSettei" record and the _Mimenix flag derived from it change wording, visible
' buttons and whether defaults are inserted or updated.
Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal

Public Class F_KantenSettei
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Captured from G_Nen in PreInitialDataClass and written back to G_Nen by OnCloseButton, so
    ''' the Nen chosen on this screen does not outlive it; -1 until captured.
    ''' </summary>
    Private _ExecNen As Integer = -1                                        '起動時年度
    ''' <summary>
    ''' Set by OnPreNenChanged before saving, so OnPostNenChanged can tell whether the subject in
    ''' use before the Nen change was the foreign-language conversion code.
    ''' </summary>
    Private _PreSubjectCd As Integer = -1
    ''' <summary>
    ''' Set once in ModuleInitialize from S01 of the "F_KoumuSettei" record, then read by
    ''' ProcSearch, DetailCellSetInfo, SetDefaultRead and SetGakiPaste, and handed to F_SetteiHozon.
    ''' </summary>
    Private _Mimenix As Boolean = False

    ''' <summary>
    ''' Index of the single header row; every data loop starts at ROW_Title + 1, so with 0 the first
    ''' data row is row 1.
    ''' </summary>
    Private ReadOnly ROW_Title As Integer = 0

    ''' <summary>
    ''' Workbook writer used only by ProcExcel, which opens the chosen output file with it and
    ''' finishes with CloseBook(True).
    ''' </summary>
    Private XlsCreator1 As New ComControl.ComExcel
    ''' <summary>
    ''' Passed together with a suggested output name to the save-dialog helper in ProcExcel.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE As String = "学習のようす校務支援.xlsx"

    '列設定用定数
    Private ReadOnly COL_RenNo As Integer = 0           '○連番
    ''' <summary>
    ''' These indices must match the grid's column order. RenNo holds the row number that is saved
    ''' as KantenSort. The COL_KantenCd cell shows KantenNmStd, and its Tag holds the KantenCd that
    ''' links the row to its list record.
    ''' </summary>
    Private ReadOnly COL_HyojiFlg As Integer = 1        '○表示フラグ
    Private ReadOnly COL_KantenCd As Integer = 2        '○観点コード
    Private ReadOnly COL_KantenNm As Integer = 3        '○観点名
    Private ReadOnly COL_Komoku As Integer = 4          '○項目

    '色設定用定数
    'ヘッダー背景色（桜クリーム）
    Private ReadOnly CLR_Header As Color = Color.FromArgb(245, 240, 220)
    '入力可能行背景色（白）
    Private ReadOnly CLR_Enabled As Color = Color.Empty
    '入力不可背景色
    Private ReadOnly CLR_Disabled As Color = Color.FromArgb(&HE1, &HE1, &HE1)
    '薄茶背景色
    Private ReadOnly CLR_Usucha As Color = Color.FromArgb(245, 240, 220)

#Region "データコントロール"

    ''' <summary>
    ''' A change made by code while _LoadFlag is set skips saving. Otherwise the current subject is
    ''' remembered and the grid is committed. ProcExecute returns True or throws, so a failed save
    ''' surfaces as an exception here.
    ''' </summary>
    Protected Overrides Function OnPreNenChanged() As Boolean
        If _LoadFlag Then Return True
        _PreSubjectCd = G_SubjectCd
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Runs after the Nen changes. It rebuilds the subject combo for the new Nen, tries to keep the
    ''' previous subject, then builds a new C_TCN for the new Nen and rebuilds the scale combos.
    ''' </summary>
    Protected Overrides Sub OnPostNenChanged()
        G_Nen = _Nen
        NenChanged(G_Nen)
        ' If the subject before the change was the conversion code, G_SubjectCd is mapped back to
        ' the 外国語 code so the lookup below can find it in the rebuilt list.
        If _PreSubjectCd = cmbSubject.外国語教科変換コード Then
            G_SubjectCd = CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._外国語))
        End If
        Try
            _LoadFlag = True

            ' Initialize refills the list for the new Nen. The loop re-selects G_SubjectCd only if
            ' that subject is still listed; otherwise the combo keeps whatever Initialize
            ' selected.
            cmbSubject.Initialize(G_TC)

            For Each Item As ComSys.SY_SUBJECT In cmbSubject.Items
                If G_SubjectCd = Item.SubjectCd Then
                    cmbSubject.SelectedValue = G_SubjectCd
                    Exit For
                End If
            Next

            ' G_SubjectCd follows the combo, so a subject that is missing in the new Nen silently
            ' switches to the combo's current choice.
            G_SubjectCd = cmbSubject.SelectedValue

            ' ChangeSubject runs with the 外国語 code. G_SubjectCd then goes back to the combo value,
            ' so later FindList/FindData calls use the conversion code.
            If G_SubjectCd = cmbSubject.外国語教科変換コード Then
                '１科目外国語をまとめる場合は、英語を選択した状態であっても選択可能にする為
                G_SubjectCd = CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._外国語))

                ChangeSubject()
                G_SubjectCd = cmbSubject.SelectedValue

            Else
                ChangeSubject()

            End If

        Finally
            ' Cleared in Finally so that an exception in ChangeSubject cannot leave later user
            ' events being ignored.
            _LoadFlag = False

        End Try

        Try
            _LoadFlag = True

            G_DB.Connect()

            ' C_TCN is rebuilt with the new G_Nen, which replaces every list loaded for the old
            ' Nen. The constructor receives G_DB, so the connection is opened just before it.
            C_TCN = New ComTeacher.TCN(_MenuNo, G_DB, G_SY, G_TC, G_TeacherId, G_Nen, False, True)

            ' Rebuilt while _LoadFlag is still set, so the combos' change handlers return early
            ' instead of re-laying out the scale controls.
            CreateComboBox()

        Finally
            G_DB.DisConnect(True)
            _LoadFlag = False

        End Try

    End Sub

    ''' <summary>
    ''' Same guard as OnPreNenChanged: a Gaki change made by code does not save, while a user change
    ''' commits the current grid first.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        If _LoadFlag Then Return True
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Reloads both lists for the new Gaki on one connection. DisConnect sits in Finally, so the
    ''' connection closes even if a reload throws.
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        Try
            '先生情報取得
            G_DB.Connect()
            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.Reload(G_DB, G_TeacherId, G_Nen)
            C_TCN.L_TC_GAKUSYU_HYOTEI_KOUMU.Reload(G_DB, G_TeacherId, G_Nen, G_SY, G_TC)
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>
    ''' Same guard and save as the Nen and Gaki handlers, applied before the subject changes.
    ''' </summary>
    Protected Overrides Function OnPreSubjectChanged() As Boolean
        If _LoadFlag Then Return True
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Same reload as OnPostGakiChanged, run after the subject changes.
    ''' </summary>
    Protected Overrides Sub OnPostSubjectChanged()
        Try
            '先生型で情報取得
            G_DB.Connect()
            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.Reload(G_DB, G_TeacherId, G_Nen)
            C_TCN.L_TC_GAKUSYU_HYOTEI_KOUMU.Reload(G_DB, G_TeacherId, G_Nen, G_SY, G_TC)
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

#End Region

#Region "コントロールイベント"

    ''' <summary>
    ''' Reacts only to user changes; ProcSearch calls ControlHyoka and ControlHyotei itself after
    ''' loading the stored stage values.
    ''' </summary>
    Private Sub cmbHyokaDankai_CustomSelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbHyokaDankai.CustomSelectedIndexChanged
        If _LoadFlag Then Return
        ControlHyoka()
    End Sub
    Private Sub cmbHyoteiDankai_CustomSelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbHyoteiDankai.CustomSelectedIndexChanged
        If _LoadFlag Then Return
        ControlHyotei()
    End Sub

#Region "ラジオボタン"

    ''' <summary>
    ''' Both radios share this handler, and switching fires it once for the radio losing its check
    ''' and once for the one gaining it. The Checked test lets ControlSpread(-1) run only once per
    ''' switch.
    ''' </summary>
    Private Sub rdbDisp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbDisp2.CheckedChanged, rdbDisp1.CheckedChanged
        If _LoadFlag Then Return
        Dim rdb As ComControl.ComRadioButton = CType(sender, ComControl.ComRadioButton)
        If rdb.Checked = False Then Return

        ControlSpread(-1)

    End Sub

#End Region

#Region "ボタンイベント"

    ''' <summary>
    ''' Moves the selected row one place up or down by swapping cell contents with its neighbour.
    ''' </summary>
    Private Sub btnUpDown_Click(sender As System.Object, e As System.EventArgs) Handles btnDown.Click, btnUp.Click
        Try
            Dim row1 As Integer
            Dim row2 As Integer
            Dim intRow As Integer = FpSpread1.GetSelectRow
            ' GetSelectRow gives -1 when no row is selected, and then nothing moves.
            If intRow = -1 Then
                Return
            End If

            row1 = 0
            row2 = 0
            Select Case DirectCast(sender, ComControl.ComButton).Name
                Case btnUp.Name
                    row1 = intRow - 1
                    row2 = intRow
                    ' Example: selected row 3 moved up swaps rows 2 and 3. Row 1, the first data
                    ' row, returns here because nothing sits above it but the header.
                    If row2 <= ROW_Title + 1 Then Return
                Case btnDown.Name
                    row1 = intRow
                    row2 = intRow + 1
                    ' Example: with RowCount 6 the last data row is 5, so row1 = 5 returns. Row 4
                    ' swaps with row 5.
                    If row1 < ROW_Title + 1 OrElse row1 >= FpSpread1_Sheet1.RowCount - 1 Then Return
            End Select

            Me.ClearUndoRedo()

            ' ChangeKanten swaps everything except RenNo, so the position number stays in place.
            ' The moved records therefore get a new KantenSort on the next save.
            ChangeKanten(row1, row2)

            Select Case DirectCast(sender, ComControl.ComButton).Name
                Case btnUp.Name
                    ' Moves the active row with the record so that repeated clicks keep moving the
                    ' same record.
                    FpSpread1_Sheet1.ActiveRowIndex = row1
                Case btnDown.Name
                    FpSpread1_Sheet1.ActiveRowIndex = row2
            End Select

        Finally
            ' In Finally so focus returns to the grid even after the early Returns above.
            FpSpread1.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Empties, after confirmation, the editable text column of every data row: KantenNm in
    ''' rdbDisp1 mode or Komoku in rdbDisp2 mode. These are the same columns ControlSpread unlocks.
    ''' </summary>
    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        'キャンセルしたら終了
        Dim col As Integer
        Dim msgRes As DialogResult

        Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT
        ' S01 of the "F_KoumuSettei" record only chooses the word used in the confirmation message
        ' here; it does not change which column is cleared.
        TcPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")

        Me.ClearUndoRedo()

        col = COL_KantenNm
        ' Select Case True takes the first radio that is checked. col starts as COL_KantenNm, so
        ' if neither radio were checked the KantenNm column would be cleared without a prompt.
        Select Case True
            Case rdbDisp1.Checked
                msgRes = ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.MSG20, "観点")
                If msgRes = DialogResult.No Then
                    Return
                End If
                col = COL_KantenNm
            Case rdbDisp2.Checked
                'Task 14529 引継ぎ一年生、1、4年生の催事設定は、学習のようす記録設定（P4）、学習のようす設定（ほっと保護者SS上では何年生でも「子観点」）
                If TcPrint.S01 = "1" Then
                    msgRes = ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.MSG20, "子観点")
                Else
                    msgRes = ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.MSG20, "評価項目")
                End If

                If msgRes = DialogResult.No Then
                    Return
                End If
                col = COL_Komoku
        End Select

        ' Clears every data row, whatever its HyojiFlg.
        For i As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(i, col).Value = String.Empty
        Next

    End Sub

    ''' <summary>
    ''' The current grid is committed before the dialog, because SetGakiPaste writes to the database
    ''' and ProcSearch then reloads from it. selSubject's starting value of 1 is always replaced by
    ''' the dialog's choice.
    ''' </summary>
    Private Sub btnGakiPaste_Click(sender As System.Object, e As System.EventArgs) Handles btnGakiPaste.Click
        If Not ProcExecute() Then Return
        Dim selSubject As Integer = 1

        Dim frm2 As New F_SubjectSelect
        frm2.ExecMode = F_SubjectSelect.起動モード.前学期の貼り付け
        Dim res As DialogResult = frm2.ShowDialog(GetWindow)
        selSubject = frm2.SelectSubject
        frm2.Dispose()
        frm2 = Nothing


        If res = Windows.Forms.DialogResult.OK Then
            Me.ClearUndoRedo()
            ' On OK, rows from the previous Gaki are copied for the choice made in the dialog, and
            ' the screen is redrawn from the reloaded list.
            SetGakiPaste(selSubject)
            ProcSearch(4)
        End If

    End Sub

    ''' <summary>
    ''' Serves both default-load buttons. ModuleInitialize shows only one of them, chosen by S01,
    ''' and the dialog mode below follows the same S01 test.
    ''' </summary>
    Private Sub btnDefaultRead_Click(sender As System.Object, e As System.EventArgs) Handles btnDefaultRead.Click, btnDefaultReadC4.Click
        Dim res As DialogResult
        Dim selSubject As Integer = 1

        'Task 14529 引継ぎ一年生、1、4年生の催事設定は、学習のようす記録設定（P4）、学習のようす設定（ほっと保護者SS上では何年生でも「子観点」）
        Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT
        TcPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")

        ' Saves only after TcPrint has been read, so the dialog mode depends on the print-default
        ' list as it was before saving.
        If Not ProcExecute() Then Return

        Dim frm2 As New F_SubjectSelect()

        If TcPrint.S01 = "1" Then
            frm2.ExecMode = F_SubjectSelect.起動モード.初期値の読み込みＣ４
        Else
            frm2.ExecMode = F_SubjectSelect.起動モード.初期値の読み込み
        End If

        res = frm2.ShowDialog(GetWindow)
        selSubject = frm2.SelectSubject
        frm2.Dispose()
        frm2 = Nothing


        If res = Windows.Forms.DialogResult.OK Then
            ' AllClearUndoRedo is used here, while the paste and move buttons call ClearUndoRedo.
            Me.AllClearUndoRedo()
            ' True makes SetDefaultRead also pass SetKomoku through to the default insert, unlike
            ' the startup call in ModuleInitialize.
            SetDefaultRead(selSubject, True)
            ProcSearch(4)
        End If
    End Sub

    ''' <summary>
    ''' Opens F_SetteiHozon on this screen's C_TCN and _Mimenix flag. On OK it reloads the data and
    ''' redraws; on cancel nothing changes.
    ''' </summary>
    Private Sub btnFncRW_Click(sender As System.Object, e As System.EventArgs) Handles btnFncRW.Click
        If Not ProcExecute() Then Return
        Dim Res As DialogResult
        Dim ret As Integer

        ret = 1
        Using oFrm As New F_SetteiHozon
            '自身を設定
            oFrm.C_TCN = Me.C_TCN
            oFrm.Mimenix = _Mimenix
            Res = oFrm.ShowDialog(GetWindow)
        End Using
        If Res = Windows.Forms.DialogResult.OK Then

            Try
                Me.G_DB.Connect()
                '先生型で情報取得
                G_TC.L_TC_PRINT_DEFAULT = New ComTeacher.LIST_TC_PRINT_DEFAULT(G_DB, G_TeacherId)        '先生設定値
                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.Reload(G_DB, G_TeacherId, G_Nen)
                C_TCN.L_TC_GAKUSYU_HYOTEI_KOUMU.Reload(G_DB, G_TeacherId, G_Nen, G_SY, G_TC)
            Finally
                Me.G_DB.DisConnect(True)
            End Try

            Me.AllClearUndoRedo()
            ProcSearch(4)
        End If

    End Sub

    ''' <summary>
    ''' Like btnFncRW but opens F_SubjectSettei. It leaves the print-default list and the undo
    ''' history alone and only reloads the two lists before redrawing.
    ''' </summary>
    Private Sub btnSubjectSettei_Click(sender As System.Object, e As System.EventArgs) Handles btnSubjectSettei.Click
        Dim Res As DialogResult

        If Not ProcExecute() Then Return

        Using frm As New F_SubjectSettei
            '自身を設定してください。
            frm.C_TCN = Me.C_TCN

            Res = frm.ShowDialog(GetWindow)

        End Using

        If Res = Windows.Forms.DialogResult.OK Then

            Try
                Me.G_DB.Connect()
                '先生型で情報取得
                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.Reload(G_DB, G_TeacherId, G_Nen)
                C_TCN.L_TC_GAKUSYU_HYOTEI_KOUMU.Reload(G_DB, G_TeacherId, G_Nen, G_SY, G_TC)
            Finally
                Me.G_DB.DisConnect(True)
            End Try
            ProcSearch(4)
        End If
    End Sub

#End Region

#End Region

#Region "アクションコントロール"

    ''' <summary>
    ''' The export query reads the saved tables rather than the grid, so the grid must be committed
    ''' before exporting.
    ''' </summary>
    Protected Overrides Sub OnExcelButton()
        If ProcExecute() Then
            ProcExcel()
        End If
    End Sub

    ''' <summary>
    ''' Closing first commits the grid. It then restores the Nen from screen start and maps the
    ''' conversion code back to 外国語, leaving the globals as other screens expect.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean


        If ProcExecute() Then

            G_Nen = _ExecNen
            If G_SubjectCd = cmbSubject.外国語教科変換コード Then
                '１科目外国語をまとめる場合は、英語を選択した状態であっても選択可能にする為
                G_SubjectCd = CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._外国語))
            End If
            Return True
        End If

        Return False
    End Function

#End Region

    '変更時処理
    Private Sub FpSpread1_CustomCellCheckedChanged(sender As Object, e As System.EventArgs) Handles FpSpread1.CustomCellCheckedChanged

        ' The active cell is taken to be the checkbox that just changed; only a HyojiFlg change
        ' re-locks that single row.
        Dim i As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim j As Integer = FpSpread1_Sheet1.ActiveColumnIndex

        Select Case j
            Case COL_HyojiFlg
                ControlSpread(i)
        End Select

    End Sub

    '張り付け時チェック
    Private Sub FpSpread1_PasteEnabledCheckRow(sender As Object, e As ComSpread.PasteItemCheckEventArgs) Handles FpSpread1.PasteEnabledCheckRow

        ' A pasted row is refused when its target text column is locked. ControlSpread locks that
        ' column for rows whose HyojiFlg is off or that belong to the other display mode.
        If rdbDisp1.Checked = True Then
            If FpSpread1_Sheet1.Cells(e.PasteRow, COL_KantenNm).Locked = True Then
                e.Cancel = True
                Return
            End If
        Else
            If FpSpread1_Sheet1.Cells(e.PasteRow, COL_Komoku).Locked = True Then
                e.Cancel = True
                Return
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs before the data is initialised, so _ExecNen holds the Nen in force when the screen
    ''' opened.
    ''' </summary>
    Protected Overrides Sub PreInitialDataClass()
        _ExecNen = G_Nen
    End Sub

#Region "データ設定"
    ''' <summary>
    ''' Startup order: Nen combo, scale combos, buttons chosen from S01, NenChanged, and finally
    ''' SetDefaultRead(0, False), which inserts default rows only for a teacher with none and then
    ''' reloads the lists.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        SetNenCombo()

        Me.cmbNen.Visible = True

        CreateComboBox()

        Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT
        TcPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        ' "1" switches to the child-viewpoint wording and default-load button. "4" turns on
        ' _Mimenix: rows are hidden, reordering is off, the display flag is locked, and defaults
        ' and pastes update rather than insert.
        If TcPrint.S01 = "1" Then
            ' With S01 = "1" the C4 default-load button replaces the normal one;
            ' btnDefaultRead_Click handles both.
            Me.btnDefaultRead.Visible = False
            Me.btnDefaultReadC4.Visible = True

        Else

            Me.btnDefaultRead.Visible = True
            Me.btnDefaultReadC4.Visible = False

        End If

        ' S01 = "4" sets _Mimenix and hides the move buttons, which matches the fixed row set
        ' described for _Mimenix.
        If TcPrint.S01 = "4" Then
            '横浜市の場合
            _Mimenix = True

            Me.btnUp.Visible = False
            Me.btnDown.Visible = False
            Me.btnSubjectSettei.Caption = "教科名の編集"
            Me.btnSubjectSettei.CaptionPosition = 11
        Else
            _Mimenix = False

            Me.btnUp.Visible = True
            Me.btnDown.Visible = True
            Me.btnSubjectSettei.Caption = "教科名・並び順"
            Me.btnSubjectSettei.CaptionPosition = 4

        End If

        ' Called after the buttons are set so the Nen-dependent setup sees the final _Mimenix
        ' value.
        NenChanged(G_Nen)

        ' SelectSubject 0 inserts defaults only if ExistData finds nothing for this teacher.
        ' SetKomoku False is passed through to that insert.
        SetDefaultRead(0, False)

    End Sub

    ''' <summary>
    ''' Redraws everything: scale controls and display mode from the print-default record, then the
    ''' grid rebuilt from the list for G_Gaki and G_SubjectCd, then locks, colours and focus.
    ''' </summary>
    Protected Overrides Sub ProcSearch(Reason As ComControl.ComHimaFormB.画面表示理由, ParamArray params() As Object)

        Dim setData As ComTeacher.TC_GAKUSYU_YOSU_SAVE
        Dim intRow As Integer
        Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT
        ' Key example: G_Nen 3 and G_Gaki 2 give "F_KantenSettei32". SetTC_PRINT_DEFAULT and
        ' SetGakiPaste use the same key form.
        TcPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + G_Nen.ToString + G_Gaki.ToString)

        ' A record with a TeacherId has been saved before. Otherwise the controls get defaults:
        ' three stages each, labels A–E and 5–1, viewpoint-name mode.
        If Not String.IsNullOrEmpty(TcPrint.TeacherId) Then
            cmbHyokaDankai.SelectedValue = TcPrint.S01
            cmbHyoteiDankai.SelectedValue = TcPrint.S02
            txtHyokaA.Text = TcPrint.S11
            txtHyokaB.Text = TcPrint.S12
            txtHyokaC.Text = TcPrint.S13
            txtHyokaD.Text = TcPrint.S14
            txtHyokaE.Text = TcPrint.S15
            txtHyotei5.Text = TcPrint.S16
            txtHyotei4.Text = TcPrint.S17
            txtHyotei3.Text = TcPrint.S18
            txtHyotei2.Text = TcPrint.S19
            txtHyotei1.Text = TcPrint.S20
            ' S21 "2" selects item mode; "1", empty or any other value falls back to
            ' viewpoint-name mode.
            Select Case TcPrint.S21
                Case "1"
                    rdbDisp1.Checked = True
                    rdbDisp2.Checked = False
                Case "2"
                    rdbDisp1.Checked = False
                    rdbDisp2.Checked = True
                Case Else
                    rdbDisp1.Checked = True
                    rdbDisp2.Checked = False
            End Select
        Else
            cmbHyokaDankai.SelectedValue = "3"
            cmbHyoteiDankai.SelectedValue = "3"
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
            rdbDisp1.Checked = True
            rdbDisp2.Checked = False

        End If

        ' Order matters: ResetSpread cuts the grid back to the header, HeaderCellSetInfo styles
        ' it, and DetailCellSetInfo sizes and formats one row per record before the loop fills
        ' values.
        ResetSpread()

        'ヘッダー情報設定
        HeaderCellSetInfo()

        'データ設定
        DetailCellSetInfo()

        'レコードなしの場合にも対応肝（Addメソッドの場合、レコードがなければ最終行まで表示される）
        intRow = ROW_Title + 1
        ' Example in _Mimenix mode: five records with the second hidden. The grid starts with rows
        ' 1–5, row 2 is removed, and intRow stays at 2, so records 3–5 fill rows 2–4. RenNo was
        ' written before removal, so those rows keep 3–5.
        For Each setData In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki, G_SubjectCd)
            If _Mimenix = True AndAlso setData.HyojiFlg <> 1 Then
                FpSpread1_Sheet1.RemoveRows(intRow, 1)

            Else
                ' HyojiFlg = 1 becomes a checked box; any other value is unchecked.
                FpSpread1_Sheet1.Cells(intRow, COL_HyojiFlg).Value = (setData.HyojiFlg = 1)
                FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Value = setData.KantenNmStd
                ' The Tag carries the real KantenCd, which SetTC_GAKUSYU_YOSU_SAVE uses to find
                ' the list record again. The visible cell shows KantenNmStd.
                FpSpread1_Sheet1.Cells(intRow, COL_KantenCd).Tag = setData.KantenCd
                FpSpread1_Sheet1.Cells(intRow, COL_KantenNm).Value = setData.KantenNm
                FpSpread1_Sheet1.Cells(intRow, COL_Komoku).Value = setData.Komoku
                intRow += 1
            End If
        Next

        'データ済細用罫線書式設定
        FpSpread1.CustomCellSetLineOnly(ROW_Title + 1, COL_RenNo, FpSpread1_Sheet1.RowCount - 1, COL_Komoku, Color.Black, 1, False, False, True, False)

        ' Below 14 rows an extra bottom border is drawn on the last row.
        If FpSpread1_Sheet1.RowCount < 14 Then
            FpSpread1.CustomCellSetLineOnly(FpSpread1_Sheet1.RowCount - 1, COL_RenNo, FpSpread1_Sheet1.RowCount - 1, COL_Komoku, Color.Black, 1, False, False, False, True)
        End If
        '入力コントロール
        ControlHyoka()
        ControlHyotei()
        ControlGaki()
        ' Background colours are stored before ControlSpread paints the locked and unlocked
        ' colours, so the stored colours are the formatted base colours.
        FpSpread1.CustomSaveBackColorAll()
        ControlSpread(-1)
        FpSpread1.CustomSetLeftTopCell(True)

        'フォーカスZERO
        FpSpread1.Focus()

    End Sub

#End Region


    ''' <summary>
    ''' Exports every visible saved viewpoint row of the teacher to a workbook with one sheet per
    ''' Nen (Nen 1 on sheet 0). Each Gaki has its own five-column block, filled downward from row 3.
    ''' </summary>
    Private Sub ProcExcel()
        Dim dt As DataTable = Nothing
        Dim nen As Integer
        Dim i As Integer = 0
        Dim gaki As Integer
        ' d2(nen, gaki) counts rows already written for that Nen and Gaki and decides the next
        ' output row. Indices 1–6 and 1–9 are used; index 0 stays unused.
        Dim d2(6, 9) As Integer
        ' x(k, gaki) gives the column letter of field k (1–5) in the Gaki's block. Only Gaki 1, 2,
        ' 3 and 9 have letters.
        Dim x(5, 9) As String


        nen = 0
        gaki = 0

        Dim nam As String = String.Empty
        Dim nam0 As String = String.Empty
        Dim outfile As String = String.Empty

        nam = EXL_TMP_FILE
        nam0 = "評価・評定の編集【通知表】.xlsx"

        ' An empty result skips the export entirely.
        outfile = ComShare.clsUtil.ExcelSaveFileDialog(Me, nam, nam0)

        If Not String.IsNullOrEmpty(outfile) Then

            ' Every later Cell, SheetNo, ColumnDelete and DeleteSheet call works on this open book
            ' until CloseBook.
            XlsCreator1.OpenBook(outfile, String.Empty)
            XlsCreator1.SheetNo = 0

            Try
                G_DB.Connect()

                Dim sb As New Text.StringBuilder

                ' Joins each saved row to its subject name and to the default viewpoint name with
                ' the same Nen, Gaki, subject, KantenCd and RyoikiCd. Rows without a match in
                ' either table drop out.
                sb.AppendLine(" SELECT ")
                sb.AppendLine("      B.Gaki ")
                sb.AppendLine("     ,B.Nen ")
                sb.AppendLine("     ,C.SubjectNm AS SubjectNm ")
                sb.AppendLine("     ,B.KantenNm ")
                sb.AppendLine("     ,D.KantenNm AS KantenNmDef ")
                sb.AppendLine("     ,B.Komoku ")
                sb.AppendLine("     ,B.KyokaSort ")
                sb.AppendLine("     ,B.SubjectCd ")
                sb.AppendLine("     ,B.KantenCd ")
                sb.AppendLine(" FROM ")
                sb.AppendLine("     M_GAKUSYU_YOSU_SAVE B ")
                sb.AppendLine(" INNER JOIN ")
                sb.AppendLine("     M_GAKUSYU_YOSU_SUBJECT_SAVE C ")
                sb.AppendLine(" ON ")
                sb.AppendLine("     B.SyoshikiMei = C.SyoshikiMei ")
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.Nen = C.Nen ")
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.Gaki = C.Gaki ")
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.SubjectCd = C.SubjectCd ")
                sb.AppendLine(" INNER JOIN ")
                sb.AppendLine("     S_GAKUSYU_YOSU_DEFAULT D ")
                sb.AppendLine(" ON ")
                sb.AppendLine("     B.Nen = D.Nen ")
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.Gaki = D.Gaki ")
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.SubjectCd = D.SubjectCd ")
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.KantenCd = D.KantenCd ")
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.RyoikiCd = D.RyoikiCd ")
                sb.AppendLine(" WHERE ")
                sb.AppendLine("     0 = 0 ")
                sb.AppendLine(" AND ")
                ' SyoshikiMei holds the teacher id in these tables, as SetTC_GAKUSYU_YOSU_SAVE
                ' also shows. Only HyojiFlg = 1 rows are exported.
                sb.AppendLine("     B.SyoshikiMei = " & ComShare.clsUtil.gfncNullCnvStr(G_TeacherId))
                sb.AppendLine(" AND ")
                sb.AppendLine("     B.HyojiFlg = 1 ")
                ' The ordering matters because output rows are numbered by arrival order. It
                ' yields blocks in KyokaSort then KantenSort order within each Nen and Gaki.
                sb.AppendLine(" ORDER BY ")
                sb.AppendLine("      B.SyoshikiMei ")
                sb.AppendLine("     ,B.Nen ")
                sb.AppendLine("     ,B.Gaki ")
                sb.AppendLine("     ,B.KyokaSort ")
                sb.AppendLine("     ,B.KantenSort ")

                dt = G_DB.Fill(sb.ToString)
            Finally
                G_DB.DisConnect(True)

            End Try


            '-------ヘッダー部時間名称&生活習慣を作る----

            Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT
            TcPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")

            ' Field columns per block: Gaki 1 A–E, Gaki 2 F–J, Gaki 3 K–O, Gaki 9 P–T. The fields
            ' are label, subject name, default viewpoint name, viewpoint name and item.
            x(1, 1) = "A"
            x(2, 1) = "B"
            x(3, 1) = "C"
            x(4, 1) = "D"
            x(5, 1) = "E"
            x(1, 2) = "F"
            x(2, 2) = "G"
            x(3, 2) = "H"
            x(4, 2) = "I"
            x(5, 2) = "J"
            x(1, 3) = "K"
            x(2, 3) = "L"
            x(3, 3) = "M"
            x(4, 3) = "N"
            x(5, 3) = "O"
            x(1, 9) = "P"
            x(2, 9) = "Q"
            x(3, 9) = "R"
            x(4, 9) = "S"
            x(5, 9) = "T"

            ' With S01 = "1" the fifth column header of each block (E, J, O, T) is renamed on all
            ' six sheets.
            If TcPrint.S01 = "1" Then
                For nen = 1 To 6
                    XlsCreator1.SheetNo = nen - 1

                    XlsCreator1.Cell("E2").Value = "子観点"
                    XlsCreator1.Cell("J2").Value = "子観点"
                    XlsCreator1.Cell("O2").Value = "子観点"
                    XlsCreator1.Cell("T2").Value = "子観点"
                Next
            End If


            '-------明細を作る---------------------------

            For i = 0 To dt.Rows.Count - 1
                ' Val tolerates non-numeric content and yields 0. Nen must still lie between 1 and
                ' 6 for the sheet index and d2.
                nen = CInt(Val(dt.Rows(i).Item("Nen")))
                gaki = CInt(Val(dt.Rows(i).Item("Gaki")))

                XlsCreator1.SheetNo = nen - 1

                '20110523追加 先生区分が1かつ授業を担当していない場合、レコードを作成しない
                If G_TeacherKbn.ToString = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分._先生) Then
                    If Not G_TC.CheckSenkaSubject(nen, CInt(dt.Rows(i).Item("SubjectCd").ToString)) Then
                        Continue For
                    End If
                End If
                ' Example: the first row for Nen 2, Gaki 1 makes d2(2, 1) = 1 and is written to
                ' row 3 (1 + 2) of sheet 1; the next goes to row 4.
                d2(nen, gaki) = d2(nen, gaki) + 1

                ' Gaki 9 is labelled "年間". Gaki 1 and 2 get "n学期" under two or three terms, or
                ' 前期/後期 under the 前後期 system. Other combinations leave the label empty.
                Select Case dt.Rows(i).Item("Gaki").ToString
                    Case 9.ToString
                        XlsCreator1.Cell(x(1, gaki) & (d2(nen, gaki) + 2)).Value = "年間"
                    Case Else
                        Select Case G_TC.D_TC_INFO.Gakisei
                            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制._３学期制), ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制._２学期制)
                                XlsCreator1.Cell(x(1, gaki) & (d2(nen, gaki) + 2)).Value = dt.Rows(i).Item("Gaki").ToString & "学期"
                            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制._前後期制)
                                Select Case dt.Rows(i).Item("Gaki").ToString
                                    Case "1"
                                        XlsCreator1.Cell(x(1, gaki) & (d2(nen, gaki) + 2)).Value = "前期"
                                    Case "2"
                                        XlsCreator1.Cell(x(1, gaki) & (d2(nen, gaki) + 2)).Value = "後期"
                                End Select

                        End Select
                End Select
                ' The other four fields go to the same output row as the label, in the block's
                ' columns 2 to 5.
                XlsCreator1.Cell(x(2, gaki) & (d2(nen, gaki) + 2)).Value = dt.Rows(i).Item("SubjectNm").ToString
                XlsCreator1.Cell(x(3, gaki) & (d2(nen, gaki) + 2)).Value = dt.Rows(i).Item("KantenNmDef").ToString
                XlsCreator1.Cell(x(4, gaki) & (d2(nen, gaki) + 2)).Value = dt.Rows(i).Item("KantenNm").ToString
                XlsCreator1.Cell(x(5, gaki) & (d2(nen, gaki) + 2)).Value = dt.Rows(i).Item("Komoku").ToString

            Next
            '罫線
            For nen = 1 To 6
                ' Borders are drawn per sheet and block after all rows are written, since the
                ' range height comes from the final d2 counts.
                XlsCreator1.SheetNo = nen - 1

                For gaki = 1 To 9
                    ' Gaki 4–8 have no column letters, so only the Gaki 1, 2, 3 and 9 blocks get
                    ' borders.
                    If gaki >= 4 AndAlso gaki <= 8 Then Continue For

                    ' Example: d2 = 4 for Gaki 1 gives the range A3:E6, the four written rows.
                    XlsCreator1.Cell(x(1, gaki) & 3 & ":" & x(5, gaki) & (d2(nen, gaki) + 3 - 1)).Attr.Box(1, &H1000000, 1879048200)
                    XlsCreator1.Cell(x(1, gaki) & 3 & ":" & x(5, gaki) & (d2(nen, gaki) + 3 - 1)).Attr.Box(4, &H7000000, 1879048200)
                    XlsCreator1.Cell(x(1, gaki) & 3 & ":" & x(5, gaki) & (d2(nen, gaki) + 3 - 1)).Attr.Box(5, &H7000000, 1879048200)
                    XlsCreator1.Cell(x(1, gaki) & 3 & ":" & x(5, gaki) & (d2(nen, gaki) + 3 - 1)).Attr.Box(0, &H1000000, 1879048200)
                    ' Only the default viewpoint name column of each block gets this background.
                    XlsCreator1.Cell(x(3, gaki) & 3 & ":" & x(3, gaki) & (d2(nen, gaki) + 3 - 1)).Attr.BackColor = 1879048214
                Next
                ' Under the two-term and 前後期 systems, five columns are removed starting at index
                ' 10, the width of one block. This runs once per sheet.
                If G_TC.D_TC_INFO.Gakisei = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制._２学期制) OrElse G_TC.D_TC_INFO.Gakisei = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制._前後期制) Then
                    XlsCreator1.ColumnDelete(10, 5)
                End If
            Next


            '先生学年選択
            If G_TeacherKbn = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分._先生) Then

                ' Runs from Nen 6 down to 1 so that deleting a sheet never shifts the index of a
                ' sheet still to be checked.
                For i = 6 To 1 Step -1
                    If G_TC.L_TC_NEN.FindList(i).Count = 0 Then
                        XlsCreator1.DeleteSheet(i - 1, 1)
                    End If
                Next
            End If

            ' The book is written and closed before the completion message is shown.
            XlsCreator1.CloseBook(True)

            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.MSG16)

        End If

    End Sub

    ''' <summary>
    ''' Copies the scale controls and grid into their in-memory lists, then writes the viewpoint
    ''' rows, subject rows and print defaults in one transaction. It returns True on commit; any
    ''' failure rolls back and rethrows.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()

        '追加
        If String.IsNullOrEmpty(G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + G_Nen.ToString + G_Gaki.ToString).TeacherId) = True Then
            G_TC.L_TC_PRINT_DEFAULT.SetData(TcPrint)
        End If

        ' Must run before the updates below, since they write from the list and not from the grid.
        SetTC_GAKUSYU_YOSU_SAVE()

        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()
                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.updateM_GAKUSYU_YOSU_SAVE()
                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.updateM_GAKUSYU_YOSU_SUBJECT_SAVE()

                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                Return True
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try

        Finally
            G_DB.DisConnect(True)
        End Try


    End Function

    ''' <summary>
    ''' Like ProcExecute but writes only the print-default list. Its filled record is never passed
    ''' to SetData.
    ''' </summary>
    Private Function ProcExecuteGaki() As Boolean

        Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()

        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                Return True
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try

        Finally
            G_DB.DisConnect(True)
        End Try


    End Function

#Region "独自処理"

    ''' <summary>
    ''' Rebuilds the stage combos; OnPostNenChanged calls this inside _LoadFlag so the change
    ''' handlers stay silent.
    ''' </summary>
    Private Sub CreateComboBox()

        SetHyokaCombo(cmbHyokaDankai)
        SetHyoteiCombo(cmbHyoteiDankai)

    End Sub

    ''' <summary>
    ''' Fills the Nen combo according to the teacher type, then selects G_Nen.
    ''' </summary>
    Private Sub SetNenCombo()

        Dim ItemCount As Integer
        Dim ArrNen() As Integer = Nothing
        ItemCount = 0

        For Each clsTC_NEN As ComTeacher.TC_NEN In G_TC.L_TC_NEN.LIST

            ' The array grows by one slot per TC_NEN entry. Example: entries for Nen 2 and 4 give
            ' {2, 4}.
            ReDim Preserve ArrNen(ItemCount)             '末尾から１件広げ、追加した領域を初期化

            ArrNen(ItemCount) = clsTC_NEN.Nen

            ItemCount = ItemCount + 1
        Next


        '年度数分ループさせ年度コンボにセット
        cmbNen.Items.Clear()

        '先生区分でコンボ作成
        Select Case G_TeacherKbn
            ' A class teacher gets every Nen from 1 to 6, whatever L_TC_NEN holds. A teacher type
            ' other than the two handled here leaves the combo empty.
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分._クラス担任)
                '各担任の場合、初期担任の学年を含め前後学年を含める
                For i As Integer = 1 To 6
                    Me.cmbNen.AddNen(i)
                Next

            ' A 先生 teacher gets only the Nen values collected from L_TC_NEN above.
            Case ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分._先生)
                '専科指導の場合、指定した学年の先生として取得でき、かつ、授業を実施している年度であれば表示してよい
                'むしろ、授業を担当していれば年度を超えて学習のようすを入力できる？
                For Each Noen As Integer In ArrNen
                    Me.cmbNen.AddNen(Noen)
                Next

        End Select

        Me.cmbNen.SelectedValue = G_Nen
    End Sub

    ''' <summary>
    ''' 評価段階コンボの設定処理
    ''' </summary>
    ''' <param name="cmbObj"></param>
    ''' <remarks></remarks>
    Private Sub SetHyokaCombo(ByRef cmbObj As ComControl.ComClassicComboBox)

        ' Values "3"–"5" are stored as strings, so SelectedValue can be written straight into S01
        ' and compared as text in ControlHyoka.
        Try
            cmbObj.DataSource = Nothing
            cmbObj.Items.Clear()

            Dim dt As New DataTable
            '文字列の方が散逸しない
            dt.Columns.Add("Hyoka", Type.GetType("System.String"))
            dt.Columns.Add("HyokaNm", Type.GetType("System.String"))

            '３～５段階
            For i As Integer = 3 To 5
                Dim dr As DataRow
                dr = dt.NewRow
                dr("Hyoka") = i.ToString
                dr("HyokaNm") = i.ToString
                dt.Rows.Add(dr)
            Next

            cmbObj.CreateList(dt)
            cmbObj.ValueMember = "Hyoka"
            cmbObj.DisplayMember = "HyokaNm"

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 評定段階コンボの設定処理
    ''' </summary>
    ''' <param name="cmbObj"></param>
    ''' <remarks></remarks>
    Private Sub SetHyoteiCombo(ByRef cmbObj As ComControl.ComClassicComboBox)

        ' Same as SetHyokaCombo but with the range "2"–"5", stored in S02 and used by
        ' ControlHyotei.
        Try
            cmbObj.DataSource = Nothing
            cmbObj.Items.Clear()

            Dim dt As New DataTable
            '文字列の方が散逸しない
            dt.Columns.Add("Hyotei", Type.GetType("System.String"))
            dt.Columns.Add("HyoteiNm", Type.GetType("System.String"))

            '２～５段階
            For i As Integer = 2 To 5
                Dim dr As DataRow
                dr = dt.NewRow
                dr("Hyotei") = i.ToString
                dr("HyoteiNm") = i.ToString

                dt.Rows.Add(dr)
            Next

            cmbObj.CreateList(dt)
            cmbObj.ValueMember = "Hyotei"
            cmbObj.DisplayMember = "HyoteiNm"

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' スプレッドを初期化します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSpread()

        ' Resets grid behaviour each time ProcSearch runs, then truncates to the header row so
        ' DetailCellSetInfo starts from an empty body.
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread1.InterfaceRenderer = Nothing
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.ContextMenuStrip = Nothing

        Me.FpSpread1.CustomEnterKey()
        Me.FpSpread1.CustomTabKey()
        Me.FpSpread1.CustomCursorKey()

        '行のデータを削除
        Me.FpSpread1_Sheet1.RowCount = ROW_Title + 1

    End Sub
    ''' <summary>
    ''' ヘッダー行を設定します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfo()

        Dim i As Integer
        Dim j As Integer

        Dim TcPrint As ComTeacher.TC_PRINT_DEFAULT
        TcPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")

        ' Loops over ROW_Title only. Every header cell gets the same style and colour, and only
        ' the Komoku header text depends on S01 ("1" gives 子観点).
        For i = ROW_Title To ROW_Title
            For j = 0 To FpSpread1_Sheet1.ColumnCount - 1
                Me.FpSpread1.CustomCellSetText(i, j, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.Horizontal, True, True, "ＭＳ ゴシック", 9.75, _
                                             FontStyle.Regular, ImeMode.Hiragana, True, False)
                Me.FpSpread1_Sheet1.Cells(i, j).BackColor = CLR_Header

                If j = COL_Komoku Then
                    If TcPrint.S01 = "1" Then
                        FpSpread1_Sheet1.Cells(i, j).Value = "子観点"
                    Else
                        FpSpread1_Sheet1.Cells(i, j).Value = "評価項目"
                    End If
                End If
            Next

        Next

    End Sub
    ''' <summary>
    ''' 主データ行を設定します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetailCellSetInfo()

        Dim r As Integer
        Dim c As Integer

        '明細行全て挿入
        FpSpread1_Sheet1.RowCount = ROW_Title + 1 + C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki, G_SubjectCd).Count

        ' Sizes the grid to one row per record of the current Gaki and subject before formatting.
        ' In _Mimenix mode ProcSearch later removes rows for hidden records.
        For r = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            For c = 0 To FpSpread1_Sheet1.ColumnCount - 1
                '行のデータを設定
                Select Case c
                    Case COL_RenNo
                        'データ挿入範囲設定--->ここではやらないで仮にしとく
                        '列のデータを設定
                        Me.FpSpread1.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                       FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                       FarPoint.Win.TextOrientation.Horizontal, False, False, "ＭＳ ゴシック", 9.75, _
                                       FontStyle.Regular, ImeMode.Disable, True, False)
                        'goto固定時の背景色対策
                        FpSpread1_Sheet1.Cells(r, c).BackColor = CLR_Usucha

                    Case COL_HyojiFlg
                        Me.FpSpread1.CustomCellSetCheck(r, COL_HyojiFlg, FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, False, False)
                        FpSpread1_Sheet1.Cells(r, c).BackColor = CLR_Usucha
                        ' Stops the checkbox cell from changing its own background, so it keeps
                        ' the colour set above.
                        DirectCast(FpSpread1_Sheet1.Cells(r, c).CellType, ComSpread.CustomCheckBoxCellType).ChangeBackColor = False
                        ' In _Mimenix mode the display flag cannot be focused or changed, so the
                        ' set of hidden rows is fixed.
                        If _Mimenix Then
                            FpSpread1_Sheet1.Cells(r, c).CanFocus = False
                            FpSpread1_Sheet1.Cells(r, c).Locked = True
                        Else
                            FpSpread1_Sheet1.Cells(r, c).CanFocus = True
                            FpSpread1_Sheet1.Cells(r, c).Locked = False
                        End If

                    Case COL_KantenCd
                        'データ挿入範囲設定--->ここでなくていいのか？
                        '列のデータを設定
                        Me.FpSpread1.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                       FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                       FarPoint.Win.TextOrientation.Horizontal, True, True, "ＭＳ ゴシック", 9.75, _
                                       FontStyle.Regular, ImeMode.Hiragana, True, False)
                        FpSpread1_Sheet1.Cells(r, c).BackColor = CLR_Usucha


                    Case COL_KantenNm
                        '列のデータを設定
                        Me.FpSpread1.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                       FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                       FarPoint.Win.TextOrientation.Horizontal, True, True, "ＭＳ ゴシック", 9.75, _
                                       FontStyle.Regular, ImeMode.Hiragana, False, True, 50)
                        DirectCast(FpSpread1_Sheet1.Cells(r, c).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = 3

                    Case COL_Komoku
                        '列のデータを設定
                        Me.FpSpread1.CustomCellSetText(r, c, FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                       FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                       FarPoint.Win.TextOrientation.Horizontal, True, True, "ＭＳ ゴシック", 9.75, _
                                       FontStyle.Regular, ImeMode.Hiragana, False, True, 180)

                        DirectCast(FpSpread1_Sheet1.Cells(r, c).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = 3

                End Select

                ' Every data row is 40 high. Setting this inside the column loop repeats the same
                ' value.
                FpSpread1_Sheet1.Rows(r).Height = 40

            Next

            ' RenNo starts as the row index (row 1 gets "1"); it is later saved as KantenSort.
            FpSpread1_Sheet1.Cells(r, COL_RenNo).Value = r.ToString

        Next

    End Sub
    '入力フィールドの制御・スプレッドの制御
    Private Sub ControlSpread(ByVal intPos As Integer)

        ' Sets lock state and colour of the two text columns. intPos -1 covers every data row; any
        ' other value covers that single row.
        Dim rStart As Integer
        Dim rEnd As Integer
        Dim r As Integer
        Dim b As Boolean

        rStart = ROW_Title + 1
        rEnd = FpSpread1_Sheet1.RowCount - 1

        If intPos <> -1 Then
            rStart = intPos
            rEnd = intPos
        End If

        For r = rStart To rEnd
            ' An empty cell converts to False. Example: with rdbDisp2 and HyojiFlg checked, Komoku
            ' is editable on white and KantenNm is locked grey. With HyojiFlg unchecked, both are
            ' locked.
            b = FpSpread1_Sheet1.Cells(r, COL_HyojiFlg).Value

            If rdbDisp1.Checked = True AndAlso b <> False Then
                FpSpread1_Sheet1.Cells(r, COL_KantenNm).Locked = False
                FpSpread1_Sheet1.Cells(r, COL_KantenNm).BackColor = CLR_Enabled
            Else
                FpSpread1_Sheet1.Cells(r, COL_KantenNm).Locked = True
                FpSpread1_Sheet1.Cells(r, COL_KantenNm).BackColor = CLR_Disabled
            End If

            If rdbDisp2.Checked = True AndAlso b <> False Then
                FpSpread1_Sheet1.Cells(r, COL_Komoku).Locked = False
                FpSpread1_Sheet1.Cells(r, COL_Komoku).BackColor = CLR_Enabled
            Else
                FpSpread1_Sheet1.Cells(r, COL_Komoku).Locked = True
                FpSpread1_Sheet1.Cells(r, COL_Komoku).BackColor = CLR_Disabled
            End If
        Next

    End Sub

    ''' <summary>
    ''' Swaps HyojiFlg, the displayed name, the KantenCd Tag, KantenNm and Komoku between two rows,
    ''' leaving RenNo in place. Each row's locks are refreshed because they depend on the swapped
    ''' HyojiFlg.
    ''' </summary>
    Private Sub ChangeKanten(ByVal intRow1 As Integer, ByVal intRow2 As Integer)

        Dim bCheck1 As Boolean
        Dim bCheck2 As Boolean
        Dim strKantenCd1 As String        '観点コード
        Dim strKantenCd2 As String        '観点コード
        Dim strKantenTag1 As String
        Dim strKantenTag2 As String
        Dim strKantenNm1 As String        '観点名
        Dim strKantenNm2 As String        '観点名
        Dim strKomoku1 As String          '項目
        Dim strKomoku2 As String          '項目

        ' All values are read before any cell is written; swapping in place would lose the first
        ' row's values.
        bCheck1 = CType(FpSpread1_Sheet1.Cells(intRow1, COL_HyojiFlg).Value, Boolean)
        bCheck2 = CType(FpSpread1_Sheet1.Cells(intRow2, COL_HyojiFlg).Value, Boolean)

        strKantenCd1 = FpSpread1_Sheet1.Cells(intRow1, COL_KantenCd).Text
        ' Both rows need a Tag, as ProcSearch gives every displayed row.
        strKantenTag1 = FpSpread1_Sheet1.Cells(intRow1, COL_KantenCd).Tag.ToString
        strKantenCd2 = FpSpread1_Sheet1.Cells(intRow2, COL_KantenCd).Text
        strKantenTag2 = FpSpread1_Sheet1.Cells(intRow2, COL_KantenCd).Tag.ToString

        strKantenNm1 = FpSpread1_Sheet1.Cells(intRow1, COL_KantenNm).Text
        strKantenNm2 = FpSpread1_Sheet1.Cells(intRow2, COL_KantenNm).Text

        strKomoku1 = FpSpread1_Sheet1.Cells(intRow1, COL_Komoku).Text
        strKomoku2 = FpSpread1_Sheet1.Cells(intRow2, COL_Komoku).Text

        FpSpread1_Sheet1.Cells(intRow1, COL_HyojiFlg).Value = bCheck2
        FpSpread1_Sheet1.Cells(intRow1, COL_KantenCd).Value = strKantenCd2
        FpSpread1_Sheet1.Cells(intRow1, COL_KantenCd).Tag = strKantenTag2
        FpSpread1_Sheet1.Cells(intRow1, COL_KantenNm).Value = strKantenNm2
        FpSpread1_Sheet1.Cells(intRow1, COL_Komoku).Value = strKomoku2

        ' Re-locks row 1 right after its values change so its colour matches its new HyojiFlg.
        ControlSpread(intRow1)

        FpSpread1_Sheet1.Cells(intRow2, COL_HyojiFlg).Value = bCheck1
        FpSpread1_Sheet1.Cells(intRow2, COL_KantenCd).Value = strKantenCd1
        FpSpread1_Sheet1.Cells(intRow2, COL_KantenCd).Tag = strKantenTag1
        FpSpread1_Sheet1.Cells(intRow2, COL_KantenNm).Value = strKantenNm1
        FpSpread1_Sheet1.Cells(intRow2, COL_Komoku).Value = strKomoku1

        ControlSpread(intRow2)
    End Sub

    '入力フィールドの制御・評価の制御
    Private Sub ControlHyoka()
        ' Shows as many rating labels and boxes as the stage count. Example: "4" shows A–D and
        ' hides E. A single-digit text comparison gives the same result as a numeric one.
        lblHyokaA.Visible = True
        lblHyokaB.Visible = True
        lblHyokaC.Visible = True
        lblHyokaD.Visible = (Me.cmbHyokaDankai.SelectedValue >= "4")
        lblHyokaE.Visible = (Me.cmbHyokaDankai.SelectedValue >= "5")
        txtHyokaA.Visible = True
        txtHyokaB.Visible = True
        txtHyokaC.Visible = True
        txtHyokaD.Visible = (Me.cmbHyokaDankai.SelectedValue >= "4")
        txtHyokaE.Visible = (Me.cmbHyokaDankai.SelectedValue >= "5")
    End Sub
    ''' <summary>
    ''' Shows the top grades down to 1 by stage count, then rearranges the visible pairs into rows
    ''' of three from the left.
    ''' </summary>
    Private Sub ControlHyotei()
        lblHyotei5.Visible = (Me.cmbHyoteiDankai.SelectedValue >= "5")
        lblHyotei4.Visible = (Me.cmbHyoteiDankai.SelectedValue >= "4")
        lblHyotei3.Visible = (Me.cmbHyoteiDankai.SelectedValue >= "3")
        lblHyotei2.Visible = True
        lblHyotei1.Visible = True
        txtHyotei5.Visible = (Me.cmbHyoteiDankai.SelectedValue >= "5")
        txtHyotei4.Visible = (Me.cmbHyoteiDankai.SelectedValue >= "4")
        txtHyotei3.Visible = (Me.cmbHyoteiDankai.SelectedValue >= "3")
        txtHyotei2.Visible = True
        txtHyotei1.Visible = True

        'Task 17675 評定段階が変わるたびに、各段階とテキストボックスの位置を調整する
        Select Case Me.cmbHyoteiDankai.SelectedValue
            ' Example for "4": 4, 3 and 2 sit on the first row at y 64 and 1 starts the second row
            ' at y 87. The hidden 5 keeps its old position.
            Case "5"
                Me.lblHyotei5.Location = New Point(12, 64)
                Me.txtHyotei5.Location = New Point(40, 64)
                Me.lblHyotei4.Location = New Point(77, 64)
                Me.txtHyotei4.Location = New Point(105, 64)
                Me.lblHyotei3.Location = New Point(142, 64)
                Me.txtHyotei3.Location = New Point(170, 64)
                Me.lblHyotei2.Location = New Point(12, 87)
                Me.txtHyotei2.Location = New Point(40, 87)
                Me.lblHyotei1.Location = New Point(77, 87)
                Me.txtHyotei1.Location = New Point(105, 87)
            Case "4"
                Me.lblHyotei4.Location = New Point(12, 64)
                Me.txtHyotei4.Location = New Point(40, 64)
                Me.lblHyotei3.Location = New Point(77, 64)
                Me.txtHyotei3.Location = New Point(105, 64)
                Me.lblHyotei2.Location = New Point(142, 64)
                Me.txtHyotei2.Location = New Point(170, 64)
                Me.lblHyotei1.Location = New Point(12, 87)
                Me.txtHyotei1.Location = New Point(40, 87)
            Case "3"
                Me.lblHyotei3.Location = New Point(12, 64)
                Me.txtHyotei3.Location = New Point(40, 64)
                Me.lblHyotei2.Location = New Point(77, 64)
                Me.txtHyotei2.Location = New Point(105, 64)
                Me.lblHyotei1.Location = New Point(142, 64)
                Me.txtHyotei1.Location = New Point(170, 64)
            Case "2"
                Me.lblHyotei2.Location = New Point(12, 64)
                Me.txtHyotei2.Location = New Point(40, 64)
                Me.lblHyotei1.Location = New Point(77, 64)
                Me.txtHyotei1.Location = New Point(105, 64)
        End Select
    End Sub

    ''' <summary>
    ''' Pasting from the previous Gaki is offered only for Gaki 2 and 3, so SetGakiPaste always has
    ''' a Gaki - 1 of 1 or 2.
    ''' </summary>
    Private Sub ControlGaki()
        Me.btnGakiPaste.Visible = (G_Gaki = 2 OrElse G_Gaki = 3)
    End Sub

    ''' <summary>
    ''' Inserts or, in _Mimenix mode, updates default viewpoint rows, then reloads both lists, all
    ''' on one connection. SelectSubject 0 is the startup case; 1 passes the current subject and 2
    ''' passes -1 as the subject.
    ''' </summary>
    Private Sub SetDefaultRead(ByVal SelectSubject As Integer, ByVal SetKomoku As Boolean)

        Try
            G_DB.Connect()

            '教科指定が０の場合はデフォルトデータが存在しない場合に設定する
            If SelectSubject <> 0 OrElse Not C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.ExistData(G_TeacherId) Then

                Try
                    G_DB.BeginTransaction()
                    ' Only the write sits in the transaction; the reloads below run after the
                    ' commit.
                    Select Case SelectSubject
                        Case 0
                            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.InsertDefaultData(G_TeacherId, -1, -1, -1, True, SetKomoku)
                        Case 1
                            If _Mimenix Then
                                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.UpdateDefaultData(G_TeacherId, G_Nen, G_Gaki, G_SubjectCd)
                            Else
                                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.InsertDefaultData(G_TeacherId, G_Nen, G_Gaki, G_SubjectCd, False, SetKomoku)
                            End If
                        Case 2
                            If _Mimenix Then
                                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.UpdateDefaultData(G_TeacherId, G_Nen, G_Gaki, -1)
                            Else
                                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.InsertDefaultData(G_TeacherId, G_Nen, G_Gaki, -1, False, SetKomoku)
                            End If
                    End Select
                    G_DB.Commit()
                Catch ex As Exception
                    G_DB.RollBack()
                    Throw
                End Try

            End If

            ' After the startup case, the print-default list is rebuilt from the database before
            ' the screen reads it.
            If SelectSubject = 0 Then
                '先生設定値を再取得
                G_TC.L_TC_PRINT_DEFAULT = New ComTeacher.LIST_TC_PRINT_DEFAULT(G_DB, G_TeacherId)
            End If

            ' Reloaded in every case so ProcSearch shows what was just written.
            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.Reload(G_DB, G_TeacherId, G_Nen)
            C_TCN.L_TC_GAKUSYU_HYOTEI_KOUMU.Reload(G_DB, G_TeacherId, G_Nen, G_SY, G_TC)

        Finally
            G_DB.DisConnect(True)
        End Try

    End Sub

    ''' <summary>
    ''' Copies rows from the previous Gaki (insert, or update in _Mimenix mode) and copies its scale
    ''' settings into the current Gaki's print-default record. Both are written in one transaction.
    ''' </summary>
    Private Sub SetGakiPaste(ByVal SelectSubject As Integer)

        Try
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                ' 1 passes the current subject and 2 passes -1. Any other value copies no rows,
                ' but the settings below are still copied and written.
                Select Case SelectSubject
                    Case 1
                        If _Mimenix Then
                            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.UpdatePreGakiData(G_TeacherId, G_Nen, G_Gaki, G_SubjectCd)
                        Else
                            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.InsertPreGakiData(G_TeacherId, G_Nen, G_Gaki, G_SubjectCd)
                        End If
                    Case 2
                        If _Mimenix Then
                            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.UpdatePreGakiData(G_TeacherId, G_Nen, G_Gaki, -1)
                        Else
                            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.InsertPreGakiData(G_TeacherId, G_Nen, G_Gaki, -1)
                        End If
                End Select

                ' Example: Nen 4, Gaki 3 copies from "F_KantenSettei42" into "F_KantenSettei43".
                ' S21, the display mode, is not copied.
                Dim defPre As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + G_Nen.ToString + (G_Gaki - 1).ToString)
                Dim defNow As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + G_Nen.ToString + G_Gaki.ToString)
                defNow.TeacherId = G_TeacherId
                defNow.Title = "F_KantenSettei" + G_Nen.ToString + G_Gaki.ToString
                defNow.S01 = defPre.S01
                defNow.S02 = defPre.S02
                defNow.S11 = defPre.S11
                defNow.S12 = defPre.S12
                defNow.S13 = defPre.S13
                defNow.S14 = defPre.S14
                defNow.S15 = defPre.S15
                defNow.S16 = defPre.S16
                defNow.S17 = defPre.S17
                defNow.S18 = defPre.S18
                defNow.S19 = defPre.S19
                defNow.S20 = defPre.S20

                ' Written inside the same transaction as the row copy, so the two commit or roll
                ' back together.
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                ' Runs after the commit but before DisConnect, so it reuses the open connection.
                ' An exception here also reaches the RollBack below.
                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.Reload(G_DB, G_TeacherId, G_Nen)

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try

        Finally
            G_DB.DisConnect(True)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the record for the current Nen and Gaki and overwrites its teacher, title, stage
    ''' values, labels and display mode from the controls. ProcExecute then decides whether to add
    ''' it to the list.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT

        Dim Data As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" + G_Nen.ToString + G_Gaki.ToString)

        Data.TeacherId = G_TeacherId
        Data.Title = "F_KantenSettei" + G_Nen.ToString + G_Gaki.ToString
        Data.S01 = Me.cmbHyokaDankai.SelectedValue
        Data.S02 = Me.cmbHyoteiDankai.SelectedValue
        Data.S11 = Me.txtHyokaA.Text
        Data.S12 = Me.txtHyokaB.Text
        Data.S13 = Me.txtHyokaC.Text
        Data.S14 = Me.txtHyokaD.Text
        Data.S15 = Me.txtHyokaE.Text
        Data.S16 = Me.txtHyotei5.Text
        Data.S17 = Me.txtHyotei4.Text
        Data.S18 = Me.txtHyotei3.Text
        Data.S19 = Me.txtHyotei2.Text
        Data.S20 = Me.txtHyotei1.Text

        ' If neither radio is checked, S21 keeps the value it already had.
        Select Case True
            Case rdbDisp1.Checked
                Data.S21 = "1"
            Case rdbDisp2.Checked
                Data.S21 = "2"
        End Select

        Return Data

    End Function

    ''' <summary>
    ''' Writes each grid row back into its list record: key fields from the globals, texts and
    ''' HyojiFlg from the cells, and KantenSort from RenNo, so the grid order becomes the saved
    ''' order.
    ''' </summary>
    Private Sub SetTC_GAKUSYU_YOSU_SAVE()

        Dim r As Integer
        Dim strTag As String
        Dim clsYosu As ComTeacher.TC_GAKUSYU_YOSU_SAVE

        For r = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            ' The Tag is the key into the loaded list for this term and subject. Records removed
            ' from the grid in _Mimenix mode are never passed to SetData here.
            strTag = FpSpread1_Sheet1.Cells(r, COL_KantenCd).Tag.ToString

            ' CInt on the Tag requires a numeric tag, as ProcSearch sets from KantenCd.
            clsYosu = C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindData(G_Gaki, G_SubjectCd, CInt(strTag))

            clsYosu.SyoshikiMei = G_TeacherId
            clsYosu.Nen = G_Nen
            clsYosu.Gaki = G_Gaki
            clsYosu.SubjectCd = G_SubjectCd
            ' Both parts of the viewpoint code are derived from the same KantenCd tag.
            clsYosu.PKantenCd = ComShare.clsUtil.GetPKanten(CInt(strTag))
            clsYosu.CKantenCd = ComShare.clsUtil.GetCKanten(CInt(strTag))
            clsYosu.KantenNm = FpSpread1_Sheet1.Cells(r, COL_KantenNm).Text
            clsYosu.Komoku = FpSpread1_Sheet1.Cells(r, COL_Komoku).Text
            ' A checked box saves "1"; unchecked or empty saves "0".
            If FpSpread1_Sheet1.Cells(r, COL_HyojiFlg).Value = True Then
                clsYosu.HyojiFlg = "1"
            Else
                clsYosu.HyojiFlg = "0"
            End If
            ' After a move, RenNo still holds the position number, so the moved record saves its
            ' new position.
            clsYosu.KantenSort = FpSpread1_Sheet1.Cells(r, COL_RenNo).Text

            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.SetData(clsYosu)

        Next

    End Sub

#End Region


End Class
