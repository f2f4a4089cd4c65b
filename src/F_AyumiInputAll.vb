Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComShare.MS

''' <summary>
''' Picks one evaluation and the subjects it goes to, for every pupil at once (report card, current
''' term). Set P_TCN before showing; after OK, P_HYOKA holds the evaluation ("A" to "E") and
''' P_SUBJECTS the codes of the checked subjects.
''' </summary>
Public Class F_AyumiInputAll
    Inherits ComControl.ComHimaSubFormA

#Region "プロパティ"

    Public P_TCN As ComTeacher.TCN = Nothing
    Public P_HYOKA As String = String.Empty
    Public P_SUBJECTS As New List(Of Integer)

#End Region

#Region "Class"
    Class SubjectItem
        Public Property SubjectCd As Integer
        Public Property SubjectNm As String
        Sub New(ByVal prmSubjectCd As Integer, ByVal prmSubjectNm As String)
            SubjectCd = prmSubjectCd
            SubjectNm = prmSubjectNm
        End Sub
        Public Overrides Function ToString() As String
            Return SubjectNm
        End Function
    End Class
#End Region

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        MyBase.OnLoad(e)

        ' Subjects that have viewpoints in use this term, named as the teacher named them; all start
        ' checked.
        Me.lstSubject.Items.Clear()
        For Each subjectCd As Integer In P_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(clsGlobal.G_Gaki)
            Dim subject As ComTeacher.TC_GAKUSYU_YOSU_SUBJECT_SAVE = P_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetSubject(clsGlobal.G_Gaki, subjectCd)
            Me.lstSubject.Items.Add(New SubjectItem(subjectCd, subject.SubjectNm), True)
        Next

        ' As many evaluations as the term's scale has levels (S01 of its viewpoint settings, 3
        ' when none are saved): A, B, C and, on 4 or 5 levels, D and E.
        Dim dankai As Integer = 3
        Dim tcPrint As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & clsGlobal.G_Nen.ToString & clsGlobal.G_Gaki.ToString)
        If Not String.IsNullOrEmpty(tcPrint.TeacherId) AndAlso IsNumeric(tcPrint.S01) Then
            dankai = CInt(tcPrint.S01)
        End If
        Me.cmbHyoka.Items.Clear()
        For Each hyoka As String In {"A", "B", "C", "D", "E"}.Take(dankai)
            Me.cmbHyoka.Items.Add(hyoka)
        Next
        Me.cmbHyoka.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Needs at least one subject checked; then hands back the evaluation and the subjects.
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean

        If Me.lstSubject.CheckedItems.Count = 0 Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.選択なし, "教科")
            Me.lstSubject.Focus()
            Return False
        End If

        Me.P_HYOKA = Me.cmbHyoka.SelectedItem.ToString
        Me.P_SUBJECTS = New List(Of Integer)
        For Each item As SubjectItem In Me.lstSubject.CheckedItems
            Me.P_SUBJECTS.Add(item.SubjectCd)
        Next

        Return True
    End Function

End Class
