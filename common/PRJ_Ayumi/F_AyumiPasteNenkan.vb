Namespace PRJ_Ayumi

    ''' <summary>
    ''' 年間評価の貼り付け: the teacher chooses where the year's values come from (the terms' values,
    ''' the last term's, or for evaluations the whole year's test results) and whether values
    ''' already entered are overwritten (see clsGakusyuYosu.ProcPasteNenkanHyoka).
    ''' </summary>
    Public Class F_AyumiPasteNenkan
        Inherits ComControl.ComHimaSubFormA

        ''' <summary>The record filled: report card or cumulative record evaluations, or the school-life ratings (_9_校務支援用).</summary>
        Public Enum 起動モード
            通知表
            指導要録
            _9_校務支援用
        End Enum

        ''' <summary>Where the year's values come from.</summary>
        Friend Enum 貼り付け元
            ''' <summary>The value most terms have (on a tie the later term's).</summary>
            学期
            ''' <summary>The last term's value.</summary>
            最終学期
            ''' <summary>The whole year's test results.</summary>
            テスト
        End Enum

        Friend Property ExecMode As 起動モード = 起動モード.通知表
        Friend Property HyoteiAutoFlg As Boolean

        Friend ReadOnly Property P_貼り付け元 As 貼り付け元
            Get
                If rdbTest.Checked Then Return 貼り付け元.テスト
                If rdbLast.Checked Then Return 貼り付け元.最終学期
                Return 貼り付け元.学期
            End Get
        End Property

        Friend ReadOnly Property Uwagaki As Boolean
            Get
                Return chkUwagaki.Checked
            End Get
        End Property

        Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
        Friend WithEvents rdbGaki As RadioButton
        Friend WithEvents rdbLast As RadioButton
        Friend WithEvents rdbTest As RadioButton
        Friend WithEvents chkUwagaki As CheckBox
        Friend WithEvents lblHyotei As Label

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            pnlFnc = New ComControl.ComHimaSubPanel With {.Name = "pnlFnc", .Location = New Point(4, 39), .Size = New Size(440, 220),
                                                          .Title = "年間の評価を貼り付けます。"}
            rdbGaki = New RadioButton With {.Name = "rdbGaki", .Location = New Point(24, 40), .Size = New Size(400, 24), .Checked = True,
                                            .Text = "各学期の評価から（いちばん多い評価）"}
            rdbLast = New RadioButton With {.Name = "rdbLast", .Location = New Point(24, 68), .Size = New Size(400, 24),
                                            .Text = "最後の学期の評価"}
            rdbTest = New RadioButton With {.Name = "rdbTest", .Location = New Point(24, 96), .Size = New Size(400, 24),
                                            .Text = "１年間のテストの結果から"}
            chkUwagaki = New CheckBox With {.Name = "chkUwagaki", .Location = New Point(24, 134), .Size = New Size(400, 24),
                                            .Text = "入力済みの評価も上書きする"}
            lblHyotei = New Label With {.Name = "lblHyotei", .Location = New Point(24, 166), .Size = New Size(400, 36), .ForeColor = Color.Red,
                                        .Text = "※評定は貼り付けた評価から自動で計算されます。", .Visible = False}
            pnlFnc.Controls.AddRange(New Control() {rdbGaki, rdbLast, rdbTest, chkUwagaki, lblHyotei})
            Me.ClientSize = New Size(448, 332)
            pnlBottom.Location = New Point(4, 265)
            pnlBottom.Size = New Size(440, 63)
            btnOK.Caption = "貼り付け"
            btnOK.Size = New Size(110, 33)
            btnOK.Location = New Point(95, 15)
            btnClose.Location = New Point(235, 15)
            Me.Controls.Add(pnlFnc)
            Me.TitleString = "年間評価の貼り付け"
            ResumeLayout(False)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If ExecMode = 起動モード._9_校務支援用 Then
                Me.TitleString = "年間の生活のようすの貼り付け"
                pnlFnc.Title = "各学期の生活のようすを年間に貼り付けます。"
                rdbGaki.Text = "各学期の評価から（いちばん多い評価）"
                rdbTest.Visible = False
            End If
            lblHyotei.Visible = HyoteiAutoFlg
        End Sub

    End Class

End Namespace
