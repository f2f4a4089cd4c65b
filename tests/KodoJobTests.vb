Imports ComDB
Imports System.Windows.Forms
Imports NPOI.SS.UserModel

''' <summary>
''' The behaviour-record (行動の記録) export of the cumulative record: the screen's linkage button,
''' the menu's handler and the export of the registered system, answered as a teacher would.
''' </summary>
Public Class KodoJobTests

    ''' <summary>
    ''' Teacher id used in the inserts, in Login and in the globals; they must agree for the screen
    ''' to find its class.
    ''' </summary>
    Private Const TEACHER As String = "205"
    ''' <summary>
    ''' Class id shared by M_CLASS, M_TEACHER_CLASS, D_JIDO and the G_ClassId global.
    ''' </summary>
    Private Const CLASS_ID As String = "2026-0502"

    ''' <summary>
    ''' A class of three pupils (5年2組, the second transferred out) with behaviour ratings for the
    ''' year, the system code registered, and the screen opened from the menu as item 7 does.
    ''' </summary>
    Private Shared Function Open(ByVal code As String, ByVal menu As PRJ_KoumuRenkei.F_KoumuMenu) As PRJ_JidouKatsudo.F_JIDOU_KATSUDOI
        ' A new database file per call keeps the tests from seeing each other's rows.
        Dim db As New clsDB(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "kodotests_" & Guid.NewGuid().ToString("N") & ".db"))
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '佐藤 一郎', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 5, '2')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, @p1, 0)", TEACHER, CLASS_ID)
        ' J2 has TenFlg 1, the transferred pupil; every export assertion below expects only J1 and
        ' J3.
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name, RenkeiNo, TenFlg) VALUES ('J1', @p0, 1, '井上 陽太', 'R501', 0), " &
                   "('J2', @p0, 2, '小林 翔', 'R502', 1), ('J3', @p0, 3, '中村 葵', 'R503', 0)", CLASS_ID)
        ' Gaki 9 matches G_Gaki below. Koudou1 and Koudou3 become the first and third behaviour
        ' columns, so J1 exports as "○", "", "○" and J3 as "", "", "○".
        db.Execute("INSERT INTO D_JIDO_INFO (JidoId, Gaki, Koudou1, Koudou3) VALUES ('J1', 9, '○', '○'), ('J2', 9, '○', ''), ('J3', 9, '', '○')")
        ' S01 under title F_KoumuSettei is the registered system code that decides the export
        ' layout: 1, 9 and 11 export, while 5 refuses.
        db.Execute("INSERT INTO M_PRINT_DEFAULT (TeacherId, Title, S01) VALUES (@p0, 'F_KoumuSettei', @p1)", TEACHER, code)
        db.DisConnect(True)
        ' Login runs after DisConnect on the closed db object, as in the other setups of these
        ' tests.
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_TeacherId = TEACHER
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 5
        ComShare.GL.clsGlobal.G_Gaki = 9
        Dim f As New PRJ_JidouKatsudo.F_JIDOU_KATSUDOI With {.MenuNo = ComShare.CS.clsCst.メニューNO.校務支援指導要録, .ExecMode = 3}
        ' Stores the form in the menu's private property, so the menu holds this screen as its
        ' behaviour-record screen during the export.
        GetType(PRJ_KoumuRenkei.F_KoumuMenu).GetProperty("_行動の記録_指導要録", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(menu, f)
        f.Show()
        ' The box is checked after Show, yet the export assertions still expect J2 to be absent.
        f.chkTenFlg.Checked = True
        Return f
    End Function

    ''' <summary>
    ''' Answers the dialogs the export opens: OK on the program's own dialogs, the file name typed
    ''' into the save dialog and saved, and any message closed.
    ''' </summary>
    Private Shared Function Answer(ByVal file As String) As Timer
        ' A Windows Forms timer ticks through the message loop. It keeps firing while ProcRenkei
        ' waits inside a modal dialog's loop, which is how the dialogs get answered.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               ' Only the most recently opened modal form is handled per tick;
                               ' with none open the tick does nothing.
                               Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                               If dlg Is Nothing Then Exit Sub
                               Dim all As New List(Of Control)
                               ' Recursive walk over the whole control tree, so the file-name
                               ' combo and Save button are found even inside nested containers.
                               Dim walk As Action(Of Control) = Sub(c)
                                                                    all.Add(c)
                                                                    For Each k As Control In c.Controls : walk(k) : Next
                                                                End Sub
                               walk(dlg)
                               ' The save dialog is recognised by a ComboBox whose text already
                               ' ends in .xlsx or .xls.
                               Dim name As Control = all.FirstOrDefault(Function(c) TypeOf c Is ComboBox AndAlso (c.Text.EndsWith(".xlsx") OrElse c.Text.EndsWith(".xls")))
                               If TypeOf dlg Is ComControl.ComHimaSubFormA Then
                                   ' The protected Control.OnClick is invoked by reflection so the
                                   ' OK handler runs whatever the type of btnOK is.
                                   GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(CType(dlg, ComControl.ComHimaSubFormA).btnOK, {EventArgs.Empty})
                               ElseIf name IsNot Nothing Then
                                   name.Text = file
                                   ' First throws if no button's text contains "Save", which would
                                   ' fail the tick instead of the save.
                                   all.OfType(Of Button)().First(Function(b) b.Text.Contains("Save")).PerformClick()
                               Else
                                   ' Any other modal form, such as a message box, is simply
                                   ' closed.
                                   dlg.Close()
                               End If
                           End Sub
        ' The timer is returned running; the caller's Using disposes it once the export returns.
        t.Start()
        Return t
    End Function

    Private Shared Function Export(ByVal code As String, ByVal ext As String) As ISheet
        ' The extension must match the format the registered system writes, because
        ' WorkbookFactory opens the file by its content.
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "kodotests_" & Guid.NewGuid().ToString("N") & ext)
        ' Disposal runs in reverse: timer, then form, then menu, so the answering stops before the
        ' forms go away.
        Using menu As New PRJ_KoumuRenkei.F_KoumuMenu, f As PRJ_JidouKatsudo.F_JIDOU_KATSUDOI = Open(code, menu), t As Timer = Answer(file)
            Assert.True(f.ProcRenkei())
        End Using
        Using fs As New System.IO.FileStream(file, System.IO.FileMode.Open)
            Return WorkbookFactory.Create(fs).GetSheetAt(0)
        End Using
    End Function

    Private Shared Function Row(ByVal sh As ISheet, ByVal r As Integer, ByVal c1 As Integer, ByVal c2 As Integer) As String()
        ' Returns cells c1 through c2 inclusive of row r as text, with "" for a missing row or
        ' cell; for example, Row(sh, 1, 0, 7) gives eight strings.
        Return Enumerable.Range(c1, c2 - c1 + 1).Select(Function(c) If(sh.GetRow(r)?.GetCell(c)?.ToString(), "")).ToArray()
    End Function

    <Fact>
    Public Sub C4ExportWritesTheItemNamesAndTheRatingsOfThePupilsStillInClass()
        Dim sh As ISheet = Export("1", ".xlsx")
        ' Code 1 layout: headings in row 0, columns 5 to 7. Each pupil row holds number, grade,
        ' class, list number and name, then the three ratings.
        Assert.Equal({"基本的な生活習慣", "健康・体力の向上", "自主・自律"}, Row(sh, 0, 5, 7))
        Assert.Equal({"R501", "5", "2", "1", "井上 陽太", "○", "", "○"}, Row(sh, 1, 0, 7))
        Assert.Equal({"R503", "5", "2", "3", "中村 葵", "", "", "○"}, Row(sh, 2, 0, 7))
        ' Row 3 has no first cell: two pupils are written and J2 is left out.
        Assert.Null(sh.GetRow(3)?.GetCell(0))

        ' Another system refuses the export.
        Using menu As New PRJ_KoumuRenkei.F_KoumuMenu, f As PRJ_JidouKatsudo.F_JIDOU_KATSUDOI = Open("5", menu), t As Timer = Answer("")
            Assert.False(f.ProcRenkei())
        End Using
    End Sub

    <Fact>
    Public Sub TeCompassExportLeavesTheTransferredPupilOut()
        Dim sh As ISheet = Export("11", ".xlsx")
        ' For code 11 the headings sit in row 13 and there are no grade or class columns, only
        ' number, list number and name.
        Assert.Equal({"連携番号", "番号", "氏名", "基本的な生活習慣", "健康・体力の向上", "自主・自律"}, Row(sh, 13, 0, 5))
        Assert.Equal({"R501", "1", "井上 陽太", "○", "", "○"}, Row(sh, 14, 0, 5))
        Assert.Equal({"R503", "3", "中村 葵", "", "", "○"}, Row(sh, 15, 0, 5))
        Assert.Equal("", If(sh.GetRow(16)?.GetCell(0)?.ToString(), ""))
    End Sub

    <Fact>
    Public Sub TheGridOpensNoEditorOfItsOwnAndAKeyMarksTheStoredRecord()
        Using menu As New PRJ_KoumuRenkei.F_KoumuMenu, f As PRJ_JidouKatsudo.F_JIDOU_KATSUDOI = Open("1", menu)
            ' Selects the fourth column of the third grid row; the assertion reads the stored
            ' record of J3 for the same cell.
            f.grdKodo.CurrentCell = f.grdKodo.Rows(2).Cells(3)
            ' Mono's grid begins an edit of its own on a double-click or a key.
            Assert.False(f.grdKodo.BeginEdit(True))
            ' The key goes through the protected OnKeyPress; any character, here "q", marks the
            ' cell rather than being typed into it.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.grdKodo, {New KeyPressEventArgs("q"c)})
            ' The cell and J3's stored Kodo(2) must both read "○", so the keypress writes to the
            ' record as well as the grid.
            Assert.Equal({"○", "○"}, {CStr(f.grdKodo.CurrentCell.Value), f.C_CL.L_JD_INFO.FindData(9, "J3").Kodo(2)})
        End Using
    End Sub

    <Fact>
    Public Sub EduoExportWritesTheBehaviourColumnsOfThePupilsStillInClass()
        Dim sh As ISheet = Export("9", ".xls")
        ' The first behaviour heading is searched for in row 0, and the three ratings are read
        ' from that column onward.
        Dim c As Integer = Enumerable.Range(0, sh.GetRow(0).LastCellNum).First(Function(i) sh.GetRow(0).GetCell(i)?.ToString() = "基本的な生活習慣")
        ' In this layout the linkage number is in column 0 and the name in column 4.
        Assert.Equal({"R501", "井上 陽太"}, {Row(sh, 1, 0, 0)(0), Row(sh, 1, 4, 4)(0)})
        Assert.Equal({"○", "", "○"}, Row(sh, 1, c, c + 2))
        Assert.Equal({"R503", "中村 葵"}, {Row(sh, 2, 0, 0)(0), Row(sh, 2, 4, 4)(0)})
        Assert.Equal({"", "", "○"}, Row(sh, 2, c, c + 2))
        ' Row 3 reads "", so again only J1 and J3 are written.
        Assert.Equal("", Row(sh, 3, 0, 0)(0))
    End Sub

End Class
