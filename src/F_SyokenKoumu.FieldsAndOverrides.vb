' Handles a grid (FpSpread1) where remarks are entered per child, and adjusts its behaviour by
' launch mode (_ExecMode) and by DataType. Comments pasted from the watch-note form and phrases
' pasted from the phrase dialog are written into the active cell. For watch-note pastes, the
' record in the matching in-memory list is updated with SetData before the same value is echoed
' into the grid. Option and checkbox handlers call SetJD_INFO, and sometimes clear undo history,
' before ProcSearch redisplays the grid; _LoadFlag makes several of them return early during
' programmatic changes. Excel output picks a writer from the S01 print setting, and close and
' class reload both defer to ProcExecute.
Imports PRJ_Ayumi
Imports PRJ_MimamoriNote
Imports PRJ_DotokuInput
Imports ComDialog
Imports ComBase
Imports ComControl
Imports ComClass
Imports ComShare.CS
Imports ComShare.GL
Imports ComDB.DBGlobal
Imports ComTeacher

''' <summary>
''' 所見画面(F_SyokenKoumu)
''' </summary>
Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC


#Region "■メンバー変数定義欄"

    '==========================================================================================
    '   【注意】 メンバー変数は、_(アンダースコア)から始まる変数名 と決めて下さい。
    '==========================================================================================
    ''' <summary>起動モード（指導要録・通知表）</summary>
    Private _ExecMode As 起動モード = 起動モード.通知表
    Public Property ItemType As Integer = 0
    ''' <summary>見守りノート</summary>
    Private WithEvents _MimamoriNote As New PRJ_MimamoriNote.F_Class

    ''' <summary>
    ''' Set to True after a watch-note comment has been pasted, in either launch mode; nothing in
    ''' this part resets it.
    ''' </summary>
    Private _MimamoriPasteFlg As Boolean = False

    ''' <summary>
    ''' Passed to both MakeExcel writers in OnExcelButton, so they work through this one instance.
    ''' </summary>
    Private XlsCreator1 As New ComControl.ComExcel

    ''' <summary>
    ''' Workbook file names, one per output format; the SE one is the older .xls format while the
    ''' others are .xlsx.
    ''' </summary>
    Private ReadOnly EXL_TMP_FILE_C4 As String = "総合所見.xlsx"

    Private ReadOnly EXL_TMP_FILE As String = "所見(通知表).xlsx"
    Private ReadOnly EXL_TMP_FILE_ALL As String = "所見(通知表_全学期).xlsx"
    Private ReadOnly EXL_TMP_FILE_SE As String = "総合所見（SE）.xls"
    Private ReadOnly EXL_TMP_FILE_T As String = "所見入力（Te-Comp@ss）.xlsx"

    Private ReadOnly COL_Count As Integer = 6

    ''' <summary>
    ''' Background shades as RGB; the TenFlg shade is darker than the alternating-row shade.
    ''' </summary>
    Private ReadOnly CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private ReadOnly CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)

    ''' <summary>
    ''' The header back colour comes from the shared Color_強調タイトルベース constant rather than a literal.
    ''' </summary>
    Private ReadOnly CLR_HeaderB As Color = Color_強調タイトルベース
    Private ReadOnly CLR_HeaderF As Color = Color.FromArgb(110, 90, 75)
    Private ReadOnly CLR_Row2 As Color = Color.FromArgb(247, 247, 240)
    ''' <summary>
    ''' Two grey shades, the second slightly darker than the first.
    ''' </summary>
    Private ReadOnly CLR_ReadOnly1 As Color = Color.FromArgb(240, 240, 240)
    Private ReadOnly CLR_ReadOnly2 As Color = Color.FromArgb(230, 230, 230)

    ''' <summary>
    ''' Mirror rdbDisp1 and rdbDisp2 and are always assigned as a pair. _DISP1 is forced back to
    ''' True when G_Gaki is 9 or when rdbGaiInput1 is checked.
    ''' </summary>
    Private _DISP1 As Boolean = True
    Private _DISP2 As Boolean = False

    ''外国語活動観点
    Private _G3KANTEN As Boolean = True

    ''' <summary>
    ''' 1-based row and column positions; this first set puts the linking number, year, class, roll
    ''' number and name in columns 1 to 5.
    ''' </summary>
    Private ReadOnly E_ROW_Title As Integer = 1
    Private ReadOnly E_COL_RenkeiNo As Integer = 1
    Private ReadOnly E_COL_Nen As Integer = 2
    Private ReadOnly E_COL_Kumi As Integer = 3
    Private ReadOnly E_COL_MeiboNo As Integer = 4
    Private ReadOnly E_COL_JidoNm As Integer = 5

    ''' <summary>
    ''' Column positions for the _SE_TSU layout, where year comes first and the name is in column 5.
    ''' </summary>
    Private ReadOnly E_COL_NEN_SE_TSU As Integer = 1
    Private ReadOnly E_COL_KUMI_SE_TSU As Integer = 2
    Private ReadOnly E_COL_SYUSEKI_SE_TSU As Integer = 3
    Private ReadOnly E_COL_JIDONO_SE_TSU As Integer = 4
    Private ReadOnly E_COL_NAME_SE_TSU As Integer = 5

    ''' <summary>
    ''' Column positions for the _SE_SI layout, which adds a leading year column and so runs to
    ''' column 6 with a different order.
    ''' </summary>
    Private ReadOnly E_COL_NENDO_SE_SI As Integer = 1
    Private ReadOnly E_COL_JIDONO_SE_SI As Integer = 2
    Private ReadOnly E_COL_NEN_SE_SI As Integer = 3
    Private ReadOnly E_COL_KUMI_SE_SI As Integer = 4
    Private ReadOnly E_COL_SYUSEKI_SE_SI As Integer = 5
    Private ReadOnly E_COL_NAME_SE_SI As Integer = 6

