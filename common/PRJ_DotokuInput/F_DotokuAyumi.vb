Namespace PRJ_DotokuInput

    ''' <summary>
    ''' 道徳の歩み: shown modeless beside a findings screen, it lists the pupils of the current class
    ''' (G_ClassId) and shows, for the pupil chosen, the moral-education findings (DotokuSyoken)
    ''' stored on the report card (D_AYUMI_JIDO) for each term of the school's term system, for
    ''' reference while the finding on the screen is written. Choosing a pupil here tells the screen
    ''' (SelectedChangedJido); the screen keeps it in step with ChangedJido / ChangedClass.
    ''' </summary>
    Public Class F_DotokuAyumi
        Inherits ComControl.ComHimaForm

        ''' <summary>The pupil chosen in this window (by the teacher, not by ChangedJido).</summary>
        Public Event SelectedChangedJido(ByVal jidoId As String)

        ''' <summary>The pupil shown.</summary>
        Public Property P_JidoId As String = String.Empty

        Private ReadOnly lstJido As New ListBox With {.Location = New Point(8, 64), .Size = New Size(190, 380), .IntegralHeight = False}
        Private ReadOnly pnlSyoken As New Panel With {.Location = New Point(206, 64), .Size = New Size(426, 380), .AutoScroll = True}
        Private _ids As New List(Of String)
        Private _syncing As Boolean = False

        Public Sub New()
            MyBase.New()
            ClientSize = New Size(640, 452)
            FormBorderStyle = FormBorderStyle.Sizable
            MaximizeBox = False
            Title = "道徳の歩み"
            Controls.Add(lstJido)
            Controls.Add(pnlSyoken)
            AddHandler lstJido.SelectedIndexChanged, AddressOf lstJido_SelectedIndexChanged
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            LoadJido()
        End Sub

        ''' <summary>The screen moved to another class: list its pupils (keeping P_JidoId if it is one).</summary>
        Public Sub ChangedClass()
            LoadJido()
        End Sub

        ''' <summary>The screen moved to another pupil: show that pupil.</summary>
        Public Sub ChangedJido(ByVal jidoId As String)
            P_JidoId = If(jidoId, String.Empty)
            SelectJido()
        End Sub

        Private Sub LoadJido()
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            Dim dt As DataTable = db.Fill("SELECT JidoId, MeiboNo, Name FROM D_JIDO WHERE ClassId = @p0 ORDER BY MeiboNo, JidoId", ComShare.GL.clsGlobal.G_ClassId)
            _syncing = True
            Try
                lstJido.Items.Clear()
                _ids.Clear()
                For Each r As DataRow In dt.Rows
                    _ids.Add(ComDB.DBValue.ToStr(r("JidoId")))
                    lstJido.Items.Add(ComDB.DBValue.ToInt(r("MeiboNo")).ToString() & "　" & ComDB.DBValue.ToStr(r("Name")))
                Next
            Finally
                _syncing = False
            End Try
            If Not _ids.Contains(P_JidoId) Then P_JidoId = If(_ids.Count > 0, _ids(0), String.Empty)
            SelectJido()
        End Sub

        ''' <summary>Selects P_JidoId in the list without telling the screen, and shows the findings.</summary>
        Private Sub SelectJido()
            _syncing = True
            Try
                lstJido.SelectedIndex = _ids.IndexOf(P_JidoId)
            Finally
                _syncing = False
            End Try
            ShowSyoken()
        End Sub

        Private Sub lstJido_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If _syncing OrElse lstJido.SelectedIndex < 0 Then Exit Sub
            P_JidoId = _ids(lstJido.SelectedIndex)
            ShowSyoken()
            RaiseEvent SelectedChangedJido(P_JidoId)
        End Sub

        ''' <summary>One read-only box per term (M_GAKI of the school's term system) with the stored finding.</summary>
        Private Sub ShowSyoken()
            pnlSyoken.Controls.Clear()
            Dim idx As Integer = _ids.IndexOf(P_JidoId)
            SubTitle = If(idx >= 0, "　" & CStr(lstJido.Items(idx)), String.Empty)
            If idx < 0 Then Exit Sub
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            Dim gakisei As Integer = ComDB.DBGlobal.G_TC.D_TC_INFO.Gakisei
            Dim dt As DataTable = db.Fill("SELECT G.Gaki, G.NmGaki, A.DotokuSyoken FROM M_GAKI G " &
                                          "LEFT JOIN D_AYUMI_JIDO A ON A.Gaki = G.Gaki AND A.JidoId = @p1 " &
                                          "WHERE G.Gakisei = @p0 ORDER BY G.Gaki", gakisei, P_JidoId)
            Dim y As Integer = 0
            For Each r As DataRow In dt.Rows
                pnlSyoken.Controls.Add(New Label With {.Text = ComDB.DBValue.ToStr(r("NmGaki")), .AutoSize = True, .Location = New Point(0, y + 2)})
                pnlSyoken.Controls.Add(New TextBox With {.Text = ComDB.DBValue.ToStr(r("DotokuSyoken")), .Multiline = True, .ReadOnly = True,
                                                         .ScrollBars = ScrollBars.Vertical, .Location = New Point(0, y + 20), .Size = New Size(400, 66),
                                                         .BackColor = Color.White})
                y += 92
            Next
        End Sub

    End Class

End Namespace
