''' <summary>
''' The rules of the screens' base form (ComControl.ComHimaFormB/C) that the screens rest on: a Pre
''' hook that refuses a change keeps the old choice, and a change sets the globals and reloads the
''' class data before the Post hook runs. The screen runs on a new database with the sample data
''' and a second class.
''' </summary>
Public Class FormsTests

    ''' <summary>
    ''' A screen built on ComHimaFormC whose hooks only record what they see: 許可 is what both Pre
    ''' hooks answer, 記録 keeps the order of the calls, and the two Post fields hold the state at the
    ''' moment OnPostClassDataReload runs.
    ''' </summary>
    Private Class 試験画面
        Inherits ComControl.ComHimaFormC

        Public 許可 As Boolean = True
        Public ReadOnly 記録 As New List(Of String)
        Public Post時のクラス As String
        Public Post時のG_ClassId As String

        Public Sub New()
            ' This is set in the constructor, before Show loads the form; the term test picks term
            ' 2 in cmbGaki, so that value must be among the combo's items.
            Me.学期コンボ種類 = 学期種類.全て
            Me.ShowInTaskbar = False
        End Sub

        Protected Overrides Sub ModuleInitialize()
            記録.Add("ModuleInitialize")
        End Sub

        Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
            記録.Add("ProcSearch:" & Reason.ToString())
        End Sub

        Protected Overrides Function OnPreGakiChanged() As Boolean
            記録.Add("PreGaki")
            Return 許可
        End Function

        Protected Overrides Function OnPreClassDataReload() As Boolean
            Return 許可
        End Function

        Protected Overrides Sub OnPostClassDataReload()
            ' While _LoadFlag is set the hook returns at once, so the captured values come only
            ' from a change made after the form has loaded, not from its first load.
            If _LoadFlag Then Return
            Post時のクラス = C_CL.ClassId
            Post時のG_ClassId = ComShare.GL.clsGlobal.G_ClassId
        End Sub
    End Class

    ''' <summary>
    ''' Each call makes its own database file with a GUID name and loads the sample data. It adds
    ''' class 2026-0502 with Nen 5, links teacher 101 to it and gives it one pupil. It then logs in
    ''' and sets the globals to class 2026-0401, year 4, term 1, which is the starting state both
    ''' tests assert against. The connection is closed in Finally even when a script throws.
    ''' </summary>
    Private Shared Function 開く() As 試験画面
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "forms_" & Guid.NewGuid().ToString("N") & ".db")
        Dim db As New ComDB.clsDB(file)
        db.Connect()
        Try
            db.RunScript(IO.File.ReadAllText(SampleFile(), Text.Encoding.UTF8))
            db.RunScript("INSERT INTO M_CLASS (ClassId, Nendo, Nen, Kumi, ClassKbn, NenkanHyojiFlg, DelFlg) VALUES ('2026-0502', 2026, 5, '2', 0, 1, 0);" &
                         "INSERT INTO M_TEACHER_CLASS (TeacherId, ClassId, TeacherKbn) VALUES ('101', '2026-0502', 0);" &
                         "INSERT INTO D_JIDO (JidoId, ClassId, MeiboNo, HonsekiMeiboNo, SyusekiNo, Name, Kana, Sex, RenkeiNo, TenFlg) VALUES " &
                         "('J2026050201', '2026-0502', 1, 1, '20180101', '佐藤 蒼', 'さとう あおい', 1, '', 0);")
            ComDB.DBGlobal.Login(db, "101")
            ComShare.GL.clsGlobal.G_Nendo = ComDB.DBGlobal.G_TC.Nendo
            ComShare.GL.clsGlobal.G_TeacherId = ComDB.DBGlobal.G_TC.TeacherId
            ComShare.GL.clsGlobal.G_TeacherKbn = ComDB.DBGlobal.G_TC.D_TC_INFO.TeacherKbn
            ComShare.GL.clsGlobal.G_ClassId = "2026-0401"
            ComShare.GL.clsGlobal.G_Nen = 4
            ComShare.GL.clsGlobal.G_Gaki = 1
        Finally
            db.DisConnect(True)
        End Try
        Dim f As New 試験画面
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Walks up from the test's base directory until stubs/SampleData/sample.sql exists, and falls
    ''' back to a fixed path when no parent has it.
    ''' </summary>
    Private Shared Function SampleFile() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do While dir IsNot Nothing
            Dim p As String = IO.Path.Combine(dir, "stubs", "SampleData", "sample.sql")
            If IO.File.Exists(p) Then Return p
            dir = IO.Path.GetDirectoryName(dir)
        Loop
        Return "/work/main/stubs/SampleData/sample.sql"
    End Function

    <Fact>
    Public Sub 学期変更をPreが拒めば元の学期のまま()
        Using f As 試験画面 = 開く()
            f.許可 = False
            ' With the Pre hook refusing, the test expects the combo back on term 1, G_Gaki still
            ' 1 and no 再表示 search recorded.
            f.cmbGaki.SelectedValue = 2
            Assert.Equal(1, CInt(f.cmbGaki.SelectedValue))
            Assert.Equal(1, ComShare.GL.clsGlobal.G_Gaki)
            Assert.DoesNotContain("ProcSearch:再表示", f.記録)

            f.許可 = True
            f.cmbGaki.SelectedValue = 2
            Assert.Equal(2, ComShare.GL.clsGlobal.G_Gaki)
            Assert.Equal("ProcSearch:再表示", f.記録.Last())
        End Using
    End Sub

    <Fact>
    Public Sub クラス変更でグローバルを設定しクラスデータを読み直す()
        Using f As 試験画面 = 開く()
            Assert.Equal("2026-0401", f.C_CL.ClassId)
            f.許可 = False
            f.cmbClass.SelectedValue = "2026-0502"
            Assert.Equal("2026-0401", CStr(f.cmbClass.SelectedValue))
            Assert.Equal("2026-0401", f.C_CL.ClassId)

            f.許可 = True
            f.cmbClass.SelectedValue = "2026-0502"
            ' Both captured values already show the new class, so C_CL and G_ClassId are updated
            ' before OnPostClassDataReload runs; G_Nen and C_TCN.Nen become 5 from the new class's
            ' Nen.
            Assert.Equal("2026-0502", f.Post時のクラス)
            Assert.Equal("2026-0502", f.Post時のG_ClassId)
            Assert.Equal(5, ComShare.GL.clsGlobal.G_Nen)
            Assert.Equal(5, f.C_TCN.Nen)
        End Using
    End Sub

End Class
