' Builds and drives a FarPoint spread grid for rating pupils on school-life items. Each rating
' cell keeps a code of A, B or C in its Tag and shows the configured symbol as its Value.
' Initialize lays out two frozen header rows, one row per pupil per displayed term, and three
' hidden total rows and columns. It must run first, because every other method relies on the
' RowA–RowC and ColA–ColC fields it sets. LoadData fills the cells, the mouse, key, paste, leave
' and validate handlers edit them, and SaveToClass writes current-term codes back. Each change
' recounts through 集計横 and 集計縦, which also update the two footer grids; CopyToExcel and
' OnPrintBackground produce output.
Imports AdvanceSoftware
Imports ComDB
Imports ComDialog
Imports ComShare
Imports ComShare.GL
Imports ComSpread
Imports ComTeacher
Imports ComClass
Imports ComSys

''' <summary>
''' Grid whose cell Tags carry the state: column 0 holds the pupil record, column 1 the term number,
''' row 1 the item record, and rating cells the A/B/C code.
''' </summary>
Public Class SeikatuMainSpread
    Inherits ComSpread.ComSpread

    ''' <summary>
    ''' Receives the per-row A/B/C counts in its columns 0–2, at the same row index as this grid; it
    ''' must be assigned before any totals are computed.
    ''' </summary>
    Public P_FooterC As SeikatuColumnFooterSpread
    ''' <summary>
    ''' Receives the per-column A/B/C counts in its rows 0–2, at the same column index as this grid;
    ''' it must be assigned before any totals are computed.
    ''' </summary>
    Public P_FooterR As SeikatuRowFooterSpread

    ''' <summary>
    ''' After a rating key is typed, the cursor moves right when this is checked and down otherwise;
    ''' it must be assigned before typing.
    ''' </summary>
    Public P_Cursor As RadioButton

    ''' <summary>
    ''' X position of the rightmost stamp box drawn on the first printed page; further boxes go 60
    ''' units to its left.
    ''' </summary>
    Public P_PrintKeninX As Integer = 0

    ''' <summary>
    ''' The last three columns, holding each row's counts of A, B and C, set by Initialize; rating
    ''' columns run from 3 to ColA - 1.
    ''' </summary>
    Private ColA As Integer = 0
    Private ColB As Integer = 0
    Private ColC As Integer = 0

    ''' <summary>
    ''' The last three rows, holding each column's counts of A, B and C, set by Initialize; pupil
    ''' rows run from 2 to RowA - 1.
    ''' </summary>
    Private RowA As Integer = 0
    Private RowB As Integer = 0
    Private RowC As Integer = 0

    '----------------------------
    ' 初期化
    '----------------------------
    Public Sub Initialize(ByVal L_TC_SEIKATU_YOSU As LIST_TC_SEIKATSU_YOSU_SAVE,
                          ByVal L_JD_BASE As LIST_JD_BASE,
                          ByVal blnAllGaki As Boolean,
                          ByVal blnCopyMode As Boolean,
                          ByVal blnTenFlg As Boolean)

        Dim DEF As TC_PRINT_DEFAULT

        Dim LockA As ComLockDefine
        Dim LockB As ComLockDefine
        Dim LockC As ComLockDefine

        Dim HeaderA As ComHeaderDefine
        Dim HeaderB As ComHeaderDefine

        Dim CellA As ComCellDefine

        Dim intStartColumn As Integer

        Dim intJidoCnt As Integer = 0

        Dim listBaseRow As New List(Of Integer)

        Dim intRow As Integer

        Dim TC_SAVE As TC_SEIKATSU_YOSU_SAVE
        Dim JD As JD_BASE

        Dim intRows As Integer

        Dim intLoopC As Integer

        Dim SY_GAKI As SY_GAKI
        Dim intGakisei As Integer

        ' Clears any previous layout so Initialize can be called again with a different pupil list
        ' or term set.
        Reset()

        ' In copy mode the grid is read-only and right-click only moves the cell; otherwise cells
        ' stay in edit mode and the edit menu is offered.
        If blnCopyMode = False Then
            EditMode = True
            EditModePermanent = True
            RightClickCellMoveNotFlg = False
            CreateContextMenu(Enmメニュー種類.CellEdit)
        Else
            EditMode = False
            EditModePermanent = False
            RightClickCellMoveNotFlg = True
            CreateContextMenu(Enmメニュー種類.CellMove)
        End If

        FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        InterfaceRenderer = Nothing
        BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        ContextMenuStrip = Nothing

        '' 行の色付け設定
        HilightStaRow = 1
        HilightRows = 2
        HilightStaColumn = 0
        HilightColumns = 3

        '' カーソル移動方向
        EnterKeyAction = 移動方向.Right
        TabKeyAction = 移動方向.Right
        UpKeyAction = 移動方向.Top
        DownKeyAction = 移動方向.Bottom
        RightKeyAction = 移動方向.Right
        LeftKeyAction = 移動方向.Left

        ' The print-default record for this screen supplies the screen symbols S01–S03, the Excel
        ' symbols S11–S13 and the header choice S07.
        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        ' 表示する学期
        '-------------------------------------------
        If blnAllGaki = False Then
            listBaseRow.Add(G_Gaki)
        Else
            intGakisei = G_TC.D_TC_INFO.Gakisei
            If intGakisei.ToString() = CS.InputCharTypeExtend.ToID(CS.clsCst.学期制.三学期制) Then
                If G_Gaki = 9 Then
                    listBaseRow.AddRange(New Integer() {1, 2, 3, 9})
                Else
                    listBaseRow.AddRange(New Integer() {1, 2, 3})
                End If
            Else
                If G_Gaki = 9 Then
                    listBaseRow.AddRange(New Integer() {1, 2, 9})
                Else
                    listBaseRow.AddRange(New Integer() {1, 2})
                End If
            End If
        End If

        ' 表示する児童数
        '-------------------------------------------
        intRows = 0
        ' Counts the pupils that get rows; when blnTenFlg is set, pupils with TenFlg = 1 are left
        ' out here and in the row loop below.
        For Each JD In L_JD_BASE.LIST
            If (blnTenFlg = False) OrElse (JD.TenFlg <> 1) Then
                intRows = intRows + 1
            End If
        Next

        ' Two header rows plus three total rows. Example: 30 pupils with terms {1, 2, 3} give 30 *
        ' 3 + 5 = 95 rows, so RowA = 92, RowB = 93 and RowC = 94.
        ActiveSheet.RowCount = intRows * listBaseRow.Count + 2 + 3
        ' Three left columns (number, name, term) plus three total columns. If GetDisplayCount
        ' returns 8, ColumnCount = 14, so ColA = 11 and rating columns are 3–10.
        ActiveSheet.ColumnCount = L_TC_SEIKATU_YOSU.GetDisplayCount(G_Nen, G_Gaki) + 3 + 3
        ActiveSheet.FrozenRowCount = 2
        ActiveSheet.FrozenColumnCount = 3

        ' スプレッドのレイアウト
        '-------------------------------------------
        ColA = ActiveSheet.ColumnCount - 3
        ColB = ColA + 1
        ColC = ColB + 1
        RowA = ActiveSheet.RowCount - 3
        RowB = RowA + 1
        RowC = RowB + 1

        LockA = New ComLockDefine("ＭＳ ゴシック", 9)
        LockA.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left

        LockB = New ComLockDefine("ＭＳ ゴシック", 9)
        LockB.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

        LockC = New ComLockDefine("ＭＳ ゴシック", 9)
        LockC.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

        HeaderA = New ComHeaderDefine("ＭＳ ゴシック", 9)

        HeaderB = New ComHeaderDefine("ＭＳ ゴシック", 9)
        HeaderB.TextOrienttation = FarPoint.Win.TextOrientation.TextTopDownRTL
        HeaderB.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        HeaderB.Wordwrap = True

        CellA = New ComCellDefine("ＭＳ ゴシック", 9)
        CellA.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        CellA.ImeMode = ImeMode.Disable
        If blnCopyMode Then
            CellA.Locked = True
            CellA.TabStop = False
        End If

        ' ヘッダー 横動き　（凡例及び団体）
        '-------------------------------------------
        SetTextCellType(HeaderA, 0, ColA, RowC, ColC)
        ' The total-column headers show the three configured symbols, and each spans both header
        ' rows.
        ActiveSheet.Cells(0, ColA).Value = DEF.S01
        ActiveSheet.Cells(0, ColB).Value = DEF.S02
        ActiveSheet.Cells(0, ColC).Value = DEF.S03
        ActiveSheet.Cells(0, ColA).RowSpan = 2
        ActiveSheet.Cells(0, ColB).RowSpan = 2
        ActiveSheet.Cells(0, ColC).RowSpan = 2

        ' The labels of the total rows span the number, name and term columns.
        ActiveSheet.Cells(RowA, 0).ColumnSpan = 3
        ActiveSheet.Cells(RowB, 0).ColumnSpan = 3
        ActiveSheet.Cells(RowC, 0).ColumnSpan = 3

        SetTextCellType(HeaderA, RowA, 0, RowC, ColC)
        ActiveSheet.Cells(RowA, 0).Value = DEF.S01
        ActiveSheet.Cells(RowB, 0).Value = DEF.S02
        ActiveSheet.Cells(RowC, 0).Value = DEF.S03

        CustomCellSetLineOnly(RowC, 0, RowC, ColC, Color.Black, 1, , , , True)

        ' 開始列目設定
        '-------------------------------------------
        ActiveSheet.Rows(2, RowA - 1).Visible = True
        ActiveSheet.Rows(RowA, RowC).Visible = False
        ActiveSheet.Columns(ColA, ColC).Visible = False

        ' 行高さ設定
        '-------------------------------------------
        ActiveSheet.Rows(0).Height = 20
        ActiveSheet.Rows(1).Height = 216
        ActiveSheet.Rows(2, RowC).Height = 20

        ' 幅
        '-------------------------------------------
        ActiveSheet.Columns(0).Width = 25
        ActiveSheet.Columns(1).Width = 96

        ActiveSheet.Columns(2).Width = 18

        ' Only set when at least one rating column exists; ColumnCount is 6 with no items.
        If ActiveSheet.ColumnCount > 5 Then
            If DEF.S07 = "1" Then
                ActiveSheet.Columns(3, ColA - 1).Width = 65
            Else
                ActiveSheet.Columns(3, ColA - 1).Width = 65
            End If
        End If
        ActiveSheet.Columns(ColA, ColC).Width = 20

        ' 項目（番号・名前は結合する）
        '-------------------------------------------
        ActiveSheet.Cells(0, 0).RowSpan = 2
        ActiveSheet.Cells(0, 0).ColumnSpan = 3
        ' The total cells get a locked text type, so they cannot be edited.
        SetTextCellType(LockA, RowA, ColA, -1, -1)
        SetTextCellType(LockA, RowB, ColA, -1, -1)
        SetTextCellType(LockA, RowC, ColA, -1, -1)
        ActiveSheet.Cells(RowA, ColA).ColumnSpan = 3
        ActiveSheet.Cells(RowB, ColA).ColumnSpan = 3
        ActiveSheet.Cells(RowC, ColA).ColumnSpan = 3

        SetTextCellType(HeaderA, 0, 0, 1, 2)
        SetTextCellType(HeaderA, 0, 3, -1, -1)
        ActiveSheet.Cells(0, 3).Value = "学校生活のようす"
        ' The title spans every rating column: the total minus the three left and three right
        ' columns.
        ActiveSheet.Cells(0, 3).ColumnSpan = ActiveSheet.ColumnCount - 6
        SetVerticalTextCellType(HeaderB, 1, 3, 1, ColA - 1)

        intStartColumn = 3

        ' Puts one header per item that is flagged for display and belongs to the current term,
        ' from column 3 onward. DEF.S07 = "1" chooses the Yosu text, otherwise Komoku. The item
        ' record goes into the Tag, where LoadData and SaveToClass read its RenNo.
        For Each TC_SAVE In L_TC_SEIKATU_YOSU.LIST
            If (TC_SAVE.HyojiFlg <> 0) AndAlso (TC_SAVE.Gaki = G_Gaki) Then
                If DEF.S07 = "1" Then
                    ActiveSheet.Cells(1, intStartColumn).Value = TC_SAVE.Yosu
                Else
                    ActiveSheet.Cells(1, intStartColumn).Value = TC_SAVE.Komoku
                End If
                ActiveSheet.Cells(1, intStartColumn).Tag = TC_SAVE
                CustomCellSetLineOnly(0, intStartColumn, RowC, intStartColumn, Color.Black, 1, , , True, )
                intStartColumn = intStartColumn + 1
            End If
        Next

        ' 児童情報の作成
        '-------------------------------------------

        ' 横ヘッダーの凍結のための空白行作成
        SetTextCellType(LockC, 2, 0, RowA - 1, 0)       ' 番号
        SetTextCellType(LockA, 2, 1, RowA - 1, 1)       ' 氏名
        SetTextCellType(LockB, 2, 2, RowA - 1, 2)       ' 学期

        ' 項目ライン
        If blnAllGaki Then
            CustomCellSetLineOnly(0, 1, RowC, 1, Color.Black, 1, , , True, )
        End If

        ' 全学期ラインは番号の右
        If blnAllGaki Then
            CustomCellSetLineOnly(0, 2, RowC, 2, Color.Black, 1, , , True, )
        Else
            CustomCellSetLineOnly(0, 1, RowA - 1, 1, Color.Black, 1, , , True, )
            CustomCellSetLineOnly(RowA, 0, RowC, 0, Color.Black, 1, , , True, )
        End If

        intRow = 2

        intJidoCnt = 1
        ' Fills the rows of each pupil, one row per entry of listBaseRow. Number and name span
        ' those rows, and every row gets the pupil record in column 0 and its term in column 1,
        ' which later methods read back.
        For Each JD In L_JD_BASE.LIST
            If (blnTenFlg = False) OrElse (JD.TenFlg <> 1) Then
                ' 児童情報
                ActiveSheet.Cells(intRow, 0).Value = JD.MeiboNo
                ActiveSheet.Cells(intRow, 1).Value = JD.Name
                ActiveSheet.Cells(intRow, 0).RowSpan = listBaseRow.Count
                ActiveSheet.Cells(intRow, 1).RowSpan = listBaseRow.Count
                ' Every cell from the rating columns through the totals in this pupil's rows uses
                ' CellA, which is centred, has IME disabled and is locked in copy mode.
                SetTextCellType(CellA, intRow, 3, intRow + listBaseRow.Count - 1, ColC)

                For intLoopC = 0 To listBaseRow.Count - 1
                    ActiveSheet.Cells(intRow + intLoopC, 0).Tag = JD
                    ActiveSheet.Cells(intRow + intLoopC, 1).Tag = listBaseRow.Item(intLoopC)

                    If blnAllGaki = False Then
                        ActiveSheet.Cells(intRow, 1).ColumnSpan = 2
                    Else
                        ActiveSheet.Cells(intRow, 1).ColumnSpan = 1
                        ' Term rows are labelled with the short term name from the term table, and
                        ' the year row 9 is labelled "年".
                        If listBaseRow.Item(intLoopC) <> 9 Then
                            SY_GAKI = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, listBaseRow.Item(intLoopC))
                            ActiveSheet.Cells(intRow + intLoopC, 2).Value = SY_GAKI.NmGakiOmit1
                        Else
                            ActiveSheet.Cells(intRow + intLoopC, 2).Value = "年"
                        End If
                    End If

                    ' Rows of a transferred pupil are coloured and never editable, whatever the
                    ' mode.
                    If JD.TenFlg = 1 Then
                        ActiveSheet.Rows(intRow + intLoopC).BackColor = CS.Color_転出
                        ActiveSheet.Cells(intRow + intLoopC, 3, intRow + intLoopC, ColA - 1).Locked = True
                        ActiveSheet.Cells(intRow + intLoopC, 3, intRow + intLoopC, ColA - 1).TabStop = False
                    Else
                        ' Background alternates per pupil, not per row, so all term rows of one
                        ' pupil share a colour.
                        If intJidoCnt Mod 2 = 0 Then
                            ActiveSheet.Rows(intRow + intLoopC).BackColor = CS.Color_通常ベース_2
                        Else
                            ActiveSheet.Rows(intRow + intLoopC).BackColor = Color.Empty
                        End If

                        ' Only the current term's row can be edited, and only outside copy mode;
                        ' other term rows are greyed and locked.
                        If listBaseRow.Item(intLoopC) = G_Gaki Then
                            ActiveSheet.Cells(intRow + intLoopC, 3, intRow + intLoopC, ColA - 1).Locked = blnCopyMode
                            ActiveSheet.Cells(intRow + intLoopC, 3, intRow + intLoopC, ColA - 1).TabStop = Not blnCopyMode
                        Else
                            ActiveSheet.Cells(intRow + intLoopC, 3, intRow + intLoopC, ColA - 1).BackColor = CS.Color_編集不可
                            ActiveSheet.Cells(intRow + intLoopC, 3, intRow + intLoopC, ColA - 1).Locked = True
                            ActiveSheet.Cells(intRow + intLoopC, 3, intRow + intLoopC, ColA - 1).TabStop = False
                        End If
                    End If
                Next

                ' A heavy bottom line is drawn after every fifth pupil, for example after pupils
                ' 5, 10 and 15.
                If intJidoCnt Mod 5 = 0 Then
                    CustomCellSetLineOnly(intRow + listBaseRow.Count - 1, 0, intRow + listBaseRow.Count - 1, ActiveSheet.ColumnCount - 1, Color.Black, 1, , , , True)
                    If blnAllGaki = True Then
                        CustomCellSetLineOnly(intRow, 0, intRow, 1, Color.Black, 1, , , , True)
                    End If
                End If

                intRow = intRow + listBaseRow.Count
                intJidoCnt = intJidoCnt + 1
            End If
        Next


        ' intRow now points one past the last pupil row, so intRow - 1 is the last pupil row.
        CustomCellSetLineOnly(intRow - 1, 0, intRow - 1, ColC, Color.Black, 1, , , , True)

        CustomCellSetLineOnly(0, 0, 0, 2, Color.Black, 1, , , , True)
        CustomCellSetLineOnly(0, ColA, 0, ColC, Color.Black, 1, , , , True)

        CustomCellSetLineOnly(0, 0, 1, 0, Color.Black, 1, , , True, )
        CustomCellSetLineOnly(1, 2, 1, ColA - 1, Color.Black, 1, , , , True)
        CustomCellSetLineOnly(0, 3, 0, ColA - 1, Color.Black, 1, , , , True)

        CustomCellSetLineOnly(0, ColA, RowA - 1, ColA, Color.Black, 1, , , True, )
        CustomCellSetLineOnly(0, ColB, RowA - 1, ColB, Color.Black, 1, , , True, )
        CustomCellSetLineOnly(0, ColC, RowA - 1, ColC, Color.Black, 1, , , True, )

        CustomCellSetLineOnly(RowA, 0, RowA, 0, Color.Black, 1, , , True, True)
        CustomCellSetLineOnly(RowB, 0, RowB, 0, Color.Black, 1, , , True, True)
        CustomCellSetLineOnly(RowC, 0, RowC, 0, Color.Black, 1, , , True, True)

        CustomCellSetLineOnly(intRow, 0, intRow, ColC, Color.Black, 1, , True)

        If blnAllGaki = True Then
            CustomCellSetLineOnly(intRow - listBaseRow.Count, 0, intRow - listBaseRow.Count, 1, Color.Black, 1, , , , True)
        End If

        ' 色を保存
        CustomSaveBackColorAll()

    End Sub

    ''' <summary>
    ''' Needs Initialize first, because it reads the pupil, term and item records from cell Tags.
    ''' For every pupil row and rating column it looks up the saved record by pupil ID, term and
    ''' item RenNo.
    ''' </summary>
    Public Sub LoadData(ByVal L_JD_SEIKATU As LIST_JD_AYUMI_SEIKATSU,
                        ByVal blnCopyMode As Boolean)

        Dim DEF As TC_PRINT_DEFAULT

        Dim SEIKATSU As JD_AYUMI_SEIKATSU

        Dim intRow As Integer
        Dim intGaki As Integer
        Dim intCol As Integer

        Dim JD As JD_BASE
        Dim TC_SAVE As TC_SEIKATSU_YOSU_SAVE

        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        ' 評価を取得
        ' A/B/Cを記号に変換して設定
        For intRow = 2 To RowA - 1

            JD = ActiveSheet.Cells(intRow, 0).Tag
            intGaki = ActiveSheet.Cells(intRow, 1).Tag

            For intCol = 3 To ColA - 1

                TC_SAVE = ActiveSheet.Cells(1, intCol).Tag

                SEIKATSU = L_JD_SEIKATU.FindData(JD.JidoId, intGaki, TC_SAVE.RenNo)
                ' When a record is found the cell Tag ends up as its A/B/C code; when none is
                ' found the lookup's JidoId is empty and the cell is cleared.
                ActiveSheet.Cells(intRow, intCol).Tag = SEIKATSU

                If String.IsNullOrEmpty(SEIKATSU.JidoId) = False Then
                    ActiveSheet.Cells(intRow, intCol).Value = ConvertHyokaKigo(DEF, SEIKATSU.Hyoka)
                    ActiveSheet.Cells(intRow, intCol).Tag = SEIKATSU.Hyoka
                Else
                    ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                    ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
                End If

                SetHyokaColor(intRow, intCol)

            Next

        Next

        ' 集計
        For intRow = 2 To RowA - 1
            集計横(DEF, intRow)
        Next

        For intCol = 3 To ColA - 1
            集計縦(DEF, intCol)
        Next

    End Sub

    '----------------------------
    ' データ読込
    '----------------------------
    Private Function ConvertHyokaKigo(ByVal DEF As TC_PRINT_DEFAULT, ByVal strHyoka As String) As String

        Dim strRtn As String = String.Empty

        Select Case strHyoka
            Case "A"
                strRtn = DEF.S01
            Case "B"
                strRtn = DEF.S02
            Case "C"
                strRtn = DEF.S03
        End Select

        Return strRtn

    End Function

    ''' <summary>
    ''' Sets every current-term rating cell of each pupil not transferred to the given code; rows of
    ''' other terms are left alone. A code other than A/B/C puts an empty display with that code as
    ''' the Tag.
    ''' </summary>
    Public Sub SetAllHyoka(ByVal strHyoka As String)

        Dim DEF As TC_PRINT_DEFAULT

        Dim intRow As Integer
        Dim intGaki As Integer
        Dim intCol As Integer

        Dim JD As JD_BASE

        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        ' 評価を取得
        For intRow = 2 To RowA - 1

            JD = ActiveSheet.Cells(intRow, 0).Tag
            If JD.TenFlg <> 1 Then

                intGaki = ActiveSheet.Cells(intRow, 1).Tag

                If intGaki = G_Gaki Then

                    For intCol = 3 To ColA - 1
                        ActiveSheet.Cells(intRow, intCol).Value = ConvertHyokaKigo(DEF, strHyoka)
                        ActiveSheet.Cells(intRow, intCol).Tag = strHyoka
                    Next
                End If
            End If
        Next

        ' 集計
        For intRow = 2 To RowA - 1
            集計横(DEF, intRow)
        Next

        For intCol = 3 To ColA - 1
            集計縦(DEF, intCol)
        Next

    End Sub

    ''' <summary>
    ''' Shows the given symbols in place of the configured ones in ratings, headers and legend; the
    ''' Tags stay unchanged, so the totals are not affected.
    ''' </summary>
    Public Sub SetPrintKigo(ByVal strKigoA As String, ByVal strKigoB As String, ByVal strKigoC As String)

        Dim intRow As Integer
        Dim intCol As Integer

        For intRow = 2 To RowA - 1
            For intCol = 3 To ColA - 1
                Select Case ActiveSheet.Cells(intRow, intCol).Tag
                    Case "A"
                        ActiveSheet.Cells(intRow, intCol).Value = strKigoA
                    Case "B"
                        ActiveSheet.Cells(intRow, intCol).Value = strKigoB
                    Case "C"
                        ActiveSheet.Cells(intRow, intCol).Value = strKigoC
                End Select
            Next
        Next

        ActiveSheet.Cells(0, ColA).Value = strKigoA
        ActiveSheet.Cells(0, ColB).Value = strKigoB
        ActiveSheet.Cells(0, ColC).Value = strKigoC

        ActiveSheet.Cells(RowA, 0).Value = strKigoA
        ActiveSheet.Cells(RowB, 0).Value = strKigoB
        ActiveSheet.Cells(RowC, 0).Value = strKigoC


    End Sub

    ''' <summary>
    ''' Writes current-term codes of pupils not transferred into the list. A record missing for a
    ''' pupil, term and item is created and appended; each touched record gets UpdFlg = 1, and the
    ''' cell Tag may be empty.
    ''' </summary>
    Public Sub SaveToClass(ByVal L_JD_SEIKATU As LIST_JD_AYUMI_SEIKATSU)

        Dim intRow As Integer
        Dim intGaki As Integer
        Dim intCol As Integer

        Dim JD As JD_BASE
        Dim SEIKATU As JD_AYUMI_SEIKATSU

        Dim TCAY As TC_SEIKATSU_YOSU_SAVE

        ' 評価を取得
        ' A/B/Cを記号に変換して設定
        For intRow = 2 To RowA - 1

            JD = ActiveSheet.Cells(intRow, 0).Tag
            If JD.TenFlg <> 1 Then

                intGaki = ActiveSheet.Cells(intRow, 1).Tag

                For intCol = 3 To ColA - 1

                    ' 展開表を取得
                    If intGaki = G_Gaki Then
                        TCAY = ActiveSheet.Cells(1, intCol).Tag

                        SEIKATU = L_JD_SEIKATU.FindData(JD.JidoId, intGaki, TCAY.RenNo)
                        If String.IsNullOrEmpty(SEIKATU.JidoId) Then
                            SEIKATU.JidoId = JD.JidoId
                            SEIKATU.Gaki = intGaki
                            SEIKATU.RenNo = TCAY.RenNo
                            L_JD_SEIKATU.LIST.Add(SEIKATU)
                        End If

                        SEIKATU.Hyoka = ActiveSheet.Cells(intRow, intCol).Tag
                        SEIKATU.UpdFlg = 1

                    End If
                Next
            End If

        Next

    End Sub

    '----------------------------
    ' データ保存
    '----------------------------
    Private Sub MyEditingControlClick(sender As Object, e As MouseEventArgs) Handles MyBase.CustomEditingControlClick

        Dim DEF As TC_PRINT_DEFAULT

        Dim intRow As Integer
        Dim intCol As Integer

        Dim strHyoka As String
        Dim listHyoka As List(Of String)

        If e.Button <> MouseButtons.Left Then
            Exit Sub
        End If

        intRow = ActiveSheet.ActiveRowIndex
        intCol = ActiveSheet.ActiveColumnIndex

        ' なぜかActiveCell.Lockedを見ないとロックセルで「Z」　を入れるとうっかりAができてしまう
        If ActiveSheet.Cells(intRow, intCol).Locked Then
            Exit Sub
        End If

        If EditCell Is Nothing Then
            EditCell = ActiveSheet.ActiveCell
        Else
            DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

            strHyoka = ActiveSheet.Cells(intRow, intCol).Tag
            listHyoka = New List(Of String)

            ' ABCのパターンを調べる
            If String.IsNullOrEmpty(DEF.S01) = False Then
                listHyoka.Add("A")
            End If
            If String.IsNullOrEmpty(DEF.S02) = False Then
                listHyoka.Add("B")
            End If
            If String.IsNullOrEmpty(DEF.S03) = False Then
                listHyoka.Add("C")
            End If

            If listHyoka.Count > 0 Then
                If String.IsNullOrEmpty(strHyoka) Then
                    strHyoka = listHyoka(0)
                Else
                    ' A code not in the list gives IndexOf = -1. With list {A, B}, a stored "C"
                    ' becomes listHyoka(0) = "A".
                    Dim intNo As Integer = listHyoka.IndexOf(strHyoka)
                    If intNo = listHyoka.Count - 1 Then
                        strHyoka = String.Empty
                    Else
                        strHyoka = listHyoka(intNo + 1)
                    End If
                End If
            Else
                strHyoka = String.Empty
            End If
            ActiveSheet.Cells(intRow, intCol).Value = ConvertHyokaKigo(DEF, strHyoka)
            ActiveSheet.Cells(intRow, intCol).Tag = strHyoka

            SetHyokaColor(intRow, intCol)

            ' 集計
            集計横(DEF, intRow)
            集計縦(DEF, intCol)

        End If

    End Sub

    Private Sub MyCustomEditingControlKeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.CustomEditingControlKeyDown

        Dim intRow As Integer
        Dim intCol As Integer

        Dim DEF As TC_PRINT_DEFAULT

        ' Backspace clears the active cell.
        If e.KeyData = Keys.Back Then

            intRow = ActiveSheet.ActiveRowIndex
            intCol = ActiveSheet.ActiveColumnIndex

            ' Both the Value and the Tag are cleared here, so the totals below see the empty code.
            ActiveSheet.Cells(intRow, intCol).Value = String.Empty
            ActiveSheet.Cells(intRow, intCol).Tag = String.Empty


            DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

            ' 色付けと集計も行う
            SetHyokaColor(intRow, intCol)

            ' 集計
            集計横(DEF, intRow)
            集計縦(DEF, intCol)

            ' Stops the key from reaching KeyPress and the editor, so nothing is typed after the
            ' clear.
            e.SuppressKeyPress = True
            Exit Sub

        End If


    End Sub

    Private Sub MyCustomEditingControlKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.CustomEditingControlKeyPress

        Dim DEF As TC_PRINT_DEFAULT

        Dim intRow As Integer
        Dim intCol As Integer

        intRow = ActiveSheet.ActiveRowIndex
        intCol = ActiveSheet.ActiveColumnIndex

        ' 指定以外のキーは無効とする
        If "zZxXcC".IndexOf(e.KeyChar) = -1 Then
            e.Handled = True
            Exit Sub
        End If

        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        ' 未設定項目は実行しない
        If e.KeyChar = "z" OrElse e.KeyChar = "Z" Then
            If String.IsNullOrEmpty(DEF.S01) Then
                e.Handled = True
                Exit Sub
            End If
        End If
        If e.KeyChar = "x" OrElse e.KeyChar = "X" Then
            If String.IsNullOrEmpty(DEF.S02) Then
                e.Handled = True
                Exit Sub
            End If
        End If
        If e.KeyChar = "c" OrElse e.KeyChar = "C" Then
            If String.IsNullOrEmpty(DEF.S03) Then
                e.Handled = True
                Exit Sub
            End If
        End If


        Select Case e.KeyChar
            Case "z"c, "Z"c
                ActiveSheet.Cells(intRow, intCol).Tag = "A"
            Case "x"c, "X"c
                ActiveSheet.Cells(intRow, intCol).Tag = "B"
            Case "c"c, "C"c
                ActiveSheet.Cells(intRow, intCol).Tag = "C"
        End Select
        ' The Tag is set first, and the Value comes from it, so display and code stay in step.
        ActiveSheet.Cells(intRow, intCol).Value = ConvertHyokaKigo(DEF, ActiveSheet.Cells(intRow, intCol).Tag)

        ' 色付けと集計も行う
        SetHyokaColor(intRow, intCol)

        ' 集計
        集計横(DEF, intRow)
        集計縦(DEF, intCol)

        ' Moves on after each entry so a row or column can be filled with keystrokes only.
        If P_Cursor.Checked Then
            CustomSetNextCell(移動方向.Right, intRow, intCol, False, True)
        Else
            CustomSetNextCell(移動方向.Bottom, intRow, intCol, False, True)
        End If

        ' Marks the key as handled, so the letter itself is never put into the cell.
        e.Handled = True

    End Sub

    Private Sub SetHyokaColor(ByVal intRow As Integer, ByVal intCol As Integer)

        ' なし
        Exit Sub

    End Sub

    ''' <summary>
    ''' A paste value is accepted when its upper-case form occurs within "ABC ", and it is stored
    ''' upper-case; for example "b" becomes "B". Empty values pass without a check.
    ''' </summary>
    Private Sub MyPasteItemCheck2(ByVal sender As Object, ByVal e As PasteItemCheckEventArgs) Handles MyBase.PasteItemCheck2
        Dim strFilter As String

        If String.IsNullOrEmpty(e.PasteValue) Then
            Exit Sub
        End If

        strFilter = "ABC "

        ' 該当する値がない場合はキャンセル
        If strFilter.IndexOf(e.PasteValue.ToUpper) = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        e.PasteValue = e.PasteValue.ToUpper
    End Sub

    ''' <summary>
    ''' Shows or hides the rows of transferred pupils and recounts. Hidden rows drop out of the
    ''' column totals and of the Excel copy.
    ''' </summary>
    Public Sub 転出児童表示切替(ByVal blnNoDisplay As Boolean)

        Dim intRow As Integer
        Dim JD As JD_BASE

        Dim DEF As TC_PRINT_DEFAULT

        Dim intLoopC As Integer

        For intRow = 2 To RowA - 1

            JD = ActiveSheet.Cells(intRow, 0).Tag
            If JD.TenFlg = 1 Then
                If blnNoDisplay Then
                    ActiveSheet.Rows(intRow).Visible = False
                Else
                    ActiveSheet.Rows(intRow).Visible = True
                End If
            End If

        Next

        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        ' 集計
        For intRow = 2 To RowA - 1
            集計横(DEF, intRow)
        Next

        For intLoopC = 3 To ColA - 1
            集計縦(DEF, intLoopC)
        Next

    End Sub

    Protected Overrides Sub OnLeaveCell(ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs)
        Dim DEF As TC_PRINT_DEFAULT

        Dim intRow As Integer
        Dim intCol As Integer

        ' Runs the base handling first, then maps the cell's text back to a code, so typed or
        ' pasted symbols update the Tag.
        MyBase.OnLeaveCell(e)


        ' なぜかActiveCell.Lockedを見ないとロックセルで「Z」　を入れるとうっかりAができてしまう
        If ActiveSheet.ActiveCell.Locked = True Then
            Exit Sub
        End If

        ' 押下キーから判断して必要な値をセット
        ' 場合によってタグを取得セット使用
        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        ' Compares against S01, S02 and S03 in that order, so if two symbols had the same text the
        ' earlier code would win; text matching no symbol clears the code.
        If String.IsNullOrEmpty(DEF.S01) = False AndAlso ActiveSheet.ActiveCell.Text = DEF.S01 Then
            ActiveSheet.ActiveCell.Tag = "A"
        ElseIf String.IsNullOrEmpty(DEF.S02) = False AndAlso ActiveSheet.ActiveCell.Text = DEF.S02 Then
            ActiveSheet.ActiveCell.Tag = "B"
        ElseIf String.IsNullOrEmpty(DEF.S03) = False AndAlso ActiveSheet.ActiveCell.Text = DEF.S03 Then
            ActiveSheet.ActiveCell.Tag = "C"
        Else
            ActiveSheet.ActiveCell.Tag = String.Empty
        End If

        ' 集計
        For intRow = 2 To RowA - 1
            集計横(DEF, intRow)
        Next

        For intCol = 3 To ColA - 1
            集計縦(DEF, intCol)
        Next
    End Sub

    ''' <summary>
    ''' Same text-to-code mapping as OnLeaveCell, done when the control validates, so a symbol still
    ''' in the active cell is turned into a code before focus leaves the grid.
    ''' </summary>
    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)

        Dim DEF As TC_PRINT_DEFAULT

        Dim intRow As Integer
        Dim intCol As Integer

        MyBase.OnValidating(e)


        ' なぜかActiveCell.Lockedを見ないとロックセルで「Z」　を入れるとうっかりAができてしまう
        If ActiveSheet.ActiveCell.Locked = True Then
            Exit Sub
        End If

        ' 押下キーから判断して必要な値をセット
        ' 場合によってタグを取得セット使用
        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        If String.IsNullOrEmpty(DEF.S01) = False AndAlso ActiveSheet.ActiveCell.Text = DEF.S01 Then
            ActiveSheet.ActiveCell.Tag = "A"
        ElseIf String.IsNullOrEmpty(DEF.S02) = False AndAlso ActiveSheet.ActiveCell.Text = DEF.S02 Then
            ActiveSheet.ActiveCell.Tag = "B"
        ElseIf String.IsNullOrEmpty(DEF.S03) = False AndAlso ActiveSheet.ActiveCell.Text = DEF.S03 Then
            ActiveSheet.ActiveCell.Tag = "C"
        Else
            ActiveSheet.ActiveCell.Tag = String.Empty
        End If

        ' 集計
        For intRow = 2 To RowA - 1
            集計横(DEF, intRow)
        Next

        For intCol = 3 To ColA - 1
            集計縦(DEF, intCol)
        Next

    End Sub

    ''' <summary>
    ''' Clears codes and symbols only on current-term rows of pupils not transferred, then recounts
    ''' everything.
    ''' </summary>
    Public Sub ClearHyoka()

        Dim DEF As TC_PRINT_DEFAULT

        Dim intRow As Integer
        Dim JD As JD_BASE

        Dim intGaki As Integer

        Dim intCol As Integer

        For intRow = 2 To RowA - 1

            JD = ActiveSheet.Cells(intRow, 0).Tag
            If JD.TenFlg <> 1 Then

                For intCol = 3 To ColA - 1

                    intGaki = ActiveSheet.Cells(intRow, 1).Tag

                    ' 現在学期のみをクリア
                    If intGaki = G_Gaki Then
                        ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                        ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
                    End If
                Next
            End If
        Next

        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        ' 集計
        For intRow = 2 To RowA - 1
            集計横(DEF, intRow)
        Next

        For intCol = 3 To ColA - 1
            集計縦(DEF, intCol)
        Next

    End Sub

    ''' <summary>
    ''' Copies the grid into Excel with sheet row r and column c at intExTop + r and intExLeft + c.
    ''' Excel uses the print symbols S11–S13 in place of the screen symbols.
    ''' </summary>
    Public Sub CopyToExcel(exl As ComControl.ComExcel, ByVal intExLeft As Integer, ByVal intExTop As Integer)

        Dim DEF As TC_PRINT_DEFAULT

        Dim intExRow As Integer

        Dim intCol As Integer

        Dim intSpRow As Integer
        Dim intSpCol As Integer

        Dim intRowCnt As Integer

        Dim intLoopC As Integer

        DEF = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        With exl
            ' 行数列数を取得
            intSpRow = ActiveSheet.RowCount
            intSpCol = ActiveSheet.ColumnCount

            ' 基本情報設定
            '-----------------------------------------------

            ' タイトル
            .CellMergeEx(intExTop, intExLeft, 2, 3)
            .LeftEx(intExTop, intExLeft, intSpRow, 1, ExcelCreator.BorderStyle.Thin)
            .OverEx(intExTop, intExLeft, 1, intSpCol, ExcelCreator.BorderStyle.Thin)
            .RightEx(intExTop, intExLeft + 2, intSpRow, 1, ExcelCreator.BorderStyle.Thin)

            ' 支援の様子
            .SetValue(intExTop, intExLeft + 3, ActiveSheet.Cells(0, 3).Text)
            .CellMergeEx(intExTop, intExLeft + 3, 1, ActiveSheet.Cells(0, 3).ColumnSpan)
            .HorizontalAlignment(intExTop, intExLeft + 3) = ExcelCreator.HorizontalAlignment.Center
            .UnderEx(intExTop, intExLeft + 3, 1, ActiveSheet.Cells(0, 3).ColumnSpan, ExcelCreator.BorderStyle.Hair)

            ' 項目名の設定の罫線は１行目のみ設定。続く行は２行目以降の下にのみ設定
            ' １行目
            For intCol = 3 To ColA - 1
                .Width(intExTop + 1, intExLeft + intCol) = 8.5

                .SetValue(intExTop + 1, intExLeft + intCol, ActiveSheet.Cells(1, intCol).Text)
                .HorizontalAlignment(intExTop + 1, intExLeft + intCol) = ExcelCreator.HorizontalAlignment.Center
                .VerticalAlignment(intExTop + 1, intExLeft + intCol) = ExcelCreator.VerticalAlignment.Center
                .Orientation(intExTop + 1, intExLeft + intCol) = ExcelCreator.Orientation.Vertical
                .WrapText(intExTop + 1, intExLeft + intCol) = True

                If intCol = ColA - 1 Then

                    .RightEx(intExTop, intExLeft + intCol, intSpRow, 1, ExcelCreator.BorderStyle.Thin)

                Else
                    .RightEx(intExTop + 1, intExLeft + intCol, intSpRow - 1, 1, ExcelCreator.BorderStyle.Hair)
                End If
            Next

            .UnderEx(intExTop + 1, intExLeft, 1, intSpCol, ExcelCreator.BorderStyle.Thin)

            .SetValue(intExTop, intExLeft + ColA, DEF.S11)
            .CellMergeEx(intExTop, intExLeft + ColA, 2, 1)
            .HorizontalAlignment(intExTop, intExLeft + ColA) = ExcelCreator.HorizontalAlignment.Center
            .RightEx(intExTop, intExLeft + ColA, intSpRow - 3, 1, ExcelCreator.BorderStyle.Hair)

            .SetValue(intExTop, intExLeft + ColB, DEF.S12)
            .CellMergeEx(intExTop, intExLeft + ColB, 2, 1)
            .HorizontalAlignment(intExTop, intExLeft + ColB) = ExcelCreator.HorizontalAlignment.Center
            .RightEx(intExTop, intExLeft + ColB, intSpRow - 3, 1, ExcelCreator.BorderStyle.Hair)

            .SetValue(intExTop, intExLeft + ColC, DEF.S13)
            .CellMergeEx(intExTop, intExLeft + ColC, 2, 1)
            .HorizontalAlignment(intExTop, intExLeft + ColC) = ExcelCreator.HorizontalAlignment.Center
            .RightEx(intExTop, intExLeft + ColC, intSpRow, 1, ExcelCreator.BorderStyle.Thin)

            ' Hairline right of the number column across all pupil rows.
            .Right(intExTop + 2, intExLeft, intExTop + RowA - 1, intExLeft, ExcelCreator.BorderStyle.Hair)

            ' 項目設定
            '-----------------------------------------------

            ' 項目
            intExRow = intExTop + 2
            intSpRow = 2

            ' 項目名部分は結合セルなので考慮が必要
            intRowCnt = ActiveSheet.Cells(intSpRow, 0).RowSpan
            If (intRowCnt <> 1) Then
                .Right(intExTop + 2, intExLeft + 1, intExTop + RowA - 1, intExLeft + 1, ExcelCreator.BorderStyle.Hair)
            End If

            ' Walks pupil blocks of intRowCnt rows. Hidden blocks are skipped without moving
            ' intExRow, so the Excel rows stay compact.
            Do While (intSpRow < RowA)

                ' 表示している行のみコピー
                If ActiveSheet.Rows(intSpRow).Visible = False Then
                    intSpRow = intSpRow + intRowCnt
                    Continue Do
                End If

                .SetValue(intExRow, intExLeft + 0, ActiveSheet.Cells(intSpRow, 0).Value)
                .SetValue(intExRow, intExLeft + 1, ActiveSheet.Cells(intSpRow, 1).Value)

                .HorizontalAlignment(intExRow, intExLeft + 0) = ExcelCreator.HorizontalAlignment.Right
                .HorizontalAlignment(intExRow, intExLeft + 1) = ExcelCreator.HorizontalAlignment.Left

                If intRowCnt = 1 Then

                    ' 1学期名
                    .CellMergeEx(intExRow, intExLeft + 1, 1, 2)

                    ' 評価
                    CopyToHyoka(exl, intSpRow, intExRow, intExLeft, DEF)

                    ' With one row per pupil, sheet row intSpRow is pupil intSpRow - 1, so a thin
                    ' line follows every fifth pupil (rows 6, 11, ...) and hairlines follow the
                    ' rest.
                    If (intSpRow - 1) Mod 5 = 0 Then
                        .UnderEx(intExRow, intExLeft, 1, intSpCol, ExcelCreator.BorderStyle.Thin)
                    Else
                        .UnderEx(intExRow, intExLeft, 1, intSpCol, ExcelCreator.BorderStyle.Hair)
                    End If
                    intSpRow = intSpRow + 1
                    intExRow = intExRow + 1

                Else
                    ' 複数学期
                    .CellMergeEx(intExRow, intExLeft + 0, intRowCnt, 1)
                    .CellMergeEx(intExRow, intExLeft + 1, intRowCnt, 1)

                    For intLoopC = 0 To intRowCnt - 1

                        .SetValue(intExRow + intLoopC, intExLeft + 2, ActiveSheet.Cells(intSpRow + intLoopC, 2).Value)
                        .HorizontalAlignment(intExRow + intLoopC, intExLeft + 2) = ExcelCreator.HorizontalAlignment.Center

                        ' 評価
                        CopyToHyoka(exl, intSpRow + intLoopC, intExRow + intLoopC, intExLeft, DEF)

                        If intLoopC = intRowCnt - 1 Then
                            .Under(intExRow + intLoopC, intExLeft, intExRow + intLoopC, intExLeft + ColC, ExcelCreator.BorderStyle.Thin)
                        Else
                            .Under(intExRow + intLoopC, intExLeft + 2, intExRow + intLoopC, intExLeft + ColC, ExcelCreator.BorderStyle.Hair)
                        End If

                    Next

                    intSpRow = intSpRow + intRowCnt
                    intExRow = intExRow + intRowCnt

                End If
            Loop


            ' 凡例表記
            '-----------------------------------------------
            .SetValue(intExTop + RowA, intExLeft, DEF.S11)
            .CellMergeEx(intExTop + RowA, intExLeft, 1, 3)
            .CellMergeEx(intExTop + RowA, intExLeft + ColA, 1, 3)
            .HorizontalAlignment(intExTop + RowA, intExLeft) = ExcelCreator.HorizontalAlignment.Center
            .OverEx(intExTop + RowA, intExLeft, 1, intExLeft + intSpCol - 1, ExcelCreator.BorderStyle.Thin)
            .UnderEx(intExTop + RowA, intExLeft, 1, intExLeft + intSpCol - 1, ExcelCreator.BorderStyle.Hair)

            .SetValue(intExTop + RowB, intExLeft, DEF.S12)
            .CellMergeEx(intExTop + RowB, intExLeft, 1, 3)
            .CellMergeEx(intExTop + RowB, intExLeft + ColA, 1, 3)
            .HorizontalAlignment(intExTop + RowB, intExLeft) = ExcelCreator.HorizontalAlignment.Center
            .UnderEx(intExTop + RowB, intExLeft, 1, intExLeft + intSpCol - 1, ExcelCreator.BorderStyle.Hair)

            .SetValue(intExTop + RowC, intExLeft, DEF.S13)
            .CellMergeEx(intExTop + RowC, intExLeft, 1, 3)
            .CellMergeEx(intExTop + RowC, intExLeft + ColA, 1, 3)
            .HorizontalAlignment(intExTop + RowC, intExLeft) = ExcelCreator.HorizontalAlignment.Center
            .UnderEx(intExTop + RowC, intExLeft, 1, intExLeft + intSpCol - 1, ExcelCreator.BorderStyle.Thin)

            ' 集計
            CopyToTotal(exl, intExTop, intExLeft)

        End With

    End Sub

    '----------------------------
    ' エクセル出力
    '----------------------------
    Private Sub CopyToHyoka(exl As ComControl.ComExcel, ByVal intSpRow As Integer, ByVal intExRow As Integer, ByVal intExLeft As Integer, ByVal DEF As TC_PRINT_DEFAULT)

        Dim intCol As Integer
        Dim intExCol As Integer

        With exl
            For intCol = 3 To ColA - 1

                intExCol = intExLeft + intCol

                Select Case ActiveSheet.Cells(intSpRow, intCol).Tag
                    Case "A"
                        .SetValue(intExRow, intExCol, DEF.S11)
                    Case "B"
                        .SetValue(intExRow, intExCol, DEF.S12)
                    Case "C"
                        .SetValue(intExRow, intExCol, DEF.S13)
                End Select
            Next
        End With
    End Sub

    ''' <summary>
    ''' Copies the per-row counts for visible pupil rows and the per-column counts from the total
    ''' rows into Excel.
    ''' </summary>
    Private Sub CopyToTotal(exl As ComControl.ComExcel, ByVal intExTop As Integer, ByVal intExLeft As Integer)

        Dim intSpRow As Integer
        Dim intSpCol As Integer
        Dim intExRow As Integer
        Dim intExCol As Integer

        Dim intTotal As Integer
        Dim strVal As String

        With exl

            ' 横の全内容
            intExRow = intExTop + 1
            For intSpRow = 2 To RowA - 1
                ' Hidden rows are skipped, matching the compacted pupil rows.
                If ActiveSheet.Rows(intSpRow).Visible = False Then
                    Continue For
                End If
                intExRow = intExRow + 1
                For intSpCol = ColA To ColC
                    intExCol = intSpCol + intExLeft
                    .SetValue(intExRow, intExCol, ActiveSheet.Cells(intSpRow, intSpCol).Value)
                    .HorizontalAlignment(intExRow, intExCol) = ExcelCreator.HorizontalAlignment.Center
                Next
            Next

            ' 縦の集約
            For intSpRow = RowA To RowC
                intExRow = intSpRow + intExTop
                intTotal = 0

                For intSpCol = 3 To ColA - 1
                    intExCol = intSpCol + intExLeft
                    .SetValue(intExRow, intExCol, ActiveSheet.Cells(intSpRow, intSpCol).Value)
                    .HorizontalAlignment(intExRow, intExCol) = ExcelCreator.HorizontalAlignment.Center

                    ' 集計の集計は無し
                    strVal = ActiveSheet.Cells(intSpRow, intSpCol).Text
                    If String.IsNullOrEmpty(strVal) = False Then
                        intTotal = intTotal + CInt(strVal)
                    End If
                Next
                .HorizontalAlignment(intExRow, intExLeft + ColA) = ExcelCreator.HorizontalAlignment.Center

            Next

        End With

    End Sub

    '----------------------------
    ' 集計処理
    '----------------------------
    Private Sub 集計横(ByVal DEF As TC_PRINT_DEFAULT, ByVal intRow As Integer)

        Dim intLoopC As Integer

        Dim intTotalA As Integer = 0
        Dim intTotalB As Integer = 0
        Dim intTotalC As Integer = 0

        Dim strVal As String

        For intLoopC = 3 To ColA - 1

            strVal = ActiveSheet.Cells(intRow, intLoopC).Tag

            Select Case strVal
                Case "A"
                    If String.IsNullOrEmpty(DEF.S01) = False Then
                        intTotalA = intTotalA + 1
                    End If
                Case "B"
                    If String.IsNullOrEmpty(DEF.S02) = False Then
                        intTotalB = intTotalB + 1
                    End If
                Case "C"
                    If String.IsNullOrEmpty(DEF.S03) = False Then
                        intTotalC = intTotalC + 1
                    End If
            End Select

        Next

        ActiveSheet.Cells(intRow, ColA).Value = intTotalA
        ActiveSheet.Cells(intRow, ColB).Value = intTotalB
        ActiveSheet.Cells(intRow, ColC).Value = intTotalC

        ' フッターカラムに集計値を設定
        P_FooterC.ActiveSheet.Cells(intRow, 0).Value = intTotalA
        P_FooterC.ActiveSheet.Cells(intRow, 1).Value = intTotalB
        P_FooterC.ActiveSheet.Cells(intRow, 2).Value = intTotalC

    End Sub

    ''' <summary>
    ''' Counts codes down one rating column, only over visible rows of the current term, so other
    ''' term rows and hidden transferred pupils are left out. Results go to the total rows and to
    ''' footer rows 0–2.
    ''' </summary>
    Private Sub 集計縦(ByVal DEF As TC_PRINT_DEFAULT, ByVal intCol As Integer)

        Dim intLoopC As Integer

        Dim intTotalA As Integer = 0
        Dim intTotalB As Integer = 0
        Dim intTotalC As Integer = 0

        Dim intGaki As Integer

        Dim strHyoka As String

        For intLoopC = 2 To RowA - 1

            ' 表示していない場合は集計情報にも入れない
            If ActiveSheet.Rows(intLoopC).Visible = False Then
                Continue For
            End If

            intGaki = ActiveSheet.Cells(intLoopC, 1).Tag
            If intGaki = G_Gaki Then

                strHyoka = ActiveSheet.Cells(intLoopC, intCol).Tag

                Select Case strHyoka
                    Case "A"
                        If String.IsNullOrEmpty(DEF.S01) = False Then
                            intTotalA = intTotalA + 1
                        End If
                    Case "B"
                        If String.IsNullOrEmpty(DEF.S02) = False Then
                            intTotalB = intTotalB + 1
                        End If
                    Case "C"
                        If String.IsNullOrEmpty(DEF.S03) = False Then
                            intTotalC = intTotalC + 1
                        End If
                End Select

            End If
        Next

        ActiveSheet.Cells(RowA, intCol).Value = intTotalA
        ActiveSheet.Cells(RowB, intCol).Value = intTotalB
        ActiveSheet.Cells(RowC, intCol).Value = intTotalC

        P_FooterR.ActiveSheet.Cells(0, intCol).Value = intTotalA
        P_FooterR.ActiveSheet.Cells(1, intCol).Value = intTotalB
        P_FooterR.ActiveSheet.Cells(2, intCol).Value = intTotalC

    End Sub

    '----------------------------
    ' スプレッド操作
    '----------------------------
    Public Function GetCRowFooterPosition() As Object
        Return RowC
    End Function

    Public Function GetCColFooterPosition() As Object
        Return ColC
    End Function

    ''' <summary>
    ''' Shows or hides the three total rows and columns together.
    ''' </summary>
    Public Sub VisibleFooter(ByVal blnFlag As Boolean)

        'フッター表示設定
        ActiveSheet.Columns(ColA, ColC).Visible = blnFlag
        ActiveSheet.Rows(RowA, RowC).Visible = blnFlag

    End Sub

    '----------------------------
    ' 印刷関連
    '----------------------------
    Protected Overrides Sub OnPrintBackground(e As FarPoint.Win.Spread.PrintBackgroundEventArgs)
        Dim intPrintFlag As Integer
        Dim strFont As Font
        Dim strTitle As String
        Dim strFormat As StringFormat

        Dim DEF_KENIN As TC_PRINT_DEFAULT

        Dim intPrintKeninX As Integer

        ' The "Kenin" print-default record gives the stamp-box count in S01 and the box titles in
        ' S02–S06; CInt throws if S01 is not numeric.
        DEF_KENIN = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
        intPrintFlag = CInt(DEF_KENIN.S01)

        ' 印鑑設定だった場合
        ' 1ページ目のみ書き込む
        '-------------------------------------------
        If intPrintFlag > 0 Then
            ' Stamp boxes are drawn only on the first page.
            If e.PageNumber = 1 Then
                intPrintKeninX = P_PrintKeninX

                strFont = New System.Drawing.Font("ＭＳ ゴシック", 7.75!, _
                    System.Drawing.FontStyle.Regular, _
                    System.Drawing.GraphicsUnit.Point)
                strFormat = New StringFormat
                strFormat.Alignment = StringAlignment.Center
                strFormat.LineAlignment = StringAlignment.Center

                ' Boxes are drawn right to left, 60 units apart, from P_PrintKeninX. Example with
                ' a count of 3 and X = 700: box 3 (title S04) at 700, box 2 (S03) at 640, box 1
                ' (S02) at 580. Counts above 5 leave the extra boxes without a title.
                For i As Integer = intPrintFlag To 1 Step -1
                    ' 四角描画
                    Dim strRect1 = New Rectangle(intPrintKeninX, 10, 60, 80)
                    Dim strRect2 = New RectangleF(intPrintKeninX, 10, 60, 20)

                    e.Graphics.DrawRectangle(Pens.Black, strRect1)

                    ' 線描画
                    e.Graphics.DrawLine(Pens.Black, intPrintKeninX, 30, intPrintKeninX + 60, 30)

                    ' タイトル設定
                    strTitle = String.Empty
                    Select Case i
                        Case 1
                            strTitle = DEF_KENIN.S02
                        Case 2
                            strTitle = DEF_KENIN.S03
                        Case 3
                            strTitle = DEF_KENIN.S04
                        Case 4
                            strTitle = DEF_KENIN.S05
                        Case 5
                            strTitle = DEF_KENIN.S06
                    End Select
                    e.Graphics.DrawString(strTitle, strFont, Brushes.Black, strRect2, strFormat)

                    intPrintKeninX = intPrintKeninX - 60
                Next

                strFont.Dispose()
                strFormat.Dispose()
            End If
        End If


    End Sub

End Class
