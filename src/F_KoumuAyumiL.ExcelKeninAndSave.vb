' Adds up to five title text boxes to an existing Excel workbook and saves it, runs two
' transactional database updates, and lays out three linked spreadsheet controls. ProcExcelKenin
' opens the workbook at the given path and picks the sheet named from the class year and group. It
' adds boxes from right to left, starting just left of the output date column. In its Finally
' block it releases each COM reference and passes process ID lists, taken before and after Excel
' starts, to ComShare.clsExcel.EndProcess. ProcExecute and ProcExecuteGaki each connect, run
' updates chosen by _ExecMode inside one transaction, and commit, or roll back and rethrow on
' error. ResetSpreadGak sizes FpSpreadGak for the _Disp orientation, then copies its title row
' heights to FpSpreadR and its column widths to FpSpreadD so the three stay aligned.
Imports System.Data.SqlTypes
Imports ComDB.O_BASE
Imports ComDB.D_BASE
Imports ComDB.M_BASE
Imports ComDB.OriginalEnum
Imports ComDB.DBGlobal
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core
Imports C_CL = ComDB.DBTCn.G_CL
Imports C_TCN = ComDB.DBTCn.G_TCN
Imports Marshal = Microsoft.Office.Interop.Excel.Marshal

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    ' 起動モード

    ' 現在の観点位置（左側 OR 上側）

    ' 出力日付データ列

    ' スプレッドタイトル行列定数

    ' Excel印刷 Y軸定数


