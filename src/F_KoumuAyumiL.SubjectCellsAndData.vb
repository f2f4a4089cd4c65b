' Builds and maintains an evaluation-entry grid for a partial form class: it formats the header
' cells of FpSpreadGak for each subject and kanten column, draws a subject name as a picture,
' resolves the subject name used for printing, saves a grid cell into the evaluation data lists
' and recounts the footer tallies. _ExecMode decides which data list (JD_AYUMI_HYOKA or
' JD_SIDO_HYOKA) and which name source are used. _Disp decides which footer routine runs.
' _HyoteiAutoFlg, chkDisp and chkHyotei change what is written and what is counted. A cell edit
' flows through SetHyoka or SetHyotei, then optional auto-completion, then SetFooterInfoL or
' SetFooterInfoU.
Imports ComLib
Imports ComBase
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL.clsGlobal
Imports ComTeacher
Imports ComTeacher.PubConst
Imports ComClass.JH_KYOUKA_A
Imports ComClass.TB_KYOUKA_K
Imports ComClass.HY_GAKKI_KANTEN
Imports ComClass.HY_NAIYOU_A
Imports ComClass.JD_AYUMI_HYOKA
Imports ComClass.JD_SIDO_HYOKA
Imports ComClass
Imports ComDB
Imports PRJ_Ayumi
Imports PRJ_Sido

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "チェック"
#End Region

#Region "メンバー変数"
    '起動モード
