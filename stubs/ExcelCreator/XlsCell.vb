' Stands in for the vendor Excel writer library AdvanceSoftware.ExcelCreator: the cell/range object
' that XlsCreator.Cell returns (Value, ColWidth, RowHeight) and its Attr (fill, font, alignment,
' borders, merge, lock), written on NPOI. See ExcelCreator.vb for how colours, line styles and
' alignments are encoded.
Imports SS = NPOI.SS.UserModel

Namespace AdvanceSoftware.ExcelCreator.Xls

    Public Class XlsCell

        Friend ReadOnly Owner As XlsCreator
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

        Friend Sub New(ByVal owner As XlsCreator, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Me.Owner = owner
            Row1 = r1 : Col1 = c1 : Row2 = r2 : Col2 = c2
        End Sub

        Public ReadOnly Property Attr As XlsCellAttr
            Get
                Return New XlsCellAttr(Me)
            End Get
        End Property

        ''' <summary>Value of the first cell; setting writes every cell of the range (Nothing clears).</summary>
        Public Property Value As Object
            Get
                Dim r As SS.IRow = Owner.Sheet.GetRow(Row1)
                Dim c As SS.ICell = If(r Is Nothing, Nothing, r.GetCell(Col1))
                If c Is Nothing Then Return Nothing
                Select Case If(c.CellType = SS.CellType.Formula, c.CachedFormulaResultType, c.CellType)
                    Case SS.CellType.String : Return c.StringCellValue
                    Case SS.CellType.Numeric : Return c.NumericCellValue
                    Case SS.CellType.Boolean : Return c.BooleanCellValue
                    Case Else : Return Nothing
                End Select
            End Get
            Set(value As Object)
                For Each c As SS.ICell In Cells()
                    If value Is Nothing OrElse TypeOf value Is DBNull Then
                        c.SetBlank()
                    ElseIf TypeOf value Is String OrElse TypeOf value Is Char Then
                        c.SetCellValue(CStr(value))
                    ElseIf TypeOf value Is Boolean Then
                        c.SetCellValue(CBool(value))
                    ElseIf TypeOf value Is Date Then
                        c.SetCellValue(CDate(value))
                    ElseIf IsNumeric(value) AndAlso Not TypeOf value Is String Then
                        c.SetCellValue(CDbl(value))
                    Else
                        c.SetCellValue(value.ToString())
                    End If
                Next
            End Set
        End Property

        ''' <summary>Width of the columns in characters.</summary>
        Public Property ColWidth As Double
            Get
                Return Owner.Sheet.GetColumnWidth(Col1) / 256.0
            End Get
            Set(value As Double)
                For c As Integer = Col1 To Col2
                    Owner.Sheet.SetColumnWidth(c, CInt(Math.Round(value * 256)))
                Next
            End Set
        End Property

        ''' <summary>Height of the rows in points; 0 hides them.</summary>
        Public Property RowHeight As Double
            Get
                Dim r As SS.IRow = Owner.Sheet.GetRow(Row1)
                If r Is Nothing Then Return Owner.Sheet.DefaultRowHeightInPoints
                If r.ZeroHeight Then Return 0
                Return r.HeightInPoints
            End Get
            Set(value As Double)
                For i As Integer = Row1 To Row2
                    Dim r As SS.IRow = If(Owner.Sheet.GetRow(i), Owner.Sheet.CreateRow(i))
                    If value <= 0 Then
                        r.ZeroHeight = True
                    Else
                        r.ZeroHeight = False
                        r.HeightInPoints = CSng(value)
                    End If
                Next
            End Set
        End Property

        ''' <summary>The cells of the range, created where missing.</summary>
        Friend Iterator Function Cells(Optional ByVal r1 As Integer = -1, Optional ByVal c1 As Integer = -1, Optional ByVal r2 As Integer = -1, Optional ByVal c2 As Integer = -1) As IEnumerable(Of SS.ICell)
            If r1 < 0 Then r1 = Row1
            If c1 < 0 Then c1 = Col1
            If r2 < 0 Then r2 = Row2
            If c2 < 0 Then c2 = Col2
            Dim sh As SS.ISheet = Owner.Sheet
            For r As Integer = r1 To r2
                Dim row As SS.IRow = If(sh.GetRow(r), sh.CreateRow(r))
                For c As Integer = c1 To c2
                    Yield If(row.GetCell(c), row.CreateCell(c))
                Next
            Next
        End Function

    End Class

    Public Class XlsCellAttr

        ' Palette index Excel reads as "automatic" (no fill).
        Private Const AutomaticIndex As Short = 64

        Private ReadOnly _cell As XlsCell

        Friend Sub New(ByVal cell As XlsCell)
            _cell = cell
        End Sub

        Private ReadOnly Property Owner As XlsCreator
            Get
                Return _cell.Owner
            End Get
        End Property

        Private Sub Style(ByVal key As String, ByVal change As Action(Of SS.ICellStyle), Optional ByVal r1 As Integer = -1, Optional ByVal c1 As Integer = -1, Optional ByVal r2 As Integer = -1, Optional ByVal c2 As Integer = -1)
            For Each c As SS.ICell In _cell.Cells(r1, c1, r2, c2)
                Owner.ChangeStyle(c, key, change)
            Next
        End Sub

        Private Function FirstStyle() As SS.ICellStyle
            Dim r As SS.IRow = Owner.Sheet.GetRow(_cell.Row1)
            Dim c As SS.ICell = If(r Is Nothing, Nothing, r.GetCell(_cell.Col1))
            If c IsNot Nothing Then Return c.CellStyle
            If r IsNot Nothing AndAlso r.RowStyle IsNot Nothing Then Return r.RowStyle
            Return If(Owner.Sheet.GetColumnStyle(_cell.Col1), Owner.Book.GetCellStyleAt(0))
        End Function

        Friend Shared Function PaletteIndex(ByVal color As xlColor) As Short
            Return CShort(CInt(color) And &HFFFF)
        End Function

        Friend Shared Function LineStyle(ByVal style As BorderStyle) As SS.BorderStyle
            Return CType((CInt(style) >> 24) And &HF, SS.BorderStyle)
        End Function

        Public Property BackColor As xlColor
            Get
                Dim st As SS.ICellStyle = FirstStyle()
                If st.FillPattern = SS.FillPattern.NoFill Then Return CType(&H70000000 Or AutomaticIndex, xlColor)
                Return CType(&H70000000 Or st.FillForegroundColor, xlColor)
            End Get
            Set(value As xlColor)
                Dim idx As Short = PaletteIndex(value)
                Style("fill=" & idx, Sub(st)
                                         If idx = AutomaticIndex Then
                                             st.FillPattern = SS.FillPattern.NoFill
                                         Else
                                             st.FillForegroundColor = idx
                                             st.FillPattern = SS.FillPattern.SolidForeground
                                         End If
                                     End Sub)
            End Set
        End Property

        Public Property FontColor As xlColor
            Get
                Return CType(&H70000000 Or FirstStyle().GetFont(Owner.Book).Color, xlColor)
            End Get
            Set(value As xlColor)
                Dim idx As Short = PaletteIndex(value)
                For Each c As SS.ICell In _cell.Cells()
                    Owner.ChangeFont(c, "color=" & idx, Sub(f) f.Color = idx)
                Next
            End Set
        End Property

        Public Property FontPoint As Double
            Get
                Return FirstStyle().GetFont(Owner.Book).FontHeightInPoints
            End Get
            Set(value As Double)
                For Each c As SS.ICell In _cell.Cells()
                    Owner.ChangeFont(c, "pt=" & value, Sub(f) f.FontHeightInPoints = value)
                Next
            End Set
        End Property

        Public Property FontStyle As FontStyle
            Get
                Dim f As SS.IFont = FirstStyle().GetFont(Owner.Book)
                Return CType(If(f.IsBold, FontStyle.Bold, 0) Or If(f.IsItalic, FontStyle.xlItalic, 0), FontStyle)
            End Get
            Set(value As FontStyle)
                Dim bold As Boolean = (value And FontStyle.Bold) <> 0
                Dim italic As Boolean = (value And FontStyle.xlItalic) <> 0
                For Each c As SS.ICell In _cell.Cells()
                    Owner.ChangeFont(c, "bi=" & bold & italic, Sub(f)
                                                                   f.IsBold = bold
                                                                   f.IsItalic = italic
                                                               End Sub)
                Next
            End Set
        End Property

        ''' <summary>Horizontal code in the units digit; a tens digit also sets the vertical alignment.</summary>
        Public Property HorizontalAlignment As HorizontalAlignment
            Get
                Return CType(CInt(FirstStyle().Alignment), HorizontalAlignment)
            End Get
            Set(value As HorizontalAlignment)
                Dim h As SS.HorizontalAlignment = CType(CInt(value) Mod 10, SS.HorizontalAlignment)
                Style("h=" & CInt(h), Sub(st) st.Alignment = h)
                If CInt(value) >= 10 Then VerticalAlignment = CType(CInt(value) \ 10, VerticalAlignment)
            End Set
        End Property

        Public Property VerticalAlignment As VerticalAlignment
            Get
                Return CType(CInt(FirstStyle().VerticalAlignment) + 1, VerticalAlignment)
            End Get
            Set(value As VerticalAlignment)
                Dim v As SS.VerticalAlignment = CType(CInt(value) - 1, SS.VerticalAlignment)
                Style("v=" & CInt(v), Sub(st) st.VerticalAlignment = v)
            End Set
        End Property

        Public Property WrapText As Boolean
            Get
                Return FirstStyle().WrapText
            End Get
            Set(value As Boolean)
                Style("wrap=" & value, Sub(st) st.WrapText = value)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return FirstStyle().IsLocked
            End Get
            Set(value As Boolean)
                Style("lock=" & value, Sub(st) st.IsLocked = value)
            End Set
        End Property

        ''' <summary>Vertical is stacked text; RotateCCW turns the text 90 degrees up.</summary>
        Public Property Orientation As Orientation
            Get
                Return If(FirstStyle().Rotation = 255, Orientation.Vertical, If(FirstStyle().Rotation = 90, Orientation.RotateCCW, CType(0, Orientation)))
            End Get
            Set(value As Orientation)
                Dim rot As Short = 0
                If value = Orientation.Vertical Then rot = 255
                If value = Orientation.RotateCCW Then rot = 90
                Style("rot=" & rot, Sub(st) st.Rotation = rot)
            End Set
        End Property

        ''' <summary>True merges the range into one cell; False undoes merges inside it.</summary>
        Public Property MergeCells As Boolean
            Get
                Dim sh As SS.ISheet = Owner.Sheet
                For i As Integer = 0 To sh.NumMergedRegions - 1
                    Dim m = sh.GetMergedRegion(i)
                    If m.IsInRange(_cell.Row1, _cell.Col1) AndAlso m.IsInRange(_cell.Row2, _cell.Col2) Then Return True
                Next
                Return False
            End Get
            Set(value As Boolean)
                Dim sh As SS.ISheet = Owner.Sheet
                For i As Integer = sh.NumMergedRegions - 1 To 0 Step -1
                    Dim m = sh.GetMergedRegion(i)
                    If m.FirstRow <= _cell.Row2 AndAlso m.LastRow >= _cell.Row1 AndAlso m.FirstColumn <= _cell.Col2 AndAlso m.LastColumn >= _cell.Col1 Then
                        sh.RemoveMergedRegion(i)
                    End If
                Next
                If value AndAlso (_cell.Row2 > _cell.Row1 OrElse _cell.Col2 > _cell.Col1) Then
                    sh.AddMergedRegion(New NPOI.SS.Util.CellRangeAddress(_cell.Row1, _cell.Row2, _cell.Col1, _cell.Col2))
                End If
            End Set
        End Property

        '------------------------------------------------------------------
        ' Borders
        '------------------------------------------------------------------

        Public Sub LineTop(ByVal style As BorderStyle, ByVal color As xlColor)
            Dim ls As SS.BorderStyle = LineStyle(style), idx As Short = PaletteIndex(color)
            Me.Style("t=" & CInt(ls) & "/" & idx, Sub(st)
                                                      st.BorderTop = ls
                                                      st.TopBorderColor = idx
                                                  End Sub, r2:=_cell.Row1)
        End Sub

        Public Sub LineBottom(ByVal style As BorderStyle, ByVal color As xlColor)
            Dim ls As SS.BorderStyle = LineStyle(style), idx As Short = PaletteIndex(color)
            Me.Style("b=" & CInt(ls) & "/" & idx, Sub(st)
                                                      st.BorderBottom = ls
                                                      st.BottomBorderColor = idx
                                                  End Sub, r1:=_cell.Row2)
        End Sub

        Public Sub LineLeft(ByVal style As BorderStyle, ByVal color As xlColor)
            Dim ls As SS.BorderStyle = LineStyle(style), idx As Short = PaletteIndex(color)
            Me.Style("l=" & CInt(ls) & "/" & idx, Sub(st)
                                                      st.BorderLeft = ls
                                                      st.LeftBorderColor = idx
                                                  End Sub, c2:=_cell.Col1)
        End Sub

        Public Sub LineRight(ByVal style As BorderStyle, ByVal color As xlColor)
            Dim ls As SS.BorderStyle = LineStyle(style), idx As Short = PaletteIndex(color)
            Me.Style("r=" & CInt(ls) & "/" & idx, Sub(st)
                                                      st.BorderRight = ls
                                                      st.RightBorderColor = idx
                                                  End Sub, c1:=_cell.Col2)
        End Sub

        ''' <summary>A diagonal rising from the lower left to the upper right of every cell.</summary>
        Public Sub LineLeftUp(ByVal style As BorderStyle, ByVal color As xlColor)
            Dim ls As SS.BorderStyle = LineStyle(style), idx As Short = PaletteIndex(color)
            Me.Style("d=" & CInt(ls) & "/" & idx, Sub(st)
                                                      st.BorderDiagonal = SS.BorderDiagonal.Forward
                                                      st.BorderDiagonalLineStyle = ls
                                                      st.BorderDiagonalColor = idx
                                                  End Sub)
        End Sub

        ''' <summary>Draws the outline (Box), the inner lines (Ltc) or both (All) of the range.</summary>
        Public Sub Box(ByVal type As BoxType, ByVal style As BorderStyle, ByVal color As xlColor)
            If type <> BoxType.Ltc Then
                LineTop(style, color)
                LineBottom(style, color)
                LineLeft(style, color)
                LineRight(style, color)
            End If
            If type <> BoxType.Box Then
                Dim ls As SS.BorderStyle = LineStyle(style), idx As Short = PaletteIndex(color)
                For Each c As SS.ICell In _cell.Cells()
                    Dim top As Boolean = c.RowIndex > _cell.Row1, bottom As Boolean = c.RowIndex < _cell.Row2
                    Dim left As Boolean = c.ColumnIndex > _cell.Col1, right As Boolean = c.ColumnIndex < _cell.Col2
                    Owner.ChangeStyle(c, "in=" & CInt(ls) & "/" & idx & top & bottom & left & right,
                                      Sub(st)
                                          If top Then st.BorderTop = ls : st.TopBorderColor = idx
                                          If bottom Then st.BorderBottom = ls : st.BottomBorderColor = idx
                                          If left Then st.BorderLeft = ls : st.LeftBorderColor = idx
                                          If right Then st.BorderRight = ls : st.RightBorderColor = idx
                                      End Sub)
                Next
            End If
        End Sub

    End Class

End Namespace
