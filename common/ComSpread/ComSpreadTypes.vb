Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Namespace ComSpread

    ''' <summary>A text cell of the program's grids: DefaultBackColor is the cell's normal colour (what
    ''' CustomResetBackColor puts back); ChangeBackColor marks the cell while it is the active cell.</summary>
    Public Class CustomTextCellType
        Inherits TextCellType
        Public Property DefaultBackColor As Color = Color.Empty
        Public Property ChangeBackColor As Boolean = True
    End Class

    Public Class CustomCheckBoxCellType
        Inherits CheckBoxCellType
        Public Property DefaultBackColor As Color = Color.Empty
        Public Property ChangeBackColor As Boolean = True
    End Class

    ''' <summary>How SetTextCellType (and the other Set...CellType methods) dress a block of cells. A
    ''' plain definition is an input cell: unlocked, a tab stop.</summary>
    Public Class ComCellDefine
        Public Property FontName As String = "ＭＳ ゴシック"
        Public Property FontSize As Single = 9
        Public Property HorizontalAlignment As CellHorizontalAlignment = CellHorizontalAlignment.Left
        Public Property VerticalAlignment As CellVerticalAlignment = CellVerticalAlignment.Center
        Public Property TextOrienttation As FarPoint.Win.TextOrientation = FarPoint.Win.TextOrientation.TextHorizontal
        Public Property ImeMode As ImeMode = ImeMode.NoControl
        Public Property Locked As Boolean
        Public Property TabStop As Boolean = True
        Public Property Multiline As Boolean
        Public Property Wordwrap As Boolean
        Public Property MaxLength As Integer = 32767
        Public Property FocusPosition As EditorFocusCursorPosition = EditorFocusCursorPosition.End
        ''' <summary>Colour given to the cells; Color.Empty leaves their colour alone.</summary>
        Public Property BackColor As Color = Color.Empty
        Public Property DefaultBackColor As Color = Color.Empty

        Public Sub New()
        End Sub

        Public Sub New(fontName As String, fontSize As Single)
            Me.FontName = fontName
            Me.FontSize = fontSize
        End Sub
    End Class

    ''' <summary>Heading cells: locked, not a tab stop, centred, wrapped, on the heading colour.</summary>
    Public Class ComHeaderDefine
        Inherits ComCellDefine

        Public Sub New()
            Me.New("ＭＳ ゴシック", 9)
        End Sub

        Public Sub New(fontName As String, fontSize As Single)
            MyBase.New(fontName, fontSize)
            Locked = True
            TabStop = False
            HorizontalAlignment = CellHorizontalAlignment.Center
            Wordwrap = True
            Multiline = True
            BackColor = ComSpread.HeaderBackColor
            DefaultBackColor = ComSpread.HeaderBackColor
        End Sub
    End Class

    ''' <summary>Display-only cells: locked and not a tab stop.</summary>
    Public Class ComLockDefine
        Inherits ComCellDefine

        Public Sub New()
            Me.New("ＭＳ ゴシック", 9)
        End Sub

        Public Sub New(fontName As String, fontSize As Single)
            MyBase.New(fontName, fontSize)
            Locked = True
            TabStop = False
        End Sub
    End Class

    ''' <summary>One cell of a paste: the value may be changed, Cancel leaves the cell (or, for
    ''' PasteEnabledCheckRow, the whole row) unpasted.</summary>
    Public Class PasteItemCheckEventArgs
        Inherits EventArgs
        Public ReadOnly Property PasteRow As Integer
        Public ReadOnly Property PasteCol As Integer
        Public Property PasteValue As String
        Public Property Cancel As Boolean

        Public Sub New(row As Integer, col As Integer, value As String)
            PasteRow = row
            PasteCol = col
            PasteValue = value
        End Sub
    End Class

    ''' <summary>A cell the paste has just written.</summary>
    Public Class PasteItemExecEventArgs
        Inherits EventArgs
        Public ReadOnly Property PasteRow As Integer
        Public ReadOnly Property PasteCol As Integer

        Public Sub New(row As Integer, col As Integer)
            PasteRow = row
            PasteCol = col
        End Sub
    End Class

    ''' <summary>The paste is over.</summary>
    Public Class PasteItemAfterEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>The grid's context menu about to open on a cell; handlers may add, hide or enable items.</summary>
    Public Class ContextMenuOpenEventArg
        Inherits EventArgs
        Public ReadOnly Property ContextMenu As ContextMenuStrip
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColumnIndex As Integer

        Public Sub New(menu As ContextMenuStrip, row As Integer, col As Integer)
            ContextMenu = menu
            RowIndex = row
            ColumnIndex = col
        End Sub
    End Class

End Namespace
