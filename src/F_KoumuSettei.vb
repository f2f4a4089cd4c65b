' Lets a teacher choose which external school-administration system the class data is linked to
' and, for the systems that need it, enter each student's link number beside the student list,
' then saves both the choice and the numbers. ModuleInitialize builds the class combo, loads one
' CL per class of the current grade into DIC_C_CL and restores the stored choice; ProcSearch then
' draws the grid for the class in _ClassId. Grid edits live only in the spread until SetTmpJD_BASE
' copies them into the current class's records, which happens before every class switch and before
' saving. ProcExecute confirms with the user, folds temporary data back into the records and
' writes every class plus the saved choice in one transaction.
Option Strict Off
Option Explicit On

Imports PRJ_DotokuInput.clsDotokuConst
Imports ComClass.CL
Imports ComClass.C_TCN
Imports ComClass.JD_BASE
Imports ComTeacher.TC_PRINT_DEFAULT
Imports ComShare.GL.clsGlobal
Imports ComShare
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.MS
Imports ComShare.MS.clsMsg
Imports ComDB.DBGlobal
Imports ComTeacher.TC_CLASS

''' <summary>
''' Event handlers return early while _LoadFlag is set and ProcSearch clears it, so control changes
''' made during initial setup trigger no searches or panel updates.
''' </summary>
Public Class F_KoumuSettei
    Inherits ComControl.ComHimaFormB

#Region "定数"
    ''' <summary>C4th</summary>
    Public Const C_C4th As String = "1"

    ''' <summary>スズキ校務</summary>
    Public Const C_スズキ校務 As String = "2"

    ''' <summary>その他</summary>
    Public Const C_その他 As String = "3"

    ''' <summary>横浜</summary>
    Public Const C_横浜 As String = "4"

    ''' <summary>SchoolEngine</summary>
    Public Const C_SchoolEngine As String = "5"

    ''' <summary>RYOBI</summary>
    Public Const C_RYOBI As String = "6"

    ''' <summary>Clarinet</summary>
    Public Const C_Clarinet As String = "7"

    ''' <summary>らくらく</summary>
    Public Const C_らくらく As String = "8"

    ''' <summary>Eduo</summary>
    Public Const C_Eduo As String = "9"

    ''' <summary>iFuture</summary>
    Public Const C_iFuture As String = "10"

    ''' <summary>TeCompass</summary>
    Public Const C_TeCompass As String = "11"
#End Region

#Region "ワーク"
    ''' <summary>クラスの連想配列</summary>
    Private DIC_C_CL As Dictionary(Of String, ComClass.CL) = Nothing
    ''' <summary>
    ''' Key into DIC_C_CL of the class shown in the grid; every grid read and write goes through
    ''' this key, so it may change only after SetTmpJD_BASE has stored the grid into the old class.
    ''' </summary>
    Private _ClassId As String = String.Empty

    ''' <summary>
    ''' Counter for placeholder student IDs; it is never reset, so each placeholder made while the
    ''' form is open gets a new number, even across class switches.
    ''' </summary>
    Private _TmpJidoId As Integer = 0
    ''' <summary>
    ''' Prefix of placeholder IDs; SetJD_BASE recognises placeholders by this prefix and drops them
    ''' before saving.
    ''' </summary>
    Private ReadOnly TMP_ID As String = "TmpJidoId"
#End Region

#Region "定数"
    ''' <summary>
    ''' Row indexes of the two header rows; data rows start at ROW_Title2 + 1 = 2, and a data row's
    ''' attendance number is its row index minus ROW_Title2, so row 2 is number 1.
    ''' </summary>
    Private ReadOnly ROW_Title1 As Integer = 0
    Private ReadOnly ROW_Title2 As Integer = 1
    Private ReadOnly COL_MeiboNo As Integer = 0
    Private ReadOnly COL_JidoNm As Integer = 1
    Private ReadOnly COL_Sex As Integer = 2
    Private ReadOnly COL_Set As Integer = 3
    ''' <summary>
    ''' COL_SetRenkeiNo and COL_SetJidoNm are the two input columns; the other four columns show
    ''' stored student data, and only these two trade places when a row is moved.
    ''' </summary>
    Private ReadOnly COL_SetRenkeiNo As Integer = 4
    Private ReadOnly COL_SetJidoNm As Integer = 5

    ''' <summary>
    ''' CLR_Header and CLR_Usucha hold the same colour; one paints header cells, the other the
    ''' read-only data cells.
    ''' </summary>
    Private ReadOnly CLR_Header As Color = Color.FromArgb(245, 240, 220)
    Private ReadOnly CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private ReadOnly CLR_Usucha As Color = Color.FromArgb(245, 240, 220) ''背景色淡
    ''' <summary>
    ''' Grey used for rows whose student has TenFlg = 1; ProcSearch also locks the input cells of
    ''' those rows.
    ''' </summary>
    Private ReadOnly CLR_TenFlg As Color = Color.FromArgb(225, 225, 225) ''テンフラグ

    ''' <summary>
    ''' {0} receives the name of the selected system's number field, for example 児童ID, in the panel
    ''' title and the help label.
    ''' </summary>
    Private Const C_文言1 As String = "②　{0}を入力してください。（未設定可）"
    Private Const C_文言2 As String = " 登録情報入力"
    Private Const c_文言3 As String = "＜{0}の登録方法＞"
    ''' <summary>
    ''' Ends with a line break because ControlKoumu appends the next help line directly after it.
    ''' </summary>
    Private Const C_文言4 As String = "①{0}の「Excel出力」機能で、児童名と" & vbCrLf
    ''' <summary>
    ''' C_C41 goes into the header and help text for rdbKoumu1; C_C42 names its number field and is
    ''' also passed to the KAKUNIN04 confirmation.
    ''' </summary>
    Private Const C_C41 As String = "C4th"
    Private Const C_C42 As String = "生徒管理コード"
#End Region

#Region "起動モード"
    ''' <summary>
    ''' Launch mode set through ExecMode before the form runs; within this class its only effect is
    ''' whether cancelling asks for confirmation.
    ''' </summary>
    Public Enum 起動モード
        初回
        メニュー
    End Enum
#End Region

#Region "プロパティ"
    ''' <summary>
    ''' Defaults to メニュー, so a caller that never sets ExecMode gets the confirming cancel behaviour.
    ''' </summary>
    Private _ExecMode As F_KoumuSettei.起動モード = F_KoumuSettei.起動モード.メニュー
    Public WriteOnly Property ExecMode() As F_KoumuSettei.起動モード
        Set(ByVal Value As F_KoumuSettei.起動モード)
            _ExecMode = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "イベント"
