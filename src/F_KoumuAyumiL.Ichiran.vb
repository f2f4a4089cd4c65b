' Handles Excel export and printing of the FpSpreadGak list by setting up an F_PrintSetteiIchiran
' dialog from _ExecMode, the chkHyotei checkbox and the form title. The Excel path closes and
' disposes the dialog first and then, only on OK, calls ProcExcelLIchiran or ProcExcelUIchiran
' depending on _Disp. The print path also picks the page orientation from _Disp, and hooks
' RequestHeaderFooterString for the dialog's lifetime. On OK in 通知表 mode it reshapes the sheet's
' title rows or columns. Whatever the dialog result, it ends by calling ProcSearch to redisplay
' the data.
Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "定数定義"

#End Region

#Region " Private Sub ProcData  "
    ''' <summary>
    ''' Excelボタンクリック処理
    ''' </summary>
    ''' <remarks>
    ''' Excel一覧作成
    ''' </remarks>
    Private Sub ProcExcelIchiran()
        ' Starts as Cancel, so export runs only when the dialog explicitly returns OK.
        Dim DLResult As DialogResult = DialogResult.Cancel      ''//DialogResult
        Using frmPrint As New F_PrintSetteiIchiran
            frmPrint._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            frmPrint.ExecMode = F_PrintSetteiIchiran.起動モード.Excel
            ' Passed as the negation of the checkbox, so a checked chkHyotei gives HyoteiVisible =
            ' False.
            frmPrint.HyoteiVisible = Not chkHyotei.Checked
            ' If _ExecMode matches neither case, PrintMode keeps the dialog's own default.
            Select Case _ExecMode
                Case 起動モード.通知表
                    frmPrint.PrintMode = F_PrintSetteiIchiran.印刷モード.学習
                Case 起動モード.指導要録
                    frmPrint.PrintMode = F_PrintSetteiIchiran.印刷モード.指導要録
            End Select
            ' The live spread is passed to the dialog, not a copy made here.
            frmPrint.FpSpread = FpSpreadGak
            frmPrint.Title = Me.Title & Me.SubTitle      ''// 2015/08/07 タイトル追加
            Select Case _ExecMode
                Case 起動モード.通知表
                    ' FormName follows the mode rather than this class's name: 指導要録 mode reports
                    ' "F_KoumuSidoL".
                    frmPrint.FormName = "F_KoumuAyumiL"                 ''//フォーム名称
                Case 起動モード.指導要録
                    frmPrint.FormName = "F_KoumuSidoL"                  ''//フォーム名称
            End Select
            ' Only the result is kept, because the dialog is disposed at End Using before any
            ' export starts.
            DLResult = frmPrint.ShowDialog(Me.GetWindow())
        End Using

        ''//----------------------------------------
        ''//【ＯＫ】の場合、Excel一覧作成処理を行う
        ''//----------------------------------------
        If DLResult = DialogResult.OK Then
            ''//============================
            ''//観点表示位置により出力選択
            ''//============================
            Select Case _Disp
                ' A _Disp value outside these two cases exports nothing, even after OK.
                Case 観点の位置.左側
                    Call ProcExcelLIchiran()
                Case 観点の位置.上側
                    Call ProcExcelUIchiran()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' 印刷処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrintIchiran()
        ' Called on the active cell with True before the print dialog is created.
        FpSpreadGak.CustomResetBackColor(FpSpreadGak.ActiveSheet.ActiveCell, True)
        ''//=================
        ''//== 印刷実行処理 ==
        ''//=================
        Using frmPrint As New F_PrintSetteiIchiran
            ''//印刷直前イベント
            AddHandler frmPrint.RequestHeaderFooterString, AddressOf Me.F_PrintSetteiIchiran_RequestHeaderFooterString
            frmPrint._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            frmPrint.ExecMode = F_PrintSetteiIchiran.起動モード.印刷
            frmPrint.HyoteiVisible = Not chkHyotei.Checked             ''//評定欄の情報
            Select Case _ExecMode
                Case 起動モード.通知表
                    frmPrint.PrintMode = F_PrintSetteiIchiran.印刷モード.学習
                Case 起動モード.指導要録
                    frmPrint.PrintMode = F_PrintSetteiIchiran.印刷モード.指導要録
            End Select
            frmPrint.FpSpread = FpSpreadGak
            frmPrint.Title = Me.Title & Me.SubTitle      ''// 2015/08/07 タイトル追加
            Select Case _ExecMode
                Case 起動モード.通知表
                    frmPrint.FormName = "F_KoumuAyumiL"                 ''//フォーム名称
                Case 起動モード.指導要録
                    frmPrint.FormName = "F_KoumuSidoL"                  ''//フォーム名称
            End Select
            ''// 2018/04/18 タイトル設定した後へ移動
            ''//============================
            ''//観点表示位置により出力選択
            ''//============================
            Select Case _Disp
                Case 観点の位置.左側
                    ' Left-side layout prints portrait; top layout prints landscape.
                    frmPrint.Orientation = FarPoint.Win.Spread.PrintOrientation.Portrait
                Case 観点の位置.上側
                    frmPrint.Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
            End Select
            If frmPrint.ShowDialog(Me.GetWindow()) = DialogResult.OK Then
                ' The sheet is reshaped only when printing in 通知表 mode and OK was chosen.
                If _ExecMode = 起動モード.通知表 Then
                    Select Case _Disp
                        Case 観点の位置.左側
                            ' Removes the single column at COL_Title1, freezes 3 columns and makes
                            ' both title columns visible again.
                            FpSpreadGak.ActiveSheet.Columns.Remove(COL_Title1, 1)
                            FpSpreadGak.ActiveSheet.FrozenColumnCount = 3
                            FpSpreadGak.ActiveSheet.Columns(COL_Title1).Visible = True
                            FpSpreadGak.ActiveSheet.Columns(COL_Title2).Visible = True
                        Case 観点の位置.上側
                            ' Same steps as the left-side case, applied to rows instead of
                            ' columns.
                            FpSpreadGak.ActiveSheet.Rows.Remove(ROW_Title1, 1)
                            FpSpreadGak.ActiveSheet.FrozenRowCount = 3
                            FpSpreadGak.ActiveSheet.Rows(ROW_Title1).Visible = True
                            FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Visible = True
                    End Select
                    ' In both layouts the title cell at (ROW_Title1, COL_Title1) ends up merged
                    ' over 3 rows and 3 columns.
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).RowSpan = 3
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title1, COL_Title1).ColumnSpan = 3
                End If
            End If
            ''//印刷直前イベント
            RemoveHandler frmPrint.RequestHeaderFooterString, AddressOf Me.F_PrintSetteiIchiran_RequestHeaderFooterString
        End Using
        ''//-------------------
        ''//データの再表示処理
        ''//-------------------
        Call ProcSearch(画面表示理由.処理後再表示, Nothing)
    End Sub
#End Region

End Class
