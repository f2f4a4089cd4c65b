Imports SS = NPOI.SS.UserModel

''' <summary>
''' Rules of the program's Excel writer (ComControl.ComExcel) that the exports rest on: 1-based row and
''' column numbers map to A1 addresses, and the block helpers act on the block they name.
''' </summary>
Public Class ExcelTests

    <Fact>
    Public Sub ColumnNumbersMapToLetters()
        ' Columns are 1-based: 26 is Z, 27 starts the two-letter names with AA, and 42 is 26 + 16,
        ' so A followed by the 16th letter, P.
        Assert.Equal("A", ComControl.ComExcel.ColumnName(1))
        Assert.Equal("Z", ComControl.ComExcel.ColumnName(26))
        Assert.Equal("AA", ComControl.ComExcel.ColumnName(27))
        Assert.Equal("AP", ComControl.ComExcel.ColumnName(42))
        ' Address takes the row first, so row 2, column 5 is E2.
        Assert.Equal("E2", ComControl.ComExcel.Address(2, 5))
        ' The block form takes row, column, row count and column count. Two rows from row 20 and
        ' three columns from B give B20:D21.
        Assert.Equal("B20:D21", ComControl.ComExcel.Address(20, 2, 2, 3))
    End Sub

    <Fact>
    Public Sub RowAndColumnHelpersWriteTheNamedCells()
        ' OpenBook is given an existing file, so a workbook with one empty sheet is written first
        ' with NPOI.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ExcelTests_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
        wb.CreateSheet("Sheet1")
        Using fs As New IO.FileStream(path, IO.FileMode.Create)
            wb.Write(fs)
        End Using
        Try
            Using xls As New ComControl.ComExcel
                xls.OpenBook(path)
                ' Rows and columns are 1-based here but 0-based when NPOI reads them back, so (1,
                ' 6) is read at (0, 5).
                xls.SetValue(1, 6, "項目")
                xls.SetValue(2, 1, 101)
                ' CellEx takes the column by letters; AP is read back at index 41.
                xls.CellEx(2, "AP").Value = 7
                xls.CellMergeEx(20, 2, 2, 3)
                xls.UnderEx(20, 2, 2, 3, AdvanceSoftware.ExcelCreator.BorderStyle.Hair)
                xls.CloseBook()
            End Using

            Dim book As SS.IWorkbook
            ' The file is copied into memory so that it is not held open when Finally deletes it.
            Using ms As New IO.MemoryStream(IO.File.ReadAllBytes(path))
                book = SS.WorkbookFactory.Create(ms)
            End Using
            Dim sh As SS.ISheet = book.GetSheetAt(0)
            Assert.Equal("項目", sh.GetRow(0).GetCell(5).StringCellValue)
            Assert.Equal(101.0, sh.GetRow(1).GetCell(0).NumericCellValue)
            Assert.Equal(7.0, sh.GetRow(1).GetCell(41).NumericCellValue)
            Assert.Equal(1, sh.NumMergedRegions)
            Assert.Equal("B20:D21", sh.GetMergedRegion(0).FormatAsString())
            ' The line runs under the block's last row only.
            Assert.Equal(SS.BorderStyle.Hair, sh.GetRow(20).GetCell(2).CellStyle.BorderBottom)
            ' Row 20 (index 19) may have no row or cell at all, so a missing cell also counts as
            ' having no line.
            Dim above As SS.ICell = If(sh.GetRow(19) Is Nothing, Nothing, sh.GetRow(19).GetCell(2))
            Assert.True(above Is Nothing OrElse above.CellStyle.BorderBottom = SS.BorderStyle.None)
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

End Class
