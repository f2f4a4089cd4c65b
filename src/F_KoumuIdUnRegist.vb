''' <summary>
''' Shows a dialog telling the user that some pupils have no registered identifier in the
''' school-administration system, and where to register it. The caller sets Koumu_System, and on
''' Load ProcInit uses that code to choose the identifier label and, for one system, a wider layout.
''' It then builds the title and guidance text from that label. The OK handler returns whatever
''' ProcExecute returns.
''' </summary>
Public Class F_KoumuIdUnRegist

    ''' <summary>
    ''' Holds the selected system code. It is read only in ProcInit, so it must be set before Load
    ''' for the text to follow it.
    ''' </summary>
    Private _Koumu_System As String

    ''' <summary>
    ''' Codes are compared as strings, so "01" would not match C_C4th.
    ''' </summary>
    Const C_C4th As String = "1"
    Const C_スズキ校務 As String = "2"
    Const C_その他 As String = "3"
    Const C_横浜 As String = "4"
    Const C_SchoolEngine As String = "5"
    Const C_RYOBI As String = "6"
    Const C_Clarinet As String = "7"
    Const C_らくらく As String = "8"
    Const C_Eduo As String = "9"
    Const C_iFuture As String = "10"
    Const C_TeCompass As String = "11"

    ''' <summary>
    ''' 校務支援システムデータの設定プロパティ
    ''' </summary>
    Public WriteOnly Property Koumu_System() As String
        Set(ByVal Value As String)
            _Koumu_System = Value
        End Set
    End Property

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call ProcInit()

    End Sub

    ''' <summary>
    ''' OKボタン押下
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean

        If Not ProcExecute() Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Private Sub ProcInit()

        Dim strID As String
        ' This default stays in place for codes with no Case below, such as "3", "4", or an unset
        ' value.
        strID = "児童ID"

        'フォームサイズ
        Me.Size = New Size(432, 220)
        pnlFnc1.Size = New Size(420, 90)
        guidLabel.Size = New Size(408, 63)
        pnlBottom.Size = New Size(420, 54)
        chkKomoku1.Location = New Point(80, 68)
        btnClose.Location = New Point(166, 14)

        '校務
        Select Case _Koumu_System
        Case C_C4th
            strID = "生徒管理コード"
            'フォームサイズ
            Me.Size = New Size(480, 220)
            pnlFnc1.Size = New Size(470, 90)
            guidLabel.Size = New Size(458, 63)
            pnlBottom.Size = New Size(470, 54)
            chkKomoku1.Location = New Point(102, 68)
            btnClose.Location = New Point(190, 14)
        Case C_SchoolEngine
            strID = "児童番号"
        Case C_Clarinet, C_らくらく, C_Eduo
            strID = "児童ID"
        Case C_TeCompass
            strID = "学籍番号"
        End Select

        Me.IconImage = String.Empty
        ' For example, code "11" gives the title 学籍番号の確認.
        Me.TitleString = strID & "の確認"

        guidLabel.Text = strID & "が登録されていない児童がいます。" & vbNewLine
        guidLabel.Text += "【基本設定】ー【校務支援システムの登録】で" & strID & "を登録してください。"

    End Sub

    ''' <summary>
    ''' 処理実行 
    ''' </summary>
    ''' <returns>True:実行完了 False:実行失敗</returns>
    Private Function ProcExecute() As Boolean


        Return True

    End Function

End Class
