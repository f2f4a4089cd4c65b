Imports System.Data
Imports ComControl
Imports ComDB
Imports ComTeacher

''' <summary>Rules of the program's own controls that the screens' jobs rest on.</summary>
Public Class ControlsTests

    ''' <summary>A picture button that a test can press.</summary>
    Private Class 押せるボタン
        Inherits ComHimaButton
        ''' <summary>
        ''' Calls the protected OnClick, which raises Click as a press would, with no window shown.
        ''' </summary>
        Public Sub 押す()
            OnClick(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub CheckButtonIsCheckedBeforeItsClickHandlersRun()
        ' The menu's tab buttons read Checked in their Click handler to pick the layout; a second
        ' click on the shown tab keeps it (unchecked, the menu would show the 設定 items).
        Dim btn As New 押せるボタン With {.CheckButton = True}
        Dim seen As New List(Of Boolean)
        AddHandler btn.Click, Sub(s, e) seen.Add(btn.Checked)
        ' The first press checks the button. A second press on a checked CheckButton leaves it
        ' checked instead of turning it off, and each handler call already sees True.
        btn.押す()
        btn.押す()
        Assert.Equal(New Boolean() {True, True}, seen.ToArray())

        ' Without CheckButton, a press does not leave the button checked.
        Dim plain As New 押せるボタン
        plain.押す()
        Assert.False(plain.Checked)
    End Sub

    <Fact>
    Public Sub ListFromTableSelectsByValueOfAnyType()
        ' F_KantenSettei sets the levels as text ("3"); a year combo is set with the Integer G_Nen.
        Dim cmb As New ComClassicComboBox
        Dim dt As New DataTable
        dt.Columns.Add("Hyoka", GetType(String))
        dt.Columns.Add("HyokaNm", GetType(String))
        For i As Integer = 3 To 5
            dt.Rows.Add(i.ToString(), i.ToString() & "段階")
        Next
        ' The list is built before ValueMember and DisplayMember name the table's columns.
        cmb.CreateList(dt)
        cmb.ValueMember = "Hyoka"
        cmb.DisplayMember = "HyokaNm"

        ' An Integer 4 selects the row whose value is the text "4". SelectedValue then returns the
        ' table's String, not the Integer that was set.
        cmb.SelectedValue = 4
        Assert.Equal("4", cmb.SelectedValue)
        Assert.Equal("4段階", cmb.Text)
        cmb.SelectedValue = "5"
        ' Value returns the same selected value as SelectedValue.
        Assert.Equal("5", cmb.Value)

        Dim nen As New ComClassicComboBox
        For i As Integer = 1 To 6
            ' AddNen items carry Integer years, so SelectedValue here comes back as the Integer 3,
            ' with the text 3年.
            nen.AddNen(i)
        Next
        nen.SelectedValue = 3
        Assert.Equal(3, nen.SelectedValue)
        Assert.Equal("3年", nen.Text)
    End Sub

    ''' <summary>
    ''' Each call makes its own temp database with a current year. The setup action adds the test's
    ''' rows on the open connection before it is closed.
    ''' </summary>
    Private Shared Function NewDb(ByVal setup As Action(Of clsDB)) As clsDB
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "controlstests_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New clsDB(path)
        db.Connect()
        db.Execute("INSERT INTO M_NENDO (Nendo, GakoNm, Gakisei, CurrentFlg) VALUES (2026, 'テスト小学校', 1, 1)")
        setup(db)
        db.DisConnect(True)
        Return db
    End Function

    ''' <summary>
    ''' Reads the SubjectCd of every item in list order; an item that is not a SY_SUBJECT makes the
    ''' cast throw.
    ''' </summary>
    Private Shared Function 教科コード一覧(ByVal cmb As ComClassicComboBox) As Integer()
        Return cmb.Items.Cast(Of ComSys.SY_SUBJECT)().Select(Function(s) s.SubjectCd).ToArray()
    End Function

    <Fact>
    Public Sub SubjectListFollowsTheTeachersYearAndForeignLanguageSwitch()
        Dim db As clsDB = NewDb(Sub(d)
                                    d.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES ('T1', '担任', 0), ('T2', '専科', 1)")
                                    d.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES ('C51', 2026, 5, '1')")
                                    d.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES ('T1', 'C51', 0)")
                                    d.Execute("INSERT INTO M_SENKA (TeacherId, Nendo, Nen, SubjectCd) VALUES ('T2', 2026, 5, 6), ('T2', 2026, 5, 10)")
                                End Sub)
        ' G_SY and G_Nen are shared, so these values stay set for any later code in the same
        ' process.
        DBGlobal.G_SY = New ComSys.SY(db)
        ComShare.GL.clsGlobal.G_Nen = 5

        ' A class teacher of year 5 gets every graded subject of year 5 (no 生活, which ends in year 2).
        Dim cmb As New ComClassicComboBox
        cmb.Initialize(New TC(db, "T1", 2026))
        ' For the class teacher of year 5, the list holds codes 1 to 9 without 5, and with 外国語使用
        ' off it has no 10.
        Assert.Equal(New Integer() {1, 2, 3, 4, 6, 7, 8, 9}, 教科コード一覧(cmb))
        ' After the switch is set, Initialize is called again to rebuild the list, which then ends
        ' with 10.
        cmb.外国語使用 = True
        cmb.Initialize(New TC(db, "T1", 2026))
        Assert.Equal(New Integer() {1, 2, 3, 4, 6, 7, 8, 9, 10}, 教科コード一覧(cmb))
        cmb.SelectedValue = 10
        ' Selecting by the Integer code 10 shows that subject's name.
        Assert.Equal("外国語", cmb.Text)

        ' A subject teacher gets the subjects of the assignments only.
        Dim senka As New ComClassicComboBox With {.外国語使用 = True}
        ' T2 has no class, so its list comes only from its year-5 M_SENKA rows: 6 and 10.
        senka.Initialize(New TC(db, "T2", 2026))
        Assert.Equal(New Integer() {6, 10}, 教科コード一覧(senka))
    End Sub

    <Fact>
    Public Sub ClassListShowsTheTeachersClassesOfTheYear()
        Dim db As clsDB = NewDb(Sub(d)
                                    d.Execute("INSERT INTO M_TEACHER (TeacherId, TeacherNm, TeacherKbn) VALUES ('T1', '担任', 0)")
                                    d.Execute("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi) VALUES ('C31', 2026, 3, '1'), ('C32', 2026, 3, '2'), ('C41', 2026, 4, '1')")
                                    d.Execute("INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES ('T1', 'C31', 0), ('T1', 'C32', 0), ('T1', 'C41', 0)")
                                End Sub)
        Dim tc As New TC(db, "T1", 2026)
        Dim cmb As New ComClassicComboBox
        ' Only year-3 classes are listed, so C41 is left out; each item shows as year and class.
        cmb.CreateClassList(tc, 3)
        Assert.Equal(New String() {"3年1組", "3年2組"}, cmb.Items.Cast(Of Object)().Select(Function(o) cmb.GetItemText(o)).ToArray())
        ' SelectedValue takes the ClassId string.
        cmb.SelectedValue = "C32"
        Assert.Equal("3年2組", cmb.Text)

        Dim nen As New ComClassicComboBox
        ' Years come from the teacher's classes, each listed once: C31 and C32 give a single 3年,
        ' and C41 gives 4年.
        nen.CreateNenList(tc)
        Assert.Equal(New String() {"3年", "4年"}, nen.Items.Cast(Of Object)().Select(Function(o) nen.GetItemText(o)).ToArray())
    End Sub

End Class
