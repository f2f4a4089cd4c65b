' Builds a class report-card Excel workbook. MakeExcel shows the print settings dialog, keeps the
' chosen subjects, student selection and grade flag, asks for a save path, opens the workbook and
' fills it through OutputJido, OutputSyoken and OutputHyoka before closing it. OutputSyoken and
' OutputHyoka walk the class student list with the same skip rules, so each student lands on the
' same row from row 2. OutputHyoka runs last because its column delete and insert shift the
' columns OutputSyoken already wrote.
Imports ComClass
Imports ComControl.ComExcel
Imports ComDB
Imports ComShare
Imports ComShare.GL
Imports ComShare.MS

Public Class EduoExcel通知表
    Inherits KoumuExcel

    Public Sub MakeExcel(f As Form, xls As ComControl.ComExcel, CL As ComClass.CL)
        Dim dr As DialogResult = Windows.Forms.DialogResult.Cancel
        Using 印刷設定画面 As New F_PrintSetteiKoumuAyumi()
            印刷設定画面.P_TCN = Me.P_TCN
            印刷設定画面.C_CL = Me.P_CL
            印刷設定画面.chkTenFlg = Me.転出児童非表示
            印刷設定画面._TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuAyumiL")

            印刷設定画面.HyoteiVisible = True
            印刷設定画面.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.学習
            印刷設定画面.外国語使用 = True

            印刷設定画面.FormName = "F_KoumuAyumiL"
            dr = 印刷設定画面.ShowDialog(f)

            ' SubjectList is copied before the cancel check, so it is updated even when the dialog
            ' is cancelled.
            Me.SubjectList = 印刷設定画面.SubjectList

            If dr = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Me.JidoSelect = DirectCast(印刷設定画面.chkJidoSelect, CheckBox).Checked
            Me.SelectedIndexesList = 印刷設定画面.SelectedIndexesList

            Dim strFile As String = String.Empty
            ' Term 9 gives a yearly file name; any other term uses the term name looked up for the
            ' school's term system.
            If clsGlobal.G_Gaki = 9 Then
                strFile = "【年間】評価・評定.xlsx"
            Else
                strFile = "【" + DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki + "】評価・評定.xlsx"
            End If
            ' With Nen 3, Kumi 2 and term 9 the suggested name is "3年2組_【年間】評価・評定.xlsx".
            Dim strFileName As String = clsUtil.ExcelSaveFileDialog(f, "Eduo通知表.xls", CL.D_CL_INFO.Nen.ToString & "年" & CL.D_CL_INFO.Kumi & "組_" & strFile)
            ' An empty path from the save dialog ends the export before any workbook is opened.
            If strFileName = String.Empty Then Exit Sub
            Me.OpenExcel(xls, strFileName)

            Call Me.OutputJido(2, 1, 4, 5, 2, 3)
            Call Me.OutputSyoken()
            Call Me.OutputHyoka(印刷設定画面.Hyotei)

            Me.CloseExcel()

            clsMsg.ShowMessage(f, clsMsg.メッセージID.I_Excel作成完了)

        End Using

    End Sub

    Private Sub OutputHyoka(prmHyotei As Boolean)

        Dim subjects As List(Of Integer) = Me.GetSubjects()

        ' The flag is inverted here, so prmHyotei True passes False to GetKantenList通知表.
        Dim NintiList As LIST_HyokaHyotei = Me.GetKantenList通知表(subjects, Not prmHyotei)

        ' The colours of F1 and G1 are read first because the column delete and insert below
        ' change what sits in those columns.
        Dim color1 As AdvanceSoftware.ExcelCreator.xlColor = Me._xls.Cell("F1").Attr.BackColor
        Dim color2 As AdvanceSoftware.ExcelCreator.xlColor = Me._xls.Cell("G1").Attr.BackColor

        ' Two columns are removed at 5 and one column is inserted there per viewpoint, so the
        ' header loop can fill one column per viewpoint from column 6 (F).
        Me._xls.ColumnDelete(5, 2)
        Me._xls.ColumnInsert(5, NintiList.GetKantenCount())

        Dim col As Integer = 6 'F列

        Dim i As Integer = 0
        ' i counts subjects, not columns, so every column of one subject shares a colour. Even
        ' subjects get color1 on the header and a fixed colour on rows 2–501. Odd subjects get
        ' color2 on rows 1–501.
        For Each s As HyokaHyoteiSubject In NintiList
            For Each nin As HyokaHyoteiInfo In s.HyokaHyotei

                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Value = s.SubjectNm & vbCrLf & nin.KantenNm
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Attr.HorizontalAlignment = CType(22, AdvanceSoftware.ExcelCreator.HorizontalAlignment)
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Attr.VerticalAlignment = CType(2, AdvanceSoftware.ExcelCreator.VerticalAlignment)
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Attr.Box(CType(0, AdvanceSoftware.ExcelCreator.BoxType), CType(&H1000000, AdvanceSoftware.ExcelCreator.BorderStyle), CType(&H70000008, AdvanceSoftware.ExcelCreator.xlColor))
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Attr.LineBottom(CType(&H6000000, AdvanceSoftware.ExcelCreator.BorderStyle), CType(&H70000008, AdvanceSoftware.ExcelCreator.xlColor))
                ' The width of 9 is set over rows 1–501 of the column.
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col, 501, col)).ColWidth = 9

                If i Mod 2 = 0 Then
                    Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Attr.BackColor = color1
                    Me._xls.Cell(clsUtil.ExlR1C1ToA1(2, col, 501, col)).Attr.BackColor = CType(&H70000009, AdvanceSoftware.ExcelCreator.xlColor)
                Else
                    Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col, 501, col)).Attr.BackColor = color2
                End If
                col += 1
            Next

            i += 1
        Next

        Dim row As Integer = 2
        Dim idx As Integer = -1
        Dim z As Integer = 0


        idx = -1
        z = 0
        ' idx counts only students that are not hidden, and z points at the next wanted entry in
        ' SelectedIndexesList. The list must therefore be ascending. With {0, 2}, students 0 and 2
        ' go to rows 2 and 3, student 1 is skipped, and the loop exits once z reaches 2.
        For Each j As JD_BASE In Me.P_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
            If Me.転出児童非表示 AndAlso j.TenFlg = 1 Then
                Continue For
            End If
            idx += 1
            If Me.JidoSelect AndAlso idx <> Me.SelectedIndexesList(z) Then
                Continue For
            End If
            col = 6
            For Each s As HyokaHyoteiSubject In NintiList
                For Each nin As HyokaHyoteiInfo In s.HyokaHyotei
                    ' Evaluation items take one mark per subject and viewpoint. Other items take
                    ' the subject's single grade.
                    If nin.DataType = HyokaHyoteiInfo.Enum評価評定.評価 Then
                        Dim d As JD_AYUMI_HYOKA = Me.P_CL.L_JD_AYUMI_HYOKA.FindData(j.JidoId, clsGlobal.G_Gaki, s.SubjectCd, nin.KantenCd)

                        Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, col)).Value = 通知表評価記号(d.Hyoka)
                    Else
                        Dim hyotei As JD_AYUMI_HYOTEI = Me.P_CL.L_JD_AYUMI_HYOTEI.FindData(j.JidoId, clsGlobal.G_Gaki, s.SubjectCd)
                        ' A grade of -1 leaves the cell empty.
                        If hyotei.Hyotei <> -1 Then
                            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, col)).Value = 通知表評定記号(hyotei.Hyotei)
                        End If
                    End If
                    Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, col)).Attr.HorizontalAlignment = CType(22, AdvanceSoftware.ExcelCreator.HorizontalAlignment)
                    Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, col)).Attr.VerticalAlignment = CType(2, AdvanceSoftware.ExcelCreator.VerticalAlignment)
                    col += 1
                Next
            Next
            row += 1

            z += 1
            ' Once every selected student has been written, the loop stops. This also keeps z from
            ' indexing past the end of the list.
            If Me.JidoSelect AndAlso z >= Me.SelectedIndexesList.Count Then
                Exit For
            End If

        Next

    End Sub

    '総合所見
    Private Sub OutputSyoken()

        Dim row As Integer = 2
        Dim idx As Integer = -1
        Dim z As Integer = 0


        idx = -1
        z = 0
        For Each jd As JD_BASE In Me.P_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
            If Me.転出児童非表示 AndAlso jd.TenFlg = 1 Then
                Continue For
            End If
            idx += 1
            If Me.JidoSelect AndAlso idx <> Me.SelectedIndexesList(z) Then
                Continue For
            End If

            ' Comment fields come from the per-term record. Activity fields come from JD_INFO,
            ' whose FindData takes the term first.
            Dim d As JD_AYUMI_JIDO = Me.P_CL.L_JD_AYUMI_JIDO.FindData(jd.JidoId, clsGlobal.G_Gaki)
            Dim jdinfo As JD_INFO = Me.P_CL.L_JD_INFO.FindData(clsGlobal.G_Gaki, jd.JidoId)

            ' Columns 8–11 and 25–29 are fixed positions in the template and are written before
            ' OutputHyoka shifts them.
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 8)).Value = d.Sougou
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 9)).Value = d.SHyouka
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 10)).Value = d.DotokuSyoken
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 11)).Value = d.LSyoken

            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 25)).Value = jdinfo.Gkatsu
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 26)).Value = jdinfo.Ckatsu
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 27)).Value = jdinfo.Jkatsu
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 28)).Value = jdinfo.Gyoji
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 29)).Value = d.Syoken

            '校務分掌が学年設定の場合

            If DBGlobal.G_TC.D_TC_INFO.NiniHanei = 1 Then
                ' The attendance number goes to column AP only when NiniHanei is 1.
                Me._xls.CellEx(row, "AP").Value = jd.SyusekiNo
            End If

            row += 1

            z += 1
            If Me.JidoSelect AndAlso z >= Me.SelectedIndexesList.Count Then
                Exit For
            End If

        Next

    End Sub

End Class
