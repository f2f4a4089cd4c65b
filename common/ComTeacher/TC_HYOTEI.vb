Namespace ComTeacher

    ''' <summary>A teacher's grade (評定) switch for a grade, term and subject: AutoFlg 1 = grades are set automatically.</summary>
    Public MustInherit Class TC_HYOTEI
        Public Property TeacherId As String = String.Empty
        Public Property Nen As Integer
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property AutoFlg As Integer
    End Class

    ''' <summary>The switch of the report card (M_AYUMI_HYOTEI).</summary>
    Public Class TC_AYUMI_HYOTEI
        Inherits TC_HYOTEI
    End Class

    ''' <summary>The switch of the cumulative record (M_SIDO_HYOTEI).</summary>
    Public Class TC_SIDO_HYOTEI
        Inherits TC_HYOTEI
    End Class

    Public MustInherit Class LIST_TC_HYOTEI(Of T As {TC_HYOTEI, New})
        Private ReadOnly _db As ComDB.clsDB
        Private ReadOnly _table As String
        Private ReadOnly _teacherId As String

        Public Property LIST As New List(Of T)

        Protected Sub New(ByVal db As ComDB.clsDB, ByVal table As String, ByVal teacherId As String, ByVal nen As Integer)
            _db = db
            _table = table
            _teacherId = teacherId
            For Each r As DataRow In db.Fill("SELECT TeacherId, Nen, Gaki, SubjectCd, AutoFlg FROM " & table &
                                             " WHERE TeacherId = @p0 AND Nen = @p1 ORDER BY Gaki, SubjectCd", teacherId, nen).Rows
                Dim x As New T
                x.TeacherId = ComDB.DBValue.ToStr(r("TeacherId"))
                x.Nen = ComDB.DBValue.ToInt(r("Nen"))
                x.Gaki = ComDB.DBValue.ToInt(r("Gaki"))
                x.SubjectCd = ComDB.DBValue.ToInt(r("SubjectCd"))
                x.AutoFlg = ComDB.DBValue.ToInt(r("AutoFlg"))
                LIST.Add(x)
            Next
        End Sub

        ''' <summary>The switches of a term.</summary>
        Public Function FindList(ByVal gaki As Integer) As ComDB.MyLList(Of T)
            Return New ComDB.MyLList(Of T)(LIST.Where(Function(x) x.Gaki = gaki))
        End Function

        Protected Sub Update()
            For Each x As T In LIST
                _db.Execute("INSERT OR REPLACE INTO " & _table & " (TeacherId, Nen, Gaki, SubjectCd, AutoFlg) VALUES (@p0, @p1, @p2, @p3, @p4)",
                            If(String.IsNullOrEmpty(x.TeacherId), _teacherId, x.TeacherId), x.Nen, x.Gaki, x.SubjectCd, x.AutoFlg)
            Next
        End Sub
    End Class

    Public Class LIST_TC_AYUMI_HYOTEI
        Inherits LIST_TC_HYOTEI(Of TC_AYUMI_HYOTEI)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal table As String, ByVal teacherId As String, ByVal nen As Integer)
            MyBase.New(db, table, teacherId, nen)
        End Sub

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateM_AYUMI_HYOTEI()
            Update()
        End Sub
    End Class

    Public Class LIST_TC_SIDO_HYOTEI
        Inherits LIST_TC_HYOTEI(Of TC_SIDO_HYOTEI)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal table As String, ByVal teacherId As String, ByVal nen As Integer)
            MyBase.New(db, table, teacherId, nen)
        End Sub

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateM_SIDO_HYOTEI()
            Update()
        End Sub
    End Class

    ''' <summary>
    ''' The subjects given a grade (評定) in the grade's terms: the graded subjects of the grade in
    ''' the teacher's layout order, with the teacher's subject names.
    ''' </summary>
    Public Class LIST_TC_GAKUSYU_HYOTEI_KOUMU
        Public Property LIST As New List(Of TC_GAKUSYU_YOSU_SUBJECT_SAVE)

        Public Sub Reload(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nen As Integer, ByVal sy As ComSys.SY, ByVal tc As TC)
            LIST.Clear()
            Dim names As New Dictionary(Of String, String)
            For Each r As DataRow In db.Fill("SELECT Gaki, SubjectCd, SubjectNm FROM M_GAKUSYU_YOSU_SUBJECT_SAVE WHERE SyoshikiMei = @p0 AND Nen = @p1", CStr(teacherId), nen).Rows
                names(ComDB.DBValue.ToStr(r("Gaki")) & "/" & ComDB.DBValue.ToStr(r("SubjectCd"))) = ComDB.DBValue.ToStr(r("SubjectNm"))
            Next
            For Each g As ComSys.SY_GAKI In sy.L_SY_GAKI.FindList(tc.D_TC_INFO.Gakisei)
                For Each s As ComSys.SY_SUBJECT In sy.L_SY_SUBJECT.GetTestSubject(True, nen)
                    Dim nm As String = Nothing
                    If Not names.TryGetValue(g.Gaki & "/" & s.SubjectCd, nm) OrElse String.IsNullOrEmpty(nm) Then nm = s.SubjectNm
                    LIST.Add(New TC_GAKUSYU_YOSU_SUBJECT_SAVE With {.SyoshikiMei = CStr(teacherId), .Nen = nen, .Gaki = g.Gaki, .SubjectCd = s.SubjectCd, .SubjectNm = nm})
                Next
            Next
        End Sub
    End Class

    ''' <summary>A unit (単元) of a subject in a term and the viewpoint it assesses: M_TANGEN.</summary>
    Public Class TC_TANGEN
        Public Property TeacherId As String = String.Empty
        Public Property Nen As Integer
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property TangenNo As Integer
        Public Property TangenNm As String = String.Empty
        Public Property KantenCd As Integer
    End Class

    Public Class LIST_TC_TANGEN_HYOKA
        Public Property LIST As New List(Of TC_TANGEN)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nen As Integer)
            For Each r As DataRow In db.Fill("SELECT TeacherId, Nen, Gaki, SubjectCd, TangenNo, TangenNm, KantenCd FROM M_TANGEN " &
                                             "WHERE TeacherId = @p0 AND Nen = @p1 ORDER BY Gaki, SubjectCd, TangenNo, KantenCd", teacherId, nen).Rows
                LIST.Add(New TC_TANGEN With {
                    .TeacherId = ComDB.DBValue.ToStr(r("TeacherId")),
                    .Nen = ComDB.DBValue.ToInt(r("Nen")),
                    .Gaki = ComDB.DBValue.ToInt(r("Gaki")),
                    .SubjectCd = ComDB.DBValue.ToInt(r("SubjectCd")),
                    .TangenNo = ComDB.DBValue.ToInt(r("TangenNo")),
                    .TangenNm = ComDB.DBValue.ToStr(r("TangenNm")),
                    .KantenCd = ComDB.DBValue.ToInt(r("KantenCd"))})
            Next
        End Sub

        ''' <summary>
        ''' The units of the subject in the term (gaki 9 = every term) that a viewpoint totals: every
        ''' unit for a unit-evaluation viewpoint (parent code 90), otherwise the units assessing a
        ''' viewpoint with the same parent code.
        ''' </summary>
        Public Function PickupTangen(ByVal tcn As TCN, ByVal gaki As Integer, ByVal subjectCd As Integer, ByVal kantenCd As Integer) As List(Of TC_TANGEN)
            Return LIST.Where(Function(t) (gaki = ComDB.HaniKoumu.学年末 OrElse t.Gaki = gaki) AndAlso t.SubjectCd = subjectCd AndAlso
                                          (kantenCd \ 100 = P_KANTEN_TANGEN OrElse t.KantenCd \ 100 = kantenCd \ 100)).ToList()
        End Function

        ''' <summary>The parent code of the unit-evaluation viewpoints (単元評価).</summary>
        Private Const P_KANTEN_TANGEN As Integer = 90
    End Class

End Namespace
