Namespace ComControl

    ''' <summary>
    ''' The base of the grade-entry screens: ComHimaFormB plus the undo/redo pair (UNDOREDO使用),
    ''' the number-pad button (テンキー使用), the comment-list button (所見一覧出力ボタン) and a
    ''' coloured frame telling report card from guidance record (SetExecModeFrame).
    ''' </summary>
    Public Class ComHimaFormC
        Inherits ComHimaFormB

        ''' <summary>Which book the screen edits; the frame and title band are coloured after it.</summary>
        Public Enum フレームモード
            なし = 0
            通知表 = 1
            指導要録 = 2
        End Enum

        Public WithEvents btnTenkey As ComHimaButton
        Public WithEvents pnlUndoRedo As Panel
        Public WithEvents btnUndo As ComHimaButton
        Public WithEvents btnRedo As ComHimaButton
        Public WithEvents btnSyoken As ComHimaButton

        Private _UNDOREDO使用 As Boolean = False
        Private _テンキー使用 As Boolean = False
        Private _所見一覧出力ボタン As Boolean = False
        Private _frameMode As フレームモード = フレームモード.なし

        Public Sub New()
            MyBase.New()
            btnTenkey = New ComHimaButton With {.Name = "btnTenkey", .ImageName = "B_テンキー", .Caption = "テンキー",
                                                .Location = New Point(710, 12), .Size = New Size(130, 33), .Visible = False,
                                                .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
            btnUndo = New ComHimaButton With {.Name = "btnUndo", .ImageName = "B_元に戻す", .Caption = "元に戻す",
                                              .Location = New Point(2, 4), .Size = New Size(87, 15), .Enabled = False}
            btnRedo = New ComHimaButton With {.Name = "btnRedo", .ImageName = "B_やり直し", .Caption = "やり直し",
                                              .Location = New Point(2, 19), .Size = New Size(87, 15), .Enabled = False}
            pnlUndoRedo = New Panel With {.Name = "pnlUndoRedo", .Size = New Size(91, 38), .Visible = False,
                                          .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
            pnlUndoRedo.Controls.Add(btnUndo)
            pnlUndoRedo.Controls.Add(btnRedo)
            btnSyoken = New ComHimaButton With {.Name = "btnSyoken", .ImageName = "B_所見一覧", .Caption = "所見一覧",
                                                .Location = New Point(283, 7), .Size = New Size(120, 33), .Visible = False}
            Me.Controls.Add(btnTenkey)
            Me.Controls.Add(pnlUndoRedo)
            pnlUndoRedo.BringToFront()
            pnlBase.Controls.Add(btnSyoken)
            btnSyoken.BringToFront()
            pnlUndoRedo.Location = New Point(ClientSize.Width - 208, TITLE_HEIGHT + 8)
            LayoutPanels()
        End Sub

        ''' <summary>True shows the undo/redo pair above the right panel.</summary>
        Public Property UNDOREDO使用 As Boolean
            Get
                Return _UNDOREDO使用
            End Get
            Set(value As Boolean)
                _UNDOREDO使用 = value
                pnlUndoRedo.Visible = value
                LayoutPanels()
            End Set
        End Property

        Public Property テンキー使用 As Boolean
            Get
                Return _テンキー使用
            End Get
            Set(value As Boolean)
                _テンキー使用 = value
                btnTenkey.Visible = value
            End Set
        End Property

        Public Property 所見一覧出力ボタン As Boolean
            Get
                Return _所見一覧出力ボタン
            End Get
            Set(value As Boolean)
                _所見一覧出力ボタン = value
                btnSyoken.Visible = value
            End Set
        End Property

#Region "フック"
        ''' <summary>The number-pad button.</summary>
        Protected Overridable Sub OnTenkeyButton()
        End Sub

        ''' <summary>The number pad the screen has open, if any.</summary>
        Protected Overridable Function GetTenkey() As Form
            Return Nothing
        End Function

        ''' <summary>The comment-list button.</summary>
        Protected Overridable Sub OnSyokenButton()
        End Sub
#End Region

        ''' <summary>
        ''' The window dialogs of the screen are to be owned by: the open number pad, which stays on
        ''' top of the screen, or else the screen itself.
        ''' </summary>
        Public Function GetWindow() As Form
            Dim pad As Form = GetTenkey()
            If pad IsNot Nothing AndAlso Not pad.IsDisposed AndAlso pad.Visible Then Return pad
            Return Me
        End Function

        ''' <summary>Puts the comment-list button at the point of the top row of pnlBase.</summary>
        Protected Sub MoveSyokenButton(ByVal location As Point)
            ' The form's size is set by the base before this form's buttons exist.
            If btnSyoken Is Nothing Then Return
            btnSyoken.Location = location
            btnSyoken.BringToFront()
        End Sub

        ''' <summary>Colours the frame and the title band after the book the screen edits.</summary>
        Public Sub SetExecModeFrame(ByVal mode As フレームモード)
            _frameMode = mode
            Invalidate()
        End Sub

        Private Function FrameColor() As Color
            Select Case _frameMode
                Case フレームモード.通知表 : Return Color.FromArgb(240, 150, 60)
                Case フレームモード.指導要録 : Return Color.FromArgb(70, 120, 200)
                Case Else : Return Color.Empty
            End Select
        End Function

        Protected Overrides ReadOnly Property TitleBandColor As Color
            Get
                Select Case _frameMode
                    Case フレームモード.通知表 : Return Color.FromArgb(252, 230, 205)
                    Case フレームモード.指導要録 : Return Color.FromArgb(212, 228, 250)
                    Case Else : Return MyBase.TitleBandColor
                End Select
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim c As Color = FrameColor()
            If c <> Color.Empty Then
                Using p As New Pen(c, 6)
                    e.Graphics.DrawRectangle(p, 3, 3, ClientSize.Width - 6, ClientSize.Height - 6)
                End Using
            End If
        End Sub

        Protected Overrides ReadOnly Property RightPanelTop As Integer
            Get
                If _UNDOREDO使用 Then Return TITLE_HEIGHT + 50
                Return MyBase.RightPanelTop
            End Get
        End Property

        Friend Overrides Sub OnUndoRedoChanged()
            btnUndo.Enabled = CanUndo
            btnRedo.Enabled = CanRedo
        End Sub

        Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
            ExecUndo()
        End Sub

        Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
            ExecRedo()
        End Sub

        Private Sub btnTenkey_Click(sender As Object, e As EventArgs) Handles btnTenkey.Click
            OnTenkeyButton()
        End Sub

        Private Sub btnSyoken_Click(sender As Object, e As EventArgs) Handles btnSyoken.Click
            OnSyokenButton()
        End Sub

    End Class

End Namespace
