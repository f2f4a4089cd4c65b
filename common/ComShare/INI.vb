Namespace ComShare

    ''' <summary>
    ''' Reads and writes the settings file KoumuRenkei.settings beside the program: one Key=Value a
    ''' line, lines starting with # are comments. Keys: DatabaseFile, TeacherId, TemplateFolder,
    ''' PrintFolder, RenkeiTejun, and the values saved through clsUtil.SaveSystemInfo.
    ''' Relative paths in the file count from the program's folder.
    ''' </summary>
    Public NotInheritable Class INI

        Public Const FileName As String = "KoumuRenkei.settings"

        Private Shared _FilePath As String

        Private Sub New()
        End Sub

        ''' <summary>The settings file. Beside the program unless set (tests set it).</summary>
        Public Shared Property FilePath As String
            Get
                If String.IsNullOrEmpty(_FilePath) Then
                    Return System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FileName)
                End If
                Return _FilePath
            End Get
            Set(value As String)
                _FilePath = value
            End Set
        End Property

        ''' <summary>The value of a key, or defaultValue when the file or the key is missing.</summary>
        Public Shared Function GetValue(ByVal key As String, Optional ByVal defaultValue As String = "") As String
            If Not System.IO.File.Exists(FilePath) Then Return defaultValue
            For Each line As String In System.IO.File.ReadAllLines(FilePath, System.Text.Encoding.UTF8)
                Dim k As String = Nothing, v As String = Nothing
                If SplitLine(line, k, v) AndAlso String.Equals(k, key, StringComparison.OrdinalIgnoreCase) Then
                    Return v
                End If
            Next
            Return defaultValue
        End Function

        ''' <summary>
        ''' Stores a value: replaces the key's line, or adds one at the end. Other lines, comments
        ''' included, stay as they are.
        ''' </summary>
        Public Shared Sub SetValue(ByVal key As String, ByVal value As String)
            Dim lines As New List(Of String)
            If System.IO.File.Exists(FilePath) Then
                lines.AddRange(System.IO.File.ReadAllLines(FilePath, System.Text.Encoding.UTF8))
            End If
            Dim found As Boolean = False
            For i As Integer = 0 To lines.Count - 1
                Dim k As String = Nothing, v As String = Nothing
                If SplitLine(lines(i), k, v) AndAlso String.Equals(k, key, StringComparison.OrdinalIgnoreCase) Then
                    lines(i) = key & "=" & value
                    found = True
                    Exit For
                End If
            Next
            If Not found Then lines.Add(key & "=" & value)
            System.IO.File.WriteAllLines(FilePath, lines, New System.Text.UTF8Encoding(False))
        End Sub

        ''' <summary>
        ''' A path setting: relative values count from the program's folder. An empty default
        ''' stays empty when the key is missing.
        ''' </summary>
        Public Shared Function GetPath(ByVal key As String, ByVal defaultValue As String) As String
            Dim v As String = GetValue(key, defaultValue)
            If String.IsNullOrEmpty(v) Then Return String.Empty
            If System.IO.Path.IsPathRooted(v) Then Return v
            Return System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, v)
        End Function

        ''' <summary>The database file (default KoumuRenkei.db beside the program).</summary>
        Public Shared ReadOnly Property DatabaseFile As String
            Get
                Return GetPath("DatabaseFile", "KoumuRenkei.db")
            End Get
        End Property

        ''' <summary>The teacher who logs in at the start.</summary>
        Public Shared ReadOnly Property TeacherId As String
            Get
                Return GetValue("TeacherId", String.Empty)
            End Get
        End Property

        ''' <summary>The folder of the Excel templates (default "templates" beside the program).</summary>
        Public Shared ReadOnly Property TemplateFolder As String
            Get
                Return GetPath("TemplateFolder", "templates")
            End Get
        End Property

        ''' <summary>Where the printer stand-in writes page images (default "print" beside the program).</summary>
        Public Shared ReadOnly Property PrintFolder As String
            Get
                Return GetPath("PrintFolder", "print")
            End Get
        End Property

        ''' <summary>RenkeiTejun.TXT; empty when not set.</summary>
        Public Shared ReadOnly Property RenkeiTejun As String
            Get
                Return GetPath("RenkeiTejun", String.Empty)
            End Get
        End Property

        Private Shared Function SplitLine(ByVal line As String, ByRef key As String, ByRef value As String) As Boolean
            Dim t As String = line.Trim()
            If t.Length = 0 OrElse t.StartsWith("#") Then Return False
            Dim p As Integer = t.IndexOf("="c)
            If p <= 0 Then Return False
            key = t.Substring(0, p).Trim()
            value = t.Substring(p + 1).Trim()
            Return True
        End Function

    End Class

End Namespace
