''' <summary>
''' Describes one entry in a subject's list: DataType marks it as an evaluation (評価, value 0) or the
''' grade (評定), with viewpoint code and names.
''' </summary>
Public Class HyokaHyoteiInfo
    ''' <summary>
    ''' データ種類
    ''' </summary>
    Public Enum Enum評価評定
        評価 = 0
        評定
    End Enum

    Public Property DataType As Enum評価評定
    Public Property KantenCd As Integer
    Public Property KantenNm As String
    Public Property KantenRkNm As String
    Public Property SECode As Integer
End Class
