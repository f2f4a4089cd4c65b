Namespace ComDialog

    ''' <summary>
    ''' 文例の登録: shows the text taken from a finding, lets the teacher trim it, and stores it as
    ''' a new model sentence of the category (see clsBunrei).
    ''' </summary>
    Public Class ComBunreiAdd
        Inherits ComControl.ComHimaSubFormA

        Private _SubjectCd As Integer
        Private _BunreiKbn As Integer
        Private _Added As Boolean

        Private ReadOnly lblKubun As New Label With {.AutoSize = True, .Location = New Point(16, 34)}
        Private ReadOnly txtBunrei As New TextBox With {.Location = New Point(16, 56), .Size = New Size(466, 120), .Multiline = True, .ScrollBars = ScrollBars.Vertical}

        Public Sub New()
            Dim pnl As New ComControl.ComHimaSubPanel With {.Title = "登録する文例", .Location = New Point(4, 40), .Size = New Size(500, 190), .BackColor = Color.White}
            pnl.Controls.Add(lblKubun)
            pnl.Controls.Add(txtBunrei)
            Controls.Add(pnl)
            pnlBottom.Location = New Point(4, 238)
            pnlBottom.Size = New Size(500, 63)
            btnOK.Location = New Point(125, 15)
            btnClose.Location = New Point(265, 15)
            ClientSize = New Size(508, 305)
            TitleString = "文例の登録"
        End Sub

        ''' <summary>
        ''' Asks the teacher to confirm the text and stores it in the category (subjectCd =
        ''' 大分類, bunreiKbn = 中分類). True when a new sentence was stored (not when
        ''' cancelled, nor when the category already holds the same sentence).
        ''' </summary>
        Public Function AddNewBunrei(ByVal owner As IWin32Window, ByVal subjectCd As Integer, ByVal bunreiKbn As Integer, ByVal text As String) As Boolean
            _SubjectCd = subjectCd
            _BunreiKbn = bunreiKbn
            lblKubun.Text = "区分： " & clsBunrei.区分名(subjectCd, bunreiKbn)
            txtBunrei.Text = text
            _Added = False
            ShowDialog(owner)
            Return _Added
        End Function

        Protected Overrides Function OnOkButton() As Boolean
            If txtBunrei.Text.Trim().Length = 0 Then
                MessageBox.Show(Me, "文例を入力してください。", TitleString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            _Added = clsBunrei.Add(ComDB.DBGlobal.G_DB, ComShare.GL.clsGlobal.G_TeacherId, _SubjectCd, _BunreiKbn, txtBunrei.Text)
            Return True
        End Function

    End Class

End Namespace
