''' <summary>
''' Subject list whose GetKantenCount totals all entries, grade entries included; two subjects
''' holding 3 and 4 give 7.
''' </summary>
Public Class LIST_HyokaHyotei
    Inherits System.Collections.Generic.List(Of HyokaHyoteiSubject)
    Public Function GetKantenCount() As Integer
        Dim Count As Integer = 0
        For Each hye In Me
            Count += hye.HyokaHyotei.Count
        Next
        Return Count
    End Function
End Class
