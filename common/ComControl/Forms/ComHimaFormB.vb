Namespace ComControl

    ''' <summary>
    ''' The base of the entry screens. Under the title band: the standard buttons (戻る, キャンセル
    ''' or 上書き, Excel), the class combo, and pnlBase, whose top row carries the year, grade, class,
    ''' term and subject combos and whose frame (picSubject1..9) holds pnlFill, where the screen puts
    ''' its grid. pnlRight at the right holds the screen's own buttons.
    '''
    ''' Loading runs PreInitialDataClass, fills the combos from the teacher's data (setting the
    ''' globals G_ClassId, G_Nen, G_Gaki, G_SubjectCd to what they show), reads the teacher data C_TCN
    ''' and the class data C_CL, then ModuleInitialize and ProcSearch(初期表示), all with _LoadFlag on.
    ''' A combo changed by the user asks its Pre hook first (False keeps the old choice), then sets
    ''' the global, reloads what depends on it, calls the Post hook and ProcSearch(再表示).
    ''' </summary>
    Partial Public Class ComHimaFormB
        Inherits ComHimaForm

#Region "列挙"
        ''' <summary>Why ProcSearch is called.</summary>
        Public Enum 画面表示理由
            初期表示 = 0
            画面初期表示 = 1
            再表示 = 2
            検索 = 3
            処理後再表示 = 4
            その他 = 5
        End Enum

        ''' <summary>The kind of the cancel button: 通常 closes without saving, 上書き saves and stays.</summary>
        Public Enum キャンセル種類
            通常
            上書き
            上書きボタン
        End Enum

        Public Enum クローズ種類
            有り
            なし
        End Enum

        ''' <summary>The print kind of the screen (the screens print through their own list buttons).</summary>
        Public Enum 印刷種類
            なし
            非表示
            標準
            Excel出力
            ファンクション
            一覧印刷
            所見一覧印刷
        End Enum

        ''' <summary>
        ''' What the term combo lists: なし hides it, 年間のみ lists the whole year (9) alone, every
        ''' other kind the terms of the school's term system followed by the whole year.
        ''' </summary>
        Public Enum 学期種類
            なし
            空白
            学期
            全て
            全期
            年間のみ
            ファンクション
            一学期
            外国人
        End Enum

        ''' <summary>The look of the frame around pnlFill.</summary>
        Public Enum 教科フレーム種類
            通常
            有り
            共通
            ラベル
            総合所見
            空白
        End Enum
#End Region

#Region "コントロール"
        Public WithEvents btnClose As ComHimaButton
        Public WithEvents btnCancel As ComHimaButton
        Public WithEvents btnExcel As ComHimaButton
        Public WithEvents btnPrint As ComHimaButton
        Public WithEvents cmbClass As 選択コンボ
        Public WithEvents cmbNendo As 選択コンボ
        Public WithEvents cmbNen As 学年コンボ
        Public WithEvents cmbKumi As 選択コンボ
        Public WithEvents cmbGaki As 選択コンボ
        Public WithEvents cmbSubject As 教科コンボ
        Public WithEvents pnlBase As Panel
        Public WithEvents pnlFill As Panel
        Public WithEvents pnlRight As 右パネル
        Public WithEvents pnlOther As Panel
        Public picSubject1 As ComHimaPicture
        Public picSubject2 As ComHimaPicture
        Public picSubject3 As ComHimaPicture
        Public picSubject4 As ComHimaPicture
        Public picSubject5 As ComHimaPicture
        Public picSubject6 As ComHimaPicture
        Public picSubject7 As ComHimaPicture
        Public picSubject8 As ComHimaPicture
        Public picSubject9 As ComHimaPicture
#End Region

