Namespace ComShare.MS

    ''' <summary>
    ''' The program's messages: ShowMessage shows the text of a message ID in a message box with
    ''' the buttons and icon that belong to it, and returns the button pressed.
    ''' A class (not a module) so that MS.clsMsg in the global namespace can inherit it; see below.
    ''' </summary>
    Public Class clsMsg

        Protected Sub New()
        End Sub

        ''' <summary>Message IDs. Names that the screens use for one message share its number.</summary>
        Public Enum メッセージID
            ' Completion
            処理が正常終了 = 1
            処理完了 = 処理が正常終了
            処理終了 = 処理が正常終了
            一括登録完了 = 2
            出力完了 = 3
            ファイル作成が成功 = 4
            MSG014I = 14
            MSG16 = 16
            MSG0016I = MSG16
            Excel出力完了 = MSG16
            エクセル完了 = MSG16
            I_Excel作成完了 = MSG16
            I_9EXCEL_OUTPUT = MSG16
            CSV出力完了 = 444

            ' Questions (Yes/No)
            MSG20 = 20
            Msg020 = MSG20
            確認04 = MSG20
            Q_9DATA_CLEAR = 21
            sp_kakunin04 = Q_9DATA_CLEAR
            KAKUNIN02 = 30
            KAKUNIN04 = 31
            KAKUNIN06 = 32
            CI_閉じてよろしいですか = 33
            全貼り付け確認 = 378
            MSG446 = 446
            MSG452 = 452

            ' Input checks
            DANGER14 = 514
            No28 = 528
            必ず１つ以上選択してください詳細 = No28
            MSG0028E = 529
            選択なし = 530
            選択不可 = 531
        End Enum

        ''' <summary>The buttons of a message</summary>
        Public Enum ボタン
            OK = MessageBoxButtons.OK
            OKCancel = MessageBoxButtons.OKCancel
            YesNo = MessageBoxButtons.YesNo
            YesNoCancel = MessageBoxButtons.YesNoCancel
        End Enum

        ''' <summary>The icon of a message</summary>
        Public Enum アイコン
            なし = MessageBoxIcon.None
            情報 = MessageBoxIcon.Information
            質問 = MessageBoxIcon.Question
            警告 = MessageBoxIcon.Warning
            エラー = MessageBoxIcon.Error
        End Enum

        ''' <summary>The button pressed (the same numbers as DialogResult)</summary>
        Public Enum 戻り値
            None = DialogResult.None
            OK = DialogResult.OK
            Cancel = DialogResult.Cancel
            Yes = DialogResult.Yes
            No = DialogResult.No
        End Enum

        ''' <summary>Written bare as MSG0028E by the screens that import clsMsg.</summary>
        Public Const MSG0028E As メッセージID = メッセージID.MSG0028E

        Private Class MessageDef
            Public Text As String
            Public Button As ボタン
            Public Icon As アイコン
            Public Sub New(ByVal text As String, ByVal button As ボタン, ByVal icon As アイコン)
                Me.Text = text
                Me.Button = button
                Me.Icon = icon
            End Sub
        End Class

        ''' <summary>The text of each message; {0}, {1} ... take the parameters.</summary>
        Private Shared ReadOnly Messages As New Dictionary(Of メッセージID, MessageDef) From {
            {メッセージID.処理が正常終了, New MessageDef("処理が正常に終了しました。", ボタン.OK, アイコン.情報)},
            {メッセージID.一括登録完了, New MessageDef("一括登録が完了しました。", ボタン.OK, アイコン.情報)},
            {メッセージID.出力完了, New MessageDef("出力が完了しました。", ボタン.OK, アイコン.情報)},
            {メッセージID.ファイル作成が成功, New MessageDef("ファイルを作成しました。", ボタン.OK, アイコン.情報)},
            {メッセージID.MSG014I, New MessageDef("Excelファイルの作成が完了しました。", ボタン.OK, アイコン.情報)},
            {メッセージID.MSG16, New MessageDef("Excelファイルを出力しました。", ボタン.OK, アイコン.情報)},
            {メッセージID.CSV出力完了, New MessageDef("CSVファイルを出力しました。", ボタン.OK, アイコン.情報)},
            {メッセージID.MSG20, New MessageDef("{0}をクリアします。よろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.Q_9DATA_CLEAR, New MessageDef("入力されているデータをクリアします。よろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.KAKUNIN02, New MessageDef("登録します。よろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.KAKUNIN04, New MessageDef("{0}が入力されていない児童がいます。このまま登録してよろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.KAKUNIN06, New MessageDef("連携用の番号が入力されていない児童がいます。このまま登録してよろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.CI_閉じてよろしいですか, New MessageDef("画面を閉じてよろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.全貼り付け確認, New MessageDef("クリップボードの内容を全児童に貼り付けます。よろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.MSG446, New MessageDef("初期値を読み込みます。現在の設定は上書きされます。よろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.MSG452, New MessageDef("校務支援システムの初期値を読み込みます。現在の設定は上書きされます。よろしいですか？", ボタン.YesNo, アイコン.質問)},
            {メッセージID.DANGER14, New MessageDef("{0}を選択してください。", ボタン.OK, アイコン.警告)},
            {メッセージID.No28, New MessageDef("{0}を１つ以上選択してください。", ボタン.OK, アイコン.警告)},
            {メッセージID.MSG0028E, New MessageDef("{0}が選択されていません。", ボタン.OK, アイコン.エラー)},
            {メッセージID.選択なし, New MessageDef("{0}が選択されていません。", ボタン.OK, アイコン.警告)},
            {メッセージID.選択不可, New MessageDef("{0}を１人以上選択しなければ出力できません。", ボタン.OK, アイコン.警告)}
        }

        ''' <summary>The text of a message with its parameters filled in.</summary>
        Public Shared Function GetMessage(ByVal id As メッセージID, ByVal ParamArray params() As String) As String
            Dim def As MessageDef = Nothing
            If Not Messages.TryGetValue(id, def) Then
                Return "メッセージ" & CInt(id).ToString()
            End If
            Return String.Format(def.Text, If(params, New String() {}).Cast(Of Object)().ToArray())
        End Function

        ''' <summary>
        ''' Shows a message over owner and returns the button pressed. Questions have Yes and No.
        ''' </summary>
        Public Shared Function ShowMessage(ByVal owner As IWin32Window, ByVal id As メッセージID, ByVal ParamArray params() As String) As 戻り値
            Dim def As MessageDef = Nothing
            Dim button As ボタン = ボタン.OK
            Dim icon As アイコン = アイコン.情報
            If Messages.TryGetValue(id, def) Then
                button = def.Button
                icon = def.Icon
            End If
            Dim caption As String = Application.ProductName
            If TypeOf owner Is Form Then caption = DirectCast(owner, Form).Text
            Dim result As DialogResult = MessageBox.Show(owner, GetMessage(id, params), caption, CType(button, MessageBoxButtons), CType(icon, MessageBoxIcon))
            Return CType(result, 戻り値)
        End Function

    End Class

    ''' <summary>ShowMessage for the files that import ComShare.MS and call it bare.</summary>
    Public Module MessageFunctions

        ''' <summary>See clsMsg.ShowMessage.</summary>
        Public Function ShowMessage(ByVal owner As IWin32Window, ByVal id As clsMsg.メッセージID, ByVal ParamArray params() As String) As clsMsg.戻り値
            Return clsMsg.ShowMessage(owner, id, params)
        End Function

    End Module

End Namespace

Namespace MS

    ''' <summary>
    ''' System.Xml puts a namespace MS in the global namespace, so in a file that imports ComShare,
    ''' MS.clsMsg is looked up there and not in ComShare.MS. This class makes that name reach
    ''' ComShare.MS.clsMsg: its messages, enums and constants are inherited, so they are the same.
    ''' </summary>
    Public Class clsMsg
        Inherits ComShare.MS.clsMsg

        Protected Sub New()
        End Sub

    End Class

End Namespace
