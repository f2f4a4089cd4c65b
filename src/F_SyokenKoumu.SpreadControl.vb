' Controls the grid's editing behaviour and builds the table that printing reads, for whichever
' mode (_ExecMode) and data kind (DataType) the form was opened with. ControlSpread locks or
' unlocks the data cells from the chkDisp checkbox, and SetMeyasu and SetMeyasuClear keep
' lblMeyasu showing the active cell's character count. PasteJidoInfo joins up to four texts into
' one cell value. GetPrintData walks the class members from C_CL and writes one DataRow per
' member, with header labels chosen by mode and data kind and text taken from per-term records for
' terms 1 to 3 (and 9 in 指導要録 mode). The same flags (_ExecMode, DataType, _G3KANTEN, _DISP1) and
' the globals G_Nen and G_Gaki decide both which cells ControlSpread skips and which columns
' GetPrintData creates and fills, so a change to one condition usually needs the matching change
' elsewhere.
Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

#Region "プロパティ"

#End Region

#Region "Spreadコントロール関連"

    ''' <summary>
    ''' Spreadコントロールの制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSpread()

        ' When chkDisp is checked the grid leaves permanent edit mode, and the loop below locks
        ' the same cells, so the checkbox acts as a view-only switch.
        Me.FpSpread1.EditModePermanent = Not Me.chkDisp.Checked
        Me.FpSpread1.RightClickCellMoveNotFlg = Me.chkDisp.Checked
        Me.FpSpread1.PasteFromExcel = True

        ' Starts at row 1, so row 0 is never locked or unlocked here. Each row from 1 on must
        ' carry a JD_BASE in the Tag of column 0, because Info.TenFlg is read without a Nothing
        ' check.
        For rowIndex As Integer = 1 To Me.FpSpread1_Sheet1.RowCount - 1

            Dim Info As ComClass.JD_BASE = Me.FpSpread1_Sheet1.Cells(rowIndex, 0).Tag

            '指導要録以外(通知表)の時は、転居生は入力不可能
            If _ExecMode <> 起動モード.指導要録 AndAlso Info.TenFlg = 1 Then
                ' Skipped rows keep whatever Locked state they already had, so in modes other than
                ' 指導要録 the checkbox never changes them.
                Continue For
            End If

            ' Only columns 2 to 10 follow the checkbox. Columns 0 and 1 are left alone.
            For colIndex As Integer = 2 To 10
                ' With 外国語活動, no three-viewpoint mode and _DISP1 on, columns 2 to 9 are skipped,
                ' so only column 10 is locked or unlocked.
                If DataType = データ種別.外国語活動 AndAlso _G3KANTEN = False AndAlso _DISP1 = True Then
                    If colIndex >= 2 AndAlso colIndex <= 9 Then
                        Continue For
                    End If
                End If
                ' In 通知表 mode, with 外国語活動 in three-viewpoint mode and G_Nen below 5, columns 2, 4
                ' and 6 keep their state. For example, column 3 follows the checkbox but column 4
                ' does not.
                If DataType = データ種別.外国語活動 AndAlso _G3KANTEN = True AndAlso ComShare.GL.clsGlobal.G_Nen < 5 AndAlso _ExecMode = 起動モード.通知表 Then
                    Select Case colIndex
                        Case 2, 4, 6
                            Continue For
                    End Select
                End If
                ' Locked mirrors the checkbox: checked means the cell cannot be edited.
                Me.FpSpread1_Sheet1.Cells(rowIndex, colIndex).Locked = Me.chkDisp.Checked
            Next

        Next

    End Sub

    ''' <summary>
    ''' Appends each non-empty JidoValue to AyumiValue, with vbNewLine only between non-empty parts,
    ''' so there is never a leading or doubled separator. For example, ("", "A", "", "B") gives "A",
    ''' then "A" &amp; newline &amp; "B". If every argument is empty the result is the unchanged
    ''' AyumiValue, which may be Nothing.
    ''' </summary>
    Private Function PasteJidoInfo(ByVal AyumiValue As String, ByVal JidoValue1 As String, ByVal JidoValue2 As String, ByVal JidoValue3 As String) As String

        Dim PasteValue As String = AyumiValue

        If Not String.IsNullOrEmpty(JidoValue1) Then
            If Not String.IsNullOrEmpty(PasteValue) Then PasteValue &= vbNewLine
            PasteValue &= JidoValue1
        End If

        If Not String.IsNullOrEmpty(JidoValue2) Then
            If Not String.IsNullOrEmpty(PasteValue) Then PasteValue &= vbNewLine
            PasteValue &= JidoValue2
        End If

        If Not String.IsNullOrEmpty(JidoValue3) Then
            If Not String.IsNullOrEmpty(PasteValue) Then PasteValue &= vbNewLine
            PasteValue &= JidoValue3
        End If

        Return PasteValue

    End Function

    ''' <summary>
    ''' 目安文字数を0にする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetMeyasuClear()
        ' Uses the same 文字 suffix as SetMeyasu, so the label format stays the same after clearing.
        Me.lblMeyasu.Text = "0文字"
    End Sub

    ''' <summary>
    ''' 目安文字数のセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetMeyasu()
        ' Removes the vbNewLine sequences before counting, so line breaks are not counted: "ab",
        ' newline, "c" shows 3文字. This needs an active cell on the active sheet.
        Me.lblMeyasu.Text = Me.FpSpread1.ActiveSheet.ActiveCell.Text.Replace(vbNewLine, "").Length.ToString & "文字"
    End Sub

