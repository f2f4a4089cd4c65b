Namespace ComControl

    ''' <summary>
    ''' The program's drop-down list. Filled from a table (CreateList), with school years (AddNen),
    ''' or with the subjects of the teacher's year (Initialize); SelectedValue works on every way
    ''' of filling. CustomSelectedIndexChanged tells a change the user made (not one made by code).
    ''' </summary>
    Public Class ComClassicComboBox
        Inherits ComboBox

        Public Enum 遷移タイプ
            MoveNext = 0
            Tab
            Tab_Only
            文字数指定
            オカリナ入力候補
            無し
        End Enum

        ''' <summary>An entry of a list the combo builds itself: the value kept and the text shown.</summary>
        Public Class リスト項目
            Public Sub New(ByVal value As Object, ByVal text As String)
                Me.Value = value
                Me.Text = text
            End Sub
            Public Property Value As Object
            Public Property Text As String
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        ''' <summary>Raised when the user changes the selection.</summary>
        Public Event CustomSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private _作成中 As Integer = 0

        Public Sub New()
            ' The entries are drawn here: Mono's own drawing of the drop-down list leaves out a line
            ' whose Japanese glyphs (from a fallback font) are taller than the entry.
            DrawMode = DrawMode.OwnerDrawFixed
        End Sub

        Public Property MoveType As 遷移タイプ = 遷移タイプ.MoveNext
        ''' <summary>True puts an empty entry at the head of the lists the combo builds.</summary>
        Public Property FirstBrank As Boolean = False
        ''' <summary>True keeps the foreign-language subject in the subject list (Initialize).</summary>
        Public Property 外国語使用 As Boolean = False

        ''' <summary>The value the subject list gives its foreign-language entry.</summary>
        Public ReadOnly Property 外国語教科変換コード As Integer
            Get
                Return CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._外国語))
            End Get
        End Property

