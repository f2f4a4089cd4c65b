' Reloads the grade grid FpSpreadGak from stored evaluation (hyoka) and rating (hyotei) records.
' In report-card (通知表) mode it first loads the saved default print setting for the current year
' and term. It then clears and rebuilds the header, detail and footer areas and fills each inner
' cell from report-card or guidance-record (指導要録) records, chosen by _ExecMode. After the fill it
' copies columns according to the radio choice, recalculates footers for the current viewpoint
' layout, saves back colors and applies locks on FpSpreadGak, FpSpreadD and FpSpreadR, and returns
' to the top-left cell.
Imports ComClass
Imports ComDB
Imports ComShare
Imports FarPoint.Win.Spread

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    '================================================================================
    ' メンバー変数
    '================================================================================

    '評価と評定を定数化する

    '================================================================================
    ' データロード処理
    '================================================================================
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        Try
            ' _LoadFlag stays True for the whole reload and is cleared only in the Finally block,
            ' so it returns to False even if a step throws.
            _LoadFlag = True

            'DBからデータを取得
            If _ExecMode = 起動モード.通知表 Then

                ' The lookup key is "F_KantenSettei" followed by the year and term digits; for
                ' example, year 3 and term 2 give "F_KantenSettei32".
                _TC_PRINT_DEFAULT_AYUMI = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & GL.clsGlobal.G_Nen.ToString & GL.clsGlobal.G_Gaki.ToString)

                SetTC_PRINT_DEFAULT_AYUMI()
            End If

            ''学期画面を制御する
            ControlGaki()

            '画面側のデータを全て消去する
            Call ResetSpreadGak()

            'ヘッダーの制御
            Call HeaderCellSetInfoGak()
            ' Detail and footer setup run after the reset and the header setup, and before the
            ' loop reads values by cell position.
            Call DetailCellSetInfoGak()
            Call FooterCellSetInfoGak()

            ' The loop skips the title rows and columns up to ROW_Title3 and COL_Title3 and the
            ' last six rows and columns. For example, with 20 rows and ROW_Title3 = 2, rows 3 to
            ' 14 are visited.
            For i_Row As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6 Step 1
                For i_Col As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6 Step 1

                    ' The student, term, subject, viewpoint, kind and test term are all derived
                    ' from the cell position. A cell whose kind is neither HYOKA_KBN nor
                    ' HYOTEI_KBN is left as the reset made it.
                    Dim sJidouID As String = GetJidoId(i_Row, i_Col)
                    Dim iKai As Integer = GetGaki(i_Row, i_Col)
                    Dim iKamoku As Integer = GetSubjectCd(i_Row, i_Col)
                    Dim iKanten As Integer = GetKantenCd(i_Row, i_Col)
                    Dim iHyokaHyotei As Integer = GetHyokaHyotei(i_Row, i_Col)
                    Dim iTestGaki As Integer = GetTestGaki(i_Row, i_Col)

                    Select Case iHyokaHyotei

                        Case HYOKA_KBN             ''評価区分

                            Select Case _ExecMode
                                Case 起動モード.通知表
                                    Dim pJD_AYUMI_HYOKA As JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(sJidouID, iKai, iKamoku, iKanten)
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = pJD_AYUMI_HYOKA.Hyoka
                                    ' タグ項目に値を保持する
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Tag = GetTestHyoka(sJidouID, iTestGaki, iKamoku, iKanten)
                                    ' Note keeps the raw stored value, so the popup still shows it
                                    ' after Value is replaced by the print form below.
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Note = pJD_AYUMI_HYOKA.Hyoka
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteIndicatorColor = Color.Empty
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteStyle = NoteStyle.PopupNote

                                    ' The color is computed from the raw evaluation, before Value
                                    ' may be overwritten.
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).ForeColor = GetHyokaColor(i_Row, i_Col, pJD_AYUMI_HYOKA.Hyoka)

                                    If chkDisp.Checked = True Then
                                        ' When chkDisp is checked, the print form of the
                                        ' evaluation replaces the raw value set above.
                                        FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = PrintHyoka(pJD_AYUMI_HYOKA.Hyoka)
                                    End If

                                    ' The confirmed state is applied only to cells of the current
                                    ' term. Cells of other terms are not passed to SetKakuteiFlg
                                    ' here.
                                    If iKai = GL.clsGlobal.G_Gaki Then
                                        SetKakuteiFlg(i_Row, i_Col, pJD_AYUMI_HYOKA.KakuteiFlg = 1)
                                    End If
                                Case 起動モード.指導要録
                                    ' Unlike the report-card lookup, the viewpoint code is first
                                    ' converted with clsUtil.GetPKanten, and Tag is cleared, so no
                                    ' test value is kept.
                                    Dim pJD_SIDO_HYOKA As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(sJidouID, iKai, iKamoku, clsUtil.GetPKanten(iKanten))
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = pJD_SIDO_HYOKA.Hyoka
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Tag = String.Empty
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Note = pJD_SIDO_HYOKA.Hyoka
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteIndicatorColor = Color.Empty
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteStyle = NoteStyle.PopupNote

                                    If chkDisp.Checked = True Then
                                        FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = PrintHyoka(pJD_SIDO_HYOKA.Hyoka)
                                    End If
                            End Select

                        Case HYOTEI_KBN
                            Select Case _ExecMode
                                Case 起動モード.通知表

                                    Dim pJD_AYUMI_HYOTEI As JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(sJidouID, iKai, iKamoku)
                                    ' The rating goes through clsUtil.gfncEmptyCnvInt for both
                                    ' Value and Note, while PrintHyotei below receives the
                                    ' unconverted rating.
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = clsUtil.gfncEmptyCnvInt(pJD_AYUMI_HYOTEI.Hyotei)
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Tag = String.Empty
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Note = clsUtil.gfncEmptyCnvInt(pJD_AYUMI_HYOTEI.Hyotei)
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteIndicatorColor = Color.Empty
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteStyle = NoteStyle.PopupNote

                                    If chkDisp.Checked = True Then
                                        FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = PrintHyotei(pJD_AYUMI_HYOTEI.Hyotei)
                                    End If

                                    ' As with evaluations, the confirmed state of a rating is set
                                    ' only for the current term.
                                    If iKai = GL.clsGlobal.G_Gaki Then
                                        SetKakuteiFlg(i_Row, i_Col, pJD_AYUMI_HYOTEI.KakuteiFlg = 1)
                                    End If
                                Case 起動モード.指導要録
                                    Dim pJD_SIDO_HYOTEI As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(sJidouID, iKai, iKamoku)
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = clsUtil.gfncEmptyCnvInt(pJD_SIDO_HYOTEI.Hyotei)
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Tag = String.Empty
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Note = clsUtil.gfncEmptyCnvInt(pJD_SIDO_HYOTEI.Hyotei)
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteIndicatorColor = Color.Empty
                                    FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).NoteStyle = NoteStyle.PopupNote

                                    If chkDisp.Checked = True Then
                                        FpSpreadGak.ActiveSheet.Cells(i_Row, i_Col).Value = PrintHyotei(pJD_SIDO_HYOTEI.Hyotei)
                                    End If
                            End Select
                    End Select
                Next
            Next
            ' The column copy runs only after every cell has been filled, and rdbDisp2 chooses
            ' which variant runs.
            If rdbDisp2.Checked = True Then
                Call Colum_Exclusion_CopyH()
            Else
                Call Colum_Exclusion_CopyL()
            End If

            ' Footers are recalculated for the whole sheet (-1, -1) by the routine that matches
            ' the viewpoint position. Any other _Disp value skips this step.
            Select Case _Disp
                Case 観点の位置.左側
                    Call SetFooterInfoL(-1, -1)
                Case 観点の位置.上側
                    Call SetFooterInfoU(-1, -1)
            End Select

            'フッダーの表示を設定する
            Call SetFooterGakDisp(False)

            ' In display mode, back colors are saved both before and after the lock pass, so the
            ' last saved state is the one after ControlKantenLock. Otherwise, they are saved only
            ' before it.
            If chkDisp.Checked = True Then

                FpSpreadGak.CustomSaveBackColorAll()
                FpSpreadD.CustomSaveBackColorAll()
                FpSpreadR.CustomSaveBackColorAll()

                Call Me.ControlKantenLock(-1, -1)

                FpSpreadGak.CustomSaveBackColorAll()
                FpSpreadD.CustomSaveBackColorAll()
                FpSpreadR.CustomSaveBackColorAll()

            Else

                FpSpreadGak.CustomSaveBackColorAll()
                FpSpreadD.CustomSaveBackColorAll()
                FpSpreadR.CustomSaveBackColorAll()

                Call ControlKantenLock(-1, -1)

            End If

            ' All three spreads return to their top-left cell, and focus goes back to the grade
            ' grid.
            FpSpreadGak.CustomSetLeftTopCell(True)
            FpSpreadD.CustomSetLeftTopCell(True)
            FpSpreadR.CustomSetLeftTopCell(True)

            FpSpreadGak.Focus()

        Finally
            _LoadFlag = False
        End Try
    End Sub

End Class
