' Stands in for the vendor's input-control library (GrapeCity InputMan, Interop edition): the
' enums and small value types that the designers set on the program's text boxes (ComEdit).

Namespace GrapeCity.Win.Input.Interop

    ''' <summary>Horizontal placement of the text in an edit box.</summary>
    Public Enum AlignHorizontal
        None = -1
        Left = 0
        Center = 1
        Right = 2
    End Enum

    ''' <summary>Vertical placement of the text in an edit box.</summary>
    Public Enum AlignVertical
        Top = 0
        Middle = 1
        Center = 1
        Bottom = 2
    End Enum

    ''' <summary>How text that does not fit is cut off.</summary>
    Public Enum EllipsisMode
        None = 0
        EllipsisEnd = 1
    End Enum

    ''' <summary>How long lines are broken.</summary>
    Public Enum WrapMode
        None = 0
        NoWrap = 0
        Word = 1
        Character = 2
    End Enum

    Public Enum LineStyle
        None = 0
        [Single] = 1
        Dotted = 2
    End Enum

    ''' <summary>A line (the grid lines of an edit box): style and colour.</summary>
    Public Class Line
        Public Sub New()
            Me.New(LineStyle.None, Drawing.Color.Empty)
        End Sub
        Public Sub New(ByVal style As LineStyle, ByVal color As Drawing.Color)
            Me.Style = style
            Me.Color = color
        End Sub
        Public Property Style As LineStyle
        Public Property Color As Drawing.Color
    End Class

    ''' <summary>Inner margins of an edit box, in pixels.</summary>
    Public Class Margins
        Public Sub New()
        End Sub
        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Class

End Namespace
