' Keeps the FpSpreadGak grid's header lookups, footer tallies and cell locks in step for both
' layouts chosen by _Disp. The Get* helpers read codes and flags from header cell tags or values.
' They take them from the row header in one layout and the column header in the other, so callers
' pass both indexes and only one is used. SetFooterInfoU counts matching cell texts and writes the
' counts into FpSpreadD, FpSpreadR, labels and the footer band of FpSpreadGak, which
' GetFooterGakRow and GetFooterGakCol address by counting back from the sheet's end.
' ControlSubjectLock pushes a subject checkbox onto its item headers and calls ControlKantenLock,
' which sets cell locks and writes back each subject's combined state while _LoadFlag is raised.
Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    '========================================================================================
    ' << クラス内変数 >>
    '========================================================================================

    '========================================================================================
    ' << フォッター部分 >>
    '========================================================================================
    Private Sub SetFooterInfoU(ByVal Row As Integer, ByVal Col As Integer)
        ' Recomputes the footer counts: for each kind j, each footer row i gets per-column counts
        ' of cells equal to that row's target text. The HYOKA pass must run before the HYOTEI
        ' pass, because HYOKA assigns the combined footer text cell and HYOTEI appends to it. Col
        ' = -1 writes every column, otherwise only that column.
        For j As Integer = HYOKA_KBN To HYOTEI_KBN

            'Footer D-1~D-5
            For i As Integer = ROW_D_1 To ROW_D_5
                ' Summed over every column of kind j, not just Col, so the label total always
                ' reflects the whole sheet even when only one column's cell is rewritten.
                Dim hanteiGaki As Integer = 0       '評価対象の座標内の該当ヶ所
                Dim seitoSu As Integer = 0          '評価データが存在する座標内の生徒総数

                ' The target text comes from the tag of a FpSpreadD title column, COL_Title1 for
                ' the HYOKA kind and COL_Title2 for HYOTEI; an empty tag means this footer row has
                ' no target and gets blanks below.
                Dim hanteiText As String = String.Empty
                Select Case j
                    Case HYOKA_KBN
                        hanteiText = FpSpreadD.ActiveSheet.Cells(i, COL_Title1).Tag.ToString
                    Case HYOTEI_KBN
                        hanteiText = FpSpreadD.ActiveSheet.Cells(i, COL_Title2).Tag.ToString
                End Select
                If Not String.IsNullOrEmpty(hanteiText) = True Then
                    ' Column index k is used on FpSpreadD and FpSpreadGak alike, so the two
                    ' sheets' item columns must line up one to one.
                    For k As Integer = COL_Title3 + 1 To FpSpreadD.ActiveSheet.ColumnCount - 1
                        If GetHyokaHyotei(ROW_Title2, k) <> j Then Continue For

                        Dim dtP1 As Integer = 0
                        Dim dtP1pnum As Integer = 0
                        ' Data rows stop at RowCount - 6, one short of RowCount - 5 where
                        ' GetFooterGakRow places footer index 0, so footer cells are never counted
                        ' as data.
                        For x As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                            ' Only rows whose COL_Title3 tag equals the global G_Gaki are counted;
                            ' rows of other terms are skipped.
                            If FpSpreadGak.ActiveSheet.Cells(x, COL_Title3).Tag.ToString <> ComShare.GL.clsGlobal.G_Gaki.ToString Then Continue For

                            Dim text As String = String.Empty
                            ' With chkDisp checked the comparison uses the cell Note instead of
                            ' the displayed Text, so the count follows whichever value the
                            ' checkbox selects.
                            If chkDisp.Checked Then
                                text = FpSpreadGak.ActiveSheet.Cells(x, k).Note
                            Else
                                text = FpSpreadGak.ActiveSheet.Cells(x, k).Text
                            End If
                            If text = hanteiText Then
                                dtP1 = dtP1 + 1
                                hanteiGaki = hanteiGaki + 1
                            End If

                            If Not String.IsNullOrEmpty(text) = True Then
                                dtP1pnum = dtP1pnum + 1
                                seitoSu = seitoSu + 1
                            End If
                        Next
                        ' Counting always runs for every column because hanteiGaki needs the full
                        ' total; only the write-back is limited to Col.
                        If Col = -1 OrElse k = Col Then
                            FpSpreadD.ActiveSheet.Cells(i, k).Value = dtP1
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), k).Value = dtP1
                        End If
                    Next
                End If

                ' Sets all five lblHyotei labels visible when chkHyotei is unchecked and hidden
                ' when it is checked, on every pass of the surrounding loops.
                For A As Integer = 1 To 5
                    Dim lblHyotei As Object = Me.Controls.Find("lblHyotei" & A.ToString, True)(0)
                    If chkHyotei.Checked = False Then
                        lblHyotei.Visible = True
                    Else
                        lblHyotei.Visible = False
                    End If
                Next


                Dim lbl As Label = Nothing
                Select Case j
                    Case HYOKA_KBN
                        ' The label suffix is the footer row index plus one, so the labels map one
                        ' to one onto ROW_D_1 to ROW_D_5.
                        lbl = CType(Me.Controls.Find("lblHyoka" & (i + 1).ToString, True)(0), Label)
                    Case HYOTEI_KBN
                        lbl = CType(Me.Controls.Find("lblHyotei" & (i + 1).ToString, True)(0), Label)
                End Select


                ' The label reads target text, "=", then the total padded to three characters,
                ' e.g. target "A" with 7 matches gives "A=  7"; that text is then placed in the
                ' footer text cell at column GetFooterGakCol(COL_R_1).
                If Not String.IsNullOrEmpty(hanteiText) = True Then
                    '人数が存在する場合
                    lbl.Text = hanteiText & "=" & hanteiGaki.ToString.PadLeft(3)
                    Select Case j
                        Case HYOKA_KBN
                            '評価の時（D-1またはA-1）にD-1列に値を入れる
                            If Not String.IsNullOrEmpty(lbl.Text) = True Then
                                ' The HYOKA pass overwrites the cell, which clears whatever the
                                ' previous call appended, so repeated calls do not pile up text.
                                FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), GetFooterGakCol(COL_R_1)).Value = lbl.Text
                            Else
                                FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), GetFooterGakCol(COL_R_1)).Value = Space(5)
                            End If
                        Case HYOTEI_KBN
                            '補足の時（D-1またはA-1）にD-1列の最後の人数の次の列にに値を入れる
                            If Not String.IsNullOrEmpty(lbl.Text) = True Then
                                ' In the HYOTEI pass the text is appended after a space, and
                                ' chkHyotei checked swaps it for five spaces so the cell keeps a
                                ' fixed-width slot while the hyotei labels are hidden.
                                If chkHyotei.Checked = False Then
                                    FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), GetFooterGakCol(COL_R_1)).Value &= " " & lbl.Text
                                Else
                                    FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), GetFooterGakCol(COL_R_1)).Value &= " " & Space(5)
                                End If
                            Else
                                FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), GetFooterGakCol(COL_R_1)).Value &= " " & Space(5)
                            End If
                    End Select
                Else
                    '評価データ無し
                    lbl.Text = String.Empty
                    Select Case j
                        Case HYOKA_KBN
                            ' With no target text, five spaces hold the slot so that the HYOTEI
                            ' pass still appends at the same offset.
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), GetFooterGakCol(COL_R_1)).Value = Space(5)
                        Case HYOTEI_KBN
                            '補足の時（D-1またはA-1）にD-1列の最後の人数の次の列にに値を入れる
                            FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(i), GetFooterGakCol(COL_R_1)).Value &= " " & Space(5)
                    End Select
                End If
            Next
        Next

        'Footer R-1~R-5
        For i As Integer = COL_R_1 To COL_R_5
            ' Each FpSpreadR column COL_R_1 to COL_R_5 takes its target text from the ROW_Title1
            ' tag; an empty tag leaves that column untouched.
            Dim hanteiText As String = FpSpreadR.ActiveSheet.Cells(ROW_Title1, i).Tag.ToString       '文字
            If Not String.IsNullOrEmpty(hanteiText) = True Then
                ' Row x of FpSpreadR is also used as the row of FpSpreadGak, so both sheets need
                ' matching row layouts.
                For x As Integer = ROW_Title3 + 1 To FpSpreadR.ActiveSheet.RowCount - 1
                    ' Row = -1 refreshes every row, otherwise only the given row.
                    If Row = -1 OrElse x = Row Then
                        Dim count As Integer = 0  'count:単元内の一つの評定の人数
                        Dim seitoSu As Integer = 0  'seitoSu:生徒総数
                        ' Only HYOKA-kind columns are counted here, and unlike the D footer there
                        ' is no term filter; columns end at ColumnCount - 6, before the footer
                        ' columns.
                        For k As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                            If GetHyokaHyotei(ROW_Title2, k) = HYOKA_KBN Then
                                Dim text As String = String.Empty
                                If chkDisp.Checked Then
                                    text = FpSpreadGak.ActiveSheet.Cells(x, k).Note
                                Else
                                    text = FpSpreadGak.ActiveSheet.Cells(x, k).Text  '文字
                                End If
                                If text = hanteiText Then
                                    count = count + 1
                                End If

                                If Not String.IsNullOrEmpty(text) = True Then
                                    seitoSu = seitoSu + 1
                                End If
                            End If
                        Next
                        ' The same count goes to FpSpreadR and to the matching footer column of
                        ' FpSpreadGak, e.g. COL_R_1 maps to ColumnCount - 5 + COL_R_1.
                        FpSpreadR.ActiveSheet.Cells(x, i).Value = count
                        FpSpreadGak.ActiveSheet.Cells(x, GetFooterGakCol(i)).Value = count
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' フッターの行番号をFpSpreadGakの行番号に変換する関数  
    ''' </summary>
    ''' <param name="intRow">フッターの行番号</param>
    ''' <returns>FpSpreadGakの行番号</returns>
    Private Function GetFooterGakRow(ByVal intRow As Integer) As Integer
        ' Counts back from the last row: with RowCount 40, index 0 maps to row 35 and index 4 to
        ' row 39.
        Return FpSpreadGak.ActiveSheet.RowCount - 5 + intRow
    End Function


    ''' <summary>
    ''' フッターの列番号をFpSpreadGakの列番号に変換する関数  
    ''' </summary>
    ''' <param name="intCol">フッターの列番号</param>
    ''' <returns>FpSpreadGakの列番号</returns>
    Private Function GetFooterGakCol(ByVal intCol As Integer) As Integer
        ' Same offset as GetFooterGakRow on columns: with ColumnCount 30, index 2 maps to column
        ' 27.
        Return FpSpreadGak.ActiveSheet.ColumnCount - 5 + intCol
    End Function

    ''' <summary>
    ''' フッター部分の表示を行う関数  
    ''' </summary>
    Private Sub SetFooterGakDisp(ByVal Visible As Boolean)
        ' Both layouts run the same loops; a _Disp value other than the two cases changes nothing.
        Select Case _Disp
            Case 観点の位置.左側
                For i As Integer = ROW_D_1 To ROW_D_5
                    ' Hiding hides all five footer rows and columns, but showing skips indexes
                    ' whose i + 1 exceeds _FooterHyoteiCount; e.g. a count of 3 shows indexes
                    ' whose i + 1 is 1 to 3 and leaves the rest as they were.
                    If Visible = True AndAlso (i + 1) > _FooterHyoteiCount Then Continue For
                    FpSpreadGak.ActiveSheet.Rows(GetFooterGakRow(i)).Visible = Visible
                Next
                For i As Integer = COL_R_1 To COL_R_5
                    If Visible = True AndAlso (i + 1) > _FooterHyoteiCount Then Continue For
                    FpSpreadGak.ActiveSheet.Columns(GetFooterGakCol(i)).Visible = Visible
                Next
            Case 観点の位置.上側
                For i As Integer = ROW_D_1 To ROW_D_5
                    If Visible = True AndAlso (i + 1) > _FooterHyoteiCount Then Continue For
                    FpSpreadGak.ActiveSheet.Rows(GetFooterGakRow(i)).Visible = Visible
                Next
                For i As Integer = COL_R_1 To COL_R_5
                    If Visible = True AndAlso (i + 1) > _FooterHyoteiCount Then Continue For
                    FpSpreadGak.ActiveSheet.Columns(GetFooterGakCol(i)).Visible = Visible
                Next
        End Select

    End Sub

    ''' <summary>
    ''' 自動化IDの取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>自動化ID</returns>
    Private Function GetJidoId(ByVal intRow As Integer, ByVal intCol As Integer) As String
        ' Stays empty when _Disp matches neither layout.
        Dim jidoId As String = String.Empty

        Select Case _Disp
            Case 観点の位置.左側
                ' Reads the column header in 左側 and the row header in 上側, the axis opposite to the
                ' one GetHyokaHyotei reads in each layout.
                jidoId = FpSpreadGak.ActiveSheet.Cells(ROW_Title2, intCol).Tag.ToString
            Case 観点の位置.上側
                jidoId = FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title2).Tag.ToString
        End Select


        Return jidoId
    End Function

    ''' <summary>
    ''' 科目コードの取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>科目コード</returns>
    Private Function GetSubjectCd(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        ' -1 is returned only when _Disp matches neither case; a tag that is not numeric makes
        ' CInt throw instead.
        Dim subjectCd As Integer = -1
        Select Case _Disp
            Case 観点の位置.左側
                subjectCd = CInt(FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).Tag.ToString)
            Case 観点の位置.上側
                subjectCd = CInt(FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).Tag.ToString)
        End Select

        Return subjectCd
    End Function

    ''' <summary>
    ''' 観点コードの取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>観点コード</returns>
    Private Function GetKantenCd(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        Dim kantenCd As Integer = -1
        Select Case _Disp
            Case 観点の位置.左側
                ' An empty viewpoint tag yields -1 rather than an exception, so headers without a
                ' viewpoint code are allowed here.
                If String.IsNullOrEmpty(FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title3).Tag.ToString) = False Then
                    kantenCd = CInt(FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title3).Tag.ToString)
                End If
            Case 観点の位置.上側
                If String.IsNullOrEmpty(FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Tag.ToString) = False Then
                    kantenCd = CInt(FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Tag.ToString)
                End If
        End Select

        Return kantenCd
    End Function

    ''' <summary>
    ''' 評価評定区分の取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>評価評定区分</returns>
    Public Function GetHyokaHyotei(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        ' Public, so other parts of the form can test the kind of a header; the result is compared
        ' against HYOKA_KBN and HYOTEI_KBN throughout this class.
        Dim hyokaHyotei As Integer = -1
        Select Case _Disp
            Case 観点の位置.左側
                hyokaHyotei = CInt(FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title2).Tag.ToString)
            Case 観点の位置.上側
                hyokaHyotei = CInt(FpSpreadGak.ActiveSheet.Cells(ROW_Title2, intCol).Tag.ToString)
        End Select

        Return hyokaHyotei
    End Function

    ''' <summary>
    ''' 確定チェックを取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>True:確定 False:仮決定</returns>
    Private Function GetKakuteiFlg(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        ' Any _ExecMode other than the two handled below yields False.
        Dim kakuteiFlg As Boolean = False
        Select Case _ExecMode
            Case 起動モード.通知表
                Select Case _Disp
                    Case 観点の位置.左側
                        ' In 通知表 mode, HYOKA items and all items when _HyoteiAutoFlg is off read
                        ' the header checkbox value; other items count as confirmed.
                        If _HyoteiAutoFlg = False OrElse GetHyokaHyotei(intRow, COL_Title2) = Me.HYOKA_KBN Then
                            kakuteiFlg = CBool(FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title2).Value)
                        Else
                            kakuteiFlg = True
                        End If
                    Case 観点の位置.上側
                        If _HyoteiAutoFlg = False OrElse GetHyokaHyotei(ROW_Title2, intCol) = HYOKA_KBN Then
                            kakuteiFlg = CBool(FpSpreadGak.ActiveSheet.Cells(ROW_Title2, intCol).Value)
                        Else
                            kakuteiFlg = True
                        End If
                End Select
            Case 起動モード.指導要録
                Select Case _Disp
                    Case 観点の位置.左側
                        If _HyoteiAutoFlg = False OrElse GetHyokaHyotei(intRow, COL_Title2) = HYOKA_KBN Then
                            ' In 指導要録 mode no checkbox is read: HYOKA items and all items when
                            ' _HyoteiAutoFlg is off are unconfirmed, other items confirmed.
                            kakuteiFlg = False
                        Else
                            kakuteiFlg = True
                        End If
                    Case 観点の位置.上側
                        If _HyoteiAutoFlg = False OrElse GetHyokaHyotei(ROW_Title2, intCol) = HYOKA_KBN Then
                            kakuteiFlg = False
                        Else
                            kakuteiFlg = True
                        End If
                End Select
        End Select

        Return kakuteiFlg
    End Function

    ''' <summary>
    ''' 特別活動フラグを取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>True:特別活動 False:各教科</returns>
    Private Function GetTenFlg(ByVal intRow As Integer, ByVal intCol As Integer) As Boolean
        Dim tenFlg As Boolean = False
        Select Case _Disp
            Case 観点の位置.左側
                ' True only when the header tag is exactly "1"; any other text, including an empty
                ' tag, gives False.
                tenFlg = (FpSpreadGak.ActiveSheet.Cells(ROW_Title1, intCol).Tag.ToString = "1")
            Case 観点の位置.上側
                tenFlg = (FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).Tag.ToString = "1")
        End Select

        Return tenFlg
    End Function

    ''' <summary>
    ''' 学期の取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>学期</returns>
    Private Function GetGaki(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        ' Reads the ROW_Title3 header in 左側 and the COL_Title3 header in 上側; ControlKantenLock
        ' compares the result with G_Gaki.
        Dim gakki As Integer = -1
        Select Case _Disp
            Case 観点の位置.左側
                gakki = CInt(FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Tag.ToString)
            Case 観点の位置.上側
                gakki = CInt(FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title3).Tag.ToString)
        End Select

        Return gakki
    End Function

    ''' <summary>
    ''' 考查の学期種別の取得  
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <returns>学期種別</returns>
    Private Function GetTestGaki(ByVal intRow As Integer, ByVal intCol As Integer) As Integer
        ' Reads the same header cells as GetGaki, so both return the same value for the same
        ' arguments.
        Dim gakki As Integer = -1
        Select Case _Disp
            Case 観点の位置.左側
                gakki = CInt(FpSpreadGak.ActiveSheet.Cells(ROW_Title3, intCol).Tag.ToString)
            Case 観点の位置.上側
                gakki = CInt(FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title3).Tag.ToString)
        End Select

        Return gakki
    End Function

    ''' <summary>
    ''' 評価のテキストから色を取得する関数    
    ''' </summary>
    ''' <param name="intRow">行</param>
    ''' <param name="intCol">列</param>
    ''' <param name="strHyoka">評価のテキスト</param>
    ''' <returns>色</returns>
    Private Function GetHyokaColor(ByVal intRow As Integer, ByVal intCol As Integer, ByVal strHyoka As String) As Color
        ' The cell tag holds the value to compare against; with either side empty the color is
        ' Black.
        Dim hyotei As String = FpSpreadGak.ActiveSheet.Cells(intRow, intCol).Tag.ToString
        If String.IsNullOrEmpty(strHyoka) = False AndAlso String.IsNullOrEmpty(hyotei) = False Then
            ' Compares as strings, not numbers: "2" against "3" gives Red, "4" against "3" gives
            ' Blue, and "10" sorts before "9".
            If strHyoka < hyotei Then
                '指定学期末の評価が、順次実施末の評定より低い
                Return Color.Red
            ElseIf strHyoka > hyotei Then
                '指定学期末の評価が、順次実施末の評定より高い
                Return Color.Blue
            Else
                Return Color.Black
            End If
        Else
            Return Color.Black
        End If
    End Function

    ''' <summary>
    ''' 教科のチェックロック制御  
    ''' </summary>
    Private Sub ControlSubjectLock(ByVal Row As Integer, ByVal Col As Integer)

        ' Returns at once while _LoadFlag is set, including the window in which ControlKantenLock
        ' writes a subject checkbox, so that write does not spread back to the item headers.
        If _LoadFlag = True Then
            '読込中
            Exit Sub
        End If

        ' The clicked checkbox value and its subject code are taken once and applied to every item
        ' of that subject.
        Dim kakutei As Boolean = CBool(FpSpreadGak.ActiveSheet.Cells(Row, Col).Value)
        Dim subjectCd As Integer = GetSubjectCd(Row, Col)

        '指定行列を一行ごとに判定
        Select Case _Disp
            Case 観点の位置.左側
                ' Scans only data rows, stopping at RowCount - 6 before the footer band.
                For y As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                    '科目が一致すればチェック
                    If GetSubjectCd(y, COL_Title1) = subjectCd Then
                        ' Each matching item header takes the subject state, and then its own
                        ' row's locks are recalculated one row at a time.
                        SetKakuteiFlg(y, COL_Title2, kakutei)
                        Call ControlKantenLock(y, COL_Title2)
                    End If
                Next
            Case 観点の位置.上側
                For x As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                    '科目が一致すればチェック
                    If GetSubjectCd(ROW_Title1, x) = subjectCd Then
                        SetKakuteiFlg(ROW_Title2, x, kakutei)
                        Call ControlKantenLock(ROW_Title2, x)
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' 観点のチェックロック制御  
    ''' </summary>
    Private Sub ControlKantenLock(ByVal Row As Integer, ByVal Col As Integer)
        ' A single-row call while _LoadFlag is set does nothing, while Row = -1 always runs, even
        ' during loading, so a full refresh can be forced.
        If Row <> -1 AndAlso _LoadFlag = True Then Exit Sub

        Dim prevSubjectCd As Integer = -1
        Select Case _Disp
            Case 観点の位置.左側
                '初期値
                Dim st As Integer = ROW_Title3 + 1
                Dim ed As Integer = FpSpreadGak.ActiveSheet.RowCount - 6
                ' A specific Row narrows the work to that one row; -1 covers all data rows.
                If Row <> -1 Then
                    st = Row
                    ed = Row
                End If

                Select Case _ExecMode
                    Case 起動モード.通知表
                        '指定行列を一行ごとに判定
                        For y As Integer = st To ed
                            Dim kakutei As Boolean = GetKakuteiFlg(y, COL_Title2)
                            ' 特別活動以外のセルをロックする
                            For x As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                                Dim tenFlg As Boolean = GetTenFlg(ROW_Title1, x)
                                Dim gaki As Integer = GetGaki(ROW_Title3, x)

                                ' The value passed to ControlCell is True only when the row is
                                ' unconfirmed, the column is not flagged by GetTenFlg and the
                                ' column's term equals G_Gaki.
                                ControlCell(FpSpreadGak, y, x, kakutei = False AndAlso tenFlg = False AndAlso gaki = ComShare.GL.clsGlobal.G_Gaki, True, True)
                            Next
                        Next

                        '指定行列を一行ごとに判定
                        For y As Integer = st To ed
                            Dim subjectCd As Integer = GetSubjectCd(y, Col)

                            ' The combined state is recomputed only when the subject changes from
                            ' the previous row, so adjacent rows of one subject share one
                            ' computation.
                            If prevSubjectCd <> subjectCd Then
                                Dim allKakutei As Boolean = True
                                ' allKakutei ends True only if every row of the subject is
                                ' confirmed, stopping at the first unconfirmed one; e.g. flags
                                ' True, False, True give False, and a subject with no rows stays
                                ' True.
                                For py As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                                    If GetSubjectCd(py, COL_Title1) = subjectCd Then
                                        allKakutei = GetKakuteiFlg(py, COL_Title2)
                                        If Not allKakutei Then Exit For
                                    End If
                                Next

                                ' The combined state is written into the first row of the subject,
                                ' with _LoadFlag raised so ControlSubjectLock ignores calls during
                                ' the write.
                                Try
                                    _LoadFlag = True
                                    For x As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                                        If GetSubjectCd(x, COL_Title1) = subjectCd Then
                                            FpSpreadGak.ActiveSheet.Cells(x, COL_Title1).Value = allKakutei
                                            Exit For
                                        End If
                                    Next
                                Finally
                                    ' Sets the flag to False rather than restoring its earlier
                                    ' value, so a full refresh run while loading leaves _LoadFlag
                                    ' False afterwards.
                                    _LoadFlag = False
                                End Try
                            End If

                            prevSubjectCd = subjectCd
                        Next
                    Case 起動モード.指導要録
                        '指定行列を一行ごとに判定
                        For y As Integer = st To ed
                            Dim kakutei As Boolean = GetKakuteiFlg(y, COL_Title2)
                            ' 特別活動以外のセルをロックする
                            For x As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                                Dim gaki As Integer = GetGaki(ROW_Title3, x)

                                ' 指導要録 mode drops the GetTenFlg condition: only the confirmed flag
                                ' and the term decide what is passed.
                                ControlCell(FpSpreadGak, y, x, kakutei = False AndAlso gaki = ComShare.GL.clsGlobal.G_Gaki, True, True)
                            Next
                        Next
                End Select
            Case 観点の位置.上側
                '初期値
                Dim st As Integer = COL_Title3 + 1
                Dim ed As Integer = FpSpreadGak.ActiveSheet.ColumnCount - 6
                ' In 上側 the range comes from Col, although the early-exit test above checks Row.
                If Col <> -1 Then
                    st = Col
                    ed = Col
                End If

                Select Case _ExecMode
                    Case 起動モード.通知表
                        '指定列を一列ごとに判定
                        For x As Integer = st To ed
                            Dim kakutei As Boolean = GetKakuteiFlg(ROW_Title2, x)
                            ' 特別活動以外のセルをロックする
                            For y As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                                Dim tenFlg As Boolean = GetTenFlg(y, COL_Title1)
                                Dim gaki As Integer = GetGaki(y, COL_Title3)

                                ControlCell(FpSpreadGak, y, x, kakutei = False AndAlso tenFlg = False AndAlso gaki = ComShare.GL.clsGlobal.G_Gaki, True, True)
                            Next
                        Next

                        '指定列を一列ごとに判定
                        For x As Integer = st To ed
                            ' In 上側 GetSubjectCd ignores the row argument, so the subject comes
                            ' from the ROW_Title1 header of column x.
                            Dim subjectCd As Integer = GetSubjectCd(Row, x)

                            If prevSubjectCd <> subjectCd Then
                                Dim allKakutei As Boolean = True
                                For px As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                                    If GetSubjectCd(ROW_Title1, px) = subjectCd Then
                                        allKakutei = GetKakuteiFlg(ROW_Title2, px)
                                        If Not allKakutei Then Exit For
                                    End If
                                Next

                                Try
                                    _LoadFlag = True
                                    ' Mirrors the 左側 branch on columns: the combined state goes
                                    ' into the ROW_Title1 cell of the first column of the subject.
                                    For px As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 6
                                        If GetSubjectCd(ROW_Title1, px) = subjectCd Then
                                            FpSpreadGak.ActiveSheet.Cells(ROW_Title1, px).Value = allKakutei
                                            Exit For
                                        End If
                                    Next
                                Finally
                                    _LoadFlag = False
                                End Try
                            End If


                            prevSubjectCd = subjectCd
                        Next
                    Case 起動モード.指導要録
                        '指定列を一列ごとに判定
                        For x As Integer = st To ed
                            Dim kakutei As Boolean = GetKakuteiFlg(ROW_Title2, x)
                            ' 特別活動以外のセルをロックする
                            For y As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 6
                                Dim gaki As Integer = GetGaki(y, COL_Title3)

                                ControlCell(FpSpreadGak, y, x, kakutei = False AndAlso gaki = ComShare.GL.clsGlobal.G_Gaki, True, True)
                            Next
                        Next
                End Select
        End Select
    End Sub
End Class
