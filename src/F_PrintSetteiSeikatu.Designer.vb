<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiSeikatu
    Inherits ComControl.ComPrintSettei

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiSeikatu))
        Me.pnlKigo = New ComControl.ComHimaSubPanel()
        Me.txtHyokaC = New ComControl.ComEdit()
        Me.txtHyokaB = New ComControl.ComEdit()
        Me.txtHyokaA = New ComControl.ComEdit()
        Me.lblHyokaC = New System.Windows.Forms.Label()
        Me.lblHyokaB = New System.Windows.Forms.Label()
        Me.lblHyokaA = New System.Windows.Forms.Label()
        Me.pnlKenin = New ComControl.ComHimaSubPanel()
        Me.txtKenin5 = New ComControl.ComEdit()
        Me.txtKenin4 = New ComControl.ComEdit()
        Me.txtKenin3 = New ComControl.ComEdit()
        Me.txtKenin2 = New ComControl.ComEdit()
        Me.txtKenin1 = New ComControl.ComEdit()
        Me.lblKenin5Arrow = New System.Windows.Forms.Label()
        Me.lblKenin5 = New System.Windows.Forms.Label()
        Me.lblKenin4Arrow = New System.Windows.Forms.Label()
        Me.lblKenin4 = New System.Windows.Forms.Label()
        Me.lblKenin3Arrow = New System.Windows.Forms.Label()
        Me.lblKenin3 = New System.Windows.Forms.Label()
        Me.lblKenin2Arrow = New System.Windows.Forms.Label()
        Me.lblKenin2 = New System.Windows.Forms.Label()
        Me.lblKenin1Arrow = New System.Windows.Forms.Label()
        Me.lblKenin1 = New System.Windows.Forms.Label()
        Me.lblKenin = New System.Windows.Forms.Label()
        Me.cmbKenin = New ComControl.ComClassicComboBox()
        Me.pnlJido = New ComControl.ComHimaSubPanel()
        Me.btnSelectJido = New ComControl.ComButton()
        Me.chkJidoSelect = New ComControl.ComCheckBox()
        CType(Me.numScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPrintInfo.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlKigo.SuspendLayout()
        CType(Me.txtHyokaC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlKenin.SuspendLayout()
        CType(Me.txtKenin5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKenin1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlJido.SuspendLayout()
        Me.SuspendLayout()
        '
        'numScale
        '
        Me.numScale.PopUpCalculator.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'pnlPrintInfo
        '
        Me.pnlPrintInfo.Location = New System.Drawing.Point(4, 417)
        Me.pnlPrintInfo.TabIndex = 3
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 565)
        Me.pnlBottom.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.MoveType = ComControl.ComHimaButton.遷移タイプ.Normal
        '
        'btnClose
        '
        Me.btnClose.MoveType = ComControl.ComHimaButton.遷移タイプ.Normal
        '
        'btnDelete
        '
        Me.btnDelete.MoveType = ComControl.ComHimaButton.遷移タイプ.Normal
        '
        'pnlKigo
        '
        Me.pnlKigo.ArrangeValue = 10
        Me.pnlKigo.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlKigo.Controls.Add(Me.txtHyokaC)
        Me.pnlKigo.Controls.Add(Me.txtHyokaB)
        Me.pnlKigo.Controls.Add(Me.txtHyokaA)
        Me.pnlKigo.Controls.Add(Me.lblHyokaC)
        Me.pnlKigo.Controls.Add(Me.lblHyokaB)
        Me.pnlKigo.Controls.Add(Me.lblHyokaA)
        Me.pnlKigo.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKigo.Location = New System.Drawing.Point(4, 38)
        Me.pnlKigo.Name = "pnlKigo"
        Me.pnlKigo.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKigo.Size = New System.Drawing.Size(362, 79)
        Me.pnlKigo.TabIndex = 0
        Me.pnlKigo.Title = "出力記号の設定"
        '
        'txtHyokaC
        '
        Me.txtHyokaC.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaC.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaC.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaC.HighlightText = True
        Me.txtHyokaC.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaC.Location = New System.Drawing.Point(270, 40)
        Me.txtHyokaC.MaxLength = 1
        Me.txtHyokaC.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtHyokaC.Name = "txtHyokaC"
        Me.txtHyokaC.NoChangeBackColor = False
        Me.txtHyokaC.ScrollBarControl = True
        Me.txtHyokaC.ShowContextMenu = False
        Me.txtHyokaC.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaC.TabIndex = 2
        Me.txtHyokaC.TagSave = False
        Me.txtHyokaC.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaC.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaC.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtHyokaC.WordWrap = False
        Me.txtHyokaC.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'txtHyokaB
        '
        Me.txtHyokaB.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaB.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaB.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaB.HighlightText = True
        Me.txtHyokaB.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaB.Location = New System.Drawing.Point(175, 40)
        Me.txtHyokaB.MaxLength = 1
        Me.txtHyokaB.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtHyokaB.Name = "txtHyokaB"
        Me.txtHyokaB.NoChangeBackColor = False
        Me.txtHyokaB.ScrollBarControl = True
        Me.txtHyokaB.ShowContextMenu = False
        Me.txtHyokaB.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaB.TabIndex = 1
        Me.txtHyokaB.TagSave = False
        Me.txtHyokaB.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaB.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaB.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtHyokaB.WordWrap = False
        Me.txtHyokaB.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'txtHyokaA
        '
        Me.txtHyokaA.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaA.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaA.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaA.HighlightText = True
        Me.txtHyokaA.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaA.Location = New System.Drawing.Point(80, 40)
        Me.txtHyokaA.MaxLength = 1
        Me.txtHyokaA.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtHyokaA.Name = "txtHyokaA"
        Me.txtHyokaA.NoChangeBackColor = False
        Me.txtHyokaA.ScrollBarControl = True
        Me.txtHyokaA.ShowContextMenu = False
        Me.txtHyokaA.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaA.TabIndex = 0
        Me.txtHyokaA.TagSave = False
        Me.txtHyokaA.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaA.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaA.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtHyokaA.WordWrap = False
        Me.txtHyokaA.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'lblHyokaC
        '
        Me.lblHyokaC.AutoSize = True
        Me.lblHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaC.Location = New System.Drawing.Point(231, 45)
        Me.lblHyokaC.Name = "lblHyokaC"
        Me.lblHyokaC.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaC.TabIndex = 11
        Me.lblHyokaC.Text = "Ｃ＝"
        '
        'lblHyokaB
        '
        Me.lblHyokaB.AutoSize = True
        Me.lblHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaB.Location = New System.Drawing.Point(136, 45)
        Me.lblHyokaB.Name = "lblHyokaB"
        Me.lblHyokaB.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaB.TabIndex = 10
        Me.lblHyokaB.Text = "Ｂ＝"
        '
        'lblHyokaA
        '
        Me.lblHyokaA.AutoSize = True
        Me.lblHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaA.Location = New System.Drawing.Point(41, 45)
        Me.lblHyokaA.Name = "lblHyokaA"
        Me.lblHyokaA.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaA.TabIndex = 9
        Me.lblHyokaA.Text = "Ａ＝"
        '
        'pnlKenin
        '
        Me.pnlKenin.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlKenin.Controls.Add(Me.txtKenin5)
        Me.pnlKenin.Controls.Add(Me.txtKenin4)
        Me.pnlKenin.Controls.Add(Me.txtKenin3)
        Me.pnlKenin.Controls.Add(Me.txtKenin2)
        Me.pnlKenin.Controls.Add(Me.txtKenin1)
        Me.pnlKenin.Controls.Add(Me.lblKenin5Arrow)
        Me.pnlKenin.Controls.Add(Me.lblKenin5)
        Me.pnlKenin.Controls.Add(Me.lblKenin4Arrow)
        Me.pnlKenin.Controls.Add(Me.lblKenin4)
        Me.pnlKenin.Controls.Add(Me.lblKenin3Arrow)
        Me.pnlKenin.Controls.Add(Me.lblKenin3)
        Me.pnlKenin.Controls.Add(Me.lblKenin2Arrow)
        Me.pnlKenin.Controls.Add(Me.lblKenin2)
        Me.pnlKenin.Controls.Add(Me.lblKenin1Arrow)
        Me.pnlKenin.Controls.Add(Me.lblKenin1)
        Me.pnlKenin.Controls.Add(Me.lblKenin)
        Me.pnlKenin.Controls.Add(Me.cmbKenin)
        Me.pnlKenin.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlKenin.Location = New System.Drawing.Point(4, 209)
        Me.pnlKenin.Name = "pnlKenin"
        Me.pnlKenin.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlKenin.Size = New System.Drawing.Size(362, 193)
        Me.pnlKenin.TabIndex = 2
        Me.pnlKenin.Title = "検印の設定"
        '
        'txtKenin5
        '
        Me.txtKenin5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin5.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKenin5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin5.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKenin5.HighlightText = True
        Me.txtKenin5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin5.LengthAsByte = True
        Me.txtKenin5.Location = New System.Drawing.Point(214, 154)
        Me.txtKenin5.MaxLength = 10
        Me.txtKenin5.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtKenin5.Name = "txtKenin5"
        Me.txtKenin5.NoChangeBackColor = False
        Me.txtKenin5.ScrollBarControl = True
        Me.txtKenin5.ShowContextMenu = False
        Me.txtKenin5.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin5.TabIndex = 5
        Me.txtKenin5.TagSave = False
        Me.txtKenin5.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKenin5.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtKenin5.WordWrap = False
        Me.txtKenin5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'txtKenin4
        '
        Me.txtKenin4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin4.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKenin4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin4.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKenin4.HighlightText = True
        Me.txtKenin4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin4.LengthAsByte = True
        Me.txtKenin4.Location = New System.Drawing.Point(214, 126)
        Me.txtKenin4.MaxLength = 10
        Me.txtKenin4.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtKenin4.Name = "txtKenin4"
        Me.txtKenin4.NoChangeBackColor = False
        Me.txtKenin4.ScrollBarControl = True
        Me.txtKenin4.ShowContextMenu = False
        Me.txtKenin4.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin4.TabIndex = 4
        Me.txtKenin4.TagSave = False
        Me.txtKenin4.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKenin4.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtKenin4.WordWrap = False
        Me.txtKenin4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'txtKenin3
        '
        Me.txtKenin3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKenin3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin3.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKenin3.HighlightText = True
        Me.txtKenin3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin3.LengthAsByte = True
        Me.txtKenin3.Location = New System.Drawing.Point(214, 98)
        Me.txtKenin3.MaxLength = 10
        Me.txtKenin3.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtKenin3.Name = "txtKenin3"
        Me.txtKenin3.NoChangeBackColor = False
        Me.txtKenin3.ScrollBarControl = True
        Me.txtKenin3.ShowContextMenu = False
        Me.txtKenin3.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin3.TabIndex = 3
        Me.txtKenin3.TagSave = False
        Me.txtKenin3.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKenin3.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtKenin3.WordWrap = False
        Me.txtKenin3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'txtKenin2
        '
        Me.txtKenin2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKenin2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKenin2.HighlightText = True
        Me.txtKenin2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin2.LengthAsByte = True
        Me.txtKenin2.Location = New System.Drawing.Point(214, 70)
        Me.txtKenin2.MaxLength = 10
        Me.txtKenin2.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtKenin2.Name = "txtKenin2"
        Me.txtKenin2.NoChangeBackColor = False
        Me.txtKenin2.ScrollBarControl = True
        Me.txtKenin2.ShowContextMenu = False
        Me.txtKenin2.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin2.TabIndex = 2
        Me.txtKenin2.TagSave = False
        Me.txtKenin2.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKenin2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtKenin2.WordWrap = False
        Me.txtKenin2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'txtKenin1
        '
        Me.txtKenin1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtKenin1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKenin1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtKenin1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtKenin1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtKenin1.HighlightText = True
        Me.txtKenin1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKenin1.LengthAsByte = True
        Me.txtKenin1.Location = New System.Drawing.Point(214, 42)
        Me.txtKenin1.MaxLength = 10
        Me.txtKenin1.MoveType = ComControl.ComEdit.遷移タイプ.Normal
        Me.txtKenin1.Name = "txtKenin1"
        Me.txtKenin1.NoChangeBackColor = False
        Me.txtKenin1.ScrollBarControl = True
        Me.txtKenin1.ShowContextMenu = False
        Me.txtKenin1.Size = New System.Drawing.Size(102, 22)
        Me.txtKenin1.TabIndex = 1
        Me.txtKenin1.TagSave = False
        Me.txtKenin1.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtKenin1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtKenin1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Top
        Me.txtKenin1.WordWrap = False
        Me.txtKenin1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Character
        '
        'lblKenin5Arrow
        '
        Me.lblKenin5Arrow.AutoSize = True
        Me.lblKenin5Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin5Arrow.Location = New System.Drawing.Point(185, 157)
        Me.lblKenin5Arrow.Name = "lblKenin5Arrow"
        Me.lblKenin5Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin5Arrow.TabIndex = 2039
        Me.lblKenin5Arrow.Text = "→"
        '
        'lblKenin5
        '
        Me.lblKenin5.AutoSize = True
        Me.lblKenin5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin5.Location = New System.Drawing.Point(117, 157)
        Me.lblKenin5.Name = "lblKenin5"
        Me.lblKenin5.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin5.TabIndex = 2038
        Me.lblKenin5.Text = "・検印５"
        '
        'lblKenin4Arrow
        '
        Me.lblKenin4Arrow.AutoSize = True
        Me.lblKenin4Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin4Arrow.Location = New System.Drawing.Point(185, 129)
        Me.lblKenin4Arrow.Name = "lblKenin4Arrow"
        Me.lblKenin4Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin4Arrow.TabIndex = 2037
        Me.lblKenin4Arrow.Text = "→"
        '
        'lblKenin4
        '
        Me.lblKenin4.AutoSize = True
        Me.lblKenin4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin4.Location = New System.Drawing.Point(117, 129)
        Me.lblKenin4.Name = "lblKenin4"
        Me.lblKenin4.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin4.TabIndex = 2036
        Me.lblKenin4.Text = "・検印４"
        '
        'lblKenin3Arrow
        '
        Me.lblKenin3Arrow.AutoSize = True
        Me.lblKenin3Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin3Arrow.Location = New System.Drawing.Point(185, 101)
        Me.lblKenin3Arrow.Name = "lblKenin3Arrow"
        Me.lblKenin3Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin3Arrow.TabIndex = 2035
        Me.lblKenin3Arrow.Text = "→"
        '
        'lblKenin3
        '
        Me.lblKenin3.AutoSize = True
        Me.lblKenin3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin3.Location = New System.Drawing.Point(117, 101)
        Me.lblKenin3.Name = "lblKenin3"
        Me.lblKenin3.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin3.TabIndex = 2034
        Me.lblKenin3.Text = "・検印３"
        '
        'lblKenin2Arrow
        '
        Me.lblKenin2Arrow.AutoSize = True
        Me.lblKenin2Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin2Arrow.Location = New System.Drawing.Point(185, 73)
        Me.lblKenin2Arrow.Name = "lblKenin2Arrow"
        Me.lblKenin2Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin2Arrow.TabIndex = 2033
        Me.lblKenin2Arrow.Text = "→"
        '
        'lblKenin2
        '
        Me.lblKenin2.AutoSize = True
        Me.lblKenin2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin2.Location = New System.Drawing.Point(117, 73)
        Me.lblKenin2.Name = "lblKenin2"
        Me.lblKenin2.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin2.TabIndex = 2032
        Me.lblKenin2.Text = "・検印２"
        '
        'lblKenin1Arrow
        '
        Me.lblKenin1Arrow.AutoSize = True
        Me.lblKenin1Arrow.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin1Arrow.Location = New System.Drawing.Point(185, 45)
        Me.lblKenin1Arrow.Name = "lblKenin1Arrow"
        Me.lblKenin1Arrow.Size = New System.Drawing.Size(23, 15)
        Me.lblKenin1Arrow.TabIndex = 2031
        Me.lblKenin1Arrow.Text = "→"
        '
        'lblKenin1
        '
        Me.lblKenin1.AutoSize = True
        Me.lblKenin1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin1.Location = New System.Drawing.Point(117, 45)
        Me.lblKenin1.Name = "lblKenin1"
        Me.lblKenin1.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin1.TabIndex = 2030
        Me.lblKenin1.Text = "・検印１"
        '
        'lblKenin
        '
        Me.lblKenin.AutoSize = True
        Me.lblKenin.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenin.Location = New System.Drawing.Point(40, 45)
        Me.lblKenin.Name = "lblKenin"
        Me.lblKenin.Size = New System.Drawing.Size(71, 15)
        Me.lblKenin.TabIndex = 2029
        Me.lblKenin.Text = "■検印数"
        '
        'cmbKenin
        '
        Me.cmbKenin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKenin.FirstBrank = False
        Me.cmbKenin.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.cmbKenin.IntegralHeight = False
        Me.cmbKenin.Location = New System.Drawing.Point(43, 66)
        Me.cmbKenin.Name = "cmbKenin"
        Me.cmbKenin.Size = New System.Drawing.Size(55, 20)
        Me.cmbKenin.TabIndex = 0
        Me.cmbKenin.Value = ""
        '
        'pnlJido
        '
        Me.pnlJido.ArrangeValue = 10
        Me.pnlJido.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlJido.Controls.Add(Me.btnSelectJido)
        Me.pnlJido.Controls.Add(Me.chkJidoSelect)
        Me.pnlJido.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlJido.Location = New System.Drawing.Point(4, 127)
        Me.pnlJido.Name = "pnlJido"
        Me.pnlJido.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlJido.Size = New System.Drawing.Size(362, 68)
        Me.pnlJido.TabIndex = 1
        Me.pnlJido.Title = "出力児童の選択"
        '
        'btnSelectJido
        '
        Me.btnSelectJido.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectJido.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectJido.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.btnSelectJido.ForeColor = System.Drawing.Color.Black
        Me.btnSelectJido.Location = New System.Drawing.Point(148, 33)
        Me.btnSelectJido.Name = "btnSelectJido"
        Me.btnSelectJido.Size = New System.Drawing.Size(66, 29)
        Me.btnSelectJido.TabIndex = 10
        Me.btnSelectJido.Text = "設定"
        Me.btnSelectJido.UseVisualStyleBackColor = False
        '
        'chkJidoSelect
        '
        Me.chkJidoSelect.AutoSize = True
        Me.chkJidoSelect.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkJidoSelect.Location = New System.Drawing.Point(27, 39)
        Me.chkJidoSelect.MoveType = ComControl.ComCheckBox.遷移タイプ.Normal
        Me.chkJidoSelect.Name = "chkJidoSelect"
        Me.chkJidoSelect.Size = New System.Drawing.Size(96, 17)
        Me.chkJidoSelect.TabIndex = 9
        Me.chkJidoSelect.Text = "児童を選択"
        Me.chkJidoSelect.UseVisualStyleBackColor = True
        '
        'F_PrintSetteiSeikatu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 636)
        Me.Controls.Add(Me.pnlJido)
        Me.Controls.Add(Me.pnlKenin)
        Me.Controls.Add(Me.pnlKigo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_PrintSetteiSeikatu"
        Me.Text = "F_PrintSetteiSeikatu"
        Me.Controls.SetChildIndex(Me.pnlPrintInfo, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlKigo, 0)
        Me.Controls.SetChildIndex(Me.pnlKenin, 0)
        Me.Controls.SetChildIndex(Me.pnlJido, 0)
        CType(Me.numScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPrintInfo.ResumeLayout(False)
        Me.pnlPrintInfo.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlKigo.ResumeLayout(False)
        Me.pnlKigo.PerformLayout()
        CType(Me.txtHyokaC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlKenin.ResumeLayout(False)
        Me.pnlKenin.PerformLayout()
        CType(Me.txtKenin5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKenin1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlJido.ResumeLayout(False)
        Me.pnlJido.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlKigo As ComControl.ComHimaSubPanel
    Friend WithEvents txtHyokaC As ComControl.ComEdit
    Friend WithEvents txtHyokaB As ComControl.ComEdit
    Friend WithEvents txtHyokaA As ComControl.ComEdit
    Friend WithEvents lblHyokaC As System.Windows.Forms.Label
    Friend WithEvents lblHyokaB As System.Windows.Forms.Label
    Friend WithEvents lblHyokaA As System.Windows.Forms.Label
    Friend WithEvents pnlKenin As ComControl.ComHimaSubPanel
    Friend WithEvents txtKenin5 As ComControl.ComEdit
    Friend WithEvents txtKenin4 As ComControl.ComEdit
    Friend WithEvents txtKenin3 As ComControl.ComEdit
    Friend WithEvents txtKenin2 As ComControl.ComEdit
    Friend WithEvents txtKenin1 As ComControl.ComEdit
    Friend WithEvents lblKenin5Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin5 As System.Windows.Forms.Label
    Friend WithEvents lblKenin4Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin4 As System.Windows.Forms.Label
    Friend WithEvents lblKenin3Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin3 As System.Windows.Forms.Label
    Friend WithEvents lblKenin2Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin2 As System.Windows.Forms.Label
    Friend WithEvents lblKenin1Arrow As System.Windows.Forms.Label
    Friend WithEvents lblKenin1 As System.Windows.Forms.Label
    Friend WithEvents lblKenin As System.Windows.Forms.Label
    Friend WithEvents cmbKenin As ComControl.ComClassicComboBox
    Friend WithEvents pnlJido As ComControl.ComHimaSubPanel
    Friend WithEvents btnSelectJido As ComControl.ComButton
    Friend WithEvents chkJidoSelect As ComControl.ComCheckBox
End Class
