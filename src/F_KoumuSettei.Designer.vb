<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_KoumuSettei
    Inherits ComControl.ComHimaFormB

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnAllInput = New ComControl.ComHimaButton
        Me.btnPasteAyumi = New ComControl.ComHimaButton
        Me.btnPasteJido = New ComControl.ComHimaButton
        Me.btnBunrei = New ComControl.ComHimaButton
        Me.btnBunreiSel = New ComControl.ComHimaButton
        Me.btnBunreiAll = New ComControl.ComHimaButton
        Me.btnPasteNote = New ComControl.ComHimaButton
        Me.pnlMain = New ComControl.ComHimaSubPanel
        Me.pnlMain1 = New ComControl.ComHimaSubPanel
        Me.rdbKoumu11 = New ComControl.ComRadioButton
        Me.rdbKoumu10 = New ComControl.ComRadioButton
        Me.rdbKoumu5 = New ComControl.ComRadioButton
        Me.rdbKoumu9 = New ComControl.ComRadioButton
        Me.rdbKoumu4 = New ComControl.ComRadioButton
        Me.rdbKoumu6 = New ComControl.ComRadioButton
        Me.rdbKoumu8 = New ComControl.ComRadioButton
        Me.rdbKoumu7 = New ComControl.ComRadioButton
        Me.rdbKoumu3 = New ComControl.ComRadioButton
        Me.rdbKoumu2 = New ComControl.ComRadioButton
        Me.rdbKoumu1 = New ComControl.ComRadioButton
        Me.pnlMain2 = New ComControl.ComHimaSubPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblEdit = New System.Windows.Forms.Label
        Me.cmbKumiEx = New ComControl.ComClassicComboBox
        Me.btnDown = New ComControl.ComButton
        Me.btnUp = New ComControl.ComButton
        Me.FpSpread1 = New ComSpread.ComSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Dim InputMap1 As FarPoint.Win.Spread.InputMap
        Dim InputMap2 As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        InputMap1 = New FarPoint.Win.Spread.InputMap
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
        Me.pnlMain.SuspendLayout()
        Me.pnlMain1.SuspendLayout()
        Me.pnlMain2.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.ImageName = "登録して戻る"
        Me.btnClose.Location = New System.Drawing.Point(989, 12)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(854, 12)
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.pnlMain)
        Me.pnlFill.Size = New System.Drawing.Size(1092, 560)
        '
        'cmbSubject
        '
        Me.cmbSubject.Location = New System.Drawing.Point(32, 7)
        '
        'pnlBase
        '
        Me.pnlBase.MinimumSize = New System.Drawing.Size(1118, 620)
        Me.pnlBase.Size = New System.Drawing.Size(1118, 620)
        '
        'picSubject7
        '
        Me.picSubject7.Size = New System.Drawing.Size(1052, 47)
        '
        'picSubject8
        '
        Me.picSubject8.Location = New System.Drawing.Point(1085, 573)
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(744, 7)
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(1002, 7)
        '
        'picSubject9
        '
        Me.picSubject9.Size = New System.Drawing.Size(1052, 526)
        '
        'picSubject2
        '
        Me.picSubject2.Size = New System.Drawing.Size(1052, 47)
        '
        'picSubject3
        '
        Me.picSubject3.Location = New System.Drawing.Point(1085, 0)
        '
        'picSubject5
        '
        Me.picSubject5.Location = New System.Drawing.Point(1085, 47)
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
        'btnAllInput
        '
        Me.btnAllInput.BackColor = System.Drawing.Color.Transparent
        Me.btnAllInput.ImageHeight = 0
        Me.btnAllInput.ImageName = "B_一覧表入力"
        Me.btnAllInput.Location = New System.Drawing.Point(14, 532)
        Me.btnAllInput.Name = "btnAllInput"
        Me.btnAllInput.Size = New System.Drawing.Size(185, 33)
        Me.btnAllInput.TabIndex = 6
        '
        'btnPasteAyumi
        '
        Me.btnPasteAyumi.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteAyumi.ImageHeight = 0
        Me.btnPasteAyumi.ImageName = "通知表評価の貼り付け"
        Me.btnPasteAyumi.Location = New System.Drawing.Point(14, 172)
        Me.btnPasteAyumi.Name = "btnPasteAyumi"
        Me.btnPasteAyumi.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteAyumi.TabIndex = 4
        '
        'btnPasteJido
        '
        Me.btnPasteJido.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteJido.ImageHeight = 0
        Me.btnPasteJido.ImageName = "B_児童情報の貼り付け"
        Me.btnPasteJido.Location = New System.Drawing.Point(14, 129)
        Me.btnPasteJido.Name = "btnPasteJido"
        Me.btnPasteJido.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteJido.TabIndex = 3
        '
        'btnBunrei
        '
        Me.btnBunrei.BackColor = System.Drawing.Color.Transparent
        Me.btnBunrei.ImageHeight = 0
        Me.btnBunrei.ImageName = "文例集を開く"
        Me.btnBunrei.Location = New System.Drawing.Point(14, 86)
        Me.btnBunrei.Name = "btnBunrei"
        Me.btnBunrei.Size = New System.Drawing.Size(185, 33)
        Me.btnBunrei.TabIndex = 2
        '
        'btnBunreiSel
        '
        Me.btnBunreiSel.BackColor = System.Drawing.Color.Transparent
        Me.btnBunreiSel.ImageHeight = 0
        Me.btnBunreiSel.ImageName = "文例集へ登録_選択"
        Me.btnBunreiSel.Location = New System.Drawing.Point(14, 43)
        Me.btnBunreiSel.Name = "btnBunreiSel"
        Me.btnBunreiSel.Size = New System.Drawing.Size(185, 33)
        Me.btnBunreiSel.TabIndex = 1
        '
        'btnBunreiAll
        '
        Me.btnBunreiAll.BackColor = System.Drawing.Color.Transparent
        Me.btnBunreiAll.ImageHeight = 0
        Me.btnBunreiAll.ImageName = "文例集へ登録_全文"
        Me.btnBunreiAll.Location = New System.Drawing.Point(14, 0)
        Me.btnBunreiAll.Name = "btnBunreiAll"
        Me.btnBunreiAll.Size = New System.Drawing.Size(185, 33)
        Me.btnBunreiAll.TabIndex = 0
        '
        'btnPasteNote
        '
        Me.btnPasteNote.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteNote.ImageHeight = 0
        Me.btnPasteNote.ImageName = "B_みまもりノートの貼り付け"
        Me.btnPasteNote.Location = New System.Drawing.Point(14, 215)
        Me.btnPasteNote.Name = "btnPasteNote"
        Me.btnPasteNote.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteNote.TabIndex = 5
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.pnlMain1)
        Me.pnlMain.Controls.Add(Me.pnlMain2)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain.Size = New System.Drawing.Size(1092, 560)
        Me.pnlMain.TabIndex = 0
        Me.pnlMain.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.黄
        '
        'pnlMain1
        '
        Me.pnlMain1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlMain1.Controls.Add(Me.rdbKoumu11)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu10)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu5)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu9)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu4)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu6)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu8)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu7)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu3)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu2)
        Me.pnlMain1.Controls.Add(Me.rdbKoumu1)
        Me.pnlMain1.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlMain1.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain1.Name = "pnlMain1"
        Me.pnlMain1.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain1.Size = New System.Drawing.Size(1092, 107)
        Me.pnlMain1.TabIndex = 0
        Me.pnlMain1.Title = "①　校務支援システムを選択してください。"
        '
        'rdbKoumu11
        '
        Me.rdbKoumu11.AutoSize = True
        Me.rdbKoumu11.CausesValidation = False
        Me.rdbKoumu11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu11.Location = New System.Drawing.Point(44, 80)
        Me.rdbKoumu11.Name = "rdbKoumu11"
        Me.rdbKoumu11.Size = New System.Drawing.Size(185, 19)
        Me.rdbKoumu11.TabIndex = 10
        Me.rdbKoumu11.Text = "Te-Comp@ss（文溪堂）"
        Me.rdbKoumu11.UseVisualStyleBackColor = True
        '
        'rdbKoumu10
        '
        Me.rdbKoumu10.AutoSize = True
        Me.rdbKoumu10.CausesValidation = False
        Me.rdbKoumu10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu10.Location = New System.Drawing.Point(719, 55)
        Me.rdbKoumu10.Name = "rdbKoumu10"
        Me.rdbKoumu10.Size = New System.Drawing.Size(177, 19)
        Me.rdbKoumu10.TabIndex = 9
        Me.rdbKoumu10.Text = "iFuture（東京書籍）"
        Me.rdbKoumu10.UseVisualStyleBackColor = True
        '
        'rdbKoumu5
        '
        Me.rdbKoumu5.AutoSize = True
        Me.rdbKoumu5.CausesValidation = False
        Me.rdbKoumu5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu5.Location = New System.Drawing.Point(177, 30)
        Me.rdbKoumu5.Name = "rdbKoumu5"
        Me.rdbKoumu5.Size = New System.Drawing.Size(241, 19)
        Me.rdbKoumu5.TabIndex = 1
        Me.rdbKoumu5.Text = "School Engine(システムディ)"
        Me.rdbKoumu5.UseVisualStyleBackColor = True
        '
        'rdbKoumu9
        '
        Me.rdbKoumu9.AutoSize = True
        Me.rdbKoumu9.CausesValidation = False
        Me.rdbKoumu9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu9.Location = New System.Drawing.Point(584, 55)
        Me.rdbKoumu9.Name = "rdbKoumu9"
        Me.rdbKoumu9.Size = New System.Drawing.Size(121, 19)
        Me.rdbKoumu9.TabIndex = 6
        Me.rdbKoumu9.Text = "Eduo(たなか)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.rdbKoumu9.UseVisualStyleBackColor = True
        '
        'rdbKoumu4
        '
        Me.rdbKoumu4.AutoSize = True
        Me.rdbKoumu4.CausesValidation = False
        Me.rdbKoumu4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu4.Location = New System.Drawing.Point(323, 80)
        Me.rdbKoumu4.Name = "rdbKoumu4"
        Me.rdbKoumu4.Size = New System.Drawing.Size(137, 19)
        Me.rdbKoumu4.TabIndex = 8
        Me.rdbKoumu4.Text = "その他(横浜市)"
        Me.rdbKoumu4.UseVisualStyleBackColor = True
        '
        'rdbKoumu6
        '
        Me.rdbKoumu6.AutoSize = True
        Me.rdbKoumu6.CausesValidation = False
        Me.rdbKoumu6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu6.Location = New System.Drawing.Point(313, 55)
        Me.rdbKoumu6.Name = "rdbKoumu6"
        Me.rdbKoumu6.Size = New System.Drawing.Size(265, 19)
        Me.rdbKoumu6.TabIndex = 5
        Me.rdbKoumu6.Text = "RYOBI-校支援（両備システムズ）"
        Me.rdbKoumu6.UseVisualStyleBackColor = True
        '
        'rdbKoumu8
        '
        Me.rdbKoumu8.AutoSize = True
        Me.rdbKoumu8.CausesValidation = False
        Me.rdbKoumu8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu8.Location = New System.Drawing.Point(682, 29)
        Me.rdbKoumu8.Name = "rdbKoumu8"
        Me.rdbKoumu8.Size = New System.Drawing.Size(313, 19)
        Me.rdbKoumu8.TabIndex = 3
        Me.rdbKoumu8.Text = "らくらく校務支援システム（エフワン）"
        Me.rdbKoumu8.UseVisualStyleBackColor = True
        '
        'rdbKoumu7
        '
        Me.rdbKoumu7.AutoSize = True
        Me.rdbKoumu7.CausesValidation = False
        Me.rdbKoumu7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu7.Location = New System.Drawing.Point(427, 30)
        Me.rdbKoumu7.Name = "rdbKoumu7"
        Me.rdbKoumu7.Size = New System.Drawing.Size(249, 19)
        Me.rdbKoumu7.TabIndex = 2
        Me.rdbKoumu7.Text = "Clarinet（サイバーリンクス）"
        Me.rdbKoumu7.UseVisualStyleBackColor = True
        '
        'rdbKoumu3
        '
        Me.rdbKoumu3.AutoSize = True
        Me.rdbKoumu3.CausesValidation = False
        Me.rdbKoumu3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu3.Location = New System.Drawing.Point(235, 80)
        Me.rdbKoumu3.Name = "rdbKoumu3"
        Me.rdbKoumu3.Size = New System.Drawing.Size(73, 19)
        Me.rdbKoumu3.TabIndex = 7
        Me.rdbKoumu3.Text = "その他"
        Me.rdbKoumu3.UseVisualStyleBackColor = True
        '
        'rdbKoumu2
        '
        Me.rdbKoumu2.AutoSize = True
        Me.rdbKoumu2.CausesValidation = False
        Me.rdbKoumu2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu2.Location = New System.Drawing.Point(44, 55)
        Me.rdbKoumu2.Name = "rdbKoumu2"
        Me.rdbKoumu2.Size = New System.Drawing.Size(265, 19)
        Me.rdbKoumu2.TabIndex = 4
        Me.rdbKoumu2.Text = "スズキ校務（スズキ教育ソフト）"
        Me.rdbKoumu2.UseVisualStyleBackColor = True
        '
        'rdbKoumu1
        '
        Me.rdbKoumu1.AutoSize = True
        Me.rdbKoumu1.CausesValidation = False
        Me.rdbKoumu1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdbKoumu1.Location = New System.Drawing.Point(44, 30)
        Me.rdbKoumu1.Name = "rdbKoumu1"
        Me.rdbKoumu1.Size = New System.Drawing.Size(137, 19)
        Me.rdbKoumu1.TabIndex = 0
        Me.rdbKoumu1.Text = "C4th（EDUCOM）"
        Me.rdbKoumu1.UseVisualStyleBackColor = True
        '
        'pnlMain2
        '
        Me.pnlMain2.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlMain2.Controls.Add(Me.Label1)
        Me.pnlMain2.Controls.Add(Me.lblEdit)
        Me.pnlMain2.Controls.Add(Me.cmbKumiEx)
        Me.pnlMain2.Controls.Add(Me.btnDown)
        Me.pnlMain2.Controls.Add(Me.btnUp)
        Me.pnlMain2.Controls.Add(Me.FpSpread1)
        Me.pnlMain2.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlMain2.Location = New System.Drawing.Point(0, 102)
        Me.pnlMain2.Name = "pnlMain2"
        Me.pnlMain2.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain2.Size = New System.Drawing.Size(1092, 458)
        Me.pnlMain2.TabIndex = 1
        Me.pnlMain2.Title = "②　生徒管理コードを入力してください。（未設定可）"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(720, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "①C4thの「Excel出力」機能で、児童名と"
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.lblEdit.Location = New System.Drawing.Point(720, 68)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(176, 18)
        Me.lblEdit.TabIndex = 5
        Me.lblEdit.Text = "＜生徒管理コードの登録方法＞"
        '
        'cmbKumiEx
        '
        Me.cmbKumiEx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKumiEx.FirstBrank = False
        Me.cmbKumiEx.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!)
        Me.cmbKumiEx.IntegralHeight = False
        Me.cmbKumiEx.Location = New System.Drawing.Point(44, 38)
        Me.cmbKumiEx.MoveType = ComControl.ComClassicComboBox.遷移タイプ.無し
        Me.cmbKumiEx.Name = "cmbKumiEx"
        Me.cmbKumiEx.Size = New System.Drawing.Size(150, 23)
        Me.cmbKumiEx.TabIndex = 0
        Me.cmbKumiEx.Value = ""
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.SystemColors.Control
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Black
        Me.btnDown.Location = New System.Drawing.Point(680, 275)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(29, 82)
        Me.btnDown.TabIndex = 3
        Me.btnDown.Text = "↓"
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.SystemColors.Control
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Black
        Me.btnUp.Location = New System.Drawing.Point(680, 187)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(29, 82)
        Me.btnUp.TabIndex = 2
        Me.btnUp.Text = "↑"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, ひまわり先生 登録情報"
        Me.FpSpread1.AllowUserToTouchZoom = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BackColor = System.Drawing.Color.LightYellow
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.CellModified = False
        Me.FpSpread1.ClipboardPasteFlg = True
        Me.FpSpread1.ColumnsFromExcel = 2
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.DownKeyAction = ComSpread.ComSpread.移動方向.Ｙ軸正
        Me.FpSpread1.EditCell = Nothing
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.Ｙ軸正
        Me.FpSpread1.EnterMove = True
        Me.FpSpread1.ExcelPaste = False
        Me.FpSpread1.FirstExecActionH = ComSpread.ComSpread.先頭セルアクション.関連
        Me.FpSpread1.FirstExecActionV = ComSpread.ComSpread.先頭セルアクション.関連
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), 1)
        Me.FpSpread1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1.LastExecActionH = ComSpread.ComSpread.最終セルアクション.関連
        Me.FpSpread1.LastExecActionV = ComSpread.ComSpread.最終セルアクション.関連
        Me.FpSpread1.Location = New System.Drawing.Point(44, 67)
        Me.FpSpread1.MoveCellAction = ComSpread.ComSpread.カーソル方向.下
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
        Me.FpSpread1.ShiftTabKeyAction = ComSpread.ComSpread.移動方向.Ｘ軸逆
        Me.FpSpread1.ShowGrippersInEditingStatus = False
        Me.FpSpread1.Size = New System.Drawing.Size(629, 388)
        Me.FpSpread1.SubjectWordWrapEndRow = Nothing
        Me.FpSpread1.SubjectWordWrapPairMoveRow = -1
        Me.FpSpread1.SubjectWordWrapStaRow = Nothing
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.TabKeyAction = ComSpread.ComSpread.移動方向.Ｘ軸正折返し
        Me.FpSpread1.TangenWordWrapEndColumn = Nothing
        Me.FpSpread1.TangenWordWrapStaColumn = Nothing
        Me.FpSpread1.UpKeyAction = ComSpread.ComSpread.移動方向.Ｙ軸逆
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Me.FpSpread1.VerticalScrollBar.TabIndex = 33
        InputMap2.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, System.Windows.Forms.Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap2)
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), "CustomSimpleActionNextEnter")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), "CustomSimpleActionNextTab")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.None), "CustomSimpleActionNextDown")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.None), "CustomSimpleActionNextUp")
        InputMap1.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Shift), "CustomSimpleActionNextShiftTab")
        Me.FpSpread1.SetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused, FarPoint.Win.Spread.OperationMode.Normal, InputMap1)
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 4)
        Me.FpSpread1.SetViewportTopRow(0, 0, 2)
        Me.FpSpread1.SetActiveViewport(0, -1, -1)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 6
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.RowCount = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ColumnSpan = 3
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "ひまわり先生 登録情報"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).RowSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Value = "C4th 登録情報入力"
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Value = "出席番号"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Value = "児童名"
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Lavender
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).Value = "生徒管理コード"
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(System.Drawing.Color.Black))
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ForeColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).Value = "児童名(マッチング確認用)"
        Me.FpSpread1_Sheet1.Cells.Get(1, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnFooter.RowCount = 0
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 36.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 180.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 24.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 10.0!
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 180.0!
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 180.0!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 4
        Me.FpSpread1_Sheet1.FrozenRowCount = 2
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(0).Height = 28.0!
        Me.FpSpread1_Sheet1.Rows.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.FpSpread1_Sheet1.Rows.Get(1).CanFocus = False
        Me.FpSpread1_Sheet1.Rows.Get(1).Height = 28.0!
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'F_KoumuSettei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.EXCELボタン = False
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.GREEN_MAIN
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.校務支援システムの登録
        Me.Name = "F_KoumuSettei"
        Me.Tag = ""
        Me.Title = "校務支援システムの登録"
        Me.UseMaximumButton = False
        Me.キャンセルボタン = True
        Me.全校年度コンボ使用 = False
        Me.全面使用 = True
        Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.なし
        Me.学期コンボ種類 = ComControl.ComHimaFormB.学期種類.なし
        Me.学級コンボ使用 = False
        Me.学級情報使用 = False
        Me.戻るボタン = ComControl.ComHimaFormB.クローズ種類.有り
        Me.教科コンボ使用 = False
        Me.教科フレーム = ComControl.ComHimaFormB.教科フレーム種類.共通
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
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain1.ResumeLayout(False)
        Me.pnlMain1.PerformLayout()
        Me.pnlMain2.ResumeLayout(False)
        Me.pnlMain2.PerformLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnAllInput As ComControl.ComHimaButton
    Friend WithEvents btnPasteAyumi As ComControl.ComHimaButton
    Friend WithEvents btnPasteJido As ComControl.ComHimaButton
    Friend WithEvents btnBunrei As ComControl.ComHimaButton
    Friend WithEvents btnBunreiSel As ComControl.ComHimaButton
    Friend WithEvents btnBunreiAll As ComControl.ComHimaButton
    Friend WithEvents btnPasteNote As ComControl.ComHimaButton
    Friend WithEvents pnlMain As ComControl.ComHimaSubPanel
    Friend WithEvents pnlMain1 As ComControl.ComHimaSubPanel
    Friend WithEvents pnlMain2 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbKoumu3 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu2 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu1 As ComControl.ComRadioButton
    Friend WithEvents btnDown As ComControl.ComButton
    Friend WithEvents btnUp As ComControl.ComButton
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmbKumiEx As ComControl.ComClassicComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEdit As System.Windows.Forms.Label
    Friend WithEvents rdbKoumu4 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu5 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu6 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu8 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu7 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu9 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu11 As ComControl.ComRadioButton
    Friend WithEvents rdbKoumu10 As ComControl.ComRadioButton


End Class
