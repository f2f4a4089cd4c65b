Namespace ComClass

    ''' <summary>
    ''' A class's data for the screens (read when built): the class, its pupils and the pupils'
    ''' records of the report card (あゆみ) and the cumulative record (指導要録). Screens change the
    ''' lists and write them with the update methods inside their transaction.
    ''' </summary>
    Public Class CL

        Public Property MenuNo As Integer
        Public Property TeacherId As String
        Public Property ClassId As String

        Public Property D_CL_INFO As CL_INFO
        Public Property L_CL_INFO As LIST_CL_INFO
        Public Property L_JD_BASE As LIST_JD_BASE
        Public Property L_JD_INFO As LIST_JD_INFO
        Public Property L_JD_AYUMI_HYOKA As LIST_JD_AYUMI_HYOKA
        Public Property L_JD_AYUMI_HYOTEI As LIST_JD_AYUMI_HYOTEI
        Public Property L_JD_SIDO_HYOKA As LIST_JD_SIDO_HYOKA
        Public Property L_JD_SIDO_HYOTEI As LIST_JD_SIDO_HYOTEI
        Public Property L_JD_AYUMI_JIDO As LIST_JD_AYUMI_JIDO
        Public Property L_JD_AYUMI_SEIKATSU As LIST_JD_AYUMI_SEIKATSU
        Public Property L_JD_TANGEN_KANTEN As LIST_JD_TANGEN_KANTEN
        Public Property L_JD_TOKUTEN_HOJO As LIST_JD_TOKUTEN_HOJO

        Private ReadOnly _db As ComDB.clsDB

        Public Sub New(ByVal db As ComDB.clsDB, ByVal sy As ComSys.SY, ByVal tc As ComTeacher.TC, ByVal tcn As ComTeacher.TCN,
                       ByVal teacherId As String, ByVal classId As String, ByVal menuNo As Integer)
            _db = db
            Me.MenuNo = menuNo
            Me.TeacherId = CStr(teacherId)
            Me.ClassId = CStr(classId)
            L_CL_INFO = New LIST_CL_INFO(db, Me.ClassId)
            D_CL_INFO = L_CL_INFO.FindData(Me.ClassId)
            L_JD_BASE = New LIST_JD_BASE(db, tc, Me.ClassId)
            L_JD_INFO = New LIST_JD_INFO(db, Me.ClassId)
            L_JD_AYUMI_HYOKA = New LIST_JD_AYUMI_HYOKA(db, Me.ClassId)
            L_JD_AYUMI_HYOTEI = New LIST_JD_AYUMI_HYOTEI(db, Me.ClassId)
            L_JD_SIDO_HYOKA = New LIST_JD_SIDO_HYOKA(db, Me.ClassId)
            L_JD_SIDO_HYOTEI = New LIST_JD_SIDO_HYOTEI(db, Me.ClassId)
            L_JD_AYUMI_JIDO = New LIST_JD_AYUMI_JIDO(db, Me.ClassId)
            L_JD_AYUMI_SEIKATSU = New LIST_JD_AYUMI_SEIKATSU(db, Me.ClassId)
            MiniTestHanei()
        End Sub

        ''' <summary>1 when the class has been deleted.</summary>
        Public ReadOnly Property DelFlg As Integer
            Get
                Return D_CL_INFO.DelFlg
            End Get
        End Property

        ''' <summary>The highest roster number (出席番号) of the class's pupils (0 when none).</summary>
        Public Function GetMaxMeiboNo() As Integer
            If L_JD_BASE.LIST.Count = 0 Then Return 0
            Return L_JD_BASE.LIST.Max(Function(j) j.MeiboNo)
        End Function

        ''' <summary>
        ''' Reads the pupils' test results (unit evaluations and the test auxiliary book) again, so
        ''' results entered since the class data was read are reflected.
        ''' </summary>
        Public Sub MiniTestHanei()
            L_JD_TANGEN_KANTEN = New LIST_JD_TANGEN_KANTEN(_db, ClassId)
            L_JD_TOKUTEN_HOJO = New LIST_JD_TOKUTEN_HOJO(_db, ClassId)
        End Sub

    End Class

    ''' <summary>A class of the school year: M_CLASS.</summary>
    Public Class CL_INFO
        Public Property ClassId As String = String.Empty
        Public Property Nendo As Integer
        Public Property Nen As Integer
        Public Property Kumi As String = String.Empty
        Public Property ClassKbn As Integer
        ''' <summary>1 when the year total (年間「合」) is shown.</summary>
        Public Property NenkanHyojiFlg As Integer
        Public Property DelFlg As Integer
    End Class

    Public Class LIST_CL_INFO
        Public Property LIST As New List(Of CL_INFO)

        Public Sub New(ByVal db As ComDB.clsDB, ByVal classId As String)
            For Each r As DataRow In db.Fill("SELECT ClassId, Nendo, Nen, Kumi, ClassKbn, NenkanHyojiFlg, DelFlg FROM M_CLASS WHERE ClassId = @p0", classId).Rows
                LIST.Add(New CL_INFO With {
                    .ClassId = ComDB.DBValue.ToStr(r("ClassId")),
                    .Nendo = ComDB.DBValue.ToInt(r("Nendo")),
                    .Nen = ComDB.DBValue.ToInt(r("Nen")),
                    .Kumi = ComDB.DBValue.ToStr(r("Kumi")),
                    .ClassKbn = ComDB.DBValue.ToInt(r("ClassKbn")),
                    .NenkanHyojiFlg = ComDB.DBValue.ToInt(r("NenkanHyojiFlg")),
                    .DelFlg = ComDB.DBValue.ToInt(r("DelFlg"))})
            Next
        End Sub

        ''' <summary>The class; an empty one when the ID is unknown.</summary>
        Public Function FindData(ByVal classId As String) As CL_INFO
            For Each c As CL_INFO In LIST
                If c.ClassId = CStr(classId) Then Return c
            Next
            Return New CL_INFO
        End Function
    End Class

End Namespace
