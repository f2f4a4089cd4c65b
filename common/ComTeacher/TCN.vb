Namespace ComTeacher

    ''' <summary>
    ''' A screen's teacher data for one grade (学年): the grade layouts (学習の様子 viewpoints and
    ''' subjects), the school-life items, the auto-grade switches and the units. Read when built
    ''' and again by ProcNew.
    ''' </summary>
    Public Class TCN

        Public Property MenuNo As Integer
        Public Property TeacherId As String
        Public Property Nen As Integer
        ''' <summary>The teacher data the layouts belong to (labels of the evaluation scales).</summary>
        Public Property TC As TC
        Public Property SY As ComSys.SY

        Public Property L_TC_GAKUSYU_YOSU_KOUMU As LIST_TC_GAKUSYU_YOSU_SAVE
        Public Property L_TC_GAKUSYU_HYOTEI_KOUMU As LIST_TC_GAKUSYU_HYOTEI_KOUMU
        Public Property L_TC_SEIKATSU_YOSU_SAVE As LIST_TC_SEIKATSU_YOSU_SAVE
        Public Property L_TC_AYUMI_HYOTEI As LIST_TC_AYUMI_HYOTEI
        Public Property L_TC_SIDO_HYOTEI As LIST_TC_SIDO_HYOTEI
        Public Property L_TC_TANGEN_HYOKA As LIST_TC_TANGEN_HYOKA

        ''' <param name="blnAllNen">True reads the school-life items of every grade instead of nen only.</param>
        ''' <param name="blnKoumu">True when built for the school-affairs linkage (its grade layouts).</param>
        Public Sub New(ByVal menuNo As Integer, ByVal db As ComDB.clsDB, ByVal sy As ComSys.SY, ByVal tc As TC,
                       ByVal teacherId As String, ByVal nen As Integer, ByVal blnAllNen As Boolean, ByVal blnKoumu As Boolean)
            ProcNew(menuNo, db, sy, tc, teacherId, nen, blnAllNen, blnKoumu)
        End Sub

        ''' <summary>Reads all the teacher data of the grade again.</summary>
        Public Sub ProcNew(ByVal menuNo As Integer, ByVal db As ComDB.clsDB, ByVal sy As ComSys.SY, ByVal tc As TC,
                           ByVal teacherId As String, ByVal nen As Integer, ByVal blnAllNen As Boolean, ByVal blnKoumu As Boolean)
            Me.MenuNo = menuNo
            Me.TeacherId = CStr(teacherId)
            Me.Nen = nen
            Me.TC = tc
            Me.SY = sy
            L_TC_GAKUSYU_YOSU_KOUMU = New LIST_TC_GAKUSYU_YOSU_SAVE(db)
            L_TC_GAKUSYU_YOSU_KOUMU.Reload(db, Me.TeacherId, nen)
            L_TC_GAKUSYU_HYOTEI_KOUMU = New LIST_TC_GAKUSYU_HYOTEI_KOUMU()
            L_TC_GAKUSYU_HYOTEI_KOUMU.Reload(db, Me.TeacherId, nen, sy, tc)
            L_TC_SEIKATSU_YOSU_SAVE = New LIST_TC_SEIKATSU_YOSU_SAVE()
            L_TC_SEIKATSU_YOSU_SAVE.SelectKomu(db, Me.TeacherId, If(blnAllNen, -1, nen))
            ' A teacher who has saved no items of the grade starts from the standard ones.
            If L_TC_SEIKATSU_YOSU_SAVE.LIST.Count = 0 AndAlso Not blnAllNen Then L_TC_SEIKATSU_YOSU_SAVE.LoadDefault(db, nen, -1, Me.TeacherId)
            L_TC_AYUMI_HYOTEI = New LIST_TC_AYUMI_HYOTEI(db, "M_AYUMI_HYOTEI", Me.TeacherId, nen)
            L_TC_SIDO_HYOTEI = New LIST_TC_SIDO_HYOTEI(db, "M_SIDO_HYOTEI", Me.TeacherId, nen)
            L_TC_TANGEN_HYOKA = New LIST_TC_TANGEN_HYOKA(db, Me.TeacherId, nen)
        End Sub

    End Class

End Namespace
