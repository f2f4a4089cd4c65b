' Exports a class's viewpoint evaluations and subject grades to an Excel workbook, using the
' XlsCreator1 component. A settings dialog supplies the options, a save dialog supplies the target
' path, and the workbook is opened, filled and then saved. The fill takes one of three layouts:
' 通知表 mode, single-subject 指導要録 and all-subject 指導要録. Each layout makes several passes over the
' same student list and viewpoint list. Every pass must apply the same student filter (TenFlg plus
' the selection list) and the same viewpoint filter, or rows and columns written in one pass stop
' lining up with another.
Option Strict Off
Imports System.Data.SqlClient

Imports ComClass
Imports ComTeacher
Imports ComSys

Imports ComDB
Imports ComDB.clsDBCom
Imports ComDB.clsKanten

Imports AdvanceSoftware.ExcelCreator

Imports ComShare
Imports ComShare.INI
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.GL
Imports ComShare.MS.clsMsg

Imports ComDialog

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    ''' <summary>Excel出力処理</summary>
    Private Sub ProcExcelElvebex()

        ' Set to True only after OpenBook succeeds, so the Catch block closes the workbook without
        ' saving only when one is actually open.
        Dim bBookOpen As Boolean = False
        Try

            ' These defaults are replaced by the dialog's values. They are used only when
            ' objCondition comes back as OK.
            Dim objCondition As DialogResult = Windows.Forms.DialogResult.Cancel
            Dim bPrintType As Boolean = False
            Dim bPrintGakki1 As Boolean = True
            Dim bPrintGakki2 As Boolean = True
            Dim bPrintGakki3 As Boolean = True
            Dim bPrintAllSub As Boolean = True
            Dim iPrintSub As Integer = -1
            Dim iMgrGakki As Integer = -1
            Dim iLoopIdx As Integer = 0
            Dim sFileName As String
            Dim sSaveFile As String
            Dim sFromFile As String
            Dim sSubNm As String
            ' Holds the first sheet row of the current subject block as a string. Every range call
            ' converts it back with CInt.
            Dim sSubFreeData As String
            Dim iRowDataCt As Integer
            Dim iBoxCtr As Integer
            ' Counts how many of the current student's six columns were deleted. The next
            ' student's start column is shifted back by this amount.
            Dim iIFMDTWidth As Integer
            Dim iColDataCt As Integer
            Dim iKamoku As Integer
            Dim jCL As JD_BASE
            ' True when the viewpoint's subject passes the use and teacher checks. Only then does
            ' the data pass write a cell and advance a row.
            Dim bHeadRowMerge As Boolean
            Dim cTC As TC_GAKUSYU_YOSU_SAVE
            ' Sheet row where the current subject's block begins in the data pass. The subject
            ' grade is written there and merged down to the block's last row.
            Dim iSubHeadPrint As Integer
            ' In single-subject 要録 mode this is -1 until a viewpoint of the chosen subject has
            ' been written. After that it holds that subject's code.
            Dim iCampCd As Integer
            Dim cCL As JD_BASE
            Dim cAyumiHyotei As JD_AYUMI_HYOTEI
            Dim cAyumiHyoka As JD_AYUMI_HYOKA
            Dim cSidoHyotei As JD_SIDO_HYOTEI
            Dim cSidoHyoka As JD_SIDO_HYOKA

            '条件指定FORMの生成
            Using frmJK As New F_PrintSetteiKoumuAyumi()
                'プロパティに引数を設定
                frmJK.P_TCN = C_TCN
                ' The current class, print defaults and transfer-filter state are handed to the
                ' dialog before it is shown, so it opens with this form's context.
                frmJK.C_CL = C_CL
                frmJK.chkTenFlg = chkTenFlg.Checked
                frmJK._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT

                ' The dialog shows its grade option only when chkHyotei on this form is unchecked.
                frmJK.HyoteiVisible = Not chkHyotei.Checked
                ' Each launch mode gets its own print mode. Any other _ExecMode value leaves
                ' PrintMode as the dialog's default.
                Select Case _ExecMode
                    Case 起動モード.通知表
                        frmJK.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.学習
                    Case 起動モード.指導要録
                        frmJK.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.指導要録
                End Select
                'Titleの設定
                frmJK.Title = Me.Title & Me.SubTitle
                ' A different form name is passed for each launch mode, and the same two names are
                ' used in the same mode split elsewhere.
                Select Case _ExecMode
                    Case 起動モード.通知表
                        frmJK.FormName = "F_KoumuAyumiL"
                    Case 起動モード.指導要録
                        frmJK.FormName = "F_KoumuSidoL"
                End Select
                'フォームの表示
                objCondition = frmJK.ShowDialog(GetWindow)
                'パラメータの取得が終わったら フォームは直ちに閉じる

                bPrintType = frmJK.Hyotei
                ' These values are read inside the Using block, before the dialog is disposed.
                ' They are read whether the user pressed OK or cancelled. They matter only on OK.
                iPrintSub = frmJK.SubjectCd
                bPrintGakki1 = frmJK.gakki_1
                bPrintGakki2 = frmJK.gakki_2
                bPrintGakki3 = frmJK.gakki_3
                bPrintAllSub = frmJK.kyoka_All
                ' Unlike the other options, _JidoSelect and SelectedIndexesList are members of
                ' this form, not locals. They are overwritten even when the dialog is cancelled,
                ' and every student loop below reads them.
                _JidoSelect = CType(frmJK.chkJidoSelect, CheckBox).Checked
                SelectedIndexesList = frmJK.SelectedIndexesList

            End Using

            ' Nothing is written anywhere unless the settings dialog returned OK.
            If objCondition = Windows.Forms.DialogResult.OK Then
                sFromFile = String.Empty
                sSaveFile = String.Empty
                ' The template path EXL_TMP_FILE_K is handed to the save dialog together with the
                ' suggested file name. The workbook opened afterwards is the path the dialog
                ' returns.
                sFromFile = EXL_TMP_FILE_K
                Select Case _ExecMode
                    Case 起動モード.通知表
                        ' A G_Gaki of 9 gives the 【年間】 prefix. Any other value looks up the term
                        ' name from L_SY_GAKI, keyed by the school's term system. The 指導要録 mode
                        ' adds 【指導要録】 before the extension.
                        If G_Gaki = 9 Then
                            sSaveFile = "【年間】評価・評定.xlsx"
                        Else
                            sSaveFile = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定.xlsx"
                        End If
                    Case 起動モード.指導要録
                        If G_Gaki = 9 Then
                            sSaveFile = "【年間】評価・評定【指導要録】.xlsx"
                        Else
                            sSaveFile = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定【指導要録】.xlsx"
                        End If
                End Select
                '学年、組をファイル名に追加
                sFileName = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
                ' The grade and class numbers are put in front. For example, Nen 4, Kumi 2 and
                ' G_Gaki 9 in 通知表 mode give 4年2組_【年間】評価・評定.xlsx.
                sSaveFile = sFileName & sSaveFile

                ' An empty result from the save dialog skips the whole export, so no workbook is
                ' opened and no message is shown.
                sSaveFile = clsUtil.ExcelSaveFileDialog(Me, sFromFile, sSaveFile)
                If String.IsNullOrEmpty(sSaveFile) = False Then
                    ' bBookOpen is set directly after OpenBook returns. Any exception from this
                    ' point on closes the book unsaved in the Catch block.
                    XlsCreator1.OpenBook(sSaveFile, String.Empty)
                    bBookOpen = True
                    ' The first DeleteSheet argument decides which sheet is removed: 1 for 通知表 and
                    ' for all-subject 要録, 0 for single-subject 要録. The sheet that remains must fit
                    ' the constants used below, which are the E_..._K rows and columns in the
                    ' first two layouts and the E_..._SE ones in the single-subject layout.
                    Select Case _ExecMode
                        Case 起動モード.通知表
                            XlsCreator1.DeleteSheet(1, 1)
                        Case 起動モード.指導要録
                            If bPrintAllSub = True Then
                                XlsCreator1.DeleteSheet(1, 1)
                            Else
                                XlsCreator1.DeleteSheet(0, 1)
                            End If
                    End Select
                    ' For grade 4 the sheet is named 教科成績一覧4.
                    XlsCreator1.SheetName = "教科成績一覧" & C_CL.D_CL_INFO.Nen.ToString
                    Select Case _ExecMode
                        Case 起動モード.通知表

                            ' iPrintSub is reused here to track subject breaks, so the subject
                            ' picked in the dialog plays no part in this mode. Rows start at
                            ' E_ROW_HEAD_K, and the first subject block starts there as well.
                            iPrintSub = -1
                            sSubNm = String.Empty
                            sSubFreeData = CStr(E_ROW_HEAD_K)
                            iRowDataCt = E_ROW_HEAD_K
                            iColDataCt = 1
                            iMgrGakki = -1
                            iKamoku = -1
                            iBoxCtr = 0

                            '教科、観点ワークシートの作成
                            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.SetSchoolEngineCode(G_Gaki)
                            ' Each viewpoint with HyojiFlg 1 takes one row, from E_ROW_HEAD_K
                            ' down. Subjects that G_Nen does not use (CheckUseSubject, 外活
                            ' exempt) and, for a subject-teacher login (先生区分.教科), subjects with
                            ' no teacher in L_TC_SENKA for G_Nen are skipped before any cell is
                            ' written, so they use no row, as in the data pass below.
                            For Each cTC In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki)
                                '表示する教科のみ編集
                                If cTC.HyojiFlg = 1 Then
                                    If cTC.SubjectCd.ToString <> 教科コード.外活.ToID Then
                                        If clsUtil.CheckUseSubject(G_Nen, cTC.SubjectCd) = False Then Continue For
                                    End If
                                    '先生区分が教科の場合は担当教科のみを印刷
                                    If G_TeacherKbn = 先生区分.教科.ToID Then
                                        If DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, cTC.SubjectCd).TeacherId = String.Empty Then
                                            '担当の先生が選択されていない場合
                                            Continue For
                                        End If
                                    End If
                                    ' Each viewpoint row repeats the school year and grade in its
                                    ' own cells, next to the subject key, subject name, viewpoint
                                    ' name and viewpoint key.
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nendo_K)).Value = G_Nendo.ToString
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nen_K)).Value = C_CL.D_CL_INFO.Nen.ToString
                                    ' Subject codes 1 to 10 map to the K_ key constants. A subject
                                    ' code outside that range leaves the key cell empty, but the
                                    ' row is still written.
                                    Select Case cTC.SubjectCd
                                        Case 1
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_KoCd
                                        Case 2
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_SyCd
                                        Case 3
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_SaCd
                                        Case 4
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_RiCd
                                        Case 5
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_SeCd
                                        Case 6
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_OnCd
                                        Case 7
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_ZuCd
                                        Case 8
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_KaCd
                                        Case 9
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_TaCd
                                        Case 10
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_GaCd
                                    End Select

                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cTC.SubjectNmDef1
                                    '観点のセット（設定によって出力する名称を切り替える）
                                    Select Case _TC_PRINT_DEFAULT_AYUMI.S21
                                        Case "1"
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanNm_K)).Value = cTC.KantenNm

                                        Case "2"
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanNm_K)).Value = cTC.Komoku
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanNm_K)).RowHeight = 55
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanNm_K)).Attr.VerticalAlignment = VerticalAlignment.Top
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanNm_K)).Attr.WrapText = True
                                        Case Else
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanNm_K)).Value = cTC.KantenNm
                                    End Select

                                    '教科のマージ
                                    If iPrintSub <> cTC.SubjectCd Then
                                        If iPrintSub <> -1 Then
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_SubNm_K, iRowDataCt - 1, E_COL_SubNm_K)).Attr.MergeCells = True '教科のマージ
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_SubNm_K, iRowDataCt - 1, E_COL_SubNm_K)).Attr.HorizontalAlignment = HorizontalAlignment.Left
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_SubNm_K, iRowDataCt - 1, E_COL_SubNm_K)).Attr.VerticalAlignment = VerticalAlignment.Center
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_Nendo_K, iRowDataCt - 1, E_COL_KanNm_K)).Attr.Box(BoxType.Box, BorderStyle.Thin, xlColor.Black)
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_Nendo_K, iRowDataCt - 1, E_COL_KanNm_K)).Attr.Box(BoxType.Ltc, BorderStyle.Thin, xlColor.Black)

                                            ' The new block begins on the row that is about to be
                                            ' written.
                                            sSubFreeData = CStr(iRowDataCt)
                                            iBoxCtr = 0
                                        End If
                                        iPrintSub = cTC.SubjectCd
                                        sSubNm = cTC.SubjectNmDef1
                                    End If
                                    iBoxCtr = iBoxCtr + 1
                                    ' The viewpoint key is zero-padded to four digits, so an
                                    ' SECode of 7 is written as 0007.
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanKey_K)).Value = String.Format("{0:D4}", cTC.SECode)
                                    ' The alignment range runs from the start of the current block
                                    ' to the current row, so it grows by one row for each
                                    ' viewpoint.
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_Nendo_K, iRowDataCt, E_COL_KanKey_K)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_Nendo_K, iRowDataCt, E_COL_KanKey_K)).Attr.VerticalAlignment = VerticalAlignment.Bottom

                                    iRowDataCt = iRowDataCt + 1
                                End If
                            Next
                            ' The last subject never meets a break inside the loop, so its block
                            ' is merged and framed here, using the same steps as inside the loop.
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_SubNm_K, iRowDataCt - 1, E_COL_SubNm_K)).Attr.MergeCells = True '教科のマージ
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_SubNm_K, iRowDataCt - 1, E_COL_SubNm_K)).Attr.HorizontalAlignment = HorizontalAlignment.Left
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_SubNm_K, iRowDataCt - 1, E_COL_SubNm_K)).Attr.VerticalAlignment = VerticalAlignment.Center
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_Nendo_K, iRowDataCt - 1, E_COL_KanNm_K)).Attr.Box(BoxType.Box, BorderStyle.Thin, xlColor.Black)
                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(CInt(sSubFreeData), E_COL_Nendo_K, iRowDataCt - 1, E_COL_KanNm_K)).Attr.Box(BoxType.Ltc, BorderStyle.Thin, xlColor.Black)

                            '児童ヘッダー列のセット
                            iColDataCt = E_COL_HEAD_K

                            iMgrGakki = -1
                            iLoopIdx = 0
                            ' Header pass: each student kept gets a six-column block. iMgrGakki is
                            ' the student's position among those left after the TenFlg filter,
                            ' counted from 0.
                            For Each jCL In C_CL.L_JD_BASE.FindList(G_ClassId)
                                If chkTenFlg.Checked = True Then
                                    If jCL.TenFlg = 1 Then Continue For
                                End If

                                iMgrGakki = iMgrGakki + 1

                                If _JidoSelect Then
                                    ' SelectedIndexesList must list positions in ascending order,
                                    ' because only the next expected entry is compared. For
                                    ' example, with {1,3}, position 0 is skipped, 1 is written, 2
                                    ' is skipped, 3 is written, and the loop then exits because
                                    ' iLoopIdx reaches Count.
                                    If iMgrGakki <> SelectedIndexesList(iLoopIdx) Then Continue For
                                End If

                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt)).Value = jCL.HonsekiMeiboNo
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NAME_K, iColDataCt)).Value = jCL.Name
                                ' The link number and the roll number are assigned across the full
                                ' six-column width of the student's block.
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_RenkeiNo_K, iColDataCt, E_ROW_RenkeiNo_K, iColDataCt + 5)).Value = jCL.RenkeiNo
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_KeyNO_K, iColDataCt, E_ROW_KeyNO_K, iColDataCt + 5)).Value = jCL.HonsekiMeiboNo
                                ' The code-key row holds a VP/EV pair for each of the three term
                                ' column pairs, in the same order as the term labels written in
                                ' the data pass.
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt)).Value = VP_01
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt + 1)).Value = EV_01
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt + 2)).Value = VP_02
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt + 3)).Value = EV_02
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt + 4)).Value = VP_03
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt + 5)).Value = EV_03

                                'ヘッダーのフォーマット設定
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_CODEKey_K, iColDataCt + 5)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_CODEKey_K, iColDataCt + 5)).Attr.VerticalAlignment = VerticalAlignment.Center

                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_CODEKey_K, iColDataCt + 5)).Attr.BackColor = xlColor.LightTurquoise

                                '罫線:外枠
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, E_COL_HEAD_K, E_ROW_CODEKey_K, iColDataCt + 5)).Attr.Box(BoxType.Box, BorderStyle.Thin, xlColor.Black)
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, E_COL_HEAD_K, E_ROW_CODEKey_K, iColDataCt + 5)).Attr.Box(BoxType.Ltc, BorderStyle.Thin, xlColor.Black)

                                ' Every header block is laid out at a fixed stride of six columns.
                                ' The data pass depends on this when it deletes columns.
                                iColDataCt = iColDataCt + 6
                                iLoopIdx = iLoopIdx + 1
                                If _JidoSelect AndAlso iLoopIdx >= SelectedIndexesList.Count Then Exit For
                            Next

                            '児童ごとの評価・評定のセット
                            iColDataCt = E_COL_HEAD_K
                            iMgrGakki = -1
                            iLoopIdx = 0
                            ' The data pass repeats the header pass's filter and selection logic.
                            ' Each student therefore reaches the same block, in the same order, as
                            ' their header.
                            For Each jCL In C_CL.L_JD_BASE.FindList(G_ClassId)
                                If chkTenFlg.Checked = True Then
                                    If jCL.TenFlg = 1 Then Continue For
                                End If
                                iMgrGakki = iMgrGakki + 1
                                If _JidoSelect Then
                                    If iMgrGakki <> SelectedIndexesList(iLoopIdx) Then Continue For
                                End If

                                ' The row and subject trackers are reset for each student, because
                                ' every student's column block runs through the same viewpoint
                                ' rows.
                                iRowDataCt = E_ROW_HEAD_K  '（記載がヘッダーの下の行なら＋１）
                                iSubHeadPrint = E_ROW_HEAD_K

                                iPrintSub = -1

                                ' The row above E_ROW_HEAD_K takes the term labels. Two-term and
                                ' 前後期 systems leave the third pair blank, and those two columns
                                ' are deleted further down.
                                Select Case DBGlobal.G_TC.D_TC_INFO.Gakisei
                                    Case CInt(学期制.三学期.ToID)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1((iRowDataCt - 1), iColDataCt)).Value = "1学期"
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 1)))).Value = "評定"

                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 2)))).Value = "2学期"
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 3)))).Value = "評定"

                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 4)))).Value = "3学期"
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 5)))).Value = "評定"

                                    Case CInt(学期制.二学期.ToID)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1((iRowDataCt - 1), iColDataCt)).Value = "1学期"
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 1)))).Value = "評定"

                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 2)))).Value = "2学期"
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 3)))).Value = "評定"

                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 4)))).Value = ""
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 5)))).Value = ""

                                    Case CInt(学期制.前後期.ToID)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1((iRowDataCt - 1), iColDataCt)).Value = "前期"
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 1)))).Value = "評定"

                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 2)))).Value = "後期"
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 3)))).Value = "評定"

                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 4)))).Value = ""
                                        XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt + 5)))).Value = ""
                                End Select

                                XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt), (iRowDataCt - 1), (iColDataCt + 5)))).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt), (iRowDataCt - 1), (iColDataCt + 5)))).Attr.VerticalAlignment = VerticalAlignment.Center

                                ' All six columns of the block are given the same width before any
                                ' are deleted.
                                XlsCreator1.Cell((clsUtil.ExlR1C1ToA1((iRowDataCt - 1), (iColDataCt), (iRowDataCt - 1), (iColDataCt + 5)))).ColWidth = 7.38

                                For Each cTC In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki)
                                    If cTC.HyojiFlg = 1 Then

                                        bHeadRowMerge = True   '使用する教科か否かの初期化

                                        ' 教科コード.外活 is exempt from the CheckUseSubject test. The
                                        ' first pass applies the same test, as well as the
                                        ' HyojiFlg and teacher tests.
                                        If cTC.SubjectCd.ToString <> 教科コード.外活.ToID Then
                                            If clsUtil.CheckUseSubject(G_Nen, cTC.SubjectCd) = False Then
                                                '該当の教科を使用しない
                                                bHeadRowMerge = False
                                            End If
                                        End If

                                        '先生区分が教科の場合は担当教科のみを印刷
                                        If G_TeacherKbn = 先生区分.教科.ToID Then
                                            If DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, cTC.SubjectCd).TeacherId = String.Empty Then
                                                '該当の教科を使用しない
                                                bHeadRowMerge = False
                                            End If
                                        End If

                                        ' A subject change writes the previous subject's grade
                                        ' into the first row of its block and merges each grade
                                        ' column over that block. This mirrors the merge done for
                                        ' subject names in the first pass.
                                        If iPrintSub <> cTC.SubjectCd Then
                                            If iPrintSub <> -1 Then
                                                '前の教科の評定のセット
                                                cAyumiHyotei = C_CL.L_JD_AYUMI_HYOTEI.FindData(CInt(jCL.JidoId), G_Gaki, iPrintSub)

                                                ' G_Gaki picks the column pair: term 1 uses offsets
                                                ' 0/1, term 2 uses 2/3, and term 3 uses 4/5. Here
                                                ' the grade goes into the odd offset. For values 4
                                                ' to 9, including the annual 9, nothing is written.
                                                Select Case G_Gaki
                                                    Case 1
                                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 1)).Value = PrintHyotei(cAyumiHyotei.Hyotei)
                                                    Case 2
                                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 3)).Value = PrintHyotei(cAyumiHyotei.Hyotei)
                                                    Case 3
                                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 5)).Value = PrintHyotei(cAyumiHyotei.Hyotei)
                                                    Case 4
                                                    Case 5
                                                    Case 6
                                                    Case 7
                                                    Case 8
                                                    Case 9
                                                End Select

                                                ' All three grade columns are merged for the block,
                                                ' whichever term is being printed, so blank term
                                                ' columns get the same cell shape.
                                                XlsCreator1.Cell((clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 1), (iRowDataCt - 1), (iColDataCt + 1)))).Attr.MergeCells = True '教科評定をマージ
                                                XlsCreator1.Cell((clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 3), (iRowDataCt - 1), (iColDataCt + 3)))).Attr.MergeCells = True '教科評定をマージ
                                                XlsCreator1.Cell((clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 5), (iRowDataCt - 1), (iColDataCt + 5)))).Attr.MergeCells = True '教科評定をマージ
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 1))).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 1))).Attr.VerticalAlignment = VerticalAlignment.Center

                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 3))).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 3))).Attr.VerticalAlignment = VerticalAlignment.Center

                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 5))).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, (iColDataCt + 5))).Attr.VerticalAlignment = VerticalAlignment.Center
                                                ' The next subject's block starts at the row about
                                                ' to be written.
                                                iSubHeadPrint = iRowDataCt

                                            End If
                                        End If

                                        ' Only viewpoints that pass both subject checks look up an
                                        ' evaluation and advance the row. This keeps each
                                        ' student's cells on the rows the first pass wrote.
                                        If bHeadRowMerge = True Then
                                            '観点別の評価のセット
                                            cAyumiHyoka = C_CL.L_JD_AYUMI_HYOKA.FindData(CInt(jCL.JidoId), G_Gaki, cTC.SubjectCd, cTC.KantenCd)

                                            ' iPrintSub changes only for subjects that are
                                            ' written. The next subject break then compares
                                            ' against the last written subject.
                                            iPrintSub = cTC.SubjectCd

                                            Select Case G_Gaki
                                                Case 1
                                                    ' The evaluation goes into the even offset of the
                                                    ' term's pair. For example, G_Gaki 2 writes into
                                                    ' iColDataCt + 2.
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt)).Value = PrintHyoka(cAyumiHyoka.Hyoka)
                                                Case 2
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt + 2)).Value = PrintHyoka(cAyumiHyoka.Hyoka)
                                                Case 3
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt + 4)).Value = PrintHyoka(cAyumiHyoka.Hyoka)
                                                Case 4
                                                Case 5
                                                Case 6
                                                Case 7
                                                Case 8
                                                Case 9
                                            End Select

                                            iRowDataCt = iRowDataCt + 1
                                        End If

                                    End If
                                Next
                                ' The three evaluation columns are aligned from the header row
                                ' down to the row after the last viewpoint.
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, iColDataCt, iRowDataCt, iColDataCt)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, iColDataCt, iRowDataCt, iColDataCt)).Attr.VerticalAlignment = VerticalAlignment.Bottom

                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, (iColDataCt + 2), iRowDataCt, (iColDataCt + 2))).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, (iColDataCt + 2), iRowDataCt, (iColDataCt + 2))).Attr.VerticalAlignment = VerticalAlignment.Bottom

                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, (iColDataCt + 4), iRowDataCt, (iColDataCt + 4))).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, (iColDataCt + 4), iRowDataCt, (iColDataCt + 4))).Attr.VerticalAlignment = VerticalAlignment.Bottom

                                '最後の教科の評定のセット、対象外の学期の背景色
                                cAyumiHyotei = C_CL.L_JD_AYUMI_HYOTEI.FindData(CInt(jCL.JidoId), G_Gaki, iPrintSub)
                                Select Case G_Gaki
                                    Case 1
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 1)).Value = PrintHyotei(cAyumiHyotei.Hyotei)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K - 1, iColDataCt + 2, iRowDataCt - 1, iColDataCt + 5)).Attr.BackColor = xlColor.Gray25
                                    Case 2
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 3)).Value = PrintHyotei(cAyumiHyotei.Hyotei)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K - 1, iColDataCt, iRowDataCt - 1, iColDataCt + 1)).Attr.BackColor = xlColor.Gray25
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K - 1, iColDataCt + 4, iRowDataCt - 1, iColDataCt + 5)).Attr.BackColor = xlColor.Gray25
                                    Case 3
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 5)).Value = PrintHyotei(cAyumiHyotei.Hyotei)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K - 1, iColDataCt, iRowDataCt - 1, iColDataCt + 3)).Attr.BackColor = xlColor.Gray25
                                    Case 4
                                    Case 5
                                    Case 6
                                    Case 7
                                    Case 8
                                    Case 9
                                End Select

                                ' The last subject block's grade columns are merged and centred in
                                ' the same way as the earlier blocks.
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 1, iRowDataCt - 1, iColDataCt + 1)).Attr.MergeCells = True '教科評定をマージ
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 3, iRowDataCt - 1, iColDataCt + 3)).Attr.MergeCells = True '教科評定をマージ
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 5, iRowDataCt - 1, iColDataCt + 5)).Attr.MergeCells = True '教科評定をマージ
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 3)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 3)).Attr.VerticalAlignment = VerticalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 5)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iSubHeadPrint, iColDataCt + 5)).Attr.VerticalAlignment = VerticalAlignment.Center

                                'BOX設定
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K - 1, iColDataCt, iRowDataCt - 1, iColDataCt + 5)).Attr.Box(BoxType.Box, BorderStyle.Thin, xlColor.Black)
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K - 1, iColDataCt, iRowDataCt - 1, iColDataCt + 5)).Attr.Box(BoxType.Ltc, BorderStyle.Thin, xlColor.Black)

                                '不要な列の削除
                                iIFMDTWidth = 0
                                ' Columns are deleted from the highest offset back toward
                                ' iColDataCt, so the offsets used by later deletions still point
                                ' at the columns they were meant for. iIFMDTWidth adds up the
                                ' columns removed. ColumnDelete counts columns from 0, so index
                                ' iColDataCt + 3 is the column at offset 4. Any term system other than
                                ' 三学期 always loses the two third-term columns, whatever the checkboxes say.
                                Select Case DBGlobal.G_TC.D_TC_INFO.Gakisei
                                    Case CInt(学期制.三学期.ToID)
                                        If bPrintGakki3 = False Then
                                            XlsCreator1.ColumnDelete(iColDataCt + 4, 1) '3学期欄
                                            iIFMDTWidth = iIFMDTWidth + 1
                                        End If
                                    Case Else
                                        XlsCreator1.ColumnDelete(iColDataCt + 3, 2)
                                        iIFMDTWidth = iIFMDTWidth + 2
                                End Select

                                ' The term-2 and term-1 deletions come after the term-3 deletion,
                                ' so each uses an offset that the earlier deletions have not
                                ' moved.
                                If bPrintGakki2 = False Then
                                    XlsCreator1.ColumnDelete(iColDataCt + 2, 1) '2学期欄
                                    iIFMDTWidth = iIFMDTWidth + 1
                                End If
                                If bPrintGakki1 = False Then
                                    XlsCreator1.ColumnDelete(iColDataCt, 1) '1学期欄
                                    iIFMDTWidth = iIFMDTWidth + 1
                                End If

                                '番号、名前のマージ
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_NO_K, iColDataCt + 5 - iIFMDTWidth)).Attr.MergeCells = True
                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NAME_K, iColDataCt, E_ROW_NAME_K, iColDataCt + 5 - iIFMDTWidth)).Attr.MergeCells = True

                                ' Deleting columns inside this block shifts every later header
                                ' block left by iIFMDTWidth. Advancing by 6 − iIFMDTWidth
                                ' therefore lands on the next header. For example, a two-term
                                ' system with all boxes checked moves on by 4.
                                iColDataCt = iColDataCt + 6 - iIFMDTWidth

                                iLoopIdx = iLoopIdx + 1
                                If _JidoSelect AndAlso iLoopIdx >= SelectedIndexesList.Count Then Exit For
                            Next

                        Case 起動モード.指導要録
                            If bPrintAllSub = False Then

                                ' The print-default record for F_SidoSubject supplies the subject
                                ' names S01 to S10 written into the student rows below.
                                Dim cE As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

                                ' Viewpoint columns start just right of the subject-name column.
                                ' Student rows start just below the E_ROW_HEAD_SE header row.
                                iColDataCt = E_COL_SUBNAME_SE + 1
                                iRowDataCt = E_ROW_HEAD_SE + 1

                                iCampCd = -1       '教科制御
                                Dim cSY As SY_KANTEN
                                ' Only parent viewpoints of used subjects are considered, and for
                                ' a subject-teacher login only subjects that have a teacher. The
                                ' viewpoint list is walked in its stored order.
                                For Each cSY In DBGlobal.G_SY.L_SY_KANTEN.LIST
                                    If cSY.Is親観点 = False Then Continue For
                                    '学年、教科をキーとした「教科-使用教科マスタ」を検索
                                    If clsUtil.CheckUseSubject(G_Nen, cSY.SubjectCd) = False Then Continue For
                                    '先生区分が教科の場合は担当教科のみを印刷
                                    If G_TeacherKbn = 先生区分.教科.ToID Then
                                        If DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, cSY.SubjectCd).TeacherId = String.Empty Then
                                            '該当の教科を使用しない
                                            Continue For
                                        End If
                                    End If
                                    '印刷する教科とのブレイク
                                    If iPrintSub <> cSY.SubjectCd Then
                                        If iCampCd = -1 Then
                                            Continue For
                                        End If
                                        ' When bPrintType is False, a 確定評定 column is filled with
                                        ' each student's subject grade, before the 変更理由 and 備考
                                        ' header columns.
                                        If bPrintType = False Then
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_SE, iColDataCt)).Value = "確定評定"
                                            iRowDataCt = E_ROW_HEAD_SE + 1
                                            iMgrGakki = -1
                                            iLoopIdx = 0
                                            For Each cCL In C_CL.L_JD_BASE.FindList(G_ClassId)
                                                If chkTenFlg.Checked = True Then
                                                    If cCL.TenFlg = 1 Then Continue For
                                                End If
                                                iMgrGakki = iMgrGakki + 1
                                                If _JidoSelect Then
                                                    If iMgrGakki <> SelectedIndexesList(iLoopIdx) Then Continue For
                                                End If
                                                '児童の評定のセット
                                                cSidoHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(CInt(cCL.JidoId), G_Gaki, iPrintSub)

                                                ' gfncEmptyCnvInt converts the stored grade to an
                                                ' integer before PrintHyotei formats it.
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt)).Value = PrintHyotei(clsUtil.gfncEmptyCnvInt(cSidoHyotei.Hyotei))
                                                iRowDataCt = iRowDataCt + 1
                                                iLoopIdx = iLoopIdx + 1
                                                If _JidoSelect AndAlso iLoopIdx >= SelectedIndexesList.Count Then Exit For
                                            Next
                                            iColDataCt = iColDataCt + 1
                                        End If
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_SE, iColDataCt)).Value = "変更理由"
                                        iColDataCt = iColDataCt + 1
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_SE, iColDataCt)).Value = "備考"

                                        ' iCampCd is set back to -1 so the check after the loop
                                        ' does not add the closing columns a second time.
                                        iCampCd = -1
                                        Exit For
                                    End If

                                    '観点名をヘッダーに、児童ごとの評価をその列に書き込む
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_SE, iColDataCt)).Value = cSY.KantenSeiNmKoumu
                                    iRowDataCt = E_ROW_HEAD_SE + 1
                                    iMgrGakki = -1
                                    iLoopIdx = 0

                                    For Each cCL In C_CL.L_JD_BASE.FindList(G_ClassId)
                                        If chkTenFlg.Checked = True Then
                                            If cCL.TenFlg = 1 Then Continue For
                                        End If
                                        iMgrGakki = iMgrGakki + 1
                                        If _JidoSelect Then
                                            If iMgrGakki <> SelectedIndexesList(iLoopIdx) Then Continue For
                                        End If

                                        ' The evaluation is looked up by student, G_Gaki, subject
                                        ' and the viewpoint's PKantenCd.
                                        cSidoHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(CInt(cCL.JidoId), G_Gaki, cSY.SubjectCd, cSY.PKantenCd)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt)).Value = PrintHyoka(cSidoHyoka.Hyoka)
                                        iRowDataCt = iRowDataCt + 1
                                        iLoopIdx = iLoopIdx + 1
                                        If _JidoSelect AndAlso iLoopIdx >= SelectedIndexesList.Count Then Exit For
                                    Next
                                    iColDataCt = iColDataCt + 1
                                    iCampCd = cSY.SubjectCd
                                Next
                                ' If the chosen subject's viewpoints end the list, no break closes
                                ' it inside the loop, so the closing columns are added here. For
                                ' example, three viewpoints with bPrintType False fill SUBNAME+1
                                ' to +3, then 確定評定, 変更理由 and 備考 in the next three columns. If the
                                ' subject never matched, iCampCd stays -1 and nothing is added.
                                If iCampCd <> -1 Then
                                    If bPrintType = False Then
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_SE, iColDataCt)).Value = "確定評定"
                                        iRowDataCt = E_ROW_HEAD_SE + 1
                                        iMgrGakki = -1
                                        iLoopIdx = 0
                                        For Each cCL In C_CL.L_JD_BASE.FindList(G_ClassId)
                                            If chkTenFlg.Checked = True Then
                                                If cCL.TenFlg = 1 Then Continue For
                                            End If
                                            iMgrGakki = iMgrGakki + 1
                                            If _JidoSelect Then
                                                If iMgrGakki <> SelectedIndexesList(iLoopIdx) Then Continue For
                                            End If
                                            cSidoHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(CInt(cCL.JidoId), G_Gaki, iPrintSub)
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt)).Value = PrintHyotei(clsUtil.gfncEmptyCnvInt(cSidoHyotei.Hyotei))
                                            iRowDataCt = iRowDataCt + 1
                                            iLoopIdx = iLoopIdx + 1
                                            If _JidoSelect AndAlso iLoopIdx >= SelectedIndexesList.Count Then Exit For
                                        Next
                                        iColDataCt = iColDataCt + 1
                                    End If
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_SE, iColDataCt)).Value = "変更理由"
                                    iColDataCt = iColDataCt + 1
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_SE, iColDataCt)).Value = "備考"
                                End If

                                '児童の情報と教科のセット
                                iRowDataCt = E_ROW_HEAD_SE + 1
                                ' The student information is written on the same rows the
                                ' evaluation columns used, because the filter and selection logic
                                ' is the same.
                                iColDataCt = E_COL_NEN_SE
                                iMgrGakki = -1
                                iLoopIdx = 0
                                For Each cCL In C_CL.L_JD_BASE.FindList(G_ClassId)
                                    If chkTenFlg.Checked = True Then
                                        If cCL.TenFlg = 1 Then Continue For
                                    End If
                                    iMgrGakki = iMgrGakki + 1
                                    If _JidoSelect Then
                                        If iMgrGakki <> SelectedIndexesList(iLoopIdx) Then Continue For
                                    End If
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_NEN_SE)).Value = clsUtil.gfncEmptyCnvInt(cCL.Nen)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KUMI_SE)).Value = cCL.Kumi
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SYUSEKI_SE)).Value = cCL.HonsekiMeiboNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_JIDOUNO_SE)).Value = cCL.RenkeiNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_NAME_SE)).Value = cCL.Name
                                    ' iPrintSub is compared as a string with each subject's ToID.
                                    ' A code that matches none of them leaves the key and name
                                    ' cells empty.
                                    Select Case iPrintSub.ToString
                                        Case 教科コード.国語.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_KoCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S01
                                        Case 教科コード.社会.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_SyCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S02
                                        Case 教科コード.算数.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_SaCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S03
                                        Case 教科コード.理科.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_RiCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S04
                                        Case 教科コード.生活.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_SeCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S05
                                        Case 教科コード.音楽.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_OnCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S06
                                        Case 教科コード.図工.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_ZuCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S07
                                        Case 教科コード.家庭.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_KaCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S08
                                        Case 教科コード.体育.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_TaCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S09
                                        Case 教科コード.外活.ToID
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBKEY_SE)).Value = K_GaCd
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SUBNAME_SE)).Value = cE.S10
                                    End Select
                                    iRowDataCt = iRowDataCt + 1
                                    iLoopIdx = iLoopIdx + 1
                                    If _JidoSelect AndAlso iLoopIdx >= SelectedIndexesList.Count Then Exit For
                                Next
                            Else
                                ' The all-subject 要録 layout puts viewpoints down the rows and
                                ' students across in pairs of columns, in the same way as the 通知表
                                ' layout, and uses the same E_..._K constants.
                                Dim cE As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")
                                iColDataCt = E_COL_SUBNAME_SE + 1
                                iRowDataCt = E_ROW_HEAD_K
                                iCampCd = -1
                                '「観点・要項」の一覧を行方向にセット
                                Dim cSY As SY_KANTEN
                                For Each cSY In DBGlobal.G_SY.L_SY_KANTEN.LIST
                                    If cSY.Is親観点 = False Then Continue For
                                    '学年、教科をキーとした「教科-使用教科マスタ」を検索
                                    If clsUtil.CheckUseSubject(G_Nen, cSY.SubjectCd) = False Then Continue For

                                    '先生区分が教科の場合は担当教科のみを印刷
                                    If G_TeacherKbn = 先生区分.教科.ToID Then
                                        If DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, cSY.SubjectCd).TeacherId = String.Empty Then
                                            '該当の教科を使用しない
                                            Continue For
                                        End If
                                    End If

                                    '「観点・要項」の書式に従って値を出力
                                    If clsUtil.GetPKanten(cSY.KantenCd) = 11 Or clsUtil.GetPKanten(cSY.KantenCd) = 12 Or clsUtil.GetPKanten(cSY.KantenCd) = 13 Then
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nendo_K)).Value = G_Nendo.ToString
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nen_K)).Value = C_CL.D_CL_INFO.Nen.ToString
                                        Select Case cSY.SubjectCd
                                            Case CInt(教科コード.国語.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_KoCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S01
                                            Case CInt(教科コード.社会.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_SyCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S02
                                            Case CInt(教科コード.算数.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_SaCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S03
                                            Case CInt(教科コード.理科.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_RiCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S04
                                            Case CInt(教科コード.生活.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_SeCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S05
                                            Case CInt(教科コード.音楽.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_OnCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S06
                                            Case CInt(教科コード.図工.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_ZuCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S07
                                            Case CInt(教科コード.家庭.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_KaCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S08
                                            Case CInt(教科コード.体育.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_TaCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S09
                                            Case CInt(教科コード.外活.ToID)
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value = K_GaCd
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubNm_K)).Value = cE.S10
                                        End Select
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanNm_K)).Value = cSY.KantenSeiNmKoumu

                                        '「観点・要項」記載（観点の順に番号表記）
                                        Select Case clsUtil.GetPKanten(cSY.KantenCd)
                                            Case 11
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanKey_K)).Value = String.Format("{0:D4}", 1)
                                            Case 12
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanKey_K)).Value = String.Format("{0:D4}", 2)
                                            Case 13
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_KanKey_K)).Value = String.Format("{0:D4}", 3)
                                        End Select

                                        '教科名のマージ
                                        If XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, E_COL_SubKey_K)).Value = XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_SubKey_K)).Value Then
                                            If XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, E_COL_SubKey_K)).Value = XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 2, E_COL_SubKey_K)).Value Then
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 2, E_COL_SubNm_K, iRowDataCt, E_COL_SubNm_K)).Attr.MergeCells = True '教科のマージ
                                                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 2, E_COL_SubNm_K, iRowDataCt, E_COL_SubNm_K)).Attr.HorizontalAlignment = HorizontalAlignment.Left
                                            End If
                                        End If

                                        'BOXの設定       年度 ～ 観点・要項
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nendo_K, iRowDataCt, E_COL_KanNm_K)).Attr.Box(BoxType.Box, BorderStyle.Thin, xlColor.Black)
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nendo_K, iRowDataCt, E_COL_KanNm_K)).Attr.Box(BoxType.Ltc, BorderStyle.Thin, xlColor.Black)

                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nendo_K, iRowDataCt, E_COL_KanKey_K)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                        XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, E_COL_Nendo_K, iRowDataCt, E_COL_KanKey_K)).Attr.VerticalAlignment = VerticalAlignment.Bottom

                                        iRowDataCt = iRowDataCt + 1
                                    End If

                                Next


                                '個人の番号、名前と評価・評定のセット
                                iColDataCt = E_COL_HEAD_K

                                iMgrGakki = -1
                                iLoopIdx = 0

                                ' Each student kept gets two columns, with the 要録 evaluation on
                                ' the left and the subject grade on the right. The student's
                                ' number, key and name are merged across the pair.
                                For Each cCL In C_CL.L_JD_BASE.FindList(G_ClassId)
                                    If chkTenFlg.Checked = True Then
                                        If cCL.TenFlg = 1 Then Continue For
                                    End If
                                    iMgrGakki = iMgrGakki + 1
                                    If _JidoSelect Then
                                        If iMgrGakki <> SelectedIndexesList(iLoopIdx) Then Continue For
                                    End If

                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_RenkeiNo_K, iColDataCt)).Value = cCL.RenkeiNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_RenkeiNo_K, iColDataCt + 1)).Value = cCL.RenkeiNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt)).Value = cCL.HonsekiMeiboNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt + 1)).Value = cCL.HonsekiMeiboNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_NO_K, iColDataCt + 1)).Attr.MergeCells = True '（番号のセルをマージ）
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_NO_K, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_NO_K, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Center

                                    'キー列へ個人番号を転記
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_KeyNO_K, iColDataCt)).Value = cCL.HonsekiMeiboNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_KeyNO_K, iColDataCt + 1)).Value = cCL.HonsekiMeiboNo
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_KeyNO_K, iColDataCt, E_ROW_KeyNO_K, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_KeyNO_K, iColDataCt, E_ROW_KeyNO_K, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Center

                                    '名前
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NAME_K, iColDataCt)).Value = cCL.Name
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NAME_K, iColDataCt)).Value = cCL.Name
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NAME_K, iColDataCt, E_ROW_NAME_K, iColDataCt + 1)).Attr.MergeCells = True '（名前のセルをマージ）
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NAME_K, iColDataCt, E_ROW_NAME_K, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NAME_K, iColDataCt, E_ROW_NAME_K, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Center
                                    '要録用のコード
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt)).Value = VP_YOROKU
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt + 1)).Value = EV_YOROKU
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt, E_ROW_CODEKey_K, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_CODEKey_K, iColDataCt, E_ROW_CODEKey_K, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Center

                                    ' Every student's pair runs down the same viewpoint rows, from
                                    ' E_ROW_HEAD_K, so the row cursor is reset here.
                                    iRowDataCt = E_ROW_HEAD_K  '（記載がヘッダーの下の行なら＋１）

                                    '「要録」「評定」の名称を設定		ヘッダー部分
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, iColDataCt)).Value = "要録"
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, iColDataCt + 1)).Value = "評定"
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, iColDataCt, iRowDataCt - 1, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, iColDataCt, iRowDataCt - 1, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, iColDataCt, iRowDataCt - 1, iColDataCt + 1)).ColWidth = 7.38

                                    ' The header cells of this pair are shaded from the number row
                                    ' to the code-key row.
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, iColDataCt, E_ROW_CODEKey_K, iColDataCt + 1)).Attr.BackColor = xlColor.LightTurquoise

                                    '罫線:外枠
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, E_COL_HEAD_K, E_ROW_HEAD_K, iColDataCt + 1)).Attr.Box(BoxType.Box, BorderStyle.Thin, xlColor.Black)
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_NO_K, E_COL_HEAD_K, E_ROW_HEAD_K, iColDataCt + 1)).Attr.Box(BoxType.Ltc, BorderStyle.Thin, xlColor.Black)
                                    'ヘッダー部分の文字中央よせ
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, iColDataCt, E_ROW_HEAD_K, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(E_ROW_HEAD_K, iColDataCt, E_ROW_HEAD_K, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Bottom

                                    '観点ごとの評価・評定のセット
                                    For Each cSY In DBGlobal.G_SY.L_SY_KANTEN.LIST
                                        If cSY.Is親観点 = False Then Continue For
                                        '学年、教科をキーとした「教科-使用教科マスタ」を検索
                                        If clsUtil.CheckUseSubject(G_Nen, cSY.SubjectCd) = False Then Continue For
                                        '先生区分が教科の場合は担当教科のみを印刷
                                        If G_TeacherKbn = 先生区分.教科.ToID Then
                                            If DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, cSY.SubjectCd).TeacherId = String.Empty Then
                                                '該当の教科を使用しない
                                                Continue For
                                            End If
                                        End If

                                        ' The same GetPKanten test as the viewpoint rows above, so
                                        ' the rows line up. iRowDataCt advances only inside this block.
                                        If clsUtil.GetPKanten(cSY.KantenCd) = 11 Or clsUtil.GetPKanten(cSY.KantenCd) = 12 Or clsUtil.GetPKanten(cSY.KantenCd) = 13 Then
                                            Select Case clsUtil.GetPKanten(cSY.KantenCd)
                                                Case 11
                                                    ' The evaluation is looked up with the literal
                                                    ' parent viewpoint code. The grade is per subject,
                                                    ' so the same subject grade is written on each of
                                                    ' the subject's viewpoint rows.
                                                    cSidoHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(CInt(cCL.JidoId), G_Gaki, cSY.SubjectCd, 11)
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt)).Value = PrintHyoka(cSidoHyoka.Hyoka)

                                                    cSidoHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(CInt(cCL.JidoId), G_Gaki, cSY.SubjectCd)

                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt + 1)).Value = PrintHyotei(clsUtil.gfncEmptyCnvInt(cSidoHyotei.Hyotei))

                                                Case 12
                                                    cSidoHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(CInt(cCL.JidoId), G_Gaki, cSY.SubjectCd, 12)
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt)).Value = PrintHyoka(cSidoHyoka.Hyoka)

                                                    cSidoHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(CInt(cCL.JidoId), G_Gaki, cSY.SubjectCd)

                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt + 1)).Value = PrintHyotei(clsUtil.gfncEmptyCnvInt(cSidoHyotei.Hyotei))

                                                Case 13
                                                    cSidoHyoka = C_CL.L_JD_SIDO_HYOKA.FindData(CInt(cCL.JidoId), G_Gaki, cSY.SubjectCd, 13)
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt)).Value = PrintHyoka(cSidoHyoka.Hyoka)

                                                    cSidoHyotei = C_CL.L_JD_SIDO_HYOTEI.FindData(CInt(cCL.JidoId), G_Gaki, cSY.SubjectCd)

                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt + 1)).Value = PrintHyotei(clsUtil.gfncEmptyCnvInt(cSidoHyotei.Hyotei))

                                            End Select

                                            ' Each cell pair is centred and framed on its own row.
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt, iRowDataCt, iColDataCt + 1)).Attr.HorizontalAlignment = HorizontalAlignment.Center
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt, iRowDataCt, iColDataCt)).Attr.VerticalAlignment = VerticalAlignment.Bottom
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt, iRowDataCt, iColDataCt + 1)).Attr.Box(BoxType.Box, BorderStyle.Thin, xlColor.Black)
                                            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt, iColDataCt, iRowDataCt, iColDataCt + 1)).Attr.Box(BoxType.Ltc, BorderStyle.Thin, xlColor.Black)

                                            ' The row advances only inside the GetPKanten block,
                                            ' so it stays in step with the viewpoint rows written
                                            ' earlier.
                                            iRowDataCt = iRowDataCt + 1

                                            '評定のマージ
                                            If clsUtil.GetPKanten(cSY.KantenCd) = 13 AndAlso XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 3, iColDataCt + 1)).Value = XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 2, iColDataCt + 1)).Value Then
                                                If XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 2, iColDataCt + 1)).Value = XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 1, iColDataCt + 1)).Value Then
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 3, iColDataCt + 1, iRowDataCt - 1, iColDataCt + 1)).Attr.MergeCells = True
                                                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(iRowDataCt - 3, iColDataCt + 1, iRowDataCt - 1, iColDataCt + 1)).Attr.VerticalAlignment = VerticalAlignment.Center
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' When bPrintType is True, ColumnDelete, which counts from 0,
                                    ' removes the grade column iColDataCt + 1 and the evaluation stays. The next
                                    ' student then starts one column later instead of two.
                                    If bPrintType = False Then
                                        iColDataCt = iColDataCt + 2
                                    Else
                                        XlsCreator1.ColumnDelete(iColDataCt, 1)
                                        iColDataCt = iColDataCt + 1
                                    End If
                                    ' Students are counted only after they are written, so the
                                    ' selection-list exit works as it does in the other student
                                    ' loops.
                                    iLoopIdx = iLoopIdx + 1
                                    If _JidoSelect AndAlso iLoopIdx >= SelectedIndexesList.Count Then Exit For
                                Next
                            End If

                    End Select


                    ' CloseBook(True) saves the workbook to the chosen path. Clearing bBookOpen
                    ' afterwards means a later exception does not try to close it again.
                    XlsCreator1.CloseBook(True)
                    bBookOpen = False
                    ShowMessage(Me, メッセージID.MSG0016I)
                End If
            End If

        Catch ex As Exception
            ' The exception text is shown, and an open workbook is closed without saving its
            ' partly written contents.
            Windows.Forms.MessageBox.Show(ex.Message)
            If bBookOpen Then XlsCreator1.CloseBook(False)


        End Try

    End Sub


End Class
