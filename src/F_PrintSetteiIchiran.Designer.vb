<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiIchiran
    Inherits ComControl.ComPrintSettei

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
        Me.pnlKigo = New ComControl.ComHimaSubPanel()
        Me.lblHyokaA = New System.Windows.Forms.Label()
        Me.txtHyokaA = New ComControl.ComEdit()
        Me.lblHyokaB = New System.Windows.Forms.Label()
        Me.txtHyokaB = New ComControl.ComEdit()
        Me.lblHyokaC = New System.Windows.Forms.Label()
        Me.txtHyokaC = New ComControl.ComEdit()
        Me.lblHyokaD = New System.Windows.Forms.Label()
        Me.txtHyokaD = New ComControl.ComEdit()
        Me.lblHyokaE = New System.Windows.Forms.Label()
        Me.txtHyokaE = New ComControl.ComEdit()
        Me.lblHyotei5 = New System.Windows.Forms.Label()
        Me.txtHyotei5 = New ComControl.ComEdit()
        Me.lblHyotei4 = New System.Windows.Forms.Label()
        Me.txtHyotei4 = New ComControl.ComEdit()
        Me.lblHyotei3 = New System.Windows.Forms.Label()
        Me.txtHyotei3 = New ComControl.ComEdit()
        Me.lblHyotei2 = New System.Windows.Forms.Label()
        Me.txtHyotei2 = New ComControl.ComEdit()
        Me.lblHyotei1 = New System.Windows.Forms.Label()
        Me.txtHyotei1 = New ComControl.ComEdit()
        Me.pnlKenin = New ComControl.ComHimaSubPanel()
        Me.lblKenin = New System.Windows.Forms.Label()
        Me.cmbKenin = New ComControl.ComClassicComboBox()
        Me.lblKenin1 = New System.Windows.Forms.Label()
        Me.txtKenin1 = New ComControl.ComEdit()
        Me.lblKenin2 = New System.Windows.Forms.Label()
        Me.txtKenin2 = New ComControl.ComEdit()
        Me.lblKenin3 = New System.Windows.Forms.Label()
        Me.txtKenin3 = New ComControl.ComEdit()
        Me.lblKenin4 = New System.Windows.Forms.Label()
        Me.txtKenin4 = New ComControl.ComEdit()
        Me.lblKenin5 = New System.Windows.Forms.Label()
        Me.txtKenin5 = New ComControl.ComEdit()
        Me.pnlPrintInfo.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlKigo.SuspendLayout()
        Me.pnlKenin.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPrintInfo
        '
        Me.pnlPrintInfo.Location = New System.Drawing.Point(4, 377)
        Me.pnlPrintInfo.TabIndex = 2
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 525)
        Me.pnlBottom.TabIndex = 3
        '
        'pnlKigo
        '
        Me.pnlKigo.ArrangeValue = 10
        Me.pnlKigo.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlKigo.Controls.Add(Me.lblHyokaA)
        Me.pnlKigo.Controls.Add(Me.txtHyokaA)
        Me.pnlKigo.Controls.Add(Me.lblHyokaB)
        Me.pnlKigo.Controls.Add(Me.txtHyokaB)
        Me.pnlKigo.Controls.Add(Me.lblHyokaC)
        Me.pnlKigo.Controls.Add(Me.txtHyokaC)
        Me.pnlKigo.Controls.Add(Me.lblHyokaD)
        Me.pnlKigo.Controls.Add(Me.txtHyokaD)
        Me.pnlKigo.Controls.Add(Me.lblHyokaE)
        Me.pnlKigo.Controls.Add(Me.txtHyokaE)
        Me.pnlKigo.Controls.Add(Me.lblHyotei5)
        Me.pnlKigo.Controls.Add(Me.txtHyotei5)
        Me.pnlKigo.Controls.Add(Me.lblHyotei4)
        Me.pnlKigo.Controls.Add(Me.txtHyotei4)
        Me.pnlKigo.Controls.Add(Me.lblHyotei3)
        Me.pnlKigo.Controls.Add(Me.txtHyotei3)
        Me.pnlKigo.Controls.Add(Me.lblHyotei2)
        Me.pnlKigo.Controls.Add(Me.txtHyotei2)
        Me.pnlKigo.Controls.Add(Me.lblHyotei1)
        Me.pnlKigo.Controls.Add(Me.txtHyotei1)
        Me.pnlKigo.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKigo.Location = New System.Drawing.Point(4, 38)
        Me.pnlKigo.Name = "pnlKigo"
        Me.pnlKigo.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKigo.Size = New System.Drawing.Size(362, 150)
        Me.pnlKigo.TabIndex = 0
        Me.pnlKigo.Title = "印刷記号の設定"
        '
        'lblHyokaA
        '
        Me.lblHyokaA.AutoSize = True
        Me.lblHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyokaA.Location = New System.Drawing.Point(41, 45)
        Me.lblHyokaA.Name = "lblHyokaA"
        Me.lblHyokaA.Text = "Ａ＝"
        '
        'txtHyokaA
        '
        Me.txtHyokaA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaA.Location = New System.Drawing.Point(80, 40)
        Me.txtHyokaA.MaxLength = 1
        Me.txtHyokaA.Name = "txtHyokaA"
        Me.txtHyokaA.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaA.TabIndex = 0
        '
        'lblHyokaB
        '
        Me.lblHyokaB.AutoSize = True
        Me.lblHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyokaB.Location = New System.Drawing.Point(136, 45)
        Me.lblHyokaB.Name = "lblHyokaB"
        Me.lblHyokaB.Text = "Ｂ＝"
        '
        'txtHyokaB
        '
        Me.txtHyokaB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaB.Location = New System.Drawing.Point(175, 40)
        Me.txtHyokaB.MaxLength = 1
        Me.txtHyokaB.Name = "txtHyokaB"
        Me.txtHyokaB.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaB.TabIndex = 1
        '
        'lblHyokaC
        '
        Me.lblHyokaC.AutoSize = True
        Me.lblHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyokaC.Location = New System.Drawing.Point(231, 45)
        Me.lblHyokaC.Name = "lblHyokaC"
        Me.lblHyokaC.Text = "Ｃ＝"
        '
        'txtHyokaC
        '
        Me.txtHyokaC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaC.Location = New System.Drawing.Point(270, 40)
        Me.txtHyokaC.MaxLength = 1
        Me.txtHyokaC.Name = "txtHyokaC"
        Me.txtHyokaC.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaC.TabIndex = 2
        '
        'lblHyokaD
        '
        Me.lblHyokaD.AutoSize = True
        Me.lblHyokaD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyokaD.Location = New System.Drawing.Point(41, 71)
        Me.lblHyokaD.Name = "lblHyokaD"
        Me.lblHyokaD.Text = "Ｄ＝"
        '
        'txtHyokaD
        '
        Me.txtHyokaD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaD.Location = New System.Drawing.Point(80, 66)
        Me.txtHyokaD.MaxLength = 1
        Me.txtHyokaD.Name = "txtHyokaD"
        Me.txtHyokaD.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaD.TabIndex = 3
        '
        'lblHyokaE
        '
        Me.lblHyokaE.AutoSize = True
        Me.lblHyokaE.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyokaE.Location = New System.Drawing.Point(136, 71)
        Me.lblHyokaE.Name = "lblHyokaE"
        Me.lblHyokaE.Text = "Ｅ＝"
        '
        'txtHyokaE
        '
        Me.txtHyokaE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaE.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaE.Location = New System.Drawing.Point(175, 66)
        Me.txtHyokaE.MaxLength = 1
        Me.txtHyokaE.Name = "txtHyokaE"
        Me.txtHyokaE.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaE.TabIndex = 4
        '
        'lblHyotei5
        '
        Me.lblHyotei5.AutoSize = True
        Me.lblHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyotei5.Location = New System.Drawing.Point(41, 97)
        Me.lblHyotei5.Name = "lblHyotei5"
        Me.lblHyotei5.Text = "５＝"
        '
        'txtHyotei5
        '
        Me.txtHyotei5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei5.Location = New System.Drawing.Point(80, 92)
        Me.txtHyotei5.MaxLength = 1
        Me.txtHyotei5.Name = "txtHyotei5"
        Me.txtHyotei5.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei5.TabIndex = 5
        '
        'lblHyotei4
        '
        Me.lblHyotei4.AutoSize = True
        Me.lblHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyotei4.Location = New System.Drawing.Point(136, 97)
        Me.lblHyotei4.Name = "lblHyotei4"
        Me.lblHyotei4.Text = "４＝"
        '
        'txtHyotei4
        '
        Me.txtHyotei4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei4.Location = New System.Drawing.Point(175, 92)
        Me.txtHyotei4.MaxLength = 1
        Me.txtHyotei4.Name = "txtHyotei4"
        Me.txtHyotei4.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei4.TabIndex = 6
        '
        'lblHyotei3
        '
        Me.lblHyotei3.AutoSize = True
        Me.lblHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyotei3.Location = New System.Drawing.Point(231, 97)
        Me.lblHyotei3.Name = "lblHyotei3"
        Me.lblHyotei3.Text = "３＝"
        '
        'txtHyotei3
        '
        Me.txtHyotei3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei3.Location = New System.Drawing.Point(270, 92)
        Me.txtHyotei3.MaxLength = 1
        Me.txtHyotei3.Name = "txtHyotei3"
        Me.txtHyotei3.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei3.TabIndex = 7
        '
        'lblHyotei2
        '
        Me.lblHyotei2.AutoSize = True
        Me.lblHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyotei2.Location = New System.Drawing.Point(41, 123)
        Me.lblHyotei2.Name = "lblHyotei2"
        Me.lblHyotei2.Text = "２＝"
        '
        'txtHyotei2
        '
        Me.txtHyotei2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei2.Location = New System.Drawing.Point(80, 118)
        Me.txtHyotei2.MaxLength = 1
        Me.txtHyotei2.Name = "txtHyotei2"
        Me.txtHyotei2.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei2.TabIndex = 8
        '
        'lblHyotei1
        '
        Me.lblHyotei1.AutoSize = True
        Me.lblHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.lblHyotei1.Location = New System.Drawing.Point(136, 123)
        Me.lblHyotei1.Name = "lblHyotei1"
        Me.lblHyotei1.Text = "１＝"
        '
        'txtHyotei1
        '
        Me.txtHyotei1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei1.Location = New System.Drawing.Point(175, 118)
        Me.txtHyotei1.MaxLength = 1
        Me.txtHyotei1.Name = "txtHyotei1"
        Me.txtHyotei1.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei1.TabIndex = 9
        '
        'pnlKenin
        '
        Me.pnlKenin.ArrangeValue = 10
        Me.pnlKenin.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlKenin.Controls.Add(Me.lblKenin)
        Me.pnlKenin.Controls.Add(Me.cmbKenin)
        Me.pnlKenin.Controls.Add(Me.lblKenin1)
        Me.pnlKenin.Controls.Add(Me.txtKenin1)
        Me.pnlKenin.Controls.Add(Me.lblKenin2)
        Me.pnlKenin.Controls.Add(Me.txtKenin2)
        Me.pnlKenin.Controls.Add(Me.lblKenin3)
        Me.pnlKenin.Controls.Add(Me.txtKenin3)
        Me.pnlKenin.Controls.Add(Me.lblKenin4)
        Me.pnlKenin.Controls.Add(Me.txtKenin4)
        Me.pnlKenin.Controls.Add(Me.lblKenin5)
        Me.pnlKenin.Controls.Add(Me.txtKenin5)
        Me.pnlKenin.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKenin.Location = New System.Drawing.Point(4, 198)
        Me.pnlKenin.Name = "pnlKenin"
        Me.pnlKenin.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKenin.Size = New System.Drawing.Size(362, 169)
        Me.pnlKenin.TabIndex = 1
        Me.pnlKenin.Title = "検印の設定"
        '
        'lblKenin
        '
        Me.lblKenin.AutoSize = True
        Me.lblKenin.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lblKenin.Location = New System.Drawing.Point(40, 45)
        Me.lblKenin.Name = "lblKenin"
        Me.lblKenin.Text = "■検印数"
        '
        'cmbKenin
        '
        Me.cmbKenin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKenin.FirstBrank = False
        Me.cmbKenin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.cmbKenin.Location = New System.Drawing.Point(43, 66)
        Me.cmbKenin.Name = "cmbKenin"
        Me.cmbKenin.Size = New System.Drawing.Size(55, 20)
        Me.cmbKenin.TabIndex = 0
        '
        'lblKenin1
        '
        Me.lblKenin1.AutoSize = True
        Me.lblKenin1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lblKenin1.Location = New System.Drawing.Point(117, 43)
        Me.lblKenin1.Name = "lblKenin1"
        Me.lblKenin1.Text = "・検印１ →"
        '
        'txtKenin1
        '
        Me.txtKenin1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin1.Location = New System.Drawing.Point(214, 40)
        Me.txtKenin1.MaxLength = 10
        Me.txtKenin1.Name = "txtKenin1"
        Me.txtKenin1.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin1.TabIndex = 1
        '
        'lblKenin2
        '
        Me.lblKenin2.AutoSize = True
        Me.lblKenin2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lblKenin2.Location = New System.Drawing.Point(117, 67)
        Me.lblKenin2.Name = "lblKenin2"
        Me.lblKenin2.Text = "・検印２ →"
        '
        'txtKenin2
        '
        Me.txtKenin2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin2.Location = New System.Drawing.Point(214, 64)
        Me.txtKenin2.MaxLength = 10
        Me.txtKenin2.Name = "txtKenin2"
        Me.txtKenin2.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin2.TabIndex = 2
        '
        'lblKenin3
        '
        Me.lblKenin3.AutoSize = True
        Me.lblKenin3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lblKenin3.Location = New System.Drawing.Point(117, 91)
        Me.lblKenin3.Name = "lblKenin3"
        Me.lblKenin3.Text = "・検印３ →"
        '
        'txtKenin3
        '
        Me.txtKenin3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin3.Location = New System.Drawing.Point(214, 88)
        Me.txtKenin3.MaxLength = 10
        Me.txtKenin3.Name = "txtKenin3"
        Me.txtKenin3.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin3.TabIndex = 3
        '
        'lblKenin4
        '
        Me.lblKenin4.AutoSize = True
        Me.lblKenin4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lblKenin4.Location = New System.Drawing.Point(117, 115)
        Me.lblKenin4.Name = "lblKenin4"
        Me.lblKenin4.Text = "・検印４ →"
        '
        'txtKenin4
        '
        Me.txtKenin4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin4.Location = New System.Drawing.Point(214, 112)
        Me.txtKenin4.MaxLength = 10
        Me.txtKenin4.Name = "txtKenin4"
        Me.txtKenin4.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin4.TabIndex = 4
        '
        'lblKenin5
        '
        Me.lblKenin5.AutoSize = True
        Me.lblKenin5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.lblKenin5.Location = New System.Drawing.Point(117, 139)
        Me.lblKenin5.Name = "lblKenin5"
        Me.lblKenin5.Text = "・検印５ →"
        '
        'txtKenin5
        '
        Me.txtKenin5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin5.Location = New System.Drawing.Point(214, 136)
        Me.txtKenin5.MaxLength = 10
        Me.txtKenin5.Name = "txtKenin5"
        Me.txtKenin5.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin5.TabIndex = 5
        '
        'F_PrintSetteiIchiran
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 596)
        Me.Controls.Add(Me.pnlKenin)
        Me.Controls.Add(Me.pnlKigo)
        Me.Name = "F_PrintSetteiIchiran"
        Me.Text = "F_PrintSetteiIchiran"
        Me.Controls.SetChildIndex(Me.pnlPrintInfo, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlKigo, 0)
        Me.Controls.SetChildIndex(Me.pnlKenin, 0)
        Me.pnlPrintInfo.ResumeLayout(False)
        Me.pnlPrintInfo.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlKigo.ResumeLayout(False)
        Me.pnlKigo.PerformLayout()
        Me.pnlKenin.ResumeLayout(False)
        Me.pnlKenin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlKigo As ComControl.ComHimaSubPanel
    Friend WithEvents lblHyokaA As System.Windows.Forms.Label
    Friend WithEvents txtHyokaA As ComControl.ComEdit
    Friend WithEvents lblHyokaB As System.Windows.Forms.Label
    Friend WithEvents txtHyokaB As ComControl.ComEdit
    Friend WithEvents lblHyokaC As System.Windows.Forms.Label
    Friend WithEvents txtHyokaC As ComControl.ComEdit
    Friend WithEvents lblHyokaD As System.Windows.Forms.Label
    Friend WithEvents txtHyokaD As ComControl.ComEdit
    Friend WithEvents lblHyokaE As System.Windows.Forms.Label
    Friend WithEvents txtHyokaE As ComControl.ComEdit
    Friend WithEvents lblHyotei5 As System.Windows.Forms.Label
    Friend WithEvents txtHyotei5 As ComControl.ComEdit
    Friend WithEvents lblHyotei4 As System.Windows.Forms.Label
    Friend WithEvents txtHyotei4 As ComControl.ComEdit
    Friend WithEvents lblHyotei3 As System.Windows.Forms.Label
    Friend WithEvents txtHyotei3 As ComControl.ComEdit
    Friend WithEvents lblHyotei2 As System.Windows.Forms.Label
    Friend WithEvents txtHyotei2 As ComControl.ComEdit
    Friend WithEvents lblHyotei1 As System.Windows.Forms.Label
    Friend WithEvents txtHyotei1 As ComControl.ComEdit
    Friend WithEvents pnlKenin As ComControl.ComHimaSubPanel
    Friend WithEvents lblKenin As System.Windows.Forms.Label
    Friend WithEvents cmbKenin As ComControl.ComClassicComboBox
    Friend WithEvents lblKenin1 As System.Windows.Forms.Label
    Friend WithEvents txtKenin1 As ComControl.ComEdit
    Friend WithEvents lblKenin2 As System.Windows.Forms.Label
    Friend WithEvents txtKenin2 As ComControl.ComEdit
    Friend WithEvents lblKenin3 As System.Windows.Forms.Label
    Friend WithEvents txtKenin3 As ComControl.ComEdit
    Friend WithEvents lblKenin4 As System.Windows.Forms.Label
    Friend WithEvents txtKenin4 As ComControl.ComEdit
    Friend WithEvents lblKenin5 As System.Windows.Forms.Label
    Friend WithEvents txtKenin5 As ComControl.ComEdit
End Class
