Namespace ComVBScript

    ''' <summary>
    ''' Helpers for code carried over from VBScript. F_KoumuAyumiL.ExcelTeCompass.vb imports this class as ComVB
    ''' but calls none of its members, so it holds none.
    ''' </summary>
    Public NotInheritable Class VBScript_Support
        Private Sub New()
        End Sub
    End Class

End Namespace
