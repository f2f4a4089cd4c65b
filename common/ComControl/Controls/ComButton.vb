Namespace ComControl

    ''' <summary>The program's plain push button.</summary>
    Public Class ComButton
        Inherits Button
    End Class

End Namespace
