Namespace ComControl

    ''' <summary>The program's check box; Enter moves on unless its move type says otherwise.</summary>
    Public Class ComCheckBox
        Inherits CheckBox

        ''' <summary>
        ''' The move types fall into two groups. Normal, EnterとTabとCursor, MoveNext and 文字数指定 let
        ''' Enter move on. Tab_Only, タブ, なし and 無し leave Enter to the check box.
        ''' </summary>
        Public Enum 遷移タイプ
            Normal = 0
            EnterとTabとCursor
            MoveNext
            文字数指定
            Tab_Only
            タブ
            なし
            無し
        End Enum

        Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal

        ''' <summary>
        ''' Gives True only for the four move types named in the Case; every other value falls
        ''' through to False.
        ''' </summary>
        Private ReadOnly Property Enterで移動 As Boolean
            Get
                Select Case MoveType
                    Case 遷移タイプ.Normal, 遷移タイプ.EnterとTabとCursor, 遷移タイプ.MoveNext, 遷移タイプ.文字数指定
                        Return True
                End Select
                Return False
            End Get
        End Property

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            ' When Enterキー処理 returns True, the key stops here; otherwise the base class processes
            ' it as usual.
            If Enterキー処理(Me, keyData, Enterで移動) Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
