Partial Public Class F_SyokenKoumu

    ''' <summary>Grid columns read by the paste writers: コード holds the pupil's JidoId in its Tag.</summary>
    Public Enum 列
        コード = 1
    End Enum

    ''' <summary>Texts of 総合的な学習の時間, the values of ItemType (F_KoumuAyumi.総合items).</summary>
    Public Enum 総合規定
        総合 = 0
        観点 = 1
        評価 = 2
    End Enum

    ''' <summary>Texts of 外国語活動, the values of ItemType (F_KoumuAyumi.外国語items).</summary>
    Public Enum 英語規定
        外国語活動 = 0
        観点 = 1
        評価 = 2
        所見 = 3
    End Enum

End Class