#Region "コンボボックス変更イベント"
    ''' <summary>
    ''' The grid still holds edits for the class being left, so SetTmpJD_BASE must run while
    ''' _ClassId still names that class; only then does the key change and the grid redraw for the
    ''' newly chosen class.
    ''' </summary>
    Private Sub cmbKumiEx_CustomSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKumiEx.CustomSelectedIndexChanged
        If _LoadFlag Then
            Exit Sub
        End If
        SetTmpJD_BASE()
        _ClassId = cmbKumiEx.SelectedValue
        ProcSearch(画面表示理由.検索)
    End Sub
#End Region

#Region "チェックチェンジイベント"
    ''' <summary>
    ''' One handler for all eleven system buttons. A switch raises CheckedChanged on both the button
    ''' turned off and the one turned on, so the unchecked event is ignored and ControlKoumu runs
    ''' once per switch.
    ''' </summary>
    Private Sub rdbDisp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbKoumu1.CheckedChanged, rdbKoumu2.CheckedChanged, rdbKoumu3.CheckedChanged, rdbKoumu4.CheckedChanged, rdbKoumu5.CheckedChanged, rdbKoumu6.CheckedChanged, rdbKoumu7.CheckedChanged, rdbKoumu8.CheckedChanged, rdbKoumu9.CheckedChanged, rdbKoumu10.CheckedChanged, rdbKoumu11.CheckedChanged
        If _LoadFlag Then
            Exit Sub
        End If
        If Not DirectCast(sender, ComControl.ComRadioButton).Checked Then
            Exit Sub
        End If

        ControlKoumu()
    End Sub
#End Region

#Region "番号の移動イベント"
    ''' <summary>
    ''' Moves the entered name and number of the selected row up or down, skipping rows whose name
    ''' input cell is locked; only the two input columns are swapped, the student columns stay put.
    ''' </summary>
    Private Sub btnUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click, btnUp.Click
        Dim intRow As Integer
        Dim intRenkeiStaRow, intRenkeiEndRow As Integer
        Dim intX, intY As Integer

        Try
            ' GetSelectRow returns -1 when nothing is selected, in which case nothing moves.
            intRow = FpSpread1.GetSelectRow() '元行番号
            If intRow = -1 Then
                Exit Sub
            End If

            intRenkeiStaRow = 0
            intRenkeiEndRow = 0

            '移動の制御
            Select Case CType(sender, ComControl.ComButton).Name
                Case btnUp.Name
                    intRenkeiStaRow = intRow - 1
                    intRenkeiEndRow = intRow
                    ' The first data row, index 2, cannot move up.
                    If intRenkeiEndRow <= ROW_Title2 + 1 Then
                        Exit Sub
                    End If

                    ' Walks upward past locked rows until an unlocked target is found. Example:
                    ' selected row 5, row 4 locked, row 3 unlocked gives a swap of rows 3 and 5.
                    For intX = intRenkeiStaRow To FpSpread1_Sheet1.RowCount - 1
                        If FpSpread1_Sheet1.Cells(intRenkeiStaRow, COL_SetJidoNm).Locked = False Then
                            Exit For
                        End If
                        intRenkeiStaRow = intRenkeiStaRow - 1
                        ' Gives up when the search would reach the header rows, so a row with only
                        ' locked rows above it does not move.
                        If intRenkeiStaRow <= ROW_Title1 + 1 Then
                            Exit Sub
                        End If
                    Next

                Case btnDown.Name
                    intRenkeiStaRow = intRow
                    intRenkeiEndRow = intRow + 1
                    ' Header rows and the last data row cannot move down.
                    If intRenkeiStaRow < ROW_Title2 + 1 OrElse intRenkeiStaRow >= FpSpread1_Sheet1.RowCount - 1 Then
                        Exit Sub
                    End If

                    ' Walks downward past locked rows. Example with RowCount 10: selected row 5,
                    ' row 6 locked, row 7 unlocked; intY = 6 moves the target to 7, intY = 7 finds
                    ' it unlocked, and rows 5 and 7 are swapped.
                    For intY = intRenkeiEndRow To FpSpread1_Sheet1.RowCount - 1
                        If FpSpread1_Sheet1.Cells(intRenkeiEndRow, COL_SetJidoNm).Locked = False Then
                            Exit For
                        End If
                        intRenkeiEndRow = intRenkeiEndRow + 1
                        ' When the last row has been checked and is also locked, nothing moves.
                        If intY >= FpSpread1_Sheet1.RowCount - 1 Then
                            Exit Sub
                        End If
                    Next

            End Select

            '移動処理
            ChangeRenkeiNo(intRenkeiStaRow, intRenkeiEndRow)
            ' The active row is set to where the selected values landed, so pressing the same
            ' button again keeps moving them in that direction.
            Select Case CType(sender, ComControl.ComButton).Name
                Case btnUp.Name
                    FpSpread1_Sheet1.ActiveRowIndex = intRenkeiStaRow
                Case btnDown.Name
                    FpSpread1_Sheet1.ActiveRowIndex = intRenkeiEndRow
            End Select
        Finally
            ' Runs on every exit path, including the early ones, so focus returns to the grid
            ' after a button click.
            FpSpread1.Focus()
        End Try
    End Sub
#End Region

#Region " キャンセルボタンON時イベント"
    ''' <summary>
    ''' In 初回 mode cancelling needs no confirmation; in メニュー mode the result is True only when the
    ''' user answers Yes.
    ''' </summary>
    Protected Overrides Function OnCancelButton() As Boolean

        Select Case _ExecMode
            Case F_KoumuSettei.起動モード.初回
                Return True

            Case F_KoumuSettei.起動モード.メニュー
                Return (ShowMessage(Me, メッセージID.CI_閉じてよろしいですか) = DialogResult.Yes)
        End Select
    End Function
#End Region

