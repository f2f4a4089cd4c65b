Namespace ComControl

    ''' <summary>
    ''' The program's picture (ImageName names its art). The art is not to be had: the name is kept
    ''' and the picture stays blank.
    ''' </summary>
    Public Class ComHimaPicture
        Inherits PictureBox

        Private _imageName As String = String.Empty

        Public Property ImageName As String
            Get
                Return _imageName
            End Get
            Set(value As String)
                _imageName = If(value, String.Empty)
                Image = Nothing
                Invalidate()
            End Set
        End Property

        ''' <summary>Size of the text the picture's art carries (kept).</summary>
        Public Property FontSize As Single = 9.0F
        ''' <summary>True keeps the picture's size fixed to its art (kept).</summary>
        Public Property イメージ固定 As Boolean = False

    End Class

End Namespace
