Namespace ComControl

    ''' <summary>The program's radio button.</summary>
    Public Class ComRadioButton
        Inherits RadioButton

        ''' <summary>A click takes the focus before the check changes, as on Windows, so handlers see it as the active control.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left AndAlso CanSelect AndAlso Not Focused Then Focus()
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>
        ''' The caption without the line breaks some designers leave at its end. Windows draws a caption
        ''' taller than the button from the top, so they never showed; Mono centres it, which lifted
        ''' the first line out of view.
        ''' </summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = If(value, String.Empty).TrimEnd(ChrW(13), ChrW(10))
            End Set
        End Property
    End Class

End Namespace
