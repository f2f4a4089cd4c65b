Namespace ComClass

    ''' <summary>
    ''' The automatic grade (評定の自動決定): each evaluation of the subject's viewpoints gets a
    ''' point by its level on the evaluation scale (top level = number of levels ... bottom = 1),
    ''' the points are averaged and the average is placed on the grade scale:
    ''' grade = round((average - 1) / (levels - 1) * (grade levels - 1)) + 1.
    ''' With 3 evaluation levels and 3 grade levels: AAA, AAB → 3; ABB, ABC, BBC → 2; BCC, CCC → 1.
    ''' The grade is set only when every viewpoint has an evaluation, and is cleared (-1) otherwise.
    ''' A grade the teacher has confirmed (KakuteiFlg = 1) is left as it is.
    ''' </summary>
    Friend Module HyoteiAuto

        ''' <summary>The grade from the evaluations, -1 when one is missing or not on the scale.</summary>
        Friend Function CalcHyotei(ByVal hyokas As IList(Of String), ByVal labels As IList(Of String), ByVal hyoteiDankai As Integer) As Integer
            Dim levels As Integer = labels.Count
            If hyokas.Count = 0 OrElse levels < 2 OrElse hyoteiDankai < 2 Then Return -1
            Dim total As Integer = 0
            For Each h As String In hyokas
                Dim idx As Integer = LevelIndex(h, labels)
                If idx < 0 Then Return -1
                total += levels - idx
            Next
            Dim avg As Double = total / hyokas.Count
            Return CInt(Math.Floor((avg - 1) / (levels - 1) * (hyoteiDankai - 1) + 0.5)) + 1
        End Function

        ''' <summary>The place of the evaluation on the scale (0 = top): its label, or the letter A, B, C ... (half or full width).</summary>
        Private Function LevelIndex(ByVal hyoka As String, ByVal labels As IList(Of String)) As Integer
            Dim h As String = If(hyoka, String.Empty).Trim()
            If h = String.Empty Then Return -1
            For i As Integer = 0 To labels.Count - 1
                If labels(i) = h Then Return i
            Next
            Dim n As String = StrConv(h, VbStrConv.Narrow).ToUpperInvariant()
            If n.Length = 1 AndAlso n(0) >= "A"c AndAlso AscW(n(0)) - AscW("A"c) < labels.Count Then Return AscW(n(0)) - AscW("A"c)
            Return -1
        End Function

        ''' <summary>The labels of a scale of n levels taken from a settings row (S11 = top), A, B, C ... where empty.</summary>
        Friend Function ScaleLabels(ByVal row As ComTeacher.TC_PRINT_DEFAULT, ByVal levels As Integer) As List(Of String)
            Dim l As New List(Of String)
            For i As Integer = 0 To levels - 1
                Dim s As String = If(row Is Nothing, String.Empty, row.Value(11 + i))
                l.Add(If(String.IsNullOrEmpty(s), ChrW(AscW("A"c) + i).ToString(), s))
            Next
            Return l
        End Function

    End Module

    Partial Public Class LIST_JD_AYUMI_HYOKA

        ''' <summary>
        ''' Sets the pupil's report-card grade of the term and subject from the evaluations of the
        ''' viewpoints shown in the teacher's layout (tcn), on the term's evaluation scale
        ''' ("F_KantenSettei" &amp; grade &amp; term row: S01 levels, S11- labels) and a grade scale of
        ''' hyoteiDankai levels. The grade goes into cl.L_JD_AYUMI_HYOTEI (stored by its update).
        ''' </summary>
        Public Sub SetHyoteiAutoValueKoumu(ByVal tcn As ComTeacher.TCN, ByVal cl As CL, ByVal jidoId As String, ByVal gaki As Integer,
                                           ByVal subjectCd As Integer, ByVal hyoteiDankai As Integer)
            Dim row As ComTeacher.TC_PRINT_DEFAULT = tcn.TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & tcn.Nen.ToString() & gaki.ToString())
            Dim levels As Integer = ComDB.DBValue.ToInt(row.S01)
            If levels < 2 Then levels = 3
            Dim hyokas As New List(Of String)
            For Each k As ComTeacher.TC_GAKUSYU_YOSU_SAVE In tcn.L_TC_GAKUSYU_YOSU_KOUMU.FindList(gaki, subjectCd)
                If k.HyojiFlg <> 1 Then Continue For
                hyokas.Add(FindData(jidoId, gaki, subjectCd, k.KantenCd).Hyoka)
            Next
            Dim hyotei As JD_AYUMI_HYOTEI = cl.L_JD_AYUMI_HYOTEI.FindData(jidoId, gaki, subjectCd)
            If hyotei.KakuteiFlg = 1 Then Exit Sub
            hyotei.JidoId = jidoId
            hyotei.Gaki = gaki
            hyotei.SubjectCd = subjectCd
            hyotei.Hyotei = HyoteiAuto.CalcHyotei(hyokas, HyoteiAuto.ScaleLabels(row, levels), hyoteiDankai)
            cl.L_JD_AYUMI_HYOTEI.SetData(hyotei)
        End Sub

    End Class

    Partial Public Class LIST_JD_SIDO_HYOKA

        ''' <summary>
        ''' Sets the pupil's cumulative-record grade of the term and subject from the evaluations of
        ''' the subject's parent viewpoints (A, B, C) on the three-level grade scale. The grade goes
        ''' into cl.L_JD_SIDO_HYOTEI (stored by its update).
        ''' </summary>
        Public Sub SetHyoteiAutoValue(ByVal tcn As ComTeacher.TCN, ByVal cl As CL, ByVal jidoId As String, ByVal gaki As Integer, ByVal subjectCd As Integer)
            Dim hyokas As New List(Of String)
            For Each k As ComSys.SY_KANTEN In tcn.SY.L_SY_KANTEN.GetKantenRyoiki(subjectCd, False)
                hyokas.Add(FindData(jidoId, gaki, subjectCd, k.PKantenCd).Hyoka)
            Next
            Dim hyotei As JD_SIDO_HYOTEI = cl.L_JD_SIDO_HYOTEI.FindData(jidoId, gaki, subjectCd)
            hyotei.JidoId = jidoId
            hyotei.Gaki = gaki
            hyotei.SubjectCd = subjectCd
            hyotei.Hyotei = HyoteiAuto.CalcHyotei(hyokas, New List(Of String) From {"A", "B", "C"}, 3)
            cl.L_JD_SIDO_HYOTEI.SetData(hyotei)
        End Sub

    End Class

End Namespace
