Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComControl.ComHimaFormB.画面表示理由
Imports ComDialog
Imports ComReport.RP_KoumuRenkei

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC        'PRM付の子画面の場合

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

    Public WriteOnly Property ExecMode() As 起動モード
        Set(ByVal Value As 起動モード)
            _ExecMode = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to report-card mode. Set it before the form is shown, because the Shown handler and
    ''' the preference save both read it.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.通知表

    'テンキー設定フラグ
    Public Property TenkeySet() As Boolean = False

    Private _HojoHyokaFlg As Boolean = False

    Public _HyoteiAutoFlg As Boolean = False

    Private _NenkanHyojiFlg As Boolean = False
    Private _FooterCount As Integer = 0
    Private _FooterHyoteiCount As Integer = 0
    Private _FooterHyokaCount As Integer = 0

    Private _Disp As 観点の位置 = 観点の位置.上側

    Private _KeninX As Integer = 0, _OutPutDateCol As Integer = 1

    Private WithEvents _ComTenkey As F_TenkeyKoumuGak = Nothing

    Private _KeyPressSkip As Boolean = False

    Private XlsCreator1 As ComControl.ComExcel = New ComControl.ComExcel
    Private ReadOnly EXL_TMP_FILE As String = "評価評定.xlsx"
    Private ReadOnly EXL_TMP_FILE_7 As String = "評価評定（クラリネット）.xlsx"
    Private ReadOnly EXL_TMP_FILE_8 As String = "評価評定（landanix）.xlsx"

    Private ReadOnly EXL_TMP_FILE_U As String = "通知表一覧.xlsx"
    Private ReadOnly EXL_TMP_FILE_L As String = "通知表一覧（左）.xlsx"
    Private ReadOnly EXL_TMP_FILE_Y As String = "通知表一覧（横浜版）.xlsx"
    Private ReadOnly EXL_TMP_FILE_K As String = "通知表一覧（久留米版）.xlsx"

    Private ReadOnly EXL_TMP_FILE_T As String = "評価評定（Te-Comp@ss）.xlsx"
    ''' <summary>
    ''' Kind codes: 1 is evaluation, 2 is grade.
    ''' </summary>
    Public ReadOnly HYOKA_KBN As Integer = 1, HYOTEI_KBN As Integer = 2

#Region " 追加項目列 "
    Private ReadOnly ROW_Title1 As Integer = 0
    Private ReadOnly ROW_Title2 As Integer = 1
    Private ReadOnly ROW_Title3 As Integer = 2
    Private ReadOnly COL_Title1 As Integer = 0
    Private ReadOnly COL_Title2 As Integer = 1
    Private ReadOnly COL_Title3 As Integer = 2
    Private ReadOnly ROW_D_1 As Integer = 0
    Private ReadOnly ROW_D_2 As Integer = 1
    Private ReadOnly ROW_D_3 As Integer = 2
    Private ReadOnly ROW_D_4 As Integer = 3
    Private ReadOnly ROW_D_5 As Integer = 4
    Private ReadOnly COL_R_1 As Integer = 0
    Private ReadOnly COL_R_2 As Integer = 1
    Private ReadOnly COL_R_3 As Integer = 2
    Private ReadOnly COL_R_4 As Integer = 3
    Private ReadOnly COL_R_5 As Integer = 4

#End Region

#Region "【処理】"

    Private ReadOnly KENIN_WIDTH As Integer = 60
    Private ReadOnly KENIN_HEIGHT As Integer = 80
    Private ReadOnly KENIN_T_HEIGHT As Integer = 20
    Private ReadOnly KENIN_Y As Integer = 10
    Private ReadOnly KENIN_MARGIN As Integer = 55
    Private ReadOnly KENIN_X_A3_L As Integer = 1052
    Private ReadOnly KENIN_X_A4_L As Integer = 707
    Private ReadOnly KENIN_X_B4_L As Integer = 890
    Private ReadOnly KENIN_X_B5_L As Integer = 597

    Private ReadOnly KENIN_X_A3_U As Integer = 1528
    Private ReadOnly KENIN_X_A4_U As Integer = 1052
    Private ReadOnly KENIN_X_B4_U As Integer = 1308
    Private ReadOnly KENIN_X_B5_U As Integer = 888

    Private ReadOnly KENIN_WIDTH_EX As Integer = 48
    Private ReadOnly KENIN_HEIGHT_EX As Integer = 48
    Private ReadOnly KENIN_T_HEIGHT_EX As Integer = 16
    Private ReadOnly KENIN_Y_EX As Integer = 0
    Private ReadOnly KENIN_MARGIN_EX As Double = 67.5


