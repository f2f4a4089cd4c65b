Imports System.Windows.Forms
Imports ComDB
Imports PRJ_KoumuRenkei

''' <summary>The menu's linkage steps, registering the school-affairs system (F_KoumuSettei) and the unregistered-ID warning.</summary>
Public Class KoumuMenuJobTests
    Implements IDisposable

    ''' <summary>
    ''' The teacher id appears in inserts, in Login, in G_TeacherId and in the raw SQL check of the
    ''' saved S01.
    ''' </summary>
    Private Const TEACHER As String = "T55"
    ''' <summary>
    ''' Captured when xUnit creates the instance for a test and restored in Dispose after it,
    ''' because Setup points the shared INI path at a temporary file.
    ''' </summary>
    Private ReadOnly _settings As String = ComShare.INI.FilePath

    Public Sub Dispose() Implements IDisposable.Dispose
        ComShare.INI.FilePath = _settings
    End Sub

    ''' <summary>A new database: a 5年 class of three pupils (one numbered, one transferred, one without a number).</summary>
    Private Shared Function Setup(ByVal s01 As String) As clsDB
        ' P1 has a number, P2 is transferred without one, and P3 is still in class without one,
        ' which is the pupil that triggers the warning. Passing Nothing for s01 leaves no system
        ' registered.
        Dim tmp As String = System.IO.Path.GetTempPath()
        Dim db As New clsDB(System.IO.Path.Combine(tmp, "koumumenu_" & Guid.NewGuid().ToString("N") & ".db"))
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'みどり小学校', 1, 1)")
        db.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES (@p0, '佐藤 一郎', 0)", TEACHER)
        db.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES ('C0503', 2026, 5, '3')")
        db.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES (@p0, 'C0503', 0)", TEACHER)
        db.Execute("INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, Name, RenkeiNo, TenFlg) VALUES ('P1', 'C0503', 1, '森 さくら', 'E2001', 0), " &
                   "('P2', 'C0503', 2, '池田 碧', '', 1), ('P3', 'C0503', 3, '林 航', '', 0)")
        If s01 IsNot Nothing Then db.Execute("INSERT INTO M_PRINT_DEFAULT (TeacherId, Title, S01) VALUES (@p0, 'F_KoumuSettei', @p1)", TEACHER, s01)
        db.DisConnect(True)
        DBGlobal.Login(db, TEACHER)
        ComShare.GL.clsGlobal.G_TeacherId = TEACHER
        ComShare.GL.clsGlobal.G_TeacherKbn = 0
        ComShare.GL.clsGlobal.G_Nendo = 2026
        ComShare.GL.clsGlobal.G_Nen = 5
        ComShare.GL.clsGlobal.G_ClassId = "C0503"
        ' The steps file has a title, a blank line, a heading, a blank line and one step, the form
        ' RenkeiTejun parses. The settings file points RenkeiTejun at it so the menu can load it.
        Dim steps As String = System.IO.Path.Combine(tmp, "koumumenu_" & Guid.NewGuid().ToString("N") & ".txt")
        System.IO.File.WriteAllLines(steps, {"連携手順", "", "見出し", "", "手順一"})
        ComShare.INI.FilePath = System.IO.Path.Combine(tmp, "koumumenu_" & Guid.NewGuid().ToString("N") & ".settings")
        System.IO.File.WriteAllText(ComShare.INI.FilePath, "RenkeiTejun=" & steps & vbLf)
        ' Resets the global warning flag so the menu is allowed to warn again in this test.
        ComShare.GL.clsGlobal.G_KoumuIdUnRegistWarnning = 0
        Return db
    End Function

    ''' <summary>While run goes, answers each modal form once from a timer: answer gets the form and
    ''' returns its result (None: answer has closed it itself).</summary>
    Private Shared Sub Answering(ByVal answer As Func(Of Form, DialogResult), ByVal run As Action)
        ' done.Add returns False for a form already seen, so each modal form is answered at most
        ' once.
        Dim done As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' ToList takes a snapshot, because answering closes forms and
                                   ' would change OpenForms during the loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal AndAlso f.Visible AndAlso done.Add(f) Then
                                           Dim r As DialogResult = answer(f)
                                           ' Setting DialogResult on a modal form closes it with
                                           ' that result; None leaves the form to what answer
                                           ' already did.
                                           If r <> DialogResult.None Then f.DialogResult = r
                                       End If
                                   Next
                               End Sub
            t.Start()
            run()
        End Using
    End Sub

    ''' <summary>The screen's キャンセル button; a question it asks is answered Yes by Answering.</summary>
    Private Shared Function PressCancel(ByVal f As Form) As DialogResult
        ' The handler is looked up on ComHimaFormB, where it is declared, because reflection on
        ' the derived type does not return a base class's private methods.
        Dim press As Reflection.MethodInfo = GetType(ComControl.ComHimaFormB).GetMethod("btnCancel_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' BeginInvoke queues the click so it runs after the tick returns; any question it opens is
        ' then met by a later tick.
        f.BeginInvoke(New Action(Sub() press.Invoke(f, {Nothing, EventArgs.Empty})))
        Return DialogResult.None
    End Function

    Private Shared Function Member(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(o)
    End Function

    <Fact>
    Public Sub StepsAreSplitIntoPagesAndTheArrowsFollowThePage()
        ' Lines are fed one at a time. The first is the title, blank lines separate the heading
        ' block from the pages, and the double blank before B1 still gives only two pages.
        Dim t As New F_KoumuMenu.RenkeiTejun
        For Each line As String In {"連携手順", "", "見出し1", "見出し2", "", "A1", "A2", "", "", "B1"}
            t.SetText(line)
        Next
        Dim head As New Label, no As New Label, body As New Label, page As New Label
        t.SetHeader(head) : t.SetTejunNo(no) : t.SetContents(body) : t.SetPageNo(page)
        Assert.Equal("連携手順", t.P_Title)
        Assert.Equal("見出し1" & vbCrLf & "見出し2", head.Text)
        ' On page 1 of 2 only the next arrow is enabled.
        Assert.Equal({"A1" & vbCrLf & "A2", "1/2", "False", "True"}, {body.Text, page.Text, t.CheckPrevButton.ToString(), t.CheckNextButton.ToString()})
        t.NextContents()
        ' After one step forward the page reads 2/2, the step label reads 手順2, and only the
        ' previous arrow is enabled.
        Assert.Equal({"B1", "2/2", "手順2", "True", "False"}, {body.Text, page.Text, no.Text, t.CheckPrevButton.ToString(), t.CheckNextButton.ToString()})

        ' After Clear a single-page text enables neither arrow.
        t.Clear()
        For Each line As String In {"連携手順", "", "見出し", "", "C1"}
            t.SetText(line)
        Next
        Assert.False(t.CheckPrevButton OrElse t.CheckNextButton)
    End Sub

    <Fact>
    Public Sub ChosenSystemIsSavedAsS01WithThePupilsNumbersAndShownAgain()
        Dim db As clsDB = Setup(Nothing)
        Answering(Function(f) DialogResult.Yes,
            Sub()
                Using frm As New F_KoumuSettei
                    frm.Show()
                    ' Choosing rdbKoumu9 must be saved as S01 "9".
                    CType(Member(frm, "rdbKoumu9"), RadioButton).Checked = True
                    ' Row 4, column 4 is the number cell that the database check below ties to P3.
                    CType(Member(frm, "FpSpread1"), ComSpread.ComSpread).ActiveSheet.Cells(4, 4).Value = "E2003"
                    ' Any question ProcExecute asks is answered Yes by the timer.
                    Assert.True(CBool(GetType(F_KoumuSettei).GetMethod("ProcExecute", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, Nothing)))
                End Using
            End Sub)
        ' Reads S01 straight from the database, so the check does not depend on the in-memory
        ' teacher data.
        Assert.Equal("9", db.Fill("SELECT S01 FROM M_PRINT_DEFAULT WHERE TeacherId = 'T55' AND Title = 'F_KoumuSettei'").Rows(0)(0).ToString())
        Assert.Equal("E2003", db.Fill("SELECT RenkeiNo FROM D_JIDO WHERE JidoId = 'P3'").Rows(0)(0).ToString())

        ' A new instance must show the saved radio choice and number, proving both were read back.
        Using frm As New F_KoumuSettei
            frm.Show()
            Assert.True(CType(Member(frm, "rdbKoumu9"), RadioButton).Checked)
            Assert.Equal("E2003", CType(Member(frm, "FpSpread1"), ComSpread.ComSpread).ActiveSheet.Cells(4, 4).Text)
        End Using
    End Sub

    <Fact>
    Public Sub FirstRunOpensTheSettingsOnceBeforeTheMenuShows()
        ' With no S01 the menu treats this as a first run and opens the settings itself.
        Setup(Nothing)
        Dim opened As New List(Of String)
        Answering(Function(f)
                      ' Records the form name, its _ExecMode and whether the owning menu is
                      ' visible at that moment. The expected single "F_KoumuSettei:初回:False" means
                      ' one opening in first-run mode before the menu appears.
                      opened.Add(f.Name & ":" & GetType(F_KoumuSettei).GetField("_ExecMode", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f).ToString() & ":" & CStr(f.Owner.Visible))
                      ' Registered now, so that a second opening would end.
                      If opened.Count > 1 Then DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(New ComTeacher.TC_PRINT_DEFAULT With {.Title = "F_KoumuSettei", .S01 = "2"})
                      ' Cancel closes the settings without registering anything.
                      Return PressCancel(f)
                  End Function,
            Sub()
                Using menu As New F_KoumuMenu
                    menu.Show()
                    ' After the cancelled settings the menu still shows.
                    Assert.True(menu.Visible)
                End Using
            End Sub)
        Assert.Equal({"F_KoumuSettei:初回:False"}, opened.ToArray())
    End Sub

    <Fact>
    Public Sub MenuWarnsOnceForAPupilWithoutNumberAndTheCheckBoxStopsIt()
        ' Code 9 is registered, so only P3's missing number can open anything.
        Dim db As clsDB = Setup("9")
        Dim seen As Integer = 0, settings As Integer = 0
        Dim suppress As Boolean = False
        Dim answer = Function(f As Form) As DialogResult
                         If TypeOf f Is F_KoumuSettei Then
                             settings += 1
                             Return PressCancel(f)
                         End If
                         ' Any form other than the settings or the warning gets Yes.
                         If Not TypeOf f Is F_KoumuIdUnRegist Then Return DialogResult.Yes
                         seen += 1
                         ' The check box is set from suppress before the answer, so the form sees
                         ' the box already ticked or not.
                         CType(Member(f, "chkKomoku1"), CheckBox).Checked = suppress
                         ' OK opens the settings; a second warning is answered with close, so that it ends.
                         Return If(seen = 1, DialogResult.OK, DialogResult.Cancel)
                     End Function
        Answering(answer,
            Sub()
                Using menu As New F_KoumuMenu
                    menu.Show()
                End Using
                ' First menu: one warning, whose OK opened the settings once, which were
                ' cancelled. The INI key stays empty because the box was not ticked.
                Assert.Equal({1, 1}, {seen, settings})
                Assert.Equal(String.Empty, ComShare.INI.GetValue("KoumuIdUnRegistWarnning"))

                ' With the box ticked, the second menu still warns, making seen 2, and stores "1".
                ' The third menu does not warn, so seen stays 2.
                suppress = True
                Using menu As New F_KoumuMenu
                    menu.Show()
                End Using
                Using menu As New F_KoumuMenu
                    menu.Show()
                End Using
                Assert.Equal(2, seen)
                Assert.Equal("1", ComShare.INI.GetValue("KoumuIdUnRegistWarnning"))

                ' Numbered, only the transferred pupil has none: no warning.
                db.Execute("UPDATE D_JIDO SET RenkeiNo = 'E2003' WHERE JidoId = 'P3'")
                ' The global is reset so the data alone decide; the assertion after the run shows
                ' seen still at 2.
                ComShare.GL.clsGlobal.G_KoumuIdUnRegistWarnning = 0
                Using menu As New F_KoumuMenu
                    menu.Show()
                End Using
            End Sub)
        Assert.Equal(2, seen)
    End Sub

End Class
