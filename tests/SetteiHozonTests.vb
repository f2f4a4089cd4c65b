Imports System.Data
Imports ComDB
Imports ComTeacher
Imports PRJ_KoumuRenkei

''' <summary>Saving the viewpoint settings to a file and reading them back (F_SetteiHozon).</summary>
Public Class SetteiHozonTests

    ''' <summary>
    ''' Used both for the inserted teacher row and as the teacher passed to ApplyDataSet.
    ''' </summary>
    Private Const TEACHER As String = "101"

    ''' <summary>A new database with a teacher whose grade-4 viewpoints are the defaults.</summary>
    Private Shared Function NewTcn(ByRef tc As TC) As TCN
        ' Every call uses a new GUID-named temp database.
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "setteihozon_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '山田 花子', 0)", TEACHER)
        ' Only the grade-4 viewpoint rows are written; no class or pupils are needed for this
        ' screen's data set.
        Dim yosu As New LIST_TC_GAKUSYU_YOSU_SAVE(db)
        yosu.InsertDefaultData(TEACHER, 4, -1, -1, True, False)
        db.DisConnect(True)
        ' TC is built with year 2026 to match the M_NENDO row, and TCN gets a new SY over the same
        ' database.
        tc = New TC(db, TEACHER, 2026)
        Return New TCN(0, db, New ComSys.SY(db), tc, TEACHER, 4, False, True)
    End Function

    ''' <summary>The file as written and read: the data set through its XML form.</summary>
    Private Shared Function ThroughFile(ByVal ds As DataSet) As DataSet
        ' The data set is written with its schema and read back with ReadSchema so column types
        ' survive. Position is reset to 0 first, or ReadXml would start at the end of the stream.
        Using ms As New System.IO.MemoryStream
            ds.WriteXml(ms, XmlWriteMode.WriteSchema)
            ms.Position = 0
            Dim read As New DataSet
            read.ReadXml(ms, XmlReadMode.ReadSchema)
            Return read
        End Using
    End Function

    <Fact>
    Public Sub ReadingTheFileBringsBackNamesFlagsAndSymbols()
        Dim tc As TC = Nothing
        Dim tcn As TCN = NewTcn(tc)
        ' The first viewpoint row of FindList(1) is the one edited and checked.
        Dim row As TC_GAKUSYU_YOSU_SAVE = tcn.L_TC_GAKUSYU_YOSU_KOUMU.FindList(1)(0)
        row.KantenNm = "保存した観点名"
        row.HyojiFlg = 0
        tc.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei41").S11 = "◎"

        ' The snapshot holds the edited name, flag 0 and symbol ◎, before they are changed again
        ' below.
        Dim saved As DataSet = ThroughFile(F_SetteiHozon.MakeDataSet(tcn, tc.L_TC_PRINT_DEFAULT, 4))

        row.KantenNm = "変えた観点名"
        row.HyojiFlg = 1
        tc.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei41").S11 = "A"

        ' With False as the last argument, names, flags and symbols are all taken from the file.
        F_SetteiHozon.ApplyDataSet(saved, tcn, tc.L_TC_PRINT_DEFAULT, 4, TEACHER, False)

        ' The row is looked up again by its keys to check what the list now holds.
        Dim restored As TC_GAKUSYU_YOSU_SAVE = tcn.L_TC_GAKUSYU_YOSU_KOUMU.FindData(row.Gaki, row.SubjectCd, row.KantenCd)
        Assert.Equal("保存した観点名", restored.KantenNm)
        Assert.Equal(0, restored.HyojiFlg)
        Assert.Equal("◎", tc.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei41").S11)
        ' S01 was never edited, so it keeps its default of 3 through the save and restore.
        Assert.Equal("3", tc.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei41").S01)
    End Sub

    <Fact>
    Public Sub MimenixKeepsTheDisplayFlags()
        Dim tc As TC = Nothing
        Dim tcn As TCN = NewTcn(tc)
        Dim row As TC_GAKUSYU_YOSU_SAVE = tcn.L_TC_GAKUSYU_YOSU_KOUMU.FindList(1)(0)
        row.HyojiFlg = 0
        row.KantenNm = "保存した観点名"
        Dim saved As DataSet = ThroughFile(F_SetteiHozon.MakeDataSet(tcn, tc.L_TC_PRINT_DEFAULT, 4))

        row.HyojiFlg = 1
        row.KantenNm = "変えた観点名"
        ' With True as the last argument, the name comes back from the file but HyojiFlg keeps its
        ' current 1.
        F_SetteiHozon.ApplyDataSet(saved, tcn, tc.L_TC_PRINT_DEFAULT, 4, TEACHER, True)

        Assert.Equal(1, row.HyojiFlg)
        Assert.Equal("保存した観点名", row.KantenNm)
    End Sub

End Class
