Namespace ComClass

    ''' <summary>The report-card evaluation (評価) of a pupil for a term, subject and viewpoint: D_AYUMI_HYOKA.</summary>
    Public Class JD_AYUMI_HYOKA
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property KantenCd As Integer
        Public Property Hyoka As String = String.Empty
        Public Property KakuteiFlg As Integer
        ''' <summary>The parent and child parts of KantenCd (KantenCd = PKantenCd * 100 + CKantenCd).</summary>
        Public Property PKantenCd As Integer
            Get
                Return KantenCd \ 100
            End Get
            Set(ByVal value As Integer)
                KantenCd = value * 100 + KantenCd Mod 100
            End Set
        End Property
        Public Property CKantenCd As Integer
            Get
                Return KantenCd Mod 100
            End Get
            Set(ByVal value As Integer)
                KantenCd = (KantenCd \ 100) * 100 + value
            End Set
        End Property
    End Class

    Partial Public Class LIST_JD_AYUMI_HYOKA
        Inherits LIST_JD(Of JD_AYUMI_HYOKA)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            MyBase.New(db, "D_AYUMI_HYOKA", classId, New String() {"JidoId", "Gaki", "SubjectCd", "KantenCd", "Hyoka", "KakuteiFlg"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_AYUMI_HYOKA) As String
            Return x.JidoId & "/" & x.Gaki & "/" & x.SubjectCd & "/" & x.KantenCd
        End Function

        ''' <summary>The record; a new empty one (JidoId "") when none is stored.</summary>
        Public Function FindData(ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer, ByVal kantenCd As Integer) As JD_AYUMI_HYOKA
            Return Find(jidoId & "/" & gaki & "/" & subjectCd & "/" & kantenCd)
        End Function

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateD_AYUMI_HYOKA()
            Update()
        End Sub

    End Class

End Namespace
