' Exports the current class's behaviour records and school-life evaluations to Excel workbooks,
' with one shared routine per sheet layout. Each routine builds a default file name from the
' class's year and group and the current term (clsGlobal.G_Gaki). It gets a save path from
' clsUtil.ExcelSaveFileDialog, passing a template name, and stops quietly when no path comes back.
' It then opens the chosen book, writes headings and one row per student of clsGlobal.G_ClassId,
' optionally skipping students whose TenFlg is 1, closes the book and shows the file-created
' message.
Option Strict Off

Imports ComShare
Imports ComShare.GL

''' <summary>
''' 連携データ出力
''' </summary>
Public Class 連携データ出力

    ''' <summary>
    ''' 行動の記録 出力
    ''' </summary>
    Public Shared Sub 行動の記録(f As System.Windows.Forms.Form, CL As ComClass.CL, blnTenFlg As Boolean)

        'テンプレート    
        Dim tempMark As String = "行動の記録（C4）.xlsx"

        'ファイル名
        Dim outFileName As String = String.Empty

        '学期に応じてファイル名を変える
        If clsGlobal.G_Gaki = ComDB.HaniKoumu.学年末 Then
            ' At year end the name uses 年間; otherwise it uses the term's display name from the
            ' term master of the teacher's term system. For example, a term named 1学期 gives
            ' 【1学期】行動の記録【指導要録】.xlsx.
            outFileName = "【年間】行動の記録【指導要録】.xlsx"
        Else
            outFileName = "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.Ｄ_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】行動の記録【指導要録】.xlsx"
        End If

        '年と組をファイル名の先頭に追加
        Dim strNenKumi As String = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_"

        ' For year 3, group 2 at year end this yields 3年2組_【年間】行動の記録【指導要録】.xlsx.
        outFileName = strNenKumi & outFileName

        Dim savePath As String = clsUtil.ExcelSaveFileDialog(f, tempMark, outFileName)

        ' An empty path ends the export before any book is opened, so no file is written and no
        ' message is shown.
        If String.IsNullOrEmpty(savePath) Then Exit Sub


        'テーブル作成
        Dim L_TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")

        Using xls As New ComControl.ComExcel

            'ブックを開く
            xls.OpenBook(savePath)

            For i As Integer = 1 To 10
                ' Row 1, columns 6 to 15 (F to O), receives the ten behaviour headings from the
                ' print settings saved under F_PrintSetteiKodo; columns 1 to 5 are filled per
                ' student below.
                xls.SetValue(1, i + 5, L_TC_PRINT_DEFAULT.Value(i))
            Next


            '行動の記録
            Dim r As Integer = 2

            For Each jd_base In CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

                ' With blnTenFlg set, students whose TenFlg is 1 are left out and the next student
                ' takes their row, so the rows stay contiguous.
                If blnTenFlg AndAlso jd_base.TenFlg = 1 Then
                    Continue For
                End If

                xls.SetValue(r, 1, jd_base.RenkeiNo)                      '連携№
                xls.SetValue(r, 2, jd_base.Nen)                      '年
                xls.SetValue(r, 3, jd_base.Kumi)                      '組
                xls.SetValue(r, 4, jd_base.MeiboNo)                     '名票番号
                xls.SetValue(r, 5, jd_base.Name)        '児童氏名
                ' The student's info for the current term supplies Kodo(1..10), written to the
                ' same columns 6 to 15 as the headings, so Kodo(i) sits under Value(i).
                Dim jd_info As ComClass.JD_INFO = CL.L_JD_INFO.FindData(clsGlobal.G_Gaki, jd_base.JidoId)    '子供情報

                For i As Integer = 1 To 10
                    xls.SetValue(r, i + 5, jd_info.Kodo(i))    '基本的な生活習慣 習慣,約束,時間
                Next

                r += 1

            Next

            'ブックを閉じる
            xls.CloseBook()

        End Using


        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.ファイル作成が成功)

    End Sub

    ''' <summary>
    ''' 行動の記録 出力
    ''' </summary>
    Public Shared Sub 行動の記録TeCompass(f As System.Windows.Forms.Form, CL As ComClass.CL, blnTenFlg As Boolean)

        'テンプレート    
        Dim tempMark As String = "特別活動の記録（Te-Comp@ss）.xlsx"

        'ファイル名
        Dim outFileName As String = String.Empty

        Dim gakki As String = String.Empty

        gakki = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.Ｄ_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki


        gakki = gakki.Replace("　", "")
        gakki = gakki.Replace("１", "1").Replace("２", "2").Replace("３", "3")

        '学期に応じてファイル名を変える
        If clsGlobal.G_Gaki = ComDB.HaniKoumu.学年末 Then
            ' Here the year and group sit inside the name after a 所見入力 prefix. For a term named
            ' 1学期 the result is 所見入力_1学期_3年2組_行動の記録.xlsx.
            outFileName = "所見入力_年間_" & CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_行動の記録【指導要録】.xlsx"
        Else
            outFileName = "所見入力_" & gakki & "_" & CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_行動の記録.xlsx"
        End If


        Dim savePath As String = clsUtil.ExcelSaveFileDialog(f, tempMark, outFileName)

        If String.IsNullOrEmpty(savePath) Then Exit Sub


        'テーブル作成
        Dim L_TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")

        Dim xls As New ComControl.ComExcel(False)

        'ブックを開く
        xls.OpenBook(savePath)
        ' All writes go to Sheet1. Cells B7 to B11 receive the school year, the period (年間 or the
        ' term name), the year, the group and the title, and B12 is cleared.
        xls.SheetName = "Sheet1"

        xls.Cell(clsUtil.ExlR1C1ToA1(7, 2)).Value = clsGlobal.G_Nendo & "年度"

        If clsGlobal.G_Gaki = ComDB.HaniKoumu.学年末 Then
            xls.Cell(clsUtil.ExlR1C1ToA1(8, 2)).Value = "年間"
        Else
            xls.Cell(clsUtil.ExlR1C1ToA1(8, 2)).Value = gakki
        End If

        xls.Cell(clsUtil.ExlR1C1ToA1(9, 2)).Value = CL.D_CL_INFO.Nen & "年"
        xls.Cell(clsUtil.ExlR1C1ToA1(10, 2)).Value = CL.D_CL_INFO.Kumi & "組"
        xls.Cell(clsUtil.ExlR1C1ToA1(11, 2)).Value = "行動の記録"
        xls.Cell(clsUtil.ExlR1C1ToA1(12, 2)).Value = ""

        xls.Cell(clsUtil.ExlR1C1ToA1(13, 4)).Value = "要録"

        ' Row 13, columns 4 to 13 (D to M), is styled centred, grey and boxed, then merged into
        ' one cell labelled 要録 that spans the ten headings.
        For i As Integer = 4 To 13
            xls.Cell(clsUtil.ExlR1C1ToA1(13, i)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
            xls.Cell(clsUtil.ExlR1C1ToA1(13, i)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.LightGray
            xls.Cell(clsUtil.ExlR1C1ToA1(13, i)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Thin, AdvanceSoftware.ExcelCreator.BorderStyle.Solid, AdvanceSoftware.ExcelCreator.xlColor.Black)
        Next


        xls.Cell("D13:M13").Attr.MergeCells = True

        For i As Integer = 1 To 10
            ' Row 14 carries the ten behaviour headings at width 13.25, wrapped and in the same
            ' grey boxed style; i = 1 lands in column 4 (D) and i = 10 in column 13 (M).
            xls.SetValue(14, i + 3, L_TC_PRINT_DEFAULT.Value(i))

            xls.Cell(clsUtil.ExlR1C1ToA1(14, i + 3)).ColWidth = 13.25
            xls.Cell(clsUtil.ExlR1C1ToA1(14, i + 3)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center
            xls.Cell(clsUtil.ExlR1C1ToA1(14, i + 3)).Attr.WrapText = True
            xls.Cell(clsUtil.ExlR1C1ToA1(14, i + 3)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.LightGray

            xls.Cell(clsUtil.ExlR1C1ToA1(14, i + 3)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Thin, AdvanceSoftware.ExcelCreator.BorderStyle.Solid, AdvanceSoftware.ExcelCreator.xlColor.Black)

        Next


        ' The shared template heads A14:B14 for the special-activities list; this export heads its own A to C.
        xls.SetValue(14, 1, "連携番号")
        xls.SetValue(14, 2, "番号")
        xls.SetValue(14, 3, "氏名")

        '行動の記録
        Dim r As Integer = 15

        ' Student rows start at 15, directly under the headings; columns A to C get the link
        ' number, roster number and name, each with a thin box.
        For Each jd_base In CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

            If blnTenFlg AndAlso jd_base.TenFlg = 1 Then
                Continue For
            End If

            xls.SetValue(r, 1, jd_base.RenkeiNo)                      '連携№
            xls.SetValue(r, 2, jd_base.MeiboNo)                     '名票番号
            xls.SetValue(r, 3, jd_base.Name)        '児童氏名

            xls.Cell(clsUtil.ExlR1C1ToA1(r, 1)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Thin, AdvanceSoftware.ExcelCreator.BorderStyle.Solid, AdvanceSoftware.ExcelCreator.xlColor.Black)
            xls.Cell(clsUtil.ExlR1C1ToA1(r, 2)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Thin, AdvanceSoftware.ExcelCreator.BorderStyle.Solid, AdvanceSoftware.ExcelCreator.xlColor.Black)
            xls.Cell(clsUtil.ExlR1C1ToA1(r, 3)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Thin, AdvanceSoftware.ExcelCreator.BorderStyle.Solid, AdvanceSoftware.ExcelCreator.xlColor.Black)


            Dim jd_info As ComClass.JD_INFO = CL.L_JD_INFO.FindData(clsGlobal.G_Gaki, jd_base.JidoId)    '子供情報

            For i As Integer = 1 To 10
                ' Each Kodo value is set unlocked, white on dark blue and left aligned. Clearing
                ' Locked keeps these ten cells editable when the sheet is protected.
                xls.SetValue(r, i + 3, jd_info.Kodo(i))    '基本的な生活習慣 習慣,約束,時間

                xls.Cell(clsUtil.ExlR1C1ToA1(r, i + 3)).Attr.BackColor = AdvanceSoftware.ExcelCreator.xlColor.DarkBlue
                xls.Cell(clsUtil.ExlR1C1ToA1(r, i + 3)).Attr.Locked = False
                xls.Cell(clsUtil.ExlR1C1ToA1(r, i + 3)).Attr.FontColor = AdvanceSoftware.ExcelCreator.xlColor.White

                xls.Cell(clsUtil.ExlR1C1ToA1(r, i + 3)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Left

                xls.Cell(clsUtil.ExlR1C1ToA1(r, i + 3)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Thin, AdvanceSoftware.ExcelCreator.BorderStyle.Solid, AdvanceSoftware.ExcelCreator.xlColor.Black)


            Next

            r += 1

        Next

        'ブックを閉じる
        xls.CloseBook()


        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.ファイル作成が成功)

    End Sub


    ''' <summary>
    ''' 学校生活のようす 出力
    ''' </summary>
    Public Shared Sub 学校生活のようす(f As System.Windows.Forms.Form, TCN As ComTeacher.TCN, CL As ComClass.CL, blnTenFlg As Boolean)

        'テンプレート    
        Dim tempMark As String = "行動の記録（C4）.xlsx"

        'ファイル名
        Dim outFileName As String = String.Empty

        '学期に応じてファイル名を変える
        If clsGlobal.G_Gaki = 9 Then
            ' Year end is tested here as term 9. The name follows the same pattern as the
            ' behaviour export, for example 3年2組_【年間】学校生活のようす.xlsx.
            outFileName = "【年間】学校生活のようす.xlsx"
        Else
            outFileName = "【" & ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.Ｄ_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】学校生活のようす.xlsx"
        End If

        '年と組をファイル名の先頭に追加
        Dim strNenKumi As String = CL.D_CL_INFO.Nen & "年" & CL.D_CL_INFO.Kumi & "組_"

        outFileName = strNenKumi & outFileName

        Dim savePath As String = clsUtil.ExcelSaveFileDialog(f, tempMark, outFileName)

        If String.IsNullOrEmpty(savePath) Then Exit Sub


        'テーブル作成
        Dim L_TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号

        Dim xls As New ComControl.ComExcel

        'ブックを開く
        xls.OpenBook(savePath, String.Empty)

        Dim col As Integer = 6

        ' Heading columns start at 6 and advance only for items whose HyojiFlg is 1. S07 picks the
        ' item heading (Komoku) when it is "0" and the description (Yosu) for any other value.
        For Each TC_SEIKATSU_YOSU_SAVE As ComTeacher.TC_SEIKATSU_YOSU_SAVE In TCN.L_TC_SEIKATSU_YOSU_SAVE.FindList(clsGlobal.G_Gaki)
            If TC_SEIKATSU_YOSU_SAVE.HyojiFlg = 1 Then
                If L_TC_PRINT_DEFAULT.S07 = "0" Then
                    xls.SetValue(1, col, TC_SEIKATSU_YOSU_SAVE.Komoku)
                Else
                    xls.SetValue(1, col, TC_SEIKATSU_YOSU_SAVE.Yosu)
                End If

                col += 1
            End If
        Next

        'クラスの中をぐるぐる回る
        Dim intR As Integer = 2

        For Each JD_BASE As ComClass.JD_BASE In CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)

            If blnTenFlg AndAlso JD_BASE.TenFlg = 1 Then

                Continue For

            End If

            xls.SetValue(intR, 1, JD_BASE.RenkeiNo)                      '連携№
            xls.SetValue(intR, 2, JD_BASE.Nen)                      '年
            xls.SetValue(intR, 3, JD_BASE.Kumi)                      '組
            xls.SetValue(intR, 4, JD_BASE.MeiboNo)                     '名票番号
            xls.SetValue(intR, 5, JD_BASE.Name)        '児童氏名

            ' For each student, col is reset to 6 and the same filtered list is walked in the same
            ' order, so each evaluation lands under its heading. For example, with items 1, 2 and
            ' 3 where only 2 is hidden, items 1 and 3 fill columns 6 and 7.
            col = 6

            For Each TC_SEIKATSU_YOSU_SAVE As ComTeacher.TC_SEIKATSU_YOSU_SAVE In TCN.L_TC_SEIKATSU_YOSU_SAVE.FindList(clsGlobal.G_Gaki)
                If TC_SEIKATSU_YOSU_SAVE.HyojiFlg = 1 Then

                    ' The evaluation is looked up by student, current term and the item's RenNo.
                    Dim AyumiCol As ComClass.JD_AYUMI_SEIKATSU = CL.L_JD_AYUMI_SEIKATSU.FindData(JD_BASE.JidoId, clsGlobal.G_Gaki, TC_SEIKATSU_YOSU_SAVE.RenNo)

                    Dim str As String = String.Empty

                    ' Evaluations A, B and C become the symbols stored as S11, S12 and S13; any
                    ' other value, including blank, writes an empty string.
                    Select Case AyumiCol.Hyoka
                        Case "A"
                            str = L_TC_PRINT_DEFAULT.S11
                        Case "B"
                            str = L_TC_PRINT_DEFAULT.S12
                        Case "C"
                            str = L_TC_PRINT_DEFAULT.S13
                    End Select

                    xls.SetValue(intR, col, str)

                    col += 1

                End If
            Next

            intR += 1

        Next

        'ブックを閉じる
        xls.CloseBook(True)

        MS.clsMsg.ShowMessage(f, MS.clsMsg.メッセージID.ファイル作成が成功)

    End Sub

End Class
