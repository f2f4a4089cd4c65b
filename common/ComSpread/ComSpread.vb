Imports System.ComponentModel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Namespace ComSpread

    ''' <summary>
    ''' The program's grid: the vendor grid plus the program's own cell moves (per-key directions and what
    ''' happens at the sheet's edges), cell dressing helpers, active-cell and heading marking, a
    ''' context menu and checked clipboard paste.
    ''' </summary>
    Public Class ComSpread
        Inherits FpSpread

        ''' <summary>Where a key (or CustomSetNextCell) moves the active cell. Names of one value mean
        ''' the same move; 次のセルに移動 and 前のセルに移動 go on to the next or previous row at a row's end.</summary>
        Public Enum 移動方向
            右 = 1
            Right = 1
            R = 1
            東 = 1
            右に移動 = 1
            Ｘ軸正 = 1
            左 = 2
            Left = 2
            L = 2
            Ｘ軸逆 = 2
            上 = 3
            Up = 3
            Top = 3
            Ｙ軸逆 = 3
            下 = 4
            Bottom = 4
            南 = 4
            Ｙ軸正 = 4
            Enter = 4
            次のセルに移動 = 5
            Tab = 5
            Ｘ軸正折返し = 5
            右上 = 5
            前のセルに移動 = 6
            左上 = 6
        End Enum

        ''' <summary>Where the active cell goes after a paste: nowhere, below or right of the pasted block,
        ''' or down the active column.</summary>
        Public Enum カーソル方向
            なし = 0
            無し = 0
            FLASE = 0
            下 = 1
            右 = 2
            Right = 2
            アクティブ列 = 3
        End Enum

        ''' <summary>What a move past the first row or column does.</summary>
        Public Enum 先頭セルアクション
            なし = 0
            NON = 0
            ActiveCell = 1
            編集開始 = 2
            選択 = 3
            関連 = 4
        End Enum

        ''' <summary>What a move past the last row or column does.</summary>
        Public Enum 最終セルアクション
            なし = 0
            NON = 0
            処理なし = 0
            NextCell = 1
            選択 = 3
            関連 = 4
        End Enum

        Public Enum Enmメニュー種類
            基本メニュー = 0
            CellEdit = 1
            CellMove = 2
        End Enum

        ''' <summary>Colour of heading cells (ComHeaderDefine).</summary>
        Public Shared ReadOnly HeaderBackColor As Color = Color.FromArgb(245, 240, 220)
        ''' <summary>Colour of the active cell while it is marked.</summary>
        Public Shared ReadOnly ActiveBackColor As Color = Color.FromArgb(255, 255, 180)
        ''' <summary>Colour of the heading cells of the active row and column.</summary>
        Public Shared ReadOnly HilightBackColor As Color = Color.FromArgb(255, 210, 140)

        Public Event CustomEditingControlKeyDown(sender As Object, e As KeyEventArgs)
        Public Event CustomEditingControlKeyPress(sender As Object, e As KeyPressEventArgs)
        Public Event CustomEditingControlClick(sender As Object, e As MouseEventArgs)
        Public Event CustomCellCheckedChanged(sender As Object, e As EventArgs)
        Public Event CustomContextMenuOpen(e As ContextMenuOpenEventArg)
        Public Event PasteEnabledCheckRow(sender As Object, e As PasteItemCheckEventArgs)
        Public Event PasteItemCheck2(sender As Object, e As PasteItemCheckEventArgs)
        Public Event PasteItemExec(sender As Object, e As PasteItemExecEventArgs)
        Public Event PasteItemAfter(sender As Object, e As PasteItemAfterEventArgs)

        Private _menu As ContextMenuStrip
        Private ReadOnly _savedBack As New Dictionary(Of Point, Color)
        Private _marked As Point = New Point(-1, -1)
        Private _markedBack As Color
        Private _hilightOff As Boolean
        Private ReadOnly _hilighted As New List(Of KeyValuePair(Of Cell, Color))

        Public Sub New()
            CustomEnterKey()
            CustomTabKey()
            CustomCursorKey()
        End Sub

#Region "settings"
        Public Property EnterKeyAction As 移動方向 = 移動方向.下
        Public Property TabKeyAction As 移動方向 = 移動方向.次のセルに移動
        Public Property ShiftTabKeyAction As 移動方向 = 移動方向.前のセルに移動
        Public Property UpKeyAction As 移動方向 = 移動方向.上
        Public Property DownKeyAction As 移動方向 = 移動方向.下
        Public Property LeftKeyAction As 移動方向 = 移動方向.左
        Public Property RightKeyAction As 移動方向 = 移動方向.右
        Public Property MoveCellAction As カーソル方向
        Public Property FirstExecActionH As 先頭セルアクション
        Public Property FirstExecActionV As 先頭セルアクション
        Public Property LastExecActionH As 最終セルアクション
        Public Property LastExecActionV As 最終セルアクション
        ''' <summary>Set when the user changes a cell (typing, check box, paste); the form clears it after saving.</summary>
        Public Property CellModified As Boolean
        ''' <summary>The cell a click has started editing; cleared when the active cell moves.</summary>
        Public Property EditCell As Cell
        ''' <summary>False: Enter only opens or closes the editor instead of moving.</summary>
        Public Property EnterMove As Boolean = True
        Public Property ClipboardPasteFlg As Boolean = True
        ''' <summary>False: a paste puts only the first value into the active cell.</summary>
        Public Property PasteFromExcel As Boolean = True
        Public Property ExcelPaste As Boolean
        ''' <summary>When above 0, only this many columns of each pasted line are used.</summary>
        Public Property ColumnsFromExcel As Integer
        ''' <summary>True: the grid is validated (Validating) after a paste.</summary>
        Public Property PasteValidateFlg As Boolean
        ''' <summary>The grid the cursor goes to when a move past the sheet's edge is set to 関連.</summary>
        Public Property PairSpread As ComSpread
        Public Property PasteNextSpread As ComSpread
        Public Property ScrollBarControl As Boolean
        ''' <summary>True: a right click opens the grid's context menu.</summary>
        Public Property SetContextMenu As Boolean = True
        ''' <summary>True: a right click leaves the active cell where it is.</summary>
        Public Property RightClickCellMoveNotFlg As Boolean
        Public Property SubjectWordWrapStaRow As Integer
        Public Property SubjectWordWrapEndRow As Integer
        Public Property SubjectWordWrapPairMoveRow As Integer = -1
        Public Property TangenWordWrapStaColumn As Integer
        Public Property TangenWordWrapEndColumn As Integer
        ''' <summary>Heading rows HilightStaRow to HilightRows-1 mark the active column; heading columns
        ''' HilightStaColumn to HilightColumns-1 mark the active row.</summary>
        Public Property HilightStaRow As Integer
        Public Property HilightRows As Integer
        Public Property HilightStaColumn As Integer
        Public Property HilightColumns As Integer
#End Region

#Region "keys"
        ''' <summary>Enter moves by EnterKeyAction (in and out of the editor).</summary>
        Public Sub CustomEnterKey()
            PutBoth(Keys.Enter, Keys.None, "CustomSimpleActionNextEnter")
        End Sub

        ''' <summary>Tab and Shift+Tab move by TabKeyAction and ShiftTabKeyAction.</summary>
        Public Sub CustomTabKey()
            PutBoth(Keys.Tab, Keys.None, "CustomSimpleActionNextTab")
            PutBoth(Keys.Tab, Keys.Shift, "CustomSimpleActionNextShiftTab")
        End Sub

        ''' <summary>The arrow keys move by Up/Down/Left/RightKeyAction (left and right only from the
        ''' editor's first or last character).</summary>
        Public Sub CustomCursorKey()
            PutBoth(Keys.Up, Keys.None, "CustomSimpleActionNextUp")
            PutBoth(Keys.Down, Keys.None, "CustomSimpleActionNextDown")
            PutBoth(Keys.Left, Keys.None, "CustomSimpleActionNextLeft")
            PutBoth(Keys.Right, Keys.None, "CustomSimpleActionNextRight")
        End Sub

        Private Sub PutBoth(key As Keys, modifiers As Keys, action As String)
            GetInputMap(InputMapMode.WhenFocused).Put(New Keystroke(key, modifiers), action)
            GetInputMap(InputMapMode.WhenAncestorOfFocused).Put(New Keystroke(key, modifiers), action)
        End Sub

        Public Overrides Function PerformAction(action As Object) As Boolean
            Dim name As String = TryCast(action, String)
            If name Is Nothing Then Return MyBase.PerformAction(action)
            Dim s As SheetView = ActiveSheet
            Dim tb As TextBox = TryCast(EditingControl, TextBox)
            Select Case name
                Case "CustomSimpleActionNextEnter"
                    If Not EnterMove Then
                        EditMode = Not EditMode
                        Return True
                    End If
                    CustomSetNextCell(EnterKeyAction, s.ActiveRowIndex, s.ActiveColumnIndex, False, True)
                Case "CustomSimpleActionNextTab"
                    CustomSetNextCell(TabKeyAction, s.ActiveRowIndex, s.ActiveColumnIndex, False, True)
                Case "CustomSimpleActionNextShiftTab"
                    CustomSetNextCell(ShiftTabKeyAction, s.ActiveRowIndex, s.ActiveColumnIndex, False, True)
                Case "CustomSimpleActionNextUp"
                    If tb IsNot Nothing AndAlso tb.Multiline AndAlso tb.GetLineFromCharIndex(tb.SelectionStart) > 0 Then Return False
                    CustomSetNextCell(UpKeyAction, s.ActiveRowIndex, s.ActiveColumnIndex, False, True)
                Case "CustomSimpleActionNextDown"
                    If tb IsNot Nothing AndAlso tb.Multiline AndAlso tb.GetLineFromCharIndex(tb.SelectionStart) < tb.GetLineFromCharIndex(tb.TextLength) Then Return False
                    CustomSetNextCell(DownKeyAction, s.ActiveRowIndex, s.ActiveColumnIndex, False, True)
                Case "CustomSimpleActionNextLeft"
                    If tb IsNot Nothing AndAlso (tb.SelectionStart > 0 OrElse tb.SelectionLength > 0) Then Return False
                    CustomSetNextCell(LeftKeyAction, s.ActiveRowIndex, s.ActiveColumnIndex, False, True)
                Case "CustomSimpleActionNextRight"
                    If tb IsNot Nothing AndAlso (tb.SelectionStart < tb.TextLength OrElse tb.SelectionLength > 0) Then Return False
                    CustomSetNextCell(RightKeyAction, s.ActiveRowIndex, s.ActiveColumnIndex, False, True)
                Case "CustomUndoAction"
                    Return MyBase.PerformAction(SpreadActions.Undo)
                Case Else
                    Return False
            End Select
            Return True
        End Function
#End Region

#Region "moving"
        Private Shared Sub Decode(direction As 移動方向, ByRef dr As Integer, ByRef dc As Integer, ByRef wrap As Boolean)
            dr = 0 : dc = 0 : wrap = False
            Select Case direction
                Case 移動方向.右 : dc = 1
                Case 移動方向.左 : dc = -1
                Case 移動方向.上 : dr = -1
                Case 移動方向.下 : dr = 1
                Case 移動方向.次のセルに移動 : dc = 1 : wrap = True
                Case 移動方向.前のセルに移動 : dc = -1 : wrap = True
            End Select
        End Sub

        ''' <summary>Can a key move stop on (r, c): with blnTabStop only unlocked tab-stop cells count.</summary>
        Private Function Stoppable(r As Integer, c As Integer, blnTabStop As Boolean) As Boolean
            If Not CanEnter(r, c) Then Return False
            If Not blnTabStop Then Return True
            Dim cell As Cell = ActiveSheet.Cells(r, c)
            Return cell.TabStop AndAlso Not cell.Locked
        End Function

        ''' <summary>The first stoppable cell from (r, c) on in (dr, dc), Nothing at the edge.</summary>
        Private Function Scan(r As Integer, c As Integer, dr As Integer, dc As Integer, blnTabStop As Boolean) As Point?
            Dim p As Point? = NextCell(r, c, dr, dc)
            While p IsNot Nothing
                If Stoppable(p.Value.Y, p.Value.X, blnTabStop) Then Return p
                p = NextCell(p.Value.Y, p.Value.X, dr, dc)
            End While
            Return Nothing
        End Function

        ''' <summary>The first stoppable cell of the next line after row (dc) or column (dr).</summary>
        Private Function ScanWrapped(r As Integer, c As Integer, dr As Integer, dc As Integer, blnTabStop As Boolean) As Point?
            Dim s As SheetView = ActiveSheet
            If dc <> 0 Then
                Dim rr As Integer = r + dc
                While rr >= 0 AndAlso rr < s.RowCount
                    Dim startC As Integer = If(dc > 0, 0, s.ColumnCount - 1)
                    If Stoppable(rr, startC, blnTabStop) AndAlso ActiveSheet.SpanAnchor(rr, startC) = New Point(startC, rr) Then Return New Point(startC, rr)
                    Dim p As Point? = Scan(rr, startC, 0, dc, blnTabStop)
                    If p IsNot Nothing AndAlso p.Value.Y = rr Then Return p
                    rr += dc
                End While
            Else
                Dim cc As Integer = c + dr
                While cc >= 0 AndAlso cc < s.ColumnCount
                    Dim startR As Integer = If(dr > 0, 0, s.RowCount - 1)
                    If Stoppable(startR, cc, blnTabStop) AndAlso ActiveSheet.SpanAnchor(startR, cc) = New Point(cc, startR) Then Return New Point(cc, startR)
                    Dim p As Point? = Scan(startR, cc, dr, 0, blnTabStop)
                    If p IsNot Nothing AndAlso p.Value.X = cc Then Return p
                    cc += dr
                End While
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Moves the active cell one step from (intRow, intCol) in the given direction, over hidden rows and
        ''' columns, spans and (with blnTabStop) locked or non-tab-stop cells. The wrapping directions, or
        ''' blnWrap, go on to the next row (or column) at the end. At the sheet's edge the
        ''' First/LastExecActionH/V setting decides. True when the active cell moved.
        ''' </summary>
        Public Function CustomSetNextCell(direction As 移動方向, intRow As Integer, intCol As Integer, blnWrap As Boolean, blnTabStop As Boolean) As Boolean
            Dim dr, dc As Integer
            Dim wrap As Boolean
            Decode(direction, dr, dc, wrap)
            If dr = 0 AndAlso dc = 0 Then Return False
            Dim p As Point? = Scan(intRow, intCol, dr, dc, blnTabStop)
            If p Is Nothing AndAlso (wrap OrElse blnWrap) Then p = ScanWrapped(intRow, intCol, dr, dc, blnTabStop)
            If p Is Nothing Then
                Dim forward As Boolean = dr > 0 OrElse dc > 0
                Dim action As Integer = If(forward, CInt(If(dc <> 0, LastExecActionH, LastExecActionV)), CInt(If(dc <> 0, FirstExecActionH, FirstExecActionV)))
                Select Case action
                    Case 1
                        If forward Then
                            p = ScanWrapped(intRow, intCol, dr, dc, blnTabStop)
                        Else
                            MoveActiveCell(intRow, intCol)
                            Focus()
                        End If
                    Case 2
                        MoveActiveCell(intRow, intCol)
                        EditMode = True
                    Case 3
                        MoveActiveCell(intRow, intCol)
                        ActiveSheet.SetActiveCell(intRow, intCol)
                        ActiveSheet.ClearSelection()
                    Case 4
                        If PairSpread IsNot Nothing Then PairSpread.Focus()
                End Select
                If p Is Nothing Then Return False
            End If
            Return MoveActiveCell(p.Value.Y, p.Value.X)
        End Function

        ''' <summary>Makes (row, col) the active cell; with blnEdit the editor opens there.</summary>
        Public Sub CustomSetActiveCell(row As Integer, col As Integer, Optional blnEdit As Boolean = False)
            MoveActiveCell(row, col)
            If blnEdit Then EditMode = True
        End Sub

        ''' <summary>Scrolls back to the first rows and columns; with blnActive the first unlocked
        ''' tab-stop cell (else the first enterable cell) becomes active.</summary>
        Public Sub CustomSetLeftTopCell(blnActive As Boolean)
            Dim s As SheetView = ActiveSheet
            SetViewportTopRow(0, s.FrozenRowCount)
            SetViewportLeftColumn(0, s.FrozenColumnCount)
            If Not blnActive Then Return
            Dim fallback As Point? = Nothing
            For r As Integer = 0 To s.RowCount - 1
                For c As Integer = 0 To s.ColumnCount - 1
                    If s.SpanAnchor(r, c) <> New Point(c, r) Then Continue For
                    If Stoppable(r, c, True) Then
                        MoveActiveCell(r, c)
                        Return
                    End If
                    If fallback Is Nothing AndAlso CanEnter(r, c) Then fallback = New Point(c, r)
                Next
            Next
            If fallback IsNot Nothing Then MoveActiveCell(fallback.Value.Y, fallback.Value.X)
        End Sub

        ''' <summary>The active row, or -1 when the sheet has no rows.</summary>
        Public Function GetSelectRow() As Integer
            Dim s As SheetView = ActiveSheet
            If s.RowCount = 0 OrElse s.ActiveRowIndex < 0 OrElse s.ActiveRowIndex >= s.RowCount Then Return -1
            Return s.ActiveRowIndex
        End Function
#End Region

#Region "events"
        Protected Overrides Sub OnLeaveCell(e As LeaveCellEventArgs)
            EditCell = Nothing
            MyBase.OnLeaveCell(e)
            If Not e.Cancel Then UnmarkActive()
        End Sub

        Protected Overrides Sub OnEnterCell(e As EnterCellEventArgs)
            MarkActive(e.Row, e.Column)
            If Not _hilightOff Then HilightHeader()
            MyBase.OnEnterCell(e)
        End Sub

        Protected Overrides Sub OnChange(e As ChangeEventArgs)
            CellModified = True
            MyBase.OnChange(e)
            If TypeOf ActiveSheet.Cells(e.Row, e.Column).CellType Is CheckBoxCellType Then
                RaiseEvent CustomCellCheckedChanged(Me, EventArgs.Empty)
            End If
            AddScreenUndoStep()
        End Sub

        Private _undoing As Boolean
        Private _stepAdded As Boolean

        ''' <summary>
        ''' Hands the user's change to the screen's undo history (the 元に戻す and やり直し buttons): the
        ''' cells of one input or paste raise Change one by one, in one go, and make one step.
        ''' </summary>
        Private Sub AddScreenUndoStep()
            Dim screen As ComControl.ComHimaFormB = TryCast(FindForm(), ComControl.ComHimaFormB)
            If _undoing OrElse _stepAdded OrElse screen Is Nothing OrElse Not IsHandleCreated Then Return
            _stepAdded = True
            BeginInvoke(Sub() _stepAdded = False)
            screen.AddUndoRedo(Me, Sub() PerformUndoRedo(SpreadActions.Undo), Sub() PerformUndoRedo(SpreadActions.Redo))
        End Sub

        Private Sub PerformUndoRedo(ByVal action As SpreadActions)
            _undoing = True
            Try
                PerformAction(action)
            Finally
                _undoing = False
            End Try
        End Sub

        Protected Overrides Sub OnEditingControlKeyDown(e As KeyEventArgs)
            RaiseEvent CustomEditingControlKeyDown(EditingControl, e)
        End Sub

        Protected Overrides Sub OnEditingControlKeyPress(e As KeyPressEventArgs)
            RaiseEvent CustomEditingControlKeyPress(EditingControl, e)
        End Sub

        Protected Overrides Sub OnEditingControlClick(e As MouseEventArgs)
            RaiseEvent CustomEditingControlClick(EditingControl, e)
        End Sub

        ''' <summary>Runs the grid's validation (the Validating event) now.</summary>
        Public Sub DoValidatingEvent()
            OnValidating(New CancelEventArgs())
        End Sub

        Protected Overrides ReadOnly Property MoveOnRightClick As Boolean
            Get
                Return Not RightClickCellMoveNotFlg
            End Get
        End Property

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Right OrElse Not SetContextMenu Then Return
            Dim p As Point = HitCell(e.X, e.Y)
            If p.X < 0 Then Return
            If _menu Is Nothing Then CreateContextMenu(Enmメニュー種類.CellEdit)
            RaiseEvent CustomContextMenuOpen(New ContextMenuOpenEventArg(_menu, p.Y, p.X))
            _menu.Show(Me, e.Location)
        End Sub
#End Region

#Region "context menu"
        ''' <summary>Builds the right-click menu: 基本メニュー cut/copy/paste, CellEdit adds undo and
        ''' delete, CellMove (read-only grids) copy only.</summary>
        Public Sub CreateContextMenu(kind As Enmメニュー種類)
            _menu = New ContextMenuStrip
            If kind = Enmメニュー種類.CellEdit Then _menu.Items.Add("元に戻す", Nothing, Sub() PerformAction(SpreadActions.Undo))
            If kind <> Enmメニュー種類.CellMove Then _menu.Items.Add("切り取り", Nothing, Sub() PerformAction(SpreadActions.ClipboardCut))
            _menu.Items.Add("コピー", Nothing, Sub() PerformAction(SpreadActions.ClipboardCopy))
            If kind <> Enmメニュー種類.CellMove Then _menu.Items.Add("貼り付け", Nothing, Sub() PerformAction(SpreadActions.ClipboardPasteAll))
            If kind = Enmメニュー種類.CellEdit Then _menu.Items.Add("削除", Nothing, Sub() PerformAction(SpreadActions.ClearCell))
        End Sub
#End Region

#Region "paste"
        ''' <summary>
        ''' Pastes the clipboard's lines (tab separated, as Excel copies them) from the active cell on, into
        ''' visible rows and columns only. Each row is offered to PasteEnabledCheckRow and each cell to
        ''' PasteItemCheck2 (which may change or cancel the value); locked cells are skipped. Written cells
        ''' are reported by PasteItemExec, the end by PasteItemAfter.
        ''' </summary>
        Public Overrides Sub ClipboardPaste()
            If Not ClipboardPasteFlg OrElse Not Clipboard.ContainsText() Then Return
            PasteText(Clipboard.GetText())
        End Sub

        ''' <summary>The paste itself, from text in the clipboard's format.</summary>
        Public Sub PasteText(text As String)
            Dim s As SheetView = ActiveSheet
            Dim lines As List(Of String()) = ParseClipboardText(text)
            If lines.Count = 0 Then Return
            If Not PasteFromExcel Then lines = New List(Of String()) From {New String() {lines(0)(0)}}
            Dim items As New List(Of Object())
            Dim r As Integer = s.ActiveRowIndex
            Dim lastRow As Integer = r, lastCol As Integer = s.ActiveColumnIndex
            For Each line As String() In lines
                While r < s.RowCount AndAlso Not s.Rows(r).Visible
                    r += 1
                End While
                If r >= s.RowCount Then Exit For
                Dim rowCheck As New PasteItemCheckEventArgs(r, s.ActiveColumnIndex, String.Join(vbTab, line))
                RaiseEvent PasteEnabledCheckRow(Me, rowCheck)
                If Not rowCheck.Cancel Then
                    Dim c As Integer = s.ActiveColumnIndex
                    Dim n As Integer = If(ColumnsFromExcel > 0, Math.Min(ColumnsFromExcel, line.Length), line.Length)
                    For j As Integer = 0 To n - 1
                        While c < s.ColumnCount AndAlso Not s.Columns(c).Visible
                            c += 1
                        End While
                        If c >= s.ColumnCount Then Exit For
                        If Not s.Cells(r, c).Locked Then
                            Dim check As New PasteItemCheckEventArgs(r, c, line(j))
                            RaiseEvent PasteItemCheck2(Me, check)
                            If Not check.Cancel Then
                                items.Add(New Object() {r, c, check.PasteValue})
                                lastCol = Math.Max(lastCol, c)
                            End If
                        End If
                        c += 1
                    Next
                End If
                lastRow = r
                r += 1
            Next
            If items.Count = 0 Then Return
            SetCellsByUser(items)
            For Each it As Object() In items
                RaiseEvent PasteItemExec(Me, New PasteItemExecEventArgs(CInt(it(0)), CInt(it(1))))
            Next
            CellModified = True
            Select Case MoveCellAction
                Case カーソル方向.下, カーソル方向.アクティブ列
                    Dim p As Point? = Scan(lastRow, s.ActiveColumnIndex, 1, 0, False)
                    If p IsNot Nothing Then MoveActiveCell(p.Value.Y, p.Value.X)
                Case カーソル方向.右
                    Dim p As Point? = Scan(s.ActiveRowIndex, lastCol, 0, 1, False)
                    If p IsNot Nothing Then MoveActiveCell(p.Value.Y, p.Value.X)
            End Select
            RaiseEvent PasteItemAfter(Me, New PasteItemAfterEventArgs)
            If PasteValidateFlg Then DoValidatingEvent()
        End Sub

        ''' <summary>Writes a value into a cell as the user would (undo step, Change, CellModified).</summary>
        Public Sub SetValue(row As Integer, col As Integer, value As Object)
            SetCellsByUser(New List(Of Object()) From {New Object() {row, col, If(value Is Nothing, String.Empty, Convert.ToString(value))}})
        End Sub
#End Region

#Region "colours"
        ''' <summary>Keeps every cell's own colour, for CustomResetBackColor.</summary>
        Public Sub CustomSaveBackColorAll()
            _savedBack.Clear()
            Dim s As SheetView = ActiveSheet
            For r As Integer = 0 To s.RowCount - 1
                For c As Integer = 0 To s.ColumnCount - 1
                    Dim bc As Color = s.Cells(r, c).BackColor
                    If Not bc.IsEmpty Then _savedBack(New Point(c, r)) = bc
                Next
            Next
        End Sub

        ''' <summary>Puts a cell's normal colour back: its cell type's DefaultBackColor, else the colour kept by
        ''' CustomSaveBackColorAll. With blnActive, only the active-cell mark is taken off.</summary>
        Public Sub CustomResetBackColor(cell As Cell, Optional blnActive As Boolean = False)
            If cell Is Nothing Then Return
            If blnActive Then
                If _marked = New Point(cell.Column, cell.Row) Then UnmarkActive()
                Return
            End If
            Dim def As Color = Color.Empty
            If TypeOf cell.CellType Is CustomTextCellType Then def = CType(cell.CellType, CustomTextCellType).DefaultBackColor
            If TypeOf cell.CellType Is CustomCheckBoxCellType Then def = CType(cell.CellType, CustomCheckBoxCellType).DefaultBackColor
            If def.IsEmpty AndAlso _savedBack.ContainsKey(New Point(cell.Column, cell.Row)) Then def = _savedBack(New Point(cell.Column, cell.Row))
            cell.BackColor = def
            If _marked = New Point(cell.Column, cell.Row) Then _markedBack = def
        End Sub

        Private Sub MarkActive(r As Integer, c As Integer)
            UnmarkActive()
            Dim cell As Cell = ActiveSheet.Cells(r, c)
            If cell.Locked Then Return
            Dim change As Boolean
            If TypeOf cell.CellType Is CustomTextCellType Then change = CType(cell.CellType, CustomTextCellType).ChangeBackColor
            If TypeOf cell.CellType Is CustomCheckBoxCellType Then change = CType(cell.CellType, CustomCheckBoxCellType).ChangeBackColor
            If Not change Then Return
            _marked = New Point(c, r)
            _markedBack = cell.BackColor
            cell.BackColor = ActiveBackColor
        End Sub

        Private Sub UnmarkActive()
            If _marked.X < 0 Then Return
            Dim s As SheetView = ActiveSheet
            If _marked.Y < s.RowCount AndAlso _marked.X < s.ColumnCount Then s.Cells(_marked.Y, _marked.X).BackColor = _markedBack
            _marked = New Point(-1, -1)
        End Sub

        ''' <summary>Marks the heading cells of the active row and column (see HilightStaRow).</summary>
        Public Sub HilightHeader()
            _hilightOff = False
            RestoreHilight()
            Dim s As SheetView = ActiveSheet
            Dim r As Integer = s.ActiveRowIndex, c As Integer = s.ActiveColumnIndex
            If r < HilightRows OrElse c < HilightColumns OrElse r >= s.RowCount OrElse c >= s.ColumnCount Then Return
            For hr As Integer = HilightStaRow To Math.Min(HilightRows, s.RowCount) - 1
                AddHilight(s.Cells(hr, c))
            Next
            For hc As Integer = HilightStaColumn To Math.Min(HilightColumns, s.ColumnCount) - 1
                AddHilight(s.Cells(s.SpanAnchor(r, hc).Y, s.SpanAnchor(r, hc).X))
            Next
        End Sub

        ''' <summary>Takes the heading marks off and keeps them off until HilightHeader.</summary>
        Public Sub DehilightHeader()
            _hilightOff = True
            RestoreHilight()
        End Sub

        Private Sub AddHilight(cell As Cell)
            For Each kv In _hilighted
                If kv.Key.Row = cell.Row AndAlso kv.Key.Column = cell.Column Then Return
            Next
            _hilighted.Add(New KeyValuePair(Of Cell, Color)(cell, cell.BackColor))
            cell.BackColor = HilightBackColor
        End Sub

        Private Sub RestoreHilight()
            Dim s As SheetView = ActiveSheet
            For Each kv In _hilighted
                If kv.Key.Row < s.RowCount AndAlso kv.Key.Column < s.ColumnCount Then kv.Key.BackColor = kv.Value
            Next
            _hilighted.Clear()
        End Sub
#End Region

#Region "cell dressing"
        Private Sub Apply(def As ComCellDefine, ct As BaseCellType, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            If r2 < 0 Then r2 = r1
            If c2 < 0 Then c2 = c1
            Dim block As Cell = ActiveSheet.Cells(r1, c1, r2, c2)
            block.CellType = ct
            block.Font = New Font(def.FontName, def.FontSize)
            block.HorizontalAlignment = def.HorizontalAlignment
            block.VerticalAlignment = def.VerticalAlignment
            block.Locked = def.Locked
            block.TabStop = def.TabStop
            If def.ImeMode <> ImeMode.NoControl Then block.ImeMode = def.ImeMode
            If Not def.BackColor.IsEmpty Then block.BackColor = def.BackColor
        End Sub

        Private Shared Function TextType(def As ComCellDefine, orientation As FarPoint.Win.TextOrientation) As CustomTextCellType
            Return New CustomTextCellType With {.Multiline = def.Multiline, .WordWrap = def.Wordwrap, .MaxLength = def.MaxLength,
                .FocusPosition = def.FocusPosition, .TextOrientation = orientation, .DefaultBackColor = def.DefaultBackColor}
        End Function

        ''' <summary>Gives the block (r2 or c2 -1: the single cell) a text cell type dressed by def.</summary>
        Public Sub SetTextCellType(def As ComCellDefine, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Apply(def, TextType(def, def.TextOrienttation), r1, c1, r2, c2)
        End Sub

        ''' <summary>As SetTextCellType, with the text written top to bottom.</summary>
        Public Sub SetVerticalTextCellType(def As ComCellDefine, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Apply(def, TextType(def, FarPoint.Win.TextOrientation.TextTopDownRTL), r1, c1, r2, c2)
        End Sub

        Public Sub SetCheckBoxCellType(def As ComCellDefine, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Apply(def, New CustomCheckBoxCellType With {.DefaultBackColor = def.DefaultBackColor}, r1, c1, r2, c2)
        End Sub

        ''' <summary>A text cell: alignment, orientation, multi-line, wrapping, font, input mode, locked,
        ''' tab stop and (optionally) the longest text.</summary>
        Public Sub CustomCellSetText(row As Integer, col As Integer, hAlign As CellHorizontalAlignment, vAlign As CellVerticalAlignment,
                                     orientation As FarPoint.Win.TextOrientation, blnMultiline As Boolean, blnWordwrap As Boolean,
                                     fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode,
                                     blnLocked As Boolean, blnTabStop As Boolean, Optional maxLength As Integer = 32767)
            CustomCellSetText(row, col, row, col, hAlign, vAlign, orientation, blnMultiline, blnWordwrap, fontName, fontSize, fontStyle, ime, blnLocked, blnTabStop, maxLength)
        End Sub

        Public Sub CustomCellSetText(row As Integer, col As Integer, row2 As Integer, col2 As Integer,
                                     hAlign As CellHorizontalAlignment, vAlign As CellVerticalAlignment,
                                     orientation As FarPoint.Win.TextOrientation, blnMultiline As Boolean, blnWordwrap As Boolean,
                                     fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode,
                                     blnLocked As Boolean, blnTabStop As Boolean, Optional maxLength As Integer = 32767)
            Dim def As New ComCellDefine(fontName, fontSize) With {.HorizontalAlignment = hAlign, .VerticalAlignment = vAlign,
                .Multiline = blnMultiline, .Wordwrap = blnWordwrap, .ImeMode = ime, .Locked = blnLocked, .TabStop = blnTabStop, .MaxLength = maxLength}
            Apply(def, TextType(def, orientation), row, col, row2, col2)
            ActiveSheet.Cells(row, col, row2, col2).Font = New Font(fontName, fontSize, fontStyle)
        End Sub

        Public Sub CustomCellSetVertical(row As Integer, col As Integer, hAlign As CellHorizontalAlignment,
                                         blnMultiline As Boolean, blnWordwrap As Boolean,
                                         fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode,
                                         blnLocked As Boolean, blnTabStop As Boolean)
            CustomCellSetText(row, col, hAlign, CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextTopDownRTL,
                              blnMultiline, blnWordwrap, fontName, fontSize, fontStyle, ime, blnLocked, blnTabStop)
        End Sub

        Public Sub CustomCellSetCheck(row As Integer, col As Integer, hAlign As CellHorizontalAlignment, vAlign As CellVerticalAlignment,
                                      blnLocked As Boolean, blnTabStop As Boolean)
            Dim cell As Cell = ActiveSheet.Cells(row, col)
            cell.CellType = New CustomCheckBoxCellType
            cell.HorizontalAlignment = hAlign
            cell.VerticalAlignment = vAlign
            cell.Locked = blnLocked
            cell.TabStop = blnTabStop
        End Sub

        ''' <summary>Adds lines on the chosen sides of every cell of the block, keeping lines already there.</summary>
        ''' <summary>The lines of one cell.</summary>
        Public Sub CustomCellSetLineOnly(r As Integer, c As Integer, lineColor As Color, lineWidth As Integer,
                                         Optional blnLeft As Boolean = False, Optional blnTop As Boolean = False,
                                         Optional blnRight As Boolean = False, Optional blnBottom As Boolean = False)
            CustomCellSetLineOnly(r, c, r, c, lineColor, lineWidth, blnLeft, blnTop, blnRight, blnBottom)
        End Sub

        Public Sub CustomCellSetLineOnly(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, lineColor As Color, lineWidth As Integer,
                                         Optional blnLeft As Boolean = False, Optional blnTop As Boolean = False,
                                         Optional blnRight As Boolean = False, Optional blnBottom As Boolean = False)
            Dim s As SheetView = ActiveSheet
            For r As Integer = r1 To r2
                For c As Integer = c1 To c2
                    Dim cell As Cell = s.Cells(r, c)
                    Dim old As FarPoint.Win.LineBorder = TryCast(cell.Border, FarPoint.Win.LineBorder)
                    If old IsNot Nothing Then
                        cell.Border = New FarPoint.Win.LineBorder(lineColor, lineWidth, old.Left OrElse blnLeft, old.Top OrElse blnTop, old.Right OrElse blnRight, old.Bottom OrElse blnBottom)
                    Else
                        cell.Border = New FarPoint.Win.LineBorder(lineColor, lineWidth, blnLeft, blnTop, blnRight, blnBottom)
                    End If
                Next
            Next
        End Sub
#End Region

    End Class

End Namespace
