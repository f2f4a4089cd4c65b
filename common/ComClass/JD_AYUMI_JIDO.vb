Namespace ComClass

    ''' <summary>The report-card findings (所見) of a pupil for a term: D_AYUMI_JIDO.</summary>
    Public Class JD_AYUMI_JIDO
        ''' <summary>
        ''' Every text field starts as an empty string, so the unset fields of a new record read as
        ''' "" rather than Nothing.
        ''' </summary>
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property Syoken As String = String.Empty
        Public Property DotokuSyoken As String = String.Empty
        Public Property Sougou As String = String.Empty
        Public Property GSyoken As String = String.Empty
        Public Property LSyoken As String = String.Empty
        Public Property LKanten As String = String.Empty
        Public Property LHyouka As String = String.Empty
        Public Property SKanten As String = String.Empty
        Public Property SHyouka As String = String.Empty
        Public Property Language As String = String.Empty
    End Class

    Public Class LIST_JD_AYUMI_JIDO
        Inherits LIST_JD(Of JD_AYUMI_JIDO)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            ' The column names match the properties of JD_AYUMI_JIDO one to one, so a new stored
            ' field needs both a property and its name in this array.
            MyBase.New(db, "D_AYUMI_JIDO", classId, New String() {"JidoId", "Gaki", "Syoken", "DotokuSyoken", "Sougou", "GSyoken", "LSyoken", "LKanten", "LHyouka", "SKanten", "SHyouka", "Language"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_AYUMI_JIDO) As String
            ' There is one record per pupil and term: jidoId "10" with Gaki 2 gives the key
            ' "10/2", the same string FindData builds, so the two formats must stay alike.
            Return x.JidoId & "/" & x.Gaki
        End Function

        ''' <summary>The record; a new empty one (JidoId "") when none is stored.</summary>
        Public Function FindData(ByVal jidoId As String, ByVal gaki As Integer) As JD_AYUMI_JIDO
            ' The argument order here is jidoId then gaki, unlike LIST_JD_INFO.FindData.
            Return Find(jidoId & "/" & gaki)
        End Function

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateD_AYUMI_JIDO()
            Update()
        End Sub

    End Class

End Namespace
