' Handles the form's button clicks and spreadsheet events for entering and outputting evaluations,
' in either 通知表 or 指導要録 mode as held in _ExecMode. Most button handlers first copy the on-screen
' grid into the in-memory records when chkDisp is unchecked, using SetJD_AYUMI_HYOKA_HYOTEI or
' SetJD_SIDO_HYOKA_HYOTEI by mode. Several buttons then pass C_TCN and C_CL to a dialog or helper
' from PRJ_Ayumi or PRJ_ExcelReadWrite, and on OK they rebuild the grid with ProcSearch, usually
' after clearing undo/redo history. Closing, the 所見一覧 button and the ExcelRW button require
' ProcExecute to return True before continuing. The cell-leave and validating handlers commit the
' active cell through SetHyoka or SetHyotei, depending on what GetHyokaHyotei reports for it.
Option Explicit On

Imports ComDialog.ComCsv
Imports ComClass
Imports ComTeacher
Imports FarPoint.Win
Imports ComControl
Imports ComControl.ComDateC
Imports ComSpread
Imports ComShare.GL
Imports ComDB.DBGlobal
Imports ComLib.CLS

Imports ComSys

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "ボタンイベント"

#Region "自動入力児童を選択"
    ''' <summary>
    ''' Runs the automatic paste of evaluations through PRJ_Ayumi.clsGakusyuYosu. Both branches give
    ''' the helper the same global and form-level data objects and flags, and differ only in which
    ''' mode property is set and which paste method is called. Only an OK result clears undo/redo
    ''' and reloads the grid, so a cancelled dialog leaves the screen as it was.
    ''' </summary>
    Private Sub btnPasteHyoka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteHyoka.Click
        '画面表示をチェックボックスに反映する
        If chkDisp.Checked = False Then
            ' Copies unsaved grid edits into the records first, so the helper works on the latest
            ' values rather than on data the later ProcSearch redraw would overwrite.
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If
        ' Only G_Gaki equal to 9 takes the NenkanPasteExecMode / ProcPasteNenkanHyoka path; every
        ' other G_Gaki value uses PasteExecMode / ProcPasteHyoka below.
        If G_Gaki = 9 Then
            Dim clsAutoInput As New PRJ_Ayumi.clsGakusyuYosu
            clsAutoInput.C_DB = G_DB
            clsAutoInput.C_SY = G_SY
            clsAutoInput.C_TC = G_TC
            ' C_TCN and C_CL are this form's own instances, so the helper edits the same
            ' collections that ProcSearch rebuilds the grid from.
            clsAutoInput.C_TCN = Me.C_TCN
            clsAutoInput.C_CL = Me.C_CL
            Select Case _ExecMode
                Case 起動モード.通知表
                    '通知表から呼ばれた場合
                    clsAutoInput.NenkanPasteExecMode = PRJ_Ayumi.F_AyumiPasteNenkan.起動モード.通知表
                Case 起動モード.指導要録
                    clsAutoInput.NenkanPasteExecMode = PRJ_Ayumi.F_AyumiPasteNenkan.起動モード.指導要録
            End Select
            clsAutoInput.HojoHyokaFlg = _HojoHyokaFlg
            clsAutoInput.HyoteiAutoFlg = _HyoteiAutoFlg  'チェックボックスで赤表示するために設定
            If clsAutoInput.ProcPasteNenkanHyoka(Me.GetWindow) = Windows.Forms.DialogResult.OK Then
                ' Undo history is dropped before reloading, so earlier grid edits cannot be
                ' replayed onto data the helper has just replaced.
                Me.ClearUndoRedo()      ''2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                ProcSearch()
            End If
        Else
            Dim clsAutoInput As New PRJ_Ayumi.clsGakusyuYosu
            clsAutoInput.C_DB = G_DB
            clsAutoInput.C_SY = G_SY
            clsAutoInput.C_TC = G_TC
            clsAutoInput.C_TCN = Me.C_TCN
            clsAutoInput.C_CL = Me.C_CL
            Select Case _ExecMode
                Case 起動モード.通知表
                    '通知表から呼ばれた場合
                    clsAutoInput.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.通知表
                Case 起動モード.指導要録
                    clsAutoInput.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.指導要録
            End Select
            clsAutoInput.HojoHyokaFlg = _HojoHyokaFlg
            clsAutoInput.HyoteiAutoFlg = _HyoteiAutoFlg  'チェックボックスで赤表示するために設定
            If clsAutoInput.ProcPasteHyoka(Me.GetWindow) = Windows.Forms.DialogResult.OK Then
                Me.ClearUndoRedo()      ''2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                ProcSearch()
            End If
        End If

    End Sub