#Region "Excel印刷プロシージャー"

    ''' <summary>
    ''' Excelへの印刷（懇談メモ）
    ''' </summary>
    ''' <param name="SaveFilePath">保存ファイルパス</param>
    ''' <param name="TC_PRINT_KENIN">懇談メモ</param>
    ''' <remarks></remarks>
    Public Sub ProcExcelKenin(ByVal SaveFilePath As String, ByVal TC_PRINT_KENIN As ComTeacher.TC_PRINT_DEFAULT)

        '//項目の内容がある場合
        If CInt(TC_PRINT_KENIN.S01) > 0 Then

            ' Each COM object is held in its own variable so the outer Finally can release it
            ' separately, whatever step failed.
            Dim xlApp As Excel.Application = Nothing
            Dim xlBooks As Excel.Workbooks = Nothing
            Dim xlBook As Excel.Workbook = Nothing
            Dim xlSheets As Excel.Sheets = Nothing
            Dim xlSheet As Excel.Worksheet = Nothing
            Dim xlCells As Excel.Range = Nothing

            Dim CurrentProcess As ArrayList = Nothing
            Dim AppProcess As ArrayList = Nothing

            Try

                ' Process IDs taken before Excel starts; compared with AppProcess, taken just
                ' after, any ID found only in the second list belongs to a process started in
                ' between.
                CurrentProcess = ComShare.clsExcel.GetProcessIdList

                xlApp = New Excel.Application
                AppProcess = ComShare.clsExcel.GetProcessIdList

                '//ブック取得
                xlBooks = xlApp.Workbooks
                ' The file must already exist and hold the sheet looked up below; if either is
                ' missing an exception is raised and the Finally block still cleans up.
                xlBook = xlBooks.Open(SaveFilePath)

                xlSheets = xlBook.Worksheets
                xlApp.ScreenUpdating = False        ' 再描画を抑止

                '//シート取得
                xlSheet = xlSheets.Item(C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組")
                xlCells = xlSheet.Cells

                ' Starting X is the left edge of row 1 in column _OutPutDateCol + 1, minus one box
                ' width and one more point, so the first box ends just left of that cell; e.g.
                ' Left 300 and width 20 give 279.
                Dim PrintCellX As Integer = CInt(xlCells(1, _OutPutDateCol + 1).Left.ToString) - KENIN_WIDTH_EX - 1
                ' Counts down so the highest-numbered item sits rightmost; with S01 = 3, start 279
                ' and width 20, items 3, 2 and 1 land at 279, 259 and 239. S01 must convert to an
                ' integer, and values above 5 leave the text empty because no Case matches.
                For i As Integer = CInt(TC_PRINT_KENIN.S01) To 1 Step -1

                    Dim txBox As Excel.Shape = xlSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, PrintCellX, KENIN_Y_EX, KENIN_WIDTH_EX, KENIN_T_HEIGHT_EX)   '//タイトル
                    ' The second box's top is KENIN_T_HEIGHT_EX; in this loop it is added to the
                    ' sheet but gets no text or formatting.
                    Dim txBox2 As Excel.Shape = xlSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, PrintCellX, KENIN_T_HEIGHT_EX, KENIN_WIDTH_EX, KENIN_HEIGHT_EX)   '//内容
                    Try
                        Dim sPrintTHome As String = String.Empty

                        ' Item number picks the field: 1 to S02, 2 to S03, up to 5 to S06.
                        Select Case i
                            Case 1
                                sPrintTHome = _
                                TC_PRINT_KENIN.S02
                            Case 2
                                sPrintTHome = _
                                TC_PRINT_KENIN.S03
                            Case 3
                                sPrintTHome = _
                                TC_PRINT_KENIN.S04
                            Case 4
                                sPrintTHome = _
                                TC_PRINT_KENIN.S05
                            Case 5
                                sPrintTHome = _
                                TC_PRINT_KENIN.S06
                        End Select

                        With txBox
                            .TextFrame.Characters().Text = sPrintTHome
                            ' Font is set after the text is written so it applies to every
                            ' character already in the box.
                            Dim fnt As Excel.Font = .TextFrame.Characters().Font
                            fnt.Name = "ＭＳ ゴシック"
                            fnt.FontStyle = "標準"
                            fnt.Size = 7
                            fnt = Nothing

                            ' Zero side margins with centered alignment let the short title fit
                            ' the narrow box.
                            .TextFrame.MarginLeft = 0
                            .TextFrame.MarginRight = 0
                            .TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                            .TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                        End With
                    Finally
                        ' Shapes are released on every pass so references don't pile up across the
                        ' loop; the boxes themselves stay on the sheet.
                        If txBox IsNot Nothing Then Marshal.ReleaseComObject(txBox)
                        If txBox2 IsNot Nothing Then Marshal.ReleaseComObject(txBox2)
                    End Try

                    '// 1件出力したら左へ1枠戻る
                    PrintCellX = PrintCellX - KENIN_WIDTH_EX

                Next

                With xlSheet
                    ' Rows 2 to 4 repeat at the top of each printed page.
                    .PageSetup.PrintTitleRows = "$2:$4"
                End With

                '//ファイルの保存
                xlBook.Save()
                '//接続先でのセル、シートのオブジェクトを開放しないと複数人での作業時及びエラー時にプロセスが残ってしまう
                xlApp.ScreenUpdating = True         ' 再描画を再開

            Catch ex As Exception
                Throw ex
            Finally
                ' Release runs children before parents; Close(False) drops unsaved edits, so on
                ' the error path nothing written since the open is kept.
                If xlCells IsNot Nothing Then Marshal.ReleaseComObject(xlCells)
                If xlSheet IsNot Nothing Then Marshal.ReleaseComObject(xlSheet)
                If xlSheets IsNot Nothing Then Marshal.ReleaseComObject(xlSheets)
                If xlBook IsNot Nothing Then
                    xlBook.Close(False)
                    Marshal.ReleaseComObject(xlBook)
                End If
                If xlBooks IsNot Nothing Then Marshal.ReleaseComObject(xlBooks)
                If xlApp IsNot Nothing Then
                    ' Quit is called before the last reference is released so the Excel instance
                    ' is told to exit.
                    xlApp.Quit()
                    Marshal.ReleaseComObject(xlApp)
                End If

                ' Runs on both success and error paths; AppProcess is still Nothing if Excel
                ' failed to start.
                ComShare.clsExcel.EndProcess(CurrentProcess, AppProcess)
            End Try

        End If

    End Sub

