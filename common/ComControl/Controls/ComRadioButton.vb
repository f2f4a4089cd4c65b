Namespace ComControl

    ''' <summary>The program's radio button.</summary>
    Public Class ComRadioButton
        Inherits RadioButton

        ''' <summary>A click takes the focus before the check changes, as on Windows, so handlers see it as the active control.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left AndAlso CanSelect AndAlso Not Focused Then Focus()
            MyBase.OnMouseDown(e)
        End Sub
    End Class

End Namespace
