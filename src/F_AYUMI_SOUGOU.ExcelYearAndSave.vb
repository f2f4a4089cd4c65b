' Builds an Excel workbook of a class's yearly records, saves edited settings to the database, and
' resets the spread grids. ProcExcelNenkan gets a save path from a dialog seeded with a template
' name. It fills a header, term labels and one row per pupil through XlsCreator1, trims unused
' rows and closes the book. When blnKenin is set and S01 is above zero, it reopens the saved file
' through Excel interop to draw labelled text boxes. It records Excel process IDs before and after
' starting Excel so the spawned process can be ended afterwards. ProcExecute stores form values
' and writes them in one transaction; ResetSpread picks which grids to configure from the global
' term value.
Imports FarPoint.Win.Spread

Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

#Region "メンバー変数"

    ''' <summary>
    ''' 指導要録の行の高さを変更します。PRINT_NOTE_EX2とは異なります。
    ''' </summary>
    ''' <remarks></remarks>
    Private Const KENIN_T_HEIGHT_EX As Integer = 16

#End Region

#Region "Excel出力処理"

    ''' <summary>
    ''' Excel出力処理
    ''' </summary>
    ''' <param name="dt">[in]出力データテーブル</param>
    ''' <param name="blnKenin">[in]True:指導要録出力／False:通知表出力</param>
    ''' <remarks></remarks>
    Private Sub ProcExcelNenkan(ByVal dt As DataTable, _
                                ByVal blnKenin As Boolean)

        ' File name prefix from the global year and the class; for example G_Nen 3 and Kumi "2"
        ' give "3年2組_". The sheet header below uses C_CL.D_CL_INFO.Nen instead.
        Dim strSaveFileNm As String = System.Convert.ToString(ComShare.GL.clsGlobal.G_Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        Dim strFileNm As String
        Dim strSaveFile As String
        ' Filled only in 指導要録 mode. The text-box step later reads S01 to S06 from it.
        Dim stcTC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = Nothing
        Dim strTmpFileNm As String

        ''-------------------------------------
        '' SaveFileDialog
        ''-------------------------------------
        Select Case _ExecMode
            Case 起動モード.指導要録
                stcTC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")

            Case Else

        End Select

        ''●指定フォーマットの生成
        strTmpFileNm = String.Empty
        strFileNm = String.Empty

        ' The template's extension is replaced with .xlsx and the class prefix is put in front. A
        ' template named N.x becomes "3年2組_N.xlsx" with the prefix above, and that is the name
        ' offered in the dialog.
        strTmpFileNm = EXL_TMP_FILE_NENKAN

        strFileNm = System.IO.Path.GetFileNameWithoutExtension(strTmpFileNm) & ".xlsx"

        strFileNm = strSaveFileNm & strFileNm

        ' An empty result means no path was chosen, so all output and the completion message are
        ' skipped.
        strSaveFile = ComShare.clsUtil.ExcelSaveFileDialog(Me, strTmpFileNm, strFileNm)

        If System.String.IsNullOrEmpty(strSaveFile) = False Then

            XlsCreator1.OpenBook(strSaveFile, String.Empty)
            ' The interop step at the end finds the worksheet by this exact name, so both strings
            ' must stay identical.
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            XlsCreator1.Cell("G1").Value = C_CL.D_CL_INFO.Nen.ToString & "年" & C_CL.D_CL_INFO.Kumi & "組"
            XlsCreator1.Cell("K1").Value = "年　間"
            ' Only 児童情報 mode puts the date in R1. 指導要録 mode writes it under the table instead.
            If _ExecMode = 起動モード.児童情報 Then
                XlsCreator1.Cell("R1").Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            End If

            ''学期セル設定(通知表)
            If rdbGaki1.Checked = True Then

                ' Each four-column block (C-F, G-J, K-N, O-R) gets terms 1, 2 and 3 in its first
                ' three columns and 年間 in the fourth. Term numbers other than 1 to 3 are ignored.
                For Each stcSY_GAKI As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei)
                    Select Case stcSY_GAKI.Gaki
                        Case 1
                            XlsCreator1.Cell("C4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("G4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("K4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("O4").Value = stcSY_GAKI.NmGakiOmit1
                        Case 2
                            XlsCreator1.Cell("D4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("H4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("L4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("P4").Value = stcSY_GAKI.NmGakiOmit1
                        Case 3
                            XlsCreator1.Cell("E4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("I4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("M4").Value = stcSY_GAKI.NmGakiOmit1
                            XlsCreator1.Cell("Q4").Value = stcSY_GAKI.NmGakiOmit1
                    End Select
                Next stcSY_GAKI

                XlsCreator1.Cell("F4").Value = "年間"
                XlsCreator1.Cell("J4").Value = "年間"
                XlsCreator1.Cell("N4").Value = "年間"
                XlsCreator1.Cell("R4").Value = "年間"
            Else
                ' Without per-term output, each block shows only 年間, merged across its four header
                ' cells. Pupil rows are merged the same way below.
                XlsCreator1.Cell("C4").Value = "年間"
                XlsCreator1.Cell("G4").Value = "年間"
                XlsCreator1.Cell("K4").Value = "年間"
                XlsCreator1.Cell("O4").Value = "年間"
                XlsCreator1.Cell("C4:F4").Attr.MergeCells = True
                XlsCreator1.Cell("G4:J4").Attr.MergeCells = True
                XlsCreator1.Cell("K4:N4").Attr.MergeCells = True
                XlsCreator1.Cell("O4:R4").Attr.MergeCells = True
            End If

            ''  備考消去

            ''出力
            Dim dr As DataRow
            ' Pupil rows start at row 5, directly under the term header in row 4. After the loop
            ' iRowPos is 5 plus the row count.
            Dim iRowPos As Integer = 5
            For Each dr In dt.Rows

                ' Convert.ToInt32 throws on an empty or non-numeric MeiboNo, which stops the
                ' export part-way through.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 1)).Value = System.Convert.ToInt32(dr("MeiboNo").ToString)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 2)).Value = dr("JidoNm").ToString

                If rdbGaki1.Checked = True Then

                    ' Columns 3 to 18 follow the header layout. Suffix 1 to 3 is the term and 9 is
                    ' the yearly value, four columns for each of the four field groups.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 3)).Value = dr("GkatsuM1").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 4)).Value = dr("GkatsuM2").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 5)).Value = dr("GkatsuM3").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 6)).Value = dr("GkatsuM9").ToString

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 7)).Value = dr("JkatsuM1").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 8)).Value = dr("JkatsuM2").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 9)).Value = dr("JkatsuM3").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 10)).Value = dr("JkatsuM9").ToString

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 11)).Value = dr("CkatsuM1").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 12)).Value = dr("CkatsuM2").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 13)).Value = dr("CkatsuM3").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 14)).Value = dr("CkatsuM9").ToString

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 15)).Value = dr("GyojiM1").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 16)).Value = dr("GyojiM2").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 17)).Value = dr("GyojiM3").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 18)).Value = dr("GyojiM9").ToString
                Else

                    ''  備考は１件のデータとする
                    ''  備考記録4列を横方向に結合する
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 3)).Value = dr("GkatsuM9").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 7)).Value = dr("JkatsuM9").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 11)).Value = dr("CkatsuM9").ToString
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 15)).Value = dr("GyojiM9").ToString

                    ' Each annual value spans its block's four cells, matching the merged header
                    ' above.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 3, iRowPos, 6)).Attr.MergeCells = True
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 7, iRowPos, 10)).Attr.MergeCells = True
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 11, iRowPos, 14)).Attr.MergeCells = True
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(iRowPos, 15, iRowPos, 18)).Attr.MergeCells = True
                End If
                iRowPos = iRowPos + 1
            Next

            XlsCreator1.Cell("A4:R4").Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            ' Draws a line under every fifth pupil and under the last one. With 12 pupils, i = 4,
            ' 9 and 11 put lines under rows 9, 14 and 16.
            For i As Integer = 0 To dt.Rows.Count - 1
                If ((i + 1) Mod 5).Equals(0) OrElse i.Equals(dt.Rows.Count - 1) Then
                    XlsCreator1.Cell("A" & (i + 5).ToString & ":" & "R" & (i + 5).ToString).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            Next i
            ''  児童名５行目付近に罫線を追加
            If iRowPos <= 49 Then
                ' With zero-based row indexes, this removes the unused pupil rows through row 49.
                ' For 12 pupils iRowPos is 17, so 33 rows go from row 17 to row 49. At 45 or more
                ' pupils iRowPos exceeds 49 and nothing is deleted.
                XlsCreator1.RowDelete(iRowPos - 1, 49 - (iRowPos - 1))
                ' Redraws the bottom line under the last pupil row (A1 row iRowPos - 1) now that
                ' the rows below are gone.
                XlsCreator1.Cell("A" & (iRowPos - 1) & ":R" & (iRowPos - 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If

            If _ExecMode = 起動モード.指導要録 Then

                ''印刷日指定　※ 指導要録のみ
                XlsCreator1.Cell("R" & (iRowPos + 1).ToString).Value = "出力日:" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, CChar("0")), Now.Day.ToString.PadLeft(2, CChar("0")))
                XlsCreator1.Cell("R" & (iRowPos + 1).ToString).Attr.FontPoint = 11.0
                XlsCreator1.Cell("R" & (iRowPos + 1).ToString).Attr.FontStyle = AdvanceSoftware.ExcelCreator.FontStyle.Bold
                XlsCreator1.Cell("R" & (iRowPos + 1).ToString).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Right
                XlsCreator1.Cell("R" & (iRowPos).ToString).RowHeight = 13.5
                XlsCreator1.Cell("R" & (iRowPos + 1).ToString).RowHeight = 13.5
                ' Column 18 is R. The text-box step reads the left edge of column 19 (S) to align
                ' boxes against the right edge of R.
                _OutPutDateCol = 18

                ''「見込み欄」(学期)タイトルの作成
                ''指導要録
                If blnKenin AndAlso CInt(stcTC_PRINT_DEFAULT.S01) > 0 Then

                    ' Adds a blank top row 65 points high. It holds a 16-point header box over a
                    ' 48-point comment box (64 points). Everything below shifts down by one.
                    XlsCreator1.RowInsert(0, 1)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = 65

                End If

            End If

            ' The book must be closed here so Excel can reopen the same file in the interop step.
            XlsCreator1.CloseBook(True)

            ''「見込み欄」(学期)タイトルの作成
            If blnKenin AndAlso CInt(stcTC_PRINT_DEFAULT.S01) > 0 Then

                Dim oldXlsApp As Excel.Application = Nothing
                Dim oldXlsBooks As Excel.Workbooks = Nothing
                Dim oldXlsBook As Excel.Workbook = Nothing
                Dim oldXlsSheets As Excel.Sheets = Nothing
                Dim oldXlsSheet As Excel.Worksheet = Nothing
                Dim oldXlsRange As Excel.Range = Nothing
                Dim formarPid As System.Collections.ArrayList = Nothing
                Dim laterPid As System.Collections.ArrayList = Nothing
                Dim textboxHeader As Excel.Shape
                Dim textboxComment As Excel.Shape

                ' EndProcess at the end compares the two ID lists taken around New
                ' Excel.Application to find and end only the process this code started.
                Try
                    ''既存のexcelプロセスIDをすべて取得
                    formarPid = ComShare.clsExcel.GetProcessIdList

                    ''新たにexcelプロセスを作成
                    oldXlsApp = New Excel.Application

                    ''作成したexcelプロセスIDを取得し、現存のexcelプロセスIDの中から特定する。
                    laterPid = ComShare.clsExcel.GetProcessIdList

                    oldXlsBooks = oldXlsApp.Workbooks

                    ''Bookを開く
                    oldXlsBook = oldXlsBooks.Open(strSaveFile)

                    ''Bookにワークシートを指定
                    oldXlsSheets = oldXlsBook.Worksheets

                    ''画面操作を中断し、裏での動作に入る
                    oldXlsApp.ScreenUpdating = False

                    ''取得した既存のBookに追記
                    oldXlsSheet = CType(oldXlsSheets.Item(C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"), Excel.Worksheet)
                    oldXlsRange = oldXlsSheet.Cells
                    ''予め終了行が判っているので先に描画位置を決める
                    Dim textLeft As Integer = CInt(CType(oldXlsRange(1, _OutPutDateCol + 1), Excel.Range).Left.ToString()) - 48 - 1 '罫線の太さ

                    ' Runs from S01 down to 1, moving 48 points left each time. The box for i =
                    ' S01 is rightmost and i = 1 is leftmost; with S01 = 3, boxes sit at textLeft,
                    ' -48 and -96. CInt throws if S01 is not numeric.
                    For i As Integer = CInt(stcTC_PRINT_DEFAULT.S01) To 1 Step -1
                        ''ヘッダーサイズにて作成してみる
                        textboxHeader = oldXlsSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, textLeft, 0, 48, 16)
                        textboxComment = oldXlsSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, textLeft, 16, 48, 48)

                        Try
                            Dim carVal As String = String.Empty

                            ' i = 1 to 5 take S02 to S06. Any larger i leaves the header text
                            ' empty.
                            Select Case i
                                Case 1
                                    carVal = stcTC_PRINT_DEFAULT.S02
                                Case 2
                                    carVal = stcTC_PRINT_DEFAULT.S03
                                Case 3
                                    carVal = stcTC_PRINT_DEFAULT.S04
                                Case 4
                                    carVal = stcTC_PRINT_DEFAULT.S05
                                Case 5
                                    carVal = stcTC_PRINT_DEFAULT.S06
                            End Select

                            ''ヘッダーにテキストを設定
                            textboxHeader.TextFrame.Characters.Text = carVal

                            With textboxHeader.TextFrame.Characters.Font
                                .Name = "ＭＳ ゴシック"       ''フォント
                                .FontStyle = "標準"           ''スタイル
                                .Size = 7                     ''サイズ
                            End With
                            textboxHeader.TextFrame.MarginLeft = 0
                            textboxHeader.TextFrame.MarginRight = 0
                            textboxHeader.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                            textboxHeader.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                        Finally
                            ' The Finally releases both shape references on every pass, even if
                            ' setting the text fails. The shapes themselves stay on the sheet.
                            If textboxHeader IsNot Nothing Then
                                Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(textboxHeader)
                            End If
                            If textboxComment IsNot Nothing Then
                                Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(textboxComment)
                            End If
                        End Try

                        ''48文字＝エクセル1セル分移動で更新
                        textLeft = textLeft - 48
                    Next i
                    ''印刷タイトル行(項目名) 行番号で指定（始まり行番号：終わり行番号）
                    oldXlsSheet.PageSetup.PrintTitleRows = "$2:$5"

                    ' Saves before the outer Finally calls Close(False), which discards unsaved
                    ' changes. The print title rows set just above, $2:$5, are the original header
                    ' rows 1 to 4 shifted down by the inserted row.
                    oldXlsBook.Save()
                    oldXlsApp.ScreenUpdating = True

                Catch ex As Exception
                    Throw ex
                Finally
                    ' Releases inner objects before outer ones, closes the book without saving,
                    ' and quits Excel. These steps run whether or not the work above threw.
                    If oldXlsRange IsNot Nothing Then
                        Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(oldXlsRange)
                    End If
                    If oldXlsSheet IsNot Nothing Then
                        Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(oldXlsSheet)
                    End If
                    If oldXlsSheets IsNot Nothing Then
                        Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(oldXlsSheets)
                    End If
                    If oldXlsBook IsNot Nothing Then
                        oldXlsBook.Close(False)
                        Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(oldXlsBook)
                    End If
                    If oldXlsBooks IsNot Nothing Then
                        Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(oldXlsBooks)
                    End If
                    If oldXlsApp IsNot Nothing Then
                        oldXlsApp.Quit()
                        Microsoft.Office.Interop.Excel.Marshal.ReleaseComObject(oldXlsApp)
                    End If
                    ''作成したexcelプロセスを追跡して終了
                    ComShare.clsExcel.EndProcess(formarPid, laterPid)
                End Try
            End If

            ''処理終話メッセージの表示
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.出力完了)

        End If
    End Sub

