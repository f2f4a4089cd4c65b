<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_KoumuMenu
    Inherits ComControl.ComHimaFormA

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
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnBunreiAll = New ComControl.ComHimaButton()
        Me.btnBunreiSel = New ComControl.ComHimaButton()
        Me.btnBunrei = New ComControl.ComHimaButton()
        Me.btnPasteJido = New ComControl.ComHimaButton()
        Me.btnPasteAyumi = New ComControl.ComHimaButton()
        Me.btnAllInput = New ComControl.ComHimaButton()
        Me.btnPasteNote = New ComControl.ComHimaButton()
        Me.pnlMenu = New ComControl.ComHimaSubPanel()
        Me.btnMenu11 = New ComControl.ComButton()
        Me.pnlZenkoSetumei = New ComControl.ComHimaPanel()
        Me.pnlZenkoHaikei = New ComControl.ComHimaPanel()
        Me.lblTejun2 = New System.Windows.Forms.Label()
        Me.btnNextTejun = New ComControl.ComHimaButton()
        Me.btnPrevTejun = New ComControl.ComHimaButton()
        Me.lblTejun4 = New System.Windows.Forms.Label()
        Me.lblPage = New System.Windows.Forms.Label()
        Me.lblTejun3 = New System.Windows.Forms.Label()
        Me.lblTejun1 = New System.Windows.Forms.Label()
        Me.ComHimaPicture2 = New ComControl.ComHimaPicture()
        Me.ComHimaPicture1 = New ComControl.ComHimaPicture()
        Me.picBoard = New ComControl.ComHimaPicture()
        Me.btnMenu6 = New ComControl.ComHimaButton()
        Me.btnMenu1 = New ComControl.ComHimaButton()
        Me.btnMenu2 = New ComControl.ComHimaButton()
        Me.picKomoku = New ComControl.ComHimaPicture()
        Me.btnClose = New ComControl.ComHimaButton()
        Me.pnlZenkoSeiseki = New ComControl.ComHimaPanel()
        Me.btnKomoku1 = New ComControl.ComHimaButton()
        Me.btnKomoku2 = New ComControl.ComHimaButton()
        Me.btnKomoku3 = New ComControl.ComHimaButton()
        Me.btnKomoku4 = New ComControl.ComHimaButton()
        Me.btnKomoku5 = New ComControl.ComHimaButton()
        Me.btnKomoku6 = New ComControl.ComHimaButton()
        Me.btnKomoku7 = New ComControl.ComHimaButton()
        Me.pnlMenu.SuspendLayout()
        Me.pnlZenkoSetumei.SuspendLayout()
        Me.pnlZenkoHaikei.SuspendLayout()
        CType(Me.ComHimaPicture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBoard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKomoku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'btnBunreiAll
        '
        Me.btnBunreiAll.BackColor = System.Drawing.Color.Transparent
        Me.btnBunreiAll.ImageName = "文例集へ登録_全文"
        Me.btnBunreiAll.Location = New System.Drawing.Point(14, 0)
        Me.btnBunreiAll.Name = "btnBunreiAll"
        Me.btnBunreiAll.Size = New System.Drawing.Size(185, 33)
        Me.btnBunreiAll.TabIndex = 0
        '
        'btnBunreiSel
        '
        Me.btnBunreiSel.BackColor = System.Drawing.Color.Transparent
        Me.btnBunreiSel.ImageName = "文例集へ登録_選択"
        Me.btnBunreiSel.Location = New System.Drawing.Point(14, 43)
        Me.btnBunreiSel.Name = "btnBunreiSel"
        Me.btnBunreiSel.Size = New System.Drawing.Size(185, 33)
        Me.btnBunreiSel.TabIndex = 1
        '
        'btnBunrei
        '
        Me.btnBunrei.BackColor = System.Drawing.Color.Transparent
        Me.btnBunrei.ImageName = "文例集を開く"
        Me.btnBunrei.Location = New System.Drawing.Point(14, 86)
        Me.btnBunrei.Name = "btnBunrei"
        Me.btnBunrei.Size = New System.Drawing.Size(185, 33)
        Me.btnBunrei.TabIndex = 2
        '
        'btnPasteJido
        '
        Me.btnPasteJido.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteJido.ImageName = "B_児童情報の貼り付け"
        Me.btnPasteJido.Location = New System.Drawing.Point(14, 129)
        Me.btnPasteJido.Name = "btnPasteJido"
        Me.btnPasteJido.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteJido.TabIndex = 3
        '
        'btnPasteAyumi
        '
        Me.btnPasteAyumi.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteAyumi.ImageName = "通知表評価の貼り付け"
        Me.btnPasteAyumi.Location = New System.Drawing.Point(14, 172)
        Me.btnPasteAyumi.Name = "btnPasteAyumi"
        Me.btnPasteAyumi.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteAyumi.TabIndex = 4
        '
        'btnAllInput
        '
        Me.btnAllInput.BackColor = System.Drawing.Color.Transparent
        Me.btnAllInput.ImageName = "B_一覧表入力"
        Me.btnAllInput.Location = New System.Drawing.Point(14, 532)
        Me.btnAllInput.Name = "btnAllInput"
        Me.btnAllInput.Size = New System.Drawing.Size(185, 33)
        Me.btnAllInput.TabIndex = 6
        '
        'btnPasteNote
        '
        Me.btnPasteNote.BackColor = System.Drawing.Color.Transparent
        Me.btnPasteNote.ImageName = "B_みまもりノートの貼り付け"
        Me.btnPasteNote.Location = New System.Drawing.Point(14, 215)
        Me.btnPasteNote.Name = "btnPasteNote"
        Me.btnPasteNote.Size = New System.Drawing.Size(185, 33)
        Me.btnPasteNote.TabIndex = 5
        '
        'pnlMenu
        '
        Me.pnlMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlMenu.Controls.Add(Me.btnMenu11)
        Me.pnlMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMenu.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlMenu.Location = New System.Drawing.Point(0, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMenu.Size = New System.Drawing.Size(1092, 560)
        Me.pnlMenu.TabIndex = 0
        Me.pnlMenu.TitleColor = ComControl.ComHimaSubPanel.タイトルカラー.Brown
        '
        'btnMenu11
        '
        Me.btnMenu11.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnMenu11.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnMenu11.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnMenu11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMenu11.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.0!, System.Drawing.FontStyle.Bold)
        Me.btnMenu11.ForeColor = System.Drawing.Color.Black
        Me.btnMenu11.Location = New System.Drawing.Point(730, 60)
        Me.btnMenu11.Name = "btnMenu11"
        Me.btnMenu11.Size = New System.Drawing.Size(240, 42)
        Me.btnMenu11.TabIndex = 10
        Me.btnMenu11.Text = "基本設定"
        Me.btnMenu11.UseVisualStyleBackColor = False
        '
        'pnlZenkoSetumei
        '
        Me.pnlZenkoSetumei.BackColor = System.Drawing.Color.Transparent
        Me.pnlZenkoSetumei.Controls.Add(Me.pnlZenkoHaikei)
        Me.pnlZenkoSetumei.ImageName = "G_予定確認背景ボード_全校管理"
        Me.pnlZenkoSetumei.Location = New System.Drawing.Point(6, 96)
        Me.pnlZenkoSetumei.Name = "pnlZenkoSetumei"
        Me.pnlZenkoSetumei.Size = New System.Drawing.Size(354, 534)
        Me.pnlZenkoSetumei.TabIndex = 26
        '
        'pnlZenkoHaikei
        '
        Me.pnlZenkoHaikei.BackColor = System.Drawing.Color.Transparent
        Me.pnlZenkoHaikei.Controls.Add(Me.lblTejun2)
        Me.pnlZenkoHaikei.Controls.Add(Me.btnNextTejun)
        Me.pnlZenkoHaikei.Controls.Add(Me.btnPrevTejun)
        Me.pnlZenkoHaikei.Controls.Add(Me.lblTejun4)
        Me.pnlZenkoHaikei.Controls.Add(Me.lblPage)
        Me.pnlZenkoHaikei.Controls.Add(Me.lblTejun3)
        Me.pnlZenkoHaikei.Controls.Add(Me.lblTejun1)
        Me.pnlZenkoHaikei.Controls.Add(Me.ComHimaPicture2)
        Me.pnlZenkoHaikei.Controls.Add(Me.ComHimaPicture1)
        Me.pnlZenkoHaikei.ImageName = "G_予定確認背景紙_全校管理"
        Me.pnlZenkoHaikei.Location = New System.Drawing.Point(15, 51)
        Me.pnlZenkoHaikei.Name = "pnlZenkoHaikei"
        Me.pnlZenkoHaikei.Size = New System.Drawing.Size(322, 464)
        Me.pnlZenkoHaikei.TabIndex = 0
        '
        'lblTejun2
        '
        Me.lblTejun2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTejun2.Location = New System.Drawing.Point(33, 50)
        Me.lblTejun2.Name = "lblTejun2"
        Me.lblTejun2.Size = New System.Drawing.Size(277, 102)
        Me.lblTejun2.TabIndex = 2
        Me.lblTejun2.Text = "国語・算数・社会・理科のテストの" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "成績に基づき、個人・クラス・学年" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ごとの成績を一覧表形式で見ること" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ができます。"
        '
        'btnNextTejun
        '
        Me.btnNextTejun.BackColor = System.Drawing.Color.Transparent
        Me.btnNextTejun.ImageName = "P_利用手順後送り"
        Me.btnNextTejun.Location = New System.Drawing.Point(264, 407)
        Me.btnNextTejun.Name = "btnNextTejun"
        Me.btnNextTejun.Size = New System.Drawing.Size(30, 33)
        Me.btnNextTejun.TabIndex = 4
        '
        'btnPrevTejun
        '
        Me.btnPrevTejun.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevTejun.ImageName = "P_利用手順前送り"
        Me.btnPrevTejun.Location = New System.Drawing.Point(24, 407)
        Me.btnPrevTejun.Name = "btnPrevTejun"
        Me.btnPrevTejun.Size = New System.Drawing.Size(30, 33)
        Me.btnPrevTejun.TabIndex = 3
        '
        'lblTejun4
        '
        Me.lblTejun4.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTejun4.Location = New System.Drawing.Point(31, 178)
        Me.lblTejun4.Name = "lblTejun4"
        Me.lblTejun4.Size = New System.Drawing.Size(278, 224)
        Me.lblTejun4.TabIndex = 2
        Me.lblTejun4.Text = "１２３４５６７８９０１２３４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３" & _
            "４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３" & _
            "４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１２３４５６７８９０１２３４５６"
        '
        'lblPage
        '
        Me.lblPage.AutoSize = True
        Me.lblPage.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblPage.Location = New System.Drawing.Point(138, 412)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(39, 23)
        Me.lblPage.TabIndex = 1
        Me.lblPage.Text = "1/1"
        Me.lblPage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTejun3
        '
        Me.lblTejun3.AutoSize = True
        Me.lblTejun3.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTejun3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblTejun3.Location = New System.Drawing.Point(59, 156)
        Me.lblTejun3.Name = "lblTejun3"
        Me.lblTejun3.Size = New System.Drawing.Size(55, 23)
        Me.lblTejun3.TabIndex = 1
        Me.lblTejun3.Text = "手順１"
        '
        'lblTejun1
        '
        Me.lblTejun1.AutoSize = True
        Me.lblTejun1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTejun1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblTejun1.Location = New System.Drawing.Point(56, 25)
        Me.lblTejun1.Name = "lblTejun1"
        Me.lblTejun1.Size = New System.Drawing.Size(70, 23)
        Me.lblTejun1.TabIndex = 1
        Me.lblTejun1.Text = "成績管理"
        '
        'ComHimaPicture2
        '
        Me.ComHimaPicture2.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPicture2.FontSize = 9.0!
        Me.ComHimaPicture2.ImageName = "P_タイトルまる_オレンジ"
        Me.ComHimaPicture2.Location = New System.Drawing.Point(36, 159)
        Me.ComHimaPicture2.Name = "ComHimaPicture2"
        Me.ComHimaPicture2.Size = New System.Drawing.Size(15, 15)
        Me.ComHimaPicture2.TabIndex = 0
        Me.ComHimaPicture2.TabStop = False
        Me.ComHimaPicture2.イメージ固定 = False
        '
        'ComHimaPicture1
        '
        Me.ComHimaPicture1.BackColor = System.Drawing.Color.Transparent
        Me.ComHimaPicture1.FontSize = 9.0!
        Me.ComHimaPicture1.ImageName = "P_タイトルまる_オレンジ"
        Me.ComHimaPicture1.Location = New System.Drawing.Point(37, 28)
        Me.ComHimaPicture1.Name = "ComHimaPicture1"
        Me.ComHimaPicture1.Size = New System.Drawing.Size(15, 15)
        Me.ComHimaPicture1.TabIndex = 0
        Me.ComHimaPicture1.TabStop = False
        Me.ComHimaPicture1.イメージ固定 = False
        '
        'picBoard
        '
        Me.picBoard.BackColor = System.Drawing.Color.Transparent
        Me.picBoard.FontSize = 9.0!
        Me.picBoard.ImageName = "黒板"
        Me.picBoard.InitialImage = Nothing
        Me.picBoard.Location = New System.Drawing.Point(362, 96)
        Me.picBoard.Name = "picBoard"
        Me.picBoard.Size = New System.Drawing.Size(774, 525)
        Me.picBoard.TabIndex = 27
        Me.picBoard.TabStop = False
        Me.picBoard.イメージ固定 = False
        '
        'btnMenu6
        '
        Me.btnMenu6.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu6.CheckButton = True
        Me.btnMenu6.ImageName = "基本設定"
        Me.btnMenu6.Location = New System.Drawing.Point(629, 168)
        Me.btnMenu6.Name = "btnMenu6"
        Me.btnMenu6.Size = New System.Drawing.Size(120, 171)
        Me.btnMenu6.TabIndex = 30
        Me.btnMenu6.Tag = "6"
        '
        'btnMenu1
        '
        Me.btnMenu1.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu1.CheckButton = True
        Me.btnMenu1.ImageName = "得点_通知表"
        Me.btnMenu1.Location = New System.Drawing.Point(389, 168)
        Me.btnMenu1.Name = "btnMenu1"
        Me.btnMenu1.Size = New System.Drawing.Size(121, 171)
        Me.btnMenu1.TabIndex = 29
        Me.btnMenu1.Tag = "1"
        '
        'btnMenu2
        '
        Me.btnMenu2.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu2.CheckButton = True
        Me.btnMenu2.ImageName = "指導要録"
        Me.btnMenu2.Location = New System.Drawing.Point(509, 168)
        Me.btnMenu2.Name = "btnMenu2"
        Me.btnMenu2.Size = New System.Drawing.Size(120, 171)
        Me.btnMenu2.TabIndex = 28
        Me.btnMenu2.Tag = "2"
        '
        'picKomoku
        '
        Me.picKomoku.BackColor = System.Drawing.Color.Transparent
        Me.picKomoku.FontSize = 9.0!
        Me.picKomoku.ImageName = "小項目枠_1"
        Me.picKomoku.Location = New System.Drawing.Point(408, 328)
        Me.picKomoku.Name = "picKomoku"
        Me.picKomoku.Size = New System.Drawing.Size(681, 248)
        Me.picKomoku.TabIndex = 31
        Me.picKomoku.TabStop = False
        Me.picKomoku.イメージ固定 = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.ImageName = "メニューに戻る"
        Me.btnClose.Location = New System.Drawing.Point(985, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(139, 33)
        Me.btnClose.TabIndex = 32
        '
        'pnlZenkoSeiseki
        '
        Me.pnlZenkoSeiseki.BackColor = System.Drawing.Color.Transparent
        Me.pnlZenkoSeiseki.ImageName = "テキスト_ブレス"
        Me.pnlZenkoSeiseki.Location = New System.Drawing.Point(406, 123)
        Me.pnlZenkoSeiseki.Name = "pnlZenkoSeiseki"
        Me.pnlZenkoSeiseki.Size = New System.Drawing.Size(402, 55)
        Me.pnlZenkoSeiseki.TabIndex = 33
        '
        'btnKomoku1
        '
        Me.btnKomoku1.BackColor = System.Drawing.Color.Transparent
        Me.btnKomoku1.ImageName = "単元テスト_単元別入力"
        Me.btnKomoku1.Location = New System.Drawing.Point(428, 362)
        Me.btnKomoku1.Name = "btnKomoku1"
        Me.btnKomoku1.Size = New System.Drawing.Size(306, 33)
        Me.btnKomoku1.TabIndex = 34
        '
        'btnKomoku2
        '
        Me.btnKomoku2.BackColor = System.Drawing.Color.Transparent
        Me.btnKomoku2.ImageName = "単元テスト_単元別入力"
        Me.btnKomoku2.Location = New System.Drawing.Point(428, 405)
        Me.btnKomoku2.Name = "btnKomoku2"
        Me.btnKomoku2.Size = New System.Drawing.Size(306, 33)
        Me.btnKomoku2.TabIndex = 34
        '
        'btnKomoku3
        '
        Me.btnKomoku3.BackColor = System.Drawing.Color.Transparent
        Me.btnKomoku3.ImageName = "単元テスト_単元別入力"
        Me.btnKomoku3.Location = New System.Drawing.Point(428, 448)
        Me.btnKomoku3.Name = "btnKomoku3"
        Me.btnKomoku3.Size = New System.Drawing.Size(306, 33)
        Me.btnKomoku3.TabIndex = 34
        '
        'btnKomoku4
        '
        Me.btnKomoku4.BackColor = System.Drawing.Color.Transparent
        Me.btnKomoku4.ImageName = "単元テスト_単元別入力"
        Me.btnKomoku4.Location = New System.Drawing.Point(428, 491)
        Me.btnKomoku4.Name = "btnKomoku4"
        Me.btnKomoku4.Size = New System.Drawing.Size(306, 33)
        Me.btnKomoku4.TabIndex = 34
        '
        'btnKomoku5
        '
        Me.btnKomoku5.BackColor = System.Drawing.Color.Transparent
        Me.btnKomoku5.ImageName = "単元テスト_単元別入力"
        Me.btnKomoku5.Location = New System.Drawing.Point(762, 362)
        Me.btnKomoku5.Name = "btnKomoku5"
        Me.btnKomoku5.Size = New System.Drawing.Size(306, 33)
        Me.btnKomoku5.TabIndex = 34
        '
        'btnKomoku6
        '
        Me.btnKomoku6.BackColor = System.Drawing.Color.Transparent
        Me.btnKomoku6.ImageName = "単元テスト_単元別入力"
        Me.btnKomoku6.Location = New System.Drawing.Point(762, 405)
        Me.btnKomoku6.Name = "btnKomoku6"
        Me.btnKomoku6.Size = New System.Drawing.Size(306, 33)
        Me.btnKomoku6.TabIndex = 34
        '
        'btnKomoku7
        '
        Me.btnKomoku7.BackColor = System.Drawing.Color.Transparent
        Me.btnKomoku7.ImageName = "単元テスト_単元別入力"
        Me.btnKomoku7.Location = New System.Drawing.Point(762, 448)
        Me.btnKomoku7.Name = "btnKomoku7"
        Me.btnKomoku7.Size = New System.Drawing.Size(306, 33)
        Me.btnKomoku7.TabIndex = 34
        '
        'F_KoumuMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 689)
        Me.Controls.Add(Me.btnKomoku7)
        Me.Controls.Add(Me.btnKomoku6)
        Me.Controls.Add(Me.btnKomoku5)
        Me.Controls.Add(Me.btnKomoku4)
        Me.Controls.Add(Me.btnKomoku3)
        Me.Controls.Add(Me.btnKomoku2)
        Me.Controls.Add(Me.btnKomoku1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.picKomoku)
        Me.Controls.Add(Me.btnMenu6)
        Me.Controls.Add(Me.btnMenu1)
        Me.Controls.Add(Me.btnMenu2)
        Me.Controls.Add(Me.pnlZenkoSetumei)
        Me.Controls.Add(Me.pnlZenkoSeiseki)
        Me.Controls.Add(Me.picBoard)
        Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.Label
        Me.ImageName = "メインメニュー背景"
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 728)
        Me.MenuNo = ComShare.CS.clsCst.メニューNO.校務支援システム
        Me.Name = "F_KoumuMenu"
        Me.Opacity = 1.0R
        Me.Tag = ""
        Me.Text = "ひまわり先生"
        Me.Title = "校務支援システム連携"
        Me.UseMaximumButton = False
        Me.タイトル = ComControl.ComHimaForm.タイトル種類.校務支援システム
        Me.ヘルプボタン = False
        Me.Controls.SetChildIndex(Me.picBoard, 0)
        Me.Controls.SetChildIndex(Me.pnlZenkoSeiseki, 0)
        Me.Controls.SetChildIndex(Me.pnlZenkoSetumei, 0)
        Me.Controls.SetChildIndex(Me.btnMenu2, 0)
        Me.Controls.SetChildIndex(Me.btnMenu1, 0)
        Me.Controls.SetChildIndex(Me.btnMenu6, 0)
        Me.Controls.SetChildIndex(Me.picKomoku, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.btnKomoku1, 0)
        Me.Controls.SetChildIndex(Me.btnKomoku2, 0)
        Me.Controls.SetChildIndex(Me.btnKomoku3, 0)
        Me.Controls.SetChildIndex(Me.btnKomoku4, 0)
        Me.Controls.SetChildIndex(Me.btnKomoku5, 0)
        Me.Controls.SetChildIndex(Me.btnKomoku6, 0)
        Me.Controls.SetChildIndex(Me.btnKomoku7, 0)
        Me.pnlMenu.ResumeLayout(False)
        Me.pnlZenkoSetumei.ResumeLayout(False)
        Me.pnlZenkoHaikei.ResumeLayout(False)
        Me.pnlZenkoHaikei.PerformLayout()
        CType(Me.ComHimaPicture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComHimaPicture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBoard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKomoku, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents pnlMenu As ComControl.ComHimaSubPanel
    Friend WithEvents btnMenu11 As ComControl.ComButton
    Friend WithEvents pnlZenkoSetumei As ComControl.ComHimaPanel
    Friend WithEvents pnlZenkoHaikei As ComControl.ComHimaPanel
    Friend WithEvents lblTejun2 As System.Windows.Forms.Label
    Friend WithEvents btnNextTejun As ComControl.ComHimaButton
    Friend WithEvents btnPrevTejun As ComControl.ComHimaButton
    Friend WithEvents lblTejun4 As System.Windows.Forms.Label
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents lblTejun3 As System.Windows.Forms.Label
    Friend WithEvents lblTejun1 As System.Windows.Forms.Label
    Friend WithEvents ComHimaPicture2 As ComControl.ComHimaPicture
    Friend WithEvents ComHimaPicture1 As ComControl.ComHimaPicture
    Friend WithEvents picBoard As ComControl.ComHimaPicture
    Friend WithEvents btnMenu6 As ComControl.ComHimaButton
    Friend WithEvents btnMenu1 As ComControl.ComHimaButton
    Friend WithEvents btnMenu2 As ComControl.ComHimaButton
    Friend WithEvents picKomoku As ComControl.ComHimaPicture
    Friend WithEvents btnClose As ComControl.ComHimaButton
    Friend WithEvents pnlZenkoSeiseki As ComControl.ComHimaPanel
    Friend WithEvents btnKomoku1 As ComControl.ComHimaButton
    Friend WithEvents btnKomoku2 As ComControl.ComHimaButton
    Friend WithEvents btnKomoku3 As ComControl.ComHimaButton
    Friend WithEvents btnKomoku4 As ComControl.ComHimaButton
    Friend WithEvents btnKomoku5 As ComControl.ComHimaButton
    Friend WithEvents btnKomoku6 As ComControl.ComHimaButton
    Friend WithEvents btnKomoku7 As ComControl.ComHimaButton
End Class
