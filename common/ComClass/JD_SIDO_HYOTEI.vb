Namespace ComClass

    ''' <summary>The cumulative-record grade of a pupil for a term and subject; Hyotei -1 = none: D_SIDO_HYOTEI.</summary>
    Public Class JD_SIDO_HYOTEI
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property Hyotei As Integer = -1
    End Class

    Public Class LIST_JD_SIDO_HYOTEI
        Inherits LIST_JD(Of JD_SIDO_HYOTEI)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            MyBase.New(db, "D_SIDO_HYOTEI", classId, New String() {"JidoId", "Gaki", "SubjectCd", "Hyotei"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_SIDO_HYOTEI) As String
            Return x.JidoId & "/" & x.Gaki & "/" & x.SubjectCd
        End Function

        ''' <summary>The record; a new empty one (JidoId "") when none is stored.</summary>
        Public Function FindData(ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer) As JD_SIDO_HYOTEI
            Return Find(jidoId & "/" & gaki & "/" & subjectCd)
        End Function

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateD_SIDO_HYOTEI()
            Update()
        End Sub

    End Class

End Namespace
