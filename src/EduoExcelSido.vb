Imports ComClass
Imports ComControl.ComExcel
Imports ComDB
Imports ComShare
Imports ComShare.GL
Imports ComShare.MS

''' <summary>
''' The cumulative-record (指導要録) counterpart of EduoExcel通知表: one workbook, one row per pupil,
''' with the pupil columns, the record's evaluations and grades per subject and viewpoint, its
''' written findings, the special-activity marks and the behaviour record of the current term.
''' Template "Eduo指導要録.xls": row 1 holds the headings, F1 and G1 are two placeholder evaluation
''' columns whose fills colour the subjects in turn, H to AB the fixed columns written below.
''' </summary>
Public Class EduoExcel指導要録
    Inherits KoumuExcel

    Public Sub MakeExcel(f As Form, xls As ComControl.ComExcel, CL As ComClass.CL)
        Dim dr As DialogResult = Windows.Forms.DialogResult.Cancel
        Using 印刷設定画面 As New F_PrintSetteiKoumuAyumi()
            印刷設定画面.P_TCN = Me.P_TCN
            印刷設定画面.C_CL = Me.P_CL
            印刷設定画面.chkTenFlg = Me.転出児童非表示
            印刷設定画面._TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")

            印刷設定画面.HyoteiVisible = True
            印刷設定画面.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.指導要録
            印刷設定画面.外国語使用 = True

            印刷設定画面.FormName = "F_KoumuSidoL"
            dr = 印刷設定画面.ShowDialog(f)

            Me.SubjectList = 印刷設定画面.SubjectList

            If dr = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Me.JidoSelect = DirectCast(印刷設定画面.chkJidoSelect, CheckBox).Checked
            Me.SelectedIndexesList = 印刷設定画面.SelectedIndexesList

            Dim strFile As String = String.Empty
            If clsGlobal.G_Gaki = 9 Then
                strFile = "【年間】指導要録.xlsx"
            Else
                strFile = "【" + DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki + "】指導要録.xlsx"
            End If
            Dim strFileName As String = clsUtil.ExcelSaveFileDialog(f, "Eduo指導要録.xls", CL.D_CL_INFO.Nen.ToString & "年" & CL.D_CL_INFO.Kumi & "組_" & strFile)
            If strFileName = String.Empty Then Exit Sub
            Me.OpenExcel(xls, strFileName)

            ' As in EduoExcel通知表: the fixed columns are written before OutputHyoka replaces the
            ' two placeholder columns F and G, which moves everything right of them.
            Call Me.OutputJido(2, 1, 4, 5, 2, 3)
            Call Me.OutputSyoken()
            Call Me.OutputHyoka(印刷設定画面.Hyotei)

            Me.CloseExcel()

            clsMsg.ShowMessage(f, clsMsg.メッセージID.I_Excel作成完了)

        End Using

    End Sub

    ''' <summary>
    ''' Pupils in the order OutputJido writes them: transferred pupils left out when asked, and only
    ''' the selected ones when pupils were chosen.
    ''' </summary>
    Private Function GetJidoList() As List(Of JD_BASE)
        Dim res As New List(Of JD_BASE)
        Dim idx As Integer = -1
        For Each j As JD_BASE In Me.P_CL.L_JD_BASE.FindList(clsGlobal.G_ClassId)
            If Me.転出児童非表示 AndAlso j.TenFlg = 1 Then
                Continue For
            End If
            idx += 1
            If Me.JidoSelect AndAlso Not Me.SelectedIndexesList.Contains(idx) Then
                Continue For
            End If
            res.Add(j)
        Next
        Return res
    End Function

    Private Sub OutputHyoka(prmHyotei As Boolean)

        Dim subjects As List(Of Integer) = Me.GetSubjects()

        Dim SidoList As LIST_HyokaHyotei = Me.GetKantenList指導要録(subjects, Not prmHyotei)

        Dim color1 As AdvanceSoftware.ExcelCreator.xlColor = Me._xls.Cell("F1").Attr.BackColor
        Dim color2 As AdvanceSoftware.ExcelCreator.xlColor = Me._xls.Cell("G1").Attr.BackColor

        Me._xls.ColumnDelete(5, 2)
        Me._xls.ColumnInsert(5, SidoList.GetKantenCount())

        Dim col As Integer = 6 'F列

        ' Each subject's columns share one fill: the subjects take F1's and G1's fill in turn.
        Dim i As Integer = 0
        For Each s As HyokaHyoteiSubject In SidoList
            For Each kanten As HyokaHyoteiInfo In s.HyokaHyotei
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Value = s.SubjectNm & vbCrLf & kanten.KantenNm
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col, 501, col)).ColWidth = 9
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, col)).Attr.BackColor = If(i Mod 2 = 0, color1, color2)
                col += 1
            Next
            i += 1
        Next

        Dim row As Integer = 2
        For Each j As JD_BASE In GetJidoList()
            col = 6
            For Each s As HyokaHyoteiSubject In SidoList
                For Each kanten As HyokaHyoteiInfo In s.HyokaHyotei
                    If kanten.DataType = HyokaHyoteiInfo.Enum評価評定.評価 Then
                        ' The record keeps its evaluations under the parent viewpoint code.
                        Dim d As JD_SIDO_HYOKA = Me.P_CL.L_JD_SIDO_HYOKA.FindData(j.JidoId, clsGlobal.G_Gaki, s.SubjectCd, clsUtil.GetPKanten(kanten.KantenCd))
                        Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, col)).Value = 指導要録評価記号(d.Hyoka)
                    Else
                        Dim hyotei As JD_SIDO_HYOTEI = Me.P_CL.L_JD_SIDO_HYOTEI.FindData(j.JidoId, clsGlobal.G_Gaki, s.SubjectCd)
                        ' A grade of -1 leaves the cell empty.
                        If hyotei.Hyotei <> -1 Then
                            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, col)).Value = 指導要録評定記号(hyotei.Hyotei)
                        End If
                    End If
                    col += 1
                Next
            Next
            row += 1
        Next

    End Sub

    ''' <summary>
    ''' Findings (H to N), special activities (O to R) and the ten behaviour items (S to AB), whose
    ''' headings are the teacher's item names.
    ''' </summary>
    Private Sub OutputSyoken()

        Dim kodo As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")
        If Not String.IsNullOrEmpty(kodo.TeacherId) Then
            For k As Integer = 1 To 10
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(1, 18 + k)).Value = kodo.Value(k)
            Next
        End If

        Dim row As Integer = 2
        For Each jd As JD_BASE In GetJidoList()

            Dim info As JD_INFO = Me.P_CL.L_JD_INFO.FindData(clsGlobal.G_Gaki, jd.JidoId)

            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 8)).Value = info.Syoken
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 9)).Value = info.SGnaiyo
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 10)).Value = info.SKanten
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 11)).Value = info.SHyouka
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 12)).Value = info.GKatsudo
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 13)).Value = info.GKanten
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 14)).Value = info.GHyouka

            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 15)).Value = info.GkatsuM
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 16)).Value = info.JkatsuM
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 17)).Value = info.CkatsuM
            Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 18)).Value = info.GyojiM

            For k As Integer = 1 To 10
                Me._xls.Cell(clsUtil.ExlR1C1ToA1(row, 18 + k)).Value = info.Kodo(k)
            Next

            row += 1
        Next

    End Sub

End Class
