Partial Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None))
        Dim CellBorder As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
        Dim CellBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
        Dim CellBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0), New FarPoint.Win.ComplexBorderSide(System.Drawing.SystemColors.WindowFrame, 0))
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim InputMap1 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim ja As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim InputMap2 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.FpSpread1 = New ComSpread.ComSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnlGaki = New ComControl.ComHimaSubPanel
        Me.rdbDisp1 = New ComControl.ComRadioButton
        Me.rdbDisp2 = New ComControl.ComRadioButton
        Me.btnBunreiSettei = New ComControl.ComHimaButton
        Me.btnBunreiSave = New ComControl.ComHimaButton
        Me.btnBunreiAllSave = New ComControl.ComHimaButton
        Me.btnClear = New ComControl.ComHimaButton
        Me.pnlDisp = New ComControl.ComHimaSubPanel
        Me.chkTenFlg = New ComControl.ComCheckBox
        Me.chkDisp = New ComControl.ComCheckBox
        Me.btnPasteNote = New ComControl.ComHimaButton
        Me.btnPasteAyumi = New ComControl.ComHimaButton
        Me.btnGakiPaste = New ComControl.ComHimaButton
        Me.pnlFontControlMeya = New ComControl.ComHimaSubPanel
        Me.lblMeyasu = New System.Windows.Forms.Label
        Me.btnExcelIchiran = New ComControl.ComHimaButton
        Me.btnPrintIchiran = New ComControl.ComHimaButton
        Me.btnWordChange = New ComControl.ComHimaButton
        Me.pnlGaikokugo = New ComControl.ComHimaSubPanel
        Me.rdbGaiInput2 = New ComControl.ComRadioButton
        Me.rdbGaiInput1 = New ComControl.ComRadioButton
        Me.btnDotokuAyumi = New ComControl.ComHimaButton
        Me.btnExcelRW = New ComControl.ComHimaButton
        Me.pnlRight.SuspendLayout()
        Me.pnlFill.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGaki.SuspendLayout()
        Me.pnlDisp.SuspendLayout()
        Me.pnlFontControlMeya.SuspendLayout()
        Me.pnlGaikokugo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnExcelRW)
        Me.pnlRight.Controls.Add(Me.btnGakiPaste)
        Me.pnlRight.Controls.Add(Me.btnPasteAyumi)
        Me.pnlRight.Controls.Add(Me.btnPasteNote)
        Me.pnlRight.Controls.Add(Me.btnBunreiSettei)
        Me.pnlRight.Controls.Add(Me.btnDotokuAyumi)
        Me.pnlRight.Controls.Add(Me.pnlDisp)
        Me.pnlRight.Controls.Add(Me.pnlFontControlMeya)
        Me.pnlRight.Controls.Add(Me.btnClear)
        Me.pnlRight.Controls.Add(Me.pnlGaki)
        Me.pnlRight.Controls.Add(Me.pnlGaikokugo)
        Me.pnlRight.Controls.Add(Me.btnBunreiSave)
        Me.pnlRight.Controls.Add(Me.btnBunreiAllSave)
        '
        'btnCancel
        '
        Me.btnCancel.ImageName = "上書きボタン"
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        Me.btnCancel.Size = New System.Drawing.Size(98, 33)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.btnExcelIchiran)
        Me.pnlBase.Controls.Add(Me.btnPrintIchiran)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject4, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject5, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject9, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject6, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject8, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject7, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.pnlFill, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject3, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject2, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.picSubject1, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnExcel, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnPrint, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbGaki, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbSubject, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbNendo, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbNen, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.cmbKumi, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnPrintIchiran, 0)
        Me.pnlBase.Controls.SetChildIndex(Me.btnExcelIchiran, 0)
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(746, 7)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(472, 23)
        Me.Label7.TabIndex = 1463
        Me.Label7.Text = "児童を選択して、総合的な学習の評価を入力してください。"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(811, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 12)
        Me.Label8.TabIndex = 1516
        Me.Label8.Text = "にリンクしています。"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(762, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1514
        Me.Label9.Text = "指導要録"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(663, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 12)
        Me.Label10.TabIndex = 1517
        Me.Label10.Text = "で貼り付けできます。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(625, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 1513
        Me.Label14.Text = "通知表"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(610, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 1515
        Me.Label15.Text = "※"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, "
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.ColumnsFromExcel = 3
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.NON
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.NON
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HilightColumns = 2
        Me.FpSpread1.HilightRows = 1
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.NON
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.NON
        Me.FpSpread1.Location = New System.Drawing.Point(5, 12)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.FLASE
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread1.PasteFromExcel = True
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = False
        Me.FpSpread1.RightClickCellMoveNotFlg = True
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = True
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.L
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(865, 535)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 2
        Me.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.R
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 3
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 2
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = CellBorder1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = CellBorder
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "出席" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "番号"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Border = CellBorder2
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ParseFormatInfo = CType(ja.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread1_Sheet1.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Value = 1
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Border = CellBorder3
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).CellType = TextCellType4
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 24.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 135.0!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 2
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(0).Height = 18.0!
        Me.FpSpread1_Sheet1.Rows.Get(1).Height = 120.0!
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlGaki
        '
        Me.pnlGaki.ArrangeType = ComControl.ComHimaSubPanel.整列.Width
        Me.pnlGaki.ArrangeValue = 1
        Me.pnlGaki.BackColor = System.Drawing.Color.White
        Me.pnlGaki.Controls.Add(Me.rdbDisp1)
        Me.pnlGaki.Controls.Add(Me.rdbDisp2)
        Me.pnlGaki.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGaki.Location = New System.Drawing.Point(0, 88)
        Me.pnlGaki.Name = "pnlGaki"
        Me.pnlGaki.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGaki.Size = New System.Drawing.Size(212, 65)
        Me.pnlGaki.TabIndex = 2
        Me.pnlGaki.Title = "表示の切替"
        '
        'rdbDisp1
        '
        Me.rdbDisp1.AutoSize = True
        Me.rdbDisp1.Checked = True
        Me.rdbDisp1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbDisp1.Location = New System.Drawing.Point(7, 36)
        Me.rdbDisp1.Name = "rdbDisp1"
        Me.rdbDisp1.Size = New System.Drawing.Size(89, 19)
        Me.rdbDisp1.TabIndex = 1
        Me.rdbDisp1.TabStop = True
        Me.rdbDisp1.Text = "学期表示"
        Me.rdbDisp1.UseVisualStyleBackColor = True
        '
        'rdbDisp2
        '
        Me.rdbDisp2.AutoSize = True
        Me.rdbDisp2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbDisp2.Location = New System.Drawing.Point(102, 36)
        Me.rdbDisp2.Name = "rdbDisp2"
        Me.rdbDisp2.Size = New System.Drawing.Size(105, 19)
        Me.rdbDisp2.TabIndex = 0
        Me.rdbDisp2.Text = "全学期表示"
        Me.rdbDisp2.UseVisualStyleBackColor = True
        '
        'btnBunreiSettei
        '
        Me.btnBunreiSettei.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnBunreiSettei.BackColor = System.Drawing.Color.Transparent
        Me.btnBunreiSettei.CausesValidation = False
        Me.btnBunreiSettei.ImageName = "文例集を開く"
        Me.btnBunreiSettei.Location = New System.Drawing.Point(14, 335)
        Me.btnBunreiSettei.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBunreiSettei.Name = "btnBunreiSettei"
        Me.btnBunreiSettei.Size = New System.Drawing.Size(185, 33)
        Me.btnBunreiSettei.TabIndex = 5
        '
        'btnBunreiSave
        '
        Me.btnBunreiSave.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnBunreiSave.BackColor = System.Drawing.Color.Transparent
        Me.btnBunreiSave.CausesValidation = False
        Me.btnBunreiSave.ImageName = "文例集へ登録_選択"
        Me.btnBunreiSave.Location = New System.Drawing.Point(14, 44)
        Me.btnBunreiSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBunreiSave.Name = "btnBunreiSave"
        Me.btnBunreiSave.Size = New System.Drawing.Size(185, 33)
        Me.btnBunreiSave.TabIndex = 1
        '
        'btnBunreiAllSave
        '
        Me.btnBunreiAllSave.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.btnBunreiAllSave.BackColor = System.Drawing.Color.Transparent
        Me.btnBunreiAllSave.CausesValidation = False
        Me.btnBunreiAllSave.ImageName = "文例集へ登録_全文"
        Me.btnBunreiAllSave.Location = New System.Drawing.Point(14, 0)
        Me.btnBunreiAllSave.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBunreiAllSave.Name = "btnBunreiAllSave"
        Me.btnBunreiAllSave.Size = New System.Drawing.Size(185, 33)
        Me.btnBunreiAllSave.TabIndex = 0
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(12, 291)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 4
        '
        'pnlDisp
        '
        Me.pnlDisp.ArrangeType = ComControl.ComHimaSubPanel.整列.Width
        Me.pnlDisp.ArrangeValue = 2
        Me.pnlDisp.BackColor = System.Drawing.Color.White
        Me.pnlDisp.Controls.Add(Me.chkTenFlg)
        Me.pnlDisp.Controls.Add(Me.chkDisp)
        Me.pnlDisp.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlDisp.Location = New System.Drawing.Point(0, 240)
        Me.pnlDisp.Name = "pnlDisp"
        Me.pnlDisp.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlDisp.Size = New System.Drawing.Size(212, 84)
        Me.pnlDisp.TabIndex = 3
        Me.pnlDisp.Title = "表示モード"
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
        'chkDisp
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
        'btnPasteNote
        '
        Me.btnPasteNote.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteNote.ImageName = "B_みまもりノートの貼り付け"
        Me.btnPasteNote.Location = New System.Drawing.Point(14, 379)
        Me.btnPasteNote.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPasteNote.Name = "btnPasteNote"
        Me.btnPasteNote.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteNote.TabIndex = 7
        '
        'btnPasteAyumi
        '
        Me.btnPasteAyumi.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteAyumi.ImageName = "通知表評価の貼り付け"
        Me.btnPasteAyumi.Location = New System.Drawing.Point(14, 423)
        Me.btnPasteAyumi.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPasteAyumi.Name = "btnPasteAyumi"
        Me.btnPasteAyumi.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteAyumi.TabIndex = 6
        '
        'btnGakiPaste
        '
        Me.btnGakiPaste.BackColor = System.Drawing.Color.Transparent
        Me.btnGakiPaste.Caption = "１～３学期の評価を貼り付け"
        Me.btnGakiPaste.Font = New System.Drawing.Font("メイリオ", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGakiPaste.ForeColor = System.Drawing.Color.White
        Me.btnGakiPaste.ImageName = "B_blue"
        Me.btnGakiPaste.Location = New System.Drawing.Point(14, 467)
        Me.btnGakiPaste.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnGakiPaste.Name = "btnGakiPaste"
        Me.btnGakiPaste.Size = New System.Drawing.Size(185, 33)
        Me.btnGakiPaste.TabIndex = 8
        '
        'pnlFontControlMeya
        '
        Me.pnlFontControlMeya.ArrangeValue = 2
        Me.pnlFontControlMeya.BackColor = System.Drawing.Color.White
        Me.pnlFontControlMeya.Controls.Add(Me.lblMeyasu)
        Me.pnlFontControlMeya.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFontControlMeya.Location = New System.Drawing.Point(0, 164)
        Me.pnlFontControlMeya.Name = "pnlFontControlMeya"
        Me.pnlFontControlMeya.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFontControlMeya.Size = New System.Drawing.Size(212, 65)
        Me.pnlFontControlMeya.TabIndex = 16
        Me.pnlFontControlMeya.Title = "入力した文字数"
        '
        'lblMeyasu
        '
        Me.lblMeyasu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeyasu.Location = New System.Drawing.Point(17, 35)
        Me.lblMeyasu.Name = "lblMeyasu"
        Me.lblMeyasu.Size = New System.Drawing.Size(169, 20)
        Me.lblMeyasu.TabIndex = 1968
        Me.lblMeyasu.Text = "150文字"
        Me.lblMeyasu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnExcelIchiran
        '
        Me.btnExcelIchiran.BackColor = System.Drawing.Color.Transparent
        Me.btnExcelIchiran.ImageName = "Excel出力"
        Me.btnExcelIchiran.Location = New System.Drawing.Point(479, 7)
        Me.btnExcelIchiran.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExcelIchiran.Name = "btnExcelIchiran"
        Me.btnExcelIchiran.Size = New System.Drawing.Size(123, 33)
        Me.btnExcelIchiran.TabIndex = 52
        '
        'btnPrintIchiran
        '
        Me.btnPrintIchiran.BackColor = System.Drawing.Color.Transparent
        Me.btnPrintIchiran.ImageName = "印刷"
        Me.btnPrintIchiran.Location = New System.Drawing.Point(613, 7)
        Me.btnPrintIchiran.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPrintIchiran.Name = "btnPrintIchiran"
        Me.btnPrintIchiran.Size = New System.Drawing.Size(83, 33)
        Me.btnPrintIchiran.TabIndex = 51
        '
        'btnWordChange
        '
        Me.btnWordChange.BackColor = System.Drawing.Color.Transparent
        Me.btnWordChange.ImageName = "B_検索置換B"
        Me.btnWordChange.Location = New System.Drawing.Point(1023, 68)
        Me.btnWordChange.Name = "btnWordChange"
        Me.btnWordChange.Size = New System.Drawing.Size(102, 33)
        Me.btnWordChange.TabIndex = 3
        '
        'pnlGaikokugo
        '
        Me.pnlGaikokugo.ArrangeValue = 2
        Me.pnlGaikokugo.BackColor = System.Drawing.Color.White
        Me.pnlGaikokugo.Controls.Add(Me.rdbGaiInput2)
        Me.pnlGaikokugo.Controls.Add(Me.rdbGaiInput1)
        Me.pnlGaikokugo.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlGaikokugo.Location = New System.Drawing.Point(0, 344)
        Me.pnlGaikokugo.Name = "pnlGaikokugo"
        Me.pnlGaikokugo.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlGaikokugo.Size = New System.Drawing.Size(212, 84)
        Me.pnlGaikokugo.TabIndex = 17
        Me.pnlGaikokugo.Title = "形式の切替"
        '
        'rdbGaiInput2
        '
        Me.rdbGaiInput2.AutoSize = True
        Me.rdbGaiInput2.CausesValidation = False
        Me.rdbGaiInput2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbGaiInput2.Location = New System.Drawing.Point(20, 36)
        Me.rdbGaiInput2.Name = "rdbGaiInput2"
        Me.rdbGaiInput2.Size = New System.Drawing.Size(89, 19)
        Me.rdbGaiInput2.TabIndex = 1
        Me.rdbGaiInput2.Text = "所見形式"
        Me.rdbGaiInput2.UseVisualStyleBackColor = True
        '
        'rdbGaiInput1
        '
        Me.rdbGaiInput1.AutoSize = True
        Me.rdbGaiInput1.CausesValidation = False
        Me.rdbGaiInput1.Checked = True
        Me.rdbGaiInput1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbGaiInput1.Location = New System.Drawing.Point(20, 57)
        Me.rdbGaiInput1.Name = "rdbGaiInput1"
        Me.rdbGaiInput1.Size = New System.Drawing.Size(105, 19)
        Me.rdbGaiInput1.TabIndex = 2
        Me.rdbGaiInput1.TabStop = True
        Me.rdbGaiInput1.Text = "３観点形式"
        Me.rdbGaiInput1.UseVisualStyleBackColor = True
        '
        'btnDotokuAyumi
        '
        Me.btnDotokuAyumi.BackColor = System.Drawing.Color.Transparent
        Me.btnDotokuAyumi.Caption = "成長の記録【道徳】を開く"
        Me.btnDotokuAyumi.CaptionOffsetY = 1
        Me.btnDotokuAyumi.CaptionPosition = -1
        Me.btnDotokuAyumi.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDotokuAyumi.ForeColor = System.Drawing.Color.White
        Me.btnDotokuAyumi.ImageName = "B_blue"
        Me.btnDotokuAyumi.Location = New System.Drawing.Point(14, 268)
        Me.btnDotokuAyumi.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnDotokuAyumi.Name = "btnDotokuAyumi"
        Me.btnDotokuAyumi.Size = New System.Drawing.Size(185, 33)
        Me.btnDotokuAyumi.TabIndex = 18
        '
        'btnExcelRW
        '
        Me.btnExcelRW.BackColor = System.Drawing.Color.Transparent
        Me.btnExcelRW.Caption = " Excel持出・読込"
        Me.btnExcelRW.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExcelRW.ForeColor = System.Drawing.Color.White
        Me.btnExcelRW.ImageName = "B_blue"
        Me.btnExcelRW.Location = New System.Drawing.Point(14, 511)
        Me.btnExcelRW.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.btnExcelRW.Name = "btnExcelRW"
        Me.btnExcelRW.Size = New System.Drawing.Size(185, 33)
        Me.btnExcelRW.TabIndex = 1968
        '
        'F_SyokenKoumu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.Controls.Add(Me.btnWordChange)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.校名簿
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.所見項目設定
        Me.Name = "F_SyokenKoumu"
        Me.Tag = ""
        Me.Title = "総合所見"
        Me.UNDOREDO使用 = True
        Me.UseMaximumButton = False
        Me.キャンセルボタン = True
        Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.上書きボタン
        Me.全校年度コンボ使用 = False
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.所見一覧印刷
        Me.所見一覧出力ボタン = True
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.総合所見
        Me.Controls.SetChildIndex(Me.pnlOther, 0)
        Me.Controls.SetChildIndex(Me.pnlUndoRedo, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.cmbClass, 0)
        Me.Controls.SetChildIndex(Me.pnlBase, 0)
        Me.Controls.SetChildIndex(Me.btnTenkey, 0)
        Me.Controls.SetChildIndex(Me.btnWordChange, 0)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
        Me.pnlBase.ResumeLayout(False)
        CType(Me.picSubject6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSubject5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGaki.ResumeLayout(False)
        Me.pnlGaki.PerformLayout()
        Me.pnlDisp.ResumeLayout(False)
        Me.pnlDisp.PerformLayout()
        Me.pnlFontControlMeya.ResumeLayout(False)
        Me.pnlGaikokugo.ResumeLayout(False)
        Me.pnlGaikokugo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
