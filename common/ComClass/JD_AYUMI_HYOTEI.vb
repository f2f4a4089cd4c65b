Namespace ComClass

    ''' <summary>The report-card grade (評定) of a pupil for a term and subject; Hyotei -1 = none: D_AYUMI_HYOTEI.</summary>
    Public Class JD_AYUMI_HYOTEI
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property Hyotei As Integer = -1
        Public Property KakuteiFlg As Integer
    End Class

    Public Class LIST_JD_AYUMI_HYOTEI
        Inherits LIST_JD(Of JD_AYUMI_HYOTEI)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            MyBase.New(db, "D_AYUMI_HYOTEI", classId, New String() {"JidoId", "Gaki", "SubjectCd", "Hyotei", "KakuteiFlg"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_AYUMI_HYOTEI) As String
            Return x.JidoId & "/" & x.Gaki & "/" & x.SubjectCd
        End Function

        ''' <summary>The record; a new empty one (JidoId "") when none is stored.</summary>
        Public Function FindData(ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer) As JD_AYUMI_HYOTEI
            Return Find(jidoId & "/" & gaki & "/" & subjectCd)
        End Function

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateD_AYUMI_HYOTEI()
            Update()
        End Sub

    End Class

End Namespace
