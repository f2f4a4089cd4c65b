Namespace ComControl

    ''' <summary>
    ''' The program's picture button. Its art is named by ImageName; the art is not to be had, so a
    ''' plain placeholder is drawn in its place (coloured after the name where the name tells a
    ''' colour) and the Caption is drawn on it. A CheckButton is checked by a click.
    ''' </summary>
    Public Class ComHimaButton
        Inherits UserControl

        Public Enum 遷移タイプ
            Normal = 0
        End Enum

        ''' <summary>
        ''' OnPaint reads the caption settings, art name and check state below. Their setters call
        ''' Invalidate, so a change shows at once.
        ''' </summary>
        Private _caption As String = String.Empty
        Private _captionPosition As Integer = -1
        Private _captionOffsetY As Integer = 0
        Private _imageName As String = String.Empty
        Private _checked As Boolean = False
        ''' <summary>
        ''' _hover and _pressed only steer the drawing. _pressed also decides in OnMouseUp whether a
        ''' release counts as a click.
        ''' </summary>
        Private _hover As Boolean = False
        Private _pressed As Boolean = False

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
                     ControlStyles.SupportsTransparentBackColor, True)
            ' Every press and release is a click, however quick the next one comes: the button raises
            ' Click itself (OnMouseUp), as Mono would otherwise swallow a quick second click.
            SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, False)
            Me.Size = New Size(185, 33)
        End Sub

        ''' <summary>Text drawn on the button.</summary>
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                ' Nothing becomes an empty string, so OnPaint can fall back to the art name by
                ' testing IsNullOrEmpty.
                _caption = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        ''' <summary>Left offset of the caption in pixels; -1 centres it.</summary>
        Public Property CaptionPosition As Integer
            Get
                Return _captionPosition
            End Get
            Set(value As Integer)
                _captionPosition = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Vertical shift of the caption from the middle, in pixels.</summary>
        Public Property CaptionOffsetY As Integer
            Get
                Return _captionOffsetY
            End Get
            Set(value As Integer)
                _captionOffsetY = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Name of the button's art (kept; a placeholder is drawn).</summary>
        Public Property ImageName As String
            Get
                Return _imageName
            End Get
            Set(value As String)
                _imageName = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        ''' <summary>Height of the art; 0 lets it fill the button.</summary>
        Public Property ImageHeight As Integer

        ''' <summary>True makes the button one of a group of tabs: a click checks it (a checked one stays checked).</summary>
        Public Property CheckButton As Boolean

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                ' Repaints only on a real change, so a click on an already checked button causes
                ' no redraw.
                If _checked <> value Then
                    _checked = value
                    Invalidate()
                End If
            End Set
        End Property

        Public Property MoveType As 遷移タイプ = 遷移タイプ.Normal

        ''' <summary>
        ''' Reached from a mouse release (OnMouseUp) and from Space or Enter (OnKeyDown). Nothing
        ''' here ever unchecks a CheckButton.
        ''' </summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            ' Checked comes first, so the Click handlers see the new state.
            If CheckButton Then Checked = True
            MyBase.OnClick(e)
        End Sub

        ''' <summary>
        ''' Space and Enter act as a click, since the constructor turns off the standard click
        ''' handling.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Space OrElse e.KeyCode = Keys.Enter Then
                e.Handled = True
                OnClick(EventArgs.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Enter is reported as an input key so it reaches OnKeyDown rather than the form's
        ''' dialog-key processing.
        ''' </summary>
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            If keyData = Keys.Enter Then Return True
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _hover = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hover = False
            _pressed = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        ''' <summary>
        ''' Only the left button gives the pressed look and can lead to a click.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then
                _pressed = True
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            ' The flag is read before it is cleared. A click needs a left press on this button and
            ' a release inside it, so dragging off and letting go does nothing. OnMouseLeave
            ' clears the flag too, so leaving and coming back before the release gives no click.
            Dim wasPressed As Boolean = _pressed
            _pressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
            If wasPressed AndAlso e.Button = MouseButtons.Left AndAlso ClientRectangle.Contains(e.Location) Then
                OnClick(EventArgs.Empty)
            End If
        End Sub

        ''' <summary>
        ''' The disabled look and the focus rectangle are drawn in OnPaint, so these changes need a
        ''' repaint.
        ''' </summary>
        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            Invalidate()
            MyBase.OnEnabledChanged(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            Invalidate()
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            Invalidate()
            MyBase.OnLostFocus(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            ' One pixel less in width and height keeps the 1-pixel right and bottom border inside
            ' the control.
            Dim rc As New Rectangle(0, 0, Width - 1, Height - 1)
            ' The fill is built in layers: the colour from the art name, then 0.55 toward amber
            ' when checked, then 0.2 darker when pressed or else 0.25 lighter on hover, and last
            ' 0.6 toward Gainsboro when disabled. Checked on the default colour, (240,238,230)
            ' becomes (248,217,136).
            Dim fill As Color = 画像の代替色(_imageName)
            If _checked Then fill = 混色(fill, Color.FromArgb(255, 200, 60), 0.55)
            If _pressed Then
                fill = 混色(fill, Color.Black, 0.2)
            ElseIf _hover Then
                fill = 混色(fill, Color.White, 0.25)
            End If
            If Not Enabled Then fill = 混色(fill, Color.Gainsboro, 0.6)

            ' The corner radius is a quarter of the shorter side, at most 8: a 185×33 button gets
            ' 8, a 20-pixel-high one 5.
            Using path As Drawing2D.GraphicsPath = 角丸(rc, Math.Min(8, Math.Min(Width, Height) \ 4))
                Using br As New SolidBrush(fill)
                    g.FillPath(br, path)
                End Using
                Dim border As Color = 混色(fill, Color.Black, 0.35)
                ' A checked button gets a 3-pixel border, others 1. The border colour is the fill
                ' darkened by 0.35.
                Using pen As New Pen(border, If(_checked, 3.0F, 1.0F))
                    g.DrawPath(pen, path)
                End Using
            End Using

            ' Without a caption the art would have carried the button's words; its name stands in.
            Dim text As String = _caption
            Dim textColor As Color = ForeColor
            If String.IsNullOrEmpty(text) Then
                text = 画像名の表示(_imageName)
            End If
            ' ForeColor gives way to black or white when it is transparent or too close in
            ' brightness to the fill. Take a pressed blue button: the fill (42,88,152) has
            ' brightness about 0.32, so black differs by less than 0.35, and white is chosen
            ' because 0.32 is not above 0.55.
            If Not 見分けられる(textColor, fill) Then
                textColor = If(明るさ(fill) > 0.55, Color.Black, Color.White)
            End If
            ' Disabled text is grey whatever the contrast check chose.
            If Not Enabled Then textColor = Color.Gray

            If Not String.IsNullOrEmpty(text) Then
                Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix
                Dim area As Rectangle
                ' A negative CaptionPosition centres the text, keeping 2 pixels free on each side.
                ' Otherwise the text starts at that offset, in an area at least 1 pixel wide.
                ' CaptionOffsetY moves the whole area with its height unchanged, so the vertical
                ' centring shifts by that amount.
                If _captionPosition < 0 Then
                    flags = flags Or TextFormatFlags.HorizontalCenter
                    area = New Rectangle(2, _captionOffsetY, Width - 4, Height)
                Else
                    flags = flags Or TextFormatFlags.Left
                    area = New Rectangle(_captionPosition, _captionOffsetY, Math.Max(1, Width - _captionPosition), Height)
                End If
                TextRenderer.DrawText(g, text, Font, area, textColor, flags)
            End If

            ' The focus rectangle sits 3 pixels inside the outline and shows only while focused
            ' and while the window shows focus cues.
            If Focused AndAlso ShowFocusCues Then
                Dim fr As Rectangle = Rectangle.Inflate(rc, -3, -3)
                ControlPaint.DrawFocusRectangle(g, fr)
            End If
        End Sub

#Region "placeholder art"
        ''' <summary>
        ''' The first keyword found in the order below wins, with English matched
        ''' case-insensitively: "Btn_Blue_Red" is blue. With no match the button gets the light
        ''' neutral colour.
        ''' </summary>
        Friend Shared Function 画像の代替色(ByVal name As String) As Color
            Dim n As String = If(name, String.Empty).ToLowerInvariant()
            If n.Contains("blue") OrElse n.Contains("青") Then Return Color.FromArgb(52, 110, 190)
            If n.Contains("green") OrElse n.Contains("緑") Then Return Color.FromArgb(60, 150, 80)
            If n.Contains("orange") OrElse n.Contains("オレンジ") Then Return Color.FromArgb(235, 140, 40)
            If n.Contains("red") OrElse n.Contains("赤") Then Return Color.FromArgb(200, 60, 60)
            If n.Contains("yellow") OrElse n.Contains("黄") Then Return Color.FromArgb(240, 210, 80)
            If n.Contains("pink") OrElse n.Contains("ピンク") Then Return Color.FromArgb(235, 150, 180)
            If n.Contains("gray") OrElse n.Contains("grey") OrElse n.Contains("灰") Then Return Color.FromArgb(150, 150, 150)
            Return Color.FromArgb(240, 238, 230)
        End Function

        ''' <summary>
        ''' Underscores become spaces and the ends are trimmed: "Save_Data_" shows as "Save Data".
        ''' </summary>
        Friend Shared Function 画像名の表示(ByVal name As String) As String
            If String.IsNullOrEmpty(name) Then Return String.Empty
            Return name.Replace("_", " ").Trim()
        End Function

        ''' <summary>
        ''' Brightness from 0 to 1 with the Rec. 601 luma weights; the default fill (240,238,230)
        ''' gives about 0.93.
        ''' </summary>
        Friend Shared Function 明るさ(ByVal c As Color) As Double
            Return (0.299 * c.R + 0.587 * c.G + 0.114 * c.B) / 255.0
        End Function

        ''' <summary>
        ''' A fully transparent colour never counts as readable. Otherwise the brightness gap must
        ''' be at least 0.35.
        ''' </summary>
        Friend Shared Function 見分けられる(ByVal fore As Color, ByVal back As Color) As Boolean
            If fore.A = 0 Then Return False
            Return Math.Abs(明るさ(fore) - 明るさ(back)) >= 0.35
        End Function

        ''' <summary>
        ''' Moves each channel of a toward b by rate (0 keeps a, 1 gives b), rounding with CInt. The
        ''' result is always opaque.
        ''' </summary>
        Friend Shared Function 混色(ByVal a As Color, ByVal b As Color, ByVal rate As Double) As Color
            Return Color.FromArgb(CInt(a.R + (CInt(b.R) - a.R) * rate), CInt(a.G + (CInt(b.G) - a.G) * rate), CInt(a.B + (CInt(b.B) - a.B) * rate))
        End Function

        ''' <summary>
        ''' Builds four quarter arcs of diameter 2r, clockwise from the top-left, and CloseFigure
        ''' joins them with straight edges. OnPaint caps r at a quarter of the shorter side, so two
        ''' arcs on one side never overlap. A radius of 0 or less gives a plain rectangle.
        ''' </summary>
        Friend Shared Function 角丸(ByVal rc As Rectangle, ByVal r As Integer) As Drawing2D.GraphicsPath
            Dim path As New Drawing2D.GraphicsPath()
            If r <= 0 Then
                path.AddRectangle(rc)
                Return path
            End If
            Dim d As Integer = r * 2
            path.AddArc(rc.X, rc.Y, d, d, 180, 90)
            path.AddArc(rc.Right - d, rc.Y, d, d, 270, 90)
            path.AddArc(rc.Right - d, rc.Bottom - d, d, d, 0, 90)
            path.AddArc(rc.X, rc.Bottom - d, d, d, 90, 90)
            path.CloseFigure()
            Return path
        End Function
#End Region

    End Class

End Namespace
