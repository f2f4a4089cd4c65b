' Stand-in for the outside vendor's spreadsheet grid component: the sheet model (cells, rows, columns,
' headers, spans, styles). Written from the calls in src/, not from the vendor's code.

Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' Keeps the sheet model in memory: each area, whether the data area or a header band, has a
    ''' CellStore of sparse dictionaries holding per-cell and per-row or per-column records, keyed
    ''' for cells as row times 100000 plus column. Cell, Row and Column are short-lived views made
    ''' fresh by the Cells, Rows and Columns indexers. Getters read the first cell or index and give
    ''' a fixed default when it has no record. Most setters create a record for each cell or index
    ''' in the block and then call the sheet's NotifyChanged. Spans are kept as a set of anchor keys
    ''' that Anchor scans, and Shift rebuilds the dictionaries and that set when rows or columns are
    ''' added or removed. SheetHeader gives a band its own store but uses the sheet's store for the
    ''' axis that runs along the cells, and makes letter or number labels for header cells that have
    ''' no value.
    ''' </summary>
    Friend Class CellData
        Public Value As Object
        Public Tag As Object
        Public CellType As BaseCellType
        Public BackColor As Color = Color.Empty
        Public ForeColor As Color = Color.Empty
        Public Font As Font
        Public HAlign As CellHorizontalAlignment?
        Public VAlign As CellVerticalAlignment?
        Public Locked As Boolean?
        Public TabStop As Boolean?
        Public CanFocus As Boolean?
        Public ColumnSpan As Integer = 1
        Public RowSpan As Integer = 1
        Public Border As FarPoint.Win.BorderBase
        Public ImeMode As ImeMode?
        Public Note As String
        Public NoteStyle As NoteStyle
        Public NoteIndicatorColor As Color = Color.Red
        Public ParseFormatInfo As Object
        Public ParseFormatString As String
    End Class

    Friend Class AxisData
        Public Size As Integer = -1
        Public Visible As Boolean = True
        Public BackColor As Color = Color.Empty
        Public Tag As Object
        Public CanFocus As Boolean = True
        Public Resizable As Boolean = True
        Public AllowAutoFilter As Boolean
        Public PageBreak As Boolean
    End Class

    ''' <summary>Cells, rows and columns of one area (the data area or a header).</summary>
    Friend Class CellStore
        Public RowCount As Integer
        Public ColumnCount As Integer
        Public DefaultRowHeight As Integer = 20
        Public DefaultColumnWidth As Integer = 60
        Public ReadOnly Sheet As SheetView
        Private _cells As New Dictionary(Of Long, CellData)
        Private _rows As New Dictionary(Of Integer, AxisData)
        Private _cols As New Dictionary(Of Integer, AxisData)
        Private _spans As New HashSet(Of Long)

        Public Sub New(sheet As SheetView)
            Me.Sheet = sheet
        End Sub

        Private Shared Function Key(r As Integer, c As Integer) As Long
            Return CLng(r) * 100000L + c
        End Function

        Public Function GetCell(r As Integer, c As Integer, create As Boolean) As CellData
            Dim d As CellData = Nothing
            If _cells.TryGetValue(Key(r, c), d) Then Return d
            If Not create Then Return Nothing
            d = New CellData
            _cells(Key(r, c)) = d
            Return d
        End Function

        Public Function GetAxis(isRow As Boolean, i As Integer, create As Boolean) As AxisData
            Dim m As Dictionary(Of Integer, AxisData) = If(isRow, _rows, _cols)
            Dim d As AxisData = Nothing
            If m.TryGetValue(i, d) Then Return d
            If Not create Then Return Nothing
            d = New AxisData
            m(i) = d
            Return d
        End Function

        Public Function Size(isRow As Boolean, i As Integer) As Integer
            Dim d As AxisData = GetAxis(isRow, i, False)
            If d IsNot Nothing AndAlso d.Size >= 0 Then Return d.Size
            Return If(isRow, DefaultRowHeight, DefaultColumnWidth)
        End Function

        Public Function IsVisible(isRow As Boolean, i As Integer) As Boolean
            Dim d As AxisData = GetAxis(isRow, i, False)
            Return d Is Nothing OrElse d.Visible
        End Function

        Public Sub SpanChanged(r As Integer, c As Integer, d As CellData)
            If d.RowSpan > 1 OrElse d.ColumnSpan > 1 Then _spans.Add(Key(r, c)) Else _spans.Remove(Key(r, c))
        End Sub

        ''' <summary>The top-left cell of the span that covers (r, c), or (r, c) itself.</summary>
        Public Function Anchor(r As Integer, c As Integer) As Point
            For Each k As Long In _spans
                Dim ar As Integer = CInt(k \ 100000L), ac As Integer = CInt(k Mod 100000L)
                Dim d As CellData = _cells(k)
                If r >= ar AndAlso r < ar + d.RowSpan AndAlso c >= ac AndAlso c < ac + d.ColumnSpan Then Return New Point(ac, ar)
            Next
            Return New Point(c, r)
        End Function

        ''' <summary>Inserts (count &gt; 0) or removes (count &lt; 0) rows or columns at index, moving
        ''' the cells after it.</summary>
        Public Sub Shift(isRow As Boolean, index As Integer, count As Integer)
            Dim cells As New Dictionary(Of Long, CellData)
            For Each kv In _cells
                Dim r As Integer = CInt(kv.Key \ 100000L), c As Integer = CInt(kv.Key Mod 100000L)
                Dim p As Integer = If(isRow, r, c)
                If count < 0 AndAlso p >= index AndAlso p < index - count Then Continue For
                If p >= index Then p += count
                If isRow Then r = p Else c = p
                cells(Key(r, c)) = kv.Value
            Next
            _cells = cells
            _spans.Clear()
            For Each kv In _cells
                If kv.Value.RowSpan > 1 OrElse kv.Value.ColumnSpan > 1 Then _spans.Add(kv.Key)
            Next
            Dim m As Dictionary(Of Integer, AxisData) = If(isRow, _rows, _cols)
            Dim moved As New Dictionary(Of Integer, AxisData)
            For Each kv In m
                Dim p As Integer = kv.Key
                If count < 0 AndAlso p >= index AndAlso p < index - count Then Continue For
                If p >= index Then p += count
                moved(p) = kv.Value
            Next
            If isRow Then _rows = moved Else _cols = moved
            If isRow Then RowCount += count Else ColumnCount += count
        End Sub

        Public Sub Clear()
            _cells.Clear()
            _rows.Clear()
            _cols.Clear()
            _spans.Clear()
        End Sub
    End Class

    ''' <summary>One cell or a block of cells: reading gives the top-left cell, writing sets every cell
    ''' of the block.</summary>
    Public Class Cell
        Private ReadOnly _store As CellStore
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer

        Friend Sub New(store As CellStore, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            _store = store
            _r1 = r1 : _c1 = c1
            _r2 = Math.Max(r1, r2) : _c2 = Math.Max(c1, c2)
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _r1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return _c1
            End Get
        End Property

        Private Function First() As CellData
            Return _store.GetCell(_r1, _c1, False)
        End Function

        Private Sub ForAll(action As Action(Of CellData, Integer, Integer))
            For r As Integer = _r1 To _r2
                For c As Integer = _c1 To _c2
                    action(_store.GetCell(r, c, True), r, c)
                Next
            Next
            If _store.Sheet IsNot Nothing Then _store.Sheet.NotifyChanged(_store, _r1, _c1, _r2, _c2)
        End Sub

        Public Property Value As Object
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Nothing, d.Value)
            End Get
            Set(v As Object)
                ForAll(Sub(d, r, c) d.Value = v)
            End Set
        End Property

        ''' <summary>The value as its cell type shows it; setting it stores what the cell type reads
        ''' from the text.</summary>
        Public Property Text As String
            Get
                Dim d As CellData = First()
                If d Is Nothing Then Return String.Empty
                If d.CellType IsNot Nothing Then Return d.CellType.Format(d.Value)
                If d.Value Is Nothing OrElse TypeOf d.Value Is DBNull Then Return String.Empty
                Return Convert.ToString(d.Value)
            End Get
            Set(v As String)
                ForAll(Sub(d, r, c) d.Value = If(d.CellType Is Nothing, v, d.CellType.Parse(v)))
            End Set
        End Property

        Public Property Tag As Object
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Nothing, d.Tag)
            End Get
            Set(v As Object)
                ForAll(Sub(d, r, c) d.Tag = v)
            End Set
        End Property

        Public Property CellType As BaseCellType
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Nothing, d.CellType)
            End Get
            Set(v As BaseCellType)
                ForAll(Sub(d, r, c) d.CellType = v)
            End Set
        End Property

        ''' <summary>The cell's own back colour; Color.Empty lets the row, column or sheet colour show.</summary>
        Public Property BackColor As Color
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Color.Empty, d.BackColor)
            End Get
            Set(v As Color)
                ForAll(Sub(d, r, c) d.BackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Color.Empty, d.ForeColor)
            End Get
            Set(v As Color)
                ForAll(Sub(d, r, c) d.ForeColor = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Nothing, d.Font)
            End Get
            Set(v As Font)
                ForAll(Sub(d, r, c) d.Font = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing OrElse Not d.HAlign.HasValue, CellHorizontalAlignment.General, d.HAlign.Value)
            End Get
            Set(v As CellHorizontalAlignment)
                ForAll(Sub(d, r, c) d.HAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing OrElse Not d.VAlign.HasValue, CellVerticalAlignment.General, d.VAlign.Value)
            End Get
            Set(v As CellVerticalAlignment)
                ForAll(Sub(d, r, c) d.VAlign = v)
            End Set
        End Property

        ''' <summary>A locked cell can't be edited, pasted into or cleared.</summary>
        Public Property Locked As Boolean
            Get
                Dim d As CellData = First()
                Return d IsNot Nothing AndAlso d.Locked.GetValueOrDefault(False)
            End Get
            Set(v As Boolean)
                ForAll(Sub(d, r, c) d.Locked = v)
            End Set
        End Property

        ''' <summary>False leaves the cell out when keys move the active cell.</summary>
        Public Property TabStop As Boolean
            Get
                Dim d As CellData = First()
                Return d Is Nothing OrElse d.TabStop.GetValueOrDefault(True)
            End Get
            Set(v As Boolean)
                ForAll(Sub(d, r, c) d.TabStop = v)
            End Set
        End Property

        ''' <summary>False: the cell can't become the active cell.</summary>
        Public Property CanFocus As Boolean
            Get
                Dim d As CellData = First()
                Return d Is Nothing OrElse d.CanFocus.GetValueOrDefault(True)
            End Get
            Set(v As Boolean)
                ForAll(Sub(d, r, c) d.CanFocus = v)
            End Set
        End Property

        Public Property ColumnSpan As Integer
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, 1, d.ColumnSpan)
            End Get
            Set(v As Integer)
                ForAll(Sub(d, r, c)
                         d.ColumnSpan = Math.Max(1, v)
                         _store.SpanChanged(r, c, d)
                     End Sub)
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, 1, d.RowSpan)
            End Get
            Set(v As Integer)
                ForAll(Sub(d, r, c)
                         d.RowSpan = Math.Max(1, v)
                         _store.SpanChanged(r, c, d)
                     End Sub)
            End Set
        End Property

        Public Property Border As FarPoint.Win.BorderBase
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Nothing, d.Border)
            End Get
            Set(v As FarPoint.Win.BorderBase)
                ForAll(Sub(d, r, c) d.Border = v)
            End Set
        End Property

        Public Property ImeMode As ImeMode
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing OrElse Not d.ImeMode.HasValue, ImeMode.NoControl, d.ImeMode.Value)
            End Get
            Set(v As ImeMode)
                ForAll(Sub(d, r, c) d.ImeMode = v)
            End Set
        End Property

        ''' <summary>A note kept with the cell; a small mark in its corner shows that one is there.</summary>
        Public Property Note As String
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing OrElse d.Note Is Nothing, String.Empty, d.Note)
            End Get
            Set(v As String)
                ForAll(Sub(d, r, c) d.Note = v)
            End Set
        End Property

        Public Property NoteStyle As NoteStyle
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, NoteStyle.Hidden, d.NoteStyle)
            End Get
            Set(v As NoteStyle)
                ForAll(Sub(d, r, c) d.NoteStyle = v)
            End Set
        End Property

        Public Property NoteIndicatorColor As Color
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Color.Red, d.NoteIndicatorColor)
            End Get
            Set(v As Color)
                ForAll(Sub(d, r, c) d.NoteIndicatorColor = v)
            End Set
        End Property

        Public Property ParseFormatInfo As Object
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Nothing, d.ParseFormatInfo)
            End Get
            Set(v As Object)
                ForAll(Sub(d, r, c) d.ParseFormatInfo = v)
            End Set
        End Property

        Public Property ParseFormatString As String
            Get
                Dim d As CellData = First()
                Return If(d Is Nothing, Nothing, d.ParseFormatString)
            End Get
            Set(v As String)
                ForAll(Sub(d, r, c) d.ParseFormatString = v)
            End Set
        End Property
    End Class

    Public Class Cells
        Private ReadOnly _store As CellStore

        Friend Sub New(store As CellStore)
            _store = store
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(_store, row, column, row, column)
            End Get
        End Property

        ''' <summary>The block from (row, column) to (row2, column2); -1 for either end means the single cell.</summary>
        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                If row2 < 0 Then row2 = row
                If column2 < 0 Then column2 = column
                Return New Cell(_store, row, column, row2, column2)
            End Get
        End Property

        ''' <summary>A cell by its A1-style address, such as "E1".</summary>
        Default Public ReadOnly Property Item(address As String) As Cell
            Get
                Dim m = System.Text.RegularExpressions.Regex.Match(address.ToUpperInvariant(), "^([A-Z]+)([0-9]+)$")
                Dim column As Integer = 0
                For Each ch As Char In m.Groups(1).Value
                    column = column * 26 + (AscW(ch) - AscW("A"c) + 1)
                Next
                Return Item(CInt(m.Groups(2).Value) - 1, column - 1)
            End Get
        End Property

        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    ''' <summary>One row or column, or a run of them (reading gives the first).</summary>
    Public Class Axis
        Private ReadOnly _store As CellStore
        Private ReadOnly _isRow As Boolean
        Private ReadOnly _i1, _i2 As Integer

        Friend Sub New(store As CellStore, isRow As Boolean, i1 As Integer, i2 As Integer)
            _store = store : _isRow = isRow : _i1 = i1 : _i2 = Math.Max(i1, i2)
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return _i1
            End Get
        End Property

        Private Function First() As AxisData
            Return _store.GetAxis(_isRow, _i1, False)
        End Function

        Private Sub ForAll(action As Action(Of AxisData))
            For i As Integer = _i1 To _i2
                action(_store.GetAxis(_isRow, i, True))
            Next
            If _store.Sheet IsNot Nothing Then _store.Sheet.NotifyChanged(_store, -1, -1, -1, -1)
        End Sub

        Protected Property SizeValue As Integer
            Get
                If _i1 < 0 Then Return If(_isRow, _store.DefaultRowHeight, _store.DefaultColumnWidth)
                Return _store.Size(_isRow, _i1)
            End Get
            Set(v As Integer)
                If _i1 < 0 Then
                    If _isRow Then _store.DefaultRowHeight = v Else _store.DefaultColumnWidth = v
                Else
                    ForAll(Sub(d) d.Size = v)
                End If
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _store.IsVisible(_isRow, _i1)
            End Get
            Set(v As Boolean)
                ForAll(Sub(d) d.Visible = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Dim d As AxisData = First()
                Return If(d Is Nothing, Color.Empty, d.BackColor)
            End Get
            Set(v As Color)
                ForAll(Sub(d) d.BackColor = v)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Dim d As AxisData = First()
                Return If(d Is Nothing, Nothing, d.Tag)
            End Get
            Set(v As Object)
                ForAll(Sub(d) d.Tag = v)
            End Set
        End Property

        Public Property CanFocus As Boolean
            Get
                Dim d As AxisData = First()
                Return d Is Nothing OrElse d.CanFocus
            End Get
            Set(v As Boolean)
                ForAll(Sub(d) d.CanFocus = v)
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Dim d As AxisData = First()
                Return d Is Nothing OrElse d.Resizable
            End Get
            Set(v As Boolean)
                If _i1 >= 0 Then ForAll(Sub(d) d.Resizable = v)
            End Set
        End Property
    End Class

    Public Class Row
        Inherits Axis
        Friend Sub New(store As CellStore, i1 As Integer, i2 As Integer)
            MyBase.New(store, True, i1, i2)
        End Sub

        Public Property Height As Integer
            Get
                Return SizeValue
            End Get
            Set(v As Integer)
                SizeValue = v
            End Set
        End Property
    End Class

    Public Class Column
        Inherits Axis
        Private ReadOnly _s As CellStore
        Friend Sub New(store As CellStore, i1 As Integer, i2 As Integer)
            MyBase.New(store, False, i1, i2)
            _s = store
        End Sub

        Public Property Width As Integer
            Get
                Return SizeValue
            End Get
            Set(v As Integer)
                SizeValue = v
            End Set
        End Property

        Public Property AllowAutoFilter As Boolean
            Get
                Dim d As AxisData = _s.GetAxis(False, Index, False)
                Return d IsNot Nothing AndAlso d.AllowAutoFilter
            End Get
            Set(v As Boolean)
                _s.GetAxis(False, Index, True).AllowAutoFilter = v
            End Set
        End Property
    End Class

    Public Class Rows
        Private ReadOnly _store As CellStore
        Friend Sub New(store As CellStore)
            _store = store
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return New Row(_store, index, index)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer, index2 As Integer) As Row
            Get
                Return New Row(_store, index, index2)
            End Get
        End Property

        Public Function [Get](index As Integer) As Row
            Return Item(index)
        End Function

        ''' <summary>Stands for every row: its height is the height of rows given none of their own.</summary>
        Public ReadOnly Property [Default] As Row
            Get
                Return New Row(_store, -1, -1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _store.RowCount
            End Get
        End Property

        Public Sub Add(index As Integer, count As Integer)
            _store.Shift(True, index, count)
            If _store.Sheet IsNot Nothing Then _store.Sheet.NotifyChanged(_store, -1, -1, -1, -1)
        End Sub

        Public Sub Remove(index As Integer, count As Integer)
            _store.Shift(True, index, -count)
            If _store.Sheet IsNot Nothing Then _store.Sheet.NotifyChanged(_store, -1, -1, -1, -1)
        End Sub
    End Class

    Public Class Columns
        Private ReadOnly _store As CellStore
        Friend Sub New(store As CellStore)
            _store = store
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return New Column(_store, index, index)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer, index2 As Integer) As Column
            Get
                Return New Column(_store, index, index2)
            End Get
        End Property

        Public Function [Get](index As Integer) As Column
            Return Item(index)
        End Function

        Public ReadOnly Property [Default] As Column
            Get
                Return New Column(_store, -1, -1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _store.ColumnCount
            End Get
        End Property

        Public Sub Add(index As Integer, count As Integer)
            _store.Shift(False, index, count)
            If _store.Sheet IsNot Nothing Then _store.Sheet.NotifyChanged(_store, -1, -1, -1, -1)
        End Sub

        Public Sub Remove(index As Integer, count As Integer)
            _store.Shift(False, index, -count)
            If _store.Sheet IsNot Nothing Then _store.Sheet.NotifyChanged(_store, -1, -1, -1, -1)
        End Sub
    End Class

    ''' <summary>A header or footer band: its own cells; the column header's columns and the row
    ''' header's rows are the sheet's.</summary>
    Public Class SheetHeader
        Friend ReadOnly Store As CellStore
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _isColumnBand As Boolean

        Friend Sub New(sheet As SheetView, isColumnBand As Boolean, bands As Integer)
            _sheet = sheet
            _isColumnBand = isColumnBand
            Store = New CellStore(sheet)
            If isColumnBand Then Store.RowCount = bands Else Store.ColumnCount = bands
            Store.DefaultColumnWidth = 40
        End Sub

        Public Property Visible As Boolean = True

        Public Property RowCount As Integer
            Get
                Return If(_isColumnBand, Store.RowCount, _sheet.RowCount)
            End Get
            Set(v As Integer)
                If _isColumnBand Then Store.RowCount = v
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return If(_isColumnBand, _sheet.ColumnCount, Store.ColumnCount)
            End Get
            Set(v As Integer)
                If Not _isColumnBand Then Store.ColumnCount = v
            End Set
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(Store)
            End Get
        End Property

        ''' <summary>The band's rows (column header) or the sheet's rows (row header).</summary>
        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(If(_isColumnBand, Store, _sheet.Store))
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(If(_isColumnBand, _sheet.Store, Store))
            End Get
        End Property

        ''' <summary>The header text: the cell's own text, or the letter or number of the sheet's
        ''' column or row on the band next to the cells.</summary>
        Friend Function Label(r As Integer, c As Integer) As String
            Dim d As CellData = Store.GetCell(r, c, False)
            If d IsNot Nothing AndAlso d.Value IsNot Nothing Then Return Convert.ToString(d.Value)
            If _isColumnBand Then
                If r <> Store.RowCount - 1 Then Return String.Empty
                If _sheet.ReferenceStyle = Model.ReferenceStyle.R1C1 Then Return (c + 1).ToString()
                Dim s As String = String.Empty
                Dim n As Integer = c + 1
                While n > 0
                    s = ChrW(AscW("A"c) + (n - 1) Mod 26) & s
                    n = (n - 1) \ 26
                End While
                Return s
            End If
            Return If(c = Store.ColumnCount - 1, (r + 1).ToString(), String.Empty)
        End Function
    End Class

    Public Class StyleInfo
        Public Property BackColor As Color = Color.Empty
        Public Property NoteIndicatorColor As Color = Color.Red
    End Class

    Public Class AlternatingRow
        Public Property BackColor As Color = Color.Empty
    End Class

    Public Class PrintInfo
        Public Property Orientation As PrintOrientation = PrintOrientation.Portrait
        Public Property Header As String = String.Empty
        Public Property Footer As String = String.Empty
    End Class

End Namespace
