' Builds the title, label and footer cells of the FpSpreadGak grid and of its companion sheets
' FpSpreadR, which shares FpSpreadGak's rows, and FpSpreadD, which shares its columns, for the
' current class, term and mode. HeaderCellSetInfoGak first counts the evaluation lines (one per
' viewpoint, plus one 評定 line per subject unless chkHyotei is checked) and the terms shown per
' student. It then sizes all three sheets from those counts and lays subjects and viewpoints along
' one axis and students times terms along the other, as _Disp selects. Viewpoints come from the
' TC_GAKUSYU_YOSU_SAVE list in 通知表 mode and from the subject and viewpoint masters in 指導要録 mode. A
' trailing block of 5 rows and 5 columns in FpSpreadGak is filled last through GetFooterGakRow and
' GetFooterGakCol. The counting loop applies the same skip and subject-change rules as the layout
' loops, and the sheet sizes match the cells written only while that stays true.
Option Explicit On

Imports System.Collections.Generic
Imports System.Data.OleDb
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Imports ComDB
Imports ComTeacher
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL

Imports JidoKatsudoData = ComTeacher.TC_GAKUSYU_YOSU_SAVE
Imports JidoData = ComClass.JD_BASE
Imports HyokaData = ComSys.SY_KANTEN
Imports SubjectData = ComSys.SY_SUBJECT

Partial Public Class F_KoumuAyumiL
	Inherits ComControl.ComHimaFormC

