Namespace PRJ_Ayumi

    ''' <summary>
    ''' 学習のようす: the pastes of evaluations into the report card (通知表, D_AYUMI_HYOKA) and the
    ''' cumulative record (指導要録, D_SIDO_HYOKA), and of the terms' school-life ratings into the
    ''' year (D_AYUMI_SEIKATSU), for the pupils of the class C_CL in the term G_Gaki.
    ''' The daily records pasted from are the pupils' test results the class data holds: the unit
    ''' evaluations (D_TANGEN_KANTEN) and the test auxiliary book (テスト補助簿, D_TOKUTEN_HOJO).
    ''' Each paste asks in its dialog what to paste, changes the class data C_CL and stores the
    ''' changed records; the caller then shows C_CL again. Evaluations are the letters A, B, C ...
    ''' (the report card's labels are shown for them), confirmed ones (KakuteiFlg = 1) are kept.
    ''' </summary>
    Public Class clsGakusyuYosu

        Public Property C_DB As ComDB.clsDB
        Public Property C_TC As ComTeacher.TC
        Public Property C_TCN As ComTeacher.TCN
        Public Property C_CL As ComClass.CL
        Public Property C_SY As ComSys.SY

        ''' <summary>True when grades are set automatically from the evaluations (recalculated after a paste).</summary>
        Public Property HyoteiAutoFlg As Boolean
        ''' <summary>True when the test auxiliary book (補助評価) fills viewpoints the unit tests leave empty.</summary>
        Public Property HojoHyokaFlg As Boolean

        ''' <summary>The record ProcPasteHyoka and CalcHyoteiAutoFlg work on.</summary>
        Public Property PasteExecMode As F_AyumiPaste1.起動モード = F_AyumiPaste1.起動モード.通知表
        ''' <summary>The record ProcPasteAyumiHyoka pastes the report card into.</summary>
        Public Property AyumiPasteExecMode As F_AyumiPaste3.起動モード = F_AyumiPaste3.起動モード.指導要録
        ''' <summary>The record ProcPasteNenkanHyoka fills for the year.</summary>
        Public Property NenkanPasteExecMode As F_AyumiPasteNenkan.起動モード = F_AyumiPasteNenkan.起動モード.通知表

        Private Shared ReadOnly ABC As String() = {"A", "B", "C"}

#Region "評定の自動計算"

        ''' <summary>
        ''' Works out whether the grades of the term are set automatically (HyoteiAutoFlg) for the
        ''' record of PasteExecMode and, when they are, sets the grades of every pupil of the class
        ''' from the evaluations (in C_CL; stored when the screen saves). The report card grades
        ''' automatically when a subject of the term is switched to it and the scales allow it
        ''' (at most 3 evaluation levels, at least 3 grade levels).
        ''' </summary>
        Public Sub CalcHyoteiAutoFlg()
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            If IsAyumi(PasteExecMode) Then
                HyoteiAutoFlg = GakDankai(gaki) <= 3 AndAlso HyoteiDankai(gaki) >= 3 AndAlso
                                C_TCN.L_TC_AYUMI_HYOTEI.FindList(gaki).Any(Function(x) x.AutoFlg = 1)
            Else
                HyoteiAutoFlg = C_TCN.L_TC_SIDO_HYOTEI.FindList(gaki).Any(Function(x) x.AutoFlg = 1)
            End If
            If Not HyoteiAutoFlg Then Exit Sub
            For Each jd As ComClass.JD_BASE In Pupils()
                SetHyoteiAuto(IsAyumi(PasteExecMode), jd.JidoId, gaki, Nothing)
            Next
        End Sub

        ''' <summary>Sets the pupil's automatic grades of the term (subjects Nothing = every graded subject).</summary>
        Private Sub SetHyoteiAuto(ByVal ayumi As Boolean, ByVal jidoId As String, ByVal gaki As Integer, ByVal subjects As IEnumerable(Of Integer))
            If ayumi Then
                For Each s As Integer In If(subjects, C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(gaki))
                    C_CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(C_TCN, C_CL, jidoId, gaki, s, HyoteiDankai(gaki))
                Next
            Else
                For Each s As Integer In If(subjects, SidoSubjects())
                    C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(C_TCN, C_CL, jidoId, gaki, s)
                Next
            End If
        End Sub

#End Region

#Region "評価の貼り付け（テストの結果から）"

        ''' <summary>
        ''' 評価の貼り付け: pastes the pupils' test results of the term into the evaluations of the
        ''' record of PasteExecMode, for the subjects chosen in F_AyumiPaste1. The report card takes
        ''' each shown viewpoint of the teacher's layout from the unit tests (the attitude viewpoint
        ''' from the test auxiliary book, a unit-evaluation viewpoint from all units of the subject);
        ''' the cumulative record takes each viewpoint (知識・技能 ...) from the test auxiliary book,
        ''' else from the unit tests. OK when pasted.
        ''' </summary>
        Public Function ProcPasteHyoka(ByVal owner As IWin32Window) As DialogResult
            Using f As New F_AyumiPaste1
                f.ExecMode = PasteExecMode
                f.HyoteiAutoFlg = HyoteiAutoFlg
                f.Subjects = SubjectChoices(IsAyumi(PasteExecMode), ComShare.GL.clsGlobal.G_Gaki)
                If f.ShowDialog(owner) <> DialogResult.OK Then Return DialogResult.Cancel
                PasteHyoka(f.SelectedSubjects, f.Uwagaki)
            End Using
            Return DialogResult.OK
        End Function

        ''' <summary>The paste of ProcPasteHyoka for the chosen subjects.</summary>
        Friend Sub PasteHyoka(ByVal subjects As IEnumerable(Of Integer), ByVal uwagaki As Boolean)
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim ayumi As Boolean = IsAyumi(PasteExecMode)
            ReloadTests()
            For Each jd As ComClass.JD_BASE In Pupils()
                For Each s As Integer In subjects
                    For Each k As Integer In Viewpoints(ayumi, gaki, s)
                        Dim v As String = If(ayumi, TestHyoka(jd.JidoId, gaki, s, k), SidoTestHyoka(jd.JidoId, gaki, s, k))
                        SetHyoka(ayumi, jd.JidoId, gaki, s, k, v, uwagaki)
                    Next
                Next
                If HyoteiAutoFlg Then SetHyoteiAuto(ayumi, jd.JidoId, gaki, subjects)
            Next
            Save(ayumi)
        End Sub

        ''' <summary>The report-card viewpoint's test result, as the evaluation screen shows it beside the cell.</summary>
        Private Function TestHyoka(ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer, ByVal kantenCd As Integer) As String
            Dim v As String = String.Empty
            If ComShare.clsUtil.Is単元評価観点(kantenCd) Then
                Dim tangens As List(Of ComTeacher.TC_TANGEN) = C_TCN.L_TC_TANGEN_HYOKA.PickupTangen(C_TCN, gaki, subjectCd, kantenCd)
                v = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, jidoId, gaki, subjectCd, tangens).Hyoka
            ElseIf C_SY.L_SY_KANTEN.FindData(subjectCd, ComShare.clsUtil.GetKanten(ComShare.clsUtil.GetPKanten(kantenCd), 0)).Is態度 Then
                v = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jidoId, subjectCd, kantenCd).Hyoka
            Else
                v = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, jidoId, gaki, subjectCd, kantenCd, False).Hyoka
            End If
            If String.IsNullOrEmpty(v) AndAlso HojoHyokaFlg Then
                v = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jidoId, subjectCd, kantenCd).Hyoka
            End If
            Return v
        End Function

        ''' <summary>The cumulative-record viewpoint's (parent code) test result: the auxiliary book, else the unit tests.</summary>
        Private Function SidoTestHyoka(ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer, ByVal pKantenCd As Integer) As String
            Dim kanten As Integer = ComShare.clsUtil.GetKanten(pKantenCd, 0)
            Dim v As String = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jidoId, subjectCd, kanten).Hyoka
            If String.IsNullOrEmpty(v) Then v = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, jidoId, gaki, subjectCd, kanten, True).Hyoka
            Return v
        End Function

