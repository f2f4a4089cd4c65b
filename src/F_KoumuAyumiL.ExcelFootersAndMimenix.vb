' Counts how often each judgement symbol appears in the grade spread FpSpreadGak for the current
' term G_Gaki and writes the per-item counts and "symbol=count" summary strings into the workbook
' held by XlsCreator1. SetProcExcelFooterInfoU reads its symbol headings from rows of FpSpreadD
' and scans grade rows. SetProcExcelFooterInfoL is its transposed twin: it reads headings from
' columns of FpSpreadR and scans grade columns. Both read the form fields _JidoSelect and
' SelectedIndexesList, which ProcExcelMimenix fills from the print settings dialog before it
' starts Excel or CSV output. chkDisp chooses whether cell notes or displayed text are compared,
' and chkHyotei blanks the second-kind summaries.
Imports ComShare.GL.clsGlobal

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC


#Region "＜ExcelCreator＞"


#End Region

#Region "学期別項目集計セット"

    ''' <summary>列項目集計セットメソッド</summary>
    ''' <param name="Hyotei">評価区分 False:評定も集計する True:評定を集計しない</param>
    ''' <param name="Row"></param>
    ''' <remarks></remarks>
    Private Sub SetProcExcelFooterInfoU(ByVal Hyotei As Boolean, ByVal Row As Integer, ByVal LColOffset As Integer, ByVal RCol As Integer)

        ' Total matches of the current heading symbol over every qualifying column, used for the
        ' summary text; unlike lShugou it is reset only per heading row, not per column.
        Dim LCount As Integer = 0                           '評価絵文字個数
        Dim LCount2 As Integer = 0                          '評価絵文字個数
        Dim L_Midashi_Base As String = String.Empty         '列項目見出し評価
        Dim L_Value As String = String.Empty

        ' The HYOKA_KBN pass runs completely before the HYOTEI_KBN pass, because the second pass
        ' appends with &= to the summary cells the first pass assigned.
        For i_Hyoka_Hyotei As Integer = HYOKA_KBN To HYOTEI_KBN
            For i_Row As Integer = ROW_D_1 To ROW_D_5

                LCount = 0
                LCount2 = 0

                L_Midashi_Base = String.Empty

                Select Case i_Hyoka_Hyotei
                    Case HYOKA_KBN
                        ' The symbol to look for is the Tag of the row's title cell; an empty tag
                        ' means the row has no symbol and only gets blank padding further down.
                        L_Midashi_Base = FpSpreadD.ActiveSheet.Cells(i_Row, COL_Title1).Tag.ToString
                    Case HYOTEI_KBN
                        L_Midashi_Base = FpSpreadD.ActiveSheet.Cells(i_Row, COL_Title2).Tag.ToString
                End Select

                '判定文字が存在する場合
                If Not String.IsNullOrEmpty(L_Midashi_Base) Then
                    ' 出力先の列
                    Dim L_XlsCol As Integer = COL_Title3 + 1 + LColOffset
                    '各行各列チェック
                    For i_Col As Integer = COL_Title3 + 1 To FpSpreadD.ActiveSheet.ColumnCount - 1

                        '評価を行う場合
                        If Not Hyotei OrElse GetHyokaHyotei(ROW_Title2, i_Col) <> HYOTEI_KBN Then

                            '要素のi_Hyoka_Hyoteiが評価の場合
                            If GetHyokaHyotei(ROW_Title2, i_Col) = i_Hyoka_Hyotei Then

                                ' Count for this single column, written to its own matrix cell
                                ' after the row scan.
                                Dim lShugou As Integer = 0
                                Dim lEndFlg As Integer = 0
                                ' Zero-based position among the rows that belong to the current
                                ' term; it starts at -1 so the first matching row becomes 0.
                                Dim lColIdx As Integer = -1
                                ' チェックマークを付けられているタイトル列の数を取得する
                                Dim lSelectedCount As Integer = 0

                                ' The scan starts below the title rows and stops six rows before
                                ' the end, so the last six rows of FpSpreadGak are never counted.
                                For i_Val As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6

                                    ' Rows tagged with another term are skipped and do not advance
                                    ' the position counter.
                                    If FpSpreadGak.ActiveSheet.Cells(i_Val, COL_Title3).Tag.ToString = G_Gaki.ToString Then

                                        lColIdx = lColIdx + 1

                                        ' With auto select on, a row counts only if its position
                                        ' equals the next expected selected index. Because
                                        ' lSelectedCount advances only on a hit,
                                        ' SelectedIndexesList must be ascending. For example, with
                                        ' {0, 2} positions 0 and 2 are counted, 1 is skipped, and
                                        ' after the second hit the scan stops.
                                        If Not _JidoSelect OrElse lColIdx = SelectedIndexesList(lSelectedCount) Then


                                            L_Value = String.Empty

                                            ' chkDisp decides whether the cell note or its
                                            ' displayed text is compared against the heading
                                            ' symbol.
                                            If chkDisp.Checked Then
                                                L_Value = FpSpreadGak.ActiveSheet.Cells(i_Val, i_Col).Note
                                            Else
                                                L_Value = FpSpreadGak.ActiveSheet.Cells(i_Val, i_Col).Text
                                            End If

                                            If L_Value = L_Midashi_Base Then
                                                ' 判定絵文字があった場合
                                                lShugou += 1
                                                LCount += 1
                                            End If
                                            ' Non-empty cells are tallied here, but the totals are
                                            ' not written anywhere in this method.
                                            If Not String.IsNullOrEmpty(L_Value) Then
                                                ' 行に何らかの判定文字列が入っている
                                                lEndFlg = lEndFlg + 1
                                                LCount2 = LCount2 + 1
                                            End If


                                            ' 自動選択をONにしている場合
                                            If _JidoSelect Then

                                                ' インデックスのカウントを進める
                                                lSelectedCount = lSelectedCount + 1

                                                ' 選択インデックスのリストの最大値を超えた場合は終了する
                                                If lSelectedCount >= SelectedIndexesList.Count Then
                                                    ' Leaves only the row scan; the column's count is
                                                    ' still written below.
                                                    Exit For
                                                End If

                                            End If

                                        End If
                                    End If

                                Next

                                ' Row is an offset added to the heading row; the column is the
                                ' running L_XlsCol.
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(i_Row + Row, L_XlsCol)).Value = lShugou

                            End If

                            ' The output column advances for every column that passes the Hyotei
                            ' filter, even when its kind differs from the current pass, so a sheet
                            ' column keeps the same Excel column in both passes. Columns filtered
                            ' out when Hyotei is True take no Excel column, so later columns shift
                            ' left.
                            L_XlsCol = L_XlsCol + 1

                        End If

                    Next

                End If


                ' A row without a symbol still gets five spaces, and the second pass appends a
                ' space plus five more, so its width matches rows that have text.
                If String.IsNullOrEmpty(L_Midashi_Base) Then
                    L_Value = String.Empty
                    Select Case i_Hyoka_Hyotei
                        Case HYOKA_KBN
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(Row + i_Row, RCol)).Value = Space(5)
                        Case HYOTEI_KBN
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(Row + i_Row, RCol)).Value _
                                        &= " " & Space(5)
                    End Select
                Else

                    ' The count is padded to three characters so the summaries line up; heading
                    ' "A" with LCount 7 gives "A=  7". Counts above 999 simply widen the text.
                    L_Value = L_Midashi_Base & "=" & LCount.ToString.PadLeft(3, " "c)

                    Select Case i_Hyoka_Hyotei
                        Case HYOKA_KBN
                            If Not String.IsNullOrEmpty(L_Value) Then
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(Row + i_Row, RCol)).Value = L_Value
                            Else
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(Row + i_Row, RCol)).Value = Space(5)
                            End If
                        Case HYOTEI_KBN
                            '(ﾅﾝｲｲﾜ)ﾉｳﾘｮｸﾄﾃｲﾃｲﾅｲﾊﾝｾｲ

                            If Not String.IsNullOrEmpty(L_Value) AndAlso Not chkHyotei.Checked Then
                                ' Appends after the first-pass text with a space between; when
                                ' chkHyotei is checked, only blanks are appended instead.
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(Row + i_Row, RCol)).Value _
                                    &= " " & L_Value

                            Else
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(Row + i_Row, RCol)).Value _
                                    &= " " & Space(5)
                            End If
                    End Select

                End If

            Next
        Next
    End Sub