#Region "データ"
        ''' <summary>True while the screen is built, loading or refilling itself; the screens' handlers skip their work then.</summary>
        Protected _LoadFlag As Boolean = True
        ''' <summary>The grade chosen in cmbNen.</summary>
        Protected _Nen As Integer

        ''' <summary>The teacher data of the grade G_Nen.</summary>
        Public Property C_TCN As ComTeacher.TCN
        ''' <summary>The class data of G_ClassId (when 学級情報使用).</summary>
        Public Property C_CL As ComClass.CL

        Private _prevClass As Integer = -1
        Private _prevNen As Integer = -1
        Private _prevKumi As Integer = -1
        Private _prevGaki As Integer = -1
        Private _prevSubject As Integer = -1
        Private _reverting As Boolean
        Private _closingByButton As Boolean
#End Region

#Region "スイッチ"
        Private _戻るボタン As クローズ種類 = クローズ種類.有り
        Private _キャンセルボタン As Boolean = False
        Private _キャンセルボタン種類 As キャンセル種類 = キャンセル種類.通常
        Private _EXCELボタン As Boolean = True
        Private _全面使用 As Boolean = False

        Public Property 戻るボタン As クローズ種類
            Get
                Return _戻るボタン
            End Get
            Set(value As クローズ種類)
                _戻るボタン = value
                btnClose.Visible = (value = クローズ種類.有り)
            End Set
        End Property

        Public Property キャンセルボタン As Boolean
            Get
                Return _キャンセルボタン
            End Get
            Set(value As Boolean)
                _キャンセルボタン = value
                btnCancel.Visible = value
            End Set
        End Property

        Public Property キャンセルボタン種類 As キャンセル種類
            Get
                Return _キャンセルボタン種類
            End Get
            Set(value As キャンセル種類)
                _キャンセルボタン種類 = value
                btnCancel.Caption = If(value = キャンセル種類.通常, "キャンセル", "上書き保存")
            End Set
        End Property

        Public Property EXCELボタン As Boolean
            Get
                Return _EXCELボタン
            End Get
            Set(value As Boolean)
                _EXCELボタン = value
                btnExcel.Visible = value
            End Set
        End Property

        ''' <summary>The screen's print kind (kept; printing goes through the screens' own buttons).</summary>
        Public Property 印刷ボタン As 印刷種類 = 印刷種類.なし

        ''' <summary>True shows the year, grade and class combos of the whole school year in pnlBase.</summary>
        Public Property 全校年度コンボ使用 As Boolean = False
        ''' <summary>True shows the class combo.</summary>
        Public Property 学級コンボ使用 As Boolean = True
        ''' <summary>True reads the class data C_CL of G_ClassId.</summary>
        Public Property 学級情報使用 As Boolean = True
        Public Property 学期コンボ種類 As 学期種類 = 学期種類.学期
        Public Property 教科コンボ使用 As Boolean = True

        Private _教科フレーム As 教科フレーム種類 = 教科フレーム種類.通常
        Public Property 教科フレーム As 教科フレーム種類
            Get
                Return _教科フレーム
            End Get
            Set(value As 教科フレーム種類)
                _教科フレーム = value
                PaintFrame()
            End Set
        End Property

        ''' <summary>True gives pnlBase the whole width (no right panel).</summary>
        Public Property 全面使用 As Boolean
            Get
                Return _全面使用
            End Get
            Set(value As Boolean)
                _全面使用 = value
                LayoutPanels()
            End Set
        End Property
#End Region

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            Me.ClientSize = New Size(1140, 689)

            btnClose = NewButton("btnClose", "戻る", "戻る", New Point(989, 12), New Size(139, 33))
            btnCancel = NewButton("btnCancel", "キャンセル", "キャンセル", New Point(850, 12), New Size(130, 33))
            btnCancel.Visible = False
            btnClose.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            btnCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Right

            cmbClass = New 選択コンボ With {.Name = "cmbClass", .Location = New Point(420, 17), .Visible = False}

            pnlBase = New Panel With {.Name = "pnlBase", .Location = New Point(8, TITLE_HEIGHT + 2)}
            pnlFill = New Panel With {.Name = "pnlFill", .BackColor = Color.White}
            pnlRight = New 右パネル With {.Name = "pnlRight"}
            pnlOther = New Panel With {.Name = "pnlOther", .Visible = False, .Size = New Size(200, 40)}

            picSubject1 = NewPicture("picSubject1") : picSubject2 = NewPicture("picSubject2") : picSubject3 = NewPicture("picSubject3")
            picSubject4 = NewPicture("picSubject4") : picSubject5 = NewPicture("picSubject5") : picSubject6 = NewPicture("picSubject6")
            picSubject7 = NewPicture("picSubject7") : picSubject8 = NewPicture("picSubject8") : picSubject9 = NewPicture("picSubject9")

            cmbNendo = New 選択コンボ With {.Name = "cmbNendo", .Visible = False}
            cmbNen = New 学年コンボ With {.Name = "cmbNen", .Visible = False, .Size = New Size(80, 23)}
            cmbKumi = New 選択コンボ With {.Name = "cmbKumi", .Visible = False, .Size = New Size(80, 23)}
            cmbGaki = New 選択コンボ With {.Name = "cmbGaki", .Visible = False}
            cmbSubject = New 教科コンボ With {.Name = "cmbSubject", .Visible = False}
            btnExcel = NewButton("btnExcel", "B_Excel出力", "Excel出力", New Point(746, 7), New Size(120, 33))
            btnPrint = NewButton("btnPrint", "B_印刷", "印刷", New Point(870, 7), New Size(100, 33))
            btnPrint.Visible = False

            pnlBase.Controls.Add(pnlFill)
            For Each p As ComHimaPicture In Frame()
                pnlBase.Controls.Add(p)
            Next
            pnlBase.Controls.AddRange(New Control() {cmbNendo, cmbNen, cmbKumi, cmbGaki, cmbSubject, btnExcel, btnPrint})
            For Each c As Control In New Control() {cmbNendo, cmbNen, cmbKumi, cmbGaki, cmbSubject, btnExcel, btnPrint}
                c.BringToFront()
            Next

            Me.Controls.Add(pnlOther)
            Me.Controls.Add(btnClose)
            Me.Controls.Add(btnCancel)
            Me.Controls.Add(cmbClass)
            Me.Controls.Add(pnlBase)
            Me.Controls.Add(pnlRight)
            LayoutPanels()
            PaintFrame()
            ResumeLayout(False)
        End Sub

        Private Function NewButton(ByVal name As String, ByVal image As String, ByVal caption As String, ByVal location As Point, ByVal size As Size) As ComHimaButton
            Dim b As New ComHimaButton
            b.Name = name
            b.ImageName = image
            b.Caption = caption
            b.Location = location
            b.Size = size
            Return b
        End Function

        Private Function NewPicture(ByVal name As String) As ComHimaPicture
            Return New ComHimaPicture With {.Name = name}
        End Function

        Private Function Frame() As ComHimaPicture()
            Return New ComHimaPicture() {picSubject1, picSubject2, picSubject3, picSubject4, picSubject5, picSubject6, picSubject7, picSubject8, picSubject9}
        End Function

#Region "フック"
        ''' <summary>Runs first when the screen loads, before the combos and the data are read.</summary>
        Protected Overridable Sub PreInitialDataClass()
        End Sub

        ''' <summary>The screen's own start-up, after the data is read and before the first ProcSearch.</summary>
        Protected Overridable Sub ModuleInitialize()
        End Sub

        ''' <summary>Shows the screen's data; Reason tells why.</summary>
        Protected Overridable Overloads Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        End Sub

        ''' <summary>Shows the screen's data again.</summary>
        Protected Overloads Sub ProcSearch()
            ProcSearch(画面表示理由.再表示)
        End Sub

        ''' <summary>Makes nen the screen's grade, as a choice in the grade combo does.</summary>
        Protected Sub NenChanged(ByVal nen As Integer)
            _Nen = nen
            ComShare.GL.clsGlobal.G_Nen = nen
        End Sub

        ''' <summary>Applies the subject in G_SubjectCd, as a choice in the subject combo does.</summary>
        Protected Sub ChangeSubject()
            OnPostSubjectChanged()
            ProcSearch(画面表示理由.再表示)
        End Sub

        ''' <summary>The screen's school-life items (those of C_TCN).</summary>
        Protected ReadOnly Property L_TC_SEIKATSU_YOSU_SAVE As ComTeacher.LIST_TC_SEIKATSU_YOSU_SAVE
            Get
                Return C_TCN.L_TC_SEIKATSU_YOSU_SAVE
            End Get
        End Property

        ''' <summary>Reads the screen's teacher data (C_TCN) again.</summary>
        Protected Sub ProcNew(ByVal menuNo As Integer, ByVal db As ComDB.clsDB, ByVal sy As ComSys.SY, ByVal tc As ComTeacher.TC,
                              ByVal teacherId As String, ByVal nen As Integer, ByVal blnAllNen As Boolean, ByVal blnKoumu As Boolean)
            C_TCN.ProcNew(menuNo, db, sy, tc, teacherId, nen, blnAllNen, blnKoumu)
        End Sub

        ''' <summary>The 戻る button (and the window's close box): True lets the screen close.</summary>
        Protected Overridable Function OnCloseButton() As Boolean
            Return True
        End Function

        ''' <summary>The cancel button of kind 通常: True closes the screen without saving.</summary>
        Protected Overridable Function OnCancelButton() As Boolean
            Return True
        End Function

        Protected Overridable Sub OnExcelButton()
        End Sub

        ''' <summary>Asked before the grade changes; False keeps the old grade.</summary>
        Protected Overridable Function OnPreNenChanged() As Boolean
            Return True
        End Function

        Protected Overridable Sub OnPostNenChanged()
        End Sub

        ''' <summary>Asked before the term changes; False keeps the old term.</summary>
        Protected Overridable Function OnPreGakiChanged() As Boolean
            Return True
        End Function

        Protected Overridable Sub OnPostGakiChanged()
        End Sub

        ''' <summary>Asked before the subject changes; False keeps the old subject.</summary>
        Protected Overridable Function OnPreSubjectChanged() As Boolean
            Return True
        End Function

        Protected Overridable Sub OnPostSubjectChanged()
        End Sub

        ''' <summary>Asked before another class is read; False keeps the old class.</summary>
        Protected Overridable Function OnPreClassDataReload() As Boolean
            Return True
        End Function

        ''' <summary>After the class data C_CL has been read (also once while loading).</summary>
        Protected Overridable Sub OnPostClassDataReload()
        End Sub
#End Region

#Region "読込"
        Protected Overrides Sub OnLoad(e As EventArgs)
            If Not DesignMode Then LoadScreen()
            MyBase.OnLoad(e)
        End Sub

        Private Sub LoadScreen()
            LayoutPanels()
            _LoadFlag = True
            Try
                PreInitialDataClass()
                FillClassCombos()
                _Nen = ComShare.GL.clsGlobal.G_Nen
                FillGakiCombo()
                If 教科コンボ使用 Then
                    cmbSubject.Visible = True
                    cmbSubject.Initialize(ComDB.DBGlobal.G_TC)
                    If cmbSubject.SelectedIndex >= 0 Then ComShare.GL.clsGlobal.G_SubjectCd = CInt(cmbSubject.SelectedValue)
                End If
                ReadData(True)
                OnPostClassDataReload()
                ModuleInitialize()
                RememberSelections()
                LayoutCombos()
                ProcSearch(画面表示理由.初期表示)
            Finally
                _LoadFlag = False
            End Try
            RememberSelections()
            LayoutCombos()
        End Sub

        ''' <summary>The teacher's classes of the year that have pupils (and the current one).</summary>
        Private Function TeacherClasses() As List(Of ComTeacher.TC_CLASS)
            Dim list As New List(Of ComTeacher.TC_CLASS)
            For Each c As ComTeacher.TC_CLASS In ComDB.DBGlobal.G_TC.L_TC_CLASS.FindList(-1, -1)
                If c.Ninzu > 0 OrElse c.ClassId = ComShare.GL.clsGlobal.G_ClassId Then list.Add(c)
            Next
            Return list
        End Function

        Private Function FindClass(ByVal classId As String) As ComTeacher.TC_CLASS
            For Each c As ComTeacher.TC_CLASS In ComDB.DBGlobal.G_TC.L_TC_CLASS.FindList(-1, -1)
                If c.ClassId = classId Then Return c
            Next
            Return Nothing
        End Function

        Private Sub FillClassCombos()
            If 学級コンボ使用 Then
                cmbClass.Visible = True
                cmbClass.Items.Clear()
                For Each c As ComTeacher.TC_CLASS In TeacherClasses()
                    cmbClass.AddItem(c.ClassId, c.Nen.ToString() & "年" & c.Kumi & "組")
                Next
                SelectOrFirst(cmbClass, ComShare.GL.clsGlobal.G_ClassId)
                If cmbClass.SelectedIndex >= 0 Then SetClass(CStr(cmbClass.SelectedValue))
            End If
            If 全校年度コンボ使用 Then
                cmbNendo.Visible = True
                cmbNen.Visible = True
                cmbKumi.Visible = True
                cmbNendo.Items.Clear()
                cmbNendo.AddItem(ComShare.GL.clsGlobal.G_Nendo, ComShare.GL.clsGlobal.G_Nendo.ToString() & "年度")
                cmbNendo.SelectedIndex = 0
                cmbNen.Items.Clear()
                For Each n As ComTeacher.TC_NEN In ComDB.DBGlobal.G_TC.L_TC_NEN.LIST
                    cmbNen.AddNen(n.Nen)
                Next
                SelectOrFirst(cmbNen, ComShare.GL.clsGlobal.G_Nen)
                If cmbNen.SelectedIndex >= 0 Then ComShare.GL.clsGlobal.G_Nen = CInt(cmbNen.SelectedValue)
                FillKumiCombo()
            End If
        End Sub

        Private Sub FillKumiCombo()
            cmbKumi.Items.Clear()
            For Each c As ComTeacher.TC_CLASS In TeacherClasses()
                If c.Nen = ComShare.GL.clsGlobal.G_Nen Then cmbKumi.AddItem(c.ClassId, c.Kumi & "組")
            Next
            SelectOrFirst(cmbKumi, ComShare.GL.clsGlobal.G_ClassId)
            If cmbKumi.SelectedIndex >= 0 Then SetClass(CStr(cmbKumi.SelectedValue))
        End Sub

        Private Sub FillGakiCombo()
            cmbGaki.Items.Clear()
            If 学期コンボ種類 = 学期種類.なし Then
                cmbGaki.Visible = False
                Return
            End If
            cmbGaki.Visible = True
            Dim gakisei As Integer = ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei
            Dim nenkan As Integer = CInt(ComShare.CS.clsCst.実行モード.全学期)
            For Each g As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(gakisei)
                If 学期コンボ種類 = 学期種類.年間のみ AndAlso g.Gaki <> nenkan Then Continue For
                cmbGaki.AddItem(g.Gaki, g.NmGaki)
            Next
            SelectOrFirst(cmbGaki, ComShare.GL.clsGlobal.G_Gaki)
            If cmbGaki.SelectedIndex >= 0 Then ComShare.GL.clsGlobal.G_Gaki = CInt(cmbGaki.SelectedValue)
        End Sub

        Private Shared Sub SelectOrFirst(ByVal cmb As 選択コンボ, ByVal value As Object)
            Dim i As Integer = cmb.IndexOfValue(value)
            If i < 0 AndAlso cmb.Items.Count > 0 Then i = 0
            cmb.SelectedIndex = i
        End Sub

        ''' <summary>Makes the class the current one: G_ClassId and its grade G_Nen.</summary>
        Private Sub SetClass(ByVal classId As String)
            ComShare.GL.clsGlobal.G_ClassId = classId
            Dim c As ComTeacher.TC_CLASS = FindClass(classId)
            If c IsNot Nothing Then ComShare.GL.clsGlobal.G_Nen = c.Nen
            _Nen = ComShare.GL.clsGlobal.G_Nen
        End Sub

        ''' <summary>
        ''' Reads the teacher data of G_Nen (when first read or when the grade differs) and the class
        ''' data of G_ClassId (when 学級情報使用).
        ''' </summary>
        Private Sub ReadData(ByVal teacherAlso As Boolean)
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            db.Connect()
            Try
                If teacherAlso OrElse C_TCN Is Nothing OrElse C_TCN.Nen <> ComShare.GL.clsGlobal.G_Nen Then
                    C_TCN = New ComTeacher.TCN(_MenuNo, db, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC,
                                               ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_Nen, False, True)
                End If
                If 学級情報使用 AndAlso Not String.IsNullOrEmpty(ComShare.GL.clsGlobal.G_ClassId) Then
                    C_CL = New ComClass.CL(db, ComDB.DBGlobal.G_SY, ComDB.DBGlobal.G_TC, C_TCN,
                                           ComShare.GL.clsGlobal.G_TeacherId, ComShare.GL.clsGlobal.G_ClassId, _MenuNo)
                End If
            Finally
                db.DisConnect(True)
            End Try
        End Sub

        Private Sub RememberSelections()
            _prevClass = cmbClass.SelectedIndex
            _prevNen = cmbNen.SelectedIndex
            _prevKumi = cmbKumi.SelectedIndex
            _prevGaki = cmbGaki.SelectedIndex
            _prevSubject = cmbSubject.SelectedIndex
        End Sub
#End Region

#Region "コンボ変更"
        ''' <summary>
        ''' The common course of a combo change: skipped while loading (the new choice is only
        ''' remembered); otherwise the Pre hook may refuse, which puts the old choice back.
        ''' </summary>
        Private Sub ComboChanged(ByVal cmb As 選択コンボ, ByRef prev As Integer, ByVal pre As Func(Of Boolean), ByVal apply As Action, ByVal post As Action)
            If _reverting Then Return
            If _LoadFlag Then
                prev = cmb.SelectedIndex
                Return
            End If
            If cmb.SelectedIndex = prev OrElse cmb.SelectedIndex < 0 Then Return
            If Not pre() Then
                _reverting = True
                Try
                    cmb.SelectedIndex = prev
                Finally
                    _reverting = False
                End Try
                Return
            End If
            prev = cmb.SelectedIndex
            AllClearUndoRedo()
            apply()
            post()
            ProcSearch(画面表示理由.再表示)
            RememberSelections()
        End Sub

        Private Sub ClassDataReload(ByVal classId As String)
            SetClass(classId)
            ReadData(False)
        End Sub

        Private Sub cmbClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClass.SelectedIndexChanged
            ComboChanged(cmbClass, _prevClass, AddressOf OnPreClassDataReload,
                         Sub() ClassDataReload(CStr(cmbClass.SelectedValue)), AddressOf OnPostClassDataReload)
        End Sub

        Private Sub cmbKumi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKumi.SelectedIndexChanged
            ComboChanged(cmbKumi, _prevKumi, AddressOf OnPreClassDataReload,
                         Sub() ClassDataReload(CStr(cmbKumi.SelectedValue)), AddressOf OnPostClassDataReload)
        End Sub

        Private Sub cmbNen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNen.SelectedIndexChanged
            ComboChanged(cmbNen, _prevNen, AddressOf OnPreNenChanged,
                         Sub()
                             _Nen = CInt(cmbNen.SelectedValue)
                             ComShare.GL.clsGlobal.G_Nen = _Nen
                         End Sub,
                         Sub()
                             OnPostNenChanged()
                             If 全校年度コンボ使用 Then
                                 ' The grade's first class becomes the current class.
                                 _LoadFlag = True
                                 Try
                                     FillKumiCombo()
                                 Finally
                                     _LoadFlag = False
                                 End Try
                                 ReadData(False)
                                 OnPostClassDataReload()
                             End If
                         End Sub)
        End Sub

        Private Sub cmbGaki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGaki.SelectedIndexChanged
            ComboChanged(cmbGaki, _prevGaki, AddressOf OnPreGakiChanged,
                         Sub() ComShare.GL.clsGlobal.G_Gaki = CInt(cmbGaki.SelectedValue), AddressOf OnPostGakiChanged)
        End Sub

        Private Sub cmbSubject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSubject.SelectedIndexChanged
            ComboChanged(cmbSubject, _prevSubject, AddressOf OnPreSubjectChanged,
                         Sub() ComShare.GL.clsGlobal.G_SubjectCd = CInt(cmbSubject.SelectedValue), AddressOf OnPostSubjectChanged)
        End Sub
#End Region

#Region "ボタン"
        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            If Not OnCloseButton() Then Return
            _closingByButton = True
            Me.Close()
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            If _キャンセルボタン種類 = キャンセル種類.通常 Then
                If Not OnCancelButton() Then Return
                _closingByButton = True
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
            Else
                ' 上書き: saves through the screen's close hook and stays open.
                OnCloseButton()
            End If
        End Sub

        Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
            OnExcelButton()
        End Sub

        ''' <summary>Closing by the window's close box saves as the 戻る button does; False from the hook keeps the screen open.</summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If Not _closingByButton AndAlso e.CloseReason = CloseReason.UserClosing AndAlso Not DesignMode Then
                If Not OnCloseButton() Then e.Cancel = True
            End If
            _closingByButton = False
            MyBase.OnFormClosing(e)
        End Sub
#End Region

#Region "アンドゥ・リドゥ"
        Private Class UndoEntry
            Public Owner As Object
            Public Undo As Action
            Public Redo As Action
        End Class

        Private ReadOnly _undo As New List(Of UndoEntry)
        Private ReadOnly _redo As New List(Of UndoEntry)

        ''' <summary>
        ''' Records a change made in a control (a grid): undo puts the old state back, redo the new
        ''' one. A new change drops what could be redone.
        ''' </summary>
        Public Sub AddUndoRedo(ByVal owner As Object, ByVal undo As Action, ByVal redo As Action)
            _undo.Add(New UndoEntry With {.Owner = owner, .Undo = undo, .Redo = redo})
            _redo.Clear()
            OnUndoRedoChanged()
        End Sub

        ''' <summary>Takes back the last recorded change; False when there is none.</summary>
        Public Function ExecUndo() As Boolean
            If _undo.Count = 0 Then Return False
            Dim entry As UndoEntry = _undo(_undo.Count - 1)
            _undo.RemoveAt(_undo.Count - 1)
            entry.Undo()
            _redo.Add(entry)
            OnUndoRedoChanged()
            Return True
        End Function

        ''' <summary>Makes the last taken-back change again; False when there is none.</summary>
        Public Function ExecRedo() As Boolean
            If _redo.Count = 0 Then Return False
            Dim entry As UndoEntry = _redo(_redo.Count - 1)
            _redo.RemoveAt(_redo.Count - 1)
            entry.Redo()
            _undo.Add(entry)
            OnUndoRedoChanged()
            Return True
        End Function

        Public ReadOnly Property CanUndo As Boolean
            Get
                Return _undo.Count > 0
            End Get
        End Property

        Public ReadOnly Property CanRedo As Boolean
            Get
                Return _redo.Count > 0
            End Get
        End Property

        ''' <summary>
        ''' Drops the history of the control that has the focus (the grid about to be rebuilt); when
        ''' none of the history is that control's, all of it.
        ''' </summary>
        Public Sub ClearUndoRedo()
            Dim active As Control = Me.ActiveControl
            Dim owned As Predicate(Of UndoEntry) = Function(u) TypeOf u.Owner Is Control AndAlso active IsNot Nothing AndAlso
                                                         (u.Owner Is active OrElse DirectCast(u.Owner, Control).Contains(active))
            If _undo.Exists(owned) OrElse _redo.Exists(owned) Then
                _undo.RemoveAll(owned)
                _redo.RemoveAll(owned)
                OnUndoRedoChanged()
            Else
                AllClearUndoRedo()
            End If
        End Sub

        ''' <summary>Drops all undo and redo history of the screen.</summary>
        Public Sub AllClearUndoRedo()
            _undo.Clear()
            _redo.Clear()
            OnUndoRedoChanged()
        End Sub

        Friend Overridable Sub OnUndoRedoChanged()
        End Sub
#End Region

#Region "配置"
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutPanels()
        End Sub

        Protected Overridable ReadOnly Property RightPanelTop As Integer
            Get
                Return TITLE_HEIGHT + 2
            End Get
        End Property

        ''' <summary>Places pnlBase and pnlRight under the title band, pnlRight at the right unless 全面使用.</summary>
        Friend Sub LayoutPanels()
            If pnlBase Is Nothing Then Return
            Dim w As Integer = ClientSize.Width
            Dim h As Integer = ClientSize.Height
            Dim rightWidth As Integer = If(_全面使用, 0, 200)
            pnlRight.Visible = Not _全面使用
            pnlBase.Bounds = New Rectangle(8, TITLE_HEIGHT + 2, Math.Max(100, w - 16 - If(rightWidth > 0, rightWidth + 4, 0)), Math.Max(100, h - TITLE_HEIGHT - 10))
            pnlRight.Bounds = New Rectangle(w - rightWidth - 8, RightPanelTop, rightWidth, Math.Max(50, h - RightPanelTop - 8))
            pnlOther.Location = New Point(pnlRight.Left, h - pnlOther.Height - 8)
            LayoutFrame()
        End Sub

        ''' <summary>The frame around pnlFill: corners 1 3 6 8, edges 2 4 5 7, centre 9; the top edge carries the combos.</summary>
        Private Sub LayoutFrame()
            Dim w As Integer = pnlBase.Width
            Dim h As Integer = pnlBase.Height
            Const side As Integer = 13, top As Integer = 47
            picSubject1.Bounds = New Rectangle(0, 0, side, top)
            picSubject2.Bounds = New Rectangle(side, 0, w - 2 * side, top)
            picSubject3.Bounds = New Rectangle(w - side, 0, side, top)
            picSubject4.Bounds = New Rectangle(0, top, side, h - top - side)
            picSubject5.Bounds = New Rectangle(w - side, top, side, h - top - side)
            picSubject6.Bounds = New Rectangle(0, h - side, side, side)
            picSubject7.Bounds = New Rectangle(side, h - side, w - 2 * side, side)
            picSubject8.Bounds = New Rectangle(w - side, h - side, side, side)
            picSubject9.Bounds = New Rectangle(side, top, w - 2 * side, h - top - side)
            pnlFill.Bounds = New Rectangle(side, top, w - 2 * side, h - top - side)
            btnExcel.Left = w - side - btnExcel.Width - 8
            btnPrint.Left = btnExcel.Left - btnPrint.Width - 8
        End Sub

        Private Sub PaintFrame()
            If picSubject1 Is Nothing Then Return
            Dim c As Color
            Select Case _教科フレーム
                Case 教科フレーム種類.空白 : c = Me.BackColor
                Case 教科フレーム種類.総合所見 : c = Color.FromArgb(246, 214, 170)
                Case 教科フレーム種類.ラベル : c = Color.FromArgb(200, 222, 244)
                Case 教科フレーム種類.共通 : c = Color.FromArgb(214, 232, 200)
                Case Else : c = Color.FromArgb(190, 222, 176)
            End Select
            For Each p As ComHimaPicture In Frame()
                p.BackColor = c
            Next
        End Sub

        ''' <summary>Lines up the shown combos of the top row from the left, in the order year, grade, class, term, subject.</summary>
        Protected Sub LayoutCombos()
            Dim x As Integer = 20
            For Each c As Control In New Control() {cmbNendo, cmbNen, cmbKumi, cmbGaki, cmbSubject}
                If Not 表示する(c) Then Continue For
                c.Location = New Point(x, 12)
                x += c.Width + 8
            Next
        End Sub

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            LayoutCombos()
        End Sub
#End Region

    End Class

End Namespace
