Namespace ComShare

    ''' <summary>A Japanese era and a year counted in it.</summary>
    Public Class GengoData
        ''' <summary>元号 (令和, 平成, 昭和, 大正, 明治)</summary>
        Public Property GengoName As String = String.Empty
        ''' <summary>Year in the era as a number (1 for the first year)</summary>
        Public Property Wareki As Integer
        ''' <summary>Year in the era as written: "元" for the first year, else the number</summary>
        Public Property Wareki1 As String = String.Empty
    End Class

    ''' <summary>Converts Western years and dates to Japanese era years.</summary>
    Public Class clsReiwa

        ''' <summary>The eras from the newest back, with the first day of each.</summary>
        Private Shared ReadOnly EraNames As String() = {"令和", "平成", "昭和", "大正", "明治"}
        Private Shared ReadOnly EraStarts As Date() = {
            New Date(2019, 5, 1), New Date(1989, 1, 8), New Date(1926, 12, 25), New Date(1912, 7, 30), New Date(1868, 1, 25)}

        ''' <summary>The era and era year of a date.</summary>
        Public Function GetGengoData(ByVal dt As Date) As GengoData
            For i As Integer = 0 To EraNames.Length - 1
                If dt >= EraStarts(i) Then
                    Dim y As Integer = dt.Year - EraStarts(i).Year + 1
                    Return New GengoData With {.GengoName = EraNames(i), .Wareki = y, .Wareki1 = If(y = 1, "元", y.ToString())}
                End If
            Next
            Return New GengoData With {.Wareki = dt.Year, .Wareki1 = dt.Year.ToString()}
        End Function

        ''' <summary>
        ''' The era of school year nendo. A year is named by the era that holds the end of the
        ''' calendar year it starts in: 2019 (the era changed on 1 May) is 令和元年度, 1988 (the era
        ''' changed in January 1989) stays 昭和63年度. Given a date (yyyy/MM/dd), that date's era is
        ''' returned instead.
        ''' </summary>
        Public Function GetGengoData(ByVal nendo As Integer, ByVal strDate As String) As GengoData
            Dim dt As Date
            If Not String.IsNullOrEmpty(strDate) AndAlso Date.TryParse(strDate, dt) Then
                Return GetGengoData(dt)
            End If
            Return GetGengoData(New Date(nendo, 12, 31))
        End Function

    End Class

End Namespace