#Region " 戻るボタンON時イベント"
    ''' <summary>
    ''' Closing through this button saves; the result is whatever ProcExecute returns, False when
    ''' validation fails or a confirmation is declined.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean

        Return ProcExecute()
    End Function
#End Region

#Region "スプレッドイベント"
#Region "LeaveCellイベント"
    ''' <summary>
    ''' Uses the active cell rather than the event arguments; leaving a name input cell re-runs the
    ''' mismatch colouring for its row.
    ''' </summary>
    Private Sub FpSpread1_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        Dim intRow As Integer
        Dim intCol As Integer

        intRow = FpSpread1_Sheet1.ActiveRowIndex
        intCol = FpSpread1_Sheet1.ActiveColumnIndex

        Select Case intCol
            Case COL_SetJidoNm
                SetCheck(intRow)

        End Select
    End Sub
#End Region

#Region "Validatingイベント"
    ''' <summary>
    ''' Re-checks the active name cell when the grid itself is validated, for example when focus
    ''' moves to another control.
    ''' </summary>
    Private Sub FpSpread1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating
        Dim intRow As Integer
        Dim intCol As Integer

        intRow = FpSpread1_Sheet1.ActiveRowIndex
        intCol = FpSpread1_Sheet1.ActiveColumnIndex

        Select Case intCol
            Case COL_SetJidoNm
                SetCheck(intRow)

        End Select
    End Sub
#End Region

#Region "PasteItemExecイベント"
    ''' <summary>
    ''' Uses the paste position from the event arguments, so a name pasted into the name input
    ''' column is coloured at once.
    ''' </summary>
    Private Sub FpSpread1_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec
        Dim intRow As Integer = e.PasteRow
        Dim intCol As Integer = e.PasteCol

        Select Case intCol
            Case COL_SetJidoNm
                SetCheck(intRow)

        End Select
    End Sub


#End Region
#End Region

#End Region
#Region "メソッド"
#Region "校務支援システムのチェック"
    ''' <summary>
    ''' Shows DANGER14 naming the field and returns False when none of the eleven system buttons is
    ''' checked, for example when the stored code matched none of them.
    ''' </summary>
    Private Function checkKoumu() As Boolean
        If rdbKoumu1.Checked = False _
                AndAlso rdbKoumu2.Checked = False _
                AndAlso rdbKoumu3.Checked = False _
                AndAlso rdbKoumu4.Checked = False _
                AndAlso rdbKoumu5.Checked = False _
                AndAlso rdbKoumu6.Checked = False _
                AndAlso rdbKoumu7.Checked = False _
                AndAlso rdbKoumu8.Checked = False _
                AndAlso rdbKoumu9.Checked = False _
                AndAlso rdbKoumu10.Checked = False _
                AndAlso rdbKoumu11.Checked = False Then


            ShowMessage(Me, _
                        メッセージID.DANGER14, _
                        "校務支援システム")
            Return False
        End If

        Return True
    End Function
#End Region

#Region "入力チェック"
    ''' <summary>
    ''' ProcExecute saves nothing unless this returns True.
    ''' </summary>
    Private Function checkInputExecute() As Boolean
        Return checkKoumu()
    End Function
#End Region

#Region "初期処理"
    ''' <summary>
    ''' Order matters: the combo must be filled before _ClassId is read from it, DIC_C_CL must be
    ''' filled before ProcSearch looks up _ClassId, and ControlKoumu is called directly because
    ''' _LoadFlag keeps the radio handler from running during setup.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        Select Case _ExecMode
            Case F_KoumuSettei.起動モード.初回
                戻るボタン = ComControl.ComHimaFormB.クローズ種類.有り

            Case F_KoumuSettei.起動モード.メニュー
                戻るボタン = ComControl.ComHimaFormB.クローズ種類.有り

        End Select

        CreateComboBox()

        ' CreateComboBox selects the first class when nothing was selected, so this starts on the
        ' first class listed.
        _ClassId = cmbKumiEx.SelectedValue

        DIC_C_CL = New Dictionary(Of String, ComClass.CL)
        Dim strClassKbn As String = String.Empty
        ' Maps the teacher type to the matching class type, the same mapping CreateComboBox uses.
        Select Case G_TeacherKbn
            Case InputCharTypeExtend.ToID(先生区分.学級)
                strClassKbn = InputCharTypeExtend.ToID(クラス区分.学級)

            Case InputCharTypeExtend.ToID(先生区分.教科)
                strClassKbn = InputCharTypeExtend.ToID(クラス区分.教科)

        End Select

        Dim blnExist As Boolean = False
        Try
            ' The connection is held while the CL objects are built and is closed in Finally even
            ' if one of them fails.
            G_DB.Connect()
            For Each objTC_CLASS As ComTeacher.TC_CLASS In G_TC.L_TC_CLASS.FindList(G_TeacherKbn, CType(strClassKbn, Integer))
                ' Same filter as SetKumiCombo, current grade and at least one student, so every
                ' combo value is a key of DIC_C_CL.
                If G_Nen = objTC_CLASS.Nen AndAlso objTC_CLASS.Ninzu > 0 Then
                    DIC_C_CL.Add(objTC_CLASS.ClassId, New ComClass.CL(G_DB, G_SY, G_TC, C_TCN, G_TeacherId, objTC_CLASS.ClassId, メニューNO.児童))
                End If
            Next
        Finally
            G_DB.DisConnect(True)
        End Try

        ' The stored settings row is keyed by this form's name; S01 holds the code of the
        ' previously chosen system, and a code outside "1" to "11" leaves every button unchecked.
        Dim tc_pdefault As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        Select Case tc_pdefault.S01
            Case C_C4th
                rdbKoumu1.Checked = True
            Case C_スズキ校務
                rdbKoumu2.Checked = True
            Case C_その他
                rdbKoumu3.Checked = True
            Case C_横浜
                rdbKoumu4.Checked = True
            Case C_SchoolEngine
                rdbKoumu5.Checked = True
            Case C_RYOBI
                rdbKoumu6.Checked = True
            Case C_Clarinet
                rdbKoumu7.Checked = True
            Case C_らくらく
                rdbKoumu8.Checked = True
            Case C_Eduo
                rdbKoumu9.Checked = True
            Case C_iFuture
                rdbKoumu10.Checked = True
            Case C_TeCompass
                rdbKoumu11.Checked = True
        End Select

        ' Must come after the button is set so that the panel, titles and help text match the
        ' restored choice.
        ControlKoumu()

        ' Marks the loaded students before any placeholders exist, so placeholders created later
        ' in ProcSearch are never marked.
        InitJD_BASE()
    End Sub
#End Region

