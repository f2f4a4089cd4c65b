Namespace ComSys

    ''' <summary>A subject of the master M_SUBJECT.</summary>
    Public Class SY_SUBJECT
        Public Property SubjectCd As Integer
        Public Property SubjectNm As String = String.Empty
        Public Property Sort As Integer
        ''' <summary>1 when the subject is graded by viewpoints (評価・評定の教科).</summary>
        Public Property TestFlg As Integer
        ''' <summary>Lowest and highest grade (年) the subject is taught in.</summary>
        Public Property NenFrom As Integer
        Public Property NenTo As Integer

        ''' <summary>The name, as a list filled with the entries themselves shows them (F_PrintSetteiMimenixAyumi).</summary>
        Public Overrides Function ToString() As String
            Return SubjectNm
        End Function
    End Class

    Public Class LIST_SY_SUBJECT

        Public Property LIST As New List(Of SY_SUBJECT)

        Public Sub New(ByVal db As ComDB.clsDB)
            Reload(db)
        End Sub

        Public Sub Reload(ByVal db As ComDB.clsDB)
            LIST.Clear()
            For Each r As DataRow In db.Fill("SELECT SubjectCd, SubjectNm, Sort, TestFlg, NenFrom, NenTo FROM M_SUBJECT ORDER BY Sort, SubjectCd").Rows
                LIST.Add(New SY_SUBJECT With {
                    .SubjectCd = ComDB.DBValue.ToInt(r("SubjectCd")),
                    .SubjectNm = ComDB.DBValue.ToStr(r("SubjectNm")),
                    .Sort = ComDB.DBValue.ToInt(r("Sort")),
                    .TestFlg = ComDB.DBValue.ToInt(r("TestFlg")),
                    .NenFrom = ComDB.DBValue.ToInt(r("NenFrom")),
                    .NenTo = ComDB.DBValue.ToInt(r("NenTo"))})
            Next
        End Sub

        ''' <summary>The subject; an empty one (blank name) for an unknown code.</summary>
        Public Function FindData(ByVal subjectCd As Integer) As SY_SUBJECT
            For Each s As SY_SUBJECT In LIST
                If s.SubjectCd = subjectCd Then Return s
            Next
            Return New SY_SUBJECT With {.SubjectCd = subjectCd}
        End Function

        ''' <summary>
        ''' The subjects graded by viewpoints (TestFlg = 1) in master order; with nen = -1 those of
        ''' every grade, otherwise those taught in that grade. blnTest = False (the callers that
        ''' carry a grade's subjects) gives the same graded subjects: a subject with no grades
        ''' (外国語活動) is never a block of the grades screens or their exports.
        ''' </summary>
        Public Function GetTestSubject(ByVal blnTest As Boolean, ByVal nen As Integer) As ComDB.MyLList(Of SY_SUBJECT)
            Return New ComDB.MyLList(Of SY_SUBJECT)(LIST.Where(
                Function(s) s.TestFlg = 1 AndAlso (nen = -1 OrElse (s.NenFrom <= nen AndAlso nen <= s.NenTo))))
        End Function

        ''' <summary>The graded subjects taught in the grade (the subjects a school-affairs export carries).</summary>
        Public Function GetKoumuSubject(ByVal nen As Integer) As ComDB.MyLList(Of SY_SUBJECT)
            Return GetTestSubject(True, nen)
        End Function

    End Class

End Namespace