#Region "帳票用メソッド"

	''' <summary>
	''' 見だしセルのセット(評定欄名称も表示する)
	''' </summary>
	''' <remarks></remarks>
	Private Sub HeaderCellSetInfoGak()
		'評定欄の数算出
		Dim HyoteiCnt As Integer = 0
		' PreSubject holds the previously counted subject, and -1 means none yet, so the first
		' subject adds no 評定 line for a predecessor. A subject change is detected only against the
		' immediately preceding record, so all records of one subject must be adjacent in
		' FindList's order, exactly as the layout loops below also assume.
		Dim PreSubject As Integer = -1
		Select Case _ExecMode
			Case 起動モード.通知表
				' Counting for 通知表: each displayed record (HyojiFlg = 1) is one viewpoint line,
				' and each subject adds one 評定 line while chkHyotei is unchecked. Example: subject
				' A with 2 records followed by B with 3, unchecked, gives 2 + 1 + 3 + 1 = 7 lines.
				For Each tmpData As TC_GAKUSYU_YOSU_SAVE In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki)
					If tmpData.HyojiFlg = 1 Then
						' A 担任 teacher only gets subjects whose L_TC_SENKA entry has a TeacherId.
						' A skipped record leaves PreSubject unchanged, so it never marks a
						' subject boundary.
						If G_TeacherKbn = 先生区分.担任.ToID Then
							If String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, tmpData.SubjectCd).TeacherId) = True Then
								Continue For
							End If
						End If
						' The 評定 line of a subject is counted when the next subject starts, which
						' closes the previous one.
						If PreSubject <> tmpData.SubjectCd AndAlso PreSubject <> -1 Then
							If chkHyotei.Checked = False Then
								HyoteiCnt += 1
							End If
						End If
						PreSubject = tmpData.SubjectCd
						HyoteiCnt += 1
					End If
				Next
				' The last subject has no successor to close it, so its 評定 line is added after the
				' loop. With no displayed records PreSubject stays -1 and nothing is added.
				If PreSubject <> -1 Then
					If chkHyotei.Checked = False Then
						HyoteiCnt += 1
					End If
				End If
			Case 起動モード.指導要録
				' Counting for 指導要録: each test subject adds its 評定 line (unless chkHyotei is
				' checked) plus one line per viewpoint from GetKantenRyoiki, so a subject without
				' viewpoints still counts one line while 評定 is shown.
				For Each tmpData As SubjectData In DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(False, G_Nen)
					If G_TeacherKbn = 先生区分.担任.ToID Then
						If String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, tmpData.SubjectCd).TeacherId) = True Then
							Continue For
						End If
					End If
					If chkHyotei.Checked = False Then
						HyoteiCnt += 1
					End If
					For Each tmpDataL As HyokaData In DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(tmpData.SubjectCd, False)
						HyoteiCnt += 1
					Next
				Next
		End Select
		' Row and Col are the running positions of the student lines in the two layouts, and i
		' indexes GakiList.
		Dim Row As Integer
		'座標用
		Dim i As Integer
		Dim r As Integer
		Dim Col As Integer
		Dim c As Integer
		Dim tmpText As String

		'枠色を作るために初期化
		For r = ROW_Title1 To ROW_Title3
			' The corner block of title rows by title columns is reset to plain centred text cells
			' before any border is drawn on it.
			For Col = COL_Title1 To COL_Title3
				FpSpreadGak.CustomCellSetText(r, Col, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
			Next
		Next

		' GakiList holds the term codes shown for each student, one line per code. Code 9 is
		' labelled 年 below.
		Dim GakiList As New List(Of Integer)
		' With G_Gaki = 9 and rdbNenkan2 checked, every term plus 9 is shown, e.g. a 三学期制 school
		' gives 1, 2, 3, 9, four lines per student. Otherwise only 9 is shown. A Gakisei matching
		' neither case leaves GakiList empty.
		If G_Gaki = 9 Then
			If rdbNenkan2.Checked Then
				Select Case DBGlobal.G_TC.D_TC_INFO.Gakisei
					Case 学期制.三学期制.ToID
						GakiList.Add(1)
						GakiList.Add(2)
						GakiList.Add(3)
						GakiList.Add(9)
					Case 学期制.年１回.ToID, 学期制.二学期制.ToID
						GakiList.Add(1)
						GakiList.Add(2)
						GakiList.Add(9)
				End Select
			Else
				GakiList.Add(9)
			End If
		Else
			' For a single term, rdbGakiAll shows every term of the school's term system (1, 2, 3
			' or 1, 2) without 9. Otherwise only G_Gaki itself is shown.
			If rdbGakiAll.Checked Then
				Select Case DBGlobal.G_TC.D_TC_INFO.Gakisei
					Case 学期制.三学期制.ToID
						GakiList.Add(1)
						GakiList.Add(2)
						GakiList.Add(3)
					Case 学期制.年１回.ToID, 学期制.二学期制.ToID
						GakiList.Add(1)
						GakiList.Add(2)
				End Select
			Else
				GakiList.Add(G_Gaki)
			End If
		End If
		' 左側 puts subjects and viewpoints down the rows and students across the columns. 上側 swaps
		' the two axes.
		Select Case _Disp
			Case 観点の位置.左側
				' Rows = title rows + one per evaluation line + 5 trailing rows for the footer
				' cells written at the end. FpSpreadR gets the same rows without the trailing 5.
				' If ROW_Title3 were 2 and HyoteiCnt 7, FpSpreadGak would get 15 rows and
				' FpSpreadR 10.
				FpSpreadGak.ActiveSheet.RowCount = ROW_Title3 + 1 + HyoteiCnt + 5
				FpSpreadR.ActiveSheet.RowCount = ROW_Title3 + 1 + HyoteiCnt

				' Columns = title columns + one per student per term + 5. GetJidoCount() must
				' equal the number of students the loop below writes, or columns are left over or
				' run out. Example: 30 students with terms 1, 2, 3 need 90 data columns.
				FpSpreadGak.ActiveSheet.ColumnCount = COL_Title3 + 1 + (GetJidoCount() * GakiList.Count) + 5
				FpSpreadD.ActiveSheet.ColumnCount = COL_Title3 + 1 + (GetJidoCount() * GakiList.Count)

				'外枠書き
				FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Title1,
										FpSpreadGak.ActiveSheet.RowCount - 1, COL_Title3,
										Color.Black, 1, True, True, True, True)
				'"学期ごと"選択以外か学年の場合は 学期のセルを外枠書き 上以外
				If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) = True OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked = True) Then
					' When several terms are shown per student, the term row stands apart, so only
					' ROW_Title3 gets the bottom line. With one term the name cell covers the term
					' row, and the line range runs from ROW_Title2 to ROW_Title3.
					FpSpreadGak.CustomCellSetLineOnly(ROW_Title3, COL_Title3 + 1,
											ROW_Title3, FpSpreadGak.ActiveSheet.ColumnCount - 1,
											Color.Black, 1, False, False, False, True)
				Else
					FpSpreadGak.CustomCellSetLineOnly(ROW_Title2, COL_Title3 + 1,
										ROW_Title3, FpSpreadGak.ActiveSheet.ColumnCount - 1,
										Color.Black, 1, False, False, False, True)
				End If

				' HyoteiKantenRow is the next free evaluation row. StartSubjectCol holds the row
				' where the current subject block began, and SubjectCd is the subject being
				' filled, -1 before the first.
				Dim HyoteiKantenRow As Integer = ROW_Title3 + 1 '評定欄の行数
				Dim StartSubjectCol As Integer = -1 '教科の開始位置
				Dim SubjectCd As Integer = -1 '教科コード
				Select Case _ExecMode
					Case 起動モード.通知表
						' Records are walked in the same order and with the same filters as the
						' counting loop, so the rows written here fill exactly HyoteiCnt lines.
						For Each JidoKatsudoData As JidoKatsudoData In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki)
							If JidoKatsudoData.HyojiFlg = 1 Then
								If G_TeacherKbn = 先生区分.担任.ToID AndAlso String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, JidoKatsudoData.SubjectCd).TeacherId) = True Then
									Continue For
								Else
									'評定欄を追加
									If SubjectCd <> JidoKatsudoData.SubjectCd Then
										' Closing the previous subject: with 評定 shown, one 評定 line
										' (HYOTEI_KBN, viewpoint -1) is appended at the next free
										' row, and EditSubjectNm then gets that row and the
										' block's first row.
										If SubjectCd <> -1 Then
											If chkHyotei.Checked = False Then
												FpSpreadGak.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
												FpSpreadR.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
												SetSubjectKantenL(HyoteiKantenRow, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
												EditSubjectNm(HyoteiKantenRow, StartSubjectCol)
												HyoteiKantenRow += 1
											Else
												'下の罫線
												FpSpreadGak.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_Title3 + 1,
																			HyoteiKantenRow - 1, FpSpreadGak.ActiveSheet.ColumnCount - 1,
																			Color.Black, 1, False, False, False, True)
												'下の罫線
												FpSpreadR.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_R_1,
																			HyoteiKantenRow - 1, COL_R_5,
																			Color.Black, 1, False, False, False, True)
												'教科数で結合
												FpSpreadGak.ActiveSheet.Cells(StartSubjectCol, COL_Title1).RowSpan = HyoteiKantenRow - 1 - StartSubjectCol + 1
												' In the hidden-評定 branch the block ends at its last
												' viewpoint row. That row gets bottom lines on both
												' row-sharing sheets, and the subject cell spans the
												' block: a start of 3 with next free row 6 gives
												' RowSpan 6 - 1 - 3 + 1 = 3, covering rows 3 to 5.
												' EditSubjectNm then gets the block end and start.
												EditSubjectNm(HyoteiKantenRow - 1, StartSubjectCol)
											End If
										End If
										'新しい科目が来たので初期化
										StartSubjectCol = HyoteiKantenRow
										' A new subject block starts with a checkbox cell in
										' COL_Title1, captioned with SubjectNmDef1 and set from
										' chkDisp. Its cell type is cast both to CheckBoxCellType
										' and to ComSpread.CustomCheckBoxCellType, so the cell
										' must be of the latter type or the cast throws.
										FpSpreadGak.CustomCellSetCheck(HyoteiKantenRow, COL_Title1, CellHorizontalAlignment.Center, CellVerticalAlignment.Top, chkDisp.Checked, False)
										CType(FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).CellType, FarPoint.Win.Spread.CellType.CheckBoxCellType).Caption = JidoKatsudoData.SubjectNmDef1
										CType(FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).CellType, ComSpread.CustomCheckBoxCellType).ChangeBackColor = False
									End If
									' Each viewpoint row gets height 20 on both row-sharing
									' sheets, and 項目名称 labels raise it to 40 below.
									FpSpreadGak.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
									FpSpreadR.ActiveSheet.Rows(HyoteiKantenRow).Height = 20

									'観点を追加
									tmpText = String.Empty
									' Setting S21 chooses the row label. Value 2 shows Komoku with
									' floating text tips and taller rows. Any other value shows
									' KantenNm with tips off. TextTipPolicy applies to the whole
									' grid and every record sets it from the same setting.
									Select Case _TC_PRINT_DEFAULT_AYUMI.S21
										Case "1"    '観点名称
											tmpText = JidoKatsudoData.KantenNm
											FpSpreadGak.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Off
										Case "2"    '項目名称
											tmpText = JidoKatsudoData.Komoku
											FpSpreadGak.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Floating
											FpSpreadGak.ActiveSheet.Rows(HyoteiKantenRow).Height = 40
											FpSpreadR.ActiveSheet.Rows(HyoteiKantenRow).Height = 40
										Case Else    '観点名称
											tmpText = JidoKatsudoData.KantenNm
											FpSpreadGak.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Off
									End Select
									' StartSubjectCol goes to SetSubjectKantenL with each row.
									' SubjectCd is updated only after a row is written, which
									' keeps skipped records out of the subject-change test.
									SetSubjectKantenL(HyoteiKantenRow, JidoKatsudoData.SubjectCd, HYOKA_KBN, JidoKatsudoData.KantenCd, tmpText, StartSubjectCol)
									SubjectCd = JidoKatsudoData.SubjectCd
									HyoteiKantenRow += 1
								End If
							End If
						Next
						' The final subject is closed after the loop in the same way, since no
						' later subject triggers it. With no displayed records SubjectCd stays -1
						' and nothing is closed.
						If SubjectCd <> -1 Then
							If chkHyotei.Checked = False Then
								FpSpreadGak.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
								FpSpreadR.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
								SetSubjectKantenL(HyoteiKantenRow, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
								EditSubjectNm(HyoteiKantenRow, StartSubjectCol)
								HyoteiKantenRow += 1
							Else

								'下の罫線
								FpSpreadGak.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_Title3 + 1,
															HyoteiKantenRow - 1, FpSpreadGak.ActiveSheet.ColumnCount - 1,
															Color.Black, 1, False, False, False, True)
								'下の罫線
								FpSpreadR.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_R_1,
															HyoteiKantenRow - 1, COL_R_5,
															Color.Black, 1, False, False, False, True)

								'教科数で結合
								FpSpreadGak.ActiveSheet.Cells(StartSubjectCol, COL_Title1).RowSpan = HyoteiKantenRow - 1 - StartSubjectCol + 1
								' Same block-end handling as the hidden-評定 branch inside the loop,
								' applied to the last subject.
								EditSubjectNm(HyoteiKantenRow - 1, StartSubjectCol)
							End If
						End If
					Case 起動モード.指導要録
						' In 指導要録 mode subject labels come from the F_SidoSubject print defaults
						' when that record has a TeacherId, and otherwise from the subject master
						' name.
						Dim SY_TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")
						'一覧（観点分目の設定）
						For Each SubjectData As SubjectData In DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(False, G_Nen)
							' Same 担任 filter as in the counting loop. A skipped subject leaves
							' SubjectCd and StartSubjectCol untouched.
							If G_TeacherKbn = 先生区分.担任.ToID AndAlso String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, SubjectData.SubjectCd).TeacherId) = True Then
								Continue For
							Else
								'評定欄を追加
								If SubjectCd <> -1 Then
									' Here each test subject starts a new block unconditionally,
									' and the 評定 line is added without an EditSubjectNm call.
									If chkHyotei.Checked = False Then
										FpSpreadGak.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
										FpSpreadR.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
										SetSubjectKantenL(HyoteiKantenRow, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
										HyoteiKantenRow += 1
									Else
										'下の罫線
										FpSpreadGak.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_Title3 + 1,
																	HyoteiKantenRow - 1, FpSpreadGak.ActiveSheet.ColumnCount - 1,
																	Color.Black, 1, False, False, False, True)
										'下の罫線
										FpSpreadR.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_R_1,
																	HyoteiKantenRow - 1, COL_R_5,
																	Color.Black, 1, False, False, False, True)
										'教科数で結合
										If HyoteiKantenRow > StartSubjectCol Then
											' A subject with no viewpoints leaves HyoteiKantenRow
											' equal to StartSubjectCol. The guard skips the merge
											' then, because the span would be 0.
											FpSpreadGak.ActiveSheet.Cells(StartSubjectCol, COL_Title1).RowSpan = HyoteiKantenRow - 1 - StartSubjectCol + 1
										End If
									End If
								End If
								'新しい科目の場合
								StartSubjectCol = HyoteiKantenRow
								' The subject name cell uses top-down vertical text because its
								' block runs down the rows.
								SubjectCd = SubjectData.SubjectCd
								FpSpreadGak.CustomCellSetText(HyoteiKantenRow, COL_Title1, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextTopDownRTL, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
								If String.IsNullOrEmpty(SY_TC_PRINT_DEFAULT.TeacherId) = True Then
									FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SubjectData.SubjectNm
								Else
									' With print defaults in use, subject codes other than the ten
									' listed get no label value.
									Select Case SubjectData.SubjectCd
										Case 教科コード.国語.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S01
										Case 教科コード.社会.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S02
										Case 教科コード.算数.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S03
										Case 教科コード.理科.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S04
										Case 教科コード.生活.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S05
										Case 教科コード.音楽.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S06
										Case 教科コード.図画工作.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S07
										Case 教科コード.家庭.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S08
										Case 教科コード.体育.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S09
										Case 教科コード.外国語.ToID
											FpSpreadGak.ActiveSheet.Cells(HyoteiKantenRow, COL_Title1).Value = SY_TC_PRINT_DEFAULT.S10
									End Select
								End If

								' One row per viewpoint, labelled with KantenSeiNmKoumu. The call
								' uses the same arguments as in the counting loop, so the row
								' count matches HyoteiCnt.
								For Each HyokaData As HyokaData In DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(SubjectData.SubjectCd, False)
									FpSpreadGak.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
									FpSpreadR.ActiveSheet.Rows(HyoteiKantenRow).Height = 20

									SetSubjectKantenL(HyoteiKantenRow, SubjectData.SubjectCd, HYOKA_KBN, HyokaData.KantenCd, HyokaData.KantenSeiNmKoumu, StartSubjectCol)

									HyoteiKantenRow += 1
								Next
							End If
						Next
						' Closes the last subject as inside the loop, with the same zero-span
						' guard.
						If SubjectCd <> -1 Then
							If chkHyotei.Checked = False Then
								FpSpreadGak.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
								FpSpreadR.ActiveSheet.Rows(HyoteiKantenRow).Height = 20
								SetSubjectKantenL(HyoteiKantenRow, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
								HyoteiKantenRow += 1
							Else
								'下の罫線
								FpSpreadGak.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_Title3 + 1,
															HyoteiKantenRow - 1, FpSpreadGak.ActiveSheet.ColumnCount - 1,
															Color.Black, 1, False, False, False, True)
								'下の罫線
								FpSpreadR.CustomCellSetLineOnly(HyoteiKantenRow - 1, COL_R_1,
															HyoteiKantenRow - 1, COL_R_5,
															Color.Black, 1, False, False, False, True)

								'教科数で結合
								If HyoteiKantenRow > StartSubjectCol Then
									FpSpreadGak.ActiveSheet.Cells(StartSubjectCol, COL_Title1).RowSpan = HyoteiKantenRow - 1 - StartSubjectCol + 1
								End If
							End If
						End If

						' In this layout the name column COL_Title2 is hidden on both
						' column-sharing sheets, and ROW_Title2 is shown on both row-sharing
						' sheets. The 上側 branch sets the opposite.
						FpSpreadGak.ActiveSheet.Columns(COL_Title2).Visible = False
						FpSpreadD.ActiveSheet.Columns(COL_Title2).Visible = False
						FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Visible = True
						FpSpreadR.ActiveSheet.Rows(ROW_Title2).Visible = True
				End Select

				' JidouCnt numbers the students actually written, starting at 1, and drives the
				' striping and the every-fifth-student lines. Col advances once per student per
				' term.
				Dim JidouCnt As Integer = 1
				Col = COL_Title3 + 1
				For Each JidoData As JidoData In C_CL.L_JD_BASE.FindList(G_ClassId)
					' With chkTenFlg checked, students with TenFlg = 1 are left out entirely and
					' do not advance JidouCnt.
					If chkTenFlg.Checked = False OrElse JidoData.TenFlg <> 1 Then
						For i = 0 To GakiList.Count - 1
							' Each student-term column is 20 wide on both column-sharing sheets.
							FpSpreadGak.ActiveSheet.Columns(Col).Width = 20
							FpSpreadD.ActiveSheet.Columns(Col).Width = 20

							'1行目 
							'児童名(児童番号)
							FpSpreadGak.CustomCellSetText(ROW_Title1, Col, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
							' MeiboNo passes through gfncEmptyCnvInt before display. TenFlg is
							' kept in this cell's Tag, the student id in ROW_Title2's Tag and the
							' term code in ROW_Title3's Tag, so every column carries its student
							' and term in its header.
							FpSpreadGak.ActiveSheet.Cells(ROW_Title1, Col).Value = clsUtil.gfncEmptyCnvInt(JidoData.MeiboNo)
							FpSpreadGak.ActiveSheet.Cells(ROW_Title1, Col).Tag = clsUtil.gfncEmptyCnvInt(JidoData.TenFlg)


							'2行目
							'児童氏名
							FpSpreadGak.CustomCellSetVertical(ROW_Title2, Col, CellHorizontalAlignment.Center, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
							FpSpreadGak.ActiveSheet.Cells(ROW_Title2, Col).Value = JidoData.Name
							FpSpreadGak.ActiveSheet.Cells(ROW_Title2, Col).Tag = JidoData.JidoId

							'3行目 学期ちゅうかん
							FpSpreadGak.CustomCellSetText(ROW_Title3, Col, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
							' Term 9 is labelled 年. Other terms use the first character of the
							' term name that L_SY_GAKI gives for the school's Gakisei.
							If GakiList(i) = 9 Then
								FpSpreadGak.ActiveSheet.Cells(ROW_Title3, Col).Value = "年"
							Else
								FpSpreadGak.ActiveSheet.Cells(ROW_Title3, Col).Value = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, GakiList(i)).NmGaki.Substring(0, 1)
							End If

							FpSpreadGak.ActiveSheet.Cells(ROW_Title3, Col).Tag = GakiList(i).ToString
							'背景色交互
							If _ExecMode = 起動モード.通知表 AndAlso JidoData.TenFlg = 1 Then
								For MeiboNoRow As Integer = ROW_Title1 To ROW_Title3
									ControlCell(FpSpreadGak, MeiboNoRow, Col, False, True, True)
								Next
								For MeiboNoRowD As Integer = ROW_D_1 To ROW_D_5
									ControlCell(FpSpreadGak, GetFooterGakRow(MeiboNoRowD), Col, False, True, True)
									ControlCell(FpSpreadD, MeiboNoRowD, Col, False, True, True)
								Next
							Else
								If JidouCnt Mod 2 = 0 Then
									FpSpreadGak.ActiveSheet.Cells(ROW_Title1, Col, FpSpreadGak.ActiveSheet.RowCount - 1, Col).BackColor = CLR_AlternatingRows
									FpSpreadD.ActiveSheet.Cells(ROW_D_1, Col, ROW_D_5, Col).BackColor = CLR_AlternatingRows
								End If
							End If
							' A column for a term other than G_Gaki passes every cell from the
							' first evaluation row to the last row through ControlCell. Example:
							' G_Gaki = 9 with terms 1, 2, 3, 9 treats the columns for 1, 2 and 3
							' this way.
							If GakiList(i) <> G_Gaki Then
								For idx As Integer = ROW_Title3 + 1 To FpSpreadGak.ActiveSheet.RowCount - 1
									ControlCell(FpSpreadGak, idx, Col, False, True, True)
								Next
							End If

							'外枠書き 右
							If i = GakiList.Count - 1 Then
								'児童単位で罫線
								If JidouCnt Mod 5 = 0 Then
									' At a student's last term column, every fifth student gets a
									' full-height right line on FpSpreadGak and FpSpreadD, which
									' groups students in fives.
									FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, Col,
															FpSpreadGak.ActiveSheet.RowCount - 1, Col,
															Color.Black, 1, False, False, True, False)
									FpSpreadD.CustomCellSetLineOnly(ROW_D_1, Col,
															ROW_D_5, Col,
															Color.Black, 1, False, False, True, False)
								End If

							Else
								'5,10,15..名ごと地にしたの罫線を変える
								If JidouCnt Mod 5 = 0 OrElse JidouCnt = GetJidoCount() Then
									' Inner term columns of every fifth student, and of the
									' student numbered GetJidoCount(), get a right line across the
									' name rows only. With one term per student this branch never
									' runs.
									FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, Col,
												ROW_Title2, Col,
												Color.Black, 1, False, False, True, False)
								End If
							End If

							'外枠書き
							If i = 0 Then
								'"学期ごと"選択以外は学期のセルを外枠に含まない
								If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) = True OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked = True) Then
									' Multi-term layouts keep the name in ROW_Title2 alone so the
									' term shows in ROW_Title3. With one term the name spans both
									' rows. The number and name cells then span all of the
									' student's GakiList.Count columns, e.g. 4 columns for 1, 2,
									' 3, 9.
									FpSpreadGak.ActiveSheet.Cells(ROW_Title2, Col).RowSpan = 1
								Else
									FpSpreadGak.ActiveSheet.Cells(ROW_Title2, Col).RowSpan = 2
								End If
								FpSpreadGak.ActiveSheet.Cells(ROW_Title1, Col).ColumnSpan = GakiList.Count
								FpSpreadGak.ActiveSheet.Cells(ROW_Title2, Col).ColumnSpan = GakiList.Count
							End If

							Col += 1
						Next
						' JidouCnt is counted once per student after all of its term columns, so
						' the stripe and five-student tests see per-student numbers.
						JidouCnt += 1
					End If
				Next

				'外枠書き
				If Col > COL_Title3 + 1 Then
					'5,10,15..名ごと地にしたの罫線を変える
					FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, Col - 1,
												FpSpreadGak.ActiveSheet.RowCount - 1, Col - 1,
												Color.Black, 1, False, False, True, False)
					' This runs only when at least one student column was written. The last column
					' then gets a closing right line on both column-sharing sheets.
					FpSpreadD.CustomCellSetLineOnly(ROW_D_1, Col - 1,
												ROW_D_5, Col - 1,
												Color.Black, 1, False, False, True, False)
				End If

				'列数設定
				FpSpreadGak.ColumnsFromExcel = FpSpreadGak.ActiveSheet.ColumnCount - 5 - FpSpreadGak.ActiveSheet.FrozenColumnCount

			' Same steps with the axes swapped. Evaluation lines become columns (width 18, or 46
			' for 項目名称), and students times terms become rows of height 20. FpSpreadD shares the
			' columns and FpSpreadR the rows, both without the trailing 5.
			Case 観点の位置.上側
				FpSpreadGak.ActiveSheet.ColumnCount = COL_Title3 + 1 + HyoteiCnt + 5
				FpSpreadD.ActiveSheet.ColumnCount = COL_Title3 + 1 + HyoteiCnt
				FpSpreadGak.ActiveSheet.RowCount = ROW_Title3 + 1 + (GetJidoCount() * GakiList.Count) + 5
				FpSpreadR.ActiveSheet.RowCount = ROW_Title3 + 1 + (GetJidoCount() * GakiList.Count)


				'外枠書き
				FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, COL_Title3 + 1,
										ROW_Title3, FpSpreadGak.ActiveSheet.ColumnCount - 1,
										Color.Black, 1, True, True, True, True)
				'"学期ごと"選択以外か学年の場合は 学期のセルを外枠書き 左以外


				If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) = True OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked = True) Then
					' Multi-term layouts draw the right line on the term column alone. With one
					' term the name column covers the term column, and the line range runs from
					' COL_Title2 to COL_Title3.
					FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Title3,
											FpSpreadGak.ActiveSheet.RowCount - 1, COL_Title3,
											Color.Black, 1, False, False, True, False)
				Else
					FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, COL_Title2,
										FpSpreadGak.ActiveSheet.RowCount - 1, COL_Title3,
										Color.Black, 1, False, False, True, False)
				End If

				' HyoteiKantenCol is the next free evaluation column, and StartSubjectCol is the
				' column where the current subject block began.
				Dim HyoteiKantenCol As Integer = COL_Title3 + 1
				Dim StartSubjectCol As Integer = -1
				Dim SubjectCd As Integer = -1
				Select Case _ExecMode
					Case 起動モード.通知表
						' Same record walk and filters as in the counting loop, so exactly
						' HyoteiCnt columns are filled.
						For Each JidoKatsudoData As JidoKatsudoData In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki)
							If JidoKatsudoData.HyojiFlg = 1 Then
								If G_TeacherKbn = 先生区分.担任.ToID AndAlso String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, JidoKatsudoData.SubjectCd).TeacherId) = True Then
									Continue For
								Else
									'評定欄を追加
									If SubjectCd <> JidoKatsudoData.SubjectCd Then
										' Closing a subject: with 評定 shown, a 評定 column is
										' appended through SetSubjectKantenU. With 評定 hidden, the
										' last viewpoint column gets right lines and the
										' ROW_Title1 subject header spans the block, e.g. start 5
										' with next free column 9 gives ColumnSpan 4. No
										' EditSubjectNm call is made in this layout.
										If SubjectCd <> -1 Then
											If chkHyotei.Checked = False Then
												FpSpreadGak.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
												FpSpreadD.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
												SetSubjectKantenU(HyoteiKantenCol, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
												HyoteiKantenCol += 1
											Else
												'下の罫線
												FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, HyoteiKantenCol - 1,
																			FpSpreadGak.ActiveSheet.RowCount - 1, HyoteiKantenCol - 1,
																			Color.Black, 1, False, False, True, False)
												'下の罫線
												FpSpreadD.CustomCellSetLineOnly(ROW_D_1, HyoteiKantenCol - 1,
																			ROW_D_5, HyoteiKantenCol - 1,
																			Color.Black, 1, False, False, True, False)
												'教科数で結合
												FpSpreadGak.ActiveSheet.Cells(ROW_Title1, StartSubjectCol).ColumnSpan = HyoteiKantenCol - 1 - StartSubjectCol + 1
											End If
										End If
										'新しい科目が来たので初期化
										StartSubjectCol = HyoteiKantenCol
										' The subject header is a checkbox in ROW_Title1 built as
										' in the row layout, including the CustomCheckBoxCellType
										' cast.
										FpSpreadGak.CustomCellSetCheck(ROW_Title1, HyoteiKantenCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, chkDisp.Checked, False)
										CType(FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).CellType, FarPoint.Win.Spread.CellType.CheckBoxCellType).Caption = JidoKatsudoData.SubjectNmDef1
										CType(FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).CellType, ComSpread.CustomCheckBoxCellType).ChangeBackColor = False
									End If
									' Each viewpoint column is 18 wide on both column-sharing
									' sheets, and 項目名称 labels widen it to 46 below.
									FpSpreadGak.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
									FpSpreadD.ActiveSheet.Columns(HyoteiKantenCol).Width = 18

									tmpText = String.Empty
									Select Case _TC_PRINT_DEFAULT_AYUMI.S21
										Case "1"    '観点名称
											tmpText = JidoKatsudoData.KantenNm
											FpSpreadGak.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Off
										Case "2"    '項目名称
											tmpText = JidoKatsudoData.Komoku
											FpSpreadGak.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Floating
											FpSpreadGak.ActiveSheet.Columns(HyoteiKantenCol).Width = 46
											FpSpreadD.ActiveSheet.Columns(HyoteiKantenCol).Width = 46
										Case Else    '観点名称
											tmpText = JidoKatsudoData.KantenNm
											FpSpreadGak.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Off
									End Select
									' SubjectCd is updated after the column is written, so the
									' next record compares against this subject.
									SetSubjectKantenU(HyoteiKantenCol, JidoKatsudoData.SubjectCd, HYOKA_KBN, JidoKatsudoData.KantenCd, tmpText, StartSubjectCol)
									SubjectCd = JidoKatsudoData.SubjectCd
									HyoteiKantenCol += 1
								End If
							End If
						Next
						' Closes the final subject. Nothing happens if no record was displayed.
						If SubjectCd <> -1 Then
							If chkHyotei.Checked = False Then
								FpSpreadGak.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
								FpSpreadD.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
								SetSubjectKantenU(HyoteiKantenCol, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
								HyoteiKantenCol += 1
							Else

								'下の罫線
								FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, HyoteiKantenCol - 1,
															FpSpreadGak.ActiveSheet.RowCount - 1, HyoteiKantenCol - 1,
															Color.Black, 1, False, False, True, False)
								'下の罫線
								FpSpreadD.CustomCellSetLineOnly(ROW_D_1, HyoteiKantenCol - 1,
															ROW_D_5, HyoteiKantenCol - 1,
															Color.Black, 1, False, False, True, False)

								'教科数で結合
								FpSpreadGak.ActiveSheet.Cells(ROW_Title1, StartSubjectCol).ColumnSpan = HyoteiKantenCol - 1 - StartSubjectCol + 1
							End If
						End If
					Case 起動モード.指導要録
						' Print-default subject labels as in the row layout, written horizontally
						' in ROW_Title1.
						Dim SY_TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

						'一覧（観点分目の設定）
						For Each SubjectData As SubjectData In DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(False, G_Nen)
							If G_TeacherKbn = 先生区分.担任.ToID AndAlso String.IsNullOrEmpty(DBGlobal.G_TC.L_TC_SENKA.FindData(G_Nen, SubjectData.SubjectCd).TeacherId) = True Then
								Continue For
							Else
								'評定欄を追加
								If SubjectCd <> -1 Then
									' Each test subject closes the previous one. The merge guard
									' keeps a subject with no viewpoint columns from getting a
									' zero span.
									If chkHyotei.Checked = False Then
										FpSpreadGak.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
										FpSpreadD.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
										SetSubjectKantenU(HyoteiKantenCol, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
										HyoteiKantenCol += 1
									Else
										'下の罫線
										FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, HyoteiKantenCol - 1,
																	FpSpreadGak.ActiveSheet.RowCount - 1, HyoteiKantenCol - 1,
																	Color.Black, 1, False, False, True, False)
										'下の罫線
										FpSpreadD.CustomCellSetLineOnly(ROW_D_1, HyoteiKantenCol - 1,
																	ROW_D_5, HyoteiKantenCol - 1,
																	Color.Black, 1, False, False, True, False)
										'教科数で結合
										If HyoteiKantenCol > StartSubjectCol Then
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, StartSubjectCol).ColumnSpan = HyoteiKantenCol - 1 - StartSubjectCol + 1
										End If
									End If
								End If
								'新しい科目の場合
								StartSubjectCol = HyoteiKantenCol
								SubjectCd = SubjectData.SubjectCd
								FpSpreadGak.CustomCellSetText(ROW_Title1, HyoteiKantenCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
								If String.IsNullOrEmpty(SY_TC_PRINT_DEFAULT.TeacherId) = True Then
									FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SubjectData.SubjectNm
								Else
									Select Case SubjectData.SubjectCd
										Case 教科コード.国語.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S01
										Case 教科コード.社会.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S02
										Case 教科コード.算数.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S03
										Case 教科コード.理科.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S04
										Case 教科コード.生活.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S05
										Case 教科コード.音楽.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S06
										Case 教科コード.図画工作.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S07
										Case 教科コード.家庭.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S08
										Case 教科コード.体育.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S09
										Case 教科コード.外国語.ToID
											FpSpreadGak.ActiveSheet.Cells(ROW_Title1, HyoteiKantenCol).Value = SY_TC_PRINT_DEFAULT.S10
									End Select
								End If

								' One column per viewpoint, labelled with KantenSeiNmKoumu,
								' matching the count made from the same call.
								For Each HyokaData As HyokaData In DBGlobal.G_SY.L_SY_KANTEN.GetKantenRyoiki(SubjectData.SubjectCd, False)
									FpSpreadGak.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
									FpSpreadD.ActiveSheet.Columns(HyoteiKantenCol).Width = 18

									SetSubjectKantenU(HyoteiKantenCol, SubjectData.SubjectCd, HYOKA_KBN, HyokaData.KantenCd, HyokaData.KantenSeiNmKoumu, StartSubjectCol)

									HyoteiKantenCol += 1
								Next
							End If
						Next
						' Closes the last subject with the same guard as inside the loop.
						If SubjectCd <> -1 Then
							If chkHyotei.Checked = False Then
								FpSpreadGak.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
								FpSpreadD.ActiveSheet.Columns(HyoteiKantenCol).Width = 18
								SetSubjectKantenU(HyoteiKantenCol, SubjectCd, HYOTEI_KBN, -1, "評定", StartSubjectCol)
								HyoteiKantenCol += 1
							Else

								'下の罫線
								FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, HyoteiKantenCol - 1,
															FpSpreadGak.ActiveSheet.RowCount - 1, HyoteiKantenCol - 1,
															Color.Black, 1, False, False, True, False)
								'下の罫線
								FpSpreadD.CustomCellSetLineOnly(ROW_D_1, HyoteiKantenCol - 1,
															ROW_D_5, HyoteiKantenCol - 1,
															Color.Black, 1, False, False, True, False)

								'教科数で結合
								If HyoteiKantenCol > StartSubjectCol Then
									FpSpreadGak.ActiveSheet.Cells(ROW_Title1, StartSubjectCol).ColumnSpan = HyoteiKantenCol - 1 - StartSubjectCol + 1
								End If
							End If
						End If

						' Opposite of the row layout: names sit in a column here, so COL_Title2 is
						' shown and ROW_Title2 is hidden.
						FpSpreadGak.ActiveSheet.Columns(COL_Title2).Visible = True
						FpSpreadD.ActiveSheet.Columns(COL_Title2).Visible = True
						FpSpreadGak.ActiveSheet.Rows(ROW_Title2).Visible = False
						FpSpreadR.ActiveSheet.Rows(ROW_Title2).Visible = False
				End Select

				' Student rows start just under the title rows. JidouCnt counts written students
				' for striping and the five-student lines.
				Dim JidouCnt As Integer = 1
				Row = ROW_Title3 + 1
				For Each JidoData As JidoData In C_CL.L_JD_BASE.FindList(G_ClassId)
					If chkTenFlg.Checked = False OrElse JidoData.TenFlg <> 1 Then
						For i = 0 To GakiList.Count - 1
							FpSpreadGak.ActiveSheet.Rows(Row).Height = 20
							FpSpreadR.ActiveSheet.Rows(Row).Height = 20

							'1行目 
							'児童名(児童番号)
							FpSpreadGak.CustomCellSetText(Row, COL_Title1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
							' The number is right-aligned and the name left-aligned. Tags carry
							' TenFlg, JidoId and the term code as in the column layout.
							FpSpreadGak.ActiveSheet.Cells(Row, COL_Title1).Value = ComShare.clsUtil.gfncEmptyCnvInt(JidoData.MeiboNo)
							FpSpreadGak.ActiveSheet.Cells(Row, COL_Title1).Tag = ComShare.clsUtil.gfncEmptyCnvInt(JidoData.TenFlg)


							'2行目
							'児童氏名
							FpSpreadGak.CustomCellSetText(Row, COL_Title2, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
							FpSpreadGak.ActiveSheet.Cells(Row, COL_Title2).Value = JidoData.Name
							FpSpreadGak.ActiveSheet.Cells(Row, COL_Title2).Tag = JidoData.JidoId

							'3行目 学期ちゅうかん
							FpSpreadGak.CustomCellSetText(Row, COL_Title3, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
							' Term 9 is labelled 年, and other terms use the first character of
							' their L_SY_GAKI name.
							If GakiList(i) = 9 Then
								FpSpreadGak.ActiveSheet.Cells(Row, COL_Title3).Value = "年"
							Else
								FpSpreadGak.ActiveSheet.Cells(Row, COL_Title3).Value = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, GakiList(i)).NmGaki.Substring(0, 1)
							End If
							FpSpreadGak.ActiveSheet.Cells(Row, COL_Title3).Tag = GakiList(i).ToString

							'背景色交互
							If _ExecMode = 起動モード.通知表 AndAlso JidoData.TenFlg = 1 Then
								For MeiboNoCol As Integer = COL_Title1 To COL_Title3
									ControlCell(FpSpreadGak, Row, MeiboNoCol, False, True, True)
								Next
								For MeiboNoColD As Integer = COL_R_1 To COL_R_5
									ControlCell(FpSpreadGak, Row, GetFooterGakCol(MeiboNoColD), False, True, True)
									ControlCell(FpSpreadR, Row, MeiboNoColD, False, True, True)
								Next
							Else
								If JidouCnt Mod 2 = 0 Then
									FpSpreadGak.ActiveSheet.Cells(Row, COL_Title1, Row, FpSpreadGak.ActiveSheet.ColumnCount - 1).BackColor = CLR_AlternatingRows
									FpSpreadR.ActiveSheet.Cells(Row, COL_R_1, Row, COL_R_5).BackColor = CLR_AlternatingRows
								End If
							End If
							' A row for a term other than G_Gaki passes each cell from the first
							' evaluation column to the last column, including the trailing footer
							' columns, through ControlCell.
							If GakiList(i) <> G_Gaki Then
								For idx As Integer = COL_Title3 + 1 To FpSpreadGak.ActiveSheet.ColumnCount - 1
									ControlCell(FpSpreadGak, Row, idx, False, True, True)
								Next
							End If

							'外枠書き 右
							If i = GakiList.Count - 1 Then

								'１行ごと名ごと地にしたの罫線を変える
								If JidouCnt Mod 5 = 0 Then
									' Every fifth student's last term row gets a bottom line
									' across the full width and across FpSpreadR.
									FpSpreadGak.CustomCellSetLineOnly(Row, COL_Title1,
															Row, FpSpreadGak.ActiveSheet.ColumnCount - 1,
															Color.Black, 1, False, False, False, True)
									FpSpreadR.CustomCellSetLineOnly(Row, COL_R_1,
															Row, COL_R_5,
															Color.Black, 1, False, False, False, True)
								End If


							Else
								'5,10,15..名ごと地にしたの罫線を変える
								If JidouCnt Mod 5 = 0 OrElse JidouCnt = GetJidoCount() Then
									' Inner term rows of every fifth student, and of the student
									' numbered GetJidoCount(), get a bottom line on the number and
									' name columns only.
									FpSpreadGak.CustomCellSetLineOnly(Row, COL_Title1,
												Row, COL_Title2,
												Color.Black, 1, False, False, False, True)
								End If

							End If

							'外枠書き
							If i = 0 Then
								'"学期ごと"選択以外は学期のセルを外枠に含まない
								If (G_Gaki = 9 AndAlso rdbNenkan2.Checked) = True OrElse (G_Gaki <> 9 AndAlso rdbGakiAll.Checked = True) Then
									' Multi-term layouts keep the name in COL_Title2 alone. With
									' one term the name spans the term column too. The number and
									' name cells then span all GakiList.Count rows of the student.
									FpSpreadGak.ActiveSheet.Cells(Row, COL_Title2).ColumnSpan = 1
								Else
									FpSpreadGak.ActiveSheet.Cells(Row, COL_Title2).ColumnSpan = 2
								End If

								FpSpreadGak.ActiveSheet.Cells(Row, COL_Title1).RowSpan = GakiList.Count
								FpSpreadGak.ActiveSheet.Cells(Row, COL_Title2).RowSpan = GakiList.Count
							End If
							Row += 1
						Next
						JidouCnt += 1
					End If
				Next

				'外枠書き
				If Row > ROW_Title3 + 1 Then
					'5,10,15..名ごと地にしたの罫線を変える
					FpSpreadGak.CustomCellSetLineOnly(Row - 1, COL_Title1,
												Row - 1, FpSpreadGak.ActiveSheet.ColumnCount - 1,
												Color.Black, 1, False, False, False, True)
					' This runs only when at least one student row was written. The last row then
					' gets a closing bottom line on both row-sharing sheets.
					FpSpreadR.CustomCellSetLineOnly(Row - 1, COL_R_1,
												Row - 1, COL_R_5,
												Color.Black, 1, False, False, False, True)
				End If

				'列数設定
				FpSpreadGak.ColumnsFromExcel = FpSpreadGak.ActiveSheet.ColumnCount - 5 - FpSpreadGak.ActiveSheet.FrozenColumnCount

		End Select

		' Footer title cells: for each FpSpreadD footer row and its mirror row in FpSpreadGak
		' (from GetFooterGakRow), the three title columns become centred text cells coloured
		' CLR_Cha. The COL_Title1 cell spans 3 columns, and each mirror row is 20 high.
		For c = COL_Title1 To COL_Title3
			For r = ROW_D_1 To ROW_D_5
				FpSpreadD.CustomCellSetText(r, c, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
				FpSpreadGak.CustomCellSetText(GetFooterGakRow(r), c, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
				FpSpreadGak.ActiveSheet.Rows(GetFooterGakRow(r)).Height = 20
				If c = COL_Title1 Then
					FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(r), c).ColumnSpan = 3
				End If
				FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(r), c).BackColor = CLR_Cha
				' The footer row whose index plus one equals _FooterCount gets a bottom line
				' across FpSpreadD's data columns.
				If r + 1 = _FooterCount Then
					FpSpreadD.CustomCellSetLineOnly(r, COL_Title3 + 1,
												r, FpSpreadD.ActiveSheet.ColumnCount - 1,
												Color.Black, 1, False, False, False, True)
				End If
				' The row whose index plus one equals _FooterHyoteiCount gets a bottom line in
				' FpSpreadGak's footer rows. Both layouts draw the same line, and its right end
				' uses FpSpreadD's column count, which is 5 less than FpSpreadGak's, so it stops
				' before the trailing columns.
				Select Case _Disp
					Case 観点の位置.左側
						If r + 1 = _FooterHyoteiCount Then
							FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(r), COL_Title3 + 1,
														GetFooterGakRow(r), FpSpreadD.ActiveSheet.ColumnCount - 1,
														Color.Black, 1, False, False, False, True)
						End If
					Case 観点の位置.上側
						'外枠書き
						If r + 1 = _FooterHyoteiCount Then
							FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(r), COL_Title3 + 1,
														GetFooterGakRow(r), FpSpreadD.ActiveSheet.ColumnCount - 1,
														Color.Black, 1, False, False, False, True)
						End If
				End Select
			Next

		Next
		'外枠書き
		FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(ROW_D_1), COL_Title1,
								GetFooterGakRow(ROW_D_5), COL_Title3,
								Color.Black, 1, True, True, True, True)

		' Mirror step for the right-hand footer columns. The title cells of FpSpreadR and of
		' FpSpreadGak's columns from GetFooterGakCol get centred text, width 20 and CLR_Cha, and
		' the ROW_Title1 cell spans 3 rows.
		For r = ROW_Title1 To ROW_Title3
			For c = COL_R_1 To COL_R_5
				FpSpreadR.CustomCellSetText(r, c, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
				FpSpreadGak.CustomCellSetText(r, GetFooterGakCol(c), CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Disable, True, False)
				FpSpreadGak.ActiveSheet.Columns(GetFooterGakCol(c)).Width = 20
				If r = ROW_Title1 Then
					FpSpreadGak.ActiveSheet.Cells(r, GetFooterGakCol(c)).RowSpan = 3
				End If
				FpSpreadGak.ActiveSheet.Cells(r, GetFooterGakCol(c)).BackColor = CLR_Cha
				'外枠書き
				If c + 1 = _FooterCount Then
					' The column whose index plus one equals _FooterCount gets a right line down
					' FpSpreadR's data rows.
					FpSpreadR.CustomCellSetLineOnly(ROW_Title3 + 1, c,
												FpSpreadR.ActiveSheet.RowCount - 1, c,
												Color.Black, 1, False, False, True, False)
				End If
				' Both layouts draw the _FooterHyoteiCount right line in FpSpreadGak only down to
				' FpSpreadR's last row, which is 5 short of FpSpreadGak's, so the trailing rows
				' are excluded.
				Select Case _Disp
					Case 観点の位置.左側
						'外枠書き
						If c + 1 = _FooterHyoteiCount Then
							FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, GetFooterGakCol(c),
														FpSpreadR.ActiveSheet.RowCount - 1, GetFooterGakCol(c),
														Color.Black, 1, False, False, True, False)
						End If
					Case 観点の位置.上側
						If c + 1 = _FooterHyoteiCount Then
							FpSpreadGak.CustomCellSetLineOnly(ROW_Title3 + 1, GetFooterGakCol(c),
														FpSpreadR.ActiveSheet.RowCount - 1, GetFooterGakCol(c),
														Color.Black, 1, False, False, True, False)
						End If
				End Select
			Next
		Next

		'外枠書き
		FpSpreadGak.CustomCellSetLineOnly(ROW_Title1, GetFooterGakCol(COL_R_1),
								ROW_Title3, GetFooterGakCol(COL_R_5),
								Color.Black, 1, True, True, True, True)

		' Corner where footer rows meet footer columns: each row's first footer-column cell uses
		' 6.75-point text, spans _FooterHyoteiCount columns and gets a right line. The row whose
		' index plus one equals _FooterHyoteiCount also gets a bottom line.
		For r = ROW_D_1 To ROW_D_5
			FpSpreadGak.CustomCellSetText(GetFooterGakRow(r), GetFooterGakCol(COL_R_1), CellHorizontalAlignment.Center, CellVerticalAlignment.Center, TextOrientation.TextHorizontal, True, False, "ＭＳ ゴシック", 6.75F, FontStyle.Regular, ImeMode.Disable, True, False)
			FpSpreadGak.ActiveSheet.Cells(GetFooterGakRow(r), GetFooterGakCol(COL_R_1)).ColumnSpan = _FooterHyoteiCount
			'外枠書き
			FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(r), GetFooterGakCol(COL_R_1),
									GetFooterGakRow(r), GetFooterGakCol(COL_R_1),
									Color.Black, 1, False, False, True, False)
			If r + 1 = _FooterHyoteiCount Then
				FpSpreadGak.CustomCellSetLineOnly(GetFooterGakRow(r), GetFooterGakCol(COL_R_1),
										GetFooterGakRow(r), GetFooterGakCol(COL_R_1),
										Color.Black, 1, False, False, False, True)
			End If
		Next

	End Sub

#End Region

End Class