#End Region

    '------------------------------------------------------------
    '全員の観点から評価入力を行う
    '2010/09/27
    Private Sub btnAllInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllInput.Click
        '画面表示をチェックボックスに反映する
        If chkDisp.Checked = False Then
            ' The same flush as in the paste button; it must come before the dialog, because the
            ' loop below reads the records, not the grid.
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        '通知表から呼ばれた場合
        '活動、成果、評価の全員の観点から評価入力を行う
        Select Case _ExecMode
            ' In 通知表 mode, F_AyumiInputAll supplies a single value (P_HYOKA) and a list of subject
            ' codes (P_SUBJECTS), and that value is written into each matching record. Cancel
            ' exits before undo history is cleared or any data is changed.
            Case 起動モード.通知表
                Using f As New F_AyumiInputAll
                    f.P_TCN = Me.C_TCN
                    If f.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    Me.ClearUndoRedo()      ''2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                    ' Students with TenFlg = 1 are skipped, as are viewpoints with an empty
                    ' TeacherId or a HyojiFlg other than 1. For example, 30 students, 2 chosen
                    ' subjects and 3 shown viewpoints give up to 30×2×3 = 180 writes, fewer where
                    ' a record already has KakuteiFlg = 1.
                    For Each JD_BASE As JD_BASE In Me.C_CL.L_JD_BASE.FindList(G_ClassId)
                        If JD_BASE.TenFlg <> 1 Then
                            For Each SubjectCd As Integer In f.P_SUBJECTS
                                For Each TC_GAKUSYU_YOSU_SAVE As TC_GAKUSYU_YOSU_SAVE In Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki, SubjectCd)
                                    If Not String.IsNullOrEmpty(TC_GAKUSYU_YOSU_SAVE.TeacherId) AndAlso TC_GAKUSYU_YOSU_SAVE.HyojiFlg = 1 Then
                                        '活動の評価
                                        Dim JD_AYUMI_HYOKA As JD_AYUMI_HYOKA = Me.C_CL.L_JD_AYUMI_HYOKA.FindData(JD_BASE.JidoId, G_Gaki, SubjectCd, TC_GAKUSYU_YOSU_SAVE.KantenCd)
                                        '確定していないものだけに保存
                                        If JD_AYUMI_HYOKA.KakuteiFlg = 1 Then Continue For
                                        ' Every key field is assigned before SetData, so the
                                        ' stored record carries the student, G_Gaki, subject and
                                        ' viewpoint codes whatever FindData returned; KakuteiFlg
                                        ' is set to 0 so the record stays unconfirmed.
                                        JD_AYUMI_HYOKA.JidoId = JD_BASE.JidoId
                                        JD_AYUMI_HYOKA.Gaki = G_Gaki
                                        JD_AYUMI_HYOKA.SubjectCd = SubjectCd
                                        JD_AYUMI_HYOKA.PKantenCd = TC_GAKUSYU_YOSU_SAVE.PKantenCd
                                        JD_AYUMI_HYOKA.CKantenCd = TC_GAKUSYU_YOSU_SAVE.CKantenCd
                                        JD_AYUMI_HYOKA.Hyoka = f.P_HYOKA
                                        JD_AYUMI_HYOKA.KakuteiFlg = 0
                                        Me.C_CL.L_JD_AYUMI_HYOKA.SetData(JD_AYUMI_HYOKA)
                                        ' With automatic 評定 on, the student's subject value is
                                        ' recomputed after each viewpoint write, using the level
                                        ' count from GetHyoteiDankai.
                                        If _HyoteiAutoFlg = True Then
                                            '観点別の評定を自動で設定する
                                            Me.C_CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(Me.C_TCN, Me.C_CL, JD_BASE.JidoId, G_Gaki, SubjectCd, Me.GetHyoteiDankai)
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    Next
                End Using
                ProcSearch()
            ' 指導要録 mode does not use the dialog above; it delegates to ProcPasteAyumiHyoka with
            ' AyumiPasteExecMode and reloads only on OK.
            Case 起動モード.指導要録
                Dim clsAutoInput As New PRJ_Ayumi.clsGakusyuYosu
                clsAutoInput.C_DB = G_DB
                clsAutoInput.C_SY = G_SY
                clsAutoInput.C_TC = G_TC
                clsAutoInput.C_TCN = Me.C_TCN
                clsAutoInput.C_CL = Me.C_CL
                clsAutoInput.AyumiPasteExecMode = PRJ_Ayumi.F_AyumiPaste3.起動モード.指導要録
                clsAutoInput.HojoHyokaFlg = _HojoHyokaFlg
                clsAutoInput.HyoteiAutoFlg = _HyoteiAutoFlg  'チェックボックスで赤表示するために設定
                If clsAutoInput.ProcPasteAyumiHyoka(Me.GetWindow) = Windows.Forms.DialogResult.OK Then
                    Me.ClearUndoRedo()      ''2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                    ProcSearch()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Opens F_AyumiHyotei for the 評定 settings, then recomputes derived values for the whole class
    ''' if automatic 評定 is now on.
    ''' </summary>
    Private Sub btnFncHyotei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFncHyotei.Click
        '画面表示をチェックボックスに反映する
        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        Dim Result As DialogResult = Windows.Forms.DialogResult.Cancel
        Using f As New PRJ_Ayumi.F_AyumiHyotei()
            f.C_TCN = Me.C_TCN
            f.C_CL = Me.C_CL
            Select Case _ExecMode
                Case 起動モード.通知表
                    f.ExecMode = PRJ_Ayumi.F_AyumiHyotei.起動モード.通知表
                    ' The level count passed in is GetHyoteiDankai in 通知表 mode but is fixed at 3
                    ' in 指導要録 mode.
                    f.Dankai = Me.GetHyoteiDankai
                Case 起動モード.指導要録
                    f.ExecMode = PRJ_Ayumi.F_AyumiHyotei.起動モード.指導要録
                    f.Dankai = 3
            End Select
            ' Result is kept outside the Using block, so the dialog is disposed before the
            ' recalculation below runs.
            Result = f.ShowDialog(Me.GetWindow)
        End Using
        If Result = Windows.Forms.DialogResult.OK Then
            Me.AllClearUndoRedo()      ''2020/06/18　追加　スプレッドのクリア範囲が変更になったため
            ' The flag is re-read because the dialog may have changed the setting; the
            ' recalculation below depends on the new value.
            _HyoteiAutoFlg = GetHyoteiAutoFlg()
            If _HyoteiAutoFlg = True Then
                ' Unlike btnAllInput, this loop does not skip students with TenFlg = 1. In 通知表
                ' mode the subjects come from GetYukoSubjects(G_Gaki) and go through
                ' L_JD_AYUMI_HYOKA. In 指導要録 mode they come from GetTestSubject(False, G_Nen) and
                ' go through L_JD_SIDO_HYOKA without a level count.
                For Each JD_BASE As JD_BASE In Me.C_CL.L_JD_BASE.FindList(G_ClassId)
                    Select Case _ExecMode
                        Case 起動モード.通知表
                            '2007/8/31追加 評価実施の教科すべて処理するように修正
                            For Each LSubjectCd As Integer In Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(G_Gaki)
                                '観点別の評定を自動で設定する
                                Me.C_CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(Me.C_TCN, Me.C_CL, JD_BASE.JidoId, G_Gaki, LSubjectCd, Me.GetHyoteiDankai)
                            Next
                        Case 起動モード.指導要録
                            For Each SY_SUBJECT As SY_SUBJECT In G_SY.L_SY_SUBJECT.GetTestSubject(False, G_Nen)
                                '観点別の評定を自動で設定する
                                Me.C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(Me.C_TCN, Me.C_CL, JD_BASE.JidoId, G_Gaki, SY_SUBJECT.SubjectCd)
                            Next
                    End Select
                Next
            End If
            ' The grid is redrawn after any OK, even when automatic 評定 is off and no recalculation
            ' ran.
            ProcSearch()
        End If

    End Sub
    Private Sub btnTangenHyoka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTangenHyoka.Click
        '画面表示をチェックボックスに反映する
        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        ' Any open _ComTenkey is closed first, so it is not left open while this form is hidden.
        If Not _ComTenkey Is Nothing Then
            _ComTenkey.Close()
        End If
        '単元評価を入力する画面を立ち上げる
        Dim Result As DialogResult = Windows.Forms.DialogResult.Cancel
        ' This form is hidden while F_TangenHyoka is modal and is shown again whatever the result.
        ' Unlike the other buttons, undo history is not cleared before ProcSearch here.
        Me.Hide()
        Using f As New PRJ_Ayumi.F_TangenHyoka
            f.C_TCN = Me.C_TCN
            Select Case _ExecMode
                Case 起動モード.通知表
                    f.ExecMode = PRJ_Ayumi.F_TangenHyoka.起動モード.通知表
                Case 起動モード.指導要録
                    f.ExecMode = PRJ_Ayumi.F_TangenHyoka.起動モード.指導要録
            End Select
            Result = f.ShowDialog(Me.GetWindow)
        End Using
        If Result = Windows.Forms.DialogResult.OK Then
            ProcSearch()
        End If
        Me.Show()
        Me.Cursor = Cursors.Default
    End Sub

