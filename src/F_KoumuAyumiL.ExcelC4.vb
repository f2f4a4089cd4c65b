' Exports one class's term or annual evaluation sheet to an Excel workbook. ProcExcelC4 opens the
' print settings dialog and copies the chosen subjects, the student selection and the 評定 switch
' out of it. It then asks for a save path and writes one row per student and one column per
' kanten, with an optional 評定 column closing each subject. Every student loop applies the same
' transfer filter and selection matching as the name rows, so values line up with names. The data
' comes from learning-plan rows in 通知表 mode, or from system subjects and kanten in 指導要録 mode.
Imports ComClass.CL_JD
Imports ComClass.JD_BASE
Imports ComDB
Imports ComShare.GL.clsGlobal
Imports ComTeacher.CL_TC_GAKUSYU_YOSU_SAVE
Imports ComTeacher.TC_GAKUSYU_YOSU_SAVE
Imports ComShare
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.CL_SESSION
Imports ComTeacher.TC_PRINT_DEFAULT
Imports ComTeacher.CL_TC_PRINT_DEFAULT
Imports ComSys.SY_SUBJECT
Imports ComSys.SY_KANTEN
Imports ComClass.JD_SIDO_HYOTEI
Imports ComClass.JD_SIDO_HYOKA
Imports ComClass.JD_AYUMI_HYOTEI
Imports ComClass.JD_AYUMI_HYOKA
Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "変数"

    ''' <summary>
    ''' Ordinal positions of the chosen students, counted among the students left after the transfer
    ''' filter and set from the dialog. The export loops walk it with a single cursor, so it must be
    ''' in ascending order; an index out of order stops every later student from matching.
    ''' </summary>
    Public Property SelectedIndexesList As System.Collections.Generic.List(Of Integer)

#End Region
    ''' <summary>
    ''' 学習カード・指導要録（観点）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcelC4()

        ' Starts as Cancel, so the export continues only when the dialog explicitly returns OK.
        Dim Result As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim SubjectList As List(Of Integer) = Nothing
        Dim bHyotei As Boolean = False

        ' Everything the export needs (result, subjects, 評定 switch, selection) is read from FC
        ' before End Using disposes the dialog.
        Using FC As New F_PrintSetteiKoumuAyumi
            '先生共通情報（モードレス変更時エラー対策のため）
            FC.P_TCN = C_TCN
            FC.C_CL = C_CL

            '転学児童を出力する
            FC.chkTenFlg = chkTenFlg.Checked

            FC._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT

            ' The dialog's 評定 option is shown only while this form's chkHyotei is unchecked.
            FC.HyoteiVisible = Not (chkHyotei.Checked)

            ' 通知表 mode opens the dialog in 学習 print mode with 外国語使用 turned on, and 指導要録 mode uses
            ' 指導要録 print mode; any other mode sets neither.
            Select Case _ExecMode
                Case 起動モード.通知表
                    FC.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.学習
                    '外国語使用あり
                    FC.外国語使用 = True
                Case 起動モード.指導要録
                    FC.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.指導要録

            End Select
            FC.Title = Title & SubTitle

            ' The dialog receives the name of the screen it works for, which depends on the start
            ' mode.
            Select Case _ExecMode
                Case 起動モード.通知表
                    FC.FormName = "F_KoumuAyumiL"
                Case 起動モード.指導要録
                    FC.FormName = "F_KoumuSidoL"
            End Select

            ' SubjectList and Hyotei are read even when the dialog is cancelled, but they are used
            ' only after the OK check below.
            Result = FC.ShowDialog(GetWindow)
            SubjectList = FC.SubjectList
            bHyotei = FC.Hyotei

            '児童選択
            _JidoSelect = FC.chkJidoSelect.Checked

            Me.SelectedIndexesList = FC.SelectedIndexesList
        End Using
        ' Cancelling the dialog ends the export before any file is touched.
        If Result <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim strFrmId As String = String.Empty   'フォームId
        Dim strFrmNm As String = String.Empty   'フォーム名

        strFrmId = EXL_TMP_FILE
        Select Case _ExecMode
            Case 起動モード.通知表
                ' G_Gaki 9 picks the fixed 【年間】 name. Any other value looks up the term name in
                ' L_SY_GAKI by the teacher's Gakisei and G_Gaki, and that lookup's NmGaki is used
                ' directly in the name.
                If G_Gaki = 9 Then
                    strFrmNm = "【年間】評価・評定.xlsx"
                Else
                    strFrmNm = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定.xlsx"
                End If
            Case 起動モード.指導要録
                If G_Gaki = 9 Then
                    strFrmNm = "【年間】評価・評定【指導要録】.xlsx"
                Else
                    strFrmNm = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】評価・評定【指導要録】.xlsx"
                End If
        End Select
        '設定 2012/12/20 対応
        Dim strNen As String
        '<ファイル名> 年組_XXXXX.xlsx
        strNen = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        ' The default name takes a year-and-class prefix; for example, Nen 3 and Kumi 1 in 指導要録
        ' mode with G_Gaki 9 give 3年1組_【年間】評価・評定【指導要録】.xlsx.
        strFrmNm = strNen & strFrmNm

        '名前を付けて保存ダイアログ
        Dim xlspath As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, strFrmId, strFrmNm)
        ' キャンセル時処理終了
        If String.IsNullOrEmpty(xlspath) Then
            ' An empty path from the save dialog means the user cancelled, and nothing is written.
            Exit Sub
        End If

        '保存したファイルを開く
        XlsCreator1.OpenBook(xlspath, String.Empty)

        With XlsCreator1
            ' The five parts join into a sheet name such as 必修 3年 1組 for Nen 3 and Kumi 1.
            Dim strSheet_header(4) As String
            strSheet_header(0) = "必修 "
            strSheet_header(1) = C_CL.D_CL_INFO.Nen.ToString()
            strSheet_header(2) = "年 "
            strSheet_header(3) = C_CL.D_CL_INFO.Kumi
            strSheet_header(4) = "組"
            .SheetName = String.Concat(strSheet_header)


            ' Data rows start just below the kanten-name header row, and data columns start just
            ' right of the student-name column. Subject names go on E_ROW_SubjectNm and kanten
            ' headers go on E_ROW_KantenNm.
            Dim row As Integer = E_ROW_KantenNm + 1     '行（観点名の行）
            Dim col As Integer = E_COL_JidoNm + 1
            Dim StartMergeCol As Integer = -1
            Dim OldSubjCd As Integer = -1
            Dim OldSubjNm As String = String.Empty

            '行（観点名の行）
            row = E_ROW_KantenNm + 1
            ' i starts at -1 so its first increment makes it 0, the ordinal of the first student
            ' left after the transfer filter; count is the cursor into SelectedIndexesList.
            Dim i As Integer = -1
            Dim count As Integer = 0
            '----------------------------------------------------------------------------------
            '基本テーブル
            '----------------------------------------------------------------------------------
            i = -1
            count = 0
            ' Writes the identity columns (RenkeiNo, Nen, Kumi, MeiboNo, name) for each exported
            ' student. Every later column loop restarts at the same row and repeats this exact
            ' filtering, so a change here must be copied to every loop.
            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                ' When chkTenFlg is checked, students with TenFlg 1 are skipped before i is
                ' incremented, so they take no ordinal position.
                If chkTenFlg.Checked = True AndAlso jd.TenFlg = 1 Then
                    Continue For
                End If

                i = i + 1
                ' Only matching ordinals are written. For example, with selection {0, 2}, student
                ' 0 matches and count becomes 1, student 1 is skipped because it is not 2, and
                ' student 2 matches.
                If _JidoSelect Then
                    If i <> Me.SelectedIndexesList(count) Then
                        Continue For
                    End If
                End If

                .Cell(ClsUtil.ExlR1C1ToA1(row, E_COL_RenkeiNo)).Value = jd.RenkeiNo
                .Cell(ClsUtil.ExlR1C1ToA1(row, E_COL_Nen)).Value = ComShare.ClsUtil.gfncEmptyCnvInt(jd.Nen)
                .Cell(ClsUtil.ExlR1C1ToA1(row, E_COL_Kumi)).Value = jd.Kumi
                .Cell(ClsUtil.ExlR1C1ToA1(row, E_COL_MeiboNo)).Value = ComShare.ClsUtil.gfncEmptyCnvInt(jd.MeiboNo)
                .Cell(ClsUtil.ExlR1C1ToA1(row, E_COL_JidoNm)).Value = jd.Name
                row = row + 1
                count = count + 1
                ' Once every selected index has been written, the loop stops without reading the
                ' remaining students.
                If _JidoSelect Then
                    If count >= SelectedIndexesList.Count Then
                        Exit For
                    End If
                End If
            Next
            ' After the identity columns, the start mode picks the source for the subject and
            ' kanten columns.
            Select Case _ExecMode
                Case 起動モード.通知表
                    '----------------------------------------------------------------------------------
                    '学習用予定テーブル（学習用予定に登録された教科・観点をセットする）
                    '----------------------------------------------------------------------------------
                    For Each ys As ComTeacher.TC_GAKUSYU_YOSU_SAVE In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki)
                        ' Learning-plan rows whose HyojiFlg is not 1 produce no column.
                        If ys.HyojiFlg <> 1 Then Continue For

                        '先生IDにより処理対象を限定する(先生端末)
                        If G_TeacherKbn = InputCharTypeExtend.ToID(先生区分.CS_TEACHER_KBN_SENSEI) Then
                            ' On a teacher terminal, any subject with no teacher registered in
                            ' TC_SENKA for the grade is left out.
                            Dim SenKaInfo As ComTeacher.TC_SENKA = DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, ys.SubjectCd)
                            If String.IsNullOrEmpty(SenKaInfo.TeacherId) Then Continue For
                        End If

                        ' Only subjects ticked in the dialog are exported.
                        If Not SubjectList.Contains(ys.SubjectCd) Then Continue For

                        ' Columns are grouped by runs of consecutive rows with the same SubjectCd,
                        ' and a subject that reappears later starts a new group. When the subject
                        ' changes, the previous group is closed with its 評定 column and merge
                        ' before the new subject's first column.
                        If OldSubjCd <> ys.SubjectCd Then
                            If OldSubjCd <> -1 Then
                                If bHyotei = False Then
                                    .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, col)).Value = OldSubjNm
                                    .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_KantenNm, col)).Value = "評定"
                                End If

                                If bHyotei = False Then
                                    ' With 評定 the merge spans the kanten columns and the 評定 column
                                    ' at col. Without it, the merge ends at col - 1, the last
                                    ' kanten column.
                                    .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, StartMergeCol, E_ROW_SubjectNm, col)).Attr.MergeCells = True
                                Else
                                    .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, StartMergeCol, E_ROW_SubjectNm, col - 1)).Attr.MergeCells = True
                                End If

                                If bHyotei = False Then
                                    '評定
                                    '児童の数だけ繰り返す（行を進めながら）

                                    row = E_ROW_KantenNm + 1
                                    i = -1
                                    count = 0
                                    ' Fills the previous subject's 評定 column by looking up
                                    ' JD_AYUMI_HYOTEI with OldSubjCd, the subject just finished,
                                    ' using the same row restart and filtering as the name rows.
                                    For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                                        If chkTenFlg.Checked = True AndAlso jd.TenFlg = 1 Then
                                            Continue For
                                        End If

                                        i = i + 1
                                        If _JidoSelect Then
                                            If i <> SelectedIndexesList(count) Then
                                                Continue For
                                            End If
                                        End If

                                        Dim jh_t As ComClass.JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(jd.JidoId, G_Gaki, OldSubjCd)
                                        .Cell(ClsUtil.ExlR1C1ToA1(row, col)).Value = PrintHyotei(ClsUtil.gfncEmptyCnvInt(jh_t.Hyotei))
                                        row = row + 1
                                        count = count + 1
                                        If _JidoSelect Then
                                            If count >= SelectedIndexesList.Count Then
                                                Exit For
                                            End If
                                        End If
                                    Next

                                    ' Moves past the 評定 column. For example, kanten at columns c
                                    ' and c+1 put 評定 at c+2, and the next subject starts at c+3.
                                    col = col + 1
                                End If
                            End If
                            ' Marks the first column of the new subject's merge range.
                            StartMergeCol = col
                        End If

                        .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, col)).Value = ys.SubjectNmDef1

                        ' Setting S21 picks the header text: 2 uses Komoku, while 1 and any other
                        ' value use KantenNm.
                        Select Case _TC_PRINT_DEFAULT_AYUMI.S21
                            Case "1"
                                XlsCreator1.SetTextCell(ClsUtil.ExlR1C1ToA1(E_ROW_KantenNm, col), ys.KantenNm)
                            Case "2"
                                XlsCreator1.SetTextCell(ClsUtil.ExlR1C1ToA1(E_ROW_KantenNm, col), ys.Komoku)
                            Case Else
                                XlsCreator1.SetTextCell(ClsUtil.ExlR1C1ToA1(E_ROW_KantenNm, col), ys.KantenNm)
                        End Select


                        ' Each kanten column restarts at the first data row, so its values sit
                        ' beside the names written earlier.
                        row = E_ROW_KantenNm + 1
                        i = -1
                        count = 0
                        For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                            If chkTenFlg.Checked = True AndAlso jd.TenFlg = 1 Then
                                Continue For
                            End If

                            i = i + 1
                            If _JidoSelect Then
                                If i <> SelectedIndexesList(count) Then
                                    Continue For
                                End If
                            End If

                            ' Looks up each student's evaluation by student, term, subject and
                            ' kanten, and PrintHyoka formats it for the cell.
                            Dim jh_t As ComClass.JD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(jd.JidoId, G_Gaki, ys.SubjectCd, ys.KantenCd)
                            .Cell(ClsUtil.ExlR1C1ToA1(row, col)).Value = PrintHyoka(jh_t.Hyoka)
                            row = row + 1
                            count = count + 1
                            If _JidoSelect Then
                                If count >= SelectedIndexesList.Count Then
                                    Exit For
                                End If
                            End If
                        Next
                        ' Remembers this subject so that the next subject change, or the code
                        ' after the loop, can close its group.
                        OldSubjCd = ys.SubjectCd
                        OldSubjNm = ys.SubjectNmDef1

                        col = col + 1
                    Next
                    ' The final subject group has no following subject to trigger its closing, so
                    ' it is closed here the same way. OldSubjCd still at -1 means no column was
                    ' written at all.
                    If OldSubjCd <> -1 Then
                        If bHyotei = False Then
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, col)).Value = OldSubjNm
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_KantenNm, col)).Value = "評定"
                        End If


                        If bHyotei = False Then
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, StartMergeCol, E_ROW_SubjectNm, col)).Attr.MergeCells = True
                        Else
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, StartMergeCol, E_ROW_SubjectNm, col - 1)).Attr.MergeCells = True
                        End If

                        ' Writes the 評定 column for the final subject using the same student loop.
                        If bHyotei = False Then
                            '評定
                            '児童の数だけ繰り返す（行を進めながら）
                            row = E_ROW_KantenNm + 1
                            i = -1
                            count = 0
                            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                                If chkTenFlg.Checked = True AndAlso jd.TenFlg = 1 Then
                                    Continue For
                                End If

                                i = i + 1
                                If _JidoSelect Then
                                    If i <> SelectedIndexesList(count) Then
                                        Continue For
                                    End If
                                End If

                                Dim jh_t As ComClass.JD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(jd.JidoId, G_Gaki, OldSubjCd)
                                .Cell(ClsUtil.ExlR1C1ToA1(row, col)).Value = PrintHyotei(ClsUtil.gfncEmptyCnvInt(jh_t.Hyotei))
                                row = row + 1
                                count = count + 1
                                If _JidoSelect Then
                                    If count >= SelectedIndexesList.Count Then
                                        Exit For
                                    End If
                                End If
                            Next
                            col = col + 1
                        End If
                    End If

                ' In 指導要録 mode, subjects come from the system subject list for the grade, and the
                ' header names can be overridden by the F_SidoSubject print defaults.
                Case 起動モード.指導要録
                    '----------------------------------------------------------------------------------
                    '指導要録
                    '----------------------------------------------------------------------------------
                    Dim tps As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

                    '教科
                    For Each sys As ComSys.SY_SUBJECT In DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(False, G_Nen)
                        ' Subjects not ticked in the dialog are skipped before any column is
                        ' reserved.
                        If Not SubjectList.Contains(sys.SubjectCd) Then Continue For

                        ' Each subject starts its merge range at the current column.
                        StartMergeCol = col

                        '観点
                        For Each skn As ComSys.SY_KANTEN In DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(sys.SubjectCd, False)
                            '先生IDにより処理対象を限定する(先生端末)
                            If G_TeacherKbn = InputCharTypeExtend.ToID(先生区分.CS_TEACHER_KBN_SENSEI) Then
                                ' The teacher-terminal filter runs per kanten, using the kanten's
                                ' SubjectCd.
                                Dim SenKaInfo As ComTeacher.TC_SENKA = DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, skn.SubjectCd)
                                If String.IsNullOrEmpty(SenKaInfo.TeacherId) Then Continue For
                            End If

                            ' If the print defaults have an empty TeacherId, the system subject
                            ' name is used. Otherwise the subject code picks one of S01 to S10.
                            If String.IsNullOrEmpty(tps.TeacherId) Then
                                OldSubjNm = sys.SubjectNm
                            Else
                                ' A code missing from this list leaves OldSubjNm as it was, so the
                                ' previous subject's name is used.
                                Select Case skn.SubjectCd
                                    Case InputCharTypeExtend.ToID(教科コード.国語)
                                        OldSubjNm = tps.S01
                                    Case InputCharTypeExtend.ToID(教科コード.社会)
                                        OldSubjNm = tps.S02
                                    Case InputCharTypeExtend.ToID(教科コード.算数)
                                        OldSubjNm = tps.S03
                                    Case InputCharTypeExtend.ToID(教科コード.理科)
                                        OldSubjNm = tps.S04
                                    Case InputCharTypeExtend.ToID(教科コード.生活)
                                        OldSubjNm = tps.S05
                                    Case InputCharTypeExtend.ToID(教科コード.音楽)
                                        OldSubjNm = tps.S06
                                    Case InputCharTypeExtend.ToID(教科コード.図画工作)
                                        OldSubjNm = tps.S07
                                    Case InputCharTypeExtend.ToID(教科コード.家庭)
                                        OldSubjNm = tps.S08
                                    Case InputCharTypeExtend.ToID(教科コード.体育)
                                        OldSubjNm = tps.S09
                                    Case InputCharTypeExtend.ToID(教科コード.外国語)
                                        OldSubjNm = tps.S10
                                End Select
                            End If


                            ' The subject name is written over every kanten column and is then
                            ' merged across the group below.
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, col)).Value = OldSubjNm

                            XlsCreator1.SetTextCell(ClsUtil.ExlR1C1ToA1(E_ROW_KantenNm, col), skn.KantenSeiNmKoumu)

                            row = E_ROW_KantenNm + 1
                            i = -1
                            count = 0
                            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                                If chkTenFlg.Checked = True AndAlso jd.TenFlg = 1 Then
                                    Continue For
                                End If

                                i = i + 1
                                If _JidoSelect Then
                                    If i <> SelectedIndexesList(count) Then
                                        Continue For
                                    End If
                                End If

                                ' 指導要録 evaluations are looked up by the kanten's PKantenCd, not by
                                ' a kanten code taken from the learning plan.
                                Dim jh_t As ComClass.JD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(jd.JidoId, G_Gaki, skn.SubjectCd, skn.PKantenCd)
                                .Cell(ClsUtil.ExlR1C1ToA1(row, col)).Value = PrintHyoka(jh_t.Hyoka)

                                row = row + 1
                                count = count + 1
                                If _JidoSelect Then
                                    If count >= SelectedIndexesList.Count Then
                                        Exit For
                                    End If
                                End If
                            Next

                            col = col + 1
                        Next
                        ' If every kanten was filtered out, no column was written, so this subject
                        ' gets no 評定 column and no merge.
                        If col = StartMergeCol Then Continue For
                        If bHyotei = False Then
                            ' The 評定 header reuses the name resolved for the subject's last
                            ' kanten.
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, col)).Value = OldSubjNm
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_KantenNm, col)).Value = "評定"
                        End If

                        If bHyotei = False Then
                            ' As in 通知表 mode, the merge includes the 評定 column only when that
                            ' column exists.
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, StartMergeCol, E_ROW_SubjectNm, col)).Attr.MergeCells = True
                        Else
                            .Cell(ClsUtil.ExlR1C1ToA1(E_ROW_SubjectNm, StartMergeCol, E_ROW_SubjectNm, col - 1)).Attr.MergeCells = True
                        End If

                        '評定
                        If bHyotei = False Then
                            '児童の数だけ繰り返す（行を進めながら）
                            row = E_ROW_KantenNm + 1
                            i = -1
                            count = 0
                            For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                                If chkTenFlg.Checked = True AndAlso jd.TenFlg = 1 Then
                                    Continue For
                                End If

                                i = i + 1
                                If _JidoSelect Then
                                    If i <> SelectedIndexesList(count) Then
                                        Continue For
                                    End If
                                End If

                                ' Reads the subject-level 評定 from JD_SIDO_HYOTEI for
                                ' sys.SubjectCd, then converts it to an integer before formatting.
                                Dim jh_t As ComClass.JD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(jd.JidoId, G_Gaki, sys.SubjectCd)
                                .Cell(ClsUtil.ExlR1C1ToA1(row, col)).Value = PrintHyotei(ClsUtil.gfncEmptyCnvInt(jh_t.Hyotei))
                                row = row + 1
                                count = count + 1
                                If _JidoSelect Then
                                    If count >= SelectedIndexesList.Count Then
                                        Exit For
                                    End If
                                End If
                            Next
                            col = col + 1
                        End If
                    Next
            End Select

            '閉じる
            .CloseBook(True)
        End With

        ' Reports completion only after the workbook has been written and closed. Cancelled runs
        ' return earlier and show no message.
        Call ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.一括登録完了)
    End Sub

End Class
