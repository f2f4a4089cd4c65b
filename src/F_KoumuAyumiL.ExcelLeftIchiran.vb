' Exports the grade grid shown in FpSpreadGak to an Excel workbook through XlsCreator1. Record
' lists, labels and file names are chosen by _ExecMode (通知表 or 指導要録) and by whether G_Gaki is 9.
' After the user picks a save path, the method writes titles and borders, merges runs of equal
' subject codes down the left columns and runs of equal ROW_Title2 tags across the header, fills
' each data cell from the C_CL record lists, and copies the footer tally rows and columns from the
' grid as text. Layout edits that shift rows come last, after every cell has been addressed by
' grid coordinates. The book is then closed and its path is passed to ProcExcelKenin with the
' print default record picked at the start.
Imports AdvanceSoftware.ExcelCreator
Imports ComControl
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComDB.DBGlobal
Imports ComTeacher

Partial Public Class F_KoumuAyumiL
    Inherits ComHimaFormC

    Private Sub ProcExcelLIchiran()

        Dim MotoFileNm As String
        Dim SaveFileNmPrefix As String
        Dim SaveFileNmSyori As String
        Dim SaveFileNm As String
        ' The Kenin print default record is picked by mode here but used only at the end, where
        ' its S01 decides on a top margin row and where it is handed to ProcExcelKenin.
        Dim tmpKenin_Save_Default As ComTeacher.TC_PRINT_DEFAULT = Nothing
        Select Case _ExecMode
            Case 起動モード.通知表
                tmpKenin_Save_Default = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                tmpKenin_Save_Default = G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select
        '   'ファイル名の設定
        MotoFileNm = String.Empty
        SaveFileNmSyori = String.Empty
        ' The save name is a class prefix plus a mode-specific part. For example, Nen 3, Kumi 2
        ' and G_Gaki 9 in 通知表 mode give "3年2組_【年間】評価・評定.xlsx", while other G_Gaki values put the
        ' NmGaki looked up for the current Gakisei inside the brackets.
        MotoFileNm = EXL_TMP_FILE_L
        Select Case _ExecMode
            Case 起動モード.通知表
                If G_Gaki = 9 Then
                    SaveFileNmSyori = "【年間】評価・評定.xlsx" '年間
                Else
                    SaveFileNmSyori = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定.xlsx"

                End If
            Case 起動モード.指導要録
                If G_Gaki = 9 Then
                    SaveFileNmSyori = "【年間】評価・評定【指導要録】.xlsx" '年間
                Else
                    SaveFileNmSyori = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定【指導要録】.xlsx"
                End If
        End Select

        SaveFileNmPrefix = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        SaveFileNmSyori = SaveFileNmPrefix & SaveFileNmSyori

        ' The dialog receives the template name EXL_TMP_FILE_L and the suggested name. A null or
        ' empty result means no path was chosen, so the method returns before any workbook is
        ' opened.
        SaveFileNm = clsUtil.ExcelSaveFileDialog(Me, MotoFileNm, SaveFileNmSyori)
        If String.IsNullOrEmpty(SaveFileNm) Then
            Exit Sub
        End If

        '   'Excelファイルオープン
        XlsCreator1.OpenBook(SaveFileNm, String.Empty)

        '   'シート名設定
        XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"


        '   'ヘッダー
        Select Case _ExecMode
            ' A1 gets the report title for the mode, and F1 repeats the class with the term name,
            ' or with 年間 when G_Gaki is 9.
            Case 起動モード.通知表
                XlsCreator1.Cell("A1").Value = "評価・評定"
            Case 起動モード.指導要録
                XlsCreator1.Cell("A1").Value = "評価・評定【指導要録】"
        End Select

        If G_Gaki = 9 Then
            XlsCreator1.Cell("F1").Value = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組　　年　間"
        Else
            XlsCreator1.Cell("F1").Value = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組　　" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki
        End If

        ' Throughout, grid row r is written to sheet row r + 2. Title columns are shifted by one
        ' (COL_Title1 + 1, COL_Title2 + 1), while data and footer columns are passed unshifted, so
        ' any new cell write must follow the same offsets to line up with the existing text.
        Dim rowCnt As Integer
        Dim StartRow As Integer
        Dim EndRow As Integer
        Dim StartRowSub As Integer
        Dim EndRowSub As Integer
        Dim subject As Integer

        Dim colCnt As Integer
        Dim StartCol As Integer
        Dim EndCol As Integer
        Dim StartColGak As Integer
        Dim EndColGak As Integer

        '(4)項目見出し
        StartRow = -1
        ' StartRow and EndRow track the current run of rows that share one subject code, and
        ' subject = -1 marks that no run has started yet.
        EndRow = -1
        subject = -1


        ' Title row 1 gets a thin top edge and a hair bottom edge from the first title column to
        ' the last data column, ColumnCount - KIN_COUNT.
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT)).Attr.LineTop(BorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, COL_Title1 + 1, ROW_Title1 + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT)).Attr.LineBottom(BorderStyle.Hair, xlColor.Black)

        ' This condition (G_Gaki 9 with rdbNenkan2, or another G_Gaki with rdbGakiAll) selects the
        ' layout that keeps three title rows. In the other layout, the ROW_Title2 and ROW_Title3
        ' cells are merged per column and the ROW_Title3 row is deleted near the end, so only its
        ' bottom line is drawn here.
        If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title2 + 2, COL_Title1 + 1, ROW_Title2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT)).Attr.LineBottom(BorderStyle.Hair, xlColor.Black)
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 2, COL_Title1 + 1, ROW_Title3 + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT)).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
        Else
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 2, COL_Title1 + 1, ROW_Title3 + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT)).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
        End If
        '******************************************************************************************************************
        'ヘッダー縦
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 1 + 2, COL_Title1 + 1, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + 2, COL_Title1 + 1)).Attr.LineLeft(BorderStyle.Thin, xlColor.Black)
        ' The left title columns get vertical lines down to the last data row: thin on the outer
        ' left, hair between the two title columns, and thin to the right of the second one.
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 1 + 2, COL_Title1 + 1, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + 2, COL_Title1 + 1)).Attr.LineRight(BorderStyle.Hair, xlColor.Black)
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 1 + 2, COL_Title2 + 1, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + 2, COL_Title2 + 1)).Attr.LineRight(BorderStyle.Thin, xlColor.Black)
        '******************************************************************************************************************

        '******************************************************************************************************************
        'フッター見出しSTART-------------------------------------------------
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(COL_R_1), ROW_Title1 + 2, GetFooterGakCol(_FooterHyoteiCount - 1))).Attr.LineTop(BorderStyle.Thin, xlColor.Black)
        ' Footer header columns run from GetFooterGakCol(COL_R_1) to
        ' GetFooterGakCol(_FooterHyoteiCount - 1), and footer rows are bounded the same way
        ' through GetFooterGakRow.
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 2, GetFooterGakCol(COL_R_1), ROW_Title3 + 2, GetFooterGakCol(_FooterHyoteiCount - 1))).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
        'フッター縦
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2, COL_Title1 + 1, GetFooterGakRow(_FooterHyoteiCount - 1) + 2, COL_Title1 + 1)).Attr.LineLeft(BorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2, COL_Title2 + 1, GetFooterGakRow(_FooterHyoteiCount - 1) + 2, COL_Title2 + 1)).Attr.LineRight(BorderStyle.Thin, xlColor.Black)
        'フッター見出しEND-------------------------------------------------
        '******************************************************************************************************************

        '   '行毎
        For rowCnt = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '教科
            Dim tmpSubject As Integer = GetSubjectCd(rowCnt, COL_Title1)
            ' When the subject code changes, the finished run StartRow..EndRow is merged in the
            ' first title column and closed with a thin bottom line that reaches into the footer
            ' columns. For example, if rows 5–7 have code 10 and row 8 has code 20, then at row 8
            ' sheet rows 7–9 are merged and row 8 starts the new run.
            If subject <> tmpSubject Then
                If subject <> -1 Then

                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(StartRow + 2, COL_Title1 + 1, EndRow + 2, COL_Title1 + 1)).Attr.MergeCells = True

                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(EndRow + 2, COL_Title1 + 1, EndRow + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT + _FooterHyoteiCount)).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
                End If
                StartRow = rowCnt
            End If

            ' Every row writes its subject name, including rows that are merged later. The merged
            ' cell shows the top-left text, rotated counterclockwise and centred.
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title1 + 1)).Value = GetPrintSubjectNm(rowCnt, COL_Title1)
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title1 + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title1 + 1)).Attr.VerticalAlignment = VerticalAlignment.Center
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title1 + 1)).Attr.Orientation = Orientation.RotateCCW

            '摘要
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title2 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(rowCnt, COL_Title3).Text
            ' In 通知表 mode with S21 of the AYUMI print default equal to "2", rows other than 評定 get
            ' a row height of 35.5 and top-aligned, wrapped text in the description column.
            If _ExecMode = 起動モード.通知表 AndAlso _TC_PRINT_DEFAULT_AYUMI.S21 = "2" Then
                If FpSpreadGak.ActiveSheet.Cells(rowCnt, COL_Title3).Text <> "評定" Then
                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title2 + 1)).RowHeight = 35.5
                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title2 + 1)).Attr.VerticalAlignment = VerticalAlignment.Top
                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title2 + 1)).Attr.WrapText = True
                End If
            End If

            EndRow = rowCnt

            '罫線
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, COL_Title1 + 1, rowCnt + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT + _FooterHyoteiCount)).Attr.LineBottom(BorderStyle.Hair, xlColor.Black)

            subject = tmpSubject
        Next

        ' The loop closes a run only when the next code differs, so the last run is merged and
        ' closed here. If subject is still -1, the grid had no data rows and nothing is merged.
        If subject <> -1 Then

            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(StartRow + 2, COL_Title1 + 1, EndRow + 2, COL_Title1 + 1)).Attr.MergeCells = True

            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(EndRow + 2, COL_Title1 + 1, EndRow + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT + _FooterHyoteiCount)).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
        End If
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'フッター見出し
        For colCnt = ROW_D_1 To ROW_D_5

            ' The five footer slots are cut to _FooterHyoteiCount by comparing index + 1. With a
            ' count of 3, index 3 exits (4 > 3), and index 2 is the last slot; it gets a thin
            ' bottom line because 3 < 3 is false.
            If colCnt + 1 > _FooterHyoteiCount Then
                Exit For
            End If

            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(colCnt) + 2, COL_Title1 + 1)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(colCnt), COL_Title1).Text

            ' Each footer row label is merged across both title columns.
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(colCnt) + 2, COL_Title1 + 1, GetFooterGakRow(colCnt) + 2, COL_Title2 + 1)).Attr.MergeCells = True

            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(colCnt) + 2, COL_Title1 + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center


            If colCnt + 1 < _FooterHyoteiCount Then
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(colCnt) + 2, COL_Title1 + 1, GetFooterGakRow(colCnt) + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT + _FooterHyoteiCount)).Attr.LineBottom(BorderStyle.Hair, xlColor.Black)
            Else
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(colCnt) + 2, COL_Title1 + 1, GetFooterGakRow(colCnt) + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT + _FooterHyoteiCount)).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
            End If
        Next
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'ヘッダー
        StartCol = -1
        ' StartCol and EndColGak do for columns what StartRow and EndRow do for rows. A run is a
        ' series of columns whose ROW_Title2 tag matches, and preTag holds the tag of the previous
        ' column.
        EndColGak = -1

        Dim preTag As String = String.Empty
        '   '列毎
        For colCnt = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            If FpSpreadGak.ActiveSheet.Cells(ROW_Title2, colCnt).Tag.ToString() <> preTag Then
                ' Only the three-row header merges a finished run across title rows 1 and 2 and
                ' draws a thin right line down through the footer rows. The empty preTag on the
                ' first column keeps this from firing before a run exists.
                If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
                    If Not String.IsNullOrEmpty(preTag) Then
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, StartCol, ROW_Title1 + 2, EndColGak)).Attr.MergeCells = True
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title2 + 2, StartCol, ROW_Title2 + 2, EndColGak)).Attr.MergeCells = True
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, EndColGak, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + _FooterHyoteiCount + 2, EndColGak)).Attr.LineRight(BorderStyle.Thin, xlColor.Black)
                    End If
                End If
                StartCol = colCnt
            End If
            ' The three header texts are copied for every column in both layouts. In the two-row
            ' layout, the ROW_Title3 cell is merged into the cell above and its row is deleted
            ' later.
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, colCnt)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title1, colCnt).Text
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title2 + 2, colCnt)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title2, colCnt).Text
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 2, colCnt)).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title3, colCnt).Text

            EndColGak = colCnt

            '合併
            If G_Gaki = 9 AndAlso rdbNenkan2.Checked Then
            Else
                ' The empty branches leave title rows 2 and 3 separate in the three-row header, so
                ' only the other layout merges them per column.
                If G_Gaki <> 9 AndAlso rdbGakiAll.Checked Then
                Else
                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title2 + 2, colCnt, ROW_Title3 + 2, colCnt)).Attr.MergeCells = True
                End If
            End If
            '罫線
            If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 2, colCnt, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + _FooterHyoteiCount + 2, colCnt)).Attr.LineRight(BorderStyle.Hair, xlColor.Black)
            Else
                ' The two-row layout draws a thin right line on every fifth data column counted
                ' from COL_Title3 and hair lines elsewhere. For example, with COL_Title3 = 2,
                ' columns 7 and 12 get thin lines.
                If (colCnt - COL_Title3) Mod 5 = 0 Then
                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, colCnt, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + _FooterHyoteiCount + 2, colCnt)).Attr.LineRight(BorderStyle.Thin, xlColor.Black)
                Else
                    XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, colCnt, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + _FooterHyoteiCount + 2, colCnt)).Attr.LineRight(BorderStyle.Hair, xlColor.Black)
                End If
            End If
            preTag = FpSpreadGak.ActiveSheet.Cells(ROW_Title2, colCnt).Tag.ToString()
        Next

        '最後の学期
        If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked) Then
            ' This closes the last tag run, which the loop never closes because no later column
            ' has a different tag.
            If Not String.IsNullOrEmpty(preTag) Then
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, StartCol, ROW_Title1 + 2, EndColGak)).Attr.MergeCells = True
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title2 + 2, StartCol, ROW_Title2 + 2, EndColGak)).Attr.MergeCells = True
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, EndColGak, FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + _FooterHyoteiCount + 2, EndColGak)).Attr.LineRight(BorderStyle.Thin, xlColor.Black)
            End If
        End If

        'フッター見出し
        For colCnt = COL_R_1 To COL_R_5

            ' Each footer column gets a narrow 2.4 width and a title merged over all three title
            ' rows.
            If colCnt + 1 > _FooterHyoteiCount Then
                Exit For
            End If
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(colCnt))).Value = FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(colCnt)).Text
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(colCnt), ROW_Title3 + 2, GetFooterGakCol(colCnt))).Attr.MergeCells = True
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(colCnt))).ColWidth = 2.4

            '罫線
            If colCnt + 1 < _FooterHyoteiCount Then
                ' Inner footer columns get hair lines only down to the last data row. The last
                ' footer column gets a thin line that also runs through the footer rows, closing
                ' the block on the right.
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(colCnt), FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + 2, GetFooterGakCol(colCnt))).Attr.LineRight(BorderStyle.Hair, xlColor.Black)
            Else
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title1 + 2, GetFooterGakCol(colCnt), FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT + _FooterHyoteiCount + 2, GetFooterGakCol(colCnt))).Attr.LineRight(BorderStyle.Thin, xlColor.Black)
            End If
        Next
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        For rowCnt = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT
            For colCnt = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT

                Dim tmpJidoId As String = GetJidoId(ROW_Title2, colCnt)
                Dim tmpGaki As Integer = GetGaki(rowCnt, colCnt)
                Dim tmpSubject As Integer = GetSubjectCd(rowCnt, colCnt)
                Dim tmpKantenCd As Integer = GetKantenCd(rowCnt, colCnt)

                ' Hyoka cells look up a record by id, term, subject and kanten, and in 指導要録 mode
                ' the kanten code first goes through ClsUtil.GetPKanten. These cells get both
                ' their printed text and a font colour from GetHyokaColor. Hyotei records are
                ' keyed without kanten and get no colour, and cells of any other kind stay empty
                ' but are still centred.
                Select Case GetHyokaHyotei(rowCnt, colCnt)
                    Case HYOKA_KBN
                        If _ExecMode = 起動モード.通知表 Then
                            Dim JD_AYUMI_HYOKA As ComClass.JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(tmpJidoId, tmpGaki, tmpSubject, tmpKantenCd)
                            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, colCnt)).Value = PrintHyoka(JD_AYUMI_HYOKA.Hyoka)
                            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, colCnt)).Attr.FontColor = ClsUtil.ExlColorChg(GetHyokaColor(rowCnt, colCnt, JD_AYUMI_HYOKA.Hyoka))
                        Else
                            Dim JD_SIDO_HYOKA As ComClass.JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(tmpJidoId, tmpGaki, tmpSubject, ClsUtil.GetPKanten(tmpKantenCd))
                            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, colCnt)).Value = PrintHyoka(JD_SIDO_HYOKA.Hyoka)
                            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, colCnt)).Attr.FontColor = ClsUtil.ExlColorChg(GetHyokaColor(rowCnt, colCnt, JD_SIDO_HYOKA.Hyoka))
                        End If
                    Case HYOTEI_KBN
                        If _ExecMode = 起動モード.通知表 Then
                            Dim JD_AYUMI_HYOTEI As ComClass.JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(tmpJidoId, tmpGaki, tmpSubject)
                            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, colCnt)).Value = PrintHyotei(JD_AYUMI_HYOTEI.Hyotei.ToString())
                        Else
                            Dim JD_SIDO_HYOTEI As ComClass.JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(tmpJidoId, tmpGaki, tmpSubject)
                            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, colCnt)).Value = PrintHyotei(JD_SIDO_HYOTEI.Hyotei.ToString())
                        End If
                End Select
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, colCnt)).Attr.HorizontalAlignment = HorizontalAlignment.Center

            Next
        Next

        'フッター見出し
        For colCnt = ROW_D_1 To ROW_D_5

            ' The footer block is copied as grid text, not recomputed. Here colCnt counts footer
            ' rows and rowCnt counts data columns; the next loop copies the tally columns down the
            ' data rows.
            If colCnt + 1 > _FooterHyoteiCount Then
                Exit For
            End If
            'フッターデーター
            For rowCnt = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(colCnt) + 2, rowCnt)).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(colCnt), rowCnt).Text
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(colCnt) + 2, rowCnt)).Attr.HorizontalAlignment = HorizontalAlignment.Center
            Next
        Next
        'フッターデーター
        For colCnt = COL_R_1 To COL_R_5
            If colCnt + 1 > _FooterHyoteiCount Then
                Exit For
            End If
            For rowCnt = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - KIN_COUNT
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, GetFooterGakCol(colCnt))).Value = FpSpreadGak.ActiveSheet.Cells(rowCnt, GetFooterGakCol(colCnt)).Text
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(rowCnt + 2, GetFooterGakCol(colCnt))).Attr.HorizontalAlignment = HorizontalAlignment.Center
            Next
        Next
        'フッターデーター
        For rowCnt = ROW_D_1 To ROW_D_5
            If rowCnt + 1 > _FooterHyoteiCount Then
                Exit For
            End If
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(rowCnt) + 2, GetFooterGakCol(COL_R_1))).Value = FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(rowCnt), GetFooterGakCol(COL_R_1)).Text
            ' Each footer row label is merged across all footer columns. For example, with
            ' _FooterHyoteiCount 3 the merge spans GetFooterGakCol(COL_R_1) to that column + 2.
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(rowCnt) + 2, GetFooterGakCol(COL_R_1), GetFooterGakRow(rowCnt) + 2, GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1)).Attr.MergeCells = True
        Next

        ' The symbol key from GetKigoInfoE goes in the description column on sheet row
        ' GetFooterGakRow(ROW_D_1) + _FooterHyoteiCount + 3. For example, a first footer row of 30
        ' and a count of 3 give sheet row 36.
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 2, COL_Title2 + 1)).Value = GetKigoInfoE()

        Dim OutPutDateCol As Integer = 0
        ' The output date goes in the last footer column but never left of column 27. A footer
        ' start of 20 with count 3 ends at 22, so 27 is used, while a start of 26 ends at 28, so
        ' 28 is used.
        If GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1 < 27 Then
            OutPutDateCol = 27
        Else
            OutPutDateCol = GetFooterGakCol(COL_R_1) + _FooterHyoteiCount - 1
        End If
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 2, OutPutDateCol)).Value = "出力日：" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month, Now.Day)
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(GetFooterGakRow(ROW_D_1) + 2 + _FooterHyoteiCount - 1 + 2, OutPutDateCol)).Attr.HorizontalAlignment = HorizontalAlignment.Right

        ' The chosen date column is kept in the form field _OutPutDateCol, which is shared form
        ' state beyond this method.
        _OutPutDateCol = OutPutDateCol

        If G_Gaki = 9 AndAlso rdbNenkan2.Checked Then

        Else

            If G_Gaki <> 9 AndAlso rdbGakiAll.Checked Then
            Else

                ' This applies to the two-row layout only. The ROW_Title3 row height is read
                ' before that row is deleted, then added to the ROW_Title2 row so the header keeps
                ' its total height, and a thin line is redrawn under the row that now ends the
                ' header. It runs after all writes because the deletion shifts every lower row up
                ' by one.
                Dim h As Double = XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title3 + 2, COL_Title1 + 1)).RowHeight

                XlsCreator1.RowDelete(ROW_Title3 + 1, 1)

                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title2 + 2, COL_Title1 + 1)).RowHeight += h

                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ROW_Title2 + 2, COL_Title1 + 1, ROW_Title2 + 2, FpSpreadGak.ActiveSheet.ColumnCount - KIN_COUNT + _FooterHyoteiCount)).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
            End If
        End If

        ' When S01 of the Kenin default is above zero, a blank row of KENIN_MARGIN_EX height is
        ' inserted above everything and pushes the sheet down one row. It is done last for the
        ' same reason as the deletion.
        If CInt(tmpKenin_Save_Default.S01) > 0 Then
            XlsCreator1.RowInsert(0, 1)
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX
        End If


        ' The book is closed with True before its path goes to ProcExcelKenin along with the same
        ' default record, and the completion message appears only after that call returns.
        XlsCreator1.CloseBook(True)

        ProcExcelKenin(SaveFileNm, tmpKenin_Save_Default)

        ShowMessage(Me, メッセージID.エクセル完了)

    End Sub
End Class
