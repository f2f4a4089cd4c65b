' Exports the class's evaluation grid shown in FpSpreadGak to an Excel workbook through
' XlsCreator1, choosing the file name from the start mode and the current term, and naming the
' sheet after the class. ProcExcelL asks for a save path, opens the book there, then writes in
' this order: subject and viewpoint titles, header borders, footer titles, per-student column
' headers, cell values looked up from the class's evaluation and grade lists, footer rows and
' columns, the symbol legend and the output date. It then saves the book. Spread rows map to Excel
' rows with +2, and title columns map with +1. When the Hyotei flag drops grade rows, a running
' count of skipped rows moves every later row up. When only some students are selected, the
' columns of the other students are deleted afterwards, and the footer and date are placed again.
Option Strict Off
Option Explicit On

Imports ComShare
Imports ComShare.CS
Imports ComShare.MY
Imports ComShare.DA
Imports ComShare.GL
Imports ComShare.MS
Imports ComShare.DB
Imports ComShare.CI
Imports ComShare.KG
Imports ComDB

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "Excel出力処理"
    '**********************************************************************
    '処理名　：Excel出力（評価・評定）
    '
    '第一引数 ：Hyotei
    '   (In)　　 True:評定行を出力しない
    '
    '戻り値　：なし
    '
    '処理説明：Excelテンプレートを保存先にコピーし、評価・評定を出力する
    '**********************************************************************
    Private Sub ProcExcelL(Hyotei As Boolean)
        ' strPath starts as the template path and is handed to the save dialog together with the
        ' proposed file name.
        Dim strPath As String = String.Empty
        Dim strPathNo As String
        Dim strFileName As String = String.Empty
        Dim strClassNm As String

        'パス設定
        strPath = EXL_TMP_FILE_L

        '帳票種類・学期よりファイル名を設定
        Select Case _ExecMode      '通知表ボタン
            ' A term of 9 gives the fixed annual name. Any other term is looked up in the term
            ' master by the school's term system to get its display name, e.g. class 3, group "2",
            ' annual report card gives "3年2組_【年間】評価・評定.xlsx".
            Case 起動モード.通知表
                If clsGlobal.G_Gaki = 9 Then
                    strFileName = "【年間】評価・評定.xlsx"
                Else
                    strFileName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】評価・評定.xlsx"
                End If

            Case 起動モード.指導要録
                If clsGlobal.G_Gaki = 9 Then
                    strFileName = "【年間】評価・評定【指導要録】.xlsx"
                Else
                    strFileName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】評価・評定【指導要録】.xlsx"
                End If
        End Select

        'ファイル名の先頭に学年・組を付ける
        strClassNm = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        ' The class prefix is added after the mode switch so that both modes share it.
        strFileName = strClassNm & strFileName
        ' An empty or missing result means no path was chosen; the If below then skips the whole
        ' export and no message is shown.
        strPathNo = clsUtil.ExcelSaveFileDialog(Me, strPath, strFileName)

        If Not String.IsNullOrEmpty(strPathNo) Then

            '①開く   
            XlsCreator1.OpenBook(strPathNo, "")

            'シート名  
            XlsCreator1.SheetName = (C_CL.D_CL_INFO.Nen).ToString & " 年 " + C_CL.D_CL_INFO.Kumi + " 組"

            'Excelタイトル
            Select Case _ExecMode      '通知表ボタン
                Case 起動モード.通知表
                    'Excelタイトル
                    XlsCreator1.Cell("A1").Value = "評価・評定"

                Case 起動モード.指導要録
                    XlsCreator1.Cell("A1").Value = "評価・評定【指導要録】"
            End Select

            ' Subject grouping state: iRowToTitle1 and iRowToTitle2 hold the first and last
            ' Excel-relative rows of the current subject block, and iColToTitle1 holds its subject
            ' code. All three use -1 to mean no block has been opened yet.
            Dim iRowToTitle1 As Integer = -1
            Dim iRowToTitle2 As Integer = -1
            Dim iColToTitle1 As Integer = -1

            ' Count of grade rows left out so far when Hyotei is True. It is subtracted from every
            ' Excel row so that later rows close the gap, e.g. after one skipped row, spread row
            ' 11 lands on Excel row 11 + 2 - 1 = 12.
            Dim iHoseiSubjectNm As Integer = 0
            ' Number of summary rows and columns to draw. Every right edge uses ColumnCount - 6 +
            ' iFooterCount, and every footer loop uses it to stop early.
            Dim iFooterCount As Integer = 0

            'フッター件数をセット
            If Hyotei Then
                iFooterCount = _FooterHyokaCount       '評価
            Else
                iFooterCount = _FooterHyoteiCount      '評定
            End If

            ' The last six spread rows are not walked here; footer rows are reached only through
            ' GetFooterGakRow.
            For iRowIdx As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6          'データ行
                Dim iSubjectCd As Integer = Me.GetSubjectCd(iRowIdx, COL_Title1)                       '科目コードを取得

                ' 最初の件数 or 科目が変わった時にセルをマージ対象とする
                If iColToTitle1 <> iSubjectCd Then

                    ' A change of subject closes the previous block by merging its subject-name
                    ' cells vertically and putting a thin line under its last row. The final block
                    ' has no following change, so it is closed after the loop.
                    If iColToTitle1 <> -1 Then
                        'タイトル1の範囲を指定
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowToTitle1 + 2, COL_Title1 + 1, iRowToTitle2 + 2, COL_Title1 + 1)).Attr.MergeCells = True
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowToTitle2 + 2, COL_Title1 + 1, iRowToTitle2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + iFooterCount)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)    '細線
                    End If

                    ' The new block starts at the already shifted row, so a merge range never
                    ' includes a row that was skipped.
                    iRowToTitle1 = iRowIdx - iHoseiSubjectNm
                End If

                '科目名,評価・評定を求める
                Dim iIdxHyokaHyotei As Integer = Me.GetHyokaHyotei(iRowIdx, COL_Title1)

                ' Skipped grade rows update neither iRowToTitle2 nor iColToTitle1, so they never
                ' widen a subject block.
                If Hyotei AndAlso iIdxHyokaHyotei = HYOTEI_KBN Then '評定の時は無視(科目)
                    iHoseiSubjectNm = iHoseiSubjectNm + 1
                Else
                    '科目名称
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Value = Me.GetPrintSubjectNm(iRowIdx, COL_Title1)
                    ' 22, 2 and 101 are the alignment and orientation codes this workbook library
                    ' uses for the subject-name cell; the same 22 is used for centring throughout
                    ' this method.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Attr.HorizontalAlignment = 22    '中央寄せ
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Attr.VerticalAlignment = 2
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Attr.Orientation = 101

                    '観点名称
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title2 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(iRowIdx, COL_Title3).Text

                    '通知表で設定が「2」の場合、観点名称の行の高さ、垂直方向の配置、折返して全体を表示の設定を行う
                    If _ExecMode = 起動モード.通知表 Then
                        ' The taller, top-aligned, wrapped viewpoint row is applied only in
                        ' report-card mode, only when setting S21 is "2", and never to the row
                        ' whose viewpoint text is "評定".
                        If _TC_PRINT_DEFAULT_AYUMI.S21 = "2" AndAlso FpSpreadGak.ActiveSheet.Cells(iRowIdx, COL_Title3).Text <> "評定" Then
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title2 + 1)).RowHeight = 35.5
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title2 + 1)).Attr.VerticalAlignment = 1
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title2 + 1)).Attr.WrapText = True      '折返して全体を表示
                        End If
                    End If

                    ' Records the last written row of the current block; the closing merge and
                    ' thin line use it.
                    iRowToTitle2 = iRowIdx - iHoseiSubjectNm
                    ' 罫線を引く(タイトル)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, COL_Title1 + 1, iRowIdx + 2 - iHoseiSubjectNm, FpSpreadGak.ActiveSheet.ColumnCount - 6 + iFooterCount)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)  '極細線

                    ' Updated only for rows that were actually written.
                    iColToTitle1 = iSubjectCd
                End If
            Next

            ' Closes the final subject block. It is skipped when no row was written, so no merge
            ' is attempted with -1 bounds.
            If iColToTitle1 <> -1 Then
                'タイトル1の範囲を指定
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowToTitle1 + 2, COL_Title1 + 1, iRowToTitle2 + 2, COL_Title1 + 1)).Attr.MergeCells = True
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowToTitle2 + 2, COL_Title1 + 1, iRowToTitle2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + iFooterCount)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)    '細線
            End If

            'タイトル1部分に罫線を引く(タイトル)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6)).Attr.LineTop(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)    '細線
            ' These header borders stop at the last data column and do not extend into the summary
            ' columns, which get their own borders further down.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black) '極細線

            'タイトル2・3部分に罫線を引く(タイトル)
            If (clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
                ' This condition (annual with rdbNenkan2, or a single term with rdbGakiAll)
                ' selects the multi-term layout. There, title rows 2 and 3 stay separate and each
                ' gets a bottom line; the same test is repeated below wherever the layouts differ.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, COL_Title1 + 1, ROW_Title2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black) '極細線
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title3 + 2, COL_Title1 + 1, ROW_Title3 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
            Else
                ' In the single-term layout only title row 3 gets the thin line. That row is later
                ' deleted and the line is drawn again under title row 2.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title3 + 2, COL_Title1 + 1, ROW_Title3 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
            End If

            '科目名・観点部分に罫線を引く
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title3 + 1 + 2, COL_Title1 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Attr.LineLeft(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
            ' Left and right borders for the subject and viewpoint columns run from the first data
            ' row to the last row written, shortened by the number of skipped rows.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title3 + 1 + 2, COL_Title1 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)  '極細線
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title3 + 1 + 2, COL_Title2 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 2 - iHoseiSubjectNm, COL_Title2 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線

            'フッターのタイトル部分に罫線を引く(集計列部分)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(COL_R_1), ROW_Title1 + 2, GetFooterGakCol(iFooterCount - 1))).Attr.LineTop(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
            ' Top and bottom borders over the summary-column headers, from the first summary
            ' column to the one at index iFooterCount - 1.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title3 + 2, GetFooterGakCol(COL_R_1), ROW_Title3 + 2, GetFooterGakCol(iFooterCount - 1))).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
            'フッターのタイトル部分に罫線を引く(集計行部分)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 - iHoseiSubjectNm, COL_Title1 + 1, GetFooterGakRow(iFooterCount - 1) + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Attr.LineLeft(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
            ' Side borders for the summary-row title block, again shifted up by the skipped-row
            ' count.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 - iHoseiSubjectNm, COL_Title2 + 1, GetFooterGakRow(iFooterCount - 1) + 2 - iHoseiSubjectNm, COL_Title2 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線

            '集計行部分(タイトル)
            For iRowIdx As Integer = ROW_D_1 To ROW_D_5
                ' Only footer indexes below iFooterCount are written, e.g. with iFooterCount = 3,
                ' indexes 0, 1 and 2 pass and 3 and 4 are skipped.
                If iRowIdx + 1 <= iFooterCount Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowIdx), COL_Title1).Text
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, COL_Title1 + 1, GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, COL_Title2 + 1)).Attr.MergeCells = True        'マージ
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, COL_Title1 + 1)).Attr.HorizontalAlignment = 22  '中央寄せ

                    '最終行以外は極細線、最終行は細線
                    If iRowIdx + 1 < iFooterCount Then
                        ' Every footer row except the last gets a hairline under it; the last one
                        ' gets a thin line that closes the table bottom.
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, COL_Title1 + 1, GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, FpSpreadGak.ActiveSheet.ColumnCount - 6 + iFooterCount)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)  '極細線
                    Else
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, COL_Title1 + 1, GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, FpSpreadGak.ActiveSheet.ColumnCount - 6 + iFooterCount)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
                    End If
                End If
            Next

            ' Column grouping state for the header: the columns of one group share the Tag of
            ' their title-2 cell, and iGakiStartCol and iGakiEndCol hold that group's span.
            Dim iGakiStartCol As Integer = -1
            Dim iGakiEndCol As Integer = -1
            Dim strGakiNen As String = String.Empty
            For iColIdx As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                ' Every data column's title-2 cell must carry a Tag, because Tag.ToString is
                ' called on it with no null check. The first column always starts a group, because
                ' strGakiNen starts empty.
                If FpSpreadGak.ActiveSheet.Cells(ROW_Title2, iColIdx).Tag.ToString <> strGakiNen Then

                    ' Only the multi-term layout merges a finished group across its columns in
                    ' title rows 1 and 2 and closes it with a thin right line down through the
                    ' footer rows.
                    If (clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
                        If Not String.IsNullOrEmpty(strGakiNen) Then
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iGakiStartCol, ROW_Title1 + 2, iGakiEndCol)).Attr.MergeCells = True
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, iGakiStartCol, ROW_Title2 + 2, iGakiEndCol)).Attr.MergeCells = True
                            ' Data columns are used as Excel columns without the +1 offset that
                            ' the title columns get.
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iGakiEndCol, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm, iGakiEndCol)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
                        End If
                    End If

                    iGakiStartCol = iColIdx
                End If

                ' The three header texts are copied as they are for every data column, before any
                ' merge is applied.
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iColIdx)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title1, iColIdx).Text
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, iColIdx)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title2, iColIdx).Text
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title3 + 2, iColIdx)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title3, iColIdx).Text

                ' Always points at the last column handled, so after the loop it marks the end of
                ' the last group.
                iGakiEndCol = iColIdx

                'タイトル2・3のマージ
                If (clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
                    '年間・全学期の場合はマージしない
                Else
                    ' In the single-term layout, title rows 2 and 3 of each column are merged
                    ' vertically, because that header has only one level below title row 1.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, iColIdx, ROW_Title3 + 2, iColIdx)).Attr.MergeCells = True
                End If

                '列の罫線
                If (clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
                    'タイトル3から下に罫線をセット
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title3 + 2, iColIdx, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm, iColIdx)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)   '極細線
                Else
                    ' In the single-term layout, every fifth data column counted from COL_Title3
                    ' gets a thin right line and the others a hairline, e.g. the 5th and 10th data
                    ' columns.
                    If (iColIdx - COL_Title3) Mod 5 = 0 Then
                        '5列ごとに細線
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iColIdx, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm, iColIdx)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)   '細線
                    Else
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iColIdx, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm, iColIdx)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)   '極細線
                    End If
                End If
                ' Stored at the end of each pass, so the comparison at the top of the next pass
                ' detects a group change.
                strGakiNen = FpSpreadGak.ActiveSheet.Cells(ROW_Title2, iColIdx).Tag.ToString

            Next

            '最後の学期のマージ
            If (clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
                ' The last group is never followed by a change, so it is merged here. The thin
                ' right edge below is drawn in both layouts.
                If Not String.IsNullOrEmpty(strGakiNen) Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iGakiStartCol, ROW_Title1 + 2, iGakiEndCol)).Attr.MergeCells = True
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, iGakiStartCol, ROW_Title2 + 2, iGakiEndCol)).Attr.MergeCells = True
                End If
            End If
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iGakiEndCol, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm, iGakiEndCol)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線

            '集計列部分(タイトル)
            For iColIdx As Integer = COL_R_1 To COL_R_5
                ' Summary column titles: with Hyotei the text comes from the Tag of FpSpreadR's
                ' title cell, otherwise from the matching FpSpreadGak header text.
                If iColIdx + 1 <= iFooterCount Then
                    If Hyotei Then
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(iColIdx))).Value = FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColIdx).Tag
                    Else
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(iColIdx))).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColIdx)).Text
                    End If

                    ' Each summary header is merged across title rows 1 to 3 and set to a narrow
                    ' width of 2.4.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(iColIdx), ROW_Title3 + 2, GetFooterGakCol(iColIdx))).Attr.MergeCells = True

                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(iColIdx))).ColWidth = 2.4

                    ' Inner summary columns get a hairline only down to the last data row. The
                    ' last summary column's thin line also runs through the footer rows, closing
                    ' the right edge.
                    If iColIdx + 1 < iFooterCount Then
                        '集計列の罫線セット
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(iColIdx), FpSpreadGak.ActiveSheet.RowCount - 6 + 2 - iHoseiSubjectNm, GetFooterGakCol(iColIdx))).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)   '極細線
                    Else
                        '集計列の罫線セット(最終列)
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(iColIdx), FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm, GetFooterGakCol(iColIdx))).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
                    End If
                End If
            Next

            ' Reset because the first pass already counted the skipped rows; this pass counts them
            ' again while writing the values.
            iHoseiSubjectNm = 0
            For iRowIdx As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6               '行ループ
                For iColIdx As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6        '列ループ

                    'データの取得
                    Dim strJidoId As String = Me.GetJidoId(ROW_Title2, iColIdx)                           '児童ID
                    ' Each cell's keys (student ID from the title-2 row, term, subject, viewpoint
                    ' and the evaluation/grade kind) are read per cell, so one row can hold
                    ' several terms.
                    Dim iGaki As Integer = Me.GetGaki(iRowIdx, iColIdx)                                   '学期
                    Dim iSubjectCd As Integer = Me.GetSubjectCd(iRowIdx, iColIdx)                         '科目コード
                    Dim iShidoKantenNo As Integer = Me.GetKantenCd(iRowIdx, iColIdx)                      '観点コード
                    Dim iMarkHiddenHyotei As Integer = Me.GetHyokaHyotei(iRowIdx, iColIdx)                '評価・評定区分

                    Select Case iMarkHiddenHyotei
                        ' Evaluations come from the report-card list in report-card mode and from
                        ' the guidance-record list otherwise. The guidance lookup first converts
                        ' the viewpoint code with GetPKanten.
                        Case HYOKA_KBN          '評価

                            If _ExecMode = 起動モード.通知表 Then
                                Dim AYUMI_HYOKA As ComClass.JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(strJidoId, iGaki, iSubjectCd, iShidoKantenNo)

                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Value = PrintHyoka(AYUMI_HYOKA.Hyoka)
                                'テキストカラー設定
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Attr.FontColor = ComShare.clsUtil.ExlColorChg(GetHyokaColor(iRowIdx, iColIdx, AYUMI_HYOKA.Hyoka))
                            Else
                                ' The font colour is computed from the row, column and evaluation
                                ' value through GetHyokaColor, then converted for the workbook
                                ' with ExlColorChg.
                                Dim SIDO_HYOKA As ComClass.JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(strJidoId, iGaki, iSubjectCd, ComShare.clsUtil.GetPKanten(iShidoKantenNo))

                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Value = PrintHyoka(SIDO_HYOKA.Hyoka)
                                'テキストカラー設定
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Attr.FontColor = ComShare.clsUtil.ExlColorChg(GetHyokaColor(iRowIdx, iColIdx, SIDO_HYOKA.Hyoka))
                            End If
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Attr.HorizontalAlignment = 22  '中央寄せ

                        Case HYOTEI_KBN         '評定
                            ' When grade rows are excluded, the first grade cell met in a row
                            ' bumps the skip count once and leaves the column loop, so nothing
                            ' else in that row is written.
                            If Hyotei Then
                                '評定行は出力せず、次の行へ
                                iHoseiSubjectNm = iHoseiSubjectNm + 1
                                ' Exit For leaves only the column loop; the row loop goes on to
                                ' the next row.
                                Exit For
                            End If

                            If _ExecMode = 起動モード.通知表 Then

                                ' Grades are keyed by student, term and subject only, with no
                                ' viewpoint, and are written through PrintHyotei as text.
                                Dim AYUMI_HYOTEI As ComClass.JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(strJidoId, iGaki, iSubjectCd)

                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Value = PrintHyotei(AYUMI_HYOTEI.Hyotei.ToString)
                            Else
                                Dim SIDO_HYOTEI As ComClass.JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(strJidoId, iGaki, iSubjectCd)

                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Value = PrintHyotei(SIDO_HYOTEI.Hyotei.ToString)
                            End If

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, iColIdx)).Attr.HorizontalAlignment = 22  '中央寄せ

                    End Select

                Next iColIdx

            Next iRowIdx

            '集計行部分(データ)
            For iRowIdx As Integer = ROW_D_1 To ROW_D_5
                ' Footer data rows copy the spread's text straight across all data columns, placed
                ' at the row shifted by the final skip count.
                If iRowIdx + 1 <= iFooterCount Then
                    For iColIdx As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6         '列ループ
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, iColIdx)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowIdx), iColIdx).Text
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, iColIdx)).Attr.HorizontalAlignment = 22        '中央寄せ
                    Next
                End If
            Next

            '集計列部分(データ)
            For iColIdx As Integer = COL_R_1 To COL_R_5
                If iColIdx + 1 <= iFooterCount Then
                    ' The skip count is rebuilt for each summary column, so every column places
                    ' its rows the same way the data pass did.
                    iHoseiSubjectNm = 0
                    For iRowIdx As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                        Dim iIdxHyokaHyotei As Integer = Me.GetHyokaHyotei(iRowIdx, iColIdx)

                        ' Rows of the grade kind are skipped here as in the first pass, keeping
                        ' summary values aligned with their subject rows.
                        If Hyotei AndAlso iIdxHyokaHyotei = HYOTEI_KBN Then '評定の時は無視(科目)
                            iHoseiSubjectNm = iHoseiSubjectNm + 1
                        Else
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, GetFooterGakCol(iColIdx))).Value = FpSpreadGak.ActiveSheet.Cells(iRowIdx, GetFooterGakCol(iColIdx)).Text

                            '中央寄せ
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowIdx + 2 - iHoseiSubjectNm, GetFooterGakCol(iColIdx))).Attr.HorizontalAlignment = 22  '中央寄せ
                        End If
                    Next
                End If
            Next iColIdx

            'セルマージ
            For iRowIdx As Integer = ROW_D_1 To ROW_D_5
                If iRowIdx + 1 <= iFooterCount Then

                    'テキスト部
                    If Hyotei Then
                        ' With Hyotei, each footer row's label comes from the form control named
                        ' "lblHyoka" plus its index + 1, e.g. index 0 reads lblHyoka1, searching
                        ' child controls too. Find must return at least one match, because element
                        ' 0 is taken.
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, GetFooterGakCol(COL_R_1))).Value = Me.Controls.Find("lblHyoka" & (iRowIdx + 1).ToString, True)(0).Text
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, GetFooterGakCol(COL_R_1))).Attr.HorizontalAlignment = 22        '中央寄せ

                        ' The label is merged across all iFooterCount summary columns of that
                        ' footer row.
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, GetFooterGakCol(COL_R_1), GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, GetFooterGakCol(COL_R_1) + iFooterCount - 1)).Attr.MergeCells = True      'マージ

                    Else
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, GetFooterGakCol(COL_R_1))).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowIdx), GetFooterGakCol(COL_R_1)).Text

                        'マージ
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, GetFooterGakCol(COL_R_1), GetFooterGakRow(iRowIdx) + 2 - iHoseiSubjectNm, GetFooterGakCol(COL_R_1) + iFooterCount - 1)).Attr.MergeCells = True
                    End If
                End If
            Next

            '記号印字
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1((GetFooterGakRow(ROW_D_1) + 2 + iFooterCount - 1 + 2 - iHoseiSubjectNm), COL_Title2 + 1)).Value = GetKigoInfoE()

            '出力日を印字する
            If Not _JidoSelect Then
                ' The date is written here only when no student subset is selected; otherwise it
                ' is written after the column deletions below.
                Dim footerdate As Integer = 0
                ' The date column is at least 27, otherwise it is the last summary column, e.g.
                ' summary from column 20 with 3 columns gives 22, so 27 is used.
                If GetFooterGakCol(COL_R_1) + iFooterCount - 1 < 27 Then
                    footerdate = 27
                Else
                    footerdate = GetFooterGakCol(COL_R_1) + iFooterCount - 1
                End If
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1((GetFooterGakRow(ROW_D_1) + 2 + iFooterCount - 1 + 2 - iHoseiSubjectNm), footerdate)).Value = "出力日：" + String.Format("{0}/{1}/{2}", Now.Year, Now.Month, Now.Day)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1((GetFooterGakRow(ROW_D_1) + 2 + iFooterCount - 1 + 2 - iHoseiSubjectNm), footerdate)).Attr.HorizontalAlignment = 23  '右寄せ
            End If

            '年間・全学期以外の場合
            If Not ((clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked)) Then
                'タイトル3の行を削除し、その高さをタイトル2の行に加える
                Dim rowHeight As Double = XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1((ROW_Title3 + 2), COL_Title1 + 1)).RowHeight
                ' In the single-term layout, title row 3 is removed and its height is added to
                ' title row 2. Every row below moves up one, which is why the student-selection
                ' code subtracts 1 from its row positions.
                XlsCreator1.RowDelete(ROW_Title3 + 1, 1)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1((ROW_Title2 + 2), COL_Title1 + 1)).RowHeight += rowHeight
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, COL_Title1 + 1, ROW_Title2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + iFooterCount)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)    '細線

            End If

            ' Student selection: the columns of students not in SelectedIndexesList are deleted
            ' from right to left. Deleting from the right keeps the positions of the columns still
            ' to be checked unchanged.
            If _JidoSelect Then
                '選択された児童の列のみ出力する
                Dim iExlSpreadCol As Integer = -1
                Dim iCalcColCount As Integer = 0
                Dim iCalcColSagyo As Integer = -1
                Dim iAreaCol As Integer
                Dim iSagyoRow As Integer
                Dim iCalcColEnd As Integer
                Dim iCalcColStart As Integer
                Dim startColumna As Integer

                iAreaCol = GetFooterGakCol(COL_R_1) + iFooterCount - 1
                iSagyoRow = GetFooterGakRow(ROW_D_1) + 2 + iFooterCount - 1 + 2 - iHoseiSubjectNm
                ' iExlSpreadCol starts as the number of data columns and becomes the number of
                ' students once it is divided by the columns each student uses.
                iExlSpreadCol = FpSpreadGak.ActiveSheet.ColumnCount - 6 - COL_Title3
                iCalcColEnd = FpSpreadGak.ActiveSheet.ColumnCount - 6                                                         '実データ終端列の設定
                iCalcColStart = COL_Title3 + 1                                                                                '実データ開始列の設定

                ' In the annual multi-term layout with three terms, each student uses 4 columns,
                ' so the step is -4 and the loop starts 3 columns before the last one. With two
                ' terms, each student uses 3 columns. iCalcColEnd becomes the first column of the
                ' last student.
                If clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked Then
                    Select Case DBGlobal.G_TC.D_TC_INFO.Gakisei
                        Case clsCst.学期制.三学期制.ToID
                            iCalcColSagyo = -4                                                        '削除するインクリメント(列数)
                            ' e.g. 5 students in the three-term annual layout give 20 data
                            ' columns, and 20 / 4 = 5.
                            iExlSpreadCol = CInt(iExlSpreadCol / 4)
                            ' Moving back width - 1 columns lands on the first column of the last
                            ' student's group.
                            iCalcColEnd = iCalcColEnd - 3
                        Case clsCst.学期制.二学期制2.ToID, clsCst.学期制.二学期制1.ToID
                            iCalcColSagyo = -3                                                        '削除するインクリメント(列数)
                            iExlSpreadCol = CInt(iExlSpreadCol / 3)
                            iCalcColEnd = iCalcColEnd - 2
                    End Select
                ElseIf clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked Then
                    Select Case DBGlobal.G_TC.D_TC_INFO.Gakisei
                        Case clsCst.学期制.三学期制.ToID
                            iCalcColSagyo = -3                                                         '削除するインクリメント(列数)
                            iExlSpreadCol = CInt(iExlSpreadCol / 3)
                            iCalcColEnd = iCalcColEnd - 2
                        Case clsCst.学期制.二学期制2.ToID, clsCst.学期制.二学期制1.ToID
                            iCalcColSagyo = -2                                                         '削除するインクリメント(列数)
                            iExlSpreadCol = CInt(iExlSpreadCol / 2)
                            iCalcColEnd = iCalcColEnd - 1
                    End Select
                Else
                    ' In the single-term layout the step stays -1, one column per student, and the
                    ' date row moves up to follow the deleted title row.
                    iSagyoRow = iSagyoRow - 1
                End If

                ' Walks the selection from its end, so SelectedIndexesList is expected to be in
                ' ascending order.
                iCalcColCount = SelectedIndexesList.Count - 1
                startColumna = 0
                ' Each pass handles one student group, from the last student to the first.
                For iColdel As Integer = iCalcColEnd To iCalcColStart Step iCalcColSagyo
                    iExlSpreadCol = iExlSpreadCol - 1

                    ' After the decrement, iExlSpreadCol is the zero-based index of the student
                    ' being checked. On a match the group is kept and the next selected index down
                    ' becomes the target.
                    If iCalcColCount >= 0 AndAlso iExlSpreadCol = SelectedIndexesList(iCalcColCount) Then
                        iCalcColCount = iCalcColCount - 1
                    Else
                        '選択されていない児童の列を後ろから削除
                        Select Case iCalcColSagyo
                            Case -1
                                iAreaCol = iAreaCol - 1
                                ' Deleting the same position width times removes the whole group,
                                ' because each deletion moves the next column into that position;
                                ' iAreaCol moves left by the same width.
                                XlsCreator1.ColumnDelete(iColdel - 1)
                            Case -2
                                iAreaCol = iAreaCol - 2
                                XlsCreator1.ColumnDelete(iColdel - 1)
                                XlsCreator1.ColumnDelete(iColdel - 1)
                            Case -3
                                iAreaCol = iAreaCol - 3
                                XlsCreator1.ColumnDelete(iColdel - 1)
                                XlsCreator1.ColumnDelete(iColdel - 1)
                                XlsCreator1.ColumnDelete(iColdel - 1)
                            Case -4
                                iAreaCol = iAreaCol - 4
                                XlsCreator1.ColumnDelete(iColdel - 1)
                                XlsCreator1.ColumnDelete(iColdel - 1)
                                XlsCreator1.ColumnDelete(iColdel - 1)
                                XlsCreator1.ColumnDelete(iColdel - 1)
                        End Select

                        ' startColumna adds up the number of deleted columns, e.g. two unselected
                        ' students with width 3 give 6.
                        startColumna = startColumna + (-1 * (iCalcColSagyo))
                    End If

                    ' Stops once the first student has been checked, so the loop never goes below
                    ' the first data column.
                    If iExlSpreadCol <= 0 Then
                        Exit For
                    End If
                Next

                ' Only the single-term layout draws its column borders again, because the
                ' every-fifth-column pattern shifts once columns are removed.
                If iCalcColSagyo = -1 Then
                    '削除後の列範囲
                    iCalcColEnd = COL_Title3 + 1
                    ' The names are swapped here: iCalcColEnd becomes the first remaining data
                    ' column and iCalcColStart the last one, after startColumna columns were
                    ' removed.
                    iCalcColStart = FpSpreadGak.ActiveSheet.ColumnCount - 6 - startColumna

                    '列の罫線をセットし直す
                    Dim iCalcColSagyoCount As Integer = 0
                    For icount1 As Integer = iCalcColEnd To iCalcColStart
                        iCalcColSagyoCount = iCalcColSagyoCount + 1
                        If iCalcColSagyoCount Mod 5 = 0 Then
                            iCalcColSagyoCount = 0
                            ' Row ranges end one row earlier because the title-3 row was deleted.
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, icount1, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm - 1, icount1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)   '細線
                        Else
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, icount1, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm - 1, icount1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)  '極細線
                        End If
                    Next
                    ' The last remaining student column gets a thin right edge, whatever the
                    ' five-column count.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, iCalcColStart, FpSpreadGak.ActiveSheet.RowCount - 6 + iFooterCount + 2 - iHoseiSubjectNm - 1, iCalcColStart)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)  '細線
                End If

                Dim iCalcColPCount As Integer = 1
                ' Evaluates to 3 + count * width once the step is added below, e.g. 3 selected
                ' students with width 4 give 3 + 4 * 4 - 4 = 15.
                Dim pCalcColSagyo As Integer = 3 + ((SelectedIndexesList.Count + 1) * (iCalcColSagyo * -1))
                ' The footer's start row is shifted by the skip count. The multi-term layout keeps
                ' title row 3, so it adds one row, and it also raises the column counter passed
                ' on.
                Dim iSagyoRowCount As Integer = GetFooterGakRow(ROW_D_1) - iHoseiSubjectNm + 1

                If iCalcColSagyo <> -1 Then
                    iSagyoRowCount = iSagyoRowCount + 1
                    iCalcColPCount = iCalcColPCount + 1
                End If

                ' Adding the negative step removes the extra group counted by
                ' SelectedIndexesList.Count + 1.
                pCalcColSagyo = pCalcColSagyo + iCalcColSagyo

                'フッター情報の出力
                SetProcExcelFooterInfoL(Hyotei, pCalcColSagyo, iCalcColPCount, iSagyoRowCount)

                Dim iFooterDateCol As Integer = 0
                ' The date column follows the reduced iAreaCol after the deletions, again at least
                ' 27.
                If iAreaCol < 27 Then
                    iFooterDateCol = 27
                Else
                    iFooterDateCol = iAreaCol
                End If
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iSagyoRow, iFooterDateCol)).Value = "出力日：" + String.Format("{0}/{1}/{2}", Now.Year, Now.Month, Now.Day)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iSagyoRow, iFooterDateCol)).Attr.HorizontalAlignment = 23  '右寄せ
            End If

            'シートタイトル(年組・学期)
            If clsGlobal.G_Gaki = 9 Then
                ' F1 shows the class and either the annual label or the current term's display
                ' name, looked up the same way as for the file name.
                XlsCreator1.Cell("F1").Value = (C_CL.D_CL_INFO.Nen).ToString & " 年 " + C_CL.D_CL_INFO.Kumi + " 組　　年　間"
            Else
                XlsCreator1.Cell("F1").Value = (C_CL.D_CL_INFO.Nen).ToString & " 年 " + C_CL.D_CL_INFO.Kumi + " 組　　" + DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki
            End If

            'Excel出力
            XlsCreator1.CloseBook(True)

            'Excel出力終了
            Call clsMsg.ShowMessage(Me, clsMsg.メッセージID.MSG0016I)        'EXCELを出力しました。
        End If
    End Sub
#End Region

End Class
