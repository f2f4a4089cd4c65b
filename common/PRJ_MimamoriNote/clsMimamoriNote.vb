Namespace PRJ_MimamoriNote

    ''' <summary>A stored note (a D_MIMAMORI row); handed to screens as the JD_MIMAMORI it is.</summary>
    Public Class MimamoriKiroku
        Inherits ComClass.JD_MIMAMORI
        Public Property MimamoriId As Integer
        ''' <summary>The day of the observation, yyyy/MM/dd.</summary>
        Public Property KirokuDate As String = String.Empty
        ''' <summary>The teacher who wrote the note.</summary>
        Public Property TeacherId As String = String.Empty
    End Class

    ''' <summary>The observation notes (D_MIMAMORI) of a class's pupils.</summary>
    Public Class clsMimamoriNote

        ''' <summary>The notes about the pupils of the class, newest day first, then in entry order.</summary>
        Public Shared Function GetList(ByVal db As ComDB.clsDB, ByVal classId As String) As List(Of MimamoriKiroku)
            Dim result As New List(Of MimamoriKiroku)
            Dim dt As DataTable = db.Fill("SELECT M.MimamoriId, M.JidoId, M.KirokuDate, M.Comment, M.TeacherId FROM D_MIMAMORI M " &
                                          "INNER JOIN D_JIDO J ON J.JidoId = M.JidoId WHERE J.ClassId = @p0 " &
                                          "ORDER BY M.KirokuDate DESC, M.MimamoriId", If(classId, String.Empty))
            For Each r As DataRow In dt.Rows
                result.Add(New MimamoriKiroku With {
                    .MimamoriId = ComDB.DBValue.ToInt(r("MimamoriId")),
                    .JidoId = ComDB.DBValue.ToStr(r("JidoId")),
                    .KirokuDate = ComDB.DBValue.ToStr(r("KirokuDate")),
                    .Comment = ComDB.DBValue.ToStr(r("Comment")),
                    .TeacherId = ComDB.DBValue.ToStr(r("TeacherId"))})
            Next
            Return result
        End Function

        ''' <summary>Stores a new note and gives it its MimamoriId.</summary>
        Public Shared Sub Add(ByVal db As ComDB.clsDB, ByVal note As MimamoriKiroku)
            db.BeginTransaction()
            Try
                db.Execute("INSERT INTO D_MIMAMORI (JidoId, KirokuDate, Comment, TeacherId) VALUES (@p0, @p1, @p2, @p3)",
                           note.JidoId, note.KirokuDate, note.Comment, If(note.TeacherId, String.Empty))
                note.MimamoriId = ComDB.DBValue.ToInt(db.Scalar("SELECT last_insert_rowid()"))
                db.Commit()
            Catch
                db.RollBack()
                Throw
            End Try
        End Sub

    End Class

End Namespace
