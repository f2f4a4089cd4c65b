' Provides a dialog for renaming subjects and, unless a print-default setting hides the arrow
' buttons, reordering them in a grid. On load, ProcInit picks the mode and calls ProcSearch, which
' builds the grid and then fills one row per run of consecutive displayed items that share a
' subject code; that code is kept in the Tag of the second column. The up and down buttons swap
' adjacent rows through ChangeSubject. On OK, SetTC_GAKUSYU_YOSU_SAVE writes each row's edited
' name and position back to the in-memory items in C_TCN. ProcExecute then saves those items to
' the database in one transaction.
Option Explicit On

Imports System.Data.SqlClient
Imports ComShare
Imports ComShare.CS
Imports ComDB
Imports ComDB.DBGlobal
Imports ComTeacher
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComSpread

Public Class F_SubjectSettei
    Inherits ComControl.ComHimaSubFormA

    '***独自項目********************************************************
    Private _LoadFlg As Boolean = False
    ''' <summary>
    ''' Set by ProcInit from the print-default setting; when True the up and down buttons are
    ''' hidden, so only names can be changed.
    ''' </summary>
    Private _Mimenix As Boolean = False
    '固定行列
    Private ReadOnly ROW_Title As Integer = 0

    ''' <summary>
    ''' Column 0 holds the row number, column 1 shows the subject name and carries the subject code
    ''' in its Tag, and column 2 holds the name the user edits and that is saved.
    ''' </summary>
    Private ReadOnly COL_RenNo As Integer = 0
    Private ReadOnly COL_SubjectCd As Integer = 1
    Private ReadOnly COL_SubjectNm As Integer = 2

    'カラー
    Private ReadOnly CLR_Header As Color = Color.FromArgb(245, 240, 220)
    ''' <summary>
    ''' Same RGB as CLR_Header, so the header row and the non-editable detail cells share one
    ''' colour.
    ''' </summary>
    Private ReadOnly CLR_Usucha As Color = Color.FromArgb(245, 240, 220)

    ''' <summary>
    ''' Must be assigned before the form loads, because ProcSearch, DetailCellSetInfo and the save
    ''' path all read its item list without a null check.
    ''' </summary>
    Public Property C_TCN As ComTeacher.TCN = Nothing

    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            _LoadFlg = True
            '初期処理
            Call ProcInit()

        Finally
            ' Runs in Finally, so the flag is cleared even if initialisation throws.
            _LoadFlg = False

        End Try
    End Sub

    ''' <summary>
    ''' 上下ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnUpDown_Click(sender As System.Object, e As System.EventArgs) Handles btnUp.Click, btnDown.Click

        Try

            '選択行番号
            Dim intSelectRow As Integer = Me.FpSpread1.GetSelectRow()
            ' GetSelectRow returns -1 when no row is selected, and then nothing is moved.
            If intSelectRow = -1 Then Exit Sub

            Dim intRow1 As Integer = 0 '上行
            Dim intRow2 As Integer = 0 '下行

            Select Case DirectCast(sender, ComControl.ComButton).Name
                Case Me.btnUp.Name
                    ' With the title in row 0, pressing up on row 3 swaps rows 2 and 3, while row
                    ' 1 is rejected by the check below because it is already the top data row.
                    intRow1 = intSelectRow - 1
                    intRow2 = intSelectRow
                    'タイトル行の場合は処理しない
                    If intRow2 <= Me.ROW_Title + 1 Then Exit Sub

                Case Me.btnDown.Name
                    intRow1 = intSelectRow
                    ' With 4 data rows the RowCount is 5, so pressing down on row 4 hits 4 >= 4
                    ' and exits; rows below 1 are rejected too.
                    intRow2 = intSelectRow + 1
                    '最終行の場合は処理しない
                    If intRow1 < Me.ROW_Title + 1 OrElse _
                       intRow1 >= Me.FpSpread1_Sheet1.RowCount - 1 Then
                        Exit Sub
                    End If

            End Select

            '教科コードと教科名の入替
            Call ChangeSubject(intRow1, intRow2)

            '選択行を移動
            Select Case DirectCast(sender, ComControl.ComButton).Name
                Case Me.btnUp.Name
                    ' The selection moves with the subject, so repeated presses keep moving the
                    ' same subject.
                    Me.FpSpread1_Sheet1.ActiveRowIndex = intRow1

                Case Me.btnDown.Name
                    Me.FpSpread1_Sheet1.ActiveRowIndex = intRow2

            End Select

        Finally
            ' Finally also runs after the early Exit Sub paths, so focus returns to the grid in
            ' every case.
            Me.FpSpread1.Focus()

        End Try

    End Sub

    ''' <summary>
    ''' OKボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean
        '更新処理
        If ProcExecute() = False Then Return False

        ' ProcExecute either returns True after committing or rethrows, so reaching this line
        ' means the save succeeded.
        Return True
    End Function