#Region " 画面コントロール値の初期処理（検索時に毎回実行）"
    ''' <summary>
    ''' Rebuilds the grid from scratch for _ClassId: the reset drops all data rows, the two
    ''' formatting passes recreate one row per attendance number up to the class maximum, and the
    ''' loop fills them from the class's student records.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        Try
            ResetSpread() ''スプレッド、オプション再設定
            HeaderCellSetInfo()
            DetailCellSetInfo()

            Dim intRow As Integer
            Dim objJD_BASE As ComClass.JD_BASE

            ''ボディ描画
            For intRow = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1
                ' Row index minus ROW_Title2 gives the attendance number, so row 2 reads number 1.
                objJD_BASE = DIC_C_CL(_ClassId).L_JD_BASE.FindDataMeiboNo(intRow - ROW_Title2)
                ' An attendance number without a student gets a placeholder record so the row
                ' still carries an ID in its tag. Example: the third placeholder made gets ID
                ' TmpJidoId00003.
                If String.IsNullOrEmpty(objJD_BASE.JidoId) Then
                    '' 児童IDが設定されていなかった場合に仮IDを設定
                    _TmpJidoId = _TmpJidoId + 1
                    objJD_BASE.ClassId = _ClassId
                    objJD_BASE.JidoId = TMP_ID & _TmpJidoId.ToString().PadLeft(5, "0"c)
                    objJD_BASE.MeiboNo = intRow - ROW_Title2
                    ''明示的にデータの更新を実施
                    DIC_C_CL(_ClassId).L_JD_BASE.SetData(objJD_BASE)
                End If

                '' スプレッドへの書込
                FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Tag = objJD_BASE.JidoId
                ' With the student ID kept in the attendance-number cell's tag, SetTmpJD_BASE and
                ' ProcExecute find this row's record again.
                FpSpread1_Sheet1.Cells(intRow, COL_JidoNm).Value = objJD_BASE.Name
                FpSpread1_Sheet1.Cells(intRow, COL_Sex).Value = clsUtil.GetSexName(objJD_BASE.Sex)
                FpSpread1_Sheet1.Cells(intRow, COL_Set).Value = String.Empty
                ' Restores the matching name and link number typed earlier, which SetTmpJD_BASE
                ' stored in TmpName and RenkeiNo, so edits survive switching classes.
                FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).Value = objJD_BASE.TmpName
                FpSpread1_Sheet1.Cells(intRow, COL_SetRenkeiNo).Value = objJD_BASE.RenkeiNo

                ' Draws a separator under every fifth student (numbers 5, 10, 15 and so on) and
                ' under the last row.
                If (intRow - ROW_Title2) Mod 5 = 0 _
                        OrElse intRow = FpSpread1_Sheet1.RowCount - 1 Then
                    FpSpread1.CustomCellSetLineOnly(intRow, COL_MeiboNo, intRow, COL_SetJidoNm, _
                                                    Drawing.Color.Black, 1, False, False, False, True)
                End If

                ' Rows whose name cell is empty skip the TenFlg check and stay editable.
                Dim strAgainGeta As String = Me.FpSpread1.ActiveSheet.Cells(intRow, COL_JidoNm).Text
                Select Case strAgainGeta
                Case String.Empty
                Case Else
                    Select Case objJD_BASE.TenFlg
                        ' TenFlg = 1 greys and locks both input cells; btnUpDown_Click skips such
                        ' rows, and ProcExecute accepts them without a link number.
                        Case 1
                            FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).BackColor = CLR_TenFlg
                            FpSpread1_Sheet1.Cells(intRow, COL_SetRenkeiNo).BackColor = CLR_TenFlg
                            FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).Locked = True
                            FpSpread1_Sheet1.Cells(intRow, COL_SetRenkeiNo).Locked = True
                    End Select
                End Select
            Next

            ' One border over the whole data block, drawn after the per-row separators.
            FpSpread1.CustomCellSetLineOnly(ROW_Title2 + 1, COL_MeiboNo, _
                                            FpSpread1_Sheet1.RowCount - 1, COL_SetJidoNm, _
                                            Drawing.Color.Black, 1, False, False, True, False)

            FpSpread1.CustomSaveBackColorAll()
            FpSpread1.CustomSetLeftTopCell(True)
            FpSpread1.Focus()

        Finally
            ' Cleared even if drawing fails, which re-enables the combo and radio handlers after
            ' the first display.
            _LoadFlag = False
        End Try
    End Sub
#End Region

#Region " 登録処理"
    ''' <summary>
    ''' Returns False without saving when validation fails or the user declines a confirmation;
    ''' returns True only after the transaction commits, and a database error is rethrown after
    ''' rollback.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        Dim blnResult As Boolean
        Dim tc_pdefault As ComTeacher.TC_PRINT_DEFAULT
        Dim blnTenFull As Boolean
        Dim intRow As Integer
        Dim objJD_BASE As ComClass.JD_BASE

        If checkInputExecute() = False Then
            Return False
        Else
            ' These six buttons are the systems that show the number input panel, the same set
            ' ControlKoumu uses; for the others only the general confirmation is asked.
            If rdbKoumu1.Checked = False _
                AndAlso rdbKoumu5.Checked = False _
                AndAlso rdbKoumu7.Checked = False _
                AndAlso rdbKoumu8.Checked = False _
                AndAlso rdbKoumu9.Checked = False _
                AndAlso rdbKoumu11.Checked = False Then


                If ShowMessage(Me, _
                            メッセージID.KAKUNIN02) = DialogResult.No Then
                    Return False
                End If
            Else
                ''テン付き存在チェック
                blnTenFull = False

                ' Also copies each row's number into its record. blnTenFull ends True only when no
                ' row has an empty number with TenFlg = 0 and at least one row has a number.
                ' Example: numbers on rows 1 and 2 and row 3 empty with TenFlg 1 give True; any
                ' empty row with TenFlg 0 gives False.
                For intRow = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1
                    objJD_BASE = DIC_C_CL(_ClassId).L_JD_BASE.FindData(FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Tag.ToString())
                    objJD_BASE.RenkeiNo = FpSpread1_Sheet1.Cells(intRow, COL_SetRenkeiNo).Text
                    If String.IsNullOrEmpty(objJD_BASE.RenkeiNo) Then
                        If objJD_BASE.TenFlg = 0 Then
                            blnTenFull = False
                            Exit For
                        End If
                    Else
                        blnTenFull = True
                    End If
                Next

                If blnTenFull Then
                    ' Repeats the same test over the records of every other class whose DelFlg is
                    ' not 1; the current class is skipped inside the loop because its numbers were
                    ' just read from the grid. Deleted classes are left out of the test but are
                    ' still saved below.
                    For Each strClassId As String In DIC_C_CL.Keys
                        If DIC_C_CL(strClassId).DelFlg <> 1 Then
                            ''最終確認フラグ
                            Dim blnFlg As Boolean = False
                            If blnFlg = False Then
                                For intCnt As Integer = 0 To DIC_C_CL(strClassId).L_JD_BASE.LIST.Count - 1
                                    If _ClassId <> strClassId Then
                                        Dim strRenkeiNo As String = String.Empty
                                        strRenkeiNo = DIC_C_CL(strClassId).L_JD_BASE.LIST(intCnt).RenkeiNo
                                        If String.IsNullOrEmpty(strRenkeiNo) Then
                                            If DIC_C_CL(strClassId).L_JD_BASE.LIST(intCnt).TenFlg = 0 Then
                                                blnTenFull = False
                                                Exit For
                                            End If
                                        Else
                                            blnTenFull = True
                                        End If
                                    End If
                                Next
                            End If
                            ' Stops at the first class with a gap.
                            If blnTenFull = False Then
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' With incomplete numbers the warning names the missing field for the chosen
                ' system, and rdbKoumu5 has its own message KAKUNIN06; with complete numbers the
                ' general confirmation is asked.
                If blnTenFull = False Then
                    If rdbKoumu1.Checked Then
                        If ShowMessage(Me, _
                                        メッセージID.KAKUNIN04, _
                                        C_C42) = DialogResult.No Then
                            Return False
                        End If
                    ElseIf rdbKoumu7.Checked OrElse rdbKoumu8.Checked OrElse rdbKoumu9.Checked Then
                        If ShowMessage(Me, _
                                        メッセージID.KAKUNIN04, _
                                        "児童ID") = DialogResult.No Then
                            Return False
                        End If

                    Else
                        If rdbKoumu5.Checked Then
                            If ShowMessage(Me, _
                                            メッセージID.KAKUNIN06) = DialogResult.No Then
                                Return False
                            End If
                        ElseIf rdbKoumu11.Checked Then
                            If ShowMessage(Me, _
                                             メッセージID.KAKUNIN04, _
                                             "学籍番号") = DialogResult.No Then
                                Return False
                            End If
                        End If
                    End If
                Else
                    If ShowMessage(Me, _
                                    メッセージID.KAKUNIN02) = DialogResult.No Then
                        Return False
                    End If
                End If
            End If
        End If

        ' Order matters: grid edits go into the current class records first, then placeholders are
        ' removed and pending numbers applied, then the chosen system is stored, all before the
        ' database is opened.
        SetTmpJD_BASE()
        SetJD_BASE()
        tc_pdefault = SetTC_PRINT_DEFAULT()

        G_TC.L_TC_PRINT_DEFAULT.SetData(tc_pdefault)

        Try
            G_DB.Connect()
            Try
                ' Every class's student rows, the settings row and, for rdbKoumu4, the reset of
                ' this teacher's display order are committed together; any failure rolls all of
                ' them back and rethrows.
                G_DB.BeginTransaction()
                For Each strClassId As String In DIC_C_CL.Keys
                    ' Saves each class loaded in ModuleInitialize, including classes never
                    ' displayed.
                    DIC_C_CL(strClassId).L_JD_BASE.updateD_JIDO(G_TC.D_TC_INFO)
                Next
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                If rdbKoumu4.Checked Then
                    C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.ResetHyojiSort(G_TeacherId)
                End If
                G_DB.Commit()
                blnResult = True
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
        Return blnResult
    End Function
