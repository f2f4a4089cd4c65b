Namespace ComControl

    ''' <summary>
    ''' The root of the program's dialogs: a coloured band across the top with an icon and the
    ''' dialog's title (TitleString). The icon art is not to be had; a plain mark stands for it.
    ''' </summary>
    Public Class ComHimaSubForm
        Inherits Form

        ''' <summary>The colour of the title band.</summary>
        Public Enum タイトルカラー
            青
            Blue
            水色
            Green
        End Enum

        ''' <summary>Height of the title band in pixels.</summary>
        Protected Const TITLE_HEIGHT As Integer = 34

        Private _titleString As String = String.Empty
        Private _iconImage As String = String.Empty
        Private _titleBackColor As タイトルカラー = タイトルカラー.青

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint, True)
            Me.BackColor = Color.FromArgb(250, 248, 240)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            ' The dialogs are designed at this font's scale (AutoScaleDimensions 7×13).
            Me.Font = New Font("MS UI Gothic", 9.75F)
        End Sub

        ''' <summary>
        ''' The scale the designer measured the dialog's font at. Windows measured it 7×13; Mono
        ''' measures the same text a pixel taller (7×14), so the height is read a pixel taller and
        ''' the dialog keeps its designed size.
        ''' </summary>
        Public Shadows Property AutoScaleDimensions As SizeF
            Get
                Return MyBase.AutoScaleDimensions
            End Get
            Set(value As SizeF)
                MyBase.AutoScaleDimensions = New SizeF(value.Width, value.Height + 1)
            End Set
        End Property

        ''' <summary>The dialog's title, drawn in the band and used as the window caption.</summary>
        Public Property TitleString As String
            Get
                Return _titleString
            End Get
            Set(value As String)
                _titleString = If(value, String.Empty)
                Me.Text = _titleString
                Invalidate(New Rectangle(0, 0, Width, TITLE_HEIGHT))
            End Set
        End Property

        ''' <summary>Name of the icon art drawn before the title (empty: none).</summary>
        Public Property IconImage As String
            Get
                Return _iconImage
            End Get
            Set(value As String)
                _iconImage = If(value, String.Empty)
                Invalidate(New Rectangle(0, 0, Width, TITLE_HEIGHT))
            End Set
        End Property

        Public Property TitleBackColor As タイトルカラー
            Get
                Return _titleBackColor
            End Get
            Set(value As タイトルカラー)
                _titleBackColor = value
                Invalidate(New Rectangle(0, 0, Width, TITLE_HEIGHT))
            End Set
        End Property

        Private Function BandColor() As Color
            Select Case _titleBackColor
                Case タイトルカラー.Green : Return Color.FromArgb(96, 160, 88)
                Case タイトルカラー.水色 : Return Color.FromArgb(90, 180, 220)
                Case タイトルカラー.Blue : Return Color.FromArgb(50, 90, 180)
                Case Else : Return Color.FromArgb(60, 110, 190)
            End Select
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Using b As New SolidBrush(BandColor())
                g.FillRectangle(b, 0, 0, ClientSize.Width, TITLE_HEIGHT)
            End Using
            Dim x As Single = 10
            If Not String.IsNullOrEmpty(_iconImage) Then
                g.FillRectangle(Brushes.WhiteSmoke, 8, 7, 20, 20)
                x = 34
            End If
            Using f As New Font(Me.Font.FontFamily, 12.0F, FontStyle.Bold)
                g.DrawString(_titleString, f, Brushes.White, x, 8)
            End Using
        End Sub

    End Class

End Namespace
