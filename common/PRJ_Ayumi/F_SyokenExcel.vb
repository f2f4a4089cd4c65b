Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace PRJ_Ayumi

    ''' <summary>
    ''' 所見一覧: writes the findings of the class's pupils in the term (G_Gaki) to a new workbook,
    ''' one row per pupil, one column per findings item the teacher ticks; the report card's
    ''' (D_AYUMI_JIDO) or the cumulative record's (D_JIDO_INFO). With 校務支援評定有無 the grades
    ''' of the term's subjects come first; with 外国語活動３観点形式 the foreign-language activity
    ''' is written as its three parts (activity, viewpoint, evaluation) instead of one findings text.
    ''' </summary>
    Public Class F_SyokenExcel
        Inherits ComControl.ComHimaSubFormA

        Public Enum Enum起動モード
            通知表
            指導要録
        End Enum

        ''' <summary>
        ''' Chooses the record throughout: the item list in Komoku, the subject list and grade table
        ''' in WriteBook, and the sheet title.
        ''' </summary>
        Public Property 起動モード As Enum起動モード = Enum起動モード.通知表
        ''' <summary>True writes the grades (評定) as well.</summary>
        Public Property 校務支援評定有無 As Boolean = True
        ''' <summary>True writes the foreign-language activity in its three-viewpoint form.</summary>
        Public Property 外国語活動３観点形式 As Boolean
        ''' <summary>
        ''' Set by the caller before the form loads; Komoku reads C_CL through the item readers, and
        ''' WriteBook reads C_TCN for the subject list when grades are written.
        ''' </summary>
        Public Property C_TCN As ComTeacher.TCN
        Public Property C_CL As ComClass.CL

        Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
        Friend WithEvents clbKomoku As CheckedListBox
        Friend WithEvents chkTenFlg As CheckBox

        ''' <summary>A findings item: its caption and how it is read from the pupil's record of the term.</summary>
        Friend Class 項目
            Public Caption As String
            ''' <summary>
            ''' Called as Read(pupil's JidoId, term) by WriteBook and returns the text written into
            ''' the item's cell.
            ''' </summary>
            Public Read As Func(Of String, Integer, String)
            ''' <summary>
            ''' The CheckedListBox shows an item through ToString, so it displays the caption while
            ''' holding the 項目 itself, which OnOkButton casts back.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return Caption
            End Function
        End Class

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            pnlFnc = New ComControl.ComHimaSubPanel With {.Name = "pnlFnc", .Location = New Point(4, 39), .Size = New Size(420, 290),
                                                          .Title = "所見の一覧をExcelに出力します。"}
            clbKomoku = New CheckedListBox With {.Name = "clbKomoku", .Location = New Point(16, 40), .Size = New Size(388, 200), .CheckOnClick = True}
            chkTenFlg = New CheckBox With {.Name = "chkTenFlg", .Location = New Point(16, 250), .Size = New Size(388, 24), .Text = "転出した児童は出力しない"}
            pnlFnc.Controls.AddRange(New Control() {clbKomoku, chkTenFlg})
            Me.ClientSize = New Size(428, 402)
            pnlBottom.Location = New Point(4, 335)
            pnlBottom.Size = New Size(420, 63)
            btnOK.Caption = "Excel出力"
            btnOK.Size = New Size(110, 33)
            btnOK.ImageName = "B_Excel出力"
            btnOK.Location = New Point(85, 15)
            btnClose.Location = New Point(225, 15)
            Me.Controls.Add(pnlFnc)
            Me.TitleString = "所見一覧"
            ResumeLayout(False)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            clbKomoku.Items.Clear()
            ' Komoku is built at load time, so 起動モード and 外国語活動３観点形式 must be set before the form is
            ' shown; every item starts checked.
            For Each k As 項目 In Komoku()
                clbKomoku.Items.Add(k, True)
            Next
        End Sub

        ''' <summary>The findings items of the record.</summary>
        Friend Function Komoku() As List(Of 項目)
            Dim l As New List(Of 項目)
            ' Small helper so each item is one line: its caption plus the reader lambda.
            Dim add As Action(Of String, Func(Of String, Integer, String)) = Sub(c, r) l.Add(New 項目 With {.Caption = c, .Read = r})
            If 起動モード = Enum起動モード.通知表 Then
                ' Lookups by pupil and term in the report-card list. The two lists take their
                ' arguments in opposite order (FindData(j, g) here, FindData(g, j) below);
                ' wrapping them in a and i lets every Read be called the same way, pupil first.
                Dim a As Func(Of String, Integer, ComClass.JD_AYUMI_JIDO) = Function(j, g) C_CL.L_JD_AYUMI_JIDO.FindData(j, g)
                add("総合所見", Function(j, g) a(j, g).Syoken)
                add("学習所見", Function(j, g) a(j, g).GSyoken)
                add("総合的な学習の時間（学習活動）", Function(j, g) a(j, g).Sougou)
                add("総合的な学習の時間（観点）", Function(j, g) a(j, g).SKanten)
                add("総合的な学習の時間（評価）", Function(j, g) a(j, g).SHyouka)
                ' The three-viewpoint form gives three columns in place of the single findings
                ' column, so the column count depends on this flag.
                If 外国語活動３観点形式 Then
                    add("外国語活動（活動）", Function(j, g) a(j, g).Language)
                    add("外国語活動（観点）", Function(j, g) a(j, g).LKanten)
                    add("外国語活動（評価）", Function(j, g) a(j, g).LHyouka)
                Else
                    add("外国語活動", Function(j, g) a(j, g).LSyoken)
                End If
                add("道徳", Function(j, g) a(j, g).DotokuSyoken)
            Else
                Dim i As Func(Of String, Integer, ComClass.JD_INFO) = Function(j, g) C_CL.L_JD_INFO.FindData(g, j)
                add("総合所見及び指導上参考となる諸事項", Function(j, g) i(j, g).Syoken)
                add("総合的な学習の時間（学習活動）", Function(j, g) i(j, g).SGnaiyo)
                add("総合的な学習の時間（観点）", Function(j, g) i(j, g).SKanten)
                add("総合的な学習の時間（評価）", Function(j, g) i(j, g).SHyouka)
                If 外国語活動３観点形式 Then
                    add("外国語活動（活動）", Function(j, g) i(j, g).GKatsudo)
                    add("外国語活動（観点）", Function(j, g) i(j, g).GKanten)
                    add("外国語活動（評価）", Function(j, g) i(j, g).GHyouka)
                Else
                    add("外国語活動", Function(j, g) i(j, g).GSyoken)
                End If
                add("道徳", Function(j, g) i(j, g).DotokuSyoken)
            End If
            Return l
        End Function

        Protected Overrides Function OnOkButton() As Boolean
            ' CheckedItems come in list order, so output columns keep the order Komoku built,
            ' whatever order the teacher ticked them in.
            Dim items As List(Of 項目) = clbKomoku.CheckedItems.Cast(Of 項目)().ToList()
            If items.Count = 0 Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.No28, "出力する項目")
                Return False
            End If
            Dim path As String
            Using dlg As New SaveFileDialog
                dlg.Filter = "Excelファイル (*.xlsx)|*.xlsx"
                dlg.DefaultExt = "xlsx"
                ' Example: Nen 3 and Kumi 2 propose 所見一覧_3年2組.xlsx on the desktop.
                dlg.FileName = "所見一覧_" & C_CL.D_CL_INFO.Nen.ToString() & "年" & C_CL.D_CL_INFO.Kumi & "組.xlsx"
                dlg.InitialDirectory = ComShare.clsUtil.GetDesktopDir()
                ' Cancelling the dialog returns False before anything is written.
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
                path = dlg.FileName
            End Using
            WriteBook(path, items, chkTenFlg.Checked)
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.Excel出力完了)
            Return True
        End Function

        ''' <summary>Writes the list: a title row, a heading row, then one row per pupil.</summary>
        Friend Sub WriteBook(ByVal path As String, ByVal items As List(Of 項目), ByVal skipTenshutsu As Boolean)
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Dim subjects As New List(Of KeyValuePair(Of Integer, String))
            ' With the flag off, subjects stays empty and no grade columns are written in the
            ' heading or the rows.
            If 校務支援評定有無 Then
                If 起動モード = Enum起動モード.通知表 Then
                    ' For the report card the columns are the subjects valid in the term; for the
                    ' cumulative record they are the test subjects of C_TCN.Nen, the same whatever
                    ' the term.
                    For Each s As Integer In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(gaki)
                        subjects.Add(New KeyValuePair(Of Integer, String)(s, C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetSubject(gaki, s).SubjectNm))
                    Next
                Else
                    For Each s As ComSys.SY_SUBJECT In C_TCN.SY.L_SY_SUBJECT.GetTestSubject(False, C_TCN.Nen)
                        subjects.Add(New KeyValuePair(Of Integer, String)(s.SubjectCd, s.SubjectNm))
                    Next
                End If
            End If

            Using book As New XSSFWorkbook()
                Dim sh As ISheet = book.CreateSheet("所見一覧")
                ' One style shared by all findings cells: long texts wrap and start at the top of
                ' the cell.
                Dim wrap As ICellStyle = book.CreateCellStyle()
                wrap.WrapText = True
                wrap.VerticalAlignment = VerticalAlignment.Top
                Dim gakiNm As String = ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, gaki).NmGaki
                sh.CreateRow(0).CreateCell(0).SetCellValue(If(起動モード = Enum起動モード.通知表, "所見一覧（通知表）", "所見一覧（指導要録）") & "　" &
                                                           C_CL.D_CL_INFO.Nen.ToString() & "年" & C_CL.D_CL_INFO.Kumi & "組　" & gakiNm)
                Dim head As IRow = sh.CreateRow(1)
                ' col runs the same way in the heading and in each pupil row (number, name, one
                ' grade per subject, one column per item), which keeps the cells under their
                ' headings. Example: two subjects and three items give grades in columns 2 and 3
                ' and items in 4 to 6.
                Dim col As Integer = 0
                head.CreateCell(col).SetCellValue("番号") : col += 1
                head.CreateCell(col).SetCellValue("氏名") : col += 1
                For Each s As KeyValuePair(Of Integer, String) In subjects
                    head.CreateCell(col).SetCellValue(s.Value & "（評定）") : col += 1
                Next
                For Each k As 項目 In items
                    head.CreateCell(col).SetCellValue(k.Caption)
                    ' NPOI widths are in 1/256 of a character, so 40 * 256 is about 40 characters
                    ' per findings column; the name column is set to 16 just below.
                    sh.SetColumnWidth(col, 40 * 256)
                    col += 1
                Next
                sh.SetColumnWidth(1, 16 * 256)

                ' Row 0 holds the title and row 1 the headings, so pupils start at row 2; r only
                ' advances for pupils actually written, so skipped pupils leave no blank rows.
                Dim r As Integer = 2
                For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(C_CL.ClassId)
                    If skipTenshutsu AndAlso jd.TenFlg = 1 Then Continue For
                    Dim row As IRow = sh.CreateRow(r)
                    col = 0
                    row.CreateCell(col).SetCellValue(jd.MeiboNo) : col += 1
                    row.CreateCell(col).SetCellValue(jd.Name) : col += 1
                    For Each s As KeyValuePair(Of Integer, String) In subjects
                        Dim h As Integer = If(起動モード = Enum起動モード.通知表,
                                              C_CL.L_JD_AYUMI_HYOTEI.FindData(jd.JidoId, gaki, s.Key).Hyotei,
                                              C_CL.L_JD_SIDO_HYOTEI.FindData(jd.JidoId, gaki, s.Key).Hyotei)
                        Dim c As ICell = row.CreateCell(col)
                        ' A grade of 0 or less leaves the cell created but empty, so a missing
                        ' grade shows blank instead of 0.
                        If h > 0 Then c.SetCellValue(h)
                        col += 1
                    Next
                    For Each k As 項目 In items
                        Dim c As ICell = row.CreateCell(col)
                        c.SetCellValue(k.Read(jd.JidoId, gaki))
                        c.CellStyle = wrap
                        col += 1
                    Next
                    r += 1
                Next
                ' FileMode.Create replaces any file already at the path; the workbook is written
                ' only after the whole sheet is built.
                Using fs As New System.IO.FileStream(path, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                    book.Write(fs)
                End Using
            End Using
        End Sub

    End Class

End Namespace
