Imports ComClass
Imports ComDB
Imports NPOI.SS.UserModel

''' <summary>Rules of the neighbouring modules' jobs: Excel read-back, the evaluation paste, the behaviour-record linkage.</summary>
Public Class ModulesTests

    ''' <summary>
    ''' These IDs must match the M_TEACHER, M_CLASS, M_TEACHER_CLASS and D_JIDO rows that Setup
    ''' inserts and the globals it sets, so a change to one means changing all of them together.
    ''' </summary>
    Private Const TEACHER As String = "101"
    Private Const CLASS_ID As String = "2026-0401"

    ''' <summary>A new database with a class of two pupils (4年, term 1), the teacher logged in and the default layout.</summary>
    Private Shared Function Setup(ByRef tcn As ComTeacher.TCN, ByRef cl As CL) As clsDB
        ' Every call gets its own database file in the temp folder, named with a fresh GUID, so no
        ' test sees rows left by another.
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "modtests_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '山田 花子', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 4, '1')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, @p1, 0)", TEACHER, CLASS_ID)
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name) VALUES ('J1', @p0, 1, '青木 大翔'), ('J2', @p0, 2, '石井 結衣')", CLASS_ID)
        ' The grade-4 layout rows are written while the connection is still open. DisConnect(True)
        ' follows before Login, which reads the database through its own use of db.
        Dim yosu As New ComTeacher.LIST_TC_GAKUSYU_YOSU_SAVE(db)
        yosu.InsertDefaultData(TEACHER, 4, -1, -1, True, False)
        db.DisConnect(True)
        ' Login fills DBGlobal.G_SY and G_TC, which the TCN and CL constructors below take. The
        ' ComShare globals are given the same teacher, class, grade 4 and term 1 as the inserted
        ' rows.
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_TeacherId = TEACHER
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 4
        ComShare.GL.clsGlobal.G_Gaki = 1
        ' tcn is built first because CL takes it as an argument. Both go back through ByRef so
        ' each test can hand the same pair to the forms it drives.
        tcn = New ComTeacher.TCN(0, db, DBGlobal.G_SY, DBGlobal.G_TC, TEACHER, 4, False, True)
        cl = New CL(db, DBGlobal.G_SY, DBGlobal.G_TC, tcn, TEACHER, CLASS_ID, 0)
        Return db
    End Function

    <Fact>
    Public Sub EditedWorkbookIsReadBackIntoTheClassAndTheDatabase()
        Dim tcn As ComTeacher.TCN = Nothing, cl As CL = Nothing
        Dim db As clsDB = Setup(tcn, cl)
        ' The workbook path is written by WriteBook, opened and rewritten by the test, then read
        ' by ReadBook.
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "modtests_" & Guid.NewGuid().ToString("N") & ".xlsx")

        ' With this kind and P_Gaki 1, WriteBook produces the sheet named データ that the test edits
        ' below.
        Using f As New PRJ_ExcelReadWrite.F_ReadWriteSelect
            f.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.校務支援_活動評価通知表
            f.P_TCN = tcn
            f.P_CL = cl
            f.P_Gaki = 1
            f.WriteBook(file)

            ' The teacher edits the workbook elsewhere: 国語 知識・技能 of the first pupil and her 国語 grade.
            Dim book As IWorkbook
            Using fs As New System.IO.FileStream(file, System.IO.FileMode.Open)
                book = WorkbookFactory.Create(fs)
            End Using
            Dim sh As ISheet = book.GetSheet("データ")
            ' The third row (index 2) holds the column keys. colOf returns the first column whose
            ' string cell equals the key, and First throws if none matches, which fails the test.
            Dim keys As IRow = sh.GetRow(2)
            Dim colOf = Function(key As String) Enumerable.Range(0, keys.LastCellNum).First(Function(c) keys.GetCell(c) IsNot Nothing AndAlso keys.GetCell(c).StringCellValue = key)
            ' Range(3, LastRowNum - 2) covers indices 3 through LastRowNum. For example,
            ' LastRowNum 4 gives rows 3 and 4, the two pupils. The row whose first cell is J1 is
            ' picked.
            Dim row As IRow = Enumerable.Range(3, sh.LastRowNum - 2).Select(Function(r) sh.GetRow(r)).First(Function(r) r.GetCell(0).StringCellValue = "J1")
            ' A full-width ａ is entered, and the assertions below expect A, so ReadBook turns the
            ' typed mark into the stored one.
            row.GetCell(colOf("H:1:1100")).SetCellValue("ａ")
            row.GetCell(colOf("T:1")).SetCellValue(3)
            ' FileMode.Create truncates the file, so the edited book fully replaces the one
            ' WriteBook made.
            Using fs As New System.IO.FileStream(file, System.IO.FileMode.Create)
                book.Write(fs)
            End Using

            ' The expected 2 equals the number of pupils in the class.
            Assert.Equal(2, f.ReadBook(file))
        End Using

        ' The in-memory CL shows the new mark. A CL built anew from the database shows it too, so
        ' ReadBook also stored it. J2's untouched cell stays empty.
        Assert.Equal("A", cl.L_JD_AYUMI_HYOKA.FindData("J1", 1, 1, 1100).Hyoka)
        Dim stored As New CL(db, DBGlobal.G_SY, DBGlobal.G_TC, tcn, TEACHER, CLASS_ID, 0)
        Assert.Equal("A", stored.L_JD_AYUMI_HYOKA.FindData("J1", 1, 1, 1100).Hyoka)
        Assert.Equal(3, stored.L_JD_AYUMI_HYOTEI.FindData("J1", 1, 1).Hyotei)
        Assert.Equal(String.Empty, stored.L_JD_AYUMI_HYOKA.FindData("J2", 1, 1, 1100).Hyoka)

        ' A workbook of another term is refused.
        Using f As New PRJ_ExcelReadWrite.F_ReadWriteSelect
            f.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.校務支援_活動評価通知表
            f.P_TCN = tcn
            f.P_CL = cl
            f.P_Gaki = 2
            Assert.Equal(-1, f.ReadBook(file))
        End Using
    End Sub

    <Fact>
    Public Sub TestResultsArePastedIntoTheReportCardButConfirmedValuesAreKept()
        Dim tcn As ComTeacher.TCN = Nothing, cl As CL = Nothing
        Dim db As clsDB = Setup(tcn, cl)
        ' Setup closed its connection, so the test reconnects to add source rows, then rebuilds cl
        ' so that it loads them.
        db.Connect()
        ' Unit tests of 国語 知識・技能: A, A, B for the first pupil, A for the second; the
        ' auxiliary book has B for the first pupil's attitude viewpoint.
        db.Execute("INSERT INTO D_TANGEN_KANTEN (JidoId, Gaki, SubjectCd, TangenNo, KantenCd, Hyoka) VALUES " &
                   "('J1', 1, 1, 1, 1100, 'A'), ('J1', 1, 1, 2, 1100, 'A'), ('J1', 1, 1, 3, 1100, 'B'), ('J2', 1, 1, 1, 1100, 'A')")
        db.Execute("INSERT INTO D_TOKUTEN_HOJO (JidoId, Gaki, SubjectCd, KantenCd, Hyoka) VALUES ('J1', 1, 1, 1300, 'B')")
        ' The second pupil's evaluation is confirmed as C.
        db.Execute("INSERT INTO D_AYUMI_HYOKA (JidoId, Gaki, SubjectCd, KantenCd, Hyoka, KakuteiFlg) VALUES ('J2', 1, 1, 1100, 'C', 1)")
        db.DisConnect(True)
        cl = New CL(db, DBGlobal.G_SY, DBGlobal.G_TC, tcn, TEACHER, CLASS_ID, 0)

        ' Expected outcome: J1's units A, A, B yield A; the auxiliary-book B fills 1300; 1200 has
        ' no source and stays empty; J2's C with KakuteiFlg 1 is kept rather than replaced by the
        ' unit A.
        Dim paste As New PRJ_Ayumi.clsGakusyuYosu With {.C_DB = db, .C_SY = DBGlobal.G_SY, .C_TC = DBGlobal.G_TC, .C_TCN = tcn, .C_CL = cl,
                                                        .PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.通知表}
        paste.PasteHyoka(New Integer() {1}, True)

        ' A CL built anew reads what PasteHyoka stored, not what it left in the in-memory cl.
        Dim stored As New CL(db, DBGlobal.G_SY, DBGlobal.G_TC, tcn, TEACHER, CLASS_ID, 0)
        Assert.Equal("A", stored.L_JD_AYUMI_HYOKA.FindData("J1", 1, 1, 1100).Hyoka)
        Assert.Equal("B", stored.L_JD_AYUMI_HYOKA.FindData("J1", 1, 1, 1300).Hyoka)
        Assert.Equal(String.Empty, stored.L_JD_AYUMI_HYOKA.FindData("J1", 1, 1, 1200).Hyoka)
        Assert.Equal("C", stored.L_JD_AYUMI_HYOKA.FindData("J2", 1, 1, 1100).Hyoka)
    End Sub

    <Fact>
    Public Sub LinkageButtonRaisesTheEventWithTheClassShownAndTheBox()
        Dim tcn As ComTeacher.TCN = Nothing, cl As CL = Nothing
        Dim db As clsDB = Setup(tcn, cl)
        ' These stay Nothing and False unless the handler runs, so the assertions after the block
        ' fail if the event is not raised.
        Dim gotCl As CL = Nothing
        Dim gotTen As Boolean = False
        Using f As New PRJ_JidouKatsudo.F_JIDOU_KATSUDOI
            f.C_TCN = tcn
            f.C_CL = cl
            ' The box is ticked so the event's third argument is expected to be True.
            f.chkTenFlg.Checked = True
            ' The handler takes the event's four arguments and keeps only the second (the CL) and
            ' the third (the box state).
            AddHandler f.校務支援連携指導要録, Sub(t, c, ten, e)
                                             gotCl = c
                                             gotTen = ten
                                         End Sub
            ' The captured values are read after the Using block, so ProcRenkei must raise the
            ' event before it returns.
            Assert.True(f.ProcRenkei())
        End Using
        ' Assert.Same checks identity: the event must pass the very object set as C_CL.
        Assert.Same(cl, gotCl)
        Assert.True(gotTen)
    End Sub

End Class
