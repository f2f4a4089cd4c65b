Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal

''' <summary>
''' The event handlers of the special-activities screen and the parts its other pieces call: the
''' grids' headings and cells (HeaderCellSetInfo, DetailCellSetInfo), which tab and grid are shown
''' (ControlTab, ControlSpread, ControlFocus), and the grids written back into the class data
''' (SetJD_INFO) and the screen's stored choice (SetTC_PRINT_DEFAULT). The term view edits, per
''' pupil, the four activities (a choice and a note each) of the term and, in the report card, the
''' overall comment TSyoken (FpSpread3, same rows); the year view (term 9) edits the notes of terms
''' 1 to 3 and the year (FpSpread2) or of the year alone (FpSpread4).
''' </summary>
Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

#Region "変数"
    ''' <summary>True while the year view shows FpSpread4 (year only) instead of FpSpread2; set when the grids are shown.</summary>
    Private _Nenkan4 As Boolean = False

    ''' <summary>Headings of the four activities, in column order.</summary>
    Private Shared ReadOnly KATSU_NAME As String() = {"学級活動", "児童会活動", "クラブ活動", "学校行事"}

    ''' <summary>The class shown (the class data's own record), as the term export names it.</summary>
    Private ReadOnly Property D_CL_INFO As ComClass.CL_INFO
        Get
            Return C_CL.D_CL_INFO
        End Get
    End Property
#End Region

#Region "初期化・終了"

    ''' <summary>
    ''' Sets the sub-title and frame of the book, and restores the stored choice to hide
    ''' transferred pupils (the pupil-information mode shows every pupil and hides the panel).
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        Select Case _ExecMode
            Case 起動モード.通知表
                Me.SubTitle = String.Empty
                Me.SetExecModeFrame(フレームモード.通知表)
            Case 起動モード.指導要録
                Me.SubTitle = "【指導要録】"
                Me.SetExecModeFrame(フレームモード.指導要録)
            Case 起動モード.児童情報
                pnlDisp.Visible = False
        End Select
        btnExcel.ImageName = "B_連携用データ出力"
        btnExcel.Caption = "連携用データ出力"

        If _ExecMode <> 起動モード.児童情報 Then
            chkTenFlg.Checked = (TenFlgDefault().S03 = "1")
        End If
    End Sub

    ''' <summary>The 戻る button and the 上書き button save the screen.</summary>
    Protected Overrides Function OnCloseButton() As Boolean
        Return ProcExecute()
    End Function

    ''' <summary>The comment list opens after the screen is saved.</summary>
    Protected Overrides Sub OnSyokenButton()
        If Not ProcExecute() Then Exit Sub
        F_KoumuAyumiL.所見一覧(Me, _ExecMode = 起動モード.通知表, C_TCN, C_CL)
    End Sub

    ''' <summary>The linkage export: the shown term's (or the year's) list without stamp boxes.</summary>
    Protected Overrides Sub OnExcelButton()
        SetJD_INFO()
        Using dt As DataTable = GetExcelData()
            If G_Gaki <> 9 Then
                ProcExcelGaki(dt, False)
            Else
                ProcExcelNenkan(dt, False)
            End If
        End Using
    End Sub

#End Region

