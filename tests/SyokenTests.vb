Imports ComDB
Imports PRJ_KoumuRenkei

''' <summary>The findings screen (F_SyokenKoumu): what is typed in the grid is saved by ProcExecute and shown again on reopening.</summary>
Public Class SyokenTests

    Private Const TEACHER As String = "101"
    Private Const CLASS_ID As String = "2026-0401"

    ''' <summary>A new database with a class of two pupils (4年, term 1) and the teacher logged in.</summary>
    Private Shared Function Setup() As clsDB
        ' The GUID keeps each test's database file separate.
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "syokentests_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '山田 花子', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 4, '1')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, @p1, 0)", TEACHER, CLASS_ID)
        ' J1 and J2 have MeiboNo 1 and 2, so they fill grid rows 1 and 2 in that order. No
        ' RenkeiNo is set here.
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name) VALUES ('J1', @p0, 1, '青木 大翔'), ('J2', @p0, 2, '石井 結衣')", CLASS_ID)
        ' The setup connection is closed before Login and before any form opens.
        db.DisConnect(True)
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_TeacherId = TEACHER
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 4
        ' Term 1 matches the Gaki = 1 filters in the read-back queries.
        ComShare.GL.clsGlobal.G_Gaki = 1
        Return db
    End Function

    ''' <summary>
    ''' Mode and data kind are set before Show, since the tests read the grid right after Open
    ''' returns.
    ''' </summary>
    Private Shared Function Open(ByVal mode As F_SyokenKoumu.起動モード, ByVal kind As F_SyokenKoumu.データ種別) As F_SyokenKoumu
        Dim frm As New F_SyokenKoumu
        frm.ExecMode = mode
        frm.DataType = kind
        frm.Show()
        Return frm
    End Function

    Private Shared Function Grid(ByVal frm As F_SyokenKoumu) As ComSpread.ComSpread
        ' NonPublic only, so a public FpSpread1 would not be found and GetValue would throw on the
        ' Nothing result.
        Return CType(GetType(F_SyokenKoumu).GetProperty("FpSpread1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), ComSpread.ComSpread)
    End Function

    Private Shared Function Save(ByVal frm As F_SyokenKoumu) As Boolean
        ' GetMethod with a name alone throws AmbiguousMatchException if ProcExecute has overloads.
        ' Invoke passes Nothing for a method with no parameters.
        Return CBool(GetType(F_SyokenKoumu).GetMethod("ProcExecute", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing))
    End Function

    <Fact>
    Public Sub ReportCardFindingIsSavedAndShownAgain()
        Dim db As clsDB = Setup()

        Using frm As F_SyokenKoumu = Open(F_SyokenKoumu.起動モード.通知表, F_SyokenKoumu.データ種別.総合所見)
            ' 学期表示: one row per pupil from row 1, the current term's findings in column 5.
            Assert.Equal(3, Grid(frm).ActiveSheet.RowCount)
            ' Column 1's Tag holds the pupil's JidoId, which ties each grid row to its D_JIDO row.
            Assert.Equal("J1", Grid(frm).ActiveSheet.Cells(1, 1).Tag.ToString())
            Grid(frm).SetValue(1, 5, "明るく元気に学校生活を送りました。")
            Assert.True(Save(frm))
        End Using

        ' Only J1 was typed, yet two rows are read, so the save is expected to write a row for J2
        ' as well. DBNull.ToString gives an empty string, so a NULL and an empty Syoken both pass
        ' the check below.
        Dim stored As DataTable = db.Fill("SELECT JidoId, Syoken FROM D_AYUMI_JIDO WHERE Gaki = 1 ORDER BY JidoId")
        Assert.Equal("明るく元気に学校生活を送りました。", stored.Rows(0)("Syoken").ToString())
        Assert.Equal(String.Empty, stored.Rows(1)("Syoken").ToString())

        ' A new form reads from the database, which proves the saved text round-trips.
        Using frm As F_SyokenKoumu = Open(F_SyokenKoumu.起動モード.通知表, F_SyokenKoumu.データ種別.総合所見)
            Assert.Equal("明るく元気に学校生活を送りました。", Grid(frm).ActiveSheet.Cells(1, 5).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CumulativeRecordStudyItemsAreSavedToTheirFields()
        Dim db As clsDB = Setup()

        Using frm As F_SyokenKoumu = Open(F_SyokenKoumu.起動モード.指導要録, F_SyokenKoumu.データ種別.総合的な学習の記録)
            ' 学習活動, 観点, 評価 in columns 5 to 7.
            Grid(frm).SetValue(2, 5, "地域の川の調査")
            Grid(frm).SetValue(2, 6, "課題設定")
            Grid(frm).SetValue(2, 7, "粘り強く調べた。")
            Assert.True(Save(frm))
        End Using

        ' The three columns correspond, in order, to grid columns 5, 6 and 7.
        Dim stored As DataTable = db.Fill("SELECT SGnaiyo, SKanten, SHyouka FROM D_JIDO_INFO WHERE JidoId = 'J2' AND Gaki = 1")
        Assert.Equal("地域の川の調査", stored.Rows(0)("SGnaiyo").ToString())
        Assert.Equal("課題設定", stored.Rows(0)("SKanten").ToString())
        Assert.Equal("粘り強く調べた。", stored.Rows(0)("SHyouka").ToString())

        Using frm As F_SyokenKoumu = Open(F_SyokenKoumu.起動モード.指導要録, F_SyokenKoumu.データ種別.総合的な学習の記録)
            ' After reopening, only the 評価 column in column 7 is checked.
            Assert.Equal("粘り強く調べた。", Grid(frm).ActiveSheet.Cells(2, 7).Text)
        End Using
    End Sub

End Class
