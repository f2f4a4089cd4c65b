' A paste-options dialog. The caller sets ExecMode and DataType before the form loads. On load,
' ProcInit uses those two values to set the title, the radio label and which option panels are
' shown. When OK is pressed, ProcExecute validates the input and copies the control states into
' Jido, Syoken and the P_ flags, which the caller reads afterwards.
Imports ComShare.MS
Imports ComShare.CS
Imports ComDB.DBGlobal
Imports PRJ_KoumuRenkei.F_SyokenKoumu

Public Class F_PasteOption

#Region "<Enumプロパティ>"

    Public Enum 起動モード
        通知表評価の貼り付け
        学期評価の貼り付け
    End Enum
    ''' <summary>
    ''' ExecMode is read only in ProcInit, so it must be set before the form loads; changing it
    ''' later has no effect on this form.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.通知表評価の貼り付け
    Public WriteOnly Property ExecMode() As 起動モード
        Set(ByVal value As 起動モード)
            _ExecMode = value
        End Set
    End Property

    Public Enum 児童
        選択中
        全児童
    End Enum
    ''' <summary>
    ''' _Jido changes only in ProcExecute, so it reads 選択中 until OK succeeds.
    ''' </summary>
    Private _Jido As 児童 = 児童.選択中
    Public ReadOnly Property Jido() As 児童
        Get
            Return _Jido
        End Get
    End Property

    Private _Gaki As New List(Of Integer)
    Public ReadOnly Property Gaki() As List(Of Integer)
        Get
            Return _Gaki
        End Get
    End Property

    Public Enum 所見
        総合所見
        活動のようす
        学習所見
    End Enum
    ''' <summary>
    ''' Syoken has a public setter, but ProcExecute overwrites it when DataType is 総合所見 and a combo
    ''' item is selected.
    ''' </summary>
    Private _Syoken As 所見 = 所見.総合所見
    Public Property Syoken() As 所見
        Get
            Return _Syoken
        End Get
        Set(ByVal value As 所見)
            _Syoken = value
        End Set
    End Property

    ''' <summary>
    ''' DataType must also be set before load; both ProcInit and ProcExecute branch on it.
    ''' </summary>
    Public Property DataType As データ種別
    ''' <summary>
    ''' Each flag is written only in the ProcExecute branch for its DataType; under other types it
    ''' keeps its earlier value.
    ''' </summary>
    Public Property P_学習活動 As Boolean = False
    Public Property P_観点 As Boolean = False
    Public Property P_評価 As Boolean = False
    Public Property P_３観点形式 As Boolean = False
#End Region

#Region "変数定義"
    Dim _LoadFlg As Boolean = False
#End Region

#Region "Form処理"

    ''' <summary>
    ''' Load処理
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' _LoadFlg is True only while ProcInit runs; the Finally clears it even if
            ' initialisation throws.
            _LoadFlg = True
            ProcInit()
        Finally
            _LoadFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' OKボタンクリック時
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' The base class receives ProcExecute's result, which is False only when checkInputExecute
        ' fails.
        Return ProcExecute()
    End Function

#End Region

#Region "データチェック"

    ''' <summary>
    ''' 入力チェック（実行時）
    ''' </summary>
    Private Function checkInputExecute() As Boolean

        ' Only 総合的な学習の記録 is validated. With all three boxes unchecked, message No28 is shown and
        ' False is returned before any property is updated.
        If DataType = データ種別.総合的な学習の記録 Then
            If chkSougou.Checked = False AndAlso chkSKanten.Checked = False AndAlso chkSHyouka.Checked = False Then
                clsMsg.ShowMessage(Me, clsMsg.メッセージID.No28, "貼り付けする項目")
                Return False
            End If
        End If
        Return True
    End Function

#End Region

