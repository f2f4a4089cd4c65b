' Helper routines for a grade-entry form built on spreadsheet grids, which runs in one of two
' modes (_ExecMode) and lays the perspectives out either to the left or on top (_Disp).
' ControlGaki reads the learning and rating stage counts through GetGakDankai and GetHyoteiDankai.
' It turns them into the footer counts that size and hide parts of FpSpreadGak, FpSpreadD,
' FpSpreadR and pnlSum, then recomputes _HyoteiAutoFlg and switches panels and buttons.
' HaneiHyoteiAutoValue and HyokaClear write into FpSpreadGak cells and then refresh the footer
' tallies through SetFooterInfoL or SetFooterInfoU. The legend and print functions turn letter or
' digit codes into labels held in a TC_PRINT_DEFAULT record.
Option Strict Off
Option Explicit On

Imports System.Text
Imports ComClass
Imports ComDB
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComTeacher


Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "セット"
    ''' <summary>
    ''' 評定自動取得
    ''' </summary>
    ''' <param name="JidoId"></param>
    ''' <param name="Gaki"></param>
    ''' <param name="SubjectCd"></param>
    ''' <remarks></remarks>
    Private Sub HaneiHyoteiAutoValue(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer)
        ' Each layout is scanned its own way: with perspectives on the left, students run across
        ' columns and are identified on row ROW_Title2; with them on top, students run down rows
        ' and are identified on column COL_Title2. The last six rows and columns are never
        ' scanned. A cell is overwritten only when its subject, term and kind (HYOTEI_KBN) all
        ' match.
        Select Case _Disp
            Case 観点の位置.左側

                For Col As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                    If GetJidoId(ROW_Title2, Col) = JidoId Then
                        For Row As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                            If GetSubjectCd(Row, Col) = SubjectCd AndAlso GetGaki(Row, Col) = Gaki AndAlso GetHyokaHyotei(Row, Col) = HYOTEI_KBN Then
                                Select Case _ExecMode
                                    Case 起動モード.通知表
                                        ' The stored rating comes from the collection that belongs
                                        ' to the current mode and passes through gfncEmptyCnvInt
                                        ' before it is written into the cell.
                                        FpSpreadGak.ActiveSheet.Cells(Row, Col).Value = gfncEmptyCnvInt(C_CL.L_JD_AYUMI_HYOTEI.FindData(JidoId, Gaki, SubjectCd).Hyotei)
                                    Case 起動モード.指導要録
                                        FpSpreadGak.ActiveSheet.Cells(Row, Col).Value = gfncEmptyCnvInt(C_CL.L_JD_SIDO_HYOTEI.FindData(JidoId, Gaki, SubjectCd).Hyotei)
                                End Select
                                ' Footer tallies are refreshed for each cell that changed, so the
                                ' counts stay in step with the newly written rating.
                                SetFooterInfoL(Row, Col)
                            End If
                        Next
                    End If
                Next
            Case 観点の位置.上側
                For Row As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                    If GetJidoId(Row, COL_Title2) = JidoId Then
                        For Col As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                            If GetSubjectCd(Row, Col) = SubjectCd AndAlso GetGaki(Row, Col) = Gaki AndAlso GetHyokaHyotei(Row, Col) = HYOTEI_KBN Then
                                Select Case _ExecMode
                                    Case 起動モード.通知表
                                        FpSpreadGak.ActiveSheet.Cells(Row, Col).Value = gfncEmptyCnvInt(C_CL.L_JD_AYUMI_HYOTEI.FindData(JidoId, Gaki, SubjectCd).Hyotei)
                                    Case 起動モード.指導要録
                                        FpSpreadGak.ActiveSheet.Cells(Row, Col).Value = gfncEmptyCnvInt(C_CL.L_JD_SIDO_HYOTEI.FindData(JidoId, Gaki, SubjectCd).Hyotei)
                                End Select
                                SetFooterInfoU(Row, Col)
                            End If
                        Next
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' ロック制御
    ''' </summary>
    ''' <param name="FpSpread"></param>
    ''' <param name="intRow"></param>
    ''' <param name="intCol"></param>
    ''' <param name="Enabled"></param>
    ''' <remarks></remarks>
    Private Sub ControlCell(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer, ByVal intCol As Integer, ByVal Enabled As Boolean, ByVal TabStopSetFlg As Boolean, ByVal ColorSetFlg As Boolean)

        ' A checked chkDisp locks every cell and takes it out of the tab order whatever Enabled
        ' says, so the checkbox works as a read-only override.
        If chkDisp.Checked = True Then
            FpSpread.ActiveSheet.Cells(intRow, intCol).Locked = True
        Else
            FpSpread.ActiveSheet.Cells(intRow, intCol).Locked = Not Enabled
        End If
        If TabStopSetFlg = True Then
            If chkDisp.Checked = True Then
                FpSpread.ActiveSheet.Cells(intRow, intCol).TabStop = False
            Else
                FpSpread.ActiveSheet.Cells(intRow, intCol).TabStop = Enabled
            End If
        End If

        ' Color changes only when ColorSetFlg is set. An enabled cell gets the DefaultBackColor of
        ' its CustomTextCellType, so its CellType must be that type or the CType cast throws
        ' InvalidCastException. A disabled cell gets CLR_Disabled.
        If ColorSetFlg Then
            If Enabled = True Then
                Select Case _Disp
                    Case 観点の位置.左側
                        If (intCol - COL_Title3) Mod 2 = 0 Then
                            FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CType(FpSpread.ActiveSheet.Cells(intRow, intCol).CellType, ComSpread.CustomTextCellType).DefaultBackColor
                        Else
                            FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CType(FpSpread.ActiveSheet.Cells(intRow, intCol).CellType, ComSpread.CustomTextCellType).DefaultBackColor
                        End If
                    Case 観点の位置.上側
                        If (intRow - ROW_Title3) Mod 2 = 0 Then
                            FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CType(FpSpread.ActiveSheet.Cells(intRow, intCol).CellType, ComSpread.CustomTextCellType).DefaultBackColor
                        Else
                            FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CType(FpSpread.ActiveSheet.Cells(intRow, intCol).CellType, ComSpread.CustomTextCellType).DefaultBackColor
                        End If
                End Select
            Else
                FpSpread.ActiveSheet.Cells(intRow, intCol).BackColor = CLR_Disabled
            End If
        End If
    End Sub

    ''' <summary>
    ''' 学期制御をする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlGaki()
        Select Case _ExecMode
            Case 起動モード.通知表
                ' The button shows only when there are at most 3 learning stages, at least 3
                ' rating stages and chkHyotei is unchecked. For example, 3 and 5 unchecked gives
                ' (False OrElse False OrElse False) = False, which yields True, so it is visible.
                ' Four learning stages hide it.
                btnFncHyotei.Visible = (GetGakDankai() > 3 OrElse GetHyoteiDankai() < 3 OrElse chkHyotei.Checked) = False

                ' The footer count follows the larger of the two stage counts, but a checked
                ' chkHyotei forces the learning count. Any value other than 4 or 5 falls back to
                ' 3. For example, learning 3 and rating 5 with the box unchecked takes the Else
                ' branch and gives 5.
                If GetGakDankai() >= GetHyoteiDankai() OrElse chkHyotei.Checked Then
                    Select Case GetGakDankai()
                        Case 5
                            _FooterCount = 5
                            _FooterHyoteiCount = 5
                        Case 4
                            _FooterCount = 4
                            _FooterHyoteiCount = 4
                        Case Else
                            _FooterCount = 3
                            _FooterHyoteiCount = 3
                    End Select
                Else
                    Select Case GetHyoteiDankai()
                        Case 5
                            _FooterCount = 5
                            _FooterHyoteiCount = 5
                        Case 4
                            _FooterCount = 4
                            _FooterHyoteiCount = 4
                        Case Else
                            _FooterCount = 3
                            _FooterHyoteiCount = 3
                    End Select
                End If

                ' _FooterHyokaCount always follows the learning stage count alone, whatever
                ' chkHyotei says.
                Select Case GetGakDankai()
                    Case 5
                        _FooterHyokaCount = 5
                    Case 4
                        _FooterHyokaCount = 4
                    Case Else
                        _FooterHyokaCount = 3
                End Select

                ' S21 preselects the display radio. Any value other than "1" or "2" leaves both
                ' radios as they were.
                Select Case _TC_PRINT_DEFAULT_AYUMI.S21
                    Case "1"
                        rdbDispA.Checked = True
                    Case "2"
                        rdbDispB.Checked = True
                End Select
            ' In this mode the button depends only on chkHyotei, and all three footer counts are
            ' fixed at 3.
            Case 起動モード.指導要録
                btnFncHyotei.Visible = chkHyotei.Checked = False

                _FooterCount = 3
                _FooterHyoteiCount = 3
                _FooterHyokaCount = 3
        End Select

        ' Each stage fewer than 5 moves 20 pixels from the footer and right-hand grids to the main
        ' grid. With _FooterCount 3 the offset is 40, so FpSpreadGak becomes 790 by 473, FpSpreadD
        ' gets top 475 and height 79, and FpSpreadR gets left 792 and width 79. With 5 the offset
        ' is 0.
        pnlFill.Width = 876
        pnlFill.Height = 560
        FpSpreadGak.Width = 750 + (5 - _FooterCount) * 20
        FpSpreadGak.Height = 433 + (5 - _FooterCount) * 20

        FpSpreadD.Top = 435 + (5 - _FooterCount) * 20
        FpSpreadD.Width = 750 + (5 - _FooterCount) * 20
        FpSpreadD.Height = 119 - (5 - _FooterCount) * 20

        FpSpreadR.Left = 752 + (5 - _FooterCount) * 20
        FpSpreadR.Width = 119 - (5 - _FooterCount) * 20
        FpSpreadR.Height = 433 + (5 - _FooterCount) * 20

        pnlSum.Left = 752 + (5 - _FooterCount) * 20
        pnlSum.Top = 435 + (5 - _FooterCount) * 20
        pnlSum.Width = 119 - (5 - _FooterCount) * 20
        pnlSum.Height = 119 - (5 - _FooterCount) * 20

        ' pnlFill is finally sized from pnlBase, replacing the fixed 876 by 560 set above.
        pnlFill.Width = pnlBase.Width - 26
        pnlFill.Height = pnlBase.Height - 60

        ' Visibility tests the absolute row index, so with _FooterHyoteiCount 3, rows with index 0
        ' to 2 stay visible and rows with index 3 and above are hidden.
        For i As Integer = ROW_D_1 To FpSpreadD.ActiveSheet.RowCount - 1
            FpSpreadD.ActiveSheet.Rows(i).Visible = ((i + 1) <= _FooterHyoteiCount)
        Next

        ' The right-hand columns follow the same rule and also use _FooterHyoteiCount, not
        ' _FooterHyokaCount.
        For i As Integer = COL_R_1 To FpSpreadR.ActiveSheet.ColumnCount - 1
            FpSpreadR.ActiveSheet.Columns(i).Visible = ((i + 1) <= _FooterHyoteiCount)
        Next

        '評定自動 データセット  
        _HyoteiAutoFlg = GetHyoteiAutoFlg()
        '年間「合」表示判定
        _NenkanHyojiFlg = C_CL.L_CL_INFO.FindData(G_ClassId).NenkanHyojiFlg <> 0
        ' When G_Gaki is 9, pnlNenkan replaces pnlGaki and the paste button gets its own image.
        ' Otherwise the term name labels the current-term radio.
        If G_Gaki = 9 Then
            pnlNenkan.Visible = True
            pnlGaki.Visible = False
            btnPasteHyoka.ImageName = "B_年間評価の貼り付け"
        Else
            pnlNenkan.Visible = False
            pnlGaki.Visible = True

            ' The term record is looked up by the class's Gakisei and G_Gaki, and its NmGaki is
            ' put before "のみ表示".
            Dim SY_GAKI As ComSys.SY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki)
            rdbGakiNow.Text = SY_GAKI.NmGaki & "のみ表示"

            Select Case _ExecMode
                Case 起動モード.通知表
                    btnPasteHyoka.ImageName = "B_評価の貼り付け"
                Case 起動モード.指導要録
                    btnPasteHyoka.ImageName = "B_テスト補助簿の評価を貼り付け"
            End Select
        End If

        ' The If operator yields 0 or 1, which Option Strict Off turns into a Boolean, so the
        ' button is hidden only in 指導要録 mode when G_Gaki is 9.
        btnAllInput.Visible = If(_ExecMode = 起動モード.指導要録 AndAlso G_Gaki = 9, 0, 1)
        btnTangenHyoka.Visible = False
        '単元評価観点配置チェック
        If _ExecMode = 起動モード.通知表 Then
            ' btnTangenHyoka starts hidden and is shown at the first displayed entry (HyojiFlg 1)
            ' whose perspective is a unit-evaluation one. For a 教科担任 teacher, subjects whose
            ' L_TC_SENKA entry for G_Nen has no TeacherId are skipped.
            For Each GS As TC_GAKUSYU_YOSU_SAVE In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki)
                If GS.HyojiFlg = 1 Then
                    '先生IDチェック
                    If G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分.教科担任) _
                       AndAlso String.IsNullOrEmpty(G_TC.L_TC_SENKA.FindData(G_Nen, GS.SubjectCd).TeacherId) = True Then
                        Continue For
                    End If

                    If clsUtil.Is単元評価観点(GS.KantenCd) Then
                        btnTangenHyoka.Visible = True
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' カーソルキー移動方向を変更する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlCursor()
        ' Select Case True takes the first radio that is checked. If neither is checked,
        ' EnterKeyAction is left unchanged.
        Select Case True
            Case rdbCursor1.Checked
                FpSpreadGak.EnterKeyAction = ComSpread.ComSpread.移動方向.下
            Case rdbCursor2.Checked
                FpSpreadGak.EnterKeyAction = ComSpread.ComSpread.移動方向.右
        End Select
    End Sub

    ''' <summary>
    ''' 学習の段階数取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetGakDankai() As Integer

        ' An empty TeacherId on _TC_PRINT_DEFAULT_AYUMI counts as no stored setting and gives 3.
        ' Otherwise S01 is turned into an Integer by implicit conversion under Option Strict Off.
        Dim iResult As Integer = 3
        '学習の段階数
        If _TC_PRINT_DEFAULT_AYUMI.TeacherId <> String.Empty Then
            iResult = _TC_PRINT_DEFAULT_AYUMI.S01
        End If
        Return iResult
    End Function

    ''' <summary>
    ''' 評定の段階数取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetHyoteiDankai() As Integer

        ' Same rule as GetGakDankai, but it reads S02.
        Dim iResult As Integer = 3

        '評定の段階数
        If _TC_PRINT_DEFAULT_AYUMI.TeacherId <> String.Empty Then
            iResult = _TC_PRINT_DEFAULT_AYUMI.S02
        End If

        Return iResult
    End Function

    ''' <summary>
    ''' 評定自動取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetHyoteiAutoFlg() As Boolean

        ' In 通知表 mode records are checked only under the stage condition that also governs
        ' btnFncHyotei, at most 3 learning and at least 3 rating stages. In either mode the result
        ' is True as soon as one record for G_Gaki has AutoFlg 1.
        Dim bResult As Boolean = False
        Select Case _ExecMode
            Case 起動モード.通知表
                If GetGakDankai() <= 3 AndAlso GetHyoteiDankai() >= 3 Then
                    For Each TA As TC_AYUMI_HYOTEI In C_TCN.L_TC_AYUMI_HYOTEI.FindList(G_Gaki)
                        If TA.AutoFlg = 1 Then
                            bResult = True
                            Exit For
                        End If
                    Next
                End If
            Case 起動モード.指導要録
                For Each TS As TC_SIDO_HYOTEI In C_TCN.L_TC_SIDO_HYOTEI.FindList(G_Gaki)
                    If TS.AutoFlg = 1 Then
                        bResult = True
                        Exit For
                    End If
                Next
        End Select

        Return bResult
    End Function

    ''' <summary>
    ''' 記号情報を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetKigoInfoP() As String
        ' The legend is built as "【", then "記号の説明：", then one "letter＝label" per stage separated
        ' by commas, then "】". Each piece after the first is prefixed with two NUL characters
        ' (ChrW(0)), while PadLeft(0) adds nothing. Labels come from the record keyed
        ' "F_KantenSettei" & G_Nen & G_Gaki, so G_Nen 2 and G_Gaki 1 give "F_KantenSettei21". Five
        ' stages list Ａ to Ｅ, four list Ａ to Ｄ, and anything else lists Ａ to Ｃ.
        Dim sb As New StringBuilder
        Select Case _ExecMode
            Case 起動モード.通知表
                Dim TPD As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString() & G_Gaki.ToString())
                sb.Append("")
                sb.Append("".PadLeft(0, ChrW(0)) + "【")
                sb.Append("".PadLeft(2, ChrW(0)) + "記号の説明：")
                Select Case GetGakDankai()
                    Case 5
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ａ＝" & TPD.S11 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｂ＝" & TPD.S12 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｃ＝" & TPD.S13 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｄ＝" & TPD.S14 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｅ＝" & TPD.S15 & "")
                    Case 4
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ａ＝" & TPD.S11 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｂ＝" & TPD.S12 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｃ＝" & TPD.S13 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｄ＝" & TPD.S14 & "")
                    Case Else
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ａ＝" & TPD.S11 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｂ＝" & TPD.S12 & ",")
                        sb.Append("".PadLeft(2, ChrW(0)) + "Ｃ＝" & TPD.S13 & "")
                End Select
                sb.Append("".PadLeft(2, ChrW(0)) + "】")
            ' In 指導要録 mode the legend always has three letters, taken from _TC_PRINT_DEFAULT
            ' rather than a per-year record.
            Case 起動モード.指導要録
                sb.Append("")
                sb.Append("".PadLeft(0, ChrW(0)) + "【")
                sb.Append("".PadLeft(2, ChrW(0)) + "記号の説明：")
                sb.Append("".PadLeft(2, ChrW(0)) + "Ａ＝" & _TC_PRINT_DEFAULT.S11 & ",")
                sb.Append("".PadLeft(2, ChrW(0)) + "Ｂ＝" & _TC_PRINT_DEFAULT.S12 & ",")
                sb.Append("".PadLeft(2, ChrW(0)) + "Ｃ＝" & _TC_PRINT_DEFAULT.S13 & "")
                sb.Append("".PadLeft(2, ChrW(0)) + "】")
        End Select
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' 記号情報を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetKigoInfoE() As String
        ' Same structure as GetKigoInfoP, except PadLeft(2) without a fill character pads with
        ' spaces, so each piece is separated by two spaces instead of two NULs.
        Dim sb As New StringBuilder
        Select Case _ExecMode
            Case 起動モード.通知表
                Dim TPD As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString() & G_Gaki.ToString())
                sb.Append("")
                sb.Append("".PadLeft(0) + "【")
                sb.Append("".PadLeft(2) + "記号の説明：")
                Select Case GetGakDankai()
                    Case 5
                        sb.Append("".PadLeft(2) + "Ａ＝" & TPD.S11 & ",")
                        sb.Append("".PadLeft(2) + "Ｂ＝" & TPD.S12 & ",")
                        sb.Append("".PadLeft(2) + "Ｃ＝" & TPD.S13 & ",")
                        sb.Append("".PadLeft(2) + "Ｄ＝" & TPD.S14 & ",")
                        sb.Append("".PadLeft(2) + "Ｅ＝" & TPD.S15 & "")
                    Case 4
                        sb.Append("".PadLeft(2) + "Ａ＝" & TPD.S11 & ",")
                        sb.Append("".PadLeft(2) + "Ｂ＝" & TPD.S12 & ",")
                        sb.Append("".PadLeft(2) + "Ｃ＝" & TPD.S13 & ",")
                        sb.Append("".PadLeft(2) + "Ｄ＝" & TPD.S14 & "")
                    Case Else
                        sb.Append("".PadLeft(2) + "Ａ＝" & TPD.S11 & ",")
                        sb.Append("".PadLeft(2) + "Ｂ＝" & TPD.S12 & ",")
                        sb.Append("".PadLeft(2) + "Ｃ＝" & TPD.S13 & "")
                End Select
                sb.Append("".PadLeft(2) + "】")
            Case 起動モード.指導要録
                sb.Append("")
                sb.Append("".PadLeft(0) + "【")
                sb.Append("".PadLeft(2) + "記号の説明：")
                sb.Append("".PadLeft(2) + "Ａ＝" & _TC_PRINT_DEFAULT.S11 & ",")
                sb.Append("".PadLeft(2) + "Ｂ＝" & _TC_PRINT_DEFAULT.S12 & ",")
                sb.Append("".PadLeft(2) + "Ｃ＝" & _TC_PRINT_DEFAULT.S13 & "")
                sb.Append("".PadLeft(2) + "】")
        End Select
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' テストの評価を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTestHyoka(ByVal JidoId As String, ByVal Gaki As Integer, ByVal SubjectCd As Integer, ByVal KantenCd As Integer) As Object
        ' The result is always a String, even though the declared type is Object. A non-unit
        ' perspective flagged Is態度 is read through GetHyokaValue. Other non-unit perspectives go
        ' through PickupKanten, but only when the perspective lookup passes the gfncEmptyCnvInt
        ' comparison. A unit perspective is totalled through TotalSubject over the units from
        ' PickupTangen. A path that returns nothing leaves the empty string.
        Dim strHyoka As String = String.Empty
        If clsUtil.Is単元評価観点(KantenCd) = False Then
            Dim kantenInfo As ComSys.SY_KANTEN = G_SY.L_SY_KANTEN.FindData(SubjectCd, KantenCd)
            If kantenInfo.Is態度 = True Then
                Dim result As JD_RESULT = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(Gaki, JidoId, SubjectCd, KantenCd)
                strHyoka = result.Hyoka
            Else
                If (gfncEmptyCnvInt(G_SY.L_SY_KANTEN.FindData(SubjectCd, KantenCd).KantenCd) <> String.Empty) Then
                    Dim result As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.PickupKanten(C_CL, JidoId, Gaki, SubjectCd, KantenCd, False)
                    strHyoka = result.Hyoka
                End If
            End If
        Else
            Dim DataKantenList_T As List(Of TC_TANGEN) = _
                        C_TCN.L_TC_TANGEN_HYOKA.PickupTangen(C_TCN, Gaki, SubjectCd, KantenCd)
            Dim result As JD_RESULT = C_CL.L_JD_TANGEN_KANTEN.TotalSubject(C_CL, JidoId, Gaki, SubjectCd, DataKantenList_T)
            strHyoka = result.Hyoka
        End If
        Return strHyoka
    End Function

    ''' <summary>
    ''' 印字用の評価を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PrintHyoka(ByVal prmHyoka As String) As String
        ' With a stored record, letters map to labels: Ａ to Ｅ to S11 to S15 in 通知表 mode, and Ａ to
        ' Ｃ to S11 to S13 in 指導要録 mode. An unmapped letter gives an empty string. Without a record
        ' (empty TeacherId), the input is returned unchanged.
        Dim result As String = String.Empty
        Select Case _ExecMode
            Case 起動モード.通知表
                Dim TPD As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString() & G_Gaki.ToString())
                If TPD.TeacherId <> String.Empty Then
                    Select Case prmHyoka
                        Case "A"
                            result = TPD.S11
                        Case "B"
                            result = TPD.S12
                        Case "C"
                            result = TPD.S13
                        Case "D"
                            result = TPD.S14
                        Case "E"
                            result = TPD.S15
                    End Select
                Else
                    result = prmHyoka
                End If
            Case 起動モード.指導要録
                If _TC_PRINT_DEFAULT.TeacherId <> String.Empty Then
                    Select Case prmHyoka
                        Case "A"
                            result = _TC_PRINT_DEFAULT.S11
                        Case "B"
                            result = _TC_PRINT_DEFAULT.S12
                        Case "C"
                            result = _TC_PRINT_DEFAULT.S13
                    End Select
                Else
                    result = prmHyoka
                End If
        End Select
        Return result
    End Function

    ''' <summary>
    ''' 印字用の評定を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PrintHyotei(ByVal prmHyotei As String) As String
        ' Digits map in descending order, so "5" gives S16 and "1" gives S20. 指導要録 mode uses the
        ' same slots for "3" to "1" (S18 to S20), and any other digit gives an empty string.
        Dim result As String = String.Empty
        Select Case _ExecMode
            Case 起動モード.通知表
                Dim TPD As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString() & G_Gaki.ToString())
                If TPD.TeacherId <> String.Empty Then
                    Select Case prmHyotei
                        Case "5"
                            result = TPD.S16
                        Case "4"
                            result = TPD.S17
                        Case "3"
                            result = TPD.S18
                        Case "2"
                            result = TPD.S19
                        Case "1"
                            result = TPD.S20
                    End Select
                Else
                    result = prmHyotei
                End If
            Case 起動モード.指導要録
                If _TC_PRINT_DEFAULT.TeacherId <> String.Empty Then
                    Select Case prmHyotei
                        Case "3"
                            result = _TC_PRINT_DEFAULT.S18
                        Case "2"
                            result = _TC_PRINT_DEFAULT.S19
                        Case "1"
                            result = _TC_PRINT_DEFAULT.S20
                    End Select

                Else
                    ' Only in this fallback is "-1" suppressed to an empty string. The 通知表
                    ' fallback returns "-1" as it is.
                    If prmHyotei <> "-1" Then
                        result = prmHyotei
                    End If
                End If
        End Select
        Return result
    End Function


    ''' <summary>
    ''' Hands the form's _ComTenkey instance to the base class as its numeric keypad form.
    ''' </summary>
    Protected Overrides Function GetTenkey() As System.Windows.Forms.Form
        Return _ComTenkey
    End Function

    ''' <summary>
    ''' With chkTenFlg checked, students whose TenFlg is 1 are left out of the count. For example,
    ''' 30 records with 2 flagged give 28. Otherwise every record for G_ClassId counts.
    ''' </summary>
    Private Function GetJidoCount() As Integer

        Dim count As Integer = 0
        If chkTenFlg.Checked = True Then
            For Each result As JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                If result.TenFlg <> 1 Then
                    count += 1
                End If
            Next
        Else
            count = C_CL.L_JD_BASE.FindList(G_ClassId).Count
        End If
        Return count
    End Function

    ''' <summary>
    ''' 評価+評定の内訳Oが入力されるセル数
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMaruCount(ByVal Value As String) As Integer
        ' Returns 1 only when the value is exactly "○" and 0 for anything else, including empty,
        ' so adding the result over many cells counts the marked ones.
        Dim count As Integer = 0
        Select Case Value
            Case "○"
                count = 1
        End Select
        Return count
    End Function

    ''' <summary>
    ''' 「評価クリア」ボタンが押された
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub HyokaClear()
        ' Clears undo/redo history first, so the bulk clear starts from an empty history.
        Call AllClearUndoRedo()

        For Row As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
            For Col As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                ' Only unlocked evaluation cells (HYOKA_KBN) are blanked. Rating cells and locked
                ' cells, which means every cell when chkDisp is checked, keep their values.
                ' SetHyoka runs for each cleared cell with False.
                If Not FpSpreadGak.ActiveSheet.Cells(Row, Col).Locked AndAlso GetHyokaHyotei(Row, Col) = HYOKA_KBN Then
                    FpSpreadGak.ActiveSheet.Cells(Row, Col).Value = String.Empty
                    SetHyoka(Row, Col, False)
                End If
            Next
        Next

        ' The footer is recomputed once, with -1 and -1, after all cells are cleared rather than
        ' once per cell.
        Select Case _Disp
            Case 観点の位置.左側
                Call SetFooterInfoL(-1, -1)
            Case 観点の位置.上側
                Call SetFooterInfoU(-1, -1)
        End Select

        ' Focus goes back to the form, then the grid scrolls to its top-left cell and takes focus.
        Call Me.Focus()
        FpSpreadGak.CustomSetLeftTopCell(True)
        FpSpreadGak.Focus()

    End Sub
#End Region

End Class
