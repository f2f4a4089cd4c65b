Imports System.Windows.Forms
Imports ComDB
Imports PRJ_KoumuRenkei

''' <summary>
''' The grades screen's scales and tools (F_KoumuAyumiL) on a class of two pupils (5年2組, term 1),
''' viewpoints on top: row 3 is the first pupil, columns 3 to 5 the viewpoints of 国語 and then its
''' grade. The teacher also has 6年1組 with one pupil.
''' </summary>
Public Class AyumiToolsJobTests

    Private Const TEACHER As String = "101"
    ''' <summary>
    ''' This is the 5年2組 class. The teacher's second class, 6年1組, is written into the SQL literally
    ''' as '2026-0601', and the class-switch test selects it.
    ''' </summary>
    Private Const CLASS_ID As String = "2026-0502"
    ''' <summary>
    ''' NonPublic is included so that Member and [Call] can reach the screen's private controls and
    ''' event handlers, which the tests drive directly instead of through a user.
    ''' </summary>
    Private Const BF As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>
    ''' Each call makes its own database file in the temp folder, named with a new GUID, so no test
    ''' sees another's rows. The connection is closed again before Login is given the same clsDB.
    ''' </summary>
    Private Shared Function Setup() As clsDB
        Dim db As New clsDB(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "ayumitools_" & Guid.NewGuid().ToString("N") & ".db"))
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '山田 花子', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 5, '2'), ('2026-0601', 2026, 6, '1')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, @p1, 0), (@p0, '2026-0601', 0)", TEACHER, CLASS_ID)
        ' MeiboNo decides the grid rows: J1 (1) is row 3 and J2 (2) is row 4. The class-switch
        ' test confirms this by reading J2's mark after typing into row 4. K1 belongs only to the
        ' other class.
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name) VALUES ('J1', @p0, 1, '佐藤 一郎'), ('J2', @p0, 2, '鈴木 花'), ('K1', '2026-0601', 1, '田中 誠')", CLASS_ID)
        db.DisConnect(True)
        Login(db)
        Return db
    End Function

    ''' <summary>
    ''' Sets the logged-in teacher and the shared globals the screen opens with: this class, year 5,
    ''' term 1 and subject code 0. It is called again after a setting changes and before the screen
    ''' is reopened.
    ''' </summary>
    Private Shared Sub Login(ByVal db As clsDB)
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_TeacherId = TEACHER
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 5
        ComShare.GL.clsGlobal.G_Gaki = 1
        ComShare.GL.clsGlobal.G_SubjectCd = 0
    End Sub

    Private Shared Sub Exec(ByVal db As clsDB, ByVal sql As String)
        db.Connect()
        db.Execute(sql, TEACHER)
        db.DisConnect(True)
    End Sub

    ''' <summary>
    ''' ExecMode is set before Show, so the mode is already in place when the form's Load runs on
    ''' the first Show.
    ''' </summary>
    Private Shared Function Open(ByVal mode As F_KoumuAyumiL.起動モード) As F_KoumuAyumiL
        Dim frm As New F_KoumuAyumiL
        frm.ExecMode = mode
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Reads a property by name. An unknown name makes GetProperty return Nothing, and the GetValue
    ''' call then fails with a NullReferenceException.
    ''' </summary>
    Private Shared Function Member(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetProperty(name, BF).GetValue(o)
    End Function

    ''' <summary>
    ''' The name is bracketed because Call is a keyword. The method is looked up by name alone, so
    ''' an overloaded name throws AmbiguousMatchException; the ParamArray becomes the Invoke
    ''' argument array.
    ''' </summary>
    Private Shared Function [Call](ByVal o As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, BF).Invoke(o, args)
    End Function

    Private Shared Function Sheet(ByVal frm As F_KoumuAyumiL) As FarPoint.Win.Spread.SheetView
        Return CType(Member(frm, "FpSpreadGak"), ComSpread.ComSpread).ActiveSheet
    End Function

    ''' <summary>
    ''' Returns the displayed Text of one row, not the cell values, for the given columns in the
    ''' order given.
    ''' </summary>
    Private Shared Function Texts(ByVal frm As F_KoumuAyumiL, ByVal row As Integer, ParamArray cols() As Integer) As String()
        Return cols.Select(Function(c) Sheet(frm).Cells(row, c).Text).ToArray()
    End Function

    ''' <summary>A key typed into the cell (row, col) as the grid's editor hands it to the screen.</summary>
    Private Shared Sub Key(ByVal frm As F_KoumuAyumiL, ByVal row As Integer, ByVal col As Integer, ByVal k As Keys)
        ' The handler receives only the key, so the cell it acts on is chosen by making that cell
        ' the active cell first.
        Sheet(frm).SetActiveCell(row, col)
        [Call](frm, "FpSpreadGak_CustomEditingControlKeyDown", Member(frm, "FpSpreadGak"), New KeyEventArgs(k))
    End Sub

    Private Shared Sub Click(ByVal button As Control)
        ' OnClick is protected, so it is invoked by reflection. This raises Click on any Control,
        ' including controls that have no PerformClick.
        GetType(Control).GetMethod("OnClick", BF).Invoke(button, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers the dialogs a tool opens: OK on the program's own, Yes on a question, the file name into a save dialog, any other message closed.</summary>
    Private Shared Function Answer(ByVal file As String) As Timer
        ' A Windows Forms timer ticks on the UI thread, and a modal dialog runs its own message
        ' loop, so ticks keep arriving while the handler under test waits on the dialog. The
        ' caller disposes the returned timer, which stops it.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               ' The most recently opened modal form is the one answered.
                               Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                               ' Until a modal form is open and visible the tick does nothing; the
                               ' next tick, 300 ms later, tries again.
                               If dlg Is Nothing OrElse Not dlg.Visible Then Exit Sub
                               Dim all As New List(Of Control)
                               ' Collects the dialog and every nested control depth first, so
                               ' buttons inside panels are found as well.
                               Dim walk As Action(Of Control) = Sub(c)
                                                                    all.Add(c)
                                                                    For Each k As Control In c.Controls : walk(k) : Next
                                                                End Sub
                               walk(dlg)
                               ' A dialog counts as a save dialog when one of its combo boxes
                               ' already holds a name ending in .xlsx.
                               Dim name As Control = all.FirstOrDefault(Function(c) TypeOf c Is ComboBox AndAlso c.Text.EndsWith(".xlsx"))
                               Dim yes As Button = all.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes)
                               ' The checks run in this order, so the program's own dialog is
                               ' answered with OK even if it also has a Yes button or a file box.
                               If TypeOf dlg Is ComControl.ComHimaSubFormA Then
                                   ' BeginInvoke queues the press, so the Tick handler returns
                                   ' before the dialog closes and the waiting code resumes.
                                   dlg.BeginInvoke(Sub() Click(CType(dlg, ComControl.ComHimaSubFormA).btnOK))
                               ElseIf name IsNot Nothing Then
                                   name.Text = file
                                   ' First throws if no button's text contains "Save".
                                   dlg.BeginInvoke(Sub() all.OfType(Of Button)().First(Function(b) b.Text.Contains("Save")).PerformClick())
                               ElseIf yes IsNot Nothing Then
                                   dlg.BeginInvoke(Sub() yes.PerformClick())
                               Else
                                   dlg.BeginInvoke(Sub() dlg.Close())
                               End If
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' With both settings at 5, digits typed into a viewpoint map 5 to A, 4 to B and 1 to E, and a
    ''' typed E stays E. In the grade column (6), a typed 5 stays 5 and a typed E becomes 1.
    ''' </summary>
    <Fact>
    Public Sub FiveStepScaleTakesAToEAndGradesUpToFiveAndShowsTheirLabels()
        Dim db As clsDB = Setup()
        ' The UPDATE below changes only an existing row, so the screen is opened and closed once
        ' first. The 5-step results below depend on that row being there.
        Open(F_KoumuAyumiL.起動モード.通知表).Dispose()
        ' Both settings on the teacher's F_KantenSettei51 row are set to the text '5'.
        Exec(db, "UPDATE M_PRINT_DEFAULT SET S01 = '5', S02 = '5' WHERE TeacherId = @p0 AND Title = 'F_KantenSettei51'")
        ' Login runs again before the screen is reopened with the changed settings.
        Login(db)
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            Key(frm, 3, 3, Keys.D5)
            Key(frm, 3, 4, Keys.D1)
            Key(frm, 3, 5, Keys.E)
            Key(frm, 3, 6, Keys.D5)
            Key(frm, 4, 3, Keys.D4)
            Key(frm, 4, 6, Keys.E)
            Assert.Equal({"A", "E", "E", "5"}, Texts(frm, 3, 3, 4, 5, 6))
            Assert.Equal({"B", "1"}, Texts(frm, 4, 3, 6))
            ' Ticking chkDisp leaves the cell texts unchanged, as the repeated assertion shows.
            CType(Member(frm, "chkDisp"), CheckBox).Checked = True
            Assert.Equal({"A", "E", "E", "5"}, Texts(frm, 3, 3, 4, 5, 6))
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingClassSavesTheTypedMarksAndShowsTheOtherClass()
        Dim db As clsDB = Setup()
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            ' Types A into J2's first 国語 viewpoint (row 4, column 3).
            Key(frm, 4, 3, Keys.A)
            ' Only the class selection changes and no save is called. The row read after the
            ' screen closes therefore shows that switching class stored the typed mark.
            frm.cmbClass.SelectedIndex = frm.cmbClass.IndexOfValue("2026-0601")
            ' Row 3 now holds the only pupil of '2026-0601'.
            Assert.Equal("田中 誠", Sheet(frm).Cells(3, 1).Text)
        End Using
        ' Rows(0) fails if no row was stored. The mark is keyed by pupil, term 1, subject 1 and
        ' viewpoint 1100.
        Assert.Equal("A", db.Fill("SELECT Hyoka FROM D_AYUMI_HYOKA WHERE JidoId = 'J2' AND Gaki = 1 AND SubjectCd = 1 AND KantenCd = 1100").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ClearAnsweredYesEmptiesEveryPupilsMarksAndGrades()
        Dim db As clsDB = Setup()
        ' In 指導要録 mode, marks and grades go to D_SIDO_HYOKA and D_SIDO_HYOTEI, the tables counted
        ' at the end.
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.指導要録)
            Key(frm, 3, 3, Keys.A)
            Key(frm, 4, 6, Keys.D2)
            ' Saving before the clear puts a stored mark and grade in place, so the counts at the
            ' end show that the clear also reaches stored rows.
            Assert.True(CBool([Call](frm, "ProcExecute")))
            ' No file name is needed here: the clear's question is answered Yes, and any other
            ' dialog gets OK or is closed.
            Using t As Timer = Answer("")
                [Call](frm, "btnClear_Click", Nothing, EventArgs.Empty)
            End Using
            Assert.Equal({"", ""}, {Sheet(frm).Cells(3, 3).Text, Sheet(frm).Cells(4, 6).Text})
            ' Saving again writes the emptied grid.
            Assert.True(CBool([Call](frm, "ProcExecute")))
        End Using
        ' Cleared rows may remain in the table, so the count looks only for non-empty marks and,
        ' below, for positive grades.
        Assert.Equal(0L, CLng(db.Fill("SELECT COUNT(*) FROM D_SIDO_HYOKA WHERE Hyoka <> ''").Rows(0)(0)))
        Assert.Equal(0L, CLng(db.Fill("SELECT COUNT(*) FROM D_SIDO_HYOTEI WHERE Hyotei > 0").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub UnitsEvaluatedOnTheUnitScreenArePastedIntoTheViewpoints()
        Dim db As clsDB = Setup()
        ' The screen is opened and closed once before viewpoint 9000 is added with KantenSort 4.
        ' On the reopened screen, column 6 holds that viewpoint, as the stored 9000 mark at the
        ' end shows.
        Open(F_KoumuAyumiL.起動モード.通知表).Dispose()
        ' SyoshikiMei takes the teacher id through @p0.
        Exec(db, "INSERT INTO M_GAKUSYU_YOSU_SAVE (SyoshikiMei, Nen, Gaki, SubjectCd, KantenCd, KantenNm, HyojiFlg, KyokaSort, KantenSort) VALUES (@p0, 5, 1, 1, 9000, '単元評価', 1, 1, 4)")
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表)
            ' The unit evaluation button is shown. The unit screen is then opened directly and
            ' given the same C_TCN before Show.
            Assert.True(CType(Member(frm, "btnTangenHyoka"), Control).Visible)
            Using f As New PRJ_Ayumi.F_TangenHyoka
                f.C_TCN = frm.C_TCN
                f.Show()
                ' Adds two units, one bound to each of the first two entries of cmbKanten.
                For Each k As Integer In {0, 1}
                    f.txtTangenNm.Text = "単元" & k.ToString()
                    f.cmbKanten.SelectedIndex = k
                    Click(f.btnAdd)
                Next
                ' Each entry is {grid row, grid column, value}. Setting Value in code does not
                ' raise CellEndEdit, so it is raised by hand; DataGridViewCellEventArgs takes the
                ' column index before the row index.
                For Each v As Object() In {New Object() {0, 2, "a"}, New Object() {0, 3, "A"}, New Object() {1, 2, "C"}, New Object() {1, 3, "x"}}
                    f.grdTangen.Rows(CInt(v(0))).Cells(CInt(v(1))).Value = v(2)
                    [Call](f, "grdTangen_CellEndEdit", f.grdTangen, New DataGridViewCellEventArgs(CInt(v(1)), CInt(v(0))))
                Next
                ' OnCloseButton returns True here, and the two units it leaves behind are counted
                ' in M_TANGEN below.
                Assert.True(CBool([Call](f, "OnCloseButton")))
            End Using
            Assert.Equal(2L, CLng(db.Fill("SELECT COUNT(*) FROM M_TANGEN").Rows(0)(0)))
            Using t As Timer = Answer("")
                ' The paste fills the viewpoints from the stored units. J1 gets A in columns 3, 4
                ' and 6, J2 gets C in columns 3 and 6, and column 5 stays empty for both.
                [Call](frm, "btnPasteHyoka_Click", Nothing, EventArgs.Empty)
            End Using
            Assert.Equal({"A", "A", "", "A"}, Texts(frm, 3, 3, 4, 5, 6))
            Assert.Equal({"C", "", "", "C"}, Texts(frm, 4, 3, 4, 5, 6))
        End Using
        ' The pasted mark in the added viewpoint is stored for J1 under KantenCd 9000.
        Assert.Equal("A", db.Fill("SELECT Hyoka FROM D_AYUMI_HYOKA WHERE JidoId = 'J1' AND Gaki = 1 AND SubjectCd = 1 AND KantenCd = 9000").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CumulativeRecordPasteTakesTheTestBookThenTheUnitsAndKeepsTypedMarks()
        Dim db As clsDB = Setup()
        ' Unit 1 of 国語 is bound to viewpoints 1100 and 1200. The next statement holds its marks;
        ' the one after holds the test-book marks.
        Exec(db, "INSERT INTO M_TANGEN (TeacherId, Nen, Gaki, SubjectCd, TangenNo, TangenNm, KantenCd) VALUES (@p0, 5, 1, 1, 1, '物語', 1100), (@p0, 5, 1, 1, 1, '物語', 1200)")
        Exec(db, "INSERT INTO D_TANGEN_KANTEN (JidoId, Gaki, SubjectCd, TangenNo, KantenCd, Hyoka) VALUES ('J1', 1, 1, 1, 1100, 'B'), ('J2', 1, 1, 1, 1100, 'A'), ('J2', 1, 1, 1, 1200, 'B')")
        ' In the test book, J1 has A for 1100 where the unit gave B, and J2 has C for 1300, which
        ' no unit covers.
        Exec(db, "INSERT INTO D_TOKUTEN_HOJO (JidoId, Gaki, SubjectCd, KantenCd, Hyoka) VALUES ('J1', 1, 1, 1100, 'A'), ('J2', 1, 1, 1300, 'C')")
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.指導要録)
            ' A typed C for J2's viewpoint 1100, where the unit gave A.
            Key(frm, 4, 3, Keys.C)
            Using t As Timer = Answer("")
                [Call](frm, "btnPasteHyoka_Click", Nothing, EventArgs.Empty)
            End Using
            ' J1's 1100 takes the test book's A over the unit's B. Its 1200 and 1300 stay empty
            ' because neither source has a mark for J1 there.
            Assert.Equal({"A", "", ""}, Texts(frm, 3, 3, 4, 5))
            ' J2 keeps the typed C for 1100, takes B from the unit for 1200, and takes C from the
            ' test book for 1300.
            Assert.Equal({"C", "B", "C"}, Texts(frm, 4, 3, 4, 5))
        End Using
        Dim stored As DataTable = db.Fill("SELECT JidoId, KantenCd, Hyoka FROM D_SIDO_HYOKA WHERE Hyoka <> '' ORDER BY JidoId, KantenCd")
        ' D_SIDO_HYOKA keys the viewpoints as 11, 12 and 13, where the unit and test-book tables
        ' use 1100, 1200 and 1300. The rows are ordered by pupil, then viewpoint.
        Assert.Equal({"J1/11/A", "J2/11/C", "J2/12/B", "J2/13/C"}, stored.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "/" & r(1) & "/" & r(2)).ToArray())
    End Sub

    <Fact>
    Public Sub FindingsListWritesThePupilsFindings()
        Dim db As clsDB = Setup()
        ' Only J2 has findings for term 1.
        Exec(db, "INSERT INTO D_AYUMI_JIDO (JidoId, Gaki, Syoken) VALUES ('J2', 1, '係の仕事に責任をもって取り組みました。')")
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "ayumitools_" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' Answer types this path into the save dialog. The Using disposes the timer before the
        ' screen.
        Using frm As F_KoumuAyumiL = Open(F_KoumuAyumiL.起動モード.通知表), t As Timer = Answer(file)
            [Call](frm, "OnSyokenButton")
        End Using
        Using fs As New System.IO.FileStream(file, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim sh As NPOI.SS.UserModel.ISheet = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
            ' The findings column is found by its 総合所見 header in the second row (index 1); First
            ' throws if the header is missing.
            Dim col As Integer = sh.GetRow(1).Cells.First(Function(c) c.StringCellValue = "総合所見").ColumnIndex
            ' Row index 3 is J2's row, with the name in column index 1 and the findings under the
            ' header found above.
            Assert.Equal({"鈴木 花", "係の仕事に責任をもって取り組みました。"}, {sh.GetRow(3).GetCell(1).StringCellValue, sh.GetRow(3).GetCell(col).StringCellValue})
        End Using
    End Sub

End Class
