Namespace ComDialog

    ''' <summary>
    ''' 文例 (model sentences) window, shown modeless beside a findings screen. It lists the
    ''' teacher's stored sentences of one category (SubjectCd + BunreiKbn, see clsBunrei); a double
    ''' click or 貼り付け hands the chosen sentence to the screen (PasteBunreiText) when PasteEvent
    ''' is set, or puts it on the clipboard otherwise. RefreshList switches the category when the
    ''' screen moves to another kind of finding.
    ''' </summary>
    Public Class ComJidoBunrei
        Inherits ComControl.ComHimaForm

        ''' <summary>The chosen sentence, for the screen to paste into the finding being edited.</summary>
        Public Event PasteBunreiText(ByVal strPasteText As String)

        ''' <summary>First two digits of the 文例区分 code (大分類).</summary>
        Public Property SubjectCd As Integer
        ''' <summary>Last two digits of the 文例区分 code (中分類).</summary>
        Public Property BunreiKbn As Integer
        ''' <summary>True: a chosen sentence raises PasteBunreiText; False: it goes to the clipboard.</summary>
        Public Property PasteEvent As Boolean = False
        ''' <summary>The screen's teacher data (whose sentences are listed).</summary>
        Public Property C_TCN As ComTeacher.TCN

        Private ReadOnly lstBunrei As New ListBox With {.Location = New Point(8, 64), .Size = New Size(384, 250), .HorizontalScrollbar = True, .IntegralHeight = False}
        Private ReadOnly txtPreview As New TextBox With {.Location = New Point(8, 320), .Size = New Size(384, 90), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly btnPaste As New ComControl.ComHimaButton With {.Caption = "貼り付け", .Location = New Point(8, 418), .Size = New Size(185, 33), .ImageName = "B_blue"}
        Private ReadOnly btnEnd As New ComControl.ComHimaButton With {.Caption = "閉じる", .Location = New Point(207, 418), .Size = New Size(185, 33), .ImageName = "B_blue"}

        Public Sub New()
            MyBase.New()
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            ShowInTaskbar = False
            ClientSize = New Size(400, 458)
            Title = "文例"
            Controls.Add(lstBunrei)
            Controls.Add(txtPreview)
            Controls.Add(btnPaste)
            Controls.Add(btnEnd)
            AddHandler lstBunrei.SelectedIndexChanged, Sub() txtPreview.Text = SelectedText()
            AddHandler lstBunrei.DoubleClick, Sub() PasteSelected()
            AddHandler btnPaste.Click, Sub() PasteSelected()
            AddHandler btnEnd.Click, Sub() Close()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            LoadList()
        End Sub

        ''' <summary>Shows the sentences of another category.</summary>
        Public Sub RefreshList(ByVal subjectCd As Integer, ByVal bunreiKbn As Integer)
            Me.SubjectCd = subjectCd
            Me.BunreiKbn = bunreiKbn
            LoadList()
        End Sub

        Private Function TeacherId() As String
            If C_TCN IsNot Nothing AndAlso Not String.IsNullOrEmpty(C_TCN.TeacherId) Then Return C_TCN.TeacherId
            Return ComShare.GL.clsGlobal.G_TeacherId
        End Function

        Private Sub LoadList()
            SubTitle = clsBunrei.区分名(SubjectCd, BunreiKbn)
            lstBunrei.Items.Clear()
            txtPreview.Text = String.Empty
            For Each s As String In clsBunrei.GetList(ComDB.DBGlobal.G_DB, TeacherId(), SubjectCd, BunreiKbn)
                lstBunrei.Items.Add(s)
            Next
        End Sub

        Private Function SelectedText() As String
            If lstBunrei.SelectedIndex < 0 Then Return String.Empty
            Return CStr(lstBunrei.SelectedItem)
        End Function

        Private Sub PasteSelected()
            Dim s As String = SelectedText()
            If s.Length = 0 Then Exit Sub
            If PasteEvent Then
                RaiseEvent PasteBunreiText(s)
            Else
                Clipboard.SetText(s)
            End If
        End Sub

    End Class

End Namespace
