Imports GrapeCity.Win.Input.Interop

Namespace ComControl

    ''' <summary>
    ''' The program's one-line text box (built on the vendor's edit box in the original; here on
    ''' the plain TextBox). It colours itself while focused, selects its text on entry, can count
    ''' MaxLength in bytes (a full-width character counts two) and moves on with Enter, or on its
    ''' own when full, as its move type says.
    ''' </summary>
    Public Class ComEdit
        Inherits TextBox
        Implements System.ComponentModel.ISupportInitialize

        Public Enum 遷移タイプ
            Normal = 0
            EnterとTabとCursor
            MoveNext
            文字数指定
            スペース_明細オカリナ候補
            Tabキー
            Tabstop_時
        End Enum

        Private _backColorSaved As Color = Color.Empty
        Private _textHAlign As AlignHorizontal = AlignHorizontal.Left

        Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal
        ''' <summary>Background while the box has the focus.</summary>
        Public Property ActiveBackColor As Color = Color.Empty
        ''' <summary>True keeps the background as it is when the box gets the focus.</summary>
        Public Property NoChangeBackColor As Boolean = False
        ''' <summary>True selects the whole text when the box gets the focus.</summary>
        Public Property HighlightText As Boolean = False
        ''' <summary>True keeps the text the box had on entry in Tag, to tell a change.</summary>
        Public Property TagSave As Boolean = False
        ''' <summary>True counts MaxLength in bytes (full-width characters count two).</summary>
        Public Property LengthAsByte As Boolean = False
        Public Property Ellipsis As EllipsisMode = EllipsisMode.None
        Public Property GridLine As Line = New Line(LineStyle.None, Color.Empty)
        Public Property ScrollBarControl As Boolean = True
        Public Property TextMargins As Margins = New Margins(0, 0, 0, 0)
        Public Property TextVAlign As AlignVertical = AlignVertical.Middle
        Public Property WrapMode As WrapMode = WrapMode.NoWrap

        ''' <summary>False takes the context menu away.</summary>
        Public Property ShowContextMenu As Boolean
            Get
                Return ContextMenu Is Nothing OrElse ContextMenu.MenuItems.Count > 0
            End Get
            Set(value As Boolean)
                If value Then
                    ContextMenu = Nothing
                Else
                    ContextMenu = New ContextMenu()
                End If
            End Set
        End Property

        Public Property TextHAlign As AlignHorizontal
            Get
                Return _textHAlign
            End Get
            Set(value As AlignHorizontal)
                _textHAlign = value
                Select Case value
                    Case AlignHorizontal.Center
                        TextAlign = HorizontalAlignment.Center
                    Case AlignHorizontal.Right
                        TextAlign = HorizontalAlignment.Right
                    Case Else
                        TextAlign = HorizontalAlignment.Left
                End Select
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Length of a text in bytes as the program counts them: a full-width character is two.</summary>
        Public Shared Function バイト数(ByVal s As String) As Integer
            Dim n As Integer = 0
            If s Is Nothing Then Return 0
            For Each c As Char In s
                n += If(半角(c), 1, 2)
            Next
            Return n
        End Function

        Private Shared Function 半角(ByVal c As Char) As Boolean
            Dim code As Integer = AscW(c)
            Return code < &H100 OrElse (code >= &HFF61 AndAlso code <= &HFF9F)
        End Function

        Protected Overrides Sub OnEnter(e As EventArgs)
            If Not NoChangeBackColor AndAlso Not ActiveBackColor.IsEmpty Then
                _backColorSaved = BackColor
                BackColor = ActiveBackColor
            End If
            If TagSave Then Tag = Text
            MyBase.OnEnter(e)
            If HighlightText Then SelectAll()
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Not _backColorSaved.IsEmpty Then
                BackColor = _backColorSaved
                _backColorSaved = Color.Empty
            End If
            MyBase.OnLeave(e)
        End Sub

        ''' <summary>A click right of a full-width character leaves Mono's caret past the end (a key then fails): it goes to the end.</summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If SelectionStart > TextLength Then SelectionStart = TextLength
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If LengthAsByte AndAlso MaxLength > 0 AndAlso Not Char.IsControl(e.KeyChar) Then
                Dim rest As String = Text.Remove(SelectionStart, SelectionLength)
                If バイト数(rest) + バイト数(e.KeyChar.ToString()) > MaxLength Then
                    e.Handled = True
                    Return
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            ' A paste (or IME input) may still go past the byte limit: the tail is cut off.
            If LengthAsByte AndAlso MaxLength > 0 AndAlso Focused AndAlso バイト数(Text) > MaxLength Then
                Dim s As String = Text
                Do While s.Length > 0 AndAlso バイト数(s) > MaxLength
                    s = s.Substring(0, s.Length - 1)
                Loop
                Text = s
                SelectionStart = s.Length
                Return
            End If
            MyBase.OnTextChanged(e)
            If MoveType = 遷移タイプ.文字数指定 AndAlso Focused AndAlso MaxLength > 0 Then
                Dim len As Integer = If(LengthAsByte, バイト数(Text), TextLength)
                If len >= MaxLength AndAlso SelectionStart >= TextLength Then 次へ移動(Me, True)
            End If
        End Sub

        Private ReadOnly Property Enterで移動 As Boolean
            Get
                Select Case MoveType
                    Case 遷移タイプ.Tabキー, 遷移タイプ.Tabstop_時
                        Return False
                End Select
                Return True
            End Get
        End Property

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If Enterキー処理(Me, keyData, Enterで移動) Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
