' Checks and rewrites values pasted into the grade grid FpSpreadGak, draws the approval-stamp
' boxes on the first printed page, and sets the form's startup defaults. The form's launch mode
' _ExecMode is state shared by the paste-check handler, the print handler and the startup
' override. For pasted cells, GetHyokaHyotei decides whether a cell holds a letter evaluation or a
' numeric rating. The check handler rewrites or cancels each value so that only marks allowed by
' the current scale remain. The exec handler then calls SetHyoka or SetHyotei for that cell, and
' the after handler refreshes the footer according to _Disp.
Imports System.Data.SqlClient
Imports ComShare.CS
Imports ComShare.SH
Imports ComShare.CSH
Imports ComShare.CC
Imports ComShare.CSC
Imports PRJ_Ayumi
Imports ComTeacher
Imports ComDB.DBGlobal

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "ペースト(Tabkey含む)処理"

    ''' <summary>
    ''' Runs for each pasted cell. It narrows the text, uppercases lowercase a–e, then either
    ''' accepts the value, converts it between the letter scale and the digit scale, or clears it
    ''' and sets e.Cancel. The rules depend on the launch mode, on the cell's kind, and on the scale
    ''' sizes from GetGakDankai and GetHyoteiDankai. An empty value after narrowing is left as it is
    ''' and is never cancelled.
    ''' </summary>
    Private Sub FpSpreadGak_PasteItemCheck2(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) Handles FpSpreadGak.PasteItemCheck2
        Select Case _ExecMode
            Case 起動モード.通知表
                ' The cell kind decides which scale the value must end up in. Cells that are
                ' neither HYOKA_KBN nor HYOTEI_KBN fall through with no change.
                Dim hyokaHyotei As Integer = GetHyokaHyotei(e.PasteRow, e.PasteCol)
                Select Case hyokaHyotei
                    Case HYOKA_KBN
                        'To Narrow
                        e.PasteValue = StrConv(e.PasteValue, VbStrConv.Narrow)
                        If String.IsNullOrEmpty(e.PasteValue) = False Then
                            ' Only a–e are uppercased. Any other text keeps its case and ends in
                            ' the Case Else rejection.
                            If e.PasteValue = "a" OrElse e.PasteValue = "b" OrElse e.PasteValue = "c" OrElse e.PasteValue = "d" OrElse e.PasteValue = "e" Then
                                'To Uppercase
                                e.PasteValue = StrConv(e.PasteValue, VbStrConv.Uppercase)
                            End If
                            Select Case e.PasteValue
                                ' A to C are valid on every letter scale and are kept unchanged.
                                ' The lowercase labels can no longer occur here, because they were
                                ' uppercased just above.
                                Case "A", "a", "B", "b", "C", "c"

                                ' D exists only on a scale of four or more steps. On a three-step
                                ' scale it is cleared and cancelled.
                                Case "D", "d" 'A B C D
                                    If GetGakDankai() < 4 Then
                                        e.PasteValue = String.Empty
                                        e.Cancel = True
                                    End If
                                Case "E", "e" 'A B C D E
                                    If GetGakDankai() < 5 Then
                                        e.PasteValue = String.Empty
                                        e.Cancel = True
                                    End If
                                ' Digits map onto letters counted from the bottom of the scale. On
                                ' a five-step scale 1→E, 2→D, 3→C, 4→B, 5→A; on four steps 1→D …
                                ' 4→A; on any other size 1→C, 2→B, 3→A.
                                Case "1"
                                    Select Case GetGakDankai()
                                        Case 5
                                            e.PasteValue = "E"
                                        Case 4
                                            e.PasteValue = "D"
                                        Case Else
                                            e.PasteValue = "C"
                                    End Select
                                Case "2"
                                    Select Case GetGakDankai()
                                        Case 5
                                            e.PasteValue = "D"
                                        Case 4
                                            e.PasteValue = "C"
                                        Case Else
                                            e.PasteValue = "B"
                                    End Select
                                Case "3"
                                    Select Case GetGakDankai()
                                        Case 5
                                            e.PasteValue = "C"
                                        Case 4
                                            e.PasteValue = "B"
                                        Case Else
                                            e.PasteValue = "A"
                                    End Select
                                ' A 4 has a letter only on scales of four or five steps. On a
                                ' five-step scale, 5 is the only digit that maps to A.
                                Case "4"
                                    Select Case GetGakDankai()
                                        Case 5
                                            e.PasteValue = "B"
                                        Case 4
                                            e.PasteValue = "A"
                                        Case Else
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                    End Select
                                Case "5"
                                    Select Case GetGakDankai()
                                        Case 5
                                            e.PasteValue = "A"
                                        Case 4
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                        Case Else
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                    End Select
                                ' Any other text, such as F or 6, is cleared and cancelled.
                                Case Else
                                    e.PasteValue = String.Empty
                                    e.Cancel = True
                            End Select
                        End If
                    ' Rating cells go the other way and store digits. Letters are converted to
                    ' digits, and digits are kept only if they fit the scale from GetHyoteiDankai.
                    Case HYOTEI_KBN
                        'To Narrow
                        e.PasteValue = StrConv(e.PasteValue, VbStrConv.Narrow)
                        If String.IsNullOrEmpty(e.PasteValue) = False Then
                            If e.PasteValue = "a" OrElse e.PasteValue = "b" OrElse e.PasteValue = "c" OrElse e.PasteValue = "d" OrElse e.PasteValue = "e" Then
                                'To Uppercase
                                e.PasteValue = StrConv(e.PasteValue, VbStrConv.Uppercase)
                            End If
                            Select Case e.PasteValue
                                ' A maps to the top of the rating scale. With 5 steps A→5, B→4,
                                ' C→3, D→2, E→1; with 4 steps A→4 … D→1; with 3 steps A→3, B→2,
                                ' C→1; with any other size A→2 and B→1.
                                Case "A", "a"
                                    Select Case GetHyoteiDankai()
                                        Case 5
                                            e.PasteValue = "5"
                                        Case 4
                                            e.PasteValue = "4"
                                        Case 3
                                            e.PasteValue = "3"
                                        Case Else
                                            e.PasteValue = "2"
                                    End Select
                                Case "B", "b"
                                    Select Case GetHyoteiDankai()
                                        Case 5
                                            e.PasteValue = "4"
                                        Case 4
                                            e.PasteValue = "3"
                                        Case 3
                                            e.PasteValue = "2"
                                        Case Else
                                            e.PasteValue = "1"
                                    End Select
                                Case "C", "c" 'A B C
                                    Select Case GetHyoteiDankai()
                                        Case 5
                                            e.PasteValue = "3"
                                        Case 4
                                            e.PasteValue = "2"
                                        Case 3
                                            e.PasteValue = "1"
                                        Case Else
                                            ' C has no rating on a scale of fewer than three
                                            ' steps, so the paste is dropped.
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                    End Select
                                Case "D", "d" 'A B C D
                                    Select Case GetHyoteiDankai()
                                        Case 5
                                            e.PasteValue = "2"
                                        Case 4
                                            e.PasteValue = "1"
                                        Case 3
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                        Case Else
                                            ' D needs at least four steps and E needs five; on
                                            ' smaller scales they are cleared and cancelled.
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                    End Select
                                Case "E", "e"
                                    Select Case GetHyoteiDankai()
                                        Case 5
                                            e.PasteValue = "1"
                                        Case 4
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                        Case 3
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                        Case Else
                                            e.PasteValue = String.Empty
                                            e.Cancel = True
                                    End Select
                                ' Select Case does not fall through, so the empty branches for 1
                                ' and 2 accept those digits unchanged on every scale.
                                Case "1"
                                Case "2"
                                Case "3"
                                    ' A digit is kept only if the scale reaches it. For example, a
                                    ' 4 pasted while GetHyoteiDankai returns 3 is cleared and
                                    ' cancelled.
                                    If GetHyoteiDankai() < 3 Then
                                        e.PasteValue = String.Empty
                                        e.Cancel = True
                                    End If
                                Case "4"
                                    If GetHyoteiDankai() < 4 Then
                                        e.PasteValue = String.Empty
                                        e.Cancel = True
                                    End If
                                Case "5"
                                    If GetHyoteiDankai() < 5 Then
                                        e.PasteValue = String.Empty
                                        e.Cancel = True
                                    End If
                                Case Else
                                    e.PasteValue = String.Empty
                                    e.Cancel = True
                            End Select
                        End If
                End Select

            ' This mode uses fixed three-step scales and does not consult GetGakDankai or
            ' GetHyoteiDankai.
            Case 起動モード.指導要録
                Dim hyokaHyotei As Integer = GetHyokaHyotei(e.PasteRow, e.PasteCol)
                Select Case hyokaHyotei
                    Case HYOKA_KBN
                        'To Narrow
                        e.PasteValue = StrConv(e.PasteValue, VbStrConv.Narrow)
                        If String.IsNullOrEmpty(e.PasteValue) = False Then
                            ' Only a–c are uppercased here. A lowercase d or e stays as it is and
                            ' is rejected below.
                            If e.PasteValue = "a" OrElse e.PasteValue = "b" OrElse e.PasteValue = "c" Then
                                'To Uppercase
                                e.PasteValue = StrConv(e.PasteValue, VbStrConv.Uppercase)
                            End If
                            Select Case e.PasteValue
                                Case "A", "a", "B", "b", "C", "c"

                                ' Digits map onto letters on a fixed scale: 1→C, 2→B, 3→A. Any
                                ' higher digit is rejected.
                                Case "1"
                                    e.PasteValue = "C"
                                Case "2"
                                    e.PasteValue = "B"
                                Case "3"
                                    e.PasteValue = "A"
                                Case Else
                                    e.PasteValue = String.Empty
                                    e.Cancel = True
                            End Select
                        End If
                    Case HYOTEI_KBN
                        'To Narrow
                        e.PasteValue = StrConv(e.PasteValue, VbStrConv.Narrow)
                        If String.IsNullOrEmpty(e.PasteValue) = False Then
                            If e.PasteValue = "a" OrElse e.PasteValue = "b" OrElse e.PasteValue = "c" Then
                                'To Uppercase
                                e.PasteValue = StrConv(e.PasteValue, VbStrConv.Uppercase)
                            End If
                            Select Case e.PasteValue
                                ' Letters convert to ratings A→3, B→2, C→1.
                                Case "A", "a"
                                    e.PasteValue = "3"
                                Case "B", "b"
                                    e.PasteValue = "2"
                                Case "C", "c"
                                    e.PasteValue = "1"

                                ' Digits 1 to 3 are already valid ratings and are kept. Everything
                                ' else is cleared and cancelled.
                                Case "1", "2", "3"
                                Case Else
                                    e.PasteValue = String.Empty
                                    e.Cancel = True
                            End Select
                        End If
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Writes a pasted cell through the setter that matches its kind. The cell kind comes from the
    ''' same GetHyokaHyotei lookup the check handler used, so each cell goes to the same branch as
    ''' its check. The False argument is passed in both branches.
    ''' </summary>
    Private Sub FpSpreadGak_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) Handles FpSpreadGak.PasteItemExec
        Dim hyokaHyotei As Integer = GetHyokaHyotei(e.PasteRow, e.PasteCol)
        Select Case hyokaHyotei
            Case HYOKA_KBN
                SetHyoka(e.PasteRow, e.PasteCol, False)
            Case HYOTEI_KBN
                SetHyotei(e.PasteRow, e.PasteCol, False)
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes the footer for the layout currently shown. Both footer setters get -1, -1, since
    ''' the refresh is not tied to one pasted cell.
    ''' </summary>
    Private Sub FpSpreadGak_PasteItemAfter(ByVal sender As Object, ByVal e As ComSpread.PasteItemAfterEventArgs) Handles FpSpreadGak.PasteItemAfter
        Select Case _Disp
            Case 観点の位置.左側
                Me.SetFooterInfoL(-1, -1)
            Case 観点の位置.上側
                Me.SetFooterInfoU(-1, -1)
        End Select
        ' Puts the grid back into edit mode once the paste has been handled.
        Me.FpSpreadGak.EditMode = True
    End Sub

