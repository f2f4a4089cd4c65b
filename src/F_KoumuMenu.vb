' Works as a menu form that opens modal sub-dialogs for three groups of tasks and shows a paged
' set of instructions read from a text file. ShowRenkiTejun reads the file into the nested
' RenkeiTejun object, fills four labels from it and sets the previous/next buttons, which then
' page through the steps using the labels RenkeiTejun kept. OnShown also reads the stored S01
' setting of the "F_KoumuSettei" print default and either opens first-run settings or checks
' classes for unlinked records. A handler on the activity-record dialog picks its export path from
' that same S01 value.
Imports System.ComponentModel
Imports ComClass
Imports ComControl
Imports ComDB
Imports ComShare.CS
Imports ComShare.GL
Imports ComTeacher

Public Class F_KoumuMenu
    Inherits ComControl.ComHimaFormA

    '校務支援システム連携データ出力
    WithEvents _行動の記録_指導要録 As PRJ_JidouKatsudo.F_JIDOU_KATSUDOI

    ''' <summary>
    ''' 連携手順修正用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RenkeiTejun

        ''' <summary>
        ''' Text of the first blank-line-separated block of the file, with its lines joined end to
        ''' end and no separator.
        ''' </summary>
        Public P_Title As String = String.Empty
        ''' <summary>
        ''' Lines of the second block, one entry per line, later joined with CRLF by SetHeader.
        ''' </summary>
        Public P_Header As New List(Of String)
        ''' <summary>
        ''' One inner list per block from the third block on; each inner list is one page (step),
        ''' and _PageNo is a 1-based index into this list.
        ''' </summary>
        Public P_Tejun As New List(Of List(Of String))

        ''' <summary>ファイル読取時の区切りカウント数</summary>
        Private _Index As Integer = 0
        ''' <summary>ファイル読込時の区切りカウント数を開始時放っていしているかどうか</summary>
        Private _Empty As Boolean = True
        ''' <summary>連携手順項目内容読取時に使用</summary>
        Private _Texts As List(Of String) = Nothing
        ''' <summary>現在のページ番号</summary>
        Private _PageNo As Integer = 1

        ''' <summary>ページ番号表示ラベル</summary>
        Private _PageLabel As Label
        ''' <summary>手順番号表示ラベル</summary>
        Private _TejunLabel As Label
        ''' <summary>内容表示ラベル</summary>
        Private _ContentsLabel As Label


        ''' <summary>
        ''' クラス内変数のクリア
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Clear()
            ' Resets everything so ReadRenkeiTejun can refill the object on each read. Because
            ' _Empty becomes False here, a blank line before any text still advances _Index, so a
            ' file that starts with a blank line puts its first text block into P_Header.
            P_Title = String.Empty
            P_Header.Clear()
            P_Tejun.Clear()
            _Index = 0
            _Empty = False
            _Texts = Nothing
            _PageNo = 1
        End Sub

        ''' <summary>
        ''' 連携手順のタイトル&内容を保存する
        ''' </summary>
        ''' <param name="strText"></param>
        ''' <remarks></remarks>
        Public Sub SetText(ByVal strText As String)

            ' Builds the structure line by line. Non-empty lines go to the current block given by
            ' _Index, and blank lines end a block. A run of blank lines counts as one break
            ' because _Empty stays True until text arrives. Example:
            ' "A","B","","H","","","s1","s2","","s3" gives title "AB", header ["H"] and steps
            ' [["s1","s2"],["s3"]].
            If String.IsNullOrEmpty(strText) = False Then
                Select Case _Index
                    Case 0
                        P_Title = P_Title & strText
                    Case 1
                        P_Header.Add(strText)
                    Case Else
                        ' The new list is added to P_Tejun as soon as it is created, so the Add
                        ' calls that follow fill that same page list through the reference.
                        If _Texts Is Nothing Then
                            _Texts = New List(Of String)
                            P_Tejun.Add(_Texts)
                        End If

                        _Texts.Add(strText)
                End Select
                _Empty = False
            Else
                If _Empty = False Then
                    _Index = _Index + 1
                    ' Dropping the current list makes the next text line in the steps area start a
                    ' new page instead of extending the previous one.
                    _Texts = Nothing
                    _Empty = True
                End If
            End If

        End Sub
        ''' <summary>
        ''' 手順Noの表示・更新
        ''' </summary>
        ''' <param name="prmLabel"></param>
        ''' <remarks></remarks>
        Public Sub SetTejunNo(ByVal prmLabel As Label)
            ' The label is kept so that PreviousContents and NextContents can refresh it later
            ' without being passed it again.
            prmLabel.Text = "手順" & _PageNo.ToString
            _TejunLabel = prmLabel
        End Sub

        ''' <summary>
        ''' 連携手順表示エリアタイトルの表示・更新
        ''' </summary>
        ''' <param name="prmLabel"></param>
        ''' <remarks></remarks>
        Public Sub SetHeader(ByVal prmLabel As Label)
            ' The label is cleared first, and a CRLF is added only when the label already has
            ' text, so the result has no leading line break. With no header lines the label stays
            ' empty.
            prmLabel.Text = String.Empty
            Dim i As Integer
            For i = 0 To P_Header.Count - 1
                If String.IsNullOrEmpty(prmLabel.Text) = False Then
                    prmLabel.Text = prmLabel.Text & vbCrLf
                End If
                prmLabel.Text = prmLabel.Text & P_Header.Item(i)
            Next

        End Sub


        ''' <summary>
        ''' 連携手順表示エリア内容の表示・更新
        ''' </summary>
        ''' <param name="prmLabel"></param>
        ''' <remarks></remarks>
        Public Sub SetContents(ByVal prmLabel As Label)

            prmLabel.Text = String.Empty

            ' With no steps the label is left empty, but it is still stored so that paging calls
            ' have a label to write to.
            If P_Tejun.Count = 0 Then
                _ContentsLabel = prmLabel
                Exit Sub
            End If

            Dim texts As List(Of String)
            ' Converts the 1-based page to a list index; page 2 reads P_Tejun(1). The page lines
            ' are joined with CRLF in the same way as in SetHeader.
            texts = P_Tejun.Item(_PageNo - 1)
            Dim i As Integer
            For i = 0 To texts.Count - 1
                If String.IsNullOrEmpty(prmLabel.Text) = False Then
                    prmLabel.Text = prmLabel.Text & vbCrLf
                End If
                prmLabel.Text = prmLabel.Text & texts.Item(i)
            Next
            _ContentsLabel = prmLabel

        End Sub

        ''' <summary>
        ''' 連携手順 xx / yyの表示・更新
        ''' </summary>
        ''' <param name="prmLabel"></param>
        ''' <remarks></remarks>
        Public Sub SetPageNo(ByVal prmLabel As Label)
            ' Shows "current/total", for example "2/3" on the second of three steps, and shows
            ' nothing when there are no steps.
            If P_Tejun.Count = 0 Then
                prmLabel.Text = ""
                _PageLabel = prmLabel
            Else
                prmLabel.Text = _PageNo.ToString & "/" & P_Tejun.Count.ToString
                _PageLabel = prmLabel
            End If
        End Sub

        ''' <summary>
        ''' < ボタンの表示非表示
        ''' trueなら表示
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CheckPrevButton() As Boolean

            ' The previous button is hidden when there are no steps or on the first page. With a
            ' single step this and CheckNextButton both return False.
            If P_Tejun.Count = 0 Then
                Return False
            ElseIf _PageNo = 1 Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' > ボタンの表示非表示
        ''' trueなら表示
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CheckNextButton() As Boolean

            ' The next button is hidden on the last page; with three steps it shows only while
            ' _PageNo is 1 or 2.
            If P_Tejun.Count = 0 Then
                Return False
            ElseIf _PageNo = P_Tejun.Count Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' 前へ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub PreviousContents()
            ' No bounds check is done here. The caller must only invoke this while CheckPrevButton
            ' is True, and SetTejunNo, SetContents and SetPageNo must already have stored their
            ' labels.
            _PageNo = _PageNo - 1
            SetTejunNo(_TejunLabel)
            SetContents(_ContentsLabel)
            SetPageNo(_PageLabel)
        End Sub

        ''' <summary>
        ''' 後へ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NextContents()
            ' This has the same precondition as PreviousContents, using CheckNextButton; otherwise
            ' SetContents would index past the end of P_Tejun.
            _PageNo = _PageNo + 1
            SetTejunNo(_TejunLabel)
            SetContents(_ContentsLabel)
            SetPageNo(_PageLabel)
        End Sub

    End Class

    ''' <summary>
    ''' One instance lives for the life of the form, and ReadRenkeiTejun refills it through Clear.
    ''' </summary>
    Private _RenkeiTejun As New RenkeiTejun

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' Checking btnMenu1 and then calling its handler directly unchecks the other group buttons
        ' and loads the group-one images onto the item buttons before the form first appears.
        btnMenu1.Checked = True
        btnMenu1_Click(btnMenu1, System.EventArgs.Empty)

        picKomoku.ImageName = "小項目枠_1"
        btnKomoku1.ImageName = "_1_評価評定"
        btnKomoku2.ImageName = "_2_総合所見"

    End Sub

    ''' <summary>
    ''' Set on the first pass through OnShown so that the dialog flow below runs only once per form.
    ''' </summary>
    Private _Shown As Boolean = False

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        ' Mono raises Shown again for the Me.Show() calls below, made while this runs; .NET raises it once.
        If _Shown Then Exit Sub
        _Shown = True

        ' The window caption is built from G_Nendo and the teacher name held in the global teacher
        ' data.
        Text = "ひまわり先生" & G_Nendo.ToString & " - " & DBGlobal.G_TC.D_TC_INFO.TeacherNm & "先生"
        ShowRenkiTejun()

        Dim files As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        If String.IsNullOrEmpty(files.S01) = False Then
            ' The waiting form and its owner are hidden before any dialog opens, so they do not
            ' stay on screen over or behind the dialogs below.
            If G_Waiting IsNot Nothing AndAlso G_Waiting.Visible = True Then
                G_Waiting.Hide()
                G_Waiting.Owner.Hide()
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
            ' The scan for unlinked records runs only for these S01 values. Any other non-empty
            ' value skips straight to the end of OnShown.
            If files.S01 = "1" OrElse _
                files.S01 = "5" OrElse _
                files.S01 = "7" OrElse _
                files.S01 = "8" OrElse _
                files.S01 = "9" OrElse _
                files.S01 = "11" Then

                Try
                    ' The connection opened here is closed in the Finally block, so it is released
                    ' even when a dialog throws or the loops are left early.
                    DBGlobal.G_DB.Connect()

                    Dim tcLst As New LIST_TC_CLASS(DBGlobal.G_DB, G_TeacherId)
                    Dim l_CL As List(Of TC_CLASS) = tcLst.FindList(-1, -1, G_Nen)
                    For Each cl As TC_CLASS In l_CL
                        Dim cnLst As New LIST_JD_BASE(DBGlobal.G_DB, DBGlobal.G_TC, cl.ClassId)
                        Dim flag As Boolean = False
                        For Each c1 As JD_BASE In cnLst.LIST
                            ' The first record with an empty RenkeiNo and TenFlg 0 ends both loops
                            ' through flag, so at most one warning is shown per form show. If the
                            ' warning is already suppressed, the code falls through to the label
                            ' and stops the scan at once.
                            If c1.RenkeiNo = "" AndAlso c1.TenFlg = 0 Then
                                ' The warning shows only while G_KoumuIdUnRegistWarnning is 0.
                                ' Ticking chkKomoku1 sets it to 1 in memory and saves "1" through
                                ' SaveSystemInfo, on both the OK and the other result, so later
                                ' shows skip the dialog.
                                If G_KoumuIdUnRegistWarnning = 0 Then
                                    Using frm As New F_KoumuIdUnRegist
                                        frm.Koumu_System = files.S01
                                        ' Only an OK result goes on to the settings dialog, with
                                        ' this form hidden while it runs. The GoTo jumps to the
                                        ' flag assignment that ends the scan.
                                        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                            If frm.chkKomoku1.Checked = True Then
                                                G_KoumuIdUnRegistWarnning = 1
                                                ComShare.clsUtil.SaveSystemInfo("KoumuIdUnRegistWarnning", "1")
                                            End If
                                            Using frmSetti As New F_KoumuSettei
                                                Me.Hide()
                                                frmSetti.ShowDialog(Me)
                                            End Using
                                            Me.Show()
                                            Me.Cursor = System.Windows.Forms.Cursors.Default
                                            GoTo OK
                                        Else
                                            If frm.chkKomoku1.Checked = True Then
                                                G_KoumuIdUnRegistWarnning = 1
                                                ComShare.clsUtil.SaveSystemInfo("KoumuIdUnRegistWarnning", "1")
                                            End If
                                        End If
                                    End Using
                                End If
OK:
                                flag = True
                                Exit For
                            End If
                        Next
                        If flag = True Then Exit For
                    Next
                Finally
                    DBGlobal.G_DB.DisConnect(True)
                End Try

            End If
        Else
            ' An empty S01 means nothing is configured yet, so the settings dialog opens in
            ' first-run mode while this form is hidden.
            If G_Waiting IsNot Nothing AndAlso G_Waiting.Visible = True Then
                G_Waiting.Hide()
                G_Waiting.Owner.Hide()
            End If
            Me.Hide()

            Using frm As New F_KoumuSettei
                frm.ExecMode = F_KoumuSettei.起動モード.初回
                frm.ShowDialog(Me)
            End Using
            Me.Show()
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Shared by the three group buttons. Every button except the sender is unchecked, so at most
    ''' one group stays checked. The first checked group then decides the item images. Group three,
    ''' handled in the Else branch, uses only four item buttons and hides items five to seven.
    ''' </summary>
    Private Sub btnMenu1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenu1.Click, btnMenu2.Click, _
        btnMenu6.Click

        If sender IsNot btnMenu1 Then
            btnMenu1.Checked = False
        End If
        If sender IsNot btnMenu2 Then
            btnMenu2.Checked = False
        End If
        If sender IsNot btnMenu6 Then
            btnMenu6.Checked = False
        End If

        If btnMenu1.Checked = True Then
            picKomoku.ImageName = "小項目枠_1"
            btnKomoku1.ImageName = "_1_評価評定"
            btnKomoku2.ImageName = "_2_総合所見"
            btnKomoku3.ImageName = "_3_総合的な学習の時間の記録通知表"
            btnKomoku4.ImageName = "_4_外国語活動の記録通知表"
            btnKomoku5.ImageName = "_5_道徳通知表"
            btnKomoku6.ImageName = "_6_特別活動の記録通知表"
            btnKomoku7.ImageName = "学校生活のようす"
            btnKomoku4.Visible = True
            btnKomoku5.Visible = True
            btnKomoku6.Visible = True
            btnKomoku7.Visible = True
        ElseIf btnMenu2.Checked = True Then
            picKomoku.ImageName = "小項目枠_2"
            btnKomoku1.ImageName = "_1_評価評定_指導要録"
            btnKomoku2.ImageName = "_2_総合所見_指導要録"
            btnKomoku3.ImageName = "_3_総合的な学習の時間の記録指導要録"
            btnKomoku4.ImageName = "_4_外国語活動の記録指導要録"
            btnKomoku5.ImageName = "_5_道徳指導要録"
            btnKomoku6.ImageName = "_6_特別活動の記録指導要録"
            btnKomoku7.ImageName = "校務支援行動の記録"
            btnKomoku4.Visible = True
            btnKomoku5.Visible = True
            btnKomoku6.Visible = True
            btnKomoku7.Visible = True
        Else
            picKomoku.ImageName = "小項目枠_3"
            btnKomoku1.ImageName = "_1_校務支援システムの登録"
            btnKomoku2.ImageName = "_2_評価評定の設定_通知表"
            btnKomoku3.ImageName = "_3_評価評定の設定_指導要録"
            btnKomoku4.ImageName = "学校生活のようすの設定"
            btnKomoku4.Visible = True
            btnKomoku5.Visible = False
            btnKomoku6.Visible = False
            btnKomoku7.Visible = False
        End If

        OverrapPicture()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Chooses the dialog from the checked group first and then from the clicked item button. Each
    ''' branch hides this form, shows the dialog modally, disposes it through Using, and then shows
    ''' this form again. Groups one and two open the same dialogs and differ only in the ExecMode
    ''' they pass.
    ''' </summary>
    Private Sub btnMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        btnKomoku1.Click, btnKomoku2.Click, btnKomoku3.Click, btnKomoku4.Click, _
        btnKomoku5.Click, btnKomoku6.Click, btnKomoku7.Click

        If btnMenu1.Checked = True Then
            If sender Is btnKomoku1 Then
                Me.Hide()
                Using frm As New F_KoumuAyumiL
                    frm.ExecMode = F_KoumuAyumiL.起動モード.通知表
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku2 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.通知表
                    frm.DataType = F_SyokenKoumu.データ種別.総合所見
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku3 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.通知表
                    frm.DataType = F_SyokenKoumu.データ種別.総合的な学習の記録
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku4 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.通知表
                    frm.DataType = F_SyokenKoumu.データ種別.外国語活動
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku5 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.通知表
                    frm.DataType = F_SyokenKoumu.データ種別.道徳
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku6 Then
                Me.Hide()
                Using frm As New F_AYUMI_SOUGOU
                    frm.ExecMode = F_AYUMI_SOUGOU.起動モード.通知表
                    frm.MaximizeBox = False
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku7 Then
                Me.Hide()
                Using frm As New F_KoumuSeikatu
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            End If


        ElseIf btnMenu2.Checked = True Then

            If sender Is btnKomoku1 Then
                Me.Hide()
                Using frm As New F_KoumuAyumiL
                    frm.ExecMode = F_KoumuAyumiL.起動モード.指導要録
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku2 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.指導要録
                    frm.DataType = F_SyokenKoumu.データ種別.総合所見
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku3 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.指導要録
                    frm.DataType = F_SyokenKoumu.データ種別.総合的な学習の記録
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku4 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.指導要録
                    frm.DataType = F_SyokenKoumu.データ種別.外国語活動
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku5 Then
                Me.Hide()
                Using frm As New F_SyokenKoumu
                    frm.ExecMode = F_SyokenKoumu.起動モード.指導要録
                    frm.DataType = F_SyokenKoumu.データ種別.道徳
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku6 Then
                Me.Hide()
                Using frm As New F_AYUMI_SOUGOU
                    frm.ExecMode = F_AYUMI_SOUGOU.起動モード.指導要録
                    frm.MaximizeBox = False
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku7 Then
                Me.Hide()
                Using frm As New PRJ_JidouKatsudo.F_JIDOU_KATSUDOI
                    ' The WithEvents field is assigned before ShowDialog so that its export event
                    ' reaches the handler at the end of this class while the dialog is open.
                    _行動の記録_指導要録 = frm
                    frm.MenuNo = ComShare.CS.clsCst.メニューNO.校務支援指導要録
                    frm.ExecMode = 3
                    frm.IsSubDialog = False
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            End If


        Else
            If sender Is btnKomoku1 Then
                Me.Hide()
                Using frm As New F_KoumuSettei
                    frm.ExecMode = F_KoumuSettei.起動モード.メニュー
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku2 Then
                Me.Hide()
                Using frm As New F_KantenSettei
                    Dim files As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
                    ' The foreign-language option of the subject combo is turned off only when S01
                    ' is "4"; every other value turns it on.
                    If files.S01 = "4" Then
                        frm.cmbSubject.外国語使用 = False
                    Else
                        frm.cmbSubject.外国語使用 = True
                    End If
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku3 Then
                Me.Hide()
                Using frm As New F_SidoSettei
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            ElseIf sender Is btnKomoku4 Then
                Me.Hide()
                Using frm As New F_SeikatuSettei
                    frm.ShowDialog(Me)
                End Using
                Me.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Button visibility is recomputed after each page change, which keeps PreviousContents and
    ''' NextContents within the page range.
    ''' </summary>
    Private Sub btnPrevTejun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevTejun.Click
        _RenkeiTejun.PreviousContents()
        btnPrevTejun.Visible = _RenkeiTejun.CheckPrevButton
        btnNextTejun.Visible = _RenkeiTejun.CheckNextButton
    End Sub

    ''' <summary>
    ''' This mirrors btnPrevTejun_Click: paging forward, then updating both buttons.
    ''' </summary>
    Private Sub btnNextTejun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNextTejun.Click
        _RenkeiTejun.NextContents()
        btnPrevTejun.Visible = _RenkeiTejun.CheckPrevButton
        btnNextTejun.Visible = _RenkeiTejun.CheckNextButton
    End Sub


    ''' <summary>
    ''' ReadRenkeiTejun must run first, because the label setters and button checks all read the
    ''' freshly parsed data. The setters also store the labels that later paging needs.
    ''' </summary>
    Private Sub ShowRenkiTejun()

        ReadRenkeiTejun()

        lblTejun1.Text = _RenkeiTejun.P_Title

        _RenkeiTejun.SetHeader(lblTejun2)
        _RenkeiTejun.SetTejunNo(lblTejun3)
        _RenkeiTejun.SetContents(lblTejun4)
        _RenkeiTejun.SetPageNo(lblPage)

        btnPrevTejun.Visible = _RenkeiTejun.CheckPrevButton
        btnNextTejun.Visible = _RenkeiTejun.CheckNextButton


        ' Both buttons are hidden when there are zero steps or only one. In that case the step
        ' label is hidden and the header label grows from 277x102 to 277x350 to use the freed
        ' space.
        If btnPrevTejun.Visible = False And btnNextTejun.Visible = False Then
            ComHimaPicture2.ImageName = ""
            lblTejun3.Visible = False
            lblTejun2.Size = New Size(277, 350)
        Else
            ComHimaPicture2.ImageName = "P_タイトルまる_オレンジ"
            lblTejun3.Visible = True
            lblTejun2.Size = New Size(277, 102)
        End If

        pnlZenkoHaikei.OverrapPicture()
    End Sub

    ''' <summary>
    ''' Replaces the current contents with a fresh read of the instruction file, one trimmed line at
    ''' a time, through RenkeiTejun.SetText.
    ''' </summary>
    Private Sub ReadRenkeiTejun()
        Dim filText As String


        _RenkeiTejun.Clear()

        Dim filNum As Integer = FreeFile()

        ' When P_RenkeiTejun is empty, RenkeiTejun.TXT is read from the same directory as
        ' P_ZenkoTejun1.
        If String.IsNullOrEmpty(Path.P_RenkeiTejun) Then
            FileOpen(filNum, System.IO.Path.GetDirectoryName(Path.P_ZenkoTejun1) & "\" & "RenkeiTejun.TXT", OpenMode.Input, OpenAccess.Read)
        Else
            FileOpen(filNum, Path.P_RenkeiTejun, OpenMode.Input, OpenAccess.Read)
        End If
        Do Until EOF(filNum)
            'テキストファイルの1レコード読込
            filText = LineInput(filNum)

            ' Trimming turns lines that hold only whitespace into empty strings, so SetText treats
            ' them as block separators.
            filText = filText.Trim()

            _RenkeiTejun.SetText(filText)

        Loop

        FileClose(filNum)

    End Sub

    ''' <summary>
    ''' For S01 values other than "1", "11" and "9" the event's Cancel flag is set and nothing is
    ''' exported. For "9" an Excel workbook is built, with blnTenFlg passed as the flag that hides
    ''' transferred pupils. The other two values first show a ComKenin dialog and export only after
    ''' an OK result.
    ''' </summary>
    Private Sub 行動の記録_指導要録_校務支援連携指導要録(ByVal TCN As ComTeacher.TCN, ByVal CL As ComClass.CL, ByVal blnTenFlg As Boolean, ByVal e As System.ComponentModel.CancelEventArgs) Handles _行動の記録_指導要録.校務支援連携指導要録
        Dim files As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        If files.S01 <> "1" And files.S01 <> "11" AndAlso files.S01 <> "9" Then
            e.Cancel = True
            Exit Sub
        End If
        ' This branch passes TCN, CL and blnTenFlg to the Excel builder and shows no confirmation
        ' dialog, unlike the other two paths.
        If files.S01 = "9" Then
            Dim C As New EduoExcel指導要録
            Dim Excel As New ComControl.ComExcel
            C.P_TCN = TCN
            C.P_CL = CL
            C.転出児童非表示 = blnTenFlg
            C.MakeExcel(Me, Excel, CL)
        ElseIf files.S01 = "11" Then
            Using frm As New ComDialog.ComKenin
                frm.ExecMode = ComDialog.ComKenin.起動モード.校務データ
                frm.PrintMode = ComDialog.ComKenin.印刷モード.校務支援
                frm.P_校務支援行動の記録 = True
                frm.P_C4 = True

                '連携対象チェックがない場合は処理中止
                If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            End Using
            連携データ出力.行動の記録TeCompass(Me, CL, blnTenFlg)
        Else
            Using frm As New ComDialog.ComKenin
                frm.ExecMode = ComDialog.ComKenin.起動モード.校務データ
                frm.PrintMode = ComDialog.ComKenin.印刷モード.校務支援
                frm.P_校務支援行動の記録 = True
                frm.P_C4 = True

                '連携対象チェックがない場合は処理中止
                If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            End Using
            連携データ出力.行動の記録(Me, CL, blnTenFlg)
        End If

    End Sub

End Class
