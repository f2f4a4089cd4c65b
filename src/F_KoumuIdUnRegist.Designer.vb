<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_KoumuIdUnRegist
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_KoumuIdUnRegist))
        Me.pnlFnc1 = New ComControl.ComHimaSubPanel()
        Me.guidLabel = New System.Windows.Forms.Label()
        Me.chkKomoku1 = New ComControl.ComCheckBox()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 137)
        Me.pnlBottom.Size = New System.Drawing.Size(496, 54)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(103, 16)
        '
        'btnClose
        '
        Me.btnClose.ImageName = "ポップアップ閉じる"
        Me.btnClose.Location = New System.Drawing.Point(203, 14)
        Me.btnClose.Size = New System.Drawing.Size(91, 33)
        '
        'pnlFnc1
        '
        Me.pnlFnc1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc1.Controls.Add(Me.guidLabel)
        Me.pnlFnc1.Controls.Add(Me.chkKomoku1)
        Me.pnlFnc1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc1.Location = New System.Drawing.Point(6, 48)
        Me.pnlFnc1.Name = "pnlFnc1"
        Me.pnlFnc1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc1.Size = New System.Drawing.Size(496, 96)
        Me.pnlFnc1.TabIndex = 1
        '
        'guidLabel
        '
        Me.guidLabel.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.guidLabel.Location = New System.Drawing.Point(5, 1)
        Me.guidLabel.Name = "guidLabel"
        Me.guidLabel.Size = New System.Drawing.Size(484, 63)
        Me.guidLabel.TabIndex = 15
        Me.guidLabel.Text = "XXXXが登録されていない児童がいます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "【基本設定】ー【校務支援システムの登録】で生徒管理コードを登録してください。"
        '
        'chkKomoku1
        '
        Me.chkKomoku1.AutoSize = True
        Me.chkKomoku1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKomoku1.Location = New System.Drawing.Point(117, 68)
        Me.chkKomoku1.Name = "chkKomoku1"
        Me.chkKomoku1.Size = New System.Drawing.Size(254, 27)
        Me.chkKomoku1.TabIndex = 0
        Me.chkKomoku1.Text = "今後このメッセージを表示しない"
        Me.chkKomoku1.UseVisualStyleBackColor = True
        '
        'F_KoumuIdUnRegist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 220)
        Me.Controls.Add(Me.pnlFnc1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_KoumuIdUnRegist"
        Me.Text = "生徒管理コードの確認"
        Me.TitleString = "生徒管理コードの確認"
        Me.ボタン = ComControl.ComHimaSubFormA.ボタン種類.Normal
        Me.Controls.SetChildIndex(Me.pnlFnc1, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc1.ResumeLayout(False)
        Me.pnlFnc1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFnc1 As ComControl.ComHimaSubPanel
    Friend WithEvents chkKomoku1 As ComControl.ComCheckBox
    Friend WithEvents guidLabel As System.Windows.Forms.Label
End Class
