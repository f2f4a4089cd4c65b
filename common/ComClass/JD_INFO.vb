Namespace ComClass

    ''' <summary>The 学年情報 (所見・特別活動・行動の記録) of a pupil for a term: D_JIDO_INFO.</summary>
    Public Class JD_INFO
        ''' <summary>
        ''' Every text field starts as an empty string, so the unset fields of a new record read as
        ''' "" rather than Nothing; Gaki is the term number, as in the other per-term records.
        ''' </summary>
        Public Property JidoId As String = String.Empty
        Public Property Gaki As Integer
        Public Property Syoken As String = String.Empty
        Public Property TSyoken As String = String.Empty
        Public Property GKatsudo As String = String.Empty
        Public Property GKanten As String = String.Empty
        Public Property GHyouka As String = String.Empty
        Public Property GSyoken As String = String.Empty
        Public Property SGnaiyo As String = String.Empty
        Public Property SKanten As String = String.Empty
        Public Property SHyouka As String = String.Empty
        Public Property DotokuSyoken As String = String.Empty
        Public Property Gkatsu As String = String.Empty
        Public Property Jkatsu As String = String.Empty
        Public Property Ckatsu As String = String.Empty
        Public Property Gyoji As String = String.Empty
        Public Property GkatsuM As String = String.Empty
        Public Property JkatsuM As String = String.Empty
        Public Property CkatsuM As String = String.Empty
        Public Property GyojiM As String = String.Empty
        ''' <summary>
        ''' Koudou1 to Koudou10 can also be reached by number through Kodo, which maps 1 to Koudou1
        ''' up to 10 to Koudou10, so renaming or adding one of them means changing Kodo as well.
        ''' </summary>
        Public Property Koudou1 As String = String.Empty
        Public Property Koudou2 As String = String.Empty
        Public Property Koudou3 As String = String.Empty
        Public Property Koudou4 As String = String.Empty
        Public Property Koudou5 As String = String.Empty
        Public Property Koudou6 As String = String.Empty
        Public Property Koudou7 As String = String.Empty
        Public Property Koudou8 As String = String.Empty
        Public Property Koudou9 As String = String.Empty
        Public Property Koudou10 As String = String.Empty

        ''' <summary>The behaviour record (行動の記録) items Koudou1 to Koudou10 by number.</summary>
        Public Property Kodo(ByVal i As Integer) As String
            Get
                ' Only 1 to 10 are matched here; any other number falls out of the Select and
                ' reaches the Throw below, so Kodo(0) or Kodo(11) raises
                ' ArgumentOutOfRangeException.
                Select Case i
                    Case 1 : Return Koudou1
                    Case 2 : Return Koudou2
                    Case 3 : Return Koudou3
                    Case 4 : Return Koudou4
                    Case 5 : Return Koudou5
                    Case 6 : Return Koudou6
                    Case 7 : Return Koudou7
                    Case 8 : Return Koudou8
                    Case 9 : Return Koudou9
                    Case 10 : Return Koudou10
                End Select
                Throw New ArgumentOutOfRangeException(NameOf(i))
            End Get
            Set(ByVal value As String)
                ' The setter checks the number the same way: Kodo(4) = "x" writes Koudou4, and a
                ' number outside 1 to 10 throws without changing any field.
                Select Case i
                    Case 1 : Koudou1 = value
                    Case 2 : Koudou2 = value
                    Case 3 : Koudou3 = value
                    Case 4 : Koudou4 = value
                    Case 5 : Koudou5 = value
                    Case 6 : Koudou6 = value
                    Case 7 : Koudou7 = value
                    Case 8 : Koudou8 = value
                    Case 9 : Koudou9 = value
                    Case 10 : Koudou10 = value
                    Case Else : Throw New ArgumentOutOfRangeException(NameOf(i))
                End Select
            End Set
        End Property
    End Class

    Public Class LIST_JD_INFO
        Inherits LIST_JD(Of JD_INFO)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            ' The thirty column names match the thirty properties of JD_INFO one to one; Kodo is
            ' not in the list, only the Koudou fields behind it, and a new stored field needs both
            ' a property and its name in this array.
            MyBase.New(db, "D_JIDO_INFO", classId, New String() {"JidoId", "Gaki", "Syoken", "TSyoken", "GKatsudo", "GKanten", "GHyouka", "GSyoken", "SGnaiyo", "SKanten", "SHyouka", "DotokuSyoken", "Gkatsu", "Jkatsu", "Ckatsu", "Gyoji", "GkatsuM", "JkatsuM", "CkatsuM", "GyojiM", "Koudou1", "Koudou2", "Koudou3", "Koudou4", "Koudou5", "Koudou6", "Koudou7", "Koudou8", "Koudou9", "Koudou10"})
        End Sub

        Protected Overrides Function KeyOf(ByVal x As JD_INFO) As String
            ' There is one record per pupil and term, keyed as jidoId, "/" and gaki, e.g. "10/2";
            ' FindData must build the same string for lookups to hit.
            Return x.JidoId & "/" & x.Gaki
        End Function

        ''' <summary>The record; a new empty one (JidoId "") when none is stored.</summary>
        Public Function FindData(ByVal gaki As Integer, ByVal jidoId As String) As JD_INFO
            ' The parameters come as gaki then jidoId, the reverse of LIST_JD_AYUMI_JIDO.FindData,
            ' but the key is still built jidoId first, so FindData(2, "10") looks up "10/2".
            Return Find(jidoId & "/" & gaki)
        End Function

        ''' <summary>Writes the list inside the caller's transaction.</summary>
        Public Sub updateD_JIDO_INFO()
            Update()
        End Sub

    End Class

End Namespace
