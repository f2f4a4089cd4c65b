' Writes the class's special-activity records from a DataTable into an Excel workbook, in a layout
' chosen by _ExecMode and by the S01 value of the F_KoumuSettei print default. It picks a template
' and file name, asks for a save path, then fills and formats the sheet with XlsCreator1 and saves
' and closes it. When blnKenin is set and the kenin count is positive, it reopens the saved file
' through Excel COM interop to draw labelled text boxes in a new top row and to set print titles.
' The two stages share the file path, the sheet name and the _OutPutDateCol field. The interop
' stage depends on XlsCreator1 having saved and closed the book first.
Imports System.IO
Imports Marshal = Microsoft.Office.Interop.Excel.Marshal
Imports ComShare
Imports ComShare.clsReiwa
Imports ComShare.GL
Imports ComShare.MS
Imports ComDB
Imports ComDB.clsDBAYUMI
Imports ComDB.clsDBCOMMON
Imports ComDB.clsDBSCHOOL
Imports ComDB.clsDBTEACHER
Imports ComTeacher

Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

#Region "プロシージャ"
    ''' <summary>
    ''' 児童通知表用Excelへ出力(通知表)
    ''' </summary>
    ''' <param name="dt">対象URテーブル情報</param>
    ''' <param name="blnKenin">見人欄を設ける場合、True</param>
    ''' <remarks></remarks>
    Private Sub ProcExcelGaki(ByVal dt As DataTable, ByVal blnKenin As Boolean)

        ' wRow is the next sheet row to write. After the data loop it is one past the last pupil
        ' row, and the border, row-deletion and output-date steps all derive their rows from it.
        Dim wRow As Integer             '行カウンタ
        Dim aStr1 As String             'テンプレートファイル
        Dim drView As DataRow           '表示行
        Dim hdrStr As String            'ヘッダー出力文字列
        Dim saveBookNmStr As String     '保存ファイル名
        Dim saveFullNmStr As String     '保存フルパス
        Dim Gaki As String              '学期
        ' Shido.S01 selects the layout throughout: "11" and "4" each get their own headings, start
        ' row and columns, and any other value falls to the default layout.
        Dim Shido As TC_PRINT_DEFAULT   '指導要録所見デフォルト

        ' kenin is assigned only in 通知表 and 指導要録 modes. Its S01 is read as the number of boxes to
        ' draw, and S02 to S06 give the labels for boxes 1 to 5.
        Dim kenin As TC_PRINT_DEFAULT

        'デフォルト情報の取得
        Shido = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        '見人設定
        Select Case _ExecMode
            Case 起動モード.通知表
                '通知表用見人設定の取得
                kenin = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                '指導要録用見人設定の取得
                kenin = G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        'ファイル省略時の値を設定
        aStr1 = String.Empty
        saveBookNmStr = String.Empty
        Gaki = String.Empty

        ' Gaki holds the current term's name. The other file name and the header cells look the
        ' name up again unchanged, so only the "11" layout's file name and cell use the normalized
        ' form.
        Gaki = G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki

        ' Full-width spaces are removed and full-width digits 1 to 3 become ASCII, so a name
        ' containing "２" and a full-width space yields "2" with no space; other full-width digits
        ' are left as they are.
        Gaki = Gaki.Replace("　", "")
        Gaki = Gaki.Replace("１", "1").Replace("２", "2").Replace("３", "3")

        ' Example: G_Nen 3 and Kumi 2 give the prefix "3年2組_".
        hdrStr = G_Nen & "年" & D_CL_INFO.Kumi & "組_"

        '処理によって振る舞いを変える
        Select Case _ExecMode
            Case 起動モード.児童情報, 起動モード.指導要録
                '通知表のみを印刷する
                aStr1 = EXL_TMP_FILE_GAKI
                ' The saved name keeps the template's base name but always ends in .xlsx, e.g. a
                ' template "abc.xls" with prefix "3年2組_" becomes "3年2組_abc.xlsx".
                saveBookNmStr = Path.GetFileNameWithoutExtension(aStr1) + ".xlsx"
                saveBookNmStr = hdrStr & saveBookNmStr

            Case 起動モード.通知表
                '通知表の場合、ファイル名等を設定
                If Shido.S01 = "11" Then
                    '埼玉

                    aStr1 = EXL_TMP_FILE_T
                    ' This name uses D_CL_INFO.Nen rather than G_Nen and has no hdrStr prefix,
                    ' unlike the other branches.
                    saveBookNmStr = "所見入力_" & Gaki & "_" & D_CL_INFO.Nen & "年" & D_CL_INFO.Kumi & "組"
                    saveBookNmStr = saveBookNmStr & "_特別活動の記録.xlsx"
                Else
                    'す～べりモード対応
                    If Shido.S01 = "4" Then
                        aStr1 = "所見(通知表).xlsx"
                    Else
                        aStr1 = EXL_TMP_FILE_AYUMI
                    End If

                    ' This name uses the raw term name, so the full-width characters removed from
                    ' Gaki stay in it.
                    saveBookNmStr = "【" & G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki & "】特別活動の記録.xlsx"
                    saveBookNmStr = hdrStr & saveBookNmStr
                End If
        End Select

        'テンプレートファイル指定
        saveFullNmStr = ComShare.clsUtil.ExcelSaveFileDialog(Me, aStr1, saveBookNmStr)

        ' An empty or Nothing path ends the procedure before any workbook is opened, so no sheet
        ' is written and the completion message is not shown.
        If String.IsNullOrEmpty(saveFullNmStr) Then
            Exit Sub
        End If

        ' maxretu is the last column letter of the layout. It bounds every horizontal border and
        ' holds the output date, and it matches the column number later stored in _OutPutDateCol
        ' (J = 10, K = 11, C = 3).
        Dim maxretu As String = "J"
        Select Case _ExecMode
            Case 起動モード.児童情報, 起動モード.指導要録
                maxretu = "J"

            Case 起動モード.通知表
                '通知表の場合、ファイル名等を設定

                If Shido.S01 = "4" Then '宮城
                    maxretu = "C"

                Else
                    maxretu = "K"
                End If
        End Select

        'Excel起動   OpenBook 
        XlsCreator1.OpenBook(saveFullNmStr)

        ' This S01 check is not limited to 通知表 mode, so for that value the year, term, grade and
        ' class go into column B, rows 7 to 10, in every mode.
        If Shido.S01 = "11" Then '埼玉
            XlsCreator1.SheetName = "Sheet1"
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(7, 2)).Value = G_Nendo & "年度"
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(8, 2)).Value = Gaki
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(9, 2)).Value = C_CL.D_CL_INFO.Nen & "年"
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(10, 2)).Value = C_CL.D_CL_INFO.Kumi & "組"

        Else

            ' The sheet name set here must match the name the interop stage looks up when it
            ' reopens the file.
            XlsCreator1.SheetName = D_CL_INFO.Nen.ToString & " 年 " & D_CL_INFO.Kumi & " 組"


            If _ExecMode = 起動モード.通知表 AndAlso Shido.S01 = "4" Then '通知表(宮城)の場合
                'シート名設定
                XlsCreator1.Cell("C1").Value = D_CL_INFO.Nen & "年" & D_CL_INFO.Kumi & "組    " & G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki
            Else

                'シート名設定
                XlsCreator1.Cell("E1").Value = D_CL_INFO.Nen & "年" & D_CL_INFO.Kumi & "組"
                XlsCreator1.Cell("G1").Value = G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki

            End If

        End If


        ' Mode-specific headings; 指導要録 mode adds none here and relies on the template.
        Select Case _ExecMode
            Case 起動モード.児童情報
                '出力日設定
                XlsCreator1.Cell("J1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")

            Case 起動モード.通知表
                If Shido.S01 = "11" Then '埼玉

                    ' Rows 13 and 14 form a two-level heading in columns D to I: a merged "要録"
                    ' band over six item names, which is why pupil rows in this layout begin at
                    ' row 15.
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(11, 2)).Value = "特別活動の記録"
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(12, 2)).Value = ""
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Value = "要録"

                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.xlCenter '中央揃え
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.xlGray25
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.xlDataBox, AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)

                    XlsCreator1.Cell("D13:I13").Attr.MergeCells = True
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 4)).Value = "学級活動"
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 5)).Value = "児童会活動"
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 6)).Value = "クラブ活動"
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 7)).Value = "学校行事"
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 8)).Value = "特別活動の内容５"
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 9)).Value = "特別活動の内容６"

                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 4)).ColWidth = 36.25 '幅
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 5)).ColWidth = 36.25 '幅
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 6)).ColWidth = 36.25 '幅
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 7)).ColWidth = 36.25 '幅
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 8)).ColWidth = 36.25 '幅
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(14, 9)).ColWidth = 36.25 '幅

                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.xlCenter '中央揃え
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.xlGray25
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.xlDataBox, AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)

                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 5)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.xlCenter '中央揃え
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 5)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.xlGray25
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 5)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.xlDataBox, AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)

                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 6)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.xlCenter '中央揃え
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 6)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.xlGray25
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 6)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.xlDataBox, AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)

                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 7)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.xlCenter '中央揃え
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 7)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.xlGray25
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(13, 7)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.xlDataBox, AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
                Else
                    If Shido.S01 = "4" Then '宮城
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(2, 3)).Value = "活動のようす" ' beside 番号 and 氏名 in the heading row 2; the data start in row 3

                    Else

                        ' The default layout puts the title in A1 and headings in row 3. Each of
                        ' the first four headings sits over a pair of columns: the grade in that
                        ' column and the text in the next, as the data loop writes them.
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 1)).Value = "特別活動の記録"
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3)).Value = "学級活動"
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 5)).Value = "児童会活動"
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 7)).Value = "クラブ活動"
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 9)).Value = "学校行事"
                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 11)).Value = "活動のようす"

                    End If
                End If


        End Select


        '開始行初期化
        wRow = 4
        ' Start rows follow the heading layouts: row 4 below the row-3 headings by default, row 15
        ' below the two-row heading of "11", and row 3 below the row-2 heading of "4".
        If Shido.S01 = "11" Then '埼玉
            wRow = 15
        ElseIf Shido.S01 = "4" Then
            wRow = 3
        End If

        '印字
        For Each drView In dt.Rows

            '通番を出力
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 1)).Value = Convert.ToInt32(drView("MeiboNo").ToString())

            '児童名
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 2)).Value = CStr(drView("JidoNm").ToString())

            '宮城の通知表以外
            If Not (_ExecMode = 起動モード.通知表 AndAlso Shido.S01 = "4") Then
                '学級活動
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 3)).Value = CStr(drView("Gkatsu").ToString())
                '学級活動(文)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 4)).Value = CStr(drView("GkatsuM").ToString())
                '児童会活動
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 5)).Value = CStr(drView("Jkatsu").ToString())
                '児童会活動(文)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 6)).Value = CStr(drView("JkatsuM").ToString())
                'クラブ活動
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 7)).Value = CStr(drView("Ckatsu").ToString())
                'クラブ活動(文)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 8)).Value = CStr(drView("CkatsuM").ToString())
                '学校行事
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 9)).Value = CStr(drView("Gyoji").ToString())
                '学校行事(文)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 10)).Value = CStr(drView("GyojiM").ToString())
            End If

            ' TSyoken is written only in 通知表 mode. It goes into column C for the "4" layout, which
            ' has no activity columns, and otherwise into column K after the pairs.
            If _ExecMode = 起動モード.通知表 Then
                If Shido.S01 = "4" Then
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 3)).Value = CStr(drView("TSyoken").ToString())
                Else
                    '児童所見
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(wRow, 11)).Value = CStr(drView("TSyoken").ToString())
                End If
            End If


            '次の行へ
            wRow += 1

        Next

        ' Draws the line under the heading row: row 3 for every layout except the 通知表 "4" one,
        ' whose heading is in row 2.
        If Not (_ExecMode = 起動モード.通知表 AndAlso Shido.S01 = "4") Then
            '枠
            XlsCreator1.Cell("A3:" & maxretu & "3").Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
        Else
            '枠
            XlsCreator1.Cell("A2:" & maxretu & "2").Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
        End If

        ' Adds a line under every fifth pupil and under the last one. lenCnt counts pupils in the
        ' current group and resets after each line, so seven rows starting at row 4 get lines
        ' under rows 8 and 10. An empty table draws nothing.
        Dim lenCnt As Integer = 1
        For rowcnt As Integer = 0 To dt.Rows.Count - 1
            If lenCnt = 5 OrElse rowcnt.Equals(dt.Rows.Count - 1) Then
                If Not (_ExecMode = 起動モード.通知表 AndAlso Shido.S01 = "4") Then
                    '枠
                    Dim selRange As String = "A" & (rowcnt + 4).ToString & ":" & maxretu & (rowcnt + 4).ToString
                    XlsCreator1.Cell(selRange).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
                Else
                    '枠
                    Dim selRange As String = "A" & (rowcnt + 3).ToString & ":" & maxretu & (rowcnt + 3).ToString
                    XlsCreator1.Cell(selRange).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
                End If
                lenCnt = 0
            End If
            lenCnt += 1
        Next

        ' When wRow is at most 49, RowDelete gets start wRow - 1 and count 49 - (wRow - 1), and a
        ' line goes under the last pupil. E.g. 30 pupils from row 4 leave wRow at 34, so 16 rows
        ' go from index 33 and the line falls under row 33. A larger wRow skips both steps.
        If Not (_ExecMode = 起動モード.通知表 AndAlso Shido.S01 = "4") Then
            '枠
            If wRow <= 49 Then
                XlsCreator1.RowDelete(wRow - 1, 49 - (wRow - 1))
                XlsCreator1.Cell("A" & wRow - 1 & ":" & maxretu & wRow - 1).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
            End If
        Else
            '枠
            XlsCreator1.Cell("B3:B" & wRow - 1).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
            XlsCreator1.Cell("C3:" & maxretu & wRow - 1).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.xlThin, AdvanceSoftware.ExcelCreator.xlColor.xlBlack)
        End If

        '出力日設定(起動モードに応じて設定) 通知表の見人欄も設定
        If _ExecMode = 起動モード.通知表 OrElse _ExecMode = 起動モード.指導要録 Then
            ' The date goes into the last column one row below wRow, leaving row wRow blank. Month
            ' and day are zero-padded, so the text always has the form yyyy/MM/dd.
            XlsCreator1.Cell(maxretu & (wRow + 1).ToString).Value = "出力日:" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"), Now.Day.ToString.PadLeft(2, "0"))
            XlsCreator1.Cell(maxretu & (wRow + 1).ToString).Attr.FontPoint = 11
            XlsCreator1.Cell(maxretu & (wRow + 1).ToString).Attr.FontStyle = AdvanceSoftware.ExcelCreator.FontStyle.xlItalic
            XlsCreator1.Cell(maxretu & (wRow + 1).ToString).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.xlRight
            ' Both the blank row and the date row are set to a height of 13.5.
            XlsCreator1.Cell(maxretu & wRow.ToString).RowHeight = 13.5
            XlsCreator1.Cell(maxretu & (wRow + 1).ToString).RowHeight = 13.5
            '▼▼▼↓Mod 2022.01.26 K含め追加

            Select Case _ExecMode
                Case 起動モード.通知表
                    If Shido.S01 = "4" Then
                        _OutPutDateCol = 3

                    Else
                        _OutPutDateCol = 11

                    End If
                Case 起動モード.指導要録
                    _OutPutDateCol = 10
            End Select
            '▲▲▲↑

            If blnKenin Then
                ' CInt throws if kenin.S01 is not numeric. A value of zero or less means no extra
                ' row and no boxes.
                If CInt(kenin.S01) > 0 Then
                    '行追加1行固定(項目行)
                    XlsCreator1.RowInsert(0, 1)
                    '1行目のみ行の高さを変更
                    XlsCreator1.Cell("B1").RowHeight = 65
                End If
            End If

        End If


        '保存して閉じる
        XlsCreator1.CloseBook(True)

        '▼▼▼↓Add 2022.01.26 K含め追加
        '見人欄追加
        If blnKenin Then
            ' This is the same condition as above, so boxes are drawn only when the top row was
            ' inserted.
            If CInt(kenin.S01) > 0 Then


                'EXCEL関連オブジェクト定義
                Dim xlsApp As Excel.Application = Nothing   'EXCELアプリケーション
                Dim xlsBooks As Excel.Workbooks = Nothing   'BOOKS
                Dim xlsBook As Excel.Workbook = Nothing     'BOOK
                Dim xlsSheets As Excel.Sheets = Nothing     'SHEETS
                Dim xlsSheet As Excel.Worksheet = Nothing   'SHEET
                Dim xlsRange As Excel.Range = Nothing       'RANGE
                ' The process ID snapshots taken before and after Excel is created are both handed
                ' to clsExcel.EndProcess in the Finally block.
                Dim xlsPsn As ArrayList = Nothing           'EXCELプロセスリスト前(起動前)
                Dim xlsPsa As ArrayList = Nothing           'EXCELプロセスリスト後(起動後)

                ' Everything from creating Excel to saving runs inside this Try, so the Finally
                ' block can release each COM object and close Excel even when a step fails.
                Try

                    'プロセスIDリスト取得(起動前)
                    xlsPsn = clsExcel.GetProcessIdList

                    'EXCELアプリケーション作成
                    xlsApp = CType(System.Activator.CreateInstance(Marshal.GetTypeFromCLSID(New Guid("00024500-0000-0000-C000-000000000046"))), Excel.Application)

                    'プロセスIDリスト取得(起動後)
                    xlsPsa = clsExcel.GetProcessIdList

                    'ブックス
                    xlsBooks = xlsApp.Workbooks
                    'ブック(開く:戻り値がブックに変りました) Open()の返り値は Workbook型より変更になりました。    "OpenBook"から"Open"へは変更されていないので問題なし
                    xlsBook = xlsBooks.Open(saveFullNmStr)

                    'シート
                    xlsSheets = xlsBook.Worksheets

                    '画面描画禁止
                    xlsApp.ScreenUpdating = False

                    'シート選択 (the S01 = "11" layout named its sheet "Sheet1" above)
                    xlsSheet = CType(xlsSheets.Item(If(Shido.S01 = "11", "Sheet1", D_CL_INFO.Nen.ToString & " 年 " & D_CL_INFO.Kumi & " 組")), Excel.Worksheet)

                    'セル(全体)
                    xlsRange = xlsSheet.Cells

                    ' wokLeft is the left position of the rightmost box: the left edge of the
                    ' column after _OutPutDateCol in row 1, minus one 48-point box width and one
                    ' more point. That box therefore ends just inside the date column's right
                    ' edge; a column edge at 500 gives 451.
                    Dim wokLeft As Integer = CInt(CType(xlsRange(1, _OutPutDateCol + 1), Excel.Range).Left.ToString) - 48 - 1

                    ' Boxes are placed right to left, from box S01 down to box 1, moving 48 points
                    ' left each time, so box 1 ends up leftmost. With S01 = 3 they sit at wokLeft
                    ' - 96, wokLeft - 48 and wokLeft.
                    For i As Integer = CInt(kenin.S01) To 1 Step -1
                        ' Each box is a 48-wide pair: a 16-high label box at the top of row 1 and
                        ' an empty 48-high box directly below it.
                        Dim txtBox1 As Excel.Shape = xlsSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, wokLeft, 0, 48, 16)
                        Dim txtBox2 As Excel.Shape = xlsSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, wokLeft, 16, 48, 48)

                        Try
                            Dim sKenin As String = String.Empty
                            ' Labels come from S02 to S06 for boxes 1 to 5; a count above 5 draws
                            ' extra boxes with empty labels.
                            Select Case i
                                Case 1
                                    sKenin = kenin.S02

                                Case 2
                                    sKenin = kenin.S03

                                Case 3
                                    sKenin = kenin.S04

                                Case 4
                                    sKenin = kenin.S05

                                Case 5
                                    sKenin = kenin.S06

                            End Select

                            txtBox1.TextFrame.Characters().Text = sKenin
                            With txtBox1.TextFrame.Characters().Font
                                .Name = "ＭＳ ゴシック"
                                .FontStyle = "標準"
                                .Size = 7
                            End With

                            ' Zero side margins and centring keep the 7-point label inside the
                            ' narrow 48-point box.
                            txtBox1.TextFrame.MarginLeft = 0
                            txtBox1.TextFrame.MarginRight = 0
                            txtBox1.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                            txtBox1.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        Finally
                            'txtBox1
                            If Not txtBox1 Is Nothing Then
                                ' Each shape reference is released in its own Finally, whether or
                                ' not setting the text succeeded.
                                Marshal.ReleaseComObject(txtBox1)
                            End If
                            'txtBox2
                            If Not txtBox2 Is Nothing Then
                                Marshal.ReleaseComObject(txtBox2)
                            End If

                        End Try
                        wokLeft = wokLeft - 48
                    Next

                    'ワークシート設定
                    '見出し行
                    xlsSheet.PageSetup.PrintTitleRows = "$2:$4"

                    'ブック保存
                    xlsBook.Save()

                    '画面描画再開
                    xlsApp.ScreenUpdating = True

                Catch ex As Exception
                    ' The exception passes to the caller after the Finally block has run, so the
                    ' completion message below is skipped.
                    Throw ex
                Finally
                    'RANGE
                    If Not xlsRange Is Nothing Then
                        ' References are released from the innermost object outward. The book is
                        ' closed and Excel quit before their last references are dropped.
                        Marshal.ReleaseComObject(xlsRange)
                    End If
                    'SHEET
                    If Not xlsSheet Is Nothing Then
                        Marshal.ReleaseComObject(xlsSheet)
                    End If
                    'SHEETS
                    If Not xlsSheets Is Nothing Then
                        Marshal.ReleaseComObject(xlsSheets)
                    End If
                    'BOOK
                    If Not xlsBook Is Nothing Then
                        '閉じる(引数:保存するかどうか)
                        xlsBook.Close(False)
                        Marshal.ReleaseComObject(xlsBook)
                    End If
                    'BOOKS
                    If Not xlsBooks Is Nothing Then
                        Marshal.ReleaseComObject(xlsBooks)
                    End If
                    'EXCELアプリケーション 
                    If Not xlsApp Is Nothing Then
                        'Excelを閉じる
                        xlsApp.Quit()
                        Marshal.ReleaseComObject(xlsApp)
                    End If

                    'プロセス終了
                    clsExcel.EndProcess(xlsPsn, xlsPsa)

                End Try

            End If
        End If
        '▲▲▲↑

        clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.MSG0016I)

    End Sub
#End Region

End Class
