' Fills a student list for the class in ComShare.GL.clsGlobal.G_ClassId into four spread sheets,
' and switches which of two of those sheets is visible. ProcSearch clears and rebuilds the sheets,
' then takes one of two paths on G_Gaki: for any value other than 9 it writes the current term's
' activity entries and summaries into FpSpread1, and in 通知表 mode also the copy data into
' FpSpread3; for 9 it writes summaries for terms 1, 2, 3 and 9 into FpSpread2 and FpSpread4. The
' same row index is used on every sheet, so a student sits on the same row in each. After filling,
' it draws grid lines, stores background colours, runs the tab and spread controls, and sets focus
' in Finally. CopyModeSwitch and the focus logic both read rdbGaki1 to choose between FpSpread2
' and FpSpread4.
Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC
#Region "定数宣言"

#End Region

    '''--------------------------------------------------------------------------------
    ''' <summary>一覧を検索して表示します</summary>
    ''' <param name="Reason">表示理由（フォームの状態）</param>
    '''--------------------------------------------------------------------------------
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray [params]() As Object)
        ' _LoadFlag is True for the whole rebuild, and the Finally block always sets it back to
        ' False, even when an exception escapes; there is no Catch, so errors still reach the
        ' caller after focus is set.
        Try
            '再検索
            _LoadFlag = True

            'スプレッドクリア
            Call ResetSpread()

            '列の設定
            Call HeaderCellSetInfo()

            'スプレット明細行色設定
            FpSpread1_Sheet1.AlternatingRows(0).BackColor = ComShare.CS.clsCst.Color_Alternate
            ' FpSpread2 to FpSpread4 get the same alternating row colour as FpSpread1, even though
            ' each call fills only some of them below.
            FpSpread2_Sheet1.AlternatingRows(0).BackColor = ComShare.CS.clsCst.Color_Alternate
            FpSpread3_Sheet1.AlternatingRows(0).BackColor = ComShare.CS.clsCst.Color_Alternate
            FpSpread4_Sheet1.AlternatingRows(0).BackColor = ComShare.CS.clsCst.Color_Alternate

            '列の設定
            Call DetailCellSetInfo()

            ' Data rows start just below the ROW_Title3 header row, and this one counter indexes
            ' every sheet, so FpSpread1 and FpSpread3 (or FpSpread2 and FpSpread4) stay
            ' row-aligned.
            Dim INT_ROWCount As Integer = ROW_Title3 + 1    '行
            Dim cls As ComClass.JD_BASE
            For Each cls In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
                ' A student is skipped only when all three hold: the checkbox is on, the panel is
                ' shown, and TenFlg is 1. Skipped students do not advance INT_ROWCount, so the
                ' remaining students close up with no blank rows.
                If (chkTenFlg.Checked AndAlso pnlDisp.Visible AndAlso cls.TenFlg = 1) Then
                    '児童の表示のみを行う場合は飛ばす
                Else
                    ' This branch decides which sheets are written: any G_Gaki other than 9 fills
                    ' FpSpread1 (and FpSpread3), while 9 fills FpSpread2 and FpSpread4 with
                    ' several terms at once.
                    If (ComShare.GL.clsGlobal.G_Gaki <> 9) Then

                        ' Each pair is filled by the matching G_TC.Set...Combo call from the row's
                        ' current value, then becomes that row's own combo Items and ItemData, so
                        ' the lists are rebuilt for every student.
                        Dim R_Gkatsu() As String = Nothing      '正式名
                        Dim R_GkatsuC() As String = Nothing     '略式名
                        Dim R_Jkatsu() As String = Nothing
                        Dim R_JkatsuC() As String = Nothing
                        Dim R_Ckatsu() As String = Nothing
                        Dim R_CkatsuC() As String = Nothing
                        Dim R_Gyoji() As String = Nothing
                        Dim R_GyojiC() As String = Nothing
                        Dim clsInfo As ComClass.JD_INFO

                        ' The MeiboNo cell's Tag carries the whole JD_BASE record and the name
                        ' cell's Tag carries JidoId, so a row can be mapped back to its student
                        ' from the sheet alone.
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_MeiboNo).Value = ComShare.clsUtil.gfncEmptyCnvInt(cls.MeiboNo)
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_MeiboNo).Tag = cls

                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Value = cls.Name
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Tag = cls.JidoId

                        ' The detail record is looked up by the current G_Gaki and the student's
                        ' JidoId; its fields supply every remaining column of this row.
                        clsInfo = C_CL.L_JD_INFO.FindData(ComShare.GL.clsGlobal.G_Gaki, cls.JidoId)

                        ' When chkDisp is checked, the combo item lists are not replaced and only
                        ' the cell Value is assigned. When it is unchecked, each combo cell gets
                        ' lists built around this student's current value.
                        If Not chkDisp.Checked Then
                            'G活動表示
                            ComDB.DBGlobal.G_TC.SetGkatsuCombo(R_Gkatsu, R_GkatsuC, clsInfo.Gkatsu)
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Gkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = R_Gkatsu
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Gkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = R_GkatsuC
                        End If
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Gkatsu).Value = clsInfo.Gkatsu

                        If Not chkDisp.Checked Then
                            'J活動表示
                            ComDB.DBGlobal.G_TC.SetJkatsuCombo(R_Jkatsu, R_JkatsuC, clsInfo.Jkatsu)
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Jkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = R_Jkatsu
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Jkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = R_JkatsuC
                        End If
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Jkatsu).Value = clsInfo.Jkatsu

                        If Not chkDisp.Checked Then
                            '学級活動表示
                            ComDB.DBGlobal.G_TC.SetCkatsuCombo(R_Ckatsu, R_CkatsuC, clsInfo.Ckatsu)
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Ckatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = R_Ckatsu
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Ckatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = R_CkatsuC
                        End If
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Ckatsu).Value = clsInfo.Ckatsu

                        If Not chkDisp.Checked Then
                            '行事表示
                            ComDB.DBGlobal.G_TC.SetGyojiCombo(R_Gyoji, R_GyojiC, clsInfo.Gyoji)
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Gyoji).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = R_Gyoji
                            CType(FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Gyoji).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = R_GyojiC
                        End If
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_Gyoji).Value = clsInfo.Gyoji

                        'G活動集約
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_GkatsuM).Value = clsInfo.GkatsuM
                        'J活動集約
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_JkatsuM).Value = clsInfo.JkatsuM
                        '学級活動集約
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_CkatsuM).Value = clsInfo.CkatsuM
                        '行事集約
                        FpSpread1_Sheet1.Cells(INT_ROWCount, COL_GyojiM).Value = clsInfo.GyojiM

                        '所見コピー用データ
                        If (_ExecMode = 起動モード.通知表) Then
                            ' FpSpread3 repeats FpSpread1's identity columns with the same column
                            ' constants and Tags, plus the TSyoken text; this happens only in 通知表
                            ' mode.
                            FpSpread3_Sheet1.Cells(INT_ROWCount, COL_MeiboNo).Value = ComShare.clsUtil.gfncEmptyCnvInt(cls.MeiboNo)
                            FpSpread3_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Value = cls.Name
                            FpSpread3_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Tag = cls.JidoId
                            FpSpread3_Sheet1.Cells(INT_ROWCount, COL_MeiboNo).Tag = cls
                            FpSpread3_Sheet1.Cells(INT_ROWCount, COL_TSyoken).Value = clsInfo.TSyoken
                        End If

                        ' In 通知表 mode a transfer student who was not skipped is still listed. The
                        ' whole row, from COL_MeiboNo to the last column, is tinted CLR_TenFlg and
                        ' locked on both FpSpread1 and FpSpread3.
                        If (_ExecMode = 起動モード.通知表 AndAlso cls.TenFlg = 1) Then
                            '転入転出者の場合は背景色を代える
                            FpSpread1_Sheet1.Cells(INT_ROWCount, COL_MeiboNo, INT_ROWCount, FpSpread1_Sheet1.ColumnCount - 1).BackColor = CLR_TenFlg
                            FpSpread1_Sheet1.Cells(INT_ROWCount, COL_MeiboNo, INT_ROWCount, FpSpread1_Sheet1.ColumnCount - 1).Locked = True
                            If (_ExecMode = 起動モード.通知表) Then
                                FpSpread3_Sheet1.Cells(INT_ROWCount, COL_MeiboNo, INT_ROWCount, FpSpread3_Sheet1.ColumnCount - 1).BackColor = CLR_TenFlg
                                FpSpread3_Sheet1.Cells(INT_ROWCount, COL_MeiboNo, INT_ROWCount, FpSpread3_Sheet1.ColumnCount - 1).Locked = True
                            End If
                        End If
                    Else

                        ' In this branch FpSpread1 and FpSpread3 stay empty; only the name columns
                        ' of FpSpread2 and FpSpread4 are written here, and the term loop fills the
                        ' summary columns.
                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_MeiboNo).Value = ComShare.clsUtil.gfncEmptyCnvInt(cls.MeiboNo)
                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Value = cls.Name
                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Tag = cls.JidoId

                        FpSpread4_Sheet1.Cells(INT_ROWCount, COL_MeiboNo).Value = ComShare.clsUtil.gfncEmptyCnvInt(cls.MeiboNo)
                        FpSpread4_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Value = cls.Name
                        FpSpread4_Sheet1.Cells(INT_ROWCount, COL_JidoNm).Tag = cls.JidoId
                        Dim i As Integer    '学期カウント
                        Dim clsJd As ComClass.JD_INFO
                        ' The condition passes only for 1, 2, 3 and 9, so there are four lookups
                        ' per student. For example, i = 5 fails both i < 4 and i > 8 and is
                        ' skipped.
                        For i = 1 To 9
                            If (i < 4 OrElse i > 8) Then
                                clsJd = C_CL.L_JD_INFO.FindData(i, cls.JidoId)
                                Select Case i
                                    Case 1
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GkatsuM1).Value = clsJd.GkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JkatsuM1).Value = clsJd.JkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_CkatsuM1).Value = clsJd.CkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GyojiM1).Value = clsJd.GyojiM
                                    Case 2
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GkatsuM2).Value = clsJd.GkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JkatsuM2).Value = clsJd.JkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_CkatsuM2).Value = clsJd.CkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GyojiM2).Value = clsJd.GyojiM
                                    Case 3
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GkatsuM3).Value = clsJd.GkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JkatsuM3).Value = clsJd.JkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_CkatsuM3).Value = clsJd.CkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GyojiM3).Value = clsJd.GyojiM
                                        ' The term 3 values are written before this check, so they
                                        ' stay visible. The cells only become read-only and leave
                                        ' the Tab order when Gakisei differs from the ID of 三学期制.
                                        If (ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei <> ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)) Then
                                            '一年が２学期制の場合は、使用不能とする
                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GkatsuM3).Locked = True
                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JkatsuM3).Locked = True
                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_CkatsuM3).Locked = True
                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GyojiM3).Locked = True

                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GkatsuM3).TabStop = False
                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JkatsuM3).TabStop = False
                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_CkatsuM3).TabStop = False
                                            FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GyojiM3).TabStop = False
                                        End If
                                    ' Term 9 is the only term also written to FpSpread4, into its
                                    ' 9A columns, so FpSpread4 shows the same four summaries as
                                    ' FpSpread2's term 9 columns.
                                    Case 9
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GkatsuM9).Value = clsJd.GkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_JkatsuM9).Value = clsJd.JkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_CkatsuM9).Value = clsJd.CkatsuM
                                        FpSpread2_Sheet1.Cells(INT_ROWCount, COL_GyojiM9).Value = clsJd.GyojiM

                                        FpSpread4_Sheet1.Cells(INT_ROWCount, COL_GkatsuM9A).Value = clsJd.GkatsuM
                                        FpSpread4_Sheet1.Cells(INT_ROWCount, COL_JkatsuM9A).Value = clsJd.JkatsuM
                                        FpSpread4_Sheet1.Cells(INT_ROWCount, COL_CkatsuM9A).Value = clsJd.CkatsuM
                                        FpSpread4_Sheet1.Cells(INT_ROWCount, COL_GyojiM9A).Value = clsJd.GyojiM
                                End Select
                            End If
                        Next
                    End If
                    ' Advances once for every student that was not skipped, in either branch.
                    INT_ROWCount += 1   '行
                End If
            Next

            '罫線表示(ここで罫線を一気にやるのが一番速い)
            Dim INT_ROW As Integer
            Dim INT_COL As Integer

            Dim INT_ROW1 As Integer
            Dim INT_COL13 As Integer


            ' Grid lines are drawn once, after all rows are filled. They cover each sheet's full
            ' RowCount rather than INT_ROWCount, and only the sheets this branch filled.
            If (ComShare.GL.clsGlobal.G_Gaki <> 9) Then

                For INT_ROW = (ROW_Title3 + 1) To FpSpread1_Sheet1.RowCount - 1
                    ' INT_ROW - ROW_Title3 is the 1-based data row number, so a row-wide line goes
                    ' after every fifth student and on the last row. If ROW_Title3 were 2, rows 7,
                    ' 12, 17 and the final row would get one.
                    If (INT_ROW - ROW_Title3) Mod 5 = 0 OrElse INT_ROW = FpSpread1_Sheet1.RowCount - 1 Then
                        FpSpread1.CustomCellSetLineOnly(INT_ROW, COL_MeiboNo, INT_ROW, FpSpread1_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, False, False, True)
                    End If
                Next

                ' Every column except COL_MeiboNo gets a line running from the first data row to
                ' the last row, which separates the columns within the data area.
                For INT_COL = COL_MeiboNo To FpSpread1_Sheet1.ColumnCount - 1
                    If INT_COL <> COL_MeiboNo Then
                        FpSpread1.CustomCellSetLineOnly(ROW_Title3 + 1, INT_COL, FpSpread1_Sheet1.RowCount - 1, INT_COL, System.Drawing.Color.Black, 1, False, False, True, False)
                    End If
                Next

                ' FpSpread3 gets lines only in 通知表 mode, the only mode in which it was filled
                ' above.
                If (_ExecMode = 起動モード.通知表) Then
                    For INT_ROW = (ROW_Title3 + 1) To FpSpread3_Sheet1.RowCount - 1
                        If (INT_ROW - ROW_Title3) Mod 5 = 0 OrElse INT_ROW = FpSpread3_Sheet1.RowCount - 1 Then
                            FpSpread3.CustomCellSetLineOnly(INT_ROW, COL_MeiboNo, INT_ROW, FpSpread3_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, False, False, True)
                        End If
                    Next

                    For INT_COL = COL_MeiboNo To FpSpread3_Sheet1.ColumnCount - 1
                        If INT_COL <> COL_MeiboNo Then
                            FpSpread3.CustomCellSetLineOnly(ROW_Title3 + 1, INT_COL, FpSpread3_Sheet1.RowCount - 1, INT_COL, System.Drawing.Color.Black, 1, False, False, True, False)
                        End If
                    Next
                End If
            Else

                ' FpSpread4 uses FpSpread2's RowCount for both the loop bound and the last-row
                ' test, so the two sheets are expected to have the same number of rows.
                For INT_ROW1 = (ROW_Title3 + 1) To FpSpread2_Sheet1.RowCount - 1
                    If (INT_ROW1 - ROW_Title3) Mod 5 = 0 OrElse INT_ROW1 = FpSpread2_Sheet1.RowCount - 1 Then
                        FpSpread2.CustomCellSetLineOnly(INT_ROW1, COL_MeiboNo, INT_ROW1, FpSpread2_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, False, False, True)
                        FpSpread4.CustomCellSetLineOnly(INT_ROW1, COL_MeiboNo, INT_ROW1, FpSpread4_Sheet1.ColumnCount - 1, System.Drawing.Color.Black, 1, False, False, False, True)
                    End If
                Next

                For INT_COL13 = COL_MeiboNo To FpSpread2_Sheet1.ColumnCount - 1
                    If INT_COL13 <> COL_MeiboNo Then
                        FpSpread2.CustomCellSetLineOnly(ROW_Title3 + 1, INT_COL13, FpSpread2_Sheet1.RowCount - 1, INT_COL13, System.Drawing.Color.Black, 1, False, False, True, False)
                    End If
                Next

                ' Column lines for FpSpread4 are bounded by FpSpread4's own ColumnCount, not
                ' FpSpread2's.
                For INT_COL13 = COL_MeiboNo To FpSpread4_Sheet1.ColumnCount - 1
                    If INT_COL13 <> COL_MeiboNo Then
                        FpSpread4.CustomCellSetLineOnly(ROW_Title3 + 1, INT_COL13, FpSpread4_Sheet1.RowCount - 1, INT_COL13, System.Drawing.Color.Black, 1, False, False, True, False)
                    End If
                Next
            End If

            'スプレッドの背景色を保存
            FpSpread1.CustomSaveBackColorAll()
            ' The colours are stored after the CLR_TenFlg tinting and the grid drawing, so what is
            ' stored includes the transfer-row tint.
            FpSpread2.CustomSaveBackColorAll()
            FpSpread3.CustomSaveBackColorAll()
            FpSpread4.CustomSaveBackColorAll()

            'タブの制御
            Call ControlTab()
            'SPの編集制御
            Call ControlSpread()

            _LoadFlag = True

            '通知表所見の場合のみSPREAD1のフォーカスをトップにする
            If ComShare.GL.clsGlobal.G_Gaki <> 9 Then
                ' In 通知表 mode FpSpread3 is scrolled to its top-left before FpSpread1. In the other
                ' branch, the sheet scrolled is the one that rdbGaki1 makes visible in
                ' CopyModeSwitch.
                If (_ExecMode = 起動モード.通知表) Then
                    FpSpread3.CustomSetLeftTopCell(True)
                End If
                FpSpread1.CustomSetLeftTopCell(True)
            Else
                If rdbGaki1.Checked = True Then
                    FpSpread2.CustomSetLeftTopCell(True)
                Else
                    FpSpread4.CustomSetLeftTopCell(True)
                End If
            End If
        Finally
            ' The flag is cleared first, so the focus changes below run with _LoadFlag False.
            _LoadFlag = False

            '通知表所見の場合のみタブにフォーカスをセット
            If (_ExecMode = 起動モード.通知表) Then
                ' TabControl1 gets focus first. When G_Gaki is not 9, ControlFocus runs afterwards
                ' and decides the final focus target in 通知表 mode.
                TabControl1.Focus()
            End If

            ' For G_Gaki other than 9, the 児童情報 and 指導要録 modes focus FpSpread1 directly; any other
            ' mode gets no further focus change here.
            If ComShare.GL.clsGlobal.G_Gaki <> 9 Then
                Select Case _ExecMode
                    Case 起動モード.児童情報, 起動モード.指導要録
                        FpSpread1.Focus()
                    Case 起動モード.通知表
                        Call ControlFocus()
                End Select
            Else
                If rdbGaki1.Checked = True Then
                    FpSpread2.Focus()
                Else
                    FpSpread4.Focus()
                End If
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Shows exactly one of FpSpread2 and FpSpread4, according to rdbGaki1. ProcSearch reads the
    ''' same radio when choosing which of them to scroll and focus, so the visible sheet is also the
    ''' focused one.
    ''' </summary>
    Private Sub CopyModeSwitch()
        If rdbGaki1.Checked = True Then
            FpSpread2.Visible = True
            FpSpread4.Visible = False
        Else
            FpSpread2.Visible = False
            FpSpread4.Visible = True
        End If
    End Sub

End Class
