Imports System.Windows.Forms
Imports System.Reflection
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel
Imports PRJ_KoumuRenkei

''' <summary>
''' The special-activities screen's jobs through its own code: a stored choice kept when the copy
''' mode is switched with an editor open, the Excel list with its stamp boxes, and the Excel
''' take-out and read-back of the screen's activities.
''' </summary>
Public Class SougouJobTests

    ''' <summary>
    ''' Row index 3 is the first pupil row in the screen's grids.
    ''' </summary>
    Private Const ROW As Integer = 3        ' the first pupil row, below the three heading rows
    ''' <summary>
    ''' This pupil ID is used by the inserted D_JIDO_INFO and D_MIMAMORI rows and by Stored.
    ''' </summary>
    Private Const JIDO As String = "2026040101"

    Private Shared Sub NewDatabase()
        ' Each test builds a new GUID-named temp database.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "sougoujob_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New ComDB.clsDB(file)
        db.Connect()
        Try
            ' sample.sql sits four directories above the test binaries, under stubs/SampleData.
            ' The extra rows add item names, a term-2 record for JIDO, a note to paste, and the
            ' Kenin print default whose 校長 and 担任 texts appear in the stamp boxes.
            db.RunScript(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "SampleData", "sample.sql"), Text.Encoding.UTF8))
            db.RunScript("INSERT INTO M_KOMOKU (TeacherId, KomokuKbn, Sort, KomokuNm, KomokuRk) VALUES ('101', 1, 1, '学級委員', '委員'), ('101', 3, 1, '科学クラブ', '科学');" &
                         "INSERT INTO D_JIDO_INFO (JidoId, Gaki, Gkatsu, GkatsuM, TSyoken) VALUES ('" & JIDO & "', 2, '委員', '朝の会の司会をした。', '明るく過ごした。');" &
                         "INSERT INTO D_MIMAMORI (JidoId, KirokuDate, Comment, TeacherId) VALUES ('" & JIDO & "', '2026/06/01', '落とし物を届けた。', '101');" &
                         "INSERT INTO M_PRINT_DEFAULT (TeacherId, Title, S01, S02, S03) VALUES ('101', 'Kenin', '2', '校長', '担任');")
            ' Login and the globals point the screen at teacher 101, class 2026-0401, grade 4 and
            ' term 2, matching the D_JIDO_INFO row's Gaki 2.
            ComDB.DBGlobal.Login(db, "101")
            ComShare.GL.clsGlobal.G_Nendo = ComDB.DBGlobal.G_TC.Nendo
            ComShare.GL.clsGlobal.G_TeacherId = ComDB.DBGlobal.G_TC.TeacherId
            ComShare.GL.clsGlobal.G_TeacherKbn = ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn
            ComShare.GL.clsGlobal.G_ClassId = "2026-0401"
            ComShare.GL.clsGlobal.G_Nen = 4
            ComShare.GL.clsGlobal.G_Gaki = 2
        Finally
            ' The connection is closed whether or not the script fails.
            db.DisConnect(True)
        End Try
    End Sub

    Private Shared Function Open() As F_AYUMI_SOUGOU
        ' Show raises Load, which fills the grids in 通知表 mode.
        Dim f As New F_AYUMI_SOUGOU With {.ExecMode = F_AYUMI_SOUGOU.起動モード.通知表, .ShowInTaskbar = False}
        f.Show()
        Return f
    End Function

    Private Shared Function Member(ByVal f As F_AYUMI_SOUGOU, ByVal name As String) As Object
        ' Reads a property, public or not, so controls exposed as properties can be fetched by
        ' name.
        Return GetType(F_AYUMI_SOUGOU).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f)
    End Function

    Private Shared Function Stored(ByVal field As String) As String
        ' The column name is spliced into the query, while the pupil ID goes in as parameter @p0.
        ' Term 2 is fixed.
        Return CStr(ComDB.DBGlobal.G_DB.Fill("SELECT " & field & " FROM D_JIDO_INFO WHERE JidoId = @p0 AND Gaki = 2", JIDO).Rows(0)(0))
    End Function

    ''' <summary>Answers the dialogs: OK on the program's own, the file name in the save dialog, any message closed.</summary>
    Private Shared Function Answer(ByVal file As String) As Timer
        ' A WinForms timer ticks on the UI thread even while a modal dialog runs its own message
        ' loop, so every 300 ms it can answer whatever dialog the clicked button opened.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               ' The last modal form in OpenForms is taken as the dialog now
                               ' waiting.
                               Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                               If dlg Is Nothing Then Exit Sub
                               Dim all As New List(Of Control)
                               ' walk collects the dialog and all controls nested under it, so
                               ' controls inside panels are found too.
                               Dim walk As Action(Of Control) = Sub(c)
                                                                    all.Add(c)
                                                                    For Each k As Control In c.Controls : walk(k) : Next
                                                                End Sub
                               walk(dlg)
                               ' A save dialog is recognised by a ComboBox whose text ends in
                               ' .xlsx.
                               Dim name As Control = all.FirstOrDefault(Function(c) TypeOf c Is ComboBox AndAlso c.Text.EndsWith(".xlsx"))
                               ' The program's own dialog is confirmed by invoking the protected
                               ' OnClick of its OK button. A save dialog gets the file name and
                               ' its Save button. Any other modal form is closed.
                               If TypeOf dlg Is ComControl.ComHimaSubFormA Then
                                   GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(CType(dlg, ComControl.ComHimaSubFormA).btnOK, {EventArgs.Empty})
                               ElseIf name IsNot Nothing Then
                                   name.Text = file
                                   all.OfType(Of Button)().First(Function(b) b.Text.Contains("Save")).PerformClick()
                               Else
                                   dlg.Close()
                               End If
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub StoredChoiceIsKeptWhenTheCopyModeIsSwitchedWithTheEditorOpen()
        NewDatabase()
        Dim f As F_AYUMI_SOUGOU = Open()
        Try
            Dim grid As ComSpread.ComSpread = SougouTests.Grid(f, "FpSpread1")
            ' An editor is opened on the first pupil's activity cell before the copy mode is
            ' switched.
            grid.ActiveSheet.SetActiveCell(ROW, 2)
            grid.StartEdit(Nothing)
            Dim chk As CheckBox = DirectCast(Member(f, "chkDisp"), CheckBox)
            ' Ticking the box must not lose the stored 委員 shown in the open editor.
            chk.Checked = True
            Assert.Equal("委員", grid.ActiveSheet.Cells(ROW, 2).Text)
            chk.Checked = False
            ' Saving after the box is unticked must still store 委員 for term 2.
            Assert.True(SougouTests.Save(f))
            Assert.Equal("委員", Stored("Gkatsu"))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TermChoicesStayInTheirTermWhenTheYearIsChosen()
        NewDatabase()
        Dim f As F_AYUMI_SOUGOU = Open()
        Try
            Dim grid As ComSpread.ComSpread = SougouTests.Grid(f, "FpSpread1")
            grid.ActiveSheet.SetActiveCell(ROW, 2)
            ' Choosing 9 switches the screen to the whole year while the term grid's cell is
            ' active.
            f.cmbGaki.SelectedValue = 9
            ' The hidden term grid loses the focus after the switch.
            GetType(Control).GetMethod("OnValidating", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New System.ComponentModel.CancelEventArgs()})
            Assert.True(SougouTests.Save(f))
            ' No year row gains the term's choice, and term 2 keeps 委員.
            Assert.Equal(0L, CLng(ComDB.DBGlobal.G_DB.Fill("SELECT COUNT(*) FROM D_JIDO_INFO WHERE Gaki = 9 AND Gkatsu <> ''").Rows(0)(0)))
            Assert.Equal("委員", Stored("Gkatsu"))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExcelListWritesTheTermsActivitiesCommentAndStampBoxes()
        NewDatabase()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "sougou_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim f As F_AYUMI_SOUGOU = Open()
        Try
            ' Disposing the timer at the end of the Using stops it once the click and its dialogs
            ' have returned.
            Using t As Timer = Answer(file)
                ' The protected OnClick is invoked through reflection, running the button's
                ' handler as a real click would.
                GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Member(f, "btnExcelIchiran"), {EventArgs.Empty})
            End Using
        Finally
            f.Close()
            f.Dispose()
        End Try
        ' The file is opened only after the form is closed and disposed.
        Using fs As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh As ISheet = New XSSFWorkbook(fs).GetSheetAt(0)
            ' The stamp-box row is inserted on top: headings in row 4, the first pupil in row 5.
            Assert.Equal("番号", sh.GetRow(3).GetCell(0).StringCellValue)
            Assert.Equal("学級活動", sh.GetRow(3).GetCell(2).StringCellValue)
            Assert.Equal("委員", sh.GetRow(4).GetCell(2).StringCellValue)
            Assert.Equal("朝の会の司会をした。", sh.GetRow(4).GetCell(3).StringCellValue)
            Assert.Equal("明るく過ごした。", sh.GetRow(4).GetCell(10).StringCellValue)
            ' A line closes each five pupils, under the fifth (row 9).
            Assert.Equal(NPOI.SS.UserModel.BorderStyle.Thin, sh.GetRow(8).GetCell(0).CellStyle.BorderBottom)
            ' The stamp boxes are drawn shapes, so their texts are gathered from the sheet's
            ' drawing.
            Dim texts As List(Of String) = DirectCast(sh.CreateDrawingPatriarch(), XSSFDrawing).GetShapes().OfType(Of XSSFSimpleShape)().Select(Function(s) s.Text).ToList()
            Assert.Contains("校長", texts)
            Assert.Contains("担任", texts)
        End Using
    End Sub

    Private Shared Sub Click(ByVal f As F_AYUMI_SOUGOU, ByVal button As String)
        ' With an empty file name the timer can still confirm or close any dialog the button
        ' opens.
        Using t As Timer = Answer(String.Empty)
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Member(f, button), {EventArgs.Empty})
        End Using
    End Sub

    <Fact>
    Public Sub PastedNoteIsAppendedToTheCommentAndEndingsChange()
        NewDatabase()
        Dim f As F_AYUMI_SOUGOU = Open()
        Try
            DirectCast(Member(f, "FpSpread1"), ComSpread.ComSpread).ActiveSheet.SetActiveCell(ROW, 3)
            Click(f, "btnPasteNote")
            ' The note is appended to the existing comment after a CRLF.
            Assert.Equal("明るく過ごした。" & vbCrLf & "落とし物を届けた。", DirectCast(Member(f, "FpSpread3"), ComSpread.ComSpread).ActiveSheet.Cells(ROW, 2).Text)
            Click(f, "btnWordChanged")
            ' The word-ending change turns した。 into しました。 in the activity note.
            Assert.Equal("朝の会の司会をしました。", DirectCast(Member(f, "FpSpread1"), ComSpread.ComSpread).ActiveSheet.Cells(ROW, 3).Text)
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PrintWritesThePageWithTheStampBoxes()
        NewDatabase()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "sougouprint_" & Guid.NewGuid().ToString("N"))
        ' PrintOutputFolder is set to a fresh folder so that printing leaves page images there.
        FarPoint.Win.Spread.FpSpread.PrintOutputFolder = folder
        Dim f As F_AYUMI_SOUGOU = Open()
        Try
            Click(f, "btnPrintIchiran")
        Finally
            f.Close()
            f.Dispose()
        End Try
        ' Single requires exactly one first-page image.
        Dim page As String = IO.Directory.GetFiles(folder, "*_p1.png").Single()
        Using bmp As New System.Drawing.Bitmap(page)
            ' The stamp boxes' frame is drawn in black at the top right of the first page.
            Dim dark As Integer = 0
            ' Dark pixels (brightness under 0.3) are counted in the right quarter and the top 81
            ' rows, and more than 50 are required.
            For x As Integer = bmp.Width * 3 \ 4 To bmp.Width - 1
                For y As Integer = 0 To 80
                    If bmp.GetPixel(x, y).GetBrightness() < 0.3 Then dark += 1
                Next
            Next
            Assert.True(dark > 50)
        End Using
    End Sub

    <Fact>
    Public Sub TakeOutAndReadBackCarryTheActivities()
        NewDatabase()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "sougourw_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim f As F_AYUMI_SOUGOU = Open()
        ' The read-write form takes the screen's CL and term 2, with the 特別活動 kind.
        Using rw As New PRJ_ExcelReadWrite.F_ReadWriteSelect With {.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.特別活動, .P_CL = f.C_CL, .P_Gaki = 2}
            rw.WriteBook(file)
            Dim book As IWorkbook
            Using fs As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
                book = New XSSFWorkbook(fs)
            End Using
            Dim sh As ISheet = book.GetSheet("データ")
            ' Index 3 is the first pupil row, and column 3 holds the class activity 委員.
            Assert.Equal("委員", sh.GetRow(3).GetCell(3).StringCellValue)
            sh.GetRow(3).GetCell(7).SetCellValue("科学")                 ' club choice
            sh.GetRow(3).GetCell(8).SetCellValue("実験を工夫した。")      ' club note
            Using fs As New IO.FileStream(file, IO.FileMode.Create, IO.FileAccess.Write)
                book.Write(fs)
            End Using
            ' ReadBook returns 2, and the club choice and note reach D_JIDO_INFO for term 2.
            Assert.Equal(2, rw.ReadBook(file))
        End Using
        Assert.Equal("科学", Stored("Ckatsu"))
        Assert.Equal("実験を工夫した。", Stored("CkatsuM"))
        ' The form stays open through the read-back and is closed only after the checks.
        f.Close()
        f.Dispose()
    End Sub

End Class
