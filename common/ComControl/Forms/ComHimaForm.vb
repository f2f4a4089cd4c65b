Namespace ComControl

    ''' <summary>
    ''' The root of the program's screens: a band across the top that carries the screen's icon, its
    ''' title and a sub title, painted by the form itself. The icon art is not to be had; a plain
    ''' coloured mark stands in its place.
    ''' </summary>
    Public Class ComHimaForm
        Inherits Form

        ''' <summary>The icon shown at the left of the title band.</summary>
        Public Enum タイトルアイコン
            Label
            GREEN_MAIN
            Zibushi
            文
            校名簿
            男子高校生
            評価項目_留意事項_観点の設定
            青
        End Enum

        ''' <summary>Which program the title band names.</summary>
        Public Enum タイトル種類
            校務支援システム
        End Enum

        ''' <summary>The program's database, as the screens reach it (Me.G_DB).</summary>
        Protected ReadOnly Property G_DB As ComDB.clsDB
            Get
                Return ComDB.DBGlobal.G_DB
            End Get
        End Property

        ''' <summary>Height of the title band in pixels.</summary>
        Protected Const TITLE_HEIGHT As Integer = 57

        Private _title As String = String.Empty
        Private _subTitle As String = String.Empty
        Private _iconImage As タイトルアイコン = タイトルアイコン.Label
        Private _menuNoValue As ComShare.CS.clsCst.メニューNO

        ''' <summary>The screen number as a number, for the data classes that take it.</summary>
        Protected _MenuNo As Integer

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint, True)
            Me.BackColor = Color.FromArgb(250, 248, 240)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Font = New Font("MS UI Gothic", 9.0F)
        End Sub

        ''' <summary>The screen's title, drawn in the title band and used as the window caption.</summary>
        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = If(value, String.Empty)
                Me.Text = _title
                Invalidate(New Rectangle(0, 0, Width, TITLE_HEIGHT))
            End Set
        End Property

        ''' <summary>Text drawn after the title (for example 【指導要録】).</summary>
        Public Property SubTitle As String
            Get
                Return _subTitle
            End Get
            Set(value As String)
                _subTitle = If(value, String.Empty)
                Invalidate(New Rectangle(0, 0, Width, TITLE_HEIGHT))
            End Set
        End Property

        Public Property IconImage As タイトルアイコン
            Get
                Return _iconImage
            End Get
            Set(value As タイトルアイコン)
                _iconImage = value
                Invalidate(New Rectangle(0, 0, Width, TITLE_HEIGHT))
            End Set
        End Property

        ''' <summary>The screen number; the data classes the screen builds are told it.</summary>
        Public Property MenuNo As ComShare.CS.clsCst.メニューNO
            Get
                Return _menuNoValue
            End Get
            Set(value As ComShare.CS.clsCst.メニューNO)
                _menuNoValue = value
                _MenuNo = CInt(value)
            End Set
        End Property

        ''' <summary>False takes the maximize button off the window.</summary>
        Public Property UseMaximumButton As Boolean
            Get
                Return Me.MaximizeBox
            End Get
            Set(value As Boolean)
                Me.MaximizeBox = value
            End Set
        End Property

        ''' <summary>Colour of the title band; the derived screens may tint it.</summary>
        Protected Overridable ReadOnly Property TitleBandColor As Color
            Get
                Return Color.FromArgb(232, 242, 222)
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Using b As New SolidBrush(TitleBandColor)
                g.FillRectangle(b, 0, 0, ClientSize.Width, TITLE_HEIGHT)
            End Using
            Using p As New Pen(Color.FromArgb(160, 190, 140), 2)
                g.DrawLine(p, 0, TITLE_HEIGHT - 1, ClientSize.Width, TITLE_HEIGHT - 1)
            End Using
            ' The icon art is not to be had: a round mark in a colour taken from the icon's name.
            Using b As New SolidBrush(IconColor(_iconImage))
                g.FillEllipse(b, 12, 10, 36, 36)
            End Using
            Dim x As Single = 56
            Using f As New Font(Me.Font.FontFamily, 16.0F, FontStyle.Bold)
                g.DrawString(_title, f, Brushes.DarkSlateGray, x, 15)
                x += g.MeasureString(_title, f).Width + 4
            End Using
            If Not String.IsNullOrEmpty(_subTitle) Then
                Using f As New Font(Me.Font.FontFamily, 12.0F, FontStyle.Bold)
                    g.DrawString(_subTitle, f, Brushes.SaddleBrown, x, 20)
                End Using
            End If
        End Sub

        Private Shared Function IconColor(ByVal icon As タイトルアイコン) As Color
            Select Case icon
                Case タイトルアイコン.GREEN_MAIN : Return Color.MediumSeaGreen
                Case タイトルアイコン.青 : Return Color.SteelBlue
                Case タイトルアイコン.Zibushi : Return Color.Goldenrod
                Case タイトルアイコン.文 : Return Color.IndianRed
                Case タイトルアイコン.校名簿 : Return Color.SandyBrown
                Case タイトルアイコン.男子高校生 : Return Color.CornflowerBlue
                Case タイトルアイコン.評価項目_留意事項_観点の設定 : Return Color.Orchid
                Case Else : Return Color.Silver
            End Select
        End Function

    End Class

End Namespace
