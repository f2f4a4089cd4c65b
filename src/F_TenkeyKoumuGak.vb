''' <summary>
''' The number pad of the grades grid (F_KoumuAyumiL). It floats beside the grid, owned by the
''' screen that opened it, and each key writes its mark into the grid's active cell the way typing
''' it there would: evaluation keys (A to E) into evaluation cells, grade keys (5 to 1) into grade
''' cells, 消去 into either. The opener sets ExecMode, DankaiMode, Dankai, RetsuSu, HyoteiVisible,
''' OyaFormL and OyaFpSpreadGak, then calls Show; after a change of settings it calls ReDisp.
''' </summary>
Public Class F_TenkeyKoumuGak

    ''' <summary>Width of the pad: three keys a row, or five.</summary>
    Public Enum 段階モード
        三段階
        四五段階
    End Enum

    ''' <summary>Which list screen the pad works for.</summary>
    Public Enum 起動モード
        通知表一覧表
        指導要録一覧表
    End Enum

    Public Property ExecMode As 起動モード = 起動モード.通知表一覧表
    Public Property DankaiMode As 段階モード = 段階モード.三段階
    ''' <summary>Number of evaluation levels (3 to 5): 3 shows A to C, 5 shows A to E.</summary>
    Public Property Dankai As Integer = 3
    ''' <summary>Number of grade levels (2 to 5): the grade keys run from this number down to 1.</summary>
    Public Property RetsuSu As Integer = 3
    ''' <summary>False hides the grade keys (the grid shows no grade cells then).</summary>
    Public Property HyoteiVisible As Boolean = True
    ''' <summary>The screen whose grid the keys type into.</summary>
    Public Property OyaFormL As F_KoumuAyumiL = Nothing
    ''' <summary>The grid the keys type into.</summary>
    Public Property OyaFpSpreadGak As ComSpread.ComSpread = Nothing

    Private Const KEY_SIZE As Integer = 44
    Private Const KEY_GAP As Integer = 4
    Private Const LABEL_WIDTH As Integer = 44

    ''' <summary>
    ''' Makes the pad a window of the opener and places it at the opener's lower right corner, so it
    ''' stays above the opener and closes with it.
    ''' </summary>
    Public Sub SetStartPosition(ByVal owner As Form)
        Me.Owner = owner
        Me.StartPosition = FormStartPosition.Manual
        PlaceAtOwner()
    End Sub

    ''' <summary>The keys are laid out once the opener's settings are in, and the pad placed again.</summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ReDisp()
        PlaceAtOwner()
    End Sub

    Private Sub PlaceAtOwner()
        If Me.Owner Is Nothing Then Return
        Me.Location = New Point(Math.Max(Me.Owner.Left, Me.Owner.Right - Me.Width - 20),
                                Math.Max(Me.Owner.Top, Me.Owner.Bottom - Me.Height - 60))
    End Sub

    ''' <summary>
    ''' Lays the keys out again from DankaiMode, Dankai, RetsuSu and HyoteiVisible.
    ''' </summary>
    Public Sub ReDisp()
        Dim columns As Integer = If(DankaiMode = 段階モード.四五段階, 5, 3)

        Me.Text = If(ExecMode = 起動モード.指導要録一覧表, "テンキー（指導要録）", "テンキー（通知表）")

        ' Evaluation keys: A is the top level, so a 3-level scale shows A, B and C.
        Dim hyokaKeys() As Button = {btnHyokaA, btnHyokaB, btnHyokaC, btnHyokaD, btnHyokaE}
        For i As Integer = 0 To hyokaKeys.Length - 1
            hyokaKeys(i).Visible = (i < columns AndAlso i < Dankai)
            hyokaKeys(i).Bounds = KeyBounds(0, i)
        Next
        lblHyoka.Bounds = New Rectangle(KEY_GAP, KEY_GAP, LABEL_WIDTH, KEY_SIZE)

        ' Grade keys: from RetsuSu down to 1, so a 3-level scale shows 3, 2 and 1.
        Dim hyoteiKeys() As Button = {btnHyotei5, btnHyotei4, btnHyotei3, btnHyotei2, btnHyotei1}
        Dim col As Integer = 0
        For i As Integer = 0 To hyoteiKeys.Length - 1
            Dim level As Integer = 5 - i
            hyoteiKeys(i).Visible = HyoteiVisible AndAlso level <= RetsuSu AndAlso level <= columns
            If hyoteiKeys(i).Visible Then
                hyoteiKeys(i).Bounds = KeyBounds(1, col)
                col += 1
            End If
        Next
        lblHyotei.Visible = HyoteiVisible
        lblHyotei.Bounds = New Rectangle(KEY_GAP, KEY_GAP + (KEY_SIZE + KEY_GAP), LABEL_WIDTH, KEY_SIZE)

        Dim clearRow As Integer = If(HyoteiVisible, 2, 1)
        btnClear.Bounds = New Rectangle(KEY_GAP + LABEL_WIDTH + KEY_GAP, KEY_GAP + clearRow * (KEY_SIZE + KEY_GAP),
                                        columns * KEY_SIZE + (columns - 1) * KEY_GAP, KEY_SIZE)

        Me.ClientSize = New Size(KEY_GAP + LABEL_WIDTH + KEY_GAP + columns * (KEY_SIZE + KEY_GAP),
                                 KEY_GAP + (clearRow + 1) * (KEY_SIZE + KEY_GAP))
    End Sub

    Private Function KeyBounds(ByVal row As Integer, ByVal col As Integer) As Rectangle
        Return New Rectangle(KEY_GAP + LABEL_WIDTH + KEY_GAP + col * (KEY_SIZE + KEY_GAP),
                             KEY_GAP + row * (KEY_SIZE + KEY_GAP), KEY_SIZE, KEY_SIZE)
    End Function

    Private Sub btnHyoka_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHyokaA.Click, btnHyokaB.Click, btnHyokaC.Click, btnHyokaD.Click, btnHyokaE.Click
        InputKey(OyaFormL.HYOKA_KBN, CType(sender, Button).Text)
    End Sub

    Private Sub btnHyotei_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHyotei5.Click, btnHyotei4.Click, btnHyotei3.Click, btnHyotei2.Click, btnHyotei1.Click
        InputKey(OyaFormL.HYOTEI_KBN, CType(sender, Button).Text)
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        InputKey(-1, String.Empty)
    End Sub

    ''' <summary>
    ''' Writes the value into the active cell of the grid when that cell is open for input and of the
    ''' kind given (-1: either kind), lets the screen check and store it, and moves on in the
    ''' direction the screen's cursor setting asks for. Focus goes back to the grid either way.
    ''' </summary>
    Private Sub InputKey(ByVal kbn As Integer, ByVal value As String)
        If OyaFormL Is Nothing OrElse OyaFpSpreadGak Is Nothing Then Return

        Dim spread As ComSpread.ComSpread = OyaFpSpreadGak
        Dim row As Integer = spread.ActiveSheet.ActiveRowIndex
        Dim col As Integer = spread.ActiveSheet.ActiveColumnIndex

        If row >= 0 AndAlso col >= 0 AndAlso Not OyaFormL.chkDisp.Checked AndAlso
           Not spread.ActiveSheet.Cells(row, col).Locked Then
            Dim cellKbn As Integer = OyaFormL.GetHyokaHyotei(row, col)
            If (cellKbn = OyaFormL.HYOKA_KBN OrElse cellKbn = OyaFormL.HYOTEI_KBN) AndAlso
               (kbn = -1 OrElse kbn = cellKbn) Then
                spread.EditMode = False
                spread.ActiveSheet.Cells(row, col).Value = value
                spread.DoValidatingEvent()
                ' The screen's next mouse click on the cell then starts editing instead of
                ' stepping the value.
                OyaFormL.TenkeySet = True
                If value <> String.Empty Then
                    If OyaFormL.rdbCursor1.Checked Then
                        spread.CustomSetNextCell(ComSpread.ComSpread.移動方向.東, row, col, False, True)
                    ElseIf OyaFormL.rdbCursor2.Checked Then
                        spread.CustomSetNextCell(ComSpread.ComSpread.移動方向.南, row, col, False, True)
                    End If
                End If
            End If
        End If

        OyaFormL.Activate()
        spread.Focus()
    End Sub

End Class
