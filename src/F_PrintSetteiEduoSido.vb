' Lets a teacher set the output symbols for grades (A–C) and ratings (3–1), the ten
' behaviour-record item names, whether to choose particular children, and the output type, then
' saves them. Form_Load fills the controls from print-default records looked up by title in
' G_TC.L_TC_PRINT_DEFAULT, seeding fixed defaults where a record has no TeacherId. OnOkButton runs
' ProcExecute, which validates the input, copies control values back through SetTC_PRINT_DEFAULT,
' sets P_OUTPUT_TYPE and writes the list to the database in one transaction. The caller must set
' _TC_PRINT_DEFAULT before the form loads, because Form_Load reads its TeacherId.
Option Explicit On

Imports ComDB.clsDBAyumi
Imports ComDB.clsMasterMaintenance
Imports ComDB
Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComShare
Imports ComShare.MS.clsMsg
Imports ComShare.GL.clsGlobal
Imports ComShare.Utility.cFRM
Imports ComClass

Public Class F_PrintSetteiEduoSido
    Inherits ComControl.ComHimaSubFormA
#Region "　変数定義　"
    ''' <summary>
    ''' Symbol record supplied by the caller: Form_Load reads S11–S13 and S18–S20 from it, and
    ''' SetTC_PRINT_DEFAULT overwrites all of S11–S20 and sets its Title to "F_KoumuSidoL".
    ''' </summary>
    Public Property _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = Nothing

    Public Enum Enum出力形式
        学習の記録   '0
        行動の記録   '1
    End Enum

    ''' <summary>
    ''' Set by ProcExecute from rdbType1: 学習の記録 when it is checked, 行動の記録 otherwise.
    ''' </summary>
    Public Property P_OUTPUT_TYPE() As Enum出力形式

    ''' <summary>
    ''' Only passed on to the child-selection dialog.
    ''' </summary>
    Public Property C_CL() As CL = Nothing

    ''' <summary>
    ''' Compared with the string in S01 of the saved selection record. Nothing here sets it, so with
    ''' its default False the saved indexes are restored only when S01 is "False".
    ''' </summary>
    Public Property chkTenFlg As Boolean = False
    ''' <summary>
    ''' Indexes of the chosen children. ProcExecute refuses to save when child selection is checked
    ''' and this list is empty.
    ''' </summary>
    Public Property SelectedIndexesList As List(Of Integer) = New List(Of Integer)
#End Region

