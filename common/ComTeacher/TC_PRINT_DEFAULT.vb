Namespace ComTeacher

    ''' <summary>
    ''' A teacher's stored setting row of M_PRINT_DEFAULT: the settings of one screen or print
    ''' (Title, usually the form name) as text values S01 to S50.
    ''' </summary>
    Public Class TC_PRINT_DEFAULT

        ''' <summary>
        ''' COLUMN_COUNT, the S01 to S50 properties, the COLUMNS list and the cases of Value must
        ''' all stay the same length and in the same order. updateM_PRINT_DEFAULT pairs COLUMNS with
        ''' Value(1) to Value(COLUMN_COUNT) purely by position, and FromRow reads the columns by the
        ''' name "S" plus the two-digit number. Adding S51, for example, means changing all four
        ''' together.
        ''' </summary>
        Friend Const COLUMN_COUNT As Integer = 50
        ''' <summary>
        ''' These column names are joined into the INSERT text as they stand, while every value goes
        ''' in as a parameter. The order here decides which parameter lands in which column.
        ''' </summary>
        Friend Const COLUMNS As String = "S01, S02, S03, S04, S05, S06, S07, S08, S09, S10, S11, S12, S13, S14, S15, S16, S17, S18, S19, S20, S21, S22, S23, S24, S25, S26, S27, S28, S29, S30, S31, S32, S33, S34, S35, S36, S37, S38, S39, S40, S41, S42, S43, S44, S45, S46, S47, S48, S49, S50"

        ''' <summary>
        ''' The save fills this from OwnerTeacherId when it is empty. If it is still empty after
        ''' that, the save throws.
        ''' </summary>
        Public Property TeacherId As String = String.Empty
        ''' <summary>
        ''' This must not be empty when the row is saved. The save checks it together with TeacherId
        ''' before anything is written.
        ''' </summary>
        Public Property Title As String = String.Empty
        ''' <summary>1 for a row a screen has added to the list itself (not yet stored).</summary>
        Public Property AddFlg As Integer

        ''' <summary>The teacher whose list handed out this row (used when TeacherId is still empty).</summary>
        Friend Property OwnerTeacherId As String = String.Empty

        ''' <summary>
        ''' Every S property starts as an empty string, so a setting that was never filled is
        ''' written as empty text rather than as a null.
        ''' </summary>
        Public Property S01 As String = String.Empty
        Public Property S02 As String = String.Empty
        Public Property S03 As String = String.Empty
        Public Property S04 As String = String.Empty
        Public Property S05 As String = String.Empty
        Public Property S06 As String = String.Empty
        Public Property S07 As String = String.Empty
        Public Property S08 As String = String.Empty
        Public Property S09 As String = String.Empty
        Public Property S10 As String = String.Empty
        Public Property S11 As String = String.Empty
        Public Property S12 As String = String.Empty
        Public Property S13 As String = String.Empty
        Public Property S14 As String = String.Empty
        Public Property S15 As String = String.Empty
        Public Property S16 As String = String.Empty
        Public Property S17 As String = String.Empty
        Public Property S18 As String = String.Empty
        Public Property S19 As String = String.Empty
        Public Property S20 As String = String.Empty
        Public Property S21 As String = String.Empty
        Public Property S22 As String = String.Empty
        Public Property S23 As String = String.Empty
        Public Property S24 As String = String.Empty
        Public Property S25 As String = String.Empty
        Public Property S26 As String = String.Empty
        Public Property S27 As String = String.Empty
        Public Property S28 As String = String.Empty
        Public Property S29 As String = String.Empty
        Public Property S30 As String = String.Empty
        Public Property S31 As String = String.Empty
        Public Property S32 As String = String.Empty
        Public Property S33 As String = String.Empty
        Public Property S34 As String = String.Empty
        Public Property S35 As String = String.Empty
        Public Property S36 As String = String.Empty
        Public Property S37 As String = String.Empty
        Public Property S38 As String = String.Empty
        Public Property S39 As String = String.Empty
        Public Property S40 As String = String.Empty
        Public Property S41 As String = String.Empty
        Public Property S42 As String = String.Empty
        Public Property S43 As String = String.Empty
        Public Property S44 As String = String.Empty
        Public Property S45 As String = String.Empty
        Public Property S46 As String = String.Empty
        Public Property S47 As String = String.Empty
        Public Property S48 As String = String.Empty
        Public Property S49 As String = String.Empty
        Public Property S50 As String = String.Empty

        ''' <summary>S01 to S50 by number (1 = S01).</summary>
        Public Property Value(ByVal i As Integer) As String
            Get
                ' Only 1 to 50 are mapped. Any other number, including 0 or a negative one, skips
                ' every case and reaches the Throw below. For example, Value(7) returns S07 and
                ' Value(51) throws.
                Select Case i
                    Case 1 : Return S01
                    Case 2 : Return S02
                    Case 3 : Return S03
                    Case 4 : Return S04
                    Case 5 : Return S05
                    Case 6 : Return S06
                    Case 7 : Return S07
                    Case 8 : Return S08
                    Case 9 : Return S09
                    Case 10 : Return S10
                    Case 11 : Return S11
                    Case 12 : Return S12
                    Case 13 : Return S13
                    Case 14 : Return S14
                    Case 15 : Return S15
                    Case 16 : Return S16
                    Case 17 : Return S17
                    Case 18 : Return S18
                    Case 19 : Return S19
                    Case 20 : Return S20
                    Case 21 : Return S21
                    Case 22 : Return S22
                    Case 23 : Return S23
                    Case 24 : Return S24
                    Case 25 : Return S25
                    Case 26 : Return S26
                    Case 27 : Return S27
                    Case 28 : Return S28
                    Case 29 : Return S29
                    Case 30 : Return S30
                    Case 31 : Return S31
                    Case 32 : Return S32
                    Case 33 : Return S33
                    Case 34 : Return S34
                    Case 35 : Return S35
                    Case 36 : Return S36
                    Case 37 : Return S37
                    Case 38 : Return S38
                    Case 39 : Return S39
                    Case 40 : Return S40
                    Case 41 : Return S41
                    Case 42 : Return S42
                    Case 43 : Return S43
                    Case 44 : Return S44
                    Case 45 : Return S45
                    Case 46 : Return S46
                    Case 47 : Return S47
                    Case 48 : Return S48
                    Case 49 : Return S49
                    Case 50 : Return S50
                End Select
                ' This is reached only when no case returned, so the getter never yields a value
                ' for an index outside 1 to 50.
                Throw New ArgumentOutOfRangeException(NameOf(i))
            End Get
            Set(ByVal value As String)
                ' This mirrors the getter: Value(i) = x writes the same property that Value(i)
                ' reads.
                Select Case i
                    Case 1 : S01 = value
                    Case 2 : S02 = value
                    Case 3 : S03 = value
                    Case 4 : S04 = value
                    Case 5 : S05 = value
                    Case 6 : S06 = value
                    Case 7 : S07 = value
                    Case 8 : S08 = value
                    Case 9 : S09 = value
                    Case 10 : S10 = value
                    Case 11 : S11 = value
                    Case 12 : S12 = value
                    Case 13 : S13 = value
                    Case 14 : S14 = value
                    Case 15 : S15 = value
                    Case 16 : S16 = value
                    Case 17 : S17 = value
                    Case 18 : S18 = value
                    Case 19 : S19 = value
                    Case 20 : S20 = value
                    Case 21 : S21 = value
                    Case 22 : S22 = value
                    Case 23 : S23 = value
                    Case 24 : S24 = value
                    Case 25 : S25 = value
                    Case 26 : S26 = value
                    Case 27 : S27 = value
                    Case 28 : S28 = value
                    Case 29 : S29 = value
                    Case 30 : S30 = value
                    Case 31 : S31 = value
                    Case 32 : S32 = value
                    Case 33 : S33 = value
                    Case 34 : S34 = value
                    Case 35 : S35 = value
                    Case 36 : S36 = value
                    Case 37 : S37 = value
                    Case 38 : S38 = value
                    Case 39 : S39 = value
                    Case 40 : S40 = value
                    Case 41 : S41 = value
                    Case 42 : S42 = value
                    Case 43 : S43 = value
                    Case 44 : S44 = value
                    Case 45 : S45 = value
                    Case 46 : S46 = value
                    Case 47 : S47 = value
                    Case 48 : S48 = value
                    Case 49 : S49 = value
                    Case 50 : S50 = value
                    ' An out-of-range index throws before any property changes, so the row is left
                    ' as it was.
                    Case Else : Throw New ArgumentOutOfRangeException(NameOf(i))
                End Select
            End Set
        End Property

        ''' <summary>Writes this row (insert or replace) inside the caller's transaction.</summary>
        Public Sub updateM_PRINT_DEFAULT(ByVal db As ComDB.clsDB)
            ' A row created without a TeacherId takes the owner's id here. The assignment stays on
            ' the object after the save, whether or not the write succeeds.
            If String.IsNullOrEmpty(TeacherId) Then TeacherId = OwnerTeacherId
            ' The check runs after the fallback, so the exception means neither TeacherId nor
            ' OwnerTeacherId gave an id, or the Title is empty. In either case nothing is sent to
            ' the database.
            If String.IsNullOrEmpty(TeacherId) OrElse String.IsNullOrEmpty(Title) Then
                Throw New InvalidOperationException("A print-default row needs TeacherId and Title.")
            End If
            ' The parameters are positional: @p0 is TeacherId, @p1 is Title, and setting i goes to
            ' @p(i + 1). So S01 uses @p2 and S50 uses @p51, giving 52 markers for the 52 listed
            ' columns.
            Dim prms As New List(Of Object) From {TeacherId, Title}
            Dim marks As New List(Of String) From {"@p0", "@p1"}
            For i As Integer = 1 To COLUMN_COUNT
                ' A caller may have set a property to Nothing. It is stored as an empty string,
                ' which keeps the stored values consistent with the property defaults.
                prms.Add(If(Value(i), String.Empty))
                marks.Add("@p" & (i + 1).ToString())
            Next
            ' INSERT OR REPLACE first deletes any stored row that clashes with this one on the
            ' table's unique key, then inserts this one, so all fifty settings are overwritten
            ' every time. The statement runs on the caller's connection and transaction, so
            ' committing is left to the caller.
            db.Execute("INSERT OR REPLACE INTO M_PRINT_DEFAULT (TeacherId, Title, " & COLUMNS & ") VALUES (" & String.Join(", ", marks) & ")", prms.ToArray())
            ' AddFlg is cleared only after Execute returns. If the write throws, the row keeps its
            ' AddFlg.
            AddFlg = 0
        End Sub

        ''' <summary>
        ''' This builds a row from a query result that must contain TeacherId, Title and S01 to S50.
        ''' A missing column makes the DataRow indexer throw.
        ''' </summary>
        Friend Shared Function FromRow(ByVal r As DataRow) As TC_PRINT_DEFAULT
            Dim d As New TC_PRINT_DEFAULT
            d.TeacherId = ComDB.DBValue.ToStr(r("TeacherId"))
            d.Title = ComDB.DBValue.ToStr(r("Title"))
            ' A loaded row remembers its own teacher as the owner. Clearing TeacherId later
            ' therefore still saves it under that teacher.
            d.OwnerTeacherId = d.TeacherId
            For i As Integer = 1 To COLUMN_COUNT
                ' i.ToString("00") pads to two digits, so i = 1 reads S01 and i = 50 reads S50,
                ' matching the property names.
                d.Value(i) = ComDB.DBValue.ToStr(r("S" & i.ToString("00")))
            Next
            Return d
        End Function

    End Class

End Namespace
