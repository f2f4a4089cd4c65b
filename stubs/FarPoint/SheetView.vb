' Stand-in for the outside vendor's spreadsheet grid component: one sheet of the grid. Written from
' the calls in src/, not from the vendor's code.

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize

        Friend Store As CellStore
        Friend Owner As FpSpread
        Private _activeRow As Integer
        Private _activeCol As Integer
        Private _frozenRows As Integer
        Private _frozenCols As Integer
        ''' <summary>Selected block (r1, c1, r2, c2), Nothing when none.</summary>
        Friend Selection As Integer()

        Public Sub New()
            Reset()
        End Sub

        ''' <summary>Back to an empty sheet with no rows or columns and default settings.</summary>
        Public Sub Reset()
            Store = New CellStore(Me)
            ColumnHeader = New SheetHeader(Me, True, 1)
            RowHeader = New SheetHeader(Me, False, 1)
            ColumnFooter = New SheetHeader(Me, True, 0)
            ColumnFooter.Visible = False
            AlternatingRows = New AlternatingRow() {New AlternatingRow, New AlternatingRow}
            ColumnFooterSheetCornerStyle = New StyleInfo
            FilterBarHeaderStyle = New StyleInfo
            PrintInfo = New PrintInfo
            _activeRow = 0 : _activeCol = 0 : _frozenRows = 0 : _frozenCols = 0
            Selection = Nothing
            SheetName = "Sheet1"
            ReferenceStyle = Model.ReferenceStyle.A1
            NotifyChanged(Store, -1, -1, -1, -1)
        End Sub

        Public Property SheetName As String
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property ColumnHeader As SheetHeader
        Public Property RowHeader As SheetHeader
        Public Property ColumnFooter As SheetHeader
        Public Property AlternatingRows As AlternatingRow()
        Public Property ColumnFooterSheetCornerStyle As StyleInfo
        Public Property FilterBarHeaderStyle As StyleInfo
        Public Property PrintInfo As PrintInfo

        Public Property RowCount As Integer
            Get
                Return Store.RowCount
            End Get
            Set(v As Integer)
                If v < Store.RowCount Then Store.Shift(True, v, v - Store.RowCount) Else Store.RowCount = v
                If _activeRow >= v Then _activeRow = Math.Max(0, v - 1)
                NotifyChanged(Store, -1, -1, -1, -1)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return Store.ColumnCount
            End Get
            Set(v As Integer)
                If v < Store.ColumnCount Then Store.Shift(False, v, v - Store.ColumnCount) Else Store.ColumnCount = v
                If _activeCol >= v Then _activeCol = Math.Max(0, v - 1)
                NotifyChanged(Store, -1, -1, -1, -1)
            End Set
        End Property

        ''' <summary>Rows at the top that stay in place while the rest scroll.</summary>
        Public Property FrozenRowCount As Integer
            Get
                Return _frozenRows
            End Get
            Set(v As Integer)
                _frozenRows = Math.Max(0, v)
                NotifyChanged(Store, -1, -1, -1, -1)
            End Set
        End Property

        Public Property FrozenColumnCount As Integer
            Get
                Return _frozenCols
            End Get
            Set(v As Integer)
                _frozenCols = Math.Max(0, v)
                NotifyChanged(Store, -1, -1, -1, -1)
            End Set
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(Store)
            End Get
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(Store)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Store)
            End Get
        End Property

        ''' <summary>Setting these places the active cell without raising the cell events.</summary>
        Public Property ActiveRowIndex As Integer
            Get
                Return _activeRow
            End Get
            Set(v As Integer)
                _activeRow = v
                If Owner IsNot Nothing Then Owner.ActiveCellPlaced(Me)
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return _activeCol
            End Get
            Set(v As Integer)
                _activeCol = v
                If Owner IsNot Nothing Then Owner.ActiveCellPlaced(Me)
            End Set
        End Property

        Public Sub SetActiveCell(row As Integer, column As Integer)
            _activeRow = row
            _activeCol = column
            If Owner IsNot Nothing Then Owner.ActiveCellPlaced(Me)
        End Sub

        Public ReadOnly Property ActiveCell As Cell
            Get
                If _activeRow < 0 OrElse _activeCol < 0 OrElse _activeRow >= RowCount OrElse _activeCol >= ColumnCount Then Return Nothing
                Return Cells(_activeRow, _activeCol)
            End Get
        End Property

        ''' <summary>The top-left cell (X column, Y row) of the span covering the cell, or the cell itself.</summary>
        Public Function SpanAnchor(row As Integer, column As Integer) As Point
            Return Store.Anchor(row, column)
        End Function

        Public Sub AddRows(index As Integer, count As Integer)
            Rows.Add(index, count)
        End Sub

        Public Sub RemoveRows(index As Integer, count As Integer)
            Rows.Remove(index, count)
        End Sub

        Public Sub ClearSelection()
            Selection = Nothing
            NotifyChanged(Store, -1, -1, -1, -1)
        End Sub

        ''' <summary>A forced page break before the column when printing.</summary>
        Public Sub SetColumnPageBreak(column As Integer, value As Boolean)
            Store.GetAxis(False, column, True).PageBreak = value
        End Sub

        Public Function GetColumnPageBreak(column As Integer) As Boolean
            Dim d As AxisData = Store.GetAxis(False, column, False)
            Return d IsNot Nothing AndAlso d.PageBreak
        End Function

        ''' <summary>The colour a cell shows: its own, else its row's, the alternating rows', its column's.</summary>
        Friend Function EffectiveBackColor(r As Integer, c As Integer) As Color
            Dim cc As Color = Cells(r, c).BackColor
            If Not cc.IsEmpty Then Return cc
            Dim rc As Color = Rows(r).BackColor
            If Not rc.IsEmpty Then Return rc
            Dim ac As Color = AlternatingRows(r Mod AlternatingRows.Length).BackColor
            If Not ac.IsEmpty Then Return ac
            Return Columns(c).BackColor
        End Function

        Friend Sub NotifyChanged(store As CellStore, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            If Owner IsNot Nothing Then Owner.SheetChanged(Me, store, r1, c1, r2, c2)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SheetViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of SheetView)

        Private ReadOnly _owner As FpSpread

        Friend Sub New(owner As FpSpread)
            _owner = owner
        End Sub

        Public Sub AddRange(sheets As SheetView())
            For Each s As SheetView In sheets
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As SheetView)
            item.Owner = _owner
            MyBase.InsertItem(index, item)
            _owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
        End Sub
    End Class

End Namespace
