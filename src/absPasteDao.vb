''' <summary>
''' 転記時に処理
''' </summary>
Public MustInherit Class absPasteDao

    ''' <summary>
    ''' The form given to the constructor; subclasses read its grid, data lists and settings through
    ''' this field.
    ''' </summary>
    Protected frm As F_SyokenKoumu

    ''' <summary>
    ''' 学期転記ボタンが押された時
    ''' </summary>
    ''' <param name="frm"></param>
    Public MustOverride Sub gakiPaste(ByVal frm As PRJ_Sido.F_PasteOption)

    ''' <summary>
    ''' 文字変換された時
    ''' </summary>
    ''' <param name="frm"></param>
    Public MustOverride Sub wordChanged(frm As PRJ_Sido.F_EndWordChangedSettei)

    Public Sub New(ByVal frm As F_SyokenKoumu)
        Me.frm = frm
    End Sub


    ''' <summary>
    ''' 常に改行してから追加する
    ''' </summary>
    ''' <param name="AyumiValue"></param>
    ''' <param name="JidoValue1"></param>
    ''' <param name="JidoValue2"></param>
    ''' <param name="JidoValue3"></param>
    ''' <returns></returns>
    Protected Function PasteJidoInfo(ByVal AyumiValue As String, ByVal JidoValue1 As String,
                                     ByVal JidoValue2 As String, ByVal JidoValue3 As String) As String
        ' Appends each non-empty value in order, putting a CRLF before it only when the result so
        ' far is not empty. Example: AyumiValue "A" with values "B", "", "C" gives "A", CRLF, "B",
        ' CRLF, "C"; an empty AyumiValue with "B" gives just "B".
        Dim pasteAyumiValue As String = AyumiValue
        If JidoValue1 <> String.Empty Then
            If pasteAyumiValue <> String.Empty Then
                pasteAyumiValue &= vbCrLf
            End If
            pasteAyumiValue &= JidoValue1
        End If
        If JidoValue2 <> String.Empty Then
            If pasteAyumiValue <> String.Empty Then
                pasteAyumiValue &= vbCrLf
            End If
            pasteAyumiValue &= JidoValue2
        End If
        If JidoValue3 <> String.Empty Then
            If pasteAyumiValue <> String.Empty Then
                pasteAyumiValue &= vbCrLf
            End If
            pasteAyumiValue &= JidoValue3
        End If
        Return pasteAyumiValue
    End Function
End Class