#End Region

#Region "■コントロールの配置"

#End Region


#Region "■フォームイベント"

    ''' <summary>
    ''' 見守りノートの特定項目貼り付けイベント
    ''' </summary>
    Private Sub MimamoriNote_PasteMimamoriNote(ByVal Contents As ComClass.JD_MIMAMORI) Handles _MimamoriNote.PasteMimamoriNote
        ' A paste with no contents is ignored, and no record or grid cell is touched.
        If Contents Is Nothing Then
            Exit Sub
        End If

        ' SetJD_INFO runs before the record is read, so the FindData calls below see whatever it
        ' has written.
        SetJD_INFO()

        ' 指導要録の場合
        If _ExecMode = 起動モード.指導要録 Then
            ' In this mode the key order is (term, child); the report-card branch below calls
            ' FindData with (child, term).
            Dim clsJdInfo As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, Contents.JidoId)
            ' The child and term keys are assigned explicitly, so the record handed to SetData
            ' carries them whatever FindData returned.
            clsJdInfo.JidoId = Contents.JidoId
            clsJdInfo.Gaki = G_Gaki

            ' Each data type maps to one text field. PasteJidoInfo gets that field's current value
            ' plus the pasted comment, and its result replaces the field.
            Select Case DataType
                Case データ種別.総合所見
                    clsJdInfo.Syoken = PasteJidoInfo(clsJdInfo.Syoken, Contents.Comment, String.Empty, String.Empty)
                Case データ種別.総合的な学習の記録
                    clsJdInfo.SHyouka = PasteJidoInfo(clsJdInfo.SHyouka, Contents.Comment, String.Empty, String.Empty)

                Case データ種別.外国語活動
                    ' In viewpoint mode the active column decides which of three fields receives
                    ' the comment; any other column leaves the record unchanged, but SetData still
                    ' runs.
                    If GetGaikokugoType() = EnumGaikokugoType.観点 Then
                        Dim col As Integer = FpSpread1_Sheet1.ActiveColumnIndex
                        If col = GetGaikokugoCol(EnumGaikokugoCol.観点１) Then
                            clsJdInfo.GKatsudo = PasteJidoInfo(clsJdInfo.GKatsudo, Contents.Comment, String.Empty, String.Empty)
                        ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点２) Then
                            clsJdInfo.GKanten = PasteJidoInfo(clsJdInfo.GKanten, Contents.Comment, String.Empty, String.Empty)
                        ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点３) Then
                            clsJdInfo.GHyouka = PasteJidoInfo(clsJdInfo.GHyouka, Contents.Comment, String.Empty, String.Empty)
                        End If
                    Else
                        Dim col As Integer = FpSpread1_Sheet1.ActiveColumnIndex
                        If col = GetGaikokugoCol(EnumGaikokugoCol.所見) Then
                            clsJdInfo.GSyoken = PasteJidoInfo(clsJdInfo.GSyoken, Contents.Comment, String.Empty, String.Empty)
                        End If
                    End If

                Case データ種別.道徳
                    clsJdInfo.DotokuSyoken = PasteJidoInfo(clsJdInfo.DotokuSyoken, Contents.Comment, String.Empty, String.Empty)
            End Select

            ' The list is updated before the grid, so both hold the same text once the second
            ' switch has run.
            C_CL.L_JD_INFO.SetData(clsJdInfo)

            ' The second switch copies the stored value back to the grid. Total learning always
            ' targets column 7, so with the cursor in column 5 the text still lands in column 7.
            Select Case DataType
                Case データ種別.総合所見
                    FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdInfo.Syoken)
                Case データ種別.総合的な学習の記録
                    FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, 7, clsJdInfo.SHyouka)
                Case データ種別.外国語活動
                    If GetGaikokugoType() = EnumGaikokugoType.観点 Then
                        Dim col As Integer = FpSpread1_Sheet1.ActiveColumnIndex
                        If col = GetGaikokugoCol(EnumGaikokugoCol.観点１) Then
                            FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点１), clsJdInfo.GKatsudo)
                        ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点２) Then
                            FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点２), clsJdInfo.GKanten)
                        ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点３) Then
                            FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点３), clsJdInfo.GHyouka)
                        End If
                    Else
                        ' Outside viewpoint mode the remarks column is written even when the
                        ' cursor was elsewhere; in that case GSyoken was not changed above, and
                        ' its old value is simply rewritten.
                        FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見), clsJdInfo.GSyoken)
                    End If
                Case データ種別.道徳
                    FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdInfo.DotokuSyoken)
            End Select

            _MimamoriPasteFlg = True

        Else
            ' Report-card branch: same pattern against the L_JD_AYUMI_JIDO list, with the key
            ' arguments in (child, term) order.
            Dim clsJdAyumi As ComClass.JD_AYUMI_JIDO = C_CL.L_JD_AYUMI_JIDO.FindData(Contents.JidoId, G_Gaki)
            clsJdAyumi.JidoId = Contents.JidoId
            clsJdAyumi.Gaki = G_Gaki

            Select Case DataType
                Case データ種別.総合所見
                    clsJdAyumi.Syoken = PasteJidoInfo(clsJdAyumi.Syoken, Contents.Comment, String.Empty, String.Empty)
                Case データ種別.総合的な学習の記録
                    clsJdAyumi.SHyouka = PasteJidoInfo(clsJdAyumi.SHyouka, Contents.Comment, String.Empty, String.Empty)
                Case データ種別.外国語活動
                    Select Case GetGaikokugoType()
                        ' Unlike the guidance branch, the 観点補助簿 type also routes by column here.
                        ' Any other type writes LSyoken without checking the active column.
                        Case EnumGaikokugoType.観点, EnumGaikokugoType.観点補助簿
                            Dim col As Integer = FpSpread1_Sheet1.ActiveColumnIndex
                            If col = GetGaikokugoCol(EnumGaikokugoCol.観点１) Then
                                clsJdAyumi.Language = PasteJidoInfo(clsJdAyumi.Language, Contents.Comment, String.Empty, String.Empty)
                            ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点２) Then
                                clsJdAyumi.LKanten = PasteJidoInfo(clsJdAyumi.LKanten, Contents.Comment, String.Empty, String.Empty)
                            ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点３) Then
                                clsJdAyumi.LHyouka = PasteJidoInfo(clsJdAyumi.LHyouka, Contents.Comment, String.Empty, String.Empty)
                            End If
                        Case Else
                            clsJdAyumi.LSyoken = PasteJidoInfo(clsJdAyumi.LSyoken, Contents.Comment, String.Empty, String.Empty)
                    End Select
                Case データ種別.道徳
                    clsJdAyumi.DotokuSyoken = PasteJidoInfo(clsJdAyumi.DotokuSyoken, Contents.Comment, String.Empty, String.Empty)
            End Select

            C_CL.L_JD_AYUMI_JIDO.SetData(clsJdAyumi)

            Select Case DataType
                Case データ種別.総合所見
                    FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdAyumi.Syoken)
                Case データ種別.総合的な学習の記録
                    ' With display option 1 the total-learning text always goes to column 7;
                    ' otherwise it goes to the active column.
                    If _DISP1 Then
                        FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, 7, clsJdAyumi.SHyouka)
                    Else
                        FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdAyumi.SHyouka)
                    End If
                Case データ種別.外国語活動
                    Select Case GetGaikokugoType()
                        Case EnumGaikokugoType.観点, EnumGaikokugoType.観点補助簿
                            Dim col As Integer = FpSpread1_Sheet1.ActiveColumnIndex
                            If col = GetGaikokugoCol(EnumGaikokugoCol.観点１) Then
                                ' Writes to the active column, which here equals the matched
                                ' viewpoint column, so this matches the guidance branch's explicit
                                ' GetGaikokugoCol target.
                                FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdAyumi.Language)
                            ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点２) Then
                                FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdAyumi.LKanten)
                            ElseIf col = GetGaikokugoCol(EnumGaikokugoCol.観点３) Then
                                FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdAyumi.LHyouka)
                            End If
                        Case Else
                            FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdAyumi.LSyoken)
                    End Select
                Case データ種別.道徳
                    FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, clsJdAyumi.DotokuSyoken)
            End Select

            _MimamoriPasteFlg = True
        End If

    End Sub
    ''' <summary>
    ''' 自動文例の貼り付けイベント
    ''' </summary>
    Private Sub JidoBunrei_PasteBunreiText(ByVal strPasteText As String) Handles _JidoBunrei.PasteBunreiText

        ' In the display-2 view of foreign-language data, only the remarks column accepts phrases;
        ' other columns drop the paste.
        If _DISP1 = False Then
            If DataType = データ種別.外国語活動 Then
                If FpSpread1.ActiveSheet.ActiveColumnIndex <> GetGaikokugoCol(EnumGaikokugoCol.所見) Then
                    Return
                End If
            End If
        End If


        ' The active cell must use CustomTextCellType, since DirectCast throws for any other cell
        ' type. Read-only cells drop the paste.
        Dim ctJidoBunrei As ComSpread.CustomTextCellType = DirectCast(FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex).CellType, ComSpread.CustomTextCellType)
        If ctJidoBunrei.ReadOnly = True Then
            Return
        End If

        ' The phrase is appended to the end of the cell's current text, not inserted at a caret:
        ' "abc" plus "def" becomes "abcdef".
        FpSpread1.SetValue(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex, FpSpread1_Sheet1.ActiveCell.Text & strPasteText)

        ' SetMeyasu runs after every accepted phrase paste, but not after watch-note pastes.
        SetMeyasu()
    End Sub
