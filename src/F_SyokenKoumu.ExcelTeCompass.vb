' Exports the class's written assessments to an Excel workbook. It builds a suggested file name
' from the launch mode, data type, term and class, asks the user for a save path, then writes a
' header block and one block of rows per student. In report-card mode (通知表) it reads each
' student's JD_AYUMI_JIDO record for the current term. In guidance-record mode (指導要録) it reads
' JD_INFO records, and when G_Gaki is 9 (the annual view) it places terms 1 to 3 and the annual
' record side by side. The term system in G_TC.D_TC_INFO.Gakisei decides how many term columns the
' header and the annual rows use. The row-13 headings and the data cells written from column 4
' have to stay aligned, so a change to one needs the matching change in the other.
Imports ComDB.clsDBG_TC
Imports ComDB.clsDBG_SY
Imports ComDB.clsDBG_CL

Imports ComDB
Imports ComDB.DBGlobal
Imports ComClass
Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComShare.MS
Imports ComShare.CB
Imports ComShare.PR

Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

    '************************************************* 
    '	処理概要 : 所見のエクセル出力処理
    '************************************************* 
    Private Sub ProcExcelTeCompass()

        '******************************** 
        '　ローカル変数定義
        '******************************** 
        Dim strExcelSaveFile As String 'エクセル出力先ファイル名(フルパス)
        ' Template path handed to the save dialog; it is assigned from EXL_TMP_FILE_T during
        ' initial processing and is not opened directly.
        Dim strExcelFormat As String = String.Empty 'エクセル元ファイル名(フルパス)
        ' Term display name after normalization. It appears in the suggested file name, in header
        ' row 8 for per-term output and in the single row-13 heading for 総合所見 and 道徳.
        Dim strGakiMei As String = String.Empty 'パラメータ学期名
        ' Only a file name is built here, not a full path. If _ExecMode matches neither launch
        ' mode it stays empty, and the dialog then receives an empty suggestion.
        Dim strExcelFile As String = String.Empty 'エクセル元ファイル名(フルパス)
        ' Copy of the suggested name that is passed to ExcelSaveFileDialog.
        Dim strExcelFileRn As String 'エクセル元ファイル名(ファイル名)


        ' Current sheet row. It starts at 14, directly under the heading row 13, and moves by one
        ' row per student, or by a whole 4-row or 5-row block in annual guidance-record output.
        Dim iRowPos As Integer 'ファイル設定のスタート行 
        ' First assessment column (4), after the three identity columns; every assessment cell is
        ' addressed as iColPos plus an offset of 0 to 4.
        Dim iColPos As Integer 'ファイル設定のスタート列 

        ' Loop variable over the class roster; its JidoId keys every per-student record lookup
        ' below.
        Dim jdBase As JD_BASE
        ' Report-card record for the current student and term, looked up with the key order
        ' (JidoId, G_Gaki).
        Dim jdAyumiJido As JD_AYUMI_JIDO

        ' Guidance-record 総合所見 record for G_Gaki itself, which is the annual record when G_Gaki is
        ' 9.
        Dim jd_SAssessment As JD_INFO

        Dim iLoopCol As Integer


        '******************************** 
        '　初期処理
        '******************************** 
        '　固定値
        strExcelFormat = EXL_TMP_FILE_T

        ' Looks up the term master by the school's term system and the current term, then takes
        ' its display name.
        strGakiMei = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki
        strGakiMei = strGakiMei.Replace("　", "")
        strGakiMei = strGakiMei.Replace("１", "1").Replace("２", "2").Replace("３", "3")

        '********************************** 
        '　選択モードによって編集
        '********************************** 
        Select Case _ExecMode
            ' Report-card mode always names the file after the term, even when G_Gaki is 9; only
            ' the data-type suffix changes between the four cases.
            Case 起動モード.通知表 '通知表モードの時
                Select Case DataType
                    Case データ種別.総合所見
                        ' With term '1学期', Nen 4 and Kumi 2 this yields
                        ' '所見入力_1学期_4年2組_総合所見及び指導上参考となる諸事項.xlsx'.
                        strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        strExcelFile = strExcelFile & "_総合所見及び指導上参考となる諸事項.xlsx"
                    Case データ種別.総合的な学習の記録
                        strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        strExcelFile = strExcelFile & "_総合的な学習の時間の記録.xlsx"
                    Case データ種別.外国語活動
                        strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        strExcelFile = strExcelFile & "_外国語活動の記録_文章記述.xlsx"
                    Case データ種別.道徳
                        strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        strExcelFile = strExcelFile & "_特別の教科_道徳_文章記述.xlsx"
                End Select
            ' Guidance-record mode swaps the term name for '年間' when G_Gaki is 9. Three of the
            ' four suffixes carry 【指導要録】, but the 総合所見 suffix is identical to the report-card one,
            ' so the two modes can suggest the same name for that type.
            Case 起動モード.指導要録 '指導要録モードの時
                Select Case DataType
                    Case データ種別.総合所見
                        ' Annual example with Nen 4 and Kumi 2:
                        ' '所見入力_年間_4年2組_総合所見及び指導上参考となる諸事項.xlsx'.
                        If G_Gaki = 9 Then
                            '年間の時
                            strExcelFile = "所見入力_年間_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        Else
                            strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        End If
                        strExcelFile = strExcelFile & "_総合所見及び指導上参考となる諸事項.xlsx"
                    Case データ種別.総合的な学習の記録
                        If G_Gaki = 9 Then
                            '年間の時
                            strExcelFile = "所見入力_年間_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        Else
                            strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        End If
                        strExcelFile = strExcelFile & "_総合的な学習の時間の記録【指導要録】.xlsx"
                    Case データ種別.外国語活動
                        If G_Gaki = 9 Then
                            '年間の時
                            strExcelFile = "所見入力_年間_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        Else
                            strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        End If
                        strExcelFile = strExcelFile & "_外国語活動の記録_文章記述【指導要録】.xlsx"
                    Case データ種別.道徳
                        If G_Gaki = 9 Then
                            '年間の時
                            strExcelFile = "所見入力_年間_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        Else
                            strExcelFile = "所見入力_" & strGakiMei & "_" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
                        End If
                        strExcelFile = strExcelFile & "_特別の教科_道徳_文章記述【指導要録】.xlsx"
                End Select
        End Select

        '*********************************************** 
        'エクセル 保存先 を 取得を行う 
        '*********************************************** 
        strExcelFileRn = strExcelFile '初期のファイル名を設定

        ' The dialog receives the template path and the suggested name and returns the chosen full
        ' path, or an empty string when the user cancels.
        strExcelSaveFile = ExcelSaveFileDialog(Me, strExcelFormat, strExcelFileRn)
        '"キャンセル"ボタンが押されていたら終了
        If String.IsNullOrEmpty(strExcelSaveFile) = True Then
            ' Nothing has been opened at this point, so leaving here has no workbook to close and
            ' writes nothing.
            Exit Sub
        End If

        ' The workbook is opened at the path returned by the dialog, not at the template path;
        ' every write below goes to that file.
        XlsCreator1.OpenBook(strExcelSaveFile, String.Empty)
        ' All header and data coordinates below assume the sheet named 'Sheet1'.
        XlsCreator1.SheetName = "Sheet1"

        ' Rows 7 to 13 form the header, so student rows begin at 14. Columns 1 to 3 hold identity
        ' fields and assessments start at column 4.
        iRowPos = 14 '開始行の設定 
        iColPos = 4 '開始列の設定 
        iLoopCol = -1
        Dim TenFlg As Integer '10点フラグ
        TenFlg = -1
        Dim TenNo As String
        TenNo = String.Empty

        'ヘッダー部分の作成 
        XlsCreator1.Cell(ExlR1C1ToA1(7, 2)).Value = G_Nendo & "年度"

        ' G_Gaki 9 marks the annual view. It is tested for both launch modes here and in the
        ' heading layout, although report-card mode never reads annual data.
        If G_Gaki = 9 Then
            XlsCreator1.Cell(ExlR1C1ToA1(8, 2)).Value = "年間"
        Else
            XlsCreator1.Cell(ExlR1C1ToA1(8, 2)).Value = strGakiMei
        End If

        XlsCreator1.Cell(ExlR1C1ToA1(9, 2)).Value = C_CL.D_CL_INFO.Nen & "年"
        XlsCreator1.Cell(ExlR1C1ToA1(10, 2)).Value = C_CL.D_CL_INFO.Kumi & "組"
        ' Row 13 gets one heading per assessment column from column 4. Each heading cell gets left
        ' alignment, a 25% gray fill and a full black box. Its label has to match the column the
        ' student loop fills for the same mode and term system.
        Select Case DataType
            Case データ種別.総合所見
                ' Data types without a subtitle write an empty string to row 12.
                XlsCreator1.Cell(ExlR1C1ToA1(11, 2)).Value = "総合所見及び指導上参考となる諸事項"
                XlsCreator1.Cell(ExlR1C1ToA1(12, 2)).Value = ""
                ' Column 4 is always formatted as a heading. Columns 5 and 6 are formatted only in
                ' the annual branch, and column 7 only for a three-term system.
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                ' In the annual view the headings are the terms followed by 要録. A three-term
                ' system needs four columns (4 to 7). Two-term and 前後期 systems need three (4 to
                ' 6), with 要録 moving to column 6.
                If G_Gaki = 9 Then
                    '年間の時
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    Select Case G_TC.D_TC_INFO.Gakisei
                        ' Gakisei is compared with the ID form of each 学期制 value through
                        ' InputCharTypeExtend.ToID. If it matches none of the three cases, no term
                        ' headings are written in row 13.
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "３学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Value = "要録(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "前期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "後期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                    End Select
                Else
                    ' Per-term view: one heading from the normalized term name with a 160 limit,
                    ' for example '1学期(最大160)'.
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = strGakiMei & "(最大160)"
                End If
                ' Columns 4 to 7 are widened to 70.25 regardless of term system or view, so
                ' columns without a heading are widened too.
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).ColWidth = 70.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).ColWidth = 70.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).ColWidth = 70.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).ColWidth = 70.25
            ' The learning-time record uses narrower 36.25 columns. The annual view lists terms
            ' and 要録. The per-term view lists four activity headings.
            Case データ種別.総合的な学習の記録
                XlsCreator1.Cell(ExlR1C1ToA1(11, 2)).Value = "総合的な学習の時間の記録"
                XlsCreator1.Cell(ExlR1C1ToA1(12, 2)).Value = ""
                If G_Gaki = 9 Then
                    Select Case G_TC.D_TC_INFO.Gakisei
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "３学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Value = "要録(最大150)"
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "前期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "後期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                    End Select
                Else
                    ' Per-term headings fill columns 4 to 7. The matching student row writes three
                    ' values into columns 4 to 6 and formats column 7 as well.
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "活動１(最大150)"
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "活動２(最大150)"
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "活動３(最大150)"
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Value = "活動４(最大150)"
                End If

                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).ColWidth = 36.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).ColWidth = 36.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).ColWidth = 36.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).ColWidth = 36.25

                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                ' Column 7 is formatted for annual three-term output and for the per-term view,
                ' which are the cases where a heading was written there.
                If G_Gaki = 9 Then
                    If G_TC.D_TC_INFO.Gakisei = InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制) Then
                        XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                        XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                        XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    End If
                Else
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            ' Foreign-language activity follows the learning-record layout. The per-term view has
            ' five activity headings in columns 4 to 8, and row 12 carries '文章記述'.
            Case データ種別.外国語活動
                XlsCreator1.Cell(ExlR1C1ToA1(11, 2)).Value = "外国語活動の記録"
                XlsCreator1.Cell(ExlR1C1ToA1(12, 2)).Value = "文章記述"
                If G_Gaki = 9 Then
                    Select Case G_TC.D_TC_INFO.Gakisei
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "３学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Value = "要録(最大150)"
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "前期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "後期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                    End Select
                Else
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "活動１(最大150)"
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "活動２(最大150)"
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "活動３(最大150)"
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Value = "活動４(最大150)"
                    ' Column 8 is written only for this data type, matching the five cells the
                    ' per-term student row formats.
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 8)).Value = "活動５(最大150)"
                End If

                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).ColWidth = 36.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).ColWidth = 36.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).ColWidth = 36.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).ColWidth = 36.25
                ' All five columns get the same 36.25 width, including column 8, which annual
                ' output leaves empty.
                XlsCreator1.Cell(ExlR1C1ToA1(13, 8)).ColWidth = 36.25

                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                ' Column 7 follows the same rule as the learning record; column 8 is formatted
                ' only in the per-term view.
                If G_Gaki = 9 Then
                    If G_TC.D_TC_INFO.Gakisei = InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制) Then
                        XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                        XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                        XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    End If
                Else
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 8)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 8)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 8)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            ' Moral education: in the annual view the heading cells in columns 4 to 6 are
            ' formatted first, and column 7 is formatted only for three terms once its label is
            ' set.
            Case データ種別.道徳
                XlsCreator1.Cell(ExlR1C1ToA1(11, 2)).Value = "特別の教科 道徳"
                XlsCreator1.Cell(ExlR1C1ToA1(12, 2)).Value = "文章記述"
                If G_Gaki = 9 Then
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                    Select Case G_TC.D_TC_INFO.Gakisei
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "３学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Value = "要録(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "１学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "２学期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                        Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期)
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = "前期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).Value = "後期(最大150)"
                            XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).Value = "要録(最大150)"
                    End Select
                Else
                    ' Per-term view: one heading with a 130 limit, for example '1学期(最大130)'.
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Value = strGakiMei & "(最大130)"
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.LeftCenter
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
                    XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
                ' The four columns get the wide 70.25 width used for 総合所見, since each holds a
                ' single longer text.
                XlsCreator1.Cell(ExlR1C1ToA1(13, 4)).ColWidth = 70.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 5)).ColWidth = 70.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 6)).ColWidth = 70.25
                XlsCreator1.Cell(ExlR1C1ToA1(13, 7)).ColWidth = 70.25
        End Select

        ' Students of the selected class are processed in the order FindList returns them, and
        ' each gets one block of rows starting at iRowPos.
        For Each jdBase In C_CL.L_JD_BASE.FindList(G_ClassId)

            ' When the checkbox is ticked, a student whose TenFlg is 1 is skipped before any cell
            ' is written. Skipped students take no row, so the next student moves up and no gap is
            ' left.
            If chkTenFlg.Checked = True Then
                If jdBase.TenFlg = 1 Then
                    Continue For
                End If
            End If

            ' The first row of the block gets height 13.5. Annual multi-row blocks set the heights
            ' of their extra rows further down.
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos, 1)).RowHeight = 13.5 '全体の縦幅を設定 
            ' Columns 1 to 3 carry the identity fields, each aligned and fully boxed. These values
            ' sit only on the block's first row even when the block spans several rows.
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 1)).Value = jdBase.RenkeiNo
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterLeft
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 1)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
            ' The roster number is passed through gfncEmptyCnvInt before it is written.
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 2)).Value = gfncEmptyCnvInt(jdBase.MeiboNo)
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 2)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterLeft
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 2)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 3)).Value = jdBase.Name
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 3)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterLeft
            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 3)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.All, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)

            ' The launch mode chooses the data source: JD_AYUMI_JIDO for report cards and JD_INFO
            ' for guidance records.
            Select Case _ExecMode
                Case 起動モード.通知表 '通知表モードの時
                    ' The key order here is (JidoId, G_Gaki). The JD_INFO lookups below take
                    ' (term, JidoId) instead, so keep the order straight when editing either call.
                    jdAyumiJido = C_CL.L_JD_AYUMI_JIDO.FindData(jdBase.JidoId, G_Gaki)
                    Select Case DataType
                        Case データ種別.総合所見
                            ' A single text cell in column 4 matches the single heading written
                            ' for this type.
                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jdAyumiJido.Syoken
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                        Case データ種別.総合的な学習の記録
                            ' Content, viewpoint and evaluation go in columns 4 to 6. Column 7 is
                            ' formatted but left empty so the row matches the four headings.
                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jdAyumiJido.Sougou
                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 1)).Value = jdAyumiJido.SKanten
                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 2)).Value = jdAyumiJido.SHyouka
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 1)
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 2)
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 3)
                        Case データ種別.外国語活動
                            ' _G3KANTEN selects the three-part layout (activity, viewpoint and
                            ' evaluation in columns 4 to 6) or a single free-text cell in column
                            ' 4. Five cells (columns 4 to 8) are formatted either way, matching
                            ' the five headings.
                            If _G3KANTEN = True Then
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jdAyumiJido.Language
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 1)).Value = jdAyumiJido.LKanten
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 2)).Value = jdAyumiJido.LHyouka
                            Else
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jdAyumiJido.LSyoken
                            End If
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 1)
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 2)
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 3)
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 4)
                        Case データ種別.道徳
                            ' Moral education writes one text cell in column 4.
                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jdAyumiJido.DotokuSyoken
                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                    End Select
                Case 起動モード.指導要録 '指導要録モードの時
                    Select Case DataType
                        Case データ種別.総合所見
                            ' The record for G_Gaki is fetched first. In the annual view that is
                            ' the term-9 record, which fills the 要録 column after the per-term
                            ' loop.
                            jd_SAssessment = C_CL.L_JD_INFO.FindData(G_Gaki, jdBase.JidoId)
                            '年間の時
                            If G_Gaki = 9 Then
                                ' Terms 1 to 3 are always fetched, whatever the term system, and
                                ' term j is written to column iColPos + j - 1, that is columns 4,
                                ' 5 and 6.
                                For j As Integer = 1 To 3
                                    Dim jd_Gakki As JD_INFO
                                    jd_Gakki = C_CL.L_JD_INFO.FindData(j, jdBase.JidoId)
                                    Select Case j
                                        Case 1 '1学期
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 0)).Value = jd_Gakki.Syoken
                                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                                        Case 2 '2学期
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 1)).Value = jd_Gakki.Syoken
                                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 1)
                                        Case 3 '3学期
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 2)).Value = jd_Gakki.Syoken
                                            SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 2)
                                    End Select
                                Next
                                ' The annual record goes right after the last real term: column 7
                                ' for three terms, column 6 for two-term and 前後期. In the second
                                ' case the term-3 pass has just filled column 6, and because the
                                ' annual value is written after the loop it replaces that text;
                                ' moving this block before the loop would reverse that.
                                Select Case G_TC.D_TC_INFO.Gakisei
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制) '3学期制なら年間
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 3)).Value = jd_SAssessment.Syoken
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 3)
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制), _
                                        InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期) '2次制、前期じはは年間のブロックは1こ少ない
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 2)).Value = jd_SAssessment.Syoken
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 2)
                                End Select
                            Else
                                ' Per-term view: the record for the displayed term fills column 4
                                ' only.
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jd_SAssessment.Syoken
                                SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                            End If
                        Case データ種別.総合的な学習の記録
                            ' jsv is G_Gaki's own record: the displayed term, or the annual record
                            ' when G_Gaki is 9.
                            Dim jsv As JD_INFO
                            jsv = C_CL.L_JD_INFO.FindData(G_Gaki, jdBase.JidoId)
                            ' The annual view stacks each part vertically. Every term column holds
                            ' content, viewpoint and evaluation in rows iRowPos to iRowPos+2, plus
                            ' a fourth formatted row, giving a 4-row block per student.
                            If G_Gaki = 9 Then
                                '範囲設定
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 1) & ":" & ExlR1C1ToA1(iRowPos + 3, 3)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterLeft
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 1) & ":" & ExlR1C1ToA1(iRowPos + 3, 3)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.OutSide, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                                ' Same column mapping as 総合所見: term j goes to column iColPos + j -
                                ' 1, with its three parts in the block's first three rows.
                                For j As Integer = 1 To 3
                                    Dim jd_Gakki As JD_INFO
                                    jd_Gakki = C_CL.L_JD_INFO.FindData(j, jdBase.JidoId)
                                    Select Case j
                                        Case 1 '1学期
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 0)).Value = jd_Gakki.SGnaiyo
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 0)).Value = jd_Gakki.SKanten
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 0)).Value = jd_Gakki.SHyouka
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos)
                                        Case 2 '2学期
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 1)).Value = jd_Gakki.SGnaiyo
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 1)).Value = jd_Gakki.SKanten
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 1)).Value = jd_Gakki.SHyouka
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 1)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 1)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 1)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 1)
                                        Case 3 '3学期
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 2)).Value = jd_Gakki.SGnaiyo
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 2)).Value = jd_Gakki.SKanten
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 2)).Value = jd_Gakki.SHyouka
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 2)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 2)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 2)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 2)
                                    End Select
                                Next
                                ' Same placement rule as 総合所見. For two-term and 前後期 the annual
                                ' parts overwrite the term-3 parts in column 6 because they are
                                ' written after the loop.
                                Select Case G_TC.D_TC_INFO.Gakisei
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 3)).Value = jsv.SGnaiyo
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 3)).Value = jsv.SKanten
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 3)).Value = jsv.SHyouka
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 3)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 3)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 3)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 3)
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制), _
                                        InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期)
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 2)).Value = jsv.SGnaiyo
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 2)).Value = jsv.SKanten
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 2)).Value = jsv.SHyouka
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 2)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 2)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 2)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 2)
                                End Select
                                ' Rows 2 to 4 of the block get the standard 13.5 height set for
                                ' the first row above.
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, 1)).RowHeight = 13.5 '全体の縦幅を設定 
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, 1)).RowHeight = 13.5 '全体の縦幅を設定 
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 3, 1)).RowHeight = 13.5 '全体の縦幅を設定 
                                ' Adds 3 here and 1 at the end of the loop. A student starting at
                                ' row 14 fills rows 14 to 17, and the next student starts at row
                                ' 18.
                                iRowPos = iRowPos + 3
                            Else
                                ' Per-term view keeps one row per student: three values in columns
                                ' 4 to 6, with column 7 formatted to match the four headings.
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jsv.SGnaiyo
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 1)).Value = jsv.SKanten
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 2)).Value = jsv.SHyouka
                                SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                                SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 1)
                                SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 2)
                                SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 3)
                            End If

                        Case データ種別.外国語活動
                            Dim jsv As JD_INFO
                            ' jsv is G_Gaki's own record, used for the 要録 column in the annual
                            ' view or alone in the per-term view.
                            jsv = C_CL.L_JD_INFO.FindData(G_Gaki, jdBase.JidoId)
                            ' The annual foreign-language block is five rows tall, one more than
                            ' the learning record, and that height drives the border range, the
                            ' formatted cells and the row advance.
                            If G_Gaki = 9 Then
                                '範囲設定
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 1) & ":" & ExlR1C1ToA1(iRowPos + 4, 3)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.CenterLeft
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, 1) & ":" & ExlR1C1ToA1(iRowPos + 4, 3)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.OutSide, AdvanceSoftware.ExcelCreator.BorderStyle.Continuous, AdvanceSoftware.ExcelCreator.xlColor.Black)
                                For j As Integer = 1 To 3
                                    Dim jd_Gakki As JD_INFO
                                    jd_Gakki = C_CL.L_JD_INFO.FindData(j, jdBase.JidoId)
                                    Select Case j
                                        Case 1 '1学期
                                            ' With _G3KANTEN the three parts stack in rows 0 to 2
                                            ' of the term column; otherwise only the free-text
                                            ' GSyoken goes in the first row. Five rows are
                                            ' formatted in both cases, so the block keeps a 5-row
                                            ' height.
                                            If _G3KANTEN = True Then
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 0)).Value = jd_Gakki.GKatsudo
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 0)).Value = jd_Gakki.GKanten
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 0)).Value = jd_Gakki.GHyouka
                                            Else
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jd_Gakki.GSyoken
                                            End If
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 0)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 0)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 0)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 0)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 4, iColPos + 0)
                                        Case 2 '2学期
                                            If _G3KANTEN = True Then
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 1)).Value = jd_Gakki.GKatsudo
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 1)).Value = jd_Gakki.GKanten
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 1)).Value = jd_Gakki.GHyouka
                                            Else
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 1)).Value = jd_Gakki.GSyoken
                                            End If
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 1)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 1)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 1)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 1)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 4, iColPos + 1)
                                        Case 3 '3学期
                                            If _G3KANTEN = True Then
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 2)).Value = jd_Gakki.GKatsudo
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 2)).Value = jd_Gakki.GKanten
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 2)).Value = jd_Gakki.GHyouka
                                            Else
                                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 2)).Value = jd_Gakki.GSyoken
                                            End If
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 2)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 2)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 2)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 2)
                                            SetXlsCreator_Attr_TeCompass(iRowPos + 4, iColPos + 2)
                                    End Select
                                Next
                                ' Same placement rule as the other annual types: column 7 for
                                ' three terms, column 6 otherwise, written after the loop so it
                                ' replaces the term-3 values in that column.
                                Select Case G_TC.D_TC_INFO.Gakisei
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)
                                        If _G3KANTEN = True Then
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 3)).Value = jsv.GKatsudo
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 3)).Value = jsv.GKanten
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 3)).Value = jsv.GHyouka
                                        Else
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 3)).Value = jsv.GSyoken
                                        End If
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 3)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 3)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 3)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 3)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 4, iColPos + 3)
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制), _
                                        InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期)
                                        If _G3KANTEN = True Then
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 2)).Value = jsv.GKatsudo
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, iColPos + 2)).Value = jsv.GKanten
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, iColPos + 2)).Value = jsv.GHyouka
                                        Else
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 0, iColPos + 2)).Value = jsv.GSyoken
                                        End If
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 0, iColPos + 2)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 1, iColPos + 2)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 2, iColPos + 2)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 3, iColPos + 2)
                                        SetXlsCreator_Attr_TeCompass(iRowPos + 4, iColPos + 2)
                                End Select
                                ' Rows 2 to 5 of the block get the standard 13.5 height.
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 1, 1)).RowHeight = 13.5 '全体の縦幅を設定 
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 2, 1)).RowHeight = 13.5 '全体の縦幅を設定 
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 3, 1)).RowHeight = 13.5 '全体の縦幅を設定 
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos + 4, 1)).RowHeight = 13.5 '全体の縦幅を設定 
                                ' Adds 4 here and 1 at the end of the loop. A student at row 14
                                ' fills rows 14 to 18, and the next student starts at row 19.
                                iRowPos = iRowPos + 4
                            Else
                                ' Per-term view uses the same single-row layout as report-card
                                ' mode: three parts in columns 4 to 6 with five cells formatted,
                                ' or one free-text cell in column 4.
                                If _G3KANTEN Then
                                    XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jsv.GKatsudo
                                    XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 1)).Value = jsv.GKanten
                                    XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 2)).Value = jsv.GHyouka
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 1)
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 2)
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 3)
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 4)
                                Else
                                    XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jsv.GSyoken
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                                End If
                            End If
                        Case データ種別.道徳
                            Dim jsd As JD_INFO
                            ' jsd is G_Gaki's own record, the annual one when G_Gaki is 9.
                            jsd = C_CL.L_JD_INFO.FindData(G_Gaki, jdBase.JidoId)
                            ' Moral education stays on a single row even in the annual view, so
                            ' iRowPos is not advanced here beyond the usual one row.
                            If G_Gaki = 9 Then
                                ' Terms 1 to 3 go in columns 4 to 6 of the same row. The three
                                ' cells are formatted again on every pass, so after the loop all
                                ' three carry the data-cell formatting.
                                For j As Integer = 1 To 3
                                    Dim jd_Nen As JD_INFO
                                    jd_Nen = C_CL.L_JD_INFO.FindData(j, jdBase.JidoId)
                                    Select Case j
                                        Case 1
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jd_Nen.DotokuSyoken
                                        Case 2
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 1)).Value = jd_Nen.DotokuSyoken
                                        Case 3
                                            XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 2)).Value = jd_Nen.DotokuSyoken
                                    End Select
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 1)
                                    SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 2)
                                Next
                                SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                                ' Same placement rule: the annual text goes in column 7 for three
                                ' terms, or replaces the term-3 text in column 6 for two-term and
                                ' 前後期.
                                Select Case G_TC.D_TC_INFO.Gakisei
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.三学期制)
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 3)).Value = jsd.DotokuSyoken
                                        SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 3)
                                    Case InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.二学期制), _
                                        InputCharTypeExtend.ToID(ComShare.CS.clsCst.学期制.前後期)
                                        XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 2)).Value = jsd.DotokuSyoken
                                        SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 2)
                                End Select
                            Else
                                ' Per-term view: the displayed term's text fills column 4 only.
                                XlsCreator1.Cell(ExlR1C1ToA1(iRowPos - 0, iColPos + 0)).Value = jsd.DotokuSyoken
                                SetXlsCreator_Attr_TeCompass(iRowPos - 0, iColPos + 0)
                            End If
                    End Select
            End Select

            ' Moves to the next student's first row. For annual 4-row and 5-row blocks this adds
            ' to the offset already applied inside the branch.
            iRowPos = iRowPos + 1

        Next

        ' The book is closed with True only after every student has been written, and the
        ' completion message MSG0016I is shown afterwards.
        XlsCreator1.CloseBook(True)
        ShowMessage(Me, clsMsg.メッセージID.MSG0016I)

    End Sub

End Class
