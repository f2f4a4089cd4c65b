Imports AdvanceSoftware.ExcelCreator
Imports AdvanceSoftware.ExcelCreator.Xls

Namespace ComControl

    ''' <summary>
    ''' Per-cell settings addressed by 1-based row and column numbers. Kept apart from ComExcel because
    ''' callers also call set_HorizontalAlignment(row, col, value) by name, and a class cannot hold both
    ''' that method and the property whose setter bears the same name.
    ''' </summary>
    Public Class ComExcelCells
        Inherits XlsCreator

        ''' <summary>Column letters of a 1-based column number: 1 is A, 27 is AA.</summary>
        Public Shared Function ColumnName(ByVal col As Integer) As String
            Dim s As String = ""
            While col > 0
                Dim m As Integer = (col - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                col = (col - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>A1 address of a 1-based row and column.</summary>
        Public Shared Function Address(ByVal row As Integer, ByVal col As Integer) As String
            Return ColumnName(col) & row.ToString()
        End Function

        ''' <summary>A1 address of the block of rows x cols cells whose top-left cell is (row, col).</summary>
        Public Shared Function Address(ByVal row As Integer, ByVal col As Integer, ByVal rows As Integer, ByVal cols As Integer) As String
            Return Address(row, col) & ":" & Address(row + Math.Max(rows, 1) - 1, col + Math.Max(cols, 1) - 1)
        End Function

        Public Property HorizontalAlignment(ByVal row As Integer, ByVal col As Integer) As AdvanceSoftware.ExcelCreator.HorizontalAlignment
            Get
                Return Cell(Address(row, col)).Attr.HorizontalAlignment
            End Get
            Set(value As AdvanceSoftware.ExcelCreator.HorizontalAlignment)
                Cell(Address(row, col)).Attr.HorizontalAlignment = value
            End Set
        End Property

        Public Property VerticalAlignment(ByVal row As Integer, ByVal col As Integer) As AdvanceSoftware.ExcelCreator.VerticalAlignment
            Get
                Return Cell(Address(row, col)).Attr.VerticalAlignment
            End Get
            Set(value As AdvanceSoftware.ExcelCreator.VerticalAlignment)
                Cell(Address(row, col)).Attr.VerticalAlignment = value
            End Set
        End Property

        Public Property Orientation(ByVal row As Integer, ByVal col As Integer) As AdvanceSoftware.ExcelCreator.Orientation
            Get
                Return Cell(Address(row, col)).Attr.Orientation
            End Get
            Set(value As AdvanceSoftware.ExcelCreator.Orientation)
                Cell(Address(row, col)).Attr.Orientation = value
            End Set
        End Property

        Public Property WrapText(ByVal row As Integer, ByVal col As Integer) As Boolean
            Get
                Return Cell(Address(row, col)).Attr.WrapText
            End Get
            Set(value As Boolean)
                Cell(Address(row, col)).Attr.WrapText = value
            End Set
        End Property

        ''' <summary>Width of the cell's column, in characters.</summary>
        Public Property Width(ByVal row As Integer, ByVal col As Integer) As Double
            Get
                Return Cell(Address(row, col)).ColWidth
            End Get
            Set(value As Double)
                Cell(Address(row, col)).ColWidth = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The program's Excel writer: the workbook calls of XlsCreator plus writing by row and column
    ''' numbers (1-based, row 1 / column 1 is A1), merging blocks and drawing lines along their edges.
    ''' </summary>
    Public Class ComExcel
        Inherits ComExcelCells

        Private ReadOnly _closeOnDispose As Boolean = True

        Public Sub New()
        End Sub

        ''' <summary>closeOnDispose False leaves an open book alone when the object is disposed.</summary>
        Public Sub New(ByVal closeOnDispose As Boolean)
            _closeOnDispose = closeOnDispose
        End Sub

        ''' <summary>Saves the book to its file and closes it.</summary>
        Public Overloads Sub CloseBook()
            MyBase.CloseBook(True)
        End Sub

        ''' <summary>Writes a value to the cell at 1-based row and column.</summary>
        Public Sub SetValue(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            Cell(Address(row, col)).Value = value
        End Sub

        ''' <summary>The cell at 1-based row and column letters, such as (2, "AP").</summary>
        Public Function CellEx(ByVal row As Integer, ByVal col As String) As XlsCell
            Return Cell(col & row.ToString())
        End Function

        ''' <summary>Writes text to a cell as a string, even when it looks like a number.</summary>
        Public Sub SetTextCell(ByVal cellAddress As String, ByVal text As String)
            Cell(cellAddress).Value = If(text, String.Empty)
        End Sub

        ''' <summary>Merges the block of rows x cols cells whose top-left cell is (row, col).</summary>
        Public Sub CellMergeEx(ByVal row As Integer, ByVal col As Integer, ByVal rows As Integer, ByVal cols As Integer)
            Cell(Address(row, col, rows, cols)).Attr.MergeCells = True
        End Sub

        ''' <summary>Black line along the left edge of the block.</summary>
        Public Sub LeftEx(ByVal row As Integer, ByVal col As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal style As BorderStyle)
            Cell(Address(row, col, rows, cols)).Attr.LineLeft(style, xlColor.Black)
        End Sub

        ''' <summary>Black line along the top edge of the block.</summary>
        Public Sub OverEx(ByVal row As Integer, ByVal col As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal style As BorderStyle)
            Cell(Address(row, col, rows, cols)).Attr.LineTop(style, xlColor.Black)
        End Sub

        ''' <summary>Black line along the right edge of the block.</summary>
        Public Sub RightEx(ByVal row As Integer, ByVal col As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal style As BorderStyle)
            Cell(Address(row, col, rows, cols)).Attr.LineRight(style, xlColor.Black)
        End Sub

        ''' <summary>Black line along the bottom edge of the block.</summary>
        Public Sub UnderEx(ByVal row As Integer, ByVal col As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal style As BorderStyle)
            Cell(Address(row, col, rows, cols)).Attr.LineBottom(style, xlColor.Black)
        End Sub

        ''' <summary>Black line along the right edge of the range from (row1, col1) to (row2, col2).</summary>
        Public Sub Right(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal style As BorderStyle)
            Cell(Address(row1, col1) & ":" & Address(row2, col2)).Attr.LineRight(style, xlColor.Black)
        End Sub

        ''' <summary>Black line along the bottom edge of the range from (row1, col1) to (row2, col2).</summary>
        Public Sub Under(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer, ByVal style As BorderStyle)
            Cell(Address(row1, col1) & ":" & Address(row2, col2)).Attr.LineBottom(style, xlColor.Black)
        End Sub

        ''' <summary>Same as setting HorizontalAlignment(row, col); some callers use the setter's name.</summary>
        Public Shadows Sub set_HorizontalAlignment(ByVal row As Integer, ByVal col As Integer, ByVal value As AdvanceSoftware.ExcelCreator.HorizontalAlignment)
            Me.HorizontalAlignment(row, col) = value
        End Sub

        Public Overrides Sub Dispose()
            If _closeOnDispose Then MyBase.Dispose()
        End Sub

    End Class

End Namespace
