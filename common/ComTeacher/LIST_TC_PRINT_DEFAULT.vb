Namespace ComTeacher

    ''' <summary>
    ''' A teacher's setting rows (M_PRINT_DEFAULT), read when built. Screens look rows up by title,
    ''' change them, hand them back with SetData (or LIST.Add) and write the whole list with
    ''' updateM_PRINT_DEFAULT inside their transaction.
    ''' </summary>
    Public Class LIST_TC_PRINT_DEFAULT

        ''' <summary>Title of the row holding the school-life (生活のようす) screen's symbols and options.</summary>
        Friend Const TITLE_SEIKATSU As String = "F_KoumuSeikatu"
        ''' <summary>Titles of the foreign-language activity (外国語活動) input-format rows.</summary>
        Friend Const TITLE_GAIKOKUGO_TSUCHI As String = "外国語活動形式校務通知表"
        Friend Const TITLE_GAIKOKUGO_SIDO As String = "外国語活動形式校務指導要録"

        Private ReadOnly _db As ComDB.clsDB
        Private ReadOnly _teacherId As String

        Public Property LIST As New List(Of TC_PRINT_DEFAULT)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal teacherId As String)
            _db = db
            _teacherId = CStr(teacherId)
            For Each r As DataRow In db.Fill("SELECT TeacherId, Title, " & TC_PRINT_DEFAULT.COLUMNS &
                                             " FROM M_PRINT_DEFAULT WHERE TeacherId = @p0 ORDER BY Title", _teacherId).Rows
                LIST.Add(TC_PRINT_DEFAULT.FromRow(r))
            Next
        End Sub

        ''' <summary>
        ''' The row with this title. When none is stored, a new row with empty values (and an empty
        ''' TeacherId, the callers' sign of "not stored") that is not yet in the list.
        ''' </summary>
        Public Function FindData(ByVal title As String) As TC_PRINT_DEFAULT
            For Each d As TC_PRINT_DEFAULT In LIST
                If d.Title = title Then Return d
            Next
            Return New TC_PRINT_DEFAULT With {.OwnerTeacherId = _teacherId}
        End Function

        ''' <summary>Puts the row into the list, replacing the row with the same title.</summary>
        Public Sub SetData(ByVal data As TC_PRINT_DEFAULT)
            If String.IsNullOrEmpty(data.TeacherId) Then data.TeacherId = _teacherId
            data.OwnerTeacherId = _teacherId
            For i As Integer = 0 To LIST.Count - 1
                If LIST(i).Title = data.Title Then
                    LIST(i) = data
                    Exit Sub
                End If
            Next
            LIST.Add(data)
        End Sub

        ''' <summary>Writes every row of the list (insert or replace) inside the caller's transaction.</summary>
        Public Sub updateM_PRINT_DEFAULT()
            For Each d As TC_PRINT_DEFAULT In LIST
                If String.IsNullOrEmpty(d.Title) Then Continue For
                d.OwnerTeacherId = _teacherId
                d.updateM_PRINT_DEFAULT(_db)
            Next
        End Sub

        ''' <summary>
        ''' The row of the school-life screen (rating symbols S01-S03 and S11-S13, options S04-S07).
        ''' It is added to the list when missing, with an empty TeacherId until it is first stored,
        ''' and with the program's symbols ◎ 〇 △ (those F_PrintSetteiSeikatu shows when none is stored).
        ''' </summary>
        Public Function 校務支援生活のようす評価記号() As TC_PRINT_DEFAULT
            Dim d As TC_PRINT_DEFAULT = FindData(TITLE_SEIKATSU)
            If String.IsNullOrEmpty(d.Title) Then
                d.Title = TITLE_SEIKATSU
                d.S01 = "◎" : d.S02 = "〇" : d.S03 = "△"
                LIST.Add(d)
            End If
            Return d
        End Function

        ''' <summary>The report-card foreign-language activity format row (S01 "1" = three viewpoints).</summary>
        Public Function 外国語活動形式校務通知表() As TC_PRINT_DEFAULT
            Return FindKeyed(TITLE_GAIKOKUGO_TSUCHI)
        End Function

        ''' <summary>The cumulative-record foreign-language activity format row (S01 "1" = three viewpoints).</summary>
        Public Function 外国語活動形式校務指導要録() As TC_PRINT_DEFAULT
            Return FindKeyed(TITLE_GAIKOKUGO_SIDO)
        End Function

        ''' <summary>The row with this title, keyed (TeacherId, Title) so SetData stores it under that title.</summary>
        Private Function FindKeyed(ByVal title As String) As TC_PRINT_DEFAULT
            Dim d As TC_PRINT_DEFAULT = FindData(title)
            If String.IsNullOrEmpty(d.Title) Then
                d.TeacherId = _teacherId
                d.Title = title
            End If
            Return d
        End Function

    End Class

End Namespace
