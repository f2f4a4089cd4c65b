' Sets up the FarPoint spread on this form where row 0 is a header row and each later row holds a
' name in column 0 plus text cells for evaluations. SetSpreadStyle formats the header cells and
' then every data row. The columns it makes editable depend on DataType and on
' ComShare.GL.clsGlobal.G_Gaki. For データ種別.外国語活動 it hands each row to SetHojoboHyokaCell and
' SetSyokenCell, using GetGaikokugoType and GetGaikokugoCol to choose the layout, and it asks
' CheckRightLine which columns get a right border. SetSpreadHeaderText then fills the header
' labels by _ExecMode and DataType, taking term names and viewpoint names from the DBGlobal lookup
' lists.
Imports ComDB.Util.DBUtil
Imports System.Data.Common
Imports ComFunc.SQLCmnHensyu
Imports System.Data.SqlClient
Imports ComDB


Imports ComFunc.GlobalMethod

Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

#Region "メンバー"

#Region "起動モード"

#End Region
#Region "色"
#End Region
#Region "コントロール"
#End Region
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Read by SetSpreadStyle, CheckRightLine and SetSpreadHeaderText to choose the layout, so it
    ''' has to be assigned before any of them runs.
    ''' </summary>
    Public Property DataType As データ種別

#End Region

