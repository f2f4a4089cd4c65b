' Drives a grade-entry spreadsheet form (FpSpreadGak) in two launch modes, 通知表 and 指導要録: it opens
' a calculator window bound to the sheet, rebuilds the sheet and header/footer strings for
' printing, and clears every editable evaluation cell. The mode (_ExecMode) decides which C_CL
' lists are read or written, JD_AYUMI_* for 通知表 and JD_SIDO_* for 指導要録. The viewpoint layout
' (_Disp) decides whether students run across columns (左側) or down rows (上側), so loops, inserted
' title cells and spans are mirrored between the two branches. The total-display checkbox chkDisp
' blocks the calculator, and it makes clearing reload the data before and after the edit.
Imports ComClass
Imports ComTeacher
Imports ComShare

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC


    ''' <summary>
    ''' 電卓操作ボタン処理（オーバーライド）
    ''' </summary>
    Protected Overrides Sub OnTenkeyButton()

        ' Only one calculator window exists at a time: while _ComTenkey holds an instance,
        ' pressing the button again does nothing.
        If Not _ComTenkey Is Nothing Then
            Exit Sub
        End If

        ' While the total display is checked, no calculator is opened.
        If chkDisp.Checked Then
            Exit Sub
        End If

        '電卓画面生成
        _ComTenkey = New F_TenkeyKoumuGak
        ' The window is positioned relative to this form before its mode properties are set and
        ' before Show is called.
        _ComTenkey.SetStartPosition(Me)

        With _ComTenkey

            ' Only the two known modes configure the calculator; any other value leaves ExecMode,
            ' DankaiMode, Dankai and RetsuSu at the calculator's own defaults.
            Select Case _ExecMode

                Case 起動モード.通知表
                    .ExecMode = F_TenkeyKoumuGak.起動モード.通知表一覧表
                    ' Either level count reaching 4 selects the four/five-level keypad; for
                    ' example GetGakDankai = 3 and GetHyoteiDankai = 5 gives 四五段階, while 3 and 3
                    ' gives 三段階.
                    If GetGakDankai() >= 4 OrElse GetHyoteiDankai() >= 4 Then
                        .DankaiMode = F_TenkeyKoumuGak.段階モード.四五段階
                    Else
                        .DankaiMode = F_TenkeyKoumuGak.段階モード.三段階
                    End If
                    .Dankai = GetGakDankai()                        '段階数
                    .RetsuSu = GetHyoteiDankai()                    '表示列数

                    .HyoteiVisible = Not chkHyotei.Checked          '評定欄表示(通知表・指導要録同じモード)

                Case 起動モード.指導要録
                    .ExecMode = F_TenkeyKoumuGak.起動モード.指導要録一覧表
                    ' 指導要録 mode ignores the form's level settings and always uses three levels and
                    ' three display columns.
                    .DankaiMode = F_TenkeyKoumuGak.段階モード.三段階
                    .Dankai = 3                         '段階数
                    .RetsuSu = 3                        '表示列数

                    .HyoteiVisible = Not chkHyotei.Checked          '評定欄表示(通知表・指導要録同じモード)

            End Select

            ' Back-references to this form and its spread let the calculator write the keyed
            ' values into FpSpreadGak.
            .OyaFormL = Me
            .OyaFpSpreadGak = FpSpreadGak
            .Show()

        End With

        'フォーカス設定
        If _ActiveControl IsNot Nothing AndAlso TypeOf _ActiveControl Is ComSpread.ComSpread Then
            ' Focus goes back to the previously active spread so keystrokes keep reaching the grid
            ' after the calculator appears; other control types are left unfocused.
            _ActiveControl.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Runs when the print settings dialog asks for header and footer text. It first rewrites the
    ''' visible cells into printable form and reshapes the title area, then builds HeaderString and
    ''' FooterString on the dialog, so the sheet is changed as a side effect.
    ''' </summary>
    Private Sub F_PrintSetteiIchiran_RequestHeaderFooterString(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim F_ICHIRAN As F_PrintSetteiIchiran

        'ヘッダー情報
        Dim sbHeader As System.Text.StringBuilder
        Dim sbFooter As System.Text.StringBuilder
        Dim strPad() As String

        Dim intRow As Integer
        Dim intCol As Integer

        '観点の表示
        Select Case _Disp
            Case 観点の位置.左側
                ' Left layout: each data column is one student, whose Id is read from the
                ' ROW_Title2 header row, and each row is a subject/viewpoint. The last six rows
                ' and columns are outside the loop; with ColumnCount 40 the loop covers
                ' COL_Title3+1 through 34.
                For intCol = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                    Dim Id As String = GetJidoId(ROW_Title2, intCol)
                    Dim prtKamoku As JD_BASE = C_CL.L_JD_BASE.FindData(Id)
                    For intRow = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                        Dim intGaki As Integer = GetGaki(intRow, intCol)
                        Dim intSubject As Integer = GetSubjectCd(intRow, intCol)
                        Dim intKanten As Integer = GetKantenCd(intRow, intCol)


                        ' GetHyokaHyotei classifies the cell as an evaluation (HYOKA_KBN) or a
                        ' rating (HYOTEI_KBN); a cell of any other kind keeps its current value.
                        Dim hoge As Integer = GetHyokaHyotei(intRow, intCol)

                        If hoge = HYOKA_KBN Then
                            If _ExecMode = 起動モード.通知表 Then
                                Dim dataA As JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(Id, intGaki, intSubject, intKanten)
                                ' The stored evaluation is converted with PrintHyoka and written
                                ' over the cell's entry value, so the sheet now shows the printed
                                ' form.
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyoka(dataA.Hyoka)
                            Else
                                ' In 指導要録 mode the viewpoint code is passed through
                                ' clsUtil.GetPKanten before lookup, whereas 通知表 mode uses
                                ' intKanten as read from the cell.
                                Dim dataA As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(Id, intGaki, intSubject, clsUtil.GetPKanten(intKanten))
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyoka(dataA.Hyoka)
                            End If
                        End If
                        If hoge = HYOTEI_KBN Then
                            If _ExecMode = 起動モード.通知表 Then
                                Dim dataB As JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(Id, intGaki, intSubject)
                                ' The numeric rating is turned into a string before PrintHyotei
                                ' formats it.
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyotei(dataB.Hyotei.ToString)
                            Else
                                Dim dataB As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(Id, intGaki, intSubject)
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyotei(dataB.Hyotei.ToString)
                            End If
                        End If
                        ' Background colour is reset on every cell of a student whose TenFlg is
                        ' not 1, so only TenFlg = 1 students keep their cell colouring in print.
                        If prtKamoku.TenFlg <> 1 Then
                            FpSpreadGak.CustomResetBackColor(FpSpreadGak.ActiveSheet.Cells(intRow, intCol))
                        End If
                    Next
                Next

            Case 観点の位置.上側
                ' Top layout mirrors the left one: each data row is a student, whose Id is read
                ' from column COL_Title2, and each column is a subject/viewpoint. The lookups and
                ' conversions are the same.
                For intRow = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                    Dim Id As String = GetJidoId(intRow, COL_Title2)
                    Dim prtKamoku As JD_BASE = C_CL.L_JD_BASE.FindData(Id)
                    For intCol = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6

                        Dim intGaki As Integer = GetGaki(intRow, intCol)
                        Dim intSubject As Integer = GetSubjectCd(intRow, intCol)
                        Dim intKanten As Integer = GetKantenCd(intRow, intCol)

                        '値を設定
                        Dim hoge As Integer = GetHyokaHyotei(intRow, intCol)

                        If hoge = HYOKA_KBN Then
                            If _ExecMode = 起動モード.通知表 Then
                                Dim dataA As JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(Id, intGaki, intSubject, intKanten)
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyoka(dataA.Hyoka)
                            Else
                                Dim dataA As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(Id, intGaki, intSubject, clsUtil.GetPKanten(intKanten))
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyoka(dataA.Hyoka)
                            End If

                        End If
                        If hoge = HYOTEI_KBN Then
                            If _ExecMode = 起動モード.通知表 Then
                                Dim dataB As JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(Id, intGaki, intSubject)
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyotei(dataB.Hyotei.ToString)
                            Else
                                Dim dataB As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(Id, intGaki, intSubject)
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = PrintHyotei(dataB.Hyotei.ToString)
                            End If
                        End If

                        If prtKamoku.TenFlg <> 1 Then
                            FpSpreadGak.CustomResetBackColor(FpSpreadGak.ActiveSheet.Cells(intRow, intCol))
                        End If

                    Next
                Next
        End Select

        ' Footer display is switched on before the title area is reshaped, so the footer rows and
        ' columns located by GetFooterGakRow/GetFooterGakCol below are in place.
        SetFooterGakDisp(True)
        '****************************************************
        'モード別
        '****************************************************
        If _ExecMode = 起動モード.通知表 Then
            '観点の表示
            Select Case _Disp
                Case 観点の位置.左側

                    '観点の列を非表示
                    FpSpreadGak.ActiveSheet.Columns(COL_Title1).Visible = False
                    FpSpreadGak.ActiveSheet.Columns(COL_Title2).Visible = False

                    ' After the two viewpoint columns are hidden, one new column is inserted at
                    ' COL_Title1. The original first title column is now at COL_Title1 + 1, which
                    ' is why the loops below copy from that index.
                    FpSpreadGak.ActiveSheet.Columns.Add(COL_Title1, 1)
                    '1-4列目は常に表示
                    FpSpreadGak.ActiveSheet.FrozenColumnCount = 4

                    ' New column cells in the body rows and in footer rows ROW_D_1 through ROW_D_5
                    ' get centered 9-point text formatting.
                    For intRow = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                        FpSpreadGak.CustomCellSetText(intRow, COL_Title1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                    Next

                    For intRow = GetFooterGakRow(ROW_D_1) To GetFooterGakRow(ROW_D_5)
                        FpSpreadGak.CustomCellSetText(intRow, COL_Title1, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                    Next

                    ' The whole new column from the first data row to the last sheet row is
                    ' coloured CLR_Cha and given a black one-pixel border.
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title3 + 1, COL_Title1, FpSpreadGak.ActiveSheet.RowCount - 1, COL_Title1).BackColor = CLR_Cha
                    FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Title1, FpSpreadGak.ActiveSheet.RowCount - 1, COL_Title1, Color.Black, 1, True, True, True, True)
                    For intRow = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                        ' Tag, printable subject name and row span are copied from the shifted
                        ' original column, so the merged cells of the new column line up with each
                        ' subject's group of rows.
                        FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).Tag = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1 + 1).Tag
                        FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).Value = GetPrintSubjectNm(intRow, COL_Title1 + 1)
                        FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).RowSpan = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1 + 1).RowSpan
                    Next

                    For intRow = GetFooterGakRow(ROW_D_1) To GetFooterGakRow(ROW_D_5)
                        FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).Text = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1 + 1).Text
                        ' Footer labels are copied into the new column and spread over four
                        ' columns so they cover the hidden title columns.
                        FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).ColumnSpan = 4
                    Next

                    ' The top-left title cell is merged three rows by four columns and bordered
                    ' through COL_Title3 + 1 to cover the inserted column.
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).RowSpan = 3
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).ColumnSpan = 4
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).BackColor = CLR_Cha
                    FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, COL_Title1, ROW_Title3, COL_Title3 + 1, Color.Black, 1, True, True, True, True)

                Case 観点の位置.上側

                    '観点の行を非表示
                    FpSpreadGak.ActiveSheet.Rows(ROW_Title1).Visible = False
                    FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Visible = False
                    ' Same reshaping with rows: after the viewpoint rows are hidden, a row is
                    ' inserted at ROW_Title1, and the original first title row moves to ROW_Title1
                    ' + 1.
                    FpSpreadGak.ActiveSheet.Rows.Add(ROW_Title1, 1)
                    FpSpreadGak.ActiveSheet.FrozenRowCount = 4
                    ' Formatting starts at COL_Title1 + 1, so the title columns besides the corner
                    ' also get centered text; footer columns COL_R_1 to COL_R_5 are formatted
                    ' separately.
                    For intCol = COL_Title1 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                        FpSpreadGak.CustomCellSetText(ROW_Title1, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                    Next
                    For intCol = GetFooterGakCol(COL_R_1) To GetFooterGakCol(COL_R_5)
                        FpSpreadGak.CustomCellSetText(ROW_Title1, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                    Next
                    ' The inserted row from the first data column to the last sheet column is
                    ' coloured CLR_Cha and bordered.
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title3 + 1, ROW_Title1, FpSpreadGak.ActiveSheet.ColumnCount - 1).BackColor = CLR_Cha
                    FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, COL_Title3 + 1, ROW_Title1, FpSpreadGak.ActiveSheet.ColumnCount - 1, Color.Black, 1, True, True, True, True)
                    For intCol = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                        ' Tag, printable subject name and column span are copied from the shifted
                        ' original row so merged headers match the subject groups.
                        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).Tag = FpSpreadGak.ActiveSheet.Cells(ROW_Title1 + 1, intCol).Tag
                        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).Value = GetPrintSubjectNm(ROW_Title1 + 1, intCol)
                        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).ColumnSpan = FpSpreadGak.ActiveSheet.Cells(ROW_Title1 + 1, intCol).ColumnSpan
                    Next

                    For intCol = GetFooterGakCol(COL_R_1) To GetFooterGakCol(COL_R_5)
                        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).Text = FpSpreadGak.ActiveSheet.Cells(ROW_Title1 + 1, intCol).Text
                        ' Footer headings in the inserted row span four rows downward to cover the
                        ' hidden title rows.
                        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).RowSpan = 4
                    Next

                    ' The corner cell becomes four rows by three columns, the transpose of the
                    ' left layout's three by four.
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).RowSpan = 4
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).ColumnSpan = 3
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).BackColor = CLR_Cha
                    FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, COL_Title1, ROW_Title3 + 1, COL_Title3, Color.Black, 1, True, True, True, True)
            End Select
        End If

        '帳票設定の取得
        Dim D_TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = Nothing
        ' Print defaults are looked up by a mode-specific key; an unknown mode leaves
        ' D_TC_PRINT_DEFAULT as Nothing, and its S01 is read further down.
        Select Case _ExecMode
            Case 起動モード.通知表
                D_TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")

            Case 起動モード.指導要録
                D_TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        ' DirectCast throws InvalidCastException if the event is raised by anything other than
        ' F_PrintSetteiIchiran.
        F_ICHIRAN = DirectCast(sender, F_PrintSetteiIchiran)

        'ヘッダー情報
        sbHeader = New System.Text.StringBuilder
        '印刷するセル設定
        strPad = New String(3) {"", "", "", ""}
        ' Paper kind and layout set _KeninX and the lengths of the vbNullChar pad strings.
        ' strPad(0) goes before the page number, strPad(1) before the class/term text and
        ' strPad(3) before the output date; for A4 in the left layout these are 8, 8 and 40
        ' characters.
        Select Case _Disp
            Case 観点の位置.左側
                Select Case F_ICHIRAN.PaperKind
                    '「A3」
                    Case System.Drawing.Printing.PaperKind.A3
                        _KeninX = KENIN_X_A3_L
                        strPad(0) = "".PadLeft(8, vbNullChar)
                        strPad(1) = "".PadLeft(8, vbNullChar)
                        strPad(2) = "".PadLeft(30, vbNullChar)
                        strPad(3) = "".PadLeft(89, vbNullChar)

                    '「A4」
                    Case System.Drawing.Printing.PaperKind.A4
                        _KeninX = KENIN_X_A4_L
                        strPad(0) = "".PadLeft(8, vbNullChar)
                        strPad(1) = "".PadLeft(8, vbNullChar)
                        strPad(2) = "".PadLeft(10, vbNullChar)
                        strPad(3) = "".PadLeft(40, vbNullChar)

                    '「B4」
                    Case System.Drawing.Printing.PaperKind.B4
                        _KeninX = KENIN_X_B4_L
                        strPad(0) = "".PadLeft(14, vbNullChar)
                        strPad(1) = "".PadLeft(14, vbNullChar)
                        strPad(2) = "".PadLeft(25, vbNullChar)
                        strPad(3) = "".PadLeft(66, vbNullChar)

                    '「B5」
                    Case System.Drawing.Printing.PaperKind.B5
                        _KeninX = KENIN_X_B5_L
                        strPad(0) = "".PadLeft(6, vbNullChar)
                        strPad(1) = "".PadLeft(6, vbNullChar)
                        strPad(2) = "".PadLeft(10, vbNullChar)
                        strPad(3) = "".PadLeft(24, vbNullChar)

                    ' A4Small and A5 match no settings here, so _KeninX keeps its previous value
                    ' and every pad stays an empty string.
                    Case System.Drawing.Printing.PaperKind.A4Small,
                         System.Drawing.Printing.PaperKind.A5

                End Select

            Case 観点の位置.上側
                Select Case F_ICHIRAN.PaperKind
                    '「A3」
                    Case System.Drawing.Printing.PaperKind.A3
                        _KeninX = KENIN_X_A3_U
                        strPad(0) = "".PadLeft(14, vbNullChar)
                        strPad(1) = "".PadLeft(14, vbNullChar)
                        strPad(2) = "".PadLeft(70, vbNullChar)
                        strPad(3) = "".PadLeft(153, vbNullChar)

                    '「A4」
                    Case System.Drawing.Printing.PaperKind.A4
                        _KeninX = KENIN_X_A4_U
                        strPad(0) = "".PadLeft(8, vbNullChar)
                        strPad(1) = "".PadLeft(8, vbNullChar)
                        strPad(2) = "".PadLeft(30, vbNullChar)
                        strPad(3) = "".PadLeft(86, vbNullChar)

                    '「B4」
                    Case System.Drawing.Printing.PaperKind.B4
                        _KeninX = KENIN_X_B4_U
                        strPad(0) = "".PadLeft(14, vbNullChar)
                        strPad(1) = "".PadLeft(14, vbNullChar)
                        strPad(2) = "".PadLeft(45, vbNullChar)
                        strPad(3) = "".PadLeft(122, vbNullChar)

                    '「B5」
                    Case System.Drawing.Printing.PaperKind.B5
                        _KeninX = KENIN_X_B5_U
                        strPad(0) = "".PadLeft(6, vbNullChar)
                        strPad(1) = "".PadLeft(6, vbNullChar)
                        strPad(2) = "".PadLeft(10, vbNullChar)
                        strPad(3) = "".PadLeft(62, vbNullChar)

                End Select

        End Select

        'ヘッダー情報
        sbHeader.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
        ' The bold 12-point title differs by mode; an unknown mode adds only the font codes with
        ' no title.
        Select Case _ExecMode
            Case 起動モード.通知表
                sbHeader.Append(" 学習のようす")
            Case 起動モード.指導要録
                sbHeader.Append(" 評価・評定一覧表")
        End Select

        'ページ数定義体追加
        sbHeader.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
        ' The page number/page count codes are placed after the first pad.
        sbHeader.Append(strPad(0) & "(/p///pc)")

        sbHeader.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
        ' Placeholders {0} and {1} receive the class and the term text from String.Format below.
        sbHeader.Append("　　　　　" & strPad(1) & "{0}  {1}")

        If ComShare.GL.clsGlobal.G_Gaki = 9 Then
            F_ICHIRAN.HeaderString = String.Format(sbHeader.ToString, C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組", "年　間")
        Else
            F_ICHIRAN.HeaderString = String.Format(sbHeader.ToString, C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組", ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki)
        End If

        'フッター情報
        sbFooter = New System.Text.StringBuilder

        sbFooter.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb0/fu0/fi0")
        ' The footer begins with the text from GetKigoInfoP, followed by the padded output-date
        ' code.
        sbFooter.Append(GetKigoInfoP())

        sbFooter.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb0/fu0/fi0")
        sbFooter.Append(" " & strPad(3) & "出力日：/ds")

        F_ICHIRAN.FooterString = sbFooter.ToString


        ' S01 is converted with CInt, so it must hold a numeric string. A positive value sets the
        ' top margin to KENIN_MARGIN in both layouts, and zero or less leaves the dialog's margin
        ' unchanged.
        If CInt(D_TC_PRINT_DEFAULT.S01) > 0 Then
            Select Case _Disp
                Case 観点の位置.左側
                    F_ICHIRAN.PrintTopMargin = KENIN_MARGIN
                Case 観点の位置.上側
                    F_ICHIRAN.PrintTopMargin = KENIN_MARGIN
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Clears every unlocked evaluation and rating cell for all students after confirmation, and
    ''' then writes the result back to the data.
    ''' </summary>
    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click

        '全児童の評価・評定をクリアしてよいですか ?
        If MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.Msg020, "全児童の評価・評定") = System.Windows.Forms.DialogResult.No Then
            ' Answering No leaves the sheet, the data and the undo history untouched.
            Exit Sub
        End If

        'クリア前の表示モードを取得
        Dim flgDisp As Boolean = chkDisp.Checked
        '----------------------
        'UndoRedoのクリア
        '----------------------
        ClearUndoRedo()

        ' With the total display on, the grid shows totals, so the entry view is first reloaded,
        ' cleared, saved and reloaded again; the else branch clears the grid in place.
        If chkDisp.Checked Then
            '合計表示時（クリア後の全件検索、表示）
            Try
                ' _LoadFlag is raised for the whole reload-and-clear and lowered in Finally, so it
                ' is reset even if ProcSearch or a setter throws.
                _LoadFlag = True
                '合計表示のチェクボックスをクリア
                chkDisp.Checked = False
                'データソースの再読込（画面に反映）
                ProcSearch(画面表示理由.初期表示, Nothing)

                'クリアする範囲をループで指定
                For intRow As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                    ' Same bounds as the print loops, and only unlocked cells are blanked, so
                    ' locked cells keep their values.
                    For intCol As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                        If FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Locked = False Then

                            Dim intHyokaHyotei As Integer = GetHyokaHyotei(intRow, intCol)
                            If intHyokaHyotei = HYOKA_KBN Then
                                '値をクリア
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                                ' SetHyoka is called after the value is emptied, so it sees the
                                ' blank cell; the rating branch does the same through SetHyotei.
                                Call SetHyoka(intRow, intCol, False)
                            ElseIf intHyokaHyotei = HYOTEI_KBN Then
                                '値をクリア
                                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                                Call SetHyotei(intRow, intCol, False)
                            End If

                            If GetHyokaHyotei(intRow, intCol) = HYOKA_KBN Then
                            End If
                        End If
                    Next
                Next

                '合計表示のチェクボックスをチェック
                chkDisp.Checked = True
            Finally
                _LoadFlag = False
            End Try

            '評価・評定の登録
            Select Case _ExecMode
                Case 起動モード.通知表
                    '表計算の評価をデータへ格納
                    Call SetJD_AYUMI_HYOKA_HYOTEI(True)

                    '評定の自動決定
                    For Each jido As JD_BASE In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
                        ' Every student of the class is crossed with each test subject of the
                        ' grade, so ratings are recomputed subject by subject.
                        For Each subject As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(False, ComShare.GL.clsGlobal.G_Nen)
                            ' A specialist teacher skips a subject when L_TC_SENKA has no
                            ' TeacherId for it; otherwise, if _HyoteiAutoFlg is set, the rating is
                            ' recalculated from evaluations using the rating level count.
                            If ComShare.GL.clsGlobal.G_TeacherKbn = ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.専科) AndAlso String.IsNullOrEmpty(ComDB.DBGlobal.G_TC.L_TC_SENKA.FindData(ComShare.GL.clsGlobal.G_Nen, subject.SubjectCd).TeacherId) Then
                            ElseIf _HyoteiAutoFlg Then
                                C_CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(C_TCN, C_CL, jido.JidoId, ComShare.GL.clsGlobal.G_Gaki, subject.SubjectCd, GetHyoteiDankai())
                            End If
                        Next
                    Next

                Case 起動モード.指導要録
                    '表計算の評価をデータへ格納
                    Call SetJD_SIDO_HYOKA_HYOTEI(True)

            End Select

            '全件検索、表示
            ProcSearch(画面表示理由.初期表示, Nothing)
        Else
            '通常

            'クリアする範囲をループで指定
            For intRow As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                ' Normal path: cells are cleared directly in the visible grid with the same
                ' unlocked-cell rule and setters as the total-display path.
                For intCol As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                    If FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Locked = False Then

                        Dim intHyokaHyotei As Integer = GetHyokaHyotei(intRow, intCol)
                        If intHyokaHyotei = HYOKA_KBN Then
                            '値をクリア
                            FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                            Call SetHyoka(intRow, intCol, False)
                        ElseIf intHyokaHyotei = HYOTEI_KBN Then
                            '値をクリア
                            FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                            Call SetHyotei(intRow, intCol, False)
                        End If

                        If GetHyokaHyotei(intRow, intCol) = HYOKA_KBN Then
                        End If
                    End If
                Next
            Next

            '評価区分ｎを評定へ反映
            If chkHyotei.Checked Then
                ' Data is written back here only when chkHyotei is checked, using the store
                ' routine that matches the mode.
                If _ExecMode = 起動モード.通知表 Then
                    Call SetJD_AYUMI_HYOKA_HYOTEI(True)
                Else
                    Call SetJD_SIDO_HYOKA_HYOTEI(True)
                End If
            End If

            Select Case _Disp
                Case 観点の位置.左側
                    ' Footer figures are recalculated for the whole sheet, and the layout decides
                    ' which footer routine runs.
                    SetFooterInfoL(-1, -1)
                Case 観点の位置.上側
                    SetFooterInfoU(-1, -1)
            End Select

            ' The selection moves back to the top-left cell and the spread takes focus, ready for
            ' new entry.
            Call FpSpreadGak.CustomSetLeftTopCell(True)
            FpSpreadGak.Focus()
        End If
    End Sub

End Class
