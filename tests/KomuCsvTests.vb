Imports PRJ_KoumuRenkei

Public Class KomuCsvTests
    <Fact>
    Public Sub AddLineQuotesEveryFieldAndEndsTheRecord()
        Dim csv As New KomuCsv()
        csv.AddLine("1", "", "山田")
        csv.AddLine("2", "a""b")
        ' Each field is wrapped in quotes and an inner quote is doubled, so a"b becomes "a""b". An
        ' empty field becomes "", and each record ends with Environment.NewLine.
        Assert.Equal("""1"","""",""山田""" & Environment.NewLine & """2"",""a""""b""" & Environment.NewLine, csv.ToString())
    End Sub
End Class
