Namespace PRJ_Ayumi

    ''' <summary>
    ''' 評価の貼り付け: the teacher chooses the subjects whose evaluations are taken from the test
    ''' results and whether evaluations already entered are overwritten (see clsGakusyuYosu.ProcPasteHyoka).
    ''' When the grades are set automatically, a red note says they are recalculated.
    ''' </summary>
    Public Class F_AyumiPaste1
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>The record pasted into: 通知表/通知票 the report card, 指導要録/要録_学習状況_総括的な評価 the cumulative record.</summary>
        Public Enum 起動モード
            通知表
            通知票
            指導要録
            要録_学習状況_総括的な評価
        End Enum

        ''' <summary>
        ''' Read only in OnLoad, so it must be set before the form is shown: either
        ''' cumulative-record mode swaps the window title and panel caption, while 通知表 and 通知票 keep
        ''' the texts set in the constructor.
        ''' </summary>
        Friend Property ExecMode As 起動モード = 起動モード.通知表
        ''' <summary>
        ''' Also read only in OnLoad, where it shows or hides the red note lblHyotei; a change after
        ''' loading has no effect.
        ''' </summary>
        Friend Property HyoteiAutoFlg As Boolean
        ''' <summary>The subjects offered (code, name); all are checked at first.</summary>
        Friend Property Subjects As New List(Of KeyValuePair(Of Integer, String))
        ''' <summary>The chosen subjects (after OK).</summary>
        Friend ReadOnly Property SelectedSubjects As New List(Of Integer)
        ''' <summary>True overwrites evaluations already entered (after OK).</summary>
        Friend ReadOnly Property Uwagaki As Boolean
            Get
                ' Reads the check box directly; the constructor leaves it unchecked, so
                ' overwriting is off unless the teacher ticks it.
                Return chkUwagaki.Checked
            End Get
        End Property

        Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
        Friend WithEvents lblSetumei As Label
        Friend WithEvents clbSubject As CheckedListBox
        Friend WithEvents chkUwagaki As CheckBox
        Friend WithEvents lblHyotei As Label

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            ' The panel holds the caption, the subject list, the overwrite box and the hidden
            ' grade note; pnlBottom, btnOK and btnClose come from the base form and are only moved
            ' and resized here.
            pnlFnc = New ComControl.ComHimaSubPanel With {.Name = "pnlFnc", .Location = New Point(4, 39), .Size = New Size(420, 300),
                                                          .Title = "テストの結果を評価に貼り付けます。"}
            lblSetumei = New Label With {.Location = New Point(16, 34), .Size = New Size(390, 20), .Text = "貼り付ける教科"}
            clbSubject = New CheckedListBox With {.Name = "clbSubject", .Location = New Point(16, 56), .Size = New Size(390, 160), .CheckOnClick = True}
            chkUwagaki = New CheckBox With {.Name = "chkUwagaki", .Location = New Point(16, 224), .Size = New Size(390, 24),
                                            .Text = "入力済みの評価も上書きする（確定した評価は変えません）"}
            lblHyotei = New Label With {.Name = "lblHyotei", .Location = New Point(16, 254), .Size = New Size(390, 36), .ForeColor = Color.Red,
                                        .Text = "※評定は貼り付けた評価から自動で計算されます。", .Visible = False}
            pnlFnc.Controls.AddRange(New Control() {lblSetumei, clbSubject, chkUwagaki, lblHyotei})
            Me.ClientSize = New Size(428, 412)
            pnlBottom.Location = New Point(4, 345)
            pnlBottom.Size = New Size(420, 63)
            btnOK.Caption = "貼り付け"
            btnOK.Size = New Size(110, 33)
            btnOK.Location = New Point(85, 15)
            btnClose.Location = New Point(225, 15)
            Me.Controls.Add(pnlFnc)
            Me.TitleString = "評価の貼り付け"
            ResumeLayout(False)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If ExecMode = 起動モード.指導要録 OrElse ExecMode = 起動モード.要録_学習状況_総括的な評価 Then
                Me.TitleString = "テスト補助簿の評価を貼り付け"
                pnlFnc.Title = "テスト補助簿の評価を指導要録の評価に貼り付けます。"
            End If
            ' Items are added in the order of Subjects and all start checked, so list position i
            ' matches Subjects(i); OnOkButton depends on this to turn checked positions back into
            ' subject codes, so Subjects must not change between load and OK.
            clbSubject.Items.Clear()
            For Each s As KeyValuePair(Of Integer, String) In Subjects
                clbSubject.Items.Add(s.Value, True)
            Next
            lblHyotei.Visible = HyoteiAutoFlg
        End Sub

        Protected Overrides Function OnOkButton() As Boolean
            ' Cleared first so that a second OK press does not add the codes again.
            SelectedSubjects.Clear()
            For i As Integer = 0 To clbSubject.Items.Count - 1
                ' For example, with Subjects (1, 国語), (2, 社会), (3, 算数) and 社会 unchecked,
                ' SelectedSubjects becomes 1, 3.
                If clbSubject.GetItemChecked(i) Then SelectedSubjects.Add(Subjects(i).Key)
            Next
            ' With nothing checked the message is shown and False is returned, leaving
            ' SelectedSubjects empty.
            If SelectedSubjects.Count = 0 Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.No28, "教科")
                Return False
            End If
            Return True
        End Function

    End Class

End Namespace
