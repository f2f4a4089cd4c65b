<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_PrintSetteiEduoSido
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_PrintSetteiEduoSido))
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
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
        Me.pnlFnc4 = New ComControl.ComHimaSubPanel()
        Me.rdbType2 = New ComControl.ComRadioButton()
        Me.rdbType1 = New ComControl.ComRadioButton()
        Me.ComHimaSubPanel1 = New ComControl.ComHimaSubPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtKodo10 = New ComControl.ComEditEx()
        Me.txtKodo9 = New ComControl.ComEditEx()
        Me.txtKodo8 = New ComControl.ComEditEx()
        Me.txtKodo7 = New ComControl.ComEditEx()
        Me.txtKodo6 = New ComControl.ComEditEx()
        Me.txtKodo5 = New ComControl.ComEditEx()
        Me.txtKodo4 = New ComControl.ComEditEx()
        Me.txtKodo3 = New ComControl.ComEditEx()
        Me.txtKodo2 = New ComControl.ComEditEx()
        Me.txtKodo1 = New ComControl.ComEditEx()
        Me.pnlFnc5 = New ComControl.ComHimaSubPanel()
        Me.btnSelectJido = New ComControl.ComButton()
        Me.chkJidoSelect = New ComControl.ComCheckBox()
        Me.pnlBottom.SuspendLayout()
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
        Me.pnlFnc4.SuspendLayout()
        Me.ComHimaSubPanel1.SuspendLayout()
        Me.pnlFnc5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 639)
        Me.pnlBottom.Size = New System.Drawing.Size(479, 63)
        Me.pnlBottom.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(106, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(259, 16)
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
        Me.pnlFnc1.Location = New System.Drawing.Point(4, 113)
        Me.pnlFnc1.Name = "pnlFnc1"
        Me.pnlFnc1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc1.Size = New System.Drawing.Size(362, 152)
        Me.pnlFnc1.TabIndex = 1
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
        Me.txtHyotei1.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyotei1.Name = "txtHyotei1"
        Me.txtHyotei1.NoChangeBackColor = False
        Me.txtHyotei1.ScrollBarControl = True
        Me.txtHyotei1.ShowContextMenu = False
        Me.txtHyotei1.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei1.TabIndex = 9
        Me.txtHyotei1.TagSave = False
        Me.txtHyotei1.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyotei1.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei1.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyotei1.WordWrap = False
        Me.txtHyotei1.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyotei2.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyotei2.Name = "txtHyotei2"
        Me.txtHyotei2.NoChangeBackColor = False
        Me.txtHyotei2.ScrollBarControl = True
        Me.txtHyotei2.ShowContextMenu = False
        Me.txtHyotei2.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei2.TabIndex = 8
        Me.txtHyotei2.TagSave = False
        Me.txtHyotei2.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyotei2.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei2.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyotei2.WordWrap = False
        Me.txtHyotei2.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyotei3.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyotei3.Name = "txtHyotei3"
        Me.txtHyotei3.NoChangeBackColor = False
        Me.txtHyotei3.ScrollBarControl = True
        Me.txtHyotei3.ShowContextMenu = False
        Me.txtHyotei3.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei3.TabIndex = 7
        Me.txtHyotei3.TagSave = False
        Me.txtHyotei3.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyotei3.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei3.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyotei3.WordWrap = False
        Me.txtHyotei3.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyotei4.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyotei4.Name = "txtHyotei4"
        Me.txtHyotei4.NoChangeBackColor = False
        Me.txtHyotei4.ScrollBarControl = True
        Me.txtHyotei4.ShowContextMenu = False
        Me.txtHyotei4.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei4.TabIndex = 6
        Me.txtHyotei4.TagSave = False
        Me.txtHyotei4.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyotei4.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei4.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyotei4.WordWrap = False
        Me.txtHyotei4.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyotei5.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyotei5.Name = "txtHyotei5"
        Me.txtHyotei5.NoChangeBackColor = False
        Me.txtHyotei5.ScrollBarControl = True
        Me.txtHyotei5.ShowContextMenu = False
        Me.txtHyotei5.Size = New System.Drawing.Size(49, 22)
        Me.txtHyotei5.TabIndex = 5
        Me.txtHyotei5.TagSave = False
        Me.txtHyotei5.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyotei5.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyotei5.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyotei5.WordWrap = False
        Me.txtHyotei5.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyokaE.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyokaE.Name = "txtHyokaE"
        Me.txtHyokaE.NoChangeBackColor = False
        Me.txtHyokaE.ScrollBarControl = True
        Me.txtHyokaE.ShowContextMenu = False
        Me.txtHyokaE.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaE.TabIndex = 4
        Me.txtHyokaE.TagSave = False
        Me.txtHyokaE.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaE.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaE.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyokaE.WordWrap = False
        Me.txtHyokaE.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyokaD.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyokaD.Name = "txtHyokaD"
        Me.txtHyokaD.NoChangeBackColor = False
        Me.txtHyokaD.ScrollBarControl = True
        Me.txtHyokaD.ShowContextMenu = False
        Me.txtHyokaD.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaD.TabIndex = 3
        Me.txtHyokaD.TagSave = False
        Me.txtHyokaD.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaD.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaD.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyokaD.WordWrap = False
        Me.txtHyokaD.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyokaC.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyokaC.Name = "txtHyokaC"
        Me.txtHyokaC.NoChangeBackColor = False
        Me.txtHyokaC.ScrollBarControl = True
        Me.txtHyokaC.ShowContextMenu = False
        Me.txtHyokaC.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaC.TabIndex = 2
        Me.txtHyokaC.TagSave = False
        Me.txtHyokaC.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaC.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaC.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyokaC.WordWrap = False
        Me.txtHyokaC.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyokaB.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyokaB.Name = "txtHyokaB"
        Me.txtHyokaB.NoChangeBackColor = False
        Me.txtHyokaB.ScrollBarControl = True
        Me.txtHyokaB.ShowContextMenu = False
        Me.txtHyokaB.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaB.TabIndex = 1
        Me.txtHyokaB.TagSave = False
        Me.txtHyokaB.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaB.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaB.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyokaB.WordWrap = False
        Me.txtHyokaB.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        Me.txtHyokaA.MoveType = ComControl.ComEdit.遷移タイプ.EnterとTabとCursor
        Me.txtHyokaA.Name = "txtHyokaA"
        Me.txtHyokaA.NoChangeBackColor = False
        Me.txtHyokaA.ScrollBarControl = True
        Me.txtHyokaA.ShowContextMenu = False
        Me.txtHyokaA.Size = New System.Drawing.Size(49, 22)
        Me.txtHyokaA.TabIndex = 0
        Me.txtHyokaA.TagSave = False
        Me.txtHyokaA.TextHAlign = GrapeCity.Win.Input.Interop.AlignHorizontal.Left
        Me.txtHyokaA.TextMargins = New GrapeCity.Win.Input.Interop.Margins(0, 0, 0, 0)
        Me.txtHyokaA.TextVAlign = GrapeCity.Win.Input.Interop.AlignVertical.Center
        Me.txtHyokaA.WordWrap = False
        Me.txtHyokaA.WrapMode = GrapeCity.Win.Input.Interop.WrapMode.NoWrap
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
        'pnlFnc4
        '
        Me.pnlFnc4.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc4.Controls.Add(Me.rdbType2)
        Me.pnlFnc4.Controls.Add(Me.rdbType1)
        Me.pnlFnc4.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc4.Location = New System.Drawing.Point(4, 38)
        Me.pnlFnc4.Name = "pnlFnc4"
        Me.pnlFnc4.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc4.Size = New System.Drawing.Size(362, 83)
        Me.pnlFnc4.TabIndex = 0
        Me.pnlFnc4.Title = "出力形式の選択"
        '
        'rdbType2
        '
        Me.rdbType2.AutoSize = True
        Me.rdbType2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbType2.Location = New System.Drawing.Point(41, 64)
        Me.rdbType2.Name = "rdbType2"
        Me.rdbType2.Size = New System.Drawing.Size(95, 17)
        Me.rdbType2.TabIndex = 0
        Me.rdbType2.Text = "行動の記録"
        Me.rdbType2.UseVisualStyleBackColor = True
        '
        'rdbType1
        '
        Me.rdbType1.AutoSize = True
        Me.rdbType1.Checked = True
        Me.rdbType1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.rdbType1.Location = New System.Drawing.Point(41, 39)
        Me.rdbType1.Name = "rdbType1"
        Me.rdbType1.Size = New System.Drawing.Size(95, 17)
        Me.rdbType1.TabIndex = 0
        Me.rdbType1.TabStop = True
        Me.rdbType1.Text = "学習の記録"
        Me.rdbType1.UseVisualStyleBackColor = True
        '
        'ComHimaSubPanel1
        '
        Me.ComHimaSubPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ComHimaSubPanel1.Controls.Add(Me.Label10)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label9)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label8)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label7)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label6)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label5)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label4)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label1)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label2)
        Me.ComHimaSubPanel1.Controls.Add(Me.Label3)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo10)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo9)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo8)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo7)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo6)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo5)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo4)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo3)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo2)
        Me.ComHimaSubPanel1.Controls.Add(Me.txtKodo1)
        Me.ComHimaSubPanel1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.ComHimaSubPanel1.Location = New System.Drawing.Point(4, 306)
        Me.ComHimaSubPanel1.Name = "ComHimaSubPanel1"
        Me.ComHimaSubPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.ComHimaSubPanel1.Size = New System.Drawing.Size(479, 321)
        Me.ComHimaSubPanel1.TabIndex = 4
        Me.ComHimaSubPanel1.Title = "行動の記録の設定"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label10.Location = New System.Drawing.Point(21, 289)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(172, 22)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "公共心・公徳心："
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label9.Location = New System.Drawing.Point(21, 261)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(172, 22)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "公正・公平："
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label8.Location = New System.Drawing.Point(21, 233)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(172, 22)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "勤労・奉仕："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label7.Location = New System.Drawing.Point(21, 205)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(172, 22)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "生命尊重・自然愛護："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label6.Location = New System.Drawing.Point(21, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(172, 22)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "思いやり・協力："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label5.Location = New System.Drawing.Point(21, 149)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(172, 22)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "創意工夫："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label4.Location = New System.Drawing.Point(21, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(172, 22)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "責任感："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label1.Location = New System.Drawing.Point(21, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(172, 22)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "基本的な生活習慣："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label2.Location = New System.Drawing.Point(21, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 22)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "健康・体力の向上："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.Label3.Location = New System.Drawing.Point(21, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(172, 22)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "自主・自律："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtKodo10
        '
        Me.txtKodo10.BackColor = System.Drawing.Color.White
        Me.txtKodo10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo10.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo10.Location = New System.Drawing.Point(200, 289)
        Me.txtKodo10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo10.MaxLength = 12
        Me.txtKodo10.MultiLine = False
        Me.txtKodo10.Name = "txtKodo10"
        Me.txtKodo10.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo10.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo10.TabIndex = 29
        '
        'txtKodo9
        '
        Me.txtKodo9.BackColor = System.Drawing.Color.White
        Me.txtKodo9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo9.Location = New System.Drawing.Point(200, 261)
        Me.txtKodo9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo9.MaxLength = 12
        Me.txtKodo9.MultiLine = False
        Me.txtKodo9.Name = "txtKodo9"
        Me.txtKodo9.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo9.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo9.TabIndex = 28
        '
        'txtKodo8
        '
        Me.txtKodo8.BackColor = System.Drawing.Color.White
        Me.txtKodo8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo8.Location = New System.Drawing.Point(200, 233)
        Me.txtKodo8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo8.MaxLength = 12
        Me.txtKodo8.MultiLine = False
        Me.txtKodo8.Name = "txtKodo8"
        Me.txtKodo8.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo8.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo8.TabIndex = 27
        '
        'txtKodo7
        '
        Me.txtKodo7.BackColor = System.Drawing.Color.White
        Me.txtKodo7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo7.Location = New System.Drawing.Point(200, 205)
        Me.txtKodo7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo7.MaxLength = 12
        Me.txtKodo7.MultiLine = False
        Me.txtKodo7.Name = "txtKodo7"
        Me.txtKodo7.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo7.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo7.TabIndex = 26
        '
        'txtKodo6
        '
        Me.txtKodo6.BackColor = System.Drawing.Color.White
        Me.txtKodo6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo6.Location = New System.Drawing.Point(200, 177)
        Me.txtKodo6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo6.MaxLength = 12
        Me.txtKodo6.MultiLine = False
        Me.txtKodo6.Name = "txtKodo6"
        Me.txtKodo6.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo6.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo6.TabIndex = 25
        '
        'txtKodo5
        '
        Me.txtKodo5.BackColor = System.Drawing.Color.White
        Me.txtKodo5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo5.Location = New System.Drawing.Point(200, 149)
        Me.txtKodo5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo5.MaxLength = 12
        Me.txtKodo5.MultiLine = False
        Me.txtKodo5.Name = "txtKodo5"
        Me.txtKodo5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo5.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo5.TabIndex = 24
        '
        'txtKodo4
        '
        Me.txtKodo4.BackColor = System.Drawing.Color.White
        Me.txtKodo4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo4.Location = New System.Drawing.Point(200, 121)
        Me.txtKodo4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo4.MaxLength = 12
        Me.txtKodo4.MultiLine = False
        Me.txtKodo4.Name = "txtKodo4"
        Me.txtKodo4.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo4.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo4.TabIndex = 23
        '
        'txtKodo3
        '
        Me.txtKodo3.BackColor = System.Drawing.Color.White
        Me.txtKodo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo3.Location = New System.Drawing.Point(200, 93)
        Me.txtKodo3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo3.MaxLength = 12
        Me.txtKodo3.MultiLine = False
        Me.txtKodo3.Name = "txtKodo3"
        Me.txtKodo3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo3.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo3.TabIndex = 12
        '
        'txtKodo2
        '
        Me.txtKodo2.BackColor = System.Drawing.Color.White
        Me.txtKodo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo2.Location = New System.Drawing.Point(200, 65)
        Me.txtKodo2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo2.MaxLength = 12
        Me.txtKodo2.MultiLine = False
        Me.txtKodo2.Name = "txtKodo2"
        Me.txtKodo2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo2.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo2.TabIndex = 11
        '
        'txtKodo1
        '
        Me.txtKodo1.BackColor = System.Drawing.Color.White
        Me.txtKodo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKodo1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKodo1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtKodo1.Location = New System.Drawing.Point(200, 37)
        Me.txtKodo1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKodo1.MaxLength = 12
        Me.txtKodo1.MultiLine = False
        Me.txtKodo1.Name = "txtKodo1"
        Me.txtKodo1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKodo1.Size = New System.Drawing.Size(256, 22)
        Me.txtKodo1.TabIndex = 10
        '
        'pnlFnc5
        '
        Me.pnlFnc5.ArrangeValue = 10
        Me.pnlFnc5.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc5.Controls.Add(Me.btnSelectJido)
        Me.pnlFnc5.Controls.Add(Me.chkJidoSelect)
        Me.pnlFnc5.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc5.Location = New System.Drawing.Point(4, 241)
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
        Me.chkJidoSelect.MoveType = ComControl.ComCheckBox.遷移タイプ.EnterとTabとCursor
        Me.chkJidoSelect.Name = "chkJidoSelect"
        Me.chkJidoSelect.Size = New System.Drawing.Size(96, 17)
        Me.chkJidoSelect.TabIndex = 9
        Me.chkJidoSelect.Text = "児童を選択"
        Me.chkJidoSelect.UseVisualStyleBackColor = True
        '
        'F_PrintSetteiEduoSido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(487, 706)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc5)
        Me.Controls.Add(Me.ComHimaSubPanel1)
        Me.Controls.Add(Me.pnlFnc4)
        Me.Controls.Add(Me.pnlFnc1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconImage = "アイコン_印刷"
        Me.Name = "F_PrintSetteiEduoSido"
        Me.Text = "出力の設定"
        Me.TitleString = "出力の設定"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc1, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc4, 0)
        Me.Controls.SetChildIndex(Me.ComHimaSubPanel1, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc5, 0)
        Me.pnlBottom.ResumeLayout(False)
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
        Me.pnlFnc4.ResumeLayout(False)
        Me.pnlFnc4.PerformLayout()
        Me.ComHimaSubPanel1.ResumeLayout(False)
        Me.pnlFnc5.ResumeLayout(False)
        Me.pnlFnc5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GcShortcut1 As GrapeCity.Win.Editors.GcShortcut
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
    Friend WithEvents pnlFnc4 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbType2 As ComControl.ComRadioButton
    Friend WithEvents rdbType1 As ComControl.ComRadioButton
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtKodo10 As ComControl.ComEditEx
    Friend WithEvents txtKodo9 As ComControl.ComEditEx
    Friend WithEvents txtKodo8 As ComControl.ComEditEx
    Friend WithEvents txtKodo7 As ComControl.ComEditEx
    Friend WithEvents txtKodo6 As ComControl.ComEditEx
    Friend WithEvents txtKodo5 As ComControl.ComEditEx
    Friend WithEvents txtKodo4 As ComControl.ComEditEx
    Friend WithEvents txtKodo3 As ComControl.ComEditEx
    Friend WithEvents txtKodo2 As ComControl.ComEditEx
    Friend WithEvents txtKodo1 As ComControl.ComEditEx
    Friend WithEvents pnlFnc5 As ComControl.ComHimaSubPanel
    Friend WithEvents btnSelectJido As ComControl.ComButton
    Friend WithEvents chkJidoSelect As ComControl.ComCheckBox
End Class
