Imports System.Windows.Forms
Imports ComDB
Imports PRJ_KoumuRenkei

''' <summary>
''' The grades screen (F_KoumuAyumiL) on a class of two pupils (5年2組, term 1), viewpoints on top:
''' row 3 is the first pupil, columns 3 to 5 the viewpoints of 国語 and column 6 its grade.
''' </summary>
Public Class AyumiJobTests

    Private Const TEACHER As String = "101"
    Private Const CLASS_ID As String = "2026-0502"

    ''' <summary>
    ''' Each call builds a new database file with a fresh GUID name in the temp folder, so no test
    ''' sees another test's rows. The file holds one school year, one teacher of grade 5 class 2,
    ''' and pupils J1 and J2 with roster numbers 1 and 2. The teacher is then logged in, and the
    ''' shared globals are set to the same teacher, class, grade 5 and term 1.
    ''' </summary>
    Private Shared Function Setup() As clsDB
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "ayumitests_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '山田 花子', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 5, '2')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, @p1, 0)", TEACHER, CLASS_ID)
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name) VALUES ('J1', @p0, 1, '佐藤 一郎'), ('J2', @p0, 2, '鈴木 花')", CLASS_ID)
        db.DisConnect(True)
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_TeacherId = TEACHER
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 5
        ComShare.GL.clsGlobal.G_Gaki = 1
        Return db
    End Function

    Private Shared Function Open(ByVal mode As F_KoumuAyumiL.起動モード) As F_KoumuAyumiL
        Dim frm As New F_KoumuAyumiL
        frm.ExecMode = mode
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' FpSpreadGak is not public, so the grid is fetched by reflection; every helper below goes
    ''' through this.
    ''' </summary>
    Private Shared Function Grid(ByVal frm As F_KoumuAyumiL) As ComSpread.ComSpread
        Return CType(GetType(F_KoumuAyumiL).GetProperty("FpSpreadGak", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), ComSpread.ComSpread)
    End Function

    ''' <summary>A key typed into the cell (row, col) as the grid's editor hands it to the screen.</summary>
    Private Shared Sub Key(ByVal frm As F_KoumuAyumiL, ByVal row As Integer, ByVal col As Integer, ByVal k As Keys)
        ' The handler is given no cell, so the active cell is set first. The handler is then
        ' called directly with the grid as sender, as the cell editor would raise it.
        Grid(frm).ActiveSheet.SetActiveCell(row, col)
        Dim e As New KeyEventArgs(k)
        GetType(F_KoumuAyumiL).GetMethod("FpSpreadGak_CustomEditingControlKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, New Object() {Grid(frm), e})
    End Sub

    Private Shared Function Save(ByVal frm As F_KoumuAyumiL) As Boolean
        ' Invokes the screen's non-public ProcExecute and returns its Boolean result, which the
        ' tests assert is True before they read the database.
        Return CBool(GetType(F_KoumuAyumiL).GetMethod("ProcExecute", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing))
    End Function

    <Fact>
    Public Sub KeysBecomeTheMarksOfTheThreeStepScaleAndOthersAreRefused()
        Setup()
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            Dim s = Grid(frm).ActiveSheet
            Assert.Equal("佐藤 一郎", s.Cells(3, 1).Text)
            Assert.True(s.Columns(1).Visible)
            ' In a viewpoint column, 3 becomes A and 1 becomes C, and an accepted mark moves to
            ' the next column, here from 3 to 4.
            Key(frm, 3, 3, Keys.D3)
            Assert.Equal("A", s.Cells(3, 3).Text)
            Assert.Equal(4, s.ActiveColumnIndex)
            Key(frm, 3, 4, Keys.D1)
            Assert.Equal("C", s.Cells(3, 4).Text)
            ' D and 4 are both refused: the cell stays empty and the active column stays at 5.
            Key(frm, 3, 5, Keys.D)
            Key(frm, 3, 5, Keys.D4)
            Assert.Equal("", s.Cells(3, 5).Text)
            Assert.Equal(5, s.ActiveColumnIndex)
            ' The grade column (6) refuses 4, writes A as 3, and Back clears the cell again.
            Key(frm, 3, 6, Keys.D4)
            Assert.Equal("", s.Cells(3, 6).Text)
            Key(frm, 3, 6, Keys.A)
            Assert.Equal("3", s.Cells(3, 6).Text)
            Key(frm, 3, 6, Keys.Back)
            Assert.Equal("", s.Cells(3, 6).Text)
        End Using
    End Sub

    ''' <summary>A key typed on the grid itself, as when no editor is open (after a combo took the focus).</summary>
    Private Shared Sub Type(ByVal frm As F_KoumuAyumiL, ByVal row As Integer, ByVal col As Integer, ByVal k As Keys, ByVal ch As Char)
        Grid(frm).ActiveSheet.SetActiveCell(row, col)
        ' StopEdit(True) closes any open editor, so the keys reach the grid's own OnKeyDown and
        ' OnKeyPress. These are protected, so they are invoked through Control by reflection.
        Grid(frm).StopEdit(True)
        For Each m As Object() In {New Object() {"OnKeyDown", New KeyEventArgs(k)}, New Object() {"OnKeyPress", New KeyPressEventArgs(ch)}}
            GetType(Control).GetMethod(CStr(m(0)), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Grid(frm), {m(1)})
        Next
    End Sub

    <Fact>
    Public Sub TheKeyThatOpensTheEditorFollowsTheScreensRules()
        Setup()
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            Dim s = Grid(frm).ActiveSheet
            ' The letter a opens the cell, is kept as the mark A and moves to column 4. The letter
            ' d is refused, which leaves column 4 blank and still active.
            Type(frm, 3, 3, Keys.A, "a"c)
            Assert.Equal({"A", "4"}, {s.Cells(3, 3).Text, s.ActiveColumnIndex.ToString()})
            Type(frm, 3, 4, Keys.D, "d"c)
            Assert.Equal({"", "4"}, {s.Cells(3, 4).Text, s.ActiveColumnIndex.ToString()})
        End Using
    End Sub

    <Fact>
    Public Sub CumulativeRecordOfAFourthGradeHeadsEveryBlockWithAGradedSubject()
        Dim db As clsDB = Setup()
        ' The class is moved to grade 4, and the teacher is logged in again after the update, with
        ' G_Nen set to match.
        db.Execute("UPDATE M_CLASS SET Nen = 4")
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_Nen = 4
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.指導要録)
            Dim s = Grid(frm).ActiveSheet
            ' Blocks of three viewpoints and a grade from column 3; the totals (A B C) follow 体育, no 外国語活動 block.
            Dim heads As String() = Enumerable.Range(0, 8).Select(Function(i) s.Cells(0, 3 + 4 * i).Text).ToArray()
            ' i = 7 reads column 31, the first column after the seven subject blocks that fill
            ' columns 3 to 30 (7 × 4 columns).
            Assert.Equal({"国語", "社会", "算数", "理科", "音楽", "図画工作", "体育", "A"}, heads)
        End Using
    End Sub

    <Fact>
    Public Sub TypedMarksAreSavedAndShownOnReopening()
        Dim db As clsDB = Setup()
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            ' J1 gets A and B in the first two viewpoints and grade 2. J2 gets only C in the first
            ' viewpoint and no grade.
            Key(frm, 3, 3, Keys.A)
            Key(frm, 3, 4, Keys.B)
            Key(frm, 3, 6, Keys.D2)
            Key(frm, 4, 3, Keys.C)
            Assert.True(Save(frm))
        End Using
        Dim stored As DataTable = db.Fill("SELECT JidoId, KantenCd, Hyoka FROM D_AYUMI_HYOKA WHERE Gaki = 1 AND SubjectCd = 1 AND Hyoka <> '' ORDER BY JidoId, KantenCd")
        ' Columns 3 and 4 are stored under viewpoint codes 1100 and 1200. J1's third viewpoint was
        ' never typed, so it is not among the rows returned.
        Assert.Equal({"J1/1100/A", "J1/1200/B", "J2/1100/C"}, stored.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "/" & r(1) & "/" & r(2)).ToArray())
        Assert.Equal(2L, CLng(db.Fill("SELECT Hyotei FROM D_AYUMI_HYOTEI WHERE JidoId = 'J1' AND Gaki = 1 AND SubjectCd = 1").Rows(0)(0)))

        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            Dim s = Grid(frm).ActiveSheet
            ' After reopening, the marks come back from the database into the same cells, and the
            ' cells never typed are blank.
            Assert.Equal({"A", "B", "", "2"}, {s.Cells(3, 3).Text, s.Cells(3, 4).Text, s.Cells(3, 5).Text, s.Cells(3, 6).Text})
            Assert.Equal({"C", ""}, {s.Cells(4, 3).Text, s.Cells(4, 6).Text})
        End Using
    End Sub

    <Fact>
    Public Sub CumulativeRecordMarksAreSavedAndShownOnReopening()
        Dim db As clsDB = Setup()
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.指導要録)
            Dim s = Grid(frm).ActiveSheet
            ' The same key rules hold in the cumulative record: D is refused, 2 becomes B, and in
            ' the grade column A becomes 3.
            Key(frm, 4, 3, Keys.D)
            Assert.Equal("", s.Cells(4, 3).Text)
            Key(frm, 4, 3, Keys.D2)
            Key(frm, 4, 6, Keys.A)
            Assert.True(Save(frm))
        End Using
        ' J2's first viewpoint is stored in D_SIDO_HYOKA under code 11, not under the 1100 used in
        ' D_AYUMI_HYOKA.
        Assert.Equal("B", db.Fill("SELECT Hyoka FROM D_SIDO_HYOKA WHERE JidoId = 'J2' AND Gaki = 1 AND SubjectCd = 1 AND KantenCd = 11").Rows(0)(0).ToString())
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.指導要録)
            Assert.Equal({"B", "3"}, {Grid(frm).ActiveSheet.Cells(4, 3).Text, Grid(frm).ActiveSheet.Cells(4, 6).Text})
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticGradeIsWorkedOutFromTheViewpoints()
        Dim db As clsDB = Setup()
        db.Connect()
        ' AutoFlg = 1 for this teacher, grade 5, term 1 and subject 1 turns on the automatic
        ' grade. The teacher logs in again after the insert.
        db.Execute("INSERT INTO M_AYUMI_HYOTEI (TeacherId, Nen, Gaki, SubjectCd, AutoFlg) VALUES (@p0, 5, 1, 1, 1)", TEACHER)
        db.DisConnect(True)
        DBGlobal.Login(db, TEACHER)
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            ' J1 gets A, A, B and J2 gets C, C, C in the three viewpoints; no grade is typed in
            ' column 6.
            For Each k As Object() In {New Object() {3, Keys.A}, New Object() {4, Keys.A}, New Object() {5, Keys.B}}
                Key(frm, 3, CInt(k(0)), CType(k(1), Keys))
                Key(frm, 4, CInt(k(0)), Keys.C)
            Next
            Assert.True(Save(frm))
        End Using
        Dim stored As DataTable = db.Fill("SELECT JidoId, Hyotei FROM D_AYUMI_HYOTEI WHERE Gaki = 1 AND SubjectCd = 1 ORDER BY JidoId")
        ' The stored grades are 3 for A, A, B and 1 for C, C, C, even though no grade was typed.
        Assert.Equal({"J1/3", "J2/1"}, stored.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "/" & r(1)).ToArray())
    End Sub

End Class
