Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComShare.MS

''' <summary>
''' Saves the teacher's viewpoint settings of the current year to a file, or reads such a file
''' back. The settings are the viewpoint rows of every term (display flag, order, name, item text)
''' and each term's scale and print symbols ("F_KantenSettei" + year + term). Set C_TCN before
''' showing. OK after a read means the stored settings changed, so the caller reloads them.
''' Mimenix: the display flags are fixed on that system, so a read leaves them as they are.
''' </summary>
Public Class F_SetteiHozon
    Inherits ComControl.ComHimaSubFormA

    Public Property C_TCN As ComTeacher.TCN = Nothing
    Public Property Mimenix As Boolean = False

    Private Const FILE_FILTER As String = "設定ファイル (*.xml)|*.xml"
    ''' <summary>Terms whose settings are kept: the three terms and the whole year.</summary>
    Private Shared ReadOnly GAKI_LIST() As Integer = {1, 2, 3, 9}
    ''' <summary>The S columns of a term's settings row that the viewpoint screen uses.</summary>
    Private Shared ReadOnly PRINT_COLUMNS() As Integer = {1, 2, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21}

    Protected Overrides Function OnOkButton() As Boolean
        If rdbSave.Checked Then
            Return ProcSave()
        Else
            Return ProcRead()
        End If
    End Function

    Private Function ProcSave() As Boolean
        Dim path As String
        Using dlg As New SaveFileDialog
            dlg.Filter = FILE_FILTER
            dlg.FileName = clsGlobal.G_Nen.ToString & "年_観点の設定.xml"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
            path = dlg.FileName
        End Using

        MakeDataSet(C_TCN, G_TC.L_TC_PRINT_DEFAULT, clsGlobal.G_Nen).WriteXml(path, XmlWriteMode.WriteSchema)

        clsMsg.ShowMessage(Me, clsMsg.メッセージID.ファイル作成が成功)
        Return True
    End Function

    Private Function ProcRead() As Boolean
        Dim ds As New DataSet
        Using dlg As New OpenFileDialog
            dlg.Filter = FILE_FILTER
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
            ds.ReadXml(dlg.FileName, XmlReadMode.ReadSchema)
        End Using

        ApplyDataSet(ds, C_TCN, G_TC.L_TC_PRINT_DEFAULT, clsGlobal.G_Nen, clsGlobal.G_TeacherId, Mimenix)

        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()
                C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.updateM_GAKUSYU_YOSU_SAVE()
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()
            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

        clsMsg.ShowMessage(Me, clsMsg.メッセージID.処理が正常終了)
        Return True
    End Function

    ''' <summary>
    ''' One table of viewpoint rows (KANTEN) and one of term settings rows (PRINT, the S columns as
    ''' S01, S02, ...), for the year nen.
    ''' </summary>
    Public Shared Function MakeDataSet(ByVal tcn As ComTeacher.TCN, ByVal prints As ComTeacher.LIST_TC_PRINT_DEFAULT, ByVal nen As Integer) As DataSet
        Dim ds As New DataSet("KantenSettei")

        Dim kanten As DataTable = ds.Tables.Add("KANTEN")
        kanten.Columns.Add("Gaki", GetType(Integer))
        kanten.Columns.Add("SubjectCd", GetType(Integer))
        kanten.Columns.Add("KantenCd", GetType(Integer))
        kanten.Columns.Add("HyojiFlg", GetType(Integer))
        kanten.Columns.Add("KantenSort", GetType(Integer))
        kanten.Columns.Add("KantenNm", GetType(String))
        kanten.Columns.Add("Komoku", GetType(String))

        Dim printTable As DataTable = ds.Tables.Add("PRINT")
        printTable.Columns.Add("Gaki", GetType(Integer))
        For Each i As Integer In PRINT_COLUMNS
            printTable.Columns.Add("S" & i.ToString("00"), GetType(String))
        Next

        For Each gaki As Integer In GAKI_LIST
            For Each yosu As ComTeacher.TC_GAKUSYU_YOSU_SAVE In tcn.L_TC_GAKUSYU_YOSU_KOUMU.FindList(gaki)
                kanten.Rows.Add(gaki, yosu.SubjectCd, yosu.KantenCd, yosu.HyojiFlg, yosu.KantenSort, yosu.KantenNm, yosu.Komoku)
            Next

            Dim tcPrint As ComTeacher.TC_PRINT_DEFAULT = prints.FindData(PrintTitle(nen, gaki))
            If Not String.IsNullOrEmpty(tcPrint.TeacherId) Then
                Dim row As DataRow = printTable.NewRow
                row("Gaki") = gaki
                For Each i As Integer In PRINT_COLUMNS
                    row("S" & i.ToString("00")) = tcPrint.Value(i)
                Next
                printTable.Rows.Add(row)
            End If
        Next

        Return ds
    End Function

    ''' <summary>
    ''' Writes the file's rows into the loaded settings. Viewpoint rows the teacher does not have this
    ''' year are skipped; term settings rows are added where missing. With mimenix the display flags
    ''' stay as they are.
    ''' </summary>
    Public Shared Sub ApplyDataSet(ByVal ds As DataSet, ByVal tcn As ComTeacher.TCN, ByVal prints As ComTeacher.LIST_TC_PRINT_DEFAULT,
                                   ByVal nen As Integer, ByVal teacherId As String, ByVal mimenix As Boolean)
        If ds.Tables.Contains("KANTEN") Then
            For Each row As DataRow In ds.Tables("KANTEN").Rows
                Dim yosu As ComTeacher.TC_GAKUSYU_YOSU_SAVE = Nothing
                For Each item As ComTeacher.TC_GAKUSYU_YOSU_SAVE In tcn.L_TC_GAKUSYU_YOSU_KOUMU.FindList(CInt(row("Gaki")), CInt(row("SubjectCd")))
                    If item.KantenCd = CInt(row("KantenCd")) Then yosu = item
                Next
                If yosu Is Nothing Then Continue For

                If Not mimenix Then yosu.HyojiFlg = CInt(row("HyojiFlg"))
                yosu.KantenSort = CInt(row("KantenSort"))
                yosu.KantenNm = row("KantenNm").ToString
                yosu.Komoku = row("Komoku").ToString
                tcn.L_TC_GAKUSYU_YOSU_KOUMU.SetData(yosu)
            Next
        End If

        If ds.Tables.Contains("PRINT") Then
            For Each row As DataRow In ds.Tables("PRINT").Rows
                Dim title As String = PrintTitle(nen, CInt(row("Gaki")))
                Dim tcPrint As ComTeacher.TC_PRINT_DEFAULT = prints.FindData(title)
                tcPrint.TeacherId = teacherId
                tcPrint.Title = title
                For Each i As Integer In PRINT_COLUMNS
                    If row.Table.Columns.Contains("S" & i.ToString("00")) Then
                        tcPrint.Value(i) = row("S" & i.ToString("00")).ToString
                    End If
                Next
                prints.SetData(tcPrint)
            Next
        End If
    End Sub

    Private Shared Function PrintTitle(ByVal nen As Integer, ByVal gaki As Integer) As String
        Return "F_KantenSettei" & nen.ToString & gaki.ToString
    End Function

End Class
