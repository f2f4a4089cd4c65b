<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiKodo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiKodo))
        Me.txtKodo1 = New ComControl.ComEditEx()
        Me.txtKodo2 = New ComControl.ComEditEx()
        Me.txtKodo3 = New ComControl.ComEditEx()
        Me.txtKodo4 = New ComControl.ComEditEx()
        Me.txtKodo5 = New ComControl.ComEditEx()
        Me.txtKodo6 = New ComControl.ComEditEx()
        Me.txtKodo7 = New ComControl.ComEditEx()
        Me.txtKodo8 = New ComControl.ComEditEx()
        Me.txtKodo9 = New ComControl.ComEditEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtKodo10 = New ComControl.ComEditEx()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 460)
        Me.pnlBottom.Size = New System.Drawing.Size(523, 63)
        Me.pnlBottom.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(128, 17)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(281, 17)
        '
        'txtKodo1
        '
        Me.txtKodo1.BackColor = System.Drawing.Color.White
        Me.txtKodo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo1.Location = New System.Drawing.Point(221, 70)
        Me.txtKodo1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo1.MaxLength = 12
        Me.txtKodo1.MultiLine = False
        Me.txtKodo1.Name = "txtKodo1"
        Me.txtKodo1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo1.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo1.TabIndex = 0
        '
        'txtKodo2
        '
        Me.txtKodo2.BackColor = System.Drawing.Color.White
        Me.txtKodo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo2.Location = New System.Drawing.Point(221, 98)
        Me.txtKodo2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo2.MaxLength = 12
        Me.txtKodo2.MultiLine = False
        Me.txtKodo2.Name = "txtKodo2"
        Me.txtKodo2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo2.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo2.TabIndex = 1
        '
        'txtKodo3
        '
        Me.txtKodo3.BackColor = System.Drawing.Color.White
        Me.txtKodo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo3.Location = New System.Drawing.Point(221, 126)
        Me.txtKodo3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo3.MaxLength = 12
        Me.txtKodo3.MultiLine = False
        Me.txtKodo3.Name = "txtKodo3"
        Me.txtKodo3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo3.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo3.TabIndex = 2
        '
        'txtKodo4
        '
        Me.txtKodo4.BackColor = System.Drawing.Color.White
        Me.txtKodo4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo4.Location = New System.Drawing.Point(221, 154)
        Me.txtKodo4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo4.MaxLength = 12
        Me.txtKodo4.MultiLine = False
        Me.txtKodo4.Name = "txtKodo4"
        Me.txtKodo4.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo4.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo4.TabIndex = 3
        '
        'txtKodo5
        '
        Me.txtKodo5.BackColor = System.Drawing.Color.White
        Me.txtKodo5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo5.Location = New System.Drawing.Point(221, 182)
        Me.txtKodo5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo5.MaxLength = 12
        Me.txtKodo5.MultiLine = False
        Me.txtKodo5.Name = "txtKodo5"
        Me.txtKodo5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo5.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo5.TabIndex = 4
        '
        'txtKodo6
        '
        Me.txtKodo6.BackColor = System.Drawing.Color.White
        Me.txtKodo6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo6.Location = New System.Drawing.Point(221, 210)
        Me.txtKodo6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo6.MaxLength = 12
        Me.txtKodo6.MultiLine = False
        Me.txtKodo6.Name = "txtKodo6"
        Me.txtKodo6.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo6.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo6.TabIndex = 5
        '
        'txtKodo7
        '
        Me.txtKodo7.BackColor = System.Drawing.Color.White
        Me.txtKodo7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo7.Location = New System.Drawing.Point(221, 238)
        Me.txtKodo7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo7.MaxLength = 12
        Me.txtKodo7.MultiLine = False
        Me.txtKodo7.Name = "txtKodo7"
        Me.txtKodo7.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo7.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo7.TabIndex = 6
        '
        'txtKodo8
        '
        Me.txtKodo8.BackColor = System.Drawing.Color.White
        Me.txtKodo8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo8.Location = New System.Drawing.Point(221, 266)
        Me.txtKodo8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo8.MaxLength = 12
        Me.txtKodo8.MultiLine = False
        Me.txtKodo8.Name = "txtKodo8"
        Me.txtKodo8.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo8.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo8.TabIndex = 7
        '
        'txtKodo9
        '
        Me.txtKodo9.BackColor = System.Drawing.Color.White
        Me.txtKodo9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo9.Location = New System.Drawing.Point(221, 294)
        Me.txtKodo9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo9.MaxLength = 12
        Me.txtKodo9.MultiLine = False
        Me.txtKodo9.Name = "txtKodo9"
        Me.txtKodo9.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo9.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo9.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label3.Location = New System.Drawing.Point(42, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(172, 22)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "自主・自律："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label4.Location = New System.Drawing.Point(42, 154)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(172, 22)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "責任感："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label5.Location = New System.Drawing.Point(42, 182)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(172, 22)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "創意工夫："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label6.Location = New System.Drawing.Point(42, 210)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(172, 22)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "思いやり・協力："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label7.Location = New System.Drawing.Point(42, 238)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(172, 22)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "生命尊重・自然愛護："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label8.Location = New System.Drawing.Point(42, 266)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(172, 22)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "勤労・奉仕："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label9.Location = New System.Drawing.Point(42, 294)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(172, 22)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "公正・公平："
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label1.Location = New System.Drawing.Point(42, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(172, 22)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "基本的な生活習慣："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label2.Location = New System.Drawing.Point(42, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 22)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "健康・体力の向上："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label10.Location = New System.Drawing.Point(42, 322)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(172, 22)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "公共心・公徳心："
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtKodo10
        '
        Me.txtKodo10.BackColor = System.Drawing.Color.White
        Me.txtKodo10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo10.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo10.Location = New System.Drawing.Point(221, 322)
        Me.txtKodo10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo10.MaxLength = 12
        Me.txtKodo10.MultiLine = False
        Me.txtKodo10.Name = "txtKodo10"
        Me.txtKodo10.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo10.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo10.TabIndex = 9
        '
        'F_PrintSetteiKodo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 527)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtKodo10)
        Me.Controls.Add(Me.txtKodo9)
        Me.Controls.Add(Me.txtKodo8)
        Me.Controls.Add(Me.txtKodo7)
        Me.Controls.Add(Me.txtKodo6)
        Me.Controls.Add(Me.txtKodo5)
        Me.Controls.Add(Me.txtKodo4)
        Me.Controls.Add(Me.txtKodo3)
        Me.Controls.Add(Me.txtKodo2)
        Me.Controls.Add(Me.txtKodo1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "アイコン_Excel出力"
        Me.Name = "F_PrintSetteiKodo"
        Me.Text = "出力の設定"
        Me.TitleString = "出力の設定"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.txtKodo1, 0)
        Me.Controls.SetChildIndex(Me.txtKodo2, 0)
        Me.Controls.SetChildIndex(Me.txtKodo3, 0)
        Me.Controls.SetChildIndex(Me.txtKodo4, 0)
        Me.Controls.SetChildIndex(Me.txtKodo5, 0)
        Me.Controls.SetChildIndex(Me.txtKodo6, 0)
        Me.Controls.SetChildIndex(Me.txtKodo7, 0)
        Me.Controls.SetChildIndex(Me.txtKodo8, 0)
        Me.Controls.SetChildIndex(Me.txtKodo9, 0)
        Me.Controls.SetChildIndex(Me.txtKodo10, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.Label8, 0)
        Me.Controls.SetChildIndex(Me.Label9, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtKodo1 As ComControl.ComEditEx
    Friend WithEvents txtKodo2 As ComControl.ComEditEx
    Friend WithEvents txtKodo3 As ComControl.ComEditEx
    Friend WithEvents txtKodo4 As ComControl.ComEditEx
    Friend WithEvents txtKodo5 As ComControl.ComEditEx
    Friend WithEvents txtKodo6 As ComControl.ComEditEx
    Friend WithEvents txtKodo7 As ComControl.ComEditEx
    Friend WithEvents txtKodo8 As ComControl.ComEditEx
    Friend WithEvents txtKodo9 As ComControl.ComEditEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKodo10 As ComControl.ComEditEx
End Class