#Region " メイン処理 "

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcInit()

        '表示設定
        Dim tcHim As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        ' The setting is read from the print default registered under "F_KoumuSettei"; only the
        ' value "4" switches to name-only mode.
        If tcHim.S01 = "4" Then
            _Mimenix = True
            Me.TitleString = "教科名の編集"
            Me.pnlFnc1.Title = "教科名を編集します。"
            Me.btnUp.Visible = False
            Me.btnDown.Visible = False
        Else
            _Mimenix = False
            Me.TitleString = "教科名・並び順"
            Me.pnlFnc1.Title = "教科名と並びを編集します。" & vbCrLf & "▲▼ボタンで教科を並び替えてください。"
            Me.btnUp.Visible = True
            Me.btnDown.Visible = True
        End If

        '検索処理
        Call ProcSearch()

    End Sub

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcSearch()

        'スプレッド初期処理
        Call Me.ResetSpread()

        '列設定情報
        Call Me.HeaderCellSetInfo()
        ' DetailCellSetInfo sizes the grid from the same item list that the loop below walks, so
        ' the two loops must select rows identically, or rows go unfilled or out of range.
        Call Me.DetailCellSetInfo()

        Dim intRow As Integer = Me.ROW_Title + 1
        Dim strSubjectCd As String = String.Empty

        ' Only items with HyojiFlg 1 get rows, and a new row starts only when the code differs
        ' from the previous displayed item, so codes 1,1,2,1 produce three rows: 1, 2, 1.
        For Each tcGakuItem As TC_GAKUSYU_YOSU_SAVE In Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(GL.G_Gaki)
            If CInt(tcGakuItem.HyojiFlg) = 1 Then
                '表示フラグがTrueの場合
                If strSubjectCd <> gfncEmptyCnvInt(tcGakuItem.SubjectCd) Then
                    Dim blnHyoji As Boolean = True
                    If GL.G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分.本校) Then
                        blnHyoji = Not String.IsNullOrEmpty(G_TC.L_TC_SENKA.FindData(GL.G_Nen, tcGakuItem.SubjectCd).TeacherId)
                    End If

                    '教科名
                    Me.FpSpread1_Sheet1.Cells(intRow, COL_SubjectCd).Value = tcGakuItem.SubjectNm
                    ' The Tag carries the subject code; ChangeSubject swaps it and
                    ' SetTC_GAKUSYU_YOSU_SAVE reads it to find the items to update.
                    Me.FpSpread1_Sheet1.Cells(intRow, COL_SubjectCd).Tag = gfncEmptyCnvInt(tcGakuItem.SubjectCd)
                    '教科名（未加工）
                    Me.FpSpread1_Sheet1.Cells(intRow, COL_SubjectNm).Value = tcGakuItem.SubjectNmDef1
                    intRow += 1
                End If
                ' Updated only for displayed items, so hidden items between two displayed items
                ' with the same code do not split them into two rows.
                strSubjectCd = gfncEmptyCnvInt(tcGakuItem.SubjectCd)
            End If
        Next

        '罫線の設定
        Me.FpSpread1.CustomCellSetLineOnly(Me.ROW_Title + 1, Me.COL_RenNo, Me.FpSpread1_Sheet1.RowCount - 1, Me.COL_SubjectNm, Color.Black, 1, False, False, True, False)
        ' Draws lines over the detail range first, then draws the last row again with different
        ' side flags.
        Me.FpSpread1.CustomCellSetLineOnly(Me.FpSpread1_Sheet1.RowCount - 1, Me.COL_RenNo, Me.FpSpread1_Sheet1.RowCount - 1, Me.COL_SubjectNm, Color.Black, 1, False, False, False, True)
        Me.FpSpread1.CustomSaveBackColorAll()

        '初期カーソル位置(左上)
        Me.FpSpread1.CustomSetLeftTopCell(True)

        '編集するセル
        Me.FpSpread1.Focus()

    End Sub

    ''' <summary>
    ''' Copies the grid into the in-memory items before connecting, so both database updates see the
    ''' edited names and order. On failure it rolls back and rethrows, and it always disconnects.
    ''' </summary>
    Private Function ProcExecute() As Boolean
    
        Call SetTC_GAKUSYU_YOSU_SAVE()

        Try
            '接続
            G_DB.Connect()
            Try
                '更新開始
                G_DB.BeginTransaction()
                '更新処理
                Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.updateM_GAKUSYU_YOSU_SAVE()
                '題名設定ファイル更新
                Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.updateM_GAKUSYU_YOSU_SUBJECT_SAVE()

                '更新終了
                G_DB.Commit()

                Return True

            Catch ex As Exception
                'ロールバック
                G_DB.RollBack()
                ' Rethrowing sends the error on to the caller, so the form gets no False result
                ' for a database failure.
                Throw
            End Try

        Finally
            'クローズ
            G_DB.DisConnect(True)
        End Try

    End Function

