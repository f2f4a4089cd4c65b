Partial Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    ' The controls are declared in F_AYUMI_SOUGOU.vb. The term view shows FpSpread1 (activities) on
    ' the first tab and, in report-card mode, FpSpread3 (overall comment, same rows) on the second.
    ' The year view (term 9) shows FpSpread2 (terms and year) or FpSpread4 (year only) on the first
    ' tab, chosen by rdbGaki1 / rdbGaki2.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblTab = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.FpSpread1 = New ComSpread.ComSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.FpSpread2 = New ComSpread.ComSpread
        Me.FpSpread2_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.FpSpread4 = New ComSpread.ComSpread
        Me.FpSpread4_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.FpSpread3 = New ComSpread.ComSpread
        Me.FpSpread3_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnlInput = New ComControl.ComHimaSubPanel
        Me.rdbGaki1 = New ComControl.ComRadioButton
        Me.rdbGaki2 = New ComControl.ComRadioButton
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.pnlDisp = New ComControl.ComHimaSubPanel
        Me.chkDisp = New ComControl.ComCheckBox
        Me.chkTenFlg = New ComControl.ComCheckBox
        Me.pnlFontControlMeya = New ComControl.ComHimaSubPanel
        Me.lblMeyasu = New System.Windows.Forms.Label
        Me.btnKatsuEdit = New ComControl.ComHimaButton
        Me.btnPasteNote = New ComControl.ComHimaButton
        Me.btnExcelRW = New ComControl.ComHimaButton
        Me.btnExcelIchiran = New ComControl.ComHimaButton
        Me.btnPrintIchiran = New ComControl.ComHimaButton
        Me.btnWordChanged = New ComControl.ComHimaButton
        Me.pnlRight.SuspendLayout()
        Me.pnlFill.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlInput.SuspendLayout()
        Me.pnlDisp.SuspendLayout()
        Me.pnlFontControlMeya.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.pnlInput)
        Me.pnlRight.Controls.Add(Me.pnlDisp)
        Me.pnlRight.Controls.Add(Me.pnlFontControlMeya)
        Me.pnlRight.Controls.Add(Me.btnKatsuEdit)
        Me.pnlRight.Controls.Add(Me.btnPasteNote)
        Me.pnlRight.Controls.Add(Me.btnExcelRW)
        Me.pnlRight.Controls.Add(Me.btnWordChanged)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.lblTab)
        Me.pnlFill.Controls.Add(Me.TabControl1)
        Me.pnlFill.Controls.Add(Me.Label7)
        Me.pnlFill.Controls.Add(Me.Label15)
        Me.pnlFill.Controls.Add(Me.Label14)
        Me.pnlFill.Controls.Add(Me.Label10)
        Me.pnlFill.Controls.Add(Me.Label9)
        Me.pnlFill.Controls.Add(Me.Label8)
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.btnExcelIchiran)
        Me.pnlBase.Controls.Add(Me.btnPrintIchiran)
        '
        'Label7 .. Label15
        ' A guidance line kept hidden, as on the comment screen (F_SyokenKoumu) that shares these
        ' labels; the tab strip takes its place.
        '
        Me.Label7.Location = New System.Drawing.Point(10, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(472, 23)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "児童を選択して、特別活動の記録を入力してください。"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(610, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "※"
        Me.Label15.Visible = False
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(625, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "通知表"
        Me.Label14.Visible = False
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(663, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "で貼り付けできます。"
        Me.Label10.Visible = False
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(762, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "指導要録"
        Me.Label9.Visible = False
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(811, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "にリンクしています。"
        Me.Label8.Visible = False
        '
        'lblTab
        '
        Me.lblTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTab.Location = New System.Drawing.Point(400, 12)
        Me.lblTab.Name = "lblTab"
        Me.lblTab.Size = New System.Drawing.Size(465, 20)
        Me.lblTab.TabIndex = 1
        Me.lblTab.Text = "タブで入力する項目を切り替えます。"
        Me.lblTab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold)
        Me.TabControl1.Location = New System.Drawing.Point(5, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(865, 535)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(857, 505)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "特別活動の記録"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FpSpread1)
        Me.Panel1.Controls.Add(Me.FpSpread2)
        Me.Panel1.Controls.Add(Me.FpSpread4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(857, 505)
        Me.Panel1.TabIndex = 0
        '
        'FpSpread1 (term view: number, name, then choice and note per activity)
        '
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(857, 505)
        Me.FpSpread1.TabIndex = 0
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ColumnCount = 10
        Me.FpSpread1_Sheet1.RowCount = 3
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 24.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 135.0!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 3
        '
        'FpSpread2 (year view: number, name, then terms 1-3 and year per activity)
        '
        Me.FpSpread2.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread2.EditModePermanent = True
        Me.FpSpread2.EditModeReplace = True
        Me.FpSpread2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread2.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread2_Sheet1})
        Me.FpSpread2.Size = New System.Drawing.Size(857, 505)
        Me.FpSpread2.TabIndex = 1
        '
        'FpSpread2_Sheet1
        '
        Me.FpSpread2_Sheet1.Reset()
        Me.FpSpread2_Sheet1.SheetName = "Sheet1"
        Me.FpSpread2_Sheet1.ColumnCount = 18
        Me.FpSpread2_Sheet1.RowCount = 3
        Me.FpSpread2_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread2_Sheet1.RowHeader.Visible = False
        Me.FpSpread2_Sheet1.Columns.Get(0).Width = 24.0!
        Me.FpSpread2_Sheet1.Columns.Get(1).Width = 135.0!
        Me.FpSpread2_Sheet1.FrozenColumnCount = 2
        Me.FpSpread2_Sheet1.FrozenRowCount = 3
        '
        'FpSpread4 (year view, year only: number, name, one note per activity)
        '
        Me.FpSpread4.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread4.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread4.EditModePermanent = True
        Me.FpSpread4.EditModeReplace = True
        Me.FpSpread4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread4.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread4.Name = "FpSpread4"
        Me.FpSpread4.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread4.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread4_Sheet1})
        Me.FpSpread4.Size = New System.Drawing.Size(857, 505)
        Me.FpSpread4.TabIndex = 2
        Me.FpSpread4.Visible = False
        '
        'FpSpread4_Sheet1
        '
        Me.FpSpread4_Sheet1.Reset()
        Me.FpSpread4_Sheet1.SheetName = "Sheet1"
        Me.FpSpread4_Sheet1.ColumnCount = 6
        Me.FpSpread4_Sheet1.RowCount = 3
        Me.FpSpread4_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread4_Sheet1.RowHeader.Visible = False
        Me.FpSpread4_Sheet1.Columns.Get(0).Width = 24.0!
        Me.FpSpread4_Sheet1.Columns.Get(1).Width = 135.0!
        Me.FpSpread4_Sheet1.FrozenColumnCount = 2
        Me.FpSpread4_Sheet1.FrozenRowCount = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(857, 505)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "総合所見"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label73)
        Me.Panel2.Controls.Add(Me.Label74)
        Me.Panel2.Controls.Add(Me.FpSpread3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(857, 505)
        Me.Panel2.TabIndex = 0
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label73.Location = New System.Drawing.Point(3, 3)
        Me.Label73.Name = "Label73"
        Me.Label73.TabIndex = 1
        Me.Label73.Text = "総合所見"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(90, 6)
        Me.Label74.Name = "Label74"
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "（通知表）"
        '
        'FpSpread3 (report-card comment: number, name, comment)
        '
        Me.FpSpread3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpread3.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread3.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread3.EditModePermanent = True
        Me.FpSpread3.EditModeReplace = True
        Me.FpSpread3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread3.Location = New System.Drawing.Point(0, 26)
        Me.FpSpread3.Name = "FpSpread3"
        Me.FpSpread3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread3_Sheet1})
        Me.FpSpread3.Size = New System.Drawing.Size(857, 479)
        Me.FpSpread3.TabIndex = 0
        '
        'FpSpread3_Sheet1
        '
        Me.FpSpread3_Sheet1.Reset()
        Me.FpSpread3_Sheet1.SheetName = "Sheet1"
        Me.FpSpread3_Sheet1.ColumnCount = 3
        Me.FpSpread3_Sheet1.RowCount = 3
        Me.FpSpread3_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread3_Sheet1.RowHeader.Visible = False
        Me.FpSpread3_Sheet1.Columns.Get(0).Width = 24.0!
        Me.FpSpread3_Sheet1.Columns.Get(1).Width = 135.0!
        Me.FpSpread3_Sheet1.Columns.Get(2).Width = 600.0!
        Me.FpSpread3_Sheet1.FrozenColumnCount = 2
        Me.FpSpread3_Sheet1.FrozenRowCount = 3
        '
        'pnlInput (year view: which grid to show)
        '
        Me.pnlInput.ArrangeValue = 2
        Me.pnlInput.BackColor = System.Drawing.Color.White
        Me.pnlInput.Controls.Add(Me.rdbGaki1)
        Me.pnlInput.Controls.Add(Me.Label68)
        Me.pnlInput.Controls.Add(Me.rdbGaki2)
        Me.pnlInput.Controls.Add(Me.Label70)
        Me.pnlInput.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlInput.Location = New System.Drawing.Point(0, 0)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlInput.Size = New System.Drawing.Size(200, 84)
        Me.pnlInput.TabIndex = 0
        Me.pnlInput.Title = "年間表示の切替"
        '
        'rdbGaki1
        '
        Me.rdbGaki1.AutoSize = True
        Me.rdbGaki1.CausesValidation = False
        Me.rdbGaki1.Checked = True
        Me.rdbGaki1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbGaki1.Location = New System.Drawing.Point(20, 34)
        Me.rdbGaki1.Name = "rdbGaki1"
        Me.rdbGaki1.Size = New System.Drawing.Size(73, 19)
        Me.rdbGaki1.TabIndex = 0
        Me.rdbGaki1.TabStop = True
        Me.rdbGaki1.Text = "学期別"
        Me.rdbGaki1.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.Label68.Location = New System.Drawing.Point(90, 37)
        Me.Label68.Name = "Label68"
        Me.Label68.TabIndex = 2
        Me.Label68.Text = "（各学期と年間）"
        '
        'rdbGaki2
        '
        Me.rdbGaki2.AutoSize = True
        Me.rdbGaki2.CausesValidation = False
        Me.rdbGaki2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbGaki2.Location = New System.Drawing.Point(20, 57)
        Me.rdbGaki2.Name = "rdbGaki2"
        Me.rdbGaki2.Size = New System.Drawing.Size(57, 19)
        Me.rdbGaki2.TabIndex = 1
        Me.rdbGaki2.Text = "年間"
        Me.rdbGaki2.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.Label70.Location = New System.Drawing.Point(90, 60)
        Me.Label70.Name = "Label70"
        Me.Label70.TabIndex = 3
        Me.Label70.Text = "（年間のみ）"
        '
        'pnlDisp
        '
        Me.pnlDisp.ArrangeType = ComControl.ComHimaSubPanel.整列.Width
        Me.pnlDisp.ArrangeValue = 2
        Me.pnlDisp.BackColor = System.Drawing.Color.White
        Me.pnlDisp.Controls.Add(Me.chkDisp)
        Me.pnlDisp.Controls.Add(Me.chkTenFlg)
        Me.pnlDisp.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlDisp.Location = New System.Drawing.Point(0, 95)
        Me.pnlDisp.Name = "pnlDisp"
        Me.pnlDisp.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDisp.Size = New System.Drawing.Size(200, 84)
        Me.pnlDisp.TabIndex = 1
        Me.pnlDisp.Title = "表示モード"
        '
        'chkDisp (checked: the choice lists are not rebuilt, for copying)
        '
        Me.chkDisp.AutoSize = True
        Me.chkDisp.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkDisp.Location = New System.Drawing.Point(20, 36)
        Me.chkDisp.MoveType = ComControl.ComCheckBox.遷移タイプ.タブ
        Me.chkDisp.Name = "chkDisp"
        Me.chkDisp.Size = New System.Drawing.Size(154, 19)
        Me.chkDisp.TabIndex = 0
        Me.chkDisp.Text = "評価コピーモード"
        Me.chkDisp.UseVisualStyleBackColor = True
        '
        'chkTenFlg
        '
        Me.chkTenFlg.AutoSize = True
        Me.chkTenFlg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkTenFlg.Location = New System.Drawing.Point(20, 61)
        Me.chkTenFlg.MoveType = ComControl.ComCheckBox.遷移タイプ.タブ
        Me.chkTenFlg.Name = "chkTenFlg"
        Me.chkTenFlg.Size = New System.Drawing.Size(154, 19)
        Me.chkTenFlg.TabIndex = 1
        Me.chkTenFlg.Text = "転出児童の非表示"
        Me.chkTenFlg.UseVisualStyleBackColor = True
        '
        'pnlFontControlMeya
        '
        Me.pnlFontControlMeya.ArrangeValue = 2
        Me.pnlFontControlMeya.BackColor = System.Drawing.Color.White
        Me.pnlFontControlMeya.Controls.Add(Me.lblMeyasu)
        Me.pnlFontControlMeya.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFontControlMeya.Location = New System.Drawing.Point(0, 190)
        Me.pnlFontControlMeya.Name = "pnlFontControlMeya"
        Me.pnlFontControlMeya.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFontControlMeya.Size = New System.Drawing.Size(200, 65)
        Me.pnlFontControlMeya.TabIndex = 2
        Me.pnlFontControlMeya.Title = "入力した文字数"
        '
        'lblMeyasu
        '
        Me.lblMeyasu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeyasu.Location = New System.Drawing.Point(17, 35)
        Me.lblMeyasu.Name = "lblMeyasu"
        Me.lblMeyasu.Size = New System.Drawing.Size(169, 20)
        Me.lblMeyasu.TabIndex = 0
        Me.lblMeyasu.Text = "0文字"
        Me.lblMeyasu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnKatsuEdit
        '
        Me.btnKatsuEdit.BackColor = System.Drawing.Color.Transparent
        Me.btnKatsuEdit.Caption = "活動の選択肢を編集"
        Me.btnKatsuEdit.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKatsuEdit.ForeColor = System.Drawing.Color.White
        Me.btnKatsuEdit.ImageName = "B_blue"
        Me.btnKatsuEdit.Location = New System.Drawing.Point(14, 266)
        Me.btnKatsuEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.btnKatsuEdit.Name = "btnKatsuEdit"
        Me.btnKatsuEdit.Size = New System.Drawing.Size(185, 33)
        Me.btnKatsuEdit.TabIndex = 3
        '
        'btnPasteNote
        '
        Me.btnPasteNote.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteNote.Caption = "みまもりノートの貼り付け"
        Me.btnPasteNote.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPasteNote.ForeColor = System.Drawing.Color.White
        Me.btnPasteNote.ImageName = "B_blue"
        Me.btnPasteNote.Location = New System.Drawing.Point(14, 310)
        Me.btnPasteNote.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPasteNote.Name = "btnPasteNote"
        Me.btnPasteNote.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteNote.TabIndex = 4
        '
        'btnExcelRW
        '
        Me.btnExcelRW.BackColor = System.Drawing.Color.Transparent
        Me.btnExcelRW.Caption = " Excel持出・読込"
        Me.btnExcelRW.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExcelRW.ForeColor = System.Drawing.Color.White
        Me.btnExcelRW.ImageName = "B_blue"
        Me.btnExcelRW.Location = New System.Drawing.Point(14, 354)
        Me.btnExcelRW.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnExcelRW.Name = "btnExcelRW"
        Me.btnExcelRW.Size = New System.Drawing.Size(185, 33)
        Me.btnExcelRW.TabIndex = 5
        '
        'btnExcelIchiran
        '
        Me.btnExcelIchiran.BackColor = System.Drawing.Color.Transparent
        Me.btnExcelIchiran.Caption = "Excel出力"
        Me.btnExcelIchiran.ForeColor = System.Drawing.Color.White
        Me.btnExcelIchiran.ImageName = "B_blue"
        Me.btnExcelIchiran.Location = New System.Drawing.Point(479, 7)
        Me.btnExcelIchiran.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExcelIchiran.Name = "btnExcelIchiran"
        Me.btnExcelIchiran.Size = New System.Drawing.Size(123, 33)
        Me.btnExcelIchiran.TabIndex = 52
        '
        'btnPrintIchiran
        '
        Me.btnPrintIchiran.BackColor = System.Drawing.Color.Transparent
        Me.btnPrintIchiran.Caption = "印刷"
        Me.btnPrintIchiran.ForeColor = System.Drawing.Color.White
        Me.btnPrintIchiran.ImageName = "B_blue"
        Me.btnPrintIchiran.Location = New System.Drawing.Point(613, 7)
        Me.btnPrintIchiran.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPrintIchiran.Name = "btnPrintIchiran"
        Me.btnPrintIchiran.Size = New System.Drawing.Size(83, 33)
        Me.btnPrintIchiran.TabIndex = 51
        '
        'btnWordChanged
        '
        Me.btnWordChanged.BackColor = System.Drawing.Color.Transparent
        Me.btnWordChanged.Caption = "語尾変換"
        Me.btnWordChanged.ForeColor = System.Drawing.Color.White
        Me.btnWordChanged.ImageName = "B_blue"
        Me.btnWordChanged.Location = New System.Drawing.Point(14, 398)
        Me.btnWordChanged.Name = "btnWordChanged"
        Me.btnWordChanged.Size = New System.Drawing.Size(185, 33)
        Me.btnWordChanged.TabIndex = 6
        '
        'F_AYUMI_SOUGOU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.MaximizeBox = False
        Me.Name = "F_AYUMI_SOUGOU"
        Me.Tag = ""
        Me.Title = "特別活動の記録"
        Me.UseMaximumButton = False
        Me.キャンセルボタン = True
        Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.上書きボタン
        Me.全校年度コンボ使用 = False
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.所見一覧印刷
        Me.所見一覧出力ボタン = True
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.総合所見
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
        Me.pnlDisp.ResumeLayout(False)
        Me.pnlDisp.PerformLayout()
        Me.pnlFontControlMeya.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
        Me.pnlFill.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
