''' <summary>
''' 教科の選択
''' </summary>
Public Class F_SubjectSelect
    Inherits ComControl.ComHimaSubFormA

#Region "列挙体"

    ''' <summary>
    ''' 起動モードの定数
    ''' </summary>
    Enum 起動モード
        前学期の貼り付け
        初期値の読み込み
        初期値の読み込みＣ４
    End Enum


#End Region

#Region "定数の定義"

#End Region

#Region "変数の定義"

    ''' <summary>起動モード</summary>
    Private _ExecMode As 起動モード = 起動モード.前学期の貼り付け

    ''' <summary>処理教科</summary>
    Private _SelectSubject As Integer = -1

    ''' <summary>ロード済かのフラグ</summary>
    Private _LoadFlg As Boolean = False

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 起動モードのセット
    ''' </summary>
    WriteOnly Property ExecMode() As 起動モード
        Set(ByVal Value As 起動モード)
            ' Set this before the form loads, because ProcInit reads it to choose the title and
            ' ProcExecute reads it to decide whether to confirm; if it is never set, it stays at
            ' 前学期の貼り付け.
            _ExecMode = Value
        End Set
    End Property

    ''' <summary>
    ''' 選択科目の受け取り 1：現在の教科　2：全教科
    ''' </summary>
    ReadOnly Property SelectSubject() As Integer
        Get
            ' Stays -1 until OK succeeds with a radio button checked; after that it is 1 for the
            ' current subject or 2 for all subjects.
            Return Me._SelectSubject
        End Get
    End Property

#End Region

#Region "初期処理"

    ''' <summary>新しいインスタンスを生成します</summary>
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>テストプロパティ</summary>
    Private Property FX_TEST() As Object

    ''' <summary>
    ''' フォームのロード処理
    ''' </summary>
    Private Sub F_Setteiritsu_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                                    Handles MyBase.Load
        Try
            ' The flag is True only while ProcInit runs, and Finally resets it even if ProcInit
            ' throws.
            _LoadFlg = True

            ProcInit() '初期処理

        Finally
            _LoadFlg = False

        End Try
    End Sub

#End Region

#Region "実装しているインターフェース(ComBase)"

    ''' <summary>
    ''' OKボタン押下時処理(入力チェックOK)
    ''' </summary>
    ''' <returns>True：正常終了  False：異常終了</returns>
    Protected Overrides Function OnOkButton() As Boolean

        ' Returns False when the user answers No to the confirmation, and True otherwise.
        Return ProcExecute()

    End Function

#End Region

#Region "初期処理"

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Private Sub ProcInit()

        '起動モードによりタイトルを設定
        If Me._ExecMode = 起動モード.前学期の貼り付け Then
            ' The title is chosen by mode, and a value outside these three leaves it unchanged.
            Me.TitleString = "前学期の貼り付け"
        ElseIf Me._ExecMode = 起動モード.初期値の読み込み Then
            Me.TitleString = "光文書院の評価項目の読込"
        ElseIf Me._ExecMode = 起動モード.初期値の読み込みＣ４ Then
            Me.TitleString = "光文書院の子観点の読込"
        End If

        Me.rdbSelectSubject1.Focus()

    End Sub

#End Region

#Region "処理実行"

    ''' <summary>
    ''' OKボタンクリック時処理（処理実行）
    ''' </summary>
    ''' <returns>True：正常終了　False：異常終了</returns>
    Private Function ProcExecute() As Boolean

        '読込をクリックした場合はメッセージを表示
        If Me._ExecMode = 起動モード.初期値の読み込み Then
            ' Only the two loading modes ask for confirmation. Answering No returns before
            ' _SelectSubject is assigned, so it keeps its earlier value.
            If (ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.MSG446) = DialogResult.No) Then
                Return False
            End If
        ElseIf Me._ExecMode = 起動モード.初期値の読み込みＣ４ Then
            If (ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.MSG452) = DialogResult.No) Then
                Return False
            End If
        End If

        '選択されている方を返す
        Select Case True
            ' Select Case True runs the first Case whose expression is True; if neither radio
            ' button is checked, _SelectSubject is left unchanged but True is still returned.
            Case rdbSelectSubject1.Checked  '現在表示中の教科
                Me._SelectSubject = 1
            Case Me.rdbSelectSubject2.Checked  '全教科
                Me._SelectSubject = 2
        End Select

        Return True

    End Function

#End Region


End Class
