<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_TenkeyKoumuGak
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblHyoka = New System.Windows.Forms.Label()
        Me.lblHyotei = New System.Windows.Forms.Label()
        Me.btnHyokaA = New System.Windows.Forms.Button()
        Me.btnHyokaB = New System.Windows.Forms.Button()
        Me.btnHyokaC = New System.Windows.Forms.Button()
        Me.btnHyokaD = New System.Windows.Forms.Button()
        Me.btnHyokaE = New System.Windows.Forms.Button()
        Me.btnHyotei5 = New System.Windows.Forms.Button()
        Me.btnHyotei4 = New System.Windows.Forms.Button()
        Me.btnHyotei3 = New System.Windows.Forms.Button()
        Me.btnHyotei2 = New System.Windows.Forms.Button()
        Me.btnHyotei1 = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblHyoka
        '
        Me.lblHyoka.Name = "lblHyoka"
        Me.lblHyoka.Text = "評価"
        Me.lblHyoka.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHyotei
        '
        Me.lblHyotei.Name = "lblHyotei"
        Me.lblHyotei.Text = "評定"
        Me.lblHyotei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHyokaA .. btnHyokaE, btnHyotei5 .. btnHyotei1 (placed by ReDisp)
        '
        Me.btnHyokaA.Name = "btnHyokaA"
        Me.btnHyokaA.Text = "A"
        Me.btnHyokaB.Name = "btnHyokaB"
        Me.btnHyokaB.Text = "B"
        Me.btnHyokaC.Name = "btnHyokaC"
        Me.btnHyokaC.Text = "C"
        Me.btnHyokaD.Name = "btnHyokaD"
        Me.btnHyokaD.Text = "D"
        Me.btnHyokaE.Name = "btnHyokaE"
        Me.btnHyokaE.Text = "E"
        Me.btnHyotei5.Name = "btnHyotei5"
        Me.btnHyotei5.Text = "5"
        Me.btnHyotei4.Name = "btnHyotei4"
        Me.btnHyotei4.Text = "4"
        Me.btnHyotei3.Name = "btnHyotei3"
        Me.btnHyotei3.Text = "3"
        Me.btnHyotei2.Name = "btnHyotei2"
        Me.btnHyotei2.Text = "2"
        Me.btnHyotei1.Name = "btnHyotei1"
        Me.btnHyotei1.Text = "1"
        '
        'btnClear
        '
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Text = "消去"
        '
        'F_TenkeyKoumuGak
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ClientSize = New System.Drawing.Size(292, 148)
        Me.Controls.Add(Me.lblHyoka)
        Me.Controls.Add(Me.lblHyotei)
        Me.Controls.Add(Me.btnHyokaA)
        Me.Controls.Add(Me.btnHyokaB)
        Me.Controls.Add(Me.btnHyokaC)
        Me.Controls.Add(Me.btnHyokaD)
        Me.Controls.Add(Me.btnHyokaE)
        Me.Controls.Add(Me.btnHyotei5)
        Me.Controls.Add(Me.btnHyotei4)
        Me.Controls.Add(Me.btnHyotei3)
        Me.Controls.Add(Me.btnHyotei2)
        Me.Controls.Add(Me.btnHyotei1)
        Me.Controls.Add(Me.btnClear)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_TenkeyKoumuGak"
        Me.ShowInTaskbar = False
        Me.Text = "テンキー"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblHyoka As System.Windows.Forms.Label
    Friend WithEvents lblHyotei As System.Windows.Forms.Label
    Friend WithEvents btnHyokaA As System.Windows.Forms.Button
    Friend WithEvents btnHyokaB As System.Windows.Forms.Button
    Friend WithEvents btnHyokaC As System.Windows.Forms.Button
    Friend WithEvents btnHyokaD As System.Windows.Forms.Button
    Friend WithEvents btnHyokaE As System.Windows.Forms.Button
    Friend WithEvents btnHyotei5 As System.Windows.Forms.Button
    Friend WithEvents btnHyotei4 As System.Windows.Forms.Button
    Friend WithEvents btnHyotei3 As System.Windows.Forms.Button
    Friend WithEvents btnHyotei2 As System.Windows.Forms.Button
    Friend WithEvents btnHyotei1 As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
End Class
