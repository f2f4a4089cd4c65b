<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiJidoSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiJidoSelect))
        Me.pnlSelectJido = New System.Windows.Forms.Panel
        Me.lblGakunen = New System.Windows.Forms.Label
        Me.btnUnSelect = New ComControl.ComButton
        Me.btnSelect = New ComControl.ComButton
        Me.lstJido = New System.Windows.Forms.ListBox
        Me.pnlBottom.SuspendLayout()
        Me.pnlSelectJido.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 360)
        Me.pnlBottom.Size = New System.Drawing.Size(345, 63)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(36, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(197, 16)
        '
        'pnlSelectJido
        '
        Me.pnlSelectJido.Controls.Add(Me.lblGakunen)
        Me.pnlSelectJido.Controls.Add(Me.btnUnSelect)
        Me.pnlSelectJido.Controls.Add(Me.btnSelect)
        Me.pnlSelectJido.Controls.Add(Me.lstJido)
        Me.pnlSelectJido.Location = New System.Drawing.Point(4, 41)
        Me.pnlSelectJido.Name = "pnlSelectJido"
        Me.pnlSelectJido.Size = New System.Drawing.Size(346, 320)
        Me.pnlSelectJido.TabIndex = 8
        '
        'lblGakunen
        '
        Me.lblGakunen.BackColor = System.Drawing.Color.Transparent
        Me.lblGakunen.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGakunen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGakunen.Location = New System.Drawing.Point(8, 4)
        Me.lblGakunen.Margin = New System.Windows.Forms.Padding(5)
        Me.lblGakunen.Name = "lblGakunen"
        Me.lblGakunen.Size = New System.Drawing.Size(333, 24)
        Me.lblGakunen.TabIndex = 50
        Me.lblGakunen.Text = "児童を選択してください。（複数選択可）"
        Me.lblGakunen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnUnSelect
        '
        Me.btnUnSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnUnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnSelect.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnUnSelect.ForeColor = System.Drawing.Color.Black
        Me.btnUnSelect.Location = New System.Drawing.Point(171, 277)
        Me.btnUnSelect.Name = "btnUnSelect"
        Me.btnUnSelect.Size = New System.Drawing.Size(111, 36)
        Me.btnUnSelect.TabIndex = 5
        Me.btnUnSelect.Text = "選択をクリア"
        Me.btnUnSelect.UseVisualStyleBackColor = False
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelect.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnSelect.ForeColor = System.Drawing.Color.Black
        Me.btnSelect.Location = New System.Drawing.Point(56, 277)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(111, 36)
        Me.btnSelect.TabIndex = 4
        Me.btnSelect.Text = "全員を選択"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'lstJido
        '
        Me.lstJido.BackColor = System.Drawing.Color.White
        Me.lstJido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstJido.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstJido.ForeColor = System.Drawing.Color.Black
        Me.lstJido.FormattingEnabled = True
        Me.lstJido.ItemHeight = 16
        Me.lstJido.Location = New System.Drawing.Point(54, 31)
        Me.lstJido.Margin = New System.Windows.Forms.Padding(2)
        Me.lstJido.Name = "lstJido"
        Me.lstJido.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstJido.Size = New System.Drawing.Size(228, 242)
        Me.lstJido.TabIndex = 3
        Me.lstJido.TabStop = False
        '
        'F_PrintSetteiJidoSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 427)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlSelectJido)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_PrintSetteiJidoSelect"
        Me.Text = "出力児童の選択"
        Me.TitleString = "出力児童の選択"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlSelectJido, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlSelectJido.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSelectJido As System.Windows.Forms.Panel
    Friend WithEvents lblGakunen As System.Windows.Forms.Label
    Friend WithEvents btnUnSelect As ComControl.ComButton
    Friend WithEvents btnSelect As ComControl.ComButton
    Friend WithEvents lstJido As System.Windows.Forms.ListBox
End Class