#End Region

#Region " スプレッド処理 "

    ''' <summary>
    ''' スプレッド初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSpread()

        '共通項目設定
        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        Me.FpSpread1.InterfaceRenderer = Nothing
        Me.FpSpread1.BorderCollapse = BorderCollapse.Collapse
        Me.FpSpread1.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
        Me.FpSpread1.RowSplitBoxPolicy = SplitBoxPolicy.Never
        ' EditModePermanent keeps the grid cells in edit mode.
        Me.FpSpread1.EditModePermanent = True

        '行列数
        Me.FpSpread1_Sheet1.RowCount = Me.ROW_Title + 1

    End Sub

    ''' <summary>
    ''' スプレッド項目設定（見出し）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfo()

        Dim intR As Integer

        ' Runs once, for the title row only, styling every column of it.
        For intR = Me.ROW_Title To Me.ROW_Title
            Dim intC As Integer

            For intC = 0 To Me.FpSpread1_Sheet1.ColumnCount - 1

                Me.FpSpread1.CustomCellSetText(intR, intC, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, _
                                     FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 9.75F, _
                                     FontStyle.Regular, ImeMode.Hiragana, True, False)

                Me.FpSpread1_Sheet1.Cells(intR, intC).BackColor = Me.CLR_Header

            Next
        Next

    End Sub

    ''' <summary>
    ''' スプレッド項目設定（詳細）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetailCellSetInfo()

        Dim intCount As Integer = 0
        Dim strSubjectCd As String = String.Empty

        ' Mirrors the filling loop in ProcSearch, but only counts rows; for example, 3 separate
        ' runs of codes give a RowCount of 1 + 3 = 4.
        For Each tcGakuItem As TC_GAKUSYU_YOSU_SAVE In Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(GL.G_Gaki)
            If CInt(tcGakuItem.HyojiFlg) = 1 Then
                '表示フラグがTrueの場合
                If strSubjectCd <> gfncEmptyCnvInt(tcGakuItem.SubjectCd) Then
                    Dim blnHyoji As Boolean = True
                    If GL.G_TeacherKbn = InputCharTypeExtend.ToID(clsCst.先生区分.本校) Then
                        blnHyoji = Not String.IsNullOrEmpty(G_TC.L_TC_SENKA.FindData(GL.G_Nen, tcGakuItem.SubjectCd).TeacherId)
                    End If
                    intCount += 1
                End If
                strSubjectCd = gfncEmptyCnvInt(tcGakuItem.SubjectCd)
            End If
        Next

        '行数を設定
        Me.FpSpread1_Sheet1.RowCount = Me.ROW_Title + 1 + intCount

        '編集可能項目設定
        Dim intR As Integer
        ' Row 0 is left alone here because HeaderCellSetInfo has already styled it.
        For intR = Me.ROW_Title + 1 To Me.FpSpread1_Sheet1.RowCount - 1

            Dim intC As Integer
            For intC = 0 To Me.FpSpread1_Sheet1.ColumnCount - 1

                Select Case intC
                    Case Me.COL_RenNo
                        Me.FpSpread1.CustomCellSetText(intR, intC, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, _
                                       FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.75F, _
                                       FontStyle.Regular, ImeMode.Hiragana, True, False)
                        '選択不可の色
                        Me.FpSpread1_Sheet1.Cells(intR, intC).BackColor = Me.CLR_Usucha

                    Case Me.COL_SubjectCd
                        Me.FpSpread1.CustomCellSetText(intR, intC, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                                       FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.75F, _
                                       FontStyle.Regular, ImeMode.Hiragana, True, False)
                        '選択不可の色
                        Me.FpSpread1_Sheet1.Cells(intR, intC).BackColor = Me.CLR_Usucha


                    Case Me.COL_SubjectNm
                        Me.FpSpread1.CustomCellSetText(intR, intC, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, _
                                       FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.75F, _
                                       FontStyle.Regular, ImeMode.Hiragana, False, True, 4000)

                        ' Puts the edit cursor at the end of the existing text when a name cell
                        ' gets focus.
                        DirectCast(Me.FpSpread1_Sheet1.Cells(intR, intC).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End

                End Select

                '行の高さ設定
                Me.FpSpread1_Sheet1.Rows(intR).Height = 23

            Next

            '行番号表示
            Me.FpSpread1_Sheet1.Cells(intR, Me.COL_RenNo).Value = intR.ToString

        Next

    End Sub

#End Region

#Region " クリック処理 "

    ''' <summary>
    ''' 教科コードと教科名の入替
    ''' </summary>
    ''' <param name="intRow1">対象行１</param>
    ''' <param name="intRow2">対象行２</param>
    ''' <remarks></remarks>
    Private Sub ChangeSubject(ByVal intRow1 As Integer, ByVal intRow2 As Integer)

        '置き場
        Dim strSubjectCd1 As String = Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_SubjectCd).Text
        ' Tag.ToString needs every data row's Tag to have been set by ProcSearch.
        Dim strSubjectCd4 As String = Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_SubjectCd).Tag.ToString
        Dim strSubjectNm As String = Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_SubjectNm).Text

        '対象入替
        Dim strSubjectCd2 As String = Me.FpSpread1_Sheet1.Cells(intRow2, Me.COL_SubjectCd).Text
        Dim strSubjectCd5 As String = Me.FpSpread1_Sheet1.Cells(intRow2, Me.COL_SubjectCd).Tag.ToString
        Dim strSubjectNmN As String = Me.FpSpread1_Sheet1.Cells(intRow2, Me.COL_SubjectNm).Text

        ' Writes to Value what was read from Text. Name, code Tag and edited name move together,
        ' so a row's code always matches its shown subject.
        Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_SubjectCd).Value = strSubjectCd2
        Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_SubjectCd).Tag = strSubjectCd5
        Me.FpSpread1_Sheet1.Cells(intRow1, Me.COL_SubjectNm).Value = strSubjectNmN

        Me.FpSpread1_Sheet1.Cells(intRow2, Me.COL_SubjectCd).Value = strSubjectCd1
        Me.FpSpread1_Sheet1.Cells(intRow2, Me.COL_SubjectCd).Tag = strSubjectCd4
        Me.FpSpread1_Sheet1.Cells(intRow2, Me.COL_SubjectNm).Value = strSubjectNm

    End Sub

#End Region

#Region " スプレッドの情報を保存 "

    ''' <summary>
    ''' 学習要素情報セット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTC_GAKUSYU_YOSU_SAVE()
        '先頭カーソル
        Dim intRow As Integer = Me.ROW_Title + 1
        Dim strSubjectCd As String = ""

        For intR As Integer = intRow To Me.FpSpread1_Sheet1.RowCount - 1
            '教科コード
            strSubjectCd = Me.FpSpread1_Sheet1.Cells(intR, Me.COL_SubjectCd).Tag.ToString
            ' CInt needs the Tag to hold a numeric string; every item in the current term with
            ' that code gets the same name and sort value.
            For Each tcGakuItem As TC_GAKUSYU_YOSU_SAVE In Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(GL.G_Gaki, CInt(strSubjectCd))
                '教科題名設定
                tcGakuItem.SubjectNmDef1 = Me.FpSpread1_Sheet1.Cells(intR, Me.COL_SubjectNm).Text
                ' With ROW_Title 0, a subject moved to row 2 gets KyokaSort 2.
                tcGakuItem.KyokaSort = intR - ROW_Title
                Me.C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.SetData(tcGakuItem)
            Next
        Next
    End Sub

#End Region

End Class