#End Region

#Region "通知表の評価・評定を指導要録へ"

        ''' <summary>
        ''' 通知表の評価評定を貼り付け: pastes the term's report-card evaluations and grades into the
        ''' cumulative record, as chosen in F_AyumiPaste3. A cumulative-record viewpoint (知識・技能 ...)
        ''' gets the report card's viewpoints under it combined on the A/B/C scale (AAB → A, ABC → B);
        ''' a grade is carried over, placed on the three-level scale when the report card uses
        ''' another. OK when pasted.
        ''' </summary>
        Public Function ProcPasteAyumiHyoka(ByVal owner As IWin32Window) As DialogResult
            Using f As New F_AyumiPaste3
                f.ExecMode = AyumiPasteExecMode
                f.HyoteiAutoFlg = HyoteiAutoFlg
                If f.ShowDialog(owner) <> DialogResult.OK Then Return DialogResult.Cancel
                PasteAyumiHyoka(f.P_評価, f.P_評定, f.Uwagaki)
            End Using
            Return DialogResult.OK
        End Function

        ''' <summary>The paste of ProcPasteAyumiHyoka.</summary>
        Friend Sub PasteAyumiHyoka(ByVal hyoka As Boolean, ByVal hyotei As Boolean, ByVal uwagaki As Boolean)
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim levels As Integer = GakDankai(gaki)
            Dim dankai As Integer = HyoteiDankai(gaki)
            For Each jd As ComClass.JD_BASE In Pupils()
                For Each s As Integer In SidoSubjects()
                    If hyoka Then
                        For Each p As Integer In Viewpoints(False, gaki, s)
                            Dim hyokas As List(Of String) = C_CL.L_JD_AYUMI_HYOKA.LIST.Where(
                                Function(x) x.JidoId = jd.JidoId AndAlso x.Gaki = gaki AndAlso x.SubjectCd = s AndAlso x.PKantenCd = p AndAlso
                                            Not String.IsNullOrEmpty(x.Hyoka)).Select(Function(x) x.Hyoka).ToList()
                            SetHyoka(False, jd.JidoId, gaki, s, p, CombineABC(hyokas, levels), uwagaki)
                        Next
                    End If
                    If hyotei Then
                        Dim h As Integer = C_CL.L_JD_AYUMI_HYOTEI.FindData(jd.JidoId, gaki, s).Hyotei
                        If h <= 0 Then Continue For
                        If dankai <> 3 Then h = CInt(Math.Floor((h - 1) / (dankai - 1) * 2 + 0.5)) + 1
                        Dim t As ComClass.JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(jd.JidoId, gaki, s)
                        If Not uwagaki AndAlso t.Hyotei > 0 Then Continue For
                        t.JidoId = jd.JidoId
                        t.Gaki = gaki
                        t.SubjectCd = s
                        t.Hyotei = Math.Max(1, Math.Min(3, h))
                        C_CL.L_JD_SIDO_HYOTEI.SetData(t)
                    End If
                Next
            Next
            Save(False)
        End Sub

