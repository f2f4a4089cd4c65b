' Stand-in for the outside vendor's spreadsheet grid component: the plain setting types of the grid
' (policies, renderers, key maps, event data). Written from the calls in src/, not from the vendor's code.

Namespace FarPoint.Win.Spread

    Public Enum BorderCollapse
        Separate = 0
        Collapse = 1
    End Enum

    Public Enum CellHorizontalAlignment
        General = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Enum CellVerticalAlignment
        General = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum SplitBoxPolicy
        AsNeeded = 0
        Always = 1
        Never = 2
    End Enum

    Public Enum ScrollBarTrackPolicy
        Off = 0
        Vertical = 1
        Horizontal = 2
        Both = 3
    End Enum

    Public Enum SpreadPanningMode
        Off = 0
        Horizontal = 1
        Vertical = 2
        HorizontalVertical = 3
        Both = 4
    End Enum

    Public Enum TextTipPolicy
        Off = 0
        Floating = 1
        Fixed = 2
    End Enum

    Public Enum InputMapMode
        WhenFocused = 0
        WhenAncestorOfFocused = 1
    End Enum

    ''' <summary>
    ''' Only two modes exist here. The grid library's own enum also has RowMode, SingleSelect,
    ''' MultiSelect and ExtendedSelect, so this stub cannot represent those selection modes.
    ''' </summary>
    Public Enum OperationMode
        Normal = 0
        [ReadOnly] = 1
    End Enum

    Public Enum PrintOrientation
        Auto = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum NoteStyle
        Hidden = 0
        PopupNote = 1
        StickyNote = 2
    End Enum

    ''' <summary>Built-in actions a keystroke can be mapped to.</summary>
    Public Enum SpreadActions
        None = 0
        MoveToNextRow
        MoveToPreviousRow
        MoveToNextColumnVisual
        MoveToPreviousColumnVisual
        MoveToNextColumnWrap
        MoveToPreviousColumnWrap
        MoveToFirstColumn
        MoveToLastColumn
        MoveToFirstCell
        MoveToLastCell
        MoveToNextPageOfRows
        MoveToPreviousPageOfRows
        MoveToNextPageOfColumns
        MoveToPreviousPageOfColumns
        ExtendToNextRow
        ExtendToPreviousRow
        ExtendToNextColumnVisual
        ExtendToPreviousColumnVisual
        ExtendToFirstColumn
        ExtendToLastColumn
        ExtendToFirstCell
        ExtendToLastCell
        ExtendToNextPageOfRows
        ExtendToPreviousPageOfRows
        ExtendToNextPageOfColumns
        ExtendToPreviousPageOfColumns
        SelectRow
        SelectColumn
        SelectSheet
        StartEditing
        StartEditingFormula
        StopEditing
        CancelEditing
        ClearCell
        ClipboardCopy
        ClipboardCopyAsStringSkipHidden
        ClipboardCut
        ClipboardPasteAll
        ComboShowList
        ShowSubEditor
        DateTimeNow
        Undo
        Redo
    End Enum

    ''' <summary>A key with its modifiers, or a typed character.</summary>
    Public Class Keystroke
        Public ReadOnly Property KeyData As Keys
        Public ReadOnly Property KeyChar As Char

        Public Sub New(keyCode As Keys, modifiers As Keys)
            KeyData = keyCode Or modifiers
        End Sub

        Public Sub New(keyChar As Char)
            Me.KeyChar = keyChar
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim k As Keystroke = TryCast(obj, Keystroke)
            Return k IsNot Nothing AndAlso k.KeyData = KeyData AndAlso k.KeyChar = KeyChar
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return CInt(KeyData) Xor AscW(KeyChar)
        End Function
    End Class

    ''' <summary>Keystroke to action (a SpreadActions value or the name of a custom action); a key
    ''' not found here is looked up in Parent.</summary>
    Public Class InputMap
        Private ReadOnly _map As New Dictionary(Of Keystroke, Object)

        Public Property Parent As InputMap

        Public Sub Put(key As Keystroke, action As Object)
            _map(key) = action
        End Sub

        Public Sub Remove(key As Keystroke)
            _map.Remove(key)
        End Sub

        ''' <summary>The action for the key here or in a parent, Nothing when none.</summary>
        Public Function [Get](key As Keystroke) As Object
            Dim m As InputMap = Me
            While m IsNot Nothing
                If m._map.ContainsKey(key) Then Return m._map(key)
                m = m.Parent
            End While
            Return Nothing
        End Function
    End Class

    ''' <summary>Draws the frame around the active cell.</summary>
    Public Interface IFocusIndicatorRenderer
        Sub Paint(g As Graphics, r As Rectangle)
    End Interface

    Public Class DefaultFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer

        Public ReadOnly Property Thickness As Integer

        Public Sub New()
            Me.New(2)
        End Sub

        Public Sub New(thickness As Integer)
            Me.Thickness = thickness
        End Sub

        Public Sub Paint(g As Graphics, r As Rectangle) Implements IFocusIndicatorRenderer.Paint
            If Thickness <= 0 Then Return
            Using p As New Pen(Color.Black, Thickness)
                g.DrawRectangle(p, r.X + Thickness \ 2, r.Y + Thickness \ 2, r.Width - Thickness, r.Height - Thickness)
            End Using
        End Sub
    End Class

    Public Class SolidFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer

        Public ReadOnly Property Color As Color
        Public ReadOnly Property Thickness As Integer

        Public Sub New(color As Color, thickness As Integer)
            Me.Color = color
            Me.Thickness = thickness
        End Sub

        Public Sub Paint(g As Graphics, r As Rectangle) Implements IFocusIndicatorRenderer.Paint
            If Thickness <= 0 Then Return
            Using p As New Pen(Color, Thickness)
                g.DrawRectangle(p, r.X + Thickness \ 2, r.Y + Thickness \ 2, r.Width - Thickness, r.Height - Thickness)
            End Using
        End Sub
    End Class

    Public Class DefaultScrollBarRenderer
    End Class

    ''' <summary>The buttons named in a comma separated list.</summary>
    Public Class FpScrollBarButtonCollection
        Public ReadOnly Property Names As String()

        Public Sub New(names As String)
            Me.Names = names.Split(","c)
        End Sub
    End Class

    ''' <summary>The settings of one of the grid's scroll bars.</summary>
    Public Class FpScrollBarSettings
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String = ""
        Public Property Renderer As Object
        Public Property TabIndex As Integer
    End Class

    Public Class EnterCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        ''' <summary>Set by a handler to keep the active cell where it is.</summary>
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, column As Integer, newRow As Integer, newColumn As Integer)
            Me.Row = row
            Me.Column = column
            Me.NewRow = newRow
            Me.NewColumn = newColumn
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property EditingControl As Control
        Public Sub New(row As Integer, column As Integer, editor As Control)
            Me.Row = row
            Me.Column = column
            EditingControl = editor
        End Sub
    End Class

    Public Class ChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public Sub New(row As Integer, column As Integer, button As MouseButtons, x As Integer, y As Integer)
            Me.Row = row
            Me.Column = column
            Me.Button = button
            Me.X = x
            Me.Y = y
        End Sub
    End Class

    Public Class TopChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldTop As Integer
        Public ReadOnly Property NewTop As Integer
        Public Sub New(oldTop As Integer, newTop As Integer)
            Me.OldTop = oldTop
            Me.NewTop = newTop
        End Sub
    End Class

    Public Class LeftChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldLeft As Integer
        Public ReadOnly Property NewLeft As Integer
        Public Sub New(oldLeft As Integer, newLeft As Integer)
            Me.OldLeft = oldLeft
            Me.NewLeft = newLeft
        End Sub
    End Class

    Public Class TextTipFetchEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public Property ShowTip As Boolean
        Public Property TipText As String
        Public Sub New(row As Integer, column As Integer, tipText As String)
            Me.Row = row
            Me.Column = column
            Me.TipText = tipText
        End Sub
    End Class

    ''' <summary>One printed page, handed out before its cells are drawn.</summary>
    Public Class PrintBackgroundEventArgs
        Inherits EventArgs
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property PageNumber As Integer
        Public ReadOnly Property Rectangle As Rectangle
        Public Sub New(g As Graphics, pageNumber As Integer, rect As Rectangle)
            Graphics = g
            Me.PageNumber = pageNumber
            Rectangle = rect
        End Sub
    End Class

End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1 = 0
        R1C1 = 1
    End Enum
End Namespace
