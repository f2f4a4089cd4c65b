Namespace ComDialog

    ''' <summary>
    ''' A teacher's model sentences (文例) for findings, kept in M_BUNREI by category: SubjectCd is
    ''' the first two digits of the 文例区分 code (clsCst.文例区分), BunreiKbn the last two.
    ''' </summary>
    Public Class clsBunrei

        ''' <summary>The stored sentences of the category, oldest first.</summary>
        Public Shared Function GetList(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal subjectCd As Integer, ByVal bunreiKbn As Integer) As List(Of String)
            Dim result As New List(Of String)
            Dim dt As DataTable = db.Fill("SELECT Bunrei FROM M_BUNREI WHERE TeacherId = @p0 AND SubjectCd = @p1 AND BunreiKbn = @p2 ORDER BY BunreiId",
                                          If(teacherId, String.Empty), subjectCd, bunreiKbn)
            For Each r As DataRow In dt.Rows
                result.Add(ComDB.DBValue.ToStr(r("Bunrei")))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Stores a new sentence in the category. An empty sentence, or one the category already
        ''' holds, is not stored (False).
        ''' </summary>
        Public Shared Function Add(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal subjectCd As Integer, ByVal bunreiKbn As Integer, ByVal text As String) As Boolean
            If String.IsNullOrEmpty(text) OrElse text.Trim().Length = 0 Then Return False
            If GetList(db, teacherId, subjectCd, bunreiKbn).Contains(text) Then Return False
            db.BeginTransaction()
            Try
                db.Execute("INSERT INTO M_BUNREI (TeacherId, SubjectCd, BunreiKbn, Bunrei) VALUES (@p0, @p1, @p2, @p3)",
                           If(teacherId, String.Empty), subjectCd, bunreiKbn, text)
                db.Commit()
            Catch
                db.RollBack()
                Throw
            End Try
            Return True
        End Function

        ''' <summary>The name of a category, for captions.</summary>
        Public Shared Function 区分名(ByVal subjectCd As Integer, ByVal bunreiKbn As Integer) As String
            Select Case subjectCd * 100 + bunreiKbn
                Case ComShare.CS.clsCst.文例区分.所見 : Return "総合所見"
                Case ComShare.CS.clsCst.文例区分.総合的な学習の時間_内容 : Return "総合的な学習の時間（学習活動）"
                Case ComShare.CS.clsCst.文例区分.総合的な学習の時間_観点 : Return "総合的な学習の時間（観点）"
                Case ComShare.CS.clsCst.文例区分.総合的な学習の時間_所見 : Return "総合的な学習の時間（評価）"
                Case ComShare.CS.clsCst.文例区分.外国語活動_観点1 : Return "外国語活動（観点１）"
                Case ComShare.CS.clsCst.文例区分.外国語活動_観点2 : Return "外国語活動（観点２）"
                Case ComShare.CS.clsCst.文例区分.外国語活動_観点3 : Return "外国語活動（観点３）"
                Case ComShare.CS.clsCst.文例区分.外国語活動_所見 : Return "外国語活動（所見）"
                Case ComShare.CS.clsCst.文例区分.道徳 : Return "道徳"
            End Select
            Return String.Empty
        End Function

    End Class

End Namespace
