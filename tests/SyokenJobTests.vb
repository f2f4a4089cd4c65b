Imports System.Windows.Forms
Imports ComDB
Imports PRJ_KoumuRenkei

''' <summary>The findings screen's jobs beyond save and reload: an ending change for the chosen pupil, undo and redo by the buttons, the C4th export's cells.</summary>
Public Class SyokenJobTests

    Private Const CLASS_ID As String = "2026-0302"

    ''' <summary>
    ''' Creates an empty temp database with one year, teacher 301, a grade 3 class and two pupils
    ''' that have RenkeiNo values. It then logs in and sets the globals to that teacher, class,
    ''' grade 3 and term 2. The returned clsDB is used afterwards to read saved rows back.
    ''' </summary>
    Private Shared Function Setup() As clsDB
        Dim db As New clsDB(IO.Path.Combine(IO.Path.GetTempPath(), "syokenjob_" & Guid.NewGuid().ToString("N") & ".db"))
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'みどり小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES ('301', '佐藤 健一', 0)")
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 3, '2')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES ('301', @p0, 0)", CLASS_ID)
        ' S1 has MeiboNo 1 and S2 has MeiboNo 2, and the tests expect grid rows 1 and 2 to hold
        ' them in that order. R102 is checked later in the export.
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name, RenkeiNo) VALUES ('S1', @p0, 1, '森田 颯太', 'R101'), ('S2', @p0, 2, '林 さくら', 'R102')", CLASS_ID)
        ' The connection is closed before Login and before any form opens.
        db.DisConnect(True)
        DBGlobal.Login(db, "301")
        ComShare.GL.clsGlobal.G_TeacherId = "301"
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 3
        ' Term 2 matches the Gaki = 2 filter used when the first test reads rows back.
        ComShare.GL.clsGlobal.G_Gaki = 2
        Return db
    End Function

    ''' <summary>
    ''' Every form in this class opens with the 総合所見 data kind; only the mode differs.
    ''' </summary>
    Private Shared Function Open(ByVal mode As F_SyokenKoumu.起動モード) As F_SyokenKoumu
        Dim frm As New F_SyokenKoumu With {.ExecMode = mode, .DataType = F_SyokenKoumu.データ種別.総合所見}
        frm.Show()
        Return frm
    End Function

    Private Shared Function Grid(ByVal frm As F_SyokenKoumu) As ComSpread.ComSpread
        ' Only NonPublic is passed, so FpSpread1 is found only if it is non-public on
        ' F_SyokenKoumu.
        Return CType(GetType(F_SyokenKoumu).GetProperty("FpSpread1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), ComSpread.ComSpread)
    End Function

    ''' <summary>
    ''' Takes the first non-public instance method declared on F_SyokenKoumu itself with the given
    ''' name and invokes it with args. If overloads exist, the first one found wins. First throws
    ''' InvalidOperationException when no method has that name.
    ''' </summary>
    Private Shared Function [Call](ByVal frm As F_SyokenKoumu, ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(F_SyokenKoumu).GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly).First(Function(m) m.Name = name).Invoke(frm, args)
    End Function

    <Fact>
    Public Sub EndingChangeReachesOnlyTheChosenPupil()
        Dim db As clsDB = Setup()
        Using frm As F_SyokenKoumu = Open(F_SyokenKoumu.起動モード.指導要録)
            ' Both pupils get a finding, so the check can show that only the active row changes.
            Grid(frm).SetValue(1, 5, "係活動に取り組んだ。")
            Grid(frm).SetValue(2, 5, "読書に親しんだ。")
            Grid(frm).ActiveSheet.SetActiveCell(2, 5)
            ' What the button does once the dialog says OK (default: the chosen pupil, to です・ます調).
            [Call](frm, "SetJD_INFO")
            Using f As New PRJ_Sido.F_EndWordChangedSettei
                ' The settings dialog is newly constructed and never shown, so its default choices
                ' decide the change.
                ChangeWordFactory.getCreator(F_SyokenKoumu.起動モード.指導要録, frm).wordChanged(f)
            End Using
            ' The redisplay reloads the grid, so the check and the save below see the changed
            ' text.
            [Call](frm, "ProcSearch", ComControl.ComHimaFormB.画面表示理由.再表示, New Object() {})
            Assert.Equal("読書に親しみました。", Grid(frm).ActiveSheet.Cells(2, 5).Text)
            Assert.True(CBool([Call](frm, "ProcExecute")))
        End Using
        ' Ordered by JidoId, row 0 is S1, whose text must stay as typed, and row 1 is S2.
        Dim stored As DataTable = db.Fill("SELECT JidoId, Syoken FROM D_JIDO_INFO WHERE Gaki = 2 ORDER BY JidoId")
        Assert.Equal("係活動に取り組んだ。", stored.Rows(0)("Syoken").ToString())
        Assert.Equal("読書に親しみました。", stored.Rows(1)("Syoken").ToString())
    End Sub

    <Fact>
    Public Sub UndoAndRedoButtonsTakeBackAndMakeAgainTheTypedFinding()
        Setup()
        Using frm As F_SyokenKoumu = Open(F_SyokenKoumu.起動モード.指導要録)
            ' OnClick is protected on Control, so it is fetched by reflection and invoked to raise
            ' each button's Click directly.
            Dim onClick As Reflection.MethodInfo = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' The grid keeps an editor open; the finding is typed into row 1 as into a new editor there.
            Grid(frm).StopEdit(False)
            Grid(frm).ActiveSheet.SetActiveCell(1, 5)
            Grid(frm).StartEdit("係活動に取り組んだ。")
            ' Ending the edit with True commits the typed text, and the check below expects Undo
            ' to be enabled after that.
            Grid(frm).StopEdit(True)
            Assert.True(frm.btnUndo.Enabled)
            onClick.Invoke(frm.btnUndo, {EventArgs.Empty})
            ' Both values sit in one array so a failure reports them together: the cell is empty
            ' after Undo, and Redo is enabled.
            Assert.Equal({"", "True"}, {Grid(frm).ActiveSheet.Cells(1, 5).Text, frm.btnRedo.Enabled.ToString()})
            onClick.Invoke(frm.btnRedo, {EventArgs.Empty})
            Assert.Equal("係活動に取り組んだ。", Grid(frm).ActiveSheet.Cells(1, 5).Text)
        End Using
    End Sub

    <Fact>
    Public Sub C4thExportWritesEachPupilsFinding()
        Setup()
        ' The unique path is typed into the save dialog and then opened to read the workbook back.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "syokenjob_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using frm As F_SyokenKoumu = Open(F_SyokenKoumu.起動モード.通知表)
            Grid(frm).SetValue(2, 5, "読書に親しみました。")
            [Call](frm, "SetJD_INFO")
            ' The save dialog gets the path, the closing message is answered.
            Using t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub() AnswerDialogs(path)
                t.Start()
                [Call](frm, "ProcExcelC4")
            End Using
        End Using
        ' The file is opened read-only after the form is disposed.
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sheet As NPOI.SS.UserModel.ISheet = NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0)
            ' Row 0 holds the heading, and row index 2 holds pupil S2: RenkeiNo in column 0, name
            ' in column 4, finding in column 5.
            Assert.Equal("総合所見", sheet.GetRow(0).GetCell(5).StringCellValue)
            Assert.Equal("R102", sheet.GetRow(2).GetCell(0).StringCellValue)
            Assert.Equal("林 さくら", sheet.GetRow(2).GetCell(4).StringCellValue)
            Assert.Equal("読書に親しみました。", sheet.GetRow(2).GetCell(5).StringCellValue)
        End Using
    End Sub

    ''' <summary>Fills the file name of an open save dialog and presses its Save button; presses OK on a message.</summary>
    Private Shared Sub AnswerDialogs(ByVal path As String)
        ' ToList copies OpenForms first, because pressing a button can close a form and change the
        ' collection during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' A save dialog is recognized by exactly one combo box whose text ends in ".xlsx".
            Dim boxes As List(Of Control) = AllControls(f).Where(Function(c) TypeOf c Is ComboBox AndAlso c.Text.EndsWith(".xlsx")).ToList()
            Dim buttons As List(Of Button) = AllControls(f).OfType(Of Button)().ToList()
            If boxes.Count = 1 Then
                boxes(0).Text = path
                ' The Save button is matched by its English or Japanese text. First throws if
                ' neither is present.
                buttons.First(Function(b) b.Text = "Save" OrElse b.Text = "保存").PerformClick()
            ElseIf f.Modal AndAlso buttons.Count = 1 Then
                buttons(0).PerformClick()
            End If
        Next
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Recursive and lazy: each child is followed at once by all of its descendants, depth
        ' first, so controls nested in panels are found too.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) New Control() {c}.Concat(AllControls(c)))
    End Function

End Class
