Imports FarPoint.Win.Spread
Imports CSp = ComSpread.ComSpread

''' <summary>The grid rules the screens rest on: key moves (CustomSetNextCell), checked paste, spans and lines.</summary>
Public Class GridTests

    ''' <summary>
    ''' The grid gets a fixed size of 600 by 400 and the given row and column counts; nothing else
    ''' is set, so each test adds only the cell states it checks.
    ''' </summary>
    Private Shared Function NewGrid(rows As Integer, cols As Integer) As CSp
        Dim g As New CSp With {.Size = New System.Drawing.Size(600, 400)}
        g.ActiveSheet.RowCount = rows
        g.ActiveSheet.ColumnCount = cols
        Return g
    End Function

    <Fact>
    Public Sub NextCellSkipsLockedHiddenAndNonTabStopCells()
        Dim g As CSp = NewGrid(5, 5)
        Dim s As SheetView = g.ActiveSheet
        ' Columns 1, 2 and 3 are each made unreachable in a different way: locked, not a tab stop,
        ' hidden. An east move from (0,0) must pass all three and land on column 4.
        s.Cells(0, 1).Locked = True
        s.Cells(0, 2).TabStop = False
        s.Columns(3).Visible = False
        s.SetActiveCell(0, 0)
        Dim entered As New List(Of String)
        AddHandler g.EnterCell, Sub(o, e) entered.Add(e.Row & "," & e.Column)
        Assert.True(g.CustomSetNextCell(CSp.移動方向.東, 0, 0, False, True))
        Assert.Equal(4, s.ActiveColumnIndex)
        ' EnterCell fires once, for the cell landed on only; the skipped cells raise nothing.
        Assert.Equal({"0,4"}, entered.ToArray())
        ' With row 1 hidden, a south move from row 0 lands on row 2.
        s.Rows(1).Visible = False
        g.CustomSetNextCell(CSp.移動方向.南, 0, 4, False, True)
        Assert.Equal(2, s.ActiveRowIndex)
    End Sub

    <Fact>
    Public Sub WrappingMovesGoToTheNextRowAndEdgesFollowTheSettings()
        Dim g As CSp = NewGrid(3, 3)
        Dim s As SheetView = g.ActiveSheet
        s.SetActiveCell(0, 2)
        ' 次のセルに移動 from the last column wraps to the first column of the next row, here (0,2) to
        ' (1,0), and 前のセルに移動 wraps back the same way.
        g.CustomSetNextCell(CSp.移動方向.次のセルに移動, 0, 2, False, True)
        Assert.Equal(New Integer() {1, 0}, New Integer() {s.ActiveRowIndex, s.ActiveColumnIndex})
        g.CustomSetNextCell(CSp.移動方向.前のセルに移動, 1, 0, False, True)
        Assert.Equal(New Integer() {0, 2}, New Integer() {s.ActiveRowIndex, s.ActiveColumnIndex})
        ' past the last row: なし stays, NextCell goes on to the next column's first cell
        s.SetActiveCell(2, 0)
        ' LastExecActionV decides a downward move from the last row: with なし the call returns
        ' False and the cell stays at row 2; with NextCell it goes to the first row of the next
        ' column, (0,1).
        g.LastExecActionV = CSp.最終セルアクション.なし
        Assert.False(g.CustomSetNextCell(CSp.移動方向.下, 2, 0, False, True))
        Assert.Equal(2, s.ActiveRowIndex)
        g.LastExecActionV = CSp.最終セルアクション.NextCell
        g.CustomSetNextCell(CSp.移動方向.下, 2, 0, False, True)
        Assert.Equal(New Integer() {0, 1}, New Integer() {s.ActiveRowIndex, s.ActiveColumnIndex})
    End Sub

    <Fact>
    Public Sub MovesJumpOverSpansAndLandOnTheirFirstCell()
        Dim g As CSp = NewGrid(6, 3)
        Dim s As SheetView = g.ActiveSheet
        ' Rows 1 to 3 of column 0 form one span anchored at row 1. Down from row 0 lands on the
        ' anchor, and down from row 1 jumps past the covered rows to row 4. SpanAnchor gives a
        ' Point of (column, row).
        s.Cells(1, 0).RowSpan = 3
        s.SetActiveCell(0, 0)
        g.CustomSetNextCell(CSp.移動方向.下, 0, 0, False, True)
        Assert.Equal(1, s.ActiveRowIndex)
        g.CustomSetNextCell(CSp.移動方向.下, 1, 0, False, True)
        Assert.Equal(4, s.ActiveRowIndex)
        Assert.Equal(New System.Drawing.Point(0, 1), s.SpanAnchor(3, 0))
        ' removing rows above a span moves it with its cells
        s.Rows.Remove(0, 1)
        Assert.Equal(3, s.Cells(0, 0).RowSpan)
        Assert.Equal(New System.Drawing.Point(0, 0), s.SpanAnchor(2, 0))
    End Sub

    <Fact>
    Public Sub LeaveCellCancelKeepsTheActiveCell()
        Dim g As CSp = NewGrid(3, 3)
        g.ActiveSheet.SetActiveCell(0, 0)
        ' The handler cancels any move into column 1, so the call returns False and the active
        ' column stays 0.
        AddHandler g.LeaveCell, Sub(o, e) e.Cancel = (e.NewColumn = 1)
        Assert.False(g.CustomSetNextCell(CSp.移動方向.右, 0, 0, False, True))
        Assert.Equal(0, g.ActiveSheet.ActiveColumnIndex)
    End Sub

    <Fact>
    Public Sub PasteChecksRowsAndCellsAndReportsWhatItWrote()
        Dim g As CSp = NewGrid(5, 3)
        Dim s As SheetView = g.ActiveSheet
        s.Cells(1, 1).Locked = True
        s.Rows(2).Visible = False
        s.SetActiveCell(0, 0)
        Dim execs As New List(Of String)
        Dim afters As Integer = 0
        ' The handlers refuse row 3, cancel the value "x" and upper-case the rest. Traced: "a x"
        ' goes to row 0, giving A with x dropped. "b c" goes to row 1, where c meets the locked
        ' cell. "skip" passes over hidden row 2 to row 3, which is refused. The quoted "d" line
        ' break "e" lands on row 4. PasteItemExec fires only for the three cells written, and
        ' PasteItemAfter fires once for the whole paste.
        AddHandler g.PasteEnabledCheckRow, Sub(o, e) e.Cancel = (e.PasteRow = 3)
        AddHandler g.PasteItemCheck2, Sub(o, e)
                                          If e.PasteValue = "x" Then e.Cancel = True
                                          e.PasteValue = e.PasteValue.ToUpper()
                                      End Sub
        AddHandler g.PasteItemExec, Sub(o, e) execs.Add(e.PasteRow & "," & e.PasteCol)
        AddHandler g.PasteItemAfter, Sub(o, e) afters += 1
        ' Excel's format: tabs between cells, CRLF after rows, quotes around a cell with a line break
        g.PasteText("a" & vbTab & "x" & vbCrLf & "b" & vbTab & "c" & vbCrLf & "skip" & vbCrLf & """d" & vbLf & "e""" & vbCrLf)
        Assert.Equal("A", s.Cells(0, 0).Text)
        Assert.Equal("", s.Cells(0, 1).Text)        ' cancelled by PasteItemCheck2
        Assert.Equal("B", s.Cells(1, 0).Text)
        Assert.Equal("", s.Cells(1, 1).Text)        ' locked
        Assert.Equal("", s.Cells(2, 0).Text)        ' hidden row is passed over
        Assert.Equal("", s.Cells(3, 0).Text)        ' row cancelled by PasteEnabledCheckRow
        Assert.Equal("D" & vbLf & "E", s.Cells(4, 0).Text)
        Assert.Equal({"0,0", "1,0", "4,0"}, execs.ToArray())
        Assert.Equal(1, afters)
        Assert.True(g.CellModified)
    End Sub

    <Fact>
    Public Sub PasteLimitsColumnsAndSingleValueWithoutExcel()
        Dim g As CSp = NewGrid(2, 4)
        g.ActiveSheet.SetActiveCell(0, 0)
        ' ColumnsFromExcel = 2 keeps only the first two values of a row, so "3" is dropped. With
        ' PasteFromExcel False, only the first value, "7", reaches the active cell.
        g.ColumnsFromExcel = 2
        g.PasteText("1" & vbTab & "2" & vbTab & "3" & vbCrLf)
        Assert.Equal("", g.ActiveSheet.Cells(0, 2).Text)
        g.PasteFromExcel = False
        g.ActiveSheet.SetActiveCell(1, 0)
        g.PasteText("7" & vbTab & "8" & vbCrLf & "9")
        Assert.Equal("7", g.ActiveSheet.Cells(1, 0).Text)
        Assert.Equal("", g.ActiveSheet.Cells(1, 1).Text)
    End Sub

    <Fact>
    Public Sub LineOnlyAddsSidesToTheLinesAlreadyThere()
        ' The column footer reads the main grid's LineBorder.Bottom to find where a group ends.
        Dim g As CSp = NewGrid(4, 4)
        ' Going by the asserts, the first call draws the right side down column 3 and the second
        ' the bottom along row 2. Cell (2,3) ends with both sides, so the second call keeps the
        ' right side already there, and (1,3) gets no bottom.
        g.CustomCellSetLineOnly(0, 3, 3, 3, System.Drawing.Color.Black, 1, , , True, )
        g.CustomCellSetLineOnly(2, 0, 2, 3, System.Drawing.Color.Black, 1, , , , True)
        Dim b As FarPoint.Win.LineBorder = DirectCast(g.ActiveSheet.Cells(2, 3).Border, FarPoint.Win.LineBorder)
        Assert.True(b.Right)
        Assert.True(b.Bottom)
        Assert.False(DirectCast(g.ActiveSheet.Cells(1, 3).Border, FarPoint.Win.LineBorder).Bottom)
    End Sub

    <Fact>
    Public Sub CheckBoxChangeRaisesCheckedChanged()
        Dim g As CSp = NewGrid(2, 2)
        Dim def As New ComSpread.ComCellDefine
        g.SetCheckBoxCellType(def, 0, 0, 1, 0)
        Dim n As Integer = 0
        AddHandler g.CustomCellCheckedChanged, Sub(o, e) n += 1
        g.ActiveSheet.SetActiveCell(0, 0)
        ' Setting True through SetValue raises CustomCellCheckedChanged exactly once and stores a
        ' Boolean as the cell value.
        g.SetValue(0, 0, True)
        Assert.Equal(1, n)
        Assert.Equal(True, g.ActiveSheet.Cells(0, 0).Value)
    End Sub

End Class