#End Region

#Region "■コントロールイベント"

    Public Sub New()

        InitializeComponent()
    End Sub

#End Region

#Region "■棒線データ設定、値格納"

    ''' <summary>
    ''' The result of ProcExecute is returned as this hook's go-ahead value; closing the form uses
    ''' the same call.
    ''' </summary>
    Protected Overrides Function OnPreClassDataReload() As Boolean

        Return ProcExecute()
    End Function

    Protected Overrides Sub OnPostClassDataReload()
        ' After a class reload, only the moral-education data type notifies _DotokuAyumi, and only
        ' if that object exists.
        If DataType = データ種別.道徳 Then
            If _DotokuAyumi IsNot Nothing Then
                _DotokuAyumi.ChangedClass()
            End If
        End If
    End Sub
#End Region

#Region "■画面固有の処理"
    ''' <summary>
    ''' SetJD_INFO runs before every term change, and the hook always answers True.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        SetJD_INFO()
        Return True
    End Function

    Protected Overrides Sub OnPostGakiChanged()
        ' For G_Gaki 9, display option 1 is forced and the term panel is hidden. _LoadFlag is
        ' raised around the radio change so rdbDisp_CheckedChanged returns without re-searching.
        If G_Gaki = 9 Then
            _LoadFlag = True

            rdbDisp1.Checked = True
            pnlGaki.Visible = False
            _DISP1 = True
            _DISP2 = False
            _LoadFlag = False
        Else
            ' For other terms, foreign-language data shows the term panel only when rdbGaiInput1
            ' is unchecked.
            If DataType = データ種別.外国語活動 Then
                If Me.rdbGaiInput1.Checked = True Then
                    pnlGaki.Visible = False
                Else
                    pnlGaki.Visible = True
                End If
            End If
        End If
    End Sub
    Private Sub chkDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisp.CheckedChanged
        If _LoadFlag Then Return

        ' Undo history is cleared before ControlSpread rebuilds the grid layout.
        Me.AllClearUndoRedo()

        ControlSpread()


        ' 指導要録の場合
        If _ExecMode = 起動モード.指導要録 Then
            ' In guidance-record mode the grid is left as ControlSpread set it, with no colour
            ' reset.
            Exit Sub
        End If


        Dim cursor_row As Integer
        Dim cursor_col As Integer

        Dim clsMeisai As ComClass.JD_BASE


        ' 表示列数（メイン見出し行を考慮）
        cursor_row = FpSpread1_Sheet1.FrozenRowCount
        ' Every cell below the frozen rows and right of the frozen columns gets its default back
        ' colour; with 2 frozen rows and 10 rows, rows 2 to 9 are reset.
        Do While cursor_row <= FpSpread1_Sheet1.RowCount - 1

            clsMeisai = DirectCast(FpSpread1_Sheet1.Cells(cursor_row, 0).Tag, ComClass.JD_BASE)

            ' 表示列数（メイン見出し行を考慮）
            cursor_col = FpSpread1_Sheet1.FrozenColumnCount
            Do While cursor_col <= FpSpread1_Sheet1.ColumnCount - 1

                FpSpread1.CustomResetBackColor(FpSpread1_Sheet1.Cells(cursor_row, cursor_col), True)

                ' 左から右へ
                cursor_col = cursor_col + 1
            Loop

            ' 上から下へ
            cursor_row = cursor_row + 1
        Loop

    End Sub
    Private Sub chkTenFlg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTenFlg.CheckedChanged
        ' During loading the checkbox change is ignored; otherwise the grid is redisplayed with
        ' the new transferred-child setting.
        If _LoadFlag Then

        Else
            SetJD_INFO()
            Me.AllClearUndoRedo()

            ProcSearch(画面表示理由.その他)
        End If
    End Sub
    ''' <summary>
    ''' Both radios share this handler, and a switch raises CheckedChanged on both. Comparing
    ''' ActiveControl's name with the sender, which is late-bound through Object, keeps only the
    ''' event from the radio the user focused. That way ProcSearch runs once, and programmatic
    ''' changes made while focus is elsewhere are skipped.
    ''' </summary>
    Private Sub rdbDisp_CheckedChanged(sender As Object, e As System.EventArgs) Handles rdbDisp1.CheckedChanged, rdbDisp2.CheckedChanged
        If _LoadFlag Then Return

        If Me.ActiveControl Is Nothing Then Return
        If Me.ActiveControl.name <> sender.name Then
            Return
        End If

        Me.ClearUndoRedo()
        SetJD_INFO()

        ' Both flags are read after the change, so they always match the radio states.
        _DISP1 = rdbDisp1.Checked
        _DISP2 = rdbDisp2.Checked

        ProcSearch(画面表示理由.その他)

    End Sub

    ''' <summary>
    ''' No _LoadFlag check here; the handler fires both when rdbGaiInput1 becomes checked and when
    ''' it becomes unchecked.
    ''' </summary>
    Private Sub rdbGaiInput1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbGaiInput1.CheckedChanged
        If Me.ActiveControl Is Nothing Then Return

        Me.ClearUndoRedo()
        SetJD_INFO()


        ' Choosing input option 1 forces display option 1. The nested rdbDisp handler returns
        ' early because the focused control is not rdbDisp1.
        If rdbGaiInput1.Checked = True Then
            pnlGaki.Visible = False
            rdbDisp1.Checked = True
            rdbDisp2.Checked = False
            _DISP1 = rdbDisp1.Checked
            _DISP2 = rdbDisp2.Checked
        Else
            ' When input option 1 is off, the term panel is shown except for G_Gaki 9.
            If G_Gaki = 9 Then
                pnlGaki.Visible = False
            Else
                pnlGaki.Visible = True
            End If
        End If

        _G3KANTEN = rdbGaiInput1.Checked
        ProcSearch(画面表示理由.その他)


        '' 自動文例が開いている場合、再検索されたデータをリストに反映
        If _JidoBunrei Is Nothing Then
            Exit Sub
        End If

        ' The category ID must be at least four digit characters, or Substring or CInt throws.
        ' With "0312", subId is 3 and syoId is 12.
        Dim 諸表簿ID_Sho As String = GetBunreiKubun()
        If String.IsNullOrEmpty(諸表簿ID_Sho) Then Return

        Dim subId As Integer = CInt(諸表簿ID_Sho.Substring(0, 2))
        Dim syoId As Integer = CInt(諸表簿ID_Sho.Substring(2, 2))

        _JidoBunrei.RefreshList(subId, syoId)


    End Sub

