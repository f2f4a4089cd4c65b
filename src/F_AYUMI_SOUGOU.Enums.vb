Partial Public Class F_AYUMI_SOUGOU

    ''' <summary>Which records the screen edits: pupil information (the default), report card or cumulative record.</summary>
    Public Enum 起動モード
        児童情報
        通知表
        指導要録
    End Enum

End Class
