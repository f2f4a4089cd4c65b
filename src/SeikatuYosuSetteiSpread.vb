' Drives an editing grid for the list of daily-life evaluation items: row 0 is a header and rows 1
' to 25 each hold one TC_SEIKATSU_YOSU_SAVE record in the row's Tag. Initialize builds the layout
' first, LoadData then places the current term's records and shows them, and SaveToClass copies
' the edited cells back into the records. The checkbox in column 1 and the _Kanten flag together
' decide, through DisplayControl, which of the two text columns a row may edit. MoveUpDown
' reorders items by swapping the records between rows.
Imports ComShare
Imports ComTeacher

Public Class SeikatuYosuSetteiSpread
    Inherits ComSpread.ComSpread

    ''' <summary>
    ''' True lets a checked row edit column 3 and locks column 4; False does the opposite.
    ''' SwitchKantenHyoka is the only place that changes it.
    ''' </summary>
    Private _Kanten As Boolean = True

    Public Sub Initialize()

        Me.EditMode = True       ' シート全体の編集プロパティ
        Me.EditModePermanent = True
        Me.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Me.InterfaceRenderer = Nothing
        Me.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.EditModePermanent = True
        Me.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.ContextMenuStrip = Nothing

        '行動記録用コンテキストメニュー 追加処理
        Me.CreateContextMenu(Enmメニュー種類.基本メニュー)

        '矢印キー動作制御 
        Me.EnterKeyAction = 移動方向.右
        Me.TabKeyAction = 移動方向.右

        Me.UpKeyAction = 移動方向.上
        Me.DownKeyAction = 移動方向.下
        Me.RightKeyAction = 移動方向.右
        Me.LeftKeyAction = 移動方向.左

        ' One header row plus 25 data rows; freezing row 0 keeps the headings visible while the
        ' data rows scroll.
        Me.ActiveSheet.RowCount = 26
        Me.ActiveSheet.FrozenRowCount = 1
        Me.ActiveSheet.ColumnCount = 5
        Me.ActiveSheet.Rows(0).Height = 24
        Me.ActiveSheet.Rows(1, Me.ActiveSheet.RowCount - 1).Height = 48
        Me.ActiveSheet.Columns(0).Width = 60
        Me.ActiveSheet.Columns(1).Width = 60
        Me.ActiveSheet.Columns(2).Width = 37
        Me.ActiveSheet.Columns(3).Width = 121
        Me.ActiveSheet.Columns(4).Width = 528

        '形態への転記
        Dim ch As New ComSpread.ComHeaderDefine("ＭＳ ゴシック", 9.75)
        'データ範囲
        Me.SetTextCellType(ch, 0, 0, 0, Me.ActiveSheet.ColumnCount - 1)

        Me.ActiveSheet.Cells(0, 0, 0, Me.ActiveSheet.ColumnCount - 1).BackColor = CS.clsCst.Color_ヘッダ
        Me.ActiveSheet.Cells(0, 0).Value = "連番"
        Me.ActiveSheet.Cells(0, 1).Value = "表示"
        Me.ActiveSheet.Cells(0, 2).Value = "観点"
        ' The 観点 heading spans columns 2 and 3, so column 4 alone sits under 評価項目.
        Me.ActiveSheet.Cells(0, 2).ColumnSpan = 2
        Me.ActiveSheet.Cells(0, 4).Value = "評価項目"

        Dim cc以外 As New ComSpread.ComCellDefine("ＭＳ ゴシック", 9.75)
        cc以外.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        cc以外.BackColor = CS.clsCst.Color_ヘッダ
        cc以外.DefaultBackColor = CS.clsCst.Color_ヘッダ


        Dim cc As New ComSpread.ComCellDefine("ＭＳ ゴシック", 9.75)
        cc.ImeMode = Windows.Forms.ImeMode.Hiragana
        cc.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        cc.Multiline = True
        cc.Wordwrap = True
        cc.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.StartOfText
        ' Column 0 takes the header look for the row number, column 1 is a centred checkbox on the
        ' header colour, column 2 shows RenNo in the header look, and columns 3 and 4 are
        ' top-aligned multiline text with hiragana input.
        Me.SetTextCellType(ch, 1, 0, Me.ActiveSheet.RowCount - 1, 0)
        Me.SetCheckBoxCellType(cc以外, 1, 1, Me.ActiveSheet.RowCount - 1, 1)
        Me.SetTextCellType(ch, 1, 2, Me.ActiveSheet.RowCount - 1, 2)
        Me.SetTextCellType(cc, 1, 3, Me.ActiveSheet.RowCount - 1, 4)
        Me.SetTextCellType(cc, 1, 4, Me.ActiveSheet.RowCount - 1, 4)

    End Sub


    Public Sub LoadData(DATA As LIST_TC_SEIKATSU_YOSU_SAVE)
        Dim intRow As Integer = 1
        ' Only records of the current term are placed, filling rows from 1 in list order; for
        ' example three matching records fill rows 1 to 3, and rows 4 to 25 get no record from
        ' this call.
        For Each rowData As TC_SEIKATSU_YOSU_SAVE In DATA.LIST
            If rowData.Gaki = GL.clsGlobal.G_Gaki Then
                Me.ActiveSheet.Rows(intRow).Tag = rowData
                Call Me.DisplayData(intRow)
                Call Me.DisplayControl(intRow)
                intRow = intRow + 1
            End If
        Next
    End Sub

    Private Sub DisplayData(intRow As Integer)
        Dim d As TC_SEIKATSU_YOSU_SAVE = Me.ActiveSheet.Rows(intRow).Tag
        ' Column 0 shows the grid row number, not a stored value, so it renumbers after a move
        ' while RenNo in column 2 travels with the record.
        Me.ActiveSheet.Cells(intRow, 0).Value = intRow
        Me.ActiveSheet.Cells(intRow, 2).Value = d.RenNo
        Me.ActiveSheet.Cells(intRow, 3).Value = d.Komoku
        Me.ActiveSheet.Cells(intRow, 4).Value = d.Yosu
        ' HyojiFlg 1 checks the box; any other value leaves it clear.
        If d.HyojiFlg = 1 Then
            Me.ActiveSheet.Cells(intRow, 1).Value = True
        Else
            Me.ActiveSheet.Cells(intRow, 1).Value = False
        End If
        Call Me.DisplayControl(intRow)
    End Sub

    ''' <summary>
    ''' The variable col holds the active row, and pre the row it trades places with: one up, or one
    ''' down when blnDown is True.
    ''' </summary>
    Public Sub MoveUpDown(blnDown As Boolean)
        Dim col As Integer = Me.ActiveSheet.ActiveRowIndex
        Dim DataPreAdd As TC_SEIKATSU_YOSU_SAVE
        Dim DataOrijinal As TC_SEIKATSU_YOSU_SAVE
        Dim intCol As Integer = Me.ActiveSheet.ActiveColumnIndex
        ' Moving up stops at row 1 so the header row is never swapped, and moving down stops at
        ' the last row; both just refocus the grid.
        If blnDown = False Then
            If col <= 1 Then
                Me.Focus()
                Exit Sub
            End If
        Else
            If col = Me.ActiveSheet.RowCount - 1 Then
                Me.Focus()
                Exit Sub
            End If
        End If

        Dim pre As Integer
        pre = col - 1
        If blnDown = True Then
            pre = col + 1
        End If
        ' A row that LoadData left without a record neither moves nor takes another's place.
        If Me.ActiveSheet.Rows(col).Tag Is Nothing OrElse Me.ActiveSheet.Rows(pre).Tag Is Nothing Then
            Me.Focus()
            Exit Sub
        End If
        ' The check states and texts go into both records before the swap because DisplayData redraws
        ' the row from the record. Without this, unsaved changes in the two rows would be lost.
        DataPreAdd = Me.ActiveSheet.Rows(col).Tag
        DataOrijinal = Me.ActiveSheet.Rows(pre).Tag
        DataPreAdd.Komoku = Me.ActiveSheet.Cells(col, 3).Text : DataPreAdd.Yosu = Me.ActiveSheet.Cells(col, 4).Text
        DataOrijinal.Komoku = Me.ActiveSheet.Cells(pre, 3).Text : DataOrijinal.Yosu = Me.ActiveSheet.Cells(pre, 4).Text
        If CBool(Me.ActiveSheet.Cells(col, 1).Value) Then
            DataPreAdd.HyojiFlg = 1
        Else
            DataPreAdd.HyojiFlg = 0
        End If
        If CBool(Me.ActiveSheet.Cells(pre, 1).Value) Then
            DataOrijinal.HyojiFlg = 1
        Else
            DataOrijinal.HyojiFlg = 0
        End If
        ' Swapping the Tags moves whole records; DisplayData and DisplayControl then redraw both
        ' rows, and the active cell follows the moved item to row pre in the same column. Example:
        ' active row 4 moving down swaps rows 4 and 5 and leaves the cursor on row 5.
        Me.ActiveSheet.Rows(col).Tag = DataOrijinal
        Me.ActiveSheet.Rows(pre).Tag = DataPreAdd
        Call Me.DisplayData(col)
        Call Me.DisplayData(pre)
        Call Me.DisplayControl(col)
        Call Me.DisplayControl(pre)
        Me.CustomSetActiveCell(pre, intCol, True)
        Me.Focus()

    End Sub

    Public Sub SetActiveCell()

        ' Focuses column 3 of the first checked row; when no row is checked the active cell goes
        ' to row 2, column 1.
        For intRow As Integer = 1 To Me.ActiveSheet.RowCount - 1
            If CBool(Me.ActiveSheet.Cells(intRow, 1).Value) Then
                Me.CustomSetActiveCell(intRow, 3, True)
                Exit Sub
            End If
        Next
        Me.CustomSetActiveCell(2, 1)

    End Sub
    Private Sub DisplayControl(intRow As Integer)
        ' An unchecked row locks both text columns; a checked row opens exactly one of them.
        ' TabStop follows Locked, so Tab skips the locked cell, and locked cells get the
        ' non-editable colour.
        If CBool(Me.ActiveSheet.Cells(intRow, 1).Value) Then
            If _Kanten = True Then
                Me.ActiveSheet.Cells(intRow, 3).Locked = False
                Me.ActiveSheet.Cells(intRow, 3).TabStop = True
                Me.ActiveSheet.Cells(intRow, 3).BackColor = Color.Empty
                Me.ActiveSheet.Cells(intRow, 4).Locked = True
                Me.ActiveSheet.Cells(intRow, 4).TabStop = False
                Me.ActiveSheet.Cells(intRow, 4).BackColor = CS.clsCst.Color_編集不可
            Else
                Me.ActiveSheet.Cells(intRow, 3).Locked = True
                Me.ActiveSheet.Cells(intRow, 3).TabStop = False
                Me.ActiveSheet.Cells(intRow, 3).BackColor = CS.clsCst.Color_編集不可
                Me.ActiveSheet.Cells(intRow, 4).Locked = False
                Me.ActiveSheet.Cells(intRow, 4).TabStop = True
                Me.ActiveSheet.Cells(intRow, 4).BackColor = Color.Empty
            End If
        Else
            Me.ActiveSheet.Cells(intRow, 3).Locked = True
            Me.ActiveSheet.Cells(intRow, 3).TabStop = False
            Me.ActiveSheet.Cells(intRow, 3).BackColor = CS.clsCst.Color_編集不可
            Me.ActiveSheet.Cells(intRow, 4).Locked = True
            Me.ActiveSheet.Cells(intRow, 4).TabStop = False
            Me.ActiveSheet.Cells(intRow, 4).BackColor = CS.clsCst.Color_編集不可
        End If
    End Sub

    Public Sub SwitchKantenHyoka(blnKanten As Boolean)
        _Kanten = blnKanten
        ' Reapplies the lock rules to every data row at once, since the change affects checked
        ' rows throughout the sheet.
        For intRow As Integer = 1 To Me.ActiveSheet.RowCount - 1
            Call Me.DisplayControl(intRow)
        Next
    End Sub

    Public Sub ClearHyokaKomoku()
        For intRow As Integer = 1 To Me.ActiveSheet.RowCount - 1
            ' Only the cell text is cleared; the records in the Tags keep their Yosu until
            ' SaveToClass copies column 4 back.
            Me.ActiveSheet.Cells(intRow, 4).Value = String.Empty
        Next
    End Sub

    Private Sub CustomCellCheckedChangedProc() Handles MyBase.CustomCellCheckedChanged
        ' Re-evaluates the active row, so a checkbox click takes effect on that row's text columns
        ' at once.
        Me.DisplayControl(Me.ActiveSheet.ActiveRowIndex)
    End Sub

    ''' <summary>
    ''' Copies every row from 1 to 25 that holds a record back into its Tag. Sort becomes the grid
    ''' row, so the on-screen order after moves is the order that gets saved.
    ''' </summary>
    Public Sub SaveToClass()
        For intRow As Integer = 1 To Me.ActiveSheet.RowCount - 1
            Dim Data As TC_SEIKATSU_YOSU_SAVE = Me.ActiveSheet.Rows(intRow).Tag
            If Data Is Nothing Then Continue For

            ' The reverse of DisplayData's mapping, so a record loaded with HyojiFlg 2 and left
            ' unchecked comes back as 0.
            If CBool(Me.ActiveSheet.Cells(intRow, 1).Value) Then
                Data.HyojiFlg = 1
            Else
                Data.HyojiFlg = 0
            End If
            Data.Komoku = Me.ActiveSheet.Cells(intRow, 3).Text
            Data.Yosu = Me.ActiveSheet.Cells(intRow, 4).Text
            Data.Sort = intRow
        Next
    End Sub

End Class