#End Region

#Region "印刷データ取り込み関連"


    ''' <summary>
    ''' 印刷制御データの取り込み
    ''' </summary>
    ''' <returns>データテーブル</returns>
    ''' <remarks></remarks>
    Public Function GetPrintData(ByVal TC_PRINT_KENIN As ComTeacher.TC_PRINT_DEFAULT) As DataTable

        ' Builds the print table: a fixed set of string columns, optional Kenin and Kanten/Hojo
        ' columns, then one row per class member. Columns that no branch writes for the current
        ' mode and data kind stay DBNull in every row.
        Dim cMeibo As ComClass.JD_BASE

        Dim Kanten1 As ComSys.SY_KANTEN
        Dim Kanten2 As ComSys.SY_KANTEN
        Dim Kanten3 As ComSys.SY_KANTEN

        Dim Info3 As ComClass.JD_AYUMI_JIDO
        Dim L_JD_INFO As ComClass.JD_INFO

        Dim WorkRowRecord As DataRow

        ' Every column is a string except blnTen, which is Boolean.
        Dim RecordTable As New DataTable
        RecordTable.Columns.Add("Title", Type.GetType("System.String"))
        RecordTable.Columns.Add("ClassName", Type.GetType("System.String"))
        RecordTable.Columns.Add("OutputDate", Type.GetType("System.String"))
        RecordTable.Columns.Add("GakkiName1", Type.GetType("System.String"))
        RecordTable.Columns.Add("GakkiName2", Type.GetType("System.String"))
        RecordTable.Columns.Add("GakkiName3", Type.GetType("System.String"))
        RecordTable.Columns.Add("GakkiName", Type.GetType("System.String"))
        RecordTable.Columns.Add("Title1", Type.GetType("System.String"))
        RecordTable.Columns.Add("Title2", Type.GetType("System.String"))
        RecordTable.Columns.Add("MeiboNo", Type.GetType("System.String"))
        RecordTable.Columns.Add("JidoNm", Type.GetType("System.String"))
        RecordTable.Columns.Add("HYOKA1", Type.GetType("System.String"))
        RecordTable.Columns.Add("HYOKA2", Type.GetType("System.String"))
        RecordTable.Columns.Add("HYOKA3", Type.GetType("System.String"))
        RecordTable.Columns.Add("HYOKA", Type.GetType("System.String"))
        RecordTable.Columns.Add("DATA1", Type.GetType("System.String"))
        RecordTable.Columns.Add("DATA2", Type.GetType("System.String"))
        RecordTable.Columns.Add("DATA3", Type.GetType("System.String"))
        RecordTable.Columns.Add("DATA4", Type.GetType("System.String"))

        ' The Kenin columns exist only when a TC_PRINT_KENIN is passed. The block near the end
        ' writes them under the same test, and writing a column that was not added would throw.
        If TC_PRINT_KENIN IsNot Nothing Then
            RecordTable.Columns.Add("Kenin1", Type.GetType("System.String"))
            RecordTable.Columns.Add("Kenin2", Type.GetType("System.String"))
            RecordTable.Columns.Add("Kenin3", Type.GetType("System.String"))
            RecordTable.Columns.Add("Kenin4", Type.GetType("System.String"))
            RecordTable.Columns.Add("Kenin5", Type.GetType("System.String"))
        End If

        ' Kanten0-2 and Hojo0-2 are added only under this condition. The writes further down use
        ' narrower conditions inside it, and they must stay inside it or assigning to the missing
        ' column fails.
        If _ExecMode = 起動モード.通知表 AndAlso DataType = データ種別.外国語活動 AndAlso _DISP1 = True AndAlso ComShare.GL.clsGlobal.G_Nen < 5 Then
            For i As Integer = 0 To 2
                RecordTable.Columns.Add("Kanten" & i.ToString, Type.GetType("System.String"))
                RecordTable.Columns.Add("Hojo" & i.ToString, Type.GetType("System.String"))
            Next
        End If

        RecordTable.Columns.Add("HYOKAKOMOKU", Type.GetType("System.String"))
        RecordTable.Columns.Add("blnTen", Type.GetType("System.Boolean"))
        RecordTable.Columns.Add("Gakki", Type.GetType("System.String"))
        RecordTable.Columns.Add("Kidou", Type.GetType("System.String"))

        ' One output row per JD_BASE that FindList returns for the current class id, in that
        ' list's order.
        For Each cMeibo In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)

            '通知表の時にチェックボックスによる選択
            If chkTenFlg.Checked = True Then
                ' With chkTenFlg checked, members with TenFlg = 1 are left out entirely. Otherwise
                ' they are included and marked through blnTen.
                If cMeibo.TenFlg = 1 Then
                    Continue For
                End If
            End If

            WorkRowRecord = RecordTable.NewRow()
            WorkRowRecord("ClassName") = String.Format("{0} 年 {1} 組", ComShare.clsUtil.gfncEmptyCnvInt(C_CL.D_CL_INFO.Nen), C_CL.D_CL_INFO.Kumi)
            ' Month and day are zero-padded to two digits, so month 3 and day 7 print as 03 and
            ' 07.
            WorkRowRecord("OutputDate") = "出力日:" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"c), Now.Day.ToString.PadLeft(2, "0"c))

            If cMeibo.TenFlg = 1 Then
                WorkRowRecord("blnTen") = True
            Else
                WorkRowRecord("blnTen") = False
            End If

            ' G_Gaki 9 gets a fixed full-year label. Any other value is looked up through the
            ' teacher's Gakisei, and the lookup result is used without a Nothing check.
            If ComShare.GL.clsGlobal.G_Gaki = 9 Then
                WorkRowRecord("Gakki") = "年　間"
            Else
                WorkRowRecord("Gakki") = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.clsGlobal.G_Gaki).NmGaki
            End If

            ' Header labels depend on mode and then data kind. A combination not listed here, such
            ' as 特別活動の記録 in 指導要録 mode, leaves Title and the GakkiName columns DBNull.
            Select Case _ExecMode
                Case 起動モード.通知表
                    '*****************************************************************
                    '*　通知表
                    '*****************************************************************
                    Select Case DataType
                        Case データ種別.総合所見
                            WorkRowRecord("Title") = "総合所見"
                            WorkRowRecord("GakkiName1") = "総合所見" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                            WorkRowRecord("GakkiName2") = "総合所見" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                            WorkRowRecord("GakkiName3") = "総合所見" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                            WorkRowRecord("GakkiName") = "総合所見"
                            WorkRowRecord("Kidou") = "総合所見"

                        Case データ種別.総合的な学習の記録
                            WorkRowRecord("Title") = "総合的な学習の時間の記録"
                            WorkRowRecord("GakkiName1") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                            WorkRowRecord("GakkiName2") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                            WorkRowRecord("GakkiName3") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                            WorkRowRecord("Title1") = "学習活動"
                            WorkRowRecord("Title2") = "観点"
                            WorkRowRecord("GakkiName") = "評価"
                            WorkRowRecord("Kidou") = "総合的な学習の記録"

                        Case データ種別.外国語活動
                            ' The three viewpoint records come from GetKanten codes 11, 12 and 13.
                            ' The Hojo lookups below use the same codes, so Kanten0 pairs with
                            ' Hojo0, and so on. The results are dereferenced directly, so each
                            ' lookup must find a record.
                            Kanten1 = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(11, 0))
                            Kanten2 = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(12, 0))
                            Kanten3 = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(13, 0))

                            WorkRowRecord("Title") = "外国語活動の記録"
                            WorkRowRecord("GakkiName1") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                            WorkRowRecord("GakkiName2") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                            WorkRowRecord("GakkiName3") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                            WorkRowRecord("Title1") = Kanten1.KantenSeiNm
                            WorkRowRecord("Title2") = Kanten2.KantenSeiNm
                            WorkRowRecord("GakkiName") = Kanten3.KantenSeiNm
                            WorkRowRecord("Kidou") = "外国語活動"

                            ' Outside three-viewpoint mode with _DISP1 on, the third viewpoint
                            ' title is replaced by 評価. Below grade 5 the short viewpoint names are
                            ' also written into Kanten0-2. This condition is a subset of the one
                            ' that created those columns.
                            If _G3KANTEN = False AndAlso _DISP1 = True Then
                                WorkRowRecord("GakkiName") = "評価"
                                If ComShare.GL.clsGlobal.G_Nen < 5 Then
                                    WorkRowRecord("Kanten0") = Kanten1.KantenRkNm
                                    WorkRowRecord("Kanten1") = Kanten2.KantenRkNm
                                    WorkRowRecord("Kanten2") = Kanten3.KantenRkNm
                                End If
                            End If
                        Case データ種別.道徳
                            WorkRowRecord("Title") = "道徳"
                            WorkRowRecord("GakkiName1") = "道徳" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                            WorkRowRecord("GakkiName2") = "道徳" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                            WorkRowRecord("GakkiName3") = "道徳" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                            WorkRowRecord("GakkiName") = "学習状況及び道徳性に係る成長の様子"
                            WorkRowRecord("Kidou") = "道徳"
                        Case データ種別.特別活動の記録
                            WorkRowRecord("Title") = "特別活動の記録"
                            WorkRowRecord("GakkiName") = "活動のようす"
                            WorkRowRecord("Kidou") = "特別活動の記録"
                    End Select

                Case 起動モード.指導要録
                    '*****************************************************************
                    '*　指導要録
                    '*****************************************************************
                    Select Case DataType
                        Case データ種別.総合所見
                            WorkRowRecord("Title") = "総合所見"
                            ' In 指導要録 mode the per-term headings are left empty rather than
                            ' DBNull.
                            WorkRowRecord("GakkiName1") = String.Empty
                            WorkRowRecord("GakkiName2") = String.Empty
                            WorkRowRecord("GakkiName3") = String.Empty
                            WorkRowRecord("GakkiName") = "総合所見"
                            WorkRowRecord("Kidou") = "指導要録"

                        Case データ種別.総合的な学習の記録
                            WorkRowRecord("Title") = "総合的な学習の時間の記録"
                            WorkRowRecord("GakkiName1") = String.Empty
                            WorkRowRecord("GakkiName2") = String.Empty
                            WorkRowRecord("GakkiName3") = String.Empty
                            WorkRowRecord("Title1") = "学習活動"
                            WorkRowRecord("Title2") = "観点"
                            WorkRowRecord("GakkiName") = "評価"
                            WorkRowRecord("Kidou") = "総合的な学習の記録"

                        Case データ種別.外国語活動
                            Kanten1 = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(11, 0))
                            Kanten2 = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(12, 0))
                            Kanten3 = ComDB.DBGlobal.G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(13, 0))

                            WorkRowRecord("Title") = "外国語活動の記録"
                            WorkRowRecord("GakkiName1") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                            WorkRowRecord("GakkiName2") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                            WorkRowRecord("GakkiName3") = "評価" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"

                            WorkRowRecord("Title1") = Kanten1.KantenSeiNm
                            WorkRowRecord("Title2") = Kanten2.KantenSeiNm
                            WorkRowRecord("GakkiName") = Kanten3.KantenSeiNm
                            WorkRowRecord("Title1") = Kanten1.KantenSeiNm
                            WorkRowRecord("Title2") = Kanten2.KantenSeiNm
                            WorkRowRecord("GakkiName") = Kanten3.KantenSeiNm
                            ' Same override as in 通知表 mode, but no Kanten columns are written,
                            ' since they are only created for 通知表.
                            If _G3KANTEN = False AndAlso _DISP1 = True Then
                                WorkRowRecord("GakkiName") = "評価"
                            End If
                            WorkRowRecord("Kidou") = "外国語活動"

                        Case データ種別.道徳
                            WorkRowRecord("Title") = "特別の教科　道徳"
                            WorkRowRecord("GakkiName1") = "道徳" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 1).NmGaki & "】"
                            WorkRowRecord("GakkiName2") = "道徳" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 2).NmGaki & "】"
                            WorkRowRecord("GakkiName3") = "道徳" & "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, 3).NmGaki & "】"
                            WorkRowRecord("GakkiName") = "学習状況及び道徳性に係る成長の様子"
                            WorkRowRecord("Kidou") = "道徳"
                    End Select
            End Select

            ' MeiboNo goes through gfncEmptyCnvInt before being stored in the string column.
            WorkRowRecord("MeiboNo") = ComShare.clsUtil.gfncEmptyCnvInt(cMeibo.MeiboNo)
            WorkRowRecord("JidoNm") = cMeibo.Name

            ' Term numbers 1, 2, 3 and 9 are visited, and 4 to 8 are skipped. In 通知表 mode 9 is
            ' skipped too, so if G_Gaki is 9 there, no branch matches and HYOKA stays DBNull.
            For i As Integer = 1 To 9

                If i >= 4 AndAlso i <= 8 Then
                    Continue For
                End If

                If _ExecMode = 起動モード.通知表 AndAlso i = 9 Then
                    Continue For
                End If

                ' Both records are fetched for every visited term, even though each branch uses
                ' only one of them. Note the argument order: JidoId then term for the first
                ' lookup, term then JidoId for the second. The branches use the results without
                ' Nothing checks.
                Info3 = C_CL.L_JD_AYUMI_JIDO.FindData(cMeibo.JidoId, i)
                L_JD_INFO = C_CL.L_JD_INFO.FindData(i, cMeibo.JidoId)

                Select Case _ExecMode
                    Case 起動モード.通知表

                        '*****************************************************************
                        '*　通知表
                        '*****************************************************************
                        Select Case DataType
                            ' HYOKA1-3 collect all three terms for side-by-side printing, and
                            ' HYOKA holds only the term selected by G_Gaki.
                            Case データ種別.総合所見
                                If i = 1 Then WorkRowRecord("HYOKA1") = Info3.Syoken
                                If i = 2 Then WorkRowRecord("HYOKA2") = Info3.Syoken
                                If i = 3 Then WorkRowRecord("HYOKA3") = Info3.Syoken
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    WorkRowRecord("HYOKA") = Info3.Syoken
                                End If
                            ' DATA1 and DATA2 are filled only for the selected term, so their
                            ' values come from that term alone.
                            Case データ種別.総合的な学習の記録
                                If i = 1 Then WorkRowRecord("HYOKA1") = Info3.SHyouka
                                If i = 2 Then WorkRowRecord("HYOKA2") = Info3.SHyouka
                                If i = 3 Then WorkRowRecord("HYOKA3") = Info3.SHyouka
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    WorkRowRecord("HYOKA") = Info3.SHyouka

                                    WorkRowRecord("DATA1") = Info3.Sougou '学習活動
                                    WorkRowRecord("DATA2") = Info3.SKanten '観点
                                End If

                            Case データ種別.外国語活動
                                If i = 1 Then WorkRowRecord("HYOKA1") = Info3.LSyoken
                                If i = 2 Then WorkRowRecord("HYOKA2") = Info3.LSyoken
                                If i = 3 Then WorkRowRecord("HYOKA3") = Info3.LSyoken
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    ' HYOKA takes LHyouka in three-viewpoint mode and LSyoken
                                    ' otherwise. DATA3 and DATA4 always carry both, so the layout
                                    ' can print either one.
                                    If _G3KANTEN Then
                                        WorkRowRecord("HYOKA") = Info3.LHyouka
                                    Else
                                        WorkRowRecord("HYOKA") = Info3.LSyoken
                                    End If

                                    WorkRowRecord("DATA1") = Info3.Language '外国語
                                    WorkRowRecord("DATA2") = Info3.LKanten '観点
                                    WorkRowRecord("DATA3") = Info3.LHyouka
                                    WorkRowRecord("DATA4") = Info3.LSyoken

                                    ' The same condition minus the three-viewpoint test, and still
                                    ' inside the one that created Hojo0-2. The first argument is
                                    ' the current term, so the values match the term shown in
                                    ' HYOKA.
                                    If _DISP1 = True AndAlso ComShare.GL.clsGlobal.G_Nen < 5 Then
                                        WorkRowRecord("Hojo0") = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(i, cMeibo.JidoId, 14, ComShare.clsUtil.GetKanten(11, 0)).Hyoka '観点
                                        WorkRowRecord("Hojo1") = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(i, cMeibo.JidoId, 14, ComShare.clsUtil.GetKanten(12, 0)).Hyoka '観点
                                        WorkRowRecord("Hojo2") = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(i, cMeibo.JidoId, 14, ComShare.clsUtil.GetKanten(13, 0)).Hyoka '観点
                                    End If
                                End If
                            Case データ種別.道徳
                                If i = 1 Then WorkRowRecord("HYOKA1") = Info3.DotokuSyoken
                                If i = 2 Then WorkRowRecord("HYOKA2") = Info3.DotokuSyoken
                                If i = 3 Then WorkRowRecord("HYOKA3") = Info3.DotokuSyoken
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    WorkRowRecord("HYOKA") = Info3.DotokuSyoken
                                End If
                            ' Only HYOKA is filled, from the per-term JD_INFO record rather than
                            ' the JD_AYUMI_JIDO record used by the other 通知表 branches.
                            Case データ種別.特別活動の記録
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    WorkRowRecord("HYOKA") = L_JD_INFO.TSyoken
                                End If
                        End Select

                    Case 起動モード.指導要録
                        '*****************************************************************
                        '*　指導要録
                        '*****************************************************************
                        Select Case DataType
                            ' 指導要録 branches read JD_INFO, and most fill only HYOKA for the
                            ' matching term, which here may be 9.
                            Case データ種別.総合所見
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    WorkRowRecord("HYOKA") = L_JD_INFO.Syoken
                                End If
                            Case データ種別.総合的な学習の記録
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    WorkRowRecord("HYOKA") = L_JD_INFO.SHyouka
                                    WorkRowRecord("DATA1") = L_JD_INFO.SGnaiyo '学習活動
                                    WorkRowRecord("DATA2") = L_JD_INFO.SKanten '観点
                                End If

                            Case データ種別.外国語活動
                                ' Only 外国語活動 fills HYOKA1-3 in 指導要録 mode, so these stay DBNull for
                                ' the other data kinds.
                                If i = 1 Then WorkRowRecord("HYOKA1") = L_JD_INFO.GSyoken
                                If i = 2 Then WorkRowRecord("HYOKA2") = L_JD_INFO.GSyoken
                                If i = 3 Then WorkRowRecord("HYOKA3") = L_JD_INFO.GSyoken
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    ' Same choice as in 通知表 mode, but from the G-prefixed JD_INFO
                                    ' fields.
                                    If _G3KANTEN Then
                                        WorkRowRecord("HYOKA") = L_JD_INFO.GHyouka
                                    Else
                                        WorkRowRecord("HYOKA") = L_JD_INFO.GSyoken
                                    End If

                                    WorkRowRecord("DATA1") = L_JD_INFO.GKatsudo '外国語
                                    WorkRowRecord("DATA2") = L_JD_INFO.GKanten '観点
                                    WorkRowRecord("DATA3") = L_JD_INFO.GHyouka
                                    WorkRowRecord("DATA4") = L_JD_INFO.GSyoken
                                End If
                            Case データ種別.道徳
                                If ComShare.GL.clsGlobal.G_Gaki = i Then
                                    WorkRowRecord("HYOKA") = L_JD_INFO.DotokuSyoken
                                End If
                        End Select

                End Select
            Next

            '*****************************************************************
            '*　印刷制御(指導要録での印刷件数を表示する)
            '*****************************************************************
            If TC_PRINT_KENIN IsNot Nothing Then
                ' S01 (0 to 5) sets how many Kenin columns get text, and the values fill in
                ' reverse order: for a count of n, Kenin1 gets the highest field S(n+1) down to
                ' S02 in Kenin n. For example, S01 = 3 gives Kenin1 = S04, Kenin2 = S03, Kenin3 =
                ' S02, and Kenin4-5 empty. Any other S01 value leaves all five DBNull.
                Select Case TC_PRINT_KENIN.S01
                    Case 0
                        WorkRowRecord("Kenin1") = ""
                        WorkRowRecord("Kenin2") = ""
                        WorkRowRecord("Kenin3") = ""
                        WorkRowRecord("Kenin4") = ""
                        WorkRowRecord("Kenin5") = ""

                    Case 1
                        WorkRowRecord("Kenin1") = TC_PRINT_KENIN.S02
                        WorkRowRecord("Kenin2") = ""
                        WorkRowRecord("Kenin3") = ""
                        WorkRowRecord("Kenin4") = ""
                        WorkRowRecord("Kenin5") = ""

                    Case 2
                        WorkRowRecord("Kenin1") = TC_PRINT_KENIN.S03
                        WorkRowRecord("Kenin2") = TC_PRINT_KENIN.S02
                        WorkRowRecord("Kenin3") = ""
                        WorkRowRecord("Kenin4") = ""
                        WorkRowRecord("Kenin5") = ""

                    Case 3
                        WorkRowRecord("Kenin1") = TC_PRINT_KENIN.S04
                        WorkRowRecord("Kenin2") = TC_PRINT_KENIN.S03
                        WorkRowRecord("Kenin3") = TC_PRINT_KENIN.S02
                        WorkRowRecord("Kenin4") = ""
                        WorkRowRecord("Kenin5") = ""

                    Case 4
                        WorkRowRecord("Kenin1") = TC_PRINT_KENIN.S05
                        WorkRowRecord("Kenin2") = TC_PRINT_KENIN.S04
                        WorkRowRecord("Kenin3") = TC_PRINT_KENIN.S03
                        WorkRowRecord("Kenin4") = TC_PRINT_KENIN.S02
                        WorkRowRecord("Kenin5") = ""

                    Case 5
                        WorkRowRecord("Kenin1") = TC_PRINT_KENIN.S06
                        WorkRowRecord("Kenin2") = TC_PRINT_KENIN.S05
                        WorkRowRecord("Kenin3") = TC_PRINT_KENIN.S04
                        WorkRowRecord("Kenin4") = TC_PRINT_KENIN.S03
                        WorkRowRecord("Kenin5") = TC_PRINT_KENIN.S02

                End Select
            End If

            ' The row is added only after every column for this member has been set.
            RecordTable.Rows.Add(WorkRowRecord)
        Next

        ' If no member passes the filter, the table comes back with its columns but no rows.
        Return RecordTable

    End Function

#End Region

End Class