#Region "Excel出力"
    Protected Overrides Sub OnExcelButton()
        '画面表示をチェックボックスに反映する
        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If
        ' The S01 value of the settings record stored under "F_KoumuSettei" picks the export
        ' routine. The values 1, 4, 5, 7, 8, 9 and 11 each select a dedicated routine, and any
        ' other value falls through to ProcExcel.
        Dim tcPrint As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        If tcPrint.S01 = "1" Then
            ProcExcelC4()
        ElseIf tcPrint.S01 = "4" Then
            ProcExcelMimenix()
        ElseIf tcPrint.S01 = "5" Then
            ProcExcelElvebex()
        ElseIf tcPrint.S01 = "7" Then
            ProcExcelクラリネット()
        ElseIf tcPrint.S01 = "8" Then      'Ｆワン
            ProcExcelエフワン()
        ElseIf tcPrint.S01 = "9" Then
            ' For value 9 the exporter class depends on _ExecMode. Both exporters get the form's
            ' C_TCN and C_CL plus the chkTenFlg state through 転出児童非表示, then write through
            ' XlsCreator1.
            If _ExecMode = 起動モード.通知表 Then
                Dim eduo As New EduoExcel通知表
                eduo.P_TCN = Me.C_TCN
                eduo.P_CL = Me.C_CL            'セットしてEduoExcel通知表内でクラスを継承させる
                eduo.転出児童非表示 = chkTenFlg.Checked
                eduo.MakeExcel(Me, XlsCreator1, Me.C_CL)
            Else
                Dim eduo As New EduoExcel指導要録
                eduo.P_TCN = Me.C_TCN
                eduo.P_CL = Me.C_CL            'セットしてEduoExcel指導要録内でクラスを継承させる
                eduo.転出児童非表示 = chkTenFlg.Checked
                eduo.MakeExcel(Me, XlsCreator1, Me.C_CL)
            End If
        ElseIf tcPrint.S01 = "11" Then
            ProcExcelTeCompass()
        Else
            ProcExcel()
        End If
    End Sub
