Namespace ComDB

    ''' <summary>The list type the data classes' FindList calls return (a new list each call).</summary>
    Public Class MyLList(Of T)
        Inherits List(Of T)

        Public Sub New()
        End Sub

        Public Sub New(ByVal items As IEnumerable(Of T))
            MyBase.New(items)
        End Sub
    End Class

End Namespace
