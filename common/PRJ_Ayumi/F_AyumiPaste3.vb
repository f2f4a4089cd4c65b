Namespace PRJ_Ayumi

    ''' <summary>
    ''' 通知表の評価評定を貼り付け: the teacher chooses whether the report card's evaluations, its
    ''' grades or both are pasted into the cumulative record, and whether values already entered
    ''' are overwritten (see clsGakusyuYosu.ProcPasteAyumiHyoka).
    ''' </summary>
    Public Class F_AyumiPaste3
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>The record pasted into.</summary>
        Public Enum 起動モード
            指導要録
        End Enum

        Friend Property ExecMode As 起動モード = 起動モード.指導要録
        Friend Property HyoteiAutoFlg As Boolean

        ''' <summary>
        ''' Read from the check box; the constructor checks both items, so by default evaluations
        ''' and grades are both pasted.
        ''' </summary>
        Friend ReadOnly Property P_評価 As Boolean
            Get
                Return chkHyoka.Checked
            End Get
        End Property

        ''' <summary>
        ''' Returned together with P_評価 and Uwagaki as the caller's instructions; OnOkButton makes
        ''' sure at least one of P_評価 and P_評定 is True when OK succeeds.
        ''' </summary>
        Friend ReadOnly Property P_評定 As Boolean
            Get
                Return chkHyotei.Checked
            End Get
        End Property

        ''' <summary>
        ''' The constructor leaves this unchecked, so values already entered are kept unless the
        ''' teacher ticks it.
        ''' </summary>
        Friend ReadOnly Property Uwagaki As Boolean
            Get
                Return chkUwagaki.Checked
            End Get
        End Property

        Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
        Friend WithEvents chkHyoka As CheckBox
        Friend WithEvents chkHyotei As CheckBox
        Friend WithEvents chkUwagaki As CheckBox

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            pnlFnc = New ComControl.ComHimaSubPanel With {.Name = "pnlFnc", .Location = New Point(4, 39), .Size = New Size(420, 170),
                                                          .Title = "通知表の評価・評定を指導要録に貼り付けます。"}
            chkHyoka = New CheckBox With {.Name = "chkHyoka", .Location = New Point(24, 40), .Size = New Size(380, 24), .Checked = True,
                                          .Text = "評価（観点別学習状況）"}
            chkHyotei = New CheckBox With {.Name = "chkHyotei", .Location = New Point(24, 70), .Size = New Size(380, 24), .Checked = True,
                                           .Text = "評定"}
            chkUwagaki = New CheckBox With {.Name = "chkUwagaki", .Location = New Point(24, 110), .Size = New Size(380, 24),
                                            .Text = "入力済みの評価・評定も上書きする"}
            ' Only the three check boxes go on the panel; the OK and close buttons belong to the
            ' base form's pnlBottom, which is placed just under the panel.
            pnlFnc.Controls.AddRange(New Control() {chkHyoka, chkHyotei, chkUwagaki})
            Me.ClientSize = New Size(428, 282)
            pnlBottom.Location = New Point(4, 215)
            pnlBottom.Size = New Size(420, 63)
            btnOK.Caption = "貼り付け"
            btnOK.Size = New Size(110, 33)
            btnOK.Location = New Point(85, 15)
            btnClose.Location = New Point(225, 15)
            Me.Controls.Add(pnlFnc)
            Me.TitleString = "通知表の評価評定を貼り付け"
            ResumeLayout(False)
        End Sub

        Protected Overrides Function OnOkButton() As Boolean
            ' At least one of evaluation and grade must be chosen; the overwrite box alone does
            ' not count. Both unchecked shows the message and returns False, and the choices stay
            ' as they were.
            If Not chkHyoka.Checked AndAlso Not chkHyotei.Checked Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.No28, "貼り付ける項目")
                Return False
            End If
            Return True
        End Function

    End Class

End Namespace
