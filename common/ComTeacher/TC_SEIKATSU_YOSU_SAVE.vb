Namespace ComTeacher

    ''' <summary>
    ''' One item of a teacher's school-life (学校生活のようす) layout: M_SEIKATSU_YOSU_SAVE.
    ''' RenNo identifies the item (the pupils' ratings are stored under it), Sort is its place.
    ''' </summary>
    Public Class TC_SEIKATSU_YOSU_SAVE
        Public Property TeacherId As String = String.Empty
        Public Property Nen As Integer
        Public Property Gaki As Integer
        Public Property RenNo As Integer
        Public Property Komoku As String = String.Empty
        ''' <summary>The item's description (要素).</summary>
        Public Property Yosu As String = String.Empty
        Public Property HyojiFlg As Integer
        Public Property Sort As Integer
    End Class

    Public Class LIST_TC_SEIKATSU_YOSU_SAVE

        Public Property LIST As New List(Of TC_SEIKATSU_YOSU_SAVE)

        Public Sub New()
        End Sub

        ''' <summary>Reads the teacher's items of the grade (nen -1 = every grade), in term and place order.</summary>
        Public Sub SelectKomu(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nen As Integer)
            LIST.Clear()
            For Each r As DataRow In db.Fill("SELECT TeacherId, Nen, Gaki, RenNo, Komoku, Yosu, HyojiFlg, Sort FROM M_SEIKATSU_YOSU_SAVE " &
                                             "WHERE TeacherId = @p0 AND (@p1 = -1 OR Nen = @p1) ORDER BY Nen, Gaki, Sort, RenNo", CStr(teacherId), nen).Rows
                LIST.Add(New TC_SEIKATSU_YOSU_SAVE With {
                    .TeacherId = ComDB.DBValue.ToStr(r("TeacherId")),
                    .Nen = ComDB.DBValue.ToInt(r("Nen")),
                    .Gaki = ComDB.DBValue.ToInt(r("Gaki")),
                    .RenNo = ComDB.DBValue.ToInt(r("RenNo")),
                    .Komoku = ComDB.DBValue.ToStr(r("Komoku")),
                    .Yosu = ComDB.DBValue.ToStr(r("Yosu")),
                    .HyojiFlg = ComDB.DBValue.ToInt(r("HyojiFlg")),
                    .Sort = ComDB.DBValue.ToInt(r("Sort"))})
            Next
        End Sub

        ''' <summary>
        ''' Fills the list with the standard items of the grade (S_SEIKATSU_YOSU_DEFAULT) for the
        ''' term (-1 = every term), those with a name shown, for the teacher. Nothing is stored until Save.
        ''' </summary>
        Public Sub LoadDefault(ByVal db As ComDB.clsDB, ByVal nen As Integer, ByVal gaki As Integer, ByVal teacherId As String)
            For Each r As DataRow In db.Fill("SELECT Nen, Gaki, RenNo, Komoku, Yosu FROM S_SEIKATSU_YOSU_DEFAULT " &
                                             "WHERE Nen = @p0 AND (@p1 = -1 OR Gaki = @p1) ORDER BY Gaki, RenNo", nen, gaki).Rows
                LIST.Add(New TC_SEIKATSU_YOSU_SAVE With {
                    .TeacherId = CStr(teacherId),
                    .Nen = ComDB.DBValue.ToInt(r("Nen")),
                    .Gaki = ComDB.DBValue.ToInt(r("Gaki")),
                    .RenNo = ComDB.DBValue.ToInt(r("RenNo")),
                    .Komoku = ComDB.DBValue.ToStr(r("Komoku")),
                    .Yosu = ComDB.DBValue.ToStr(r("Yosu")),
                    .HyojiFlg = If(ComDB.DBValue.ToStr(r("Komoku")) = String.Empty, 0, 1),
                    .Sort = ComDB.DBValue.ToInt(r("RenNo"))})
            Next
        End Sub

        ''' <summary>The items of a term in their order.</summary>
        Public Function FindList(ByVal gaki As Integer) As ComDB.MyLList(Of TC_SEIKATSU_YOSU_SAVE)
            Return New ComDB.MyLList(Of TC_SEIKATSU_YOSU_SAVE)(LIST.Where(Function(x) x.Gaki = gaki).OrderBy(Function(x) x.Sort).ThenBy(Function(x) x.RenNo))
        End Function

        ''' <summary>The number of shown items of the grade and term.</summary>
        Public Function GetDisplayCount(ByVal nen As Integer, ByVal gaki As Integer) As Integer
            Return LIST.Where(Function(x) x.HyojiFlg <> 0 AndAlso x.Nen = nen AndAlso x.Gaki = gaki).Count()
        End Function

        ''' <summary>Puts the items of the grade and term into Sort order within the list.</summary>
        Public Sub Sort(ByVal nen As Integer, ByVal gaki As Integer)
            Dim part As List(Of TC_SEIKATSU_YOSU_SAVE) = LIST.Where(Function(x) x.Nen = nen AndAlso x.Gaki = gaki).ToList()
            If part.Count = 0 Then Exit Sub
            Dim first As Integer = LIST.IndexOf(part(0))
            For Each x As TC_SEIKATSU_YOSU_SAVE In part
                LIST.Remove(x)
            Next
            If first > LIST.Count Then first = LIST.Count
            LIST.InsertRange(first, part.OrderBy(Function(x) x.Sort).ThenBy(Function(x) x.RenNo))
        End Sub

        ''' <summary>Replaces the teacher's stored items of the grade with the list's, inside the caller's transaction.</summary>
        Public Sub Save(ByVal db As ComDB.clsDB, ByVal teacherId As String, ByVal nen As Integer)
            Dim tid As String = CStr(teacherId)
            db.Execute("DELETE FROM M_SEIKATSU_YOSU_SAVE WHERE TeacherId = @p0 AND Nen = @p1", tid, nen)
            For Each x As TC_SEIKATSU_YOSU_SAVE In LIST
                If x.Nen <> nen Then Continue For
                x.TeacherId = tid
                db.Execute("INSERT INTO M_SEIKATSU_YOSU_SAVE (TeacherId, Nen, Gaki, RenNo, Komoku, Yosu, HyojiFlg, Sort) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                           tid, x.Nen, x.Gaki, x.RenNo, x.Komoku, x.Yosu, x.HyojiFlg, x.Sort)
            Next
        End Sub

    End Class

End Namespace
