Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "メンバー変数"

    '見出し位置

#End Region

#Region "コントロールイベント"

    ''' <summary>
    ''' スプレッドシート、セルのKeyDownイベントを処理します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FpSpreadGak_CustomEditingControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadGak.CustomEditingControlKeyDown
        ' Works in tandem with the KeyPress handler below through the shared _KeyPressSkip field.
        ' For each keystroke this handler decides whether the character may reach the cell editor.
        ' It writes the mapped grade value itself and leaves its decision in _KeyPressSkip or in
        ' e.SuppressKeyPress for the KeyPress step.
        Dim ROW_NO As Integer
        Dim COL_NO As Integer
        'アクティブセルを設定
        ROW_NO = FpSpreadGak.ActiveSheet.ActiveRowIndex
        ' The coordinates are read once at entry and reused both for the write and as the starting
        ' point passed to CustomSetNextCell, so they always name the cell the key was typed in.
        COL_NO = FpSpreadGak.ActiveSheet.ActiveColumnIndex

        ' 評価、評定列以外は処理終了
        If ROW_NO < ROW_Title3 + 1 Then Return
        ' Both tests must pass, so only cells below the Title3 row and right of the Title3 column
        ' are handled. For example, with ROW_Title3 at 2, row 2 returns here and row 3 goes on.
        ' Returning leaves the key and _KeyPressSkip untouched.
        If COL_NO < COL_Title3 + 1 Then Return

        ' The mode picks the scale. 通知表 asks GetGakDankai or GetHyoteiDankai how many steps apply,
        ' while 指導要録 uses a fixed three steps. A mode matching neither case takes no action here.
        Select Case _ExecMode
            Case 起動モード.通知表
                Dim KBN_FLG As Integer
                ' GetHyokaHyotei classifies the cell. The HYOKA_KBN branch stores letters and the
                ' HYOTEI_KBN branch stores digit text, both from the same kinds of accepted keys.
                KBN_FLG = GetHyokaHyotei(ROW_NO, COL_NO)
                ' Cells that are neither HYOKA_KBN nor HYOTEI_KBN fall through with no suppression
                ' and with _KeyPressSkip unchanged.
                If KBN_FLG = HYOKA_KBN Then
                    '評価区分時

                    _KeyPressSkip = False

                    ' Every key that passes the gate below is matched by one Case, so kbnValue is
                    ' always set, or the handler exits before the write.
                    Dim kbnValue As String
                    ' And binds tighter than Or here, so the no-modifier check covers only the
                    ' digit-row and letter keys. Keypad digits pass even with Shift or Ctrl held.
                    If e.KeyCode = Keys.NumPad1 Or _
                            e.KeyCode = Keys.NumPad2 Or _
                            e.KeyCode = Keys.NumPad3 Or _
                            e.KeyCode = Keys.NumPad4 Or _
                            e.KeyCode = Keys.NumPad5 Or _
                            (e.KeyCode = Keys.D1 Or _
                            e.KeyCode = Keys.D2 Or _
                            e.KeyCode = Keys.D3 Or _
                            e.KeyCode = Keys.D4 Or _
                            e.KeyCode = Keys.D5) And e.Modifiers = Keys.None Or _
                            (e.KeyCode = Keys.A Or _
                            e.KeyCode = Keys.B Or _
                            e.KeyCode = Keys.C Or _
                            e.KeyCode = Keys.D Or _
                            e.KeyCode = Keys.E) And e.Modifiers = Keys.None Then
                        '1～5のキー、A～E
                        kbnValue = String.Empty
                        ' Letter keys are stored as typed, but only within the scale reported by
                        ' GetGakDankai.
                        Select Case e.KeyCode
                            Case Keys.A
                                kbnValue = "A"
                            Case Keys.B
                                kbnValue = "B"
                            Case Keys.C
                                kbnValue = "C"
                            Case Keys.D
                                ' D is accepted only when GetGakDankai is 4 or more, and E only at
                                ' 5.
                                If GetGakDankai() >= 4 Then
                                    ' For example, with GetGakDankai 4 the D key stores "D" while
                                    ' E is rejected below.
                                    kbnValue = "D"
                                Else
                                    ' SuppressKeyPress also stops the KeyPress, so the cell keeps
                                    ' its previous value.
                                    e.SuppressKeyPress = True
                                    Exit Sub
                                End If
                            Case Keys.E
                                If GetGakDankai() >= 5 Then
                                    kbnValue = "E"
                                Else
                                    e.SuppressKeyPress = True
                                    ' Same rule as D, one step further. With GetGakDankai 4, E
                                    ' ends here with no write and no cursor move, and
                                    ' _KeyPressSkip stays False, so KeyPress also swallows the
                                    ' character.
                                    Exit Sub
                                End If

                            Case Keys.D1, Keys.NumPad1
                                ' Digits count up from the lowest letter of the scale, so 1 is
                                ' always the bottom grade. With GetGakDankai 5, 1=E and 5=A. With
                                ' 4, 1=D and 4=A. Otherwise 1=C and 3=A.
                                Select Case GetGakDankai()
                                    ' Case Else covers every GetGakDankai value other than 4 and
                                    ' 5, so any such value acts as the three-step scale throughout
                                    ' these digit Selects.
                                    Case 5
                                        kbnValue = "E"
                                    Case 4
                                        kbnValue = "D"
                                    Case Else
                                        kbnValue = "C"
                                End Select
                            ' Trace: GetGakDankai 4 maps 2 to "C", and the three-step scale maps
                            ' it to "B".
                            Case Keys.D2, Keys.NumPad2
                                Select Case GetGakDankai()
                                    Case 5
                                        kbnValue = "D"
                                    Case 4
                                        kbnValue = "C"
                                    Case Else
                                        kbnValue = "B"
                                End Select
                            ' 3 is the middle of the five-step scale ("C") but the top of the
                            ' three-step scale ("A").
                            Case Keys.D3, Keys.NumPad3
                                Select Case GetGakDankai()
                                    Case 5
                                        kbnValue = "C"
                                    Case 4
                                        kbnValue = "B"
                                    Case Else
                                        kbnValue = "A"
                                End Select
                            Case Keys.D4, Keys.NumPad4
                                Select Case GetGakDankai()
                                    Case 5
                                        kbnValue = "B"
                                    Case 4
                                        kbnValue = "A"
                                    ' A 3-step scale has only 1 to 3, so 4 is dropped here.
                                    Case Else
                                        '入力許可されていない数値なら処理終了
                                        e.SuppressKeyPress = True
                                        Exit Sub
                                End Select

                            Case Keys.D5, Keys.NumPad5
                                ' 5 exists only on the 5-step scale, so both other branches drop
                                ' it.
                                Select Case GetGakDankai()
                                    Case 5
                                        kbnValue = "A"
                                    Case 4
                                        '入力許可されていない数値なら処理終了
                                        e.SuppressKeyPress = True
                                        Exit Sub
                                    Case Else
                                        '入力許可されていない数値なら処理終了
                                        e.SuppressKeyPress = True
                                        Exit Sub
                                End Select

                        End Select

                        ' The raw key character is never stored. The mapped value is written here
                        ' and KeyPress then discards the character.
                        FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = kbnValue
                        '手入力されたコードを検証するために追加
                        FpSpreadGak.DoValidatingEvent()

                        '次のセルへ移動
                        Select Case True
                            ' Select Case True takes the first matching Case, so if both options
                            ' were checked the move would go east. With neither checked, the
                            ' active cell stays where it was.
                            Case True = rdbCursor1.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.東, ROW_NO, COL_NO, False, True)
                            Case True = rdbCursor2.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.南, ROW_NO, COL_NO, False, True)
                        End Select

                    ElseIf e.KeyCode = Keys.Left Or _
                            e.KeyCode = Keys.Right Or _
                            e.KeyCode = Keys.Delete Or _
                            e.KeyCode = Keys.Back Then
                        ' Only Back clears the cell here. Delete, Left and Right are left to the
                        ' edit control.
                        If e.KeyCode = Keys.Back Then
                            ' Back empties the stored value directly, with no DoValidatingEvent
                            ' call and no cursor move. Delete does not clear the cell here.
                            FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = String.Empty
                        End If
                        ' This lets the following KeyPress reach the edit control. Every other key
                        ' in these columns has its KeyPress swallowed.
                        _KeyPressSkip = True
                        ' Leaving here skips the SuppressKeyPress line below, so these four keys
                        ' keep their normal KeyDown effect in the editor.
                        Exit Sub
                    End If

                    ' Any key that is neither a grade key nor Left, Right, Delete or Back is
                    ' dropped. The cell then only ever holds a value written by this handler.
                    e.SuppressKeyPress = True
                    Exit Sub

                ElseIf KBN_FLG = HYOTEI_KBN Then
                    ' Reset at the start of each keystroke in a grade cell, so a True left by an
                    ' earlier navigation key cannot let this key's character through.
                    _KeyPressSkip = False

                    '評定区分時
                    Dim kbnValue As String
                    ' Same gate as the letter-grade branch. Keypad digits pass with any modifier,
                    ' while digit-row and letter keys pass only with no modifier held, so Shift+A
                    ' falls to the suppression at the end.
                    If e.KeyCode = Keys.NumPad1 Or _
                            e.KeyCode = Keys.NumPad2 Or _
                            e.KeyCode = Keys.NumPad3 Or _
                            e.KeyCode = Keys.NumPad4 Or _
                            e.KeyCode = Keys.NumPad5 Or _
                            (e.KeyCode = Keys.D1 Or _
                            e.KeyCode = Keys.D2 Or _
                            e.KeyCode = Keys.D3 Or _
                            e.KeyCode = Keys.D4 Or _
                            e.KeyCode = Keys.D5) And e.Modifiers = Keys.None Or _
                            (e.KeyCode = Keys.A Or _
                            e.KeyCode = Keys.B Or _
                            e.KeyCode = Keys.C Or _
                            e.KeyCode = Keys.D Or _
                            e.KeyCode = Keys.E) And e.Modifiers = Keys.None Then

                        kbnValue = String.Empty
                        ' Letter keys are translated to digits. A letter below the bottom of the
                        ' scale is rejected before anything is written.
                        Select Case e.KeyCode
                            Case Keys.A
                                ' Letters count down from the top of the scale. With
                                ' GetHyoteiDankai 5, A=5 and E=1. With 4, A=4 and D=1. With 3, A=3
                                ' and C=1. Otherwise A=2 and B=1.
                                Select Case GetHyoteiDankai()
                                    Case 5
                                        kbnValue = "5"
                                    Case 4
                                        kbnValue = "4"
                                    Case 3
                                        kbnValue = "3"
                                    ' Case Else covers every GetHyoteiDankai value other than 3, 4
                                    ' and 5 and treats it as a two-step scale, on which only A and
                                    ' B are valid.
                                    Case Else
                                        kbnValue = "2"
                                End Select
                            Case Keys.B
                                Select Case GetHyoteiDankai()
                                    Case 5
                                        kbnValue = "4"
                                    Case 4
                                        kbnValue = "3"
                                    Case 3
                                        kbnValue = "2"
                                    Case Else
                                        kbnValue = "1"
                                End Select
                            ' Trace: GetHyoteiDankai 3 maps C to "1", while on the two-step scale
                            ' C is rejected and the cell keeps its value.
                            Case Keys.C
                                Select Case GetHyoteiDankai()
                                    Case 5
                                        kbnValue = "3"
                                    Case 4
                                        kbnValue = "2"
                                    Case 3
                                        kbnValue = "1"
                                    Case Else
                                        e.SuppressKeyPress = True
                                        Exit Sub
                                End Select
                            ' D exists only on the five- and four-step scales, giving "2" and "1"
                            ' respectively.
                            Case Keys.D
                                Select Case GetHyoteiDankai()
                                    Case 5
                                        kbnValue = "2"
                                    Case 4
                                        kbnValue = "1"
                                    Case Else
                                        e.SuppressKeyPress = True
                                        Exit Sub
                                End Select
                            ' E is the bottom grade "1" on the five-step scale and is rejected on
                            ' every other.
                            Case Keys.E
                                Select Case GetHyoteiDankai()
                                    Case 5
                                        kbnValue = "1"
                                    Case Else
                                        e.SuppressKeyPress = True
                                        Exit Sub
                                End Select


                            ' 1 and 2 exist on every scale, so no GetHyoteiDankai check is needed.
                            Case Keys.D1, Keys.NumPad1
                                kbnValue = "1"
                            Case Keys.D2, Keys.NumPad2
                                kbnValue = "2"

                            Case Keys.D3, Keys.NumPad3
                                ' 3, 4 and 5 are accepted only when GetHyoteiDankai is at least
                                ' that value.
                                If GetHyoteiDankai() >= 3 Then
                                    kbnValue = "3"
                                Else
                                    '入力許可されていない数値なら処理終了
                                    e.SuppressKeyPress = True
                                    Exit Sub
                                End If

                            ' Trace: with GetHyoteiDankai 3, key 4 fails this test and the cell
                            ' keeps its previous value.
                            Case Keys.D4, Keys.NumPad4
                                If GetHyoteiDankai() >= 4 Then
                                    kbnValue = "4"
                                Else
                                    '入力許可されていない数値なら処理終了
                                    e.SuppressKeyPress = True
                                    Exit Sub
                                End If

                            Case Keys.D5, Keys.NumPad5
                                If GetHyoteiDankai() >= 5 Then
                                    kbnValue = "5"
                                Else
                                    '入力許可されていない数値なら処理終了
                                    e.SuppressKeyPress = True
                                    Exit Sub
                                End If

                        End Select

                        ' Same write, validate and move sequence as the letter branch, writing
                        ' digit text instead.
                        FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = kbnValue
                        '手入力されたコードを検証するために追加
                        FpSpreadGak.DoValidatingEvent()

                        '次のセルへ移動
                        Select Case True
                            Case True = rdbCursor1.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.東, ROW_NO, COL_NO, False, True)
                            Case True = rdbCursor2.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.南, ROW_NO, COL_NO, False, True)
                        End Select

                    ElseIf e.KeyCode = Keys.Left Or _
                            e.KeyCode = Keys.Right Or _
                            e.KeyCode = Keys.Delete Or _
                            e.KeyCode = Keys.Back Then
                        ' As in the letter branch, only Back clears. The other three keys are
                        ' passed on untouched.
                        If e.KeyCode = Keys.Back Then
                            FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = String.Empty
                        End If
                        _KeyPressSkip = True
                        Exit Sub
                    End If
                    ' Reached by any unlisted key and by accepted keys after the write, so the
                    ' typed character never reaches the editor.
                    e.SuppressKeyPress = True
                    Exit Sub
                End If

            ' This mode never calls GetGakDankai or GetHyoteiDankai. Both grade kinds use a fixed
            ' three-step scale.
            Case 起動モード.指導要録
                Dim KBN_FLG As Integer
                KBN_FLG = GetHyokaHyotei(ROW_NO, COL_NO)

                ' Same shape as the 通知表 branch, but with a narrower key gate and no scale lookup.
                If KBN_FLG = HYOKA_KBN Then
                    '評価区分時

                    _KeyPressSkip = False

                    Dim kbnValue As String
                    ' This mode always uses a fixed three-step scale whatever GetGakDankai
                    ' returns. 1=C, 2=B, 3=A, and D, E, 4 and 5 are dropped.
                    If e.KeyCode = Keys.NumPad1 Or _
                            e.KeyCode = Keys.NumPad2 Or _
                            e.KeyCode = Keys.NumPad3 Or _
                            (e.KeyCode = Keys.D1 Or _
                            e.KeyCode = Keys.D2 Or _
                            e.KeyCode = Keys.D3) And e.Modifiers = Keys.None Or _
                            (e.KeyCode = Keys.A Or _
                            e.KeyCode = Keys.B Or _
                            e.KeyCode = Keys.C) And e.Modifiers = Keys.None Then
                        '1～3のキー、A～C
                        kbnValue = String.Empty
                        ' Every key admitted by the gate has its own Case, so no scale check or
                        ' early exit is needed here.
                        Select Case e.KeyCode
                            Case Keys.A
                                kbnValue = "A"
                            Case Keys.B
                                kbnValue = "B"
                            Case Keys.C
                                kbnValue = "C"
                            Case Keys.D1, Keys.NumPad1
                                kbnValue = "C"
                            Case Keys.D2, Keys.NumPad2
                                kbnValue = "B"
                            Case Keys.D3, Keys.NumPad3
                                kbnValue = "A"
                        End Select

                        ' Writes the letter, runs validation, then moves the cursor exactly as in
                        ' 通知表 mode.
                        FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = kbnValue
                        '手入力されたコードを検証するために追加
                        FpSpreadGak.DoValidatingEvent()

                        '次のセルへ移動
                        Select Case True
                            Case True = rdbCursor1.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.東, ROW_NO, COL_NO, False, True)
                            Case True = rdbCursor2.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.南, ROW_NO, COL_NO, False, True)
                        End Select

                    ElseIf e.KeyCode = Keys.Left Or _
                            e.KeyCode = Keys.Right Or _
                            e.KeyCode = Keys.Delete Or _
                            e.KeyCode = Keys.Back Then
                        If e.KeyCode = Keys.Back Then
                            FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = String.Empty
                        End If
                        ' The navigation keys and Back behave as in 通知表 mode.
                        _KeyPressSkip = True
                        Exit Sub
                    End If

                    ' Also reached by accepted keys after the write, and by D, E, 4 and 5, which
                    ' this gate rejects.
                    e.SuppressKeyPress = True
                    Exit Sub

                ElseIf KBN_FLG = HYOTEI_KBN Then
                    _KeyPressSkip = False

                    '評定区分時
                    Dim kbnValue As String
                    ' Same reduced gate as the letter branch of this mode, so D, E, 4 and 5 are
                    ' suppressed below.
                    If e.KeyCode = Keys.NumPad1 Or _
                            e.KeyCode = Keys.NumPad2 Or _
                            e.KeyCode = Keys.NumPad3 Or _
                            (e.KeyCode = Keys.D1 Or _
                            e.KeyCode = Keys.D2 Or _
                            e.KeyCode = Keys.D3) And e.Modifiers = Keys.None Or _
                            (e.KeyCode = Keys.A Or _
                            e.KeyCode = Keys.B Or _
                            e.KeyCode = Keys.C) And e.Modifiers = Keys.None Then

                        kbnValue = String.Empty
                        ' Fixed three-step grades: A=3, B=2, C=1, and digits 1 to 3 are stored as
                        ' typed.
                        Select Case e.KeyCode
                            Case Keys.A
                                kbnValue = "3"
                            Case Keys.B
                                kbnValue = "2"
                            Case Keys.C
                                kbnValue = "1"
                            Case Keys.D1, Keys.NumPad1
                                kbnValue = "1"
                            Case Keys.D2, Keys.NumPad2
                                kbnValue = "2"
                            Case Keys.D3, Keys.NumPad3
                                kbnValue = "3"
                        End Select

                        ' Same write, validate and move sequence as the other branches.
                        FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = kbnValue
                        '手入力されたコードを検証するために追加
                        FpSpreadGak.DoValidatingEvent()

                        '次のセルへ移動
                        Select Case True
                            Case True = rdbCursor1.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.東, ROW_NO, COL_NO, False, True)
                            Case True = rdbCursor2.Checked
                                FpSpreadGak.CustomSetNextCell(ComSpread.ComSpread.移動方向.南, ROW_NO, COL_NO, False, True)
                        End Select

                    ElseIf e.KeyCode = Keys.Left Or _
                            e.KeyCode = Keys.Right Or _
                            e.KeyCode = Keys.Delete Or _
                            e.KeyCode = Keys.Back Then
                        ' Back clears the digit. Delete, Left and Right pass through.
                        If e.KeyCode = Keys.Back Then
                            FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Value = String.Empty
                        End If
                        _KeyPressSkip = True
                        Exit Sub
                    End If
                    ' Catches both the accepted keys after the write and every rejected key.
                    e.SuppressKeyPress = True
                    Exit Sub
                End If

        End Select

    End Sub

    ''' <summary>
    ''' スプレッドシート、セルのKeyPressイベントを処理します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FpSpreadGak_CustomEditingControlKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FpSpreadGak.CustomEditingControlKeyPress
        ' Second half of the keystroke pair: grade cells discard their character unless the
        ' preceding KeyDown set _KeyPressSkip. The mode is not checked here, only the cell's
        ' position and kind.
        Dim ROW_NO As Integer
        Dim COL_NO As Integer
        Dim KBN_FLG As Integer
        'アクティブセルを設定
        ROW_NO = FpSpreadGak.ActiveSheet.ActiveRowIndex
        COL_NO = FpSpreadGak.ActiveSheet.ActiveColumnIndex

        ' 評価、評定列以外は処理終了
        If ROW_NO < ROW_Title3 + 1 Then Return
        ' Same bounds as KeyDown, so header rows and columns keep every character.
        If COL_NO < COL_Title3 + 1 Then Return


        ' A cell that is neither kind keeps its character.
        KBN_FLG = GetHyokaHyotei(ROW_NO, COL_NO)
        If KBN_FLG = HYOKA_KBN Then
            ' This is True only after KeyDown saw Left, Right, Delete or Back. In that case the
            ' character reaches the editor unchanged.
            If _KeyPressSkip = True Then
                ' The flag is not cleared here. The next KeyDown in a grade cell resets it to
                ' False.
                Exit Sub
            End If
            ' The character is marked handled so it is not inserted on top of the value KeyDown
            ' already wrote into the cell.
            e.Handled = True

        ElseIf KBN_FLG = HYOTEI_KBN Then
            If _KeyPressSkip = True Then
                Exit Sub
            End If
            ' Same rule as for the letter cells, using the same shared flag.
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' スプレッドシート、セルのClickイベントを処理します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FpSpreadGak_EditingControlClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadGak.CustomEditingControlClick
        ' On each left click, cycles the grade in a cell that is already being edited. The first
        ' click, or one after TenkeySet was raised, only makes the active cell the edit cell.
        Dim ROW_NO As Integer
        Dim COL_NO As Integer
        If TypeOf e Is System.Windows.Forms.MouseEventArgs Then
            ' Clicks that carry no mouse data are ignored.
            Dim er As Windows.Forms.MouseEventArgs = CType(e, System.Windows.Forms.MouseEventArgs)
            '左ボタン押下以外は処理終了
            'アクティブセルを設定
            ROW_NO = FpSpreadGak.ActiveSheet.ActiveRowIndex
            COL_NO = FpSpreadGak.ActiveSheet.ActiveColumnIndex
            ' Other buttons do nothing, not even entering edit mode.
            If er.Button = Windows.Forms.MouseButtons.Left Then
                ' Locked cells are neither cycled nor put into edit mode.
                If FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Locked = True Then
                    ' Returning here leaves TenkeySet unchanged, so a pending flag survives a
                    ' click on a locked cell.
                    Return
                End If
                '---------------------------------------------------------------
                'テンキーでの入力後マウスクリックで値が変わる為
                '変わった時は値をセットせず入力モードを解除する
                If FpSpreadGak.EditCell Is Nothing OrElse _
                                TenkeySet = True Then
                    ' Clearing the flag and setting EditCell means this click keeps the current
                    ' value. The following click goes to the Else branch and cycles it.
                    TenkeySet = False
                    FpSpreadGak.EditCell = FpSpreadGak.ActiveSheet.ActiveCell
                Else

                    ' 評価、評定列のみ値を切り替える
                    If ROW_NO >= ROW_Title3 + 1 AndAlso COL_NO >= COL_Title3 + 1 Then

                        ' A mode matching neither case changes nothing, but the cell is still put
                        ' into edit mode.
                        Select Case _ExecMode
                            Case 起動モード.通知表

                                Dim KBN_FLG As Integer
                                KBN_FLG = GetHyokaHyotei(ROW_NO, COL_NO)

                                If KBN_FLG = HYOKA_KBN Then
                                    Dim Value As String
                                    Value = String.Empty
                                    ' Each click steps one letter down and wraps through blank.
                                    ' With GetGakDankai 5 the cycle is blank, A, B, C, D, E,
                                    ' blank. With 3 it is blank, A, B, C, blank. Any other text
                                    ' restarts at A.
                                    Select Case FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Text
                                        Case "A"
                                            Value = "B"
                                        Case "B"
                                            Value = "C"
                                        Case "C"
                                            ' Trace with GetGakDankai 4: C steps to D, and then D
                                            ' wraps to blank because the five-step test below
                                            ' fails.
                                            If GetGakDankai() >= 4 Then
                                                Value = "D"
                                            Else
                                                Value = String.Empty
                                            End If

                                        Case "D"
                                            If GetGakDankai() >= 5 Then
                                                Value = "E"
                                            Else
                                                Value = String.Empty
                                            End If

                                        ' E always wraps to blank, as it exists only on the
                                        ' five-step scale.
                                        Case "E"
                                            Value = String.Empty
                                        ' Blank and any other text, including digits, restart at A
                                        ' whatever the scale.
                                        Case Else
                                            Value = "A"
                                    End Select
                                    ' The value goes through SetValue, and SetHyoka is then called
                                    ' for the same cell with True. The keyboard path instead
                                    ' assigns Cells().Value and calls DoValidatingEvent.
                                    FpSpreadGak.SetValue(ROW_NO, COL_NO, Value)
                                    SetHyoka(ROW_NO, COL_NO, True)

                                ElseIf KBN_FLG = HYOTEI_KBN Then
                                    Dim Value As String
                                    Value = String.Empty
                                    ' The cycle runs from the top of the scale down to 1, then
                                    ' blank. With GetHyoteiDankai 3 it is blank, 3, 2, 1, blank. A
                                    ' "5" drops to 4 or 3 and a "4" to 3 or 2, depending on
                                    ' GetHyoteiDankai.
                                    Select Case FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Text
                                        Case "5"
                                            If GetHyoteiDankai() >= 4 Then
                                                Value = "4"
                                            Else
                                                Value = "3"
                                            End If

                                        ' Trace with GetHyoteiDankai 2: 4 drops to 2, then 1, then
                                        ' blank.
                                        Case "4"
                                            If GetHyoteiDankai() >= 3 Then
                                                Value = "3"
                                            Else
                                                Value = "2"
                                            End If

                                        Case "3"
                                            Value = "2"
                                        Case "2"
                                            Value = "1"
                                        Case "1"
                                            ' Every branch clears, so 1 always wraps to blank
                                            ' whatever the scale.
                                            Select Case GetHyoteiDankai()
                                                Case 5
                                                    Value = String.Empty
                                                Case 4
                                                    Value = String.Empty
                                                Case 3
                                                    Value = String.Empty
                                                Case Else
                                                    Value = String.Empty
                                            End Select

                                        ' Blank and any unlisted text start at the top of the
                                        ' scale, for example "4" when GetHyoteiDankai is 4. Values
                                        ' other than 3, 4 and 5 start at "2".
                                        Case Else
                                            Select Case GetHyoteiDankai()
                                                Case 5
                                                    Value = "5"
                                                Case 4
                                                    Value = "4"
                                                Case 3
                                                    Value = "3"
                                                Case Else
                                                    Value = "2"
                                            End Select

                                    End Select
                                    ' Same order as the letter branch: SetValue first, then
                                    ' SetHyotei for the same cell.
                                    FpSpreadGak.SetValue(ROW_NO, COL_NO, Value)
                                    SetHyotei(ROW_NO, COL_NO, True)
                                End If
                            ' This mode uses a fixed three-step scale, with no GetGakDankai or
                            ' GetHyoteiDankai lookup.
                            Case 起動モード.指導要録
                                Dim KBN_FLG As Integer
                                KBN_FLG = GetHyokaHyotei(ROW_NO, COL_NO)

                                If KBN_FLG = HYOKA_KBN Then
                                    Dim Value As String = String.Empty
                                    ' Fixed three-step cycle: blank, A, B, C, blank.
                                    Select Case FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Text
                                        Case "A"
                                            Value = "B"
                                        Case "B"
                                            Value = "C"
                                        Case "C"
                                            Value = String.Empty
                                        ' Any other text, including D or E, restarts at A.
                                        Case Else
                                            Value = "A"
                                    End Select
                                    FpSpreadGak.SetValue(ROW_NO, COL_NO, Value)
                                    SetHyoka(ROW_NO, COL_NO, True)

                                ElseIf KBN_FLG = HYOTEI_KBN Then
                                    Dim Value As String = String.Empty
                                    ' Fixed three-step cycle: blank, 3, 2, 1, blank.
                                    Select Case FpSpreadGak.ActiveSheet.Cells(ROW_NO, COL_NO).Text
                                        Case "3"
                                            Value = "2"
                                        Case "2"
                                            Value = "1"
                                        Case "1"
                                            Value = String.Empty
                                        ' Any other text, including 4 or 5, restarts at 3.
                                        Case Else
                                            Value = "3"
                                    End Select
                                    ' Same SetValue-then-SetHyotei order as in 通知表 mode.
                                    FpSpreadGak.SetValue(ROW_NO, COL_NO, Value)
                                    SetHyotei(ROW_NO, COL_NO, True)
                                End If

                        End Select

                    End If

                    ' The cell is left in edit mode, so a further click goes through the cycling
                    ' branch again.
                    FpSpreadGak.EditMode = True

                End If

            End If
        End If


    End Sub


    ''' <summary>
    ''' スプレッドシート、見出し欄のCustomCellCheckedChangedイベントを処理します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FpSpreadGak_CustomCellCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadGak.CustomCellCheckedChanged
        ' Routes a change of a header check cell by the active cell's position, not by any data in
        ' the event arguments.
        Dim ROW_NO As Integer
        Dim COL_NO As Integer

        'アクティブセルを設定
        ROW_NO = FpSpreadGak.ActiveSheet.ActiveRowIndex
        COL_NO = FpSpreadGak.ActiveSheet.ActiveColumnIndex
        ' Title1 is tested first, so a cell on a Title1 row and a Title2 column goes only to
        ' ControlSubjectLock.
        If ROW_NO = ROW_Title1 OrElse COL_NO = COL_Title1 Then
            ControlSubjectLock(ROW_NO, COL_NO)
        ElseIf ROW_NO = ROW_Title2 OrElse COL_NO = COL_Title2 Then
            ' Both calls get the active cell's coordinates. A cell on no Title1 or Title2 row or
            ' column triggers neither call.
            ControlKantenLock(ROW_NO, COL_NO)
        End If

    End Sub


    ''' <summary>
    ''' スプレッドシート、上下部分のTopChangeイベントを処理します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FpSpread_TopChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) Handles FpSpreadGak.TopChange, FpSpreadR.TopChange
        ' One handler serves both spreads. The sender's Name decides which spread follows the
        ' other.
        Dim strName As String

        ' Panes are matched by Name, so each spread needs a distinct Name.
        strName = CType(sender, ComSpread.ComSpread).Name
        If strName = FpSpreadGak.Name Then
            ' FpSpreadGak and FpSpreadR share vertical scrolling. Only viewport 0 is kept in step.
            FpSpreadR.SetViewportTopRow(0, e.NewTop)
        ElseIf strName = FpSpreadR.Name Then
            ' This is the reverse direction: scrolling FpSpreadR moves FpSpreadGak. A sender
            ' matching neither Name does nothing.
            FpSpreadGak.SetViewportTopRow(0, e.NewTop)
        End If

    End Sub

    ''' <summary>
    ''' スプレッドシート、左右部分のLeftChangeイベントを処理します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FpSpread_LeftChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeftChangeEventArgs) Handles FpSpreadGak.LeftChange, FpSpreadD.LeftChange
        ' Horizontal scrolling pairs FpSpreadGak with FpSpreadD instead, so FpSpreadR follows only
        ' vertically and FpSpreadD only horizontally.
        Dim strName As String

        ' The cast expects the sender to be a ComSpread.ComSpread.
        strName = CType(sender, ComSpread.ComSpread).Name
        If strName = FpSpreadGak.Name Then
            ' FpSpreadGak and FpSpreadD share horizontal scrolling. Only viewport 0 is kept in
            ' step.
            FpSpreadD.SetViewportLeftColumn(0, e.NewLeft)
        ElseIf strName = FpSpreadD.Name Then
            ' Scrolling FpSpreadD moves FpSpreadGak to the same left column.
            FpSpreadGak.SetViewportLeftColumn(0, e.NewLeft)
        End If

    End Sub

#End Region

End Class
