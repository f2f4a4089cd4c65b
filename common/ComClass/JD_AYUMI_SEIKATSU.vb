Namespace ComClass

    ''' <summary>The school-life (生活のようす) rating of a pupil for a term and item: D_AYUMI_SEIKATSU.</summary>
    Public Class JD_AYUMI_SEIKATSU
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property RenNo As Integer
        Public Property Hyoka As String = String.Empty
        ''' <summary>1 when changed on screen since read (not stored).</summary>
        Public Property UpdFlg As Integer
    End Class

    Public Class LIST_JD_AYUMI_SEIKATSU
        Inherits LIST_JD(Of JD_AYUMI_SEIKATSU)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            MyBase.New(db, "D_AYUMI_SEIKATSU", classId, New String() {"JidoId", "Gaki", "RenNo", "Hyoka"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_AYUMI_SEIKATSU) As String
            Return x.JidoId & "/" & x.Gaki & "/" & x.RenNo
        End Function

        ''' <summary>The record; a new empty one (JidoId "") when none is stored.</summary>
        Public Function FindData(ByVal jidoId As String, ByVal gaki As Integer, ByVal renNo As Integer) As JD_AYUMI_SEIKATSU
            Return Find(jidoId & "/" & gaki & "/" & renNo)
        End Function

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateD_AYUMI_SEIKATSU()
            Update()
        End Sub

    End Class

End Namespace