#Region "スプレッドの所見の幅、読み取り専用設定"

    'スプレッドの所見の幅、読み取り専用設定
    Private Sub SetSpreadStyle()
        'ヘッダー非表示設定
        FpSpread1_Sheet1.RowHeader.Visible = False
        ' With the built-in headers hidden, sheet row 0 acts as the visible header row, and the
        ' loop below starts at row 1 for that reason.
        FpSpread1_Sheet1.ColumnHeader.Visible = False
        With FpSpread1
            'Headerのセル設定
            Call .CustomCellSetText(0, 0, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(0, 0).BackColor = CLR_HeaderB
            FpSpread1_Sheet1.Cells(0, 0).ForeColor = CLR_HeaderF
            Call .CustomCellSetLineOnly(0, 0, Color.Black, 1, True, True, True, True)
            Call .CustomCellSetText(0, 2, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(0, 2).BackColor = CLR_HeaderB
            FpSpread1_Sheet1.Cells(0, 2).ForeColor = CLR_HeaderF
            Call .CustomCellSetLineOnly(0, 2, Color.Black, 1, False, True, True, True)
            Call .CustomCellSetText(0, 3, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(0, 3).BackColor = CLR_HeaderB
            FpSpread1_Sheet1.Cells(0, 3).ForeColor = CLR_HeaderF
            Call .CustomCellSetLineOnly(0, 3, Color.Black, 1, False, True, True, True)
            Call .CustomCellSetText(0, 4, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(0, 4).BackColor = CLR_HeaderB
            FpSpread1_Sheet1.Cells(0, 4).ForeColor = CLR_HeaderF
            Call .CustomCellSetLineOnly(0, 4, Color.Black, 1, False, True, True, True)

            ' Columns 5 to 10 of the header row are formatted with one range call. This matches
            ' the data rows, where those columns are also treated as one block for most data
            ' types.
            Call .CustomCellSetText(0, 5, 0, 10, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
            FpSpread1_Sheet1.Cells(0, 5, 0, 10).BackColor = CLR_HeaderB
            FpSpread1_Sheet1.Cells(0, 5).ForeColor = CLR_HeaderF
            FpSpread1_Sheet1.Cells(0, 6).BackColor = CLR_HeaderB
            FpSpread1_Sheet1.Cells(0, 6).ForeColor = CLR_HeaderF
            FpSpread1_Sheet1.Cells(0, 7).BackColor = CLR_HeaderB
            FpSpread1_Sheet1.Cells(0, 7).ForeColor = CLR_HeaderF
            Call .CustomCellSetLineOnly(0, 5, 0, 10, Color.Black, 1, False, True, True, True)

            ' Exactly one of these three flags ends up False. Each flag controls one of the three
            ' per-term columns, so only one term column is editable at a time.
            Dim readOnly1 As Boolean = True
            Dim readOnly2 As Boolean = True
            Dim readOnly3 As Boolean = True

            ' Example: G_Gaki = 2 clears readOnly2, which leaves column 3 editable and columns 2
            ' and 4 read-only. Any value other than 1 or 2, including 0, falls to the Else branch
            ' and unlocks column 4.
            If ComShare.GL.clsGlobal.G_Gaki = 1 Then
                readOnly1 = False
            ElseIf ComShare.GL.clsGlobal.G_Gaki = 2 Then
                readOnly2 = False
            Else
                readOnly3 = False
            End If

            '各行の処理
            For row As Integer = 1 To FpSpread1_Sheet1.RowCount - 1

                ' Column 0 is right-aligned and column 1 left-aligned. Both are vertically centred
                ' with the IME disabled, and neither is ever made editable here.
                Call .CustomCellSetText(row, 0, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)
                Call .CustomCellSetText(row, 1, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Disable, True, False)

                ' For 外国語活動 the fixed columns 2 to 4 are skipped, because that layout places its
                ' cells through GetGaikokugoCol instead.
                If DataType <> データ種別.外国語活動 Then
                    ' The last argument gets the inverse of the read-only flag, so it is True only
                    ' for the one term column left editable.
                    Call .CustomCellSetText(row, 2, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, False, Not readOnly1)
                    ' The cast assumes the preceding CustomCellSetText call left a TextCellType on
                    ' the cell.
                    CType(FpSpread1_Sheet1.Cells(row, 2).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 2).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly = readOnly1
                    ' Only locked cells are recoloured with CLR_ReadOnly1, and the editable term
                    ' column keeps its existing back colour.
                    If readOnly1 Then
                        FpSpread1_Sheet1.Cells(row, 2).BackColor = CLR_ReadOnly1
                    End If

                    Call .CustomCellSetText(row, 3, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, False, Not readOnly2)
                    CType(FpSpread1_Sheet1.Cells(row, 3).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 3).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly = readOnly2
                    If readOnly2 Then
                        FpSpread1_Sheet1.Cells(row, 3).BackColor = CLR_ReadOnly1
                    End If

                    Call .CustomCellSetText(row, 4, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, False, Not readOnly3)
                    CType(FpSpread1_Sheet1.Cells(row, 4).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 4).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly = readOnly3
                    If readOnly3 Then
                        FpSpread1_Sheet1.Cells(row, 4).BackColor = CLR_ReadOnly1
                    End If

                End If


                If DataType = データ種別.外国語活動 Then
                    ' GetGaikokugoType is evaluated for every row, so all rows take the same
                    ' branch only if its result does not change during the loop.
                    Select Case GetGaikokugoType()
                        Case EnumGaikokugoType.観点補助簿
                            SetHojoboHyokaCell(row)

                            ' Passing False makes the viewpoint columns editable whatever G_Gaki
                            ' is. Only the 所見年間 branch below applies the per-term flags.
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.観点１), False)
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.観点２), False)
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.観点３), False)

                        Case EnumGaikokugoType.観点
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.観点１), False)
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.観点２), False)
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.観点３), False)

                        Case EnumGaikokugoType.所見補助簿
                            SetHojoboHyokaCell(row)

                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.所見), False)

                        Case EnumGaikokugoType.所見学期
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.所見), False)

                        Case EnumGaikokugoType.所見年間
                            ' 所見年間 is the only 外国語活動 layout that locks cells by term. It uses the
                            ' same three flags as columns 2 to 4 in the other data types.
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.所見１学期), readOnly1)
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.所見２学期), readOnly2)
                            SetSyokenCell(row, GetGaikokugoCol(EnumGaikokugoCol.所見３学期), readOnly3)
                    End Select

                Else
                    ' Columns 5 to 10 are formatted as one range with True as the last argument,
                    ' so this block is not tied to G_Gaki.
                    Call .CustomCellSetText(row, 5, row, 10, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, False, True)

                    ' Each cell in the range is cast on its own, which relies on the range call
                    ' having given every one of columns 5 to 10 a TextCellType.
                    CType(FpSpread1_Sheet1.Cells(row, 5).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 6).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 7).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 8).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 9).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                    CType(FpSpread1_Sheet1.Cells(row, 10).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
                End If
                ' Data rows are fixed at height 60 so that several lines of text stay visible.
                FpSpread1_Sheet1.Rows(row).Height = 60
                ' Example: with RowCount = 31 the data rows are 1 to 30, and only row 30 gets a
                ' bottom border that closes the grid.
                Dim bottomLine As Boolean = False
                If row = FpSpread1_Sheet1.RowCount - 1 Then
                    bottomLine = True
                End If
                ' Column 0 gets no right border from this call, while column 1 always gets one,
                ' which separates the name block from the evaluation columns.
                Call .CustomCellSetLineOnly(row, 0, Color.Black, 1, False, False, False, bottomLine)
                Call .CustomCellSetLineOnly(row, 1, Color.Black, 1, False, False, True, bottomLine)
                ' Right borders for columns 2 to 10 come from CheckRightLine, so changing which
                ' columns are visible or merged means updating that function too.
                For col As Integer = 2 To 10
                    Call .CustomCellSetLineOnly(row, col, Color.Black, 1, False, False, CheckRightLine(col), bottomLine)
                Next col
            Next row
        End With
    End Sub

    ''' <summary>
    ''' Formats the three 補助簿 columns of one row as centred cells and always locks them, whatever
    ''' G_Gaki is. Unlike SetSyokenCell, it sets no read-only back colour and no focus position.
    ''' </summary>
    Private Sub SetHojoboHyokaCell(ByVal intRow As Integer)
        Call FpSpread1.CustomCellSetText(intRow, GetGaikokugoCol(EnumGaikokugoCol.補助簿１), FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal,
                                            True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
        ' The cast again relies on CustomCellSetText having installed a TextCellType on this cell.
        CType(FpSpread1_Sheet1.Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.補助簿１)).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly = True



        Call FpSpread1.CustomCellSetText(intRow, GetGaikokugoCol(EnumGaikokugoCol.補助簿２), FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal,
                                            True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
        CType(FpSpread1_Sheet1.Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.補助簿２)).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly = True


        Call FpSpread1.CustomCellSetText(intRow, GetGaikokugoCol(EnumGaikokugoCol.補助簿３), FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal,
                                            True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, True, False)
        CType(FpSpread1_Sheet1.Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.補助簿３)).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly = True

    End Sub

    ''' <summary>
    ''' Public helper that turns one cell into a left/top aligned text cell with the Hiragana IME.
    ''' It locks the cell and paints it CLR_ReadOnly1 when blnReadOnly is True. Called with False,
    ''' it does not reset a back colour set earlier.
    ''' </summary>
    Public Sub SetSyokenCell(ByVal intRow As Integer, ByVal intCol As Integer, ByVal blnReadOnly As Boolean)
        Call FpSpread1.CustomCellSetText(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal,
                                              True, True, "ＭＳ ゴシック", 11.25, FontStyle.Regular, ImeMode.Hiragana, False, Not blnReadOnly)
        ' The focus position and the ReadOnly flag are set on the cell type that the preceding
        ' call assigned, so that call has to come first.
        CType(FpSpread1_Sheet1.Cells(intRow, intCol).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.MouseDown
        CType(FpSpread1_Sheet1.Cells(intRow, intCol).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly = blnReadOnly
        If blnReadOnly Then
            FpSpread1_Sheet1.Cells(intRow, intCol).BackColor = CLR_ReadOnly1
        End If

    End Sub

    ''' <summary>
    ''' Decides whether a data cell in column intCol gets a right border, and SetSpreadStyle calls
    ''' it for columns 2 to 10 of every data row.
    ''' </summary>
    Private Function CheckRightLine(ByVal intCol As Integer) As Boolean
        ' Hidden columns are checked first, so no layout rule below can draw a border on an
        ' invisible column.
        If FpSpread1_Sheet1.Columns(intCol).Visible = False Then
            '非表示の列は表示なし
            Return False
        End If

        ' For 外国語活動 the bordered columns are the last column of each visible group, found by
        ' comparing against GetGaikokugoCol positions.
        If DataType = データ種別.外国語活動 Then
            Select Case GetGaikokugoType()
                Case EnumGaikokugoType.観点補助簿,
                     EnumGaikokugoType.観点
                    ' Both viewpoint layouts border the three 観点 columns. In 観点補助簿 the 補助簿 columns
                    ' before them get no right border, so each pair reads as one block under its
                    ' spanning header.
                    If intCol = GetGaikokugoCol(EnumGaikokugoCol.観点１) _
                   OrElse intCol = GetGaikokugoCol(EnumGaikokugoCol.観点２) _
                   OrElse intCol = GetGaikokugoCol(EnumGaikokugoCol.観点３) Then
                        Return True
                    End If

                Case EnumGaikokugoType.所見補助簿
                    ' In 所見補助簿 a border closes the 補助簿 group at 補助簿３ and another follows the 所見
                    ' column.
                    If intCol = GetGaikokugoCol(EnumGaikokugoCol.補助簿３) _
                   OrElse intCol = GetGaikokugoCol(EnumGaikokugoCol.所見) Then
                        Return True
                    End If
                Case EnumGaikokugoType.所見学期
                    If intCol = GetGaikokugoCol(EnumGaikokugoCol.所見) Then
                        Return True
                    End If
                Case EnumGaikokugoType.所見年間
                    If intCol = GetGaikokugoCol(EnumGaikokugoCol.所見１学期) _
                   OrElse intCol = GetGaikokugoCol(EnumGaikokugoCol.所見２学期) _
                   OrElse intCol = GetGaikokugoCol(EnumGaikokugoCol.所見３学期) Then
                        Return True
                    End If
            End Select
            ' Any column not matched above, or any 外国語活動 type without a case here, gets no right
            ' border.
            Return False

        Else
            ' For the other data types the column numbers are fixed. Columns 2, 3, 4 and 7 are
            ' always bordered, column 6 never is, and anything past 7 gets none.
            Select Case intCol
                Case 2 : Return True
                Case 3 : Return True

                Case 4 : Return True
                    '総合所見以外は５列目は残りの列をマージしているため関係なし。
                Case 5 : If DataType = データ種別.総合所見 OrElse DataType = データ種別.道徳 Then Return True Else Return False
                Case 6 : Return False
                ' Column 7 closes the 学習活動/観点/評価 group used by 総合的な学習の記録. The other data types
                ' treat columns 5 and onward as one merged area.
                Case 7 : Return True
                Case Else : Return False
            End Select
        End If

    End Function
#End Region

#Region "スプレッドのヘッダーテキスト設定-SetSpreadHeaderText"
    ''' <summary>
    ''' Writes the header-row labels, and it must run after the columns are in place because it
    ''' addresses header cells through GetGaikokugoCol.
    ''' </summary>
    Private Sub SetSpreadHeaderText()

        ' Column 0 is labelled the same in every mode, and it is the only label set when _ExecMode
        ' matches neither case below.
        FpSpread1_Sheet1.Cells(0, 0).Value = "名前"

        Select Case _ExecMode
            Case 起動モード.通知表
                Select Case DataType
                    Case データ種別.総合所見
                        ' Each term label wraps the term name from L_SY_GAKI in brackets. For
                        ' example, if FindData(Gakisei, 1).NmGaki is "T1", column 2 reads
                        ' "総合所見【T1】". The result is dereferenced directly, so an entry must exist
                        ' for each of terms 1 to 3.
                        FpSpread1_Sheet1.Cells(0, 2).Value = "総合所見【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 3).Value = "総合所見【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 4).Value = "総合所見【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 5).Value = "総合所見"

                    Case データ種別.総合的な学習の記録
                        FpSpread1_Sheet1.Cells(0, 2).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 3).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 4).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 5).Value = "学習活動"
                        FpSpread1_Sheet1.Cells(0, 6).Value = "観点"
                        FpSpread1_Sheet1.Cells(0, 7).Value = "評価"
                    Case データ種別.外国語活動
                        ' The three viewpoint records are fetched up front for every 外国語活動 layout,
                        ' even though 所見学期 and 所見年間 never read them.
                        Dim Kanten1 As ComSys.SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(11, 0))
                        Dim Kanten2 As ComSys.SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(12, 0))
                        Dim Kanten3 As ComSys.SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(13, 0))

                        Select Case GetGaikokugoType()
                            Case EnumGaikokugoType.観点補助簿, EnumGaikokugoType.観点
                                ' GetGaikokugoType is read a second time to separate the two
                                ' viewpoint layouts that share this Case.
                                If GetGaikokugoType() = EnumGaikokugoType.観点補助簿 Then
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿１)).Value = Kanten1.KantenSeiNm
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿２)).Value = Kanten2.KantenSeiNm
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿３)).Value = Kanten3.KantenSeiNm

                                    ' In 観点補助簿 each viewpoint name is placed on its 補助簿 column and
                                    ' spans two columns, covering that column and the next one.
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿１)).ColumnSpan = 2
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿２)).ColumnSpan = 2
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿３)).ColumnSpan = 2
                                Else
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.観点１)).Value = Kanten1.KantenSeiNm
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.観点２)).Value = Kanten2.KantenSeiNm
                                    FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.観点３)).Value = Kanten3.KantenSeiNm
                                End If

                            Case EnumGaikokugoType.所見補助簿
                                ' 所見補助簿 labels the 補助簿 columns with KantenRkNm rather than the
                                ' KantenSeiNm used by the viewpoint layouts.
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿１)).Value = Kanten1.KantenRkNm
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿２)).Value = Kanten2.KantenRkNm
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.補助簿３)).Value = Kanten3.KantenRkNm


                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見)).Value = "評価"

                            Case EnumGaikokugoType.所見学期
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見)).Value = "評価"
                            Case EnumGaikokugoType.所見年間
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見１学期)).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見２学期)).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見３学期)).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"

                        End Select

                    Case データ種別.道徳
                        FpSpread1_Sheet1.Cells(0, 2).Value = "道徳【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 3).Value = "道徳【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 4).Value = "道徳【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                        FpSpread1_Sheet1.Cells(0, 5).Value = "学習状況及び道徳性に係る成長の様子"
                End Select
            ' In 指導要録 mode fewer labels are written. Columns that no branch here touches keep
            ' whatever value they already hold.
            Case 起動モード.指導要録
                Select Case DataType
                    Case データ種別.総合所見
                        ' The three per-term header cells are blanked for 総合所見 in this mode, while
                        ' column 5 keeps a label.
                        FpSpread1_Sheet1.Cells(0, 2).Value = String.Empty
                        FpSpread1_Sheet1.Cells(0, 3).Value = String.Empty
                        FpSpread1_Sheet1.Cells(0, 4).Value = String.Empty

                        FpSpread1_Sheet1.Cells(0, 5).Value = "総合所見"
                    ' Only columns 5 to 7 are labelled here, so headers 2 to 4 are not written in
                    ' this mode for this type.
                    Case データ種別.総合的な学習の記録
                        FpSpread1_Sheet1.Cells(0, 5).Value = "学習活動"
                        FpSpread1_Sheet1.Cells(0, 6).Value = "観点"
                        FpSpread1_Sheet1.Cells(0, 7).Value = "評価"

                    Case データ種別.外国語活動
                        ' Only the 観点, 所見学期 and 所見年間 layouts get labels in this mode. 観点補助簿 and
                        ' 所見補助簿 fall through with only column 0 set.
                        Select Case GetGaikokugoType()
                            Case EnumGaikokugoType.観点
                                Dim Kanten1 As ComSys.SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(11, 0))
                                Dim Kanten2 As ComSys.SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(12, 0))
                                Dim Kanten3 As ComSys.SY_KANTEN = DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(13, 0))

                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.観点１)).Value = Kanten1.KantenSeiNm
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.観点２)).Value = Kanten2.KantenSeiNm
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.観点３)).Value = Kanten3.KantenSeiNm
                            Case EnumGaikokugoType.所見学期
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見)).Value = "評価"
                            Case EnumGaikokugoType.所見年間
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見１学期)).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見２学期)).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                                FpSpread1_Sheet1.Cells(0, GetGaikokugoCol(EnumGaikokugoCol.所見３学期)).Value = "評価【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                        End Select

                    ' For 道徳 in this mode only the merged column 5 is labelled, and columns 2 to 4
                    ' are left as they were.
                    Case データ種別.道徳
                        FpSpread1_Sheet1.Cells(0, 5).Value = "学習状況及び道徳性に係る成長の様子"
                End Select
        End Select

    End Sub
#End Region
End Class
