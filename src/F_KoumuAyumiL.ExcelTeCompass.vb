' Exports a class's grade data into an Excel workbook that the user picks, as one grid on the
' sheet 成績一覧入力, for the partial form class F_KoumuAyumiL. ProcExcelTeCompass first shows
' F_PrintSetteiKoumuAyumi to collect the subjects, the 評定 setting, the student selection and the
' optional blocks. It then asks for a save path, opens that workbook in XlsCreator1 and writes
' header cells in column B. Next it writes one row per student from row 15, with evaluation and 評定
' columns for each subject. A four-column special activities block and a ten-column behaviour
' record block can follow to the right. Each block walks the class student list again with the
' same skip rules, so a given student lands on the same row in every block.
Option Explicit On
Imports ComVB = PRJ_KoumuRenkei.ComVBScript.VBScript_Support
Imports clsGlobal = ComShare.GL.clsGlobal
Imports ComFNC = ComShare.clsUtil
Imports MessageBoxButton = ComShare.MS.clsMsg.ボタン
Imports MessageBoxImage = ComShare.MS.clsMsg.アイコン
Imports MessageBoxResult = ComShare.MS.clsMsg.戻り値
Imports msg = ComShare.MS.clsMsg
Imports AdvanceSoftware.ExcelCreator
Imports AdvanceSoftware.ExcelCreator.Xls
Imports PRJ_ExcelReadWrite
Imports ComDB.DBGlobal
Imports ComTeacher.TC_FNC
Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "TeCompass作成"
    ''' <summary>
    ''' TeCompass作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcelTeCompass()
        ' Starts as Cancel; only an OK result from the settings dialog leads to any workbook
        ' access.
        Dim Result As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim PrintSetteiForm As F_PrintSetteiKoumuAyumi = Nothing
        Dim SelectedSubjectList As List(Of Integer) = Nothing
        ' Student data starts at row 15, because rows 11 to 14 hold the three levels of column
        ' headings and rows 6 to 10 the sheet header. Every block resets its row counter to this
        ' value so that its rows line up with the subject block.
        Const ExcelStartRow As Integer = 15 '最初の縦開始位置
        ' Copied from the dialog; it decides whether the row 13 "評価" heading spans a subject's
        ' whole width or all but its last column.
        Dim Hyotei As Boolean = False

        ' Holds the saved labels for the ten behaviour record items and is looked up only when
        ' that block is selected.
        Dim tcPrintDefa As ComTeacher.TC_PRINT_DEFAULT = Nothing

        Try
            ' The dialog is created inside Try so that Finally disposes it on cancel, on an empty
            ' save path or on an exception.
            PrintSetteiForm = New F_PrintSetteiKoumuAyumi()
            PrintSetteiForm.P_TCN = Me.C_TCN

            PrintSetteiForm.C_CL = Me.C_CL
            PrintSetteiForm.chkTenFlg = chkTenFlg.Checked
            PrintSetteiForm._TC_PRINT_DEFAULT = Me._TC_PRINT_DEFAULT
            ' The dialog's 評定 option is shown only while this form's chkHyotei is unchecked.
            PrintSetteiForm.HyoteiVisible = Not Me.chkHyotei.Checked

            ' 通知表 mode maps to the 学習 print mode and turns on foreign-language use; 指導要録 maps to
            ' the 指導要録 print mode. Any other mode leaves PrintMode at the dialog's default.
            Select Case Me._ExecMode
                Case 起動モード.通知表
                    PrintSetteiForm.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.学習

                    PrintSetteiForm.外国語使用 = True
                Case 起動モード.指導要録
                    PrintSetteiForm.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.指導要録
            End Select

            PrintSetteiForm.Title = Me.Title & Me.SubTitle

            ' The dialog receives F_KoumuSidoL as its form name in 指導要録 mode and F_KoumuAyumiL in
            ' 通知表 mode.
            Select Case Me._ExecMode
                Case 起動モード.通知表
                    PrintSetteiForm.FormName = "F_KoumuAyumiL"
                Case 起動モード.指導要録
                    PrintSetteiForm.FormName = "F_KoumuSidoL"
            End Select

            ' Shown modally over this window. SubjectList and Hyotei are read even on cancel, but
            ' only the OK path uses them.
            Result = PrintSetteiForm.ShowDialog(Me.GetWindow())
            SelectedSubjectList = PrintSetteiForm.SubjectList

            Hyotei = PrintSetteiForm.Hyotei

            If Result = Windows.Forms.DialogResult.OK Then
                ' 自動追加にチェックのある児童のみの場合、インデックスの保持
                _JidoSelect = PrintSetteiForm.chkJidoSelect.Checked                 '児童選択
                Me.SelectedIndexesList = PrintSetteiForm.SelectedIndexesList             '選択された児童の情報（取得用）

                Dim wkGakkyu As String = String.Empty
                Dim wkRaku As String = String.Empty
                Dim wkSavePfad As String = String.Empty
                Dim wkGaki As String = String.Empty

                ' Looks up the current term's record by Gakisei and G_Gaki; its name is used in
                ' the file name and in cell B7.
                wkGaki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki
                wkGaki = wkGaki.Replace(ChrW(12288), "")

                wkGaki = wkGaki.Replace("１", "1").Replace("２", "2").Replace("３", "3")

                '保存前のファイル名を決定する
                wkRaku = EXL_TMP_FILE_T

                ' The default file name depends on mode and term. For example, with term name
                ' "1期", Nen 4 and Kumi 2, 通知表 mode gives 成績一覧入力_1期_4年2組.xlsx. With G_Gaki 9 it
                ' gives 成績一覧入力_年間_4年2組_年間.xlsx instead, and 指導要録 mode ends the name with _要録.
                Select Case Me._ExecMode
                    Case 起動モード.通知表
                        If clsGlobal.G_Gaki = 9 Then
                            wkGakkyu = "成績一覧入力_年間_" & Me.C_CL.D_CL_INFO.Nen & "年" & Me.C_CL.D_CL_INFO.Kumi & "組_年間.xlsx"
                        Else

                            wkGakkyu = "成績一覧入力_" & wkGaki & "_" & Me.C_CL.D_CL_INFO.Nen & "年" & Me.C_CL.D_CL_INFO.Kumi & "組.xlsx"
                        End If

                    Case 起動モード.指導要録
                        If clsGlobal.G_Gaki = 9 Then
                            wkGakkyu = "成績一覧入力_年間_" & Me.C_CL.D_CL_INFO.Nen & "年" & Me.C_CL.D_CL_INFO.Kumi & "組_要録.xlsx"
                        Else

                            wkGakkyu = "成績一覧入力_" & wkGaki & "_" & Me.C_CL.D_CL_INFO.Nen & "年" & Me.C_CL.D_CL_INFO.Kumi & "組_要録.xlsx"
                        End If

                End Select

                'エクセル保存ファイル名（フルパス)を決定する
                wkSavePfad = ComFNC.ExcelSaveFileDialog(Me, wkRaku, wkGakkyu)

                ' An empty path from the save dialog means nothing is written and no message is
                ' shown; the dialog is still disposed in Finally.
                If String.IsNullOrEmpty(wkSavePfad) = True Then
                    '処理をしない
                Else
                    '　選択したエクセルファイルを開く
                    Me.XlsCreator1.OpenBook(wkSavePfad, String.Empty)

                    ' Every later cell write goes to the sheet named 成績一覧入力 in the opened book.
                    Me.XlsCreator1.SheetName = "成績一覧入力"

                    '学年度を出力
                    Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(6, 2)).Value = clsGlobal.G_Nendo.ToString & "年度"

                    ' G_Gaki 9 is written as "年間" in B7; any other term writes the cleaned term
                    ' name.
                    If clsGlobal.G_Gaki = 9 Then
                        Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(7, 2)).Value = "年間"
                    Else


                        Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(7, 2)).Value = wkGaki
                    End If


                    ' B8 gets the grade with 年 and B9 the class with 組.
                    Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(8, 2)).Value = Me.C_CL.D_CL_INFO.Nen.ToString & "年"
                    Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(9, 2)).Value = Me.C_CL.D_CL_INFO.Kumi & "組"


                    ' In 通知表 mode B10 gets "年間" only when G_Gaki is 9; otherwise it is left as the
                    ' workbook had it. 指導要録 mode always writes "要録".
                    Select Case Me._ExecMode
                        Case 起動モード.通知表
                            If clsGlobal.G_Gaki = 9 Then
                                Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(10, 2)).Value = "年間"
                            End If

                        Case 起動モード.指導要録
                            Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(10, 2)).Value = "要録"
                    End Select

                    ' Builds one entry per selected subject, each holding its list of 評価 and 評定
                    ' items; the second argument is the inverse of the dialog's Hyotei flag. The
                    ' item count of each subject sets how many columns it takes.
                    Dim wkHyokaHyotei As LIST_HyokaHyotei = MakeupHyokaHyotei(PrintSetteiForm.SubjectList.ToArray, Not PrintSetteiForm.Hyotei)
                    Dim kanten As Integer = wkHyokaHyotei.GetKantenCount
                    Dim csy As ComSys.SY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki)

                    With Me.XlsCreator1
                        ' rowIndex is the output row. rvSidoYouboList is the position of the
                        ' current student among those not skipped by TenFlg, starting at 0.
                        ' rvSelect counts the students written, and in selection mode it points at
                        ' the next expected entry of SelectedIndexesList.
                        Dim rowIndex As Integer = ExcelStartRow
                        Dim rvSidoYouboList As Integer = -1 '指導要項一覧のインデックス
                        Dim rvSelect As Integer = 0 '選択された児童のインデックス
                        ' The current column. It is reset to 4 for each student, so after the loop
                        ' it is one past the last subject column and anchors the blocks that
                        ' follow.
                        Dim cellnum As Integer

                        rvSidoYouboList = -1
                        rvSelect = 0

                        ' Worked example: students A (TenFlg 1), B, C and D, with chkTenFlg
                        ' checked and a selection of {0, 2}. A is skipped, B gets index 0 and goes
                        ' to row 15, C gets index 1 and is skipped, and D gets index 2 and goes to
                        ' row 16. rvSelect then reaches 2 and the loop ends.
                        For Each csjdbase As ComClass.JD_BASE In Me.C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

                            ' The skip happens before the index is incremented, so students
                            ' excluded by TenFlg never take a position in the selection indices.
                            If Me.chkTenFlg.Checked = True AndAlso csjdbase.TenFlg = 1 Then
                                Continue For
                            End If

                            rvSidoYouboList = rvSidoYouboList + 1

                            If _JidoSelect = True Then
                                ' A student is written only when its position equals the next
                                ' selected index; any other student is passed over without
                                ' advancing rvSelect.
                                If rvSidoYouboList = Me.SelectedIndexesList(rvSelect) Then
                                    '処理をする。
                                Else
                                    Continue For
                                End If
                            End If


                            ' Columns A to C hold RenkeiNo, MeiboNo converted with
                            ' gfncEmptyCnvInt, and the name. Each gets a thin black box.
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 1)).RowHeight = 13.5
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 1)).Value = csjdbase.RenkeiNo '行数
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 1)).Attr.HorizontalAlignment = 21
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 1)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)

                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 2)).Value = ComFNC.gfncEmptyCnvInt(csjdbase.MeiboNo) '行数
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 2)).Attr.HorizontalAlignment = 21
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 2)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)

                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 3)).Value = csjdbase.Name '児童名
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 3)).Attr.HorizontalAlignment = 21
                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, 3)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)


                            '児童名の見出しを作成（最初のみ)

                            Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(11, 4)).Value = "観点別学習状況"
                            ' The row 11 heading in column D is rewritten with the same values for
                            ' every student. It is merged across all subject columns only after
                            ' the loop, once the last column is known.
                            Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(11, 4)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(11, 4)).Attr.BackColor = XC_TC_GRAY
                            Me.XlsCreator1.Cell(ComFNC.ExlR1C1ToA1(11, 4)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)


                            ' Subject columns always start at column D, right after the three
                            ' identity columns.
                            cellnum = 4

                            '科目の数だけループ
                            For Each sce As HyokaHyoteiSubject In wkHyokaHyotei


                                ' A subject with no items gets no columns at all, and no heading
                                ' either.
                                If sce.HyokaHyotei.Count = 0 Then Continue For


                                ' The row 12 subject name is merged across the subject's item
                                ' columns. For example, three items starting at column 4 give
                                ' D12:F12.
                                .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Value = sce.SubjectNm
                                .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                                .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + sce.HyokaHyotei.Count - 1)).Attr.MergeCells = True
                                .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + sce.HyokaHyotei.Count - 1)).Attr.BackColor = XC_TC_GRAY
                                .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + sce.HyokaHyotei.Count - 1)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                                ' stH and edH keep the subject's full span before cellnum starts
                                ' advancing, so that the merge inside the item loop can still
                                ' cover the whole width.
                                Dim stH As Integer = cellnum
                                Dim edH As Integer = cellnum + sce.HyokaHyotei.Count - 1
                                .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Value = "評価"
                                .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter

                                ' When Hyotei is false, the "評価" heading is merged over every
                                ' column but the last. For three items at column 4 this merges
                                ' D13:E13 and leaves column F free for a heading merged over rows
                                ' 13 and 14.
                                If Hyotei = False Then
                                    .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 13, cellnum + sce.HyokaHyotei.Count - 2)).Attr.MergeCells = True
                                End If


                                ' Colour and border use the span that ends one column short
                                ' whatever the Hyotei value; the true case widens it again inside
                                ' the item loop.
                                .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 13, cellnum + sce.HyokaHyotei.Count - 2)).Attr.BackColor = XC_TC_GRAY
                                .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 13, cellnum + sce.HyokaHyotei.Count - 2)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)

                                For Each ki As HyokaHyoteiInfo In sce.HyokaHyotei
                                    ' A 評価 item writes its viewpoint name in row 14 and the
                                    ' student's evaluation below it. Any other item type is
                                    ' handled as a 評定 column.
                                    If ki.DataType = HyokaHyoteiInfo.Enum評価評定.評価 Then

                                        .Cell(ComFNC.ExlR1C1ToA1(14, cellnum)).Value = ki.KantenNm
                                        .Cell(ComFNC.ExlR1C1ToA1(14, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                                        .Cell(ComFNC.ExlR1C1ToA1(14, cellnum)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                                        .Cell(ComFNC.ExlR1C1ToA1(14, cellnum, 14, cellnum)).Attr.MergeCells = True
                                        .Cell(ComFNC.ExlR1C1ToA1(14, cellnum, 14, cellnum)).Attr.BackColor = XC_TC_GRAY
                                        .Cell(ComFNC.ExlR1C1ToA1(14, cellnum, 14, cellnum)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)


                                        ' When Hyotei is true, the row 13 heading is merged over
                                        ' the full stH to edH span; this is repeated with the same
                                        ' range for each 評価 item.
                                        If Hyotei = True Then
                                            .Cell(ComFNC.ExlR1C1ToA1(13, stH, 13, edH)).Attr.MergeCells = True
                                            .Cell(ComFNC.ExlR1C1ToA1(13, stH, 13, edH)).Attr.BackColor = XC_TC_GRAY
                                            .Cell(ComFNC.ExlR1C1ToA1(13, stH, 13, edH)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                                        End If

                                        ' 通知表 mode reads evaluations keyed by the viewpoint code
                                        ' itself. 指導要録 mode reads a different list and maps the
                                        ' code through GetPKanten first.
                                        If Me._ExecMode = 起動モード.通知表 Then

                                            '評価出力
                                            Dim jdHyouka As ComClass.JD_AYUMI_HYOKA = Me.C_CL.L_JD_AYUMI_HYOKA.FindData(csjdbase.JidoId, clsGlobal.G_Gaki, sce.SubjectCd, ki.KantenCd)
                                            ' The stored evaluation goes through PrintHyoka, so
                                            ' the cell holds its display form rather than the raw
                                            ' value.
                                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum)).Value = Me.PrintHyoka(jdHyouka.Hyoka)

                                        Else
                                            '評価出力
                                            Dim jdHyouka As ComClass.JD_SIDO_HYOKA = Me.C_CL.L_JD_SIDO_HYOKA.FindData(csjdbase.JidoId, clsGlobal.G_Gaki, sce.SubjectCd, ComFNC.GetPKanten(ki.KantenCd))
                                            .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum)).Value = Me.PrintHyoka(jdHyouka.Hyoka)
                                        End If


                                    Else
                                        '評定出力
                                        .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Value = "評定"
                                        .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                                        .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                                        ' The "評定" heading is merged down over rows 13 and 14,
                                        ' because a 評定 column has no viewpoint name in row 14.
                                        .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 14, cellnum)).Attr.MergeCells = True
                                        .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 14, cellnum)).Attr.BackColor = XC_TC_GRAY
                                        .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 14, cellnum)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)

                                        If Me._ExecMode = 起動モード.通知表 Then
                                            '評定出力
                                            Dim jdHyotei As ComClass.JD_AYUMI_HYOTEI = Me.C_CL.L_JD_AYUMI_HYOTEI.FindData(csjdbase.JidoId, clsGlobal.G_Gaki, sce.SubjectCd)
                                            ' A 評定 of -1 leaves the student's cell empty; any
                                            ' other value is written through PrintHyotei.
                                            If jdHyotei.Hyotei = -1 Then

                                            Else
                                                .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum)).Value = Me.PrintHyotei(jdHyotei.Hyotei)
                                            End If

                                        Else

                                            '評定出力
                                            Dim jdHyotei As ComClass.JD_SIDO_HYOTEI = Me.C_CL.L_JD_SIDO_HYOTEI.FindData(csjdbase.JidoId, clsGlobal.G_Gaki, sce.SubjectCd)
                                            ' Same rule as in 通知表 mode, but the value comes from
                                            ' the 指導要録 評定 list.
                                            If jdHyotei.Hyotei = -1 Then

                                            Else
                                                .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum)).Value = Me.PrintHyotei(jdHyotei.Hyotei)
                                            End If


                                        End If


                                    End If

                                    ' Every data cell in the subject area goes through
                                    ' SetXlsCreator_Attr_TeCompass, just like the cells of the
                                    ' other two blocks.
                                    Me.SetXlsCreator_Attr_TeCompass(rowIndex, cellnum)

                                    ' One column per item, so each subject takes exactly
                                    ' HyokaHyotei.Count columns.
                                    cellnum += 1
                                Next
                            Next
                            ' The row and the selection pointer advance only for students that
                            ' were written, so the selected students fill rows 15, 16 and so on
                            ' with no gaps.
                            rowIndex += 1
                            rvSelect = rvSelect + 1

                            If _JidoSelect = True Then
                                ' Once every selected index has been used, the remaining students
                                ' are not visited at all.
                                If rvSelect >= SelectedIndexesList.Count Then
                                    Exit For
                                End If
                            End If
                        Next

                        ' Merges the row 11 heading from column D to the last subject column. For
                        ' example, nine item columns leave cellnum at 13, which merges D11:L11.
                        .Cell(ComFNC.ExlR1C1ToA1(11, 4, 11, cellnum - 1)).Attr.MergeCells = True '特別
                        .Cell(ComFNC.ExlR1C1ToA1(11, 4, 11, cellnum - 1)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)

                        '特別活動
                        If PrintSetteiForm.chkTokubetsuKatsudo.Checked = True Then

                            ' Special activities take the four columns starting at cellnum. Rows
                            ' 11 and 12 are merged across all four, and each of the four columns
                            ' gets its own heading merged over rows 13 and 14.
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum)).Value = "特別活動"
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum, 11, cellnum + 3)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum, 11, cellnum + 3)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum, 11, cellnum + 3)).Attr.MergeCells = True

                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Value = "活動の状況"
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Attr.VerticalAlignment = XlVAlign.xlVMiddle

                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + 3)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + 3)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + 3)).Attr.MergeCells = True



                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Value = "学級活動"
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 14, cellnum)).Attr.MergeCells = True
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 14, cellnum)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum, 14, cellnum)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            ' Each activity column is set to width 13.25 so the headings fit.
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum)).ColWidth = 13.25
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 1)).Value = "児童会活動"
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 1)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 1)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 1, 14, cellnum + 1)).Attr.MergeCells = True
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 1, 14, cellnum + 1)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 1, 14, cellnum + 1)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 1)).ColWidth = 13.25
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 2)).Value = "クラブ活動"
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 2)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 2)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 2, 14, cellnum + 2)).Attr.MergeCells = True
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 2, 14, cellnum + 2)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 2, 14, cellnum + 2)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 2)).ColWidth = 13.25
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 3)).Value = "学校行事"
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 3)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 3)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 3, 14, cellnum + 3)).Attr.MergeCells = True
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 3, 14, cellnum + 3)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 3, 14, cellnum + 3)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            .Cell(ComFNC.ExlR1C1ToA1(13, cellnum + 3)).ColWidth = 13.25


                            ' Starts a second pass over the students with the same TenFlg and
                            ' selection rules, so that each activity row matches that student's
                            ' subject row.
                            rowIndex = ExcelStartRow
                            rvSidoYouboList = -1 '指導要項一覧のインデックス
                            rvSelect = 0 '選択された児童のインデックス

                            For Each jdbase As ComClass.JD_BASE In Me.C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

                                If Me.chkTenFlg.Checked = True AndAlso jdbase.TenFlg = 1 Then
                                    Continue For
                                End If

                                rvSidoYouboList = rvSidoYouboList + 1

                                If _JidoSelect = True Then
                                    If rvSidoYouboList = Me.SelectedIndexesList(rvSelect) Then
                                        '処理をする。
                                    Else
                                        Continue For
                                    End If
                                End If

                                ' Looks up the student's record for the current term; the four
                                ' activity texts come from it.
                                Dim jdInfo As ComClass.JD_INFO = Me.C_CL.L_JD_INFO.FindData(clsGlobal.G_Gaki, jdbase.JidoId)

                                .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum)).Value = jdInfo.GkatsuM
                                Me.SetXlsCreator_Attr_TeCompass(rowIndex, cellnum)

                                .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum + 1)).Value = jdInfo.JkatsuM
                                Me.SetXlsCreator_Attr_TeCompass(rowIndex, cellnum + 1)

                                .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum + 2)).Value = jdInfo.CkatsuM
                                Me.SetXlsCreator_Attr_TeCompass(rowIndex, cellnum + 2)

                                .Cell(ComFNC.ExlR1C1ToA1(rowIndex, cellnum + 3)).Value = jdInfo.GyojiM
                                Me.SetXlsCreator_Attr_TeCompass(rowIndex, cellnum + 3)

                                rowIndex += 1
                                rvSelect = rvSelect + 1

                                If _JidoSelect = True Then
                                    If rvSelect >= SelectedIndexesList.Count Then
                                        Exit For
                                    End If
                                End If
                            Next

                            ' Moves past the four activity columns so that the behaviour block
                            ' starts right after them.
                            cellnum = cellnum + 4
                        End If

                        '行動の記録
                        If PrintSetteiForm.chkKoudo.Checked = True Then


                            ' An empty TeacherId on the lookup result counts as "no saved labels".
                            ' In that case the ten default item labels are filled in under this
                            ' teacher and the record is added to the list.
                            tcPrintDefa = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")
                            If String.IsNullOrEmpty(tcPrintDefa.TeacherId) Then
                                tcPrintDefa.TeacherId = clsGlobal.G_TeacherId
                                tcPrintDefa.Title = "F_PrintSetteiKodo"
                                tcPrintDefa.S01 = "基本的な生活習慣"
                                tcPrintDefa.S02 = "健康・体力の向上"
                                tcPrintDefa.S03 = "自主・自律"
                                tcPrintDefa.S04 = "責任感"
                                tcPrintDefa.S05 = "創意工夫"
                                tcPrintDefa.S06 = "思いやり・協力"
                                tcPrintDefa.S07 = "生命尊重・自然愛護"
                                tcPrintDefa.S08 = "勤労・奉仕"
                                tcPrintDefa.S09 = "公正・公平"
                                tcPrintDefa.S10 = "公共心・公徳心"

                                G_TC.L_TC_PRINT_DEFAULT.LIST.Add(tcPrintDefa)

                            End If

                            ' Looked up again so that tcPrintDefa refers to the entry now held in
                            ' the list, whether it was just added or already there.
                            tcPrintDefa = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")

                            ' The block headings are written over cellnum to cellnum+9 before
                            ' cellnum is decremented.
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum)).Value = "行動の記録"
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum, 11, cellnum + 9)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum, 11, cellnum + 9)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            .Cell(ComFNC.ExlR1C1ToA1(11, cellnum, 11, cellnum + 9)).Attr.MergeCells = True

                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Value = "行動の状況"
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum)).Attr.VerticalAlignment = XlVAlign.xlVMiddle
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + 9)).Attr.BackColor = XC_TC_GRAY
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + 9)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)
                            .Cell(ComFNC.ExlR1C1ToA1(12, cellnum, 12, cellnum + 9)).Attr.MergeCells = True


                            ' Decremented so that i from 1 to 10 maps onto the ten columns just
                            ' headed. For example, cellnum 20 becomes 19, and i 1 to 10 then fill
                            ' columns 20 to 29.
                            cellnum = cellnum - 1
                            For i As Integer = 1 To 10
                                '行動の記録項目
                                .SetValue(13, i + cellnum, tcPrintDefa.Value(i))
                                ' Item headings wrap and use width 13.25, because the labels can
                                ' be longer than the column.
                                .Cell(ComFNC.ExlR1C1ToA1(13, i + cellnum)).ColWidth = 13.25
                                .Cell(ComFNC.ExlR1C1ToA1(13, i + cellnum)).Attr.HorizontalAlignment = XlHAlign.xlHCenter
                                .Cell(ComFNC.ExlR1C1ToA1(13, i + cellnum)).Attr.WrapText = True
                                .Cell(ComFNC.ExlR1C1ToA1(13, i + cellnum, 14, i + cellnum)).Attr.BackColor = XC_TC_GRAY
                                .Cell(ComFNC.ExlR1C1ToA1(13, i + cellnum, 14, i + cellnum)).Attr.Box(BoxType.All, BorderStyle.Thin, PRJ_KoumuRenkei.XC_BLACK)


                            Next

                            '行動の記録の出力
                            rowIndex = ExcelStartRow
                            ' Third pass over the students under the same rules, so the behaviour
                            ' rows match the rows above.
                            rvSidoYouboList = -1 '指導要項一覧のインデックス
                            rvSelect = 0 '選択された児童のインデックス


                            For Each jdbase As ComClass.JD_BASE In Me.C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

                                If Me.chkTenFlg.Checked = True AndAlso jdbase.TenFlg = 1 Then
                                    Continue For
                                End If

                                rvSidoYouboList = rvSidoYouboList + 1

                                If _JidoSelect = True Then
                                    If rvSidoYouboList = Me.SelectedIndexesList(rvSelect) Then
                                        '処理をする。
                                    Else
                                        Continue For
                                    End If
                                End If

                                Dim jdInfo As ComClass.JD_INFO = Me.C_CL.L_JD_INFO.FindData(clsGlobal.G_Gaki, jdbase.JidoId)

                                For i As Integer = 1 To 10
                                    ' The student's Kodo(i) value goes into the same column as the
                                    ' item label Value(i) written in row 13.
                                    .SetValue(rowIndex, i + cellnum, jdInfo.Kodo(i))
                                    Me.SetXlsCreator_Attr_TeCompass(rowIndex, i + cellnum)
                                Next

                                rowIndex += 1
                                rvSelect = rvSelect + 1

                                If _JidoSelect = True Then
                                    If rvSelect >= SelectedIndexesList.Count Then
                                        Exit For
                                    End If
                                End If
                            Next

                        End If

                    End With

                    ' The book is closed with True once all selected blocks are written; the
                    ' completion message appears only after this call returns.
                    Me.XlsCreator1.CloseBook(True)

                    msg.ShowMessage(Me, msg.メッセージID.処理完了)
                End If
            End If
        Finally
            ' Reached on every path, including cancel and exceptions, so the settings dialog is
            ' always disposed.
            If PrintSetteiForm IsNot Nothing Then
                PrintSetteiForm.Dispose()
            End If
        End Try

    End Sub


#End Region

End Class
