Imports System.Reflection
Imports System.Windows.Forms
Imports NPOI.SS.UserModel
Imports PRJ_KoumuRenkei

''' <summary>
''' The viewpoint settings beyond save and reload: subjects, display flags, the grid's typed text,
''' the workbook, the system code "4" and the cumulative-record settings (F_SidoSettei).
''' </summary>
Public Class KantenSettei2JobTests

    ''' <summary>
    ''' Public is included along with NonPublic, so 部品 and 呼ぶ find a member by name whatever its
    ''' access.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>The sample data in a new database, teacher 101 logged in; code: the registered system.</summary>
    Private Shared Sub 準備(ByVal code As String, Optional ByVal sql As String = "")
        ' Each call makes a fresh database file with a GUID name, so the tests share no saved
        ' settings.
        Dim db As New ComDB.clsDB(IO.Path.Combine(IO.Path.GetTempPath(), "kanten2_" & Guid.NewGuid().ToString("N") & ".db"))
        db.Connect()
        Try
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until IO.File.Exists(IO.Path.Combine(dir, "stubs", "SampleData", "sample.sql"))
                dir = IO.Path.GetDirectoryName(dir)
            Loop
            db.RunScript(IO.File.ReadAllText(IO.Path.Combine(dir, "stubs", "SampleData", "sample.sql"), Text.Encoding.UTF8))
            ' INSERT OR REPLACE registers the system code for teacher 101 under F_KoumuSettei; the
            ' screens read it as the registered system. The globals that follow put the screen on
            ' year 4, term 2, subject 4.
            db.Execute("INSERT OR REPLACE INTO M_PRINT_DEFAULT (TeacherId, Title, S01) VALUES ('101', 'F_KoumuSettei', @p0)", code)
            ComDB.DBGlobal.Login(db, "101")
            ComShare.GL.clsGlobal.G_TeacherId = ComDB.DBGlobal.G_TC.TeacherId
            ComShare.GL.clsGlobal.G_TeacherKbn = ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn
            ComShare.GL.clsGlobal.G_Nen = 4
            ComShare.GL.clsGlobal.G_Gaki = 2
            ComShare.GL.clsGlobal.G_SubjectCd = 4
        Finally
            db.DisConnect(True)
        End Try
        ' The extra SQL runs only after the screen has been opened and closed once, so it acts on
        ' the rows that first opening leaves in the database, such as the *_SAVE tables the tests
        ' update.
        If sql <> "" Then
            Using f As F_KantenSettei = 開く()
            End Using
            db.Connect()
            db.Execute(sql)
            db.DisConnect(True)
        End If
    End Sub

    Private Shared Function 開く() As F_KantenSettei
        Dim f As New F_KantenSettei With {.ShowInTaskbar = False}
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Reads a control or other member of a form as a property by name, for members the test cannot
    ''' reach directly.
    ''' </summary>
    Private Shared Function 部品(Of T)(ByVal f As Object, ByVal name As String) As T
        Return CType(f.GetType().GetProperty(name, NP).GetValue(f), T)
    End Function

    ''' <summary>
    ''' Calls a method by name and returns its result, so the Boolean that OnOkButton, OnCloseButton
    ''' or ProcExecute gives back can be asserted.
    ''' </summary>
    Private Shared Function 呼ぶ(ByVal f As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(name, NP).Invoke(f, args)
    End Function

    <Fact>
    Public Sub 教科の並びと名前は保存され観点の一覧の順になる()
        準備("3")
        ' The subject screen works on the settings screen's own C_TCN. Row 4 is moved up and the
        ' name in (3,2) is edited, and after saving, reopening must show subject order 1, 2, 4, 3
        ' and the new name on subject 3.
        Using f As F_KantenSettei = 開く(), s As New F_SubjectSettei With {.C_TCN = f.C_TCN, .ShowInTaskbar = False}
            s.Show()
            Dim sh As FarPoint.Win.Spread.SheetView = 部品(Of FarPoint.Win.Spread.SheetView)(s, "FpSpread1_Sheet1")
            sh.Cells(3, 2).Value = "さんすう"
            sh.ActiveRowIndex = 4
            呼ぶ(s, "btnUpDown_Click", 部品(Of Object)(s, "btnUp"), EventArgs.Empty)
            Assert.True(CBool(呼ぶ(s, "OnOkButton")))
        End Using
        Using f As F_KantenSettei = 開く()
            ' Distinct keeps the first appearance of each subject code, so the list follows the
            ' viewpoint rows' order for term 2.
            Dim order As List(Of Integer) = f.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(2).Select(Function(x) x.SubjectCd).Distinct().ToList()
            Assert.Equal({1, 2, 4, 3}, order.Take(4))
            Assert.Equal("さんすう", f.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(2, 3)(0).SubjectNmDef1)
        End Using
    End Sub

    <Fact>
    Public Sub 表示を外し下へ動かした観点は開き直しても外れたまま二行目にある()
        準備("3")
        Using f As F_KantenSettei = 開く()
            Dim sh As FarPoint.Win.Spread.SheetView = 部品(Of FarPoint.Win.Spread.SheetView)(f, "FpSpread1_Sheet1")
            ' The display flag of row 1 is cleared and the row is moved down one. After reopening,
            ' that viewpoint sits in row 2, still unflagged, with its name cell (column 3) locked.
            sh.Cells(1, 1).Value = False
            sh.ActiveRowIndex = 1
            呼ぶ(f, "btnUpDown_Click", 部品(Of Object)(f, "btnDown"), EventArgs.Empty)
            Assert.True(CBool(呼ぶ(f, "OnCloseButton")))
        End Using
        Using f As F_KantenSettei = 開く()
            Dim sh As FarPoint.Win.Spread.SheetView = 部品(Of FarPoint.Win.Spread.SheetView)(f, "FpSpread1_Sheet1")
            Assert.Equal("知識・技能", sh.Cells(2, 2).Text)
            Assert.False(CBool(sh.Cells(2, 1).Value))
            Assert.True(sh.Cells(2, 3).Locked)
        End Using
    End Sub

    <Fact>
    Public Sub 入力中の観点名はボタンへ移っても保存される()
        準備("3")
        Using f As F_KantenSettei = 開く()
            ' The grid is focused and an edit is started without committing it. Moving focus to
            ' txtHyokaA leaves the typed name only in the editor, and the test expects closing to
            ' save it all the same.
            f.Activate()
            Dim grid As ComSpread.ComSpread = 部品(Of ComSpread.ComSpread)(f, "FpSpread1")
            grid.Focus()
            grid.ActiveSheet.SetActiveCell(2, 3)
            grid.StartEdit("考える力")
            部品(Of Control)(f, "txtHyokaA").Focus()
            Assert.True(CBool(呼ぶ(f, "OnCloseButton")))
        End Using
        Using f As F_KantenSettei = 開く()
            Assert.Equal("考える力", 部品(Of FarPoint.Win.Spread.SheetView)(f, "FpSpread1_Sheet1").Cells(2, 3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub 書き出した観点の表は見出しと教科の並びが合う()
        準備("3", "UPDATE M_GAKUSYU_YOSU_SUBJECT_SAVE SET SubjectNm = '理科（実験）' WHERE Nen = 4 AND Gaki = 2 AND SubjectCd = 4")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "kanten2_" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' Every 300 ms the timer takes the last modal form and walks all its controls. A ComboBox
        ' whose text ends in .xlsx is taken as the save dialog's file name box: the path is typed
        ' there and Save is pressed. Any other modal dialog is closed.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                               If dlg Is Nothing Then Exit Sub
                               Dim all As New List(Of Control)
                               Dim walk As Action(Of Control) = Sub(c)
                                                                    all.Add(c)
                                                                    For Each k As Control In c.Controls : walk(k) : Next
                                                                End Sub
                               walk(dlg)
                               Dim name As Control = all.FirstOrDefault(Function(c) TypeOf c Is ComboBox AndAlso c.Text.EndsWith(".xlsx"))
                               If name IsNot Nothing Then
                                   name.Text = file
                                   all.OfType(Of Button)().First(Function(b) b.Text.Contains("Save")).PerformClick()
                               Else
                                   dlg.Close()
                               End If
                           End Sub
        Using f As F_KantenSettei = 開く()
            t.Start()
            呼ぶ(f, "OnExcelButton")
            t.Dispose()
        End Using
        Using fs As New IO.FileStream(file, IO.FileMode.Open)
            ' Columns F to J of row 2 hold the headings; row 12 must show term 2, the renamed
            ' subject 4 and its first viewpoint, so the headings match the columns they head.
            Dim sh As ISheet = WorkbookFactory.Create(fs).GetSheet("4年")
            Assert.Equal({"学期", "教科", "観点", "観点名", "評価項目"}, Enumerable.Range(5, 5).Select(Function(c) sh.GetRow(1).GetCell(c).ToString()))
            Assert.Equal({"2学期", "理科（実験）", "知識・技能"}, Enumerable.Range(5, 3).Select(Function(c) sh.GetRow(11).GetCell(c).ToString()))
        End Using
    End Sub

    <Fact>
    Public Sub 横浜では隠した観点を出さず初期値の読込は名前だけ戻す()
        準備("4", "UPDATE M_GAKUSYU_YOSU_SAVE SET HyojiFlg = 0 WHERE Nen = 4 AND Gaki = 2 AND SubjectCd = 4 AND KantenCd = 1200")
        ' With code "4" and viewpoint 1200 hidden, the grid shows only the two other viewpoints
        ' and btnUp is hidden.
        Using f As F_KantenSettei = 開く()
            Dim sh As FarPoint.Win.Spread.SheetView = 部品(Of FarPoint.Win.Spread.SheetView)(f, "FpSpread1_Sheet1")
            Assert.Equal({"知識・技能", "主体的に学習に取り組む態度"}, {sh.Cells(1, 2).Text, sh.Cells(2, 2).Text})
            Assert.False(部品(Of Control)(f, "btnUp").Visible)
            sh.Cells(1, 3).Value = "技能"
            Assert.True(CBool(呼ぶ(f, "ProcExecute")))
            呼ぶ(f, "SetDefaultRead", 1, True)
            Dim rows = f.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(2, 4)
            Assert.Equal({"知識・技能", "思考・判断・表現", "主体的に学習に取り組む態度"}, rows.Select(Function(x) x.KantenNm))
            Assert.Equal({1, 0, 1}, rows.Select(Function(x) CInt(x.HyojiFlg)))
        End Using
    End Sub

    <Fact>
    Public Sub 指導要録の教科名観点名記号は保存して開き直すと戻る()
        準備("3")
        ' Three kinds of settings are changed: a subject name in (10,1), a viewpoint name in (7,3)
        ' and the mark in txtHyotei3. Closing must return True, and the second opening must show
        ' all three again.
        Using f As New F_SidoSettei With {.ShowInTaskbar = False}
            f.Show()
            Dim sh As FarPoint.Win.Spread.SheetView = 部品(Of FarPoint.Win.Spread.SheetView)(f, "FpSpread1_Sheet1")
            sh.Cells(10, 1).Value = "りか"
            sh.Cells(7, 3).Value = "計算の技能"
            部品(Of Control)(f, "txtHyotei3").Text = "◎"
            Assert.True(CBool(呼ぶ(f, "OnCloseButton")))
        End Using
        Using f As New F_SidoSettei With {.ShowInTaskbar = False}
            f.Show()
            Dim sh As FarPoint.Win.Spread.SheetView = 部品(Of FarPoint.Win.Spread.SheetView)(f, "FpSpread1_Sheet1")
            Assert.Equal({"りか", "計算の技能"}, {sh.Cells(10, 1).Text, sh.Cells(7, 3).Text})
            Assert.Equal("◎", 部品(Of Control)(f, "txtHyotei3").Text)
        End Using
    End Sub

End Class
