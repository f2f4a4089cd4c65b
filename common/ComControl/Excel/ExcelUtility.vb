Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core

Namespace ComControl

    ''' <summary>
    ''' Opens a saved workbook through Excel to add what the cell writer cannot: the row of stamp
    ''' boxes (検印欄) at the top of the first sheet. Open, draw, Save, Close.
    ''' </summary>
    Public Class ExcelUtility

        Private _app As Excel.Application
        Private _book As Excel.Workbook
        Private _sheet As Excel.Worksheet

        ''' <summary>Opens the workbook and works on its first sheet.</summary>
        Public Sub Open(ByVal path As String)
            Close()
            _app = New Excel.Application
            _app.ScreenUpdating = False
            _book = _app.Workbooks.Open(path)
            _sheet = CType(_book.Worksheets.Item(1), Excel.Worksheet)
        End Sub

        ''' <summary>
        ''' Draws count stamp boxes in a row whose right end is one point left of the right edge of
        ''' the anchor cell's column. Each box is a title box (titleHeight high, at top) holding its
        ''' title in the given font, over an empty box (boxHeight high). titles(0) goes to the
        ''' leftmost box; boxes beyond the titles get no title.
        ''' </summary>
        Public Sub 検印欄(ByVal count As Integer, ByVal titles As String(), ByVal font As Font, ByVal top As Single, ByVal width As Single,
                         ByVal titleHeight As Single, ByVal boxHeight As Single, ByVal anchorCell As String)
            Dim row As Integer = 0, col As Integer = 0
            ParseA1(anchorCell, row, col)
            Dim cells As Excel.Range = _sheet.Cells
            Dim x As Single = CSng(CType(cells.Item(row, col + 1), Excel.Range).Left) - width - 1
            For i As Integer = count To 1 Step -1
                Dim title As Excel.Shape = _sheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, x, top, width, titleHeight)
                _sheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, x, top + titleHeight, width, boxHeight)
                title.TextFrame.Characters().Text = If(titles IsNot Nothing AndAlso i <= titles.Length, titles(i - 1), String.Empty)
                With title.TextFrame.Characters().Font
                    .Name = font.Name
                    .FontStyle = If(font.Bold, "太字", "標準")
                    .Size = font.SizeInPoints
                End With
                title.TextFrame.MarginLeft = 0
                title.TextFrame.MarginRight = 0
                title.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                title.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                x -= width
            Next
        End Sub

        ''' <summary>Writes the workbook to path.</summary>
        Public Sub Save(ByVal path As String)
            _book.SaveAs(path)
        End Sub

        ''' <summary>Closes the workbook without saving and quits Excel.</summary>
        Public Sub Close()
            If _book IsNot Nothing Then _book.Close(False)
            If _app IsNot Nothing Then _app.Quit()
            _sheet = Nothing
            _book = Nothing
            _app = Nothing
        End Sub

        Private Shared Sub ParseA1(ByVal a1 As String, ByRef row As Integer, ByRef col As Integer)
            Dim s As String = a1.Replace("$", "").ToUpperInvariant()
            Dim i As Integer = 0
            col = 0
            While i < s.Length AndAlso Char.IsLetter(s(i))
                col = col * 26 + (AscW(s(i)) - AscW("A"c) + 1)
                i += 1
            End While
            row = Integer.Parse(s.Substring(i))
        End Sub

    End Class

End Namespace
