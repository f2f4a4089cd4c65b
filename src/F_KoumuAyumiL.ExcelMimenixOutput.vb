' Builds a class-wide Excel list from a template, showing each student's grade per subject
' viewpoint plus activity and behaviour marks, in one of two layouts chosen by _ExecMode. The flow
' runs in order: build a file name, ask where to save, open that book through XlsCreator1, write
' the headings, write one row per printed student, trim unused rows, write the footer, then close
' the book. ExlCol tracks the current column and is advanced the same way in every pass over
' subjects and viewpoints, so headings, student cells, footer counts and strike-outs land in
' matching columns. Per-viewpoint grade tallies are kept in dictionaries keyed
' "SubjectCd_KantenCd" and filled while student rows are written, so the footer can only be
' written after the student loop ends.
Imports AdvanceSoftware.ExcelCreator
Imports AdvanceSoftware.ExcelCreator.Xls
Imports ComShare.CS

Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "横浜Excel"
    ''' <summary>
    ''' Fills the Mimenix-format sheet for the current mode. It writes headings, one row per
    ''' printed student, per-grade counts per viewpoint, activity totals and strike-outs for
    ''' unhandled subjects, then saves.
    ''' </summary>
    Private Sub ProcExcelOutPutMimenix()
        ' Receives the path returned by the save dialog; an empty value ends the method before any
        ' book is opened.
        Dim FileName As String                  'ファイル名
        Dim TmpFile As String = String.Empty   'テンプレートファイル名
        Dim FileN As String = String.Empty

        'テンプレートファイル名作成
        TmpFile = EXL_TMP_FILE_Y

        '出力ファイル名作成
        Select Case _ExecMode
            ' Both modes build the name the same way. A G_Gaki of 9 gets the annual label; any
            ' other term number is looked up in the term list for the school's term system
            ' (Gakisei), and its display name goes between the brackets.
            Case 起動モード.通知表
                If ComShare.GL.G_Gaki = 9 Then
                    FileN = "【年間】指導に関する記録一覧表.xlsx"
                Else
                    ' FindData must return a record here, because its NmGaki is read directly to
                    ' form the bracketed part of the name.
                    FileN = "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.G_Gaki).NmGaki & "】指導に関する記録一覧表.xlsx"
                End If

            Case 起動モード.指導要録
                If ComShare.GL.G_Gaki = 9 Then
                    FileN = "【年間】指導に関する記録一覧表.xlsx"
                Else
                    FileN = "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.G_Gaki).NmGaki & "】指導に関する記録一覧表.xlsx"
                End If
        End Select

        Dim pfName As String
        ' Prefix of grade and class, e.g. grade 4 class 2 gives "4年2組_", so with G_Gaki 9 the
        ' suggested name is "4年2組_【年間】指導に関する記録一覧表.xlsx".
        pfName = Me.C_CL.D_CL_INFO.Nen & "年" & Me.C_CL.D_CL_INFO.Kumi & "組_"

        FileN = pfName + FileN
        '保存先ファイル選択
        FileName = ComShare.clsUtil.ExcelSaveFileDialog(Me, TmpFile, FileN)

        ' When the dialog yields no path, nothing is opened or written and no completion message
        ' appears.
        If String.IsNullOrEmpty(FileName) Then Exit Sub

        ' Later set to the last student row left after trimming; every footer line is addressed as
        ' an offset from it.
        Dim SyuRow As Integer = 0 '集計行
        ' The chosen file is opened, and every cell write below goes to that book until CloseBook.
        XlsCreator1.OpenBook(FileName, String.Empty)
        With XlsCreator1
            ' The sheet is renamed to the grade and class, e.g. "4 年 2 組".
            .SheetName = Me.C_CL.D_CL_INFO.Nen.ToString & " 年 " & Me.C_CL.D_CL_INFO.Kumi & " 組"
        End With

        Select Case _ExecMode
            Case 起動モード.通知表
                ' The era name and year for school year G_Nendo fill E1 and F1.
                Dim gengo As ComShare.GengoData = ComShare.GL.G_Gengo.GetGengoData(ComShare.GL.G_Nendo, "")

                '元号取得
                XlsCreator1.Cell("E1").Value = gengo.GengoName
                XlsCreator1.Cell("F1").Value = gengo.Wareki1
                '学期取得
                If ComShare.GL.G_Gaki = 9 Then
                    ' Term 9 is printed as 学年末 instead of a term name looked up from the list.
                    XlsCreator1.Cell("C2").Value = "学年末"
                Else
                    XlsCreator1.Cell("C2").Value = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.G_Gaki).NmGaki
                End If
                '学校取得
                XlsCreator1.Cell("J1").Value = ComDB.DBGlobal.G_TC.D_TC_INFO.Gako
                XlsCreator1.Cell("AA3").Value = Me.C_CL.D_CL_INFO.Nen.ToString
                XlsCreator1.Cell("AD3").Value = Me.C_CL.D_CL_INFO.Kumi

                ' The teacher kind is compared as text against each ToID. A kind matching neither
                ' case leaves AG3 as it is in the template.
                Select Case ComShare.GL.G_TeacherKbn.ToString
                    Case ComShare.CS.先生区分.学級担任.ToID
                        XlsCreator1.Cell("AG3").Value = "学級担任"
                    Case ComShare.CS.先生区分.専科.ToID
                        XlsCreator1.Cell("AG3").Value = "専科"
                End Select
                XlsCreator1.Cell("AK3").Value = ComDB.DBGlobal.G_TC.D_TC_INFO.Tannin

                ' There is one tally per grade letter A to E. Each maps "SubjectCd_KantenCd" (e.g.
                ' subject 3, viewpoint 2 gives "3_2") to the number of printed students holding
                ' that grade.
                Dim dicSubKanRowA As Dictionary(Of String, Integer)
                Dim dicSubKanRowB As Dictionary(Of String, Integer)
                Dim dicSubKanRowC As Dictionary(Of String, Integer)
                Dim dicSubKanRowD As Dictionary(Of String, Integer)
                Dim dicSubKanRowE As Dictionary(Of String, Integer)

                dicSubKanRowA = New Dictionary(Of String, Integer)
                dicSubKanRowB = New Dictionary(Of String, Integer)
                dicSubKanRowC = New Dictionary(Of String, Integer)
                dicSubKanRowD = New Dictionary(Of String, Integer)
                dicSubKanRowE = New Dictionary(Of String, Integer)

                ' These are running totals for the 14 activity and behaviour columns. Each adds
                ' GetMaruCount of a student's mark, and they are written to the totals row after
                ' the student loop.
                Dim iSumGKatsuM As Integer = 0  '学級活動　○の場合
                Dim iSumJKatsuM As Integer = 0  '児童会活動　○の場合
                Dim iSumCKatsuM As Integer = 0  '学級会活動　○の場合
                Dim iSumGyojiM As Integer = 0  '行事　○の場合
                Dim iSumKoudou1 As Integer = 0  '基本的生活習慣　○の場合
                Dim iSumKoudou2 As Integer = 0  '健康・体力づくり　○の場合
                Dim iSumKoudou3 As Integer = 0  '自尊・自立　○の場合
                Dim iSumKoudou4 As Integer = 0  '責任　○の場合
                Dim iSumKoudou5 As Integer = 0  '思いやり　○の場合
                Dim iSumKoudou6 As Integer = 0  'ルールとマナー　○の場合
                Dim iSumKoudou7 As Integer = 0  '公正・公平　○の場合
                Dim iSumKoudou8 As Integer = 0  '勤労　○の場合
                Dim iSumKoudou9 As Integer = 0  '規範意識　○の場合
                Dim iSumKoudou10 As Integer = 0  'その他　○の場合

                Dim ExlCol As Integer
                ' Viewpoint columns start right of the name column. Each viewpoint of each subject
                ' takes one column, in the order GetTestSubject and GetKantenRyoiki return them.
                ExlCol = E_COL_Y_JidoNm + 1
                Dim tmpKantenSeiNmKoumu As String = String.Empty
                ' This heading pass must walk the same subject and viewpoint lists as the student
                ' loop and the footer, or the columns would no longer match.
                For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    ' Stays True until the first viewpoint of the subject is reached, so the
                    ' subject name is written once, above that subject's first column.
                    Dim aTest As Boolean = True

                    For Each syKan As ComSys.SY_KANTEN In ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(sySub.SubjectCd, False)
                        Dim gakusyuYosu As ComTeacher.TC_GAKUSYU_YOSU_SAVE = Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindData(ComShare.GL.G_Gaki, sySub.SubjectCd, syKan.KantenCd)
                        Dim bFlg As Boolean = True
                        ' bFlg becomes False when the subject is not used for grade G_Nen, or when
                        ' a 専科 teacher is running this and no 専科 teacher is set for the subject.
                        ' Both tests depend only on the subject, so every viewpoint of it gets the
                        ' same result.
                        If Not ComShare.clsUtil.CheckUseSubject(ComShare.GL.G_Nen, sySub.SubjectCd) Then bFlg = False
                        If ComShare.GL.G_TeacherKbn = ComShare.CS.先生区分.専科.ToID AndAlso
                           String.IsNullOrEmpty(ComDB.DBGlobal.G_TC.L_TC_SENKA.FindData(ComShare.GL.G_Nen, sySub.SubjectCd).TeacherId) Then bFlg = False

                        If aTest = True Then
                            If bFlg = True Then
                                'タイトル作成（教科）
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = gakusyuYosu.SubjectNmDef1
                            End If
                            ' Cleared whether or not the name was written, so an excluded subject
                            ' gets no heading at any later viewpoint either.
                            aTest = False
                        End If
                        If bFlg = True Then
                            'タイトル作成（項目）
                            Select Case _TC_PRINT_DEFAULT_AYUMI.S21
                                ' S21 chooses the heading text. "1", or any value not listed,
                                ' shows the viewpoint name. "2" shows the item text in a narrowed
                                ' column with wrapping turned on.
                                Case "1"    '観点名
                                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm, ExlCol)).Value = gakusyuYosu.KantenNm
                                Case "2"    '項目
                                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm, ExlCol)).Value = gakusyuYosu.Komoku
                                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm, ExlCol)).ColWidth = 5
                                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm, ExlCol)).Attr.HorizontalAlignment = CType(23, AdvanceSoftware.ExcelCreator.HorizontalAlignment)
                                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm, ExlCol)).Attr.WrapText = True
                                Case Else
                                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm, ExlCol)).Value = gakusyuYosu.KantenNm
                            End Select
                        End If

                        '評価カウント用のディクショナリにセット
                        dicSubKanRowA.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        ' Keys are added for excluded subjects too, because the footer loop in
                        ' this mode reads every key. Dictionary.Add throws on a repeated key, so
                        ' each subject and viewpoint pair must appear only once in the lists.
                        dicSubKanRowB.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        dicSubKanRowC.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        dicSubKanRowD.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        dicSubKanRowE.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        ' Moves one column per viewpoint whether or not a heading was written,
                        ' keeping excluded subjects' columns in place.
                        ExlCol += 1
                    Next
                Next

                'データ印字
                Dim ExlRow As Integer
                Dim StartExlRow As Integer
                ' Student rows begin on the row right below the viewpoint headings.
                ExlRow = E_ROW_Y_KantenNm + 1
                ' StartExlRow is the student's position in the class list after TenFlg filtering,
                ' counting from 0. ExlRowCount counts printed students and indexes
                ' SelectedIndexesList.
                StartExlRow = -1
                Dim ExlRowCount As Integer = 0

                StartExlRow = -1
                ExlRowCount = 0

                For Each jidoinfo As ComClass.JD_BASE In Me.C_CL.L_JD_BASE.FindList(ComShare.GL.G_ClassId)
                    ' Students flagged TenFlg 1 are skipped before the position is counted, so
                    ' when the checkbox is on they hold no position at all.
                    If chkTenFlg.Checked AndAlso jidoinfo.TenFlg = 1 Then Continue For

                    '児童選択
                    StartExlRow += 1
                    ' When _JidoSelect is on, a student is printed only if their position equals
                    ' the next selected index. The index moves only after a match, so
                    ' SelectedIndexesList must be ascending and not empty. For example, [0, 2]
                    ' prints positions 0 and 2 and skips position 1.
                    If (_JidoSelect = True AndAlso StartExlRow <> SelectedIndexesList(ExlRowCount)) Then Continue For

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, E_COL_Y_MeiboNo)).Value = ComShare.clsUtil.gfncEmptyCnvInt(jidoinfo.MeiboNo)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, E_COL_Y_JidoNm)).Value = jidoinfo.Name
                    ' Resets to the first viewpoint column for each student's row.
                    ExlCol = E_COL_Y_JidoNm + 1
                    '教科の種類分ループ
                    For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                        '観点の種類分ループ
                        For Each syKan As ComSys.SY_KANTEN In ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(sySub.SubjectCd, False)
                            Dim aHyoka As Boolean = True
                            If Not ComShare.clsUtil.CheckUseSubject(ComShare.GL.G_Nen, sySub.SubjectCd) Then aHyoka = False
                            If ComShare.GL.G_TeacherKbn = ComShare.CS.先生区分.専科.ToID AndAlso
                               String.IsNullOrEmpty(ComDB.DBGlobal.G_TC.L_TC_SENKA.FindData(ComShare.GL.G_Nen, sySub.SubjectCd).TeacherId) Then aHyoka = False
                            ' For an excluded subject the cell stays empty and nothing is counted,
                            ' but ExlCol still advances below.
                            If aHyoka = True Then
                                Dim aSidoInfo As ComClass.JD_AYUMI_HYOKA = Me.C_CL.L_JD_AYUMI_HYOKA.FindData(jidoinfo.JidoId, ComShare.GL.G_Gaki, syKan.SubjectCd, syKan.KantenCd)

                                ' The cell gets the text PrintHyoka makes, while the tally
                                ' switches on the raw code. Any code other than A to E, such as
                                ' blank, is printed but counted nowhere.
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = PrintHyoka(aSidoInfo.Hyoka)
                                '評価ごとの人数カウント
                                Select Case aSidoInfo.Hyoka
                                    Case "A" : dicSubKanRowA(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                    Case "B" : dicSubKanRowB(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                    Case "C" : dicSubKanRowC(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                    Case "D" : dicSubKanRowD(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                    Case "E" : dicSubKanRowE(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                End Select
                            End If
                            ExlCol += 1
                        Next
                    Next

                    ' This is the student's record for the current term. Its 14 marks fill the
                    ' columns right after the last viewpoint, in the same order as the totals row
                    ' written later.
                    Dim jdInfo As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(ComShare.GL.G_Gaki, jidoinfo.JidoId)

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.GkatsuM
                    ' Each column's total is the sum of GetMaruCount over the printed students.
                    iSumGKatsuM = iSumGKatsuM + GetMaruCount(jdInfo.GkatsuM)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.JkatsuM
                    iSumJKatsuM = iSumJKatsuM + GetMaruCount(jdInfo.JkatsuM)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.CkatsuM
                    iSumCKatsuM = iSumCKatsuM + GetMaruCount(jdInfo.CkatsuM)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.GyojiM
                    iSumGyojiM = iSumGyojiM + GetMaruCount(jdInfo.GyojiM)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou1
                    iSumKoudou1 = iSumKoudou1 + GetMaruCount(jdInfo.Koudou1)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou2
                    iSumKoudou2 = iSumKoudou2 + GetMaruCount(jdInfo.Koudou2)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou3
                    iSumKoudou3 = iSumKoudou3 + GetMaruCount(jdInfo.Koudou3)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou4
                    iSumKoudou4 = iSumKoudou4 + GetMaruCount(jdInfo.Koudou4)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou5
                    iSumKoudou5 = iSumKoudou5 + GetMaruCount(jdInfo.Koudou5)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou6
                    iSumKoudou6 = iSumKoudou6 + GetMaruCount(jdInfo.Koudou6)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou7
                    iSumKoudou7 = iSumKoudou7 + GetMaruCount(jdInfo.Koudou7)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou8
                    iSumKoudou8 = iSumKoudou8 + GetMaruCount(jdInfo.Koudou8)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou9
                    iSumKoudou9 = iSumKoudou9 + GetMaruCount(jdInfo.Koudou9)
                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = jdInfo.Koudou10
                    iSumKoudou10 = iSumKoudou10 + GetMaruCount(jdInfo.Koudou10)
                    ExlCol += 1
                    ' Only printed students move the row and ExlRowCount on; skipped students
                    ' leave both unchanged.
                    ExlRow += 1
                    ExlRowCount += 1
                    ' Stops once every selected index has been printed, so the rest of the class
                    ' list is not scanned.
                    If (_JidoSelect = True AndAlso ExlRowCount >= SelectedIndexesList.Count) Then Exit For
                Next

                ' Trims the unused student rows. The count is 45 minus the number of rows printed,
                ' e.g. 32 printed students remove 13 rows, so the footer follows right after the
                ' last student.
                XlsCreator1.RowDelete(ExlRow - 1, 45 - ((ExlRow) - (E_ROW_Y_KantenNm + 1)))

                ' The footer lines are SyuRow + 1 to + 5 for grades A to E, and SyuRow + 6 for
                ' activity totals.
                SyuRow = ExlRow - 1 '集計行
                ' Reset so that each footer count sits under its viewpoint column.
                ExlCol = E_COL_Y_JidoNm + 1

                '評価ごとの人数を書き込む
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 1, E_COL_Y_MeiboNo)).Value = PrintHyoka("A")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 2, E_COL_Y_MeiboNo)).Value = PrintHyoka("B")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 3, E_COL_Y_MeiboNo)).Value = PrintHyoka("C")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, E_COL_Y_MeiboNo)).Value = PrintHyoka("D")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 5, E_COL_Y_MeiboNo)).Value = PrintHyoka("E")

                ' Writes the A to E counts for every viewpoint, as text. Excluded subjects get
                ' zeros here and are covered by the strike-out further down.
                For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    For Each syKan As ComSys.SY_KANTEN In ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(sySub.SubjectCd, False)
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 1, ExlCol)).Value = dicSubKanRowA(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 2, ExlCol)).Value = dicSubKanRowB(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 3, ExlCol)).Value = dicSubKanRowC(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = dicSubKanRowD(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 5, ExlCol)).Value = dicSubKanRowE(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString

                        ' After this loop ExlCol points at the first activity column, which is
                        ' where the totals row at SyuRow + 6 begins.
                        ExlCol += 1
                    Next
                Next

                '最後　縦計の集計
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumGKatsuM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumJKatsuM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumCKatsuM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumGyojiM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou1.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou2.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou3.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou4.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou5.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou6.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou7.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou8.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou9.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 6, ExlCol)).Value = iSumKoudou10.ToString
                ExlCol += 1

                'バー罫線（対象外の教科）
                ExlCol = E_COL_Y_JidoNm + 1
                ' Strike-outs are placed per subject and step three columns at a time. They line
                ' up with the viewpoint columns only when each subject spans three viewpoints.
                tmpKantenSeiNmKoumu = String.Empty
                Dim KyokaSumInt As Integer = -1
                Dim KyokaStartCol As Integer = -1

                For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    Dim aHyoka As Boolean = True
                    If Not ComShare.clsUtil.CheckUseSubject(ComShare.GL.G_Nen, sySub.SubjectCd) Then aHyoka = False
                    If ComShare.GL.G_TeacherKbn = ComShare.CS.先生区分.専科.ToID AndAlso
                       String.IsNullOrEmpty(ComDB.DBGlobal.G_TC.L_TC_SENKA.FindData(ComShare.GL.G_Nen, sySub.SubjectCd).TeacherId) Then aHyoka = False
                    If aHyoka = False Then
                        ' For an excluded subject, a block three columns wide is merged from the
                        ' first student row down to the last kept grade row (SyuRow +
                        ' _FooterHyokaCount). The given line style and colour are then drawn
                        ' across the merged block.
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm + 1, ExlCol, SyuRow + _FooterHyokaCount, ExlCol + 2)).Attr.MergeCells = True
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm + 1, ExlCol, SyuRow + _FooterHyokaCount, ExlCol + 2)).Attr.LineLeftUp(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048202, AdvanceSoftware.ExcelCreator.xlColor))
                    End If
                    ExlCol += 3
                Next

                ' Of the five grade rows, only _FooterHyokaCount are kept. For example, 3 keeps
                ' rows A to C and removes 2, and the rows below, including the totals, move up by
                ' that many.
                XlsCreator1.RowDelete(SyuRow + _FooterHyokaCount, 5 - _FooterHyokaCount)

            Case 起動モード.指導要録
                ' This mode repeats the heading block of the other mode but tallies only grades A
                ' to C, and it takes subject names from saved print settings.
                Dim gengo As ComShare.GengoData = ComShare.GL.G_Gengo.GetGengoData(ComShare.GL.G_Nendo, "")

                '元号取得
                XlsCreator1.Cell("E1").Value = gengo.GengoName
                XlsCreator1.Cell("F1").Value = gengo.Wareki1
                '学期取得
                If ComShare.GL.G_Gaki = 9 Then
                    XlsCreator1.Cell("C2").Value = "学年末"
                Else
                    XlsCreator1.Cell("C2").Value = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, ComShare.GL.G_Gaki).NmGaki
                End If
                '学校取得
                XlsCreator1.Cell("J1").Value = ComDB.DBGlobal.G_TC.D_TC_INFO.Gako

                XlsCreator1.Cell("AA3").Value = Me.C_CL.D_CL_INFO.Nen.ToString

                XlsCreator1.Cell("AD3").Value = Me.C_CL.D_CL_INFO.Kumi
                Select Case ComShare.GL.G_TeacherKbn.ToString
                    Case ComShare.CS.先生区分.学級担任.ToID
                        XlsCreator1.Cell("AG3").Value = "学級担任"
                    Case ComShare.CS.先生区分.専科.ToID
                        XlsCreator1.Cell("AG3").Value = "専科"
                End Select
                XlsCreator1.Cell("AK3").Value = ComDB.DBGlobal.G_TC.D_TC_INFO.Tannin

                ' There are three tallies, for A, B and C, keyed "SubjectCd_KantenCd" as in the
                ' other mode.
                Dim dicSubKanRowA As Dictionary(Of String, Integer)
                Dim dicSubKanRowB As Dictionary(Of String, Integer)
                Dim dicSubKanRowC As Dictionary(Of String, Integer)

                dicSubKanRowA = New Dictionary(Of String, Integer)
                dicSubKanRowB = New Dictionary(Of String, Integer)
                dicSubKanRowC = New Dictionary(Of String, Integer)

                Dim iSumGKatsuM As Integer = 0  '学級活動　○の場合
                Dim iSumJKatsuM As Integer = 0  '児童会活動　○の場合
                Dim iSumCKatsuM As Integer = 0  '学級会活動　○の場合
                Dim iSumGyojiM As Integer = 0  '行事　○の場合
                Dim iSumKoudou1 As Integer = 0  '基本的生活習慣　○の場合
                Dim iSumKoudou2 As Integer = 0  '健康・体力づくり　○の場合
                Dim iSumKoudou3 As Integer = 0  '自尊・自立　○の場合
                Dim iSumKoudou4 As Integer = 0  '責任　○の場合
                Dim iSumKoudou5 As Integer = 0  '思いやり　○の場合
                Dim iSumKoudou6 As Integer = 0  'ルールとマナー　○の場合
                Dim iSumKoudou7 As Integer = 0  '公正・公平　○の場合
                Dim iSumKoudou8 As Integer = 0  '勤労　○の場合
                Dim iSumKoudou9 As Integer = 0  '規範意識　○の場合
                Dim iSumKoudou10 As Integer = 0  'その他　○の場合

                '教科指導基本行
                Dim ExlCol As Integer
                ExlCol = E_COL_Y_JidoNm + 1

                ' Subject headings are written in a separate pass before the viewpoint pass, so
                ' ExlCol is reset to the first viewpoint column between the two.
                Dim tmpSubKanR_Koumu As String = String.Empty

                '印刷既定値取得
                Dim defCmt As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

                For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    If String.IsNullOrEmpty(defCmt.TeacherId) Then
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = sySub.SubjectNm
                    Else

                        ' Each subject code maps to one saved name, S01 to S10. A code matching
                        ' none of the cases leaves that heading blank.
                        Select Case sySub.SubjectCd
                            Case ComShare.CS.教科コード.Ａ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S01
                            Case ComShare.CS.教科コード.Ｂ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S02
                            Case ComShare.CS.教科コード.Ｃ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S03
                            Case ComShare.CS.教科コード.Ｄ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S04
                            Case ComShare.CS.教科コード.Ｅ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S05
                            Case ComShare.CS.教科コード.Ｆ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S06
                            Case ComShare.CS.教科コード.Ｇ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S07
                            Case ComShare.CS.教科コード.Ｈ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S08
                            Case ComShare.CS.教科コード.Ｉ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S09
                            Case ComShare.CS.教科コード.Ｋ.ToID : XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_SubjectNm, ExlCol)).Value = defCmt.S10
                        End Select
                    End If
                    ' Three columns per subject, so each subject heading lands on its first
                    ' viewpoint column only when every subject spans three viewpoints.
                    ExlCol += 3
                Next

                ExlCol = E_COL_Y_JidoNm + 1
                '観点行
                For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    For Each syKan As ComSys.SY_KANTEN In ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(sySub.SubjectCd, False)
                        ' The viewpoint heading is always KantenSeiNmKoumu here; there is no S21
                        ' choice. All subjects' keys are added, excluded ones included.
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm, ExlCol)).Value = syKan.KantenSeiNmKoumu

                        '評価カウント用のディクショナリにセット
                        dicSubKanRowA.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        dicSubKanRowB.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        dicSubKanRowC.Add(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString, 0)
                        ExlCol += 1
                    Next
                Next

                Dim ExlRow As Integer
                Dim StartExlRow As Integer

                ExlRow = E_ROW_Y_KantenNm + 1
                StartExlRow = -1
                Dim ExlRowCount As Integer = 0

                StartExlRow = -1
                ExlRowCount = 0

                For Each jidoinfo As ComClass.JD_BASE In Me.C_CL.L_JD_BASE.FindList(ComShare.GL.G_ClassId)
                    ' Filtering and selection work exactly as in the other mode: TenFlg students
                    ' take no position, and the selected indices must be ascending.
                    If chkTenFlg.Checked AndAlso jidoinfo.TenFlg = 1 Then Continue For

                    '児童選択
                    StartExlRow += 1
                    If (_JidoSelect = True AndAlso StartExlRow <> SelectedIndexesList(ExlRowCount)) Then Continue For

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, E_COL_Y_MeiboNo)).Value = ComShare.clsUtil.gfncEmptyCnvInt(jidoinfo.MeiboNo)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, E_COL_Y_JidoNm)).Value = jidoinfo.Name

                    ExlCol = E_COL_Y_JidoNm + 1

                    For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                        For Each syKan As ComSys.SY_KANTEN In ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(sySub.SubjectCd, False)
                            Dim aHyoka As Boolean = True
                            If Not ComShare.clsUtil.CheckUseSubject(ComShare.GL.G_Nen, sySub.SubjectCd) Then aHyoka = False
                            If ComShare.GL.G_TeacherKbn = ComShare.CS.先生区分.専科.ToID AndAlso
                               String.IsNullOrEmpty(ComDB.DBGlobal.G_TC.L_TC_SENKA.FindData(ComShare.GL.G_Nen, sySub.SubjectCd).TeacherId) Then aHyoka = False
                            If aHyoka = True Then
                                ' The grade is looked up by PKantenCd, while the tally key below
                                ' still uses KantenCd so that it matches the keys added in the
                                ' viewpoint pass.
                                Dim aSidoInfo As ComClass.JD_SIDO_HYOKA = Me.C_CL.L_JD_SIDO_HYOKA.FindData(jidoinfo.JidoId, _
                                                                                                                ComShare.GL.G_Gaki, _
                                                                                                                sySub.SubjectCd, _
                                                                                                                syKan.PKantenCd)

                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = PrintHyoka(aSidoInfo.Hyoka)
                                ' Only A, B and C are counted. Any other code is printed through
                                ' PrintHyoka but not tallied.
                                Select Case aSidoInfo.Hyoka
                                    Case "A" : dicSubKanRowA(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                    Case "B" : dicSubKanRowB(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                    Case "C" : dicSubKanRowC(syKan.SubjectCd.ToString & "_" & syKan.KantenCd.ToString) += 1
                                End Select
                            End If
                            ExlCol += 1
                        Next
                    Next

                    ' The same 14 activity and behaviour marks follow the viewpoint columns, in
                    ' the same order as the totals row.
                    Dim aInfo As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(ComShare.GL.G_Gaki, jidoinfo.JidoId)

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.GkatsuM
                    iSumGKatsuM += GetMaruCount(aInfo.GkatsuM)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.JkatsuM
                    iSumJKatsuM += GetMaruCount(aInfo.JkatsuM)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.CkatsuM
                    iSumCKatsuM += GetMaruCount(aInfo.CkatsuM)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.GyojiM
                    iSumGyojiM += GetMaruCount(aInfo.GyojiM)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou1
                    iSumKoudou1 += GetMaruCount(aInfo.Koudou1)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou2
                    iSumKoudou2 += GetMaruCount(aInfo.Koudou2)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou3
                    iSumKoudou3 += GetMaruCount(aInfo.Koudou3)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou4
                    iSumKoudou4 += GetMaruCount(aInfo.Koudou4)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou5
                    iSumKoudou5 += GetMaruCount(aInfo.Koudou5)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou6
                    iSumKoudou6 += GetMaruCount(aInfo.Koudou6)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou7
                    iSumKoudou7 += GetMaruCount(aInfo.Koudou7)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou8
                    iSumKoudou8 += GetMaruCount(aInfo.Koudou8)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou9
                    iSumKoudou9 += GetMaruCount(aInfo.Koudou9)

                    ExlCol += 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(ExlRow, ExlCol)).Value = aInfo.Koudou10
                    iSumKoudou10 += GetMaruCount(aInfo.Koudou10)

                    ExlCol += 1

                    ExlRow += 1
                    ExlRowCount += 1
                    ' Ends the class scan once every selected student has been printed.
                    If (_JidoSelect = True AndAlso ExlRowCount >= SelectedIndexesList.Count) Then Exit For
                Next

                ' Trims unused student rows exactly as in the other mode, so SyuRow again marks
                ' the last printed student.
                XlsCreator1.RowDelete(ExlRow - 1, 45 - ((ExlRow) - (E_ROW_Y_KantenNm + 1)))

                SyuRow = ExlRow - 1 '集計行
                ExlCol = E_COL_Y_JidoNm + 1

                '評価ごとの人数を書き込む
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 1, E_COL_Y_MeiboNo)).Value = PrintHyoka("A")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 2, E_COL_Y_MeiboNo)).Value = PrintHyoka("B")
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 3, E_COL_Y_MeiboNo)).Value = PrintHyoka("C")
                ' After labelling A to C, two rows are deleted, leaving three grade rows. That is
                ' why the totals are written at SyuRow + 4 here, while the other mode writes them
                ' at SyuRow + 6 before removing its rows.
                XlsCreator1.RowDelete(SyuRow + 3, 2)

                For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    For Each syKan As ComSys.SY_KANTEN In ComDB.DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(sySub.SubjectCd, False)

                        Dim aHyoka As Boolean = True
                        If Not ComShare.clsUtil.CheckUseSubject(ComShare.GL.G_Nen, sySub.SubjectCd) Then aHyoka = False
                        If ComShare.GL.G_TeacherKbn = ComShare.CS.先生区分.専科.ToID AndAlso
                           String.IsNullOrEmpty(ComDB.DBGlobal.G_TC.L_TC_SENKA.FindData(ComShare.GL.G_Nen, sySub.SubjectCd).TeacherId) Then aHyoka = False
                        ' Counts are written only for included subjects; excluded ones are left
                        ' blank and covered below. The key is built from sySub.SubjectCd, which
                        ' must equal syKan.SubjectCd, or the lookup finds no entry and throws.
                        If aHyoka = True Then
                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 1, ExlCol)).Value = dicSubKanRowA(sySub.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 2, ExlCol)).Value = dicSubKanRowB(sySub.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 3, ExlCol)).Value = dicSubKanRowC(sySub.SubjectCd.ToString & "_" & syKan.KantenCd.ToString).ToString
                        End If
                        ' Advances for every viewpoint, so after the loop ExlCol is the first
                        ' activity column used by the totals row.
                        ExlCol += 1
                    Next
                Next

                '最後　縦計の集計
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumGKatsuM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumJKatsuM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumCKatsuM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumGyojiM.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou1.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou2.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou3.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou4.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou5.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou6.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou7.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou8.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou9.ToString
                ExlCol += 1
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(SyuRow + 4, ExlCol)).Value = iSumKoudou10.ToString
                ExlCol += 1

                'バー罫線（対象外の教科）
                ExlCol = E_COL_Y_JidoNm + 1
                ' Strike-outs again step three columns per subject, matching the three-column
                ' subject headings above.
                tmpSubKanR_Koumu = String.Empty
                Dim KyokaSumInt As Integer = -1
                Dim KyokaStartCol As Integer = -1

                For Each sySub As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
                    Dim aHyoka As Boolean = True
                    If Not ComShare.clsUtil.CheckUseSubject(ComShare.GL.G_Nen, sySub.SubjectCd) Then aHyoka = False
                    If ComShare.GL.G_TeacherKbn = ComShare.CS.先生区分.専科.ToID AndAlso
                       String.IsNullOrEmpty(ComDB.DBGlobal.G_TC.L_TC_SENKA.FindData(ComShare.GL.G_Nen, sySub.SubjectCd).TeacherId) Then aHyoka = False
                    If aHyoka = False Then
                        ' Here the merged block ends at SyuRow + 3, the last of the three grade
                        ' rows left after the deletion.
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm + 1, ExlCol, SyuRow + 3, ExlCol + 2)).Attr.MergeCells = True
                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(E_ROW_Y_KantenNm + 1, ExlCol, SyuRow + 3, ExlCol + 2)).Attr.LineLeftUp(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048202, AdvanceSoftware.ExcelCreator.xlColor))
                    End If
                    ExlCol += 3
                Next

        End Select

        ' The book is closed with True after both modes finish writing, and only then is the
        ' completion message shown.
        XlsCreator1.CloseBook(True)

        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.処理終了)

    End Sub

#End Region
End Class
