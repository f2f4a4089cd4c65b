<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiMimenixSyoken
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiMimenixSyoken))
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.pnlFnc1 = New ComControl.ComHimaSubPanel()
        Me.rdbOutPut2 = New ComControl.ComRadioButton()
        Me.rdbOutPut1 = New ComControl.ComRadioButton()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 125)
        Me.pnlBottom.Size = New System.Drawing.Size(362, 63)
        Me.pnlBottom.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(48, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(201, 16)
        '
        'pnlFnc1
        '
        Me.pnlFnc1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc1.Controls.Add(Me.rdbOutPut2)
        Me.pnlFnc1.Controls.Add(Me.rdbOutPut1)
        Me.pnlFnc1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc1.Location = New System.Drawing.Point(4, 39)
        Me.pnlFnc1.Name = "pnlFnc1"
        Me.pnlFnc1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc1.Size = New System.Drawing.Size(362, 87)
        Me.pnlFnc1.TabIndex = 0
        Me.pnlFnc1.Title = "出力形式の選択"
        '
        'rdbOutPut2
        '
        Me.rdbOutPut2.CausesValidation = False
        Me.rdbOutPut2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbOutPut2.Location = New System.Drawing.Point(44, 64)
        Me.rdbOutPut2.Name = "rdbOutPut2"
        Me.rdbOutPut2.Size = New System.Drawing.Size(305, 19)
        Me.rdbOutPut2.TabIndex = 1
        Me.rdbOutPut2.Text = "CSV（校務システム 連携用データ）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rdbOutPut2.UseVisualStyleBackColor = True
        '
        'rdbOutPut1
        '
        Me.rdbOutPut1.CausesValidation = False
        Me.rdbOutPut1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbOutPut1.Location = New System.Drawing.Point(44, 38)
        Me.rdbOutPut1.Name = "rdbOutPut1"
        Me.rdbOutPut1.Size = New System.Drawing.Size(305, 19)
        Me.rdbOutPut1.TabIndex = 0
        Me.rdbOutPut1.Text = "Excel（%）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rdbOutPut1.UseVisualStyleBackColor = True
        '
        'F_PrintSetteiMimenixSyoken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 190)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "アイコン_印刷"
        Me.Name = "F_PrintSetteiMimenixSyoken"
        Me.Text = "出力の設定"
        Me.TitleString = "出力の設定"
        Me.Controls.SetChildIndex(Me.pnlFnc1, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents pnlFnc1 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbOutPut2 As ComControl.ComRadioButton
    Friend WithEvents rdbOutPut1 As ComControl.ComRadioButton
End Class
