<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_AyumiInputAll
    Inherits ComControl.ComHimaSubFormA

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlFnc = New ComControl.ComHimaSubPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblSubject = New System.Windows.Forms.Label
        Me.lstSubject = New System.Windows.Forms.CheckedListBox
        Me.lblHyoka = New System.Windows.Forms.Label
        Me.cmbHyoka = New ComControl.ComClassicComboBox
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 301)
        Me.pnlBottom.Size = New System.Drawing.Size(500, 63)
        Me.pnlBottom.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(113, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(267, 16)
        '
        'pnlFnc
        '
        Me.pnlFnc.ArrangeValue = 10
        Me.pnlFnc.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc.Controls.Add(Me.Panel3)
        Me.pnlFnc.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc.Location = New System.Drawing.Point(4, 39)
        Me.pnlFnc.Name = "pnlFnc"
        Me.pnlFnc.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc.Size = New System.Drawing.Size(500, 256)
        Me.pnlFnc.TabIndex = 0
        Me.pnlFnc.Title = "全員の評価の一括入力を行います。"
        Me.pnlFnc.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.水色
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.lblSubject)
        Me.Panel3.Controls.Add(Me.lstSubject)
        Me.Panel3.Controls.Add(Me.lblHyoka)
        Me.Panel3.Controls.Add(Me.cmbHyoka)
        Me.Panel3.Location = New System.Drawing.Point(31, 38)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(437, 207)
        Me.Panel3.TabIndex = 2
        '
        'lblSubject
        '
        Me.lblSubject.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSubject.Location = New System.Drawing.Point(40, 12)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(77, 23)
        Me.lblSubject.TabIndex = 3
        Me.lblSubject.Text = "【教科】"
        Me.lblSubject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstSubject
        '
        Me.lstSubject.CheckOnClick = True
        Me.lstSubject.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSubject.Location = New System.Drawing.Point(120, 12)
        Me.lstSubject.Name = "lstSubject"
        Me.lstSubject.Size = New System.Drawing.Size(200, 140)
        Me.lstSubject.TabIndex = 0
        '
        'lblHyoka
        '
        Me.lblHyoka.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyoka.Location = New System.Drawing.Point(40, 166)
        Me.lblHyoka.Name = "lblHyoka"
        Me.lblHyoka.Size = New System.Drawing.Size(77, 23)
        Me.lblHyoka.TabIndex = 4
        Me.lblHyoka.Text = "【評価】"
        Me.lblHyoka.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbHyoka
        '
        Me.cmbHyoka.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHyoka.FirstBrank = False
        Me.cmbHyoka.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbHyoka.Location = New System.Drawing.Point(120, 167)
        Me.cmbHyoka.MoveType = ComControl.ComClassicComboBox.遷移タイプ.Tab
        Me.cmbHyoka.Name = "cmbHyoka"
        Me.cmbHyoka.Size = New System.Drawing.Size(91, 23)
        Me.cmbHyoka.TabIndex = 1
        '
        'F_AyumiInputAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(508, 369)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc)
        Me.Name = "F_AyumiInputAll"
        Me.Text = "一括入力"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.水色
        Me.TitleString = "一括入力"
        Me.Controls.SetChildIndex(Me.pnlFnc, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents lstSubject As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblHyoka As System.Windows.Forms.Label
    Friend WithEvents cmbHyoka As ComControl.ComClassicComboBox
End Class
