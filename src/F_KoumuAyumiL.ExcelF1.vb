' Exports a class's evaluations (評価) and grades (評定) to an Excel workbook, one sheet per subject,
' in either report-card (通知表) or guidance-record (指導要録) mode. ProcExcelエフワン shows the
' print-settings dialog and keeps its student selection. It then proposes a file name from the
' term and the class, and opens the chosen workbook with XlsCreator1. MakeupHyokaHyotei supplies
' the subjects. For each subject with items, sheet 0 is copied as a template, filled with header
' codes, item titles and one row per student, then trimmed of unused columns and rows. The
' template sheet is then removed, and the book is saved only when every step succeeded.
Imports PRJ_KoumuRenkei.Com.HyokaHyotei
Imports ComClass
Imports PRJ_KoumuSoft.Com.HyokaHyotei
Imports ComShare.GL
Imports ComReport.REP
Imports PRJ_KoumuSoft
Imports ComClass.SC
Imports ComReport
Imports AdvanceSoftware.ExcelCreator
Imports List_Koumu_ExcelVB6.LIST_KOUMU
Imports ComShare.CS
Imports ComShare
Imports System.Drawing.Printing
Imports DB = ComDB.DBGlobal

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' The dialog's student selection is stored in _JidoSelect and SelectedIndexesList whether the
    ''' user confirms or cancels.
    ''' </summary>
    Private Sub ProcExcelエフワン()
        Dim returntButtonID As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim _Hyotei As Boolean = False
        _Hyotei = False
        Dim Color2str As List(Of String) = Nothing
        Using frag As New F_PrintSetteiKoumuAyumi
            frag.P_TCN = C_TCN
            frag.C_CL = C_CL
            frag.chkTenFlg = Me.chkTenFlg.Checked
            frag._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            frag.HyoteiVisible = False
            ' _ExecMode decides both the dialog's print mode and, further down, which data lists
            ' the ratings are read from.
            Select Case _ExecMode
                Case 起動モード.通知表
                    frag.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.学習
                    frag.外国語使用 = True
                Case 起動モード.指導要録
                    frag.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.指導要録
            End Select
            frag.Title = Title & SubTitle

            Select Case _ExecMode
                Case 起動モード.通知表
                    frag.FormName = "F_KoumuAyumiL"
                Case 起動モード.指導要録
                    frag.FormName = "F_KoumuSidoL"
            End Select
            returntButtonID = frag.ShowDialog(Me.GetWindow())
            If returntButtonID = Windows.Forms.DialogResult.OK Then
                _JidoSelect = frag.chkJidoSelect.Checked
                SelectedIndexesList = frag.SelectedIndexesList
                Dim xlsFile As String = String.Empty
                Dim FileName As String = String.Empty
                Dim Excelファイル名 As String
                Dim SAVEFN As String

                xlsFile = String.Empty
                FileName = String.Empty

                xlsFile = Me.EXL_TMP_FILE_8

                Select Case _ExecMode
                    Case 起動モード.通知表
                        ' A G_Gaki of 9 gives the annual (年間) file name; any other value uses the
                        ' term name looked up for the school's term system.
                        If G_Gaki = 9 Then
                            FileName = "【年間】評価・評定.xlsx"
                        Else
                            FileName = "【" & DB.G_SY.L_SY_GAKI.FindData(DB.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定.xlsx"

                        End If
                    Case 起動モード.指導要録
                        If G_Gaki = 9 Then
                            FileName = "【年間】評価・評定【指導要録】.xlsx"
                        Else
                            FileName = "【" & DB.G_SY.L_SY_GAKI.FindData(DB.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定【指導要録】.xlsx"

                        End If
                End Select

                ' The class prefix goes in front, so year 3, class 2 gives "3年2組_" followed by the
                ' term part.
                Excelファイル名 = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

                FileName = Excelファイル名 & FileName


                ' An empty or null result means the save dialog was left without a path, and
                ' nothing is written.
                SAVEFN = clsUtil.ExcelSaveFileDialog(Me, xlsFile, FileName)

                If Not String.IsNullOrEmpty(SAVEFN) Then
                    'シートコピー 1から前へさげて行く。

                    XlsCreator1.OpenBook(SAVEFN, String.Empty)
                    Try
                    ' This is set before any sheet is copied; sheet 0 stays the template for every
                    ' subject sheet.
                    XlsCreator1.SheetName = "全教科通知表成績入力"
                    'シートイメージ作成関連-------------------------------------------------------
                    Dim SheetId As Integer
                    Dim LIST_HyokaHyotei As LIST_HyokaHyotei
                    ' Not frag.Hyotei is passed through together with the subjects ticked in the
                    ' dialog.
                    LIST_HyokaHyotei = MakeupHyokaHyotei(frag.SubjectList.ToArray, Not frag.Hyotei)

                    SheetId = 1
                    With XlsCreator1
                        For Each KyokaInfo As HyokaHyoteiSubject In LIST_HyokaHyotei
                            ' Subjects with no items get no sheet and do not advance SheetId, so
                            ' the copied sheets stay contiguous.
                            If KyokaInfo.HyokaHyotei.Count = 0 Then
                                Continue For
                            End If
                            .CopySheet(0, SheetId, KyokaInfo.SubjectNm)
                            .SheetNo = SheetId
                            .Cell("A1").Value = KyokaInfo.SubjectNm
                            .Cell("D1").Value = C_CL.D_CL_INFO.Nen.ToString & "年" & C_CL.D_CL_INFO.Kumi & "組　担任：" & DB.G_TC.D_TC_INFO.Tannin
                            ' Rows 2 and 3 are hidden but still filled, with the key values and
                            ' the item numbers below.
                            .Cell("A2").RowHeight = 0
                            .Cell("A3").RowHeight = 0


                            Dim WkDBnendo As String
                            ' The key is "<year><class>_<subject number>_1", for example "32_2_1"
                            ' for arithmetic in year 3, class 2; a subject code that matches no
                            ' Case leaves the middle part empty.
                            WkDBnendo = C_CL.D_CL_INFO.Nen.ToString & C_CL.D_CL_INFO.Kumi & "_"

                            Select Case KyokaInfo.SubjectCd.ToString
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.国語)
                                    WkDBnendo = WkDBnendo & "1"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.算数)
                                    WkDBnendo = WkDBnendo & "2"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.理科)
                                    WkDBnendo = WkDBnendo & "3"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.社会)
                                    WkDBnendo = WkDBnendo & "4"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.生活)
                                    WkDBnendo = WkDBnendo & "12"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.音楽)
                                    WkDBnendo = WkDBnendo & "5"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.図画工作)
                                    WkDBnendo = WkDBnendo & "6"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.家庭)
                                    WkDBnendo = WkDBnendo & "7"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.体育)
                                    WkDBnendo = WkDBnendo & "8"
                                Case InputCharTypeExtend.ToID(clsCst.教科コード.外国語)
                                    WkDBnendo = WkDBnendo & "13"
                            End Select

                            WkDBnendo = WkDBnendo & "_1"

                            .Cell("A2").Value = WkDBnendo
                            .Cell("C2").Value = G_Nendo.ToString
                            .Cell("D2").Value = G_Gaki.ToString
                            .Cell("E2").Value = String.Empty
                            .Cell("F2").Value = String.Empty


                            Dim CellNo As Integer = 4
                            'タイトル作成
                            For Each KanTen As HyokaHyoteiInfo In KyokaInfo.HyokaHyotei
                                If KanTen.DataType = HyokaHyoteiInfo.Enum評価評定.評価 Then
                                    ' Row 3 numbers the evaluation columns 1, 2, 3 …, since CellNo
                                    ' starts at 4; a grade column gets 0.
                                    .Cell(clsUtil.ExlR1C1ToA1(3, CellNo)).Value = CellNo - 3
                                Else
                                    .Cell(clsUtil.ExlR1C1ToA1(3, CellNo)).Value = 0
                                End If
                                If KanTen.DataType = HyokaHyoteiInfo.Enum評価評定.評価 Then
                                    .Cell(clsUtil.ExlR1C1ToA1(4, CellNo)).Value = KanTen.KantenNm
                                Else
                                    .Cell(clsUtil.ExlR1C1ToA1(4, CellNo)).Value = "評定"
                                End If
                                CellNo = CellNo + 1
                            Next
                            ' Both branches delete columns ending at the same position (start plus
                            ' count is 53). With exactly three items both give (6, 47), so fewer
                            ' than three items still keep three rating columns.
                            If KyokaInfo.HyokaHyotei.Count < 3 Then
                                .ColumnDelete(6, 47)
                            Else
                                .ColumnDelete(CellNo - 1, 50 - KyokaInfo.HyokaHyotei.Count)
                            End If

                            Dim Row As Integer = 5
                            Dim KanteRenkeiNo As Integer = -1
                            Dim SelectedRow As Integer = 0
                            KanteRenkeiNo = -1
                            SelectedRow = 0
                            ' Students come from the class list for G_ClassId in its stored order,
                            ' and rows are written from row 5.
                            For Each item As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                                ' This reads the form's own check box rather than the dialog's
                                ' copy passed in as frag.chkTenFlg.
                                If chkTenFlg.Checked = True Then
                                    If item.TenFlg = 1 Then
                                        Continue For
                                    End If
                                End If
                                ' KanteRenkeiNo is a zero-based position that counts only the
                                ' students not skipped above, so the selected indexes must refer
                                ' to that filtered order.
                                KanteRenkeiNo = KanteRenkeiNo + 1
                                If _JidoSelect Then
                                    ' The check only compares against the next entry, so the
                                    ' indexes must be ascending. For example, with {1,3} the
                                    ' students at positions 1 and 3 are written and the rest are
                                    ' skipped.
                                    If KanteRenkeiNo <> SelectedIndexesList(SelectedRow) Then
                                        Continue For
                                    End If
                                End If
                                .Cell(clsUtil.ExlR1C1ToA1(Row, 1)).Value = item.RenkeiNo
                                .Cell(clsUtil.ExlR1C1ToA1(Row, 2)).Value = clsUtil.gfncEmptyCnvInt(item.MeiboNo)
                                .Cell(clsUtil.ExlR1C1ToA1(Row, 3)).Value = item.Name
                                CellNo = 4
                                For Each KanTen As HyokaHyoteiInfo In KyokaInfo.HyokaHyotei
                                    If KanTen.DataType = HyokaHyoteiInfo.Enum評価評定.評価 Then
                                        If _ExecMode = 起動モード.通知表 Then
                                            ' Report-card evaluations are looked up by the item
                                            ' code as it is, while the guidance-record branch
                                            ' first maps it through clsUtil.GetPKanten.
                                            Dim hyoka As JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(item.JidoId, G_Gaki, KyokaInfo.SubjectCd, KanTen.KantenCd)
                                            .Cell(clsUtil.ExlR1C1ToA1(Row, CellNo)).Value = PrintHyoka(hyoka.Hyoka)

                                        Else
                                            Dim hyoka As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(item.JidoId, G_Gaki, KyokaInfo.SubjectCd, clsUtil.GetPKanten(KanTen.KantenCd))
                                            .Cell(clsUtil.ExlR1C1ToA1(Row, CellNo)).Value = PrintHyoka(hyoka.Hyoka)

                                        End If
                                    Else
                                        If _ExecMode = 起動モード.通知表 Then
                                            Dim hyotei As JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(item.JidoId, G_Gaki, KyokaInfo.SubjectCd)
                                            ' A stored grade of -1 leaves the cell blank instead
                                            ' of printing a value.
                                            If hyotei.Hyotei <> -1 Then
                                                .Cell(clsUtil.ExlR1C1ToA1(Row, CellNo)).Value = PrintHyotei(CStr(hyotei.Hyotei))
                                            End If
                                        Else
                                            Dim hyotei As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(item.JidoId, G_Gaki, KyokaInfo.SubjectCd)
                                            If hyotei.Hyotei <> -1 Then
                                                .Cell(clsUtil.ExlR1C1ToA1(Row, CellNo)).Value = PrintHyotei(CStr(hyotei.Hyotei))
                                            End If
                                        End If
                                    End If
                                    CellNo = CellNo + 1
                                Next
                                Row = Row + 1
                                SelectedRow = SelectedRow + 1
                                ' The loop stops once every selected index has been written, so
                                ' later students are not scanned.
                                If _JidoSelect AndAlso SelectedRow >= SelectedIndexesList.Count Then
                                    Exit For
                                End If
                            Next
                            ' Every row from the first unwritten one to the end of the template
                            ' block is removed. For example, three students leave Row at 8, which
                            ' deletes 43 rows (51 - Row).
                            .RowDelete(Row - 1, 49 - (Row - 1) + 1)

                            ' The width matches the columns kept above: three fixed columns plus
                            ' at least three rating columns.
                            Dim AtrColCount As Integer = 3
                            If KyokaInfo.HyokaHyotei.Count < 3 Then
                                AtrColCount = AtrColCount + 3
                            Else
                                AtrColCount = AtrColCount + KyokaInfo.HyokaHyotei.Count
                            End If
                            ' After the row delete, a thin black top border on this row closes the
                            ' table under the last student.
                            .Cell(clsUtil.ExlR1C1ToA1(Row, 1, Row, AtrColCount)).Attr.LineTop(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                            SheetId = SheetId + 1
                        Next KyokaInfo
                        ' Sheet 0, the template, is removed once all the subject copies exist.
                        .DeleteSheet(0, 1)
                    End With
                    Catch
                        ' On any failure the book is closed without saving and the error goes to
                        ' the caller.
                        XlsCreator1.CloseBook(False)
                        Throw
                    End Try

                    ' The book is saved and closed only after all sheets are built, and the
                    ' success message is shown after that.
                    XlsCreator1.CloseBook(True)

                    ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.処理が正常終了)
                End If

            Else
                ' On cancel the selection is still kept, so the next call starts from what the
                ' user last chose.
                _JidoSelect = frag.chkJidoSelect.Checked
                SelectedIndexesList = frag.SelectedIndexesList
            End If
        End Using

    End Sub


End Class
