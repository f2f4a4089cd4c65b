Imports System.Reflection
Imports PRJ_KoumuRenkei

''' <summary>
''' The special-activities screen (F_AYUMI_SOUGOU) through its own code: what is entered in its
''' grids is saved and shown again when the screen is opened anew, also in the year view.
''' </summary>
Public Class SougouTests

    Private Const ROW As Integer = 3        ' the first pupil row, below the three heading rows

    ''' <summary>
    ''' Makes a new, uniquely named temp database for each call. It loads the sample script and one
    ''' M_KOMOKU item for teacher 101, logs that teacher in, and fills the shared globals the screen
    ''' reads.
    ''' </summary>
    Private Shared Sub NewDatabase()
        ' The GUID in "N" format is 32 hex digits with no dashes, so every call gets its own file
        ' and no test sees another test's rows.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "sougou_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New ComDB.clsDB(file)
        db.Connect()
        Try
            ' The script is read as UTF-8 so its Japanese text is stored intact. It runs before
            ' the item insert and the login.
            db.RunScript(IO.File.ReadAllText(SampleFile(), Text.Encoding.UTF8))
            ' KomokuNm is the text chosen in the grid and KomokuRk is the value the test later
            ' expects to be stored (Value "委員", Text "学級委員").
            db.RunScript("INSERT INTO M_KOMOKU (TeacherId, KomokuKbn, Sort, KomokuNm, KomokuRk) VALUES ('101', 1, 1, '学級委員', '委員');")
            ComDB.DBGlobal.Login(db, "101")
            ' Login fills G_TC, so these copies have to come after it.
            ComShare.GL.clsGlobal.G_Nendo = ComDB.DBGlobal.G_TC.Nendo
            ComShare.GL.clsGlobal.G_TeacherId = ComDB.DBGlobal.G_TC.TeacherId
            ComShare.GL.clsGlobal.G_TeacherKbn = ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn
            ComShare.GL.clsGlobal.G_ClassId = "2026-0401"
            ComShare.GL.clsGlobal.G_Nen = 4
        Finally
            ' DisConnect sits in Finally so the connection is closed even when the script or the
            ' login throws.
            db.DisConnect(True)
        End Try
    End Sub

    ''' <summary>
    ''' Walks up from the test binaries' folder one parent at a time, looking for
    ''' stubs/SampleData/sample.sql. GetDirectoryName returns Nothing at the root, which ends the
    ''' loop, and the fixed path is returned then.
    ''' </summary>
    Private Shared Function SampleFile() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do While dir IsNot Nothing
            Dim p As String = IO.Path.Combine(dir, "stubs", "SampleData", "sample.sql")
            If IO.File.Exists(p) Then Return p
            dir = IO.Path.GetDirectoryName(dir)
        Loop
        Return "/work/main/stubs/SampleData/sample.sql"
    End Function

    ''' <summary>
    ''' The term global is set before the form is created and shown, so the screen loads that term;
    ''' the test passes 1 for a term and 9 for the year view.
    ''' </summary>
    Private Shared Function Open(ByVal gaki As Integer) As F_AYUMI_SOUGOU
        ComShare.GL.clsGlobal.G_Gaki = gaki
        Dim f As New F_AYUMI_SOUGOU
        f.ExecMode = F_AYUMI_SOUGOU.起動モード.通知表
        f.ShowInTaskbar = False
        f.Show()
        Return f
    End Function

    Friend Shared Function Grid(ByVal f As F_AYUMI_SOUGOU, ByVal name As String) As ComSpread.ComSpread
        ' Both flag sets are given so the lookup works whether the property is public or not. A
        ' wrong name makes GetProperty return Nothing, and GetValue then throws.
        Return DirectCast(GetType(F_AYUMI_SOUGOU).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), ComSpread.ComSpread)
    End Function

    Friend Shared Function Save(ByVal f As F_AYUMI_SOUGOU) As Boolean
        ' Runs the form's non-public ProcExecute and converts its Object result to Boolean. An
        ' exception inside it arrives wrapped in TargetInvocationException.
        Return CBool(GetType(F_AYUMI_SOUGOU).GetMethod("ProcExecute", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing))
    End Function

    <Fact>
    Public Sub EnteredActivityNoteAndCommentAreSavedAndShownAgain()
        NewDatabase()

        ' The form is saved, closed and disposed before the next Open, so the checks below read
        ' from the database and not from this grid.
        Dim f As F_AYUMI_SOUGOU = Open(1)
        Try
            ' The choice shows the item's name and stores its short name.
            Grid(f, "FpSpread1").SetValue(ROW, 2, "学級委員")
            Grid(f, "FpSpread1").SetValue(ROW, 3, "朝の会の司会を進んで行った。")
            Grid(f, "FpSpread3").SetValue(ROW, 2, "友達と協力して活動できた。")
            Assert.True(Save(f))
        Finally
            f.Close()
            f.Dispose()
        End Try

        f = Open(1)
        Try
            Dim sheet As FarPoint.Win.Spread.SheetView = Grid(f, "FpSpread1").ActiveSheet
            ' Value holds the stored short name while Text shows the item's name.
            Assert.Equal("委員", CStr(sheet.Cells(ROW, 2).Value))
            Assert.Equal("学級委員", sheet.Cells(ROW, 2).Text)
            Assert.Equal("朝の会の司会を進んで行った。", sheet.Cells(ROW, 3).Text)
            Assert.Equal("友達と協力して活動できた。", Grid(f, "FpSpread3").ActiveSheet.Cells(ROW, 2).Text)
        Finally
            f.Close()
            f.Dispose()
        End Try

        ' The year view shows the term's note in its term-1 column.
        f = Open(9)
        Try
            Assert.Equal("朝の会の司会を進んで行った。", Grid(f, "FpSpread2").ActiveSheet.Cells(ROW, 2).Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

End Class