#Region "スプレッドの設定"

    ''' <summary>
    ''' Builds the three heading rows and the columns of the grids of the current view: the term
    ''' view FpSpread1 (and FpSpread3 in the report card), the year view FpSpread2 and FpSpread4.
    ''' Number and name span the three rows.
    ''' </summary>
    Private Sub HeaderCellSetInfo()
        If G_Gaki <> 9 Then
            Dim gakiNm As String = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki

            FpSpread1_Sheet1.ColumnCount = COL_GyojiM + 1
            SetHeaderName(FpSpread1)
            SetHeader(FpSpread1, ROW_Title1, COL_Gkatsu, 1, COL_GyojiM - COL_Gkatsu + 1, "特別活動の記録（" & gakiNm & "）")
            For i As Integer = 0 To 3
                Dim col As Integer = COL_Gkatsu + i * 2
                SetHeader(FpSpread1, ROW_Title2, col, 1, 2, KATSU_NAME(i))
                SetHeader(FpSpread1, ROW_Title3, col, 1, 1, "活動")
                SetHeader(FpSpread1, ROW_Title3, col + 1, 1, 1, "記録")
                FpSpread1_Sheet1.Columns(col).Width = 110
                FpSpread1_Sheet1.Columns(col + 1).Width = 190
            Next
            SetHeaderLines(FpSpread1)

            If _ExecMode = 起動モード.通知表 Then
                FpSpread3_Sheet1.ColumnCount = COL_TSyoken + 1
                SetHeaderName(FpSpread3)
                SetHeader(FpSpread3, ROW_Title1, COL_TSyoken, 1, 1, gakiNm)
                SetHeader(FpSpread3, ROW_Title2, COL_TSyoken, 2, 1, "総合所見")
                FpSpread3_Sheet1.Columns(COL_TSyoken).Width = 600
                SetHeaderLines(FpSpread3)
            End If
        Else
            ' Term headings of the school's term system; a term the system lacks stays blank.
            Dim gakiNm() As String = {String.Empty, String.Empty, String.Empty}
            For Each g As ComSys.SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
                If g.Gaki >= 1 AndAlso g.Gaki <= 3 Then gakiNm(g.Gaki - 1) = g.NmGaki
            Next

            FpSpread2_Sheet1.ColumnCount = COL_GyojiM9 + 1
            SetHeaderName(FpSpread2)
            SetHeader(FpSpread2, ROW_Title1, COL_GkatsuM1, 1, COL_GyojiM9 - COL_GkatsuM1 + 1, "特別活動の記録（年間）")
            For i As Integer = 0 To 3
                Dim col As Integer = COL_GkatsuM1 + i * 4
                SetHeader(FpSpread2, ROW_Title2, col, 1, 4, KATSU_NAME(i))
                For j As Integer = 0 To 2
                    SetHeader(FpSpread2, ROW_Title3, col + j, 1, 1, gakiNm(j))
                    FpSpread2_Sheet1.Columns(col + j).Width = 120
                Next
                SetHeader(FpSpread2, ROW_Title3, col + 3, 1, 1, "年間")
                FpSpread2_Sheet1.Columns(col + 3).Width = 120
            Next
            SetHeaderLines(FpSpread2)

            FpSpread4_Sheet1.ColumnCount = COL_GyojiM9A + 1
            SetHeaderName(FpSpread4)
            SetHeader(FpSpread4, ROW_Title1, COL_GkatsuM9A, 1, COL_GyojiM9A - COL_GkatsuM9A + 1, "特別活動の記録（年間）")
            For i As Integer = 0 To 3
                SetHeader(FpSpread4, ROW_Title2, COL_GkatsuM9A + i, 2, 1, KATSU_NAME(i))
                FpSpread4_Sheet1.Columns(COL_GkatsuM9A + i).Width = 240
            Next
            SetHeaderLines(FpSpread4)
        End If
    End Sub

    ''' <summary>The number and name headings, each spanning the three heading rows.</summary>
    Private Sub SetHeaderName(ByVal spread As ComSpread.ComSpread)
        SetHeader(spread, ROW_Title1, COL_MeiboNo, ROW_Title3 - ROW_Title1 + 1, 1, "番号")
        SetHeader(spread, ROW_Title1, COL_JidoNm, ROW_Title3 - ROW_Title1 + 1, 1, "氏名")
        spread.ActiveSheet.Columns(COL_MeiboNo).Width = 30
        spread.ActiveSheet.Columns(COL_JidoNm).Width = 135
        For r As Integer = ROW_Title1 To ROW_Title3
            spread.ActiveSheet.Rows(r).Height = 20
        Next
    End Sub

    ''' <summary>A heading cell: locked, centred, on the heading colour, spanning rows × cols.</summary>
    Private Sub SetHeader(ByVal spread As ComSpread.ComSpread, ByVal row As Integer, ByVal col As Integer,
                          ByVal rows As Integer, ByVal cols As Integer, ByVal text As String)
        spread.CustomCellSetText(row, col, CellHorizontalAlignment.Center, CellVerticalAlignment.Center,
                                 FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                 "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.NoControl, True, False)
        With spread.ActiveSheet.Cells(row, col)
            .RowSpan = rows
            .ColumnSpan = cols
            .BackColor = CLR_Header
            .Value = text
        End With
    End Sub

    Private Sub SetHeaderLines(ByVal spread As ComSpread.ComSpread)
        spread.CustomCellSetLineOnly(ROW_Title1, COL_MeiboNo, ROW_Title3, spread.ActiveSheet.ColumnCount - 1, Color.Black, 1, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Makes one row per shown pupil below the headings (ProcSearch fills them in the same order)
    ''' and gives each cell its type: number and name locked, each activity choice its own
    ''' drop-down (ProcSearch fills its items per pupil), the notes multi-line text. In the copy
    ''' mode (chkDisp) every data cell is locked and the choices are plain text.
    ''' </summary>
    Private Sub DetailCellSetInfo()
        Dim count As Integer = 0
        For Each cls As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            If IsShown(cls) Then count += 1
        Next
        Dim firstRow As Integer = ROW_Title3 + 1
        Dim lastRow As Integer = ROW_Title3 + count

        If G_Gaki <> 9 Then
            FpSpread1_Sheet1.RowCount = lastRow + 1
            SetDetailName(FpSpread1, firstRow, lastRow)
            For i As Integer = 0 To 3
                Dim col As Integer = COL_Gkatsu + i * 2
                If chkDisp.Checked Then
                    SetDetailText(FpSpread1, firstRow, lastRow, col, col)
                Else
                    For r As Integer = firstRow To lastRow
                        With FpSpread1_Sheet1.Cells(r, col)
                            .CellType = New ComboBoxCellType With {.Editable = False}
                            .HorizontalAlignment = CellHorizontalAlignment.Left
                            .VerticalAlignment = CellVerticalAlignment.Center
                            .Locked = False
                            .TabStop = True
                        End With
                    Next
                End If
                SetDetailText(FpSpread1, firstRow, lastRow, col + 1, col + 1)
            Next

            If _ExecMode = 起動モード.通知表 Then
                FpSpread3_Sheet1.RowCount = lastRow + 1
                SetDetailName(FpSpread3, firstRow, lastRow)
                SetDetailText(FpSpread3, firstRow, lastRow, COL_TSyoken, COL_TSyoken)
                For r As Integer = firstRow To lastRow
                    FpSpread3_Sheet1.Rows(r).Height = 60
                Next
            End If
        Else
            FpSpread2_Sheet1.RowCount = lastRow + 1
            SetDetailName(FpSpread2, firstRow, lastRow)
            SetDetailText(FpSpread2, firstRow, lastRow, COL_GkatsuM1, COL_GyojiM9)

            FpSpread4_Sheet1.RowCount = lastRow + 1
            SetDetailName(FpSpread4, firstRow, lastRow)
            SetDetailText(FpSpread4, firstRow, lastRow, COL_GkatsuM9A, COL_GyojiM9A)
        End If
    End Sub

    Private Sub SetDetailName(ByVal spread As ComSpread.ComSpread, ByVal firstRow As Integer, ByVal lastRow As Integer)
        If lastRow < firstRow Then Exit Sub
        spread.CustomCellSetText(firstRow, COL_MeiboNo, lastRow, COL_MeiboNo, CellHorizontalAlignment.Right, CellVerticalAlignment.Center,
                                 FarPoint.Win.TextOrientation.TextHorizontal, False, False,
                                 "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.NoControl, True, False)
        spread.CustomCellSetText(firstRow, COL_JidoNm, lastRow, COL_JidoNm, CellHorizontalAlignment.Left, CellVerticalAlignment.Center,
                                 FarPoint.Win.TextOrientation.TextHorizontal, False, False,
                                 "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.NoControl, True, False)
        For r As Integer = firstRow To lastRow
            spread.ActiveSheet.Rows(r).Height = 40
        Next
    End Sub

    ''' <summary>Multi-line note cells of the columns, locked in the copy mode.</summary>
    Private Sub SetDetailText(ByVal spread As ComSpread.ComSpread, ByVal firstRow As Integer, ByVal lastRow As Integer,
                              ByVal col1 As Integer, ByVal col2 As Integer)
        If lastRow < firstRow Then Exit Sub
        spread.CustomCellSetText(firstRow, col1, lastRow, col2, CellHorizontalAlignment.Left, CellVerticalAlignment.Top,
                                 FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                 "ＭＳ ゴシック", 9, FontStyle.Regular, ImeMode.Hiragana, chkDisp.Checked, True)
    End Sub

    ''' <summary>A pupil gets a row unless transferred pupils are hidden (the same rule as ProcSearch).</summary>
    Private Function IsShown(ByVal cls As ComClass.JD_BASE) As Boolean
        Return Not (chkTenFlg.Checked AndAlso pnlDisp.Visible AndAlso cls.TenFlg = 1)
    End Function

    ''' <summary>
    ''' Both tabs in the report card's term view (activities and overall comment); the activities
    ''' tab alone otherwise. The comment-paste button belongs to the comment tab.
    ''' </summary>
    Private Sub ControlTab()
        Dim both As Boolean = (_ExecMode = 起動モード.通知表 AndAlso G_Gaki <> 9)
        If both Then
            If Not TabControl1.TabPages.Contains(TabPage2) Then TabControl1.TabPages.Add(TabPage2)
        Else
            If TabControl1.TabPages.Contains(TabPage2) Then TabControl1.TabPages.Remove(TabPage2)
            TabControl1.SelectedTab = TabPage1
        End If
        lblTab.Visible = both
        btnPasteNote.Visible = both
    End Sub

    ''' <summary>
    ''' Shows the grids of the view (the year view's choice of grid is CopyModeSwitch's) and puts
    ''' them in the copy mode (read-only, right click keeps the cell) when chkDisp is ticked.
    ''' </summary>
    Private Sub ControlSpread()
        If G_Gaki <> 9 Then
            FpSpread1.Visible = True
            FpSpread2.Visible = False
            FpSpread4.Visible = False
            pnlInput.Visible = False
        Else
            FpSpread1.Visible = False
            Call CopyModeSwitch()
            _Nenkan4 = Not rdbGaki1.Checked
            pnlInput.Visible = True
        End If

        For Each spread As ComSpread.ComSpread In New ComSpread.ComSpread() {FpSpread1, FpSpread2, FpSpread3, FpSpread4}
            spread.EditModePermanent = Not chkDisp.Checked
            spread.RightClickCellMoveNotFlg = chkDisp.Checked
            spread.PasteFromExcel = True
        Next
    End Sub

    ''' <summary>Focus goes to the grid of the selected tab.</summary>
    Private Sub ControlFocus()
        If TabControl1.SelectedTab Is TabPage2 Then
            FpSpread3.Focus()
        Else
            FpSpread1.Focus()
        End If
    End Sub

    ''' <summary>The grid the teacher is working in: the selected tab's, or the shown year grid.</summary>
    Private Function ShownSpread() As ComSpread.ComSpread
        If G_Gaki = 9 Then
            Return If(_Nenkan4, FpSpread4, FpSpread2)
        End If
        If TabControl1.SelectedTab Is TabPage2 Then Return FpSpread3
        Return FpSpread1
    End Function

    ''' <summary>Is the cell a note (a text the teacher writes) of the grid.</summary>
    Private Function IsNoteCell(ByVal spread As ComSpread.ComSpread, ByVal row As Integer, ByVal col As Integer) As Boolean
        If row <= ROW_Title3 OrElse row >= spread.ActiveSheet.RowCount Then Return False
        If spread Is FpSpread1 Then
            Return col = COL_GkatsuM OrElse col = COL_JkatsuM OrElse col = COL_CkatsuM OrElse col = COL_GyojiM
        ElseIf spread Is FpSpread3 Then
            Return col = COL_TSyoken
        ElseIf spread Is FpSpread2 Then
            Return col >= COL_GkatsuM1 AndAlso col <= COL_GyojiM9
        Else
            Return col >= COL_GkatsuM9A AndAlso col <= COL_GyojiM9A
        End If
    End Function

    ''' <summary>Is the cell an activity choice of the term grid.</summary>
    Private Function IsChoiceCell(ByVal spread As ComSpread.ComSpread, ByVal row As Integer, ByVal col As Integer) As Boolean
        If spread IsNot FpSpread1 OrElse row <= ROW_Title3 OrElse row >= FpSpread1_Sheet1.RowCount Then Return False
        Return col = COL_Gkatsu OrElse col = COL_Jkatsu OrElse col = COL_Ckatsu OrElse col = COL_Gyoji
    End Function

    ''' <summary>
    ''' The cell's value for the data: a choice's stored short name, a note's text. The cell being
    ''' edited gives the editor's text, so an edit not yet committed is not lost.
    ''' </summary>
    Private Function CellValue(ByVal spread As ComSpread.ComSpread, ByVal row As Integer, ByVal col As Integer) As String
        Dim sheet As SheetView = spread.ActiveSheet
        Dim cell As Cell = sheet.Cells(row, col)
        Dim combo As ComboBoxCellType = TryCast(cell.CellType, ComboBoxCellType)
        If spread.EditingControl IsNot Nothing AndAlso sheet.ActiveRowIndex = row AndAlso sheet.ActiveColumnIndex = col Then
            Dim text As String = spread.EditingControl.Text
            If combo IsNot Nothing AndAlso combo.ItemData IsNot Nothing Then
                Dim i As Integer = Array.IndexOf(combo.Items, text)
                If i >= 0 AndAlso i < combo.ItemData.Length Then Return combo.ItemData(i)
            End If
            Return text
        End If
        If combo IsNot Nothing Then
            Return If(cell.Value Is Nothing, String.Empty, Convert.ToString(cell.Value))
        End If
        Return cell.Text
    End Function

    ''' <summary>Shows the length of the active note (line breaks not counted); other cells count 0.</summary>
    Private Sub SetMeyasu(ByVal spread As ComSpread.ComSpread)
        Dim sheet As SheetView = spread.ActiveSheet
        Dim text As String = String.Empty
        If IsNoteCell(spread, sheet.ActiveRowIndex, sheet.ActiveColumnIndex) Then
            text = CellValue(spread, sheet.ActiveRowIndex, sheet.ActiveColumnIndex)
        End If
        Me.lblMeyasu.Text = text.Replace(vbCrLf, String.Empty).Replace(vbLf, String.Empty).Length.ToString() & "文字"
    End Sub

