Namespace PRJ_Sido

    ''' <summary>
    ''' 貼り付けの対象選択: which pupils (the one chosen on the screen, or the whole class) and,
    ''' for the overall finding, which finding a paste takes. The values of 児童 and 所見 line up
    ''' with PRJ_KoumuRenkei.F_PasteOption's (選択中 = 単独 = 0, 全児童 = 全員 = 1; 所見 in the
    ''' same order), so the screens may hold either dialog's answer in these types.
    ''' </summary>
    Public Class F_PasteOption
        Inherits ComControl.ComHimaSubFormA

        Public Enum 児童
            ''' <summary>現在選択中の児童だけ</summary>
            単独 = 0
            ''' <summary>クラスの全員</summary>
            全員 = 1
        End Enum

        Public Enum 所見
            総合所見 = 0
            活動のようす = 1
            学習所見 = 2
        End Enum

        Private _Jido As 児童 = 児童.単独
        Public ReadOnly Property Jido() As 児童
            Get
                Return _Jido
            End Get
        End Property

        Public Property Syoken() As 所見 = 所見.総合所見

        Private ReadOnly rdbJido1 As New ComControl.ComRadioButton With {.Text = "現在選択中の児童", .AutoSize = True, .Location = New Point(30, 36), .Checked = True}
        Private ReadOnly rdbJido2 As New ComControl.ComRadioButton With {.Text = "全員", .AutoSize = True, .Location = New Point(240, 36)}
        Private ReadOnly cmbSyoken As New ComControl.ComClassicComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(30, 36), .Width = 240}

        Public Sub New()
            Dim pnlJido As New ComControl.ComHimaSubPanel With {.Title = "対象児童", .Location = New Point(4, 40), .Size = New Size(500, 80), .BackColor = Color.White}
            pnlJido.Controls.Add(rdbJido1)
            pnlJido.Controls.Add(rdbJido2)
            Dim pnlSyoken As New ComControl.ComHimaSubPanel With {.Title = "貼り付ける所見", .Location = New Point(4, 128), .Size = New Size(500, 80), .BackColor = Color.White}
            cmbSyoken.Items.AddRange(New Object() {"総合所見", "活動のようす", "学習所見"})
            pnlSyoken.Controls.Add(cmbSyoken)
            Controls.Add(pnlJido)
            Controls.Add(pnlSyoken)
            pnlBottom.Location = New Point(4, 216)
            pnlBottom.Size = New Size(500, 63)
            btnOK.Location = New Point(125, 15)
            btnClose.Location = New Point(265, 15)
            ClientSize = New Size(508, 283)
            TitleString = "貼り付けの対象"
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            rdbJido1.Checked = (_Jido = 児童.単独)
            rdbJido2.Checked = (_Jido = 児童.全員)
            cmbSyoken.SelectedIndex = CInt(Syoken)
        End Sub

        Protected Overrides Function OnOkButton() As Boolean
            _Jido = If(rdbJido2.Checked, 児童.全員, 児童.単独)
            If cmbSyoken.SelectedIndex >= 0 Then Syoken = CType(cmbSyoken.SelectedIndex, 所見)
            Return True
        End Function

    End Class

End Namespace
