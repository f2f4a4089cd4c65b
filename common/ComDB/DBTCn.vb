Namespace ComDB

    ''' <summary>
    ''' The types of a screen's teacher data (G_TCN) and class data (G_CL). Screens import them as
    ''' the aliases C_TCN and C_CL; inside a screen its own C_TCN/C_CL members take precedence.
    ''' </summary>
    Public Class DBTCn

        Public Class G_TCN
            Inherits ComTeacher.TCN

            Public Sub New(ByVal menuNo As Integer, ByVal db As clsDB, ByVal sy As ComSys.SY, ByVal tc As ComTeacher.TC,
                           ByVal teacherId As String, ByVal nen As Integer, ByVal blnAll As Boolean, ByVal blnKoumu As Boolean)
                MyBase.New(menuNo, db, sy, tc, teacherId, nen, blnAll, blnKoumu)
            End Sub
        End Class

        Public Class G_CL
            Inherits ComClass.CL

            Public Sub New(ByVal db As clsDB, ByVal sy As ComSys.SY, ByVal tc As ComTeacher.TC, ByVal tcn As ComTeacher.TCN,
                           ByVal teacherId As String, ByVal classId As String, ByVal menuNo As Integer)
                MyBase.New(db, sy, tc, tcn, teacherId, classId, menuNo)
            End Sub
        End Class

    End Class

End Namespace
