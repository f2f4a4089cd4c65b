''' <summary>
''' 起動元によって変換内容を変える
''' </summary>
Public Class ChangeWordFactory

    Public Shared Function getCreator(ByVal status As F_SyokenKoumu.起動モード, _
                                      ByVal frm As F_SyokenKoumu) As absPasteDao
        ' The form's launch mode picks the paste class, each built around the same form; any mode
        ' other than 通知表 or 指導要録 throws instead of returning Nothing.
        Select Case status
            Case F_SyokenKoumu.起動モード.通知表
                Return New TsutiPasteDao(frm)
            Case F_SyokenKoumu.起動モード.指導要録
                Return New SidoPasteDao(frm)
            Case Else
                Throw New Exception("文字変換が正しく行われませんでした。")
        End Select

    End Function

End Class