#End Region

#Region "印刷処理"

    ''' <summary>
    ''' Draws a row of stamp boxes, each with a title band, onto the print background of page 1. The
    ''' number of boxes and their titles come from the print-default record for the current launch
    ''' mode.
    ''' </summary>
    Private Sub FpSpreadGak_PrintBackground(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.PrintBackgroundEventArgs) Handles FpSpreadGak.PrintBackground
        Dim defData As TC_PRINT_DEFAULT = Nothing
        ' A different record key is looked up for each launch mode. Both records use the same
        ' fields: S01 holds the box count and S02–S06 hold the titles.
        Select Case _ExecMode
            Case 起動モード.通知表
                defData = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                defData = G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        ' A count of zero or less draws nothing. Every later page also draws nothing.
        If CInt(defData.S01) > 0 AndAlso e.PageNumber = 1 Then
            Dim startX As Integer = _KeninX
            Dim fnt As New Font("ＭＳ ゴシック", 7.75, FontStyle.Regular, GraphicsUnit.Point)
            Dim format As New StringFormat
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center
            Dim findName As String = String.Empty

            ' Boxes are placed from right to left, starting at _KeninX. With S01 = "3", box 3
            ' (title S04) sits at _KeninX, box 2 (S03) at _KeninX − KENIN_WIDTH, and box 1 (S02)
            ' at _KeninX − 2×KENIN_WIDTH. S02 therefore ends up leftmost.
            For i As Integer = CInt(defData.S01) To 1 Step -1

                Dim rectangle As New Rectangle(startX, KENIN_Y, KENIN_WIDTH, KENIN_HEIGHT)
                ' The text rectangle covers only the top KENIN_T_HEIGHT of the box, so each title
                ' is centred in the band above the dividing line.
                Dim rectangleF As New RectangleF(startX, KENIN_Y, KENIN_WIDTH, KENIN_T_HEIGHT)
                e.Graphics.DrawRectangle(Pens.Black, rectangle)
                e.Graphics.DrawLine(Pens.Black, startX, KENIN_Y + KENIN_T_HEIGHT, startX + KENIN_WIDTH, KENIN_Y + KENIN_T_HEIGHT)

                findName = String.Empty
                ' Only boxes 1 to 5 have a title field. Any box numbered above 5 is drawn with an
                ' empty title.
                Select Case i
                    Case 1 : findName = defData.S02
                    Case 2 : findName = defData.S03
                    Case 3 : findName = defData.S04
                    Case 4 : findName = defData.S05
                    Case 5 : findName = defData.S06
                End Select
                e.Graphics.DrawString(findName, fnt, Brushes.Black, rectangleF, format)
                ' Steps one box width to the left for the next, lower-numbered box.
                startX = startX - KENIN_WIDTH
            Next
            format.Dispose()
            fnt.Dispose()
        End If

    End Sub

#End Region

#Region "デフォルトオーバーライド"

    ''' <summary>
    ''' Sets the menu number and the term-combo type before the form's data classes are initialised,
    ''' according to _ExecMode.
    ''' </summary>
    Protected Overrides Sub PreInitialDataClass()
        Select Case _ExecMode
            Case 起動モード.通知表
                Me.MenuNo = clsCst.メニューNO.通知表作成
                Dim defData As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
                ' The launch mode with the term combo reads the F_KoumuSettei print default. An
                ' S01 of exactly "5" selects 学期種類.外国人, and any other value selects 学期種類.一学期.
                If defData.S01 = "5" Then
                    Me.学期コンボ種類 = 学期種類.外国人
                Else
                    Me.学期コンボ種類 = 学期種類.一学期
                End If
            Case 起動モード.指導要録
                Me.MenuNo = clsCst.メニューNO.指導要録
                Me.学期コンボ種類 = 学期種類.一学期
        End Select
        ' In both modes the Excel button gets the same image name.
        With btnExcel
            .ImageName = "B_連携用データ出力"
        End With
    End Sub

#End Region

End Class
