Imports System.Reflection

Namespace ComClass

    ''' <summary>
    ''' The records of one kind for the pupils of a class, read from a table whose columns carry
    ''' the record's property names. FindData gives a new empty record (key "") when none is
    ''' stored; SetData puts a record into the list; Update writes the list (insert or replace)
    ''' inside the caller's transaction.
    ''' </summary>
    Public MustInherit Class LIST_JD(Of T As New)

        Protected ReadOnly _db As ComDB.clsDB
        Private ReadOnly _table As String
        Private ReadOnly _columns As String()

        Public Property LIST As New List(Of T)

        Protected Sub New(ByVal db As ComDB.clsDB, ByVal table As String, ByVal classId As String, ByVal columns As String())
            _db = db
            _table = table
            _columns = columns
            Dim sql As String = "SELECT " & String.Join(", ", columns) & " FROM " & table &
                                " WHERE JidoId IN (SELECT JidoId FROM D_JIDO WHERE ClassId = @p0)"
            For Each r As DataRow In db.Fill(sql, CStr(classId)).Rows
                Dim x As New T
                For Each c As String In columns
                    SetProp(x, c, r(c))
                Next
                LIST.Add(x)
            Next
        End Sub

        ''' <summary>The key of a record (its key columns joined).</summary>
        Protected MustOverride Function KeyOf(ByVal x As T) As String

        Protected Function Find(ByVal key As String) As T
            For Each x As T In LIST
                If KeyOf(x) = key Then Return x
            Next
            Return New T
        End Function

        ''' <summary>Puts the record into the list, replacing the record with the same key.</summary>
        Public Sub SetData(ByVal data As T)
            Dim key As String = KeyOf(data)
            For i As Integer = 0 To LIST.Count - 1
                If KeyOf(LIST(i)) = key Then
                    LIST(i) = data
                    Exit Sub
                End If
            Next
            LIST.Add(data)
        End Sub

        Protected Sub Update()
            Dim marks As New List(Of String)
            For i As Integer = 0 To _columns.Length - 1
                marks.Add("@p" & i.ToString())
            Next
            Dim sql As String = "INSERT OR REPLACE INTO " & _table & " (" & String.Join(", ", _columns) & ") VALUES (" & String.Join(", ", marks) & ")"
            For Each x As T In LIST
                If String.IsNullOrEmpty(CStr(GetType(T).GetProperty("JidoId").GetValue(x))) Then Continue For
                Dim prms As New List(Of Object)
                For Each c As String In _columns
                    prms.Add(GetType(T).GetProperty(c).GetValue(x))
                Next
                _db.Execute(sql, prms.ToArray())
            Next
        End Sub

        Private Shared Sub SetProp(ByVal x As T, ByVal name As String, ByVal v As Object)
            Dim p As PropertyInfo = GetType(T).GetProperty(name)
            If p.PropertyType Is GetType(Integer) Then
                If v Is Nothing OrElse v Is DBNull.Value Then Exit Sub
                p.SetValue(x, ComDB.DBValue.ToInt(v))
            Else
                p.SetValue(x, ComDB.DBValue.ToStr(v))
            End If
        End Sub

    End Class

End Namespace
