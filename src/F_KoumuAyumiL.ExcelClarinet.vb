' Exports a class's grade entries to an Excel workbook. A print-settings dialog collects the
' subjects, the student selection and the mode, and a save dialog then picks the file. XlsCreator1
' opens that book, fills the title, widens the grade columns from a template column, and writes
' one row per student with subject and viewpoint headers above it. It then trims the unused
' template rows, draws a bottom border and closes the book. _ExecMode chooses report-card (通知表) or
' guidance-record (指導要録) data, sheet names and file names throughout.
Option Explicit On

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports System.Runtime.InteropServices
Imports ComClass
Imports ComControl
Imports ComDB
Imports ComDB.DBGlobal
Imports ComSys
Imports ComShare
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComShare.MS
Imports ComShare.MS.clsMsg
Imports ComShare.clsUtil


Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC


#Region " メンバー定義 "

#End Region

#Region " STANDARD METHODS "

    ''' <summary>
    ''' Runs the whole export. The settings dialog's auto-select flag and selected indexes are
    ''' copied back to the form whether it is confirmed or cancelled, but the workbook is written
    ''' only after OK and a non-empty save path.
    ''' </summary>
    Private Sub ProcExcelクラリネット()

        ' Starts as Cancel, so only an explicit OK from the dialog leads to the export.
        Dim rc As DialogResult = System.Windows.Forms.DialogResult.Cancel

        Dim Is5VersionMode As Boolean = False

        Dim wHyokaHyoteiList As List(Of String) = Nothing

        Using F_PrintSetteiKoumuAyumi As New F_PrintSetteiKoumuAyumi()
            F_PrintSetteiKoumuAyumi.P_TCN = Me.C_TCN
            F_PrintSetteiKoumuAyumi.C_CL = Me.C_CL
            F_PrintSetteiKoumuAyumi.chkTenFlg = Me.chkTenFlg.Checked
            F_PrintSetteiKoumuAyumi._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT

            ' The dialog shows the grade (評定) option only when chkHyotei is unchecked.
            F_PrintSetteiKoumuAyumi.HyoteiVisible = (Me.chkHyotei.Checked = False)

            ' Only the two launch modes set PrintMode and FormName here; any other mode leaves the
            ' dialog's own values.
            Select Case Me._ExecMode
                Case 起動モード.通知表
                    F_PrintSetteiKoumuAyumi.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.学習
                    F_PrintSetteiKoumuAyumi.外国語使用 = True
                Case 起動モード.指導要録
                    F_PrintSetteiKoumuAyumi.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.指導要録
            End Select

            F_PrintSetteiKoumuAyumi.Title = Me.Title & Me.SubTitle
            Select Case Me._ExecMode
                Case 起動モード.通知表
                    F_PrintSetteiKoumuAyumi.FormName = "F_KoumuAyumiL"
                Case 起動モード.指導要録
                    F_PrintSetteiKoumuAyumi.FormName = "F_KoumuSidoL"
            End Select

            rc = F_PrintSetteiKoumuAyumi.ShowDialog(Me.GetWindow)
            If rc = System.Windows.Forms.DialogResult.OK Then
                Me._JidoSelect = F_PrintSetteiKoumuAyumi.chkJidoSelect.Checked
                Me.SelectedIndexesList = F_PrintSetteiKoumuAyumi.SelectedIndexesList
                Dim targetFolder As String = String.Empty
                Dim strDefFolderName As String
                Dim strDefFileName As String = String.Empty
                Dim rtnValue As String

                ' EXL_TMP_FILE_7 is the folder the save dialog opens in.
                targetFolder = EXL_TMP_FILE_7

                Select Case _ExecMode
                    Case 起動モード.通知表
                        ' Term 9 is labelled 年間; any other term looks up its name for the school's
                        ' term system. For example, class 3-2 with term 9 in report-card mode
                        ' suggests "3年2組_【年間】評価・評定.xls".
                        If G_Gaki = 9 Then
                            strDefFileName = "【年間】評価・評定.xls"
                        Else
                            strDefFileName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定.xls"
                        End If
                    Case 起動モード.指導要録
                        If G_Gaki = 9 Then
                            strDefFileName = "【年間】評価・評定【指導要録】.xls"
                        Else
                            strDefFileName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定【指導要録】.xls"
                        End If
                End Select
                strDefFolderName = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
                strDefFileName = strDefFolderName & strDefFileName

                ' An empty return means the user cancelled the save dialog, so nothing is opened
                ' or written.
                rtnValue = clsUtil.ExcelSaveFileDialog(Me, targetFolder, strDefFileName)
                If String.IsNullOrEmpty(rtnValue) = False Then
                    XlsCreator1.OpenBook(rtnValue, String.Empty)
                    If _ExecMode = 起動モード.通知表 Then
                        XlsCreator1.SheetName = "全教科通知表成績入力"

                    Else
                        XlsCreator1.SheetName = "全教科指導要録成績入力"
                    End If

                    Dim wKamokuCount As Integer
                    ' Builds the subject list from the dialog's chosen subjects, passing whether
                    ' its Hyotei flag is off. GetKantenCount is the number of grade columns the
                    ' sheet will need.
                    Dim wLIST_HyokaHyotei As LIST_HyokaHyotei = MakeupHyokaHyotei(F_PrintSetteiKoumuAyumi.SubjectList.ToArray, F_PrintSetteiKoumuAyumi.Hyotei = False)
                    wKamokuCount = wLIST_HyokaHyotei.GetKantenCount


                    Dim wRowNo As Integer
                    Dim wImgNo As Integer
                    Dim wGaki As SY_GAKI

                    Dim wDispNo As Integer = -1
                    Dim wSpreadNo As Integer = 0


                    With XlsCreator1
                        wGaki = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki)
                        If _ExecMode = 起動モード.通知表 Then
                            ' The title goes in row 1, column 3. StrConv with vbNarrow turns the
                            ' term name into half-width characters.
                            XlsCreator1.Cell(ExlR1C1ToA1(1, 3)).Value = "全教科通知表成績入力(" & G_Nendo.ToString & "年度 " & G_Nen.ToString & "年" & C_CL.D_CL_INFO.Kumi & "組 " & StrConv(wGaki.NmGaki, vbNarrow) & ")"
                        Else
                            XlsCreator1.Cell(ExlR1C1ToA1(1, 3)).Value = "全教科指導要録成績入力(" & G_Nendo.ToString & "年度 " & G_Nen.ToString & "年" & C_CL.D_CL_INFO.Kumi & "組 " & StrConv(wGaki.NmGaki, vbNarrow) & ")"
                        End If

                        '表示する教科の数だけプリント
                        For i As Integer = 9 To 9 + wKamokuCount - 2
                            ' Column 8 holds the template header, and each copy keeps its
                            ' formatting. With 5 columns, i runs from 9 to 12, so four copies are
                            ' made and widths are set on R1C1 columns 10 to 13.
                            .ColumnCopy(8, i) 'ヘッダの列のコピー
                            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(1, i + 1)).ColWidth = 5.13
                        Next

                        ' Student rows start at row 4, because rows 2 and 3 take the subject and
                        ' viewpoint headers.
                        wRowNo = 4

                        wDispNo = -1
                        wSpreadNo = 0

                        ' When chkTenFlg is checked, students with TenFlg = 1 are skipped before
                        ' wDispNo is counted, so display indexes cover only the remaining
                        ' students.
                        For Each wJD_BASE In C_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
                            If Me.chkTenFlg.Checked = True AndAlso wJD_BASE.TenFlg = 1 Then
                                Continue For
                            Else
                                ' wDispNo is the zero-based display position. Under auto-select it
                                ' must equal the next entry of SelectedIndexesList, so that list
                                ' must be non-empty and in ascending display order; otherwise
                                ' later students never match.
                                wDispNo = wDispNo + 1

                                '自動選択設定の場合
                                If _JidoSelect Then
                                    '印刷設定で選択されたクラス番号でない場合
                                    If wDispNo <> SelectedIndexesList(wSpreadNo) Then
                                        Continue For
                                    End If
                                End If

                                '（２）年組番名－指導 
                                .Cell(ExlR1C1ToA1(wRowNo, 2)).Value = wJD_BASE.RenkeiNo

                                ' Columns 2 to 8 hold the link number, year, class, roll number,
                                ' sex and the name, which is written twice in columns 7 and 8.
                                .Cell(ExlR1C1ToA1(wRowNo, 3)).Value = clsUtil.gfncEmptyCnvInt(wJD_BASE.Nen)
                                .Cell(ExlR1C1ToA1(wRowNo, 4)).Value = wJD_BASE.Kumi
                                .Cell(ExlR1C1ToA1(wRowNo, 5)).Value = clsUtil.gfncEmptyCnvInt(wJD_BASE.MeiboNo)
                                .Cell(ExlR1C1ToA1(wRowNo, 7)).Value = wJD_BASE.Name
                                .Cell(ExlR1C1ToA1(wRowNo, 8)).Value = wJD_BASE.Name

                                '性別セット
                                Select Case wJD_BASE.Sex
                                    ' Sex code "1" gives 男, "2" gives 女, and any other value
                                    ' leaves the cell empty.
                                    Case "1"
                                        .Cell(ExlR1C1ToA1(wRowNo, 6)).Value = "男"
                                    Case "2"
                                        .Cell(ExlR1C1ToA1(wRowNo, 6)).Value = "女"
                                    Case Else
                                        .Cell(ExlR1C1ToA1(wRowNo, 6)).Value = String.Empty
                                End Select

                                '（３）成績
                                wImgNo = 9
                                ' The grade column resets to 9 for each student. Subjects with no
                                ' entries are skipped and take no columns. Rows 2 and 3 are
                                ' rewritten with the same headers for every student.
                                For Each tmpKamoku As HyokaHyoteiSubject In wLIST_HyokaHyotei
                                    If tmpKamoku.HyokaHyotei.Count = 0 Then
                                        Continue For
                                    End If
                                    '（B）科目名
                                    .Cell(ExlR1C1ToA1(2, wImgNo)).Value = tmpKamoku.SubjectNm
                                    .Cell(ExlR1C1ToA1(2, wImgNo)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
                                    ' Merges the subject name across its columns; a subject with 3
                                    ' entries starting at column 9 merges columns 9 to 11.
                                    .Cell(ExlR1C1ToA1(2, wImgNo, 2, wImgNo + tmpKamoku.HyokaHyotei.Count - 1)).Attr.MergeCells = True

                                    For Each wHyokaHyoteiInfo As HyokaHyoteiInfo In tmpKamoku.HyokaHyotei
                                        If wHyokaHyoteiInfo.DataType = HyokaHyoteiInfo.Enum評価評定.評価 Then

                                            '　②観点名
                                            .Cell(ExlR1C1ToA1(3, wImgNo)).Value = wHyokaHyoteiInfo.KantenNm

                                            If _ExecMode = 起動モード.通知表 Then

                                                ' Report-card viewpoint marks are looked up by the
                                                ' viewpoint code itself, and PrintHyoka formats
                                                ' them.
                                                Dim wJD_AYUMI_HYOKA As JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(wJD_BASE.JidoId, G_Gaki, tmpKamoku.SubjectCd, wHyokaHyoteiInfo.KantenCd)
                                                .Cell(ExlR1C1ToA1(wRowNo, wImgNo)).Value = PrintHyoka(wJD_AYUMI_HYOKA.Hyoka)

                                            Else
                                                ' Guidance-record marks are looked up with the code
                                                ' mapped through GetPKanten.
                                                Dim wJD_SIDO_HYOKA As JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(wJD_BASE.JidoId, G_Gaki, tmpKamoku.SubjectCd, clsUtil.GetPKanten(wHyokaHyoteiInfo.KantenCd))
                                                .Cell(ExlR1C1ToA1(wRowNo, wImgNo)).Value = PrintHyoka(wJD_SIDO_HYOKA.Hyoka)
                                            End If

                                        Else
                                            '「②観点名」に「評定」を表示
                                            .Cell(ExlR1C1ToA1(3, wImgNo)).Value = "評定"

                                            If _ExecMode = 起動モード.通知表 Then

                                                Dim wJD_AYUMI_HYOTEI As JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(wJD_BASE.JidoId, G_Gaki, tmpKamoku.SubjectCd)
                                                ' A grade of -1 leaves the cell blank instead of
                                                ' printing it.
                                                If wJD_AYUMI_HYOTEI.Hyotei <> -1 Then
                                                    .Cell(ExlR1C1ToA1(wRowNo, wImgNo)).Value = PrintHyotei(CStr(wJD_AYUMI_HYOTEI.Hyotei))
                                                End If

                                            Else
                                                Dim wJD_SIDO_HYOTEI As JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(wJD_BASE.JidoId, G_Gaki, tmpKamoku.SubjectCd)
                                                If wJD_SIDO_HYOTEI.Hyotei <> -1 Then
                                                    .Cell(ExlR1C1ToA1(wRowNo, wImgNo)).Value = PrintHyotei(CStr(wJD_SIDO_HYOTEI.Hyotei))
                                                End If

                                            End If
                                        End If

                                        ' Each evaluation or grade entry takes exactly one column,
                                        ' in the subject list's order.
                                        wImgNo = wImgNo + 1
                                    Next

                                Next

                                ' Moves to the next output row and to the next selected index.
                                ' Without auto-select, wSpreadNo simply counts the rows written.
                                wRowNo = wRowNo + 1
                                wSpreadNo = wSpreadNo + 1
                                '自動選択設定の場合
                                If _JidoSelect Then
                                    ' Stops once every selected student has been written, so
                                    ' SelectedIndexesList is never read past its end.
                                    If wSpreadNo >= SelectedIndexesList.Count Then
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                        ' Deletes the leftover template rows after the last student. For example,
                        ' with 30 students written wRowNo is 34, so 17 rows are removed starting
                        ' at index 33.
                        .RowDelete(wRowNo - 1, 49 - (wRowNo - 1) + 1)


                        '罫線(横線)
                        .Cell(ExlR1C1ToA1(wRowNo - 1, 2, wRowNo - 1, 9 + wKamokuCount - 1)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, 1879048200)

                    End With
                    ' Closes the book with True, then reports completion with MSG0016I.
                    XlsCreator1.CloseBook(True)
                    ShowMessage(Me, メッセージID.MSG0016I)
                End If
            Else
                ' Even on cancel, the dialog's selection is kept so the form reflects its latest
                ' state.
                Me._JidoSelect = F_PrintSetteiKoumuAyumi.chkJidoSelect.Checked
                Me.SelectedIndexesList = F_PrintSetteiKoumuAyumi.SelectedIndexesList

            End If
        End Using
    End Sub

#End Region

End Class