#End Region


    Private ReadOnly CLR_AlternatingRows As Color = ComShare.CS.clsCst.Color_通常ベース_2
    ''' <summary>
    ''' Same gray as CLR_Disabled.
    ''' </summary>
    Private ReadOnly CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_Enabled As Color = Color.Empty
    Private ReadOnly CLR_Disabled As Color = Color.FromArgb(225, 225, 225)
    Private ReadOnly CLR_Cha As Color = ComShare.CS.clsCst.Color_強調タイトルベース

#Region "【シート項目】"

    Private ReadOnly _AL_SUBJECT As Integer = -1
    Private ReadOnly _AL_SUBJECT_4 As Integer = -4
    Private ReadOnly _AL_SUBJECT_2 As Integer = -2

    Private ReadOnly E_ROW_SubjectNm As Integer = 1
    Private ReadOnly E_ROW_KantenNm As Integer = 2
    Private ReadOnly E_COL_RenkeiNo As Integer = 1
    Private ReadOnly E_COL_Nen As Integer = 2
    Private ReadOnly E_COL_Kumi As Integer = 3
    Private ReadOnly E_COL_MeiboNo As Integer = 4
    Private ReadOnly E_COL_JidoNm As Integer = 5
    Private ReadOnly E_ROW_Y_SubjectNm As Integer = 6
    Private ReadOnly E_ROW_Y_KantenNm As Integer = 7
    Private ReadOnly E_COL_Y_MeiboNo As Integer = 1
    Private ReadOnly E_COL_Y_JidoNm As Integer = 2

    Private ReadOnly E_COL_HEAD_K As Integer = 8
    Private ReadOnly E_ROW_HEAD_K As Integer = 7
    Private ReadOnly E_COL_Nendo_K As Integer = 2
    Private ReadOnly E_COL_Nen_K As Integer = 3
    Private ReadOnly E_COL_SubKey_K As Integer = 4
    Private ReadOnly E_COL_KanKey_K As Integer = 5
    Private ReadOnly E_COL_SubNm_K As Integer = 6
    Private ReadOnly E_COL_KanNm_K As Integer = 7
    Private ReadOnly E_ROW_RenkeiNo_K As Integer = 1
    Private ReadOnly E_ROW_NO_K As Integer = 2
    Private ReadOnly E_ROW_KeyNO_K As Integer = 3
    Private ReadOnly E_ROW_NAME_K As Integer = 4
    Private ReadOnly E_ROW_CODEKey_K As Integer = 5

    Private ReadOnly E_ROW_HEAD_SE As Integer = 1
    Private ReadOnly E_COL_NEN_SE As Integer = 1
    Private ReadOnly E_COL_KUMI_SE As Integer = 2
    Private ReadOnly E_COL_SYUSEKI_SE As Integer = 3
    Private ReadOnly E_COL_JIDOUNO_SE As Integer = 4
    Private ReadOnly E_COL_NAME_SE As Integer = 5
    Private ReadOnly E_COL_SUBKEY_SE As Integer = 6
    Private ReadOnly E_COL_SUBNAME_SE As Integer = 7

    Private ReadOnly VP_01 As String = "VP_01"
    Private ReadOnly VP_02 As String = "VP_02"
    Private ReadOnly VP_03 As String = "VP_03"
    Private ReadOnly EV_01 As String = "EV_01"
    Private ReadOnly EV_02 As String = "EV_02"
    Private ReadOnly EV_03 As String = "EV_03"

    Private ReadOnly VP_YOROKU As String = "VP_YOROKU"
    Private ReadOnly EV_YOROKU As String = "EV_YOROKU"


    Private ReadOnly K_KoCd As String = "502"
    Private ReadOnly K_SyCd As String = "504"
    Private ReadOnly K_SaCd As String = "506"
    Private ReadOnly K_RiCd As String = "508"
    Private ReadOnly K_SeCd As String = "510"
    Private ReadOnly K_OnCd As String = "512"
    Private ReadOnly K_ZuCd As String = "514"
    Private ReadOnly K_KaCd As String = "516"
    Private ReadOnly K_TaCd As String = "518"
    Private ReadOnly K_GaCd As String = "519"

    ''' <summary>
    ''' Each Kan_* pairs by suffix with the K_* code above. For example, "502" goes with 5 and "510"
    ''' with 3.
    ''' </summary>
    Private ReadOnly Kan_KoCd As Integer = 5
    Private ReadOnly Kan_SyCd As Integer = 4
    Private ReadOnly Kan_SaCd As Integer = 4
    Private ReadOnly Kan_RiCd As Integer = 4
    Private ReadOnly Kan_SeCd As Integer = 3
    Private ReadOnly Kan_OnCd As Integer = 4
    Private ReadOnly Kan_ZuCd As Integer = 4
    Private ReadOnly Kan_KaCd As Integer = 4
    Private ReadOnly Kan_TaCd As Integer = 4
    Private ReadOnly Kan_GaCd As Integer = 3

#End Region

    Dim _JidoSelect As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub


#Region " 自動でカーソル "

    ''' <summary>
    ''' Re-places the button after the base class has finished its own Shown handling. The same
    ''' point is applied on every resize, so the button stays put when the form is laid out again.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)

        Me.MoveSyokenButton(New Point(283, 7))

    End Sub

    ''' <summary>
    ''' Maps the start mode to a frame mode. Any other start mode leaves the frame mode at its
    ''' default (zero) value.
    ''' </summary>
    Private Sub F_KoumuAyumiL_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim mode As フレームモード = Nothing

        Select Case _ExecMode
            Case 起動モード.通知表
                mode = フレームモード.通知表
            Case 起動モード.指導要録
                mode = フレームモード.指導要録
        End Select

        SetExecModeFrame(mode)

    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)

        Me.MoveSyokenButton(New Point(283, 7))

    End Sub

    ''' <summary>
    ''' The number pad closes first. Its FormClosed handler disposes it and clears the field before
    ''' preferences are saved.
    ''' </summary>
    Private Sub F_AyumiL_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _ComTenkey Is Nothing = False Then
            _ComTenkey.Close()
        End If
        F_AyumiL_Save()
    End Sub

    Private Sub F_AyumiL_Save()
        Dim defaultRecord As ComTeacher.TC_PRINT_DEFAULT = Nothing
        ' Each start mode keeps its own preference record, keyed by screen title, so report-card
        ' and guidance-record settings never overwrite each other.
        Select Case _ExecMode
            Case 起動モード.通知表
                defaultRecord = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuAyumiL")
            Case 起動モード.指導要録
                defaultRecord = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
        End Select

        defaultRecord.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        Select Case _ExecMode
            Case 起動モード.通知表
                defaultRecord.Title = "F_KoumuAyumiL"
            Case 起動モード.指導要録
                defaultRecord.Title = "F_KoumuSidoL"
        End Select

        ' S07 is "1" when all terms are shown, otherwise "0".
        If rdbGakiAll.Checked = False Then
            defaultRecord.S07 = "0"
        Else
            defaultRecord.S07 = "1"
        End If

        ' S08 is "1" when the second yearly view is selected, otherwise "0".
        If rdbNenkan2.Checked = False Then
            defaultRecord.S08 = "0"
        Else
            defaultRecord.S08 = "1"
        End If

        ' Updates the in-memory list first; the database write below sends it.
        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(defaultRecord)

        Try
            ComDB.DBGlobal.G_DB.Connect()
            Try
                ComDB.DBGlobal.G_DB.BeginTransaction()
                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                ComDB.DBGlobal.G_DB.Commit()
            Catch ex As Exception
                ComDB.DBGlobal.G_DB.RollBack()
                Throw
            End Try
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the field after disposing, so every "Is Nothing = False" check on this form treats
    ''' the pad as closed.
    ''' </summary>
    Private Sub ComTenkey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles _ComTenkey.FormClosed
        If _ComTenkey Is Nothing = False Then
            _ComTenkey.Dispose()
            _ComTenkey = Nothing
        End If
    End Sub


    ''' <summary>
    ''' クラスデータ変更前処理を行います
    ''' </summary>
    ''' <remarks>クラスデータ再読込のタイミングで呼ばれます</remarks>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' クラスデータ変更後処理を行います
    ''' </summary>
    ''' <remarks>クラスデータ再読込のタイミングで呼ばれます</remarks>
    Protected Overrides Sub OnPostClassDataReload()

        '初期処理中である場合
        If _LoadFlag = True Then
            Return
        End If

        'データ読込 
        Dim B1 As PRJ_Ayumi.clsGakusyuYosu = New PRJ_Ayumi.clsGakusyuYosu()
        B1.C_DB = ComDB.DBGlobal.G_DB
        B1.C_SY = ComDB.DBGlobal.G_SY
        B1.C_TC = ComDB.DBGlobal.G_TC
        B1.C_TCN = C_TCN
        B1.C_CL = C_CL
        Select Case _ExecMode
            Case 起動モード.通知表
                B1.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.通知票
            Case 起動モード.指導要録
                B1.PasteExecMode = PRJ_Ayumi.F_AyumiPaste1.起動モード.要録_学習状況_総括的な評価
        End Select
        B1.CalcHyoteiAutoFlg()
    End Sub

    ''' <summary>
    ''' 学期変更前処理を行います
    ''' </summary>
    ''' <remarks>学期変更のタイミングで呼ばれます</remarks>
    Protected Overrides Function OnPreGakiChanged() As Boolean

        ' SetJD_* runs before each redraw except while chkDisp is checked. Checking chkDisp runs
        ' it one last time.
        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        Return ProcExecuteGaki()
    End Function

    ''' <summary>
    ''' 学期変更後処理を行います
    ''' </summary>
    ''' <remarks>学期変更のタイミングで呼ばれます</remarks>
    Protected Overrides Sub OnPostGakiChanged()

        '初期処理中である場合
        If _LoadFlag = True Then
            Return
        End If

        ' Only report-card mode reloads this per-grade, per-term record. The key joins grade and
        ' term; for example, grade 3, term 2 gives "F_KantenSettei32".
        If _ExecMode = 起動モード.通知表 Then
            _TC_PRINT_DEFAULT_AYUMI = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & ComShare.GL.clsGlobal.G_Nen.ToString & ComShare.GL.clsGlobal.G_Gaki.ToString)

            If _ComTenkey Is Nothing = False Then

                ' A scale of four or more levels on either side switches the pad to its 4/5-level
                ' layout. For example, a 3-level evaluation with a 5-level grade still uses 4/5.
                If GetGakDankai() >= 4 OrElse GetHyoteiDankai() >= 4 Then
                    _ComTenkey.DankaiMode = F_TenkeyKoumuGak.段階モード.四五段階
                Else
                    _ComTenkey.DankaiMode = F_TenkeyKoumuGak.段階モード.三段階
                End If
                _ComTenkey.Dankai() = GetGakDankai()
                _ComTenkey.RetsuSu() = GetHyoteiDankai()
                ' Redraws the pad only after all three settings are applied.
                _ComTenkey.ReDisp()

            End If
        End If

    End Sub


    Private Sub chkDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisp.CheckedChanged
        If _LoadFlag = True Then
            Return
        End If

        ' Turning chkDisp on also closes the number pad. Turning it off only redraws.
        If chkDisp.Checked Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
            If _ComTenkey Is Nothing = False Then
                _ComTenkey.Close()
            End If
        End If

        ' Undo history is dropped before every redraw, because the redraw rebuilds the grid it
        ' refers to.
        AllClearUndoRedo()
        ProcSearch(画面表示理由.画面初期表示, Nothing)
    End Sub

    Private Sub chkTenFlg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTenFlg.CheckedChanged
        If _LoadFlag = True Then
            Return
        End If

        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        AllClearUndoRedo()
        ProcSearch(画面表示理由.画面初期表示, Nothing)
    End Sub

    Private Sub chkHyotei_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHyotei.CheckedChanged
        If _LoadFlag = True Then
            Return
        End If

        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        AllClearUndoRedo()

        If _ComTenkey Is Nothing = False Then
            ' The pad shows grade keys only while chkHyotei is unchecked.
            _ComTenkey.HyoteiVisible() = Not chkHyotei.Checked
            _ComTenkey.ReDisp()
        End If

        ProcSearch(画面表示理由.画面初期表示, Nothing)
    End Sub

    Private Sub rdbDispA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDispA.CheckedChanged, rdbDispB.CheckedChanged

        If _LoadFlag = True Then
            Return
        End If
        ' CheckedChanged fires on both the button losing its check and the one gaining it.
        ' Handling only the checked one keeps the redraw to a single run.
        If CType(sender, ComControl.ComRadioButton).Checked = False Then
            Return
        End If

        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        ' Select Case True takes the first checked button.
        Select Case True
            Case rdbDispA.Checked
                ' S21 is "1" for layout A and "2" for layout B, stored in the per-grade, per-term
                ' record.
                _TC_PRINT_DEFAULT_AYUMI.S21 = "1"
            Case rdbDispB.Checked
                _TC_PRINT_DEFAULT_AYUMI.S21 = "2"
        End Select
        'データを保存
        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT_AYUMI)

        AllClearUndoRedo()
        ProcSearch(画面表示理由.画面初期表示, Nothing)

    End Sub

    Private Sub rdbDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp2.CheckedChanged, rdbDisp1.CheckedChanged

        If _LoadFlag = True Then
            Return
        End If
        If CType(sender, ComControl.ComRadioButton).Checked = False Then
            Return
        End If

        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        ' Option 1 puts viewpoints on the left and option 2 on top, which is the default.
        Select Case True
            Case rdbDisp1.Checked
                _Disp = 観点の位置.左側
            Case rdbDisp2.Checked
                _Disp = 観点の位置.上側
        End Select

        AllClearUndoRedo()
        ProcSearch(画面表示理由.画面初期表示, Nothing)
    End Sub

    ''' <summary>
    ''' There is no load guard here, and it runs for both buttons of the pair. Focus goes back to
    ''' the grid so keyboard entry resumes there.
    ''' </summary>
    Private Sub rdbCursor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCursor2.CheckedChanged, rdbCursor1.CheckedChanged
        ControlCursor()
        FpSpreadGak.Focus()

    End Sub

    Private Sub rdbNenkan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNenkan2.CheckedChanged, rdbNenkan1.CheckedChanged
        If _LoadFlag = True Then
            Return
        End If
        If CType(sender, ComControl.ComRadioButton).Checked = False Then
            Return
        End If

        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        AllClearUndoRedo()
        ProcSearch(画面表示理由.画面初期表示, Nothing)

    End Sub


    ''' <summary>
    ''' Only rdbGakiNow is handled, and without a Checked test. Selecting the all-terms option fires
    ''' this handler through rdbGakiNow losing its check, so both directions redraw.
    ''' </summary>
    Private Sub rdbGakiNow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbGakiNow.CheckedChanged
        If _LoadFlag = True Then
            Return
        End If
        If chkDisp.Checked = False Then
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetJD_AYUMI_HYOKA_HYOTEI()
                Case 起動モード.指導要録
                    SetJD_SIDO_HYOKA_HYOTEI()
            End Select
        End If

        AllClearUndoRedo()
        ProcSearch(画面表示理由.画面初期表示, Nothing)
    End Sub

#End Region


End Class
