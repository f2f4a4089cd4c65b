Namespace ComDB

    ''' <summary>Term values (Gaki) of the school-affairs linkage; 学年末 is the whole year.</summary>
    Public Enum HaniKoumu
        学年末 = 9
    End Enum

End Namespace
