' Exports the class's evaluation and rating grid, shown in FpSpreadGak, to an Excel workbook
' through XlsCreator1. The workbook is built in a fixed order: save dialog, titles, frame borders,
' subject header columns, summary columns and rows, row labels, cell values, summary values,
' legend and output date. Two layouts run side by side throughout: a grouped layout (annual term
' with rdbNenkan2 checked, or a single term with rdbGakiAll checked) merges label cells by theme,
' and the other layout merges two label columns and later deletes one. _ExecMode decides whether
' report-card (ayumi) or guidance-record (sido) data and print defaults are used. After the book
' is saved, ProcExcelKenin receives the saved path and the chosen print default, and a completion
' message is shown.
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComShare.MS
Imports ComDB.DBGlobal

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "EXCEL処理"
    ''' <summary>
    ''' Cell addresses come from clsUtil.ExlR1C1ToA1 on spread indexes: data rows and columns are
    ''' written at index + 1, while the two header rows are written at ROW_Title1 + 2 and ROW_Title2
    ''' + 2. The last data row and column are RowCount - 6 and ColumnCount - 6, so the five trailing
    ''' rows and columns of the spread hold summary (footer) cells that are handled separately.
    ''' </summary>
    Private Sub ProcExcelUIchiran()
        Dim strInputFolder As String
        Dim strInputFileName As String
        Dim strOutputFileNm As String

        Dim strFileNm As String
        Dim strSheetNm As String

        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = Nothing
        ' The print default chosen here is used at the end for the top margin row and is passed to
        ' ProcExcelKenin. Only the two listed modes set it.
        Select Case _ExecMode
            Case 起動モード.通知表
                TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        strFileNm = String.Empty

        'エクセルファイル出力先
        strInputFolder = EXL_TMP_FILE_U

        '出力ファイル名
        Select Case _ExecMode
            Case 起動モード.通知表
                ' A G_Gaki of 9 is the annual view; any other value looks up the term name through
                ' the current Gakisei.
                If G_Gaki = 9 Then
                    strFileNm = "【年間】評価・評定.xlsx"
                Else
                    strFileNm = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定.xlsx"
                End If
            Case 起動モード.指導要録
                If G_Gaki = 9 Then
                    strFileNm = "【年間】評価・評定【指導要録】.xlsx"
                Else
                    strFileNm = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定【指導要録】.xlsx"
                End If
        End Select

        '学年組情報を付与
        strInputFileName = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        ' The grade and class prefix goes in front of the chosen name, e.g. Nen 3 and Kumi 2 give
        ' "3年2組_【年間】評価・評定.xlsx" for the annual report card.
        strFileNm = strInputFileName & strFileNm

        '保存ファイル名を指定
        strOutputFileNm = clsUtil.ExcelSaveFileDialog(Me, strInputFolder, strFileNm)
        ' An empty result from the save dialog (cancelled) ends the method before any book is
        ' opened, so nothing is written and no message is shown.
        If String.IsNullOrEmpty(strOutputFileNm) = False Then
            XlsCreator1.OpenBook(strOutputFileNm, String.Empty)
        Else
            Exit Sub
        End If

        strSheetNm = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
        Me.XlsCreator1.SheetName = strSheetNm

        'タイトル
        Select Case _ExecMode
            Case 起動モード.通知表
                Me.XlsCreator1.Cell("A1").Value = "評価・評定"
            Case 起動モード.指導要録
                Me.XlsCreator1.Cell("A1").Value = "評価・評定【指導要録】"
        End Select

        Dim intDataColBgn As Integer
        Dim intDataColEnd As Integer
        Dim strSubjectCd As String
        Dim intSubjectCd As Integer

        Dim strThemeTmp As String
        Dim intThemeRowEnd As Integer

        Dim intKinsieColIdx As Integer
        Dim intHyokaRowIdx As Integer

        Dim intKanteiRowIdx As Integer
        Dim intHyoteiRowIdx As Integer

        Dim intSubjectBgnCol As Integer
        Dim intSubjectEndCol As Integer
        Dim intFooterRow As Integer

        ' O1 repeats the grade and class with either the annual label or the term name, matching
        ' the file name choice above.
        If G_Gaki = 9 Then
            Me.XlsCreator1.Cell("O1").Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組" & "　　" & "年　間"
        Else
            Me.XlsCreator1.Cell("O1").Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組　　" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki
        End If

        '罫線描画開始終端カラム位置初期設定
        intSubjectEndCol = -1
        ' These -1 values act as "no subject group yet" markers for the header loop below;
        ' intDataColEnd holds the previous column's subject code there, not a column.
        intSubjectBgnCol = -1
        intDataColEnd = -1

        ' Outer frame of the label columns: a solid left edge on the first label column and
        ' hairline right edges, spanning from the first header row down to the last data row.
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title1 + 1)).Attr.LineLeft(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title1 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
        ' This condition marks the grouped layout. In it COL_Title2 keeps its own hairline right
        ' edge; otherwise COL_Title2 and COL_Title3 are merged per row later, so only COL_Title3
        ' gets the solid edge.
        If (G_Gaki = 9 AndAlso rdbNenkan2.Checked = True) OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked = True) Then
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title2 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title2 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title3 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title3 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
        Else
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title3 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + 1, COL_Title3 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
        End If

        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1)).Attr.LineTop(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, COL_Title1 + 1, ROW_Title2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - 6 + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)

        ' The footer rows get solid left and right edges on the label block. There are
        ' _FooterHyoteiCount of them, starting at GetFooterGakRow(ROW_D_1) + 1.
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 1, COL_Title1 + 1, GetFooterGakRow(ROW_D_1) + _FooterHyoteiCount - 1 + 1, COL_Title1 + 1)).Attr.LineLeft(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 1, COL_Title3 + 1, GetFooterGakRow(ROW_D_1) + _FooterHyoteiCount - 1 + 1, COL_Title3 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)

        ' The footer columns get a solid top edge on the first header row and a solid bottom edge
        ' under the second header row.
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(COL_R_1) + 1, ROW_Title1 + 2, GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1)).Attr.LineTop(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, GetFooterGakCol(COL_R_1) + 1, ROW_Title2 + 2, GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)

        ' This loop walks the data columns and groups consecutive columns with the same subject
        ' code under one merged header cell. A group is closed only when the code changes, and the
        ' last group is closed after the loop.
        For intKinsieColIdx = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
            intSubjectCd = GetSubjectCd(ROW_Title1, intKinsieColIdx)
            ' When the code changes and a group is open, the previous group's header is merged
            ' from intSubjectBgnCol to intSubjectEndCol and gets a solid right edge. For example,
            ' codes 10,10,20 merge columns one and two, then start a new group at column three.
            If intDataColEnd <> intSubjectCd Then
                If intDataColEnd <> -1 Then
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intSubjectBgnCol + 1, ROW_Title1 + 2, intSubjectEndCol + 1)).Attr.MergeCells = True
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intSubjectEndCol + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, intSubjectEndCol + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
                intSubjectBgnCol = intKinsieColIdx
            End If
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intKinsieColIdx + 1)).Value = GetPrintSubjectNm(ROW_Title1, intKinsieColIdx)
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intKinsieColIdx + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterAcrossSelection
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intKinsieColIdx + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Distributed
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, intKinsieColIdx + 1)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intKinsieColIdx).Text
            If _ExecMode = 起動モード.通知表 Then
                ' In report-card mode with S21 set to "2", every column except the rating ("評定")
                ' column is narrowed to 5.5 and its second header row wraps.
                If _TC_PRINT_DEFAULT_AYUMI.S21 = "2" AndAlso FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intKinsieColIdx).Text <> "評定" Then
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, intKinsieColIdx + 1)).ColWidth = 5.5
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, intKinsieColIdx + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.GeneralCenterAcrossSelection
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title2 + 2, intKinsieColIdx + 1)).Attr.WrapText = True
                End If
            End If
            intSubjectEndCol = intKinsieColIdx
            ' Every column first gets a hairline right edge. The solid edge for a group's last
            ' column is drawn on a later iteration or after the loop, so it replaces this
            ' hairline; reordering these steps would leave group ends thin.
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intKinsieColIdx + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, intKinsieColIdx + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
            intDataColEnd = intSubjectCd
        Next

        ' This closes the final subject group, which the loop never closes because no later code
        ' change occurs. With no data columns intDataColEnd stays -1 and nothing is merged.
        If intDataColEnd <> -1 Then
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intSubjectBgnCol + 1, ROW_Title1 + 2, intSubjectEndCol + 1)).Attr.MergeCells = True
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, intSubjectEndCol + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, intSubjectEndCol + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
        End If


        ' COL_R_1 to COL_R_5 act as ordinals mapped to real columns by GetFooterGakCol. An ordinal
        ' n is written only while n + 1 <= _FooterHyoteiCount, so a count of 3 passes three
        ' ordinals and leaves the rest blank.
        For intKinsieColIdx = COL_R_1 To COL_R_5
            If intKinsieColIdx + 1 <= _FooterHyoteiCount Then
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intKinsieColIdx) + 1)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(intKinsieColIdx)).Text
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intKinsieColIdx) + 1, ROW_Title2 + 2, GetFooterGakCol(intKinsieColIdx) + 1)).Attr.MergeCells = True
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intKinsieColIdx) + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterAcrossSelection
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intKinsieColIdx) + 1)).ColWidth = 2.4

                ' Inner footer columns get a hairline right edge, and the last counted one gets a
                ' solid edge that closes the table.
                If intKinsieColIdx + 1 < _FooterHyoteiCount Then
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intKinsieColIdx) + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, GetFooterGakCol(intKinsieColIdx) + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                Else
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(intKinsieColIdx) + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, GetFooterGakCol(intKinsieColIdx) + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            End If
        Next

        ' Row grouping state: strThemeTmp holds the previous row's theme tag and intDataColBgn
        ' holds the first row of the current theme group (a row, despite its name). intThemeRowEnd
        ' holds the last row seen.
        intThemeRowEnd = -1
        intDataColBgn = -1
        strThemeTmp = String.Empty

        For intHyokaRowIdx = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
            ' The theme is read from the Tag of the COL_Title2 cell, not its text. On the first
            ' row strThemeTmp is empty, so only the group start is recorded.
            If FpSpreadGak.ActiveSheet.Cells(intHyokaRowIdx, COL_Title2).Tag.ToString <> strThemeTmp Then

                If (G_Gaki = 9 AndAlso rdbNenkan2.Checked = True) OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked = True) Then
                    If String.IsNullOrEmpty(strThemeTmp) = False Then
                        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title1 + 1, intThemeRowEnd + 1, COL_Title1 + 1)).Attr.MergeCells = True
                        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title2 + 1, intThemeRowEnd + 1, COL_Title2 + 1)).Attr.MergeCells = True
                        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title1 + 1, intThemeRowEnd + 1, COL_Title1 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Distributed
                        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title2 + 1, intThemeRowEnd + 1, COL_Title2 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Distributed
                        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intThemeRowEnd + 1, COL_Title1 + 1, intThemeRowEnd + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    End If
                End If
                intDataColBgn = intHyokaRowIdx
            End If

            ' The three label columns are copied as plain text from the spread for every row,
            ' including rows inside a group that are merged later.
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, COL_Title1 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intHyokaRowIdx, COL_Title1).Text
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, COL_Title2 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intHyokaRowIdx, COL_Title2).Text
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, COL_Title3 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intHyokaRowIdx, COL_Title3).Text

            intThemeRowEnd = intHyokaRowIdx
            ' In the grouped layout nothing is merged per row. In the other layout COL_Title2 and
            ' COL_Title3 are merged on each row, which the column deletion near the end relies on.
            If (G_Gaki = 9 AndAlso rdbNenkan2.Checked = True) Then
            ElseIf G_Gaki = 9 OrElse rdbGakiAll.Checked = False Then
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, COL_Title2 + 1, intHyokaRowIdx + 1, COL_Title3 + 1)).Attr.MergeCells = True
            End If

            If Not (G_Gaki = 9 AndAlso rdbNenkan2.Checked = True) AndAlso (G_Gaki = 9 OrElse rdbGakiAll.Checked = False) Then
                ' In the non-grouped layout a solid line is drawn under every fifth row, counted
                ' by the row index minus COL_Title3, and hairlines under the others.
                If (intHyokaRowIdx - COL_Title3) Mod 5 = 0 Then
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, COL_Title1 + 1, intHyokaRowIdx + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                Else
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, COL_Title1 + 1, intHyokaRowIdx + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            Else
                ' In the grouped layout the hairline starts at COL_Title3, so it does not cut
                ' through the vertically merged theme cells in COL_Title1 and COL_Title2.
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, COL_Title3 + 1, intHyokaRowIdx + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If
            strThemeTmp = FpSpreadGak.ActiveSheet.Cells(intHyokaRowIdx, COL_Title2).Tag.ToString
        Next

        '観点専用の処理
        If (G_Gaki = 9 AndAlso rdbNenkan2.Checked = True) OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked = True) Then
            ' The last theme group is merged and underlined here because the loop only closes a
            ' group when the next row's tag differs.
            If String.IsNullOrEmpty(strThemeTmp) = False Then
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title1 + 1, intThemeRowEnd + 1, COL_Title1 + 1)).Attr.MergeCells = True
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title2 + 1, intThemeRowEnd + 1, COL_Title2 + 1)).Attr.MergeCells = True
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title1 + 1, intThemeRowEnd + 1, COL_Title1 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Distributed
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intDataColBgn + 1, COL_Title2 + 1, intThemeRowEnd + 1, COL_Title2 + 1)).Attr.VerticalAlignment = AdvanceSoftware.ExcelCreator.VerticalAlignment.Distributed
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intThemeRowEnd + 1, COL_Title1 + 1, intThemeRowEnd + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If
        End If

        ' Footer row labels are written in COL_Title1 and merged across the three label columns,
        ' using the same ordinal rule as the footer columns. The last counted row gets a solid
        ' bottom edge.
        For intKinsieColIdx = ROW_D_1 To ROW_D_5
            If intKinsieColIdx + 1 <= _FooterHyoteiCount Then
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intKinsieColIdx) + 1, COL_Title1 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intKinsieColIdx), COL_Title1).Text
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intKinsieColIdx) + 1, COL_Title1 + 1, GetFooterGakRow(intKinsieColIdx) + 1, COL_Title3 + 1)).Attr.MergeCells = True
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intKinsieColIdx) + 1, COL_Title1 + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterAcrossSelection
                If intKinsieColIdx + 1 < _FooterHyoteiCount Then
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intKinsieColIdx) + 1, COL_Title1 + 1, GetFooterGakRow(intKinsieColIdx) + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
                Else
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intKinsieColIdx) + 1, COL_Title1 + 1, GetFooterGakRow(intKinsieColIdx) + 1, FpSpreadGak.ActiveSheet.ColumnCount - 6 + _FooterHyoteiCount + 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            End If
        Next

        ' This fills every data cell. Each cell's lookup keys come from helper functions on the
        ' spread cell, and the layout variables declared above are reused to hold them, so their
        ' header-loop values are overwritten here.
        For intHyokaRowIdx = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6

            For intKinsieColIdx = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                ' The child key is taken from the row's COL_Title2 cell; the term, subject and
                ' viewpoint come from the individual cell.
                strSubjectCd = GetJidoId(intHyokaRowIdx, COL_Title2)
                '各学期
                intKanteiRowIdx = GetGaki(intHyokaRowIdx, intKinsieColIdx)
                intHyoteiRowIdx = GetSubjectCd(intHyokaRowIdx, intKinsieColIdx)
                intSubjectBgnCol = GetKantenCd(intHyokaRowIdx, intKinsieColIdx)
                intSubjectEndCol = GetHyokaHyotei(intHyokaRowIdx, intKinsieColIdx)

                Select Case intSubjectEndCol
                    Case HYOKA_KBN
                        If _ExecMode = 起動モード.通知表 Then
                            Dim JD_AYUMI_HYOKA As ComClass.JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(strSubjectCd, intKanteiRowIdx, intHyoteiRowIdx, intSubjectBgnCol)
                            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, intKinsieColIdx + 1)).Value = PrintHyoka(JD_AYUMI_HYOKA.Hyoka)
                            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, intKinsieColIdx + 1)).Attr.FontColor = clsUtil.ExlColorChg(GetHyokaColor(intHyokaRowIdx, intKinsieColIdx, JD_AYUMI_HYOKA.Hyoka))
                        Else
                            ' The guidance-record lookup passes the viewpoint code through
                            ' clsUtil.GetPKanten, while the report-card lookup above uses it
                            ' unchanged.
                            Dim JD_SIDO_HYOKA As ComClass.JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(strSubjectCd, intKanteiRowIdx, intHyoteiRowIdx, clsUtil.GetPKanten(intSubjectBgnCol))
                            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, intKinsieColIdx + 1)).Value = PrintHyoka(JD_SIDO_HYOKA.Hyoka)
                            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, intKinsieColIdx + 1)).Attr.FontColor = clsUtil.ExlColorChg(GetHyokaColor(intHyokaRowIdx, intKinsieColIdx, JD_SIDO_HYOKA.Hyoka))
                        End If

                    Case HYOTEI_KBN
                        If _ExecMode = 起動モード.通知表 Then
                            Dim JD_AYUMI_HYOTEI As ComClass.JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(strSubjectCd, intKanteiRowIdx, intHyoteiRowIdx)
                            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, intKinsieColIdx + 1)).Value = PrintHyotei(JD_AYUMI_HYOTEI.Hyotei.ToString)
                        Else
                            Dim JD_SIDO_HYOTEI As ComClass.JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(strSubjectCd, intKanteiRowIdx, intHyoteiRowIdx)
                            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, intKinsieColIdx + 1)).Value = PrintHyotei(JD_SIDO_HYOTEI.Hyotei.ToString)

                        End If

                End Select
                ' Centring is applied to every data cell, whichever case was taken.
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intHyokaRowIdx + 1, intKinsieColIdx + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterAcrossSelection

            Next
        Next

        'フッダー（学期）
        For intKinsieColIdx = COL_R_1 To COL_R_5
            If intKinsieColIdx + 1 <= _FooterHyoteiCount Then
                ' Footer column values are copied as the spread already displays them; nothing is
                ' recalculated here.
                For intFooterRow = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intFooterRow + 1, GetFooterGakCol(intKinsieColIdx) + 1)).Value = FpSpreadGak.ActiveSheet.Cells(intFooterRow, GetFooterGakCol(intKinsieColIdx)).Text
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intFooterRow + 1, GetFooterGakCol(intKinsieColIdx) + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterAcrossSelection
                Next
            End If
        Next

        'フッダー（行）
        For intFooterRow = ROW_D_1 To ROW_D_5
            If intFooterRow + 1 <= _FooterHyoteiCount Then
                ' Footer row values are copied across all data columns, one footer row at a time.
                For intKinsieColIdx = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intFooterRow) + 1, intKinsieColIdx + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intFooterRow), intKinsieColIdx).Text
                    Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intFooterRow) + 1, intKinsieColIdx + 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterAcrossSelection
                Next
            End If
        Next

        For intFooterRow = ROW_D_1 To ROW_D_5
            If intFooterRow + 1 <= _FooterHyoteiCount Then
                ' The corner where footer rows meet footer columns holds one value per footer row,
                ' written in the first footer column and merged across all _FooterHyoteiCount
                ' footer columns.
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intFooterRow) + 1, GetFooterGakCol(COL_R_1) + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intFooterRow), GetFooterGakCol(COL_R_1)).Text
                Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(intFooterRow) + 1, GetFooterGakCol(COL_R_1) + 1, GetFooterGakRow(intFooterRow) + 1, GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1)).Attr.MergeCells = True
            End If
        Next

        ' The legend sits one blank row below the footer block. For example, with
        ' GetFooterGakRow(ROW_D_1) = 30 and a count of 3, the footer rows are 31 to 33 and the
        ' legend goes to row 35.
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 1, COL_Title2 + 1)).Value = GetKigoInfoE()

        Dim intPrintDateColNo As Integer '出力年月日列位置
        intPrintDateColNo = 0
        ' The output date column is the last footer column (already 1-based here, so no + 1
        ' follows) but never left of column 45. For example, 20 + 3 gives 23 and so 45, while 50 +
        ' 3 stays 53.
        If GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1 < 45 Then
            intPrintDateColNo = 45
        Else
            intPrintDateColNo = GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 + 1
        End If

        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 1, intPrintDateColNo)).Value = "出力日：" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month, Now.Day)
        Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 1, intPrintDateColNo)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.GeneralCenterAcrossSelection

        ' _OutPutDateCol keeps the date column for use outside this method and is shifted below if
        ' a column is deleted.
        _OutPutDateCol = intPrintDateColNo

        ' Only the non-grouped layout, where COL_Title2 and COL_Title3 were merged on each row,
        ' deletes COL_Title3. Its width is read before deletion and added to COL_Title2, so the
        ' label area keeps its total width.
        If (G_Gaki = 9 AndAlso rdbNenkan2.Checked = True) Then
        ElseIf G_Gaki = 9 OrElse rdbGakiAll.Checked = False Then
            Dim dblWidth As Double
            dblWidth = XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title3 + 1)).ColWidth

            ' After the deletion every later column moves one to the left. That is why the solid
            ' edge is redrawn on COL_Title2 and _OutPutDateCol is reduced by one.
            Me.XlsCreator1.ColumnDelete(COL_Title3, 1)
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title2 + 1)).ColWidth += dblWidth
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title2 + 1, FpSpreadGak.ActiveSheet.RowCount - 6 + _FooterHyoteiCount + 1, COL_Title2 + 1)).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
            _OutPutDateCol -= 1
        End If

        ' A positive S01 in the print default inserts a margin row at the very top with height
        ' KENIN_MARGIN_EX. This is done last so none of the addresses above need the extra row.
        ' The book is then saved and closed before ProcExcelKenin receives the saved path.
        If CInt(TC_PRINT_DEFAULT.S01) > 0 Then
            Me.XlsCreator1.RowInsert(0, 1)
            Me.XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX
        End If

        '保存
        Me.XlsCreator1.CloseBook(True)

        '評価・評定件名出力
        ProcExcelKenin(strOutputFileNm, TC_PRINT_DEFAULT)

        ' The completion message is reached only after a file was chosen, saved and passed to
        ' ProcExcelKenin.
        clsMsg.ShowMessage(Me, clsMsg.メッセージID.MSG0016I)
    End Sub

#End Region

End Class
