Namespace ComTeacher

    ''' <summary>
    ''' One viewpoint row of a teacher's grade layout (M_GAKUSYU_YOSU_SAVE): for a grade, term and
    ''' subject, the viewpoints shown on the report card, their names and order.
    ''' </summary>
    Public Class TC_GAKUSYU_YOSU_SAVE
        ''' <summary>The layout's owner (the teacher ID).</summary>
        Public Property SyoshikiMei As String = String.Empty
        Public Property Nen As Integer
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        ''' <summary>The viewpoint code: PKantenCd * 100 + CKantenCd.</summary>
        Public Property KantenCd As Integer

        ''' <summary>The parent part of KantenCd; setting it changes KantenCd.</summary>
        Public Property PKantenCd As Integer
            Get
                Return KantenCd \ 100
            End Get
            Set(ByVal value As Integer)
                KantenCd = value * 100 + KantenCd Mod 100
            End Set
        End Property

        ''' <summary>The child part of KantenCd; setting it changes KantenCd.</summary>
        Public Property CKantenCd As Integer
            Get
                Return KantenCd Mod 100
            End Get
            Set(ByVal value As Integer)
                KantenCd = (KantenCd \ 100) * 100 + value
            End Set
        End Property
        Public Property RyoikiCd As Integer
        ''' <summary>The teacher's name of the viewpoint.</summary>
        Public Property KantenNm As String = String.Empty
        ''' <summary>The standard name (S_GAKUSYU_YOSU_DEFAULT).</summary>
        Public Property KantenNmStd As String = String.Empty
        ''' <summary>The item text (具体的な評価項目).</summary>
        Public Property Komoku As String = String.Empty
        Public Property HyojiFlg As Integer
        Public Property KyokaSort As Integer
        Public Property KantenSort As Integer
        ''' <summary>The master subject name.</summary>
        Public Property SubjectNm As String = String.Empty
        ''' <summary>The teacher's subject name (M_GAKUSYU_YOSU_SUBJECT_SAVE).</summary>
        Public Property SubjectNmDef1 As String = String.Empty
        ''' <summary>The viewpoint key of the SchoolEngine export (set by SetSchoolEngineCode).</summary>
        Public Property SECode As Integer

        Public Property TeacherId As String
            Get
                Return SyoshikiMei
            End Get
            Set(ByVal value As String)
                SyoshikiMei = value
            End Set
        End Property
    End Class

    ''' <summary>A subject of a teacher's grade layout with the teacher's name for it.</summary>
    Public Class TC_GAKUSYU_YOSU_SUBJECT_SAVE
        Public Property SyoshikiMei As String = String.Empty
        Public Property Nen As Integer
        Public Property Gaki As Integer
        Public Property SubjectCd As Integer
        Public Property SubjectNm As String = String.Empty
    End Class

    ''' <summary>
    ''' A teacher's grade layout of one grade, every term (read by Reload). The default layout
    ''' (S_GAKUSYU_YOSU_DEFAULT) is copied in by InsertDefaultData; edits are made on the list and
    ''' written by updateM_GAKUSYU_YOSU_SAVE / updateM_GAKUSYU_YOSU_SUBJECT_SAVE.
    ''' </summary>
    Public Class LIST_TC_GAKUSYU_YOSU_SAVE

        Private ReadOnly _db As ComDB.clsDB
        Private _teacherId As String = String.Empty
        Private _nen As Integer

        Public Property LIST As New List(Of TC_GAKUSYU_YOSU_SAVE)

        Public Sub New(ByVal db As ComDB.clsDB)
            _db = db
        End Sub

        ''' <summary>Reads the teacher's layout of the grade (all terms).</summary>
        Public Sub Reload(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nen As Integer)
            _teacherId = CStr(teacherId)
            _nen = nen
            LIST.Clear()
            Dim sql As String =
                "SELECT B.SyoshikiMei, B.Nen, B.Gaki, B.SubjectCd, B.KantenCd, B.RyoikiCd, B.KantenNm, B.Komoku, " &
                "       B.HyojiFlg, B.KyokaSort, B.KantenSort, S.SubjectNm AS MasterNm, C.SubjectNm AS TeacherNm, D.KantenNm AS StdNm " &
                "FROM M_GAKUSYU_YOSU_SAVE B " &
                "LEFT JOIN M_SUBJECT S ON S.SubjectCd = B.SubjectCd " &
                "LEFT JOIN M_GAKUSYU_YOSU_SUBJECT_SAVE C ON C.SyoshikiMei = B.SyoshikiMei AND C.Nen = B.Nen AND C.Gaki = B.Gaki AND C.SubjectCd = B.SubjectCd " &
                "LEFT JOIN S_GAKUSYU_YOSU_DEFAULT D ON D.Nen = B.Nen AND D.Gaki = B.Gaki AND D.SubjectCd = B.SubjectCd AND D.KantenCd = B.KantenCd AND D.RyoikiCd = B.RyoikiCd " &
                "WHERE B.SyoshikiMei = @p0 AND B.Nen = @p1 " &
                "ORDER BY B.Gaki, B.KyokaSort, S.Sort, B.SubjectCd, B.KantenSort, B.KantenCd"
            For Each r As DataRow In db.Fill(sql, _teacherId, nen).Rows
                Dim d As New TC_GAKUSYU_YOSU_SAVE With {
                    .SyoshikiMei = ComDB.DBValue.ToStr(r("SyoshikiMei")),
                    .Nen = ComDB.DBValue.ToInt(r("Nen")),
                    .Gaki = ComDB.DBValue.ToInt(r("Gaki")),
                    .SubjectCd = ComDB.DBValue.ToInt(r("SubjectCd")),
                    .KantenCd = ComDB.DBValue.ToInt(r("KantenCd")),
                    .RyoikiCd = ComDB.DBValue.ToInt(r("RyoikiCd")),
                    .KantenNm = ComDB.DBValue.ToStr(r("KantenNm")),
                    .Komoku = ComDB.DBValue.ToStr(r("Komoku")),
                    .HyojiFlg = ComDB.DBValue.ToInt(r("HyojiFlg")),
                    .KyokaSort = ComDB.DBValue.ToInt(r("KyokaSort")),
                    .KantenSort = ComDB.DBValue.ToInt(r("KantenSort")),
                    .SubjectNm = ComDB.DBValue.ToStr(r("MasterNm")),
                    .SubjectNmDef1 = ComDB.DBValue.ToStr(r("TeacherNm")),
                    .KantenNmStd = ComDB.DBValue.ToStr(r("StdNm"))}
                If d.SubjectNmDef1 = String.Empty Then d.SubjectNmDef1 = d.SubjectNm
                LIST.Add(d)
            Next
        End Sub

        ''' <summary>The rows of a term in display order (subject order, then viewpoint order).</summary>
        Public Function FindList(ByVal gaki As Integer) As ComDB.MyLList(Of TC_GAKUSYU_YOSU_SAVE)
            Return Ordered(LIST.Where(Function(x) x.Gaki = gaki))
        End Function

        ''' <summary>The rows of a term and subject in display order.</summary>
        Public Function FindList(ByVal gaki As Integer, ByVal subjectCd As Integer) As ComDB.MyLList(Of TC_GAKUSYU_YOSU_SAVE)
            Return Ordered(LIST.Where(Function(x) x.Gaki = gaki AndAlso x.SubjectCd = subjectCd))
        End Function

        ''' <summary>The row; a new empty row (not in the list) when the layout has none.</summary>
        Public Function FindData(ByVal gaki As Integer, ByVal subjectCd As Integer, ByVal kantenCd As Integer) As TC_GAKUSYU_YOSU_SAVE
            For Each d As TC_GAKUSYU_YOSU_SAVE In LIST
                If d.Gaki = gaki AndAlso d.SubjectCd = subjectCd AndAlso d.KantenCd = kantenCd Then Return d
            Next
            Return New TC_GAKUSYU_YOSU_SAVE
        End Function

        ''' <summary>Puts the row into the list, replacing the row with the same key.</summary>
        Public Sub SetData(ByVal data As TC_GAKUSYU_YOSU_SAVE)
            For i As Integer = 0 To LIST.Count - 1
                Dim d As TC_GAKUSYU_YOSU_SAVE = LIST(i)
                If d.Nen = data.Nen AndAlso d.Gaki = data.Gaki AndAlso d.SubjectCd = data.SubjectCd AndAlso d.KantenCd = data.KantenCd Then
                    LIST(i) = data
                    Exit Sub
                End If
            Next
            LIST.Add(data)
        End Sub

        ''' <summary>The subject codes of a term in display order.</summary>
        Public Function GetSubjects(ByVal gaki As Integer) As List(Of Integer)
            Return FindList(gaki).Select(Function(x) x.SubjectCd).Distinct().ToList()
        End Function

        ''' <summary>The subject codes of a term that have at least one shown viewpoint.</summary>
        Public Function GetYukoSubjects(ByVal gaki As Integer) As List(Of Integer)
            Return FindList(gaki).Where(Function(x) x.HyojiFlg = 1).Select(Function(x) x.SubjectCd).Distinct().ToList()
        End Function

        ''' <summary>The subject of a term with the teacher's name for it (master name when none).</summary>
        Public Function GetSubject(ByVal gaki As Integer, ByVal subjectCd As Integer) As TC_GAKUSYU_YOSU_SUBJECT_SAVE
            Dim s As New TC_GAKUSYU_YOSU_SUBJECT_SAVE With {.SyoshikiMei = _teacherId, .Nen = _nen, .Gaki = gaki, .SubjectCd = subjectCd}
            Dim d As TC_GAKUSYU_YOSU_SAVE = LIST.FirstOrDefault(Function(x) x.Gaki = gaki AndAlso x.SubjectCd = subjectCd)
            If d IsNot Nothing Then s.SubjectNm = d.SubjectNmDef1
            Return s
        End Function

        ''' <summary>
        ''' Numbers the shown viewpoints of a term for the SchoolEngine export:
        ''' SubjectCd * 100 + the viewpoint's place among the subject's shown viewpoints (hidden ones get 0).
        ''' </summary>
        Public Sub SetSchoolEngineCode(ByVal gaki As Integer)
            Dim place As New Dictionary(Of Integer, Integer)
            For Each d As TC_GAKUSYU_YOSU_SAVE In FindList(gaki)
                If d.HyojiFlg = 1 Then
                    Dim n As Integer = 0
                    place.TryGetValue(d.SubjectCd, n)
                    n += 1
                    place(d.SubjectCd) = n
                    d.SECode = d.SubjectCd * 100 + n
                Else
                    d.SECode = 0
                End If
            Next
        End Sub

        ''' <summary>True when the teacher has any layout row stored (any grade).</summary>
        Public Function ExistData(ByVal teacherId As String) As Boolean
            Return ComDB.DBValue.ToInt(_db.Scalar("SELECT COUNT(*) FROM M_GAKUSYU_YOSU_SAVE WHERE SyoshikiMei = @p0", CStr(teacherId))) > 0
        End Function

        ''' <summary>
        ''' Copies the default layout into the teacher's layout for the grade / term / subject
        ''' (-1 = all), replacing the rows there. blnInit (the first set-up) also stores the
        ''' subject names and each term's scale settings row ("F_KantenSettei" &amp; nen &amp; gaki) where
        ''' none is stored. blnKomoku fills each item text with the viewpoint name.
        ''' Runs inside the caller's transaction; Reload shows the result.
        ''' </summary>
        Public Sub InsertDefaultData(ByVal teacherId As String, ByVal nen As Integer, ByVal gaki As Integer, ByVal subjectCd As Integer,
                                     ByVal blnInit As Boolean, ByVal blnKomoku As Boolean)
            Dim tid As String = CStr(teacherId)
            Dim scope As String = " WHERE (@p1 = -1 OR Nen = @p1) AND (@p2 = -1 OR Gaki = @p2) AND (@p3 = -1 OR SubjectCd = @p3)"
            _db.Execute("DELETE FROM M_GAKUSYU_YOSU_SAVE" & scope & " AND SyoshikiMei = @p0", tid, nen, gaki, subjectCd)
            _db.Execute(
                "INSERT INTO M_GAKUSYU_YOSU_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd, RyoikiCd, KantenNm, Komoku, HyojiFlg, KyokaSort, KantenSort) " &
                "SELECT @p0, D.Nen, D.Gaki, D.SubjectCd, D.KantenCd, D.RyoikiCd, D.KantenNm, CASE WHEN @p4 = 1 THEN D.KantenNm ELSE '' END, 1, S.Sort, " &
                "       (SELECT COUNT(*) FROM S_GAKUSYU_YOSU_DEFAULT E WHERE E.Nen = D.Nen AND E.Gaki = D.Gaki AND E.SubjectCd = D.SubjectCd AND E.KantenCd <= D.KantenCd) " &
                "FROM S_GAKUSYU_YOSU_DEFAULT D INNER JOIN M_SUBJECT S ON S.SubjectCd = D.SubjectCd" &
                " WHERE (@p1 = -1 OR D.Nen = @p1) AND (@p2 = -1 OR D.Gaki = @p2) AND (@p3 = -1 OR D.SubjectCd = @p3)",
                tid, nen, gaki, subjectCd, If(blnKomoku, 1, 0))
            If blnInit Then
                _db.Execute(
                    "INSERT OR IGNORE INTO M_GAKUSYU_YOSU_SUBJECT_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, SubjectNm) " &
                    "SELECT DISTINCT @p0, D.Nen, D.Gaki, D.SubjectCd, S.SubjectNm FROM S_GAKUSYU_YOSU_DEFAULT D INNER JOIN M_SUBJECT S ON S.SubjectCd = D.SubjectCd" &
                    " WHERE (@p1 = -1 OR D.Nen = @p1) AND (@p2 = -1 OR D.Gaki = @p2) AND (@p3 = -1 OR D.SubjectCd = @p3)",
                    tid, nen, gaki, subjectCd)
                For Each r As DataRow In _db.Fill("SELECT DISTINCT Nen, Gaki FROM S_GAKUSYU_YOSU_DEFAULT WHERE (@p0 = -1 OR Nen = @p0) AND (@p1 = -1 OR Gaki = @p1)", nen, gaki).Rows
                    Dim title As String = "F_KantenSettei" & ComDB.DBValue.ToStr(r("Nen")) & ComDB.DBValue.ToStr(r("Gaki"))
                    Dim cols As String = "TeacherId, Title, S01, S02, S11, S12, S13, S14, S15, S16, S17, S18, S19, S20, S21"
                    _db.Execute("INSERT OR IGNORE INTO M_PRINT_DEFAULT (" & cols & ") VALUES (@p0, @p1, '3', '3', 'A', 'B', 'C', 'D', 'E', '5', '4', '3', '2', '1', '1')", tid, title)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Puts the default viewpoint names back into the teacher's stored rows of the grade and
        ''' term (subject -1 = all) without adding, removing or reordering rows.
        ''' </summary>
        Public Sub UpdateDefaultData(ByVal teacherId As String, ByVal nen As Integer, ByVal gaki As Integer, ByVal subjectCd As Integer)
            _db.Execute(
                "UPDATE M_GAKUSYU_YOSU_SAVE SET KantenNm = (SELECT D.KantenNm FROM S_GAKUSYU_YOSU_DEFAULT D WHERE D.Nen = M_GAKUSYU_YOSU_SAVE.Nen " &
                "AND D.Gaki = M_GAKUSYU_YOSU_SAVE.Gaki AND D.SubjectCd = M_GAKUSYU_YOSU_SAVE.SubjectCd AND D.KantenCd = M_GAKUSYU_YOSU_SAVE.KantenCd " &
                "AND D.RyoikiCd = M_GAKUSYU_YOSU_SAVE.RyoikiCd) " &
                "WHERE SyoshikiMei = @p0 AND Nen = @p1 AND Gaki = @p2 AND (@p3 = -1 OR SubjectCd = @p3) AND EXISTS (SELECT 1 FROM S_GAKUSYU_YOSU_DEFAULT D " &
                "WHERE D.Nen = M_GAKUSYU_YOSU_SAVE.Nen AND D.Gaki = M_GAKUSYU_YOSU_SAVE.Gaki AND D.SubjectCd = M_GAKUSYU_YOSU_SAVE.SubjectCd " &
                "AND D.KantenCd = M_GAKUSYU_YOSU_SAVE.KantenCd AND D.RyoikiCd = M_GAKUSYU_YOSU_SAVE.RyoikiCd)",
                CStr(teacherId), nen, gaki, subjectCd)
        End Sub

        ''' <summary>
        ''' Replaces the term's stored rows (subject -1 = all) with a copy of the previous term's
        ''' rows, inside the caller's transaction.
        ''' </summary>
        Public Sub InsertPreGakiData(ByVal teacherId As String, ByVal nen As Integer, ByVal gaki As Integer, ByVal subjectCd As Integer)
            Dim tid As String = CStr(teacherId)
            _db.Execute("DELETE FROM M_GAKUSYU_YOSU_SAVE WHERE SyoshikiMei = @p0 AND Nen = @p1 AND Gaki = @p2 AND (@p3 = -1 OR SubjectCd = @p3)",
                        tid, nen, gaki, subjectCd)
            _db.Execute(
                "INSERT INTO M_GAKUSYU_YOSU_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd, RyoikiCd, KantenNm, Komoku, HyojiFlg, KyokaSort, KantenSort) " &
                "SELECT SyoshikiMei, Nen, @p2, SubjectCd, KantenCd, RyoikiCd, KantenNm, Komoku, HyojiFlg, KyokaSort, KantenSort FROM M_GAKUSYU_YOSU_SAVE " &
                "WHERE SyoshikiMei = @p0 AND Nen = @p1 AND Gaki = @p2 - 1 AND (@p3 = -1 OR SubjectCd = @p3)",
                tid, nen, gaki, subjectCd)
            _db.Execute(
                "INSERT OR REPLACE INTO M_GAKUSYU_YOSU_SUBJECT_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, SubjectNm) " &
                "SELECT SyoshikiMei, Nen, @p2, SubjectCd, SubjectNm FROM M_GAKUSYU_YOSU_SUBJECT_SAVE " &
                "WHERE SyoshikiMei = @p0 AND Nen = @p1 AND Gaki = @p2 - 1 AND (@p3 = -1 OR SubjectCd = @p3)",
                tid, nen, gaki, subjectCd)
        End Sub

        ''' <summary>
        ''' Copies names, item texts and display flags of the previous term onto the term's rows
        ''' with the same viewpoint (subject -1 = all), leaving the rows themselves in place.
        ''' </summary>
        Public Sub UpdatePreGakiData(ByVal teacherId As String, ByVal nen As Integer, ByVal gaki As Integer, ByVal subjectCd As Integer)
            Dim prev As String = "(SELECT P.{0} FROM M_GAKUSYU_YOSU_SAVE P WHERE P.SyoshikiMei = M_GAKUSYU_YOSU_SAVE.SyoshikiMei AND P.Nen = M_GAKUSYU_YOSU_SAVE.Nen " &
                                 "AND P.Gaki = M_GAKUSYU_YOSU_SAVE.Gaki - 1 AND P.SubjectCd = M_GAKUSYU_YOSU_SAVE.SubjectCd AND P.KantenCd = M_GAKUSYU_YOSU_SAVE.KantenCd)"
            _db.Execute(
                "UPDATE M_GAKUSYU_YOSU_SAVE SET KantenNm = " & String.Format(prev, "KantenNm") & ", Komoku = " & String.Format(prev, "Komoku") &
                ", HyojiFlg = " & String.Format(prev, "HyojiFlg") &
                " WHERE SyoshikiMei = @p0 AND Nen = @p1 AND Gaki = @p2 AND (@p3 = -1 OR SubjectCd = @p3) AND EXISTS " & String.Format(prev, "KantenCd"),
                CStr(teacherId), nen, gaki, subjectCd)
        End Sub

        ''' <summary>
        ''' Shows every viewpoint again and puts subjects and viewpoints back into the standard
        ''' order (all the teacher's rows), in the list and in the database (caller's transaction).
        ''' </summary>
        Public Sub ResetHyojiSort(ByVal teacherId As String)
            _db.Execute(
                "UPDATE M_GAKUSYU_YOSU_SAVE SET HyojiFlg = 1, " &
                "KyokaSort = (SELECT S.Sort FROM M_SUBJECT S WHERE S.SubjectCd = M_GAKUSYU_YOSU_SAVE.SubjectCd), " &
                "KantenSort = (SELECT COUNT(*) FROM M_GAKUSYU_YOSU_SAVE E WHERE E.SyoshikiMei = M_GAKUSYU_YOSU_SAVE.SyoshikiMei AND E.Nen = M_GAKUSYU_YOSU_SAVE.Nen " &
                "AND E.Gaki = M_GAKUSYU_YOSU_SAVE.Gaki AND E.SubjectCd = M_GAKUSYU_YOSU_SAVE.SubjectCd AND E.KantenCd <= M_GAKUSYU_YOSU_SAVE.KantenCd) " &
                "WHERE SyoshikiMei = @p0", CStr(teacherId))
            If CStr(teacherId) = _teacherId Then Reload(_db, _teacherId, _nen)
        End Sub

        ''' <summary>Writes every row of the list (insert or replace) inside the caller's transaction.</summary>
        Public Sub updateM_GAKUSYU_YOSU_SAVE()
            For Each d As TC_GAKUSYU_YOSU_SAVE In LIST
                If String.IsNullOrEmpty(d.SyoshikiMei) Then d.SyoshikiMei = _teacherId
                _db.Execute(
                    "INSERT OR REPLACE INTO M_GAKUSYU_YOSU_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd, RyoikiCd, KantenNm, Komoku, HyojiFlg, KyokaSort, KantenSort) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                    d.SyoshikiMei, d.Nen, d.Gaki, d.SubjectCd, d.KantenCd, d.RyoikiCd, d.KantenNm, d.Komoku, d.HyojiFlg, d.KyokaSort, d.KantenSort)
            Next
        End Sub

        ''' <summary>Writes the teacher's subject names (SubjectNmDef1) of the list inside the caller's transaction.</summary>
        Public Sub updateM_GAKUSYU_YOSU_SUBJECT_SAVE()
            Dim done As New HashSet(Of String)
            For Each d As TC_GAKUSYU_YOSU_SAVE In LIST
                Dim owner As String = If(String.IsNullOrEmpty(d.SyoshikiMei), _teacherId, d.SyoshikiMei)
                If Not done.Add(owner & "/" & d.Nen & "/" & d.Gaki & "/" & d.SubjectCd) Then Continue For
                _db.Execute("INSERT OR REPLACE INTO M_GAKUSYU_YOSU_SUBJECT_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, SubjectNm) VALUES (@p0, @p1, @p2, @p3, @p4)",
                            owner, d.Nen, d.Gaki, d.SubjectCd, d.SubjectNmDef1)
            Next
        End Sub

        Private Shared Function Ordered(ByVal rows As IEnumerable(Of TC_GAKUSYU_YOSU_SAVE)) As ComDB.MyLList(Of TC_GAKUSYU_YOSU_SAVE)
            Return New ComDB.MyLList(Of TC_GAKUSYU_YOSU_SAVE)(
                rows.OrderBy(Function(x) x.KyokaSort).ThenBy(Function(x) x.SubjectCd).ThenBy(Function(x) x.KantenSort).ThenBy(Function(x) x.KantenCd))
        End Function

    End Class

End Namespace