#End Region

    ''' <summary>
    ''' Fills the class combo for the teacher type and selects the first entry when the list has
    ''' items and nothing is selected; a teacher type other than the two handled leaves the combo
    ''' unfilled.
    ''' </summary>
    Private Sub CreateComboBox()
        Select Case G_TeacherKbn
            Case InputCharTypeExtend.ToID(先生区分.学級)
                SetKumiCombo(InputCharTypeExtend.ToID(クラス区分.学級), cmbKumiEx)

            Case InputCharTypeExtend.ToID(先生区分.教科)
                SetKumiCombo(InputCharTypeExtend.ToID(クラス区分.教科), cmbKumiEx)

        End Select
        ' ModuleInitialize reads SelectedValue right after this, so with at least one class
        ' _ClassId starts on a class.
        If cmbKumiEx.Items.Count > 0 AndAlso cmbKumiEx.SelectedIndex = -1 Then
            cmbKumiEx.SelectedIndex = 0
        End If
    End Sub

#Region "コンボボックスを設定する"
    ''' <summary>
    ''' Builds a two-column table of class ID and display name for classes of the current grade with
    ''' students and binds it to the combo.
    ''' </summary>
    Private Sub SetKumiCombo(ByVal prmClassKbn As Integer, _
                               ByRef cmbObj As ComControl.ComClassicComboBox)

        Try

            Dim sourceDataTable As DataTable = New DataTable
            Dim wkTC_CLASS As ComTeacher.TC_CLASS
            Dim wkRow As DataRow
            Dim strClassNm As String

            sourceDataTable.Columns.Add("ClassId", Type.GetType("System.String"))
            sourceDataTable.Columns.Add("ClassNm", Type.GetType("System.String"))

            For Each wkTC_CLASS In G_TC.L_TC_CLASS.FindList(ComShare.GL.clsGlobal.G_TeacherKbn, prmClassKbn)

                If G_Nen = wkTC_CLASS.Nen AndAlso wkTC_CLASS.Ninzu > 0 Then
                    wkRow = sourceDataTable.NewRow
                    wkRow.Item("ClassId") = wkTC_CLASS.ClassId
                    ' Display name is grade, 年, class and 組; for example Nen 3 with Kumi "2" gives
                    ' "3年2組".
                    strClassNm = wkTC_CLASS.Nen.ToString() & "年" & wkTC_CLASS.Kumi & "組"
                    wkRow.Item("ClassNm") = strClassNm

                    sourceDataTable.Rows.Add(wkRow)
                End If

            Next

            ' ValueMember is ClassId, so SelectedValue yields the key used for DIC_C_CL.
            cmbObj.CreateList(sourceDataTable)
            cmbObj.ValueMember = "ClassId"
            cmbObj.DisplayMember = "ClassNm"
        Catch ex As Exception

            ' Rethrows unchanged so the caller sees the original error.
            Throw
        End Try

    End Sub
#End Region
#Region "スプレッドのリセット"
    ''' <summary>
    ''' Cutting the row count to the two header rows discards every data row, so DetailCellSetInfo
    ''' starts from fresh rows.
    ''' </summary>
    Private Sub ResetSpread()
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpread1.InterfaceRenderer = Nothing
        FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        FpSpread1.EditModePermanent = True
        FpSpread1_Sheet1.RowCount = ROW_Title2 + 1
    End Sub
#End Region

#Region "ヘッダー描画"
    ''' <summary>
    ''' Formats every cell of both header rows; the attendance-number label is written here, while
    ''' ControlKoumu writes the input column's header texts.
    ''' </summary>
    Private Sub HeaderCellSetInfo()
        Dim intRow, intCol As Integer

        For intRow = ROW_Title1 To ROW_Title2
            For intCol = 0 To FpSpread1_Sheet1.ColumnCount - 1
                FpSpread1.CustomCellSetText(intRow, intCol, _
                                                FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                FarPoint.Win.TextOrientation.TextHorizontal, True, False, _
                                                "ＭＳ ゴシック", 9.75, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                FpSpread1_Sheet1.Cells(intRow, intCol).BackColor = CLR_Header
            Next

            If intRow = ROW_Title2 Then
                FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Value = "出席" & vbCrLf & "番号"

            End If
        Next
    End Sub
#End Region

#Region "明細部部品の表示設定"
    ''' <summary>
    ''' The row count follows the class's highest attendance number, so a gap in the numbering still
    ''' yields a row, which ProcSearch fills with a placeholder.
    ''' </summary>
    Private Sub DetailCellSetInfo()
        Dim intRow As Integer
        Dim intCol As Integer

        ''データのある行のみ
        FpSpread1_Sheet1.RowCount = ROW_Title2 + 1 + DIC_C_CL(_ClassId).GetMaxMeiboNo

        For intRow = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1
            For intCol = 0 To FpSpread1_Sheet1.ColumnCount - 1
                Select Case intCol
                    Case COL_MeiboNo
                        FpSpread1.CustomCellSetText(intRow, intCol, _
                                                        FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                        FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                                        "ＭＳ ゴシック", 9.75, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                        FpSpread1_Sheet1.Cells(intRow, intCol).BackColor = CLR_Usucha
                    Case COL_JidoNm
                        FpSpread1.CustomCellSetText(intRow, intCol, _
                                                        FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                        FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                                        "ＭＳ ゴシック", 9.75, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                        FpSpread1_Sheet1.Cells(intRow, intCol).BackColor = CLR_Usucha
                    Case COL_Sex
                        FpSpread1.CustomCellSetText(intRow, intCol, _
                                                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                        FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                                        "ＭＳ ゴシック", 9.75, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                        FpSpread1_Sheet1.Cells(intRow, intCol).BackColor = CLR_Usucha
                    Case COL_Set
                        FpSpread1.CustomCellSetText(intRow, intCol, _
                                                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                        FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                                        "ＭＳ ゴシック", 9.75, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                        FpSpread1_Sheet1.Cells(intRow, intCol).BackColor = CLR_Usucha
                    Case COL_SetJidoNm
                        FpSpread1.CustomCellSetText(intRow, intCol, _
                                                        FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                        FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                                        "ＭＳ ゴシック", 9.75, FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, False, True)
                    Case COL_SetRenkeiNo
                        FpSpread1.CustomCellSetText(intRow, intCol, _
                                                        FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                        FarPoint.Win.TextOrientation.TextHorizontal, False, False, _
                                                        "ＭＳ ゴシック", 9.75, FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, False, True, 50)
                End Select

                ' Shades the input cells of every second data row (numbers 2, 4, 6 and so on);
                ' rows with TenFlg are repainted grey later in ProcSearch.
                If (intRow - (ROW_Title2 + 1)) Mod 2 = 1 Then
                    FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).BackColor = CLR_AlternatingRows
                    FpSpread1_Sheet1.Cells(intRow, COL_SetRenkeiNo).BackColor = CLR_AlternatingRows
                End If
            Next

            ' Shows the attendance number; the tag is reset to an empty string rather than left
            ' Nothing because SetTmpJD_BASE and ProcExecute call Tag.ToString() on every data row.
            FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Value = (intRow - ROW_Title2).ToString()
            FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Tag = String.Empty
        Next
    End Sub
#End Region

#Region "チェック"
    ''' <summary>
    ''' Colours the typed matching name red only when both names are present and differ after
    ''' removing full-width and half-width spaces; every other case resets it to the normal text
    ''' colour. Example: a name with a full-width space between family and given name matches the
    ''' same name typed without the space.
    ''' </summary>
    Private Sub SetCheck(ByVal intRow As Integer)
        '' チェック処理
        Dim strJ As String = FpSpread1_Sheet1.Cells(intRow, COL_JidoNm).Text.Replace("　", "").Replace(" ", "")
        Dim strT As String = FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).Text.Replace("　", "").Replace(" ", "")
        '' ひまわり先生の名前が入っている場合
        If Not String.IsNullOrEmpty(strJ) Then
            '' ひまわり先生と通知表の名前が入っている場合
            If Not String.IsNullOrEmpty(strT) Then
                If strJ = strT Then
                    '' ひまわり先生と通知表の名前が一致している場合
                    FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).ForeColor = Drawing.SystemColors.ControlText
                Else
                    '' ひまわり先生と通知表の名前が一致していない場合
                    FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).ForeColor = Drawing.Color.Red
                End If
            Else
                '' ひまわり先生の名前だけが入っている場合
                FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).ForeColor = Drawing.SystemColors.ControlText
            End If
        Else
            '' 通知表の名前だけが入っている場合
            If Not String.IsNullOrEmpty(strT) Then
                FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).ForeColor = Drawing.SystemColors.ControlText
            Else
                FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).ForeColor = Drawing.SystemColors.ControlText
            End If
        End If
    End Sub
#End Region

#Region "コントロールON/OFF"
    ''' <summary>
    ''' Shows the number input panel for the six systems that use it and writes that system's column
    ''' headers, panel title and help text; for the other systems the panel is hidden and the texts
    ''' are left as they were.
    ''' </summary>
    Private Sub ControlKoumu()
        If rdbKoumu1.Checked = False _
                AndAlso rdbKoumu5.Checked = False _
                AndAlso rdbKoumu7.Checked = False _
                AndAlso rdbKoumu8.Checked = False _
                AndAlso rdbKoumu9.Checked = False _
                AndAlso rdbKoumu11.Checked = False Then
            Me.pnlMain2.Visible = False
        Else
            Me.pnlMain2.Visible = True
        End If

        If rdbKoumu1.Checked Then
            Me.pnlMain2.Title = String.Format(C_文言1, "生徒管理コード")
            ' "E1" and "E2" address the two header rows of the fifth column, COL_SetRenkeiNo.
            Me.FpSpread1_Sheet1.Cells("E1").Text = C_C41 & C_文言2
            Me.FpSpread1_Sheet1.Cells("E2").Text = C_C42
            Me.lblEdit.Text = String.Format(c_文言3, C_C42)

            Dim strTemp As String = String.Empty
            strTemp &= String.Format(C_文言4, C_C41)
            strTemp &= "　生徒管理コードを出力します。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "②児童名と生徒管理コードをそれぞれコピーし、" & vbCrLf
            strTemp &= "　C4th登録情報欄に貼り付けます。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "③登録に間違いがないか確認してください。" & vbCrLf
            strTemp &= "　※児童名がひまわり先生での登録とC4th登録情報とで" & vbCrLf
            strTemp &= "　　異なっている場合には赤く表示されますのでご確認ください。" & vbCrLf
            strTemp &= "　※C4th登録情報の児童名はマッチング用のため、" & vbCrLf
            strTemp &= "　　入力内容は登録されません。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "④「登録して戻る」ボタンを押して、生徒管理コードの" & vbCrLf
            strTemp &= "　登録は完了です。"

            Me.Label1.Text = strTemp
        ElseIf rdbKoumu5.Checked Then
            Me.pnlMain2.Title = String.Format(C_文言1, "児童番号")
            Me.FpSpread1_Sheet1.Cells("E1").Text = "スクールエンジン" & C_文言2
            Me.FpSpread1_Sheet1.Cells("E2").Text = "児童番号"
            Me.lblEdit.Text = String.Format(c_文言3, "児童番号")

            Dim strTemp As String = String.Empty
            strTemp &= "①スクールエンジンの「登録データ書き出し」機能で、児童名と" & vbCrLf
            strTemp &= "　児童番号を出力します。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "②児童名と児童番号をそれぞれコピーし、" & vbCrLf
            strTemp &= "　スクールエンジン登録情報欄に貼り付けます。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "③登録に間違いがないか確認してください。" & vbCrLf
            strTemp &= "　※児童名がひまわり先生での登録とスクールエンジン登録情報とで" & vbCrLf
            strTemp &= "　　異なっている場合には赤く表示されますのでご確認ください。" & vbCrLf
            strTemp &= "　※スクールエンジン登録情報の児童名はマッチング用のため、" & vbCrLf
            strTemp &= "　　入力内容は登録されません。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "④「登録して戻る」ボタンを押して、児童番号の" & vbCrLf
            strTemp &= "　登録は完了です。"

            Me.Label1.Text = strTemp
        ElseIf rdbKoumu7.Checked Then
            Me.pnlMain2.Title = String.Format(C_文言1, "児童ID")
            Me.FpSpread1_Sheet1.Cells("E1").Text = "Clarinet" & C_文言2
            Me.FpSpread1_Sheet1.Cells("E2").Text = "児童ID"
            Me.lblEdit.Text = String.Format(c_文言3, "児童ID")

            Dim strTemp As String = String.Empty
            strTemp &= "①Clarinetで、児童名と児童IDを出力します。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "②児童名と児童IDをそれぞれコピーし、" & vbCrLf
            strTemp &= "　Clarinet登録情報欄に貼り付けます。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "③登録に間違いがないか確認してください。" & vbCrLf
            strTemp &= "　※児童名がひまわり先生での登録とClarinet登録情報とで" & vbCrLf
            strTemp &= "　　異なっている場合には赤く表示されますのでご確認ください。" & vbCrLf
            strTemp &= "　※Clarinet登録情報の児童名はマッチング用のため、" & vbCrLf
            strTemp &= "　　入力内容は登録されません。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "④「登録して戻る」ボタンを押して、児童IDの" & vbCrLf
            strTemp &= "　登録は完了です。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "<連携可能な評価>" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "　Clarinetに、Excelの取り込みで連携できる評価は、" & vbCrLf
            strTemp &= "　通知表の「評価・評定」のみです。"

            Me.Label1.Text = strTemp
        ElseIf rdbKoumu8.Checked Then
            Me.pnlMain2.Title = String.Format(C_文言1, "児童ID")
            Me.FpSpread1_Sheet1.Cells("E1").Text = "らくらく校務支援システム" & C_文言2
            Me.FpSpread1_Sheet1.Cells("E2").Text = "児童ID"
            Me.lblEdit.Text = String.Format(c_文言3, "児童ID")

            Dim strTemp As String = String.Empty
            strTemp &= "①らくらく校務支援システムで、児童名と児童IDを出力します。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "②児童名と児童IDをそれぞれコピーし、" & vbCrLf
            strTemp &= "　らくらく校務支援システム登録情報欄に貼り付けます。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "③登録に間違いがないか確認してください。" & vbCrLf
            strTemp &= "　※児童名がひまわり先生での登録とらくらく校務支援システム" & vbCrLf
            strTemp &= "　　登録情報とで異なっている場合には" & vbCrLf
            strTemp &= "　　赤く表示されますのでご確認ください。" & vbCrLf
            strTemp &= "　※らくらく校務支援システム登録情報の児童名はマッチング用" & vbCrLf
            strTemp &= "　　のため、入力内容は登録されません。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "④「登録して戻る」ボタンを押して、児童IDの" & vbCrLf
            strTemp &= "　登録は完了です。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "<連携可能な評価>" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "　らくらく校務支援システムに、Excelの取り込みで連携できる" & vbCrLf
            strTemp &= "　評価は通知表の「評価・評定」のみです。"

            Me.Label1.Text = strTemp
        ElseIf rdbKoumu9.Checked Then
            Me.pnlMain2.Title = String.Format(C_文言1, "児童ID")
            Me.FpSpread1_Sheet1.Cells("E1").Text = "Eduo" & C_文言2
            Me.FpSpread1_Sheet1.Cells("E2").Text = "児童ID"
            Me.lblEdit.Text = String.Format(c_文言3, "児童ID")

            Dim strTemp As String = String.Empty
            strTemp &= "①Eduoで、児童名と児童IDを出力します。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "②児童名と児童IDをそれぞれコピーし、" & vbCrLf
            strTemp &= "　Eduo登録情報欄に貼り付けます。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "③登録に間違いがないか確認してください。" & vbCrLf
            strTemp &= "　※児童名がひまわり先生での登録とEduo" & vbCrLf
            strTemp &= "　　登録情報とで異なっている場合には" & vbCrLf
            strTemp &= "　　赤く表示されますのでご確認ください。" & vbCrLf
            strTemp &= "　※Eduo登録情報の児童名はマッチング用" & vbCrLf
            strTemp &= "　　のため、入力内容は登録されません。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "④「登録して戻る」ボタンを押して、児童IDの" & vbCrLf
            strTemp &= "　登録は完了です。" & vbCrLf
            strTemp &= vbCrLf

            Me.Label1.Text = strTemp

        ElseIf rdbKoumu11.Checked Then
            Me.pnlMain2.Title = String.Format(C_文言1, "学籍番号")
            Me.FpSpread1_Sheet1.Cells("E1").Text = "Te-Comp@ss" & C_文言2
            Me.FpSpread1_Sheet1.Cells("E2").Text = "学籍番号"
            Me.lblEdit.Text = String.Format(c_文言3, "学籍番号")

            Dim strTemp As String = String.Empty
            strTemp &= "①Te-Comp@ssの「Excel出力」機能で、児童名(児童氏・児童名)" & vbCrLf
            strTemp &= "　と学籍番号を出力します。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "②児童名(児童氏・児童名)と学籍番号をそれぞれコピーし、" & vbCrLf
            strTemp &= "　Te-Comp@ss登録情報欄に貼り付けます。" & vbCrLf
            strTemp &= "  ※マッチング確認をする場合は、児童氏と児童名の列を" & vbCrLf
            strTemp &= "    Excel上で結合したうえで貼り付けてください。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "③登録に間違いがないか確認してください。" & vbCrLf
            strTemp &= "　※児童名がひまわり先生での登録とTe-Comp@ss登録情報とで" & vbCrLf
            strTemp &= "　　異なっている場合には赤く表示されますのでご確認ください。" & vbCrLf
            strTemp &= "　※Te-Comp@ss登録情報の児童名はマッチング用のため、" & vbCrLf
            strTemp &= "　　入力内容は登録されません。" & vbCrLf
            strTemp &= vbCrLf
            strTemp &= "④「登録して戻る」ボタンを押して、学籍番号の" & vbCrLf
            strTemp &= "　登録は完了です。"

            Me.Label1.Text = strTemp

        End If
    End Sub