#End Region

    '観点/評定選択時、教科名ヘッダー行に背景色を設定する
    Private Sub SetSubjectKantenU(ByVal intCol As Integer, ByVal SubjectCd As Integer, ByVal HyokaHyoteiKbn As Integer, _
                                  ByVal KantenCd As Integer, ByVal KantenNm As String, ByVal SubjectStaCol As Integer)

        ' The subject code is kept in the Tag of the top header row so later lookups can read it
        ' back from the column.
        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).Tag = clsUtil.gfncEmptyCnvInt(SubjectCd)

        ' The second header row becomes a check box only in 通知表 mode, and then only when
        ' auto-completion is off or the column is an evaluation column. Every other case,
        ' including every 指導要録 column, gets a text cell. SetKakuteiFlg skips exactly the cells
        ' that are not check boxes.
        If _ExecMode = 起動モード.通知表 AndAlso (_HyoteiAutoFlg = False OrElse HyokaHyoteiKbn = HYOKA_KBN) Then
            ' 評定、評価項目
            FpSpreadGak.CustomCellSetCheck( _
                ROW_Title2, intCol, _
                FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                chkDisp.Checked, False)
            ' The cast assumes CustomCellSetCheck has just installed a
            ' ComSpread.CustomCheckBoxCellType. If the order of these two steps changes, the cast
            ' fails.
            CType(FpSpreadGak.ActiveSheet.Cells(ROW_Title2, intCol).CellType, ComSpread.CustomCheckBoxCellType).ChangeBackColor = False

        Else
            FpSpreadGak.CustomCellSetText(ROW_Title2, intCol, _
                              FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                              FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                              FarPoint.Win.TextOrientation.TextHorizontal, True, True, _
                              "ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, _
                              System.Windows.Forms.ImeMode.Disable, True, False)


        End If

        ' The evaluation/評定 category is kept in the Tag of the second header row, so the column's
        ' kind can be read back from the header.
        FpSpreadGak.ActiveSheet.Cells(ROW_Title2, intCol).Tag = HyokaHyoteiKbn

        '観点名称
        Select Case _ExecMode
            ' In 通知表 mode the alignment of the kanten cell depends on the print setting S21.
            Case 起動モード.通知表
                '1段にするか2段にするか？
                Select Case _TC_PRINT_DEFAULT_AYUMI.S21    '通知表「自動活動計画等教科名の左に観点(評価項目)」
                    Case "1"
                        '観点欄がない場合、該当列は全項目1段に就く
                        FpSpreadGak.CustomCellSetVertical( _
                            ROW_Title3, intCol, _
                            FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                            True, True, _
                            "ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)

                    ' With S21 = "2", only columns that carry a real kanten (KantenCd is not -1)
                    ' are right-aligned. Columns without a kanten stay centred.
                    Case "2"
                        '観点欄がある場合、評価項目のみは観点2段目となる
                        If KantenCd = -1 Then
                            FpSpreadGak.CustomCellSetVertical( _
                            ROW_Title3, intCol, _
                            FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                            True, True, _
                            "ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                        Else
                            FpSpreadGak.CustomCellSetVertical( _
                                ROW_Title3, intCol, _
                                FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                True, True, _
                                "ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                        End If
                    ' Any S21 value other than "1" or "2", including an empty one, falls back to
                    ' centred text.
                    Case Else
                        '通知表項目設定「自動活動計画等教科名の左に観点(評価項目)」
                        FpSpreadGak.CustomCellSetVertical( _
                            ROW_Title3, intCol, _
                            FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                            True, True, _
                            "ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                End Select


            ' In 指導要録 mode both branches apply identical centred formatting, so KantenCd has no
            ' visible effect on this cell here.
            Case 起動モード.指導要録
                If KantenCd = -1 Then
                    '観点欄がない場合、該当列は全項目1段に就く
                    FpSpreadGak.CustomCellSetVertical( _
                        ROW_Title3, intCol, _
                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                        True, True, _
                        "ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                Else
                    '観点欄があるも観点行の左に評価項目がある場合、観点行は通常どおり(真ん中)
                    FpSpreadGak.CustomCellSetVertical( _
                        ROW_Title3, intCol, _
                        FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                        True, True, _
                        "ＭＳ ゴシック", 9, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                End If

        End Select
        ' The visible kanten name and its code are stored on the same cell. The code goes through
        ' clsUtil.gfncEmptyCnvInt, like the subject code above.
        FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Value = KantenNm
        FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Tag = clsUtil.gfncEmptyCnvInt(KantenCd)

        '背景色設定
        FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol, ROW_Title3, intCol).BackColor = CLR_Cha
        ' The same highlight colour is applied to the matching column of the FpSpreadD tally rows,
        ' so the header and the footer tally of a column stay visually linked.
        FpSpreadD.ActiveSheet.Cells(ROW_D_1, intCol, ROW_D_5, intCol).BackColor = CLR_Cha
        ' A 評定 column closes its subject group. Only here is a black border drawn down the data
        ' rows and the tally rows, and only here is the subject name cell merged.
        If HyokaHyoteiKbn = HYOTEI_KBN Then
            ' The border runs from the first data row below the headers to the last row of the
            ' sheet.
            FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, intCol, FpSpreadGak.ActiveSheet.RowCount - 1, intCol, _
                                 Color.Black, 1, False, False, True, False)
            FpSpreadD.CustomCellSetLineOnly(ROW_D_1, intCol, ROW_D_5, intCol, _
                                 Color.Black, 1, False, False, True, False)

            '教科名セル　結合
            FpSpreadGak.ActiveSheet.Cells(ROW_Title1, SubjectStaCol).ColumnSpan = intCol - SubjectStaCol + 1
        End If

    End Sub

    '教科名編集
    Private Sub EditSubjectNm(ByVal intRow As Integer, ByVal SubjectStaRow As Integer)
        Dim objCell As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim txtSubjectNm As String
        Dim Rect As Rectangle

        ' The subject name cell in the first title column is expected to hold a CheckBoxCellType.
        ' Its caption is the source text.
        objCell = FpSpreadGak.ActiveSheet.Cells(SubjectStaRow, COL_Title1).CellType
        txtSubjectNm = objCell.Caption
        ' A caption that already contains a line break is used as is. Otherwise
        ' clsUtil.SetCrLfString prepares it for the narrow vertical cell.
        If txtSubjectNm.IndexOf(vbCrLf) < 0 Then
            txtSubjectNm = clsUtil.SetCrLfString(txtSubjectNm)
        End If

        ' The bitmap is 20 pixels wide and 20 pixels tall per row covered, plus 1. For example,
        ' intRow = 5 and SubjectStaRow = 3 cover 3 rows, which gives a height of 61. Only Width
        ' and Height of the rectangle are used.
        Rect = New Rectangle(1, 20, 20, 20 * (intRow - SubjectStaRow + 1) + 1)
        Using bmpText = New Bitmap(Rect.Width, Rect.Height)
            Using Gra = Graphics.FromImage(bmpText)
                Using fntSubject As New System.Drawing.Font("ＭＳ ゴシック", 9)
                    ' Text starts 20 pixels down, so the top 20-pixel band of the image stays
                    ' blank.
                    Gra.DrawString(txtSubjectNm, fntSubject, Brushes.Black, New Point(1, 20))
                End Using

                '画像を張り付け
                objCell.BackgroundImage = New FarPoint.Win.Picture(CType(bmpText.Clone(), Image), Nothing)

                '文字削除
                objCell.Caption = String.Empty
            End Using
        End Using


    End Sub

    '教科名取得
    Private Function GetPrintSubjectNm(ByVal intRow As Integer, ByVal intCol As Integer) As String
        Dim objTcGakuEntity As TC_GAKUSYU_YOSU_SAVE
        Dim objSubjectEntity As ComSys.SY_SUBJECT
        Dim objSidoSubjectEntity As TC_PRINT_DEFAULT

        Dim SubjectCd As Integer

        ' The subject code is read from the cell position through GetSubjectCd.
        SubjectCd = GetSubjectCd(intRow, intCol)

        Select Case _ExecMode
            Case 起動モード.通知表
                ' Only the first match for the current term G_Gaki and the subject is used, and
                ' its SubjectNmDef1 is returned. With no match the loop ends and the function
                ' returns an empty string.
                For Each objTcGakuEntity In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki, SubjectCd)
                    Return objTcGakuEntity.SubjectNmDef1
                Next
            Case 起動モード.指導要録
                ' The print default record with key "F_SidoSubject" holds one configured name per
                ' subject in S01 to S10.
                objSidoSubjectEntity = (ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject"))
                objSubjectEntity = ComDB.DBGlobal.G_SY.L_SY_SUBJECT.FindData(SubjectCd)

                '自動決定で評定が入力された科目に関しては、指導記録簿に設定されている名称を出す
                If String.IsNullOrEmpty(objSidoSubjectEntity.TeacherId) Then
                    Return objSubjectEntity.SubjectNm
                End If
                ' Each of the ten listed subject codes maps to one configured name field. A
                ' subject code outside this list falls through to the empty string at the end.
                Select Case objSubjectEntity.SubjectCd
                    Case CInt(clsCst.教科コード.国語.ToID())
                        Return objSidoSubjectEntity.S01
                    Case CInt(clsCst.教科コード.社会.ToID())
                        Return objSidoSubjectEntity.S02
                    Case CInt(clsCst.教科コード.算数.ToID())
                        Return objSidoSubjectEntity.S03
                    Case CInt(clsCst.教科コード.理科.ToID())
                        Return objSidoSubjectEntity.S04
                    Case CInt(clsCst.教科コード.生活.ToID())
                        Return objSidoSubjectEntity.S05
                    Case CInt(clsCst.教科コード.音楽.ToID())
                        Return objSidoSubjectEntity.S06
                    Case CInt(clsCst.教科コード.図画工作.ToID())
                        Return objSidoSubjectEntity.S07
                    Case CInt(clsCst.教科コード.家庭.ToID())
                        Return objSidoSubjectEntity.S08
                    Case CInt(clsCst.教科コード.体育.ToID())
                        Return objSidoSubjectEntity.S09
                    Case CInt(clsCst.教科コード.外国語.ToID())
                        Return objSidoSubjectEntity.S10
                End Select
        End Select

        Return String.Empty
    End Function

#Region "データ関連"
    '評価設定
    Private Sub SetHyoka(ByVal intRow As Integer, ByVal intCol As Integer, ByVal FooterCountFlg As Boolean)

        Dim JidoId As String
        Dim Gaki As Integer
        Dim SubjectCd As Integer
        Dim PKantenCd As Integer

        ' All four keys of the evaluation record come from the edited cell's position, through the
        ' row and column lookup helpers.
        JidoId = GetJidoId(intRow, intCol)
        Gaki = GetGaki(intRow, intCol)
        SubjectCd = GetSubjectCd(intRow, intCol)
        PKantenCd = GetKantenCd(intRow, intCol)

        Select Case _ExecMode
            Case 起動モード.通知表
                Dim objEntity As JD_AYUMI_HYOKA
                ' The existing record for the keys is fetched and then its key fields are
                ' overwritten, so the stored record always carries the keys of the edited cell.
                objEntity = C_CL.L_JD_AYUMI_HYOKA.FindData(JidoId, Gaki, SubjectCd, PKantenCd)
                objEntity.JidoId = JidoId
                objEntity.Gaki = Gaki
                objEntity.SubjectCd = SubjectCd
                ' In 通知表 mode the combined kanten code is split by clsUtil.GetPKanten and
                ' clsUtil.GetCKanten into the two kanten fields of JD_AYUMI_HYOKA.
                objEntity.PKantenCd = clsUtil.GetPKanten(PKantenCd)
                objEntity.CKantenCd = clsUtil.GetCKanten(PKantenCd)
                ' The stored evaluation is the cell's displayed Text, not its Note.
                objEntity.Hyoka = FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Text
                C_CL.L_JD_AYUMI_HYOKA.SetData(objEntity)

                ' The font colour is recomputed from the value just stored, so the cell reflects
                ' the new evaluation immediately.
                FpSpreadGak.ActiveSheet.Cells(intRow, intCol).ForeColor = GetHyokaColor(intRow, intCol, objEntity.Hyoka)

                '自動補完処理
                If _HyoteiAutoFlg Then
                    ' Auto-completion runs only after SetData, so the stored record already holds
                    ' the new text. HaneiHyoteiAutoValue then copies the completed values back for
                    ' the same pupil, term and subject.
                    C_CL.L_JD_AYUMI_HYOKA.SetHyoteiAutoValueKoumu(C_TCN, C_CL, JidoId, Gaki, SubjectCd, GetHyoteiDankai)
                    Call HaneiHyoteiAutoValue(JidoId, Gaki, SubjectCd)
                End If


            Case 起動モード.指導要録
                Dim objEntity As JD_SIDO_HYOKA
                ' In 指導要録 mode the record key uses only the GetPKanten part of the kanten code,
                ' and that part is also stored as KantenCd.
                objEntity = C_CL.L_JD_SIDO_HYOKA.FindData(JidoId, Gaki, SubjectCd, clsUtil.GetPKanten(PKantenCd))
                objEntity.JidoId = JidoId
                objEntity.Gaki = Gaki
                objEntity.SubjectCd = SubjectCd
                objEntity.KantenCd = clsUtil.GetPKanten(PKantenCd)
                objEntity.Hyoka = FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Text
                C_CL.L_JD_SIDO_HYOKA.SetData(objEntity)

                '自動補完処理
                If _HyoteiAutoFlg Then
                    C_CL.L_JD_SIDO_HYOKA.SetHyoteiAutoValue(C_TCN, C_CL, JidoId, Gaki, SubjectCd)
                    Call HaneiHyoteiAutoValue(JidoId, Gaki, SubjectCd)
                End If

        End Select

        ' Footer tallies are refreshed only when the caller asks for it. For example, a caller can
        ' skip this during a bulk update and recount once afterwards.
        If FooterCountFlg = True Then
            Select Case _Disp
                Case 観点の位置.左側
                    SetFooterInfoL(intRow, intCol)
                Case 観点の位置.上側
                    SetFooterInfoU(intRow, intCol)
            End Select
        End If

    End Sub

    '評定設定
    Private Sub SetHyotei(ByVal intRow As Integer, ByVal intCol As Integer, ByVal FooterCountFlg As Boolean)

        ' 評定 edits store nothing here; the only work is refreshing the footer tallies for the
        ' current layout.
        If FooterCountFlg = True Then
            Select Case _Disp
                Case 観点の位置.左側
                    SetFooterInfoL(intRow, intCol)
                Case 観点の位置.上側
                    SetFooterInfoU(intRow, intCol)
            End Select
        End If

    End Sub

    '-----------------------------------------------
    'データ行コントロール更新
    '-----------------------------------------------
    Private Sub SetKakuteiFlg(ByVal intRow As Integer, ByVal intCol As Integer, ByVal Value As Boolean)

        ' In the left layout the check box sits in the row's second title column. In the top
        ' layout it sits in the column's second title row. Each branch uses only one of intRow and
        ' intCol.
        Select Case _Disp
            Case 観点の位置.左側
                '自動評定補完時はヘッダー左列(チェックボックス)は無効
                If _HyoteiAutoFlg = False OrElse GetHyokaHyotei(intRow, COL_Title2) = HYOKA_KBN Then
                    FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title2).Value = Value
                End If
            Case 観点の位置.上側
                '自動評定補完時はヘッダー上行(チェックボックス)は無効
                If _HyoteiAutoFlg = False OrElse GetHyokaHyotei(ROW_Title2, intCol) = HYOKA_KBN Then
                    FpSpreadGak.ActiveSheet.Cells(ROW_Title2, intCol).Value = Value
                End If
        End Select

    End Sub

    '-----------------------------------------------
    'データ行フッター情報設定(評価項目、観点が左の場合)
    '-----------------------------------------------
    Private Sub SetFooterInfoL(ByVal Row As Integer, ByVal Col As Integer)

        Dim intRDataCnt As Integer      '評価項目入力数、評定入力数
        Dim intRowData As Integer       '評価行、評定行ループカウンタ
        Dim intColData As Integer       'データ列ループカウンタ
        Dim intGakCol As Integer        '学期列（教科）ループカウンタ
        Dim intGakRow As Integer        '学期行（教科）ループカウンタ
        Dim intColGakCnt As Integer     'フッター列ループカウンタ
        Dim intRowGakCnt As Integer     'フッター行ループカウンタ
        Dim intCheckCnt As Integer      '評価項目入力数、評定入力数
        Dim strStamp As String          '設定済み評価文字
        Dim i As Integer
        Dim objHyoteiLabel As Object
        Dim objLabel As Label
        Dim strText As String
        Dim intWork As Integer
        Dim intKStamp As Integer
        Dim intHStamp As Integer
        Dim i_Row As Integer
        Dim WkHyotei As String

        '全列分ループ
        For intRowData = HYOKA_KBN To HYOTEI_KBN

            For intColData = COL_R_1 To COL_R_5

                ' The label total is reset per symbol column. It sums matches over all rows even
                ' when only one row is refreshed, so the label stays correct.
                intRDataCnt = 0
                intKStamp = 0
                strStamp = String.Empty

                '評価項目と評定項目によって設定する値が変わる
                Select Case intRowData
                    Case HYOKA_KBN
                        ' Each symbol column of FpSpreadR keeps the symbol it counts in a header
                        ' Tag: the first title row for evaluations, the second for 評定.
                        strStamp = FpSpreadR.ActiveSheet.Cells(ROW_Title1, intColData).Tag.ToString
                    Case HYOTEI_KBN
                        strStamp = FpSpreadR.ActiveSheet.Cells(ROW_Title2, intColData).Tag.ToString
                End Select

                '左列の中で設定済み区分が設定したい区分と合っていれば、検索
                If Not String.IsNullOrEmpty(strStamp) Then
                    For intGakRow = ROW_Title3 + 1 To FpSpreadR.ActiveSheet.RowCount - 1
                        ' Only rows whose category matches the current pass are counted for this
                        ' symbol.
                        If GetHyokaHyotei(intGakRow, COL_Title2) = intRowData Then
                            intCheckCnt = 0
                            intWork = 0
                            ' The last five columns of FpSpreadGak are left out of the count.
                            For intGakCol = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                                '学期列の一致を確認する
                                If FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intGakCol).Tag.ToString = G_Gaki.ToString Then

                                    strText = String.Empty

                                    ' With chkDisp checked the comparison uses the cell Note;
                                    ' otherwise it uses the cell Text.
                                    If chkDisp.Checked Then
                                        strText = FpSpreadGak.ActiveSheet.Cells(intGakRow, intGakCol).Note
                                    Else
                                        strText = FpSpreadGak.ActiveSheet.Cells(intGakRow, intGakCol).Text
                                    End If

                                    If strText = strStamp Then
                                        intCheckCnt += 1
                                        intRDataCnt += 1
                                    End If

                                    If String.IsNullOrEmpty(strText) = False Then
                                        intWork += 1
                                        intKStamp += 1
                                    End If
                                End If
                            Next

                            ' Row = -1 refreshes every row. Any other value writes only that row's
                            ' count, both to FpSpreadR and to the matching footer column of
                            ' FpSpreadGak.
                            If Row = -1 OrElse intGakRow = Row Then
                                '左列（観点別）の設定済み観点数を重複と関係なく総計を設定
                                FpSpreadR.ActiveSheet.Cells(intGakRow, intColData).Value = intCheckCnt

                                '観点列の縦加算を設定
                                FpSpreadGak.ActiveSheet.Cells(intGakRow, GetFooterGakCol(intColData)).Value = intCheckCnt
                            End If

                        End If
                    Next
                End If

                '薄い灰色になっているコントロール
                For i = 1 To 5

                    ' The 評定 labels are shown only while chkHyotei is unchecked. Find(…)(0) raises
                    ' an error if no control has that name.
                    objHyoteiLabel = Me.Controls.Find("lblHyotei" & i.ToString, True)(0)
                    If chkHyotei.Checked = False Then
                        objHyoteiLabel.Visible = True
                    Else
                        objHyoteiLabel.Visible = False
                    End If

                Next

                '指導計画等フッタ部設定
                objLabel = Nothing
                ' The label suffix is the symbol column index plus one, with lblHyoka for the
                ' evaluation pass and lblHyotei for the 評定 pass.
                Select Case intRowData
                    Case HYOKA_KBN
                        '評価項目の場合、ラベル１から始まる
                        objLabel = Me.Controls.Find("lblHyoka" & (intColData + 1).ToString, True)(0)
                    Case HYOTEI_KBN
                        '評定の場合、ラベル２から始まる
                        objLabel = Me.Controls.Find("lblHyotei" & (intColData + 1).ToString, True)(0)
                End Select

                ' A column with no symbol shows an empty label. In the footer text cell it is
                ' padded with five spaces, so the evaluation part and the 評定 part keep fixed
                ' positions.
                If String.IsNullOrEmpty(strStamp) Then
                    '観点がなければ、ラベル名に空白を設定
                    objLabel.Text = String.Empty
                    '観点列の縦加算を設定
                    Select Case intRowData
                        Case HYOKA_KBN
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intColData), GetFooterGakCol(COL_R_1)).Value = Space(5)
                        Case HYOTEI_KBN
                            With FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intColData), GetFooterGakCol(COL_R_1))
                                .Value &= " " & Space(5)
                            End With
                    End Select
                Else
                    '観点があれば、ラベルに項目名を設定
                    objLabel.Text = strStamp & "=" & intRDataCnt.ToString.PadLeft(3, " "c)

                    '観点列の縦加算を設定
                    Select Case intRowData
                        Case HYOKA_KBN
                            '評価項目の場合、常に表示
                            If Not String.IsNullOrEmpty(objLabel.Text) Then
                                FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intColData), GetFooterGakCol(COL_R_1)).Value = objLabel.Text
                            Else
                                FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intColData), GetFooterGakCol(COL_R_1)).Value = Space(5)
                            End If

                        Case HYOTEI_KBN
                            '評定の場合、評定非表示がチェックされていない場合のみ表示
                            If Not String.IsNullOrEmpty(objLabel.Text) AndAlso chkHyotei.Checked = False Then
                                With FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intColData), GetFooterGakCol(COL_R_1))
                                    .Value &= " " & objLabel.Text
                                End With
                            Else
                                With FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intColData), GetFooterGakCol(COL_R_1))
                                    .Value &= " " & Space(5)
                                End With
                            End If

                    End Select


                End If
            Next
        Next

        ' Tally rows ROW_D_1 to ROW_D_5 of FpSpreadD each hold a symbol in their first title
        ' column Tag. Each row counts that symbol per data column.
        For intRowGakCnt = ROW_D_1 To ROW_D_5

            strStamp = FpSpreadD.ActiveSheet.Cells(intRowGakCnt, COL_Title1).Tag.ToString

            If Not String.IsNullOrEmpty(strStamp) Then
                For intColGakCnt = COL_Title3 + 1 To FpSpreadD.ActiveSheet.ColumnCount - 1
                    ' Col = -1 recounts every column. Any other value recounts only that column.
                    If Col = -1 OrElse intColGakCnt = Col Then
                        intCheckCnt = 0
                        intHStamp = 0
                        ' Only evaluation rows are counted, and the last five rows of FpSpreadGak
                        ' are skipped.
                        For i_Row = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                            If GetHyokaHyotei(i_Row, COL_Title2) = HYOKA_KBN Then
                                WkHyotei = String.Empty
                                If chkDisp.Checked Then
                                    WkHyotei = FpSpreadGak.ActiveSheet.Cells(i_Row, intColGakCnt).Note
                                Else
                                    WkHyotei = FpSpreadGak.ActiveSheet.Cells(i_Row, intColGakCnt).Text
                                End If

                                If WkHyotei = strStamp Then
                                    intCheckCnt += 1
                                End If

                                If String.IsNullOrEmpty(WkHyotei) = False Then
                                    intHStamp += 1
                                End If
                            End If
                        Next
                        ' The same count goes both to FpSpreadD and to the footer row of
                        ' FpSpreadGak that maps to this tally row.
                        FpSpreadD.ActiveSheet.Cells(intRowGakCnt, intColGakCnt).Value = intCheckCnt
                        FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(intRowGakCnt), intColGakCnt).Value = intCheckCnt
                    End If
                Next
            End If

        Next

    End Sub
#End Region
End Class
