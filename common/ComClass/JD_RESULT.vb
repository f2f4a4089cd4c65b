Namespace ComClass

    ''' <summary>An evaluation worked out from test results (empty Hyoka when there are none).</summary>
    Public Class JD_RESULT
        Public Property Hyoka As String = String.Empty
    End Class

    ''' <summary>A watch-note (見守りノート) comment pasted into a pupil's findings.</summary>
    Public Class JD_MIMAMORI
        Public Property JidoId As String = String.Empty
        Public Property Comment As String = String.Empty
    End Class

    ''' <summary>A pupil's evaluation of a unit (単元) for a viewpoint: D_TANGEN_KANTEN.</summary>
    Public Class JD_TANGEN_KANTEN
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property TangenNo As Integer
        Public Property KantenCd As Integer
        Public Property Hyoka As String = String.Empty
    End Class

    Public Class LIST_JD_TANGEN_KANTEN
        Inherits LIST_JD(Of JD_TANGEN_KANTEN)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            MyBase.New(db, "D_TANGEN_KANTEN", classId, New String() {"JidoId", "Gaki", "SubjectCd", "TangenNo", "KantenCd", "Hyoka"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_TANGEN_KANTEN) As String
            Return x.JidoId & "/" & x.Gaki & "/" & x.SubjectCd & "/" & x.TangenNo & "/" & x.KantenCd
        End Function

        ''' <summary>
        ''' The pupil's evaluation of the viewpoint over all units of the subject in the term (term
        ''' 9 = the whole year), combined on the A/B/C scale as the auto grade combines viewpoints.
        ''' blnChild = True takes the child viewpoints of the parent viewpoint as well.
        ''' </summary>
        Public Function PickupKanten(ByVal cl As CL, ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer,
                                     ByVal kantenCd As Integer, ByVal blnChild As Boolean) As JD_RESULT
            Dim hyokas As List(Of String) = LIST.Where(
                Function(x) x.JidoId = jidoId AndAlso (gaki = ComDB.HaniKoumu.学年末 OrElse x.Gaki = gaki) AndAlso x.SubjectCd = subjectCd AndAlso
                            (x.KantenCd = kantenCd OrElse (blnChild AndAlso x.KantenCd \ 100 = kantenCd \ 100)) AndAlso
                            Not String.IsNullOrEmpty(x.Hyoka)).Select(Function(x) x.Hyoka).ToList()
            Return Combine(hyokas)
        End Function

        ''' <summary>The pupil's evaluation over the given units of the subject (all their viewpoints), combined on the A/B/C scale.</summary>
        Public Function TotalSubject(ByVal cl As CL, ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer,
                                     ByVal tangens As List(Of ComTeacher.TC_TANGEN)) As JD_RESULT
            Dim hyokas As New List(Of String)
            For Each t As ComTeacher.TC_TANGEN In tangens
                For Each x As JD_TANGEN_KANTEN In LIST
                    If x.JidoId = jidoId AndAlso x.Gaki = t.Gaki AndAlso x.SubjectCd = subjectCd AndAlso x.TangenNo = t.TangenNo AndAlso
                       x.KantenCd = t.KantenCd AndAlso Not String.IsNullOrEmpty(x.Hyoka) Then
                        hyokas.Add(x.Hyoka)
                    End If
                Next
            Next
            Return Combine(hyokas)
        End Function

        Private Shared Function Combine(ByVal hyokas As List(Of String)) As JD_RESULT
            Dim abc As New List(Of String) From {"A", "B", "C"}
            Dim r As New JD_RESULT
            If hyokas.Count = 0 Then Return r
            Dim level As Integer = HyoteiAuto.CalcHyotei(hyokas, abc, 3)
            If level > 0 Then r.Hyoka = abc(3 - level)
            Return r
        End Function
    End Class

    ''' <summary>A pupil's evaluation in the test auxiliary book (テスト補助簿): D_TOKUTEN_HOJO.</summary>
    Public Class JD_TOKUTEN_HOJO
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property KantenCd As Integer
        Public Property Hyoka As String = String.Empty
    End Class

    Public Class LIST_JD_TOKUTEN_HOJO
        Inherits LIST_JD(Of JD_TOKUTEN_HOJO)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            MyBase.New(db, "D_TOKUTEN_HOJO", classId, New String() {"JidoId", "Gaki", "SubjectCd", "KantenCd", "Hyoka"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_TOKUTEN_HOJO) As String
            Return x.JidoId & "/" & x.Gaki & "/" & x.SubjectCd & "/" & x.KantenCd
        End Function

        ''' <summary>The pupil's book evaluation of the viewpoint in the term (empty when none).</summary>
        Public Function GetHyokaValue(ByVal gaki As Integer, ByVal jidoId As String, ByVal subjectCd As Integer, ByVal kantenCd As Integer) As JD_RESULT
            Return New JD_RESULT With {.Hyoka = Find(jidoId & "/" & gaki & "/" & subjectCd & "/" & kantenCd).Hyoka}
        End Function
    End Class

End Namespace
