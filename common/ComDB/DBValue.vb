Namespace ComDB

    ''' <summary>Reading column values of the data classes' queries.</summary>
    Friend Module DBValue

        Friend Function ToStr(ByVal v As Object) As String
            ' NULL columns and missing scalar results both read as empty text, so callers cannot
            ' tell them from a stored empty string.
            If v Is Nothing OrElse v Is DBNull.Value Then Return String.Empty
            Return v.ToString()
        End Function

        Friend Function ToInt(ByVal v As Object) As Integer
            If v Is Nothing OrElse v Is DBNull.Value Then Return 0
            Dim s As String = v.ToString()
            If s = String.Empty Then Return 0
            Dim d As Double
            ' CInt rounds half to even, so "2.5" gives 2 and "3.5" gives 4; text that does not
            ' parse as a number in the current culture falls through to 0.
            If Double.TryParse(s, d) Then Return CInt(d)
            Return 0
        End Function

    End Module

End Namespace
