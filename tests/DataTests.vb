Imports ComClass
Imports ComDB
Imports ComTeacher

''' <summary>Rules of the data layer that the screens' jobs rest on.</summary>
Public Class DataTests

    ''' <summary>
    ''' These are the teacher id and class used by every row that NewDb writes.
    ''' </summary>
    Private Const TEACHER As String = "101"
    Private Const CLASS_ID As String = "2026-0401"

    ''' <summary>A new database file with the schema, a current year, a class teacher and a class of two pupils.</summary>
    Private Shared Function NewDb() As clsDB
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "datatests_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '山田 花子', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 4, '1')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, @p1, 0)", TEACHER, CLASS_ID)
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name) VALUES ('J1', @p0, 1, '青木 大翔'), ('J2', @p0, 2, '石井 結衣')", CLASS_ID)
        db.DisConnect(True)
        Return db
    End Function

    <Fact>
    Public Sub PrintDefaultRowIsCreatedWhenMissing()
        Dim db As clsDB = NewDb()
        Dim list As New LIST_TC_PRINT_DEFAULT(db, TEACHER)

        ' A title with no stored row returns an empty row rather than Nothing, with TeacherId and
        ' S01 empty, so the caller fills it in.
        Dim row As TC_PRINT_DEFAULT = list.FindData("F_PrintSetteiKodo")
        Assert.Equal(String.Empty, row.TeacherId)
        Assert.Equal(String.Empty, row.S01)

        ' The blank row has no Title, so it is set before SetData puts the row into the list.
        row.Title = "F_PrintSetteiKodo"
        row.S01 = "基本的な生活習慣"
        list.SetData(row)
        ' SetData changes only the list in memory. updateM_PRINT_DEFAULT writes it inside an
        ' explicit transaction, which is then committed.
        db.Connect()
        db.BeginTransaction()
        list.updateM_PRINT_DEFAULT()
        db.Commit()
        db.DisConnect(True)

        ' A new list rereads the database. The stored row now carries the teacher id, and Value(1)
        ' reads the same field that S01 was given.
        Dim stored As TC_PRINT_DEFAULT = New LIST_TC_PRINT_DEFAULT(db, TEACHER).FindData("F_PrintSetteiKodo")
        Assert.Equal(TEACHER, stored.TeacherId)
        Assert.Equal("基本的な生活習慣", stored.Value(1))
    End Sub

    <Fact>
    Public Sub SaveInsideTransactionIsRolledBackOnFailure()
        Dim db As clsDB = NewDb()
        ' The CL is built with no TC or TCN and subject code 0, since only its pupil list is used
        ' here.
        Dim cl As New CL(db, New ComSys.SY(db), Nothing, Nothing, TEACHER, CLASS_ID, 0)
        Dim jido As JD_BASE = cl.L_JD_BASE.FindData("J1")
        ' This changes J1's RenkeiNo in memory until updateD_JIDO writes it.
        jido.RenkeiNo = "K0001"
        Dim info As New TC_INFO With {.TeacherId = TEACHER}

        db.Connect()
        db.BeginTransaction()
        Try
            cl.L_JD_BASE.updateD_JIDO(info)
            ' A nested connection inside the transaction neither closes it nor commits.
            db.Connect()
            db.DisConnect(True)
            Throw New InvalidOperationException("failure after the update")
        Catch ex As InvalidOperationException
            ' RollBack undoes the update written inside the transaction.
            db.RollBack()
        Finally
            db.DisConnect(True)
        End Try

        ' A new list rereads J1 and finds RenkeiNo empty, so the update did not survive the
        ' rollback.
        Dim reread As New LIST_JD_BASE(db, Nothing, CLASS_ID)
        Assert.Equal(String.Empty, reread.FindData("J1").RenkeiNo)
    End Sub

    <Fact>
    Public Sub AutoGradeFollowsTheViewpointEvaluations()
        Dim db As clsDB = NewDb()
        Dim sy As New ComSys.SY(db)
        Dim tc As New TC(db, TEACHER, 2026)
        Dim tcn As New TCN(0, db, sy, tc, TEACHER, 4, False, True)
        db.Connect()
        db.BeginTransaction()
        tcn.L_TC_GAKUSYU_YOSU_KOUMU.InsertDefaultData(TEACHER, 4, 1, 1, False, False)   ' 国語, term 1: viewpoints 1100, 1200, 1300
        db.Commit()
        ' Reload brings the viewpoints just inserted into the in-memory list before CL is built
        ' from the TCN.
        tcn.L_TC_GAKUSYU_YOSU_KOUMU.Reload(db, TEACHER, 4)
        db.DisConnect(True)
        Dim cl As New CL(db, sy, tc, tcn, TEACHER, CLASS_ID, 0)

        ' Sets marks for the first viewpoints in order, runs the automatic grade on the given
        ' scale, and returns the grade stored for the pupil, term 1 and 国語. Later calls for the
        ' same pupil overwrite the same marks.
        Dim grade = Function(jidoId As String, hyokas As String(), dankai As Integer) As Integer
                        Dim kanten As Integer() = {1100, 1200, 1300}
                        For i As Integer = 0 To hyokas.Length - 1
                            cl.L_JD_AYUMI_HYOKA.SetData(New JD_AYUMI_HYOKA With {.JidoId = jidoId, .Gaki = 1, .SubjectCd = 1, .KantenCd = kanten(i), .Hyoka = hyokas(i)})
                        Next
                        cl.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(tcn, cl, jidoId, 1, 1, dankai)
                        Return cl.L_JD_AYUMI_HYOTEI.FindData(jidoId, 1, 1).Hyotei
                    End Function

        ' On the 3-level scale, AAB gives 3, ABC gives 2 and BCC gives 1; on the 5-level scale,
        ' AAA gives 5.
        Assert.Equal(3, grade("J1", {"A", "A", "B"}, 3))
        Assert.Equal(2, grade("J1", {"A", "B", "C"}, 3))
        Assert.Equal(1, grade("J1", {"B", "C", "C"}, 3))
        Assert.Equal(5, grade("J1", {"A", "A", "A"}, 5))
        ' A missing evaluation leaves no grade.
        Assert.Equal(-1, grade("J2", {"A", "A"}, 3))

        ' A grade the teacher has confirmed stays as it is.
        Dim h As JD_AYUMI_HYOTEI = cl.L_JD_AYUMI_HYOTEI.FindData("J1", 1, 1)
        ' KakuteiFlg 1 marks the grade 2 as confirmed. AAA on the 3-level scale, which gave 3
        ' above, therefore leaves it at 2.
        h.Hyotei = 2
        h.KakuteiFlg = 1
        Assert.Equal(2, grade("J1", {"A", "A", "A"}, 3))
    End Sub

End Class
