' Builds a three-column grid that mirrors the last three columns of a SeikatuMainSpread.
' Initialize copies the main spread's height, row heights, column widths and row back colors, so
' the main spread must already be laid out when it is called. Rows 0 and 1 form a frozen two-row
' header whose labels come from the print-default set. The remaining rows are locked, centered
' text cells whose rules follow the bottom borders found in column 3 of the main sheet.
#Region "Imports"
Imports ComSpread
Imports ComDB
Imports ComTeacher
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
#End Region

''' ************************************************************************************************
''' <summary>
''' 校務連携生活のようす（担任コメント）フッダースプレッドクラス
''' </summary>
''' ************************************************************************************************
Public Class SeikatuColumnFooterSpread
    Inherits ComSpread.ComSpread

#Region "初期処理"
    ''' ************************************************************************************************
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="main">メインスプレッド</param>
    ''' ************************************************************************************************
    Public Sub Initialize(main As SeikatuMainSpread)

        ' スプレッドをリセット
        Reset()

        ' アクティブ行インジケータなし
        Me.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        ' インターフェース矢印非表示
        Me.InterfaceRenderer = Nothing
        ' セル境界線表示なし
        Me.BorderCollapse = BorderCollapse.Separate
        '全選択ボタン位置調整
        Me.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
        '全選択ボタン位置調整
        Me.RowSplitBoxPolicy = SplitBoxPolicy.Never
        'セルの編集ができるようにする
        Me.EditModePermanent = True

        'スクロールバー
        Me.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        'コンテキストメニュー
        Me.ContextMenuStrip = Nothing

        ' スプレッドの高さセット
        Me.Height = main.Height

        ' This sheet has three fewer rows than the main sheet, so 20 main rows give 17 here, with
        ' detail rows 2–16. The main sheet needs at least five rows because rows 0 and 1 are
        ' addressed below.
        Me.ActiveSheet.RowCount = main.ActiveSheet.RowCount - 3

#Region "列設定"
        Me.ActiveSheet.ColumnCount = 3
#End Region

#Region "行設定"
        Me.ActiveSheet.FrozenRowCount = 2
#End Region

#Region "明細部分の設定"
        ''コメント　
        Dim colComment As Integer = main.ActiveSheet.ColumnCount - 3
        ''○
        Dim colMaru As Integer = main.ActiveSheet.ColumnCount - 2
        ''備考
        Dim colBikou As Integer = main.ActiveSheet.ColumnCount - 1

        Me.ActiveSheet.Rows(0).Height = main.ActiveSheet.Rows(0).Height '見出し(テキストを固定するため)
        Me.ActiveSheet.Rows(1).Height = main.ActiveSheet.Rows(1).Height '見出し(テキストを固定するため)

        '生活のようす及び課題を見いだし、粘り強く他者と協働して学ぼうとしている
        Me.ActiveSheet.Rows(2, Me.ActiveSheet.RowCount - 1).Height = main.ActiveSheet.Rows(2).Height

        ' Columns 0–2 take the widths of the main sheet's last three columns; with 10 main columns
        ' these are columns 7, 8 and 9.
        Me.ActiveSheet.Columns(0).Width = main.ActiveSheet.Columns(colComment).Width
        Me.ActiveSheet.Columns(1).Width = main.ActiveSheet.Columns(colMaru).Width
        Me.ActiveSheet.Columns(2).Width = main.ActiveSheet.Columns(colBikou).Width
#End Region

#Region "ヘッダー部分の設定"
        ' Each header cell spans both frozen rows, so the labels set below fill the full header
        ' height.
        Me.ActiveSheet.Cells(0, 0).RowSpan = 2 '生活のようす
        Me.ActiveSheet.Cells(0, 1).RowSpan = 2 'やる気・関心・意欲
        Me.ActiveSheet.Cells(0, 2).RowSpan = 2 '適正・協働

        '罫線指定
        CustomCellSetLineOnly(0, 0, 0, 2, Color.Black, 1, False, False, False, True)
        CustomCellSetLineOnly(0, 0, 1, 0, Color.Black, 1, False, False, True, False)
        CustomCellSetLineOnly(0, 1, 1, 1, Color.Black, 1, False, False, True, False)
        CustomCellSetLineOnly(0, 2, 1, 2, Color.Black, 1, False, False, True, False)
#End Region

        Dim zsHead As New ComHeaderDefine
        Dim zsItem As New ComLockDefine
        zsItem.HorizontalAlignment = CellHorizontalAlignment.Center

        ' Header styling covers rows 0–1 and columns 0–2, but only row 0 holds values because of
        ' the row spans.
        SetTextCellType(zsHead, 0, 0, 1, 2)

        Dim tP As TC_PRINT_DEFAULT
        tP = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()
        Me.ActiveSheet.Cells(0, 0).Value = tP.S01
        Me.ActiveSheet.Cells(0, 1).Value = tP.S02
        Me.ActiveSheet.Cells(0, 2).Value = tP.S03

        ' Every detail row gets the locked, centered style from zsItem.
        SetTextCellType(zsItem, 2, 0, Me.ActiveSheet.RowCount - 1, 2)

        ' Although named col, this is the index of the first detail row.
        Dim col As Integer = 2

        For row As Integer = col To Me.ActiveSheet.RowCount - 1

            ' Row indices match one to one, so the main sheet's shading for row n is copied to row
            ' n here.
            Me.ActiveSheet.Rows(row).BackColor = main.ActiveSheet.Rows(row).BackColor

            ' The main cell in column 3 must carry a LineBorder, because DirectCast throws if it
            ' holds another border type.
            Dim bdr As LineBorder = DirectCast(main.ActiveSheet.Cells(row, 3).Border, LineBorder)

            ' A rule is drawn only where the main row has a bottom border, so this grid repeats
            ' the main sheet's row separators.
            If bdr.Bottom Then
                '罫線指定（上罫線のみ）
                CustomCellSetLineOnly(row, 0, row, 2, Color.Black, 1, False, False, False, True)
            End If

        Next
        '罫線指定（上罫線のみ）
        CustomCellSetLineOnly(Me.ActiveSheet.RowCount - 1, 0, Me.ActiveSheet.RowCount - 1, 2, Color.Black, 1, False, False, False, True)

    End Sub
#End Region

End Class
'*************************************************************************************************
'   End of File
'*************************************************************************************************
