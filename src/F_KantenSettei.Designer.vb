<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_KantenSettei
    Inherits ComControl.ComHimaFormC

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
        components = New System.ComponentModel.Container()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim ComplexBorder159 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap
        Dim TextCellType115 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder160 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType116 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder161 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType117 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder162 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType118 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder163 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType119 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder164 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType120 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder165 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Dim TextCellType121 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.FpSpread1 = New ComSpread.ComSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnClear = New ComControl.ComHimaButton()
        Me.pnlHyoka = New ComControl.ComHimaSubPanel()
        Me.txtHyokaE = New ComControl.ComEdit()
        Me.txtHyokaD = New ComControl.ComEdit()
        Me.lblHyokaD = New System.Windows.Forms.Label()
        Me.lblHyokaE = New System.Windows.Forms.Label()
        Me.txtHyokaC = New ComControl.ComEdit()
        Me.txtHyokaB = New ComControl.ComEdit()
        Me.txtHyokaA = New ComControl.ComEdit()
        Me.lblHyokaA = New System.Windows.Forms.Label()
        Me.lblHyokaB = New System.Windows.Forms.Label()
        Me.lblHyokaC = New System.Windows.Forms.Label()
        Me.lblGakHyokaDankai = New System.Windows.Forms.Label()
        Me.cmbHyokaDankai = New ComControl.ComClassicComboBox()
        Me.pnlHyotei = New ComControl.ComHimaSubPanel()
        Me.txtHyotei1 = New ComControl.ComEdit()
        Me.txtHyotei2 = New ComControl.ComEdit()
        Me.lblHyotei2 = New System.Windows.Forms.Label()
        Me.lblHyotei1 = New System.Windows.Forms.Label()
        Me.txtHyotei3 = New ComControl.ComEdit()
        Me.txtHyotei4 = New ComControl.ComEdit()
        Me.txtHyotei5 = New ComControl.ComEdit()
        Me.lblHyotei5 = New System.Windows.Forms.Label()
        Me.lblHyotei4 = New System.Windows.Forms.Label()
        Me.lblHyotei3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbHyoteiDankai = New ComControl.ComClassicComboBox()
        Me.btnGakiPaste = New ComControl.ComHimaButton()
        Me.btnDefaultRead = New ComControl.ComHimaButton()
        Me.btnFncRW = New ComControl.ComHimaButton()
        Me.btnDown = New ComControl.ComButton()
        Me.btnUp = New ComControl.ComButton()
        Me.rdbDisp2 = New ComControl.ComRadioButton()
        Me.rdbDisp1 = New ComControl.ComRadioButton()
        Me.btnSubjectSettei = New ComControl.ComHimaButton()
        Me.btnDefaultReadC4 = New ComControl.ComHimaButton()
        InputMap2 = New FarPoint.Win.Spread.InputMap()
        InputMap1 = New FarPoint.Win.Spread.InputMap()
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
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHyoka.SuspendLayout()
        CType(Me.txtHyokaE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyokaA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHyotei.SuspendLayout()
        CType(Me.txtHyotei1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHyotei5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlRight
        '
        Me.pnlRight.ArrangeValue = 10
        Me.pnlRight.Controls.Add(Me.btnSubjectSettei)
        Me.pnlRight.Controls.Add(Me.btnFncRW)
        Me.pnlRight.Controls.Add(Me.btnDefaultRead)
        Me.pnlRight.Controls.Add(Me.btnGakiPaste)
        Me.pnlRight.Controls.Add(Me.pnlHyotei)
        Me.pnlRight.Controls.Add(Me.pnlHyoka)
        Me.pnlRight.Controls.Add(Me.btnClear)
        Me.pnlRight.Controls.Add(Me.btnDefaultReadC4)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(850, 12)
        '
        'cmbClass
        '
        Me.cmbClass.Visible = False
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.rdbDisp2)
        Me.pnlFill.Controls.Add(Me.rdbDisp1)
        Me.pnlFill.Controls.Add(Me.btnDown)
        Me.pnlFill.Controls.Add(Me.btnUp)
        Me.pnlFill.Controls.Add(Me.FpSpread1)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(168, 7)
        Me.cmbSubject.外国語使用 = True
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(746, 7)
        '
        'pnlUndoRedo
        '
        Me.pnlUndoRedo.Location = New System.Drawing.Point(932, 65)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmDelete, Me.tsmInsert})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(111, 48)
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.Size = New System.Drawing.Size(110, 22)
        Me.tsmDelete.Text = "行削除"
        '
        'tsmInsert
        '
        Me.tsmInsert.Name = "tsmInsert"
        Me.tsmInsert.Size = New System.Drawing.Size(110, 22)
        Me.tsmInsert.Text = "行挿入"
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, 連番"
        Me.FpSpread1.AllowDrop = True
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top), System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.ColumnsFromExcel = 1
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.ActiveCell
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.ActiveCell
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.NextCell
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.NextCell
        Me.FpSpread1.Location = New System.Drawing.Point(5, 4)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.無し
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.PairSpread = Nothing
        Me.FpSpread1.PanningMode = FarPoint.Win.Spread.SpreadPanningMode.Both
        Me.FpSpread1.PasteFromExcel = True
        Me.FpSpread1.PasteNextSpread = Nothing
        Me.FpSpread1.RetainSelectionBlock = False
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarControl = True
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.SetContextMenu = True
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.左上
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(828, 545)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 2
        Me.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.右上
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.VerticalScrollBar.TabIndex = 23
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 3)
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 7
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = ComplexBorder159
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).CellType = TextCellType115
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "連番"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = ComplexBorder160
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).CellType = TextCellType116
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "表示"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = ComplexBorder161
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).CellType = TextCellType117
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Value = "観点"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = ComplexBorder162
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).CellType = TextCellType118
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Border = ComplexBorder163
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).CellType = TextCellType119
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Value = "評価項目"
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Border = ComplexBorder164
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).CellType = TextCellType120
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.Color.Navy
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Value = "連番"
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Border = ComplexBorder165
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).CellType = TextCellType121
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ForeColor = System.Drawing.Color.Navy
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Value = "観点コード"
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 120.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 120.0!
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 449.0!
        Me.FpSpread1_Sheet1.Columns.Get(5).Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(6).Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 100.0!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 3
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(0).Height = 23.0!
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.CausesValidation = False
        Me.btnClear.ImageName = "クリア"
        Me.btnClear.Location = New System.Drawing.Point(14, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(185, 33)
        Me.btnClear.TabIndex = 0
        '
        'pnlHyoka
        '
        Me.pnlHyoka.ArrangeValue = 1
        Me.pnlHyoka.BackColor = System.Drawing.Color.White
        Me.pnlHyoka.Controls.Add(Me.txtHyokaE)
        Me.pnlHyoka.Controls.Add(Me.txtHyokaD)
        Me.pnlHyoka.Controls.Add(Me.lblHyokaD)
        Me.pnlHyoka.Controls.Add(Me.lblHyokaE)
        Me.pnlHyoka.Controls.Add(Me.txtHyokaC)
        Me.pnlHyoka.Controls.Add(Me.txtHyokaB)
        Me.pnlHyoka.Controls.Add(Me.txtHyokaA)
        Me.pnlHyoka.Controls.Add(Me.lblHyokaA)
        Me.pnlHyoka.Controls.Add(Me.lblHyokaB)
        Me.pnlHyoka.Controls.Add(Me.lblHyokaC)
        Me.pnlHyoka.Controls.Add(Me.lblGakHyokaDankai)
        Me.pnlHyoka.Controls.Add(Me.cmbHyokaDankai)
        Me.pnlHyoka.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlHyoka.Location = New System.Drawing.Point(0, 43)
        Me.pnlHyoka.Name = "pnlHyoka"
        Me.pnlHyoka.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlHyoka.Size = New System.Drawing.Size(212, 117)
        Me.pnlHyoka.TabIndex = 1
        Me.pnlHyoka.Title = "評価の設定"
        '
        'txtHyokaE
        '
        Me.txtHyokaE.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaE.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaE.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyokaE.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaE.HighlightText = True
        Me.txtHyokaE.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaE.Location = New System.Drawing.Point(105, 87)
        Me.txtHyokaE.MaxLength = 2
        Me.txtHyokaE.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyokaE.Name = "txtHyokaE"
        Me.txtHyokaE.NoChangeBackColor = False
        Me.txtHyokaE.ScrollBarControl = True
        Me.txtHyokaE.ShowContextMenu = False
        Me.txtHyokaE.Size = New System.Drawing.Size(32, 20)
        Me.txtHyokaE.TabIndex = 5
        Me.txtHyokaE.TagSave = True
        Me.txtHyokaE.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaE.WordWrap = False
        Me.txtHyokaE.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'txtHyokaD
        '
        Me.txtHyokaD.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaD.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaD.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyokaD.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaD.HighlightText = True
        Me.txtHyokaD.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaD.Location = New System.Drawing.Point(40, 87)
        Me.txtHyokaD.MaxLength = 2
        Me.txtHyokaD.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyokaD.Name = "txtHyokaD"
        Me.txtHyokaD.NoChangeBackColor = False
        Me.txtHyokaD.ScrollBarControl = True
        Me.txtHyokaD.ShowContextMenu = False
        Me.txtHyokaD.Size = New System.Drawing.Size(32, 20)
        Me.txtHyokaD.TabIndex = 4
        Me.txtHyokaD.TagSave = True
        Me.txtHyokaD.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaD.WordWrap = False
        Me.txtHyokaD.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'lblHyokaD
        '
        Me.lblHyokaD.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyokaD.Location = New System.Drawing.Point(12, 87)
        Me.lblHyokaD.Name = "lblHyokaD"
        Me.lblHyokaD.Size = New System.Drawing.Size(32, 20)
        Me.lblHyokaD.TabIndex = 53
        Me.lblHyokaD.Text = "Ｄ="
        Me.lblHyokaD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyokaE
        '
        Me.lblHyokaE.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyokaE.Location = New System.Drawing.Point(77, 87)
        Me.lblHyokaE.Name = "lblHyokaE"
        Me.lblHyokaE.Size = New System.Drawing.Size(32, 20)
        Me.lblHyokaE.TabIndex = 54
        Me.lblHyokaE.Text = "Ｅ="
        Me.lblHyokaE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHyokaC
        '
        Me.txtHyokaC.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaC.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyokaC.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaC.HighlightText = True
        Me.txtHyokaC.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaC.Location = New System.Drawing.Point(170, 64)
        Me.txtHyokaC.MaxLength = 2
        Me.txtHyokaC.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyokaC.Name = "txtHyokaC"
        Me.txtHyokaC.NoChangeBackColor = False
        Me.txtHyokaC.ScrollBarControl = True
        Me.txtHyokaC.ShowContextMenu = False
        Me.txtHyokaC.Size = New System.Drawing.Size(32, 20)
        Me.txtHyokaC.TabIndex = 3
        Me.txtHyokaC.TagSave = True
        Me.txtHyokaC.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaC.WordWrap = False
        Me.txtHyokaC.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'txtHyokaB
        '
        Me.txtHyokaB.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaB.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyokaB.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaB.HighlightText = True
        Me.txtHyokaB.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaB.Location = New System.Drawing.Point(105, 64)
        Me.txtHyokaB.MaxLength = 2
        Me.txtHyokaB.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyokaB.Name = "txtHyokaB"
        Me.txtHyokaB.NoChangeBackColor = False
        Me.txtHyokaB.ScrollBarControl = True
        Me.txtHyokaB.ShowContextMenu = False
        Me.txtHyokaB.Size = New System.Drawing.Size(32, 20)
        Me.txtHyokaB.TabIndex = 2
        Me.txtHyokaB.TagSave = True
        Me.txtHyokaB.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaB.WordWrap = False
        Me.txtHyokaB.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'txtHyokaA
        '
        Me.txtHyokaA.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyokaA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyokaA.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyokaA.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyokaA.HighlightText = True
        Me.txtHyokaA.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyokaA.Location = New System.Drawing.Point(40, 64)
        Me.txtHyokaA.MaxLength = 2
        Me.txtHyokaA.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyokaA.Name = "txtHyokaA"
        Me.txtHyokaA.NoChangeBackColor = False
        Me.txtHyokaA.ScrollBarControl = True
        Me.txtHyokaA.ShowContextMenu = False
        Me.txtHyokaA.Size = New System.Drawing.Size(32, 20)
        Me.txtHyokaA.TabIndex = 1
        Me.txtHyokaA.TagSave = True
        Me.txtHyokaA.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaA.WordWrap = False
        Me.txtHyokaA.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'lblHyokaA
        '
        Me.lblHyokaA.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyokaA.Location = New System.Drawing.Point(12, 64)
        Me.lblHyokaA.Name = "lblHyokaA"
        Me.lblHyokaA.Size = New System.Drawing.Size(32, 20)
        Me.lblHyokaA.TabIndex = 48
        Me.lblHyokaA.Text = "Ａ="
        Me.lblHyokaA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyokaB
        '
        Me.lblHyokaB.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyokaB.Location = New System.Drawing.Point(77, 64)
        Me.lblHyokaB.Name = "lblHyokaB"
        Me.lblHyokaB.Size = New System.Drawing.Size(32, 20)
        Me.lblHyokaB.TabIndex = 49
        Me.lblHyokaB.Text = "Ｂ="
        Me.lblHyokaB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyokaC
        '
        Me.lblHyokaC.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyokaC.Location = New System.Drawing.Point(142, 64)
        Me.lblHyokaC.Name = "lblHyokaC"
        Me.lblHyokaC.Size = New System.Drawing.Size(32, 20)
        Me.lblHyokaC.TabIndex = 50
        Me.lblHyokaC.Text = "Ｃ="
        Me.lblHyokaC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGakHyokaDankai
        '
        Me.lblGakHyokaDankai.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.lblGakHyokaDankai.Location = New System.Drawing.Point(54, 36)
        Me.lblGakHyokaDankai.Name = "lblGakHyokaDankai"
        Me.lblGakHyokaDankai.Size = New System.Drawing.Size(64, 20)
        Me.lblGakHyokaDankai.TabIndex = 44
        Me.lblGakHyokaDankai.Text = "段階"
        Me.lblGakHyokaDankai.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbHyokaDankai
        '
        Me.cmbHyokaDankai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHyokaDankai.FirstBrank = False
        Me.cmbHyokaDankai.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.cmbHyokaDankai.FormattingEnabled = True
        Me.cmbHyokaDankai.IntegralHeight = False
        Me.cmbHyokaDankai.Location = New System.Drawing.Point(14, 36)
        Me.cmbHyokaDankai.MoveType = ComControl.ComClassicComboBox.遷移タイプ.オカリナ入力候補
        Me.cmbHyokaDankai.Name = "cmbHyokaDankai"
        Me.cmbHyokaDankai.Size = New System.Drawing.Size(40, 21)
        Me.cmbHyokaDankai.TabIndex = 0
        Me.cmbHyokaDankai.Value = ""
        '
        'pnlHyotei
        '
        Me.pnlHyotei.ArrangeValue = 1
        Me.pnlHyotei.BackColor = System.Drawing.Color.White
        Me.pnlHyotei.Controls.Add(Me.txtHyotei1)
        Me.pnlHyotei.Controls.Add(Me.txtHyotei2)
        Me.pnlHyotei.Controls.Add(Me.lblHyotei2)
        Me.pnlHyotei.Controls.Add(Me.lblHyotei1)
        Me.pnlHyotei.Controls.Add(Me.txtHyotei3)
        Me.pnlHyotei.Controls.Add(Me.txtHyotei4)
        Me.pnlHyotei.Controls.Add(Me.txtHyotei5)
        Me.pnlHyotei.Controls.Add(Me.lblHyotei5)
        Me.pnlHyotei.Controls.Add(Me.lblHyotei4)
        Me.pnlHyotei.Controls.Add(Me.lblHyotei3)
        Me.pnlHyotei.Controls.Add(Me.Label6)
        Me.pnlHyotei.Controls.Add(Me.cmbHyoteiDankai)
        Me.pnlHyotei.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlHyotei.Location = New System.Drawing.Point(0, 170)
        Me.pnlHyotei.Name = "pnlHyotei"
        Me.pnlHyotei.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlHyotei.Size = New System.Drawing.Size(212, 117)
        Me.pnlHyotei.TabIndex = 2
        Me.pnlHyotei.Title = "評定の設定"
        '
        'txtHyotei1
        '
        Me.txtHyotei1.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei1.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyotei1.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei1.HighlightText = True
        Me.txtHyotei1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei1.Location = New System.Drawing.Point(105, 87)
        Me.txtHyotei1.MaxLength = 2
        Me.txtHyotei1.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyotei1.Name = "txtHyotei1"
        Me.txtHyotei1.NoChangeBackColor = False
        Me.txtHyotei1.ScrollBarControl = True
        Me.txtHyotei1.ShowContextMenu = False
        Me.txtHyotei1.Size = New System.Drawing.Size(32, 20)
        Me.txtHyotei1.TabIndex = 5
        Me.txtHyotei1.TagSave = True
        Me.txtHyotei1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei1.WordWrap = False
        Me.txtHyotei1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'txtHyotei2
        '
        Me.txtHyotei2.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei2.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyotei2.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei2.HighlightText = True
        Me.txtHyotei2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei2.Location = New System.Drawing.Point(40, 87)
        Me.txtHyotei2.MaxLength = 2
        Me.txtHyotei2.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyotei2.Name = "txtHyotei2"
        Me.txtHyotei2.NoChangeBackColor = False
        Me.txtHyotei2.ScrollBarControl = True
        Me.txtHyotei2.ShowContextMenu = False
        Me.txtHyotei2.Size = New System.Drawing.Size(32, 20)
        Me.txtHyotei2.TabIndex = 4
        Me.txtHyotei2.TagSave = True
        Me.txtHyotei2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei2.WordWrap = False
        Me.txtHyotei2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'lblHyotei2
        '
        Me.lblHyotei2.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei2.Location = New System.Drawing.Point(12, 87)
        Me.lblHyotei2.Name = "lblHyotei2"
        Me.lblHyotei2.Size = New System.Drawing.Size(32, 20)
        Me.lblHyotei2.TabIndex = 53
        Me.lblHyotei2.Text = "２="
        Me.lblHyotei2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei1
        '
        Me.lblHyotei1.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei1.Location = New System.Drawing.Point(77, 87)
        Me.lblHyotei1.Name = "lblHyotei1"
        Me.lblHyotei1.Size = New System.Drawing.Size(32, 20)
        Me.lblHyotei1.TabIndex = 54
        Me.lblHyotei1.Text = "１="
        Me.lblHyotei1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHyotei3
        '
        Me.txtHyotei3.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei3.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyotei3.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei3.HighlightText = True
        Me.txtHyotei3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei3.Location = New System.Drawing.Point(170, 64)
        Me.txtHyotei3.MaxLength = 2
        Me.txtHyotei3.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyotei3.Name = "txtHyotei3"
        Me.txtHyotei3.NoChangeBackColor = False
        Me.txtHyotei3.ScrollBarControl = True
        Me.txtHyotei3.ShowContextMenu = False
        Me.txtHyotei3.Size = New System.Drawing.Size(32, 20)
        Me.txtHyotei3.TabIndex = 3
        Me.txtHyotei3.TagSave = True
        Me.txtHyotei3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei3.WordWrap = False
        Me.txtHyotei3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'txtHyotei4
        '
        Me.txtHyotei4.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei4.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyotei4.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei4.HighlightText = True
        Me.txtHyotei4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei4.Location = New System.Drawing.Point(105, 64)
        Me.txtHyotei4.MaxLength = 2
        Me.txtHyotei4.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyotei4.Name = "txtHyotei4"
        Me.txtHyotei4.NoChangeBackColor = False
        Me.txtHyotei4.ScrollBarControl = True
        Me.txtHyotei4.ShowContextMenu = False
        Me.txtHyotei4.Size = New System.Drawing.Size(32, 20)
        Me.txtHyotei4.TabIndex = 2
        Me.txtHyotei4.TagSave = True
        Me.txtHyotei4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei4.WordWrap = False
        Me.txtHyotei4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'txtHyotei5
        '
        Me.txtHyotei5.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHyotei5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHyotei5.Ellipsis = GrapeCity.Win.Input.Interop.EllipsisMode.None
        Me.txtHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.txtHyotei5.GridLine = New GrapeCity.Win.Input.Interop.Line(GrapeCity.Win.Input.Interop.LineStyle.None, System.Drawing.Color.Empty)
        Me.txtHyotei5.HighlightText = True
        Me.txtHyotei5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtHyotei5.Location = New System.Drawing.Point(40, 64)
        Me.txtHyotei5.MaxLength = 2
        Me.txtHyotei5.MoveType = ComControl.ComEdit.遷移タイプ.スペース_明細オカリナ候補
        Me.txtHyotei5.Name = "txtHyotei5"
        Me.txtHyotei5.NoChangeBackColor = False
        Me.txtHyotei5.ScrollBarControl = True
        Me.txtHyotei5.ShowContextMenu = False
        Me.txtHyotei5.Size = New System.Drawing.Size(32, 20)
        Me.txtHyotei5.TabIndex = 1
        Me.txtHyotei5.TagSave = True
        Me.txtHyotei5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei5.WordWrap = False
        Me.txtHyotei5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.Word
        '
        'lblHyotei5
        '
        Me.lblHyotei5.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei5.Location = New System.Drawing.Point(12, 64)
        Me.lblHyotei5.Name = "lblHyotei5"
        Me.lblHyotei5.Size = New System.Drawing.Size(32, 20)
        Me.lblHyotei5.TabIndex = 48
        Me.lblHyotei5.Text = "５="
        Me.lblHyotei5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei4
        '
        Me.lblHyotei4.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei4.Location = New System.Drawing.Point(77, 64)
        Me.lblHyotei4.Name = "lblHyotei4"
        Me.lblHyotei4.Size = New System.Drawing.Size(32, 20)
        Me.lblHyotei4.TabIndex = 49
        Me.lblHyotei4.Text = "４="
        Me.lblHyotei4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHyotei3
        '
        Me.lblHyotei3.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHyotei3.Location = New System.Drawing.Point(142, 64)
        Me.lblHyotei3.Name = "lblHyotei3"
        Me.lblHyotei3.Size = New System.Drawing.Size(32, 20)
        Me.lblHyotei3.TabIndex = 50
        Me.lblHyotei3.Text = "３="
        Me.lblHyotei3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(54, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 20)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "段階"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbHyoteiDankai
        '
        Me.cmbHyoteiDankai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHyoteiDankai.FirstBrank = False
        Me.cmbHyoteiDankai.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.cmbHyoteiDankai.FormattingEnabled = True
        Me.cmbHyoteiDankai.IntegralHeight = False
        Me.cmbHyoteiDankai.Location = New System.Drawing.Point(14, 36)
        Me.cmbHyoteiDankai.MoveType = ComControl.ComClassicComboBox.遷移タイプ.オカリナ入力候補
        Me.cmbHyoteiDankai.Name = "cmbHyoteiDankai"
        Me.cmbHyoteiDankai.Size = New System.Drawing.Size(40, 21)
        Me.cmbHyoteiDankai.TabIndex = 0
        Me.cmbHyoteiDankai.Value = ""
        '
        'btnGakiPaste
        '
        Me.btnGakiPaste.BackColor = System.Drawing.Color.Transparent
        Me.btnGakiPaste.ImageName = "B_前学期の貼り付け"
        Me.btnGakiPaste.Location = New System.Drawing.Point(14, 297)
        Me.btnGakiPaste.Name = "btnGakiPaste"
        Me.btnGakiPaste.Size = New System.Drawing.Size(185, 33)
        Me.btnGakiPaste.TabIndex = 3
        '
        'btnDefaultRead
        '
        Me.btnDefaultRead.BackColor = System.Drawing.Color.Transparent
        Me.btnDefaultRead.ImageName = "B_評価項目の読込"
        Me.btnDefaultRead.Location = New System.Drawing.Point(14, 340)
        Me.btnDefaultRead.Name = "btnDefaultRead"
        Me.btnDefaultRead.Size = New System.Drawing.Size(185, 33)
        Me.btnDefaultRead.TabIndex = 4
        '
        'btnFncRW
        '
        Me.btnFncRW.BackColor = System.Drawing.Color.Transparent
        Me.btnFncRW.ImageName = "設定の書出_読込"
        Me.btnFncRW.Location = New System.Drawing.Point(14, 383)
        Me.btnFncRW.Name = "btnFncRW"
        Me.btnFncRW.Size = New System.Drawing.Size(185, 33)
        Me.btnFncRW.TabIndex = 5
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.BackColor = System.Drawing.SystemColors.Control
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Black
        Me.btnDown.Location = New System.Drawing.Point(842, 282)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(25, 82)
        Me.btnDown.TabIndex = 4
        Me.btnDown.Text = "↓"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.BackColor = System.Drawing.SystemColors.Control
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Black
        Me.btnUp.Location = New System.Drawing.Point(842, 194)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(25, 82)
        Me.btnUp.TabIndex = 3
        Me.btnUp.Text = "↑"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'rdbDisp2
        '
        Me.rdbDisp2.AutoSize = True
        Me.rdbDisp2.CausesValidation = False
        Me.rdbDisp2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbDisp2.Location = New System.Drawing.Point(540, 9)
        Me.rdbDisp2.Name = "rdbDisp2"
        Me.rdbDisp2.Size = New System.Drawing.Size(14, 13)
        Me.rdbDisp2.TabIndex = 1
        Me.rdbDisp2.UseVisualStyleBackColor = True
        '
        'rdbDisp1
        '
        Me.rdbDisp1.AutoSize = True
        Me.rdbDisp1.CausesValidation = False
        Me.rdbDisp1.Checked = True
        Me.rdbDisp1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbDisp1.Location = New System.Drawing.Point(203, 9)
        Me.rdbDisp1.Name = "rdbDisp1"
        Me.rdbDisp1.Size = New System.Drawing.Size(14, 13)
        Me.rdbDisp1.TabIndex = 0
        Me.rdbDisp1.TabStop = True
        Me.rdbDisp1.UseVisualStyleBackColor = True
        '
        'btnSubjectSettei
        '
        Me.btnSubjectSettei.BackColor = System.Drawing.Color.Transparent
        Me.btnSubjectSettei.Caption = "教科名・並び順"
        Me.btnSubjectSettei.CaptionOffsetY = 2
        Me.btnSubjectSettei.CaptionPosition = -1
        Me.btnSubjectSettei.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSubjectSettei.ForeColor = System.Drawing.Color.White
        Me.btnSubjectSettei.ImageName = "B_blue"
        Me.btnSubjectSettei.Location = New System.Drawing.Point(14, 426)
        Me.btnSubjectSettei.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.btnSubjectSettei.Name = "btnSubjectSettei"
        Me.btnSubjectSettei.Size = New System.Drawing.Size(185, 33)
        Me.btnSubjectSettei.TabIndex = 6
        '
        'btnDefaultReadC4
        '
        Me.btnDefaultReadC4.BackColor = System.Drawing.Color.Transparent
        Me.btnDefaultReadC4.Caption = " 光文書院の子観点の読込"
        Me.btnDefaultReadC4.CaptionOffsetY = -1
        Me.btnDefaultReadC4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDefaultReadC4.ForeColor = System.Drawing.Color.White
        Me.btnDefaultReadC4.ImageName = "B_blue"
        Me.btnDefaultReadC4.Location = New System.Drawing.Point(14, 340)
        Me.btnDefaultReadC4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnDefaultReadC4.Name = "btnDefaultReadC4"
        Me.btnDefaultReadC4.Size = New System.Drawing.Size(185, 33)
        Me.btnDefaultReadC4.TabIndex = 4
        '
        'F_KantenSettei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.評価項目_留意事項_観点の設定
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.M_UGK_ヘッダーフッダー設定
        Me.Name = "F_KantenSettei"
        Me.SubTitle = "【通知表】"
        Me.Tag = ""
        Me.Title = "評価・評定の設定"
        Me.全校年度コンボ使用 = False
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.Excel出力
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.学期
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.Controls.SetChildIndex(Me.pnlOther, 0)
        Me.Controls.SetChildIndex(Me.btnTenkey, 0)
        Me.Controls.SetChildIndex(Me.pnlUndoRedo, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.cmbClass, 0)
        Me.Controls.SetChildIndex(Me.pnlBase, 0)
        Me.Controls.SetChildIndex(Me.pnlRight, 0)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlFill.ResumeLayout(False)
        Me.pnlFill.PerformLayout()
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
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHyoka.ResumeLayout(False)
        CType(Me.txtHyokaE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyokaA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHyotei.ResumeLayout(False)
        CType(Me.txtHyotei1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHyotei5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmInsert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents pnlHyoka As ComControl.ComHimaSubPanel
    Friend WithEvents pnlHyotei As ComControl.ComHimaSubPanel
    Friend WithEvents txtHyotei1 As ComControl.ComEdit
    Friend WithEvents txtHyotei2 As ComControl.ComEdit
    Friend WithEvents lblHyotei2 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei1 As System.Windows.Forms.Label
    Friend WithEvents txtHyotei3 As ComControl.ComEdit
    Friend WithEvents txtHyotei4 As ComControl.ComEdit
    Friend WithEvents txtHyotei5 As ComControl.ComEdit
    Friend WithEvents lblHyotei5 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei4 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbHyoteiDankai As ComControl.ComClassicComboBox
    Friend WithEvents txtHyokaE As ComControl.ComEdit
    Friend WithEvents txtHyokaD As ComControl.ComEdit
    Friend WithEvents lblHyokaD As System.Windows.Forms.Label
    Friend WithEvents lblHyokaE As System.Windows.Forms.Label
    Friend WithEvents txtHyokaC As ComControl.ComEdit
    Friend WithEvents txtHyokaB As ComControl.ComEdit
    Friend WithEvents txtHyokaA As ComControl.ComEdit
    Friend WithEvents lblHyokaA As System.Windows.Forms.Label
    Friend WithEvents lblHyokaB As System.Windows.Forms.Label
    Friend WithEvents lblHyokaC As System.Windows.Forms.Label
    Friend WithEvents lblGakHyokaDankai As System.Windows.Forms.Label
    Friend WithEvents cmbHyokaDankai As ComControl.ComClassicComboBox
    Friend WithEvents btnFncRW As ComControl.ComHimaButton
    Friend WithEvents btnDefaultRead As ComControl.ComHimaButton
    Friend WithEvents btnGakiPaste As ComControl.ComHimaButton
    Friend WithEvents btnDown As ComControl.ComButton
    Friend WithEvents btnUp As ComControl.ComButton
    Friend WithEvents rdbDisp2 As ComControl.ComRadioButton
    Friend WithEvents rdbDisp1 As ComControl.ComRadioButton
    Friend WithEvents btnSubjectSettei As ComControl.ComHimaButton
    Friend WithEvents btnDefaultReadC4 As ComControl.ComHimaButton
End Class
