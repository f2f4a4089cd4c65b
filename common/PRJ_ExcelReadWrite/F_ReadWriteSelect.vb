Imports System.Reflection
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>

Namespace PRJ_ExcelReadWrite

    ''' <summary>
    ''' Excel読込・書込: takes a class's data of one kind (P_Kubun) for the term P_Gaki out to a
    ''' workbook the teacher edits elsewhere, and reads the edited workbook back into the class data
    ''' P_CL and the database. The sheet "データ" has a title row, a heading row, a hidden row of
    ''' column keys and one row per pupil (hidden column A: the pupil's ID); the hidden sheet "情報"
    ''' names the kind, class and term, so that only a workbook of this class, kind and term is read
    ''' back. Reading back changes only the cells that differ and leaves confirmed report-card
    ''' values (KakuteiFlg = 1) as they are. P_Result is True after a read-back; the dialog then
    ''' closes with OK, as it does after a take-out (P_Result False).
    ''' </summary>
    Public Class F_ReadWriteSelect
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>
        ''' The member's name, not its number, is what WriteBook writes on the hidden info sheet and
        ''' what ReadBook compares. Renaming a member therefore stops workbooks taken out earlier
        ''' from reading back. Each member picks its own columns in Columns, its records in GetValue
        ''' and SetValue, and its tables in Store.
        ''' </summary>
        Public Enum Enumデータ区分
            ''' <summary>The report card's findings (D_AYUMI_JIDO).</summary>
            教務通知表
            ''' <summary>The cumulative record's findings (D_JIDO_INFO).</summary>
            教務指導要録
            ''' <summary>The cumulative record's evaluations and grades (D_SIDO_HYOKA / D_SIDO_HYOTEI).</summary>
            校務支援_活動評価
            ''' <summary>The report card's evaluations and grades (D_AYUMI_HYOKA / D_AYUMI_HYOTEI).</summary>
            校務支援_活動評価通知表
            ''' <summary>The school-life ratings (D_AYUMI_SEIKATSU).</summary>
            生活のようす
            ''' <summary>The special activities (D_JIDO_INFO): the term's choices, notes and overall comment, or the year's notes (term 9).</summary>
            特別活動
        End Enum

        ''' <summary>
        ''' Chooses the columns (Columns), the record lists (GetValue, SetValue) and the store step
        ''' (Store). It is also written to the info sheet and checked against it on read-back.
        ''' </summary>
        Public Property P_Kubun As Enumデータ区分
        ''' <summary>
        ''' Only Columns reads this, for the two evaluation kinds and 生活のようす, as the source of
        ''' subjects, viewpoints and rating items.
        ''' </summary>
        Public Property P_TCN As ComTeacher.TCN
        ''' <summary>
        ''' Read for the take-out and changed in memory by SetValue on read-back; Store then writes
        ''' its lists to the database.
        ''' </summary>
        Public Property P_CL As ComClass.CL
        ''' <summary>
        ''' Used in every record lookup; for 特別活動 the value 9 narrows the columns to the notes.
        ''' </summary>
        Public Property P_Gaki As Integer
        ''' <summary>True when an edited workbook has been read back.</summary>
        Public Property P_Result As Boolean

        Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
        Friend WithEvents lblSetumei As Label
        Friend WithEvents btnWrite As ComControl.ComHimaButton
        Friend WithEvents btnRead As ComControl.ComHimaButton

        ''' <summary>
        ''' WriteBook writes both sheet names and ReadBook looks them up by name, so both sides must
        ''' use the same text.
        ''' </summary>
        Private Const SHEET_DATA As String = "データ"
        Private Const SHEET_INFO As String = "情報"
        ''' <summary>
        ''' Row indices are zero-based as NPOI counts them: the title, then the headings, then the
        ''' hidden keys, with pupils from row 3.
        ''' </summary>
        Private Const ROW_TITLE As Integer = 0
        Private Const ROW_HEAD As Integer = 1
        Private Const ROW_KEY As Integer = 2
        Private Const ROW_DATA As Integer = 3
        ''' <summary>
        ''' Column A is hidden and holds the pupil ID; columns 1 and 2 hold the number and name.
        ''' Data columns start at index 3, a number WriteBook and ReadBook write directly.
        ''' </summary>
        Private Const COL_ID As Integer = 0

        ''' <summary>The text fields of the findings records, with their captions.</summary>
        Private Shared ReadOnly AyumiJidoFields As String(,) = {
            {"Syoken", "総合所見"}, {"GSyoken", "学習所見"}, {"Sougou", "総合的な学習の時間（学習活動）"}, {"SKanten", "総合的な学習の時間（観点）"},
            {"SHyouka", "総合的な学習の時間（評価）"}, {"Language", "外国語活動（活動）"}, {"LKanten", "外国語活動（観点）"},
            {"LHyouka", "外国語活動（評価）"}, {"LSyoken", "外国語活動（所見）"}, {"DotokuSyoken", "道徳"}}
        ''' <summary>
        ''' Each first entry must match a property name of ComClass.JD_INFO exactly, because
        ''' GetValue and SetText reach it by reflection. The same holds for AyumiJidoFields on
        ''' JD_AYUMI_JIDO and TokukatsuFields on JD_INFO.
        ''' </summary>
        Private Shared ReadOnly JidoInfoFields As String(,) = {
            {"Syoken", "総合所見及び指導上参考となる諸事項"}, {"TSyoken", "活動のようす"}, {"SGnaiyo", "総合的な学習の時間（学習活動）"},
            {"SKanten", "総合的な学習の時間（観点）"}, {"SHyouka", "総合的な学習の時間（評価）"}, {"GKatsudo", "外国語活動（活動）"},
            {"GKanten", "外国語活動（観点）"}, {"GHyouka", "外国語活動（評価）"}, {"GSyoken", "外国語活動（所見）"}, {"DotokuSyoken", "道徳"}}
        ''' <summary>The special activities: a choice (its stored short name) and a note each, and the overall comment.</summary>
        Private Shared ReadOnly TokukatsuFields As String(,) = {
            {"Gkatsu", "学級活動（活動）"}, {"GkatsuM", "学級活動（記録）"}, {"Jkatsu", "児童会活動（活動）"}, {"JkatsuM", "児童会活動（記録）"},
            {"Ckatsu", "クラブ活動（活動）"}, {"CkatsuM", "クラブ活動（記録）"}, {"Gyoji", "学校行事（活動）"}, {"GyojiM", "学校行事（記録）"}, {"TSyoken", "総合所見"}}

        ''' <summary>A data column of the workbook: its key (kind:subject:viewpoint, kind:field ...) and heading.</summary>
        Private Class 列
            ''' <summary>
            ''' "F:" plus a property name, "H:subject:viewpoint", "T:subject" or "S:item number".
            ''' GetValue and SetValue split it on ":" and read the parts by position.
            ''' </summary>
            Public Key As String
            ''' <summary>
            ''' A vbLf between the subject and the viewpoint or 評定 breaks the heading into two lines
            ''' in the wrapping heading cells.
            ''' </summary>
            Public Caption As String
        End Class

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            pnlFnc = New ComControl.ComHimaSubPanel With {.Name = "pnlFnc", .Location = New Point(4, 39), .Size = New Size(440, 200),
                                                          .Title = "Excelへの書き出し・Excelからの読み込み"}
            lblSetumei = New Label With {.Name = "lblSetumei", .Location = New Point(20, 36), .Size = New Size(400, 60)}
            btnWrite = New ComControl.ComHimaButton With {.Name = "btnWrite", .Caption = "Excelに書き出す", .ImageName = "B_Excel出力",
                                                          .Location = New Point(30, 110), .Size = New Size(180, 50)}
            btnRead = New ComControl.ComHimaButton With {.Name = "btnRead", .Caption = "Excelから読み込む", .ImageName = "B_Excel読込",
                                                         .Location = New Point(230, 110), .Size = New Size(180, 50)}
            pnlFnc.Controls.AddRange(New Control() {lblSetumei, btnWrite, btnRead})
            Me.ClientSize = New Size(448, 312)
            pnlBottom.Location = New Point(4, 245)
            pnlBottom.Size = New Size(440, 63)
            ' The inherited OK button is hidden; the form sets DialogResult OK itself after a
            ' take-out or a read-back, and otherwise closes through btnClose.
            btnOK.Visible = False
            btnClose.Location = New Point(165, 15)
            Me.Controls.Add(pnlFnc)
            Me.TitleString = "Excel読込・書込"
            ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' OnLoad already reads P_Kubun, P_CL and P_Gaki, so the caller must set them before the
        ''' form loads.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            lblSetumei.Text = "【" & KubunName() & "】" & P_CL.D_CL_INFO.Nen.ToString() & "年" & P_CL.D_CL_INFO.Kumi & "組　" & GakiName() & vbCrLf &
                              "書き出したファイルを編集してから読み込むと、編集した内容が登録されます。"
        End Sub

        ''' <summary>
        ''' This one name per kind is shared by the label, the suggested file name, the title cell
        ''' and the mismatch message; Case Else covers 生活のようす.
        ''' </summary>
        Private Function KubunName() As String
            Select Case P_Kubun
                Case Enumデータ区分.教務通知表 : Return "通知表の所見"
                Case Enumデータ区分.教務指導要録 : Return "指導要録の所見"
                Case Enumデータ区分.校務支援_活動評価 : Return "指導要録の評価・評定"
                Case Enumデータ区分.校務支援_活動評価通知表 : Return "通知表の評価・評定"
                Case Enumデータ区分.特別活動 : Return "特別活動の記録"
                Case Else : Return "生活のようす"
            End Select
        End Function

        Private Function GakiName() As String
            ' Looks up P_Gaki in the term list under the teacher data's Gakisei value and returns
            ' that entry's NmGaki.
            Return ComDB.DBGlobal.G_SY.L_SY_GAKI.FindData(ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei, P_Gaki).NmGaki
        End Function

        Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
            ' Suggests a name such as 通知表の所見_3年1組_ plus the term name and .xlsx, in the desktop
            ' folder. Cancelling leaves the form open and P_Result unchanged.
            Using dlg As New SaveFileDialog
                dlg.Filter = "Excelファイル (*.xlsx)|*.xlsx"
                dlg.DefaultExt = "xlsx"
                dlg.FileName = KubunName() & "_" & P_CL.D_CL_INFO.Nen.ToString() & "年" & P_CL.D_CL_INFO.Kumi & "組_" & GakiName() & ".xlsx"
                dlg.InitialDirectory = ComShare.clsUtil.GetDesktopDir()
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                WriteBook(dlg.FileName)
            End Using
            ' Reached only after WriteBook has returned; P_Result False tells the caller that
            ' nothing was read back, though the dialog still closes with OK.
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.Excel出力完了)
            P_Result = False
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        ''' <summary>
        ''' The filter also offers .xls, since ReadBook opens the file through WorkbookFactory,
        ''' which reads both formats.
        ''' </summary>
        Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
            Dim path As String
            Using dlg As New OpenFileDialog
                dlg.Filter = "Excelファイル (*.xlsx;*.xls)|*.xlsx;*.xls"
                dlg.InitialDirectory = ComShare.clsUtil.GetDesktopDir()
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                path = dlg.FileName
            End Using
            ' A result of -1 means the info sheet is missing or names another kind, class or term;
            ' the dialog then stays open so another file can be chosen.
            Dim n As Integer = ReadBook(path)
            If n < 0 Then
                MessageBox.Show(Me, "このファイルは【" & KubunName() & "】" & P_CL.D_CL_INFO.Nen.ToString() & "年" & P_CL.D_CL_INFO.Kumi & "組 " &
                                GakiName() & "から書き出したものではないため、読み込めません。", Me.TitleString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' n counts changed values, not pupils: two changed findings of one pupil give 2. A
            ' read-back with n = 0 still closes with P_Result True.
            MessageBox.Show(Me, "読み込みが完了しました。（変更 " & n.ToString() & " 件）", Me.TitleString, MessageBoxButtons.OK, MessageBoxIcon.Information)
            P_Result = True
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

#Region "列"

        ''' <summary>The data columns of the kind.</summary>
        Private Function Columns() As List(Of 列)
            ' The order here is the column order in the workbook. ReadBook rebuilds this list to
            ' decide which keys it accepts, so take-out and read-back must see the same P_Kubun,
            ' P_Gaki and teacher settings.
            Dim l As New List(Of 列)
            Select Case P_Kubun
                Case Enumデータ区分.教務通知表
                    For i As Integer = 0 To AyumiJidoFields.GetLength(0) - 1
                        l.Add(New 列 With {.Key = "F:" & AyumiJidoFields(i, 0), .Caption = AyumiJidoFields(i, 1)})
                    Next
                Case Enumデータ区分.教務指導要録
                    For i As Integer = 0 To JidoInfoFields.GetLength(0) - 1
                        l.Add(New 列 With {.Key = "F:" & JidoInfoFields(i, 0), .Caption = JidoInfoFields(i, 1)})
                    Next
                Case Enumデータ区分.特別活動
                    ' The year (term 9) keeps the notes alone.
                    For i As Integer = 0 To TokukatsuFields.GetLength(0) - 1
                        ' With P_Gaki = 9 only GkatsuM, JkatsuM, CkatsuM and GyojiM pass, giving 4
                        ' columns; any other term gives all 9, TSyoken included.
                        If P_Gaki = 9 AndAlso Not TokukatsuFields(i, 0).EndsWith("M") Then Continue For
                        l.Add(New 列 With {.Key = "F:" & TokukatsuFields(i, 0), .Caption = TokukatsuFields(i, 1)})
                    Next
                Case Enumデータ区分.校務支援_活動評価通知表
                    ' Subjects come from the teacher's list of subjects valid for the term. Each
                    ' subject gives its shown viewpoints (HyojiFlg = 1) and then one grade column.
                    ' For example, subject 3 with viewpoints 1 and 2 shown gives H:3:1, H:3:2 and
                    ' T:3.
                    Dim yosu As ComTeacher.LIST_TC_GAKUSYU_YOSU_SAVE = P_TCN.L_TC_GAKUSYU_YOSU_KOUMU
                    For Each s As Integer In yosu.GetYukoSubjects(P_Gaki)
                        Dim nm As String = yosu.GetSubject(P_Gaki, s).SubjectNm
                        For Each k As ComTeacher.TC_GAKUSYU_YOSU_SAVE In yosu.FindList(P_Gaki, s)
                            If k.HyojiFlg <> 1 Then Continue For
                            l.Add(New 列 With {.Key = "H:" & s.ToString() & ":" & k.KantenCd.ToString(), .Caption = nm & vbLf & k.KantenNm})
                        Next
                        l.Add(New 列 With {.Key = "T:" & s.ToString(), .Caption = nm & vbLf & "評定"})
                    Next
                Case Enumデータ区分.校務支援_活動評価
                    ' The cumulative record takes the subjects for the grade year P_TCN.Nen and
                    ' their viewpoints from the system lists, with no HyojiFlg filter. Its keys
                    ' use PKantenCd as the viewpoint code.
                    For Each s As ComSys.SY_SUBJECT In P_TCN.SY.L_SY_SUBJECT.GetTestSubject(False, P_TCN.Nen)
                        For Each k As ComSys.SY_KANTEN In P_TCN.SY.L_SY_KANTEN.GetKantenRyoiki(s.SubjectCd, False)
                            l.Add(New 列 With {.Key = "H:" & s.SubjectCd.ToString() & ":" & k.PKantenCd.ToString(), .Caption = s.SubjectNm & vbLf & k.KantenSeiNmKoumu})
                        Next
                        l.Add(New 列 With {.Key = "T:" & s.SubjectCd.ToString(), .Caption = s.SubjectNm & vbLf & "評定"})
                    Next
                Case Enumデータ区分.生活のようす
                    ' Gives one column for each rating item shown for the term (HyojiFlg = 1),
                    ' keyed by its RenNo.
                    For Each k As ComTeacher.TC_SEIKATSU_YOSU_SAVE In P_TCN.L_TC_SEIKATSU_YOSU_SAVE.FindList(P_Gaki)
                        If k.HyojiFlg <> 1 Then Continue For
                        l.Add(New 列 With {.Key = "S:" & k.RenNo.ToString(), .Caption = k.Komoku})
                    Next
            End Select
            Return l
        End Function

        ''' <summary>The pupil's stored value of a column.</summary>
        Private Function GetValue(ByVal jidoId As String, ByVal key As String) As String
            ' p(0) is the prefix, p(1) the property name, subject code or RenNo, and p(2) the
            ' viewpoint code when there is one.
            Dim p As String() = key.Split(":"c)
            Select Case P_Kubun
                Case Enumデータ区分.教務通知表
                    Return CStr(GetType(ComClass.JD_AYUMI_JIDO).GetProperty(p(1)).GetValue(P_CL.L_JD_AYUMI_JIDO.FindData(jidoId, P_Gaki)))
                ' L_JD_INFO.FindData takes the term first and the pupil second, the reverse of the
                ' other lists here.
                Case Enumデータ区分.教務指導要録, Enumデータ区分.特別活動
                    Return CStr(GetType(ComClass.JD_INFO).GetProperty(p(1)).GetValue(P_CL.L_JD_INFO.FindData(P_Gaki, jidoId)))
                Case Enumデータ区分.校務支援_活動評価通知表
                    ' Any key other than "H:" in these kinds is a "T:" grade key, whose number
                    ' HyoteiText turns into text.
                    If p(0) = "H" Then Return P_CL.L_JD_AYUMI_HYOKA.FindData(jidoId, P_Gaki, CInt(p(1)), CInt(p(2))).Hyoka
                    Return HyoteiText(P_CL.L_JD_AYUMI_HYOTEI.FindData(jidoId, P_Gaki, CInt(p(1))).Hyotei)
                Case Enumデータ区分.校務支援_活動評価
                    If p(0) = "H" Then Return P_CL.L_JD_SIDO_HYOKA.FindData(jidoId, P_Gaki, CInt(p(1)), CInt(p(2))).Hyoka
                    Return HyoteiText(P_CL.L_JD_SIDO_HYOTEI.FindData(jidoId, P_Gaki, CInt(p(1))).Hyotei)
                Case Else
                    Return P_CL.L_JD_AYUMI_SEIKATSU.FindData(jidoId, P_Gaki, CInt(p(1))).Hyoka
            End Select
        End Function

        ''' <summary>
        ''' Zero and negative grades give an empty text, e.g. 0 or -1 → "" and 3 → "3". SetValue
        ''' compares grades through this, so 0 and -1 count as the same empty value.
        ''' </summary>
        Private Shared Function HyoteiText(ByVal h As Integer) As String
            Return If(h > 0, h.ToString(), String.Empty)
        End Function

        ''' <summary>
        ''' Puts a read value into the pupil's record in P_CL; True when it changed the record. A
        ''' confirmed report-card value is left as it is; an evaluation is stored as a half-width
        ''' capital letter, a grade as a number (empty or not a number = none; a grade with no value, 0 or
        ''' -1, read back empty is unchanged).
        ''' </summary>
        Private Function SetValue(ByVal jidoId As String, ByVal key As String, ByVal value As String) As Boolean
            ' Each branch returns False without touching the list when the value is unchanged.
            ' Only differing cells reach SetData and are counted by ReadBook.
            Dim p As String() = key.Split(":"c)
            Select Case P_Kubun
                Case Enumデータ区分.教務通知表
                    Dim r As ComClass.JD_AYUMI_JIDO = P_CL.L_JD_AYUMI_JIDO.FindData(jidoId, P_Gaki)
                    If Not SetText(r, p(1), value) Then Return False
                    ' JidoId and Gaki are set before SetData, so the record carries its keys
                    ' whatever FindData returned.
                    r.JidoId = jidoId
                    r.Gaki = P_Gaki
                    P_CL.L_JD_AYUMI_JIDO.SetData(r)
                Case Enumデータ区分.教務指導要録, Enumデータ区分.特別活動
                    Dim r As ComClass.JD_INFO = P_CL.L_JD_INFO.FindData(P_Gaki, jidoId)
                    If Not SetText(r, p(1), value) Then Return False
                    r.JidoId = jidoId
                    r.Gaki = P_Gaki
                    P_CL.L_JD_INFO.SetData(r)
                Case Enumデータ区分.校務支援_活動評価通知表
                    If p(0) = "H" Then
                        Dim r As ComClass.JD_AYUMI_HYOKA = P_CL.L_JD_AYUMI_HYOKA.FindData(jidoId, P_Gaki, CInt(p(1)), CInt(p(2)))
                        Dim v As String = HyokaValue(value)
                        ' A confirmed report-card evaluation (KakuteiFlg = 1) is never
                        ' overwritten. A read value such as " ａ" becomes "A" first, so it equals a
                        ' stored "A" and counts as no change.
                        If r.KakuteiFlg = 1 OrElse r.Hyoka = v Then Return False
                        r.JidoId = jidoId
                        r.Gaki = P_Gaki
                        r.SubjectCd = CInt(p(1))
                        r.KantenCd = CInt(p(2))
                        r.Hyoka = v
                        P_CL.L_JD_AYUMI_HYOKA.SetData(r)
                    Else
                        Dim r As ComClass.JD_AYUMI_HYOTEI = P_CL.L_JD_AYUMI_HYOTEI.FindData(jidoId, P_Gaki, CInt(p(1)))
                        Dim v As Integer = HyoteiValue(value)
                        ' Grades are compared as text. A stored 0 and an empty cell (HyoteiValue
                        ' gives -1) both show "", so nothing changes; a cell "４" gives 4 and
                        ' replaces a stored 3.
                        If r.KakuteiFlg = 1 OrElse HyoteiText(r.Hyotei) = HyoteiText(v) Then Return False
                        r.JidoId = jidoId
                        r.Gaki = P_Gaki
                        r.SubjectCd = CInt(p(1))
                        r.Hyotei = v
                        P_CL.L_JD_AYUMI_HYOTEI.SetData(r)
                    End If
                Case Enumデータ区分.校務支援_活動評価
                    If p(0) = "H" Then
                        Dim r As ComClass.JD_SIDO_HYOKA = P_CL.L_JD_SIDO_HYOKA.FindData(jidoId, P_Gaki, CInt(p(1)), CInt(p(2)))
                        Dim v As String = HyokaValue(value)
                        If r.Hyoka = v Then Return False
                        r.JidoId = jidoId
                        r.Gaki = P_Gaki
                        r.SubjectCd = CInt(p(1))
                        r.KantenCd = CInt(p(2))
                        r.Hyoka = v
                        P_CL.L_JD_SIDO_HYOKA.SetData(r)
                    Else
                        Dim r As ComClass.JD_SIDO_HYOTEI = P_CL.L_JD_SIDO_HYOTEI.FindData(jidoId, P_Gaki, CInt(p(1)))
                        Dim v As Integer = HyoteiValue(value)
                        If HyoteiText(r.Hyotei) = HyoteiText(v) Then Return False
                        r.JidoId = jidoId
                        r.Gaki = P_Gaki
                        r.SubjectCd = CInt(p(1))
                        r.Hyotei = v
                        P_CL.L_JD_SIDO_HYOTEI.SetData(r)
                    End If
                Case Else
                    Dim r As ComClass.JD_AYUMI_SEIKATSU = P_CL.L_JD_AYUMI_SEIKATSU.FindData(jidoId, P_Gaki, CInt(p(1)))
                    ' The rating is compared and stored exactly as CellText gave it (trimmed),
                    ' with no narrowing or upper-casing. UpdFlg = 1 is set on each changed rating.
                    If r.Hyoka = value Then Return False
                    r.JidoId = jidoId
                    r.Gaki = P_Gaki
                    r.RenNo = CInt(p(1))
                    r.Hyoka = value
                    r.UpdFlg = 1
                    P_CL.L_JD_AYUMI_SEIKATSU.SetData(r)
            End Select
            Return True
        End Function

        Private Shared Function SetText(ByVal record As Object, ByVal field As String, ByVal value As String) As Boolean
            Dim pi As PropertyInfo = record.GetType().GetProperty(field)
            ' A cell's line breaks come back as LF; the records keep CR LF.
            Dim v As String = value.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            ' Both CR LF and a lone LF end as CR LF, first turned to LF and then back. So "a\nb"
            ' from a cell equals a stored "a\r\nb". Replacing LF alone would turn "\r\n" into
            ' "\r\r\n" and report a change that is not there.
            If CStr(pi.GetValue(record)) = v Then Return False
            pi.SetValue(record, v)
            Return True
        End Function

        Private Shared Function HyokaValue(ByVal value As String) As String
            ' Trims, turns full-width characters half-width and upper-cases, e.g. " ａ " → "a" →
            ' "A"; an empty cell stays "".
            Return StrConv(value.Trim(), VbStrConv.Narrow).ToUpperInvariant()
        End Function

        Private Shared Function HyoteiValue(ByVal value As String) As Integer
            Dim n As Integer
            ' Only a positive whole number counts: "４" gives 4, while "0", "-2", "B" or "" give
            ' -1, the value for no grade.
            If Integer.TryParse(StrConv(value.Trim(), VbStrConv.Narrow), n) AndAlso n > 0 Then Return n
            Return -1
        End Function

#End Region

#Region "書き出し・読み込み"

        ''' <summary>Writes the class's data of the kind and term to a new workbook (.xlsx).</summary>
        Friend Sub WriteBook(ByVal path As String)
            ' The column list is built once here, so the heading, key and data loops use the same
            ' list.
            Dim cols As List(Of 列) = Columns()
            Using book As New XSSFWorkbook()
                Dim sh As ISheet = book.CreateSheet(SHEET_DATA)
                ' wrap styles the headings. textStyle is the same plus the text format "@", used
                ' on data cells so that Excel keeps typed values as text.
                Dim wrap As ICellStyle = book.CreateCellStyle()
                wrap.WrapText = True
                wrap.VerticalAlignment = VerticalAlignment.Top
                Dim textStyle As ICellStyle = book.CreateCellStyle()
                textStyle.CloneStyleFrom(wrap)
                textStyle.DataFormat = book.CreateDataFormat().GetFormat("@")

                ' The title goes into column B, because column A is hidden.
                sh.CreateRow(ROW_TITLE).CreateCell(1).SetCellValue(KubunName() & "　" & P_CL.D_CL_INFO.Nen.ToString() & "年" & P_CL.D_CL_INFO.Kumi & "組　" & GakiName())
                Dim head As IRow = sh.CreateRow(ROW_HEAD)
                Dim keys As IRow = sh.CreateRow(ROW_KEY)
                ' The key row stays in the sheet at zero height; ReadBook finds data columns by
                ' these keys, not by their position.
                keys.ZeroHeight = True
                head.CreateCell(COL_ID).SetCellValue("児童ID")
                keys.CreateCell(COL_ID).SetCellValue("ID")
                head.CreateCell(1).SetCellValue("番号")
                head.CreateCell(2).SetCellValue("氏名")
                For i As Integer = 0 To cols.Count - 1
                    Dim c As ICell = head.CreateCell(3 + i)
                    c.SetCellValue(cols(i).Caption)
                    c.CellStyle = wrap
                    keys.CreateCell(3 + i).SetCellValue(cols(i).Key)
                    ' Widths are in 1/256 of a character: 40 characters for text fields, 10 for
                    ' evaluations, grades and ratings.
                    sh.SetColumnWidth(3 + i, If(cols(i).Key.StartsWith("F:"), 40, 10) * 256)
                Next
                sh.SetColumnHidden(COL_ID, True)
                sh.SetColumnWidth(2, 16 * 256)

                Dim r As Integer = ROW_DATA
                ' One row is written per pupil that L_JD_BASE lists for the class, transferred
                ' pupils included but marked in the name cell. Number and name are ignored on
                ' read-back.
                For Each jd As ComClass.JD_BASE In P_CL.L_JD_BASE.FindList(P_CL.ClassId)
                    Dim row As IRow = sh.CreateRow(r)
                    row.CreateCell(COL_ID).SetCellValue(jd.JidoId)
                    row.CreateCell(1).SetCellValue(jd.MeiboNo)
                    row.CreateCell(2).SetCellValue(jd.Name & If(jd.TenFlg = 1, "（転出）", String.Empty))
                    For i As Integer = 0 To cols.Count - 1
                        Dim c As ICell = row.CreateCell(3 + i)
                        c.CellStyle = textStyle
                        ' Stored CR LF breaks are written as LF, the break a cell uses; SetText
                        ' restores CR LF on read-back.
                        c.SetCellValue(GetValue(jd.JidoId, cols(i).Key).Replace(vbCrLf, vbLf))
                    Next
                    r += 1
                Next
                ' Freezes columns A–C and the rows above the first pupil, so number and name stay
                ' in view while scrolling.
                sh.CreateFreezePane(3, ROW_DATA)

                ' Row 0 holds the kind (the enum member's name), the class ID and the term;
                ' ReadBook compares all three as text.
                Dim info As ISheet = book.CreateSheet(SHEET_INFO)
                Dim ir As IRow = info.CreateRow(0)
                ir.CreateCell(0).SetCellValue(P_Kubun.ToString())
                ir.CreateCell(1).SetCellValue(P_CL.ClassId)
                ir.CreateCell(2).SetCellValue(P_Gaki.ToString())
                ' Index 1 is the info sheet, because it was created second.
                book.SetSheetHidden(1, NPOI.SS.UserModel.SheetState.Hidden)

                Using fs As New System.IO.FileStream(path, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                    book.Write(fs)
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Reads an edited workbook back into P_CL and stores the changed records. Returns the
        ''' number of values changed, or -1 when the workbook was not taken out for this kind, class
        ''' and term.
        ''' </summary>
        Friend Function ReadBook(ByVal path As String) As Integer
            Dim book As IWorkbook
            ' FileShare.ReadWrite lets the file be opened even while another program, such as
            ' Excel, holds it open for writing.
            Using fs As New System.IO.FileStream(path, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                book = WorkbookFactory.Create(fs)
            End Using
            Try
                Dim info As ISheet = book.GetSheet(SHEET_INFO)
                Dim sh As ISheet = book.GetSheet(SHEET_DATA)
                ' A workbook lacking either sheet or the info row is treated as another file: it
                ' returns -1 and nothing changes.
                If info Is Nothing OrElse sh Is Nothing OrElse info.GetRow(0) Is Nothing Then Return -1
                ' The term is compared as text: P_Gaki 9 must match "9", and CellText also turns a
                ' numeric cell 9 into "9".
                If CellText(info.GetRow(0).GetCell(0)) <> P_Kubun.ToString() OrElse CellText(info.GetRow(0).GetCell(1)) <> P_CL.ClassId OrElse
                   CellText(info.GetRow(0).GetCell(2)) <> P_Gaki.ToString() Then Return -1

                ' Only keys from column 3 on that the kind still has are kept, mapped by column
                ' index. Columns the teacher moves are matched by key, and unknown keys are
                ' ignored.
                Dim keyRow As IRow = sh.GetRow(ROW_KEY)
                Dim known As New HashSet(Of String)(Columns().Select(Function(c) c.Key))
                Dim keys As New Dictionary(Of Integer, String)
                For c As Integer = 3 To keyRow.LastCellNum - 1
                    Dim k As String = CellText(keyRow.GetCell(c))
                    If known.Contains(k) Then keys(c) = k
                Next

                Dim n As Integer = 0
                ' Pupils are matched by the ID in hidden column A, so sorting rows does no harm.
                ' Empty rows, and rows whose ID gives a record with an empty JidoId, are skipped.
                For r As Integer = ROW_DATA To sh.LastRowNum
                    Dim row As IRow = sh.GetRow(r)
                    If row Is Nothing Then Continue For
                    Dim jidoId As String = CellText(row.GetCell(COL_ID))
                    If String.IsNullOrEmpty(jidoId) OrElse String.IsNullOrEmpty(P_CL.L_JD_BASE.FindData(jidoId).JidoId) Then Continue For
                    For Each kv As KeyValuePair(Of Integer, String) In keys
                        If SetValue(jidoId, kv.Value, CellText(row.GetCell(kv.Key))) Then n += 1
                    Next
                Next
                ' Store runs even when no value changed.
                Store()
                Return n
            Finally
                ' The workbook is closed on every path, the -1 returns included.
                book.Close()
            End Try
        End Function

        ''' <summary>A cell's text as shown (numbers without a decimal part when whole).</summary>
        Private Shared Function CellText(ByVal c As ICell) As String
            If c Is Nothing Then Return String.Empty
            ' A formula cell is read by the type of its last computed result.
            Dim t As CellType = If(c.CellType = CellType.Formula, c.CachedFormulaResultType, c.CellType)
            Select Case t
                Case CellType.Numeric
                    ' Uses the invariant culture: 3.0 → "3" and 3.5 → "3.5", whatever the
                    ' machine's decimal separator.
                    Return c.NumericCellValue.ToString(Globalization.CultureInfo.InvariantCulture)
                Case CellType.String
                    ' Spaces typed around a value are dropped before SetValue compares it.
                    Return c.StringCellValue.Trim()
                Case CellType.Boolean
                    Return c.BooleanCellValue.ToString()
                Case Else
                    ' Blank and error cells read as "".
                    Return String.Empty
            End Select
        End Function

        ''' <summary>Stores the records of the kind in one transaction.</summary>
        Private Sub Store()
            ' Connect and DisConnect are paired around one transaction. A failure rolls back
            ' everything written for the kind and is thrown on to the caller of ReadBook.
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            db.Connect()
            Try
                db.BeginTransaction()
                Try
                    Select Case P_Kubun
                        Case Enumデータ区分.教務通知表
                            ' The column list and the twelve values below must stay in the same
                            ' order, one @p per value.
                            Dim cols As String = "JidoId, Gaki, Syoken, DotokuSyoken, Sougou, GSyoken, LSyoken, LKanten, LHyouka, SKanten, SHyouka, Language"
                            For Each x As ComClass.JD_AYUMI_JIDO In P_CL.L_JD_AYUMI_JIDO.LIST
                                If String.IsNullOrEmpty(x.JidoId) Then Continue For
                                ' INSERT OR REPLACE writes every record in the list that has a
                                ' JidoId, changed or not.
                                db.Execute("INSERT OR REPLACE INTO D_AYUMI_JIDO (" & cols & ") VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                                           x.JidoId, x.Gaki, x.Syoken, x.DotokuSyoken, x.Sougou, x.GSyoken, x.LSyoken, x.LKanten, x.LHyouka, x.SKanten, x.SHyouka, x.Language)
                            Next
                        Case Enumデータ区分.教務指導要録, Enumデータ区分.特別活動
                            ' The other kinds hand storing to each list's own update method,
                            ' inside the same transaction.
                            P_CL.L_JD_INFO.updateD_JIDO_INFO()
                        Case Enumデータ区分.校務支援_活動評価通知表
                            P_CL.L_JD_AYUMI_HYOKA.updateD_AYUMI_HYOKA()
                            P_CL.L_JD_AYUMI_HYOTEI.updateD_AYUMI_HYOTEI()
                        Case Enumデータ区分.校務支援_活動評価
                            P_CL.L_JD_SIDO_HYOKA.updateD_SIDO_HYOKA()
                            P_CL.L_JD_SIDO_HYOTEI.updateD_SIDO_HYOTEI()
                        Case Enumデータ区分.生活のようす
                            P_CL.L_JD_AYUMI_SEIKATSU.updateD_AYUMI_SEIKATSU()
                    End Select
                    db.Commit()
                Catch
                    db.RollBack()
                    Throw
                End Try
            Finally
                db.DisConnect(True)
            End Try
        End Sub

#End Region

    End Class

End Namespace