#End Region

#Region "更新プロシージャー"

    ''' <summary>
    ''' データ更新処理（所見・評定）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean

        ' Builds the default master data before any values are staged, whether or not chkDisp is
        ' checked.
        SetTC_PRINT_DEFAULT()                                               ' 初期入力マスターデータを作成

        ' Values are staged only when chkDisp is unchecked; when it is checked, the updates below
        ' write whatever the lists already hold.
        If chkDisp.Checked = False Then
            ' 起動モードに応じて、値を一時保存
            Select Case _ExecMode
                Case 起動モード.通知表
                    ' データ取得先定義（通知表）
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    ' データ取得先定義（指導要録）
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        ' The outer Try ensures DisConnect runs even if Connect, the rollback or the rethrow
        ' fails.
        Try
            '接続
            G_DB.Connect()

            Try
                Call G_DB.BeginTransaction()

                ' Each mode updates the master values, then the viewpoint data, then the values;
                ' any other _ExecMode value runs only the print-default update.
                Select Case _ExecMode
                    Case 起動モード.通知表
                        ' マスター更新（通知表　値）
                        C_TCN.L_TC_AYUMI_HYOTEI.updateM_AYUMI_HYOTEI()
                        ' 実データ更新（通知表　観点）
                        C_CL.L_JD_AYUMI_HYOKA.updateD_AYUMI_HYOKA()
                        ' 実データ更新（通知表　値）
                        C_CL.L_JD_AYUMI_HYOTEI.updateD_AYUMI_HYOTEI()

                    Case 起動モード.指導要録
                        ' マスター更新（指導要録　値）
                        C_TCN.L_TC_SIDO_HYOTEI.updateM_SIDO_HYOTEI()
                        ' 実データ更新（指導要録　観点）
                        C_CL.L_JD_SIDO_HYOKA.updateD_SIDO_HYOKA()
                        ' 実データ更新（指導要録　値）
                        C_CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()

                End Select

                ' マスター更新（初期入力）
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                '       コミット
                Call G_DB.Commit()

                ' The function either returns True after commit or throws, so callers see failure
                ' only as an exception.
                Return True

            Catch ex As Exception
                '       ロールバック
                Call G_DB.RollBack()
                ' Bare Throw keeps the original stack trace after the rollback.
                Throw

            End Try

        Finally
            '切断
            G_DB.DisConnect(True)

        End Try

    End Function

    ''' <summary>
    ''' データ更新処理（活動・備考）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProcExecuteGaki() As Boolean

        ' Same connect, transaction and disconnect pattern as ProcExecute; in modes other than 通知表
        ' it commits a transaction with no writes.
        Try
            '接続
            G_DB.Connect()

            Try
                Call G_DB.BeginTransaction()

                ' マスター更新（初期入力） ※通知表のみ
                If _ExecMode = 起動モード.通知表 Then
                    G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                End If

                '       コミット
                Call G_DB.Commit()

                Return True

            Catch ex As Exception
                '       ロールバック
                Call G_DB.RollBack()
                Throw

            End Try

        Finally
            '切断
            G_DB.DisConnect(True)

        End Try

    End Function

#End Region

