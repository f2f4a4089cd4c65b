Imports ComDB
Imports PRJ_KoumuRenkei

''' <summary>School life (学校生活のようす): the items set in F_SeikatuSettei, the marks of F_KoumuSeikatu.</summary>
Public Class SeikatuJobTests

    ''' <summary>
    ''' Setup's inserted rows and its globals both use these IDs.
    ''' </summary>
    Private Const TEACHER As String = "101"
    Private Const CLASS_ID As String = "2026-0401"

    ''' <summary>A new database with a class of two pupils (4年), the whole year (9) chosen, symbols G/S/N.</summary>
    Private Shared Function Setup() As clsDB
        ' A fresh GUID-named file in the temp folder gives each test an empty database of its own.
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "seikatu_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '山田 花子', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 4, '1')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, @p1, 0)", TEACHER, CLASS_ID)
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name) VALUES ('J1', @p0, 1, '青木 大翔'), ('J2', @p0, 2, '石井 結衣')", CLASS_ID)
        ' No item rows are inserted here, so the standard items the settings screen shows come
        ' from the screen itself.
        db.DisConnect(True)
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_TeacherId = TEACHER
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 4
        ' Term 9 is the whole year, and the saved rows queried below carry Gaki = 9.
        ComShare.GL.clsGlobal.G_Gaki = 9
        ' G, S and N are set only on the in-memory G_TC entry and are never saved. The totals
        ' asserted later count marks under these symbols, and a second Login reloads the entry
        ' without them.
        Dim def As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
        def.S01 = "G" : def.S02 = "S" : def.S03 = "N"
        Return db
    End Function

    ''' <summary>
    ''' Reads a private instance field whose name is the given one with a leading underscore, so
    ''' "sprData" reads _sprData. GetField returns Nothing for a missing name and the call then
    ''' throws, which fails the test.
    ''' </summary>
    Private Shared Function Field(Of T)(ByVal frm As Object, ByVal name As String) As T
        Return CType(frm.GetType().GetField("_" & name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), T)
    End Function

    ''' <summary>
    ''' Invokes a non-public, parameterless instance method by name, such as SaveData, as the form's
    ''' own buttons would.
    ''' </summary>
    Private Shared Sub Run(ByVal frm As Object, ByVal method As String)
        frm.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing)
    End Sub

    <Fact>
    Public Sub ItemsSetAndMovedInTheSettingsHeadTheEntryScreen()
        Dim db As clsDB = Setup()
        Using frm As New F_SeikatuSettei
            ' Show raises the form's Load, which fills the grid before it is read.
            frm.Show()
            Dim spr As SeikatuYosuSetteiSpread = Field(Of SeikatuYosuSetteiSpread)(frm, "sprData")
            ' The standard ten items are shown, rows 11 to 25 are free.
            Assert.Equal("基本的な生活習慣", spr.ActiveSheet.Cells(1, 3).Text)
            ' Row 11 is the first free row: column 1 is its tick and column 3 its item text.
            spr.ActiveSheet.Cells(11, 1).Value = True
            spr.ActiveSheet.Cells(11, 3).Value = "読書"
            ' With row 11 active, MoveUpDown(False) moves the item up one place, so it is saved
            ' with Sort 10.
            spr.ActiveSheet.SetActiveCell(11, 3)
            spr.MoveUpDown(False)
            Run(frm, "SaveData")
        End Using
        ' RenNo stays at the row number 11, while Sort records the new position 10.
        Dim saved As DataTable = db.Fill("SELECT Komoku, Sort FROM M_SEIKATSU_YOSU_SAVE WHERE Gaki = 9 AND RenNo = 11")
        Assert.Equal("読書", saved.Rows(0)("Komoku").ToString())
        Assert.Equal(10, CInt(saved.Rows(0)("Sort")))

        Using frm As New F_KoumuSeikatu
            frm.Show()
            Dim spr As SeikatuMainSpread = Field(Of SeikatuMainSpread)(frm, "sprData")
            ' Items from column 3 in their order: the tenth is the moved one, eleven in all.
            Assert.Equal("読書", spr.ActiveSheet.Cells(1, 12).Text)
            Assert.Equal("公共心・公徳心", spr.ActiveSheet.Cells(1, 13).Text)
            ' Eleven item columns plus 6 others make 17 columns.
            Assert.Equal(11 + 6, spr.ActiveSheet.ColumnCount)
        End Using
    End Sub

    <Fact>
    Public Sub ATeachersTwoStoredItemsStayPutBesideTheEmptyRowsAndAreSaved()
        Dim db As clsDB = Setup()
        ' The teacher already has two stored year items, in rows 1 and 2.
        db.Execute("INSERT INTO M_SEIKATSU_YOSU_SAVE (TeacherId, Nen, Gaki, RenNo, Komoku, Sort) VALUES (@p0, 4, 9, 1, '読書', 1), (@p0, 4, 9, 2, '運動', 2)", TEACHER)
        Using frm As New F_SeikatuSettei
            frm.Show()
            Dim spr As SeikatuYosuSetteiSpread = Field(Of SeikatuYosuSetteiSpread)(frm, "sprData")
            ' Row 2 is moved down with MoveUpDown(True), then row 3 is moved up with
            ' MoveUpDown(False), which leaves 運動 back in row 2.
            spr.ActiveSheet.SetActiveCell(2, 3)
            spr.MoveUpDown(True)
            spr.ActiveSheet.SetActiveCell(3, 3)
            spr.MoveUpDown(False)
            Assert.Equal("運動", spr.ActiveSheet.Cells(2, 3).Text)
            Run(frm, "SaveData")
        End Using
        ' Only the two stored items are saved; the blank rows beside them add no rows.
        Assert.Equal(2, CInt(db.Fill("SELECT COUNT(*) AS n FROM M_SEIKATSU_YOSU_SAVE WHERE Gaki = 9").Rows(0)("n")))
    End Sub

    <Fact>
    Public Sub ATeacherWithNoStoredSymbolsGetsTheProgramsOwn()
        Dim db As clsDB = Setup()
        ' A second Login reloads G_TC from the database and drops the G/S/N that Setup set in
        ' memory, so the teacher has no stored symbols.
        DBGlobal.Login(db, TEACHER)
        Using frm As New F_KoumuSeikatu
            frm.Show()
            Dim spr As SeikatuMainSpread = Field(Of SeikatuMainSpread)(frm, "sprData")
            ' The search starts at row index 2 for the row whose column-1 Tag is 9, the year row.
            ' Equals(Object, Object) compares the boxed Tag with 9, and First throws if no row
            ' matches.
            Dim row As Integer = Enumerable.Range(2, spr.ActiveSheet.RowCount - 2).First(Function(r) Equals(spr.ActiveSheet.Cells(r, 1).Tag, 9))
            spr.ActiveSheet.SetActiveCell(row, 3)
            ' The protected key handler of FpSpread is invoked through reflection to act as typing
            ' z in the year cell of the first item. The cell then shows ◎.
            GetType(FarPoint.Win.Spread.FpSpread).GetMethod("OnEditingControlKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(spr, {New Windows.Forms.KeyPressEventArgs("z"c)})
            Assert.Equal("◎", spr.ActiveSheet.Cells(row, 3).Text)
        End Using
        Using dlg As New F_SeikatsuInputAll
            dlg.Show()
            ' The all-input dialog lists the program's own three symbols in this order.
            Assert.Equal({"◎", "〇", "△"}, Field(Of Windows.Forms.ComboBox)(dlg, "cmbHyoka").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub MarksSetForAllAreCountedSavedAndShownAgain()
        Dim db As clsDB = Setup()
        Using frm As New F_KoumuSeikatu
            frm.Show()
            Dim spr As SeikatuMainSpread = Field(Of SeikatuMainSpread)(frm, "sprData")
            ' Every pupil and item gets B. The totals rows sit at the bottom: RowCount - 3 counts
            ' the first symbol (0) and RowCount - 2 the second (2).
            spr.SetAllHyoka("B")
            ' Totals of the first item: none G, two S, none N.
            Assert.Equal("2", spr.ActiveSheet.Cells(spr.ActiveSheet.RowCount - 2, 3).Text)
            Assert.Equal("0", spr.ActiveSheet.Cells(spr.ActiveSheet.RowCount - 3, 3).Text)
            Run(frm, "SaveData")
        End Using
        ' 2 pupils × 10 standard items = 20 year rows with B.
        Assert.Equal(20, CInt(db.Fill("SELECT COUNT(*) AS n FROM D_AYUMI_SEIKATSU WHERE Gaki = 9 AND Hyoka = 'B'").Rows(0)("n")))

        Using frm As New F_KoumuSeikatu
            frm.Show()
            Dim spr As SeikatuMainSpread = Field(Of SeikatuMainSpread)(frm, "sprData")
            ' After reopening, the third item (column 5) shows the same total of 2, so the saved
            ' marks are read back.
            Assert.Equal("2", spr.ActiveSheet.Cells(spr.ActiveSheet.RowCount - 2, 5).Text)
        End Using
    End Sub

    <Fact>
    Public Sub YearMarksArePastedFromTheTermsKeepingThoseEntered()
        Dim db As clsDB = Setup()
        ' Term marks: J1 item 1 has A in term 1 and B in term 3; J2 item 1 has C in term 1 and
        ' item 3 has B. J2 also already has a year mark A for item 1.
        db.Execute("INSERT INTO D_AYUMI_SEIKATSU (JidoId, Gaki, RenNo, Hyoka) VALUES ('J1',1,1,'A'),('J1',3,1,'B'),('J2',1,1,'C'),('J2',1,3,'B'),('J2',9,1,'A')")
        Using frm As New F_KoumuSeikatu
            frm.Show()
            Dim cls As New PRJ_Ayumi.clsGakusyuYosu With {.C_DB = DBGlobal.G_DB, .C_SY = DBGlobal.G_SY, .C_TC = DBGlobal.G_TC, .C_TCN = frm.C_TCN, .C_CL = frm.C_CL,
                .NenkanPasteExecMode = PRJ_Ayumi.F_AyumiPasteNenkan.起動モード._9_校務支援用}
            ' Expected result: J1 item 1 gets B (a tie, won by term 3); J2 item 1 keeps its
            ' entered A instead of C; J2 item 3 takes its only mark B.
            cls.PasteNenkanHyoka(PRJ_Ayumi.F_AyumiPasteNenkan.貼り付け元.学期, False)
        End Using
        ' Each row is the concatenation of JidoId, RenNo and Hyoka, so J11B reads as J1, item 1,
        ' B.
        Dim rows As DataTable = db.Fill("SELECT JidoId || RenNo || Hyoka AS v FROM D_AYUMI_SEIKATSU WHERE Gaki = 9 AND Hyoka <> '' ORDER BY JidoId, RenNo")
        ' A tie gives the later term's mark; a year mark already entered stays.
        Assert.Equal({"J11B", "J21A", "J23B"}, rows.Rows.Cast(Of DataRow)().Select(Function(r) r("v").ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub MenuDeleteAndClearEmptyTheYearOnly()
        Dim db As clsDB = Setup()
        ' This term-1 mark must survive the year-only delete and clear.
        db.Execute("INSERT INTO D_AYUMI_SEIKATSU (JidoId, Gaki, RenNo, Hyoka) VALUES ('J1',1,1,'A')")
        Using frm As New F_KoumuSeikatu
            frm.Show()
            Dim spr As SeikatuMainSpread = Field(Of SeikatuMainSpread)(frm, "sprData")
            ' Marking all with A gives 20 year rows before the delete.
            spr.SetAllHyoka("A")
            Dim row As Integer = Enumerable.Range(2, spr.ActiveSheet.RowCount - 2).First(Function(r) Equals(spr.ActiveSheet.Cells(r, 1).Tag, 9))
            spr.ActiveSheet.SetActiveCell(row, 3)
            ' The context menu is the private _menu field declared on ComSpread, so it is looked
            ' up on that type rather than on spr's own type.
            Dim menu As Windows.Forms.ContextMenuStrip = CType(GetType(ComSpread.ComSpread).GetField("_menu", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(spr), Windows.Forms.ContextMenuStrip)
            ' 削除 empties the active year cell of the first item. DoValidatingEvent commits the
            ' edit before saving, leaving 20 - 1 = 19 A rows.
            menu.Items.Cast(Of Windows.Forms.ToolStripItem)().First(Function(i) i.Text = "削除").PerformClick()
            spr.DoValidatingEvent()
            Run(frm, "SaveData")
            Assert.Equal(19, CInt(db.Fill("SELECT COUNT(*) AS n FROM D_AYUMI_SEIKATSU WHERE Gaki = 9 AND Hyoka = 'A'").Rows(0)("n")))
            ' ClearHyoka empties the remaining year marks. The final count of 1 non-empty mark is
            ' J1's term-1 A.
            spr.ClearHyoka()
            Run(frm, "SaveData")
        End Using
        Assert.Equal(1, CInt(db.Fill("SELECT COUNT(*) AS n FROM D_AYUMI_SEIKATSU WHERE Hyoka <> ''").Rows(0)("n")))
    End Sub

    <Fact>
    Public Sub PreviousTermItemsAreCopiedAndTheirTextCleared()
        Dim db As clsDB = Setup()
        ' Term 1 is set before the screen opens, so the first save writes term-1 items.
        ComShare.GL.clsGlobal.G_Gaki = 1
        Using frm As New F_SeikatuSettei
            frm.Show()
            Dim spr As SeikatuYosuSetteiSpread = Field(Of SeikatuYosuSetteiSpread)(frm, "sprData")
            spr.ActiveSheet.Cells(11, 1).Value = True
            spr.ActiveSheet.Cells(11, 3).Value = "読書"
            Run(frm, "SaveData")
        End Using
        ComShare.GL.clsGlobal.G_Gaki = 2
        Using frm As New F_SeikatuSettei
            frm.Show()
            Dim spr As SeikatuYosuSetteiSpread = Field(Of SeikatuYosuSetteiSpread)(frm, "sprData")
            ' The paste-from-previous-term handler is invoked directly with a Nothing sender,
            ' copying term 1's items into term 2.
            frm.GetType().GetMethod("btnPasteGaki_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
            Assert.Equal("読書", spr.ActiveSheet.Cells(11, 3).Text)
            ' ClearHyokaKomoku empties the text but keeps the item names: row 1 is saved with its
            ' name and an empty Yosu, and row 11 keeps 読書.
            spr.ClearHyokaKomoku()
            Run(frm, "SaveData")
        End Using
        Dim saved As DataTable = db.Fill("SELECT RenNo, Komoku, Yosu FROM M_SEIKATSU_YOSU_SAVE WHERE Gaki = 2 AND RenNo IN (1, 11) ORDER BY RenNo")
        Assert.Equal("基本的な生活習慣", saved.Rows(0)("Komoku").ToString())
        Assert.Equal("", saved.Rows(0)("Yosu").ToString())
        Assert.Equal("読書", saved.Rows(1)("Komoku").ToString())
    End Sub

End Class
