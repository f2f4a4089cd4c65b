' Stands in for the vendor Excel writer library AdvanceSoftware.ExcelCreator (class Xls.XlsCreator):
' a small working replacement on NPOI that opens a .xls or .xlsx workbook (told apart by content, not
' by file name), writes values, styles, borders, merges, widths and heights, moves rows, columns and
' sheets, and saves the book back to the same file in its own format.
' Rows and columns given as numbers (RowInsert, ColumnDelete, ColumnCopy, ...) and sheet numbers are
' 0-based; cells are addressed in A1 form ("C1", "A3:R3").
Imports SS = NPOI.SS.UserModel

Namespace AdvanceSoftware.ExcelCreator.Xls

    Public Class XlsCreator
        Implements IDisposable

        Friend Book As SS.IWorkbook
        Private _fileName As String
        Private _sheetNo As Integer
        Private _styles As New Dictionary(Of String, Short)
        Private _fonts As New Dictionary(Of String, Short)
        Private _copied As List(Of CopiedCell)
        Private _copiedWidth As Integer

        ''' <summary>Opens the workbook file; the second argument (a password) is not used.</summary>
        Public Sub OpenBook(ByVal fileName As String, Optional ByVal password As String = "")
            If Book IsNot Nothing Then CloseBook(False)
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(fileName)
            Using ms As New System.IO.MemoryStream(bytes)
                Book = SS.WorkbookFactory.Create(ms)
            End Using
            _fileName = fileName
            _sheetNo = 0
            _styles.Clear()
            _fonts.Clear()
            _copied = Nothing
        End Sub

        ''' <summary>Closes the workbook, writing it back to its file first when save is True.</summary>
        Public Sub CloseBook(ByVal save As Boolean)
            If Book Is Nothing Then Exit Sub
            If save Then
                Using fs As New System.IO.FileStream(_fileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                    Book.Write(fs)
                End Using
            End If
            Book.Close()
            Book = Nothing
        End Sub

        ''' <summary>The sheet that Cell and the row/column operations work on (0-based).</summary>
        Public Property SheetNo As Integer
            Get
                Return _sheetNo
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= Book.NumberOfSheets Then Throw New ArgumentOutOfRangeException(NameOf(SheetNo))
                _sheetNo = value
            End Set
        End Property

        ''' <summary>Name of the current sheet; setting it renames the sheet.</summary>
        Public Property SheetName As String
            Get
                Return Book.GetSheetName(_sheetNo)
            End Get
            Set(value As String)
                Book.SetSheetName(_sheetNo, value)
            End Set
        End Property

        Friend ReadOnly Property Sheet As SS.ISheet
            Get
                Return Book.GetSheetAt(_sheetNo)
            End Get
        End Property

        ''' <summary>A cell or a range of the current sheet, such as "B3" or "A3:R3".</summary>
        Public Function Cell(ByVal address As String) As XlsCell
            Dim r1, c1, r2, c2 As Integer
            Dim parts As String() = address.Split(":"c)
            ParseA1(parts(0), r1, c1)
            If parts.Length > 1 Then
                ParseA1(parts(1), r2, c2)
            Else
                r2 = r1 : c2 = c1
            End If
            Return New XlsCell(Me, Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2))
        End Function

        Private Shared Sub ParseA1(ByVal a1 As String, ByRef row As Integer, ByRef col As Integer)
            Dim s As String = a1.Replace("$", "").Trim().ToUpperInvariant()
            Dim i As Integer = 0
            col = 0
            While i < s.Length AndAlso Char.IsLetter(s(i))
                col = col * 26 + (AscW(s(i)) - AscW("A"c) + 1)
                i += 1
            End While
            If i = 0 OrElse i = s.Length Then Throw New ArgumentException("Bad cell address: " & a1)
            row = Integer.Parse(s.Substring(i)) - 1
            col -= 1
        End Sub

        '------------------------------------------------------------------
        ' Rows and columns (0-based)
        '------------------------------------------------------------------

        Public Sub RowInsert(ByVal row As Integer, Optional ByVal count As Integer = 1)
            Dim sh As SS.ISheet = Sheet
            Dim lastUsed As Integer = LastUsedRow(sh)
            If count <= 0 OrElse row > lastUsed Then Exit Sub
            ' Merges are moved here rather than by NPOI, which drops those on rows without cells.
            Dim keep As New List(Of NPOI.SS.Util.CellRangeAddress)
            For i As Integer = sh.NumMergedRegions - 1 To 0 Step -1
                Dim m = sh.GetMergedRegion(i)
                If m.LastRow < row Then Continue For
                sh.RemoveMergedRegion(i)
                keep.Add(New NPOI.SS.Util.CellRangeAddress(If(m.FirstRow >= row, m.FirstRow + count, m.FirstRow), m.LastRow + count, m.FirstColumn, m.LastColumn))
            Next
            If row <= sh.LastRowNum Then sh.ShiftRows(row, sh.LastRowNum, count, True, False)
            For Each m In keep
                sh.AddMergedRegion(m)
            Next
        End Sub

        Public Sub RowDelete(ByVal row As Integer, Optional ByVal count As Integer = 1)
            Dim sh As SS.ISheet = Sheet
            If count <= 0 Then Exit Sub
            Dim last As Integer = row + count - 1
            ' Merges from the deleted rows down are moved here (NPOI drops those on rows without cells);
            ' a merge that covers deleted rows loses them.
            Dim keep As New List(Of NPOI.SS.Util.CellRangeAddress)
            For i As Integer = sh.NumMergedRegions - 1 To 0 Step -1
                Dim m = sh.GetMergedRegion(i)
                If m.LastRow < row Then Continue For
                sh.RemoveMergedRegion(i)
                If m.FirstRow > last Then
                    keep.Add(New NPOI.SS.Util.CellRangeAddress(m.FirstRow - count, m.LastRow - count, m.FirstColumn, m.LastColumn))
                    Continue For
                End If
                Dim overlap As Integer = Math.Min(m.LastRow, last) - Math.Max(m.FirstRow, row) + 1
                Dim f As Integer = Math.Min(m.FirstRow, row)
                Dim l As Integer = m.LastRow - overlap
                If l >= f AndAlso (l > f OrElse m.LastColumn > m.FirstColumn) Then
                    keep.Add(New NPOI.SS.Util.CellRangeAddress(f, l, m.FirstColumn, m.LastColumn))
                End If
            Next
            For r As Integer = row To Math.Min(last, sh.LastRowNum)
                Dim rr As SS.IRow = sh.GetRow(r)
                If rr IsNot Nothing Then sh.RemoveRow(rr)
            Next
            If last < sh.LastRowNum Then
                sh.ShiftRows(last + 1, sh.LastRowNum, -count, True, False)
            End If
            For Each m In keep
                sh.AddMergedRegion(m)
            Next
        End Sub

        ''' <summary>Last row that holds cells or a merge.</summary>
        Private Shared Function LastUsedRow(ByVal sh As SS.ISheet) As Integer
            Dim last As Integer = sh.LastRowNum
            For i As Integer = 0 To sh.NumMergedRegions - 1
                last = Math.Max(last, sh.GetMergedRegion(i).LastRow)
            Next
            Return last
        End Function

        Public Sub ColumnInsert(ByVal col As Integer, Optional ByVal count As Integer = 1)
            If count > 0 Then ShiftColumns(col, count)
        End Sub

        Public Sub ColumnDelete(ByVal col As Integer, Optional ByVal count As Integer = 1)
            If count <= 0 Then Exit Sub
            Dim sh As SS.ISheet = Sheet
            For Each r As SS.IRow In RowsOf(sh)
                For c As Integer = col To col + count - 1
                    Dim cl As SS.ICell = r.GetCell(c)
                    If cl IsNot Nothing Then r.RemoveCell(cl)
                Next
            Next
            ShiftColumns(col + count, -count)
        End Sub

        ''' <summary>Copies column src over column dest (values, styles and width).</summary>
        Public Sub ColumnCopy(ByVal src As Integer, ByVal dest As Integer)
            Dim sh As SS.ISheet = Sheet
            For Each r As SS.IRow In RowsOf(sh)
                Dim s As SS.ICell = r.GetCell(src)
                Dim d As SS.ICell = r.GetCell(dest)
                If s Is Nothing Then
                    If d IsNot Nothing Then r.RemoveCell(d)
                Else
                    CopyCell(s, If(d, r.CreateCell(dest)))
                End If
            Next
            sh.SetColumnWidth(dest, sh.GetColumnWidth(src))
        End Sub

        ''' <summary>Remembers column src for ColumnInsertCopied.</summary>
        Public Sub ColumnCopy(ByVal src As Integer)
            Dim sh As SS.ISheet = Sheet
            _copied = New List(Of CopiedCell)
            For Each r As SS.IRow In RowsOf(sh)
                Dim s As SS.ICell = r.GetCell(src)
                If s IsNot Nothing Then _copied.Add(New CopiedCell(s))
            Next
            _copiedWidth = sh.GetColumnWidth(src)
        End Sub

        ''' <summary>Inserts count copies of the column remembered by ColumnCopy(src) at column col.</summary>
        Public Sub ColumnInsertCopied(ByVal col As Integer, Optional ByVal count As Integer = 1)
            If _copied Is Nothing OrElse count <= 0 Then Exit Sub
            ShiftColumns(col, count)
            Dim sh As SS.ISheet = Sheet
            For c As Integer = col To col + count - 1
                For Each cc As CopiedCell In _copied
                    Dim r As SS.IRow = If(sh.GetRow(cc.Row), sh.CreateRow(cc.Row))
                    cc.PasteTo(If(r.GetCell(c), r.CreateCell(c)))
                Next
                sh.SetColumnWidth(c, _copiedWidth)
            Next
        End Sub

        ''' <summary>A cell's content and style held apart from the sheet.</summary>
        Private Class CopiedCell
            Public ReadOnly Row As Integer
            Private ReadOnly _type As SS.CellType
            Private ReadOnly _text As SS.IRichTextString
            Private ReadOnly _number As Double
            Private ReadOnly _bool As Boolean
            Private ReadOnly _formula As String
            Private ReadOnly _style As SS.ICellStyle
            Public Sub New(ByVal c As SS.ICell)
                Row = c.RowIndex
                _type = c.CellType
                _style = c.CellStyle
                Select Case _type
                    Case SS.CellType.String : _text = c.RichStringCellValue
                    Case SS.CellType.Numeric : _number = c.NumericCellValue
                    Case SS.CellType.Boolean : _bool = c.BooleanCellValue
                    Case SS.CellType.Formula : _formula = c.CellFormula
                End Select
            End Sub
            Public Sub PasteTo(ByVal d As SS.ICell)
                d.CellStyle = _style
                Select Case _type
                    Case SS.CellType.String : d.SetCellValue(_text)
                    Case SS.CellType.Numeric : d.SetCellValue(_number)
                    Case SS.CellType.Boolean : d.SetCellValue(_bool)
                    Case SS.CellType.Formula : d.SetCellFormula(_formula)
                    Case Else : d.SetBlank()
                End Select
            End Sub
        End Class

        ''' <summary>Moves every column from col on by n (n &lt; 0 moves left over cleared columns).</summary>
        Private Sub ShiftColumns(ByVal col As Integer, ByVal n As Integer)
            Dim sh As SS.ISheet = Sheet
            Dim maxCol As Integer = col
            For Each r As SS.IRow In RowsOf(sh)
                maxCol = Math.Max(maxCol, r.LastCellNum)
                Dim cols As New List(Of Integer)
                For Each cl As SS.ICell In r.Cells
                    If cl.ColumnIndex >= col Then cols.Add(cl.ColumnIndex)
                Next
                cols.Sort()
                If n > 0 Then cols.Reverse()
                For Each c As Integer In cols
                    Dim s As SS.ICell = r.GetCell(c)
                    Dim d As SS.ICell = If(r.GetCell(c + n), r.CreateCell(c + n))
                    CopyCell(s, d)
                    r.RemoveCell(s)
                Next
            Next
            ' Column widths move with the columns.
            If n > 0 Then
                For c As Integer = maxCol To col Step -1
                    sh.SetColumnWidth(c + n, sh.GetColumnWidth(c))
                    sh.SetColumnHidden(c + n, sh.IsColumnHidden(c))
                Next
            Else
                For c As Integer = col To maxCol
                    sh.SetColumnWidth(c + n, sh.GetColumnWidth(c))
                    sh.SetColumnHidden(c + n, sh.IsColumnHidden(c))
                Next
            End If
            ' Merged regions to the right move too; those over deleted columns shrink or go.
            Dim moved As New List(Of NPOI.SS.Util.CellRangeAddress)
            For i As Integer = sh.NumMergedRegions - 1 To 0 Step -1
                Dim m = sh.GetMergedRegion(i)
                If m.LastColumn < Math.Min(col, col + n) Then Continue For
                sh.RemoveMergedRegion(i)
                Dim f As Integer = m.FirstColumn, l As Integer = m.LastColumn
                If n > 0 Then
                    If f >= col Then f += n
                    If l >= col Then l += n
                Else
                    Dim gone1 As Integer = col + n, gone2 As Integer = col - 1
                    f = If(f > gone2, f + n, If(f >= gone1, gone1, f))
                    l = If(l > gone2, l + n, If(l >= gone1, gone1 - 1, l))
                End If
                If l > f OrElse (l = f AndAlso m.LastRow > m.FirstRow) Then
                    moved.Add(New NPOI.SS.Util.CellRangeAddress(m.FirstRow, m.LastRow, f, l))
                End If
            Next
            For Each m In moved
                sh.AddMergedRegion(m)
            Next
        End Sub

        Private Shared Function RowsOf(ByVal sh As SS.ISheet) As List(Of SS.IRow)
            Dim list As New List(Of SS.IRow)
            Dim e As IEnumerator = sh.GetRowEnumerator()
            While e.MoveNext()
                list.Add(CType(e.Current, SS.IRow))
            End While
            Return list
        End Function

        Friend Shared Sub CopyCell(ByVal s As SS.ICell, ByVal d As SS.ICell)
            d.CellStyle = s.CellStyle
            Select Case s.CellType
                Case SS.CellType.String
                    d.SetCellValue(s.RichStringCellValue)
                Case SS.CellType.Numeric
                    d.SetCellValue(s.NumericCellValue)
                Case SS.CellType.Boolean
                    d.SetCellValue(s.BooleanCellValue)
                Case SS.CellType.Formula
                    d.SetCellFormula(s.CellFormula)
                Case Else
                    d.SetBlank()
            End Select
        End Sub

        '------------------------------------------------------------------
        ' Sheets (0-based)
        '------------------------------------------------------------------

        ''' <summary>Copies sheet src to position dest under the name given.</summary>
        Public Sub CopySheet(ByVal src As Integer, ByVal dest As Integer, ByVal name As String)
            Dim copy As SS.ISheet = Book.CloneSheet(src)
            copy.IsSelected = False
            Book.SetSheetName(Book.GetSheetIndex(copy), name)
            Book.SetSheetOrder(name, dest)
        End Sub

        ''' <summary>Deletes count sheets from position index.</summary>
        Public Sub DeleteSheet(ByVal index As Integer, Optional ByVal count As Integer = 1)
            For i As Integer = 1 To count
                Book.RemoveSheetAt(index)
            Next
            If _sheetNo >= Book.NumberOfSheets Then _sheetNo = Book.NumberOfSheets - 1
            Book.SetActiveSheet(0)
            Book.SetSelectedTab(0)
        End Sub

        '------------------------------------------------------------------
        ' Styles: each change clones the cell's style once and reuses the clone.
        '------------------------------------------------------------------

        Friend Sub ChangeStyle(ByVal cl As SS.ICell, ByVal key As String, ByVal change As Action(Of SS.ICellStyle))
            Dim k As String = cl.CellStyle.Index & "|" & key
            Dim idx As Short
            If Not _styles.TryGetValue(k, idx) Then
                Dim ns As SS.ICellStyle = Book.CreateCellStyle()
                ns.CloneStyleFrom(cl.CellStyle)
                change(ns)
                idx = ns.Index
                _styles(k) = idx
            End If
            cl.CellStyle = Book.GetCellStyleAt(idx)
        End Sub

        Friend Sub ChangeFont(ByVal cl As SS.ICell, ByVal key As String, ByVal change As Action(Of SS.IFont))
            Dim old As SS.IFont = cl.CellStyle.GetFont(Book)
            Dim k As String = old.Index & "|" & key
            Dim idx As Short
            If Not _fonts.TryGetValue(k, idx) Then
                Dim nf As SS.IFont = Book.CreateFont()
                nf.FontName = old.FontName
                nf.FontHeight = old.FontHeight
                nf.IsBold = old.IsBold
                nf.IsItalic = old.IsItalic
                nf.IsStrikeout = old.IsStrikeout
                nf.Color = old.Color
                nf.Underline = old.Underline
                nf.TypeOffset = old.TypeOffset
                nf.Charset = old.Charset
                change(nf)
                idx = nf.Index
                _fonts(k) = idx
            End If
            Dim f As SS.IFont = Book.GetFontAt(idx)
            ChangeStyle(cl, "font=" & idx, Sub(st) st.SetFont(f))
        End Sub

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            If Book IsNot Nothing Then CloseBook(False)
        End Sub

    End Class

End Namespace
