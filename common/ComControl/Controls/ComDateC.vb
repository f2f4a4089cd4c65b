Namespace ComControl

    ''' <summary>The program's date entry box (imported by the screens; they set nothing on it).</summary>
    Public Class ComDateC
        Inherits DateTimePicker
    End Class

End Namespace
