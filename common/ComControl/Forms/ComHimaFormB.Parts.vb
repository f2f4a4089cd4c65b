Namespace ComControl

    Partial Public Class ComHimaFormB

        ''' <summary>An entry of a selection combo: the value it stands for and the text it shows.</summary>
        Public Class 選択項目
            Public Property Value As Object
            Public Property Text As String = String.Empty
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        ''' <summary>
        ''' A drop-down list whose SelectedValue is the value of the chosen entry: a 選択項目's Value,
        ''' or what ValueOf reads from any other entry.
        ''' </summary>
        Public Class 選択コンボ
            Inherits ComboBox

            Public Sub New()
                DropDownStyle = ComboBoxStyle.DropDownList
                FormattingEnabled = True
                Size = New Size(110, 23)
            End Sub

            ''' <summary>The text an entry shows.</summary>
            Protected Overridable Function TextOf(ByVal item As Object) As String
                Return If(item Is Nothing, String.Empty, item.ToString())
            End Function

            Protected Overrides Sub OnFormat(e As ListControlConvertEventArgs)
                e.Value = TextOf(e.ListItem)
                MyBase.OnFormat(e)
            End Sub

            Protected Overridable Function ValueOf(ByVal item As Object) As Object
                Dim entry As 選択項目 = TryCast(item, 選択項目)
                If entry IsNot Nothing Then Return entry.Value
                Return item
            End Function

            Public Sub AddItem(ByVal value As Object, ByVal text As String)
                Items.Add(New 選択項目 With {.Value = value, .Text = text})
            End Sub

            ''' <summary>The chosen entry's value (Nothing when none); setting it chooses the entry with that value, if any.</summary>
            Public Shadows Property SelectedValue As Object
                Get
                    If SelectedIndex < 0 Then Return Nothing
                    Return ValueOf(SelectedItem)
                End Get
                Set(value As Object)
                    Dim i As Integer = IndexOfValue(value)
                    If i >= 0 Then SelectedIndex = i
                End Set
            End Property

            Public Function IndexOfValue(ByVal value As Object) As Integer
                If value Is Nothing Then Return -1
                For i As Integer = 0 To Items.Count - 1
                    Dim v As Object = ValueOf(Items(i))
                    If v IsNot Nothing AndAlso CStr(v) = CStr(value) Then Return i
                Next
                Return -1
            End Function
        End Class

        ''' <summary>The grade combo: entries are grades ("3年" stands for 3).</summary>
        Public Class 学年コンボ
            Inherits 選択コンボ

            Public Sub AddNen(ByVal nen As Integer)
                AddItem(nen, nen.ToString() & "年")
            End Sub
        End Class

        ''' <summary>
        ''' The subject combo: its entries are the subjects (ComSys.SY_SUBJECT) graded in the grade
        ''' G_Nen, SelectedValue their SubjectCd. The foreign language stands in it under
        ''' 外国語教科変換コード, so that one entry serves however the school splits the subject;
        ''' 外国語使用 = False leaves it out.
        ''' </summary>
        Public Class 教科コンボ
            Inherits 選択コンボ

            Public Sub New()
                MyBase.New()
                Size = New Size(130, 23)
            End Sub

            Protected Overrides Function TextOf(ByVal item As Object) As String
                Dim s As ComSys.SY_SUBJECT = TryCast(item, ComSys.SY_SUBJECT)
                If s IsNot Nothing Then Return s.SubjectNm
                Return MyBase.TextOf(item)
            End Function

            Public Property 外国語使用 As Boolean = True

            ''' <summary>The value the foreign-language entry carries (no subject of the master has it).</summary>
            Public ReadOnly Property 外国語教科変換コード As Integer
                Get
                    Return 99
                End Get
            End Property

            Protected Overrides Function ValueOf(ByVal item As Object) As Object
                Dim s As ComSys.SY_SUBJECT = TryCast(item, ComSys.SY_SUBJECT)
                If s IsNot Nothing Then Return s.SubjectCd
                Return MyBase.ValueOf(item)
            End Function

            ''' <summary>
            ''' Lists the subjects of grade G_Nen the teacher grades (a 専科 teacher: only those
            ''' registered for him) and chooses G_SubjectCd, or the first when it is not listed.
            ''' </summary>
            Public Sub Initialize(ByVal tc As ComTeacher.TC)
                Dim gaikokugo As Integer = CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.教科コード._外国語))
                Dim senka As Integer = CInt(ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.先生区分.専科))
                Items.Clear()
                For Each s As ComSys.SY_SUBJECT In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(True, ComShare.GL.clsGlobal.G_Nen)
                    If ComShare.GL.clsGlobal.G_TeacherKbn = senka AndAlso Not tc.CheckSenkaSubject(ComShare.GL.clsGlobal.G_Nen, s.SubjectCd) Then Continue For
                    If s.SubjectCd = gaikokugo Then
                        If Not 外国語使用 Then Continue For
                        Items.Add(New ComSys.SY_SUBJECT With {.SubjectCd = 外国語教科変換コード, .SubjectNm = s.SubjectNm,
                                                              .Sort = s.Sort, .TestFlg = s.TestFlg, .NenFrom = s.NenFrom, .NenTo = s.NenTo})
                    Else
                        Items.Add(s)
                    End If
                Next
                Dim current As Integer = ComShare.GL.clsGlobal.G_SubjectCd
                If current = gaikokugo Then current = 外国語教科変換コード
                Dim i As Integer = IndexOfValue(current)
                If i < 0 AndAlso Items.Count > 0 Then i = 0
                SelectedIndex = i
            End Sub
        End Class

        ''' <summary>
        ''' The panel at the right of a screen: ArrangeTopToBottom stacks the given controls from the
        ''' top, the shown ones only, the given number of pixels apart (again whenever one of them
        ''' is shown or hidden).
        ''' </summary>
        Public Class 右パネル
            Inherits Panel

            Private _order As Control()
            Private _space As Integer
            Private _arranging As Boolean

            ''' <summary>Space between the stacked controls (kept for ArrangeTopToBottom's callers).</summary>
            Public Property ArrangeValue As Integer = 10

            Public Sub ArrangeTopToBottom(ByVal space As Integer, ByVal ParamArray controls() As Control)
                _space = space
                _order = controls
                Arrange()
            End Sub

            Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
                MyBase.OnLayout(levent)
                Arrange()
            End Sub

            Private Sub Arrange()
                If _order Is Nothing OrElse _arranging Then Return
                _arranging = True
                Try
                    Dim y As Integer = _space
                    For Each c As Control In _order
                        If c Is Nothing OrElse Not 表示する(c) Then Continue For
                        c.Top = y
                        y += c.Height + _space
                    Next
                Finally
                    _arranging = False
                End Try
            End Sub
        End Class

    End Class

End Namespace