#End Region

#Region "■Excel出力"
    Protected Overrides Sub OnExcelButton()

        ' SetJD_INFO runs before any branch, so every writer starts from the same state.
        SetJD_INFO()

        ' 通知表(EduO)と指導要録(EduO)は完全に処理を分ける


        Dim tc As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")

        ' S01 is compared as a string: "1", "5", "4" and "11" each go to their own ProcExcel
        ' routine, and "9" picks a writer by launch mode. Anything else, including "01", falls
        ' through to the list output.
        If tc.S01 = "1" Then
            ProcExcelC4()
            Exit Sub
        ElseIf tc.S01 = "5" Then
            ProcExcelSE()
            Exit Sub
        ElseIf tc.S01 = "4" Then
            ProcExcelMimenix()
            Exit Sub
        ElseIf tc.S01 = "9" Then
            If _ExecMode = 起動モード.通知表 Then

                ' Both writers receive the same C_TCN and C_CL, and chkTenFlg.Checked as the flag
                ' that hides transferred-out children.
                Dim XL通知表 As New EduoExcel通知表
                XL通知表.P_TCN = C_TCN
                XL通知表.P_CL = C_CL
                XL通知表.転出児童非表示 = chkTenFlg.Checked
                XL通知表.MakeExcel(Me, XlsCreator1, C_CL)
            Else
                ' Excel出力
                Dim XL指導 As New EduoExcel指導要録
                XL指導.P_TCN = C_TCN
                XL指導.P_CL = C_CL
                XL指導.転出児童非表示 = chkTenFlg.Checked
                XL指導.MakeExcel(Me, XlsCreator1, C_CL)

            End If
            Exit Sub
        ElseIf tc.S01 = "11" Then
            ProcExcelTeCompass()

            Exit Sub
        Else

            ' データ一覧表出力
            ProcExcelIchiran(False)


        End If

    End Sub

