' Stands in for Microsoft.Office.Interop.Excel (Excel driven over COM). Excel is a host program and
' is not rebuilt: this plain stand-in lets the callers run by opening the workbook file with NPOI,
' reading cell positions, adding text boxes as real drawing shapes with their text, font, margins and
' alignment, setting print title rows and saving. Only the members that the program uses are here.
' Application carries Excel's ProgId and CLSID, so CreateObject("Excel.Application") finds it.
Imports SS = NPOI.SS.UserModel

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlHAlign As Integer
        xlHAlignCenter = -4108
    End Enum

    Public Enum XlVAlign As Integer
        xlVAlignCenter = -4108
    End Enum

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    <System.Runtime.InteropServices.Guid("00024500-0000-0000-C000-000000000046")>
    Public Class Application

        Private ReadOnly _workbooks As New Workbooks()

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ''' <summary>No screen here; kept so the callers can switch it.</summary>
        Public Property ScreenUpdating As Boolean = True

        ''' <summary>Closes every book still open, without saving.</summary>
        Public Sub Quit()
            For Each wb As Workbook In _workbooks.Opened.ToArray()
                wb.Close(False)
            Next
        End Sub

    End Class

    Public Class Workbooks

        Friend ReadOnly Opened As New List(Of Workbook)

        ''' <summary>
        ''' Only the file name is taken. The file is read whole into memory and not held open, so
        ''' other programs can change or delete it while the book is open, unlike a book opened by
        ''' Excel.
        ''' </summary>
        Public Function Open(ByVal Filename As String) As Workbook
            Dim wb As New Workbook(Me, Filename)
            Opened.Add(wb)
            Return wb
        End Function

    End Class

    Public Class Workbook

        Private ReadOnly _owner As Workbooks
        Private _path As String
        Friend Book As SS.IWorkbook

        Friend Sub New(ByVal owner As Workbooks, ByVal path As String)
            _owner = owner
            _path = path
            Using ms As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(path))
                Book = SS.WorkbookFactory.Create(ms)
            End Using
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me)
            End Get
        End Property

        Public Sub Save()
            Using fs As New System.IO.FileStream(_path, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Book.Write(fs)
            End Using
        End Sub

        Public Sub SaveAs(ByVal Filename As String)
            _path = Filename
            Save()
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            If Book Is Nothing Then Exit Sub
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Save()
            Book.Close()
            Book = Nothing
            _owner.Opened.Remove(Me)
        End Sub

    End Class

    Public Class Sheets

        Private ReadOnly _book As Workbook

        Friend Sub New(ByVal book As Workbook)
            _book = book
        End Sub

        ''' <summary>A worksheet by name or by 1-based position.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                Dim sh As SS.ISheet
                If TypeOf Index Is String Then
                    sh = _book.Book.GetSheet(CStr(Index))
                    If sh Is Nothing Then Throw New ArgumentException("No sheet named " & CStr(Index))
                Else
                    sh = _book.Book.GetSheetAt(CInt(Index) - 1)
                End If
                Return New Worksheet(sh)
            End Get
        End Property

    End Class

    Public Class Worksheet

        Friend ReadOnly Sheet As SS.ISheet

        Friend Sub New(ByVal sheet As SS.ISheet)
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(Me)
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return New PageSetup(Me)
            End Get
        End Property

        ''' <summary>Width of a column in points.</summary>
        Friend Function ColumnPoints(ByVal col As Integer) As Double
            Return Sheet.GetColumnWidthInPixels(col) * 0.75
        End Function

        ''' <summary>Height of a row in points.</summary>
        Friend Function RowPoints(ByVal row As Integer) As Double
            Dim r As SS.IRow = Sheet.GetRow(row)
            If r Is Nothing Then Return Sheet.DefaultRowHeightInPoints
            If r.ZeroHeight Then Return 0
            Return r.HeightInPoints
        End Function

    End Class

    Public Class Range

        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _row, _col As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal col As Integer)
            _sheet = sheet
            _row = row
            _col = col
        End Sub

        ''' <summary>The cell at 1-based row and column, counted from this range's first cell.</summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                ' When no column is given, real Excel counts the single index across the columns
                ' and then down the rows. Here it is always read as a row of the range's first
                ' column.
                Return New Range(_sheet, _row + CInt(RowIndex) - 1, _col + If(ColumnIndex Is Nothing, 1, CInt(ColumnIndex)) - 1)
            End Get
        End Property

        ''' <summary>Distance in points from the sheet's left edge to the cell's left edge.</summary>
        Public ReadOnly Property Left As Object
            Get
                Dim x As Double = 0
                For c As Integer = 0 To _col - 1
                    x += _sheet.ColumnPoints(c)
                Next
                Return x
            End Get
        End Property

    End Class

    Public Class PageSetup

        Private ReadOnly _sheet As Worksheet

        Friend Sub New(ByVal sheet As Worksheet)
            _sheet = sheet
        End Sub

        ''' <summary>Rows repeated on every printed page, such as "$2:$4".</summary>
        Public Property PrintTitleRows As String
            Get
                Dim r = _sheet.Sheet.RepeatingRows
                If r Is Nothing Then Return ""
                Return "$" & (r.FirstRow + 1) & ":$" & (r.LastRow + 1)
            End Get
            Set(value As String)
                Dim p As String() = value.Replace("$", "").Split(":"c)
                _sheet.Sheet.RepeatingRows = New NPOI.SS.Util.CellRangeAddress(CInt(p(0)) - 1, CInt(p(p.Length - 1)) - 1, -1, -1)
            End Set
        End Property

    End Class

    Public Class Shapes

        Private ReadOnly _sheet As Worksheet

        Friend Sub New(ByVal sheet As Worksheet)
            _sheet = sheet
        End Sub

        ''' <summary>Adds a text box at the given position and size in points.</summary>
        Public Function AddTextbox(ByVal Orientation As Microsoft.Office.Core.MsoTextOrientation, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            ' The Orientation argument is ignored, so the box always gets horizontal text.
            Dim sh As SS.ISheet = _sheet.Sheet
            Dim drawing As SS.IDrawing = If(sh.DrawingPatriarch, sh.CreateDrawingPatriarch())
            Dim c1, c2, r1, r2 As Integer
            Dim x1, x2, y1, y2 As Double
            ColumnAt(Left, c1, x1)
            ColumnAt(Left + Width, c2, x2)
            RowAt(Top, r1, y1)
            RowAt(Top + Height, r2, y2)
            If TypeOf drawing Is NPOI.XSSF.UserModel.XSSFDrawing Then
                Const Emu As Double = 12700
                Dim anchor As New NPOI.XSSF.UserModel.XSSFClientAnchor(CInt(x1 * Emu), CInt(y1 * Emu), CInt(x2 * Emu), CInt(y2 * Emu), c1, r1, c2, r2)
                Return New Shape(_sheet, DirectCast(drawing, NPOI.XSSF.UserModel.XSSFDrawing).CreateTextbox(anchor))
            Else
                ' The binary format measures offsets in 1/1024 of the column and 1/256 of the row.
                Dim anchor As New NPOI.HSSF.UserModel.HSSFClientAnchor(
                    Frac(x1, _sheet.ColumnPoints(c1), 1023), Frac(y1, _sheet.RowPoints(r1), 255),
                    Frac(x2, _sheet.ColumnPoints(c2), 1023), Frac(y2, _sheet.RowPoints(r2), 255), c1, r1, c2, r2)
                Return New Shape(_sheet, DirectCast(drawing, NPOI.HSSF.UserModel.HSSFPatriarch).CreateTextbox(anchor))
            End If
        End Function

        Private Shared Function Frac(ByVal part As Double, ByVal whole As Double, ByVal scale As Integer) As Integer
            If whole <= 0 Then Return 0
            Return CInt(Math.Min(scale, Math.Round(part / whole * scale)))
        End Function

        Private Sub ColumnAt(ByVal x As Double, ByRef col As Integer, ByRef offset As Double)
            col = 0
            If x < 0 Then x = 0
            While x >= _sheet.ColumnPoints(col) AndAlso col < 16000
                x -= _sheet.ColumnPoints(col)
                col += 1
            End While
            offset = x
        End Sub

        Private Sub RowAt(ByVal y As Double, ByRef row As Integer, ByRef offset As Double)
            row = 0
            If y < 0 Then y = 0
            While y >= _sheet.RowPoints(row) AndAlso row < 1048000
                y -= _sheet.RowPoints(row)
                row += 1
            End While
            offset = y
        End Sub

    End Class

    Public Class Shape

        Private ReadOnly _frame As TextFrame

        Friend Sub New(ByVal sheet As Worksheet, ByVal shape As Object)
            _frame = New TextFrame(sheet, shape)
        End Sub

        Public ReadOnly Property TextFrame As TextFrame
            Get
                Return _frame
            End Get
        End Property

    End Class

    ''' <summary>A text box's text and layout; each change is written to the drawing shape at once.</summary>
    Public Class TextFrame

        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _shape As Object
        Friend Text As String = ""
        Friend ReadOnly CharFont As New Font(Me)
        Private _marginLeft As Single = 7.2F
        Private _marginRight As Single = 7.2F
        Private _h As XlHAlign
        Private _v As XlVAlign

        Friend Sub New(ByVal sheet As Worksheet, ByVal shape As Object)
            _sheet = sheet
            _shape = shape
        End Sub

        ''' <summary>
        ''' Start and Length are ignored, so text and font always apply to the whole box. In real
        ''' Excel they address only that span of characters.
        ''' </summary>
        Public Function Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As Characters
            Return New Characters(Me)
        End Function

        Public Property MarginLeft As Single
            Get
                Return _marginLeft
            End Get
            Set(value As Single)
                _marginLeft = value
                Apply()
            End Set
        End Property

        Public Property MarginRight As Single
            Get
                Return _marginRight
            End Get
            Set(value As Single)
                _marginRight = value
                Apply()
            End Set
        End Property

        Public Property HorizontalAlignment As XlHAlign
            Get
                Return _h
            End Get
            Set(value As XlHAlign)
                _h = value
                Apply()
            End Set
        End Property

        Public Property VerticalAlignment As XlVAlign
            Get
                Return _v
            End Get
            Set(value As XlVAlign)
                _v = value
                Apply()
            End Set
        End Property

        Friend Sub Apply()
            ' Only the bold word is read from the font style. Italic and the other styles are not
            ' written to the shape, unlike in real Excel.
            Dim bold As Boolean = CharFont.FontStyle IsNot Nothing AndAlso CStr(CharFont.FontStyle).Contains("太字")
            If TypeOf _shape Is NPOI.XSSF.UserModel.XSSFSimpleShape Then
                Dim s As NPOI.XSSF.UserModel.XSSFSimpleShape = DirectCast(_shape, NPOI.XSSF.UserModel.XSSFSimpleShape)
                s.SetText(Text)
                For Each p As NPOI.XSSF.UserModel.XSSFTextParagraph In s.TextParagraphs
                    ' Only centring is written to the shape; Excel's other horizontal alignments
                    ' have no effect here.
                    If _h = XlHAlign.xlHAlignCenter Then p.TextAlign = NPOI.XSSF.UserModel.TextAlign.CENTER
                    For Each r As NPOI.XSSF.UserModel.XSSFTextRun In p.TextRuns
                        If CharFont.Name IsNot Nothing Then r.SetFont(CStr(CharFont.Name))
                        If CharFont.Size IsNot Nothing Then r.FontSize = CDbl(CharFont.Size)
                        r.IsBold = bold
                    Next
                Next
                s.LeftInset = _marginLeft
                s.RightInset = _marginRight
                If _v = XlVAlign.xlVAlignCenter Then s.VerticalAlignment = SS.VerticalAlignment.Center
            Else
                Dim t As NPOI.HSSF.UserModel.HSSFTextbox = DirectCast(_shape, NPOI.HSSF.UserModel.HSSFTextbox)
                Dim rich As New NPOI.HSSF.UserModel.HSSFRichTextString(Text)
                ' In the binary format, bold is written only together with a font name or size.
                ' Bold set on its own has no effect here, unlike in real Excel.
                If Text.Length > 0 AndAlso (CharFont.Name IsNot Nothing OrElse CharFont.Size IsNot Nothing) Then
                    Dim f As SS.IFont = _sheet.Sheet.Workbook.CreateFont()
                    If CharFont.Name IsNot Nothing Then f.FontName = CStr(CharFont.Name)
                    If CharFont.Size IsNot Nothing Then f.FontHeightInPoints = CDbl(CharFont.Size)
                    f.IsBold = bold
                    rich.ApplyFont(f)
                End If
                t.String = rich
                t.MarginLeft = CInt(_marginLeft * 12700)
                t.MarginRight = CInt(_marginRight * 12700)
                If _h = XlHAlign.xlHAlignCenter Then t.HorizontalAlignment = NPOI.HSSF.Record.HorizontalTextAlignment.Center
                If _v = XlVAlign.xlVAlignCenter Then t.VerticalAlignment = NPOI.HSSF.Record.VerticalTextAlignment.Center
            End If
        End Sub

    End Class

    Public Class Characters

        Private ReadOnly _frame As TextFrame

        Friend Sub New(ByVal frame As TextFrame)
            _frame = frame
        End Sub

        Public Property Text As String
            Get
                Return _frame.Text
            End Get
            Set(value As String)
                _frame.Text = If(value, "")
                _frame.Apply()
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return _frame.CharFont
            End Get
        End Property

    End Class

    ''' <summary>Font of a text box's characters ("標準" is regular, "太字" bold).</summary>
    Public Class Font

        Private ReadOnly _frame As TextFrame
        Private _name, _style, _size As Object

        Friend Sub New(ByVal frame As TextFrame)
            _frame = frame
        End Sub

        Public Property Name As Object
            Get
                Return _name
            End Get
            Set(value As Object)
                _name = value
                _frame.Apply()
            End Set
        End Property

        Public Property FontStyle As Object
            Get
                Return _style
            End Get
            Set(value As Object)
                _style = value
                _frame.Apply()
            End Set
        End Property

        Public Property Size As Object
            Get
                Return _size
            End Get
            Set(value As Object)
                _size = value
                _frame.Apply()
            End Set
        End Property

    End Class

End Namespace
