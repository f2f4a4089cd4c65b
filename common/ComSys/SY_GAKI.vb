Namespace ComSys

    ''' <summary>A term (学期) of a term system (学期制): M_GAKI.</summary>
    Public Class SY_GAKI
        Public Property Gakisei As Integer
        Public Property Gaki As Integer
        Public Property NmGaki As String = String.Empty
        ''' <summary>The term name shortened by one character (e.g. "1学期" → "1学").</summary>
        Public Property NmGakiOmit1 As String = String.Empty
        ''' <summary>The month the term begins (0 for the whole year).</summary>
        Public Property StartMonth As Integer
    End Class

    Public Class LIST_SY_GAKI

        Public Property LIST As New List(Of SY_GAKI)

        Public Sub New(ByVal db As ComDB.clsDB)
            Reload(db)
        End Sub

        Public Sub Reload(ByVal db As ComDB.clsDB)
            LIST.Clear()
            For Each r As DataRow In db.Fill("SELECT Gakisei, Gaki, NmGaki, NmGakiOmit1, StartMonth FROM M_GAKI ORDER BY Gakisei, Gaki").Rows
                LIST.Add(New SY_GAKI With {
                    .Gakisei = ComDB.DBValue.ToInt(r("Gakisei")),
                    .Gaki = ComDB.DBValue.ToInt(r("Gaki")),
                    .NmGaki = ComDB.DBValue.ToStr(r("NmGaki")),
                    .NmGakiOmit1 = ComDB.DBValue.ToStr(r("NmGakiOmit1")),
                    .StartMonth = ComDB.DBValue.ToInt(r("StartMonth"))})
            Next
        End Sub

        ''' <summary>The term; an empty term (blank names) when the system has no such term.</summary>
        Public Function FindData(ByVal gakisei As Integer, ByVal gaki As Integer) As SY_GAKI
            For Each g As SY_GAKI In LIST
                If g.Gakisei = gakisei AndAlso g.Gaki = gaki Then Return g
            Next
            Return New SY_GAKI With {.Gakisei = gakisei, .Gaki = gaki}
        End Function

        ''' <summary>The terms of a term system, the year-end (学年末) entry last.</summary>
        Public Function FindList(ByVal gakisei As Integer) As ComDB.MyLList(Of SY_GAKI)
            Return New ComDB.MyLList(Of SY_GAKI)(LIST.Where(Function(g) g.Gakisei = gakisei))
        End Function

        ''' <summary>
        ''' The term a day falls in: the term of the system that began last before it, counting
        ''' the school year from April (so January belongs after September).
        ''' </summary>
        Public Function CurrentGaki(ByVal gakisei As Integer, ByVal day As Date) As Integer
            Dim pos As Func(Of Integer, Integer) = Function(m) (m + 8) Mod 12
            Dim best As SY_GAKI = Nothing
            For Each g As SY_GAKI In FindList(gakisei)
                If g.StartMonth = 0 OrElse pos(g.StartMonth) > pos(day.Month) Then Continue For
                If best Is Nothing OrElse pos(g.StartMonth) > pos(best.StartMonth) Then best = g
            Next
            Return If(best Is Nothing, 1, best.Gaki)
        End Function

    End Class

End Namespace
