' Stand-in for the outside vendor's spreadsheet grid component: the grid control itself (drawing,
' scrolling, the active cell, in-place editing, keys, clipboard, events and printing to page images).
' Written from the calls in src/, not from the vendor's code.

Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' A Windows Forms control that lays out the active sheet's visible rows and columns into bands
    ''' (the frozen ones first, then from the scrolled top row or left column), paints headers,
    ''' cells, spans, selection and the focus frame from them, and keeps at most one editor control
    ''' over the active cell. Key presses go through FindAction, which looks in the program's input
    ''' map for the current mode before the built-in one, and PerformAction turns the action into
    ''' moves, edits, clipboard work or undo steps. User input reaches the cells through
    ''' SetCellsByUser, which records the written cells as one undo step and raises Change per cell.
    ''' Sheets report their own changes back through SheetChanged and ActiveCellPlaced, so the
    ''' editor, scroll bars and drawing follow them. Printing reuses the same painter on page
    ''' bitmaps that are saved as PNG files.
    ''' </summary>
    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>Where PrintSheet writes its page images (the printer stand-in); the program's start sets it.</summary>
        Public Shared Property PrintOutputFolder As String

        Private Structure Band
            Public Index As Integer
            Public Pos As Integer
            Public Size As Integer
            Public Frozen As Boolean
        End Structure

        Private ReadOnly _sheets As SheetViewCollection
        Private _activeSheetIndex As Integer
        Private _topRow As Integer
        Private _leftCol As Integer
        Private ReadOnly _vScroll As New VScrollBar
        Private ReadOnly _hScroll As New HScrollBar
        Private _inScrollSync As Boolean
        Private _editor As Control
        Private _editRow As Integer = -1
        Private _editCol As Integer = -1
        Private _editOriginal As String
        Private _syncingEditor As Boolean
        Private _stopping As Boolean
        Private ReadOnly _inputMaps As New Dictionary(Of InputMapMode, InputMap)
        Private ReadOnly _defaultMaps As New Dictionary(Of InputMapMode, InputMap)
        Private ReadOnly _undo As New List(Of List(Of Object()))
        Private ReadOnly _redo As New List(Of List(Of Object()))
        Private ReadOnly _tip As New ToolTip
        Private _tipCell As Point = New Point(-1, -1)

        Public Event EnterCell(sender As Object, e As EnterCellEventArgs)
        Public Event LeaveCell(sender As Object, e As LeaveCellEventArgs)
        Public Event EditChange(sender As Object, e As EditorNotifyEventArgs)
        Public Event EditModeOn(sender As Object, e As EventArgs)
        Public Event EditModeOff(sender As Object, e As EventArgs)
        Public Event Change(sender As Object, e As ChangeEventArgs)
        Public Event CellClick(sender As Object, e As CellClickEventArgs)
        Public Event TopChange(sender As Object, e As TopChangeEventArgs)
        Public Event LeftChange(sender As Object, e As LeftChangeEventArgs)
        Public Event TextTipFetch(sender As Object, e As TextTipFetchEventArgs)
        Public Event PrintBackground(sender As Object, e As PrintBackgroundEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            _sheets = New SheetViewCollection(Me)
            BackColor = SystemColors.AppWorkspace
            _vScroll.Visible = False
            _hScroll.Visible = False
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            AddHandler _vScroll.ValueChanged, Sub() If Not _inScrollSync Then SetTopRow(_vScroll.Value)
            AddHandler _hScroll.ValueChanged, Sub() If Not _inScrollSync Then SetLeftColumn(_hScroll.Value)
            BuildDefaultMaps()
        End Sub

#Region "settings"
        ''' <summary>
        ''' These settings, from BorderCollapse through ShowGrippersInEditingStatus, and
        ''' InterfaceRenderer are only stored: nothing in this stub reads them, so split boxes,
        ''' zooming, touch panning and the border and renderer choices change nothing here, whereas
        ''' the library's FpSpread changes how the grid looks and reacts through them.
        ''' </summary>
        Public Property BorderCollapse As BorderCollapse
        Public Property BorderStyle As BorderStyle
        Public Property ColumnSplitBoxPolicy As SplitBoxPolicy
        Public Property RowSplitBoxPolicy As SplitBoxPolicy
        Public Property ScrollBarTrackPolicy As ScrollBarTrackPolicy
        Public Property PanningMode As SpreadPanningMode
        Public Property AllowUserZoom As Boolean
        Public Property AllowUserToTouchZoom As Boolean
        Public Property RetainSelectionBlock As Boolean
        Public Property ShowGrippersInEditingStatus As Boolean
        Public Property TextTipPolicy As TextTipPolicy
        Public Property InterfaceRenderer As Object
        Public Property FocusRenderer As IFocusIndicatorRenderer = New DefaultFocusIndicatorRenderer(2)
        ''' <summary>
        ''' The two scroll bar settings objects are never applied to the scroll bars this stub
        ''' draws, unlike the library, which styles its scroll bars from them.
        ''' </summary>
        Public ReadOnly Property HorizontalScrollBar As New FpScrollBarSettings
        Public ReadOnly Property VerticalScrollBar As New FpScrollBarSettings

        Private _hPolicy As ScrollBarPolicy
        Private _vPolicy As ScrollBarPolicy

        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _hPolicy
            End Get
            Set(v As ScrollBarPolicy)
                _hPolicy = v
                UpdateScrollBars()
            End Set
        End Property

        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _vPolicy
            End Get
            Set(v As ScrollBarPolicy)
                _vPolicy = v
                UpdateScrollBars()
            End Set
        End Property

        ''' <summary>The editor stays open on every editable active cell.</summary>
        Public Property EditModePermanent As Boolean

        ''' <summary>Opening the editor selects the whole text, so typing replaces it.</summary>
        Public Property EditModeReplace As Boolean

        ''' <summary>True while a cell editor is open; setting it opens or closes (keeping the text) the editor.</summary>
        Public Property EditMode As Boolean
            Get
                Return _editor IsNot Nothing
            End Get
            Set(v As Boolean)
                If v Then StartEdit(Nothing) Else StopEdit(True)
            End Set
        End Property

        Public ReadOnly Property EditingControl As Control
            Get
                Return _editor
            End Get
        End Property

        ''' <summary>
        ''' The operation mode argument is ignored and one map is kept per input mode, so a later
        ''' call for the same mode replaces the map whatever operation mode either call named; the
        ''' library keeps input maps per input mode and operation mode.
        ''' </summary>
        Public Sub SetInputMap(mode As InputMapMode, operation As OperationMode, map As InputMap)
            _inputMaps(mode) = map
        End Sub

        Public Function GetInputMap(mode As InputMapMode) As InputMap
            If Not _inputMaps.ContainsKey(mode) Then _inputMaps(mode) = New InputMap
            Return _inputMaps(mode)
        End Function

        ''' <summary>
        ''' Empty in this stub, which has a single scrolled area, so the call changes nothing; in
        ''' the library it makes the given row and column viewport of the sheet the active one.
        ''' </summary>
        Public Sub SetActiveViewport(sheetIndex As Integer, rowViewport As Integer, columnViewport As Integer)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            UpdateScrollBars()
        End Sub
#End Region

#Region "sheets"
        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return _sheets
            End Get
        End Property

        Public Property ActiveSheetIndex As Integer
            Get
                Return _activeSheetIndex
            End Get
            Set(v As Integer)
                StopEdit(True)
                _activeSheetIndex = v
                _topRow = 0 : _leftCol = 0
                Invalidate()
            End Set
        End Property

        ''' <summary>The sheet shown; a grid with no sheet gets an empty one.</summary>
        Public ReadOnly Property ActiveSheet As SheetView
            Get
                If _sheets.Count = 0 Then _sheets.Add(New SheetView)
                If _activeSheetIndex >= _sheets.Count Then _activeSheetIndex = 0
                Return _sheets(_activeSheetIndex)
            End Get
        End Property

        ''' <summary>Back to one empty sheet (the first sheet object is kept and emptied).</summary>
        Public Overridable Sub Reset()
            StopEdit(False)
            While _sheets.Count > 1
                _sheets.RemoveAt(_sheets.Count - 1)
            End While
            ActiveSheet.Reset()
            _activeSheetIndex = 0
            _topRow = 0 : _leftCol = 0
            _undo.Clear() : _redo.Clear()
            Invalidate()
        End Sub

        Friend Sub SheetChanged(sheet As SheetView, store As CellStore, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            If _sheets.Count = 0 OrElse sheet IsNot ActiveSheet Then Return
            ' Rows or columns laid anew: an editor whose cell went away closes unsaved (its items or text are stale).
            If _editor IsNot Nothing AndAlso r1 < 0 AndAlso (_editRow >= sheet.RowCount OrElse _editCol >= sheet.ColumnCount) Then StopEdit(False)
            If _editor IsNot Nothing AndAlso Not _syncingEditor AndAlso store Is sheet.Store AndAlso r1 >= 0 AndAlso
               _editRow >= r1 AndAlso _editRow <= r2 AndAlso _editCol >= c1 AndAlso _editCol <= c2 Then
                ' The program wrote into the cell being edited: the editor shows the new value.
                _syncingEditor = True
                _editOriginal = sheet.Cells(_editRow, _editCol).Text
                SetEditorText(_editOriginal)
                _syncingEditor = False
            End If
            If r1 < 0 Then UpdateScrollBars() : PlaceEditor()
            Invalidate()
        End Sub

        Friend Sub ActiveCellPlaced(sheet As SheetView)
            If _sheets.Count = 0 OrElse sheet IsNot ActiveSheet Then Return
            If _editor IsNot Nothing AndAlso (_editRow <> sheet.ActiveRowIndex OrElse _editCol <> sheet.ActiveColumnIndex) Then StopEdit(True)
            Invalidate()
        End Sub
#End Region

#Region "layout"
        Private ReadOnly Property HeaderWidth As Integer
            Get
                Dim s As SheetView = ActiveSheet
                If Not s.RowHeader.Visible Then Return 0
                Dim w As Integer = 0
                For i As Integer = 0 To s.RowHeader.ColumnCount - 1
                    If s.RowHeader.Store.IsVisible(False, i) Then w += s.RowHeader.Store.Size(False, i)
                Next
                Return w
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Dim s As SheetView = ActiveSheet
                If Not s.ColumnHeader.Visible Then Return 0
                Dim h As Integer = 0
                For i As Integer = 0 To s.ColumnHeader.RowCount - 1
                    If s.ColumnHeader.Store.IsVisible(True, i) Then h += s.ColumnHeader.Store.Size(True, i)
                Next
                Return h
            End Get
        End Property

        ''' <summary>The part of the control the cells are drawn in (without the scroll bars).</summary>
        Private ReadOnly Property CellArea As Rectangle
            Get
                Dim w As Integer = ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0)
                Dim h As Integer = ClientSize.Height - If(_hScroll.Visible, _hScroll.Height, 0)
                Return New Rectangle(0, 0, Math.Max(0, w), Math.Max(0, h))
            End Get
        End Property

        ''' <summary>The rows (or columns) on screen: the frozen ones, then from the first scrolled one
        ''' until the space ends.</summary>
        Private Function Bands(store As CellStore, isRow As Boolean, count As Integer, frozen As Integer, first As Integer, start As Integer, limit As Integer) As List(Of Band)
            Dim list As New List(Of Band)
            Dim pos As Integer = start
            For i As Integer = 0 To Math.Min(frozen, count) - 1
                If Not store.IsVisible(isRow, i) Then Continue For
                Dim b As New Band With {.Index = i, .Pos = pos, .Size = store.Size(isRow, i), .Frozen = True}
                list.Add(b)
                pos += b.Size
            Next
            Dim j As Integer = Math.Max(first, frozen)
            While j < count AndAlso pos < limit
                If store.IsVisible(isRow, j) Then
                    Dim b As New Band With {.Index = j, .Pos = pos, .Size = store.Size(isRow, j), .Frozen = False}
                    list.Add(b)
                    pos += b.Size
                End If
                j += 1
            End While
            Return list
        End Function

        Private Function RowBands() As List(Of Band)
            Dim s As SheetView = ActiveSheet
            Return Bands(s.Store, True, s.RowCount, s.FrozenRowCount, _topRow, HeaderHeight, CellArea.Height)
        End Function

        Private Function ColumnBands() As List(Of Band)
            Dim s As SheetView = ActiveSheet
            Return Bands(s.Store, False, s.ColumnCount, s.FrozenColumnCount, _leftCol, HeaderWidth, CellArea.Width)
        End Function

        ''' <summary>Screen rectangle of a cell (its whole span as far as it is on screen); empty when off screen.</summary>
        Public Function GetCellRectangle(row As Integer, column As Integer) As Rectangle
            Dim s As SheetView = ActiveSheet
            Dim a As Point = s.Store.Anchor(row, column)
            Dim rs As Integer = s.Cells(a.Y, a.X).RowSpan, cs As Integer = s.Cells(a.Y, a.X).ColumnSpan
            Dim result As Rectangle = Rectangle.Empty
            Dim rows As List(Of Band) = RowBands(), cols As List(Of Band) = ColumnBands()
            For Each rb As Band In rows
                If rb.Index < a.Y OrElse rb.Index >= a.Y + rs Then Continue For
                For Each cb As Band In cols
                    If cb.Index < a.X OrElse cb.Index >= a.X + cs Then Continue For
                    Dim r As New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                    result = If(result.IsEmpty, r, Rectangle.Union(result, r))
                Next
            Next
            Return result
        End Function

        ''' <summary>The cell under a point of the cell area, or (-1, -1).</summary>
        Public Function HitCell(x As Integer, y As Integer) As Point
            If Not CellArea.Contains(x, y) Then Return New Point(-1, -1)
            Dim row As Integer = -1, col As Integer = -1
            For Each rb As Band In RowBands()
                If y >= rb.Pos AndAlso y < rb.Pos + rb.Size Then row = rb.Index
            Next
            For Each cb As Band In ColumnBands()
                If x >= cb.Pos AndAlso x < cb.Pos + cb.Size Then col = cb.Index
            Next
            If row < 0 OrElse col < 0 Then Return New Point(-1, -1)
            Dim a As Point = ActiveSheet.Store.Anchor(row, col)
            Return New Point(a.X, a.Y)
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
            PlaceEditor()
            Invalidate()
        End Sub
#End Region

#Region "scrolling"
        ''' <summary>
        ''' This getter and the viewport members after it ignore the viewport argument (and the
        ''' sheet index), since the stub scrolls only one area of the active sheet; the library
        ''' keeps a top row and left column per viewport when a sheet is split, and for the named
        ''' sheet.
        ''' </summary>
        Public Function GetViewportTopRow(viewport As Integer) As Integer
            Return _topRow
        End Function

        Public Function GetViewportLeftColumn(viewport As Integer) As Integer
            Return _leftCol
        End Function

        Public Sub SetViewportTopRow(viewport As Integer, row As Integer)
            SetTopRow(row)
        End Sub

        Public Sub SetViewportTopRow(sheetIndex As Integer, viewport As Integer, row As Integer)
            SetTopRow(row)
        End Sub

        Public Sub SetViewportLeftColumn(viewport As Integer, column As Integer)
            SetLeftColumn(column)
        End Sub

        Public Sub SetViewportLeftColumn(sheetIndex As Integer, viewport As Integer, column As Integer)
            SetLeftColumn(column)
        End Sub

        Private Sub SetTopRow(row As Integer)
            Dim s As SheetView = ActiveSheet
            row = Math.Max(s.FrozenRowCount, Math.Min(row, Math.Max(s.FrozenRowCount, s.RowCount - 1)))
            If row = _topRow Then Return
            Dim old As Integer = _topRow
            _topRow = row
            UpdateScrollBars()
            PlaceEditor()
            Invalidate()
            RaiseEvent TopChange(Me, New TopChangeEventArgs(old, row))
        End Sub

        Private Sub SetLeftColumn(col As Integer)
            Dim s As SheetView = ActiveSheet
            col = Math.Max(s.FrozenColumnCount, Math.Min(col, Math.Max(s.FrozenColumnCount, s.ColumnCount - 1)))
            If col = _leftCol Then Return
            Dim old As Integer = _leftCol
            _leftCol = col
            UpdateScrollBars()
            PlaceEditor()
            Invalidate()
            RaiseEvent LeftChange(Me, New LeftChangeEventArgs(old, col))
        End Sub

        ''' <summary>Scrolls so that the cell is on screen.</summary>
        Public Sub ShowCell(row As Integer, column As Integer)
            Dim s As SheetView = ActiveSheet
            If row >= s.FrozenRowCount Then
                If row < _topRow Then
                    SetTopRow(row)
                Else
                    Dim t As Integer = Math.Max(_topRow, s.FrozenRowCount)
                    While t < row AndAlso Not BandFits(RowBands(), row, CellArea.Height)
                        t += 1
                        SetTopRow(t)
                    End While
                End If
            End If
            If column >= s.FrozenColumnCount Then
                If column < _leftCol Then
                    SetLeftColumn(column)
                Else
                    Dim l As Integer = Math.Max(_leftCol, s.FrozenColumnCount)
                    While l < column AndAlso Not BandFits(ColumnBands(), column, CellArea.Width)
                        l += 1
                        SetLeftColumn(l)
                    End While
                End If
            End If
        End Sub

        Private Shared Function BandFits(list As List(Of Band), index As Integer, limit As Integer) As Boolean
            For Each b As Band In list
                If b.Index = index Then Return b.Pos + b.Size <= limit
            Next
            Return False
        End Function

        Private Sub UpdateScrollBars()
            If _sheets Is Nothing OrElse _sheets.Count = 0 Then Return
            Dim s As SheetView = ActiveSheet
            Dim totalH As Integer = HeaderHeight, totalW As Integer = HeaderWidth
            For i As Integer = 0 To s.RowCount - 1
                If s.Store.IsVisible(True, i) Then totalH += s.Store.Size(True, i)
            Next
            For i As Integer = 0 To s.ColumnCount - 1
                If s.Store.IsVisible(False, i) Then totalW += s.Store.Size(False, i)
            Next
            _inScrollSync = True
            _vScroll.Visible = _vPolicy = ScrollBarPolicy.Always OrElse (_vPolicy = ScrollBarPolicy.AsNeeded AndAlso totalH > ClientSize.Height)
            _hScroll.Visible = _hPolicy = ScrollBarPolicy.Always OrElse (_hPolicy = ScrollBarPolicy.AsNeeded AndAlso totalW > ClientSize.Width)
            _vScroll.SetBounds(ClientSize.Width - _vScroll.Width, 0, _vScroll.Width, ClientSize.Height - If(_hScroll.Visible, _hScroll.Height, 0))
            _hScroll.SetBounds(0, ClientSize.Height - _hScroll.Height, ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0), _hScroll.Height)
            _vScroll.Minimum = s.FrozenRowCount
            _vScroll.Maximum = Math.Max(s.FrozenRowCount, s.RowCount - 1)
            _vScroll.LargeChange = 1
            _vScroll.Value = Math.Max(_vScroll.Minimum, Math.Min(_vScroll.Maximum, _topRow))
            _hScroll.Minimum = s.FrozenColumnCount
            _hScroll.Maximum = Math.Max(s.FrozenColumnCount, s.ColumnCount - 1)
            _hScroll.LargeChange = 1
            _hScroll.Value = Math.Max(_hScroll.Minimum, Math.Min(_hScroll.Maximum, _leftCol))
            _inScrollSync = False
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            SetTopRow(Math.Max(_topRow, ActiveSheet.FrozenRowCount) - Math.Sign(e.Delta) * 3)
        End Sub
#End Region

#Region "painting"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If _topRow < ActiveSheet.FrozenRowCount Then _topRow = ActiveSheet.FrozenRowCount
            If _leftCol < ActiveSheet.FrozenColumnCount Then _leftCol = ActiveSheet.FrozenColumnCount
            e.Graphics.Clear(BackColor)
            Dim area As Rectangle = CellArea
            e.Graphics.SetClip(area)
            PaintSheet(e.Graphics, ActiveSheet, RowBands(), ColumnBands(), HeaderWidth, HeaderHeight, True)
            e.Graphics.ResetClip()
        End Sub

        ''' <summary>Draws headers, cells, spans, borders, selection and the active cell frame.</summary>
        Private Sub PaintSheet(g As Graphics, s As SheetView, rows As List(Of Band), cols As List(Of Band), hw As Integer, hh As Integer, screen As Boolean)
            ' the cells, one rectangle per span and frozen part
            Dim spans As New Dictionary(Of String, Rectangle)
            Dim order As New List(Of String)
            For Each rb As Band In rows
                For Each cb As Band In cols
                    Dim a As Point = s.Store.Anchor(rb.Index, cb.Index)
                    Dim key As String = a.Y & "," & a.X & "," & rb.Frozen & "," & cb.Frozen
                    Dim r As New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                    If spans.ContainsKey(key) Then
                        spans(key) = Rectangle.Union(spans(key), r)
                    Else
                        spans(key) = r
                        order.Add(key)
                    End If
                Next
            Next
            For Each key As String In order
                Dim p As String() = key.Split(","c)
                PaintCell(g, s, s.Store, CInt(p(0)), CInt(p(1)), spans(key), False)
            Next
            ' column header over the columns, row header beside the rows
            If hh > 0 Then
                Dim y As Integer = 0
                For hr As Integer = 0 To s.ColumnHeader.RowCount - 1
                    Dim h As Integer = s.ColumnHeader.Store.Size(True, hr)
                    For Each cb As Band In cols
                        PaintCell(g, s, s.ColumnHeader.Store, hr, cb.Index, New Rectangle(cb.Pos, y, cb.Size, h), True)
                    Next
                    y += h
                Next
            End If
            If hw > 0 Then
                Dim x As Integer = 0
                For hc As Integer = 0 To s.RowHeader.ColumnCount - 1
                    Dim w As Integer = s.RowHeader.Store.Size(False, hc)
                    For Each rb As Band In rows
                        PaintCell(g, s, s.RowHeader.Store, rb.Index, hc, New Rectangle(x, rb.Pos, w, rb.Size), True)
                    Next
                    If hh > 0 Then PaintCell(g, s, s.RowHeader.Store, -1, hc, New Rectangle(x, 0, w, hh), True)
                    x += w
                Next
            End If
            If Not screen Then Return
            If s.Selection IsNot Nothing Then
                Using b As New SolidBrush(Color.FromArgb(60, Color.RoyalBlue))
                    For Each rb As Band In rows
                        For Each cb As Band In cols
                            If rb.Index >= s.Selection(0) AndAlso rb.Index <= s.Selection(2) AndAlso cb.Index >= s.Selection(1) AndAlso cb.Index <= s.Selection(3) Then
                                g.FillRectangle(b, cb.Pos, rb.Pos, cb.Size, rb.Size)
                            End If
                        Next
                    Next
                End Using
            End If
            If FocusRenderer IsNot Nothing AndAlso s.ActiveCell IsNot Nothing Then
                Dim fr As Rectangle = GetCellRectangle(s.ActiveRowIndex, s.ActiveColumnIndex)
                If Not fr.IsEmpty Then FocusRenderer.Paint(g, fr)
            End If
        End Sub

        Private Sub PaintCell(g As Graphics, s As SheetView, store As CellStore, r As Integer, c As Integer, rect As Rectangle, header As Boolean)
            Dim cell As Cell = If(r >= 0, New Cells(store).Item(r, c), Nothing)
            Dim back As Color
            If header Then
                back = If(cell IsNot Nothing AndAlso Not cell.BackColor.IsEmpty, cell.BackColor, SystemColors.Control)
            Else
                back = s.EffectiveBackColor(r, c)
                If back.IsEmpty Then back = Color.White
            End If
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rect)
            End Using
            Dim grid As Color = If(header, SystemColors.ControlDark, Color.FromArgb(208, 215, 229))
            Using p As New Pen(grid)
                g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
            End Using
            If cell Is Nothing Then Return
            Dim ct As BaseCellType = cell.CellType
            Dim text As String
            If header AndAlso store Is s.ColumnHeader.Store Then
                text = s.ColumnHeader.Label(r, c)
            ElseIf header AndAlso store Is s.RowHeader.Store Then
                text = s.RowHeader.Label(r, c)
            Else
                text = cell.Text
            End If
            Dim inner As Rectangle = Rectangle.Inflate(rect, -2, -1)
            Dim chk As CheckBoxCellType = TryCast(ct, CheckBoxCellType)
            If chk IsNot Nothing Then
                If chk.BackgroundImage IsNot Nothing AndAlso chk.BackgroundImage.Image IsNot Nothing Then g.DrawImage(chk.BackgroundImage.Image, rect.Location)
                Dim size As Integer = Math.Min(13, Math.Min(rect.Width, rect.Height) - 2)
                Dim bx As New Rectangle(rect.Left + 3, rect.Top + (rect.Height - size) \ 2, size, size)
                If cell.HorizontalAlignment = CellHorizontalAlignment.Center AndAlso chk.Caption = "" Then bx.X = rect.Left + (rect.Width - size) \ 2
                If size > 2 Then ControlPaint.DrawCheckBox(g, bx, If(CheckBoxCellType.IsChecked(cell.Value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                text = chk.Caption
                inner = New Rectangle(bx.Right + 2, inner.Top, Math.Max(0, inner.Right - bx.Right - 2), inner.Height)
            End If
            If text <> "" Then
                Dim tct As TextCellType = TryCast(ct, TextCellType)
                Using sf As New StringFormat
                    Dim h As CellHorizontalAlignment = cell.HorizontalAlignment
                    If h = CellHorizontalAlignment.General Then h = If(header, CellHorizontalAlignment.Center, If(IsNumeric(cell.Value) AndAlso Not TypeOf cell.Value Is String, CellHorizontalAlignment.Right, CellHorizontalAlignment.Left))
                    sf.Alignment = If(h = CellHorizontalAlignment.Center, StringAlignment.Center, If(h = CellHorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                    Dim v As CellVerticalAlignment = cell.VerticalAlignment
                    sf.LineAlignment = If(v = CellVerticalAlignment.Top, StringAlignment.Near, If(v = CellVerticalAlignment.Bottom, StringAlignment.Far, StringAlignment.Center))
                    If tct Is Nothing OrElse Not (tct.WordWrap OrElse tct.Multiline) Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
                    If tct IsNot Nothing AndAlso tct.TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL Then
                        ' Upright characters one under another (Mono's vertical string format draws them out of place).
                        text = String.Join(vbLf, text.Replace(vbCr, "").Replace(vbLf, "").Select(Function(ch) ch.ToString()))
                        sf.FormatFlags = sf.FormatFlags And Not StringFormatFlags.NoWrap
                    End If
                    sf.Trimming = StringTrimming.None
                    Dim fore As Color = If(cell.ForeColor.IsEmpty, If(header, SystemColors.ControlText, ForeColor), cell.ForeColor)
                    Using fb As New SolidBrush(fore)
                        g.DrawString(text, If(cell.Font, Font), fb, inner, sf)
                    End Using
                End Using
            End If
            If cell.Border IsNot Nothing Then cell.Border.Paint(g, rect)
            If cell.Note <> "" AndAlso Not cell.NoteIndicatorColor.IsEmpty Then
                Using nb As New SolidBrush(cell.NoteIndicatorColor)
                    g.FillPolygon(nb, New Point() {New Point(rect.Right - 6, rect.Top), New Point(rect.Right - 1, rect.Top), New Point(rect.Right - 1, rect.Top + 5)})
                End Using
            End If
        End Sub
#End Region

#Region "active cell and navigation"
        ''' <summary>Makes (row, column) the active cell: closes the editor (keeping its text), raises
        ''' LeaveCell (a handler may cancel) and EnterCell, scrolls the cell into view and, with
        ''' EditModePermanent, opens the editor there. False when the cell can't be reached.</summary>
        Public Function MoveActiveCell(row As Integer, column As Integer) As Boolean
            Dim s As SheetView = ActiveSheet
            If row < 0 OrElse column < 0 OrElse row >= s.RowCount OrElse column >= s.ColumnCount Then Return False
            Dim a As Point = s.Store.Anchor(row, column)
            row = a.Y : column = a.X
            Dim oldRow As Integer = s.ActiveRowIndex, oldCol As Integer = s.ActiveColumnIndex
            If row <> oldRow OrElse column <> oldCol Then
                StopEdit(True)
                Dim le As New LeaveCellEventArgs(oldRow, oldCol, row, column)
                OnLeaveCell(le)
                If le.Cancel Then
                    If EditModePermanent Then StartEdit(Nothing)
                    Return False
                End If
                s.SetActiveCell(row, column)
                ShowCell(row, column)
                OnEnterCell(New EnterCellEventArgs(row, column))
            Else
                ShowCell(row, column)
            End If
            If EditModePermanent AndAlso _editor Is Nothing AndAlso Focused Then StartEdit(Nothing)
            Invalidate()
            Return True
        End Function

        ''' <summary>Can the active cell go to (r, c): a visible row and column, a focusable cell.</summary>
        Public Function CanEnter(r As Integer, c As Integer) As Boolean
            Dim s As SheetView = ActiveSheet
            If r < 0 OrElse c < 0 OrElse r >= s.RowCount OrElse c >= s.ColumnCount Then Return False
            Return s.Rows(r).Visible AndAlso s.Columns(c).Visible AndAlso s.Rows(r).CanFocus AndAlso s.Cells(r, c).CanFocus
        End Function

        ''' <summary>The next enterable cell from (r, c) one step in (dr, dc), jumping over spans and
        ''' hidden rows or columns; Nothing at the sheet's edge.</summary>
        Public Function NextCell(r As Integer, c As Integer, dr As Integer, dc As Integer) As Point?
            Dim s As SheetView = ActiveSheet
            Dim a As Point = s.Store.Anchor(r, c)
            Dim nr As Integer = a.Y, nc As Integer = a.X
            If dr > 0 Then nr = a.Y + s.Cells(a.Y, a.X).RowSpan
            If dr < 0 Then nr = a.Y - 1
            If dc > 0 Then nc = a.X + s.Cells(a.Y, a.X).ColumnSpan
            If dc < 0 Then nc = a.X - 1
            If dr = 0 Then nr = r
            If dc = 0 Then nc = c
            While nr >= 0 AndAlso nr < s.RowCount AndAlso nc >= 0 AndAlso nc < s.ColumnCount
                Dim t As Point = s.Store.Anchor(nr, nc)
                If CanEnter(t.Y, t.X) AndAlso (t.Y <> a.Y OrElse t.X <> a.X) Then Return New Point(t.X, t.Y)
                nr += dr : nc += dc
            End While
            Return Nothing
        End Function

        Private Sub MoveBy(dr As Integer, dc As Integer, wrap As Boolean, extend As Boolean)
            Dim s As SheetView = ActiveSheet
            Dim r As Integer = s.ActiveRowIndex, c As Integer = s.ActiveColumnIndex
            Dim p As Point? = NextCell(r, c, dr, dc)
            If p Is Nothing AndAlso wrap Then
                Dim rr As Integer = r + If(dc > 0, 1, -1)
                While p Is Nothing AndAlso rr >= 0 AndAlso rr < s.RowCount
                    p = EdgeOfRow(rr, dc > 0)
                    rr += If(dc > 0, 1, -1)
                End While
            End If
            If p Is Nothing Then Return
            If extend Then
                Dim sel As Integer() = If(s.Selection, New Integer() {r, c, r, c})
                MoveActiveCell(p.Value.Y, p.Value.X)
                s.Selection = New Integer() {Math.Min(sel(0), p.Value.Y), Math.Min(sel(1), p.Value.X), Math.Max(sel(2), p.Value.Y), Math.Max(sel(3), p.Value.X)}
            Else
                s.Selection = Nothing
                MoveActiveCell(p.Value.Y, p.Value.X)
            End If
        End Sub

        ''' <summary>The first (or last) enterable cell of a row.</summary>
        Private Function EdgeOfRow(r As Integer, first As Boolean) As Point?
            Dim s As SheetView = ActiveSheet
            For k As Integer = 0 To s.ColumnCount - 1
                Dim c As Integer = If(first, k, s.ColumnCount - 1 - k)
                Dim a As Point = s.Store.Anchor(r, c)
                If a.Y = r AndAlso CanEnter(r, a.X) Then Return New Point(a.X, r)
            Next
            Return Nothing
        End Function

        Private Sub MoveToEdge(rowEdge As Integer, colEdge As Integer)
            Dim s As SheetView = ActiveSheet
            Dim r As Integer = If(rowEdge = 0, s.ActiveRowIndex, If(rowEdge < 0, 0, s.RowCount - 1))
            Dim c As Integer = If(colEdge < 0, 0, s.ColumnCount - 1)
            Dim stepC As Integer = If(colEdge < 0, 1, -1), stepR As Integer = If(rowEdge <= 0, 1, -1)
            While r >= 0 AndAlso r < s.RowCount
                Dim cc As Integer = c
                While cc >= 0 AndAlso cc < s.ColumnCount
                    If CanEnter(r, cc) Then
                        MoveActiveCell(r, cc)
                        Return
                    End If
                    cc += stepC
                End While
                If rowEdge = 0 Then Return
                r += stepR
            End While
        End Sub
#End Region

#Region "events (overridable)"
        Protected Overridable Sub OnEnterCell(e As EnterCellEventArgs)
            RaiseEvent EnterCell(Me, e)
        End Sub

        Protected Overridable Sub OnLeaveCell(e As LeaveCellEventArgs)
            RaiseEvent LeaveCell(Me, e)
        End Sub

        Protected Overridable Sub OnChange(e As ChangeEventArgs)
            RaiseEvent Change(Me, e)
        End Sub

        Protected Overridable Sub OnEditChange(e As EditorNotifyEventArgs)
            RaiseEvent EditChange(Me, e)
        End Sub

        Protected Overridable Sub OnCellClick(e As CellClickEventArgs)
            RaiseEvent CellClick(Me, e)
        End Sub

        Protected Overridable Sub OnPrintBackground(e As PrintBackgroundEventArgs)
            RaiseEvent PrintBackground(Me, e)
        End Sub

        ''' <summary>A key in the open editor that no key map took.</summary>
        Protected Overridable Sub OnEditingControlKeyDown(e As KeyEventArgs)
        End Sub

        Protected Overridable Sub OnEditingControlKeyPress(e As KeyPressEventArgs)
        End Sub

        ''' <summary>A click on the open editor, or the click that opened it.</summary>
        Protected Overridable Sub OnEditingControlClick(e As MouseEventArgs)
        End Sub
#End Region

#Region "editing"
        ''' <summary>Opens the editor over the active cell (not on locked cells or check boxes); with
        ''' typed text, that text replaces the cell's.</summary>
        Public Function StartEdit(typed As String) As Boolean
            If _editor IsNot Nothing Then Return True
            Dim s As SheetView = ActiveSheet
            Dim cell As Cell = s.ActiveCell
            If cell Is Nothing OrElse cell.Locked OrElse Not CanEnter(s.ActiveRowIndex, s.ActiveColumnIndex) Then Return False
            Dim ct As BaseCellType = cell.CellType
            If TypeOf ct Is CheckBoxCellType Then Return False
            _editRow = s.ActiveRowIndex : _editCol = s.ActiveColumnIndex
            _editOriginal = cell.Text
            Dim combo As ComboBoxCellType = TryCast(ct, ComboBoxCellType)
            If combo IsNot Nothing Then
                Dim cb As New ComboBox
                cb.DropDownStyle = If(combo.Editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                cb.Items.AddRange(combo.Items)
                cb.SelectedIndex = Array.IndexOf(combo.Items, _editOriginal)
                AddHandler cb.SelectedIndexChanged, AddressOf EditorTextChanged
                _editor = cb
            Else
                Dim tb As New FarPoint.Win.InputTextBox
                Dim tct As TextCellType = TryCast(ct, TextCellType)
                If tct IsNot Nothing Then
                    tb.Multiline = tct.Multiline OrElse tct.WordWrap
                    tb.WordWrap = tct.WordWrap
                    tb.MaxLength = tct.MaxLength
                End If
                Dim eb As EditBaseCellType = TryCast(ct, EditBaseCellType)
                If eb IsNot Nothing Then tb.ReadOnly = eb.ReadOnly
                Select Case cell.HorizontalAlignment
                    Case CellHorizontalAlignment.Center : tb.TextAlign = HorizontalAlignment.Center
                    Case CellHorizontalAlignment.Right : tb.TextAlign = HorizontalAlignment.Right
                End Select
                tb.Text = If(typed, _editOriginal)
                If typed IsNot Nothing Then
                    tb.SelectionStart = tb.TextLength
                ElseIf EditModeReplace Then
                    tb.SelectAll()
                ElseIf tct IsNot Nothing AndAlso tct.FocusPosition = EditorFocusCursorPosition.StartOfText Then
                    tb.SelectionStart = 0
                Else
                    tb.SelectionStart = tb.TextLength
                End If
                AddHandler tb.TextChanged, AddressOf EditorTextChanged
                _editor = tb
            End If
            _editor.Font = If(cell.Font, Font)
            Dim back As Color = s.EffectiveBackColor(_editRow, _editCol)
            _editor.BackColor = If(back.IsEmpty, Color.White, back)
            If cell.ImeMode <> ImeMode.NoControl Then _editor.ImeMode = cell.ImeMode
            AddHandler _editor.KeyDown, AddressOf EditorKeyDown
            AddHandler _editor.KeyPress, AddressOf EditorKeyPress
            AddHandler _editor.MouseDown, AddressOf EditorMouseDown
            Controls.Add(_editor)
            PlaceEditor()
            _editor.Focus()
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
            If typed IsNot Nothing Then EditorTextChanged(_editor, EventArgs.Empty)
            Return True
        End Function

        ''' <summary>Closes the editor; with commit its text goes into the cell (raising Change when it differs).</summary>
        Public Sub StopEdit(commit As Boolean)
            If _editor Is Nothing OrElse _stopping Then Return
            _stopping = True
            Try
                Dim ed As Control = _editor
                Dim text As String = ed.Text
                Dim original As String = _editOriginal
                Dim hadFocus As Boolean = ed.ContainsFocus
                Dim r As Integer = _editRow, c As Integer = _editCol
                _editor = Nothing
                _editRow = -1 : _editCol = -1
                RemoveHandler ed.KeyDown, AddressOf EditorKeyDown
                RemoveHandler ed.KeyPress, AddressOf EditorKeyPress
                RemoveHandler ed.MouseDown, AddressOf EditorMouseDown
                If hadFocus Then Focus()
                Controls.Remove(ed)
                ed.Dispose()
                If commit AndAlso text <> original Then
                    SetCellsByUser(New List(Of Object()) From {New Object() {r, c, text}})
                End If
                RaiseEvent EditModeOff(Me, EventArgs.Empty)
            Finally
                _stopping = False
            End Try
            Invalidate()
        End Sub

        ''' <summary>Writes user input (r, c, text) into unlocked cells as one undo step, raising Change for each.</summary>
        Protected Sub SetCellsByUser(items As List(Of Object()))
            Dim s As SheetView = ActiveSheet
            Dim undo As New List(Of Object())
            For Each it As Object() In items
                Dim cell As Cell = s.Cells(CInt(it(0)), CInt(it(1)))
                undo.Add(New Object() {it(0), it(1), cell.Value})
                cell.Text = CStr(it(2))
                OnChange(New ChangeEventArgs(CInt(it(0)), CInt(it(1))))
            Next
            If undo.Count > 0 Then
                _undo.Add(undo)
                _redo.Clear()
            End If
        End Sub

        Private Sub UndoRedo(fromList As List(Of List(Of Object())), toList As List(Of List(Of Object())))
            If fromList.Count = 0 Then Return
            StopEdit(False)
            Dim s As SheetView = ActiveSheet
            Dim stepItems As List(Of Object()) = fromList(fromList.Count - 1)
            fromList.RemoveAt(fromList.Count - 1)
            Dim back As New List(Of Object())
            For Each it As Object() In stepItems
                Dim cell As Cell = s.Cells(CInt(it(0)), CInt(it(1)))
                back.Add(New Object() {it(0), it(1), cell.Value})
                cell.Value = it(2)
                OnChange(New ChangeEventArgs(CInt(it(0)), CInt(it(1))))
            Next
            toList.Add(back)
        End Sub

        Private Sub SetEditorText(text As String)
            Dim cb As ComboBox = TryCast(_editor, ComboBox)
            If cb IsNot Nothing AndAlso cb.DropDownStyle = ComboBoxStyle.DropDownList Then
                cb.SelectedIndex = cb.Items.IndexOf(text)
            ElseIf _editor IsNot Nothing Then
                _editor.Text = text
                Dim tb As TextBox = TryCast(_editor, TextBox)
                If tb IsNot Nothing Then tb.SelectionStart = tb.TextLength
            End If
        End Sub

        Private Sub PlaceEditor()
            If _editor Is Nothing Then Return
            Dim r As Rectangle = GetCellRectangle(_editRow, _editCol)
            If r.IsEmpty Then
                _editor.Bounds = New Rectangle(-1000, -1000, 10, 10)
            Else
                _editor.Bounds = Rectangle.Inflate(r, -2, -2)
            End If
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If _syncingEditor OrElse _editor Is Nothing Then Return
            OnEditChange(New EditorNotifyEventArgs(_editRow, _editCol, _editor))
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            OnEditingControlKeyDown(e)
        End Sub

        Private Sub EditorKeyPress(sender As Object, e As KeyPressEventArgs)
            OnEditingControlKeyPress(e)
        End Sub

        Private Sub EditorMouseDown(sender As Object, e As MouseEventArgs)
            OnEditingControlClick(e)
        End Sub
#End Region

#Region "keys and actions"
        Private Sub BuildDefaultMaps()
            Dim f As New InputMap, a As New InputMap
            Dim both = Sub(k As Keys, m As Keys, act As SpreadActions)
                           f.Put(New Keystroke(k, m), act)
                           a.Put(New Keystroke(k, m), act)
                       End Sub
            both(Keys.Up, Keys.None, SpreadActions.MoveToPreviousRow)
            both(Keys.Down, Keys.None, SpreadActions.MoveToNextRow)
            both(Keys.Enter, Keys.None, SpreadActions.MoveToNextRow)
            both(Keys.Tab, Keys.None, SpreadActions.MoveToNextColumnWrap)
            both(Keys.Tab, Keys.Shift, SpreadActions.MoveToPreviousColumnWrap)
            both(Keys.Escape, Keys.None, SpreadActions.CancelEditing)
            both(Keys.PageDown, Keys.None, SpreadActions.MoveToNextPageOfRows)
            both(Keys.PageUp, Keys.None, SpreadActions.MoveToPreviousPageOfRows)
            f.Put(New Keystroke(Keys.Left, Keys.None), SpreadActions.MoveToPreviousColumnVisual)
            f.Put(New Keystroke(Keys.Right, Keys.None), SpreadActions.MoveToNextColumnVisual)
            f.Put(New Keystroke(Keys.Up, Keys.Shift), SpreadActions.ExtendToPreviousRow)
            f.Put(New Keystroke(Keys.Down, Keys.Shift), SpreadActions.ExtendToNextRow)
            f.Put(New Keystroke(Keys.Left, Keys.Shift), SpreadActions.ExtendToPreviousColumnVisual)
            f.Put(New Keystroke(Keys.Right, Keys.Shift), SpreadActions.ExtendToNextColumnVisual)
            f.Put(New Keystroke(Keys.Home, Keys.None), SpreadActions.MoveToFirstColumn)
            f.Put(New Keystroke(Keys.End, Keys.None), SpreadActions.MoveToLastColumn)
            f.Put(New Keystroke(Keys.Home, Keys.Control), SpreadActions.MoveToFirstCell)
            f.Put(New Keystroke(Keys.End, Keys.Control), SpreadActions.MoveToLastCell)
            f.Put(New Keystroke(Keys.F2, Keys.None), SpreadActions.StartEditing)
            f.Put(New Keystroke(Keys.Delete, Keys.None), SpreadActions.ClearCell)
            f.Put(New Keystroke(Keys.Space, Keys.None), SpreadActions.None)
            f.Put(New Keystroke(Keys.C, Keys.Control), SpreadActions.ClipboardCopy)
            f.Put(New Keystroke(Keys.X, Keys.Control), SpreadActions.ClipboardCut)
            both(Keys.V, Keys.Control, SpreadActions.ClipboardPasteAll)
            f.Put(New Keystroke(Keys.Z, Keys.Control), SpreadActions.Undo)
            f.Put(New Keystroke(Keys.Y, Keys.Control), SpreadActions.Redo)
            _defaultMaps(InputMapMode.WhenFocused) = f
            _defaultMaps(InputMapMode.WhenAncestorOfFocused) = a
        End Sub

        ''' <summary>The action for a key: the map set for the mode (with its parents), else the built-in one.</summary>
        Public Function FindAction(keyData As Keys) As Object
            Dim mode As InputMapMode = If(_editor IsNot Nothing, InputMapMode.WhenAncestorOfFocused, InputMapMode.WhenFocused)
            Dim ks As New Keystroke(keyData And Keys.KeyCode, keyData And Keys.Modifiers)
            Dim act As Object = Nothing
            If _inputMaps.ContainsKey(mode) Then act = _inputMaps(mode).Get(ks)
            If act Is Nothing Then act = _defaultMaps(mode).Get(ks)
            Return act
        End Function

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Dim act As Object = FindAction(keyData)
            If act IsNot Nothing AndAlso Not (TypeOf act Is SpreadActions AndAlso CType(act, SpreadActions) = SpreadActions.None) Then
                If PerformAction(act) Then Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return FindAction(keyData) IsNot Nothing OrElse MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Carries out a mapped action; a derived grid handles its own named actions. True when taken.</summary>
        Public Overridable Function PerformAction(action As Object) As Boolean
            If Not TypeOf action Is SpreadActions Then Return False
            Dim s As SheetView = ActiveSheet
            Select Case CType(action, SpreadActions)
                Case SpreadActions.MoveToNextRow : MoveBy(1, 0, False, False)
                Case SpreadActions.MoveToPreviousRow : MoveBy(-1, 0, False, False)
                Case SpreadActions.MoveToNextColumnVisual : MoveBy(0, 1, False, False)
                Case SpreadActions.MoveToPreviousColumnVisual : MoveBy(0, -1, False, False)
                Case SpreadActions.MoveToNextColumnWrap : MoveBy(0, 1, True, False)
                Case SpreadActions.MoveToPreviousColumnWrap : MoveBy(0, -1, True, False)
                Case SpreadActions.ExtendToNextRow : MoveBy(1, 0, False, True)
                Case SpreadActions.ExtendToPreviousRow : MoveBy(-1, 0, False, True)
                Case SpreadActions.ExtendToNextColumnVisual : MoveBy(0, 1, False, True)
                Case SpreadActions.ExtendToPreviousColumnVisual : MoveBy(0, -1, False, True)
                ' The Extend actions for first or last column and first or last cell only move the
                ' active cell here and leave the selection as it was, and the page Extend actions
                ' below move the same way, unlike the library, where these actions grow the
                ' selection block.
                Case SpreadActions.MoveToFirstColumn, SpreadActions.ExtendToFirstColumn : MoveToEdge(0, -1)
                Case SpreadActions.MoveToLastColumn, SpreadActions.ExtendToLastColumn : MoveToEdge(0, 1)
                Case SpreadActions.MoveToFirstCell, SpreadActions.ExtendToFirstCell : MoveToEdge(-1, -1)
                Case SpreadActions.MoveToLastCell, SpreadActions.ExtendToLastCell : MoveToEdge(1, 1)
                Case SpreadActions.MoveToNextPageOfRows, SpreadActions.ExtendToNextPageOfRows
                    For i As Integer = 1 To Math.Max(1, RowBands().Count - s.FrozenRowCount - 1) : MoveBy(1, 0, False, False) : Next
                Case SpreadActions.MoveToPreviousPageOfRows, SpreadActions.ExtendToPreviousPageOfRows
                    For i As Integer = 1 To Math.Max(1, RowBands().Count - s.FrozenRowCount - 1) : MoveBy(-1, 0, False, False) : Next
                Case SpreadActions.MoveToNextPageOfColumns, SpreadActions.ExtendToNextPageOfColumns
                    For i As Integer = 1 To Math.Max(1, ColumnBands().Count - s.FrozenColumnCount - 1) : MoveBy(0, 1, False, False) : Next
                Case SpreadActions.MoveToPreviousPageOfColumns, SpreadActions.ExtendToPreviousPageOfColumns
                    For i As Integer = 1 To Math.Max(1, ColumnBands().Count - s.FrozenColumnCount - 1) : MoveBy(0, -1, False, False) : Next
                Case SpreadActions.SelectRow : s.Selection = New Integer() {s.ActiveRowIndex, 0, s.ActiveRowIndex, s.ColumnCount - 1}
                Case SpreadActions.SelectColumn : s.Selection = New Integer() {0, s.ActiveColumnIndex, s.RowCount - 1, s.ActiveColumnIndex}
                Case SpreadActions.SelectSheet : s.Selection = New Integer() {0, 0, s.RowCount - 1, s.ColumnCount - 1}
                ' StartEditingFormula and ShowSubEditor do no more than StartEditing in this stub
                ' (open the plain editor, or drop an open combo list down); there is no formula
                ' mode or separate sub-editor window as in the library.
                Case SpreadActions.StartEditing, SpreadActions.StartEditingFormula, SpreadActions.ShowSubEditor, SpreadActions.ComboShowList
                    If _editor Is Nothing Then Return StartEdit(Nothing)
                    Dim cb As ComboBox = TryCast(_editor, ComboBox)
                    If cb IsNot Nothing Then cb.DroppedDown = True
                Case SpreadActions.StopEditing : StopEdit(True)
                Case SpreadActions.CancelEditing
                    If _editor Is Nothing Then Return False
                    StopEdit(False)
                    If EditModePermanent Then StartEdit(Nothing)
                Case SpreadActions.ClearCell : ClearCells()
                Case SpreadActions.DateTimeNow
                    If s.ActiveCell IsNot Nothing AndAlso Not s.ActiveCell.Locked Then SetCellsByUser(New List(Of Object()) From {New Object() {s.ActiveRowIndex, s.ActiveColumnIndex, Date.Now.ToString()}})
                Case SpreadActions.ClipboardCopy, SpreadActions.ClipboardCopyAsStringSkipHidden
                    If _editor IsNot Nothing Then Return False
                    ClipboardCopy()
                Case SpreadActions.ClipboardCut
                    If _editor IsNot Nothing Then Return False
                    ClipboardCopy()
                    ClearCells()
                Case SpreadActions.ClipboardPasteAll
                    If _editor IsNot Nothing AndAlso Not EditModePermanent Then Return False
                    StopEdit(True)
                    ClipboardPaste()
                    If EditModePermanent Then StartEdit(Nothing)
                Case SpreadActions.Undo
                    If _editor IsNot Nothing AndAlso _editor.Text <> _editOriginal Then Return False
                    UndoRedo(_undo, _redo)
                Case SpreadActions.Redo : UndoRedo(_redo, _undo)
                Case Else : Return False
            End Select
            Invalidate()
            Return True
        End Function

        ''' <summary>The selected block, or the active cell, as (r1, c1, r2, c2).</summary>
        Public Function GetSelectionBlock() As Integer()
            Dim s As SheetView = ActiveSheet
            Return If(s.Selection, New Integer() {s.ActiveRowIndex, s.ActiveColumnIndex, s.ActiveRowIndex, s.ActiveColumnIndex})
        End Function

        Private Sub ClearCells()
            Dim s As SheetView = ActiveSheet
            Dim b As Integer() = GetSelectionBlock()
            Dim items As New List(Of Object())
            For r As Integer = b(0) To b(2)
                For c As Integer = b(1) To b(3)
                    If r < s.RowCount AndAlso c < s.ColumnCount AndAlso Not s.Cells(r, c).Locked Then items.Add(New Object() {r, c, String.Empty})
                Next
            Next
            StopEdit(False)
            SetCellsByUser(items)
            If EditModePermanent Then StartEdit(Nothing)
        End Sub

        ''' <summary>Copies the selected block (hidden rows and columns left out) as tab separated lines.</summary>
        Public Sub ClipboardCopy()
            Dim s As SheetView = ActiveSheet
            Dim b As Integer() = GetSelectionBlock()
            Dim sb As New System.Text.StringBuilder
            For r As Integer = b(0) To b(2)
                If Not s.Rows(r).Visible Then Continue For
                Dim cells As New List(Of String)
                For c As Integer = b(1) To b(3)
                    If s.Columns(c).Visible Then cells.Add(s.Cells(r, c).Text)
                Next
                sb.Append(String.Join(vbTab, cells)).Append(vbCrLf)
            Next
            Clipboard.SetText(sb.ToString())
        End Sub

        ''' <summary>Pastes the clipboard's tab separated lines from the active cell on, skipping locked cells.</summary>
        Public Overridable Sub ClipboardPaste()
            If Not Clipboard.ContainsText() Then Return
            Dim s As SheetView = ActiveSheet
            Dim items As New List(Of Object())
            Dim lines As List(Of String()) = ParseClipboardText(Clipboard.GetText())
            For i As Integer = 0 To lines.Count - 1
                For j As Integer = 0 To lines(i).Length - 1
                    Dim r As Integer = s.ActiveRowIndex + i, c As Integer = s.ActiveColumnIndex + j
                    If r < s.RowCount AndAlso c < s.ColumnCount AndAlso Not s.Cells(r, c).Locked Then items.Add(New Object() {r, c, lines(i)(j)})
                Next
            Next
            SetCellsByUser(items)
        End Sub

        ''' <summary>Rows of cells from clipboard text: tabs part cells, line ends part rows, a quoted
        ''' cell may hold line ends and doubled quotes; the line end after the last row is dropped.</summary>
        Public Shared Function ParseClipboardText(text As String) As List(Of String())
            Dim rows As New List(Of String())
            Dim row As New List(Of String)
            Dim cur As New System.Text.StringBuilder
            Dim i As Integer = 0
            Dim quoted As Boolean = False
            Dim atStart As Boolean = True
            While i < text.Length
                Dim ch As Char = text(i)
                If quoted Then
                    If ch = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        cur.Append(""""c) : i += 1
                    ElseIf ch = """"c Then
                        quoted = False
                    Else
                        cur.Append(ch)
                    End If
                ElseIf ch = """"c AndAlso atStart Then
                    quoted = True
                ElseIf ch = vbTab Then
                    row.Add(cur.ToString()) : cur.Clear()
                    atStart = True : i += 1 : Continue While
                ElseIf ch = vbCr OrElse ch = vbLf Then
                    If ch = vbCr AndAlso i + 1 < text.Length AndAlso text(i + 1) = vbLf Then i += 1
                    row.Add(cur.ToString()) : cur.Clear()
                    rows.Add(row.ToArray()) : row = New List(Of String)
                    atStart = True : i += 1 : Continue While
                Else
                    cur.Append(ch)
                End If
                atStart = False
                i += 1
            End While
            If cur.Length > 0 OrElse row.Count > 0 Then
                row.Add(cur.ToString())
                rows.Add(row.ToArray())
            End If
            Return rows
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _editor IsNot Nothing Then Return
            Dim s As SheetView = ActiveSheet
            Dim cell As Cell = s.ActiveCell
            If cell Is Nothing OrElse cell.Locked Then Return
            If TypeOf cell.CellType Is CheckBoxCellType Then
                If e.KeyChar = " "c Then ToggleCheck(s.ActiveRowIndex, s.ActiveColumnIndex)
            ElseIf Not Char.IsControl(e.KeyChar) AndAlso StartEdit(Nothing) Then
                ' The key that opens the editor goes through the editor's KeyDown and KeyPress as
                ' every later key does; unless a handler takes it, its text replaces the cell's.
                Dim ed As Control = _editor
                Dim kd As New KeyEventArgs(_lastKeyData)
                OnEditingControlKeyDown(kd)
                If Not kd.SuppressKeyPress Then
                    Dim kp As New KeyPressEventArgs(e.KeyChar)
                    OnEditingControlKeyPress(kp)
                    If Not kp.Handled AndAlso _editor Is ed AndAlso TypeOf ed Is TextBox Then SetEditorText(e.KeyChar.ToString())
                End If
            End If
            e.Handled = True
        End Sub

        Private _lastKeyData As Keys

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            _lastKeyData = e.KeyData
            MyBase.OnKeyDown(e)
        End Sub

        Private Sub ToggleCheck(r As Integer, c As Integer)
            Dim cell As Cell = ActiveSheet.Cells(r, c)
            Dim undo As New List(Of Object()) From {New Object() {r, c, cell.Value}}
            cell.Value = Not CheckBoxCellType.IsChecked(cell.Value)
            _undo.Add(undo)
            OnChange(New ChangeEventArgs(r, c))
        End Sub
#End Region

#Region "mouse and focus"
        ''' <summary>Focus leaving the grid (e.g. for a button) ends the edit and keeps the typed text.</summary>
        Protected Overrides Sub OnLeave(e As EventArgs)
            StopEdit(True)
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not Focused AndAlso _editor Is Nothing Then Focus()
            Dim p As Point = HitCell(e.X, e.Y)
            If p.X < 0 Then Return
            Dim s As SheetView = ActiveSheet
            Dim wasActive As Boolean = p.Y = s.ActiveRowIndex AndAlso p.X = s.ActiveColumnIndex
            If e.Button = MouseButtons.Left OrElse MoveOnRightClick Then
                If Not MoveActiveCell(p.Y, p.X) Then Return
                s.Selection = Nothing
            End If
            OnCellClick(New CellClickEventArgs(p.Y, p.X, e.Button, e.X, e.Y))
            If e.Button <> MouseButtons.Left Then Return
            Dim cell As Cell = s.Cells(p.Y, p.X)
            If TypeOf cell.CellType Is CheckBoxCellType Then
                If Not cell.Locked Then ToggleCheck(p.Y, p.X)
            ElseIf wasActive OrElse EditModePermanent Then
                If StartEdit(Nothing) Then OnEditingControlClick(e)
            End If
        End Sub

        ''' <summary>Whether a right click also makes the clicked cell active.</summary>
        Protected Overridable ReadOnly Property MoveOnRightClick As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If TextTipPolicy = TextTipPolicy.Off Then Return
            Dim p As Point = HitCell(e.X, e.Y)
            If p = _tipCell Then Return
            _tipCell = p
            _tip.Hide(Me)
            If p.X < 0 Then Return
            Dim te As New TextTipFetchEventArgs(p.Y, p.X, ActiveSheet.Cells(p.Y, p.X).Text)
            RaiseEvent TextTipFetch(Me, te)
            If te.ShowTip AndAlso te.TipText <> "" Then _tip.Show(te.TipText, Me, e.X + 12, e.Y + 16, 5000)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If EditModePermanent AndAlso _editor Is Nothing AndAlso Not _stopping Then StartEdit(Nothing)
            Invalidate()
        End Sub
#End Region

#Region "printing"
        ''' <summary>Columns that begin a new printed page: where the page width is used up or a break is set.</summary>
        Public Function GetColumnPageBreaks(sheetIndex As Integer) As Integer()
            Dim s As SheetView = If(sheetIndex >= 0 AndAlso sheetIndex < _sheets.Count, _sheets(sheetIndex), ActiveSheet)
            Return PageStarts(s, False, PageSize(s).Width - 2 * PrintMargin).Skip(1).ToArray()
        End Function

        Private Const PrintMargin As Integer = 40

        ''' <summary>
        ''' Only the orientation is read here, so every printer and every PrintInfo paper or margin
        ''' setting gives the same page, whereas the library takes the page size and margins from
        ''' the printer and the sheet's PrintInfo; GetColumnPageBreaks and PrintSheet both rely on
        ''' this size.
        ''' </summary>
        Private Shared Function PageSize(s As SheetView) As Size
            ' A4 at 100 dots an inch
            Return If(s.PrintInfo.Orientation = PrintOrientation.Landscape, New Size(1169, 827), New Size(827, 1169))
        End Function

        ''' <summary>First row (or column) of each page; the frozen ones repeat on every page.</summary>
        Private Shared Function PageStarts(s As SheetView, isRow As Boolean, room As Integer) As List(Of Integer)
            Dim count As Integer = If(isRow, s.RowCount, s.ColumnCount)
            Dim frozen As Integer = Math.Min(count, If(isRow, s.FrozenRowCount, s.FrozenColumnCount))
            Dim fixedSize As Integer = 0
            For i As Integer = 0 To frozen - 1
                If s.Store.IsVisible(isRow, i) Then fixedSize += s.Store.Size(isRow, i)
            Next
            Dim starts As New List(Of Integer) From {frozen}
            Dim used As Integer = fixedSize
            For i As Integer = frozen To count - 1
                If Not s.Store.IsVisible(isRow, i) Then Continue For
                Dim sz As Integer = s.Store.Size(isRow, i)
                Dim forced As Boolean = Not isRow AndAlso s.GetColumnPageBreak(i) AndAlso i > starts(starts.Count - 1)
                If (used + sz > room AndAlso used > fixedSize) OrElse forced Then
                    starts.Add(i)
                    used = fixedSize
                End If
                used += sz
            Next
            Return starts
        End Function

        ''' <summary>The printer stand-in: draws every page of the sheet (down, then across; frozen rows and
        ''' columns on each page) and writes them as PNG files into PrintOutputFolder. Returns the files.</summary>
        Public Function PrintSheet(sheetIndex As Integer) As String()
            StopEdit(True)
            Dim s As SheetView = If(sheetIndex >= 0 AndAlso sheetIndex < _sheets.Count, _sheets(sheetIndex), ActiveSheet)
            Dim folder As String = If(String.IsNullOrEmpty(PrintOutputFolder), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "print"), PrintOutputFolder)
            IO.Directory.CreateDirectory(folder)
            Dim page As Size = PageSize(s)
            Dim body As New Rectangle(PrintMargin, PrintMargin + 60, page.Width - 2 * PrintMargin, page.Height - 2 * PrintMargin - 90)
            Dim colStarts As List(Of Integer) = PageStarts(s, False, body.Width)
            Dim rowStarts As List(Of Integer) = PageStarts(s, True, body.Height)
            Dim files As New List(Of String)
            Dim stamp As String = Date.Now.ToString("yyyyMMddHHmmssfff")
            Dim pageNo As Integer = 0
            For ci As Integer = 0 To colStarts.Count - 1
                Dim cEnd As Integer = If(ci + 1 < colStarts.Count, colStarts(ci + 1), s.ColumnCount)
                For ri As Integer = 0 To rowStarts.Count - 1
                    Dim rEnd As Integer = If(ri + 1 < rowStarts.Count, rowStarts(ri + 1), s.RowCount)
                    pageNo += 1
                    Using bmp As New Bitmap(page.Width, page.Height)
                        Using g As Graphics = Graphics.FromImage(bmp)
                            g.Clear(Color.White)
                            OnPrintBackground(New PrintBackgroundEventArgs(g, pageNo, New Rectangle(Point.Empty, page)))
                            Using f As New Font(Font.FontFamily, 9)
                                Dim pages As Integer = colStarts.Count * rowStarts.Count
                                g.DrawString(HeaderText(s.PrintInfo.Header, pageNo, pages), f, Brushes.Black, PrintMargin, PrintMargin)
                                g.DrawString(HeaderText(s.PrintInfo.Footer, pageNo, pages) & "  " & pageNo, f, Brushes.Black, PrintMargin, page.Height - PrintMargin - 20)
                            End Using
                            Dim rows As List(Of Band) = PrintBands(s, True, rowStarts(ri), rEnd, body.Top)
                            Dim cols As List(Of Band) = PrintBands(s, False, colStarts(ci), cEnd, body.Left)
                            g.SetClip(body)
                            PaintSheet(g, s, rows, cols, 0, 0, False)
                            g.ResetClip()
                        End Using
                        Dim path As String = IO.Path.Combine(folder, String.Format("{0}_{1}_p{2}.png", If(Name = "", "spread", Name), stamp, pageNo))
                        bmp.Save(path, Imaging.ImageFormat.Png)
                        files.Add(path)
                    End Using
                Next
            Next
            Return files.ToArray()
        End Function

        ''' <summary>The text of a header or footer: its control codes (/fn"..", /fz"..", /cl"..", /fb1, /p, /pc, /ds,
        ''' /n, //, /l /c /r) read as the grid reads them, font codes dropped; NUL padding prints as blanks.</summary>
        Friend Shared Function HeaderText(text As String, pageNo As Integer, pages As Integer) As String
            If text Is Nothing Then Return String.Empty
            Return System.Text.RegularExpressions.Regex.Replace(text.Replace(ChrW(0), " "c), "/(?:fn|fz|cl)""[^""]*""|/f[bui]\d|/pc|/p|/ds|/n|//|/[lcr]",
                Function(m) If(m.Value = "/pc", pages.ToString(), If(m.Value = "/p", pageNo.ToString(), If(m.Value = "/ds", Date.Today.ToShortDateString(),
                    If(m.Value = "/n", vbLf, If(m.Value = "//", "/", String.Empty))))))
        End Function

        Private Shared Function PrintBands(s As SheetView, isRow As Boolean, first As Integer, last As Integer, start As Integer) As List(Of Band)
            Dim list As New List(Of Band)
            Dim pos As Integer = start
            Dim frozen As Integer = If(isRow, s.FrozenRowCount, s.FrozenColumnCount)
            Dim indexes As New List(Of Integer)
            For i As Integer = 0 To Math.Min(frozen, If(isRow, s.RowCount, s.ColumnCount)) - 1 : indexes.Add(i) : Next
            For i As Integer = first To last - 1 : indexes.Add(i) : Next
            For Each i As Integer In indexes
                If Not s.Store.IsVisible(isRow, i) Then Continue For
                Dim b As New Band With {.Index = i, .Pos = pos, .Size = s.Store.Size(isRow, i), .Frozen = i < frozen}
                list.Add(b)
                pos += b.Size
            Next
            Return list
        End Function
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