#End Region

#Region "年間の評価・生活のようすの貼り付け"

        ''' <summary>
        ''' 年間評価の貼り付け: fills the year (G_Gaki 9) of the record of NenkanPasteExecMode, as
        ''' chosen in F_AyumiPasteNenkan: from the terms' values (the one most terms have, on a tie
        ''' the later term's; or the last term's) or, for evaluations, from the whole year's test
        ''' results. _9_校務支援用 fills the school-life ratings (D_AYUMI_SEIKATSU) of the year's
        ''' items from the same items of the terms. OK when pasted.
        ''' </summary>
        Public Function ProcPasteNenkanHyoka(ByVal owner As IWin32Window) As DialogResult
            Using f As New F_AyumiPasteNenkan
                f.ExecMode = NenkanPasteExecMode
                f.HyoteiAutoFlg = HyoteiAutoFlg
                If f.ShowDialog(owner) <> DialogResult.OK Then Return DialogResult.Cancel
                PasteNenkanHyoka(f.P_貼り付け元, f.Uwagaki)
            End Using
            Return DialogResult.OK
        End Function

        ''' <summary>The paste of ProcPasteNenkanHyoka.</summary>
        Friend Sub PasteNenkanHyoka(ByVal src As F_AyumiPasteNenkan.貼り付け元, ByVal uwagaki As Boolean)
            Dim nenkan As Integer = ComDB.HaniKoumu.学年末
            Dim terms As List(Of Integer) = C_SY.L_SY_GAKI.FindList(C_TC.D_TC_INFO.Gakisei).Select(Function(g) g.Gaki).Where(Function(g) g <> nenkan).ToList()

            If NenkanPasteExecMode = F_AyumiPasteNenkan.起動モード._9_校務支援用 Then
                For Each jd As ComClass.JD_BASE In Pupils()
                    For Each item As ComTeacher.TC_SEIKATSU_YOSU_SAVE In C_TCN.L_TC_SEIKATSU_YOSU_SAVE.FindList(nenkan)
                        Dim vals As New List(Of String)
                        For Each g As Integer In terms
                            vals.Add(C_CL.L_JD_AYUMI_SEIKATSU.FindData(jd.JidoId, g, item.RenNo).Hyoka)
                        Next
                        Dim v As String = FromTerms(vals, src)
                        Dim r As ComClass.JD_AYUMI_SEIKATSU = C_CL.L_JD_AYUMI_SEIKATSU.FindData(jd.JidoId, nenkan, item.RenNo)
                        If String.IsNullOrEmpty(v) OrElse (Not uwagaki AndAlso Not String.IsNullOrEmpty(r.Hyoka)) Then Continue For
                        r.JidoId = jd.JidoId
                        r.Gaki = nenkan
                        r.RenNo = item.RenNo
                        r.Hyoka = v
                        r.UpdFlg = 1
                        C_CL.L_JD_AYUMI_SEIKATSU.SetData(r)
                    Next
                Next
                SaveSeikatsu()
                Exit Sub
            End If

            Dim ayumi As Boolean = (NenkanPasteExecMode = F_AyumiPasteNenkan.起動モード.通知表)
            If src = F_AyumiPasteNenkan.貼り付け元.テスト Then ReloadTests()
            Dim subjects As List(Of Integer) = If(ayumi, C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(nenkan), SidoSubjects())
            For Each jd As ComClass.JD_BASE In Pupils()
                For Each s As Integer In subjects
                    For Each k As Integer In Viewpoints(ayumi, nenkan, s)
                        Dim v As String
                        If src = F_AyumiPasteNenkan.貼り付け元.テスト Then
                            v = If(ayumi, TestHyoka(jd.JidoId, nenkan, s, k), SidoTestHyoka(jd.JidoId, nenkan, s, k))
                        Else
                            Dim vals As New List(Of String)
                            For Each g As Integer In terms
                                If ayumi Then
                                    vals.Add(C_CL.L_JD_AYUMI_HYOKA.FindData(jd.JidoId, g, s, k).Hyoka)
                                Else
                                    vals.Add(C_CL.L_JD_SIDO_HYOKA.FindData(jd.JidoId, g, s, k).Hyoka)
                                End If
                            Next
                            v = FromTerms(vals, src)
                        End If
                        SetHyoka(ayumi, jd.JidoId, nenkan, s, k, v, uwagaki)
                    Next
                Next
                If HyoteiAutoFlg Then SetHyoteiAuto(ayumi, jd.JidoId, nenkan, subjects)
            Next
            Save(ayumi)
        End Sub

        ''' <summary>
        ''' The year's value from the terms' values (in term order): the last term's that has one, or
        ''' the one most terms have (on a tie the later term's).
        ''' </summary>
        Friend Shared Function FromTerms(ByVal vals As IList(Of String), ByVal src As F_AyumiPasteNenkan.貼り付け元) As String
            Dim filled As List(Of String) = vals.Where(Function(v) Not String.IsNullOrEmpty(v)).ToList()
            If filled.Count = 0 Then Return String.Empty
            If src = F_AyumiPasteNenkan.貼り付け元.最終学期 Then Return filled(filled.Count - 1)
            Dim best As String = String.Empty
            Dim bestCount As Integer = 0
            For Each v As String In filled
                Dim n As Integer = filled.Where(Function(x) x = v).Count()
                If n >= bestCount Then
                    best = v
                    bestCount = n
                End If
            Next
            Return best
        End Function

