Imports ComShare.GL

''' <summary>
''' The start: the main program's part before the menu. Reads the settings, opens the database
''' (a new file gets the schema and, with "--sample &lt;file&gt;", that sample data), logs the
''' teacher in, sets the globals and runs the menu.
''' </summary>
Module KoumuRenkeiMain

    <STAThread()>
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' The printer's stand-in writes the printed pages as images into this folder.
        FarPoint.Win.Spread.FpSpread.PrintOutputFolder = ComShare.INI.PrintFolder

        Dim db As New ComDB.clsDB(ComShare.INI.DatabaseFile)
        db.Connect()
        Try
            Dim i As Integer = Array.IndexOf(args, "--sample")
            If db.Created AndAlso i >= 0 AndAlso i + 1 < args.Length Then
                db.RunScript(System.IO.File.ReadAllText(args(i + 1), System.Text.Encoding.UTF8))
            End If

            ' The teacher of the settings (or the first registered one) for the current school year.
            ComDB.DBGlobal.Login(db, ComShare.INI.TeacherId)
            Dim tc As ComTeacher.TC = ComDB.DBGlobal.G_TC
            G_Nendo = tc.Nendo
            G_TeacherId = tc.TeacherId
            G_TeacherKbn = tc.D_TC_INFO.TeacherKbn
            ' The teacher's first class, and the term of today.
            Dim cls As ComTeacher.TC_CLASS = tc.L_TC_CLASS.LIST.FirstOrDefault()
            If cls IsNot Nothing Then
                G_ClassId = cls.ClassId
                G_Nen = cls.Nen
            End If
            G_Gaki = ComDB.DBGlobal.G_SY.L_SY_GAKI.CurrentGaki(tc.D_TC_INFO.Gakisei, Date.Today)
        Finally
            db.DisConnect(True)
        End Try

        Application.Run(New F_KoumuMenu())
    End Sub

End Module
