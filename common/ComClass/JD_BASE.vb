Namespace ComClass

    ''' <summary>A pupil of a class: D_JIDO joined with M_CLASS.</summary>
    Public Class JD_BASE
        Public Property JidoId As String = String.Empty
        Public Property ClassId As String = String.Empty
        Public Property Nen As Integer
        Public Property Kumi As String = String.Empty
        ''' <summary>Roster number (出席番号).</summary>
        Public Property MeiboNo As Integer
        Public Property HonsekiMeiboNo As Integer
        Public Property SyusekiNo As String = String.Empty
        Public Property Name As String = String.Empty
        Public Property Sex As Integer
        ''' <summary>The pupil's number in the school-affairs system (連携番号); empty when not registered.</summary>
        Public Property RenkeiNo As String = String.Empty
        ''' <summary>1 when the pupil has transferred out (転出).</summary>
        Public Property TenFlg As Integer
        ''' <summary>Work values of the settings screen (not stored).</summary>
        Public Property TmpCheck As String = String.Empty
        Public Property TmpName As String = String.Empty
        Public Property TmpRenkeiNo As String = String.Empty
    End Class

    ''' <summary>The pupils of a class in roster order.</summary>
    Public Class LIST_JD_BASE

        Private ReadOnly _db As ComDB.clsDB

        Public Property LIST As New List(Of JD_BASE)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal tc As ComTeacher.TC, ByVal classId As String)
            _db = db
            Dim sql As String =
                "SELECT J.JidoId, J.ClassId, C.Nen, C.Kumi, J.MeiboNo, J.HonsekiMeiboNo, J.SyusekiNo, J.Name, J.Sex, J.RenkeiNo, J.TenFlg " &
                "FROM D_JIDO J INNER JOIN M_CLASS C ON C.ClassId = J.ClassId WHERE J.ClassId = @p0 ORDER BY J.MeiboNo, J.JidoId"
            For Each r As DataRow In db.Fill(sql, CStr(classId)).Rows
                LIST.Add(New JD_BASE With {
                    .JidoId = ComDB.DBValue.ToStr(r("JidoId")),
                    .ClassId = ComDB.DBValue.ToStr(r("ClassId")),
                    .Nen = ComDB.DBValue.ToInt(r("Nen")),
                    .Kumi = ComDB.DBValue.ToStr(r("Kumi")),
                    .MeiboNo = ComDB.DBValue.ToInt(r("MeiboNo")),
                    .HonsekiMeiboNo = ComDB.DBValue.ToInt(r("HonsekiMeiboNo")),
                    .SyusekiNo = ComDB.DBValue.ToStr(r("SyusekiNo")),
                    .Name = ComDB.DBValue.ToStr(r("Name")),
                    .Sex = ComDB.DBValue.ToInt(r("Sex")),
                    .RenkeiNo = ComDB.DBValue.ToStr(r("RenkeiNo")),
                    .TenFlg = ComDB.DBValue.ToInt(r("TenFlg"))})
            Next
        End Sub

        ''' <summary>The pupils of the class in roster order (a new list each call).</summary>
        Public Function FindList(ByVal classId As String) As ComDB.MyLList(Of JD_BASE)
            Return New ComDB.MyLList(Of JD_BASE)(LIST.Where(Function(j) j.ClassId = CStr(classId)).OrderBy(Function(j) j.MeiboNo))
        End Function

        ''' <summary>The pupil; an empty one (JidoId "") when unknown.</summary>
        Public Function FindData(ByVal jidoId As String) As JD_BASE
            For Each j As JD_BASE In LIST
                If j.JidoId = CStr(jidoId) Then Return j
            Next
            Return New JD_BASE
        End Function

        ''' <summary>The pupil with the roster number; an empty one (JidoId "") when the number is unused.</summary>
        Public Function FindDataMeiboNo(ByVal meiboNo As Integer) As JD_BASE
            For Each j As JD_BASE In LIST
                If j.MeiboNo = meiboNo Then Return j
            Next
            Return New JD_BASE
        End Function

        ''' <summary>Puts the pupil into the list, replacing the pupil with the same ID.</summary>
        Public Sub SetData(ByVal data As JD_BASE)
            For i As Integer = 0 To LIST.Count - 1
                If LIST(i).JidoId = data.JidoId Then
                    LIST(i) = data
                    Exit Sub
                End If
            Next
            LIST.Add(data)
        End Sub

        ''' <summary>
        ''' Stores the pupils' linkage numbers (RenkeiNo) inside the caller's transaction, noting the
        ''' teacher who changed them.
        ''' </summary>
        Public Sub updateD_JIDO(ByVal tcInfo As ComTeacher.TC_INFO)
            For Each j As JD_BASE In LIST
                _db.Execute("UPDATE D_JIDO SET RenkeiNo = @p0, UpdTeacherId = @p1 WHERE JidoId = @p2",
                            If(j.RenkeiNo, String.Empty), tcInfo.TeacherId, j.JidoId)
            Next
        End Sub

    End Class

End Namespace
