Namespace ComControl

    ''' <summary>The program's radio button.</summary>
    Public Class ComRadioButton
        Inherits RadioButton
    End Class

End Namespace
