Namespace ComClass

    ''' <summary>The cumulative-record evaluation of a pupil for a term, subject and parent viewpoint: D_SIDO_HYOKA.</summary>
    Public Class JD_SIDO_HYOKA
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property KantenCd As Integer
        Public Property Hyoka As String = String.Empty
    End Class

    Partial Public Class LIST_JD_SIDO_HYOKA
        Inherits LIST_JD(Of JD_SIDO_HYOKA)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            MyBase.New(db, "D_SIDO_HYOKA", classId, New String() {"JidoId", "Gaki", "SubjectCd", "KantenCd", "Hyoka"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_SIDO_HYOKA) As String
            Return x.JidoId & "/" & x.Gaki & "/" & x.SubjectCd & "/" & x.KantenCd
        End Function

        ''' <summary>The record; a new empty one (JidoId "") when none is stored.</summary>
        Public Function FindData(ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer, ByVal kantenCd As Integer) As JD_SIDO_HYOKA
            Return Find(jidoId & "/" & gaki & "/" & subjectCd & "/" & kantenCd)
        End Function

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateD_SIDO_HYOKA()
            Update()
        End Sub

    End Class

End Namespace