#Region "Filling"
        ''' <summary>
        ''' Lists the rows of the table: the first column is the value and the second the text shown,
        ''' until the caller names other columns with ValueMember and DisplayMember.
        ''' </summary>
        Public Sub CreateList(ByVal dt As DataTable)
            _作成中 += 1
            Try
                Dim src As DataTable = dt
                If FirstBrank AndAlso dt IsNot Nothing Then
                    src = dt.Copy()
                    Dim blank As DataRow = src.NewRow()
                    For Each col As DataColumn In src.Columns
                        If col.DataType Is GetType(String) Then blank(col) = String.Empty
                    Next
                    src.Rows.InsertAt(blank, 0)
                End If
                DataSource = Nothing
                Items.Clear()
                ' A combo not yet on a form has no binding context, and would list nothing.
                If BindingContext Is Nothing Then BindingContext = New BindingContext()
                If src IsNot Nothing AndAlso src.Columns.Count > 0 Then
                    ValueMember = src.Columns(0).ColumnName
                    DisplayMember = src.Columns(Math.Min(1, src.Columns.Count - 1)).ColumnName
                End If
                DataSource = src
            Finally
                _作成中 -= 1
            End Try
        End Sub

        ''' <summary>Adds a school year (学年): shown as "n年", value n.</summary>
        Public Sub AddNen(ByVal nen As Integer)
            自前リストにする()
            Items.Add(New リスト項目(nen, nen.ToString() & "年"))
        End Sub

        ''' <summary>
        ''' Lists the subjects with viewpoint grading of the current year (G_Nen) that the teacher
        ''' teaches: all of them in a year where the teacher has a class, otherwise the subjects of the
        ''' teacher's subject-teaching (専科) assignments. The foreign-language subject is left out
        ''' unless 外国語使用. The entries are ComSys.SY_SUBJECT; the value is SubjectCd (the
        ''' foreign-language entry keeps its own code, 外国語教科変換コード).
        ''' </summary>
        Public Sub Initialize(ByVal tc As ComTeacher.TC)
            _作成中 += 1
            Try
                DataSource = Nothing
                Items.Clear()
                DisplayMember = "SubjectNm"
                ValueMember = "SubjectCd"
                Dim nen As Integer = ComShare.GL.clsGlobal.G_Nen
                Dim 担任 As Boolean = tc Is Nothing OrElse tc.L_TC_CLASS.LIST.Any(Function(c) c.Nen = nen)
                For Each s As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, nen)
                    If Not 外国語使用 AndAlso s.SubjectCd = 外国語教科変換コード Then Continue For
                    If Not 担任 AndAlso Not tc.CheckSenkaSubject(nen, s.SubjectCd) Then Continue For
                    Items.Add(s)
                Next
                ' The current subject (G_SubjectCd) stays chosen when the list has it; else the first.
                If Items.Count > 0 Then
                    SelectedIndex = 0
                    SelectedValue = ComShare.GL.clsGlobal.G_SubjectCd
                End If
            Finally
                _作成中 -= 1
            End Try
        End Sub

        ''' <summary>Lists the teacher's years (学年) of the school year.</summary>
        Public Sub CreateNenList(ByVal tc As ComTeacher.TC)
            _作成中 += 1
            Try
                自前リストにする()
                Items.Clear()
                If FirstBrank Then Items.Add(New リスト項目(Nothing, String.Empty))
                For Each n As ComTeacher.TC_NEN In tc.L_TC_NEN.LIST
                    AddNen(n.Nen)
                Next
            Finally
                _作成中 -= 1
            End Try
        End Sub

        ''' <summary>Lists the teacher's classes of a year (-1 = every year): "3年2組", value ClassId.</summary>
        Public Sub CreateClassList(ByVal tc As ComTeacher.TC, ByVal nen As Integer)
            _作成中 += 1
            Try
                自前リストにする()
                Items.Clear()
                If FirstBrank Then Items.Add(New リスト項目(Nothing, String.Empty))
                For Each c As ComTeacher.TC_CLASS In tc.L_TC_CLASS.LIST
                    If nen <> -1 AndAlso c.Nen <> nen Then Continue For
                    Items.Add(New リスト項目(c.ClassId, c.Nen.ToString() & "年" & c.Kumi & "組"))
                Next
            Finally
                _作成中 -= 1
            End Try
        End Sub

        ''' <summary>Lists the terms (学期) of a term system: the term's name, value the term number.</summary>
        Public Sub CreateGakiList(ByVal gakisei As Integer)
            _作成中 += 1
            Try
                自前リストにする()
                Items.Clear()
                If FirstBrank Then Items.Add(New リスト項目(Nothing, String.Empty))
                For Each g As ComSys.SY_GAKI In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(gakisei)
                    Items.Add(New リスト項目(g.Gaki, g.NmGaki))
                Next
            Finally
                _作成中 -= 1
            End Try
        End Sub

        Private Sub 自前リストにする()
            If DataSource IsNot Nothing Then DataSource = Nothing
            If ValueMember <> "Value" Then ValueMember = "Value"
            If DisplayMember <> "Text" Then DisplayMember = "Text"
        End Sub
#End Region

#Region "Value"
        ''' <summary>The value of an entry (its ValueMember; the entry itself when none is named).</summary>
        Private Function 項目の値(ByVal item As Object) As Object
            If item Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(ValueMember) Then Return item
            Dim v As Object = FilterItemOnProperty(item, ValueMember)
            If v Is DBNull.Value Then Return Nothing
            Return v
        End Function

        Private Shared Function 同じ値(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing Then
                Return a Is Nothing AndAlso b Is Nothing
            End If
            If a.Equals(b) Then Return True
            Return String.Equals(Convert.ToString(a), Convert.ToString(b))
        End Function

        ''' <summary>The value of the selected entry; setting it selects the entry of that value.</summary>
        Public Shadows Property SelectedValue As Object
            Get
                If SelectedIndex < 0 Then Return Nothing
                Return 項目の値(Items(SelectedIndex))
            End Get
            Set(value As Object)
                For i As Integer = 0 To Items.Count - 1
                    If 同じ値(項目の値(Items(i)), value) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                ' A value not in a bound list clears the selection, as a bound ComboBox does.
                If DataSource IsNot Nothing Then SelectedIndex = -1
            End Set
        End Property

        ''' <summary>The selected value as text ("" for none); setting it selects that value.</summary>
        Public Property Value As String
            Get
                Dim v As Object = SelectedValue
                Return If(v Is Nothing, String.Empty, Convert.ToString(v))
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) AndAlso Items.Count = 0 Then Return
                SelectedValue = value
            End Set
        End Property
#End Region

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim fore As Color = If((e.State And DrawItemState.Selected) = DrawItemState.Selected, SystemColors.HighlightText, ForeColor)
                If Not Enabled Then fore = SystemColors.GrayText
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), Font, e.Bounds, fore,
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If _作成中 = 0 AndAlso (Focused OrElse DroppedDown) Then
                RaiseEvent CustomSelectedIndexChanged(Me, e)
            End If
        End Sub

        Private ReadOnly Property Enterで移動 As Boolean
            Get
                Return MoveType <> 遷移タイプ.無し AndAlso MoveType <> 遷移タイプ.Tab AndAlso MoveType <> 遷移タイプ.Tab_Only
            End Get
        End Property

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If Not DroppedDown AndAlso Enterキー処理(Me, keyData, Enterで移動) Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class

End Namespace
