Imports System.Reflection
Imports PRJ_KoumuRenkei

''' <summary>The viewpoint settings of the report card (F_KantenSettei) on a new database with the sample data.</summary>
Public Class KantenSetteiJobTests

    Private Const NP As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Each call creates a new temporary database with a unique name and runs sample.sql on it. It
    ''' then logs in as teacher "101" and sets the shared globals that the screen reads: grade nen,
    ''' term 2 and subject subjectCd. The Finally block closes the connection even if the script
    ''' fails, and Login is still given the same db object.
    ''' </summary>
    Private Shared Sub 準備(ByVal nen As Integer, ByVal subjectCd As Integer)
        Dim db As New ComDB.clsDB(IO.Path.Combine(IO.Path.GetTempPath(), "kanten_" & Guid.NewGuid().ToString("N") & ".db"))
        db.Connect()
        Try
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            ' Walks up from the test's base directory one parent at a time until a folder holding
            ' stubs/SampleData/sample.sql is found, so the test runs from any output depth.
            Do Until IO.File.Exists(IO.Path.Combine(dir, "stubs", "SampleData", "sample.sql"))
                dir = IO.Path.GetDirectoryName(dir)
            Loop
            db.RunScript(IO.File.ReadAllText(IO.Path.Combine(dir, "stubs", "SampleData", "sample.sql"), Text.Encoding.UTF8))
            ComDB.DBGlobal.Login(db, "101")
            ' The teacher id and kind come from the login result, not from constants, so the
            ' globals match the row that sample.sql created for teacher "101".
            ComShare.GL.clsGlobal.G_TeacherId = ComDB.DBGlobal.G_TC.TeacherId
            ComShare.GL.clsGlobal.G_TeacherKbn = ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn
            ComShare.GL.clsGlobal.G_Nen = nen
            ComShare.GL.clsGlobal.G_Gaki = 2
            ComShare.GL.clsGlobal.G_SubjectCd = subjectCd
        Finally
            db.DisConnect(True)
        End Try
    End Sub

    ''' <summary>
    ''' Show runs the form's Load, which fills the grid from the database before the test reads or
    ''' edits it.
    ''' </summary>
    Private Shared Function 開く() As F_KantenSettei
        Dim f As New F_KantenSettei With {.ShowInTaskbar = False}
        f.Show()
        Return f
    End Function

    Private Shared Function 表(ByVal f As F_KantenSettei) As FarPoint.Win.Spread.SheetView
        ' FpSpread1_Sheet1 is reached by reflection through NP because it is not a public member
        ' of the form.
        Return CType(f.GetType().GetProperty("FpSpread1_Sheet1", NP).GetValue(f), FarPoint.Win.Spread.SheetView)
    End Function

    Private Shared Function 呼ぶ(ByVal f As Object, ByVal name As String, ParamArray args() As Object) As Object
        ' Invokes an instance method by name, private ones included, passing args positionally;
        ' its return value is handed back boxed.
        Return f.GetType().GetMethod(name, NP).Invoke(f, args)
    End Function

    <Fact>
    Public Sub 観点名と並びと評価記号は保存して開き直すと戻る()
        準備(4, 1)
        Using f As F_KantenSettei = 開く()
            Dim sh As FarPoint.Win.Spread.SheetView = 表(f)
            ' Row 1, column 3 holds the name of the first viewpoint, which this test renames.
            sh.Cells(1, 3).Value = "聞く話す"
            ' With row 3 active, the Up button swaps it with row 2, so the third viewpoint ends up
            ' in row 2 after reopening.
            sh.ActiveRowIndex = 3
            呼ぶ(f, "btnUpDown_Click", f.GetType().GetProperty("btnUp", NP).GetValue(f), EventArgs.Empty)
            CType(f.GetType().GetProperty("txtHyokaA", NP).GetValue(f), System.Windows.Forms.Control).Text = "◎"
            ' OnCloseButton must return True here, because the second opening below only sees what
            ' this close saved.
            Assert.True(CBool(呼ぶ(f, "OnCloseButton")))
        End Using
        ' A new form instance reads everything back from the database, so each assertion checks
        ' the stored value, not the old grid.
        Using f As F_KantenSettei = 開く()
            Dim sh As FarPoint.Win.Spread.SheetView = 表(f)
            Assert.Equal("聞く話す", sh.Cells(1, 3).Text)
            Assert.Equal("主体的に学習に取り組む態度", sh.Cells(2, 3).Text)
            Assert.Equal("◎", CType(f.GetType().GetProperty("txtHyokaA", NP).GetValue(f), System.Windows.Forms.Control).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 初期値の読込で観点名が標準に戻る()
        準備(4, 1)
        Using f As F_KantenSettei = 開く()
            表(f).Cells(1, 3).Value = "変えた観点"
            ' The changed name is saved first, so the default read below has to overwrite a stored
            ' value, not just the grid.
            Assert.True(CBool(呼ぶ(f, "ProcExecute")))
            呼ぶ(f, "SetDefaultRead", 1, True)
            ' FindList(2, 1) reads the in-memory teacher list; its first entry must carry the
            ' standard name again.
            Assert.Equal("知識・技能", f.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(2, 1)(0).KantenNm)
        End Using
    End Sub

    <Fact>
    Public Sub 外国語を選ぶと外国語の観点を表示し外国語の行に保存する()
        準備(5, 1)
        Using f As F_KantenSettei = 開く()
            ' Choosing the foreign-language code reloads the grid; RowCount minus one equals 3,
            ' one row besides the three viewpoints.
            f.cmbSubject.SelectedValue = f.cmbSubject.外国語教科変換コード
            Assert.Equal(3, 表(f).RowCount - 1)
            表(f).Cells(1, 3).Value = "話すこと"
            Assert.True(CBool(呼ぶ(f, "ProcExecute")))
            ' The renamed viewpoint is stored under the second key 10, and the assertion on the
            ' next line requires that nothing is stored under 99.
            Assert.Equal("話すこと", f.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(2, 10)(0).KantenNm)
            Assert.Empty(f.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(2, 99))
        End Using
    End Sub

    <Fact>
    Public Sub 評価評定画面は設計時のラジオ設定で落ちずに作られる()
        準備(4, 1)
        ' Only construction is exercised, so the designer code that sets up the radio buttons must
        ' run without throwing.
        Using f As New F_KoumuAyumiL
            Assert.NotNull(f)
        End Using
    End Sub

End Class
