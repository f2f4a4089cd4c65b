Imports System.Windows.Forms
Imports System.Reflection
Imports ComDB
Imports NPOI.SS.UserModel
Imports PRJ_KoumuRenkei

''' <summary>
''' The report card's study-time screen saved, reread and exported for C4th; the Eduo report-card
''' export's headings over what it writes; the special-activities term list in the layouts of
''' system codes 11 and 4, with their stamp boxes.
''' </summary>
Public Class ListLayoutJobTests

    ''' <summary>
    ''' Class id used in every insert and in G_ClassId, so the screens find this class.
    ''' </summary>
    Private Const CLASS_ID As String = "2026-0603"

    ''' <summary>6年3組 with two pupils in term 2, the system code registered, three stamp boxes.</summary>
    Private Shared Function Setup(ByVal code As String) As clsDB
        ' J1 alone has term-2 records in D_JIDO_INFO. The Kenin row gives 3 stamp boxes in S01 and
        ' their titles in S02 to S04; the stamp-box assertions read them back in reverse: 担任, 教頭,
        ' 校長.
        Dim db As New clsDB(IO.Path.Combine(IO.Path.GetTempPath(), "listlayout_" & Guid.NewGuid().ToString("N") & ".db"))
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'みなみ小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES ('512', '小川 誠', 0)")
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES (@p0, 2026, 6, '3')", CLASS_ID)
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES ('512', @p0, 0)", CLASS_ID)
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name, RenkeiNo) VALUES ('J1', @p0, 1, '岡田 翼', 'E601'), ('J2', @p0, 2, '木村 葵', 'E602')", CLASS_ID)
        db.Execute("INSERT INTO D_JIDO_INFO (JidoId, Gaki, GkatsuM, TSyoken) VALUES ('J1', 2, '学級目標をまとめた。', '学級全体を見て行動しました。')")
        db.Execute("INSERT INTO M_PRINT_DEFAULT (TeacherId, Title, S01) VALUES ('512', 'F_KoumuSettei', @p0)", code)
        db.Execute("INSERT INTO M_PRINT_DEFAULT (TeacherId, Title, S01, S02, S03, S04) VALUES ('512', 'Kenin', '3', '校長', '教頭', '担任')")
        db.DisConnect(True)
        DBGlobal.Login(db, "512")
        ' Term 2 matches the Gaki of the inserted rows; another term would show empty cells.
        ComShare.GL.clsGlobal.G_Nendo = 2026
        ComShare.GL.clsGlobal.G_TeacherId = "512"
        ComShare.GL.clsGlobal.G_ClassId = CLASS_ID
        ComShare.GL.clsGlobal.G_Nen = 6
        ComShare.GL.clsGlobal.G_Gaki = 2
        Return db
    End Function

    Private Shared Function Findings(ByVal kind As F_SyokenKoumu.データ種別) As F_SyokenKoumu
        ' Opens the findings screen in report-card mode for the given data kind; Show runs its
        ' load before the test edits the grid.
        Dim f As New F_SyokenKoumu With {.ExecMode = F_SyokenKoumu.起動モード.通知表, .DataType = kind}
        f.Show()
        Return f
    End Function

    Private Shared Function Grid(ByVal f As Form, ByVal name As String) As ComSpread.ComSpread
        Return CType(f.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), ComSpread.ComSpread)
    End Function

    ''' <summary>
    ''' Brackets are needed because Call is a keyword. The method invokes a parameterless non-public
    ''' method and returns its result.
    ''' </summary>
    Private Shared Function [Call](ByVal f As Form, ByVal name As String) As Object
        Return f.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
    End Function

    ''' <summary>Runs the action with its dialogs answered: OK on the program's own, the file name saved, messages closed; returns the first sheet.</summary>
    Private Shared Function Export(ByVal ext As String, ByVal run As Action) As ISheet
        ' Same dialog answering as the timer in KodoJobTests, but scoped by Using: the timer stops
        ' as soon as run returns.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "listlayout_" & Guid.NewGuid().ToString("N") & ext)
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                                   If dlg Is Nothing Then Exit Sub
                                   Dim all As New List(Of Control)
                                   Dim walk As Action(Of Control) = Sub(c)
                                                                        all.Add(c)
                                                                        For Each k As Control In c.Controls : walk(k) : Next
                                                                    End Sub
                                   walk(dlg)
                                   Dim name As Control = all.FirstOrDefault(Function(c) TypeOf c Is ComboBox AndAlso (c.Text.EndsWith(".xls") OrElse c.Text.EndsWith(".xlsx")))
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
            ' run must block until the file is written; the modal dialogs keep it inside while the
            ' timer answers them.
            run()
        End Using
        ' The file is opened read-only after the timer is gone and the dialogs are closed.
        Using fs As New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)
            Return WorkbookFactory.Create(fs).GetSheetAt(0)
        End Using
    End Function

    Private Shared Function Text(ByVal sh As ISheet, ByVal row As Integer, ByVal col As Integer) As String
        Return If(sh.GetRow(row)?.GetCell(col)?.ToString(), "")
    End Function

    <Fact>
    Public Sub ReportCardStudyTimeIsSavedReadBackAndExportedForC4th()
        Dim db As clsDB = Setup("1")
        Using f As F_SyokenKoumu = Findings(F_SyokenKoumu.データ種別.総合的な学習の記録)
            ' Grid row 2 is J2, the pupil the query below checks; columns 5 to 7 are activity,
            ' viewpoint and evaluation.
            Grid(f, "FpSpread1").SetValue(2, 5, "昔の町並みを調べた。")
            Grid(f, "FpSpread1").SetValue(2, 6, "情報を集める力")
            Grid(f, "FpSpread1").SetValue(2, 7, "聞き取りを進んで行った。")
            Assert.True(CBool([Call](f, "ProcExecute")))
        End Using
        ' The viewpoint in column 6 is stored as SKanten of J2 for term 2.
        Assert.Equal("情報を集める力", db.Fill("SELECT SKanten FROM D_AYUMI_JIDO WHERE JidoId = 'J2' AND Gaki = 2").Rows(0)(0).ToString())
        Using f As F_SyokenKoumu = Findings(F_SyokenKoumu.データ種別.総合的な学習の記録)
            Assert.Equal("聞き取りを進んで行った。", Grid(f, "FpSpread1").ActiveSheet.Cells(2, 7).Text)
            Dim sh As ISheet = Export(".xlsx", Sub() [Call](f, "OnExcelButton"))
            ' The export heads columns 5 to 7. J2's data land in row 2, with its linkage number
            ' E602 in column 0.
            Assert.Equal({"学習活動", "観点", "評価"}, {Text(sh, 0, 5), Text(sh, 0, 6), Text(sh, 0, 7)})
            Assert.Equal({"E602", "昔の町並みを調べた。", "情報を集める力", "聞き取りを進んで行った。"}, {Text(sh, 2, 0), Text(sh, 2, 5), Text(sh, 2, 6), Text(sh, 2, 7)})
        End Using
    End Sub

    <Fact>
    Public Sub EduoReportCardHeadsStandOverTheStudyTimeAndTheFinding()
        Dim db As clsDB = Setup("9")
        ' The row goes straight into D_AYUMI_JIDO, so the export has J1's study-time and finding
        ' texts without using the grid.
        db.Execute("INSERT INTO D_AYUMI_JIDO (JidoId, Gaki, Syoken, Sougou, SHyouka) VALUES ('J1', 2, '下級生に優しく接しました。', '川の生き物を調べた。', '水質を比べた。')")
        Using f As F_SyokenKoumu = Findings(F_SyokenKoumu.データ種別.総合所見)
            Dim sh As ISheet = Export(".xls", Sub() [Call](f, "OnExcelButton"))
            ' Finds the column whose row-0 heading equals head, which may contain a vbLf line
            ' break, and returns the text just below it in row 1.
            Dim under = Function(head As String) Text(sh, 1, Enumerable.Range(0, sh.GetRow(0).LastCellNum).First(Function(c) Text(sh, 0, c) = head))
            Assert.Equal("川の生き物を調べた。", under("総合的な学習の時間" & vbLf & "学習活動"))
            Assert.Equal("水質を比べた。", under("総合的な学習の時間" & vbLf & "評価"))
            Assert.Equal("下級生に優しく接しました。", under("総合所見"))
        End Using
    End Sub

    Private Shared Function TermList(ByVal code As String) As ISheet
        ' Each call builds a new database with the given system code before the term-list screen
        ' opens.
        Setup(code)
        Dim f As New F_AYUMI_SOUGOU With {.ExecMode = F_AYUMI_SOUGOU.起動モード.通知表, .ShowInTaskbar = False}
        f.Show()
        Try
            ' The list button's click goes through the protected OnClick; the Finally block closes
            ' and disposes the form even if the export fails.
            Return Export(".xlsx", Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.GetType().GetProperty("btnExcelIchiran", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f), {EventArgs.Empty}))
        Finally
            f.Close()
            f.Dispose()
        End Try
    End Function

    Private Shared Function Boxes(ByVal sh As ISheet) As List(Of String)
        ' The cast to XSSFDrawing needs an .xlsx sheet. It collects the text of simple shapes and
        ' drops empty ones, leaving the stamp-box titles.
        Return DirectCast(sh.CreateDrawingPatriarch(), NPOI.XSSF.UserModel.XSSFDrawing).GetShapes().OfType(Of NPOI.XSSF.UserModel.XSSFSimpleShape)().Select(Function(s) s.Text).Where(Function(s) s <> "").ToList()
    End Function

    <Fact>
    Public Sub TeCompassTermListGetsItsStampBoxes()
        Dim sh As ISheet = TermList("11")
        ' The stamp-box row goes on top: headings in row 15, the first pupil in row 16.
        Assert.Equal({"番号", "氏名", "学級活動"}, {Text(sh, 14, 0), Text(sh, 14, 1), Text(sh, 14, 3)})
        ' Column 3 holds the class-activity text from GkatsuM and column 10 holds the finding from
        ' TSyoken.
        Assert.Equal({"1", "岡田 翼", "学級目標をまとめた。", "学級全体を見て行動しました。"}, {Text(sh, 15, 0), Text(sh, 15, 1), Text(sh, 15, 3), Text(sh, 15, 10)})
        ' The box titles come out as 担任, 教頭, 校長, the reverse of S02 to S04 in the Kenin row.
        Assert.Equal({"担任", "教頭", "校長"}, Boxes(sh))
    End Sub

    <Fact>
    Public Sub YokohamaTermListHeadsTheCommentColumn()
        Dim sh As ISheet = TermList("4")
        ' For code 4 the headings are in row 2 and J1 in row 3, with the finding under 活動のようす in
        ' column 2.
        Assert.Equal({"番号", "氏名", "活動のようす"}, {Text(sh, 2, 0), Text(sh, 2, 1), Text(sh, 2, 2)})
        Assert.Equal({"1", "岡田 翼", "学級全体を見て行動しました。"}, {Text(sh, 3, 0), Text(sh, 3, 1), Text(sh, 3, 2)})
        ' The count of 3 follows S01 "3" of the Kenin row.
        Assert.Equal(3, Boxes(sh).Count)
    End Sub

End Class
