Namespace PRJ_MimamoriNote

    ''' <summary>
    ''' みまもりノート: the observation notes about the class's pupils. A note can be added for the
    ''' pupil shown. Opened with 起動モード種類.得点貼り付け from a screen, it shows the notes of the
    ''' pupil the screen has chosen (P_JidoId), and 貼り付け (or a double click) hands the chosen
    ''' note to that screen (PasteMimamoriNote) and closes.
    ''' </summary>
    Public Class F_Class
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>
        ''' In 得点貼り付け mode, LoadNotes lists only the pupil in P_JidoId and shows the 貼り付け button,
        ''' and a double click pastes a note. In 通常 mode the button is hidden and every pupil of
        ''' P_ClassId is listed.
        ''' </summary>
        Public Enum 起動モード種類
            ''' <summary>記録の閲覧・追加 (any pupil of the class)</summary>
            通常 = 0
            ''' <summary>選んだ記録を呼び出し元の画面に貼り付ける (the caller's pupil only)</summary>
            得点貼り付け = 1
        End Enum

        ''' <summary>The chosen note, for the screen that opened the window.</summary>
        Public Event PasteMimamoriNote(ByVal Contents As ComClass.JD_MIMAMORI)

        ''' <summary>
        ''' LoadNotes reads these each time the window becomes visible, so a caller sets them before
        ''' every showing. When P_DB or P_TC_INFO is Nothing, the global connection and the global
        ''' teacher id are used instead.
        ''' </summary>
        Public Property 起動モード As 起動モード種類 = 起動モード種類.通常
        Public Property P_DB As ComDB.clsDB
        Public Property P_TC_INFO As ComTeacher.TC_INFO
        Public Property P_ClassId As String = String.Empty
        Public Property P_JidoId As String = String.Empty

        ''' <summary>
        ''' Holds the notes of every pupil in the class, newest day first. ShowNotes filters this
        ''' list by the chosen pupil. It is read again on each showing and after each added note.
        ''' </summary>
        Private _notes As New List(Of MimamoriKiroku)

        Private ReadOnly cmbJido As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(60, 44), .Width = 240}
        ''' <summary>
        ''' Each row's Tag holds its MimamoriKiroku. Because MultiSelect is off, OnOkButton can take
        ''' SelectedItems(0) as the one chosen note.
        ''' </summary>
        Private ReadOnly lvNote As New ListView With {.Location = New Point(8, 76), .Size = New Size(584, 200), .View = View.Details, .FullRowSelect = True,
                                                     .MultiSelect = False, .HideSelection = False, .GridLines = True}
        ''' <summary>
        ''' KirokuDate is stored as text in this same yyyy/MM/dd form, so GetList's ORDER BY
        ''' KirokuDate DESC sorts by day.
        ''' </summary>
        Private ReadOnly dtpDate As New DateTimePicker With {.Location = New Point(20, 34), .Width = 130, .Format = DateTimePickerFormat.Custom, .CustomFormat = "yyyy/MM/dd"}
        Private ReadOnly txtComment As New TextBox With {.Location = New Point(160, 34), .Size = New Size(300, 56), .Multiline = True, .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly btnAdd As New ComControl.ComHimaButton With {.Caption = "追加", .Location = New Point(470, 34), .Size = New Size(100, 33), .ImageName = "B_blue"}

        Public Sub New()
            lvNote.Columns.Add("日付", 90)
            lvNote.Columns.Add("記録", 470)
            Controls.Add(New Label With {.Text = "児童", .AutoSize = True, .Location = New Point(16, 48)})
            Controls.Add(cmbJido)
            Controls.Add(lvNote)
            Dim pnlAdd As New ComControl.ComHimaSubPanel With {.Title = "記録の追加", .Location = New Point(4, 284), .Size = New Size(592, 100), .BackColor = Color.White}
            pnlAdd.Controls.Add(dtpDate)
            pnlAdd.Controls.Add(txtComment)
            pnlAdd.Controls.Add(btnAdd)
            Controls.Add(pnlAdd)
            pnlBottom.Location = New Point(4, 390)
            pnlBottom.Size = New Size(592, 63)
            btnOK.Location = New Point(170, 15)
            btnOK.Size = New Size(110, 33)
            btnClose.Location = New Point(310, 15)
            ClientSize = New Size(600, 456)
            TitleString = "みまもりノート"
            AddHandler cmbJido.SelectedIndexChanged, Sub() ShowNotes()
            ' This works only in paste mode. DialogResult is set to OK only when OnOkButton
            ' returns True, which needs a selected row.
            AddHandler lvNote.DoubleClick, Sub() If 起動モード = 起動モード種類.得点貼り付け AndAlso OnOkButton() Then DialogResult = DialogResult.OK
            AddHandler btnAdd.Click, Sub() AddNote()
        End Sub

        Private Function Db() As ComDB.clsDB
            Return If(P_DB, ComDB.DBGlobal.G_DB)
        End Function

        Private Class 児童項目
            Public JidoId As String
            Public Text As String
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        ''' <summary>Read on every showing: a screen may keep one window and show it again for another pupil.</summary>
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then LoadNotes()
        End Sub

        Private Sub LoadNotes()
            Dim paste As Boolean = (起動モード = 起動モード種類.得点貼り付け)
            btnOK.Caption = "貼り付け"
            btnOK.Visible = paste
            cmbJido.Items.Clear()
            Dim dt As DataTable = Db().Fill("SELECT JidoId, MeiboNo, Name FROM D_JIDO WHERE ClassId = @p0 ORDER BY MeiboNo, JidoId", If(P_ClassId, String.Empty))
            For Each r As DataRow In dt.Rows
                Dim id As String = ComDB.DBValue.ToStr(r("JidoId"))
                ' 貼り付けは呼び出し元で選ばれている児童の記録に限る
                If paste AndAlso id <> P_JidoId Then Continue For
                ' The shown text is the roster number, a full-width space and the name. For
                ' example, MeiboNo 3 shows "3" followed by a full-width space and the name.
                cmbJido.Items.Add(New 児童項目 With {.JidoId = id, .Text = ComDB.DBValue.ToInt(r("MeiboNo")).ToString() & "　" & ComDB.DBValue.ToStr(r("Name"))})
            Next
            _notes = clsMimamoriNote.GetList(Db(), P_ClassId)
            For i As Integer = 0 To cmbJido.Items.Count - 1
                ' Setting SelectedIndex raises SelectedIndexChanged, which runs ShowNotes on
                ' _notes. That is why the notes are fetched first.
                If DirectCast(cmbJido.Items(i), 児童項目).JidoId = P_JidoId Then cmbJido.SelectedIndex = i
            Next
            ' If P_JidoId is not found, the first pupil is taken. In paste mode the combo can be
            ' empty, and then SelectedJidoId returns an empty string and no note is shown.
            If cmbJido.SelectedIndex < 0 AndAlso cmbJido.Items.Count > 0 Then cmbJido.SelectedIndex = 0
            ' ShowNotes is called directly because the event does not fire when the index is
            ' unchanged or the combo is empty.
            ShowNotes()
        End Sub

        Private Function SelectedJidoId() As String
            If cmbJido.SelectedItem Is Nothing Then Return String.Empty
            Return DirectCast(cmbJido.SelectedItem, 児童項目).JidoId
        End Function

        Private Sub ShowNotes()
            lvNote.Items.Clear()
            Dim id As String = SelectedJidoId()
            For Each n As MimamoriKiroku In _notes
                If n.JidoId <> id Then Continue For
                ' Line breaks become spaces so each note fits on one row. The stored text keeps
                ' its line breaks.
                Dim item As New ListViewItem(New String() {n.KirokuDate, n.Comment.Replace(vbCrLf, " ")})
                item.Tag = n
                lvNote.Items.Add(item)
            Next
            If lvNote.Items.Count > 0 Then lvNote.Items(0).Selected = True
        End Sub

        Private Sub AddNote()
            Dim id As String = SelectedJidoId()
            ' Nothing is added when no pupil is chosen or the comment is only whitespace.
            ' Otherwise the comment is stored untrimmed.
            If id.Length = 0 OrElse txtComment.Text.Trim().Length = 0 Then Exit Sub
            Dim note As New MimamoriKiroku With {
                .JidoId = id,
                .KirokuDate = dtpDate.Value.ToString("yyyy/MM/dd"),
                .Comment = txtComment.Text,
                .TeacherId = If(P_TC_INFO IsNot Nothing, P_TC_INFO.TeacherId, ComShare.GL.clsGlobal.G_TeacherId)}
            ' Add rolls back and rethrows on failure, so after an error the typed comment stays in
            ' the box.
            clsMimamoriNote.Add(Db(), note)
            txtComment.Text = String.Empty
            ' The list is reloaded instead of appended to, so the new note takes its place in the
            ' DB order.
            _notes = clsMimamoriNote.GetList(Db(), P_ClassId)
            ShowNotes()
        End Sub

        ''' <summary>貼り付け: hands the chosen note to the screen and closes.</summary>
        Protected Overrides Function OnOkButton() As Boolean
            ' With no selection this returns False and nothing is pasted. The Tag is a
            ' MimamoriKiroku, which inherits JD_MIMAMORI, so the cast succeeds.
            If lvNote.SelectedItems.Count = 0 Then Return False
            RaiseEvent PasteMimamoriNote(DirectCast(lvNote.SelectedItems(0).Tag, ComClass.JD_MIMAMORI))
            Return True
        End Function

    End Class

End Namespace
