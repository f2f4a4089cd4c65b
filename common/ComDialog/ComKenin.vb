Namespace ComDialog

    ''' <summary>
    ''' 検印・連携対象の設定. Asked before an output:
    ''' 起動モード.校務データ — the linkage targets of a school-affairs export, one check box for each
    ''' P_ flag the caller set True; OK only with at least one ticked, and the P_ flags then hold
    ''' what was ticked.
    ''' 起動モード.処理選択 / コンボ編集 — the stamp boxes (検印欄) of a printed or Excel list: how many
    ''' (M_KENIN) and the heading of each, kept in the teacher's print-default row "Kenin"
    ''' (印刷モード.児童単位) or "KeninSido" (印刷モード.学年) as S01 = count, S02..S06 = headings,
    ''' which the list outputs read.
    ''' </summary>
    Public Class ComKenin
        Inherits ComControl.ComHimaSubFormA

        Public Enum 起動モード
            校務データ
            処理選択
            コンボ編集
        End Enum

        Public Enum 印刷モード
            校務支援
            児童単位
            学年
        End Enum

        Public Property ExecMode As 起動モード = 起動モード.処理選択
        Public Property PrintMode As 印刷モード = 印刷モード.児童単位

        ''' <summary>連携対象: 行動の記録</summary>
        Public Property P_校務支援行動の記録 As Boolean = False
        ''' <summary>連携対象: 校務支援システム (C4th 形式) の連携用データ</summary>
        Public Property P_C4 As Boolean = False

        Private ReadOnly pnlTaisyo As New ComControl.ComHimaSubPanel With {.Title = "連携対象", .Location = New Point(4, 40), .Size = New Size(500, 110), .BackColor = Color.White}
        Private ReadOnly chkKodo As New ComControl.ComCheckBox With {.Text = "行動の記録", .AutoSize = True, .Location = New Point(30, 36)}
        Private ReadOnly chkC4 As New ComControl.ComCheckBox With {.Text = "校務支援システム（C4th形式）の連携用データ", .AutoSize = True, .Location = New Point(30, 66)}

        Private ReadOnly pnlKenin As New ComControl.ComHimaSubPanel With {.Title = "検印欄", .Location = New Point(4, 40), .Size = New Size(500, 150), .BackColor = Color.White}
        Private ReadOnly cmbKenin As New ComControl.ComClassicComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 34), .Width = 90}
        Private ReadOnly txtTitles As New List(Of TextBox)

        Public Sub New()
            pnlTaisyo.Controls.Add(chkKodo)
            pnlTaisyo.Controls.Add(chkC4)
            pnlKenin.Controls.Add(New Label With {.Text = "検印欄の数", .AutoSize = True, .Location = New Point(20, 38)})
            pnlKenin.Controls.Add(cmbKenin)
            pnlKenin.Controls.Add(New Label With {.Text = "見出し（左から）", .AutoSize = True, .Location = New Point(20, 74)})
            For i As Integer = 0 To 4
                Dim c As New TextBox With {.Location = New Point(20 + i * 94, 98), .Width = 88, .MaxLength = 10}
                txtTitles.Add(c)
                pnlKenin.Controls.Add(c)
            Next
            AddHandler cmbKenin.SelectedIndexChanged, AddressOf cmbKenin_SelectedIndexChanged
            Controls.Add(pnlTaisyo)
            Controls.Add(pnlKenin)
            TitleString = "検印の設定"
        End Sub

        ''' <summary>Title of the print-default row holding the stamp boxes of this print mode.</summary>
        Public ReadOnly Property KeninTitle As String
            Get
                Return If(PrintMode = 印刷モード.学年, "KeninSido", "Kenin")
            End Get
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim bodyHeight As Integer
            If ExecMode = 起動モード.校務データ Then
                pnlKenin.Visible = False
                pnlTaisyo.Visible = True
                TitleString = "連携対象の選択"
                ' Only the targets the caller offers are shown, ticked.
                chkKodo.Visible = P_校務支援行動の記録
                chkKodo.Checked = P_校務支援行動の記録
                chkC4.Visible = P_C4
                chkC4.Checked = P_C4
                If Not chkKodo.Visible Then chkC4.Top = chkKodo.Top
                bodyHeight = pnlTaisyo.Bottom
            Else
                pnlTaisyo.Visible = False
                pnlKenin.Visible = True
                TitleString = If(ExecMode = 起動モード.コンボ編集, "一覧表出力 － 検印の設定", "印刷 － 検印の設定")
                LoadKenin()
                bodyHeight = pnlKenin.Bottom
            End If
            pnlBottom.Location = New Point(4, bodyHeight + 8)
            pnlBottom.Size = New Size(500, 63)
            btnOK.Location = New Point(125, 15)
            btnClose.Location = New Point(265, 15)
            ClientSize = New Size(508, pnlBottom.Bottom + 4)
        End Sub

        Private Sub LoadKenin()
            ComDB.DBGlobal.G_SY.SetKeninCombo(cmbKenin)
            Dim row As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(KeninTitle)
            If cmbKenin.Items.Count > 0 Then cmbKenin.SelectedIndex = 0
            If Not String.IsNullOrEmpty(row.S01) Then cmbKenin.SelectedValue = row.S01
            For i As Integer = 0 To 4
                txtTitles(i).Text = row.Value(i + 2)
            Next
            cmbKenin_SelectedIndexChanged(cmbKenin, EventArgs.Empty)
        End Sub

        ''' <summary>Number of stamp boxes chosen (the KeninCd of M_KENIN).</summary>
        Private Function KeninCount() As Integer
            If cmbKenin.SelectedValue Is Nothing Then Return 0
            Return CInt(Val(cmbKenin.SelectedValue.ToString()))
        End Function

        Private Sub cmbKenin_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim n As Integer = KeninCount()
            For i As Integer = 0 To 4
                txtTitles(i).Enabled = (i < n)
            Next
        End Sub

        Protected Overrides Function OnOkButton() As Boolean
            If ExecMode = 起動モード.校務データ Then
                If Not ((chkKodo.Visible AndAlso chkKodo.Checked) OrElse (chkC4.Visible AndAlso chkC4.Checked)) Then
                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.No28, "連携対象")
                    Return False
                End If
                P_校務支援行動の記録 = chkKodo.Visible AndAlso chkKodo.Checked
                P_C4 = chkC4.Visible AndAlso chkC4.Checked
                Return True
            End If
            SaveKenin()
            Return True
        End Function

        ''' <summary>Stores the stamp boxes in the teacher's print-default row and in the database.</summary>
        Private Sub SaveKenin()
            Dim list As ComTeacher.LIST_TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT
            Dim row As ComTeacher.TC_PRINT_DEFAULT = list.FindData(KeninTitle)
            row.Title = KeninTitle
            row.S01 = KeninCount().ToString()
            For i As Integer = 0 To 4
                row.Value(i + 2) = If(i < KeninCount(), txtTitles(i).Text, String.Empty)
            Next
            list.SetData(row)
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            db.BeginTransaction()
            Try
                row.updateM_PRINT_DEFAULT(db)
                db.Commit()
            Catch
                db.RollBack()
                Throw
            End Try
        End Sub

    End Class

End Namespace