#Region "スプレッドの初期化"

    ''' <summary>
    ''' Must run after _Disp and chkDisp are set, since both decide the layout and edit behavior.
    ''' </summary>
    Private Sub ResetSpreadGak()

        FpSpreadGak.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        FpSpreadGak.InterfaceRenderer = Nothing                                     ' 高速化
        FpSpreadGak.BorderCollapse = BorderCollapse.Collapse
        FpSpreadGak.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpreadGak.RowSplitBoxPolicy = SplitBoxPolicy.Never
        ' The same chkDisp checkbox that gates staging in ProcExecute turns off permanent edit
        ' mode and sets RightClickCellMoveNotFlg.
        FpSpreadGak.EditModePermanent = Not chkDisp.Checked
        FpSpreadGak.RightClickCellMoveNotFlg = chkDisp.Checked
        FpSpreadGak.PasteFromExcel = True                                           ' Excelからのコピーを可

        FpSpreadD.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        FpSpreadD.InterfaceRenderer = Nothing                                       ' 高速化
        FpSpreadD.BorderCollapse = BorderCollapse.Collapse
        FpSpreadD.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpreadD.RowSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpreadD.EditModePermanent = True

        FpSpreadR.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        FpSpreadR.InterfaceRenderer = Nothing                                       ' 高速化
        FpSpreadR.BorderCollapse = BorderCollapse.Collapse
        FpSpreadR.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpreadR.RowSplitBoxPolicy = SplitBoxPolicy.Never
        FpSpreadR.EditModePermanent = True

        ' 行数セット
        FpSpreadGak.ActiveSheet.RowCount = ROW_Title3 + 1
        FpSpreadR.ActiveSheet.RowCount = ROW_Title3 + 1

        ' 列数セット
        FpSpreadGak.ActiveSheet.ColumnCount = COL_Title3 + 1
        FpSpreadD.ActiveSheet.ColumnCount = COL_Title3 + 1

        ' 観点の表示位置に応じて設定
        Select Case _Disp
            Case 観点の位置.左側

                ' 列の初期化用定数を設定
                FpSpreadGak.HilightRows = 3
                FpSpreadGak.HilightColumns = 3
                FpSpreadGak.HilightStaRow = 0
                FpSpreadGak.HilightStaColumn = 2

                ' スプレッドのサイズ設定
                FpSpreadGak.ActiveSheet.Columns(COL_Title1).Width = 20
                FpSpreadGak.ActiveSheet.Columns(COL_Title2).Width = 20
                FpSpreadGak.ActiveSheet.Columns(COL_Title3).Width = 164

                FpSpreadGak.ActiveSheet.Rows(ROW_Title1).Height = 25
                FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Height = 90
                FpSpreadGak.ActiveSheet.Rows(ROW_Title3).Height = 18

            Case 観点の位置.上側
                ' 列の初期化用定数を設定
                FpSpreadGak.HilightRows = 3
                FpSpreadGak.HilightColumns = 3
                FpSpreadGak.HilightStaRow = 2
                FpSpreadGak.HilightStaColumn = 0

                ' スプレッドのサイズ設定
                FpSpreadGak.ActiveSheet.Rows(ROW_Title1).Height = 20
                FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Height = 20
                FpSpreadGak.ActiveSheet.Rows(ROW_Title3).Height = 166

                FpSpreadGak.ActiveSheet.Columns(COL_Title1).Width = 25
                FpSpreadGak.ActiveSheet.Columns(COL_Title2).Width = 90
                FpSpreadGak.ActiveSheet.Columns(COL_Title3).Width = 18

        End Select

        ' Copies are taken after the Select so FpSpreadR rows and FpSpreadD columns line up with
        ' whichever orientation FpSpreadGak received.
        FpSpreadR.ActiveSheet.Rows(ROW_Title1).Height = FpSpreadGak.ActiveSheet.Rows(ROW_Title1).Height
        FpSpreadR.ActiveSheet.Rows(ROW_Title2).Height = FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Height
        FpSpreadR.ActiveSheet.Rows(ROW_Title3).Height = FpSpreadGak.ActiveSheet.Rows(ROW_Title3).Height
        FpSpreadD.ActiveSheet.Columns(COL_Title1).Width = FpSpreadGak.ActiveSheet.Columns(COL_Title1).Width
        FpSpreadD.ActiveSheet.Columns(COL_Title2).Width = FpSpreadGak.ActiveSheet.Columns(COL_Title2).Width
        FpSpreadD.ActiveSheet.Columns(COL_Title3).Width = FpSpreadGak.ActiveSheet.Columns(COL_Title3).Width

    End Sub

#End Region

End Class