#Region "Init処理"

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Private Sub ProcInit()

        '所見選択コンボBoxの初期設定
        CreateComboBox()

        '児童［現在選択中]
        rdbJido1.Checked = True

        ' A Gakisei value that matches none of the three cases leaves TitleString unchanged.
        Select Case _ExecMode
            Case 起動モード.通知表評価の貼り付け
                Me.TitleString = "通知表評価の貼り付け"
                rdbJido1.Text = "現在選択中の児童"
            Case 起動モード.学期評価の貼り付け
                Select Case G_TC.D_TC_INFO.Gakisei

                    Case clsCst.学期制.三.ToID '３学期制
                        Me.TitleString = "１～３学期の評価の貼り付け"

                    Case clsCst.学期制.二.ToID '２学期制
                        Me.TitleString = "１～２学期の評価の貼り付け"

                    Case clsCst.学期制.後期.ToID '後期形式
                        Me.TitleString = "前～後期の評価の貼り付け"

                End Select
                rdbJido1.Text = "現在選択中の児童"

        End Select

        ' Each branch sets panel visibility. A DataType matched by no case leaves the panels as
        ' the designer set them.
        Select Case DataType
            Case データ種別.総合所見
                If _ExecMode = 起動モード.通知表評価の貼り付け Then
                    pnlFnc3.Visible = True
                Else
                    pnlFnc3.Visible = False
                End If

                pnlFnc2.Visible = False
                pnlFnc4.Visible = False

            Case データ種別.総合的な学習の記録

                pnlFnc2.Visible = True
                pnlFnc3.Visible = False
                pnlFnc4.Visible = False

            Case データ種別.外国語活動
                If _ExecMode = 起動モード.通知表評価の貼り付け Then
                    Dim hoge = G_TC.L_TC_PRINT_DEFAULT.外国語活動形式校務指導要録
                    ' When S01 is "0", rdbGaiInput2 is preselected, so P_３観点形式, which is read from
                    ' rdbGaiInput1, ends up False unless the user changes the choice.
                    If hoge.S01 = "0" Then
                        rdbGaiInput2.Checked = True
                        lblAllKanten.Text = "（3観点形式の場合は，各観点の所見がまとめて貼り付きます。）"
                    Else
                        lblAllKanten.Text = "（所見形式の場合は，主体的に学習に取り組む態度に貼り付きます。）"
                    End If

                    pnlFnc4.Visible = True
                Else
                    pnlFnc4.Visible = False
                End If

                pnlFnc2.Visible = False
                pnlFnc3.Visible = False

            Case データ種別.道徳

                pnlFnc2.Visible = False
                pnlFnc3.Visible = False
                pnlFnc4.Visible = False


        End Select

    End Sub

#End Region

#Region "実行処理"

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    Private Function ProcExecute() As Boolean

        'データないチェック
        If checkInputExecute() = False Then Return False

        ' Select Case True takes the first checked radio button; if neither is checked, _Jido
        ' keeps its previous value.
        Select Case True

            Case rdbJido1.Checked
                _Jido = 児童.選択中
            Case rdbJido2.Checked
                _Jido = 児童.全児童
        End Select

        '総合所見の所見選択によるコード設定
        Select Case DataType
            Case データ種別.総合所見
                ' The indices follow the order in which CreateComboBox adds the items; for
                ' example, index 1 maps to 活動のようす. Index -1 leaves _Syoken unchanged.
                Select Case cmbSyoken.SelectedIndex
                    Case 0 : _Syoken = 所見.総合所見
                    Case 1 : _Syoken = 所見.活動のようす
                    Case 2 : _Syoken = 所見.学習所見
                End Select

            Case データ種別.総合的な学習の記録

                P_学習活動 = chkSougou.Checked
                P_観点 = chkSKanten.Checked
                P_評価 = chkSHyouka.Checked

            Case データ種別.外国語活動

                P_３観点形式 = rdbGaiInput1.Checked

        End Select


        Return True
    End Function

#End Region

#Region "コントロール初期設定処理"

    ''' <summary>
    ''' 所見コンボボックス初期設定
    ''' </summary>
    Private Sub CreateComboBox()

        '所見
        cmbSyoken.Items.Clear()
        ' This order must stay in step with the index mapping in ProcExecute.
        cmbSyoken.Items.Add("総合所見")
        cmbSyoken.Items.Add("活動のようす")
        cmbSyoken.Items.Add("学習所見")

        ' Selecting index 0 makes 総合所見 the default, so ProcExecute always finds a mapped index
        ' unless the user clears the selection.
        cmbSyoken.SelectedIndex = 0

    End Sub

#End Region


End Class
