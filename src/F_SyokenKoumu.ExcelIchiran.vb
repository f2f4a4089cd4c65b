' Exports the current class's comment data to an Excel workbook. ProcExcelIchiran gets rows from
' GetPrintData and picks a workbook name and a suggested file name from three things: the run mode
' (_ExecMode), the data type, and whether a single period or all periods are shown (_DISP1). It
' then asks for an output path and fills the workbook through XlsCreator1 with header cells, one
' row per student starting at row 3, borders and an output date. When blnKenin is set and the
' print-default record's S01 is positive, it reopens the saved file through Excel interop to add
' stacked text boxes at the top. It also sets print title rows, releases every COM object and
' passes process lists to clsExcel.EndProcess.
Option Strict On
Option Explicit On
Imports ComShare.GL
Imports ComShare.CS
Imports ComShare.DB
Imports ComShare.MS
Imports ComShare
Imports ComDB
Imports ComTeacher
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core
Imports XlCreator = AdvanceSoftware.ExcelCreator
Imports Marshal = Microsoft.Office.Interop.Excel.Marshal
Imports Microsoft.Office.Interop.Excel
Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

#Region "メソッド"
#Region "Excel一覧表"
    ''' <summary>
    ''' Excel印刷一覧表処理
    ''' </summary>
    Private Sub ProcExcelIchiran(blnKenin As Boolean)
        ' drDefault is looked up only when blnKenin is True, with a different key for the 指導要録
        ' mode, and stays Nothing otherwise. Every later read of S01 to S06 sits inside an If
        ' blnKenin block.
        Dim drDefault As TC_PRINT_DEFAULT = Nothing
        If blnKenin Then
            If Me._ExecMode = 起動モード.指導要録 Then
                drDefault = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
            Else
                drDefault = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            End If
        End If

        ' An empty result returns before the save dialog, so no file is written and no message is
        ' shown. Every later dt.Rows(0) read relies on at least one row being present.
        Using dt As DataTable = GetPrintData(drDefault)
            If (dt.Rows.Count = 0) Then Return

            Dim i As Integer
            Dim strSpace As String
            Dim strDir As String
            Dim strFile As String
            Dim strOutFile As String
            Dim intStartRow As Integer

            strFile = String.Empty
            strOutFile = String.Empty
            strDir = String.Empty

            '----------------------------------------
            ' 一覧表タイトル情報
            '----------------------------------------
            Select Case Me._ExecMode
                ' Sets the base file name from run mode and data type. A combination not listed
                ' here leaves strFile empty, so the suggested name is made only of the prefixes
                ' added below.
                Case 起動モード.通知表
                    Select Case Me.DataType
                        Case データ種別.総合所見
                            strFile = "総合所見.xlsx"
                        Case データ種別.総合的な学習の記録
                            strFile = "総合的な学習の時間の記録.xlsx"
                        Case データ種別.外国語活動
                            strFile = "外国語活動の記録.xlsx"
                        Case データ種別.道徳
                            strFile = "道徳.xlsx"
                    End Select
                Case 起動モード.指導要録
                    Select Case Me.DataType
                        Case データ種別.総合所見
                            strFile = "総合所見【指導要録】.xlsx"
                        Case データ種別.総合的な学習の記録
                            strFile = "総合的な学習の時間の記録【指導要録】.xlsx"
                        Case データ種別.外国語活動
                            strFile = "外国語活動の記録【指導要録】.xlsx"
                        Case データ種別.道徳
                            strFile = "道徳【指導要録】.xlsx"
                    End Select
            End Select
            ' Chooses the workbook name passed to the save dialog as strDir. With _DISP1 set, one
            ' period is exported (or the year when G_Gaki is 9). Otherwise every period is
            ' exported side by side.
            If Me._DISP1 Then
                '----------------------------------------
                ' 単一学期（年間データ）
                '----------------------------------------
                Select Case Me.DataType
                    Case データ種別.総合所見, データ種別.道徳
                        strDir = EXL_TMP_FILE
                    Case データ種別.総合的な学習の記録
                        strDir = "総合的な学習の記録.xlsx"
                    Case データ種別.外国語活動
                        ' For 外国語活動, the 補助簿 workbook is chosen only in 通知表 mode with G_Nen below
                        ' 5. The _G3KANTEN branch and the other branch use differently named
                        ' workbooks, and the other branch's 所見 name ends in .xls.
                        If Me._G3KANTEN Then
                            If Me._ExecMode = 起動モード.通知表 Then
                                If clsGlobal.G_Nen < 5 Then
                                    strDir = "外国語活動の記録_補助簿.xlsx"
                                Else
                                    strDir = "外国語活動の記録.xlsx"
                                End If
                            Else
                                strDir = "外国語活動の記録.xlsx"
                            End If
                        Else
                            If Me._ExecMode = 起動モード.通知表 Then
                                If (clsGlobal.G_Nen < 5) Then
                                    strDir = "外国語活動の記録(補助簿).xlsx"
                                Else
                                    strDir = "外国語活動の記録(所見).xls"
                                End If
                            Else
                                strDir = "外国語活動の記録(所見).xls"
                            End If
                        End If
                End Select

                ' G_Gaki 9 gives the 【年間】 tag. Any other value looks up the period name from
                ' L_SY_GAKI by Gakisei and G_Gaki, and that name is wrapped in 【】.
                If clsGlobal.G_Gaki = 9 Then
                    strFile = "【年間】" + strFile
                Else
                    strFile = "【" + DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki + "】" + strFile
                End If
            Else
                '----------------------------------------
                ' 全学期
                '----------------------------------------
                Select Case Me.DataType
                    Case データ種別.総合所見, データ種別.道徳
                        strDir = EXL_TMP_FILE_ALL
                    Case データ種別.総合的な学習の記録
                        strDir = "総合的な学習の記録_全学期.xlsx"
                    Case データ種別.外国語活動
                        strDir = "外国語活動の記録.xlsx"
                End Select
                strFile = "【全学期】" + strFile
            End If
            ' The class prefix is added last, so it comes first. Example: Nen 3, Kumi 2, G_Gaki 9,
            ' 通知表, 総合所見 gives "3年2組_【年間】総合所見.xlsx".
            strSpace = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組" & "_"
            strFile = strSpace + strFile

            ' ダイアログから出力先取得
            strOutFile = clsUtil.ExcelSaveFileDialog(Me, strDir, strFile)

            ' intStartRow is used below as a column number, not a row. It is the last data column,
            ' which bounds the row borders and places the date. It stays 0 if no header branch
            ' matches.
            intStartRow = 0

            ' An empty path means the dialog returned nothing. In that case nothing is written and
            ' no completion message appears.
            If Not String.IsNullOrEmpty(strOutFile) Then

                ' The sheet is renamed to ClassName. The interop step later finds the sheet by
                ' this same string, so both uses must stay identical.
                XlsCreator1.OpenBook(strOutFile, String.Empty)
                XlsCreator1.SheetName = dt.Rows(0).Item("ClassName").ToString
                XlsCreator1.Cell("A1").Value = dt.Rows(0).Item("Title").ToString

                If Me._DISP1 Then
                    If (clsGlobal.G_Gaki = 9) Then
                        XlsCreator1.Cell("C1").Value = Space(20) & dt.Rows(0).Item("ClassName").ToString & "    年　間"
                    Else
                        XlsCreator1.Cell("C1").Value = Space(20) & dt.Rows(0).Item("ClassName").ToString & "    " & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki
                    End If
                    Select Case Me.DataType
                        Case データ種別.総合所見, データ種別.道徳
                            XlsCreator1.Cell("C2").Value = dt.Rows(0).Item("GakkiName").ToString
                            ' 3 means column C. The data layout for these types is number, name,
                            ' then one HYOKA column.
                            intStartRow = 3
                        Case データ種別.総合的な学習の記録
                            XlsCreator1.Cell("C2").Value = dt.Rows(0).Item("Title1").ToString
                            XlsCreator1.Cell("D2").Value = dt.Rows(0).Item("Title2").ToString
                            XlsCreator1.Cell("E2").Value = dt.Rows(0).Item("GakkiName").ToString
                            intStartRow = 5
                        Case データ種別.外国語活動
                            ' These header columns must match the body columns that
                            ' GetGaikokugoType selects below. The header is keyed on _G3KANTEN,
                            ' G_Nen and _ExecMode, while the body is keyed on the returned type.
                            If Me._G3KANTEN Then
                                '----------------------------------------
                                ' 外国語活動：観点
                                '----------------------------------------
                                If (clsGlobal.G_Nen < 5) AndAlso Me._ExecMode = 起動モード.通知表 Then
                                    XlsCreator1.Cell("C2").Value = dt.Rows(0).Item("Title1").ToString
                                    XlsCreator1.Cell("E2").Value = dt.Rows(0).Item("Title2").ToString
                                    XlsCreator1.Cell("G2").Value = dt.Rows(0).Item("GakkiName").ToString
                                Else
                                    XlsCreator1.Cell("C2").Value = dt.Rows(0).Item("Title1").ToString
                                    XlsCreator1.Cell("D2").Value = dt.Rows(0).Item("Title2").ToString
                                    XlsCreator1.Cell("E2").Value = dt.Rows(0).Item("GakkiName").ToString
                                End If
                                If (clsGlobal.G_Nen < 5) AndAlso Me._ExecMode = 起動モード.通知表 Then
                                    ' 8 means column H. The 観点 補助簿 body fills C through H with
                                    ' alternating Hojo and DATA/HYOKA values.
                                    intStartRow = 8
                                Else
                                    intStartRow = 5
                                End If
                            Else
                                '----------------------------------------
                                ' 外国語活動（従来）
                                '----------------------------------------
                                If clsGlobal.G_Nen < 5 AndAlso Me._ExecMode = 起動モード.通知表 Then
                                    '初期アイテムをコピー
                                    XlsCreator1.ColumnCopy(2)
                                    ' The copied column is inserted so the sheet is wide enough
                                    ' for three Kanten headers. They go in row 2, columns 3 to 5,
                                    ' written by the loop that follows.
                                    XlsCreator1.ColumnInsertCopied(3, 2)
                                    For i = 0 To 2
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(2, i + 3)).Value = dt.Rows(0).Item("Kanten" & i.ToString).ToString
                                    Next
                                    ' Column 6 (F) receives GakkiName in row 2. The 所見補助簿 body
                                    ' writes HYOKA there.
                                    intStartRow = 6
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(2, intStartRow)).Value = dt.Rows(0).Item("GakkiName").ToString
                                Else
                                    XlsCreator1.Cell("C2").Value = dt.Rows(0).Item("GakkiName").ToString
                                    intStartRow = 3
                                End If
                            End If
                    End Select
                Else
                    ' In the all-periods layout, row 2 carries one period name per column,
                    ' starting at C.
                    XlsCreator1.Cell("C1").Value = dt.Rows(0).Item("ClassName").ToString
                    XlsCreator1.Cell("C2").Value = dt.Rows(0).Item("GakkiName1").ToString
                    XlsCreator1.Cell("D2").Value = dt.Rows(0).Item("GakkiName2").ToString
                    ' A third period column is kept only when Gakisei equals the ID of 学期制.ノーマル.
                    ' That gives columns C to E, with 5 marking E as the last one.
                    If (DBGlobal.G_TC.D_TC_INFO.Gakisei = CDbl(CS.InputCharTypeExtend.ToID(CS.clsCst.学期制.ノーマル))) Then
                        XlsCreator1.Cell("E2").Value = dt.Rows(0).Item("GakkiName3").ToString
                        intStartRow = 5
                    Else
                        ' Two-period layout: one column is deleted and C and D are widened to
                        ' 60.88. The last data column becomes D (4).
                        XlsCreator1.ColumnDelete(4, 1)
                        XlsCreator1.Cell("C1").ColWidth = 60.88
                        XlsCreator1.Cell("D1").ColWidth = 60.88
                        intStartRow = 4
                    End If
                End If

                ' Data rows always start at row 3 whatever header branch ran. i is both the sheet
                ' row and, after the loop, one past the last data row.
                i = 3
                For Each dr As DataRow In dt.Rows
                    XlsCreator1.Cell("A" & i.ToString).Value = dr("MeiboNo").ToString
                    XlsCreator1.Cell("B" & i.ToString).Value = dr("JidoNm").ToString
                    If Me._DISP1 Then
                        '----------------------------------------
                        ' 単一学期（年間データ）
                        '----------------------------------------
                        Select Case Me.DataType
                            Case データ種別.総合所見, データ種別.道徳
                                XlsCreator1.Cell("C" & i.ToString).Value = dr("HYOKA").ToString
                            Case データ種別.総合的な学習の記録
                                XlsCreator1.Cell("C" & i.ToString).Value = dr("DATA1").ToString
                                XlsCreator1.Cell("D" & i.ToString).Value = dr("DATA2").ToString
                                XlsCreator1.Cell("E" & i.ToString).Value = dr("HYOKA").ToString
                            Case データ種別.外国語活動
                                ' The body layout comes from GetGaikokugoType rather than the
                                ' flags used for the header. Each case writes only the columns its
                                ' header expects.
                                Select Case Me.GetGaikokugoType()
                                    Case EnumGaikokugoType.観点補助簿
                                        XlsCreator1.Cell("C" & i.ToString).Value = dr("Hojo0").ToString
                                        XlsCreator1.Cell("D" & i.ToString).Value = dr("DATA1").ToString
                                        XlsCreator1.Cell("E" & i.ToString).Value = dr("Hojo1").ToString
                                        XlsCreator1.Cell("F" & i.ToString).Value = dr("DATA2").ToString
                                        XlsCreator1.Cell("G" & i.ToString).Value = dr("Hojo2").ToString
                                        XlsCreator1.Cell("H" & i.ToString).Value = dr("HYOKA").ToString
                                    Case EnumGaikokugoType.観点
                                        XlsCreator1.Cell("C" & i.ToString).Value = dr("DATA1").ToString
                                        XlsCreator1.Cell("D" & i.ToString).Value = dr("DATA2").ToString
                                        XlsCreator1.Cell("E" & i.ToString).Value = dr("HYOKA").ToString
                                    Case EnumGaikokugoType.所見補助簿
                                        For j As Integer = 0 To 2
                                            ' ExlR1C1ToA1 takes row then column. Here Hojo0 to
                                            ' Hojo2 go to columns C to E of the current row.
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i, j + 3)).Value = dr("Hojo" & j.ToString).ToString
                                        Next
                                        ' HYOKA lands in column intStartRow, which is 6 (F) after
                                        ' the 所見補助簿 header branch.
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i, intStartRow)).Value = dr("HYOKA").ToString
                                    Case EnumGaikokugoType.所見学期
                                        XlsCreator1.Cell("C" & i.ToString).Value = dr("HYOKA").ToString
                                    Case EnumGaikokugoType.所見年間
                                        XlsCreator1.Cell("C" & i.ToString).Value = dr("DATA1").ToString
                                        XlsCreator1.Cell("D" & i.ToString).Value = dr("DATA2").ToString
                                        XlsCreator1.Cell("E" & i.ToString).Value = dr("HYOKA").ToString
                                End Select
                        End Select
                    Else
                        ' HYOKA3 is written only in the three-period layout. Otherwise column E
                        ' was deleted from the header.
                        XlsCreator1.Cell("C" & i.ToString).Value = dr("HYOKA1").ToString
                        XlsCreator1.Cell("D" & i.ToString).Value = dr("HYOKA2").ToString
                        If (DBGlobal.G_TC.D_TC_INFO.Gakisei = CDbl(CS.InputCharTypeExtend.ToID(CS.clsCst.学期制.ノーマル))) Then
                            XlsCreator1.Cell("E" & i.ToString).Value = dr("HYOKA3").ToString
                        End If
                    End If

                    '範囲を囲む
                    Dim SELECT_CASE As Integer
                    ' (i - 2) counts students from 1. Every fifth student and the last one get a
                    ' thin bottom border, and all others get a hairline. Example: with 7 rows
                    ' (sheet rows 3 to 9), thin borders fall on rows 7 and 9.
                    If ((i - 2) Mod 5) = 0 Then
                        SELECT_CASE = 1
                    ElseIf ((i - 2) = dt.Rows.Count) Then '最終行の時は
                        SELECT_CASE = 1
                    Else
                        SELECT_CASE = 2
                    End If
                    Select Case SELECT_CASE
                        Case 1
                            ' The border runs from column A to column intStartRow, so a 0 there
                            ' would give an invalid range.
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i, 1, i, intStartRow)).Attr.LineBottom(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                        Case Else
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i, 1, i, intStartRow)).Attr.LineBottom(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                    End Select

                    i += 1
                Next dr

                ' Vertical borders span rows 3 to i - 1. Column A gets a thin left edge and a
                ' hairline right edge, and column B a thin right edge.
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 1, i - 1, 1)).Attr.LineLeft(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 1, i - 1, 1)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 2, i - 1, 2)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                If Me._DISP1 Then
                    Select Case Me.DataType
                        Case データ種別.総合所見, データ種別.道徳
                            ' The right-edge pattern per layout mirrors the data columns. Thin
                            ' lines close a group and hairlines separate columns inside a group.
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3, i - 1, 3)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                        Case データ種別.総合的な学習の記録
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 5, i - 1, 5)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3, i - 1, 3)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 4, i - 1, 4)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                        Case データ種別.外国語活動
                            Select Case Me.GetGaikokugoType()
                                Case EnumGaikokugoType.観点補助簿
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3, i - 1, 3)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 4, i - 1, 4)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 5, i - 1, 5)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 6, i - 1, 6)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 7, i - 1, 7)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 8, i - 1, 8)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                Case EnumGaikokugoType.観点, EnumGaikokugoType.所見年間
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3, i - 1, 3)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 4, i - 1, 4)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 5, i - 1, 5)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                Case EnumGaikokugoType.所見補助簿
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3, i - 1, 3)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 4, i - 1, 4)).Attr.LineRight(XlCreator.BorderStyle.Hair, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 5, i - 1, 5)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 6, i - 1, 6)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                                Case EnumGaikokugoType.所見学期
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3, i - 1, 3)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                            End Select
                    End Select
                Else
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3, i - 1, 3)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 4, i - 1, 4)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                    ' A third period column exists only when intStartRow is 5, so its border is
                    ' drawn only then.
                    If intStartRow = 5 Then
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 5, i - 1, 5)).Attr.LineRight(XlCreator.BorderStyle.Thin, XlCreator.xlColor.Black)
                    End If
                End If

                ' 日付
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i + 1, intStartRow)).Value = dt.Rows(0).Item("OutputDate").ToString
                ' The output date goes one blank row below the last student, in the last data
                ' column. It is bold, 11 point and right-aligned.
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i + 1, intStartRow)).Attr.FontPoint = 11
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i + 1, intStartRow)).Attr.FontStyle = XlCreator.FontStyle.Bold
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i + 1, intStartRow)).Attr.HorizontalAlignment = XlCreator.HorizontalAlignment.Right

                ' Both the gap row and the date row are set to 13.5 points high.
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i, intStartRow)).RowHeight = 13.5
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(i + 1, intStartRow)).RowHeight = 13.5

                If blnKenin Then
                    ' S01 is the number of text boxes added later. The extra top row gives them
                    ' space, and it shifts every existing row down by one.
                    If CInt(drDefault.S01) > 0 Then
                        XlsCreator1.RowInsert(0, 1)
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX
                    End If
                End If

                ' The book must be saved and closed here before Excel interop reopens the same
                ' file below.
                XlsCreator1.CloseBook(True)

                '2012.12.05 釘打ちマージン印字_S
                If blnKenin Then
                    Dim objExcel As Excel.Application = Nothing
                    Dim objWorkbook As Excel.Workbook = Nothing
                    Dim objWorkbooks As Excel.Workbooks = Nothing
                    Dim objSheets As Excel.Sheets = Nothing
                    Dim objSheet As Excel.Worksheet = Nothing
                    Dim objRange As Excel.Range = Nothing

                    Dim lstBefore As ArrayList = Nothing
                    Dim lstAfter As ArrayList = Nothing


                    ' This step runs only when S01 is positive. Every COM object starts as Nothing
                    ' so the Finally block can release whichever ones were created.
                    If CInt(drDefault.S01) > 0 Then
                        Try
                            '既存のプロセス一覧取得
                            lstBefore = clsExcel.GetProcessIdList()

                            'Excel起動
                            objExcel = New Excel.Application
                            ' Process ID lists from before and after starting Excel are kept for
                            ' clsExcel.EndProcess in the Finally block.
                            lstAfter = clsExcel.GetProcessIdList()

                            objWorkbooks = objExcel.Workbooks
                            objWorkbook = objWorkbooks.Open(strOutFile)
                            objSheets = objWorkbook.Worksheets
                            objExcel.ScreenUpdating = False

                            ' The sheet is found by the ClassName string set through XlsCreator1
                            ' earlier. If that name changes, the lookup fails.
                            objSheet = CType(objSheets.Item(dt.Rows(0).Item("ClassName").ToString), Excel.Worksheet)
                            objRange = objSheet.Cells

                            If CInt(drDefault.S01) > 0 Then
                                ' PointSTART is the left edge of the column after the last data
                                ' column, minus 49. So the first 48-wide box ends just left of
                                ' that edge. Example: an edge at 500 puts the first box at 451.
                                Dim PointSTART As Integer = (CInt(CType(objRange.Item(1, intStartRow + 1), Excel.Range).Left.ToString) - 48 - 1)
                                '2敗情報 textbox追加
                                For i = CInt(drDefault.S01) To 1 Step -1
                                    ' Each step adds a 48 by 16 box at the top of the sheet for
                                    ' the text, with a 48 by 48 box under it at top 16. The lower
                                    ' box gets no text here.
                                    Dim objShape As Excel.Shape = objSheet.Shapes.AddTextbox( _
                            Office.MsoTextOrientation.msoTextOrientationHorizontal, _
                            PointSTART, 0, 48, 16)

                                    Dim objShape2 As Excel.Shape = objSheet.Shapes.AddTextbox( _
                            Office.MsoTextOrientation.msoTextOrientationHorizontal, _
                            PointSTART, 16, 48, 48)

                                    Try
                                        Dim strComment As String = String.Empty
                                        ' i maps to S02 to S06. Any i above 5 leaves the text
                                        ' empty.
                                        Select Case i
                                            Case 1
                                                strComment = drDefault.S02
                                            Case 2
                                                strComment = drDefault.S03
                                            Case 3
                                                strComment = drDefault.S04
                                            Case 4
                                                strComment = drDefault.S05
                                            Case 5
                                                strComment = drDefault.S06
                                        End Select
                                        objShape.TextFrame.Characters().Text = strComment
                                        With objShape.TextFrame.Characters().Font
                                            .Name = "ＭＳ ゴシック"
                                            .FontStyle = "標準"
                                            .Size = 7
                                        End With
                                        objShape.TextFrame.MarginLeft = 0
                                        objShape.TextFrame.MarginRight = 0
                                        objShape.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                        objShape.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                                    Finally
                                        ' Each shape is released on every iteration, even if
                                        ' setting its text or font throws.
                                        If Not objShape Is Nothing Then
                                            Marshal.ReleaseComObject(objShape)
                                        End If

                                        If Not objShape2 Is Nothing Then
                                            Marshal.ReleaseComObject(objShape2)
                                        End If
                                    End Try

                                    ' Moves one box width to the left for the next pair. With S01
                                    ' at 3 and a start of 451, the boxes sit at 451, 403 and 355.
                                    PointSTART -= 48

                                Next i

                                ' After the top row insert, the former header rows 1 and 2 are now
                                ' rows 2 and 3, so they are set as repeating print titles.
                                objSheet.PageSetup.PrintTitleRows = "$2:$3"
                            End If

                            ' Changes are saved here, which is why the Finally block closes the
                            ' workbook with False.
                            objWorkbook.Save()
                            objExcel.ScreenUpdating = True
                        Catch ex As Exception
                            Throw ex

                        Finally
                            ' COM objects are released from the innermost out, from range to
                            ' sheet, sheets, workbook, workbooks and then the application. The
                            ' workbook is closed and Excel quit before their references are
                            ' released.
                            If Not objRange Is Nothing Then
                                Marshal.ReleaseComObject(objRange)
                            End If

                            If Not objSheet Is Nothing Then
                                Marshal.ReleaseComObject(objSheet)
                            End If

                            If Not objSheets Is Nothing Then
                                Marshal.ReleaseComObject(objSheets)
                            End If

                            If Not objWorkbook Is Nothing Then
                                objWorkbook.Close(False)
                                Marshal.ReleaseComObject(objWorkbook)
                            End If

                            If Not objWorkbooks Is Nothing Then
                                Marshal.ReleaseComObject(objWorkbooks)
                            End If

                            If Not objExcel Is Nothing Then
                                objExcel.Quit()
                                Marshal.ReleaseComObject(objExcel)
                            End If

                            ' This runs after Quit even when an exception occurred. It receives
                            ' both process lists, and lstAfter may still be Nothing if starting
                            ' Excel failed.
                            clsExcel.EndProcess(lstBefore, lstAfter)
                        End Try
                    End If
                End If
                '2012.12.05 釘打ちマージン印字_E


                clsMsg.ShowMessage(Me, clsMsg.メッセージID.MSG014I)
            End If
        End Using
    End Sub


#End Region

#End Region

End Class
