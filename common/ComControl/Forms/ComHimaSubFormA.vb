Namespace ComControl

    ''' <summary>
    ''' The base of the dialogs with an OK and a close button in pnlBottom. OK asks OnOkButton: True
    ''' closes the dialog with DialogResult.OK, False keeps it open. The close button closes it
    ''' with DialogResult.Cancel.
    ''' </summary>
    Public Class ComHimaSubFormA
        Inherits ComHimaSubForm

        ''' <summary>The buttons of pnlBottom: Normal is OK and close.</summary>
        Public Enum ボタン種類
            Normal
        End Enum

        Public WithEvents pnlBottom As Panel
        Public WithEvents btnOK As ComHimaButton
        Public WithEvents btnClose As ComHimaButton

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            Me.ClientSize = New Size(370, 180)
            pnlBottom = New Panel With {.Name = "pnlBottom", .Location = New Point(4, 113), .Size = New Size(362, 63),
                                        .BackColor = Color.FromArgb(236, 232, 220)}
            ' OK is a small button (60 wide): F_KoumuIdUnRegist puts its 閉じる 63 to the right of it.
            btnOK = New ComHimaButton With {.Name = "btnOK", .ImageName = "B_OK", .Caption = "OK",
                                            .Location = New Point(60, 14), .Size = New Size(60, 33)}
            btnClose = New ComHimaButton With {.Name = "btnClose", .ImageName = "B_閉じる", .Caption = "閉じる",
                                               .Location = New Point(190, 14), .Size = New Size(110, 33)}
            pnlBottom.Controls.Add(btnOK)
            pnlBottom.Controls.Add(btnClose)
            Me.Controls.Add(pnlBottom)
            ResumeLayout(False)
        End Sub

        Public Property ボタン As ボタン種類 = ボタン種類.Normal

        ''' <summary>The OK button: True closes the dialog with OK.</summary>
        Protected Overridable Function OnOkButton() As Boolean
            Return True
        End Function

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            If OnOkButton() Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End Sub

        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End Sub

    End Class

End Namespace
