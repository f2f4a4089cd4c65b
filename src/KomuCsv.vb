''' <summary>
''' Builds CSV text in memory: each AddLine call writes one record of comma-separated fields, each
''' double-quoted with inner quotes doubled and Nothing written as empty; ToString returns all
''' records so far.
''' </summary>
Public Class KomuCsv
    Private _Text As New System.Text.StringBuilder
    Public Sub AddLine(ByVal ParamArray strData() As String)

        For i As Integer = 0 To strData.Length - 1
            '2項目目以降の場合は区切り文字を付ける
            If (i <> 0) Then
                _Text.Append(",")
            End If
            _Text.Append("""" + (strData(i) & "").Replace("""", """""") + """")

        Next

        _Text.AppendLine("")

    End Sub

    Public Overrides Function ToString() As String
        Return _Text.ToString()
    End Function
End Class