#End Region

    'Excel一覧帳票ボタン
    Private Sub btnExcelIchiran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcelIchiran.Click
        '画面表示をチェックボックスに反映する
        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If
        Dim tcPrint As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        ' The list export does not branch on any setting; it always calls ProcExcelIchiran after
        ' the flush.
        ProcExcelIchiran()
    End Sub

    Private Sub btnPrintIchiran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintIchiran.Click
        '画面表示をチェックボックスに反映する
        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If
        Dim tcPrint As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        ' Printing follows the same order as the Excel list button: flush the grid, then output.
        ProcPrintIchiran()
    End Sub

#Region "戻るボタン"
    Protected Overrides Function OnCloseButton() As Boolean
        ' Returns ProcExecute's result to the base form's close handling, so closing depends on
        ' that call succeeding.
        Return ProcExecute()
    End Function
#End Region

#Region "所見一覧へボタン"
    Protected Overrides Sub OnSyokenButton()
        ' ProcExecute must succeed before the 所見一覧 dialog opens; on False nothing else happens.
        If ProcExecute() = False Then Exit Sub
        Dim 通知表 As Boolean = False
        If _ExecMode = 起動モード.通知表 Then
            通知表 = True
        End If
        所見一覧(Me, 通知表, Me.C_TCN, Me.C_CL)
    End Sub
    ''' <summary>
    ''' Shared, so other code can open it without an instance of this form; it uses only its
    ''' arguments and the global G_TC settings. In 通知表 mode, 外国語活動３観点形式 is True only when S01 of
    ''' 外国語活動形式校務通知表 is "1". In both modes, 校務支援評定有無 is False only when S04 of the mode's record
    ''' (F_KoumuAyumiL or F_KoumuSidoL) is "1".
    ''' </summary>
    Public Shared Sub 所見一覧(ByVal parent As Form, ByVal 通知表 As Boolean, ByVal TCN As ComTeacher.TCN, ByVal CL As ComClass.CL)
        Using f As New PRJ_Ayumi.F_SyokenExcel
            If 通知表 Then
                f.起動モード = PRJ_Ayumi.F_SyokenExcel.Enum起動モード.通知表
                Dim tcPrintDefaultKoumu通知 As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式校務通知表
                If tcPrintDefaultKoumu通知.S01 = "1" Then
                    f.外国語活動３観点形式 = True
                Else
                    f.外国語活動３観点形式 = False
                End If

                Dim tcPrintDefaultKoumuL As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuAyumiL")
                If tcPrintDefaultKoumuL.S04 = "1" Then
                    f.校務支援評定有無 = False
                Else
                    f.校務支援評定有無 = True
                End If
            Else
                f.起動モード = PRJ_Ayumi.F_SyokenExcel.Enum起動モード.指導要録
                Dim tcPrintDefaultSidoL As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
                If tcPrintDefaultSidoL.S04 = "1" Then
                    f.校務支援評定有無 = False
                Else
                    f.校務支援評定有無 = True
                End If
            End If
            f.C_TCN = TCN
            f.C_CL = CL
            ' The dialog result is not checked, and this form is not refreshed afterwards.
            f.ShowDialog(parent)
        End Using
    End Sub
