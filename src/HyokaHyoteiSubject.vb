''' <summary>
''' Pairs a subject's code and display name with its ordered entry list, which the constructor
''' creates empty so builders can add entries straight away.
''' </summary>
Public Class HyokaHyoteiSubject
    Public Sub New(ByVal prmSubjectCd As Integer, ByVal prmSubjectNm As String)
        SubjectCd = prmSubjectCd
        SubjectNm = prmSubjectNm
        HyokaHyotei = New List(Of HyokaHyoteiInfo)
    End Sub

    Public Property SubjectCd As Integer
    Public Property SubjectNm As String
    Public Property SubjectNmDef As String
    Public Property HyokaHyotei As List(Of HyokaHyoteiInfo)
End Class
