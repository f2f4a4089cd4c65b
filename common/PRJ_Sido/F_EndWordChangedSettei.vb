Namespace PRJ_Sido

    ''' <summary>
    ''' 語尾変換の設定: which pupils (the one chosen on the screen, or the whole class) and which
    ''' way the sentence endings of the findings are changed. The report card (通知表) starts on
    ''' である調 → です・ます調, the cumulative record (指導要録) on です・ます調 → である調.
    ''' </summary>
    Public Class F_EndWordChangedSettei
        Inherits ComControl.ComHimaSubFormA

        Public Enum Mode
            通知表 = 0
            指導要録 = 1
        End Enum

        ''' <summary>起動元 (set before the dialog is shown)</summary>
        Public Property kidoMode As Mode = Mode.通知表

        Private _Jido As F_PasteOption.児童 = F_PasteOption.児童.単独
        ''' <summary>対象児童 (単独: the pupil chosen on the screen, 全員: the whole class)</summary>
        Public ReadOnly Property Jido As F_PasteOption.児童
            Get
                Return _Jido
            End Get
        End Property

        Private ReadOnly _changedDto As New EndWordChangedDto
        ''' <summary>変換の内容 (for EndWordChanged.getEndWordChanged)</summary>
        Public ReadOnly Property changedDto As EndWordChangedDto
            Get
                Return _changedDto
            End Get
        End Property

        Private ReadOnly rdbJido1 As New ComControl.ComRadioButton With {.Text = "現在選択中の児童", .AutoSize = True, .Location = New Point(30, 36), .Checked = True}
        Private ReadOnly rdbJido2 As New ComControl.ComRadioButton With {.Text = "全員", .AutoSize = True, .Location = New Point(240, 36)}
        Private ReadOnly rdbPolite As New ComControl.ComRadioButton With {.Text = "である調 → です・ます調", .AutoSize = True, .Location = New Point(30, 36)}
        Private ReadOnly rdbPlain As New ComControl.ComRadioButton With {.Text = "です・ます調 → である調", .AutoSize = True, .Location = New Point(240, 36)}

        Public Sub New()
            Dim pnlJido As New ComControl.ComHimaSubPanel With {.Title = "対象児童", .Location = New Point(4, 40), .Size = New Size(500, 80), .BackColor = Color.White}
            pnlJido.Controls.Add(rdbJido1)
            pnlJido.Controls.Add(rdbJido2)
            Dim pnlHenkan As New ComControl.ComHimaSubPanel With {.Title = "語尾の変換", .Location = New Point(4, 128), .Size = New Size(500, 80), .BackColor = Color.White}
            pnlHenkan.Controls.Add(rdbPolite)
            pnlHenkan.Controls.Add(rdbPlain)
            Controls.Add(pnlJido)
            Controls.Add(pnlHenkan)
            pnlBottom.Location = New Point(4, 216)
            pnlBottom.Size = New Size(500, 63)
            btnOK.Location = New Point(125, 15)
            btnClose.Location = New Point(265, 15)
            ClientSize = New Size(508, 283)
            TitleString = "語尾変換"
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If kidoMode = Mode.指導要録 Then
                TitleString = "語尾変換（指導要録）"
                rdbPlain.Checked = True
            Else
                TitleString = "語尾変換（通知表）"
                rdbPolite.Checked = True
            End If
        End Sub

        Protected Overrides Function OnOkButton() As Boolean
            _Jido = If(rdbJido2.Checked, F_PasteOption.児童.全員, F_PasteOption.児童.単独)
            _changedDto.変換 = If(rdbPlain.Checked, EndWordChangedDto.変換種類.である調へ, EndWordChangedDto.変換種類.ですます調へ)
            Return True
        End Function

    End Class

End Namespace