#End Region

#Region "確定処理"

    ''' <summary>
    ''' Form values are stored in the data objects before connecting. All updates then run in one
    ''' transaction; the teacher update happens only in 通知表 mode. The method either commits and
    ''' returns True or rolls back and rethrows, so it never returns False. DisConnect(True) runs on
    ''' both paths.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        ''▼データ項目[学年情報]退避
        SetJD_INFO()

        ''▼データ項目[学年初期設定（指導要録）]退避
        SetTC_PRINT_DEFAULT()

        Try
            ComDB.DBGlobal.G_DB.Connect()
            Try
                ' The transaction begins inside the inner Try, so a failure in Connect skips
                ' RollBack but still reaches DisConnect.
                ComDB.DBGlobal.G_DB.BeginTransaction()

                ''▼職員データ更新
                If _ExecMode = 起動モード.通知表 Then
                    ComDB.DBGlobal.G_TC.L_TC_FNC.updateM_SENSEI_FNC()
                End If

                ''▼学年データ更新
                C_CL.L_JD_INFO.updateD_JIDO_INFO()

                ''▼学年初期設定データ(指導要録）更新
                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                ''▼項目データ更新
                ComDB.DBGlobal.G_TC.L_TC_KOMOKU.updateM_KOMOKU()

                ''トランザクション終了(COMMIT)
                ComDB.DBGlobal.G_DB.Commit()

                Return True

            Catch ex As Exception

                ''例外が発生した時  
                ''変更状態をすべて元に戻す   
                ComDB.DBGlobal.G_DB.RollBack()

                ' A bare Throw rethrows with the original stack trace after the rollback.
                Throw

            End Try
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try


    End Function

#End Region

#Region "GridView初期処理"

    ''' <summary>
    ''' 初期設定クラスより変更
    ''' GrapeCity対応
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSpread()

        ''▼フォーカスセル非表示
        ''▼行列ヘッダ間ラインカラー
        ''▼罫線の重ね合せ
        ''▼列固定解除バーの表示位置
        ''▼行固定解除バーの表示位置
        ''▼編集モードによる処理
        If ComShare.GL.clsGlobal.G_Gaki <> 9 Then

            ' When the global term is not 9, only FpSpread1 is set up, plus FpSpread3 in 通知表 mode.
            ' When it is 9, FpSpread2 and FpSpread4 are set up instead. All get the same display
            ' settings.
            FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            FpSpread1.InterfaceRenderer = Nothing
            FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            FpSpread1.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread1.RowSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread1.EditModePermanent = True

            ' Rows are zero-based, so RowCount ROW_Title3 + 1 keeps only rows 0 through ROW_Title3
            ' and drops any body rows.
            FpSpread1_Sheet1.RowCount = ROW_Title3 + 1
            ''▼通知表の場合
            If _ExecMode = 起動モード.通知表 Then
                FpSpread3.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
                FpSpread3.InterfaceRenderer = Nothing
                FpSpread3.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
                FpSpread3.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
                FpSpread3.RowSplitBoxPolicy = SplitBoxPolicy.Never
                FpSpread3.EditModePermanent = True

                FpSpread3_Sheet1.RowCount = ROW_Title3 + 1
            End If

        Else
            FpSpread2.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            FpSpread2.InterfaceRenderer = Nothing
            FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            FpSpread2.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread2.RowSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread2.EditModePermanent = True

            FpSpread4.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            FpSpread4.InterfaceRenderer = Nothing
            FpSpread4.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
            FpSpread4.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread4.RowSplitBoxPolicy = SplitBoxPolicy.Never
            FpSpread4.EditModePermanent = True

            FpSpread2_Sheet1.RowCount = ROW_Title3 + 1
            FpSpread4_Sheet1.RowCount = ROW_Title3 + 1
        End If

    End Sub

#End Region

End Class
