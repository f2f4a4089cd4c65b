' Builds a three-row footer grid that lines up with the last three rows and the columns of a given
' main sheet, so Initialize must run after the main sheet has its final size. Row heights and
' column widths are copied from the main sheet. The first three columns are frozen and merged into
' one label cell per row, and the labels come from the print-default evaluation symbols.
Imports ComTeacher

Public Class SeikatuRowFooterSpread
    Inherits ComSpread.ComSpread

    Public Sub Initialize(main As SeikatuMainSpread)

        '共通設定
        Me.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Me.InterfaceRenderer = Nothing
        Me.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.EditModePermanent = True
        Me.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.ContextMenuStrip = Nothing

        'スプレッドの初期化
        Me.ActiveSheet.RowCount = 3
        ' The footer has three fewer columns than the main sheet; for example a main sheet of 40
        ' columns gives 37 here, with columns 3 to 36 all taking the main sheet's column 3 width.
        Me.ActiveSheet.ColumnCount = main.ActiveSheet.ColumnCount - 3
        Me.ActiveSheet.FrozenColumnCount = 3

        'Sizeの設定
        Dim r1 As Integer = main.ActiveSheet.RowCount - 3
        ' Footer rows 0, 1 and 2 copy the heights of the main sheet's last three rows, so the main
        ' sheet needs at least three rows.
        Dim r2 As Integer = main.ActiveSheet.RowCount - 2
        Dim r3 As Integer = main.ActiveSheet.RowCount - 1
        Me.ActiveSheet.Rows(0).Height = main.ActiveSheet.Rows(r1).Height
        Me.ActiveSheet.Rows(1).Height = main.ActiveSheet.Rows(r2).Height
        Me.ActiveSheet.Rows(2).Height = main.ActiveSheet.Rows(r3).Height
        Me.ActiveSheet.Columns(0).Width = main.ActiveSheet.Columns(0).Width
        Me.ActiveSheet.Columns(1).Width = main.ActiveSheet.Columns(1).Width
        Me.ActiveSheet.Columns(2).Width = main.ActiveSheet.Columns(2).Width
        Me.ActiveSheet.Columns(3, Me.ActiveSheet.ColumnCount - 1).Width = main.ActiveSheet.Columns(3).Width

        Me.ActiveSheet.Cells(0, 0).ColumnSpan = 3
        Me.ActiveSheet.Cells(1, 0).ColumnSpan = 3
        Me.ActiveSheet.Cells(2, 0).ColumnSpan = 3

        'Spreadのセル設定
        'ヘッダー
        Call Me.CustomCellSetLineOnly(0, 0, 2, 0, Color.Black, 1, False, False, True, False)
        Call Me.CustomCellSetLineOnly(0, 0, 0, 2, Color.Black, 1, False, False, False, True)
        Call Me.CustomCellSetLineOnly(1, 0, 1, 2, Color.Black, 1, False, False, False, True)
        Call Me.CustomCellSetLineOnly(2, 0, 2, Me.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)

        Dim ch As New ComSpread.ComHeaderDefine
        'データ範囲
        Me.SetTextCellType(ch, 0, 0, 2, Me.ActiveSheet.ColumnCount - 1)

        '形態への転記
        Dim tp As TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()
        ' The three symbols S01 to S03 fill the merged label cells, one per footer row.
        Me.ActiveSheet.Cells(0, 0).Value = tp.S01
        Me.ActiveSheet.Cells(1, 0).Value = tp.S02
        Me.ActiveSheet.Cells(2, 0).Value = tp.S03

        'スペーサー
        For i As Integer = 2 To Me.ActiveSheet.ColumnCount - 1
            ' Draws a line on each column from 2 to the last across all three rows, with the same
            ' flags as the first header call.
            Call Me.CustomCellSetLineOnly(0, i, 2, i, Color.Black, 1, False, False, True, False)
        Next

    End Sub

End Class
