<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiMimenixAyumi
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
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiMimenixAyumi))
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.pnlFnc3 = New ComControl.ComHimaSubPanel()
        Me.cmbSubjectCd = New ComControl.ComClassicComboBox()
        Me.pnlFnc2 = New ComControl.ComHimaSubPanel()
        Me.txtHyotei1 = New ComControl.ComEdit()
        Me.txtHyotei2 = New ComControl.ComEdit()
        Me.txtHyotei3 = New ComControl.ComEdit()
        Me.txtHyotei4 = New ComControl.ComEdit()
        Me.txtHyotei5 = New ComControl.ComEdit()
        Me.lblHyotei1 = New System.Windows.Forms.Label()
        Me.lblHyotei2 = New System.Windows.Forms.Label()
        Me.lblHyotei3 = New System.Windows.Forms.Label()
        Me.lblHyotei4 = New System.Windows.Forms.Label()
        Me.lblHyotei5 = New System.Windows.Forms.Label()
        Me.txtHyokaE = New ComControl.ComEdit()
        Me.txtHyokaD = New ComControl.ComEdit()
        Me.txtHyokaC = New ComControl.ComEdit()
        Me.txtHyokaB = New ComControl.ComEdit()
        Me.txtHyokaA = New ComControl.ComEdit()
        Me.lblHyokaE = New System.Windows.Forms.Label()
        Me.lblHyokaD = New System.Windows.Forms.Label()
        Me.lblHyokaC = New System.Windows.Forms.Label()
        Me.lblHyokaB = New System.Windows.Forms.Label()
        Me.lblHyokaA = New System.Windows.Forms.Label()
        Me.pnlFnc1 = New ComControl.ComHimaSubPanel()
        Me.rdbOutPut2 = New ComControl.ComRadioButton()
        Me.rdbOutPut1 = New ComControl.ComRadioButton()
        Me.pnlFnc5 = New ComControl.ComHimaSubPanel()
        Me.btnSelectJido = New ComControl.ComButton()
        Me.chkJidoSelect = New ComControl.ComCheckBox()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc3.SuspendLayout()
        Me.pnlFnc2.SuspendLayout()
        CType(Me.txtHyotei1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFnc1.SuspendLayout()
        Me.pnlFnc5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 415)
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
        'pnlFnc3
        '
        Me.pnlFnc3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc3.Controls.Add(Me.cmbSubjectCd)
        Me.pnlFnc3.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc3.Location = New System.Drawing.Point(4, 344)
        Me.pnlFnc3.Name = "pnlFnc3"
        Me.pnlFnc3.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc3.Size = New System.Drawing.Size(362, 71)
        Me.pnlFnc3.TabIndex = 2
        Me.pnlFnc3.Title = "教科の選択"
        '
        'cmbSubjectCd
        '
        Me.cmbSubjectCd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubjectCd.DropDownWidth = 153
        Me.cmbSubjectCd.FirstBrank = False
        Me.cmbSubjectCd.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSubjectCd.IntegralHeight = False
        Me.cmbSubjectCd.ItemHeight = 15
        Me.cmbSubjectCd.Location = New System.Drawing.Point(44, 38)
        Me.cmbSubjectCd.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmbSubjectCd.MoveType = ComControl.ComClassicComboBox.遷移タイプ.MoveNext
        Me.cmbSubjectCd.Name = "cmbSubjectCd"
        Me.cmbSubjectCd.Size = New System.Drawing.Size(153, 23)
        Me.cmbSubjectCd.TabIndex = 1
        Me.cmbSubjectCd.Value = ""
        '
        'pnlFnc2
        '
        Me.pnlFnc2.ArrangeValue = 10
        Me.pnlFnc2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc2.Controls.Add(Me.txtHyotei1)
        Me.pnlFnc2.Controls.Add(Me.txtHyotei2)
        Me.pnlFnc2.Controls.Add(Me.txtHyotei3)
        Me.pnlFnc2.Controls.Add(Me.txtHyotei4)
        Me.pnlFnc2.Controls.Add(Me.txtHyotei5)
        Me.pnlFnc2.Controls.Add(Me.lblHyotei1)
        Me.pnlFnc2.Controls.Add(Me.lblHyotei2)
        Me.pnlFnc2.Controls.Add(Me.lblHyotei3)
        Me.pnlFnc2.Controls.Add(Me.lblHyotei4)
        Me.pnlFnc2.Controls.Add(Me.lblHyotei5)
        Me.pnlFnc2.Controls.Add(Me.txtHyokaE)
        Me.pnlFnc2.Controls.Add(Me.txtHyokaD)
        Me.pnlFnc2.Controls.Add(Me.txtHyokaC)
        Me.pnlFnc2.Controls.Add(Me.txtHyokaB)
        Me.pnlFnc2.Controls.Add(Me.txtHyokaA)
        Me.pnlFnc2.Controls.Add(Me.lblHyokaE)
        Me.pnlFnc2.Controls.Add(Me.lblHyokaD)
        Me.pnlFnc2.Controls.Add(Me.lblHyokaC)
        Me.pnlFnc2.Controls.Add(Me.lblHyokaB)
        Me.pnlFnc2.Controls.Add(Me.lblHyokaA)
        Me.pnlFnc2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc2.Location = New System.Drawing.Point(4, 125)
        Me.pnlFnc2.Name = "pnlFnc2"
        Me.pnlFnc2.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc2.Size = New System.Drawing.Size(362, 152)
        Me.pnlFnc2.TabIndex = 1
        Me.pnlFnc2.Title = "出力記号の設定"
        '
        'txtHyotei1
        '
        Me.txtHyotei1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei1.HighlightText = True
        Me.txtHyotei1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei1.Location = New System.Drawing.Point(175, 120)
        Me.txtHyotei1.MaxLength = 1
        Me.txtHyotei1.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyotei1.Name = "txtHyotei1"
        Me.txtHyotei1.NoChangeBackColor = False
        Me.txtHyotei1.ScrollBarControl = True
        Me.txtHyotei1.ShowContextMenu = False
        Me.txtHyotei1.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei1.TabIndex = 9
        Me.txtHyotei1.TagSave = False
        Me.txtHyotei1.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyotei1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyotei1.WordWrap = False
        Me.txtHyotei1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'txtHyotei2
        '
        Me.txtHyotei2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei2.HighlightText = True
        Me.txtHyotei2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei2.Location = New System.Drawing.Point(80, 120)
        Me.txtHyotei2.MaxLength = 1
        Me.txtHyotei2.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyotei2.Name = "txtHyotei2"
        Me.txtHyotei2.NoChangeBackColor = False
        Me.txtHyotei2.ScrollBarControl = True
        Me.txtHyotei2.ShowContextMenu = False
        Me.txtHyotei2.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei2.TabIndex = 8
        Me.txtHyotei2.TagSave = False
        Me.txtHyotei2.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyotei2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyotei2.WordWrap = False
        Me.txtHyotei2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'txtHyotei3
        '
        Me.txtHyotei3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei3.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei3.HighlightText = True
        Me.txtHyotei3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei3.Location = New System.Drawing.Point(270, 92)
        Me.txtHyotei3.MaxLength = 1
        Me.txtHyotei3.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyotei3.Name = "txtHyotei3"
        Me.txtHyotei3.NoChangeBackColor = False
        Me.txtHyotei3.ScrollBarControl = True
        Me.txtHyotei3.ShowContextMenu = False
        Me.txtHyotei3.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei3.TabIndex = 7
        Me.txtHyotei3.TagSave = False
        Me.txtHyotei3.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyotei3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei3.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyotei3.WordWrap = False
        Me.txtHyotei3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'txtHyotei4
        '
        Me.txtHyotei4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei4.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei4.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei4.HighlightText = True
        Me.txtHyotei4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei4.Location = New System.Drawing.Point(175, 92)
        Me.txtHyotei4.MaxLength = 1
        Me.txtHyotei4.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyotei4.Name = "txtHyotei4"
        Me.txtHyotei4.NoChangeBackColor = False
        Me.txtHyotei4.ScrollBarControl = True
        Me.txtHyotei4.ShowContextMenu = False
        Me.txtHyotei4.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei4.TabIndex = 6
        Me.txtHyotei4.TagSave = False
        Me.txtHyotei4.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyotei4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei4.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyotei4.WordWrap = False
        Me.txtHyotei4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'txtHyotei5
        '
        Me.txtHyotei5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei5.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyotei5.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei5.HighlightText = True
        Me.txtHyotei5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei5.Location = New System.Drawing.Point(80, 92)
        Me.txtHyotei5.MaxLength = 1
        Me.txtHyotei5.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyotei5.Name = "txtHyotei5"
        Me.txtHyotei5.NoChangeBackColor = False
        Me.txtHyotei5.ScrollBarControl = True
        Me.txtHyotei5.ShowContextMenu = False
        Me.txtHyotei5.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei5.TabIndex = 5
        Me.txtHyotei5.TagSave = False
        Me.txtHyotei5.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyotei5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei5.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyotei5.WordWrap = False
        Me.txtHyotei5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'lblHyotei1
        '
        Me.lblHyotei1.AutoSize = True
        Me.lblHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei1.Location = New System.Drawing.Point(136, 125)
        Me.lblHyotei1.Name = "lblHyotei1"
        Me.lblHyotei1.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei1.TabIndex = 33
        Me.lblHyotei1.Text = "１＝"
        '
        'lblHyotei2
        '
        Me.lblHyotei2.AutoSize = True
        Me.lblHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei2.Location = New System.Drawing.Point(41, 125)
        Me.lblHyotei2.Name = "lblHyotei2"
        Me.lblHyotei2.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei2.TabIndex = 32
        Me.lblHyotei2.Text = "２＝"
        '
        'lblHyotei3
        '
        Me.lblHyotei3.AutoSize = True
        Me.lblHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei3.Location = New System.Drawing.Point(231, 97)
        Me.lblHyotei3.Name = "lblHyotei3"
        Me.lblHyotei3.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei3.TabIndex = 31
        Me.lblHyotei3.Text = "３＝"
        '
        'lblHyotei4
        '
        Me.lblHyotei4.AutoSize = True
        Me.lblHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei4.Location = New System.Drawing.Point(136, 97)
        Me.lblHyotei4.Name = "lblHyotei4"
        Me.lblHyotei4.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei4.TabIndex = 30
        Me.lblHyotei4.Text = "４＝"
        '
        'lblHyotei5
        '
        Me.lblHyotei5.AutoSize = True
        Me.lblHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei5.Location = New System.Drawing.Point(41, 97)
        Me.lblHyotei5.Name = "lblHyotei5"
        Me.lblHyotei5.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei5.TabIndex = 29
        Me.lblHyotei5.Text = "５＝"
        '
        'txtHyokaE
        '
        Me.txtHyokaE.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaE.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaE.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaE.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaE.HighlightText = True
        Me.txtHyokaE.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaE.Location = New System.Drawing.Point(175, 63)
        Me.txtHyokaE.MaxLength = 1
        Me.txtHyokaE.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyokaE.Name = "txtHyokaE"
        Me.txtHyokaE.NoChangeBackColor = False
        Me.txtHyokaE.ScrollBarControl = True
        Me.txtHyokaE.ShowContextMenu = False
        Me.txtHyokaE.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaE.TabIndex = 4
        Me.txtHyokaE.TagSave = False
        Me.txtHyokaE.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyokaE.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaE.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyokaE.WordWrap = False
        Me.txtHyokaE.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'txtHyokaD
        '
        Me.txtHyokaD.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaD.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaD.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.txtHyokaD.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaD.HighlightText = True
        Me.txtHyokaD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaD.Location = New System.Drawing.Point(80, 63)
        Me.txtHyokaD.MaxLength = 1
        Me.txtHyokaD.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyokaD.Name = "txtHyokaD"
        Me.txtHyokaD.NoChangeBackColor = False
        Me.txtHyokaD.ScrollBarControl = True
        Me.txtHyokaD.ShowContextMenu = False
        Me.txtHyokaD.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaD.TabIndex = 3
        Me.txtHyokaD.TagSave = False
        Me.txtHyokaD.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyokaD.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaD.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyokaD.WordWrap = False
        Me.txtHyokaD.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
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
        Me.txtHyokaC.Location = New System.Drawing.Point(270, 35)
        Me.txtHyokaC.MaxLength = 1
        Me.txtHyokaC.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyokaC.Name = "txtHyokaC"
        Me.txtHyokaC.NoChangeBackColor = False
        Me.txtHyokaC.ScrollBarControl = True
        Me.txtHyokaC.ShowContextMenu = False
        Me.txtHyokaC.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaC.TabIndex = 2
        Me.txtHyokaC.TagSave = False
        Me.txtHyokaC.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyokaC.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaC.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyokaC.WordWrap = False
        Me.txtHyokaC.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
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
        Me.txtHyokaB.Location = New System.Drawing.Point(175, 35)
        Me.txtHyokaB.MaxLength = 1
        Me.txtHyokaB.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyokaB.Name = "txtHyokaB"
        Me.txtHyokaB.NoChangeBackColor = False
        Me.txtHyokaB.ScrollBarControl = True
        Me.txtHyokaB.ShowContextMenu = False
        Me.txtHyokaB.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaB.TabIndex = 1
        Me.txtHyokaB.TagSave = False
        Me.txtHyokaB.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyokaB.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaB.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyokaB.WordWrap = False
        Me.txtHyokaB.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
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
        Me.txtHyokaA.Location = New System.Drawing.Point(80, 35)
        Me.txtHyokaA.MaxLength = 1
        Me.txtHyokaA.MoveType = ComControl.ComEdit.遷移タイプ.MoveNext
        Me.txtHyokaA.Name = "txtHyokaA"
        Me.txtHyokaA.NoChangeBackColor = False
        Me.txtHyokaA.ScrollBarControl = True
        Me.txtHyokaA.ShowContextMenu = False
        Me.txtHyokaA.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaA.TabIndex = 0
        Me.txtHyokaA.TagSave = False
        Me.txtHyokaA.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.None
        Me.txtHyokaA.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaA.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyokaA.WordWrap = False
        Me.txtHyokaA.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'lblHyokaE
        '
        Me.lblHyokaE.AutoSize = True
        Me.lblHyokaE.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaE.Location = New System.Drawing.Point(136, 68)
        Me.lblHyokaE.Name = "lblHyokaE"
        Me.lblHyokaE.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaE.TabIndex = 13
        Me.lblHyokaE.Text = "Ｅ＝"
        '
        'lblHyokaD
        '
        Me.lblHyokaD.AutoSize = True
        Me.lblHyokaD.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaD.Location = New System.Drawing.Point(41, 68)
        Me.lblHyokaD.Name = "lblHyokaD"
        Me.lblHyokaD.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaD.TabIndex = 12
        Me.lblHyokaD.Text = "Ｄ＝"
        '
        'lblHyokaC
        '
        Me.lblHyokaC.AutoSize = True
        Me.lblHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaC.Location = New System.Drawing.Point(231, 40)
        Me.lblHyokaC.Name = "lblHyokaC"
        Me.lblHyokaC.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaC.TabIndex = 11
        Me.lblHyokaC.Text = "Ｃ＝"
        '
        'lblHyokaB
        '
        Me.lblHyokaB.AutoSize = True
        Me.lblHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaB.Location = New System.Drawing.Point(136, 40)
        Me.lblHyokaB.Name = "lblHyokaB"
        Me.lblHyokaB.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaB.TabIndex = 10
        Me.lblHyokaB.Text = "Ｂ＝"
        '
        'lblHyokaA
        '
        Me.lblHyokaA.AutoSize = True
        Me.lblHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyokaA.Location = New System.Drawing.Point(41, 40)
        Me.lblHyokaA.Name = "lblHyokaA"
        Me.lblHyokaA.Size = New System.Drawing.Size(35, 13)
        Me.lblHyokaA.TabIndex = 9
        Me.lblHyokaA.Text = "Ａ＝"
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
        Me.rdbOutPut1.Text = "Excel（指導に関する記録一覧表）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rdbOutPut1.UseVisualStyleBackColor = True
        '
        'pnlFnc5
        '
        Me.pnlFnc5.ArrangeValue = 10
        Me.pnlFnc5.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc5.Controls.Add(Me.btnSelectJido)
        Me.pnlFnc5.Controls.Add(Me.chkJidoSelect)
        Me.pnlFnc5.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc5.Location = New System.Drawing.Point(4, 276)
        Me.pnlFnc5.Name = "pnlFnc5"
        Me.pnlFnc5.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc5.Size = New System.Drawing.Size(362, 68)
        Me.pnlFnc5.TabIndex = 13
        Me.pnlFnc5.Title = "出力児童の選択"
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
        Me.chkJidoSelect.MoveType = ComControl.ComCheckBox.遷移タイプ.MoveNext
        Me.chkJidoSelect.Name = "chkJidoSelect"
        Me.chkJidoSelect.Size = New System.Drawing.Size(96, 17)
        Me.chkJidoSelect.TabIndex = 9
        Me.chkJidoSelect.Text = "児童を選択"
        Me.chkJidoSelect.UseVisualStyleBackColor = True
        '
        'F_PrintSetteiMimenixAyumi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 482)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc5)
        Me.Controls.Add(Me.pnlFnc1)
        Me.Controls.Add(Me.pnlFnc2)
        Me.Controls.Add(Me.pnlFnc3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "アイコン_印刷"
        Me.Name = "F_PrintSetteiMimenixAyumi"
        Me.Text = "出力の設定"
        Me.TitleString = "出力の設定"
        Me.Controls.SetChildIndex(Me.pnlFnc3, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc2, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc1, 0)
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc5, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc3.ResumeLayout(False)
        Me.pnlFnc2.ResumeLayout(False)
        Me.pnlFnc2.PerformLayout()
        CType(Me.txtHyotei1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFnc1.ResumeLayout(False)
        Me.pnlFnc5.ResumeLayout(False)
        Me.pnlFnc5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents pnlFnc3 As ComControl.ComHimaSubPanel
    Friend WithEvents pnlFnc2 As ComControl.ComHimaSubPanel
    Friend WithEvents lblHyokaE As System.Windows.Forms.Label
    Friend WithEvents lblHyokaD As System.Windows.Forms.Label
    Friend WithEvents lblHyokaC As System.Windows.Forms.Label
    Friend WithEvents lblHyokaB As System.Windows.Forms.Label
    Friend WithEvents lblHyokaA As System.Windows.Forms.Label
    Friend WithEvents txtHyokaE As ComControl.ComEdit
    Friend WithEvents txtHyokaD As ComControl.ComEdit
    Friend WithEvents txtHyokaC As ComControl.ComEdit
    Friend WithEvents txtHyokaB As ComControl.ComEdit
    Friend WithEvents txtHyokaA As ComControl.ComEdit
    Friend WithEvents pnlFnc1 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbOutPut2 As ComControl.ComRadioButton
    Friend WithEvents rdbOutPut1 As ComControl.ComRadioButton
    Friend WithEvents cmbSubjectCd As ComControl.ComClassicComboBox
    Friend WithEvents txtHyotei1 As ComControl.ComEdit
    Friend WithEvents txtHyotei2 As ComControl.ComEdit
    Friend WithEvents txtHyotei3 As ComControl.ComEdit
    Friend WithEvents txtHyotei4 As ComControl.ComEdit
    Friend WithEvents txtHyotei5 As ComControl.ComEdit
    Friend WithEvents lblHyotei1 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei2 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei3 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei4 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei5 As System.Windows.Forms.Label
    Friend WithEvents pnlFnc5 As ComControl.ComHimaSubPanel
    Friend WithEvents btnSelectJido As ComControl.ComButton
    Friend WithEvents chkJidoSelect As ComControl.ComCheckBox
End Class
