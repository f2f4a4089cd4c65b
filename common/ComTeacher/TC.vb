Namespace ComTeacher

    ''' <summary>
    ''' The logged-in teacher's own data and settings for the school year (G_TC), read from the
    ''' database when built.
    ''' </summary>
    Public Class TC

        Private ReadOnly _db As ComDB.clsDB

        Public Property TeacherId As String
        Public Property Nendo As Integer

        ''' <summary>The teacher's record (name, role, school, term system).</summary>
        Public Property D_TC_INFO As TC_INFO

        ''' <summary>The same record under the name some callers write with a full-width Ｄ.</summary>
        Public ReadOnly Property Ｄ_TC_INFO As TC_INFO
            Get
                Return D_TC_INFO
            End Get
        End Property
        Public Property L_TC_PRINT_DEFAULT As LIST_TC_PRINT_DEFAULT
        Public Property L_TC_SENKA As LIST_TC_SENKA
        Public Property L_TC_NEN As LIST_TC_NEN
        Public Property L_TC_CLASS As LIST_TC_CLASS
        Public Property L_TC_FNC As LIST_TC_FNC
        Public Property L_TC_KOMOKU As LIST_TC_KOMOKU

        ''' <summary>Reads the teacher of the school year; fails when the teacher is not registered.</summary>
        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nendo As Integer)
            _db = db
            Me.TeacherId = CStr(teacherId)
            Me.Nendo = nendo
            D_TC_INFO = TC_INFO.Load(db, Me.TeacherId, nendo)
            L_TC_PRINT_DEFAULT = New LIST_TC_PRINT_DEFAULT(db, Me.TeacherId)
            L_TC_SENKA = New LIST_TC_SENKA(db, Me.TeacherId, nendo)
            L_TC_CLASS = New LIST_TC_CLASS(db, Me.TeacherId, nendo)
            L_TC_NEN = New LIST_TC_NEN(L_TC_CLASS, L_TC_SENKA)
            L_TC_FNC = New LIST_TC_FNC(db, Me.TeacherId)
            L_TC_KOMOKU = New LIST_TC_KOMOKU(db, Me.TeacherId)
        End Sub

        ''' <summary>True when the teacher teaches the subject in the grade (a 専科 assignment).</summary>
        Public Function CheckSenkaSubject(ByVal nen As Integer, ByVal subjectCd As Integer) As Boolean
            Return Not String.IsNullOrEmpty(L_TC_SENKA.FindData(nen, subjectCd).TeacherId)
        End Function

        ''' <summary>Fills the choices of the G activity column (full names, short names stored).</summary>
        Public Sub SetGkatsuCombo(ByRef items() As String, ByRef itemData() As String, ByVal current As String)
            L_TC_KOMOKU.FillCombo(TC_KOMOKU.KBN_GKATSU, items, itemData, current)
        End Sub

        ''' <summary>Fills the choices of the J activity column.</summary>
        Public Sub SetJkatsuCombo(ByRef items() As String, ByRef itemData() As String, ByVal current As String)
            L_TC_KOMOKU.FillCombo(TC_KOMOKU.KBN_JKATSU, items, itemData, current)
        End Sub

        ''' <summary>Fills the choices of the class activity (学級活動) column.</summary>
        Public Sub SetCkatsuCombo(ByRef items() As String, ByRef itemData() As String, ByVal current As String)
            L_TC_KOMOKU.FillCombo(TC_KOMOKU.KBN_CKATSU, items, itemData, current)
        End Sub

        ''' <summary>Fills the choices of the school event (行事) column.</summary>
        Public Sub SetGyojiCombo(ByRef items() As String, ByRef itemData() As String, ByVal current As String)
            L_TC_KOMOKU.FillCombo(TC_KOMOKU.KBN_GYOJI, items, itemData, current)
        End Sub

    End Class

    ''' <summary>The teacher's record: M_TEACHER joined with the school year M_NENDO.</summary>
    Public Class TC_INFO
        Public Property TeacherId As String = String.Empty
        Public Property TeacherNm As String = String.Empty
        ''' <summary>The teacher's role (先生区分).</summary>
        Public Property TeacherKbn As Integer
        ''' <summary>The school's term system (学期制) of the year.</summary>
        Public Property Gakisei As Integer
        ''' <summary>The school name.</summary>
        Public Property Gako As String = String.Empty
        ''' <summary>The homeroom teacher's name printed on sheets.</summary>
        Public Property Tannin As String = String.Empty
        ''' <summary>1 when optional items are carried into the exports (任意反映).</summary>
        Public Property NiniHanei As Integer

        Friend Shared Function Load(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nendo As Integer) As TC_INFO
            Dim dt As DataTable = db.Fill(
                "SELECT T.TeacherId, T.TeacherNm, T.TeacherKbn, T.NiniHanei, N.Gakisei, N.GakoNm " &
                "FROM M_TEACHER T INNER JOIN M_NENDO N ON N.Nendo = @p1 WHERE T.TeacherId = @p0", teacherId, nendo)
            If dt.Rows.Count = 0 Then
                Throw New InvalidOperationException("Teacher " & teacherId & " is not registered for school year " & nendo.ToString() & ".")
            End If
            Dim r As DataRow = dt.Rows(0)
            Return New TC_INFO With {
                .TeacherId = ComDB.DBValue.ToStr(r("TeacherId")),
                .TeacherNm = ComDB.DBValue.ToStr(r("TeacherNm")),
                .Tannin = ComDB.DBValue.ToStr(r("TeacherNm")),
                .TeacherKbn = ComDB.DBValue.ToInt(r("TeacherKbn")),
                .NiniHanei = ComDB.DBValue.ToInt(r("NiniHanei")),
                .Gakisei = ComDB.DBValue.ToInt(r("Gakisei")),
                .Gako = ComDB.DBValue.ToStr(r("GakoNm"))}
        End Function
    End Class

    ''' <summary>A subject the teacher teaches in a grade as subject teacher (専科): M_SENKA.</summary>
    Public Class TC_SENKA
        Public Property TeacherId As String = String.Empty
        Public Property Nen As Integer
        Public Property SubjectCd As Integer
    End Class

    Public Class LIST_TC_SENKA
        Public Property LIST As New List(Of TC_SENKA)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nendo As Integer)
            For Each r As DataRow In db.Fill("SELECT TeacherId, Nen, SubjectCd FROM M_SENKA WHERE TeacherId = @p0 AND Nendo = @p1 ORDER BY Nen, SubjectCd", teacherId, nendo).Rows
                LIST.Add(New TC_SENKA With {.TeacherId = ComDB.DBValue.ToStr(r("TeacherId")),
                                            .Nen = ComDB.DBValue.ToInt(r("Nen")),
                                            .SubjectCd = ComDB.DBValue.ToInt(r("SubjectCd"))})
            Next
        End Sub

        ''' <summary>The assignment; one with an empty TeacherId when the teacher does not teach it.</summary>
        Public Function FindData(ByVal nen As Integer, ByVal subjectCd As Integer) As TC_SENKA
            For Each s As TC_SENKA In LIST
                If s.Nen = nen AndAlso s.SubjectCd = subjectCd Then Return s
            Next
            Return New TC_SENKA With {.Nen = nen, .SubjectCd = subjectCd}
        End Function
    End Class

    ''' <summary>A grade (学年) the teacher has a class or a subject in.</summary>
    Public Class TC_NEN
        Public Property Nen As Integer
    End Class

    Public Class LIST_TC_NEN
        Public Property LIST As New List(Of TC_NEN)

        Public Sub New(ByVal classes As LIST_TC_CLASS, ByVal senka As LIST_TC_SENKA)
            Dim nens As New SortedSet(Of Integer)
            For Each c As TC_CLASS In classes.LIST
                nens.Add(c.Nen)
            Next
            For Each s As TC_SENKA In senka.LIST
                nens.Add(s.Nen)
            Next
            For Each n As Integer In nens
                LIST.Add(New TC_NEN With {.Nen = n})
            Next
        End Sub

        Public Function FindList(ByVal nen As Integer) As ComDB.MyLList(Of TC_NEN)
            Return New ComDB.MyLList(Of TC_NEN)(LIST.Where(Function(x) x.Nen = nen))
        End Function
    End Class

    ''' <summary>A class the teacher is in charge of: M_TEACHER_CLASS joined with M_CLASS.</summary>
    Public Class TC_CLASS
        Public Property ClassId As String = String.Empty
        Public Property Nen As Integer
        Public Property Kumi As String = String.Empty
        ''' <summary>The class kind (クラス区分).</summary>
        Public Property ClassKbn As Integer
        ''' <summary>The teacher's role in the class (先生区分).</summary>
        Public Property TeacherKbn As Integer
        ''' <summary>Number of pupils registered in the class.</summary>
        Public Property Ninzu As Integer
    End Class

    Public Class LIST_TC_CLASS
        Public Property LIST As New List(Of TC_CLASS)

        ''' <summary>The teacher's classes of the current school year.</summary>
        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String)
            Me.New(db, teacherId, CurrentNendo(db))
        End Sub

        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nendo As Integer)
            Dim sql As String =
                "SELECT C.ClassId, C.Nen, C.Kumi, C.ClassKbn, TC.TeacherKbn, " &
                "(SELECT COUNT(*) FROM D_JIDO J WHERE J.ClassId = C.ClassId) AS Ninzu " &
                "FROM M_TEACHER_CLASS TC INNER JOIN M_CLASS C ON C.ClassId = TC.ClassId " &
                "WHERE TC.TeacherId = @p0 AND C.Nendo = @p1 ORDER BY C.Nen, C.Kumi"
            For Each r As DataRow In db.Fill(sql, CStr(teacherId), nendo).Rows
                LIST.Add(New TC_CLASS With {.ClassId = ComDB.DBValue.ToStr(r("ClassId")),
                                            .Nen = ComDB.DBValue.ToInt(r("Nen")),
                                            .Kumi = ComDB.DBValue.ToStr(r("Kumi")),
                                            .ClassKbn = ComDB.DBValue.ToInt(r("ClassKbn")),
                                            .TeacherKbn = ComDB.DBValue.ToInt(r("TeacherKbn")),
                                            .Ninzu = ComDB.DBValue.ToInt(r("Ninzu"))})
            Next
        End Sub

        ''' <summary>The classes where the teacher has the role and the class is of the kind (-1 = any).</summary>
        Public Function FindList(ByVal teacherKbn As Integer, ByVal classKbn As Integer) As ComDB.MyLList(Of TC_CLASS)
            Return FindList(teacherKbn, classKbn, -1)
        End Function

        ''' <summary>As above, limited to a grade (-1 = any).</summary>
        Public Function FindList(ByVal teacherKbn As Integer, ByVal classKbn As Integer, ByVal nen As Integer) As ComDB.MyLList(Of TC_CLASS)
            Return New ComDB.MyLList(Of TC_CLASS)(LIST.Where(
                Function(c) (teacherKbn = -1 OrElse c.TeacherKbn = teacherKbn) AndAlso
                            (classKbn = -1 OrElse c.ClassKbn = classKbn) AndAlso
                            (nen = -1 OrElse c.Nen = nen)))
        End Function

        ''' <summary>The school year marked current in M_NENDO.</summary>
        Friend Shared Function CurrentNendo(ByVal db As ComDB.clsDB) As Integer
            Return ComDB.DBValue.ToInt(db.Scalar("SELECT Nendo FROM M_NENDO WHERE CurrentFlg = 1 ORDER BY Nendo DESC LIMIT 1"))
        End Function
    End Class

    ''' <summary>The teacher's function switches for a grade: M_SENSEI_FNC.</summary>
    Public Class TC_FNC
        Public Property TeacherId As String = String.Empty
        Public Property Nen As Integer
        ''' <summary>1 when supplementary evaluation (補助評価) is used.</summary>
        Public Property HojoHyokaFlg As Integer
    End Class

    Public Class LIST_TC_FNC
        Private ReadOnly _db As ComDB.clsDB
        Private ReadOnly _teacherId As String
        Public Property LIST As New List(Of TC_FNC)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String)
            _db = db
            _teacherId = teacherId
            For Each r As DataRow In db.Fill("SELECT TeacherId, Nen, HojoHyokaFlg FROM M_SENSEI_FNC WHERE TeacherId = @p0 ORDER BY Nen", teacherId).Rows
                LIST.Add(New TC_FNC With {.TeacherId = ComDB.DBValue.ToStr(r("TeacherId")),
                                          .Nen = ComDB.DBValue.ToInt(r("Nen")),
                                          .HojoHyokaFlg = ComDB.DBValue.ToInt(r("HojoHyokaFlg"))})
            Next
        End Sub

        ''' <summary>The switches of the grade; a new row in the list (all off) when none is stored.</summary>
        Public Function FindData(ByVal teacherId As String, ByVal nen As Integer) As TC_FNC
            For Each f As TC_FNC In LIST
                If f.TeacherId = CStr(teacherId) AndAlso f.Nen = nen Then Return f
            Next
            Dim n As New TC_FNC With {.TeacherId = CStr(teacherId), .Nen = nen}
            LIST.Add(n)
            Return n
        End Function

        ''' <summary>Writes every row inside the caller's transaction.</summary>
        Public Sub updateM_SENSEI_FNC()
            For Each f As TC_FNC In LIST
                _db.Execute("INSERT OR REPLACE INTO M_SENSEI_FNC (TeacherId, Nen, HojoHyokaFlg) VALUES (@p0, @p1, @p2)",
                            If(String.IsNullOrEmpty(f.TeacherId), _teacherId, f.TeacherId), f.Nen, f.HojoHyokaFlg)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A choice of the teacher's special-activity columns (M_KOMOKU): KomokuNm is shown,
    ''' KomokuRk (short name) is what the pupil's record stores.
    ''' </summary>
    Public Class TC_KOMOKU
        Public Const KBN_GKATSU As Integer = 1
        Public Const KBN_JKATSU As Integer = 2
        Public Const KBN_CKATSU As Integer = 3
        Public Const KBN_GYOJI As Integer = 4

        Public Property TeacherId As String = String.Empty
        Public Property KomokuKbn As Integer
        Public Property Sort As Integer
        Public Property KomokuNm As String = String.Empty
        Public Property KomokuRk As String = String.Empty
    End Class

    Public Class LIST_TC_KOMOKU
        Private ReadOnly _db As ComDB.clsDB
        Private ReadOnly _teacherId As String
        Public Property LIST As New List(Of TC_KOMOKU)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String)
            _db = db
            _teacherId = teacherId
            For Each r As DataRow In db.Fill("SELECT TeacherId, KomokuKbn, Sort, KomokuNm, KomokuRk FROM M_KOMOKU WHERE TeacherId = @p0 ORDER BY KomokuKbn, Sort", teacherId).Rows
                LIST.Add(New TC_KOMOKU With {.TeacherId = ComDB.DBValue.ToStr(r("TeacherId")),
                                             .KomokuKbn = ComDB.DBValue.ToInt(r("KomokuKbn")),
                                             .Sort = ComDB.DBValue.ToInt(r("Sort")),
                                             .KomokuNm = ComDB.DBValue.ToStr(r("KomokuNm")),
                                             .KomokuRk = ComDB.DBValue.ToStr(r("KomokuRk"))})
            Next
        End Sub

        ''' <summary>
        ''' The choices of a column: a blank choice, the teacher's items in order, and the pupil's
        ''' stored value when it is not one of them (so it stays selectable).
        ''' </summary>
        Friend Sub FillCombo(ByVal kbn As Integer, ByRef items() As String, ByRef itemData() As String, ByVal current As String)
            Dim names As New List(Of String) From {String.Empty}
            Dim datas As New List(Of String) From {String.Empty}
            For Each k As TC_KOMOKU In LIST.Where(Function(x) x.KomokuKbn = kbn).OrderBy(Function(x) x.Sort)
                names.Add(k.KomokuNm)
                datas.Add(If(String.IsNullOrEmpty(k.KomokuRk), k.KomokuNm, k.KomokuRk))
            Next
            If Not String.IsNullOrEmpty(current) AndAlso Not datas.Contains(current) Then
                names.Add(current)
                datas.Add(current)
            End If
            items = names.ToArray()
            itemData = datas.ToArray()
        End Sub

        ''' <summary>Replaces the teacher's stored items with the list, inside the caller's transaction.</summary>
        Public Sub updateM_KOMOKU()
            _db.Execute("DELETE FROM M_KOMOKU WHERE TeacherId = @p0", _teacherId)
            For Each k As TC_KOMOKU In LIST
                _db.Execute("INSERT INTO M_KOMOKU (TeacherId, KomokuKbn, Sort, KomokuNm, KomokuRk) VALUES (@p0, @p1, @p2, @p3, @p4)",
                            _teacherId, k.KomokuKbn, k.Sort, k.KomokuNm, k.KomokuRk)
            Next
        End Sub
    End Class

End Namespace
