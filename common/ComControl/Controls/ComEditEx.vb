Namespace ComControl

    ''' <summary>
    ''' The program's text box for longer entries (the behaviour-record item names). The designers
    ''' set only what TextBox has (MultiLine is TextBox.Multiline).
    ''' </summary>
    Public Class ComEditEx
        Inherits TextBox
    End Class

End Namespace