#End Region

#Region "連携内容の変更"
    ''' <summary>連携内容の変更</summary>
    Private Sub ChangeRenkeiNo(ByVal intRow1 As Integer, ByVal intRow2 As Integer)
        Dim strTmp As String
        Dim strTmp1 As String
        Dim strTmp2 As String
        Dim strTmp3 As String
        Dim strJido As String
        Dim strRenkei As String

        ' All four values are read before any is written so neither row is overwritten before it
        ' is copied; each row's colour is recomputed afterwards because its student name did not
        ' move with the values.
        strTmp = FpSpread1_Sheet1.Cells(intRow1, COL_SetJidoNm).Text
        strTmp1 = FpSpread1_Sheet1.Cells(intRow1, COL_SetRenkeiNo).Text
        strTmp2 = FpSpread1_Sheet1.Cells(intRow2, COL_SetJidoNm).Text
        strTmp3 = FpSpread1_Sheet1.Cells(intRow2, COL_SetRenkeiNo).Text

        ''入れ替えを実行
        FpSpread1_Sheet1.Cells(intRow1, COL_SetJidoNm).Value = strTmp2
        FpSpread1_Sheet1.Cells(intRow1, COL_SetRenkeiNo).Value = strTmp3
        ''入れ替えたら一回チェック
        SetCheck(intRow1)


        FpSpread1_Sheet1.Cells(intRow2, COL_SetJidoNm).Value = strTmp
        FpSpread1_Sheet1.Cells(intRow2, COL_SetRenkeiNo).Value = strTmp1
        ''入れ替えたら一回チェック
        SetCheck(intRow2)

    End Sub
#End Region

#Region "JD_BASE初期化"
    ''' <summary>
    ''' Sets TmpCheck to "？" on every record with a student ID in every class; SetJD_BASE copies
    ''' TmpRenkeiNo only into records whose TmpCheck is empty.
    ''' </summary>
    Private Sub InitJD_BASE()
        For Each strClassWk As String In DIC_C_CL.Keys
            For Each objJD_BASE As ComClass.JD_BASE In DIC_C_CL(strClassWk).L_JD_BASE.FindList(strClassWk)
                If Not String.IsNullOrEmpty(objJD_BASE.JidoId) Then
                    objJD_BASE.TmpCheck = "？"
                End If
            Next
        Next
    End Sub
#End Region

#Region "一時JD_BASEの項目をJD_BASEへセット"
    ''' <summary>
    ''' Copies the grid's input values into the records of the class in _ClassId, found by the ID
    ''' kept in each row's tag; rows with an empty tag are skipped. It must run before _ClassId
    ''' changes, otherwise the lookups would use the wrong class.
    ''' </summary>
    Private Sub SetTmpJD_BASE()
        Dim intRow As Integer
        Dim objJD_BASE As ComClass.JD_BASE

        For intRow = ROW_Title2 + 1 To FpSpread1_Sheet1.RowCount - 1
            If Not String.IsNullOrEmpty(FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Tag.ToString()) Then
                objJD_BASE = DIC_C_CL(_ClassId).L_JD_BASE.FindData(FpSpread1_Sheet1.Cells(intRow, COL_MeiboNo).Tag.ToString())
                If Not String.IsNullOrEmpty(objJD_BASE.JidoId) Then
                    ' RenkeiNo is updated directly here, and TmpRenkeiNo keeps the same value for
                    ' SetJD_BASE.
                    objJD_BASE.RenkeiNo = FpSpread1_Sheet1.Cells(intRow, COL_SetRenkeiNo).Text
                    objJD_BASE.TmpName = FpSpread1_Sheet1.Cells(intRow, COL_SetJidoNm).Text
                    objJD_BASE.TmpRenkeiNo = FpSpread1_Sheet1.Cells(intRow, COL_SetRenkeiNo).Text
                    DIC_C_CL(_ClassId).L_JD_BASE.SetData(objJD_BASE)
                End If
            End If
        Next
    End Sub
