Namespace ComSys

    ''' <summary>
    ''' The system masters (terms, subjects, viewpoints), read from the database when built.
    ''' </summary>
    Public Class SY

        Public Property L_SY_GAKI As LIST_SY_GAKI
        Public Property L_SY_SUBJECT As LIST_SY_SUBJECT
        Public Property L_SY_KANTEN As LIST_SY_KANTEN

        Private ReadOnly _db As ComDB.clsDB

        Public Sub New(ByVal db As ComDB.clsDB)
            _db = db
            L_SY_GAKI = New LIST_SY_GAKI(db)
            L_SY_SUBJECT = New LIST_SY_SUBJECT(db)
            L_SY_KANTEN = New LIST_SY_KANTEN(db)
        End Sub

        ''' <summary>Fills a combo with the stamp (検印) choices of the master M_KENIN.</summary>
        Public Sub SetKeninCombo(ByVal cmb As ComboBox)
            Dim dt As DataTable = _db.Fill("SELECT KeninCd, KeninNm FROM M_KENIN ORDER BY KeninCd")
            Dim src As New DataTable
            src.Columns.Add("Value", GetType(String))
            src.Columns.Add("Text", GetType(String))
            For Each r As DataRow In dt.Rows
                src.Rows.Add(ComDB.DBValue.ToStr(r("KeninCd")), ComDB.DBValue.ToStr(r("KeninNm")))
            Next
            cmb.DisplayMember = "Text"
            cmb.ValueMember = "Value"
            cmb.DataSource = src
        End Sub

    End Class

End Namespace
