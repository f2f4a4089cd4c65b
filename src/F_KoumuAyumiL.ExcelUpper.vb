' Builds an Excel sheet of evaluations and grades for one class from the FpSpreadGak grid, in one
' of two layouts chosen by _ExecMode: the report-card layout or the guidance-record layout.
' ProcExcelU asks for a save path and then writes the sheet in passes: the subject and viewpoint
' header with a merge per subject, the student columns grouped by student ID, the footer item
' rows, each student's values looked up in the C_CL lists, and the footer values and stamp line.
' CNt is shared across these passes. It counts the 評定 columns skipped when Hyotei is True, and
' each output column is shifted left by that count. When _JidoSelect is set, rows of unselected
' students are deleted from the bottom up, and the footer position is recomputed before
' SetProcExcelFooterInfoU runs and the book is closed.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports ComClass.CClass
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.MS
Imports ComShare.clsUtil
Imports ComDB.DBCommon
Imports ComDB.DBGlobal

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region " Excel作成(GC用) "
    ''' <summary>
    ''' Hyotei True leaves out every column whose kind is HYOTEI_KBN and takes the footer size from
    ''' _FooterHyokaCount; False keeps those columns and uses _FooterHyoteiCount.
    ''' </summary>
    Private Sub ProcExcelU(ByVal Hyotei As Boolean)
        Dim strSaveFile As String
        Dim strSaveFileName As String
        Dim strFileName As String
        Dim strUserName As String
        strSaveFileName = String.Empty
        strFileName = String.Empty
        ' EXL_TMP_FILE_U goes to the save dialog together with the suggested file name built
        ' below.
        strSaveFileName = EXL_TMP_FILE_U

        '学期
        Select Case _ExecMode
            Case 起動モード.通知表
                ' A term value of 9 is treated as the whole year; it gets a fixed 【年間】 title
                ' instead of a term-name lookup.
                If ComShare.GL.clsGlobal.G_Gaki = 9 Then
                    strFileName = "【年間】評価・評定.xlsx"
                Else
                    ' The term name is looked up by the school's term system and the current term,
                    ' so the file name carries that term's own label.
                    strFileName = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki & "】評価・評定.xlsx"
                End If
            Case 起動モード.指導要録
                If ComShare.GL.clsGlobal.G_Gaki = 9 Then
                    strFileName = "【年間】評価・評定【指導要録】.xlsx"
                Else
                    strFileName = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki & "】評価・評定【指導要録】.xlsx"
                End If
        End Select
        ' The grade and class prefix keeps files for different classes apart, e.g. 3年2組_ placed
        ' before the title.
        strUserName = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        strFileName = strUserName & strFileName
        strSaveFile = ComShare.clsUtil.ExcelSaveFileDialog(Me, strSaveFileName, strFileName)
        ' An empty dialog result means no path was chosen; nothing is generated and no completion
        ' message is shown.
        If Not String.IsNullOrEmpty(strSaveFile) Then
            XlsCreator1.OpenBook(strSaveFile, String.Empty)
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            'タイトル設定
            Select Case _ExecMode
                Case 起動モード.通知表
                    XlsCreator1.Cell("A1").Value = "評価・評定"
                Case 起動モード.指導要録
                    XlsCreator1.Cell("A1").Value = "評価・評定【指導要録】"
            End Select

            '最左列
            Dim intMergeCnt As Integer = -1
            '最右列
            Dim intMergeMaxCnt As Integer = -1
            ' Despite its name this holds a subject code as an Integer; -1 means no subject column
            ' has been written yet, so the first subject change has no earlier run to merge.
            Dim strMergeCd As Integer = -1
            ' CNt is the number of 評定 columns skipped so far; every output column is c1 + 1 - CNt,
            ' which closes the gaps left by the skipped columns.
            Dim CNt As Integer = 0
            Dim cntHyoteiRow As Integer = 0

            '評点欄数取得(実際は評定のCOL数)
            If Hyotei Then
                ' cntHyoteiRow sets how many footer rows and term columns are used; the range
                ' checks and border extents below depend on it.
                cntHyoteiRow = _FooterHyokaCount
            Else
                cntHyoteiRow = _FooterHyoteiCount
            End If

            '科目行・列
            For c1 As Integer = COL_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.ColumnCount - 6

                ' The header loop covers the subject columns after COL_Title3 and stops six
                ' columns before the sheet's end.
                Dim sCd As Integer
                Dim zHyoka As Integer

                '科目名
                sCd = GetSubjectCd(ROW_Title1, c1)

                '結合処理は科目が変わった時のみ行う
                If strMergeCd <> sCd Then
                    ' The previous subject's run ends here: its header cells, from intMergeMaxCnt
                    ' to intMergeCnt, are merged and a thin right border closes the run down
                    ' through the footer rows.
                    If strMergeCd <> -1 Then
                        'セル結合(科目毎)
                        XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, intMergeMaxCnt + 1, ROW_Title1 + 2, intMergeCnt + 1)).Attr.MergeCells = True
                        'セル境界線（科目毎）
                        XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, intMergeCnt + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + cntHyoteiRow + 1, intMergeCnt + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    End If
                    ' Starts the new subject's run at the current shifted position. For example,
                    ' with c1 = 10 and one column skipped earlier, the run starts at index 9,
                    ' which is column 10 in R1C1 terms.
                    intMergeMaxCnt = c1 - CNt
                End If

                zHyoka = GetHyokaHyotei(ROW_Title1, c1)
                ' Skipped columns advance CNt but leave strMergeCd and intMergeCnt alone, so a
                ' skipped 評定 column is never part of a merged subject run.
                If Hyotei AndAlso zHyoka = HYOTEI_KBN Then
                    '' ※評定データ印字指定時
                    ''   評定欄はスキップ
                    ''   カウント増加
                    CNt += 1
                Else
                    '科目名セット
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, c1 + 1 - CNt)).Value = GetPrintSubjectNm(ROW_Title1, c1)
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, c1 + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, c1 + 1 - CNt)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Center
                    '観点
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title2 + 2, c1 + 1 - CNt)).Value = Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title3, c1).Text
                    ' For the report card with print setting S21 equal to "2", viewpoint header
                    ' cells other than 評定 are made narrow (5.5), right-aligned and wrapped.
                    If _ExecMode = 起動モード.通知表 AndAlso _TC_PRINT_DEFAULT_AYUMI.S21 = "2" AndAlso _
                       Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title3, c1).Text <> "評定" Then
                        XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title2 + 2, c1 + 1 - CNt)).ColWidth = 5.5
                        XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title2 + 2, c1 + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Right
                        XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title2 + 2, c1 + 1 - CNt)).Attr.WrapText = True
                    End If

                    ' intMergeCnt follows the last written column of the current subject; the
                    ' merge and the closing border of the run both use it.
                    intMergeCnt = c1 - CNt

                    'セル境界線（観点毎）
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, c1 + 1 - CNt, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + cntHyoteiRow + 1, c1 + 1 - CNt)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)

                    '前回の科目名を保持
                    strMergeCd = sCd
                End If
            Next
            '科目名の結合チェック
            If strMergeCd <> -1 Then
                'セル結合(科目毎)
                XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, intMergeMaxCnt + 1, ROW_Title1 + 2, intMergeCnt + 1)).Attr.MergeCells = True
                'セル境界線（科目毎）
                XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, intMergeCnt + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + cntHyoteiRow + 1, intMergeCnt + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If

            '境界線設定
            XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title1 + 1)).Attr.LineLeft(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            ' The COL_Title1 column gets a thin left edge and a hair right edge down to the last
            ' student row, but not into the footer rows.
            XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title1 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
            '年間の時
            If ComShare.GL.clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked _
                OrElse (ComShare.GL.clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then

                ' In the multi-term layout COL_Title2 and COL_Title3 are separate columns: a hair
                ' line between them and a thin line after the term column. In the single-term
                ' layout only the thin line after COL_Title3 is drawn, since the name is merged
                ' across both columns.
                XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title2 + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title2 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title3 + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title3 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            Else
                XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title3 + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title3 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If

            'セル境界線（科目上下）
            XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1 - CNt)).Attr.LineTop(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            ' The header band is framed across the full width after the shift: a thin top, a hair
            ' line between subject and viewpoint rows, and a thin line under the viewpoint row.
            XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
            XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title2 + 2, COL_Title1 + 1, ROW_Title2 + 2, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            'フッダー：左枠罫線
            XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 1, COL_Title1 + 1, GetFooterGakRow(ROW_D_1) + cntHyoteiRow - 1 + 1, COL_Title1 + 1)).Attr.LineLeft(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            ' The footer item rows, cntHyoteiRow of them starting at GetFooterGakRow(ROW_D_1), get
            ' thin left and right edges around the title columns.
            XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 1, COL_Title3 + 1, GetFooterGakRow(ROW_D_1) + cntHyoteiRow - 1 + 1, COL_Title3 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            'フッダー：学期上下
            XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(COL_R_1) + 1 - CNt, ROW_Title1 + 2, GetFooterGakCol(COL_R_1) + cntHyoteiRow - 1 + 1 - CNt)).Attr.LineTop(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            ' The term block header spans cntHyoteiRow columns from GetFooterGakCol(COL_R_1),
            ' shifted by CNt like the subject columns.
            XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title2 + 2, GetFooterGakCol(COL_R_1) + 1 - CNt, ROW_Title2 + 2, GetFooterGakCol(COL_R_1) + cntHyoteiRow - 1 + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            'フッダー：学期・左右罫線・学期結合
            For intRowIndex As Integer = COL_R_1 To COL_R_5
                ' Only term columns whose index plus one does not exceed cntHyoteiRow are written.
                ' Each one gets the grid's header text, a merge over both header rows and width
                ' 2.4.
                If intRowIndex + 1 <= cntHyoteiRow Then
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intRowIndex) + 1 - CNt)).Value = Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(intRowIndex)).Text
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intRowIndex) + 1 - CNt, ROW_Title2 + 2, GetFooterGakCol(intRowIndex) + 1 - CNt)).Attr.MergeCells = True
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intRowIndex) + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
                    XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intRowIndex) + 1 - CNt)).ColWidth = 2.4
                    ' Term columns inside the block get a hair right line to the last student row.
                    ' The last one gets a thin line that also runs through the footer rows and
                    ' closes the block; with cntHyoteiRow = 3, index 2 fails 3 < 3 and takes the
                    ' thin line.
                    If intRowIndex + 1 < cntHyoteiRow Then
                        XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intRowIndex) + 1 - CNt, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + 1, GetFooterGakCol(intRowIndex) + 1 - CNt)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    Else
                        XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intRowIndex) + 1 - CNt, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + cntHyoteiRow + 1, GetFooterGakCol(intRowIndex) + 1 - CNt)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    End If
                End If
            Next

            '児童項目行
            Dim intJidoRowCnt2 As Integer = -1
            ' intJidoRowCnt2 and intJidoRowFooter mark the first and last grid rows of the current
            ' student's group; intLastJidoId is the ID of the previous row.
            Dim intJidoRowFooter As Integer = -1
            Dim intLastJidoId As String = String.Empty
            For jidoCnt As Integer = ROW_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.RowCount - 6    '児童項目開始行から
                ' Rows are grouped by the student ID kept in the COL_Title2 Tag. Every student row
                ' must carry a Tag, because ToString on Nothing throws. A change of ID closes the
                ' previous group.
                If Me.FpSpreadGak.ActiveSheet.Cells(jidoCnt, COL_Title2).Tag.ToString <> intLastJidoId Then

                    '年間の時
                    If ComShare.GL.clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked _
                        OrElse (ComShare.GL.clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then


                        ''1度目の学生ID変わりは、まだ前の児童がないためスキップ
                        If Not String.IsNullOrEmpty(intLastJidoId) Then
                            '順番　
                            XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title1 + 1, intJidoRowFooter + 1, COL_Title1 + 1)).Attr.MergeCells = True
                            '児童
                            XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title2 + 1, intJidoRowFooter + 1, COL_Title2 + 1)).Attr.MergeCells = True

                            '順番縦位置
                            XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title1 + 1, intJidoRowFooter + 1, COL_Title1 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Center
                            '児童縦位置
                            XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title2 + 1, intJidoRowFooter + 1, COL_Title2 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Center

                            'セル境界線（罫線：下部）
                            XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowFooter + 1, COL_Title1 + 1, intJidoRowFooter + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

                        End If

                    End If

                    ' The current row starts the new group; later rows with the same ID extend
                    ' intJidoRowFooter.
                    intJidoRowCnt2 = jidoCnt
                End If

                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, COL_Title1 + 1)).Value = Me.FpSpreadGak.ActiveSheet.Cells(jidoCnt, COL_Title1).Text                   '児童行番号
                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, COL_Title2 + 1)).Value = Me.FpSpreadGak.ActiveSheet.Cells(jidoCnt, COL_Title2).Text                   '児童名
                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, COL_Title3 + 1)).Value = Me.FpSpreadGak.ActiveSheet.Cells(jidoCnt, COL_Title3).Text
                ' The last row written so far becomes the group's end, and the closing merge uses
                ' that end.
                intJidoRowFooter = jidoCnt

                '学期単独の時は児童名欄を結合
                If Not (ComShare.GL.clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked _
                    OrElse (ComShare.GL.clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked)) Then
                    ' In the single-term layout each student has one row, and the name is merged
                    ' across COL_Title2 and COL_Title3; the spare column is deleted near the end.
                    XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, COL_Title2 + 1, jidoCnt + 1, COL_Title3 + 1)).Attr.MergeCells = True
                End If

                '児童項目行罫線設定
                If Not (ComShare.GL.clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked _
                    OrElse (ComShare.GL.clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked)) Then
                    ' 5行罫線
                    If (jidoCnt - COL_Title3) Mod 5 = 0 Then
                        ' A thin bottom line is drawn on rows where jidoCnt - COL_Title3 is a
                        ' multiple of 5; every other row gets a hair line, which gives a visual
                        ' break every five students.
                        XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, COL_Title1 + 1, jidoCnt + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    Else
                        XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, COL_Title1 + 1, jidoCnt + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    End If
                    '1行罫線
                    '（年間＆4自動時）
                Else
                    ' In the multi-term layout the hair line starts at COL_Title3, so it does not
                    ' cut through the merged number and name cells; group ends get thin lines when
                    ' the group is closed.
                    XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, COL_Title3 + 1, jidoCnt + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If

                ' The ID is stored after the comparison at the top of the loop, so the next row is
                ' compared with this one.
                intLastJidoId = Me.FpSpreadGak.ActiveSheet.Cells(jidoCnt, COL_Title2).Tag.ToString
            Next

            '年間の時
            If ComShare.GL.clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked _
                OrElse (ComShare.GL.clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then

                '最後のフッター
                If Not String.IsNullOrEmpty(intLastJidoId) Then
                    '順番　
                    XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title1 + 1, intJidoRowFooter + 1, COL_Title1 + 1)).Attr.MergeCells = True
                    '児童
                    XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title2 + 1, intJidoRowFooter + 1, COL_Title2 + 1)).Attr.MergeCells = True

                    '順番縦位置
                    XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title1 + 1, intJidoRowFooter + 1, COL_Title1 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Center
                    '児童縦位置
                    XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowCnt2 + 1, COL_Title2 + 1, intJidoRowFooter + 1, COL_Title2 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Center

                End If
            End If

            'セル境界線（下部）
            XlsCreator1.Cell(ExlR1C1ToA1(intJidoRowFooter + 1, COL_Title1 + 1, intJidoRowFooter + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            'フッター項目行
            For intRowIndex As Integer = ROW_D_1 To ROW_D_5

                ' Footer item rows follow the same limit as the term columns: only indices whose
                ' value plus one is at most cntHyoteiRow are written.
                If intRowIndex + 1 <= cntHyoteiRow Then
                    If Hyotei Then
                        ' With Hyotei the row title comes from the Tag of FpSpreadD at the footer
                        ' index; without it, the text is copied from the matching footer row of
                        ' FpSpreadGak.
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, COL_Title1 + 1)).Value = Me.FpSpreadD.ActiveSheet.Cells(intRowIndex, COL_Title1).Tag
                    Else
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, COL_Title1 + 1)).Value = Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRowIndex), COL_Title1).Text
                    End If
                    '項目名
                    XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, COL_Title1 + 1, GetFooterGakRow(intRowIndex) + 1, COL_Title3 + 1)).Attr.MergeCells = True
                    XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, COL_Title1 + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center

                    'セル境界線（下部1行間隔罫線）
                    If intRowIndex + 1 < cntHyoteiRow Then
                        ' Hair lines separate footer rows, and the last written row gets a thin
                        ' line that closes the footer.
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, COL_Title1 + 1, GetFooterGakRow(intRowIndex) + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    Else
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, COL_Title1 + 1, GetFooterGakRow(intRowIndex) + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    End If

                End If

            Next

            '値（児童項目行）
            For jidoCnt As Integer = ROW_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.RowCount - 6  '児童項目開始行から

                Dim zGaki As Integer
                Dim zSubject As Integer
                Dim zKanten As Integer
                Dim strJidoId As String
                Dim zHyoka As Integer
                Dim zData As ComClass.JD_AYUMI_HYOKA
                Dim zData2 As ComClass.JD_SIDO_HYOKA
                Dim zDataH As ComClass.JD_AYUMI_HYOTEI
                Dim zDataH2 As ComClass.JD_SIDO_HYOTEI
                ' CNt is reset for every student row so the column shift is counted again from
                ' zero. The value left after this loop is the shift of the last row, and the term
                ' columns written next use it.
                CNt = 0

                ' The student ID, term, subject and viewpoint used for the lookups are read from
                ' the grid cell through the Get helpers, so each cell carries its own keys.
                For HyokaItemCount As Integer = COL_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.ColumnCount - 6
                    '学生ID
                    strJidoId = GetJidoId(jidoCnt, COL_Title2)
                    '学期
                    zGaki = GetGaki(jidoCnt, HyokaItemCount)
                    '科目
                    zSubject = GetSubjectCd(jidoCnt, HyokaItemCount)
                    '観点
                    zKanten = GetKantenCd(jidoCnt, HyokaItemCount)
                    '評価・評定判断
                    zHyoka = GetHyokaHyotei(jidoCnt, HyokaItemCount)

                    Select Case zHyoka
                        Case HYOKA_KBN
                            If _ExecMode = 起動モード.通知表 Then
                                ' Report-card evaluations are looked up by student, term, subject
                                ' and viewpoint; the font color comes from GetHyokaColor for the
                                ' cell and the found value.
                                zData = C_CL.L_JD_AYUMI_HYOKA.FindData(strJidoId, zGaki, zSubject, zKanten)
                                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Value = PrintHyoka(zData.Hyoka)
                                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Attr.FontColor = ExlColorChg(GetHyokaColor(jidoCnt, HyokaItemCount, zData.Hyoka))
                            Else
                                ' Guidance-record evaluations use the SIDO list, with the
                                ' viewpoint mapped through GetPKanten before the lookup.
                                zData2 = C_CL.L_JD_SIDO_HYOKA.FindData(strJidoId, zGaki, zSubject, GetPKanten(zKanten))
                                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Value = PrintHyoka(zData2.Hyoka)
                                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Attr.FontColor = ExlColorChg(GetHyokaColor(jidoCnt, HyokaItemCount, zData2.Hyoka))
                            End If
                            XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center

                        Case HYOTEI_KBN
                            'Excel出力時評定行は省く
                            If Hyotei Then
                                ' Skipping here moves later columns of this row left by one, which
                                ' matches the header, where the same columns were skipped.
                                CNt = CNt + 1
                            Else
                                If _ExecMode = 起動モード.通知表 Then
                                    ' Grades are looked up by student, term and subject only; the
                                    ' viewpoint does not apply to a grade.
                                    zDataH = C_CL.L_JD_AYUMI_HYOTEI.FindData(strJidoId, zGaki, zSubject)
                                    XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Value = PrintHyotei(zDataH.Hyotei.ToString)
                                Else
                                    zDataH2 = C_CL.L_JD_SIDO_HYOTEI.FindData(strJidoId, zGaki, zSubject)
                                    XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Value = PrintHyotei(zDataH2.Hyotei.ToString)
                                End If
                                XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, HyokaItemCount + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
                            End If
                    End Select

                Next

            Next
            'フッター項目行
            For intRowIndex As Integer = COL_R_1 To COL_R_5

                If intRowIndex + 1 <= cntHyoteiRow Then
                    For jidoCnt As Integer = ROW_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.RowCount - 6  '児童項目開始行から
                        ' Each student's term-column text is copied as shown in the grid, placed
                        ' with the CNt left by the last student row.
                        XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, GetFooterGakCol(intRowIndex) + 1 - CNt)).Value = Me.FpSpreadGak.ActiveSheet.Cells(jidoCnt, GetFooterGakCol(intRowIndex)).Text
                        XlsCreator1.Cell(ExlR1C1ToA1(jidoCnt + 1, GetFooterGakCol(intRowIndex) + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
                    Next
                End If
            Next

            'フッター値（評価項目）
            Dim zData3 As Integer
            For intRowIndex As Integer = ROW_D_1 To ROW_D_5
                If intRowIndex + 1 <= cntHyoteiRow Then
                    ' CNt is reset for each footer row so the skipped 評定 columns in that row give
                    ' the same shift as in the header and student rows.
                    CNt = 0
                    For intColIndex As Integer = COL_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.ColumnCount - 6
                        '評価・評定判断
                        zData3 = GetHyokaHyotei(intRowIndex, intColIndex)
                        If Hyotei AndAlso zData3 = HYOTEI_KBN Then
                            CNt = CNt + 1
                        Else
                            XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, intColIndex + 1 - CNt)).Value = Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRowIndex), intColIndex).Text
                            XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, intColIndex + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
                        End If
                    Next

                End If
            Next

            'フッター学期項目
            For intRowIndex As Integer = ROW_D_1 To ROW_D_5

                If intRowIndex + 1 <= cntHyoteiRow Then
                    If Hyotei Then
                        ' The footer label is found by name, lblHyoka plus the index plus one,
                        ' searching child controls. A matching label must exist, because indexing
                        ' the empty result of Find throws.
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, GetFooterGakCol(COL_R_1) + 1 - CNt)).Value = Me.Controls.Find("lblHyoka" & (intRowIndex + 1).ToString, True)(0).Text
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, GetFooterGakCol(COL_R_1) + 1 - CNt)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
                        ' The footer value is merged across all cntHyoteiRow term columns of its
                        ' row, so one value covers the whole term block.
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, GetFooterGakCol(COL_R_1) + 1 - CNt, GetFooterGakRow(intRowIndex) + 1, GetFooterGakCol(COL_R_1) + cntHyoteiRow - 1 + 1 - CNt)).Attr.MergeCells = True
                    Else
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, GetFooterGakCol(COL_R_1) + 1 - CNt)).Value = Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRowIndex), GetFooterGakCol(COL_R_1)).Text
                        XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(intRowIndex) + 1, GetFooterGakCol(COL_R_1) + 1 - CNt, GetFooterGakRow(intRowIndex) + 1, GetFooterGakCol(COL_R_1) + cntHyoteiRow - 1 + 1 - CNt)).Attr.MergeCells = True
                    End If

                End If
            Next
            '記号記入
            XlsCreator1.Cell(ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + cntHyoteiRow - 1 + 1, COL_Title2 + 1)).Value = GetKigoInfoE()

            '出力日章印日付
            Dim ecC As Integer = 0
            ' The output date goes in column 45 or the right edge of the term block, whichever is
            ' further right. With an edge of 38 it uses 45; with 50 it uses 50.
            If GetFooterGakCol(COL_R_1) + cntHyoteiRow - 1 + 1 - CNt < 45 Then
                ecC = 45
            Else
                ecC = GetFooterGakCol(COL_R_1) + cntHyoteiRow - 1 + 1 - CNt
            End If

            ' The date is written as year/month/day from Now, with no zero padding for month or
            ' day.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + cntHyoteiRow - 1 + 1, ecC)).Value = "出力日：" & _
                String.Format("{0}/{1}/{2}", Now.Year, Now.Month, Now.Day)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + cntHyoteiRow - 1 + 1, ecC)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Right


            '在籍情報
            If ComShare.GL.clsGlobal.G_Gaki = 9 Then
                ' Cell O1 shows grade and class, then either 年間 or the term name looked up the
                ' same way as for the file name.
                XlsCreator1.Cell("O1").Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組　　年　間"
            Else
                XlsCreator1.Cell("O1").Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組　　" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki
            End If

            Dim dblTmpCellWidth As Double

            '年間以外の時
            If Not (ComShare.GL.clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked _
                OrElse (ComShare.GL.clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked)) Then

                ' The width of the column about to be deleted is saved and added to the name
                ' column, so the name column absorbs it and the sheet width stays the same.
                dblTmpCellWidth = XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title3 + 1)).ColWidth
                XlsCreator1.ColumnDelete(COL_Title3, 1)   '学期単独の場合は最後の列が不要
                XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title2 + 1)).ColWidth += dblTmpCellWidth

                ' The column deletion removes the thin border that closed the name area, so it is
                ' drawn again on the widened name column.
                XlsCreator1.Cell(ExlR1C1ToA1(ROW_Title1 + 2, COL_Title2 + 1, Me.FpSpreadGak.ActiveSheet.RowCount - 6 + cntHyoteiRow + 1, COL_Title2 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If

            '児童抽出時、抽出しないものを行削除
            If _JidoSelect = True Then
                Dim intStudent As Integer '児童　範囲値
                Dim sh As Integer '行
                Dim sh2 As Integer '行（最終）
                Dim shs As Integer '行（処理開始）
                Dim intNenMax As Integer '選択行配列の位置
                Dim intNen As Integer '繰り返し増減値(年間時）
                Dim intCont As Integer '現在の行番号
                Dim delCount As Integer '削除した行数
                Dim ii As Integer '罫線用行カウンタ

                delCount = 0
                intNen = -1

                ' intStudent starts as the number of student rows and is divided below by the rows
                ' per student, giving a count of students.
                intStudent = Me.FpSpreadGak.ActiveSheet.RowCount - 6 - ROW_Title3          '生徒数
                sh = Me.FpSpreadGak.ActiveSheet.RowCount - 6 '処理（開始）行
                shs = ROW_Title3 + 1                       '処理（終了）行
                ' intNen is the negative number of rows per student: -1 in the single-term layout,
                ' and -2 to -4 in multi-term layouts depending on the term system. sh is moved up
                ' to the first row of the last student's block.
                If ComShare.GL.clsGlobal.G_Gaki = 9 AndAlso rdbNenkan2.Checked Then
                    Select Case G_TC.D_TC_INFO.Gakisei
                        Case CInt(clsCst.学期制.通年.ToID())
                            intNen = -4                                '増減値
                            intStudent = CInt(intStudent / 4)          '児童数を4で割る（1回4行削除するので）
                            sh = sh - 3                                '増減値を減らして繰り返し回数調整
                        Case CInt(clsCst.学期制.後期.ToID()), CInt(clsCst.学期制.前期.ToID())
                            intNen = -3
                            intStudent = CInt(intStudent / 3)
                            sh = sh - 2
                    End Select
                ElseIf ComShare.GL.clsGlobal.G_Gaki <> 9 AndAlso rdbGakiAll.Checked Then
                    Select Case G_TC.D_TC_INFO.Gakisei
                        Case CInt(clsCst.学期制.通年.ToID())
                            intNen = -3
                            intStudent = CInt(intStudent / 3)
                            sh = sh - 2
                        Case CInt(clsCst.学期制.後期.ToID()), CInt(clsCst.学期制.前期.ToID())
                            intNen = -2
                            intStudent = CInt(intStudent / 2)
                            sh = sh - 1
                    End Select
                End If
                ' SelectedIndexesList is read from its last entry backwards while students are
                ' visited from last to first. It must be in ascending order, or a kept student
                ' would be missed and deleted.
                intNenMax = SelectedIndexesList.Count - 1
                ' Students are visited from the bottom up, so deleting rows never shifts the rows
                ' still to be visited. For example, 40 rows in steps of -4 give 10 students, with
                ' indices 9 down to 0.
                For intCont = sh To shs Step intNen
                    '繰り返し減らす
                    intStudent = intStudent - 1
                    '処理行と選択行配列の値が同じ場合は、残す行（繰り返し回数減らしただけ）
                    If intNenMax >= 0 AndAlso intStudent = SelectedIndexesList(intNenMax) Then      '取得できる連番＝行数（1月’＝1行目）
                        intNenMax = intNenMax - 1
                    Else
                        '削除処理
                        Select Case intNen
                            Case -1
                                '学期（単独）行削除
                                XlsCreator1.RowDelete(intCont)
                            Case -2
                                '前期・後期・通年　行削除
                                XlsCreator1.RowDelete(intCont)
                                ' Each RowDelete at the same index removes the next row, which has
                                ' moved up, so n calls remove one whole n-row student block.
                                XlsCreator1.RowDelete(intCont)
                            Case -3
                                '前期・後期・通年　行削除
                                XlsCreator1.RowDelete(intCont)
                                XlsCreator1.RowDelete(intCont)
                                XlsCreator1.RowDelete(intCont)
                            Case -4
                                '年間（4自動）時　行削除
                                XlsCreator1.RowDelete(intCont)
                                XlsCreator1.RowDelete(intCont)
                                XlsCreator1.RowDelete(intCont)
                                XlsCreator1.RowDelete(intCont)
                        End Select
                        '選択したものを除く行数
                        delCount = delCount + (intNen * -1)
                    End If
                    ' The loop ends once student index 0 has been handled; the Step bound shs is a
                    ' second limit.
                    If intStudent <= 0 Then
                        Exit For  '処理行の変数値が1行以下ならば処理を終了
                    End If
                Next
                '1行づつの罫線設定
                If intNen = -1 Then
                    ' Only the single-term layout redraws row borders after deletion, because
                    ' removed rows take their five-row lines with them.
                    shs = ROW_Title3 + 1
                    sh2 = (Me.FpSpreadGak.ActiveSheet.RowCount - 6) - delCount

                    ii = 0
                    For sh = shs To sh2
                        ii += 1
                        ' ii counts from the first remaining row: every fifth row gets a thin line
                        ' and the others hair lines. With 7 rows left, rows 5 and 7 end thin, row
                        ' 7 through the closing line below.
                        If ii Mod 5 = 0 Then
                            '５つ罫線（但し、最終行は５行に満たない場合がある）
                            ii = 0
                            XlsCreator1.Cell(ExlR1C1ToA1(sh + 1, COL_Title1 + 1, sh + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt - 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                        Else
                            XlsCreator1.Cell(ExlR1C1ToA1(sh + 1, COL_Title1 + 1, sh + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt - 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                        End If
                    Next
                    XlsCreator1.Cell(ExlR1C1ToA1(sh2 + 1, COL_Title1 + 1, sh2 + 1, Me.FpSpreadGak.ActiveSheet.ColumnCount - 6 + cntHyoteiRow + 1 - CNt - 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If

                Dim intFooter As Integer
                Dim intHyochoCol As Integer
                Dim intFooterRow As Integer
                intFooterRow = 0
                intHyochoCol = GetFooterGakCol(COL_R_1) - CNt

                ' intFooter is 3 plus (selected count + 1) times the rows per student, plus intNen
                ' + 1. For 4 selected students with intNen = -3 it is 3 + 15 - 2 = 16; with intNen
                ' = -1 it is 3 + 5 + 0 = 8.
                intFooter = 3 + (SelectedIndexesList.Count + 1) * (intNen * -1)
                ' Multi-term layouts move the term-column position right by one and use footer row
                ' offset 1; the single-term layout keeps both as they are.
                If intNen <> -1 Then                'intNen＝-1（小計がない時と）
                    intHyochoCol = intHyochoCol + 1 'それ以外で処理が異なる
                    intFooterRow = 1
                End If
                intFooter = intFooter + (intNen + 1)

                SetProcExcelFooterInfoU(Hyotei, intFooter, intFooterRow, intHyochoCol)
            End If

            ' The book is closed with True, and only then is the completion message shown, so it
            ' only appears after the whole sheet has been built.
            XlsCreator1.CloseBook(True)
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.Excel出力完了)

        End If
    End Sub

#End Region

End Class
