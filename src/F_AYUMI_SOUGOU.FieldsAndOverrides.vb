' Partial form class that holds the special-activities screen's layout constants, its Excel
' template names and the hooks run at form events. When a note is pasted, the handler merges its
' comment into the current term's record for that child and writes the result back to the stored
' list and to the active grid row. It also sets a flag so later code can tell that a paste
' happened. Before a class reload the form runs ProcExecute, and before a term change it runs
' SetJD_INFO.
Imports PRJ_MimamoriNote

Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

#Region "変数"
    ''' <summary>画面を開いた時の起動モード(学期別/年間)</summary>
    Private _ExecMode As 起動モード = 起動モード.児童情報
#End Region

#Region "インスタンス生成"
    ''' <summary>MimamoriNoteクラスのインスタンス</summary>
    Private WithEvents _MimamoriNote As New F_Class
#End Region

#Region "変数"

#Region "貼り付けた・いないのフラグ"
    '読み込みがあった時に貼り付けた・いないのフラグをfalseにする
    Protected _MimamoriPasteFlg As Boolean = False
#End Region

#Region "セットする値を保存"
    ''' <summary>
    ''' Starts at 1 until other code stores a value.
    ''' </summary>
    Private _OutPutDateCol As Integer = 1   '発行日機能の表示安定のため、値を格納

    ''' <summary>クラス定数 EXCELクラス</summary>
    Protected XlsCreator1 As New ComControl.ComExcel

    '学級別、年間のテンプレートファイル 2014/3/6
    Protected EXL_TMP_FILE_GAKI As String = "特別活動の記録【学期別】.xlsx"
    Protected EXL_TMP_FILE_NENKAN As String = "特別活動の記録【年間】.xlsx"
    Protected EXL_TMP_FILE_AYUMI As String = "特別活動の記録一覧表.xlsx"
    Protected EXL_TMP_FILE_T As String = "特別活動の記録（Te-Comp@ss）.xlsx"
#End Region
#End Region

