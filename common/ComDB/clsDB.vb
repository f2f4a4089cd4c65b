Imports System.IO
Imports Mono.Data.Sqlite

Namespace ComDB

    ''' <summary>
    ''' The program's database (a SQLite file). Connect/DisConnect and the transaction calls nest,
    ''' so a method that opens its own connection inside a caller's transaction neither closes the
    ''' connection nor ends the transaction. A command run while no connection is open opens one.
    ''' Values are passed as parameters @p0, @p1, ... in the order given.
    ''' </summary>
    Public Class clsDB

        Private Const SCHEMA_RESOURCE As String = "ComDB.Schema.sql"

        Private _con As SqliteConnection
        Private _tran As SqliteTransaction
        Private _connectDepth As Integer
        Private _tranDepth As Integer

        ''' <summary>Path of the database file.</summary>
        Public ReadOnly Property DatabaseFile As String

        ''' <summary>True when Connect found an empty file and applied the schema.</summary>
        Public ReadOnly Property Created As Boolean

        Public Sub New(ByVal databaseFile As String)
            Me.DatabaseFile = databaseFile
        End Sub

        ''' <summary>Opens the connection; a new (empty) file gets the schema and master rows.</summary>
        Public Sub Connect()
            _connectDepth += 1
            EnsureOpen()
        End Sub

        ''' <summary>
        ''' Ends one Connect. The connection closes when the outermost Connect ends and no
        ''' transaction is open (blnClose = False keeps it open).
        ''' </summary>
        Public Sub DisConnect(ByVal blnClose As Boolean)
            If _connectDepth > 0 Then _connectDepth -= 1
            If blnClose AndAlso _connectDepth = 0 AndAlso _tran Is Nothing AndAlso _con IsNot Nothing Then
                _con.Close()
                _con.Dispose()
                _con = Nothing
            End If
        End Sub

        Public Sub BeginTransaction()
            EnsureOpen()
            If _tran Is Nothing Then
                _tran = _con.BeginTransaction()
                _tranDepth = 0
            End If
            _tranDepth += 1
        End Sub

        ''' <summary>Commits when the outermost BeginTransaction is committed.</summary>
        Public Sub Commit()
            If _tran Is Nothing Then Exit Sub
            _tranDepth -= 1
            If _tranDepth <= 0 Then
                _tran.Commit()
                _tran.Dispose()
                _tran = Nothing
                _tranDepth = 0
            End If
        End Sub

        ''' <summary>Rolls the whole transaction back, however deeply it was begun.</summary>
        Public Sub RollBack()
            If _tran Is Nothing Then Exit Sub
            Try
                _tran.Rollback()
            Finally
                _tran.Dispose()
                _tran = Nothing
                _tranDepth = 0
            End Try
        End Sub

        Public ReadOnly Property InTransaction As Boolean
            Get
                Return _tran IsNot Nothing
            End Get
        End Property

        ''' <summary>Runs a query and returns its rows.</summary>
        Public Function Fill(ByVal sql As String, ByVal ParamArray prms() As Object) As DataTable
            Using cmd As SqliteCommand = CreateCommand(sql, prms)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    Dim dt As New DataTable
                    For i As Integer = 0 To rd.FieldCount - 1
                        Dim name As String = rd.GetName(i)
                        Dim n As String = name
                        Dim k As Integer = 1
                        While dt.Columns.Contains(n)
                            k += 1
                            n = name & k.ToString()
                        End While
                        dt.Columns.Add(n, GetType(Object))
                    Next
                    While rd.Read()
                        Dim row As DataRow = dt.NewRow()
                        For i As Integer = 0 To rd.FieldCount - 1
                            row(i) = rd.GetValue(i)
                        Next
                        dt.Rows.Add(row)
                    End While
                    Return dt
                End Using
            End Using
        End Function

        ''' <summary>Runs an INSERT/UPDATE/DELETE and returns the number of rows changed.</summary>
        Public Function Execute(ByVal sql As String, ByVal ParamArray prms() As Object) As Integer
            Using cmd As SqliteCommand = CreateCommand(sql, prms)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Runs a query and returns the first column of the first row (Nothing if none).</summary>
        Public Function Scalar(ByVal sql As String, ByVal ParamArray prms() As Object) As Object
            Using cmd As SqliteCommand = CreateCommand(sql, prms)
                Dim v As Object = cmd.ExecuteScalar()
                If v Is DBNull.Value Then Return Nothing
                Return v
            End Using
        End Function

        ''' <summary>Runs a script of several statements (schema, sample data) in one transaction.</summary>
        Public Sub RunScript(ByVal sqlText As String)
            BeginTransaction()
            Try
                Using cmd As SqliteCommand = CreateCommand(sqlText, Nothing)
                    cmd.ExecuteNonQuery()
                End Using
                Commit()
            Catch
                RollBack()
                Throw
            End Try
        End Sub

        ''' <summary>Runs the statements of a .sql file (UTF-8) against the database file.</summary>
        Public Shared Sub RunScriptFile(ByVal databaseFile As String, ByVal scriptFile As String)
            Dim db As New clsDB(databaseFile)
            db.Connect()
            Try
                db.RunScript(File.ReadAllText(scriptFile, Text.Encoding.UTF8))
            Finally
                db.DisConnect(True)
            End Try
        End Sub

        Private Function CreateCommand(ByVal sql As String, ByVal prms() As Object) As SqliteCommand
            EnsureOpen()
            Dim cmd As SqliteCommand = _con.CreateCommand()
            cmd.CommandText = sql
            If _tran IsNot Nothing Then cmd.Transaction = _tran
            If prms IsNot Nothing Then
                For i As Integer = 0 To prms.Length - 1
                    Dim v As Object = prms(i)
                    If v Is Nothing Then v = DBNull.Value
                    cmd.Parameters.Add(New SqliteParameter("@p" & i.ToString(), v))
                Next
            End If
            Return cmd
        End Function

        Private Sub EnsureOpen()
            If _con IsNot Nothing Then Exit Sub
            Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(DatabaseFile))
            If Not String.IsNullOrEmpty(dir) AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
            _con = New SqliteConnection("Data Source=" & DatabaseFile & ";Version=3;")
            _con.Open()
            Using cmd As SqliteCommand = _con.CreateCommand()
                cmd.CommandText = "SELECT COUNT(*) FROM sqlite_master WHERE type = 'table'"
                If CLng(cmd.ExecuteScalar()) = 0 Then
                    ApplySchema()
                    _Created = True
                End If
            End Using
        End Sub

        Private Sub ApplySchema()
            Dim sql As String
            Using st As Stream = GetType(clsDB).Assembly.GetManifestResourceStream(SCHEMA_RESOURCE)
                If st Is Nothing Then Throw New InvalidOperationException("Schema resource " & SCHEMA_RESOURCE & " is missing.")
                Using rd As New StreamReader(st, Text.Encoding.UTF8)
                    sql = rd.ReadToEnd()
                End Using
            End Using
            Using tr As SqliteTransaction = _con.BeginTransaction()
                Using cmd As SqliteCommand = _con.CreateCommand()
                    cmd.Transaction = tr
                    cmd.CommandText = sql
                    cmd.ExecuteNonQuery()
                End Using
                tr.Commit()
            End Using
        End Sub

    End Class

End Namespace
