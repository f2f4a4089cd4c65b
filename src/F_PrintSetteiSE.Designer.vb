<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiSE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiSE))
        Me.pnlFnc1 = New ComControl.ComHimaSubPanel()
        Me.chkKomoku3 = New ComControl.ComCheckBox()
        Me.chkKomoku2 = New ComControl.ComCheckBox()
        Me.chkKomoku1 = New ComControl.ComCheckBox()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 183)
        Me.pnlBottom.Size = New System.Drawing.Size(326, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(30, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(183, 16)
        '
        'pnlFnc1
        '
        Me.pnlFnc1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc1.Controls.Add(Me.chkKomoku3)
        Me.pnlFnc1.Controls.Add(Me.chkKomoku2)
        Me.pnlFnc1.Controls.Add(Me.chkKomoku1)
        Me.pnlFnc1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc1.Location = New System.Drawing.Point(4, 38)
        Me.pnlFnc1.Name = "pnlFnc1"
        Me.pnlFnc1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc1.Size = New System.Drawing.Size(326, 144)
        Me.pnlFnc1.TabIndex = 1
        Me.pnlFnc1.Title = "出力項目の選択"
        '
        'chkKomoku3
        '
        Me.chkKomoku3.AutoSize = True
        Me.chkKomoku3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKomoku3.Location = New System.Drawing.Point(41, 95)
        Me.chkKomoku3.Name = "chkKomoku3"
        Me.chkKomoku3.Size = New System.Drawing.Size(58, 19)
        Me.chkKomoku3.TabIndex = 0
        Me.chkKomoku3.Text = "評価"
        Me.chkKomoku3.UseVisualStyleBackColor = True
        '
        'chkKomoku2
        '
        Me.chkKomoku2.AutoSize = True
        Me.chkKomoku2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKomoku2.Location = New System.Drawing.Point(41, 70)
        Me.chkKomoku2.Name = "chkKomoku2"
        Me.chkKomoku2.Size = New System.Drawing.Size(58, 19)
        Me.chkKomoku2.TabIndex = 0
        Me.chkKomoku2.Text = "観点"
        Me.chkKomoku2.UseVisualStyleBackColor = True
        '
        'chkKomoku1
        '
        Me.chkKomoku1.AutoSize = True
        Me.chkKomoku1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkKomoku1.Location = New System.Drawing.Point(41, 45)
        Me.chkKomoku1.Name = "chkKomoku1"
        Me.chkKomoku1.Size = New System.Drawing.Size(90, 19)
        Me.chkKomoku1.TabIndex = 0
        Me.chkKomoku1.Text = "学習活動"
        Me.chkKomoku1.UseVisualStyleBackColor = True
        '
        'F_PrintSetteiSE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(334, 250)
        Me.Controls.Add(Me.pnlFnc1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_PrintSetteiSE"
        Me.Text = "連携用データ出力オプション"
        Me.TitleString = "連携用データ出力オプション"
        Me.Controls.SetChildIndex(Me.pnlFnc1, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc1.ResumeLayout(False)
        Me.pnlFnc1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFnc1 As ComControl.ComHimaSubPanel
    Friend WithEvents chkKomoku1 As ComControl.ComCheckBox
    Friend WithEvents chkKomoku3 As ComControl.ComCheckBox
    Friend WithEvents chkKomoku2 As ComControl.ComCheckBox
End Class
