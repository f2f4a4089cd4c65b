' Stand-in for the outside vendor's spreadsheet grid component (namespace FarPoint.Win): borders, text
' orientation, the in-cell text editor and pictures. Written from the calls in src/, not from the vendor's code.

Namespace FarPoint.Win

    Public Enum TextOrientation
        TextHorizontal = 0
        Horizontal = 0
        TextVertical = 1
        TextTopDownRTL = 2
    End Enum

    Public Enum ComplexBorderSideStyle
        None = 0
        ThinLine = 1
    End Enum

    ''' <summary>Common base of the cell borders: each side is drawn on the cell's own edge.</summary>
    Public MustInherit Class BorderBase
        ''' <summary>Colour and width of side 0 left, 1 top, 2 right, 3 bottom; width 0 means no line.</summary>
        Friend MustOverride Function SideOf(index As Integer, ByRef color As Color) As Integer

        Friend Sub Paint(g As Graphics, r As Rectangle)
            For i As Integer = 0 To 3
                Dim c As Color
                Dim w As Integer = SideOf(i, c)
                If w <= 0 OrElse c.IsEmpty Then Continue For
                Using p As New Pen(c, w)
                    Select Case i
                        Case 0 : g.DrawLine(p, r.Left, r.Top, r.Left, r.Bottom - 1)
                        Case 1 : g.DrawLine(p, r.Left, r.Top, r.Right - 1, r.Top)
                        Case 2 : g.DrawLine(p, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
                        Case 3 : g.DrawLine(p, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
                    End Select
                End Using
            Next
        End Sub
    End Class

    ''' <summary>One colour and width on the chosen sides (all four when none are named).</summary>
    Public Class LineBorder
        Inherits BorderBase

        Public Property Color As Color
        Public Property Thickness As Integer
        Public Property Left As Boolean
        Public Property Top As Boolean
        Public Property Right As Boolean
        Public Property Bottom As Boolean

        Public Sub New(color As Color)
            Me.New(color, 1, True, True, True, True)
        End Sub

        Public Sub New(color As Color, thickness As Integer)
            Me.New(color, thickness, True, True, True, True)
        End Sub

        Public Sub New(color As Color, thickness As Integer, left As Boolean, top As Boolean, right As Boolean, bottom As Boolean)
            Me.Color = color
            Me.Thickness = thickness
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub

        Friend Overrides Function SideOf(index As Integer, ByRef c As Color) As Integer
            c = Me.Color
            Dim onSide As Boolean = New Boolean() {Left, Top, Right, Bottom}(index)
            Return If(onSide, Thickness, 0)
        End Function
    End Class

    Public Class ComplexBorderSide
        Public Property Color As Color
        Public Property Width As Integer
        Public Property Style As ComplexBorderSideStyle

        Public Sub New(color As Color)
            Me.New(color, 1)
        End Sub

        Public Sub New(color As Color, width As Integer)
            Me.Color = color
            Me.Width = width
            Me.Style = ComplexBorderSideStyle.ThinLine
        End Sub

        Public Sub New(style As ComplexBorderSideStyle)
            Me.Style = style
            Me.Color = Color.Black
            Me.Width = If(style = ComplexBorderSideStyle.None, 0, 1)
        End Sub
    End Class

    ''' <summary>Its own colour and width on each side; one side given stands for all four.</summary>
    Public Class ComplexBorder
        Inherits BorderBase

        Public ReadOnly Property Left As ComplexBorderSide
        Public ReadOnly Property Top As ComplexBorderSide
        Public ReadOnly Property Right As ComplexBorderSide
        Public ReadOnly Property Bottom As ComplexBorderSide

        Public Sub New(side As ComplexBorderSide)
            Me.New(side, side, side, side)
        End Sub

        Public Sub New(left As ComplexBorderSide, top As ComplexBorderSide, right As ComplexBorderSide, bottom As ComplexBorderSide)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub

        Friend Overrides Function SideOf(index As Integer, ByRef c As Color) As Integer
            Dim s As ComplexBorderSide = New ComplexBorderSide() {Left, Top, Right, Bottom}(index)
            If s Is Nothing OrElse s.Style = ComplexBorderSideStyle.None Then Return 0
            c = s.Color
            Return s.Width
        End Function
    End Class

    ''' <summary>A picture painted as a cell's background.</summary>
    Public Class Picture
        Public ReadOnly Property Image As Image

        Public Sub New(image As Image, transparent As Object)
            Me.Image = image
        End Sub
    End Class

    ''' <summary>The text box the grid puts over a cell while it is being edited.</summary>
    Public Class InputTextBox
        Inherits TextBox

        Public Sub New()
            BorderStyle = BorderStyle.None
            AutoSize = False
        End Sub
    End Class

End Namespace