#Region "定数"
    ''' <summary>
    ''' Title rows use zero-based indices 0 to 2, so data begins after row 2.
    ''' </summary>
    Private ROW_Title1 As Integer = 0   'タイトル行１
    Private ROW_Title2 As Integer = 1   'タイトル行２
    Private ROW_Title3 As Integer = 2   'タイトル行３

    Private COL_MeiboNo As Integer = 0  '名簿番号列

    Private COL_JidoNm As Integer = 1  '児童名列

    ''' <summary>
    ''' Each activity has a pair of columns: the evaluation column, then its record column, for
    ''' example club activity at 6 with its record at 7.
    ''' </summary>
    Private COL_Gkatsu As Integer = 2 '学級活動
    Private COL_GkatsuM As Integer = 3 '学級活動の記録
    Private COL_Jkatsu As Integer = 4 '児童会活動
    Private COL_JkatsuM As Integer = 5 '児童会活動の記録
    Private COL_Ckatsu As Integer = 6 'クラブ活動
    Private COL_CkatsuM As Integer = 7 'クラブ活動の記録
    Private COL_Gyoji As Integer = 8 '学校行事
    Private COL_GyojiM As Integer = 9 '学校行事の記録

    ''' <summary>
    ''' Per-term layout with four columns per activity, in the order term 1, term 2, term 3, annual,
    ''' starting at 2. Activity k (0 to 3) in term t is at 2 + 4k + (t - 1), so school events annual
    ''' is 2 + 12 + 3 = 17.
    ''' </summary>
    Private COL_GkatsuM1 As Integer = 2 '学級活動の記録１学期
    Private COL_GkatsuM2 As Integer = 3 '学級活動の記録２学期
    Private COL_GkatsuM3 As Integer = 4 '学級活動の記録３学期
    Private COL_GkatsuM9 As Integer = 5 '学級活動の記録年間
    Private COL_JkatsuM1 As Integer = 6 '児童会活動の記録１学期
    Private COL_JkatsuM2 As Integer = 7 '児童会活動の記録２学期
    Private COL_JkatsuM3 As Integer = 8 '児童会活動の記録３学期
    Private COL_JkatsuM9 As Integer = 9 '児童会活動の記録年間
    Private COL_CkatsuM1 As Integer = 10 'クラブ活動の記録１学期
    Private COL_CkatsuM2 As Integer = 11 'クラブ活動の記録２学期
    Private COL_CkatsuM3 As Integer = 12 'クラブ活動の記録３学期
    Private COL_CkatsuM9 As Integer = 13 'クラブ活動の記録年間
    Private COL_GyojiM1 As Integer = 14 '学校行事の記録１学期
    Private COL_GyojiM2 As Integer = 15 '学校行事の記録２学期
    Private COL_GyojiM3 As Integer = 16 '学校行事の記録３学期
    Private COL_GyojiM9 As Integer = 17 '学校行事の記録年間

    ''' <summary>
    ''' Annual-only layout with one column per activity at 2 to 5; these indices reuse values from
    ''' the layouts above, so each set applies only to its own sheet.
    ''' </summary>
    Private COL_GkatsuM9A As Integer = 2 '学級活動の記録年間
    Private COL_JkatsuM9A As Integer = 3 '児童会活動の記録年間
    Private COL_CkatsuM9A As Integer = 4 'クラブ活動の記録年間
    Private COL_GyojiM9A As Integer = 5 '学校行事の記録年間

    Private COL_TSyoken As Integer = 2  '総合所見

    ''' <summary>
    ''' Header, alternating-row and flag background colours as RGB.
    ''' </summary>
    Private CLR_Header As Color = Color.FromArgb(245, 240, 220)
    Private CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)
#End Region

#Region "コンストラクタ"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 画面の起動モードを設定する
    ''' </summary>
    ''' <remarks>InitModeが呼ばれる前に必ず設定する必要あり</remarks>
    Public WriteOnly Property ExecMode As 起動モード
        Set(value As 起動モード)
            ' Until this is set, the mode stays 児童情報.
            _ExecMode = value
        End Set
    End Property

#End Region

#Region "オーバーライド"
    ''' <summary>
    ''' 初期表示時に発生する
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

        '初期起動位置に移動
        Call Me.MoveSyokenButton(New Point(283, 7))
    End Sub

    ''' <summary>
    ''' 画面サイズが変更されたときに発生する
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)

        '起動位置に移動
        Call Me.MoveSyokenButton(New Point(283, 7))
    End Sub

    ''' <summary>
    ''' クラスデータ再読込前に発生する
    ''' </summary>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' Passes ProcExecute's Boolean result straight back to the base class.
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' 学期変更前に発生する
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        ' Runs SetJD_INFO before the term switches, then always returns True.
        SetJD_INFO()
        Return True
    End Function
#End Region

#Region "イベント"
    Private Sub MimamoriNote_PasteMimamoriNote(ByVal Contents As ComClass.JD_MIMAMORI) Handles _MimamoriNote.PasteMimamoriNote
        If Contents Is Nothing Then
            Exit Sub
        End If

        ' The lookup keys on the global current term plus the pasted child's id.
        Dim objCls As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(ComShare.GL.clsGlobal.G_Gaki, Contents.JidoId)
        ' The id and term are assigned again so the record passed to SetData carries both keys.
        objCls.JidoId = Contents.JidoId
        objCls.Gaki = ComShare.GL.clsGlobal.G_Gaki
        '総合の所見が空なら三つ星を貼り付け・空じゃないなら空行に続けて貼り付け 2014/3/10
        objCls.TSyoken = PasteJidoInfo(objCls.TSyoken, Contents.Comment, String.Empty, String.Empty)
        C_CL.L_JD_INFO.SetData(objCls)

        '表示反映
        '総合の所見
        Me.FpSpread3_Sheet1.Cells(Me.FpSpread3_Sheet1.ActiveRowIndex, COL_TSyoken).Value = objCls.TSyoken

        '貼り付けした事を設定
        _MimamoriPasteFlg = True
    End Sub
#End Region

End Class