#End Region

#Region "■終了処理"

    ''' <summary>
    ''' 終了ボタンクリック
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean

        ' Closing proceeds only if ProcExecute returns True, the same check used before a class
        ' reload.
        Return ProcExecute()

    End Function

#End Region

#Region "■項目文例"

    Private Sub btnBunreiSettei_Click(sender As Object, e As EventArgs) Handles btnBunreiSettei.Click
        ' Phrase lookup is disabled while chkDisp is checked.
        If Me.chkDisp.Checked = True Then Exit Sub

        ' Same rule as the phrase paste: in the display-2 foreign-language view, only the remarks
        ' column opens the dialog.
        If _DISP1 = False Then
            If DataType = データ種別.外国語活動 Then
                If Me.FpSpread1.ActiveSheet.ActiveColumnIndex <> GetGaikokugoCol(EnumGaikokugoCol.所見) Then
                    Return
                End If
            End If
        End If

        ' -1 marks "no category chosen"; the column checks below rely on it.
        Dim syoId As Integer = -1
        Dim subId As Integer = -1


        Select Case DataType
            Case データ種別.総合所見
                ' ToID yields a four-character ID. Its first two characters become syoId, later
                ' passed as SubjectCd, and the next two become subId, passed as BunreiKbn.
                syoId = CInt(InputCharTypeExtend.ToID(文例区分.総合所見).Substring(0, 2))
                subId = CInt(InputCharTypeExtend.ToID(文例区分.総合所見).Substring(2, 2))
            Case データ種別.総合的な学習の記録
                ' Columns 2, 3, 4 and 7 share the evaluation category, and columns 5 and 6 each
                ' have their own. Any other column opens nothing.
                Select Case Me.FpSpread1.ActiveSheet.ActiveColumnIndex
                    Case 2, 3, 4, 7
                        syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_総合_学習の記録評価).Substring(0, 2))
                        subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_総合_学習の記録評価).Substring(2, 2))
                    Case 5
                        syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_総合_活動状況).Substring(0, 2))
                        subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_総合_活動状況).Substring(2, 2))
                    Case 6
                        syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_総合_もっとこんなことしてみよう).Substring(0, 2))
                        subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_総合_もっとこんなことしてみよう).Substring(2, 2))
                    Case Else
                        Return
                End Select

            Case データ種別.外国語活動
                Select Case GetGaikokugoType()
                    Case EnumGaikokugoType.観点, EnumGaikokugoType.観点補助簿
                        Select Case Me.FpSpread1.ActiveSheet.ActiveColumnIndex
                            ' Case expressions are calls evaluated in order, so the first
                            ' viewpoint column equal to the active column wins.
                            Case GetGaikokugoCol(EnumGaikokugoCol.観点１)
                                syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_活動への意欲).Substring(0, 2))
                                subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_活動への意欲).Substring(2, 2))
                            Case GetGaikokugoCol(EnumGaikokugoCol.観点２)
                                syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_外国語と外国の文化に関する気付き).Substring(0, 2))
                                subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_外国語と外国の文化に関する気付き).Substring(2, 2))
                            Case GetGaikokugoCol(EnumGaikokugoCol.観点３)
                                syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_コミュニケーションを図ろうとする態度).Substring(0, 2))
                                subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_コミュニケーションを図ろうとする態度).Substring(2, 2))
                        End Select

                        ' If the cursor is on no viewpoint column, syoId is still -1 and the
                        ' dialog is not opened.
                        If syoId = -1 Then
                            Return
                        End If
                    Case Else
                        syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_所見).Substring(0, 2))
                        subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_外国語活動の記録_所見).Substring(2, 2))
                End Select
            Case データ種別.道徳
                syoId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_道徳の記録_所見).Substring(0, 2))
                subId = CInt(InputCharTypeExtend.ToID(文例区分.成績処理_道徳の記録_所見).Substring(2, 2))
            Case Else
                Return
        End Select


        ' The dialog opens only when none is open. If it is already showing, this click leaves its
        ' category unchanged.
        If _JidoBunrei Is Nothing Then
            _JidoBunrei = New ComDialog.ComJidoBunrei

            Dim formPos As Point = Me.btnClose.PointToScreen(Point.Empty)


            _JidoBunrei.StartPosition = FormStartPosition.Manual
            ' The dialog is placed flush with the right edge of the primary screen's working area,
            ' 10 pixels below the close button.
            _JidoBunrei.Left = Screen.PrimaryScreen.WorkingArea.Width - _JidoBunrei.Width
            _JidoBunrei.Top = formPos.Y + Me.btnClose.Height + 10


            _JidoBunrei.PasteEvent = True
            _JidoBunrei.C_TCN = C_TCN
            _JidoBunrei.SubjectCd = syoId
            _JidoBunrei.BunreiKbn = subId
            ' Shown modeless with this form as owner, so the grid stays usable while phrases are
            ' pasted.
            _JidoBunrei.Show(Me)
        End If
    End Sub

    Private Sub JidoBunrei_Closed(sender As Object, e As EventArgs) Handles _JidoBunrei.FormClosed
        ' The field is cleared after disposal so the next button click creates a fresh dialog, and
        ' other handlers treat it as closed.
        _JidoBunrei.Dispose()
        _JidoBunrei = Nothing
    End Sub

    Private Sub btnBunreiAllSave_Click(sender As Object, e As EventArgs) Handles btnBunreiSave.Click, btnBunreiAllSave.Click

        If Me.chkDisp.Checked = True Then Exit Sub

        ' In the display-2 view, the active column must equal G_Gaki + 1 for terms 1 to 3 (term 2
        ' needs column 3). Other term values are not checked.
        If _DISP1 = False Then
            Select Case G_Gaki
                Case 1
                    If Me.FpSpread1.ActiveSheet.ActiveColumnIndex <> 2 Then Exit Sub
                Case 2
                    If Me.FpSpread1.ActiveSheet.ActiveColumnIndex <> 3 Then Exit Sub
                Case 3
                    If Me.FpSpread1.ActiveSheet.ActiveColumnIndex <> 4 Then Exit Sub
            End Select
        End If


        Dim strBunrei As String = String.Empty
        ' The all-save button takes the whole cell text. The other button takes only the selected
        ' text, and only while the cell's InputTextBox editor is active.
        If DirectCast(sender, ComControl.ComHimaButton).Name = "btnBunreiAllSave" Then
            strBunrei = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex).Text
        Else
            If TypeOf FpSpread1.FindForm().ActiveControl Is FarPoint.Win.InputTextBox Then
                Dim textBox As FarPoint.Win.InputTextBox = DirectCast(FpSpread1.FindForm().ActiveControl, FarPoint.Win.InputTextBox)
                strBunrei = textBox.SelectedText
            End If
        End If
        ' An empty cell or selection saves nothing.
        If strBunrei.Length = 0 Then Exit Sub


        ' Closing the phrase dialog raises FormClosed, which disposes it and clears the field
        ' before the add dialog opens.
        If _JidoBunrei IsNot Nothing Then
            _JidoBunrei.Close()
        End If


        Dim 諸表簿ID_Sho As String = GetBunreiKubun()
        If String.IsNullOrEmpty(諸表簿ID_Sho) Then Return

        ' Same four-digit split as in rdbGaiInput1_CheckedChanged: the first two digits become
        ' subId and the next two sytId.
        Dim subId As Integer = CInt(諸表簿ID_Sho.Substring(0, 2))
        Dim sytId As Integer = CInt(諸表簿ID_Sho.Substring(2, 2))

        Using dlg As New ComDialog.ComBunreiAdd()
            dlg.AddNewBunrei(Me, subId, sytId, strBunrei)
        End Using

        ' 文例ダイアログでBreakをした際、前段階で編集していたセルが表示された場合に、
        ' LostFocusイベントが発生せずに入力内容が反映されなくなる為。

        Me.FpSpread1.Focus()

    End Sub

#End Region

End Class
