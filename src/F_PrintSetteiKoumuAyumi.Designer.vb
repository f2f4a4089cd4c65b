<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiKoumuAyumi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiKoumuAyumi))
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.pnlFnc2 = New ComControl.ComHimaSubPanel()
        Me.chkKoudo = New ComControl.ComCheckBox()
        Me.chkTokubetsuKatsudo = New ComControl.ComCheckBox()
        Me.rdbAll2 = New ComControl.ComRadioButton()
        Me.rdbAll1 = New ComControl.ComRadioButton()
        Me.cmbSubjectCd = New ComControl.ComClassicComboBox()
        Me.chkSubjectCd10 = New ComControl.ComCheckBox()
        Me.chkSubjectCd9 = New ComControl.ComCheckBox()
        Me.chkSubjectCd8 = New ComControl.ComCheckBox()
        Me.chkSubjectCd7 = New ComControl.ComCheckBox()
        Me.chkSubjectCd6 = New ComControl.ComCheckBox()
        Me.chkSubjectCd5 = New ComControl.ComCheckBox()
        Me.chkSubjectCd4 = New ComControl.ComCheckBox()
        Me.chkSubjectCd3 = New ComControl.ComCheckBox()
        Me.chkSubjectCd2 = New ComControl.ComCheckBox()
        Me.chkSubjectCd1 = New ComControl.ComCheckBox()
        Me.pnlFnc1 = New ComControl.ComHimaSubPanel()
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
        Me.pnlFnc3 = New ComControl.ComHimaSubPanel()
        Me.chkHyotei = New ComControl.ComCheckBox()
        Me.pnlFnc4 = New ComControl.ComHimaSubPanel()
        Me.chk3gakki = New ComControl.ComCheckBox()
        Me.chk2gakki = New ComControl.ComCheckBox()
        Me.chk1gakki = New ComControl.ComCheckBox()
        Me.pnlFnc5 = New ComControl.ComHimaSubPanel()
        Me.btnSelectJido = New ComControl.ComButton()
        Me.chkJidoSelect = New ComControl.ComCheckBox()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc2.SuspendLayout()
        Me.pnlFnc1.SuspendLayout()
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
        Me.pnlFnc3.SuspendLayout()
        Me.pnlFnc4.SuspendLayout()
        Me.pnlFnc5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 315)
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
        'pnlFnc2
        '
        Me.pnlFnc2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc2.Controls.Add(Me.chkKoudo)
        Me.pnlFnc2.Controls.Add(Me.chkTokubetsuKatsudo)
        Me.pnlFnc2.Controls.Add(Me.rdbAll2)
        Me.pnlFnc2.Controls.Add(Me.rdbAll1)
        Me.pnlFnc2.Controls.Add(Me.cmbSubjectCd)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd10)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd9)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd8)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd7)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd6)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd5)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd4)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd3)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd2)
        Me.pnlFnc2.Controls.Add(Me.chkSubjectCd1)
        Me.pnlFnc2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc2.Location = New System.Drawing.Point(4, 186)
        Me.pnlFnc2.Name = "pnlFnc2"
        Me.pnlFnc2.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc2.Size = New System.Drawing.Size(362, 87)
        Me.pnlFnc2.TabIndex = 1
        Me.pnlFnc2.Title = "教科の選択"
        '
        'chkKoudo
        '
        Me.chkKoudo.AutoSize = True
        Me.chkKoudo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkKoudo.Location = New System.Drawing.Point(27, 36)
        Me.chkKoudo.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkKoudo.Name = "chkKoudo"
        Me.chkKoudo.Size = New System.Drawing.Size(96, 17)
        Me.chkKoudo.TabIndex = 14
        Me.chkKoudo.Text = "行動の記録"
        Me.chkKoudo.UseVisualStyleBackColor = True
        Me.chkKoudo.Visible = False
        '
        'chkTokubetsuKatsudo
        '
        Me.chkTokubetsuKatsudo.AutoSize = True
        Me.chkTokubetsuKatsudo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkTokubetsuKatsudo.Location = New System.Drawing.Point(27, 57)
        Me.chkTokubetsuKatsudo.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkTokubetsuKatsudo.Name = "chkTokubetsuKatsudo"
        Me.chkTokubetsuKatsudo.Size = New System.Drawing.Size(124, 17)
        Me.chkTokubetsuKatsudo.TabIndex = 13
        Me.chkTokubetsuKatsudo.Text = "特別活動の記録"
        Me.chkTokubetsuKatsudo.UseVisualStyleBackColor = True
        Me.chkTokubetsuKatsudo.Visible = False
        '
        'rdbAll2
        '
        Me.rdbAll2.AutoSize = True
        Me.rdbAll2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbAll2.Location = New System.Drawing.Point(27, 30)
        Me.rdbAll2.Name = "rdbAll2"
        Me.rdbAll2.Size = New System.Drawing.Size(151, 17)
        Me.rdbAll2.TabIndex = 12
        Me.rdbAll2.Text = "教科ごとに出力する"
        Me.rdbAll2.UseVisualStyleBackColor = True
        '
        'rdbAll1
        '
        Me.rdbAll1.AutoSize = True
        Me.rdbAll1.Checked = True
        Me.rdbAll1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbAll1.Location = New System.Drawing.Point(27, 2)
        Me.rdbAll1.Name = "rdbAll1"
        Me.rdbAll1.Size = New System.Drawing.Size(123, 17)
        Me.rdbAll1.TabIndex = 11
        Me.rdbAll1.TabStop = True
        Me.rdbAll1.Text = "全教科出力する"
        Me.rdbAll1.UseVisualStyleBackColor = True
        '
        'cmbSubjectCd
        '
        Me.cmbSubjectCd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubjectCd.DropDownWidth = 153
        Me.cmbSubjectCd.FirstBrank = False
        Me.cmbSubjectCd.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSubjectCd.IntegralHeight = False
        Me.cmbSubjectCd.ItemHeight = 15
        Me.cmbSubjectCd.Location = New System.Drawing.Point(12, 36)
        Me.cmbSubjectCd.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmbSubjectCd.MoveType = ComControl.ComClassicComboBox.遷移タイプ.文字数指定
        Me.cmbSubjectCd.Name = "cmbSubjectCd"
        Me.cmbSubjectCd.Size = New System.Drawing.Size(153, 23)
        Me.cmbSubjectCd.TabIndex = 10
        Me.cmbSubjectCd.Value = ""
        Me.cmbSubjectCd.Visible = False
        '
        'chkSubjectCd10
        '
        Me.chkSubjectCd10.AutoSize = True
        Me.chkSubjectCd10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd10.Location = New System.Drawing.Point(267, 59)
        Me.chkSubjectCd10.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd10.Name = "chkSubjectCd10"
        Me.chkSubjectCd10.Size = New System.Drawing.Size(68, 17)
        Me.chkSubjectCd10.TabIndex = 9
        Me.chkSubjectCd10.Text = "外国語"
        Me.chkSubjectCd10.UseVisualStyleBackColor = True
        '
        'chkSubjectCd9
        '
        Me.chkSubjectCd9.AutoSize = True
        Me.chkSubjectCd9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd9.Location = New System.Drawing.Point(207, 59)
        Me.chkSubjectCd9.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd9.Name = "chkSubjectCd9"
        Me.chkSubjectCd9.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd9.TabIndex = 8
        Me.chkSubjectCd9.Text = "体育"
        Me.chkSubjectCd9.UseVisualStyleBackColor = True
        '
        'chkSubjectCd8
        '
        Me.chkSubjectCd8.AutoSize = True
        Me.chkSubjectCd8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd8.Location = New System.Drawing.Point(147, 59)
        Me.chkSubjectCd8.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd8.Name = "chkSubjectCd8"
        Me.chkSubjectCd8.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd8.TabIndex = 7
        Me.chkSubjectCd8.Text = "家庭"
        Me.chkSubjectCd8.UseVisualStyleBackColor = True
        '
        'chkSubjectCd7
        '
        Me.chkSubjectCd7.AutoSize = True
        Me.chkSubjectCd7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd7.Location = New System.Drawing.Point(87, 59)
        Me.chkSubjectCd7.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd7.Name = "chkSubjectCd7"
        Me.chkSubjectCd7.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd7.TabIndex = 6
        Me.chkSubjectCd7.Text = "図工"
        Me.chkSubjectCd7.UseVisualStyleBackColor = True
        '
        'chkSubjectCd6
        '
        Me.chkSubjectCd6.AutoSize = True
        Me.chkSubjectCd6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd6.Location = New System.Drawing.Point(27, 59)
        Me.chkSubjectCd6.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd6.Name = "chkSubjectCd6"
        Me.chkSubjectCd6.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd6.TabIndex = 5
        Me.chkSubjectCd6.Text = "音楽"
        Me.chkSubjectCd6.UseVisualStyleBackColor = True
        '
        'chkSubjectCd5
        '
        Me.chkSubjectCd5.AutoSize = True
        Me.chkSubjectCd5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd5.Location = New System.Drawing.Point(267, 36)
        Me.chkSubjectCd5.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd5.Name = "chkSubjectCd5"
        Me.chkSubjectCd5.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd5.TabIndex = 4
        Me.chkSubjectCd5.Text = "生活"
        Me.chkSubjectCd5.UseVisualStyleBackColor = True
        '
        'chkSubjectCd4
        '
        Me.chkSubjectCd4.AutoSize = True
        Me.chkSubjectCd4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd4.Location = New System.Drawing.Point(207, 36)
        Me.chkSubjectCd4.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd4.Name = "chkSubjectCd4"
        Me.chkSubjectCd4.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd4.TabIndex = 3
        Me.chkSubjectCd4.Text = "理科"
        Me.chkSubjectCd4.UseVisualStyleBackColor = True
        '
        'chkSubjectCd3
        '
        Me.chkSubjectCd3.AutoSize = True
        Me.chkSubjectCd3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd3.Location = New System.Drawing.Point(147, 36)
        Me.chkSubjectCd3.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd3.Name = "chkSubjectCd3"
        Me.chkSubjectCd3.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd3.TabIndex = 2
        Me.chkSubjectCd3.Text = "算数"
        Me.chkSubjectCd3.UseVisualStyleBackColor = True
        '
        'chkSubjectCd2
        '
        Me.chkSubjectCd2.AutoSize = True
        Me.chkSubjectCd2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd2.Location = New System.Drawing.Point(87, 36)
        Me.chkSubjectCd2.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd2.Name = "chkSubjectCd2"
        Me.chkSubjectCd2.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd2.TabIndex = 1
        Me.chkSubjectCd2.Text = "社会"
        Me.chkSubjectCd2.UseVisualStyleBackColor = True
        '
        'chkSubjectCd1
        '
        Me.chkSubjectCd1.AutoSize = True
        Me.chkSubjectCd1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkSubjectCd1.Location = New System.Drawing.Point(27, 36)
        Me.chkSubjectCd1.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkSubjectCd1.Name = "chkSubjectCd1"
        Me.chkSubjectCd1.Size = New System.Drawing.Size(54, 17)
        Me.chkSubjectCd1.TabIndex = 0
        Me.chkSubjectCd1.Text = "国語"
        Me.chkSubjectCd1.UseVisualStyleBackColor = True
        '
        'pnlFnc1
        '
        Me.pnlFnc1.ArrangeValue = 10
        Me.pnlFnc1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc1.Controls.Add(Me.txtHyotei1)
        Me.pnlFnc1.Controls.Add(Me.txtHyotei2)
        Me.pnlFnc1.Controls.Add(Me.txtHyotei3)
        Me.pnlFnc1.Controls.Add(Me.txtHyotei4)
        Me.pnlFnc1.Controls.Add(Me.txtHyotei5)
        Me.pnlFnc1.Controls.Add(Me.lblHyotei1)
        Me.pnlFnc1.Controls.Add(Me.lblHyotei2)
        Me.pnlFnc1.Controls.Add(Me.lblHyotei3)
        Me.pnlFnc1.Controls.Add(Me.lblHyotei4)
        Me.pnlFnc1.Controls.Add(Me.lblHyotei5)
        Me.pnlFnc1.Controls.Add(Me.txtHyokaE)
        Me.pnlFnc1.Controls.Add(Me.txtHyokaD)
        Me.pnlFnc1.Controls.Add(Me.txtHyokaC)
        Me.pnlFnc1.Controls.Add(Me.txtHyokaB)
        Me.pnlFnc1.Controls.Add(Me.txtHyokaA)
        Me.pnlFnc1.Controls.Add(Me.lblHyokaE)
        Me.pnlFnc1.Controls.Add(Me.lblHyokaD)
        Me.pnlFnc1.Controls.Add(Me.lblHyokaC)
        Me.pnlFnc1.Controls.Add(Me.lblHyokaB)
        Me.pnlFnc1.Controls.Add(Me.lblHyokaA)
        Me.pnlFnc1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc1.Location = New System.Drawing.Point(4, 39)
        Me.pnlFnc1.Name = "pnlFnc1"
        Me.pnlFnc1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc1.Size = New System.Drawing.Size(362, 152)
        Me.pnlFnc1.TabIndex = 0
        Me.pnlFnc1.Title = "出力記号の設定"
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
        Me.txtHyotei1.Location = New System.Drawing.Point(175, 119)
        Me.txtHyotei1.MaxLength = 1
        Me.txtHyotei1.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyotei1.Name = "txtHyotei1"
        Me.txtHyotei1.NoChangeBackColor = False
        Me.txtHyotei1.ScrollBarControl = True
        Me.txtHyotei1.ShowContextMenu = False
        Me.txtHyotei1.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei1.TabIndex = 9
        Me.txtHyotei1.TagSave = False
        Me.txtHyotei1.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyotei2.Location = New System.Drawing.Point(80, 119)
        Me.txtHyotei2.MaxLength = 1
        Me.txtHyotei2.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyotei2.Name = "txtHyotei2"
        Me.txtHyotei2.NoChangeBackColor = False
        Me.txtHyotei2.ScrollBarControl = True
        Me.txtHyotei2.ShowContextMenu = False
        Me.txtHyotei2.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei2.TabIndex = 8
        Me.txtHyotei2.TagSave = False
        Me.txtHyotei2.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyotei3.Location = New System.Drawing.Point(270, 91)
        Me.txtHyotei3.MaxLength = 1
        Me.txtHyotei3.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyotei3.Name = "txtHyotei3"
        Me.txtHyotei3.NoChangeBackColor = False
        Me.txtHyotei3.ScrollBarControl = True
        Me.txtHyotei3.ShowContextMenu = False
        Me.txtHyotei3.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei3.TabIndex = 7
        Me.txtHyotei3.TagSave = False
        Me.txtHyotei3.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyotei4.Location = New System.Drawing.Point(175, 91)
        Me.txtHyotei4.MaxLength = 1
        Me.txtHyotei4.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyotei4.Name = "txtHyotei4"
        Me.txtHyotei4.NoChangeBackColor = False
        Me.txtHyotei4.ScrollBarControl = True
        Me.txtHyotei4.ShowContextMenu = False
        Me.txtHyotei4.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei4.TabIndex = 6
        Me.txtHyotei4.TagSave = False
        Me.txtHyotei4.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyotei5.Location = New System.Drawing.Point(80, 91)
        Me.txtHyotei5.MaxLength = 1
        Me.txtHyotei5.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyotei5.Name = "txtHyotei5"
        Me.txtHyotei5.NoChangeBackColor = False
        Me.txtHyotei5.ScrollBarControl = True
        Me.txtHyotei5.ShowContextMenu = False
        Me.txtHyotei5.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei5.TabIndex = 5
        Me.txtHyotei5.TagSave = False
        Me.txtHyotei5.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyotei5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei5.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Middle
        Me.txtHyotei5.WordWrap = False
        Me.txtHyotei5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.None
        '
        'lblHyotei1
        '
        Me.lblHyotei1.AutoSize = True
        Me.lblHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei1.Location = New System.Drawing.Point(136, 124)
        Me.lblHyotei1.Name = "lblHyotei1"
        Me.lblHyotei1.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei1.TabIndex = 23
        Me.lblHyotei1.Text = "１＝"
        '
        'lblHyotei2
        '
        Me.lblHyotei2.AutoSize = True
        Me.lblHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei2.Location = New System.Drawing.Point(41, 124)
        Me.lblHyotei2.Name = "lblHyotei2"
        Me.lblHyotei2.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei2.TabIndex = 22
        Me.lblHyotei2.Text = "２＝"
        '
        'lblHyotei3
        '
        Me.lblHyotei3.AutoSize = True
        Me.lblHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei3.Location = New System.Drawing.Point(231, 96)
        Me.lblHyotei3.Name = "lblHyotei3"
        Me.lblHyotei3.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei3.TabIndex = 21
        Me.lblHyotei3.Text = "３＝"
        '
        'lblHyotei4
        '
        Me.lblHyotei4.AutoSize = True
        Me.lblHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei4.Location = New System.Drawing.Point(136, 96)
        Me.lblHyotei4.Name = "lblHyotei4"
        Me.lblHyotei4.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei4.TabIndex = 20
        Me.lblHyotei4.Text = "４＝"
        '
        'lblHyotei5
        '
        Me.lblHyotei5.AutoSize = True
        Me.lblHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHyotei5.Location = New System.Drawing.Point(41, 96)
        Me.lblHyotei5.Name = "lblHyotei5"
        Me.lblHyotei5.Size = New System.Drawing.Size(35, 13)
        Me.lblHyotei5.TabIndex = 19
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
        Me.txtHyokaE.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyokaE.Name = "txtHyokaE"
        Me.txtHyokaE.NoChangeBackColor = False
        Me.txtHyokaE.ScrollBarControl = True
        Me.txtHyokaE.ShowContextMenu = False
        Me.txtHyokaE.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaE.TabIndex = 4
        Me.txtHyokaE.TagSave = False
        Me.txtHyokaE.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyokaD.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyokaD.Name = "txtHyokaD"
        Me.txtHyokaD.NoChangeBackColor = False
        Me.txtHyokaD.ScrollBarControl = True
        Me.txtHyokaD.ShowContextMenu = False
        Me.txtHyokaD.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaD.TabIndex = 3
        Me.txtHyokaD.TagSave = False
        Me.txtHyokaD.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyokaC.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyokaC.Name = "txtHyokaC"
        Me.txtHyokaC.NoChangeBackColor = False
        Me.txtHyokaC.ScrollBarControl = True
        Me.txtHyokaC.ShowContextMenu = False
        Me.txtHyokaC.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaC.TabIndex = 2
        Me.txtHyokaC.TagSave = False
        Me.txtHyokaC.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyokaB.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyokaB.Name = "txtHyokaB"
        Me.txtHyokaB.NoChangeBackColor = False
        Me.txtHyokaB.ScrollBarControl = True
        Me.txtHyokaB.ShowContextMenu = False
        Me.txtHyokaB.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaB.TabIndex = 1
        Me.txtHyokaB.TagSave = False
        Me.txtHyokaB.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        Me.txtHyokaA.MoveType = ComControl.ComEdit.遷移タイプ.文字数指定
        Me.txtHyokaA.Name = "txtHyokaA"
        Me.txtHyokaA.NoChangeBackColor = False
        Me.txtHyokaA.ScrollBarControl = True
        Me.txtHyokaA.ShowContextMenu = False
        Me.txtHyokaA.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaA.TabIndex = 0
        Me.txtHyokaA.TagSave = False
        Me.txtHyokaA.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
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
        'pnlFnc3
        '
        Me.pnlFnc3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc3.Controls.Add(Me.chkHyotei)
        Me.pnlFnc3.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc3.Location = New System.Drawing.Point(4, 275)
        Me.pnlFnc3.Name = "pnlFnc3"
        Me.pnlFnc3.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc3.Size = New System.Drawing.Size(362, 40)
        Me.pnlFnc3.TabIndex = 2
        '
        'chkHyotei
        '
        Me.chkHyotei.AutoSize = True
        Me.chkHyotei.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkHyotei.Location = New System.Drawing.Point(27, 15)
        Me.chkHyotei.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkHyotei.Name = "chkHyotei"
        Me.chkHyotei.Size = New System.Drawing.Size(138, 17)
        Me.chkHyotei.TabIndex = 0
        Me.chkHyotei.Text = "評定を出力しない"
        Me.chkHyotei.UseVisualStyleBackColor = True
        '
        'pnlFnc4
        '
        Me.pnlFnc4.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc4.Controls.Add(Me.chk3gakki)
        Me.pnlFnc4.Controls.Add(Me.chk2gakki)
        Me.pnlFnc4.Controls.Add(Me.chk1gakki)
        Me.pnlFnc4.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc4.Location = New System.Drawing.Point(4, 221)
        Me.pnlFnc4.Name = "pnlFnc4"
        Me.pnlFnc4.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc4.Size = New System.Drawing.Size(362, 56)
        Me.pnlFnc4.TabIndex = 11
        Me.pnlFnc4.Title = "評定の表示設定"
        '
        'chk3gakki
        '
        Me.chk3gakki.AutoSize = True
        Me.chk3gakki.Checked = True
        Me.chk3gakki.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3gakki.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chk3gakki.Location = New System.Drawing.Point(175, 36)
        Me.chk3gakki.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chk3gakki.Name = "chk3gakki"
        Me.chk3gakki.Size = New System.Drawing.Size(61, 17)
        Me.chk3gakki.TabIndex = 1
        Me.chk3gakki.Text = "3学期"
        Me.chk3gakki.UseVisualStyleBackColor = True
        '
        'chk2gakki
        '
        Me.chk2gakki.AutoSize = True
        Me.chk2gakki.Checked = True
        Me.chk2gakki.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2gakki.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chk2gakki.Location = New System.Drawing.Point(104, 36)
        Me.chk2gakki.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chk2gakki.Name = "chk2gakki"
        Me.chk2gakki.Size = New System.Drawing.Size(61, 17)
        Me.chk2gakki.TabIndex = 1
        Me.chk2gakki.Text = "2学期"
        Me.chk2gakki.UseVisualStyleBackColor = True
        '
        'chk1gakki
        '
        Me.chk1gakki.AutoSize = True
        Me.chk1gakki.Checked = True
        Me.chk1gakki.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk1gakki.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chk1gakki.Location = New System.Drawing.Point(27, 36)
        Me.chk1gakki.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chk1gakki.Name = "chk1gakki"
        Me.chk1gakki.Size = New System.Drawing.Size(61, 17)
        Me.chk1gakki.TabIndex = 1
        Me.chk1gakki.Text = "1学期"
        Me.chk1gakki.UseVisualStyleBackColor = True
        '
        'pnlFnc5
        '
        Me.pnlFnc5.ArrangeValue = 10
        Me.pnlFnc5.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc5.Controls.Add(Me.btnSelectJido)
        Me.pnlFnc5.Controls.Add(Me.chkJidoSelect)
        Me.pnlFnc5.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc5.Location = New System.Drawing.Point(4, 133)
        Me.pnlFnc5.Name = "pnlFnc5"
        Me.pnlFnc5.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc5.Size = New System.Drawing.Size(362, 68)
        Me.pnlFnc5.TabIndex = 12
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
        Me.chkJidoSelect.MoveType = ComControl.ComCheckBox.遷移タイプ.文字数指定
        Me.chkJidoSelect.Name = "chkJidoSelect"
        Me.chkJidoSelect.Size = New System.Drawing.Size(96, 17)
        Me.chkJidoSelect.TabIndex = 9
        Me.chkJidoSelect.Text = "児童を選択"
        Me.chkJidoSelect.UseVisualStyleBackColor = True
        '
        'F_PrintSetteiKoumuAyumi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 382)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc5)
        Me.Controls.Add(Me.pnlFnc4)
        Me.Controls.Add(Me.pnlFnc2)
        Me.Controls.Add(Me.pnlFnc3)
        Me.Controls.Add(Me.pnlFnc1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "アイコン_印刷"
        Me.Name = "F_PrintSetteiKoumuAyumi"
        Me.Text = "出力の設定"
        Me.TitleString = "出力の設定"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc1, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc3, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc2, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc4, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc5, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc2.ResumeLayout(False)
        Me.pnlFnc2.PerformLayout()
        Me.pnlFnc1.ResumeLayout(False)
        Me.pnlFnc1.PerformLayout()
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
        Me.pnlFnc3.ResumeLayout(False)
        Me.pnlFnc3.PerformLayout()
        Me.pnlFnc4.ResumeLayout(False)
        Me.pnlFnc4.PerformLayout()
        Me.pnlFnc5.ResumeLayout(False)
        Me.pnlFnc5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
    Friend WithEvents pnlFnc2 As ComControl.ComHimaSubPanel
    Friend WithEvents pnlFnc1 As ComControl.ComHimaSubPanel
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
    Friend WithEvents chkSubjectCd9 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd8 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd7 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd6 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd5 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd4 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd3 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd2 As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd1 As ComControl.ComCheckBox
    Friend WithEvents chkHyotei As ComControl.ComCheckBox
    Friend WithEvents chkSubjectCd10 As ComControl.ComCheckBox
    Friend WithEvents cmbSubjectCd As ComControl.ComClassicComboBox
    Friend WithEvents pnlFnc4 As ComControl.ComHimaSubPanel
    Friend WithEvents chk3gakki As ComControl.ComCheckBox
    Friend WithEvents chk2gakki As ComControl.ComCheckBox
    Friend WithEvents chk1gakki As ComControl.ComCheckBox
    Friend WithEvents pnlFnc3 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbAll2 As ComControl.ComRadioButton
    Friend WithEvents rdbAll1 As ComControl.ComRadioButton
    Friend WithEvents chkTokubetsuKatsudo As ComControl.ComCheckBox
    Friend WithEvents chkKoudo As ComControl.ComCheckBox
    Friend WithEvents pnlFnc5 As ComControl.ComHimaSubPanel
    Friend WithEvents btnSelectJido As ComControl.ComButton
    Friend WithEvents chkJidoSelect As ComControl.ComCheckBox
End Class