#End Region

#Region "一時JD_BASEの項目をJD_BASEへセット"
    ''' <summary>
    ''' Runs just before saving: placeholder records are removed from each class's list so they are
    ''' not written, and a pending TmpRenkeiNo becomes RenkeiNo on records not marked by
    ''' InitJD_BASE.
    ''' </summary>
    Private Sub SetJD_BASE()
        For Each strClassWk As String In DIC_C_CL.Keys
            For Each objJD_BASE As ComClass.JD_BASE In DIC_C_CL(strClassWk).L_JD_BASE.FindList(strClassWk)
                If Not String.IsNullOrEmpty(objJD_BASE.JidoId) Then
                    ' Like with TMP_ID & "*" matches any ID that begins with the placeholder
                    ' prefix, such as TmpJidoId00003.
                    If objJD_BASE.JidoId Like TMP_ID & "*" Then
                        DIC_C_CL(strClassWk).L_JD_BASE.LIST.Remove(objJD_BASE)
                    Else
                        ' Both conditions are needed: an empty TmpRenkeiNo would otherwise blank
                        ' an existing number, and records marked in InitJD_BASE keep the RenkeiNo
                        ' already taken from the grid.
                        If Not String.IsNullOrEmpty(objJD_BASE.TmpRenkeiNo) AndAlso String.IsNullOrEmpty(objJD_BASE.TmpCheck) Then
                            objJD_BASE.RenkeiNo = objJD_BASE.TmpRenkeiNo
                            DIC_C_CL(strClassWk).L_JD_BASE.SetData(objJD_BASE)
                        End If
                    End If
                End If
            Next
        Next
    End Sub
#End Region

#Region "TC_PRINT_DEFAULTの内容をセット"
    ''' <summary>
    ''' Loads this form's settings row, fills in the teacher, the title and the code of the checked
    ''' system button, stores it back and returns it; with no button checked S01 keeps its previous
    ''' value.
    ''' </summary>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        Dim tc_pdefault As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        tc_pdefault.TeacherId = G_TeacherId
        tc_pdefault.Title = Me.Name

        ' Select Case True takes the first Case whose button is checked; the codes mirror the
        ' restore in ModuleInitialize.
        Select Case True
            Case rdbKoumu1.Checked
                tc_pdefault.S01 = C_C4th
            Case rdbKoumu2.Checked
                tc_pdefault.S01 = C_スズキ校務
            Case rdbKoumu3.Checked
                tc_pdefault.S01 = C_その他
            Case rdbKoumu4.Checked
                tc_pdefault.S01 = C_横浜
            Case rdbKoumu5.Checked
                tc_pdefault.S01 = C_SchoolEngine
            Case rdbKoumu6.Checked
                tc_pdefault.S01 = C_RYOBI
            Case rdbKoumu7.Checked
                tc_pdefault.S01 = C_Clarinet
            Case rdbKoumu8.Checked
                tc_pdefault.S01 = C_らくらく
            Case rdbKoumu9.Checked
                tc_pdefault.S01 = C_Eduo
            Case rdbKoumu10.Checked
                tc_pdefault.S01 = C_iFuture
            Case rdbKoumu11.Checked
                tc_pdefault.S01 = C_TeCompass
        End Select
        G_TC.L_TC_PRINT_DEFAULT.SetData(tc_pdefault)

        Return tc_pdefault
    End Function
#End Region
#End Region


End Class
