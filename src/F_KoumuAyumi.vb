''' <summary>
''' Item numbers of the report card's written columns, as F_SyokenKoumu passes them in ItemType to
''' the end-word writers (TsutiPasteDao, SidoPasteDao): which text of a record is meant.
''' </summary>
Public NotInheritable Class F_KoumuAyumi

    Private Sub New()
    End Sub

    ''' <summary>総合的な学習の時間: activity, viewpoint, evaluation (F_SyokenKoumu.総合規定).</summary>
    Public Enum 総合items
        item1 = 0
        item2 = 1
        item3 = 2
    End Enum

    ''' <summary>外国語活動: activity, viewpoint, evaluation, findings (F_SyokenKoumu.英語規定).</summary>
    Public Enum 外国語items
        item1 = 0
        item2 = 1
        item3 = 2
        総合所見 = 3
    End Enum

End Class
