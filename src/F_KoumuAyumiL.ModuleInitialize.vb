' Sets up an evaluation and grading entry screen that runs in one of two launch modes, report card
' or guidance record, and prepares its copy behaviour. ModuleInitialize adapts titles, buttons and
' layout to the mode in _ExecMode. It then loads that mode's saved per-teacher display preferences
' into _TC_PRINT_DEFAULT and copies them onto the option controls, deriving _Disp from the result.
' After that it prepares mode-specific data: default learning-aspect rows and saved life-aspect
' rows for the report card, or subject names and teacher-edited viewpoint names for the guidance
' record. The two copy helpers hide the viewpoint row or the viewpoint column of FpSpreadGak and
' rebind Ctrl+C to skip hidden cells, so copied text leaves those labels out.
Imports ComShare.CS
Imports ComShare.GL
Imports ComDB
Imports ComDB.DBGlobal
Imports ComTeacher

Imports ComSys

Imports System.Collections.Generic

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "モジュール変数"

    '============================================
    '起動モード(ReadOnly)
    '============================================

    '補助評価

    '観点の位置

    ' PRINT_DEFAULT用のテーブルクラス

#End Region

#Region "コントロール"

#End Region

#Region "オーバーライドメソッド"


    ''' <summary>
    ''' Work runs in a fixed order: mode layout, then preferences, then data preparation. The
    ''' guidance-record branch at the end can leave the method early with Exit Sub, so any step
    ''' added after it would be skipped for teachers without personal viewpoint settings.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        'テスト時一時差込処理
        C_CL.MiniTestHanei()

        'Panel座標設定 ComHimaSubPanelのスケールを無くしたので。
        pnlGaki.Location = pnlNenkan.Location '年間NO非表示のためpnl重ねる。

        '補助評価の設定
        Dim tcFnc As TC_FNC = DBGlobal.G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)
        ' The flag is True only when the stored value is exactly 1; 0 or any other value turns the
        ' helper evaluation off.
        _HojoHyokaFlg = (tcFnc.HojoHyokaFlg = 1)

        Select Case _ExecMode
            Case 起動モード.通知表
                'タイトルラベル
                Me.Title = "評価・評定"
                Me.SubTitle = String.Empty
                btnClear.Visible = True
                btnAllInput.ImageName = "B_一括入力"
                ' Only when the F_KoumuSettei preference record has S01 = "1" is the second
                ' display option relabelled; otherwise it keeps its designer text.
                If DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei").S01 = "1" Then
                    rdbDispB.Text = "子観点"
                End If
            Case 起動モード.指導要録
                'タイトルラベル
                Me.Title = "評価・評定【指導要録】"
                Me.SubTitle = String.Empty
                btnClear.Visible = True '全てのクリア 2019年度 指導要録では有効
                btnAllInput.ImageName = "B_通知表の評価評定を貼り付け"
                'ウィンドウサイズ変更
                Dim MARGIN As Integer = 21
                pnlKantenDisp2.Visible = False
                rdbDisp1.Top -= MARGIN
                rdbDisp2.Top -= MARGIN
                pnlKantenDisp.Title = "観点の位置"
                pnlKantenDisp.Height -= MARGIN
                pnlCursor.Top -= MARGIN
                pnlDisp.Top -= MARGIN
                pnlNenkan.Top -= MARGIN
                pnlGaki.Top -= MARGIN
                btnPasteHyoka.Top -= MARGIN
                btnAllInput.Top -= MARGIN
                btnFncHyotei.Top -= MARGIN
                btnExcelRW.Top -= MARGIN
        End Select

        Select Case _ExecMode
            Case 起動モード.通知表
                ' Each mode keeps its own preference record, found by its title string, but the
                ' S01–S08 slots read below have the same meaning in both modes.
                _TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuAyumiL")
            Case 起動モード.指導要録
                _TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
        End Select

        ' Only "1" or "2" changes the selection; any other value, including an empty one, leaves
        ' the designer default checked.
        Select Case _TC_PRINT_DEFAULT.S01
            Case "1"
                Me.rdbDisp1.Checked = True
            Case "2"
                Me.rdbDisp2.Checked = True
        End Select

        ' Select Case True takes the first checked button. If neither is checked, _Disp keeps
        ' whatever value it already had.
        Select Case True
            Case Me.rdbDisp1.Checked
                _Disp = 観点の位置.左側
            Case Me.rdbDisp2.Checked
                _Disp = 観点の位置.上側
        End Select

        ' As with S01, an unrecognised value leaves the cursor option at its designer default.
        Select Case _TC_PRINT_DEFAULT.S02
            Case "1"
                Me.rdbCursor1.Checked = True
            Case "2"
                Me.rdbCursor2.Checked = True
        End Select

        ' Unlike the radio slots, this check box is always set: "1" checks it and every other
        ' value unchecks it. S04 below works the same way.
        If _TC_PRINT_DEFAULT.S03 = "1" Then
            Me.chkTenFlg.Checked = True
        Else
            Me.chkTenFlg.Checked = False
        End If

        If _TC_PRINT_DEFAULT.S04 = "1" Then
            Me.chkHyotei.Checked = True
        Else
            Me.chkHyotei.Checked = False
        End If

        ' "0" only unchecks rdbGakiAll; a WinForms radio button set to False does not check its
        ' sibling. Values other than "0" and "1" leave it untouched. S08 below follows the same
        ' pattern for rdbNenkan2.
        Select Case _TC_PRINT_DEFAULT.S07
            Case "0"
                Me.rdbGakiAll.Checked = False
            Case "1"
                Me.rdbGakiAll.Checked = True
        End Select

        Select Case _TC_PRINT_DEFAULT.S08
            Case "0"
                Me.rdbNenkan2.Checked = False
            Case "1"
                Me.rdbNenkan2.Checked = True
        End Select

        ' 2017年度 【小学校】通知表、指導要録のフォームの改修（所見貼付） 
        ' 通知票のみ
        If _ExecMode = 起動モード.通知表 Then
            ' The connection is opened here and the Finally block closes it even when an insert or
            ' load throws.
            Try
                DBGlobal.G_DB.Connect()
                ' Default learning-aspect rows are created only the first time a teacher has none.
                ' The insert runs in its own transaction and is rolled back and rethrown on
                ' failure, so ProcNew is not reached after a failed insert.
                If Not C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.ExistData(G_TeacherId) Then
                    Try
                        DBGlobal.G_DB.BeginTransaction()
                        C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.InsertDefaultData(G_TeacherId, -1, -1, -1, True, False)
                        DBGlobal.G_DB.Commit()
                    Catch ex As Exception
                        DBGlobal.G_DB.RollBack()
                        Throw
                    End Try
                    ' ProcNew runs after the commit and outside the transaction, using the newly
                    ' inserted defaults.
                    C_TCN.ProcNew(_MenuNo, DBGlobal.G_DB, DBGlobal.G_SY, DBGlobal.G_TC, G_TeacherId, G_Nen, False, True)
                End If

                ' A fresh list is created on every initialisation, so rows from an earlier teacher
                ' or year cannot carry over.
                C_TCN.L_TC_SEIKATSU_YOSU_SAVE = New LIST_TC_SEIKATSU_YOSU_SAVE
                C_TCN.L_TC_SEIKATSU_YOSU_SAVE.SelectKomu(DBGlobal.G_DB, G_TeacherId, G_Nen)
                ' When the teacher has no saved rows for G_Nen, default rows are loaded instead.
                ' As a result the list is filled from one source or the other.
                If C_TCN.L_TC_SEIKATSU_YOSU_SAVE.LIST.Count = 0 Then
                    C_TCN.L_TC_SEIKATSU_YOSU_SAVE.LoadDefault(DBGlobal.G_DB, G_Nen, -1, G_TeacherId)
                End If
            Finally
                DBGlobal.G_DB.DisConnect(True)
            End Try
        End If

        ' 2018年度 【小学校】指導要録入力画面の改修（観点名をコメント的に直接入力可とする） 
        ' 初期データの設定
        If _ExecMode = 起動モード.指導要録 Then
            F_SidoSettei.SetDefaultSidoKantenNm() '個人設定が一度も入っていない場合デフォルト値設定

            ' The code treats an empty TeacherId as "no saved record" and builds one. For example,
            ' if the test subjects include 算数, S03 becomes "算数", and slots for subjects not
            ' returned stay as they were.
            Dim c As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")
            If String.IsNullOrEmpty(c.TeacherId) Then
                c.TeacherId = G_TeacherId
                c.Title = "F_SidoSubject"
                For Each l As SY_SUBJECT In DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    Select Case l.SubjectCd
                        Case CInt(clsCst.教科コード.国語.ToID()) : c.S01 = "国語"
                        Case CInt(clsCst.教科コード.社会.ToID()) : c.S02 = "社会"
                        Case CInt(clsCst.教科コード.算数.ToID()) : c.S03 = "算数"
                        Case CInt(clsCst.教科コード.理科.ToID()) : c.S04 = "理科"
                        Case CInt(clsCst.教科コード.生活.ToID()) : c.S05 = "生活"
                        Case CInt(clsCst.教科コード.音楽.ToID()) : c.S06 = "音楽"
                        Case CInt(clsCst.教科コード.図画工作.ToID()) : c.S07 = "図画工作"
                        Case CInt(clsCst.教科コード.家庭.ToID()) : c.S08 = "家庭"
                        Case CInt(clsCst.教科コード.体育.ToID()) : c.S09 = "体育"
                        Case CInt(clsCst.教科コード.外国語.ToID()) : c.S10 = "外国語"
                    End Select
                Next
                ' The filled record is handed back to the preference list so the next
                ' initialisation finds a TeacherId and skips this block.
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(c)
            End If

            F_SidoSettei.SetDefaultSidoKantenNm() '観点名新デフォルト値をみるため

            ' This uses the same empty-TeacherId test. Without personal viewpoint settings the
            ' method stops here, and the viewpoint names keep the values set by
            ' SetDefaultSidoKantenNm.
            Dim cSetting As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSettei")
            If String.IsNullOrEmpty(cSetting.TeacherId) Then
                Exit Sub ' 指導要録設定の個人観点がない場合は通常のデフォルト値まま
            End If

            ' Only parent viewpoints are renamed; child viewpoints are skipped. Each subject reads
            ' three consecutive slots of the settings record, one per viewpoint code.
            For Each v In DBGlobal.G_SY.L_SY_KANTEN.LIST
                If Not v.Is親観点 Then Continue For
                ' For example, a 社会 parent viewpoint with code 思考判断 takes its name from S09. Slots
                ' between the groups, such as S04–S07, are not read here. Subjects missing from
                ' this list keep their current names.
                Select Case v.SubjectCd
                    Case CInt(clsCst.教科コード.国語.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S01
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S02
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S03
                        End Select
                    Case CInt(clsCst.教科コード.社会.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S08
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S09
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S10
                        End Select
                    Case CInt(clsCst.教科コード.算数.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S12
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S13
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S14
                        End Select
                    Case CInt(clsCst.教科コード.理科.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S16
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S17
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S18
                        End Select
                    Case CInt(clsCst.教科コード.生活.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S20
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S21
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S22
                        End Select
                    Case CInt(clsCst.教科コード.音楽.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S23
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S24
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S25
                        End Select
                    Case CInt(clsCst.教科コード.図画工作.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S27
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S28
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S29
                        End Select
                    Case CInt(clsCst.教科コード.家庭.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S31
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S32
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S33
                        End Select
                    Case CInt(clsCst.教科コード.体育.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S35
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S36
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S37
                        End Select
                    Case CInt(clsCst.教科コード.外国語.ToID())
                        Select Case v.PKantenCd
                            Case clsCst.観点コード.関心意欲態度 : v.KantenSeiNmKoumu = cSetting.S40
                            Case clsCst.観点コード.思考判断 : v.KantenSeiNmKoumu = cSetting.S41
                            Case clsCst.観点コード.技能 : v.KantenSeiNmKoumu = cSetting.S42
                        End Select
                End Select

            Next
        End If

    End Sub

#End Region

#Region "非オーバーライドメソッド"

    ''' <summary>
    ''' コピー時列非表示処理
    ''' </summary>
    ''' <remarks>ComMod:通知</remarks>
    Private Sub Colum_Exclusion_CopyL()

        '列全体の表示設定（列の表示がon/offのときにも要表示）
        Me.FpSpreadGak_Sheet1.Columns(clsCst.般用列No.素点).Visible = True
        '行全体の表示設定（行の表示がon/offのときにも要表示）
        Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.観点行).Visible = Me.chkDisp.Checked

        ' Report-card copy setup. The 素点 column is forced visible and the viewpoint row first
        ' follows chkDisp. The row is then hidden only for single-term current-term or all-terms
        ' annual views when chkDisp is on. In the other views it is shown again.
        If Me.cmbGaki.SelectedValue <> clsCst.実行モード.全学期 Then

            '＜学期が全学期以外の処理＞

            If Me.rdbGakiNow.Checked() = True Then
                '学期「当学期」時、観点行表示なし

                If Me.chkDisp.Checked = True AndAlso Me.rdbGakiNow.Checked() = True Then
                    '当学期のときのみコピー行、年間マスの非表示解除。観点の位置が左や学期が全学期の時は隠さない。

                    '対象外行を非表示(行を使用可不可にした場合、使用可に変更してしまうことを防ぐため表示を制御する)
                    Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.観点行).Visible = False

                    ' Auto-filter is enabled on column 0 in the same step that hides the viewpoint
                    ' row.
                    Me.FpSpreadGak.ActiveSheet.Columns(0).AllowAutoFilter = True
                    '＜未来消してから コピペ時に消えてしまう＞
                    Dim _InputMap As New FarPoint.Win.Spread.InputMap()
                    _InputMap = Me.FpSpreadGak.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
                    ' While the grid has focus, Ctrl+C is bound to the copy action that skips
                    ' hidden cells. Because of this binding, the hidden viewpoint row does not
                    ' appear in the copied text.
                    _InputMap.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
                End If

                If Me.rdbGakiNow.Checked() = True Then
                    ' The comment row gets a fixed height only in the current-term view; the other
                    ' single-term view leaves its height unchanged.
                    Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.評語行).Height = 108
                End If
            Else

                '観点行表示
                Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.観点行).Visible = True

            End If

        Else

            '＜学期が全学期の処理＞

            'ラジオボタンがあることによる年間NO選択が存在、年間NOの方の観点行だけだし
            '列の説明ラベルがあることによって年間マスの列がズレている(観点、評価だし)
            '年間NOだけだしのを選択時は非表示は観点行だけで行う
            If Me.rdbNenkan1.Checked() = True Then
                '学期「年間NO」時、観点行表示なし

                If Me.chkDisp.Checked = True AndAlso Me.rdbNenkan1.Checked = True Then
                    '学期が全学期で年間NOが選択されていればコピー時観点行は表示しない

                    Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.観点行).Visible = False

                    ' This is the all-terms counterpart of the branch above. It applies only when
                    ' the annual-number option rdbNenkan1 is chosen and chkDisp is on.
                    Me.FpSpreadGak.ActiveSheet.Columns(0).AllowAutoFilter = True

                    '＜未来消してから コピペ時に消えてしまう＞
                    Dim _InputMap As New FarPoint.Win.Spread.InputMap()
                    _InputMap = Me.FpSpreadGak.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
                    ' This is the same skip-hidden Ctrl+C binding as in the single-term branch.
                    _InputMap.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
                End If

                If Me.rdbNenkan1.Checked = True Then
                    ' As in the single-term branch, the comment row height is set only for the
                    ' annual-number view.
                    Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.評語行).Height = 108
                End If
            Else


                '観点行表示
                Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.観点行).Visible = True

            End If
        End If

    End Sub

    ''' <summary>
    ''' コピー時列非表示処理
    ''' </summary>
    ''' <remarks>ComMod:指導</remarks>
    Private Sub Colum_Exclusion_CopyH()

        '行全体の表示設定（行の表示がon/offのときにも要表示）
        Me.FpSpreadGak_Sheet1.Rows(clsCst.自動配置行No.観点行).Visible = True
        '列全体の表示設定（列の表示がon/offのときにも要表示）
        Me.FpSpreadGak_Sheet1.Columns(clsCst.般用列No.素点).Visible = Me.chkDisp.Checked

        ' Guidance-record copy setup, mirroring the report-card version with rows and columns
        ' swapped. The viewpoint row is forced visible, the 素点 column follows chkDisp, and the
        ' viewpoint column is what gets hidden.
        If Me.cmbGaki.SelectedValue <> clsCst.実行モード.全学期 Then

            '＜学期が全学期以外の処理＞

            If Me.rdbGakiNow.Checked() = True Then
                '学期「当学期」時、観点行表示なし

                If Me.chkDisp.Checked = True AndAlso Me.rdbGakiNow.Checked() = True Then
                    '当学期のときのみコピー列、年間マスの非表示解除。観点の位置が左や学期が全学期の時は隠さない。

                    Me.FpSpreadGak_Sheet1.Columns(clsCst.自動配置列No.観点).Visible = False

                    ' Auto-filter on column 0 is switched on together with hiding the viewpoint
                    ' column, as in the report-card version.
                    Me.FpSpreadGak.ActiveSheet.Columns(0).AllowAutoFilter = True

                    '＜未来消してから コピペ時に消えてしまう＞
                    Dim _InputMap As New FarPoint.Win.Spread.InputMap()
                    _InputMap = Me.FpSpreadGak.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
                    ' Ctrl+C copies only visible cells, so the hidden viewpoint column drops out
                    ' of the copied text.
                    _InputMap.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
                End If

                If Me.rdbGakiNow.Checked() = True Then
                    ' Here the comment column width is set instead of a row height, and only in
                    ' the current-term view.
                    Me.FpSpreadGak_Sheet1.Columns(clsCst.自動配置列No.評語).Width = 108
                End If
            Else

                '観点表示
                Me.FpSpreadGak_Sheet1.Columns(clsCst.自動配置列No.観点).Visible = True

            End If

        Else

            '＜学期が全学期の処理＞

            If Me.rdbNenkan1.Checked() = True Then
                '学期「年間NO」時、観点列表示なし

                If Me.chkDisp.Checked = True AndAlso Me.rdbNenkan1.Checked = True Then
                    '学期が全学期で年間NOが選択されていればコピー時観点行は表示しない

                    Me.FpSpreadGak_Sheet1.Columns(clsCst.自動配置列No.観点).Visible = False

                    ' This is the all-terms branch. The viewpoint column is hidden only when
                    ' rdbNenkan1 is chosen and chkDisp is on.
                    Me.FpSpreadGak.ActiveSheet.Columns(0).AllowAutoFilter = True

                    '＜未来消してから コピペ時に消えてしまう＞
                    Dim _InputMap As New FarPoint.Win.Spread.InputMap()
                    _InputMap = Me.FpSpreadGak.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenFocused)
                    ' This is the same skip-hidden Ctrl+C binding, applied while the grid is
                    ' focused.
                    _InputMap.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.C, Keys.Control), FarPoint.Win.Spread.SpreadActions.ClipboardCopyAsStringSkipHidden)
                End If

                If Me.rdbNenkan1.Checked = True Then
                    ' The comment column width is fixed only in the annual-number view; otherwise
                    ' the viewpoint column is shown again and the width is left unchanged.
                    Me.FpSpreadGak_Sheet1.Columns(clsCst.自動配置列No.評語).Width = 108
                End If
            Else

                '観点表示
                Me.FpSpreadGak_Sheet1.Columns(clsCst.自動配置列No.観点).Visible = True

            End If
        End If

    End Sub


#End Region

End Class
