Namespace ComControl

    ''' <summary>Moving the focus on from one of the program's input controls (its 遷移タイプ).</summary>
    Friend Module 遷移処理

        ''' <summary>Moves the focus to the next (or, with Shift, the previous) control in tab order.</summary>
        Friend Function 次へ移動(ByVal ctl As Control, ByVal forward As Boolean) As Boolean
            Dim host As Control = ctl.FindForm()
            If host Is Nothing Then host = ctl.Parent
            If host Is Nothing Then Return False
            Return host.SelectNextControl(ctl, forward, True, True, True)
        End Function

        ''' <summary>
        ''' Shared key handling: Enter (Shift+Enter backwards) moves on when the control's move type
        ''' says so. Returns True when the key was used.
        ''' </summary>
        Friend Function Enterキー処理(ByVal ctl As Control, ByVal keyData As Keys, ByVal enterで移動 As Boolean) As Boolean
            If Not enterで移動 Then Return False
            Select Case keyData
                Case Keys.Enter
                    Return 次へ移動(ctl, True)
                Case Keys.Enter Or Keys.Shift
                    Return 次へ移動(ctl, False)
            End Select
            Return False
        End Function

    End Module

End Namespace
