' Loads the print-default record for this form, fills it with a teacher ID, a title and ten
' default labels when it has no teacher ID, and shows its ten values in ten edit boxes. On OK, the
' box texts are copied back by index and the record is written inside a transaction. A failed
' write rolls back and rethrows, and the connection is always closed.
Imports ComDB.DBGlobal
Imports ComShare.GL

Public Class F_PrintSetteiKodo

    ''' <summary>
    ''' テーブル
    ''' </summary>
    ''' <remarks></remarks>
    Private _PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

    ''' <summary>
    ''' ロード
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(e As System.EventArgs)

        MyBase.OnLoad(e)

        '印刷デフォルトマスタを検索
        _PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")

        ' An empty teacher ID means no saved record, so the defaults are built and the record is
        ' added to the list only on this path.
        If String.IsNullOrEmpty(_PRINT_DEFAULT.TeacherId) Then

            '先生IDを設定
            _PRINT_DEFAULT.TeacherId = clsGlobal.G_TeacherId

            'タイトルを設定
            _PRINT_DEFAULT.Title = "F_PrintSetteiKodo"

            _PRINT_DEFAULT.S01 = "基本的な生活習慣"
            _PRINT_DEFAULT.S02 = "健康・体力の向上"
            _PRINT_DEFAULT.S03 = "自主・自律"
            _PRINT_DEFAULT.S04 = "責任感"
            _PRINT_DEFAULT.S05 = "創意工夫"
            _PRINT_DEFAULT.S06 = "思いやり・協力"
            _PRINT_DEFAULT.S07 = "生命尊重・自然愛護"
            _PRINT_DEFAULT.S08 = "勤労・奉仕"
            _PRINT_DEFAULT.S09 = "公正・公平"
            _PRINT_DEFAULT.S10 = "公共心・公徳心"


            'リストを追加
            G_TC.L_TC_PRINT_DEFAULT.LIST.Add(_PRINT_DEFAULT)

        End If

        '設定された値をフォームに設定

        Dim intI As Integer = 1
        ' The array order pairs txtKodo1 with Value(1) up to txtKodo10 with Value(10), so
        ' reordering it would shift which item each box shows.
        For Each ctl As ComControl.ComEditEx In {txtKodo1, txtKodo2, txtKodo3, txtKodo4, txtKodo5, txtKodo6, txtKodo7, txtKodo8, txtKodo9, txtKodo10}
            ctl.Text = _PRINT_DEFAULT.Value(intI)
            intI += 1
        Next

    End Sub

    ''' <summary>
    ''' OKボタンが押された時の処理
    ''' </summary>
    ''' <returns>True:更新出来た場合, False:更新できない場合</returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean

        '接続
        G_DB.Connect()

        Try
            'テーブルに値を設定

            Dim intI As Integer = 1
            For Each ctl As ComControl.ComEditEx In {txtKodo1, txtKodo2, txtKodo3, txtKodo4, txtKodo5, txtKodo6, txtKodo7, txtKodo8, txtKodo9, txtKodo10}
                ' This uses the same order as the load, so each text goes back to the index it was
                ' read from.
                _PRINT_DEFAULT.Value(intI) = ctl.Text
                intI += 1
            Next

            'トランザクション開始
            G_DB.BeginTransaction()

            '実行
            _PRINT_DEFAULT.updateM_PRINT_DEFAULT(G_DB)

            'コミット
            G_DB.Commit()

        Catch ex As Exception

            'ロールバック
            G_DB.RollBack()

            '例外スロー
            Throw

        Finally

            '切断
            G_DB.DisConnect(True)

        End Try

        ' True is reached only when nothing threw, because failures are rethrown rather than
        ' returned as False.
        Return True

    End Function

End Class
