Namespace ComDB

    ''' <summary>
    ''' The program-wide data objects, set by the start after the teacher logs in:
    ''' the database, the teacher's own data and settings, and the system masters.
    ''' </summary>
    Public Class DBGlobal

        Public Shared G_DB As clsDB
        Public Shared G_TC As ComTeacher.TC
        Public Shared G_SY As ComSys.SY

        ''' <summary>
        ''' Logs the teacher in for the current school year (M_NENDO.CurrentFlg): sets G_DB, reads
        ''' the system masters into G_SY and the teacher's data into G_TC. An empty teacherId takes
        ''' the first registered teacher. Fails when there is no current year or no such teacher.
        ''' </summary>
        Public Shared Sub Login(ByVal db As clsDB, ByVal teacherId As String)
            Dim nendo As Integer = DBValue.ToInt(db.Scalar("SELECT Nendo FROM M_NENDO WHERE CurrentFlg = 1 ORDER BY Nendo DESC LIMIT 1"))
            If nendo = 0 Then Throw New InvalidOperationException("No current school year is registered (M_NENDO).")
            If String.IsNullOrEmpty(teacherId) Then
                teacherId = DBValue.ToStr(db.Scalar("SELECT TeacherId FROM M_TEACHER ORDER BY TeacherId LIMIT 1"))
            End If
            G_DB = db
            G_SY = New ComSys.SY(db)
            G_TC = New ComTeacher.TC(db, teacherId, nendo)
        End Sub

    End Class

End Namespace
