Imports ComDB
Imports PRJ_KoumuRenkei
Imports NPOI.SS.UserModel
Imports System.Windows.Forms

''' <summary>
''' The grades screen (F_KoumuAyumiL, 通知表) exports the class's grades in the format of the registered
''' system (S01 of F_KoumuSettei): the export runs through OnExcelButton with its own dialogs answered
''' (国語 ticked, OK, the file name typed into the save dialog) and the pupil's marks are read where the
''' format puts them. The sample class (4年1組) has 国語 marks C/B/A and grade 2 for its first pupil in term 2.
''' </summary>
Public Class GradesExportJobTests

    Private Shared Function Setup(ByVal s01 As String) As clsDB
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "grades_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(file)
        db.Connect()
        db.RunScript(IO.File.ReadAllText(SampleFile(), Text.Encoding.UTF8))
        db.Execute("INSERT INTO M_PRINT_DEFAULT (TeacherId, Title, S01) VALUES ('101', 'F_KoumuSettei', @p0)", s01)
        For Each jido As String In {"2026040101", "2026040102"}
            db.Execute("INSERT INTO D_AYUMI_HYOKA (JidoId, Gaki, SubjectCd, KantenCd, Hyoka) VALUES (@p0, 2, 1, 1100, 'C'), (@p0, 2, 1, 1200, 'B'), (@p0, 2, 1, 1300, 'A')", jido)
            db.Execute("INSERT INTO D_AYUMI_HYOTEI (JidoId, Gaki, SubjectCd, Hyotei) VALUES (@p0, 2, 1, 2)", jido)
            db.Execute("INSERT INTO D_SIDO_HYOKA (JidoId, Gaki, SubjectCd, KantenCd, Hyoka) VALUES (@p0, 2, 1, 11, 'A'), (@p0, 2, 1, 12, 'C'), (@p0, 2, 1, 13, 'B')", jido)
            db.Execute("INSERT INTO D_SIDO_HYOTEI (JidoId, Gaki, SubjectCd, Hyotei) VALUES (@p0, 2, 1, 3)", jido)
        Next
        db.DisConnect(True)
        DBGlobal.Login(db, "101")
        ComShare.GL.clsGlobal.G_Nendo = DBGlobal.G_TC.Nendo
        ComShare.GL.clsGlobal.G_TeacherId = "101"
        ComShare.GL.clsGlobal.G_TeacherKbn = DBGlobal.G_TC.D_TC_INFO.TeacherKbn
        ComShare.GL.clsGlobal.G_ClassId = "2026-0401"
        ComShare.GL.clsGlobal.G_Nen = 4
        ComShare.GL.clsGlobal.G_Gaki = 2
        Return db
    End Function

    Private Shared Function SampleFile() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do While dir IsNot Nothing
            Dim p As String = IO.Path.Combine(dir, "stubs", "SampleData", "sample.sql")
            If IO.File.Exists(p) Then Return p
            dir = IO.Path.GetDirectoryName(dir)
        Loop
        Return "/work/main/stubs/SampleData/sample.sql"
    End Function

    ''' <summary>Answers the modal dialogs as a user would: ticks 国語 (or the named check or radio box) and
    ''' picks the named item of the subject list, if any, and presses OK on the settings dialog,
    ''' types the path into the save (or open) dialog and presses its button, closes messages.</summary>
    Private Shared Function Answer(ByVal path As String, Optional ByVal button As String = "btnOK", Optional ByVal subject As String = "chkSubjectCd1", Optional ByVal item As String = Nothing) As Windows.Forms.Timer
        Dim t As New Windows.Forms.Timer With {.Interval = 150}
        Dim done As New HashSet(Of System.Windows.Forms.Form)
        AddHandler t.Tick,
            Sub()
                Dim forms As List(Of System.Windows.Forms.Form) = Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(x) x.Visible AndAlso Not done.Contains(x)).ToList()
                Dim box As System.Windows.Forms.Form = forms.FirstOrDefault(Function(x) x.GetType().Name.Contains("MessageBox"))
                Dim fd As System.Windows.Forms.Form = forms.FirstOrDefault(Function(x) All(x).OfType(Of Button)().Any(Function(b) b.Text = "Save" OrElse b.Text = "Open"))
                Dim sub1 As System.Windows.Forms.Form = forms.OfType(Of ComControl.ComHimaSubFormA)().LastOrDefault()
                If box IsNot Nothing Then
                    box.Close()
                ElseIf fd IsNot Nothing Then
                    done.Add(fd)
                    All(fd).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                    All(fd).OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                ElseIf sub1 IsNot Nothing Then
                    done.Add(sub1)
                    Dim chk As Control = sub1.Controls.Find(subject, True).FirstOrDefault()
                    If chk IsNot Nothing AndAlso chk.Visible AndAlso chk.Enabled Then CObj(chk).Checked = True
                    If item IsNot Nothing Then
                        Dim cmb As ComboBox = DirectCast(sub1.Controls.Find("cmbSubjectCd", True)(0), ComboBox)
                        cmb.SelectedIndex = cmb.FindStringExact(item)
                    End If
                    Dim ok As Control = sub1.Controls.Find(button, True)(0)
                    ' Clicked after the tick returns, so the timer goes on answering the dialogs the click opens.
                    sub1.BeginInvoke(Sub() ok.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing).Invoke(ok, {EventArgs.Empty}))
                End If
            End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Runs a button's method of the grades screen with its dialogs answered (the file named by path).</summary>
    Private Shared Sub Run(ByVal method As String, ByVal path As String, Optional ByVal button As String = "btnOK", Optional ByVal mode As F_KoumuAyumiL.起動モード = F_KoumuAyumiL.起動モード.通知表, Optional ByVal subject As String = "chkSubjectCd1", Optional ByVal item As String = Nothing)
        Using frm As New F_KoumuAyumiL, t As Windows.Forms.Timer = Answer(path, button, subject, item)
            frm.ExecMode = mode
            frm.Show()
            Dim m As Reflection.MethodInfo = GetType(F_KoumuAyumiL).GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            m.Invoke(frm, If(m.GetParameters().Length = 0, Nothing, New Object() {Nothing, EventArgs.Empty}))
        End Using
    End Sub

    ''' <summary>Runs the Excel button of the grades screen and returns the sheet written to the file.</summary>
    Private Shared Function Export(ByVal s01 As String, ByVal ext As String, Optional ByVal method As String = "OnExcelButton", Optional ByVal mode As F_KoumuAyumiL.起動モード = F_KoumuAyumiL.起動モード.通知表) As ISheet
        Setup(s01)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "grades_" & Guid.NewGuid().ToString("N") & ext)
        Run(method, path, , mode)
        Return Book(path).GetSheetAt(0)
    End Function

    Private Shared Function Book(ByVal path As String) As IWorkbook
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Return WorkbookFactory.Create(fs)
        End Using
    End Function

    Private Shared Function Cell(ByVal sh As ISheet, ByVal a1 As String) As String
        Dim r As New NPOI.SS.Util.CellReference(a1)
        Dim c As ICell = sh.GetRow(r.Row)?.GetCell(r.Col)
        If c Is Nothing Then Return String.Empty
        Return If(c.CellType = CellType.Numeric, c.NumericCellValue.ToString(), c.StringCellValue)
    End Function

    <Fact>
    Public Sub C4PutsPupilsInRowsFromThree()
        Dim sh As ISheet = Export("1", ".xlsx")
        Assert.Equal({"K0001", "青木 大翔", "国語", "C", "B", "A", "2"}, {Cell(sh, "A3"), Cell(sh, "E3"), Cell(sh, "F1"), Cell(sh, "F3"), Cell(sh, "G3"), Cell(sh, "H3"), Cell(sh, "I3")})
    End Sub

    <Fact>
    Public Sub TeCompassLabelsItsHeaderAndPutsPupilsFromRow15()
        Dim sh As ISheet = Export("11", ".xlsx")
        Assert.Equal({"年度", "2026年度", "組", "1組", "国語", "社会"}, {Cell(sh, "A6"), Cell(sh, "B6"), Cell(sh, "A9"), Cell(sh, "B9"), Cell(sh, "D12"), Cell(sh, "H12")})
        Assert.Equal({"K0001", "青木 大翔", "C", "B", "A", "2"}, {Cell(sh, "A15"), Cell(sh, "C15"), Cell(sh, "D15"), Cell(sh, "E15"), Cell(sh, "F15"), Cell(sh, "G15")})
    End Sub

    <Fact>
    Public Sub ClarinetLabelsMatchItsColumns()
        Dim sh As ISheet = Export("7", ".xlsx")
        Assert.Equal({"連携№", "K0001", "氏名", "青木 大翔", "国語", "C", "2"}, {Cell(sh, "B3"), Cell(sh, "B4"), Cell(sh, "G3"), Cell(sh, "G4"), Cell(sh, "I2"), Cell(sh, "I4"), Cell(sh, "L4")})
    End Sub

    <Fact>
    Public Sub F1WritesASheetPerSubject()
        Dim sh As ISheet = Export("8", ".xlsx")
        Assert.Equal({"国語", "連携№", "K0001", "番号", "氏名", "青木 大翔", "C", "B", "A"}, {sh.SheetName, Cell(sh, "A4"), Cell(sh, "A5"), Cell(sh, "B4"), Cell(sh, "C4"), Cell(sh, "C5"), Cell(sh, "D5"), Cell(sh, "E5"), Cell(sh, "F5")})
    End Sub

    <Fact>
    Public Sub ElvebexPutsViewpointsInRowsAndTermsInColumns()
        Dim sh As ISheet = Export("5", ".xlsx")
        ' Without a saved setting the grade columns are left out: three term columns a pupil, 2学期 in the second.
        Assert.Equal({"K0001", "2学期", "国語", "知識・技能", "C", "B", "C"}, {Cell(sh, "H1"), Cell(sh, "I6"), Cell(sh, "F7"), Cell(sh, "G7"), Cell(sh, "I7"), Cell(sh, "I8"), Cell(sh, "L7")})
    End Sub

    <Fact>
    Public Sub MimenixPutsSubjectsInFixedColumns()
        Dim sh As ISheet = Export("4", ".xlsx")
        Assert.Equal({"国語", "青木 大翔", "C", "B", "A"}, {Cell(sh, "C6"), Cell(sh, "B8"), Cell(sh, "C8"), Cell(sh, "D8"), Cell(sh, "E8")})
    End Sub

    <Fact>
    Public Sub EduoWritesTheXlsTemplate()
        Dim sh As ISheet = Export("9", ".xls")
        Assert.Equal({"K0001", "青木 大翔", "C", "B", "A", "2"}, {Cell(sh, "A2"), Cell(sh, "E2"), Cell(sh, "F2"), Cell(sh, "G2"), Cell(sh, "H2"), Cell(sh, "I2")})
    End Sub

    <Fact>
    Public Sub OtherSystemsGetTheClassList()
        Dim sh As ISheet = Export("2", ".xlsx")
        Assert.Equal({"国語", "青木 大翔", "C", "B", "A", "2"}, {Cell(sh, "C2"), Cell(sh, "B4"), Cell(sh, "C4"), Cell(sh, "D4"), Cell(sh, "E4"), Cell(sh, "F4")})
    End Sub

    <Fact>
    Public Sub ListButtonWritesTheScreensList()
        Dim sh As ISheet = Export("1", ".xlsx", "btnExcelIchiran_Click")
        Assert.Equal({"国語", "青木 大翔", "C", "B", "A", "2"}, {Cell(sh, "C2"), Cell(sh, "B4"), Cell(sh, "C4"), Cell(sh, "D4"), Cell(sh, "E4"), Cell(sh, "F4")})
    End Sub

    <Fact>
    Public Sub TakenOutGradesEditedInTheWorkbookAreReadBack()
        Dim db As clsDB = Setup("1")
        ' An empty grade as the screen stores it (0): read back empty, it is not a change.
        db.Execute("INSERT INTO D_AYUMI_HYOTEI (JidoId, Gaki, SubjectCd, Hyotei) VALUES ('2026040103', 2, 1, 0)")
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "grades_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Run("btnExcelRW_Click", path, "btnWrite")
        ' Row 4 is the first pupil; D is 国語 知識・技能, G its grade.
        Dim wb As IWorkbook = Book(path)
        Assert.Equal({"2026040101", "C", "2"}, {Cell(wb.GetSheetAt(0), "A4"), Cell(wb.GetSheetAt(0), "D4"), Cell(wb.GetSheetAt(0), "G4")})
        wb.GetSheetAt(0).GetRow(3).GetCell(3).SetCellValue("A")
        Using fs As New IO.FileStream(path, IO.FileMode.Create) : wb.Write(fs) : End Using
        Run("btnExcelRW_Click", path, "btnRead")
        Assert.Equal("A", db.Fill("SELECT Hyoka FROM D_AYUMI_HYOKA WHERE JidoId = '2026040101' AND Gaki = 2 AND SubjectCd = 1 AND KantenCd = 1100").Rows(0)(0).ToString())
        Assert.Equal(0L, CLng(db.Fill("SELECT Hyotei FROM D_AYUMI_HYOTEI WHERE JidoId = '2026040103' AND Gaki = 2 AND SubjectCd = 1").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub SidoMimenixTitlesEachSubjectOverItsMarks()
        ' The record's subject names (F_SidoSubject) are kept S01 国語 ... S10 外国語.
        Dim sh As ISheet = Export("4", ".xlsx", , F_KoumuAyumiL.起動モード.指導要録)
        Assert.Equal({"国語", "社会", "A", "C", "B"}, {Cell(sh, "C6"), Cell(sh, "F6"), Cell(sh, "C8"), Cell(sh, "D8"), Cell(sh, "E8")})
    End Sub

    <Fact>
    Public Sub SidoC4AndElvebexHeadTheMarksOf社会With社会()
        For Each s01 As String In {"1", "5"}
            Dim db As clsDB = Setup(s01)
            db.Execute("INSERT INTO D_SIDO_HYOKA (JidoId, Gaki, SubjectCd, KantenCd, Hyoka) VALUES ('2026040101', 2, 2, 11, 'B')")
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "grades_" & Guid.NewGuid().ToString("N") & ".xlsx")
            Run("OnExcelButton", path, , F_KoumuAyumiL.起動モード.指導要録, "chkSubjectCd2")
            Dim sh As ISheet = Book(path).GetSheetAt(0)
            ' C4th: 社会 alone ticked, its block from F; Elvebex: every subject, 社会 after the three rows of 国語.
            Dim cells As String() = If(s01 = "1", {"F1", "F3"}, {"F10", "H10"})
            Assert.Equal({"社会", If(s01 = "1", "B", "Ｂ")}, {Cell(sh, cells(0)), Cell(sh, cells(1))})
        Next
    End Sub

    <Fact>
    Public Sub SidoElvebexPutsTheRecordsMarksInThePupilsColumns()
        Dim sh As ISheet = Export("5", ".xlsx", , F_KoumuAyumiL.起動モード.指導要録)
        Assert.Equal({"知識・技能", "要録", "Ａ", "３", "Ｃ"}, {Cell(sh, "G7"), Cell(sh, "H6"), Cell(sh, "H7"), Cell(sh, "I7"), Cell(sh, "H8")})
        ' Each subject's key stands in D beside its name in F (three viewpoint rows a subject).
        Assert.Equal({"502", "国語", "504", "社会", "506", "算数"}, {Cell(sh, "D7"), Cell(sh, "F7"), Cell(sh, "D10"), Cell(sh, "F10"), Cell(sh, "D13"), Cell(sh, "F13")})
        ' Each subject's grade (I) is merged over its own three rows, also where the next subject's grade is the same.
        For Each top As Integer In {6, 9, 12, 15}
            Assert.Contains(sh.MergedRegions, Function(m) m.FirstColumn = 8 AndAlso m.FirstRow = top AndAlso m.LastRow = top + 2)
        Next
        ' One subject a workbook (教科ごと): the key in F beside the name in G of each pupil's row.
        For Each subject As String In {"社会", "算数"}
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "grades_" & Guid.NewGuid().ToString("N") & ".xlsx")
            Run("OnExcelButton", path, , F_KoumuAyumiL.起動モード.指導要録, "rdbAll2", subject)
            Dim one As ISheet = Book(path).GetSheetAt(0)
            Assert.Equal({If(subject = "社会", "504", "506"), subject}, {Cell(one, "F2"), Cell(one, "G2")})
        Next
    End Sub

    <Fact>
    Public Sub SidoPrintDrawsTheStampBoxesOnALandscapePage()
        Dim db As clsDB = Setup("1")
        db.Execute("INSERT INTO M_PRINT_DEFAULT (TeacherId, Title, S01, S02, S03, S04) VALUES ('101', 'KeninSido', '3', '校長', '教頭', '担任')")
        DBGlobal.Login(db, "101")
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "gradesprint_" & Guid.NewGuid().ToString("N"))
        FarPoint.Win.Spread.FpSpread.PrintOutputFolder = folder
        Run("btnPrintIchiran_Click", "", , F_KoumuAyumiL.起動モード.指導要録)
        Using bmp As New System.Drawing.Bitmap(IO.Directory.GetFiles(folder, "*_p1.png").Single())
            ' Three boxes of 60 end at x = 1112 (KENIN_X_A4_U + 60), from y = 10 to 90.
            Assert.True(bmp.Width > bmp.Height)
            Assert.Equal({True, True, True}, {bmp.GetPixel(1112, 50).GetBrightness() < 0.3, bmp.GetPixel(932, 50).GetBrightness() < 0.3, bmp.GetPixel(1000, 90).GetBrightness() < 0.3})
        End Using
    End Sub

End Class