#End Region

#Region "共通"

        Private Shared Function IsAyumi(ByVal mode As F_AyumiPaste1.起動モード) As Boolean
            Return mode = F_AyumiPaste1.起動モード.通知表 OrElse mode = F_AyumiPaste1.起動モード.通知票
        End Function

        ''' <summary>The pupils of the class in roster order.</summary>
        Private Function Pupils() As List(Of ComClass.JD_BASE)
            Return C_CL.L_JD_BASE.FindList(C_CL.ClassId)
        End Function

        ''' <summary>The subjects of the cumulative record of the grade.</summary>
        Private Function SidoSubjects() As List(Of Integer)
            Return C_SY.L_SY_SUBJECT.GetTestSubject(False, C_TCN.Nen).Select(Function(x) x.SubjectCd).ToList()
        End Function

        ''' <summary>
        ''' The viewpoints a subject is evaluated by: the report card's shown viewpoints of the
        ''' teacher's layout (full codes), or the cumulative record's parent viewpoints (parent codes).
        ''' </summary>
        Private Function Viewpoints(ByVal ayumi As Boolean, ByVal gaki As Integer, ByVal subjectCd As Integer) As List(Of Integer)
            If ayumi Then
                Return C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(gaki, subjectCd).Where(Function(x) x.HyojiFlg = 1).Select(Function(x) x.KantenCd).ToList()
            End If
            Return C_SY.L_SY_KANTEN.GetKantenRyoiki(subjectCd, False).Select(Function(x) x.PKantenCd).ToList()
        End Function

        ''' <summary>The subjects the evaluation paste offers (code and name).</summary>
        Private Function SubjectChoices(ByVal ayumi As Boolean, ByVal gaki As Integer) As List(Of KeyValuePair(Of Integer, String))
            Dim l As New List(Of KeyValuePair(Of Integer, String))
            If ayumi Then
                For Each s As Integer In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(gaki)
                    l.Add(New KeyValuePair(Of Integer, String)(s, C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetSubject(gaki, s).SubjectNm))
                Next
            Else
                For Each s As Integer In SidoSubjects()
                    l.Add(New KeyValuePair(Of Integer, String)(s, C_SY.L_SY_SUBJECT.FindData(s).SubjectNm))
                Next
            End If
            Return l
        End Function

        ''' <summary>
        ''' Puts an evaluation into the record unless it is empty, the record is confirmed, or the
        ''' record already has one and overwriting was not chosen.
        ''' </summary>
        Private Sub SetHyoka(ByVal ayumi As Boolean, ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer,
                             ByVal kantenCd As Integer, ByVal hyoka As String, ByVal uwagaki As Boolean)
            If String.IsNullOrEmpty(hyoka) Then Exit Sub
            If ayumi Then
                Dim r As ComClass.JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(jidoId, gaki, subjectCd, kantenCd)
                If r.KakuteiFlg = 1 OrElse (Not uwagaki AndAlso Not String.IsNullOrEmpty(r.Hyoka)) Then Exit Sub
                r.JidoId = jidoId
                r.Gaki = gaki
                r.SubjectCd = subjectCd
                r.KantenCd = kantenCd
                r.Hyoka = hyoka
                C_CL.L_JD_AYUMI_HYOKA.SetData(r)
            Else
                Dim r As ComClass.JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(jidoId, gaki, subjectCd, kantenCd)
                If Not uwagaki AndAlso Not String.IsNullOrEmpty(r.Hyoka) Then Exit Sub
                r.JidoId = jidoId
                r.Gaki = gaki
                r.SubjectCd = subjectCd
                r.KantenCd = kantenCd
                r.Hyoka = hyoka
                C_CL.L_JD_SIDO_HYOKA.SetData(r)
            End If
        End Sub

        ''' <summary>
        ''' Report-card evaluations (letters of a scale of the given levels) combined on the A/B/C
        ''' scale: their points (top = levels) averaged and placed on three levels; empty when none.
        ''' </summary>
        Friend Shared Function CombineABC(ByVal hyokas As IList(Of String), ByVal levels As Integer) As String
            If levels < 2 Then levels = 3
            Dim pts As New List(Of Integer)
            For Each h As String In hyokas
                Dim n As String = StrConv(If(h, String.Empty).Trim(), VbStrConv.Narrow).ToUpperInvariant()
                If n.Length <> 1 Then Continue For
                Dim idx As Integer = AscW(n(0)) - AscW("A"c)
                If idx < 0 OrElse idx >= levels Then Continue For
                pts.Add(levels - idx)
            Next
            If pts.Count = 0 Then Return String.Empty
            Dim avg As Double = pts.Average()
            Dim level As Integer = CInt(Math.Floor((avg - 1) / (levels - 1) * 2 + 0.5)) + 1
            Return ABC(3 - level)
        End Function

        ''' <summary>The levels of the report card's evaluation scale of the term (S01 of "F_KantenSettei" &amp; grade &amp; term; 3 when not set).</summary>
        Private Function GakDankai(ByVal gaki As Integer) As Integer
            Dim n As Integer = CInt(Val(KantenSettei(gaki).S01))
            Return If(n < 2, 3, n)
        End Function

        ''' <summary>The levels of the report card's grade scale of the term (S02 of the same row; 3 when not set).</summary>
        Private Function HyoteiDankai(ByVal gaki As Integer) As Integer
            Dim n As Integer = CInt(Val(KantenSettei(gaki).S02))
            Return If(n < 2, 3, n)
        End Function

        Private Function KantenSettei(ByVal gaki As Integer) As ComTeacher.TC_PRINT_DEFAULT
            Return C_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & C_TCN.Nen.ToString() & gaki.ToString())
        End Function

        ''' <summary>Reads the pupils' test results again, so results entered since the class was read are pasted.</summary>
        Private Sub ReloadTests()
            C_DB.Connect()
            Try
                C_CL.MiniTestHanei()
            Finally
                C_DB.DisConnect(True)
            End Try
        End Sub

        ''' <summary>Stores the evaluations and grades of the record in one transaction.</summary>
        Private Sub Save(ByVal ayumi As Boolean)
            InTransaction(Sub()
                              If ayumi Then
                                  C_CL.L_JD_AYUMI_HYOKA.updateD_AYUMI_HYOKA()
                                  C_CL.L_JD_AYUMI_HYOTEI.updateD_AYUMI_HYOTEI()
                              Else
                                  C_CL.L_JD_SIDO_HYOKA.updateD_SIDO_HYOKA()
                                  C_CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()
                              End If
                          End Sub)
        End Sub

        Private Sub SaveSeikatsu()
            InTransaction(Sub() C_CL.L_JD_AYUMI_SEIKATSU.updateD_AYUMI_SEIKATSU())
        End Sub

        Private Sub InTransaction(ByVal work As Action)
            C_DB.Connect()
            Try
                C_DB.BeginTransaction()
                Try
                    work()
                    C_DB.Commit()
                Catch
                    C_DB.RollBack()
                    Throw
                End Try
            Finally
                C_DB.DisConnect(True)
            End Try
        End Sub

#End Region

    End Class

End Namespace