#End Region


#Region "学期別項目集計セット"

    ''' <summary>列項目集計セットメソッド</summary>
    ''' <param name="Hyotei">評価区分 False:評定も集計する True:評定を集計しない</param>
    ''' <remarks></remarks>
    Private Sub SetProcExcelFooterInfoL(ByVal Hyotei As Boolean, ByVal Col As Integer, ByVal LRowOffset As Integer, _
                                        ByVal LRow As Integer)

        ' Running total for the current heading column over every qualifying row, used in the
        ' summary text.
        Dim LCount As Integer = 0                           '評価絵文字個数
        Dim LCount2 As Integer = 0                          '評価絵文字個数
        Dim L_Midashi_Base As String = String.Empty         '列項目見出し評価
        Dim L_Value As String = String.Empty
        Dim LRow_Temp As Integer

        For i_Hyoka_Hyotei As Integer = HYOKA_KBN To HYOTEI_KBN
            ' Walks the heading columns of FpSpreadR, mirroring the heading rows that
            ' SetProcExcelFooterInfoU reads from FpSpreadD.
            For i_Col As Integer = COL_R_1 To COL_R_5

                LCount = 0
                LCount2 = 0

                L_Midashi_Base = String.Empty

                Select Case i_Hyoka_Hyotei
                    Case HYOKA_KBN
                        ' The symbol comes from the Tag of the title row cell in this heading
                        ' column.
                        L_Midashi_Base = FpSpreadR.ActiveSheet.Cells(ROW_Title1, i_Col).Tag.ToString
                    Case HYOTEI_KBN
                        L_Midashi_Base = FpSpreadR.ActiveSheet.Cells(ROW_Title2, i_Col).Tag.ToString
                End Select

                '判定文字が存在する場合
                If Not String.IsNullOrEmpty(L_Midashi_Base) Then
                    ' 出力先の行
                    Dim L_XlsRow As Integer = ROW_Title3 + 1 + LRowOffset
                    '各行各列チェック
                    For iObj_Row As Integer = ROW_Title3 + 1 To FpSpreadR.ActiveSheet.RowCount - 1

                        '評価を行う場合
                        If Not Hyotei OrElse GetHyokaHyotei(iObj_Row, COL_Title2) <> HYOTEI_KBN Then

                            '要素のi_Hyoka_Hyoteiが評価の場合
                            If GetHyokaHyotei(iObj_Row, COL_Title2) = i_Hyoka_Hyotei Then

                                Dim lShugou As Integer = 0
                                Dim lEndFlg As Integer = 0
                                ' Zero-based position among the grade columns whose title tag
                                ' equals the current term.
                                Dim lColIdx As Integer = -1
                                ' チェックマークを付けられているタイトル列の数を取得する
                                Dim lSelectedCount As Integer = 0

                                ' The last six columns of FpSpreadGak are excluded from the scan.
                                For iObj_Col As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6

                                    ' タイトル列のタグが現在の学期と一致する場合
                                    If FpSpreadGak.ActiveSheet.Cells(ROW_Title3, iObj_Col).Tag.ToString = G_Gaki.ToString Then

                                        lColIdx = lColIdx + 1


                                        ' 自動選択をONにしている場合
                                        If _JidoSelect Then

                                            ' 選択インデックスの最大値を超えた場合は終了する
                                            If lSelectedCount >= SelectedIndexesList.Count Then
                                                ' The bound is checked before indexing, so the scan
                                                ' ends once every selected position has been
                                                ' consumed.
                                                Exit For
                                            End If

                                            ' 選択位置でない場合は次へ行く
                                            If lColIdx <> SelectedIndexesList(lSelectedCount) Then
                                                ' Unselected term columns are skipped without
                                                ' advancing lSelectedCount, so SelectedIndexesList
                                                ' must be ascending.
                                                Continue For
                                            End If

                                            ' インデックスのカウントを進める
                                            lSelectedCount = lSelectedCount + 1

                                        End If

                                        Dim lValue As String = String.Empty


                                        ' 各セル情報を取得

                                        If chkDisp.Checked Then
                                            lValue = FpSpreadGak.ActiveSheet.Cells(iObj_Row, iObj_Col).Note
                                        Else
                                            lValue = FpSpreadGak.ActiveSheet.Cells(iObj_Row, iObj_Col).Text
                                        End If

                                        ' An exact string match with the heading symbol counts as
                                        ' a hit, both for this row and for the heading total.
                                        If lValue = L_Midashi_Base Then
                                            ' 判定絵文字があった場合

                                            lShugou = lShugou + 1
                                            LCount += 1
                                        End If
                                        If Not String.IsNullOrEmpty(lValue) Then
                                            ' 行に何らかの判定文字列が入っている
                                            lEndFlg = lEndFlg + 1
                                            LCount2 = LCount2 + 1
                                        End If

                                    End If
                                Next

                                ' Writes this row's count in the column offset by Col from the
                                ' heading column.
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(L_XlsRow, i_Col + Col)).Value = lShugou
                            End If

                            ' Advances for every row passing the Hyotei filter, even one of the
                            ' other kind, so each sheet row keeps its Excel row in both passes.
                            L_XlsRow = L_XlsRow + 1

                        End If

                    Next

                End If

                ' The summary row is LRow shifted by the heading column; for example, LRow 10 and
                ' i_Col 3 give row 13.
                LRow_Temp = LRow + i_Col

                '	評価が存在する場合
                If Not String.IsNullOrEmpty(L_Midashi_Base) Then
                    ' Unlike SetProcExcelFooterInfoU, nothing is written when the heading is
                    ' empty. If only the second-kind heading exists, its text is appended to
                    ' whatever the cell already holds.
                    L_Value = L_Midashi_Base & "=" & LCount.ToString.PadLeft(3, " "c)

                    Select Case i_Hyoka_Hyotei
                        Case HYOKA_KBN
                            If Not String.IsNullOrEmpty(L_Value) Then
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(LRow_Temp, Col)).Value = L_Value
                            Else
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(LRow_Temp, Col)).Value = Space(5)
                            End If

                        Case HYOTEI_KBN

                            '(ﾅﾝｲｲﾜ)ﾉｳﾘｮｸﾄﾃｲﾃｲﾅｲﾊﾝｾｲ
                            If Not String.IsNullOrEmpty(L_Value) AndAlso Not chkHyotei.Checked Then
                                ' Appends to the first-pass text in the same cell, unless
                                ' chkHyotei blanks it.
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(LRow_Temp, Col)).Value _
                                    &= " " & L_Value
                            Else
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(LRow_Temp, Col)).Value _
                                    &= " " & Space(5)

                            End If
                    End Select

                End If

            Next
        Next
    End Sub

#End Region


    ''' <summary>
    ''' 横浜市Excel帳票処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcelMimenix()

        Dim dr As DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim 様式 As F_PrintSetteiMimenixAyumi.出力形式 = F_PrintSetteiMimenixAyumi.出力形式.Excel
        Dim LSubjectCd As String = String.Empty
        Dim LSubjectNm As String = String.Empty
        Dim dontOpen As Boolean = False

        ' Every result the dialog provides is copied out before End Using disposes it.
        Using LFrm As New F_PrintSetteiMimenixAyumi()
            LFrm._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            LFrm.C_CL = C_CL

            ' The start mode selects the dialog's print mode; other modes leave the dialog's
            ' default.
            Select Case _ExecMode
                Case 起動モード.通知表
                    LFrm.PrintMode = F_PrintSetteiMimenixAyumi.印刷モード.学習
                Case 起動モード.指導要録
                    LFrm.PrintMode = F_PrintSetteiMimenixAyumi.印刷モード.指導要録
            End Select

            LFrm.Title = Me.Title & Me.SubTitle

            Select Case _ExecMode
                Case 起動モード.通知表
                    LFrm.FormName = "F_KoumuAyumiL"
                Case 起動モード.指導要録
                    LFrm.FormName = "F_KoumuSidoL"
            End Select

            ' GetWindow supplies the dialog's owner window.
            dr = LFrm.ShowDialog(GetWindow())

            様式 = LFrm.OutPut

            LSubjectCd = LFrm.SubjectCd
            LSubjectNm = LFrm.SubjectNm

            ' _JidoSelect and SelectedIndexesList are stored whatever button closed the dialog.
            ' They are the values the footer methods use to restrict counting to selected
            ' positions.
            _JidoSelect = LFrm.chkJidoSelect.Checked

            SelectedIndexesList = LFrm.SelectedIndexesList

        End Using

        ' Only OK leads to output, and only the Excel and CSV formats are handled; any other
        ' format does nothing.
        If dr = System.Windows.Forms.DialogResult.OK Then
            Select Case 様式
                Case F_PrintSetteiMimenixAyumi.出力形式.Excel

                    ProcExcelOutPutMimenix()
                Case F_PrintSetteiMimenixAyumi.出力形式.CSV

                    ' Only the CSV path receives the subject code and name chosen in the dialog.
                    ProcCsvOutPutMimenix(LSubjectCd, LSubjectNm)

            End Select
        End If
    End Sub

End Class
