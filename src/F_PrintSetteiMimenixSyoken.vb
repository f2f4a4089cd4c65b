' Shows a dialog where the user picks Excel or CSV output for a written-remarks print, restores
' the last choice and saves the new one. Form_Load runs ProcInit, which fills the first option
' label from DataType and checks a radio button from the stored print-default record keyed by this
' form's name. ProcExecute builds the updated record through SetTC_PRINT_DEFAULT_MIMENIX and
' writes it inside a database transaction. Only after that does it set the format that callers
' read from OutPut. Callers should set DataType before showing the dialog, since ProcInit reads it
' at load time.
Imports ComDB.DBGlobal
Imports ComTeacher

Imports GrapeCity.Win.Editors

Public Class F_PrintSetteiMimenixSyoken
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Set to True only while Form_Load runs ProcInit.
    ''' </summary>
    Private _LoadFlg As Boolean = False

    Private _Parent As System.Windows.Forms.Form = Nothing

    ''' <summary>表示条件</summary>
    Public Property _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = Nothing

    Private _Title As String = Nothing

    ''' <summary>出力情報</summary>
    Public Enum 出力形式
        Excel
        CSV
    End Enum

    ''' <summary>出力情報</summary>
    Private _OutPut As 出力形式 = 出力形式.Excel

    ''' <summary>タイトル名称</summary>
    Public WriteOnly Property Title() As String
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    ''' <summary>出力情報の取得</summary>
    Public ReadOnly Property OutPut() As 出力形式
        Get
            Return _OutPut
        End Get
    End Property

    ''' <summary>呼出元の名称</summary>
    Public Property FormName As String = ""

    ''' <summary>データ種別</summary>
    Public Property DataType As F_SyokenKoumu.データ種別

    '---------------------------------------------------------------------------------------
    ' メソッド    : Function     ShowDialog
    ' 処理概要    : 帳票出力＆オプションメニューから使用されるPublic Function ShowDialogの再定義
    '---------------------------------------------------------------------------------------
    ''' <summary>Function     ShowDialog
    ''' <p>帳票出力＆オプションメニューから使用されるPublic ShowDialogの再定義</p>
    ''' </summary>
    Public Overloads Function ShowDialog() As System.Windows.Forms.DialogResult

        '子画面の処理を呼ぶ
        ShowDialog = MyBase.ShowDialog()
        ' On OK the choice is saved and OutPut updated before the result goes back to the caller;
        ' any other result leaves OutPut unchanged.
        If ShowDialog = Windows.Forms.DialogResult.OK Then
            Call ProcExecute()
        End If
    End Function

    '---------------------------------------------------------------------------------------
    ' メソッド    : Function     ShowDialog
    ' 処理概要    : 帳票出力＆オプションメニューから使用されるPublic Function ShowDialogの再定義
    '---------------------------------------------------------------------------------------
    ''' <summary>Function     ShowDialog
    ''' <p>帳票出力＆オプションメニューから使用されるPublic ShowDialogの再定義</p>
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Parent As System.Windows.Forms.Form) As System.Windows.Forms.DialogResult

        _Parent = Parent

        '子画面の処理を呼ぶ
        ShowDialog = MyBase.ShowDialog(Parent)
        ' Works like the parameterless overload, except that the dialog is shown owned by Parent,
        ' which is also kept in _Parent.
        If ShowDialog = Windows.Forms.DialogResult.OK Then
            Call ProcExecute()
        End If
    End Function

    '---------------------------------------------------------------------------------------
    ' メソッド    : SubRoutine     Form_load
    ' 処理概要    : 画面起動時処理
    '---------------------------------------------------------------------------------------
    ''' <summary>SubRoutine     Form_load
    ''' <p>起動時処理を実行します。</p>
    ''' </summary>
    ''' <param name="sender">呼出元オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me._LoadFlg = True

            ' 画面初期処理
            Call ProcInit()

        Finally
            ' Finally clears the flag even if ProcInit throws.
            Me._LoadFlg = False

        End Try
    End Sub

    '---------------------------------------------------------------------------------------
    ' メソッド    : Function     OnOkButton
    ' 処理概要    : ＯＫボタン押下時の処理
    '---------------------------------------------------------------------------------------
    ''' <summary>Function     OnOkButton
    ''' <p>OKボタン押下時の処理を行います。</p>
    ''' </summary>
    ''' <returns>False:処理失敗</returns>
    Protected Overrides Function OnOkButton() As Boolean

        ' ProcExecute either returns True or throws, so a database error reaches the caller as an
        ' exception rather than as False.
        If (ProcExecute() = False) Then
            Return False
        End If
        Return True
    End Function

    '---------------------------------------------------------------------------------------
    ' メソッド    : SubRoutine     ProcInit
    ' 処理概要    : 画面初期処理
    '---------------------------------------------------------------------------------------
    ''' <summary>SubRoutine     ProcInit
    ''' <p>起動時処理を実行します。</p>
    ''' </summary>
    Private Sub ProcInit()

        Me.IconImage = "アイコン_Excel出力"
        Me.TitleString = "出力の設定"

        Select Case DataType
            Case F_SyokenKoumu.データ種別.総合所見
                rdbOutPut1.Text = rdbOutPut1.Text.Replace("%", "総合所見")
            Case F_SyokenKoumu.データ種別.総合的な学習の記録
                rdbOutPut1.Text = rdbOutPut1.Text.Replace("%", "総合的な学習の時間の記録")
            Case F_SyokenKoumu.データ種別.外国語活動
                rdbOutPut1.Text = rdbOutPut1.Text.Replace("%", "外国語活動の記録")
            Case F_SyokenKoumu.データ種別.道徳
                rdbOutPut1.Text = rdbOutPut1.Text.Replace("%", "特別の教科　道徳")
            Case F_SyokenKoumu.データ種別.特別活動の記録
                rdbOutPut1.Text = rdbOutPut1.Text.Replace("%", "特別活動の記録")
        End Select

        ' 前回値の読込み
        rdbOutPut1.Checked = True

        ' The saved record is looked up by this form's name, the same key
        ' SetTC_PRINT_DEFAULT_MIMENIX writes.
        Dim tCP_Default As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiMimenixSyoken")
        ' An empty TeacherId is taken as meaning no saved setting, so Excel stays selected.
        If String.IsNullOrEmpty(tCP_Default.TeacherId) Then
            rdbOutPut1.Checked = True
        Else
            ' S01 holds the choice as written by SetTC_PRINT_DEFAULT_MIMENIX: "1" checks the Excel
            ' button, "2" checks the CSV button, and any other value falls back to Excel.
            Select Case tCP_Default.S01
                Case ("1")
                    rdbOutPut1.Checked = True
                Case ("2")
                    rdbOutPut2.Checked = True
                Case Else
                    rdbOutPut1.Checked = True
            End Select
        End If
    End Sub


    '---------------------------------------------------------------------------------------
    ' メソッド    : SubRoutine     ProcExecute
    ' 処理概要    : 出力設定の保存処理
    '---------------------------------------------------------------------------------------
    ''' <summary>SubRoutine     ProcExecute
    ''' <p>出力設定の保存処理を行います。</p>
    ''' </summary>
    Private Function ProcExecute() As Boolean

        '一般　その他
        Call SetTC_PRINT_DEFAULT_MIMENIX()

        'DB Upadte
        Dim mTCP_Default As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT_MIMENIX()
        ' The record is stored back into the shared list first, and updateM_PRINT_DEFAULT is then
        ' called on that list inside the transaction.
        G_TC.L_TC_PRINT_DEFAULT.SetData(mTCP_Default)

        Try
            G_DB.Connect()
            Try
                ' Update and commit run in one transaction; on any exception it is rolled back and
                ' the exception rethrown, so _OutPut is not changed.
                G_DB.BeginTransaction()
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()

                ' _OutPut is set only after a successful commit; with neither button checked it
                ' keeps its previous value, which is Excel by default.
                Select Case True
                    Case rdbOutPut1.Checked
                        _OutPut = 出力形式.Excel
                    Case rdbOutPut2.Checked
                        _OutPut = 出力形式.CSV
                End Select
                Return True
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' Finally disconnects on success and on failure alike.
            G_DB.DisConnect(True)
        End Try
    End Function

    '---------------------------------------------------------------------------------------
    ' メソッド    : Function     SetTC_PRINT_DEFAULT_MIMENIX
    ' 処理概要    : TC_Default情報を取得します。
    '---------------------------------------------------------------------------------------
    ''' <summary>横浜の校務所見出力情報の取得</summary>
    Private Function SetTC_PRINT_DEFAULT_MIMENIX() As ComTeacher.TC_PRINT_DEFAULT

        ' Reuses the stored record for this form and overwrites only its teacher id, title key and
        ' S01, so its other fields are kept. Example: with rdbOutPut2 checked, S01 becomes "2",
        ' and ProcInit reads that back as CSV the next time.
        Dim mTCP_Default As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiMimenixSyoken")

        mTCP_Default.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        mTCP_Default.Title = "F_PrintSetteiMimenixSyoken"

        ' If neither button is checked, S01 keeps its stored value.
        Select Case True
            Case rdbOutPut1.Checked
                mTCP_Default.S01 = "1"
            Case rdbOutPut2.Checked
                mTCP_Default.S01 = "2"
        End Select

        Return mTCP_Default
    End Function

End Class
