Namespace ComControl

    ''' <summary>
    ''' The program's framed panel: a title band (Title, in TitleColor) over a white body, and a way
    ''' to stack controls from top to bottom (ArrangeTopToBottom), leaving out the hidden ones.
    ''' </summary>
    Public Class ComHimaSubPanel
        Inherits Panel

        Public Enum タイトルカラー
            Blue = 0
            青
            青色
            水色
            Green
            Brown
            黄
        End Enum

        Public Enum 整列
            上下 = 0
            左
            Width
            ラジオボタン
        End Enum

        Private _title As String = String.Empty
        Private _titleColor As タイトルカラー = タイトルカラー.Blue
        Private _stack As Control() = Nothing
        Private _stackGap As Integer = 0
        Private _stacking As Boolean = False

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        Public Property TitleColor As タイトルカラー
            Get
                Return _titleColor
            End Get
            Set(value As タイトルカラー)
                _titleColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>How the panel's contents are laid out (kept; the screens place them).</summary>
        Public Property ArrangeType As 整列 = 整列.上下
        ''' <summary>Gap between arranged controls, in pixels.</summary>
        Public Property ArrangeValue As Integer = 0

        ''' <summary>
        ''' Stacks the controls in the order given, each gap pixels below the one before, from the
        ''' top of the highest of them; hidden ones take no room. The stack is kept and redone
        ''' when one of them is shown or hidden.
        ''' </summary>
        Public Sub ArrangeTopToBottom(ByVal gap As Integer, ByVal ParamArray controls() As Control)
            If _stack IsNot Nothing Then
                For Each c As Control In _stack
                    If c IsNot Nothing Then RemoveHandler c.VisibleChanged, AddressOf 並べ直し
                Next
            End If
            _stack = controls
            _stackGap = gap
            If controls Is Nothing Then Return
            For Each c As Control In controls
                If c IsNot Nothing Then AddHandler c.VisibleChanged, AddressOf 並べ直し
            Next
            並べる()
        End Sub

        Private Sub 並べ直し(sender As Object, e As EventArgs)
            並べる()
        End Sub

        Private Sub 並べる()
            If _stacking OrElse _stack Is Nothing OrElse _stack.Length = 0 Then Return
            _stacking = True
            Try
                Dim y As Integer = Integer.MaxValue
                For Each c As Control In _stack
                    If c IsNot Nothing Then y = Math.Min(y, c.Top)
                Next
                If y = Integer.MaxValue Then Return
                For Each c As Control In _stack
                    If c Is Nothing OrElse Not 表示指定(c) Then Continue For
                    c.Top = y
                    y += c.Height + _stackGap
                Next
            Finally
                _stacking = False
            End Try
        End Sub

        ''' <summary>
        ''' Whether the control itself is set visible, whatever its parents are: Visible reads
        ''' False for every control of a form that is not shown yet.
        ''' </summary>
        Friend Shared Function 表示指定(ByVal c As Control) As Boolean
            Dim t As Type = GetType(Control)
            ' .NET Framework keeps the flag in the control's state bits (STATE_VISIBLE = 2).
            Dim getState As Reflection.MethodInfo = t.GetMethod("GetState", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Type() {GetType(Integer)}, Nothing)
            If getState IsNot Nothing Then Return CBool(getState.Invoke(c, New Object() {2}))
            ' Mono keeps it in a field.
            Dim f As Reflection.FieldInfo = t.GetField("is_visible", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If f IsNot Nothing Then Return CBool(f.GetValue(c))
            Return c.Visible
        End Function

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then 並べる()
        End Sub

        Friend Shared Function 色(ByVal c As タイトルカラー) As Color
            Select Case c
                Case タイトルカラー.Blue, タイトルカラー.青, タイトルカラー.青色
                    Return Color.FromArgb(52, 110, 190)
                Case タイトルカラー.水色
                    Return Color.FromArgb(110, 185, 225)
                Case タイトルカラー.Green
                    Return Color.FromArgb(60, 150, 80)
                Case タイトルカラー.Brown
                    Return Color.FromArgb(140, 95, 60)
                Case タイトルカラー.黄
                    Return Color.FromArgb(235, 200, 60)
            End Select
            Return Color.Gray
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim c As Color = 色(_titleColor)
            If Not String.IsNullOrEmpty(_title) Then
                Dim h As Integer = Math.Min(Height, Font.Height + 6)
                Dim band As New Rectangle(0, 0, Width, h)
                Using br As New SolidBrush(c)
                    g.FillRectangle(br, band)
                End Using
                Dim fore As Color = If(ComHimaButton.明るさ(c) > 0.6, Color.Black, Color.White)
                TextRenderer.DrawText(g, _title, Font, New Rectangle(6, 0, Width - 8, h), fore,
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis)
                Using pen As New Pen(c)
                    g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub

    End Class

End Namespace