#Region "　基本機能　"
    ''' <summary>
    ''' 画面ロード時の処理　 
    ''' 通常はこの処理を変更する 
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim i As Integer
        Dim wtc_print_default_setting As TC_PRINT_DEFAULT
        Dim wtc_print_default_kodo As TC_PRINT_DEFAULT
        Dim txtKodo() As ComControl.ComEditEx

        Me.IconImage = "アイコン_Excel出力"
        Me.TitleString = "出力の設定"

        'Ａ～Ｅ　初期設定
        pnlFnc1.Title = "出力記号の設定"
        wtc_print_default_setting = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")

        ' An empty TeacherId means no symbols were saved, so the fixed values A/B/C and 3/2/1 are
        ' shown instead.
        If String.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId) = True Then
            Me.txtHyokaA.Text = "A"
            Me.txtHyokaB.Text = "B"
            Me.txtHyokaC.Text = "C"
            Me.txtHyotei3.Text = "3"
            Me.txtHyotei2.Text = "2"
            Me.txtHyotei1.Text = "1"
        Else
            Me.txtHyokaA.Text = _TC_PRINT_DEFAULT.S11
            Me.txtHyokaB.Text = _TC_PRINT_DEFAULT.S12
            Me.txtHyokaC.Text = _TC_PRINT_DEFAULT.S13
            Me.txtHyotei3.Text = _TC_PRINT_DEFAULT.S18
            Me.txtHyotei2.Text = _TC_PRINT_DEFAULT.S19
            Me.txtHyotei1.Text = _TC_PRINT_DEFAULT.S20
        End If

        'Ａ～Ｅ　および　表徴３～表徴１
        Me.lblHyokaA.Visible = True
        Me.lblHyokaB.Visible = True
        Me.lblHyokaC.Visible = True
        ' D, E, 5 and 4 stay hidden, but SetTC_PRINT_DEFAULT still saves their text boxes into
        ' S14–S17.
        Me.lblHyokaD.Visible = False
        Me.lblHyokaE.Visible = False
        Me.txtHyokaA.Visible = True
        Me.txtHyokaB.Visible = True
        Me.txtHyokaC.Visible = True
        Me.txtHyokaD.Visible = False
        Me.txtHyokaE.Visible = False
        Me.lblHyotei5.Visible = False
        Me.lblHyotei4.Visible = False
        Me.lblHyotei3.Visible = True
        Me.lblHyotei2.Visible = True
        Me.lblHyotei1.Visible = True
        Me.txtHyotei5.Visible = False
        Me.txtHyotei4.Visible = False
        Me.txtHyotei3.Visible = True
        Me.txtHyotei2.Visible = True
        Me.txtHyotei1.Visible = True

        'ラベルを表徴数にあわせて移動
        Call SetHyoteiLocation(3)

        '行動の記録の欄    
        wtc_print_default_kodo = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")
        ' TeacherId is read with no null check, so FindData must return an object even when no
        ' record matches. In that case the ten default item names are filled in, and the record is
        ' added to the shared list so that it is saved with the others.
        If String.IsNullOrEmpty(wtc_print_default_kodo.TeacherId) = True Then
            '初期値設定
            wtc_print_default_kodo.TeacherId = G_TeacherId
            wtc_print_default_kodo.Title = "F_PrintSetteiKodo"
            wtc_print_default_kodo.S01 = "基本的な生活習慣"
            wtc_print_default_kodo.S02 = "健康・体力の向上"
            wtc_print_default_kodo.S03 = "自主・自律"
            wtc_print_default_kodo.S04 = "責任感"
            wtc_print_default_kodo.S05 = "創意工夫"
            wtc_print_default_kodo.S06 = "思いやり・協力"
            wtc_print_default_kodo.S07 = "生命尊重・自然愛護"
            wtc_print_default_kodo.S08 = "勤労・奉仕"
            wtc_print_default_kodo.S09 = "公正・公平"
            wtc_print_default_kodo.S10 = "公共心・公徳心"
            'リストに追加
            G_TC.L_TC_PRINT_DEFAULT.LIST.Add(wtc_print_default_kodo)
        End If

        i = 1
        ' txtKodo1 to txtKodo10 take Value(1) to Value(10) in order. SetTC_PRINT_DEFAULT writes
        ' them back with the same array, so the two arrays must list the boxes in the same order.
        txtKodo = New ComControl.ComEditEx() {txtKodo1, txtKodo2, txtKodo3, txtKodo4, txtKodo5, txtKodo6, txtKodo7, txtKodo8, txtKodo9, txtKodo10}
        For Each txtKodo_tmp In txtKodo
            txtKodo_tmp.Text = wtc_print_default_kodo.Value(i)
            i = i + 1
        Next

        '児童選択設定
        wtc_print_default_kodo = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiEduoSido")
        Dim wS43 As String = wtc_print_default_kodo.S43
        ' Only "1" turns child selection on. Any other value, including an empty one, leaves it
        ' off with the button disabled.
        If wS43 = "1" Then
            chkJidoSelect.Checked = True
            btnSelectJido.Enabled = True
        Else
            chkJidoSelect.Checked = False
            btnSelectJido.Enabled = False
        End If

        ' The key is the class id followed directly by G_Gaki, so selections are kept separately
        ' for each pair. For example, ClassId 12 and G_Gaki 3 give "F_PrintSetteiSelectJIDO_123".
        wtc_print_default_kodo = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiSelectJIDO_" + G_ClassId.ToString() + G_Gaki.ToString())

        ' Cleared first, so a missing record, a flag mismatch or an empty S02 all leave no
        ' children selected.
        SelectedIndexesList.Clear()

        If Not String.IsNullOrEmpty(wtc_print_default_kodo.TeacherId) Then
            Dim selectedIndexesString As String = wtc_print_default_kodo.S02
            Dim selectTenStr As String = wtc_print_default_kodo.S01

            If selectTenStr = chkTenFlg.ToString() AndAlso Not String.IsNullOrEmpty(selectedIndexesString) Then
                ' Parts that fail to parse become -1 and are then filtered out, as are negative
                ' numbers. For example, "2,x,,5" yields {2, 5}.
                Me.SelectedIndexesList = selectedIndexesString.Split(New Char() {","c}).Select(Function(s)
                                                                                                   Dim value As Integer
                                                                                                   Dim idx = If(Int32.TryParse(s, value), value, -1)
                                                                                                   Return idx
                                                                                               End Function).Where(Function(n) n >= 0).ToList()
            End If

        End If

        If chkJidoSelect.Checked = False Then
            btnSelectJido.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' OKボタンクリック時の処理 
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' A database error is rethrown by ProcExecute and is not caught here, so it leaves this
        ' method as an exception rather than as False.
        If ProcExecute() = False Then Return False
        Return True
    End Function

    ''' <summary>
    ''' 処理実行 
    ''' </summary>
    Private Function ProcExecute() As Boolean

        'チェック処理

        '児童を選択する場合、必須チェック
        If chkJidoSelect.Checked = True And SelectedIndexesList.Count = 0 Then
            ' Nothing is written when this check fails.
            Call MS.clsMsg.ShowMessage(Me, MS.clsMsg.メッセージID.必ず１つ以上選択してください詳細, "児童")
            Return False
        End If

        ' Control values go into the in-memory list before the database write, so the list keeps
        ' them even if the save below fails.
        SetTC_PRINT_DEFAULT()

        '出力形式
        If rdbType1.Checked = True Then
            P_OUTPUT_TYPE = Enum出力形式.学習の記録
        Else
            P_OUTPUT_TYPE = Enum出力形式.行動の記録
        End If

        ' The outer Finally disconnects on success, on failure and on the early Return. The inner
        ' Catch rolls back and rethrows the original exception.
        Try
            G_DB.Connect()

            Try
                G_DB.BeginTransaction()

                'UPDATE処理
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()

                ' The Finally block still runs DisConnect before this value is returned.
                Return True

            Catch ex As Exception

                G_DB.RollBack()
                Throw

            End Try

        Finally

            G_DB.DisConnect(True)

        End Try

    End Function

    ''' <summary>
    ''' データ設定
    ''' </summary>
    Private Sub SetTC_PRINT_DEFAULT()


        Dim i As Integer
        Dim wtc_print_default_setting As TC_PRINT_DEFAULT
        Dim wtc_print_default_kodo As TC_PRINT_DEFAULT
        Dim wtc_print_default_koumu As TC_PRINT_DEFAULT
        Dim txtKodo() As ComControl.ComEditEx

        '記号設定
        _TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        _TC_PRINT_DEFAULT.Title = "F_KoumuSidoL"
        _TC_PRINT_DEFAULT.S11 = Me.txtHyokaA.Text
        _TC_PRINT_DEFAULT.S12 = Me.txtHyokaB.Text
        _TC_PRINT_DEFAULT.S13 = Me.txtHyokaC.Text
        ' All ten symbol fields are saved, including the hidden D, E, 5 and 4 boxes.
        _TC_PRINT_DEFAULT.S14 = Me.txtHyokaD.Text
        _TC_PRINT_DEFAULT.S15 = Me.txtHyokaE.Text
        _TC_PRINT_DEFAULT.S16 = Me.txtHyotei5.Text
        _TC_PRINT_DEFAULT.S17 = Me.txtHyotei4.Text
        _TC_PRINT_DEFAULT.S18 = Me.txtHyotei3.Text
        _TC_PRINT_DEFAULT.S19 = Me.txtHyotei2.Text
        _TC_PRINT_DEFAULT.S20 = Me.txtHyotei1.Text
        G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT)

        '具体的評価項目　使用有無の保存
        wtc_print_default_koumu = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiEduoSido")
        ' This form's own flags record is looked up by the literal name and then stored with Title
        ' set to Me.Name.
        wtc_print_default_koumu.TeacherId = G_TeacherId
        wtc_print_default_koumu.Title = Me.Name
        wtc_print_default_setting = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        ' S01–S08 are set to "1" only when all eight are empty. If any of them already holds a
        ' value, none is changed.
        If String.IsNullOrEmpty(wtc_print_default_koumu.S01) = True AndAlso _
            String.IsNullOrEmpty(wtc_print_default_koumu.S02) = True AndAlso _
            String.IsNullOrEmpty(wtc_print_default_koumu.S03) = True AndAlso _
            String.IsNullOrEmpty(wtc_print_default_koumu.S04) = True AndAlso _
            String.IsNullOrEmpty(wtc_print_default_koumu.S05) = True AndAlso _
            String.IsNullOrEmpty(wtc_print_default_koumu.S06) = True AndAlso _
            String.IsNullOrEmpty(wtc_print_default_koumu.S07) = True AndAlso _
            String.IsNullOrEmpty(wtc_print_default_koumu.S08) = True Then
            wtc_print_default_koumu.S01 = "1"
            wtc_print_default_koumu.S02 = "1"
            wtc_print_default_koumu.S03 = "1"
            wtc_print_default_koumu.S04 = "1"
            wtc_print_default_koumu.S05 = "1"
            wtc_print_default_koumu.S06 = "1"
            wtc_print_default_koumu.S07 = "1"
            wtc_print_default_koumu.S08 = "1"
        End If

        '児童選択有無
        If chkJidoSelect.Checked = True Then
            ' Form_Load reads S43 back to restore the checkbox and the button state.
            wtc_print_default_koumu.S43 = "1"
        Else
            wtc_print_default_koumu.S43 = "0"
        End If

        G_TC.L_TC_PRINT_DEFAULT.SetData(wtc_print_default_koumu)

        '行動の記録の設定 
        '初期化処理
        wtc_print_default_kodo = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")
        ' TeacherId and Title are set again here, so a record that FindData returned empty becomes
        ' a valid one before SetData.
        wtc_print_default_kodo.TeacherId = G_TeacherId
        wtc_print_default_kodo.Title = "F_PrintSetteiKodo"

        'データ設定
        '入力データをデータオブジェクトに設定
        i = 1
        txtKodo = New ComControl.ComEditEx() {txtKodo1, txtKodo2, txtKodo3, txtKodo4, txtKodo5, txtKodo6, txtKodo7, txtKodo8, txtKodo9, txtKodo10}
        For Each txtKodo_tmp In txtKodo
            ' Assigns Value(1) to Value(10), the reverse of the mapping used in Form_Load.
            wtc_print_default_kodo.Value(i) = txtKodo_tmp.Text
            i = i + 1
        Next

        'データ保存
        G_TC.L_TC_PRINT_DEFAULT.SetData(wtc_print_default_kodo)

    End Sub

    ''' <summary>
    ''' 表徴数変更にともないラベル位置を移動
    ''' </summary>
    ''' <param name="HyoteiDankai">表徴数</param>
    Private Sub SetHyoteiLocation(ByVal HyoteiDankai As Integer)
        ' Ratings are placed from highest to lowest on the row at y=96 for labels and y=91 for
        ' boxes, at label x 41, 136, 231 and box x 80, 175, 270. With 4 ratings the fourth moves
        ' to a second row (124/119). Any other count leaves every position unchanged; Form_Load
        ' passes only 3.
        Select Case HyoteiDankai
            Case 4
                'ラベルと入力域の位置設定
                lblHyotei4.Location = New Point(41, 96)
                txtHyotei4.Location = New Point(80, 91)
                lblHyotei3.Location = New Point(136, 96)
                txtHyotei3.Location = New Point(175, 91)
                lblHyotei2.Location = New Point(231, 96)
                txtHyotei2.Location = New Point(270, 91)
                lblHyotei1.Location = New Point(41, 124)
                txtHyotei1.Location = New Point(80, 119)
            Case 3
                'ラベルと入力域の位置設定
                lblHyotei3.Location = New Point(41, 96)
                txtHyotei3.Location = New Point(80, 91)
                lblHyotei2.Location = New Point(136, 96)
                txtHyotei2.Location = New Point(175, 91)
                lblHyotei1.Location = New Point(231, 96)
                txtHyotei1.Location = New Point(270, 91)
            Case 2
                'ラベルと入力域の位置設定
                lblHyotei2.Location = New Point(41, 96)
                txtHyotei2.Location = New Point(80, 91)
                lblHyotei1.Location = New Point(136, 96)
                txtHyotei1.Location = New Point(175, 91)
        End Select
    End Sub


    Private Sub chkJidoSelect_CheckedChanged(sender As Object, e As EventArgs) Handles chkJidoSelect.CheckedChanged
        ' Unchecking only disables the button and leaves SelectedIndexesList as it is. ProcExecute
        ' checks the list only while the box is checked.
        If chkJidoSelect.Checked = True Then
            btnSelectJido.Enabled = True
        Else
            btnSelectJido.Enabled = False
        End If
    End Sub

    Private Sub btnSelectJido_Click(sender As Object, e As EventArgs) Handles btnSelectJido.Click
        Dim dr = DialogResult.Cancel

        Dim tenFlg = False
        Dim SelectedIndex As List(Of Integer) = Nothing

        tenFlg = False
        Using form = New F_PrintSetteiJidoSelect()
            form.C_CL = Me.C_CL
            ' The dialog receives the current list object itself, not a copy.
            form.SelectedIndexesList = Me.SelectedIndexesList
            dr = form.ShowDialog()
            ' The list is taken back whatever the dialog result is, so what a cancel leaves
            ' depends on how the dialog handles its list.
            Me.SelectedIndexesList = form.SelectedIndexesList
        End Using

        If dr = DialogResult.OK Then

        End If
    End Sub

#End Region
End Class
