<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SubjectSelect
    Inherits ComControl.ComHimaSubFormA

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_SubjectSelect))
        Me.rdbSelectSubject2 = New ComControl.ComRadioButton()
        Me.rdbSelectSubject1 = New ComControl.ComRadioButton()
        Me.ComHimaSubPanel2 = New ComControl.ComHimaSubPanel()
        Me.pnlBottom.SuspendLayout()
        Me.ComHimaSubPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 102)
        Me.pnlBottom.Size = New System.Drawing.Size(328, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(31, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(184, 16)
        '
        'rdbSelectSubject2
        '
        Me.rdbSelectSubject2.AutoSize = True
        Me.rdbSelectSubject2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.rdbSelectSubject2.Location = New System.Drawing.Point(183, 36)
        Me.rdbSelectSubject2.Name = "rdbSelectSubject2"
        Me.rdbSelectSubject2.Size = New System.Drawing.Size(73, 19)
        Me.rdbSelectSubject2.TabIndex = 1
        Me.rdbSelectSubject2.Text = "全教科"
        Me.rdbSelectSubject2.UseVisualStyleBackColor = True
        '
        'rdbSelectSubject1
        '
        Me.rdbSelectSubject1.AutoSize = True
        Me.rdbSelectSubject1.Checked = True
        Me.rdbSelectSubject1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.rdbSelectSubject1.Location = New System.Drawing.Point(20, 36)
        Me.rdbSelectSubject1.Name = "rdbSelectSubject1"
        Me.rdbSelectSubject1.Size = New System.Drawing.Size(153, 19)
        Me.rdbSelectSubject1.TabIndex = 0
        Me.rdbSelectSubject1.TabStop = True
        Me.rdbSelectSubject1.Text = "現在表示中の教科"
        Me.rdbSelectSubject1.UseVisualStyleBackColor = True
        '
        'ComHimaSubPanel2
        '
        Me.ComHimaSubPanel2.ArrangeType = ComControl.ComHimaSubPanel.整列.上下
        Me.ComHimaSubPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ComHimaSubPanel2.Controls.Add(Me.rdbSelectSubject2)
        Me.ComHimaSubPanel2.Controls.Add(Me.rdbSelectSubject1)
        Me.ComHimaSubPanel2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel2.Location = New System.Drawing.Point(4, 38)
        Me.ComHimaSubPanel2.Name = "ComHimaSubPanel2"
        Me.ComHimaSubPanel2.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel2.Size = New System.Drawing.Size(328, 65)
        Me.ComHimaSubPanel2.TabIndex = 7
        Me.ComHimaSubPanel2.Title = "範囲の選択"
        Me.ComHimaSubPanel2.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.青
        '
        'F_SubjectSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 169)
        Me.Controls.Add(Me.ComHimaSubPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_SubjectSelect"
        Me.Tag = ""
        Me.Text = "教科の選択"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.青
        Me.TitleString = "教科の選択"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.ComHimaSubPanel2, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.ComHimaSubPanel2.ResumeLayout(False)
        Me.ComHimaSubPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rdbSelectSubject2 As ComControl.ComRadioButton
    Friend WithEvents rdbSelectSubject1 As ComControl.ComRadioButton
    Friend WithEvents ComHimaSubPanel2 As ComControl.ComHimaSubPanel
End Class
