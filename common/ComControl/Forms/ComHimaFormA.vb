Namespace ComControl

    ''' <summary>
    ''' The base of the menu screens: the title band of ComHimaForm over a background picture
    ''' (ImageName) on which the menu lays its own buttons and pictures.
    ''' </summary>
    Public Class ComHimaFormA
        Inherits ComHimaForm

        Private _imageName As String = String.Empty

        Public Sub New()
            MyBase.New()
            Me.ClientSize = New Size(1140, 689)
        End Sub

        ''' <summary>Name of the background art (kept; the art is not to be had).</summary>
        Public Property ImageName As String
            Get
                Return _imageName
            End Get
            Set(value As String)
                _imageName = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        Public Property タイトル As タイトル種類 = タイトル種類.校務支援システム

        ''' <summary>Whether the menu shows a help button (the help is not part of this module).</summary>
        Public Property ヘルプボタン As Boolean = True

        ''' <summary>
        ''' Redraws the form with every picture and label laid over the background, after the
        ''' menu has changed which pictures and buttons show.
        ''' </summary>
        Public Sub OverrapPicture()
            Invalidate(True)
            Update()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not String.IsNullOrEmpty(_imageName) Then
                Using p As New Pen(Color.FromArgb(210, 200, 180))
                    e.Graphics.DrawRectangle(p, 4, TITLE_HEIGHT + 4, ClientSize.Width - 9, ClientSize.Height - TITLE_HEIGHT - 9)
                End Using
            End If
        End Sub

    End Class

End Namespace
