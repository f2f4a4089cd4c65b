Namespace ComSys

    ''' <summary>
    ''' A viewpoint (観点) of a subject: M_KANTEN. KantenCd holds the parent viewpoint code
    ''' (11 知識・技能, 12 思考・判断・表現, 13 主体的に学習に取り組む態度) and the child number:
    ''' KantenCd = PKantenCd * 100 + child number (0 for the parent itself).
    ''' </summary>
    Public Class SY_KANTEN
        Public Property SubjectCd As Integer
        Public Property KantenCd As Integer
        Public Property PKantenCd As Integer
        Public Property RyoikiCd As Integer
        Public Property KantenSeiNm As String = String.Empty
        Public Property KantenRkNm As String = String.Empty
        ''' <summary>The name used in school-affairs exports; the teacher's own name once set.</summary>
        Public Property KantenSeiNmKoumu As String = String.Empty
        Public Property Sort As Integer
        Public Property TaidoFlg As Integer

        ''' <summary>True for a parent viewpoint (child number 0).</summary>
        Public ReadOnly Property Is親観点 As Boolean
            Get
                Return KantenCd <> 0 AndAlso KantenCd Mod 100 = 0
            End Get
        End Property

        ''' <summary>True for the attitude viewpoint (主体的に学習に取り組む態度 / 関心・意欲・態度).</summary>
        Public ReadOnly Property Is態度 As Boolean
            Get
                Return TaidoFlg = 1
            End Get
        End Property
    End Class

    Public Class LIST_SY_KANTEN

        Public Property LIST As New List(Of SY_KANTEN)

        Public Sub New(ByVal db As ComDB.clsDB)
            Reload(db)
        End Sub

        ''' <summary>Reads the viewpoints again (subject order, then viewpoint order).</summary>
        Public Sub Reload(ByVal db As ComDB.clsDB)
            LIST.Clear()
            Dim sql As String =
                "SELECT K.SubjectCd, K.KantenCd, K.PKantenCd, K.RyoikiCd, K.KantenSeiNm, K.KantenRkNm, K.Sort, K.TaidoFlg " &
                "FROM M_KANTEN K INNER JOIN M_SUBJECT S ON S.SubjectCd = K.SubjectCd " &
                "ORDER BY S.Sort, K.SubjectCd, K.Sort, K.KantenCd"
            For Each r As DataRow In db.Fill(sql).Rows
                Dim k As New SY_KANTEN With {
                    .SubjectCd = ComDB.DBValue.ToInt(r("SubjectCd")),
                    .KantenCd = ComDB.DBValue.ToInt(r("KantenCd")),
                    .PKantenCd = ComDB.DBValue.ToInt(r("PKantenCd")),
                    .RyoikiCd = ComDB.DBValue.ToInt(r("RyoikiCd")),
                    .KantenSeiNm = ComDB.DBValue.ToStr(r("KantenSeiNm")),
                    .KantenRkNm = ComDB.DBValue.ToStr(r("KantenRkNm")),
                    .Sort = ComDB.DBValue.ToInt(r("Sort")),
                    .TaidoFlg = ComDB.DBValue.ToInt(r("TaidoFlg"))}
                k.KantenSeiNmKoumu = k.KantenSeiNm
                LIST.Add(k)
            Next
        End Sub

        ''' <summary>The viewpoint; an empty one (KantenCd 0) when the subject has no such viewpoint.</summary>
        Public Function FindData(ByVal subjectCd As Integer, ByVal kantenCd As Integer) As SY_KANTEN
            For Each k As SY_KANTEN In LIST
                If k.SubjectCd = subjectCd AndAlso k.KantenCd = kantenCd Then Return k
            Next
            Return New SY_KANTEN With {.SubjectCd = subjectCd}
        End Function

        ''' <summary>
        ''' The viewpoints of a subject in display order: the parent viewpoints, or with
        ''' blnChild = True the child viewpoints as well.
        ''' </summary>
        Public Function GetKantenRyoiki(ByVal subjectCd As Integer, ByVal blnChild As Boolean) As ComDB.MyLList(Of SY_KANTEN)
            Return New ComDB.MyLList(Of SY_KANTEN)(LIST.Where(Function(k) k.SubjectCd = subjectCd AndAlso (blnChild OrElse k.Is親観点)))
        End Function

    End Class

End Namespace