#End Region

#Region "ExcelRWボタン"
    Private Sub btnExcelRW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcelRW.Click
        If ProcExecute() = False Then Exit Sub
        ' F_ReadWriteSelect gets a data category chosen by _ExecMode, plus the form's data objects
        ' and G_Gaki.
        Using f As New PRJ_ExcelReadWrite.F_ReadWriteSelect
            If Me._ExecMode = 起動モード.通知表 Then
                f.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.校務支援_活動評価通知表
            Else
                f.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.校務支援_活動評価
            End If
            f.P_TCN = C_TCN
            f.P_CL = C_CL
            f.P_Gaki = G_Gaki
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The grid reloads only when the dialog returns OK and P_Result is True, so an OK
                ' with nothing imported keeps the current grid and undo history.
                If f.P_Result Then
                    'データが追加されていたら一覧を更新する
                    Me.AllClearUndoRedo()      ''2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                    ProcSearch()
                End If
            End If
        End Using
    End Sub
#End Region

#End Region

#Region "FpSpreadイベント"

    Private Sub FpSpreadGak_TextTipFetch(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.TextTipFetchEventArgs) Handles FpSpreadGak.TextTipFetch
        ' Tooltips are turned on only at index 2 along the axis that _Disp assigns to viewpoints:
        ' row 2 for 上側 and column 2 for 左側. Every other cell keeps its default ShowTip.
        Select Case _Disp
            Case 観点の位置.上側
                If e.Row = 2 Then
                    e.ShowTip = True
                End If
            Case 観点の位置.左側
                If e.Column = 2 Then
                    e.ShowTip = True
                End If
        End Select
    End Sub

    Private Sub FpSpreadGak_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadGak.Enter
        ' Records that the spread has focus.
        _ActiveControl = FpSpreadGak
    End Sub

    Private Sub FpSpreadGak_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadGak.Leave
        ' Moving focus to btnTenkey keeps _ActiveControl pointing at the spread; moving focus to
        ' any other control clears it.
        If Me.ActiveControl IsNot btnTenkey Then
            _ActiveControl = Nothing
        End If
    End Sub

    Private Sub FpSpreadGak_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpreadGak.LeaveCell
        '2010/05/20　小数点のまま統括評価入力するように修正　ライン追加
        Dim RowIndex As Integer = Me.FpSpreadGak.ActiveSheet.ActiveRowIndex
        Dim ColIndex As Integer = Me.FpSpreadGak.ActiveSheet.ActiveColumnIndex
        If RowIndex < ROW_Title3 + 1 OrElse ColIndex < COL_Title3 + 1 Then Exit Sub
        ' GetHyokaHyotei classifies the cell. Values are committed only while chkDisp is
        ' unchecked, and a cell of any other kind is ignored.
        Select Case GetHyokaHyotei(RowIndex, ColIndex)

            Case HYOKA_KBN
                If chkDisp.Checked Then Exit Sub    '2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                SetHyoka(RowIndex, ColIndex, True)
            Case HYOTEI_KBN
                If chkDisp.Checked Then Exit Sub    '2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                SetHyotei(RowIndex, ColIndex, True)
        End Select

    End Sub

    '2010/05/20　小数点のまま統括評価入力するように修正　イベント追加
    Private Sub FpSpreadGak_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpreadGak.Validating
        ' Repeats the LeaveCell commit when the spread is validated, so a value typed into the
        ' active cell is stored even if focus leaves the grid without a cell change.
        Dim RowIndex As Integer = Me.FpSpreadGak.ActiveSheet.ActiveRowIndex
        Dim ColIndex As Integer = Me.FpSpreadGak.ActiveSheet.ActiveColumnIndex
        If RowIndex < ROW_Title3 + 1 OrElse ColIndex < COL_Title3 + 1 Then Exit Sub
        Select Case GetHyokaHyotei(RowIndex, ColIndex)
            Case HYOKA_KBN
                If chkDisp.Checked Then Exit Sub    '2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                SetHyoka(RowIndex, ColIndex, True)
            Case HYOTEI_KBN
                If chkDisp.Checked Then Exit Sub    '2020/06/18　追加　スプレッドのクリア範囲が変更になったため
                SetHyotei(RowIndex, ColIndex, True)
        End Select
    End Sub
#End Region

End Class
