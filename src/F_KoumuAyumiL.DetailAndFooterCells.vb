' Formats and labels the grade-summary spread FpSpreadGak and its two companion spreads for
' printing. FpSpreadD holds footer rows and FpSpreadR holds footer columns; each of their cells is
' mirrored into FpSpreadGak through GetFooterGakRow or GetFooterGakCol. DetailCellSetInfoGak sets
' cell formatting and colour, and FooterCellSetInfoGak writes the level labels that GetFooterTitle
' composes. SetSubjectKantenL prepares one subject or viewpoint row and closes a subject block
' when it reaches a rating row. All four read the shared form state _Disp, _ExecMode, chkDisp,
' chkHyotei and CLR_Cha, so the same _Disp value decides both which footer axis gets combined
' titles and which gets the highlight colour.
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "定数宣言"
    '起動モード
    '評定を自動決定する
    '観点の位置

    '評価区分
    '評定区分

    'タイトル観点行   
    'タイトル観点列   
    'データ観点
    'チェンジカラー
#End Region

#Region "印刷共通関数&メソッド"
    ''' <summary>
    ''' 詳細行セルを設定します(学年総合部)
    ''' </summary>
    Private Sub DetailCellSetInfoGak()
        Dim i As Integer
        Dim c As Integer
        Dim c_F As Integer
        Dim r As Integer
        Dim c_R As Integer

        'Ａ．教科
        For i = ROW_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.RowCount - 6

            ' The data area runs from the row after ROW_Title3 and the column after COL_Title3,
            ' and leaves out the last six rows and the last six columns of FpSpreadGak. The two
            ' flags after ImeMode are passed as chkDisp.Checked and its negation, so they always
            ' take opposite values and flip together with the check box.
            For c = COL_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.ColumnCount - 6
                Me.FpSpreadGak.CustomCellSetText(i, c, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, _
                    "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, Me.chkDisp.Checked, Not Me.chkDisp.Checked, 1)
            Next c
        Next i

        'Ｄ.合計

        For r = ROW_D_1 To ROW_D_5

            ' Each D footer row is formatted twice: once in FpSpreadD itself and once at the
            ' FpSpreadGak row that GetFooterGakRow maps it to, with the same column index in both.
            ' These cells use fixed True/False flags instead of following chkDisp.
            For c_F = COL_Title3 + 1 To Me.FpSpreadD.ActiveSheet.ColumnCount - 1
                '値Ｄ
                Me.FpSpreadD.CustomCellSetText(r, c_F, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, _
                    "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                '合計Ｄ
                Me.FpSpreadGak.CustomCellSetText(GetFooterGakRow(r), c_F, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, _
                                "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                '合計観点色
                Select Case _Disp  '観点の位置
                    ' The left-side layout colours nothing here. Only the top layout highlights
                    ' the footer rows, and that is the layout in which FooterCellSetInfoGak gives
                    ' the D rows the combined viewpoint-and-rating titles.
                    Case 観点の位置.左側
                    Case 観点の位置.上側
                        Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(r), c_F).BackColor = CLR_Cha
                End Select
            Next c_F
        Next r

        'Ｒ、学年計
        For i = ROW_Title3 + 1 To Me.FpSpreadR.ActiveSheet.RowCount - 1

            ' The same row index i is used in FpSpreadR and in FpSpreadGak, so the rows of the two
            ' spreads must line up; only the column is translated through GetFooterGakCol.
            For c_R = COL_R_1 To COL_R_5

                '値、学年計R
                Me.FpSpreadR.CustomCellSetText(i, c_R, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, _
                    "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                '合計学年計R
                Me.FpSpreadGak.CustomCellSetText(i, GetFooterGakCol(c_R), CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, False, False, _
                       "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                '合計観点色
                Select Case _Disp  '観点の位置
                    Case 観点の位置.左側
                        ' This mirrors the D-row case: in the left layout the R columns carry the
                        ' combined titles, so they are the ones coloured with CLR_Cha.
                        Me.FpSpreadGak.ActiveSheet.Cells(i, GetFooterGakCol(c_R)).BackColor = CLR_Cha
                    Case 観点の位置.上側
                End Select
            Next c_R
        Next i

    End Sub

    ''' <summary>
    ''' フッター行、列を設定します(学年総合部)
    ''' </summary>
    Private Sub FooterCellSetInfoGak()

        'A,B,C,D,E
        Dim intGakDankaiA As Integer = 0
        ' intGakDankaiA is the number of viewpoint levels and intGakDankaiF is the number of
        ' rating levels. Both decide how many of the five label slots get text.
        Dim intGakDankaiF As Integer = 0
        ' strA..strE receive the viewpoint letters and A..E receive the rating numbers. Both sets
        ' start empty so that unused slots stay blank.
        Dim strA As String = String.Empty
        Dim strB As String = String.Empty
        Dim strC As String = String.Empty
        Dim strD As String = String.Empty
        Dim strE As String = String.Empty
        Dim A As String = String.Empty
        Dim B As String = String.Empty
        Dim C As String = String.Empty
        Dim D As String = String.Empty
        Dim E As String = String.Empty

        ' In 通知表 mode the counts come from GetGakDankai and GetHyoteiDankai; in 指導要録 mode both are
        ' fixed at 3. Any other mode leaves both at 0, which falls into the Case Else branches
        ' below.
        Select Case _ExecMode
            Case 起動モード.通知表
                intGakDankaiA = GetGakDankai() '表示段階Ａ－Ｅ数(観点)
                intGakDankaiF = GetHyoteiDankai() '表示評定１－５数(評定)
            Case 起動モード.指導要録
                intGakDankaiA = 3
                intGakDankaiF = 3
        End Select


        '観点
        Select Case intGakDankaiA
            ' The letters always start at A and fill as many slots as there are levels. For
            ' example, 4 fills A–D and leaves strE blank, and any count other than 4 or 5
            ' (including 0 and 3) gives A–C.
            Case 5
                strA = "A"
                strB = "B"
                strC = "C"
                strD = "D"
                strE = "E"

            Case 4
                strA = "A"
                strB = "B"
                strC = "C"
                strD = "D"
                strE = ""
            Case Else
                strA = "A"
                strB = "B"
                strC = "C"
                strD = ""
                strE = ""
        End Select
        '評定

        Select Case intGakDankaiF
            ' The ratings count down from the level count so that the highest number sits in slot
            ' A. For example, 3 gives "3","2","1" with D and E blank, and any count outside 3–5
            ' gives "2","1".
            Case 5
                A = "5"
                B = "4"
                C = "3"
                D = "2"
                E = "1"
            Case 4
                A = "4"
                B = "3"
                C = "2"
                D = "1"
                E = ""
            Case 3
                A = "3"
                B = "2"
                C = "1"
                D = ""
                E = ""
            Case Else
                A = "2"
                B = "1"
                C = ""
                D = ""
                E = ""
        End Select

        ' The two layouts swap roles. In the left layout, D rows get bare letters and R columns
        ' get letter-plus-rating titles; in the top layout, D rows get the combined titles and R
        ' columns get bare letters. A _Disp value matching neither case writes no labels at all.
        Select Case _Disp  '観点の位置
            Case 観点の位置.左側

                Dim iRowCntD As Integer

                For iRowCntD = ROW_D_1 To ROW_D_5

                    ' The inner Select only pairs each row constant with its slot. A slot left
                    ' blank above writes "" and clears both the label and the tag of that row.
                    Select Case iRowCntD
                        Case ROW_D_1
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = strA
                            ' The tag keeps the bare letter, so code reading the tag gets the
                            ' level code rather than the displayed text. The FpSpreadGak mirror
                            ' receives only the value.
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strA
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = strA
                        Case ROW_D_2
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = strB
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strB
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = strB
                        Case ROW_D_3
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = strC
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strC
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = strC
                        Case ROW_D_4
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = strD
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strD
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = strD
                        Case ROW_D_5
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = strE
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strE
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = strE

                    End Select


                Next iRowCntD

                'Ｒ、学年計
                Dim iColCntR As Integer

                For iColCntR = COL_R_1 To COL_R_5

                    Select Case iColCntR
                        Case COL_R_1
                            ' Value shows the combined title, the ROW_Title1 tag stores the
                            ' viewpoint letter and the ROW_Title2 tag stores the rating number.
                            ' For example, with 5 levels of each, COL_R_1 shows "A", a line break,
                            ' then "(5)", and holds the tags "A" and "5".
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = GetFooterTitle(strA, A)
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strA
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title2, iColCntR).Tag = A
                            '学年総合部
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = GetFooterTitle(strA, A)

                        Case COL_R_2
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = GetFooterTitle(strB, B)
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strB
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title2, iColCntR).Tag = B
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = GetFooterTitle(strB, B)

                        Case COL_R_3
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = GetFooterTitle(strC, C)
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strC
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title2, iColCntR).Tag = C
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = GetFooterTitle(strC, C)
                        Case COL_R_4
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = GetFooterTitle(strD, D)
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strD
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title2, iColCntR).Tag = D
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = GetFooterTitle(strD, D)
                        Case COL_R_5
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = GetFooterTitle(strE, E)
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strE
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title2, iColCntR).Tag = E
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = GetFooterTitle(strE, E)

                    End Select

                Next iColCntR

            Case 観点の位置.上側
                Dim iRowCntD As Integer
                For iRowCntD = ROW_D_1 To ROW_D_5

                    Select Case iRowCntD
                        Case ROW_D_1
                            ' Same pattern as the left-layout R columns, but turned onto rows: the
                            ' rating number goes into the tag of COL_Title2 in FpSpreadD.
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = GetFooterTitle(strA, A)
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strA
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title2).Tag = A
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = GetFooterTitle(strA, A)
                        Case ROW_D_2
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = GetFooterTitle(strB, B)
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strB
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title2).Tag = B
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = GetFooterTitle(strB, B)
                        Case ROW_D_3
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = GetFooterTitle(strC, C)
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strC
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title2).Tag = C
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = GetFooterTitle(strC, C)
                        Case ROW_D_4
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = GetFooterTitle(strD, D)
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strD
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title2).Tag = D
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = GetFooterTitle(strD, D)
                        Case ROW_D_5
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Value = GetFooterTitle(strE, E)
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title1).Tag = strE
                            Me.FpSpreadD.ActiveSheet.Cells(iRowCntD, COL_Title2).Tag = E
                            '合計観点
                            Me.FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(iRowCntD), COL_Title1).Value = GetFooterTitle(strE, E)
                    End Select


                Next iRowCntD

                'Ｒ、学年計
                Dim iColCntR As Integer

                For iColCntR = COL_R_1 To COL_R_5

                    Select Case iColCntR
                        Case COL_R_1
                            ' In the top layout, the R columns get only the letter as both value
                            ' and tag; this branch does not write the ROW_Title2 rating tags.
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = strA
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strA
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = strA
                        Case COL_R_2
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = strB
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strB
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = strB
                        Case COL_R_3
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = strC
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strC
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = strC
                        Case COL_R_4
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = strD
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strD
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = strD
                        Case COL_R_5
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Value = strE
                            Me.FpSpreadR.ActiveSheet.Cells(ROW_Title1, iColCntR).Tag = strE
                            Me.FpSpreadGak.ActiveSheet.Cells(ROW_Title1, GetFooterGakCol(iColCntR)).Value = strE

                    End Select

                Next iColCntR
        End Select

    End Sub

    ''' <summary>
    ''' フッター行部分のタイトルを組み立てる
    ''' </summary>
    ''' <param name="Hyoka">観点コード</param>
    ''' <param name="Hyotei">評定コード</param>
    ''' <returns>タイトル</returns>
    Private Function GetFooterTitle(ByVal Hyoka As String, ByVal Hyotei As String) As String
        ' Builds the title text from the viewpoint letter and the rating number, depending on
        ' _Disp and chkHyotei.
        Dim rtnStr As String = String.Empty

        Dim LineFeed As String = String.Empty

        ' In the left layout a CRLF splits the letter and the rating onto two lines. The top
        ' layout keeps them on one line, and any other _Disp also leaves the separator empty.
        Select Case _Disp  '観点の位置
            Case 観点の位置.左側
                LineFeed = vbCrLf
            Case 観点の位置.上側
                LineFeed = String.Empty
        End Select

        ' When chkHyotei is checked, only the viewpoint letter is returned. Otherwise an empty
        ' part becomes a dash: ("A","3") in the top layout gives "A(3)", ("","1") gives "-(1)",
        ' and ("D","") gives "D(-)". Because the empty-rating test comes first, two empty inputs
        ' give "(-)" rather than "-(-)".
        If Not chkHyotei.Checked Then
            If String.IsNullOrEmpty(Hyotei) Then
                rtnStr = Hyoka & LineFeed & "(-)"
            Else
                If String.IsNullOrEmpty(Hyoka) Then
                    rtnStr = "-" & LineFeed & "(" & Hyotei.ToString() & ")"
                Else
                    rtnStr = Hyoka & LineFeed & "(" & Hyotei.ToString() & ")"
                End If
            End If
        Else
            rtnStr = Hyoka
        End If

        Return rtnStr
    End Function

    ''' <summary>
    ''' SetSubjectKantenメソッドに対応するオーバーロードメソッドです(学年計用）
    ''' </summary>
    Private Sub SetSubjectKantenL(ByVal intRow As Integer, _
                                   ByVal SubjectCd As Integer, _
                                   ByVal HyokaHyoteiKbn As Integer, _
                                   ByVal KantenCd As Integer, _
                                   ByVal KantenNm As String, _
                                   ByVal SubjectStaRow As Integer _
                                   )
        '教科セル名
        Me.FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1).Tag = ComShare.clsUtil.gfncEmptyCnvInt(SubjectCd)

        ' Column COL_Title2 becomes a check box only in 通知表 mode, and only when automatic rating
        ' is off or the row is an evaluation (HYOKA_KBN) row. Every other case makes it a text
        ' cell.
        If _ExecMode = 起動モード.通知表 Then

            If Not _HyoteiAutoFlg OrElse HyokaHyoteiKbn = HYOKA_KBN Then

                Me.FpSpreadGak.CustomCellSetCheck(intRow, COL_Title2, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, _
                           Me.chkDisp.Checked, False)
                ' The CType assumes CustomCellSetCheck has just installed a CustomCheckBoxCellType
                ' on this cell; any other cell type would make the cast throw
                ' InvalidCastException.
                CType(Me.FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title2).CellType, ComSpread.CustomCheckBoxCellType).ChangeBackColor = False

            Else
                Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title2, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, _
                           "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

            End If
        Else

            Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title2, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, _
                            "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
        End If

        '評定区分
        Me.FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title2).Tag = HyokaHyoteiKbn


        '観点
        Select Case _ExecMode

            Case 起動モード.通知表

                ' Under setting S21 only the value "2" looks at the viewpoint code. There, a real
                ' viewpoint (KantenCd other than -1) is aligned to the top of the cell, while
                ' every other combination is vertically centred.
                Select Case _TC_PRINT_DEFAULT_AYUMI.S21
                    Case "1"
                        Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title3, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, _
"ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

                    Case "2"
                        If KantenCd = -1 Then
                            Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title3, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, _
            "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

                        Else
                            Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title3, CellHorizontalAlignment.Left, CellVerticalAlignment.Top, TextOrientation.TextHorizontal, True, True, _
           "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                        End If

                    Case Else    '"0"
                        Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title3, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, _
           "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

                End Select

            ' In 指導要録 mode both branches give the same left-aligned, vertically centred text cell
            ' whatever the value of KantenCd.
            Case 起動モード.指導要録
                If KantenCd = -1 Then
                    Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title3, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, _
   "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)

                Else
                    Me.FpSpreadGak.CustomCellSetText(intRow, COL_Title3, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, _
  "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
                End If

        End Select

        ' The viewpoint name is displayed, while the tag keeps the numeric viewpoint code passed
        ' through gfncEmptyCnvInt, the same way the subject code is tagged in COL_Title1.
        Me.FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title3).Value = KantenNm
        '観点
        Me.FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title3).Tag = ComShare.clsUtil.gfncEmptyCnvInt(KantenCd)

        'チェンジカラー
        Me.FpSpreadGak.ActiveSheet.Cells(intRow, COL_Title1, intRow, COL_Title3).BackColor = CLR_Cha
        ' The colour is applied to the same row index in FpSpreadR, which again relies on the rows
        ' of FpSpreadR lining up with those of FpSpreadGak.
        Me.FpSpreadR.ActiveSheet.Cells(intRow, COL_R_1, intRow, COL_R_5).BackColor = CLR_Cha

        ' A rating row ends a subject block. Both spreads get a separator line under the data
        ' columns, and the subject title cell is merged from SubjectStaRow down to this row. For
        ' example, with SubjectStaRow 10 and intRow 13 the row span is 4, so SubjectStaRow must
        ' not be below intRow.
        If HyokaHyoteiKbn = HYOTEI_KBN Then
            '行の区切り線
            Me.FpSpreadGak.CustomCellSetLineOnly(intRow, COL_Title3 + 1, intRow, Me.FpSpreadGak.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            ' Only the last of the four edge flags is set, so a single 1-pixel black edge is drawn
            ' across the five R columns, matching the line drawn in FpSpreadGak.
            Me.FpSpreadR.CustomCellSetLineOnly(intRow, COL_R_1, intRow, COL_R_5, Color.Black, 1, False, False, False, True)

            Me.FpSpreadGak.ActiveSheet.Cells(SubjectStaRow, COL_Title1).RowSpan = intRow - SubjectStaRow + 1
        End If

    End Sub

#End Region
End Class
