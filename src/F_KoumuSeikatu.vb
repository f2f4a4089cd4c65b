' Lets the user enter school-life evaluation symbols in a spread grid that has separate
' column-footer and row-footer grids, and adds printing, Excel export, Excel read/write and data
' hand-off. ModuleInitialize restores view options from one print-default record. ProcSearch
' rebuilds the grids from the class data for the current term. SaveData writes the grid contents
' and those options back in one transaction. Most actions that leave or redraw the view first
' clear undo history and copy grid data into the class list, so a redraw does not drop edits.
' _LoadFlag keeps the option handlers quiet while initial values are being set.
Imports ComDB
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports PRJ_KoumuRenkei.F_KoumuAyumiL
Imports PRJ_KoumuRenkei.連携データ出力

Public Class F_KoumuSeikatu
    '************************************************************************************************
    '関　数　名：ModuleInitialize
    '機能説明　：初期処理
    '引　　数　：なし
    '戻 り 値　：なし
    '************************************************************************************************
    Protected Overrides Sub ModuleInitialize()
        MyBase.ModuleInitialize()
        ' Setting Checked below raises CheckedChanged, so the flag stays True until the end to
        ' stop those handlers from saving and redrawing mid-setup.
        _LoadFlag = True

        'キーボードの上下移動
        Me.sprData.P_FooterC = Me.sprFooterC
        ' The footer grids and the cursor option are handed to the data grid so that arrow-key
        ' movement can reach the footers.
        Me.sprData.P_FooterR = Me.sprFooterR
        Me.sprData.P_Cursor = Me.rdbCursor1

        Me.btnExcel.ImageName = "B_連携用データ出力"

        ' The same record is written back by SaveData with the same mapping, so each option keeps
        ' its value between sessions.
        Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号

        ' Any value other than "0" selects the second option, so an unset or unexpected S04 still
        ' gives a valid choice.
        If defCLS.S04 = "0" Then
            rdbCursor1.Checked = True
        Else
            rdbCursor2.Checked = True
        End If
        If defCLS.S05 = "0" Then
            chkTenFlg.Checked = False
        Else
            chkTenFlg.Checked = True
        End If
        If defCLS.S06 = "0" Then
            rdbGaki1.Checked = True
        Else
            rdbGaki2.Checked = True
        End If
        ' S07 is inverted compared with the others: only "1" picks rdbDispB, and any other value
        ' falls back to rdbDispA.
        If defCLS.S07 = "1" Then
            rdbDispB.Checked = True
        Else
            rdbDispA.Checked = True
        End If

        ' This fills the Z/X/C key hints from S01 to S03 of the same record before the panel is
        ' laid out.
        Call SetInputComment(defCLS)

        '右側のユーザコントロールの配置
        Me.pnlRight.ArrangeTopToBottom(4, Me.pnlComment, Me.btnClear, Me.pnlKantenDisp, Me.pnlCursor, Me.pnlDisp, Me.btnExcelRW, Me.btnPasteHyoka, Me.btnAllInput)

        ' The flag is cleared only after every option is set, so later user changes trigger their
        ' handlers.
        _LoadFlag = False
    End Sub

    '************************************************************************************************
    '関　数　名：OnShown
    '機能説明　：フォーム表示後の処理
    '引　　数　：なし
    '戻 り 値　：なし
    '************************************************************************************************
    Protected Overrides Sub OnShown(e As System.EventArgs)
        ' The button is placed only after the base class has shown and laid out the form.
        MyBase.OnShown(e)
        '所見入力ボタンの移動
        MoveSyokenButton(New Point(283, 7))
    End Sub

    '************************************************************************************************
    '関　数　名：OnSizeChanged
    '機能説明　：サイズ変更後の処理
    '引　　数　：なし
    '戻 り 値　：なし
    '************************************************************************************************
    Protected Overrides Sub OnSizeChanged(e As System.EventArgs)
        ' The move is repeated after every resize so the button stays at (283, 7).
        MyBase.OnSizeChanged(e)
        '所見入力ボタンの移動
        MoveSyokenButton(New Point(283, 7))
    End Sub

    '20140526
    Protected Overrides Function OnPreClassDataReload() As Boolean
        '学期終了時には必ず保存させる
        SaveData()
        ' The grid is saved to the database before the class data is reloaded. If SaveData throws,
        ' the exception propagates and this True is never returned.
        Return True
    End Function

    ''' <summary>
    ''' This is the same save-first rule as above, applied before the term changes.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        '学期終了時には必ず保存させる
        SaveData()
        Return True
    End Function
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)

        ' G_Gaki 9 is the whole-year mode. It changes the option captions and shows the year paste
        ' button, which is hidden for a single term.
        If G_Gaki = 9 Then
            rdbGaki1.Text = "年間のみ"
            rdbGaki2.Text = "全学期+年間"

            '20140610
            btnPasteHyoka.Visible = True
        Else
            ' In single-term mode the caption uses the term name looked up by the teacher's term
            ' system and G_Gaki.
            With DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki)
                rdbGaki1.Text = .NmGaki & "のみ表示"
            End With
            rdbGaki2.Text = "全学期表示"

            '20140610
            btnPasteHyoka.Visible = False
        End If

        'ヘッダーフッターとデータに分ける
        sprData.Initialize(C_TCN.L_TC_SEIKATSU_YOSU_SAVE, C_CL.L_JD_BASE, rdbGaki2.Checked, chkDisp.Checked, chkTenFlg.Checked)
        ' The footer grids take their layout from sprData, so they must be initialized after it
        ' and before data is loaded.
        sprFooterC.Initialize(sprData)
        sprFooterR.Initialize(sprData)
        sprData.LoadData(C_CL.L_JD_AYUMI_SEIKATSU, chkDisp.Checked)
        ' Transferred-out pupils are shown or hidden after loading, driven by chkTenFlg.
        sprData.転出児童表示切替(chkTenFlg.Checked)
        ' Focus is given to the grid so keyboard entry can continue at once.
        sprData.CustomSetLeftTopCell(True)
        Call sprData.Focus()

    End Sub

    ''' <summary>
    ''' Builds the key hints from three symbols. For example, S01 "◎", S02 "○" and S03 empty give
    ''' lblSeiInput1 "「◎」→Zキー", an empty lblSeiInput3, and lblSeiInput "「◎/○」→クリックで切替".
    ''' </summary>
    Private Sub SetInputComment(ByVal DEF As ComTeacher.TC_PRINT_DEFAULT)
        '所見入力メッセージの表示設定
        If String.IsNullOrEmpty(DEF.S01) = False Then
            lblSeiInput1.Text = "「" & DEF.S01 & "」→Zキー"
        Else
            lblSeiInput1.Text = String.Empty
        End If
        If String.IsNullOrEmpty(DEF.S02) = False Then
            lblSeiInput2.Text = "「" & DEF.S02 & "」→Xキー"
        Else
            lblSeiInput2.Text = String.Empty
        End If
        If String.IsNullOrEmpty(DEF.S03) = False Then
            lblSeiInput3.Text = "「" & DEF.S03 & "」→Cキー"
        Else
            lblSeiInput3.Text = String.Empty
        End If

        '20140219
        Dim kigo As String = String.Empty
        ' Empty symbols are skipped and "/" is added only between non-empty ones, so there is no
        ' leading or trailing slash.
        For Each keyStr As String In New String() {DEF.S01, DEF.S02, DEF.S03}
            If String.IsNullOrEmpty(keyStr) Then Continue For

            If String.IsNullOrEmpty(kigo) = False Then
                kigo &= "/"
            End If

            kigo &= keyStr
        Next
        ' When all three symbols are empty, lblSeiInput keeps its previous text instead of being
        ' cleared.
        If String.IsNullOrEmpty(kigo) = False Then
            lblSeiInput.Text = "「" & kigo & "」→クリックで切替"
        End If
    End Sub

    ''' <summary>
    ''' Keeps vertical scrolling of sprData and the column-footer grid in step: whichever grid
    ''' scrolled, the other is moved to the same top row.
    ''' </summary>
    Private Sub FpSpread_TopChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) Handles sprFooterC.TopChange, sprData.TopChange
        If sender Is sprData Then
            sprFooterC.SetViewportTopRow(0, e.NewTop)
        Else
            sprData.SetViewportTopRow(0, e.NewTop)
        End If
    End Sub

    ''' <summary>
    ''' Does the same for horizontal scrolling between sprData and the row-footer grid.
    ''' </summary>
    Private Sub FpSpread_LeftChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeftChangeEventArgs) Handles sprFooterR.LeftChange, sprData.LeftChange
        If sender Is sprData Then
            sprFooterR.SetViewportLeftColumn(0, e.NewLeft)
        Else
            sprData.SetViewportLeftColumn(0, e.NewLeft)
        End If
    End Sub

    ''' <summary>
    ''' Undo history is cleared and the data is saved even on cancel, so the form never leaves with
    ''' unsaved grid edits.
    ''' </summary>
    Protected Overrides Function OnCancelButton() As Boolean
        Call Me.AllClearUndoRedo()  'UNDO
        SaveData()
        Return True
    End Function

    Protected Overrides Function OnCloseButton() As Boolean
        Call Me.AllClearUndoRedo()  'UNDO
        SaveData()
        Return True
    End Function

    ''' <summary>
    ''' Copies the grid into the class list, then maps the four options back to S04 to S07 exactly
    ''' as ModuleInitialize reads them.
    ''' </summary>
    Private Sub SaveData()
        sprData.SaveToClass(C_CL.L_JD_AYUMI_SEIKATSU)

        ' 最後に開いた帳票パターン
        Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
        If Me.rdbCursor1.Checked = True Then
            defCLS.S04 = "0"
        Else
            defCLS.S04 = "1"
        End If
        If Me.chkTenFlg.Checked = True Then
            defCLS.S05 = "1"
        Else
            defCLS.S05 = "0"
        End If
        If Me.rdbGaki1.Checked = True Then
            defCLS.S06 = "0"
        Else
            defCLS.S06 = "1"
        End If
        If Me.rdbDispA.Checked = True Then
            defCLS.S07 = "0"
        Else
            defCLS.S07 = "1"
        End If

        ' The evaluation update and the options update share one transaction. On any failure both
        ' are rolled back and the exception is rethrown to the caller.
        DBGlobal.G_DB.Connect()
        Try
            DBGlobal.G_DB.BeginTransaction()
            Call C_CL.L_JD_AYUMI_SEIKATSU.updateD_AYUMI_SEIKATSU()
            Call defCLS.updateM_PRINT_DEFAULT(DBGlobal.G_DB)
            DBGlobal.G_DB.Commit()
        Catch ex As Exception
            DBGlobal.G_DB.RollBack()
            Throw
        End Try
    End Sub

    '学期の表示切替
    Private Sub rdbGaki1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbGaki1.CheckedChanged

        ' Only rdbGaki1's event is handled. The change clears undo, copies the grid into memory
        ' (not the database) and redraws with rdbGaki2.Checked as the all-terms flag.
        If _LoadFlag = True Then Exit Sub

        '変更時の共通処理
        Call Me.AllClearUndoRedo()  'UNDO
        '以下をDBセットの前に担任のデータを退避させるように追加
        sprData.SaveToClass(C_CL.L_JD_AYUMI_SEIKATSU)
        '再表示
        Call ProcSearch(画面表示理由.再表示, Nothing)
    End Sub

    '評価コピーモード
    Private Sub chkDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisp.CheckedChanged

        ' Same pattern as the term option: the copy into memory keeps current edits across the
        ' redraw.
        If _LoadFlag = True Then Exit Sub

        '変更時の共通処理
        Call Me.AllClearUndoRedo()  'UNDO
        '以下をDBセットの前に担任のデータを退避させるように追加
        sprData.SaveToClass(C_CL.L_JD_AYUMI_SEIKATSU)
        '再表示
        Call ProcSearch(画面表示理由.再表示, Nothing)
    End Sub

    '転出児童の非表示
    Private Sub chkTenFlg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTenFlg.CheckedChanged

        ' Same pattern; the redraw passes chkTenFlg to both Initialize and the transfer-out
        ' display switch.
        If _LoadFlag = True Then Exit Sub

        '変更時の共通処理
        Call Me.AllClearUndoRedo()  'UNDO
        '以下をDBセットの前に担任のデータを退避させるように追加
        sprData.SaveToClass(C_CL.L_JD_AYUMI_SEIKATSU)
        '再表示
        Call ProcSearch(画面表示理由.再表示, Nothing)
    End Sub

    'クリアボタン
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Nothing is cleared unless the user confirms. The clear affects only the grid until the
        ' next save.
        If MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.Q_9DATA_CLEAR) = Windows.Forms.DialogResult.No Then Exit Sub
        '変更時の共通処理
        Call Me.AllClearUndoRedo()  'UNDO
        'スプレッドのすべてのクリア
        sprData.ClearHyoka()
        Call sprData.Focus()
    End Sub

    '所見一覧
    Protected Overrides Sub OnSyokenButton()
        ' 結果としてキャンセルでも再表示するので、設定変更で戻るキー設定もつぶす
        Call Me.AllClearUndoRedo()  'UNDO
        ' The grid and options are saved before the list dialog opens, so the dialog works from
        ' stored data.
        SaveData()

        'フォームの呼び出し
        Call PRJ_KoumuRenkei.F_KoumuAyumiL.所見一覧(Me, True, C_TCN, C_CL)
        Call sprData.Focus()
    End Sub

    '印刷ボタン
    Private Sub btnPrintIchiran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintIchiran.Click
        Call Me.AllClearUndoRedo()  'UNDO
        ' The grid is saved first, and undo is cleared because the dialog can change the symbol
        ' settings.
        SaveData()
        '印刷ウィンドウの呼び出し
        Using F_PrintDsp = New PRJ_KoumuRenkei.F_PrintSetteiSeikatu
            ' While the dialog is open, the handler swaps the grid to its print form. The OK
            ' branch below swaps it back. The handler is detached after the dialog closes.
            AddHandler F_PrintDsp.RequestHeaderFooterString, AddressOf F_PrintSetteiIchiran_RequestHeaderFooterString
            With F_PrintDsp
                .起動モード = F_PrintSetteiSeikatu.Enum起動モード.印刷
                .SeikatuForm = Me
                .FpSpread = Me.sprData

                If chkDisp.Checked = True Then
                    ' In copy mode the active cell's background and the blue selection are cleared
                    ' so they do not show in the print.
                    sprData.CustomResetBackColor(sprData.ActiveSheet.ActiveCell, True)

                    ' スプレッド上 青色の強調表示を解除する
                    sprData.ActiveSheet.ClearSelection()
                End If

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
                    ' After OK the on-screen symbols S01 to S03, the hints and the hidden footer
                    ' are restored. The header highlight is put back only when copy mode is off.
                    sprData.SetPrintKigo(defCLS.S01, defCLS.S02, defCLS.S03)
                    Call SetInputComment(defCLS)
                    sprData.VisibleFooter(False)

                    If chkDisp.Checked = False Then
                        sprData.HilightHeader()
                    End If
                End If
                RemoveHandler F_PrintDsp.RequestHeaderFooterString, AddressOf F_PrintSetteiIchiran_RequestHeaderFooterString
            End With
        End Using
        Call sprData.Focus()
    End Sub

    '連携用データ出力ボタン
    Protected Overrides Sub OnExcelButton()
        Call Me.AllClearUndoRedo()  'UNDO
        SaveData()
        '印刷ウィンドウの呼び出し
        Using F_PrintDsp = New PRJ_KoumuRenkei.F_PrintSetteiSeikatu
            With F_PrintDsp
                ' Same dialog in hand-off mode. After OK the on-screen symbols and hints are
                ' reloaded from settings the dialog may have changed.
                .起動モード = F_PrintSetteiSeikatu.Enum起動モード.連携
                .SeikatuForm = Me
                .FpSpread = Me.sprData
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
                    Call SetInputComment(defCLS)
                    sprData.SetPrintKigo(defCLS.S01, defCLS.S02, defCLS.S03)
                End If
            End With
        End Using
        Call sprData.Focus()
    End Sub

    '生活のようす一覧表 印刷設定時のヘッダ・フッダ設定処理
    Private Sub F_PrintSetteiIchiran_RequestHeaderFooterString(sender As Object, e As EventArgs)
        Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
        ' For printing, the grid shows the print symbols S11 to S13 instead of the input symbols
        ' S01 to S03, shows its footer and drops the header highlight.
        sprData.SetPrintKigo(defCLS.S11, defCLS.S12, defCLS.S13)
        sprData.VisibleFooter(True)
        sprData.DehilightHeader()


        Dim 印刷クラス As F_PrintSetteiSeikatu = DirectCast(sender, F_PrintSetteiSeikatu)

        '検印
        Dim kenCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
        ' These are filler strings of NUL characters whose lengths depend on the selected paper
        ' kind. If the paper kind matches no case, they stay empty and the stamp X position is not
        ' set.
        Dim kenList() As String = New String() {"", "", "", ""}

        Select Case 印刷クラス.PaperKind
            Case System.Drawing.Printing.PaperKind.A3
                sprData.P_PrintKeninX = 1528
                kenList(0) = "".PadLeft(14, ControlChars.NullChar)
                kenList(1) = "".PadLeft(14, ControlChars.NullChar)
                kenList(2) = "".PadLeft(70, ControlChars.NullChar)
                kenList(3) = "".PadLeft(153, ControlChars.NullChar)
            Case System.Drawing.Printing.PaperKind.A4
                sprData.P_PrintKeninX = 1052
                kenList(0) = "".PadLeft(8, ControlChars.NullChar)
                kenList(1) = "".PadLeft(8, ControlChars.NullChar)
                kenList(2) = "".PadLeft(30, ControlChars.NullChar)
                kenList(3) = "".PadLeft(86, ControlChars.NullChar)
            Case System.Drawing.Printing.PaperKind.B4
                sprData.P_PrintKeninX = 1308
                kenList(0) = "".PadLeft(14, ControlChars.NullChar)
                kenList(1) = "".PadLeft(14, ControlChars.NullChar)
                kenList(2) = "".PadLeft(45, ControlChars.NullChar)
                kenList(3) = "".PadLeft(122, ControlChars.NullChar)
            Case System.Drawing.Printing.PaperKind.B5
                sprData.P_PrintKeninX = 888
                kenList(0) = "".PadLeft(6, ControlChars.NullChar)
                kenList(1) = "".PadLeft(6, ControlChars.NullChar)
                kenList(2) = "".PadLeft(10, ControlChars.NullChar)
                kenList(3) = "".PadLeft(62, ControlChars.NullChar)
        End Select

        Dim str1 As New System.Text.StringBuilder
        ' The slash codes are Spread print header codes for font, size, colour and
        ' bold/underline/italic. (/p///pc) prints page number over page count. {0} and {1} are
        ' filled by String.Format below.
        str1.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
        str1.Append(" 学校生活のようす")
        str1.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
        str1.Append(kenList(0) & "(/p///pc)")
        str1.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
        str1.Append("　　　　　" & kenList(1) & "{0}  {1}")
        If G_Gaki = 9 Then
            印刷クラス.HeaderString = String.Format(str1.ToString, C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組", "年　間")
        Else
            印刷クラス.HeaderString = String.Format(str1.ToString, C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組", DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki)
        End If


        Dim str3 As New System.Text.StringBuilder
        str3.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb0/fu0/fi0")
        ' The footer puts the symbol legend on the left and the output date (/ds) after the
        ' filler.
        str3.Append(GetKigoComment())
        str3.Append("/fn""ＭＳ ゴシック""/fz""10""/cl""0""/fb0/fu0/fi0")
        str3.Append(" " & kenList(3) & "出力日：/ds")
        印刷クラス.FooterString = str3.ToString()

        ' S01 of the stamp record must be numeric text, because CInt throws otherwise. Any
        ' positive value makes room above the header for the stamp boxes.
        If CInt(kenCLS.S01) > 0 Then
            印刷クラス.TopMargin += 55
        End If

    End Sub

    ''' <summary>
    ''' Builds the legend from the print symbols. For example, S11 "よい", an empty S12 and S13
    ''' "がんばろう" give "【  記号の説明：  Ａ＝よい,  Ｃ＝がんばろう  】". When all three are empty it returns an empty
    ''' string.
    ''' </summary>
    Private Function GetKigoComment() As String
        Dim mItem As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
        Dim mKigoKaisetu As String = String.Empty
        If Not String.IsNullOrEmpty(mItem.S11) Then
            mKigoKaisetu &= "Ａ＝" & mItem.S11
        End If
        If Not String.IsNullOrEmpty(mItem.S12) Then
            If Not String.IsNullOrEmpty(mKigoKaisetu) Then
                mKigoKaisetu &= ",  "
            End If
            mKigoKaisetu &= "Ｂ＝" & mItem.S12
        End If
        If Not String.IsNullOrEmpty(mItem.S13) Then
            If Not String.IsNullOrEmpty(mKigoKaisetu) Then
                mKigoKaisetu &= ",  "
            End If
            mKigoKaisetu &= "Ｃ＝" & mItem.S13
        End If
        If Not String.IsNullOrEmpty(mKigoKaisetu) Then
            mKigoKaisetu = "【  記号の説明：  " & mKigoKaisetu & "  】"
        End If

        Return mKigoKaisetu
    End Function

    Public Sub 連携C4()
        ' Runs the school-life hand-off output, then reloads the hints and on-screen symbols from
        ' settings the output may have changed.
        PRJ_KoumuRenkei.連携データ出力.学校生活のようす(Me, C_TCN, C_CL, chkTenFlg.Checked)

        Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
        Call SetInputComment(defCLS)
        sprData.SetPrintKigo(defCLS.S01, defCLS.S02, defCLS.S03)

    End Sub

    ''' <summary>
    ''' Unlike print and hand-off, this path does not save or clear undo before opening the dialog.
    ''' </summary>
    Private Sub btnExcelIchiran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcelIchiran.Click
        '印刷ウィンドウの呼び出し
        Using F_PrintDsp = New PRJ_KoumuRenkei.F_PrintSetteiSeikatu
            With F_PrintDsp
                .起動モード = F_PrintSetteiSeikatu.Enum起動モード.Excel
                .SeikatuForm = Me
                .FpSpread = Me.sprData
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
                    Call SetInputComment(defCLS)
                    sprData.SetPrintKigo(defCLS.S01, defCLS.S02, defCLS.S03)
                End If
            End With
        End Using
        Call sprData.Focus()
    End Sub

    Public Sub OutputExcelIchiran()

        '検印
        Dim kenCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")

        ' For example, class 3-2 in year mode gives "3年2組_【年間】学校生活のようす.xlsx" as the suggested
        ' name.
        Dim FileName As String = String.Empty
        If G_Gaki = 9 Then
            FileName = "【年間】学校生活のようす.xlsx"
        Else
            FileName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】学校生活のようす.xlsx"
        End If


        'データファイル名の設定
        Dim Prefix As String = C_CL.D_CL_INFO.Nen.ToString() & "年" & C_CL.D_CL_INFO.Kumi & "組" & "_"

        FileName = Prefix & FileName

        'ファイルを開く
        Dim Path As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, "校務支援学校生活のようす一覧表.xlsx", FileName)
        ' An empty path from the save dialog means the user cancelled, so nothing is written.
        If Path = String.Empty Then Exit Sub

        Dim xls As ComControl.ComExcel = New ComControl.ComExcel

        Dim sx As Single = 8.5
        Dim sy As Single = 2.25

        'ワークシート名の設定
        With xls
            .OpenBook(Path, String.Empty)
            .SheetNo = 0
            ' The first sheet is renamed to the class label, and the class and term title goes
            ' into row 1, column 7.
            .SheetName = C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            If G_Gaki = 9 Then
                .SetValue(1, 7, C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組　　年　間")
            Else
                .SetValue(1, 7, C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組　　" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki)
            End If

        End With

        '本体のセット
        sprData.CopyToExcel(xls, 1, 2)

        ' The legend and date go four rows below the column-footer position. The date column is at
        ' least 16, so a narrow grid still puts it at column 16.
        Dim iLastRow As Integer = sprData.GetCRowFooterPosition() + 4
        Dim iLastCol As Integer = sprData.GetCColFooterPosition() + 1
        If iLastCol < 16 Then iLastCol = 16


        With xls
            .SetValue(iLastRow, 2, GetKigoComment)
            ' Month and day are not zero-padded, so single-digit values stay one digit.
            .SetValue(iLastRow, iLastCol, "出力日：" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month, Now.Day))
            .set_HorizontalAlignment(iLastRow, iLastCol, AdvanceSoftware.ExcelCreator.HorizontalAlignment.RightAligned)

            '検印
            kenCLS = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            ' With stamp boxes enabled, a 67.5-high row is inserted at the top. This shifts the
            ' written content down by one row.
            If CInt(kenCLS.S01) > 0 Then
                .RowInsert(0, 1)
                .Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = 67.5
            End If

            ' The book must be closed and saved before ExcelUtility reopens the same file to draw
            ' the stamp boxes.
            .CloseBook(True)
        End With

        If CInt(kenCLS.S01) > 0 Then
            Dim excelUtility As New ComControl.ExcelUtility
            excelUtility.Open(Path)
            ' The boxes use the count in S01 and the captions in S02 to S06, anchored at row 1 of
            ' the last column computed above.
            excelUtility.検印欄(CInt(kenCLS.S01), New String() {kenCLS.S02, kenCLS.S03, kenCLS.S04, kenCLS.S05, kenCLS.S06}, New Font("ＭＳ ゴシック", 7), 0, 48, 16, 48, ComShare.clsUtil.ExlC1toA(iLastCol) & "1")
            excelUtility.Save(Path)
            excelUtility.Close()
        End If

        Call ComShare.MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.I_9EXCEL_OUTPUT)

        xls = Nothing
    End Sub

    'Excel読込・書込
    Private Sub btnExcelRW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcelRW.Click
        ' 結果としてキャンセルでも再表示するので、設定変更で戻るキー設定もつぶす
        Call Me.AllClearUndoRedo()  'UNDO
        ' Saving first means the read/write dialog sees current data. The grid is reloaded only
        ' when the dialog reports that data was read in.
        SaveData()

        Using F_ReadWrite = New PRJ_ExcelReadWrite.F_ReadWriteSelect
            F_ReadWrite.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.生活のようす
            F_ReadWrite.P_TCN = C_TCN
            F_ReadWrite.P_CL = C_CL
            F_ReadWrite.P_Gaki = G_Gaki

            If F_ReadWrite.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If F_ReadWrite.P_Result = True Then 'データの読込を行った場合
                    'UNDO
                    Call Me.AllClearUndoRedo()  'UNDO
                    ProcSearch(画面表示理由.再表示)
                End If
            End If
        End Using

        Call sprData.Focus()
    End Sub

    '一括入力
    Private Sub btnAllInput_Click(sender As System.Object, e As System.EventArgs) Handles btnAllInput.Click

        Using frm = New F_SeikatsuInputAll
            ' Cancel leaves the grid untouched. Otherwise undo is cleared because the bulk set
            ' replaces cells in a way that cannot be undone.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            'UNDO
            Call Me.AllClearUndoRedo()  'UNDO
            sprData.SetAllHyoka(frm.P_Hyoka)
            Call sprData.Focus()
        End Using
    End Sub

    '20140610
    Private Sub btnPasteHyoka_Click(sender As Object, e As EventArgs) Handles btnPasteHyoka.Click
        ' The grid is copied into memory so the year paste works from current edits. Cancel
        ' returns before any redraw.
        sprData.SaveToClass(C_CL.L_JD_AYUMI_SEIKATSU)

        Dim cls As New PRJ_Ayumi.clsGakusyuYosu

        cls.C_DB = DBGlobal.G_DB
        cls.C_SY = DBGlobal.G_SY
        cls.C_TC = DBGlobal.G_TC
        cls.C_TCN = C_TCN
        cls.C_CL = C_CL

        cls.NenkanPasteExecMode = PRJ_Ayumi.F_AyumiPasteNenkan.起動モード._9_校務支援用
        cls.HojoHyokaFlg = False
        cls.HyoteiAutoFlg = False

        If cls.ProcPasteNenkanHyoka(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        'UNDO
        Call Me.AllClearUndoRedo()  'UNDO
        ProcSearch(画面表示理由.再表示, Nothing)
    End Sub

    '20140618
    Private Sub rdbDispA_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDispA.CheckedChanged
        '観点

        If _LoadFlag = True Then Exit Sub

        ' The new S07 value is set only in memory here; it reaches the database at the next
        ' SaveData.
        Dim defCLS As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号

        If Me.rdbDispA.Checked = True Then
            defCLS.S07 = "0"
        Else
            defCLS.S07 = "1"
        End If

        Call Me.AllClearUndoRedo()  'UNDO
        sprData.SaveToClass(C_CL.L_JD_AYUMI_SEIKATSU)

        Call ProcSearch(画面表示理由.再表示, Nothing)
    End Sub

    'カーソルの方向の切替
    Private Sub rdbCursor1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCursor1.CheckedChanged

        ' A checked rdbCursor1 makes Enter move right; otherwise it moves down. This handler has
        ' no _LoadFlag check, so it also runs during setup.
        If rdbCursor1.Checked = True Then
            Me.sprData.EnterKeyAction = ComSpread.ComSpread.移動方向.右
        Else
            Me.sprData.EnterKeyAction = ComSpread.ComSpread.移動方向.下
        End If
        Call Me.sprData.Focus()

    End Sub


End Class