#End Region

#Region "データの退避"

    ''' <summary>
    ''' Writes the shown grid into the class data (C_CL.L_JD_INFO): the term view's activities and
    ''' notes (and, in the report card, the overall comment) of term G_Gaki; the year view's notes
    ''' of terms 1 to 3 and the year (FpSpread2) or of the year alone (FpSpread4).
    ''' </summary>
    Private Sub SetJD_INFO()
        If G_Gaki <> 9 Then
            For row As Integer = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 1
                SetJD_INFO_Gaki(row)
            Next
        Else
            Dim sheet As SheetView = If(_Nenkan4, FpSpread4_Sheet1, FpSpread2_Sheet1)
            For row As Integer = ROW_Title3 + 1 To sheet.RowCount - 1
                SetJD_INFO_Nenkan(row)
            Next
        End If
    End Sub

    ''' <summary>
    ''' One row of the term view into the pupil's record of term G_Gaki. In the year view the term
    ''' grid is hidden but keeps the last term's rows: they are not the year's (SetJD_INFO_Nenkan).
    ''' </summary>
    Private Sub SetJD_INFO_Gaki(ByVal row As Integer)
        If G_Gaki = 9 OrElse row <= ROW_Title3 OrElse row >= FpSpread1_Sheet1.RowCount Then Exit Sub
        Dim tag As Object = FpSpread1_Sheet1.Cells(row, COL_JidoNm).Tag
        If tag Is Nothing Then Exit Sub
        Dim jidoId As String = tag.ToString()

        Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, jidoId)
        info.JidoId = jidoId
        info.Gaki = G_Gaki
        info.Gkatsu = CellValue(FpSpread1, row, COL_Gkatsu)
        info.GkatsuM = CellValue(FpSpread1, row, COL_GkatsuM)
        info.Jkatsu = CellValue(FpSpread1, row, COL_Jkatsu)
        info.JkatsuM = CellValue(FpSpread1, row, COL_JkatsuM)
        info.Ckatsu = CellValue(FpSpread1, row, COL_Ckatsu)
        info.CkatsuM = CellValue(FpSpread1, row, COL_CkatsuM)
        info.Gyoji = CellValue(FpSpread1, row, COL_Gyoji)
        info.GyojiM = CellValue(FpSpread1, row, COL_GyojiM)

        ' The comment grid lists the same pupils on the same rows.
        If _ExecMode = 起動モード.通知表 AndAlso row < FpSpread3_Sheet1.RowCount AndAlso
           jidoId.Equals(FpSpread3_Sheet1.Cells(row, COL_JidoNm).Tag) Then
            info.TSyoken = CellValue(FpSpread3, row, COL_TSyoken)
        End If

        C_CL.L_JD_INFO.SetData(info)
    End Sub

    ''' <summary>One row of the shown year grid into the pupil's records of terms 1 to 3 and 9.</summary>
    Private Sub SetJD_INFO_Nenkan(ByVal row As Integer)
        Dim spread As ComSpread.ComSpread = If(_Nenkan4, FpSpread4, FpSpread2)
        Dim sheet As SheetView = spread.ActiveSheet
        If row <= ROW_Title3 OrElse row >= sheet.RowCount Then Exit Sub
        Dim tag As Object = sheet.Cells(row, COL_JidoNm).Tag
        If tag Is Nothing Then Exit Sub
        Dim jidoId As String = tag.ToString()

        For Each gaki As Integer In New Integer() {1, 2, 3, 9}
            Dim colG, colJ, colC, colY As Integer
            If _Nenkan4 Then
                If gaki <> 9 Then Continue For
                colG = COL_GkatsuM9A : colJ = COL_JkatsuM9A : colC = COL_CkatsuM9A : colY = COL_GyojiM9A
            Else
                ' Each activity has the four columns term 1, 2, 3, year.
                Dim slot As Integer = If(gaki = 9, 3, gaki - 1)
                colG = COL_GkatsuM1 + slot : colJ = COL_JkatsuM1 + slot : colC = COL_CkatsuM1 + slot : colY = COL_GyojiM1 + slot
            End If

            ' A third term the school lacks (ProcSearch takes its cells out of the tab order) is not stored.
            If gaki = 3 AndAlso Not _Nenkan4 AndAlso sheet.Cells(row, colG).TabStop = False Then Continue For

            Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(gaki, jidoId)
            info.JidoId = jidoId
            info.Gaki = gaki
            info.GkatsuM = CellValue(spread, row, colG)
            info.JkatsuM = CellValue(spread, row, colJ)
            info.CkatsuM = CellValue(spread, row, colC)
            info.GyojiM = CellValue(spread, row, colY)
            C_CL.L_JD_INFO.SetData(info)
        Next
    End Sub

    ''' <summary>The stored choice to hide transferred pupils, shared with the book's grade list (S03).</summary>
    Private Function TenFlgDefault() As ComTeacher.TC_PRINT_DEFAULT
        Dim title As String = If(_ExecMode = 起動モード.指導要録, "F_KoumuSidoL", "F_KoumuAyumiL")
        Dim tc As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(title)
        If String.IsNullOrEmpty(tc.Title) Then tc.Title = title
        Return tc
    End Function

    ''' <summary>Keeps the choice to hide transferred pupils (written by ProcExecute).</summary>
    Private Sub SetTC_PRINT_DEFAULT()
        If _ExecMode = 起動モード.児童情報 Then Exit Sub
        Dim tc As ComTeacher.TC_PRINT_DEFAULT = TenFlgDefault()
        tc.S03 = If(chkTenFlg.Checked, "1", "0")
        G_TC.L_TC_PRINT_DEFAULT.SetData(tc)
    End Sub

    ''' <summary>Appends the non-empty values to the text, each on a line of its own.</summary>
    Private Function PasteJidoInfo(ByVal AyumiValue As String, ByVal JidoValue1 As String, ByVal JidoValue2 As String, ByVal JidoValue3 As String) As String
        Dim PasteValue As String = If(AyumiValue, String.Empty)
        For Each value As String In New String() {JidoValue1, JidoValue2, JidoValue3}
            If String.IsNullOrEmpty(value) Then Continue For
            If PasteValue.Length > 0 Then PasteValue &= vbCrLf
            PasteValue &= value
        Next
        Return PasteValue
    End Function

    ''' <summary>
    ''' The rows of the Excel lists from the class data, one per shown pupil: the term's choices and
    ''' notes and the overall comment, or the notes of terms 1 to 3 and the year.
    ''' </summary>
    Private Function GetExcelData() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("MeiboNo", GetType(String))
        dt.Columns.Add("JidoNm", GetType(String))
        Dim names() As String = {"Gkatsu", "Jkatsu", "Ckatsu", "Gyoji"}
        If G_Gaki <> 9 Then
            For Each n As String In names
                dt.Columns.Add(n, GetType(String))
                dt.Columns.Add(n & "M", GetType(String))
            Next
            dt.Columns.Add("TSyoken", GetType(String))
        Else
            For Each n As String In names
                For Each g As String In New String() {"1", "2", "3", "9"}
                    dt.Columns.Add(n & "M" & g, GetType(String))
                Next
            Next
        End If

        For Each cls As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            If Not IsShown(cls) Then Continue For
            Dim dr As DataRow = dt.NewRow()
            dr("MeiboNo") = cls.MeiboNo.ToString()
            dr("JidoNm") = cls.Name
            If G_Gaki <> 9 Then
                Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, cls.JidoId)
                dr("Gkatsu") = info.Gkatsu : dr("GkatsuM") = info.GkatsuM
                dr("Jkatsu") = info.Jkatsu : dr("JkatsuM") = info.JkatsuM
                dr("Ckatsu") = info.Ckatsu : dr("CkatsuM") = info.CkatsuM
                dr("Gyoji") = info.Gyoji : dr("GyojiM") = info.GyojiM
                dr("TSyoken") = info.TSyoken
            Else
                For Each g As Integer In New Integer() {1, 2, 3, 9}
                    Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(g, cls.JidoId)
                    dr("GkatsuM" & g) = info.GkatsuM
                    dr("JkatsuM" & g) = info.JkatsuM
                    dr("CkatsuM" & g) = info.CkatsuM
                    dr("GyojiM" & g) = info.GyojiM
                Next
            End If
            dt.Rows.Add(dr)
        Next
        Return dt
    End Function

#End Region

#Region "スプレッドイベント"

    ''' <summary>Entering a grid or a cell, editing, or starting an edit updates the character guide of that grid.</summary>
    Private Sub FpSpread_Meyasu(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread1.Enter, FpSpread1.EnterCell, FpSpread1.EditChange,
                                                                                   FpSpread3.Enter, FpSpread3.EnterCell, FpSpread3.EditChange, FpSpread3.EditModeOn
        If _LoadFlag Then Return
        SetMeyasu(CType(sender, ComSpread.ComSpread))
    End Sub

    ''' <summary>The row left (its edit already in the cell) goes into the class data.</summary>
    Private Sub FpSpread1_LeaveCell(ByVal sender As Object, ByVal e As LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        If Loading() Then Return
        SetJD_INFO_Gaki(e.Row)
    End Sub

    ''' <summary>When focus leaves the grid, the active row (with the edit in progress) goes into the class data.</summary>
    Private Sub FpSpread1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating
        If Loading() Then Return
        SetJD_INFO_Gaki(FpSpread1_Sheet1.ActiveRowIndex)
    End Sub

    Private Sub FpSpread1_CustomEditingControlClick(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread1.CustomEditingControlClick
        EditingControlClick(FpSpread1, e)
    End Sub

    Private Sub FpSpread2_CustomEditingControlClick(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread2.CustomEditingControlClick
        EditingControlClick(FpSpread2, e)
    End Sub

    Private Sub FpSpread4_CustomEditingControlClick(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread4.CustomEditingControlClick
        EditingControlClick(FpSpread4, e)
    End Sub

    ''' <summary>A left click in an unlocked data cell starts editing there; locked cells (transferred pupils, a missing third term) stay as they are.</summary>
    Private Sub EditingControlClick(ByVal spread As ComSpread.ComSpread, ByVal e As EventArgs)
        Dim mouse As MouseEventArgs = TryCast(e, MouseEventArgs)
        If mouse Is Nothing OrElse mouse.Button <> MouseButtons.Left Then Return
        Dim sheet As SheetView = spread.ActiveSheet
        Dim row As Integer = sheet.ActiveRowIndex
        Dim col As Integer = sheet.ActiveColumnIndex
        If row <= ROW_Title3 OrElse col <= COL_JidoNm Then Return
        If sheet.Cells(row, col).Locked Then Return
        If spread.EditCell Is Nothing Then spread.EditCell = sheet.ActiveCell
    End Sub

    Private Sub FpSpread1_CustomEditingControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles FpSpread1.CustomEditingControlKeyDown
        EditingControlKeyDown(FpSpread1, e)
    End Sub

    Private Sub FpSpread2_CustomEditingControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles FpSpread2.CustomEditingControlKeyDown
        EditingControlKeyDown(FpSpread2, e)
    End Sub

    Private Sub FpSpread4_CustomEditingControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles FpSpread4.CustomEditingControlKeyDown
        EditingControlKeyDown(FpSpread4, e)
    End Sub

    ''' <summary>
    ''' In a note, Alt+Enter (or Ctrl+Enter) starts a new line, as Enter moves to the next cell.
    ''' In an activity choice, Delete or Back Space clears the choice.
    ''' </summary>
    Private Sub EditingControlKeyDown(ByVal spread As ComSpread.ComSpread, ByVal e As KeyEventArgs)
        Dim sheet As SheetView = spread.ActiveSheet
        Dim row As Integer = sheet.ActiveRowIndex
        Dim col As Integer = sheet.ActiveColumnIndex

        If IsNoteCell(spread, row, col) Then
            Dim tb As TextBox = TryCast(spread.EditingControl, TextBox)
            If tb IsNot Nothing AndAlso e.KeyCode = Keys.Enter AndAlso (e.Alt OrElse e.Control) Then
                tb.SelectedText = vbCrLf
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        ElseIf IsChoiceCell(spread, row, col) Then
            Dim cb As ComboBox = TryCast(spread.EditingControl, ComboBox)
            If cb IsNot Nothing AndAlso (e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back) Then
                cb.SelectedIndex = cb.Items.IndexOf(String.Empty)
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub FpSpread1_CustomEditingControlKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles FpSpread1.CustomEditingControlKeyPress
        EditingControlKeyPress(FpSpread1)
    End Sub

    Private Sub FpSpread2_CustomEditingControlKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles FpSpread2.CustomEditingControlKeyPress
        EditingControlKeyPress(FpSpread2)
    End Sub

    Private Sub FpSpread4_CustomEditingControlKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles FpSpread4.CustomEditingControlKeyPress
        EditingControlKeyPress(FpSpread4)
    End Sub

    ''' <summary>The character count follows each typed key (counted once the editor has taken it).</summary>
    Private Sub EditingControlKeyPress(ByVal spread As ComSpread.ComSpread)
        If _LoadFlag OrElse Not Me.IsHandleCreated Then Return
        Me.BeginInvoke(New Action(Sub() SetMeyasu(spread)))
    End Sub

    ''' <summary>
    ''' A paste reaches only the data cells. A choice takes only an item of its list (its name or
    ''' short name; blank clears it), a note any text (Excel's quoting and line breaks undone).
    ''' </summary>
    Private Sub FpSpread1_PasteItemCheck2(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) Handles FpSpread1.PasteItemCheck2
        If chkDisp.Checked OrElse e.PasteRow <= ROW_Title3 OrElse e.PasteCol < COL_Gkatsu Then
            e.Cancel = True
            Exit Sub
        End If
        If IsChoiceCell(FpSpread1, e.PasteRow, e.PasteCol) Then
            Dim value As String = If(e.PasteValue, String.Empty).Trim()
            If value.Length = 0 Then
                e.PasteValue = String.Empty
                Exit Sub
            End If
            Dim combo As ComboBoxCellType = TryCast(FpSpread1_Sheet1.Cells(e.PasteRow, e.PasteCol).CellType, ComboBoxCellType)
            If combo Is Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            If Array.IndexOf(combo.Items, value) >= 0 Then
                e.PasteValue = value
                Exit Sub
            End If
            Dim i As Integer = If(combo.ItemData Is Nothing, -1, Array.IndexOf(combo.ItemData, value))
            If i >= 0 AndAlso i < combo.Items.Length Then
                e.PasteValue = combo.Items(i)
            Else
                e.Cancel = True
            End If
        Else
            e.PasteValue = ComShare.clsUtil.PasteTextHenkan(e.PasteValue)
        End If
    End Sub

    Private Sub FpSpread2_PasteItemCheck2(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) Handles FpSpread2.PasteItemCheck2
        PasteCheckNote(FpSpread2, e)
    End Sub

    Private Sub FpSpread4_PasteItemCheck2(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) Handles FpSpread4.PasteItemCheck2
        PasteCheckNote(FpSpread4, e)
    End Sub

    ''' <summary>The year grids take a paste into their note cells only.</summary>
    Private Sub PasteCheckNote(ByVal spread As ComSpread.ComSpread, ByVal e As ComSpread.PasteItemCheckEventArgs)
        If chkDisp.Checked OrElse Not IsNoteCell(spread, e.PasteRow, e.PasteCol) Then
            e.Cancel = True
            Exit Sub
        End If
        e.PasteValue = ComShare.clsUtil.PasteTextHenkan(e.PasteValue)
    End Sub

    ''' <summary>Each pasted row goes into the class data.</summary>
    Private Sub FpSpread1_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec
        SetJD_INFO_Gaki(e.PasteRow)
    End Sub

#End Region

#Region "画面イベント"

    ''' <summary>
    ''' True while the screen fills itself, and before its data is read (the designer sets the
    ''' check boxes and radio buttons before the screen loads).
    ''' </summary>
    Private Function Loading() As Boolean
        Return _LoadFlag OrElse C_CL Is Nothing
    End Function

    ''' <summary>Switching between the activities and the comment tab keeps the grids and puts the focus in the new tab's grid.</summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If Loading() Then Return
        SetJD_INFO()
        ControlFocus()
        SetMeyasu(ShownSpread())
    End Sub

    ''' <summary>The copy mode (read-only grid for copying out) is shown again from the data.</summary>
    Private Sub chkDisp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDisp.CheckedChanged
        If Loading() Then Return
        SetJD_INFO()
        AllClearUndoRedo()
        ProcSearch(画面表示理由.画面初期表示)
    End Sub

    ''' <summary>Hiding or showing transferred pupils keeps the grid, remembers the choice and shows the list again.</summary>
    Private Sub chkTenFlg_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTenFlg.CheckedChanged
        If Loading() Then Return
        SetJD_INFO()
        SetTC_PRINT_DEFAULT()
        AllClearUndoRedo()
        ProcSearch(画面表示理由.その他)
    End Sub

    ''' <summary>
    ''' The year view's grid (terms and year, or year only) changes: the grid shown until now is
    ''' kept in the data and both grids are filled again from it. Checking rdbGaki2 unchecks
    ''' rdbGaki1, so this runs for either button.
    ''' </summary>
    Private Sub rdbGaki1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbGaki1.CheckedChanged
        If Loading() OrElse G_Gaki <> 9 Then Return
        SetJD_INFO()
        AllClearUndoRedo()
        ProcSearch(画面表示理由.その他)
    End Sub

    ''' <summary>Excel list of the shown term (or year), after the stamp boxes (検印) are chosen.</summary>
    Private Sub btnExcelIchiran_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcelIchiran.Click
        Dim ans As DialogResult = DialogResult.Cancel
        Using f As New ComDialog.ComKenin
            f.ExecMode = ComDialog.ComKenin.起動モード.コンボ編集
            If _ExecMode = 起動モード.指導要録 Then
                f.PrintMode = ComDialog.ComKenin.印刷モード.学年
            Else
                f.PrintMode = ComDialog.ComKenin.印刷モード.児童単位
            End If
            ans = f.ShowDialog(Me)
        End Using
        If ans <> DialogResult.OK Then Exit Sub

        SetJD_INFO()
        Using dt As DataTable = GetExcelData()
            ' The term list has stamp boxes in both books; the year list only in the cumulative record.
            If G_Gaki <> 9 Then
                ProcExcelGaki(dt, _ExecMode <> 起動モード.児童情報)
            Else
                ProcExcelNenkan(dt, _ExecMode = 起動モード.指導要録)
            End If
        End Using
    End Sub

    ''' <summary>Prints the shown grid, after the stamp boxes (検印) are chosen.</summary>
    Private Sub btnPrintIchiran_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintIchiran.Click
        Dim ans As DialogResult = DialogResult.Cancel
        Using f As New ComDialog.ComKenin
            f.ExecMode = ComDialog.ComKenin.起動モード.処理選択
            If _ExecMode = 起動モード.指導要録 Then
                f.PrintMode = ComDialog.ComKenin.印刷モード.学年
            Else
                f.PrintMode = ComDialog.ComKenin.印刷モード.児童単位
            End If
            ans = f.ShowDialog(Me)
        End Using
        If ans <> DialogResult.OK Then Exit Sub

        SetJD_INFO()
        ProcPrint()
    End Sub

    ''' <summary>The shown grid on landscape pages, headed by the screen, class and term, with the stamp boxes on the first page.</summary>
    Private Sub ProcPrint()
        Dim spread As ComSpread.ComSpread = ShownSpread()
        Dim sheet As SheetView = spread.ActiveSheet
        Dim gakiNm As String = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki
        sheet.PrintInfo.Header = Me.Title & Me.SubTitle & "　" & C_CL.D_CL_INFO.Nen.ToString() & "年" & C_CL.D_CL_INFO.Kumi & "組　" & gakiNm
        sheet.PrintInfo.Footer = "出力日:" & Date.Today.ToString("yyyy/MM/dd")
        sheet.PrintInfo.Orientation = PrintOrientation.Landscape
        AddHandler spread.PrintBackground, AddressOf Spread_PrintBackground
        Try
            spread.PrintSheet(0)
        Finally
            RemoveHandler spread.PrintBackground, AddressOf Spread_PrintBackground
        End Try
    End Sub

    ''' <summary>The stamp boxes chosen in ComKenin (S01 = count, S02..S06 = headings), right-aligned at the top of page 1.</summary>
    Private Sub Spread_PrintBackground(ByVal sender As Object, ByVal e As PrintBackgroundEventArgs)
        If e.PageNumber <> 1 Then Exit Sub
        Dim kenin As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(If(_ExecMode = 起動モード.指導要録, "KeninSido", "Kenin"))
        Dim count As Integer = CInt(Val(kenin.S01))
        If count <= 0 Then Exit Sub

        Using fnt As New Font("ＭＳ ゴシック", 7.75F, FontStyle.Regular, GraphicsUnit.Point)
            Using format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                Dim x As Integer = e.Rectangle.Right - KENIN_MARGIN_EX - KENIN_WIDTH_EX
                Dim y As Integer = e.Rectangle.Top + KENIN_Y_EX + 10
                For i As Integer = count To 1 Step -1
                    e.Graphics.DrawRectangle(Pens.Black, x, y, KENIN_WIDTH_EX, KENIN_T_HEIGHT_EX + KENIN_HEIGHT_EX)
                    e.Graphics.DrawLine(Pens.Black, x, y + KENIN_T_HEIGHT_EX, x + KENIN_WIDTH_EX, y + KENIN_T_HEIGHT_EX)
                    Dim heading As String = If(i <= 5, kenin.Value(i + 1), String.Empty)
                    e.Graphics.DrawString(heading, fnt, Brushes.Black, New RectangleF(x, y, KENIN_WIDTH_EX, KENIN_T_HEIGHT_EX), format)
                    x -= KENIN_WIDTH_EX
                Next
            End Using
        End Using
    End Sub

    ''' <summary>Excel take-out and read-back of the shown term's (or the year's) activities, notes and comment (D_JIDO_INFO); the screen is saved first and shown again after a read-back.</summary>
    Private Sub btnExcelRW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcelRW.Click
        If Not ProcExecute() Then Exit Sub

        Using rwSelect As New PRJ_ExcelReadWrite.F_ReadWriteSelect
            rwSelect.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.特別活動
            rwSelect.P_TCN = C_TCN
            rwSelect.P_CL = C_CL
            rwSelect.P_Gaki = G_Gaki
            If rwSelect.ShowDialog(Me) = DialogResult.OK AndAlso rwSelect.P_Result Then
                Call AllClearUndoRedo()
                ProcSearch(画面表示理由.再表示)
            End If
        End Using
    End Sub

    ''' <summary>The teacher edits the choices of the four activities; the lists are shown again (and saved with the screen).</summary>
    Private Sub btnKatsuEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKatsuEdit.Click
        SetJD_INFO()
        Using f As New F_KatsuEdit
            If f.ShowDialog(Me) = DialogResult.OK Then
                Call AllClearUndoRedo()
                ProcSearch(画面表示理由.再表示)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens the みまもりノート window for the pupil of the comment grid's active row (from the
    ''' activities tab: that row's pupil, on the comment tab); the chosen note is appended to the
    ''' overall comment by MimamoriNote_PasteMimamoriNote.
    ''' </summary>
    Private Sub btnPasteNote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPasteNote.Click
        If chkDisp.Checked Then Exit Sub
        If Not TabControl1.TabPages.Contains(TabPage2) Then Exit Sub

        If TabControl1.SelectedTab IsNot TabPage2 Then
            Dim activeRow As Integer = FpSpread1_Sheet1.ActiveRowIndex
            TabControl1.SelectedTab = TabPage2
            If activeRow > ROW_Title3 AndAlso activeRow < FpSpread3_Sheet1.RowCount Then
                FpSpread3.CustomSetActiveCell(activeRow, COL_TSyoken)
            End If
        End If

        Dim row As Integer = FpSpread3_Sheet1.ActiveRowIndex
        If row <= ROW_Title3 OrElse row >= FpSpread3_Sheet1.RowCount Then Exit Sub
        If FpSpread3_Sheet1.Cells(row, COL_TSyoken).Locked Then Exit Sub
        Dim tag As Object = FpSpread3_Sheet1.Cells(row, COL_JidoNm).Tag
        If tag Is Nothing Then Exit Sub

        ' The comment is appended to the stored text, so the grid (and an edit in progress) is kept first.
        SetJD_INFO()
        FpSpread3.EditMode = False

        Try
            _MimamoriPasteFlg = False
            If _MimamoriNote Is Nothing Then
                _MimamoriNote = New PRJ_MimamoriNote.F_Class
            End If
            With _MimamoriNote
                .P_DB = G_DB
                .P_TC_INFO = G_TC.D_TC_INFO
                .起動モード = PRJ_MimamoriNote.F_Class.起動モード種類.得点貼り付け
                .P_ClassId = G_ClassId
                .P_JidoId = tag.ToString()
                .ShowDialog(Me)
            End With
        Finally
            If _MimamoriNote IsNot Nothing Then
                _MimamoriNote.Dispose()
                _MimamoriNote = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Changes the sentence endings (である調 ⇔ です・ます調) of the shown notes (and the report
    ''' card's overall comment) of the active pupil or the whole class, then shows them again.
    ''' </summary>
    Private Sub btnWordChanged_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWordChanged.Click
        If chkDisp.Checked Then Exit Sub
        SetJD_INFO()

        Using f As New PRJ_Sido.F_EndWordChangedSettei
            If _ExecMode = 起動モード.指導要録 Then
                f.kidoMode = PRJ_Sido.F_EndWordChangedSettei.Mode.指導要録
            Else
                f.kidoMode = PRJ_Sido.F_EndWordChangedSettei.Mode.通知表
            End If
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            Call AllClearUndoRedo()
            Dim spread As ComSpread.ComSpread = ShownSpread()
            Dim activeTag As Object = Nothing
            If spread.ActiveSheet.ActiveRowIndex > ROW_Title3 AndAlso spread.ActiveSheet.ActiveRowIndex < spread.ActiveSheet.RowCount Then
                activeTag = spread.ActiveSheet.Cells(spread.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag
            End If

            Dim gakis As Integer() = If(G_Gaki <> 9, New Integer() {G_Gaki}, If(_Nenkan4, New Integer() {9}, New Integer() {1, 2, 3, 9}))
            For Each cls As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                If Not IsShown(cls) Then Continue For
                If f.Jido <> PRJ_Sido.F_PasteOption.児童.全員 AndAlso (activeTag Is Nothing OrElse cls.JidoId <> activeTag.ToString()) Then Continue For
                ' Transferred pupils' rows are read-only in the report card's term view.
                If _ExecMode = 起動モード.通知表 AndAlso G_Gaki <> 9 AndAlso cls.TenFlg = 1 Then Continue For

                For Each gaki As Integer In gakis
                    Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(gaki, cls.JidoId)
                    If String.IsNullOrEmpty(info.JidoId) Then Continue For
                    info.GkatsuM = ChangeEndWord(info.GkatsuM, f.changedDto)
                    info.JkatsuM = ChangeEndWord(info.JkatsuM, f.changedDto)
                    info.CkatsuM = ChangeEndWord(info.CkatsuM, f.changedDto)
                    info.GyojiM = ChangeEndWord(info.GyojiM, f.changedDto)
                    If _ExecMode = 起動モード.通知表 AndAlso G_Gaki <> 9 Then
                        info.TSyoken = ChangeEndWord(info.TSyoken, f.changedDto)
                    End If
                    C_CL.L_JD_INFO.SetData(info)
                Next
            Next
        End Using

        ProcSearch(画面表示理由.再表示)
    End Sub

    Private Shared Function ChangeEndWord(ByVal text As String, ByVal dto As PRJ_Sido.EndWordChangedDto) As String
        If String.IsNullOrEmpty(text) Then Return text
        Return New PRJ_Sido.EndWordChanged(text).getEndWordChanged(dto)
    End Function

#End Region

#Region "活動の選択肢の編集"

    ''' <summary>
    ''' The teacher's choices of the four activities (M_KOMOKU: name shown, short name stored), one
    ''' tab each. OK replaces the choices held by G_TC; the screen writes them when it saves.
    ''' </summary>
    Private Class F_KatsuEdit
        Inherits ComControl.ComHimaSubFormA

        Private Shared ReadOnly KBN As Integer() = {ComTeacher.TC_KOMOKU.KBN_GKATSU, ComTeacher.TC_KOMOKU.KBN_JKATSU,
                                                    ComTeacher.TC_KOMOKU.KBN_CKATSU, ComTeacher.TC_KOMOKU.KBN_GYOJI}
        Private ReadOnly _grids As New List(Of DataGridView)

        Public Sub New()
            Dim tabs As New TabControl With {.Location = New Point(4, 40), .Size = New Size(492, 300)}
            For i As Integer = 0 To KBN.Length - 1
                Dim page As New TabPage(KATSU_NAME(i))
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = True, .AllowUserToDeleteRows = True,
                                                   .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .RowHeadersWidth = 30}
                grid.Columns.Add("KomokuNm", "選択肢")
                grid.Columns.Add("KomokuRk", "略称（記録される文字）")
                Dim kbn_ As Integer = KBN(i)
                For Each k As ComTeacher.TC_KOMOKU In G_TC.L_TC_KOMOKU.LIST.Where(Function(x) x.KomokuKbn = kbn_).OrderBy(Function(x) x.Sort)
                    grid.Rows.Add(k.KomokuNm, k.KomokuRk)
                Next
                page.Controls.Add(grid)
                tabs.TabPages.Add(page)
                _grids.Add(grid)
            Next
            Controls.Add(tabs)
            pnlBottom.Location = New Point(4, 346)
            pnlBottom.Size = New Size(492, 63)
            btnOK.Location = New Point(125, 15)
            btnClose.Location = New Point(255, 15)
            ClientSize = New Size(500, 413)
            TitleString = "活動の選択肢の編集"
        End Sub

        ''' <summary>Rows without a choice are dropped; a blank short name stores the choice itself.</summary>
        Protected Overrides Function OnOkButton() As Boolean
            Dim list As New List(Of ComTeacher.TC_KOMOKU)
            For i As Integer = 0 To KBN.Length - 1
                _grids(i).EndEdit()
                Dim sort As Integer = 0
                For Each r As DataGridViewRow In _grids(i).Rows
                    If r.IsNewRow Then Continue For
                    Dim nm As String = Convert.ToString(r.Cells(0).Value).Trim()
                    If nm.Length = 0 Then Continue For
                    sort += 1
                    list.Add(New ComTeacher.TC_KOMOKU With {.TeacherId = G_TC.TeacherId, .KomokuKbn = KBN(i), .Sort = sort,
                                                            .KomokuNm = nm, .KomokuRk = Convert.ToString(r.Cells(1).Value).Trim()})
                Next
            Next
            G_TC.L_TC_KOMOKU.LIST = list
            Return True
        End Function
    End Class

#End Region

End Class
