Namespace PRJ_Ayumi

    ''' <summary>
    ''' 評定の設定: switches the automatic grade of the term (G_Gaki) on or off for every graded
    ''' subject of the record (the AutoFlg of M_AYUMI_HYOTEI / M_SIDO_HYOTEI). With it on, each
    ''' grade is worked out from the evaluations of the subject's viewpoints: their points (top
    ''' level = number of levels ... bottom = 1) are averaged and placed on the grade scale of
    ''' Dankai levels; OK sets the grades of the class's pupils so (the data layer's
    ''' SetHyoteiAutoValueKoumu / SetHyoteiAutoValue) and stores switches and grades.
    ''' </summary>
    Public Class F_AyumiHyotei
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>
        ''' Chooses which switch list and which pupil lists the form works on. 通知表 uses
        ''' L_TC_AYUMI_HYOTEI and the report-card lists; 指導要録 uses L_TC_SIDO_HYOTEI and the record
        ''' lists.
        ''' </summary>
        Public Enum 起動モード
            通知表
            指導要録
        End Enum

        ''' <summary>
        ''' ExecMode, C_TCN and C_CL must be set before the form loads, because OnLoad and
        ''' OnOkButton use them without checking for Nothing.
        ''' </summary>
        Public Property ExecMode As 起動モード = 起動モード.通知表
        ''' <summary>The levels of the grade scale (3 for the cumulative record).</summary>
        Public Property Dankai As Integer = 3
        ''' <summary>
        ''' Dankai reaches only the report-card calculation and the explanation text. The
        ''' cumulative-record path never passes it to SetHyoteiAutoValue.
        ''' </summary>
        Public Property C_TCN As ComTeacher.TCN
        Public Property C_CL As ComClass.CL

        Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
        Friend WithEvents rdbAuto As RadioButton
        Friend WithEvents rdbManual As RadioButton
        Friend WithEvents lblSetumei As Label

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            pnlFnc = New ComControl.ComHimaSubPanel With {.Name = "pnlFnc", .Location = New Point(4, 39), .Size = New Size(460, 230),
                                                          .Title = "評定の決め方を設定します。"}
            rdbAuto = New RadioButton With {.Name = "rdbAuto", .Location = New Point(24, 40), .Size = New Size(420, 24),
                                            .Text = "観点の評価から評定を自動で決める"}
            rdbManual = New RadioButton With {.Name = "rdbManual", .Location = New Point(24, 68), .Size = New Size(420, 24),
                                              .Text = "評定を手で入力する"}
            lblSetumei = New Label With {.Name = "lblSetumei", .Location = New Point(24, 104), .Size = New Size(420, 110)}
            pnlFnc.Controls.AddRange(New Control() {rdbAuto, rdbManual, lblSetumei})
            ' The inherited bottom panel and buttons are moved here so that pnlFnc (y 39, height
            ' 230) ends just above the bottom panel at y 275.
            Me.ClientSize = New Size(468, 342)
            pnlBottom.Location = New Point(4, 275)
            pnlBottom.Size = New Size(460, 63)
            btnOK.Location = New Point(105, 15)
            btnClose.Location = New Point(245, 15)
            Me.Controls.Add(pnlFnc)
            Me.TitleString = "評定の設定"
            ResumeLayout(False)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim auto As Boolean
            If ExecMode = 起動モード.通知表 Then
                ' The term shows as automatic when any one of its rows has AutoFlg 1, so a mix of
                ' on and off also shows as automatic. A term with no rows shows as manual.
                auto = C_TCN.L_TC_AYUMI_HYOTEI.FindList(gaki).Any(Function(x) x.AutoFlg = 1)
            Else
                auto = C_TCN.L_TC_SIDO_HYOTEI.FindList(gaki).Any(Function(x) x.AutoFlg = 1)
            End If
            rdbAuto.Checked = auto
            rdbManual.Checked = Not auto
            lblSetumei.Text = Setumei(Dankai)
        End Sub

        ''' <summary>The explanation of the automatic grade on a scale of n levels, with examples on three viewpoints.</summary>
        Private Shared Function Setumei(ByVal n As Integer) As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("観点の評価をＡ＝上位から点にして平均し、" & n.ToString() & "段階の評定にします。")
            sb.AppendLine("（全ての観点に評価が入っている場合だけ決まります）")
            For Each ex As String In New String() {"AAA", "AAB", "ABB", "ABC", "BBC", "BCC", "CCC"}
                ' Each letter scores 3 minus its distance from A, so A is 3, B is 2 and C is 1.
                ' The scores of the three letters are then averaged.
                Dim pts As Double = ex.Select(Function(c) 3 - (AscW(c) - AscW("A"c))).Average()
                ' The average, which runs from 1 to 3, is stretched onto 1 to n and rounded half
                ' up. With n = 3, AAB averages 8/3, and floor(5/3 + 0.5) + 1 = 3; ABC averages 2,
                ' giving 2. With n = 5, ABB averages 7/3, and floor(8/3 + 0.5) + 1 = 4.
                Dim h As Integer = CInt(Math.Floor((pts - 1) / 2 * (n - 1) + 0.5)) + 1
                sb.Append(ex & "→" & h.ToString() & "　")
            Next
            Return sb.ToString()
        End Function

        Protected Overrides Function OnOkButton() As Boolean
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim flg As Integer = If(rdbAuto.Checked, 1, 0)
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            db.Connect()
            Try
                ' Switches and grades are written in one transaction. Any exception rolls back
                ' every write and is rethrown, and the connection is closed in Finally either way.
                db.BeginTransaction()
                Try
                    If ExecMode = 起動モード.通知表 Then
                        ' Only the subjects GetYukoSubjects returns for the term are switched.
                        ' Rows of any other subject keep their AutoFlg.
                        Dim subjects As List(Of Integer) = C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(gaki)
                        For Each s As Integer In subjects
                            SetFlg(C_TCN.L_TC_AYUMI_HYOTEI.LIST, gaki, s, flg)
                        Next
                        ' Grades are recalculated, for each pupil of the class and each subject,
                        ' only when switching on. Switching off changes no grade, although both
                        ' lists are still written below.
                        If flg = 1 Then
                            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(C_CL.ClassId)
                                For Each s As Integer In subjects
                                    C_CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(C_TCN, C_CL, jd.JidoId, gaki, s, Dankai)
                                Next
                            Next
                        End If
                        ' The switches are stored only after every flag and grade has been set in
                        ' memory. This way a failure in the calculation stores nothing.
                        C_TCN.L_TC_AYUMI_HYOTEI.updateM_AYUMI_HYOTEI()
                        C_CL.L_JD_AYUMI_HYOTEI.updateD_AYUMI_HYOTEI()
                    Else
                        ' The cumulative record takes its subjects from GetTestSubject(False, Nen)
                        ' rather than from the teacher's list of subjects.
                        Dim subjects As List(Of Integer) = C_TCN.SY.L_SY_SUBJECT.GetTestSubject(False, C_TCN.Nen).Select(Function(x) x.SubjectCd).ToList()
                        For Each s As Integer In subjects
                            SetFlg(C_TCN.L_TC_SIDO_HYOTEI.LIST, gaki, s, flg)
                        Next
                        If flg = 1 Then
                            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(C_CL.ClassId)
                                For Each s As Integer In subjects
                                    C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(C_TCN, C_CL, jd.JidoId, gaki, s)
                                Next
                            Next
                        End If
                        C_TCN.L_TC_SIDO_HYOTEI.updateM_SIDO_HYOTEI()
                        C_CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()
                    End If
                    db.Commit()
                Catch
                    db.RollBack()
                    Throw
                End Try
            Finally
                db.DisConnect(True)
            End Try
            Return True
        End Function

        ''' <summary>Sets the switch of the subject in the term, adding its row when there is none.</summary>
        Private Sub SetFlg(Of T As {ComTeacher.TC_HYOTEI, New})(ByVal list As List(Of T), ByVal gaki As Integer, ByVal subjectCd As Integer, ByVal flg As Integer)
            Dim row As T = list.FirstOrDefault(Function(x) x.Gaki = gaki AndAlso x.SubjectCd = subjectCd)
            If row Is Nothing Then
                ' A subject with no row yet gets one here, carrying C_TCN's teacher and grade. It
                ' is added to the list so that the update which follows inserts it.
                row = New T With {.TeacherId = C_TCN.TeacherId, .Nen = C_TCN.Nen, .Gaki = gaki, .SubjectCd = subjectCd}
                list.Add(row)
            End If
            row.AutoFlg = flg
        End Sub

    End Class

End Namespace
