Namespace ComControl

    ''' <summary>
    ''' The program's panel with a background picture (ImageName). The art is not to be had: the
    ''' name is kept and a thin frame marks the area.
    ''' </summary>
    Public Class ComHimaPanel
        Inherits Panel

        Private _imageName As String = String.Empty

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
                     ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property ImageName As String
            Get
                Return _imageName
            End Get
            Set(value As String)
                _imageName = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Redraws the panel with the pictures and labels laid over its background, after the
        ''' screen has changed what they show.
        ''' </summary>
        Public Sub OverrapPicture()
            Invalidate(True)
            Update()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not String.IsNullOrEmpty(_imageName) Then
                Using pen As New Pen(Color.FromArgb(200, 190, 170))
                    e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub

    End Class

End Namespace
