' A settings form for evaluation symbols and a grid of items held in L_TC_SEIKATSU_YOSU_SAVE.
' ModuleInitialize fills three text boxes and a display choice from a print-default record, and
' ProcSearch loads the grid. SaveData writes those controls back and commits the record and the
' item list in one transaction. It runs on close and before G_Gaki changes. The paste button
' copies the previous term's items onto the current term's rows by RenNo.
Imports ComTeacher.TC_PRINT_DEFAULT
Imports ComTeacher.TC_SEIKATSU_YOSU_SAVE
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal

Imports FarPoint.Win.Spread
Public Class F_SeikatuSettei
    Inherits ComControl.ComHimaFormC

#Region "フィールド"

    Protected Overrides Sub ModuleInitialize()

        MyBase.ModuleInitialize()

        Dim PD As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号

        _LoadFlag = True
        rdbDisp1.Location = New Point(170, 17)
        rdbDisp2.Location = New Point(500, 17)
        ' Only "1" selects rdbDisp2; any other value, including empty, selects rdbDisp1. SaveData
        ' writes back the same "0"/"1" mapping.
        If PD.S07 = "1" Then
            rdbDisp2.Checked = True
        Else
            rdbDisp1.Checked = True
        End If
        _LoadFlag = False

        txtHyokaA.Text = PD.S01
        txtHyokaB.Text = PD.S02
        txtHyokaC.Text = PD.S03

        sprData.Initialize()
        sprData.SwitchKantenHyoka(rdbDisp1.Checked)

    End Sub


    ''' <summary>
    ''' Saves current edits before the term changes; returning True lets the change go ahead.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        SaveData()
        Return True
    End Function

    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)


        ' Pasting reads term G_Gaki - 1, so the button is hidden for G_Gaki 1 and 9.
        If G_Gaki = 1 OrElse G_Gaki = 9 Then
            btnPasteGaki.Visible = False
        Else
            btnPasteGaki.Visible = True
        End If

        sprData.LoadData(L_TC_SEIKATSU_YOSU_SAVE)
        sprData.SetActiveCell()

    End Sub

    Protected Overrides Function OnCloseButton() As Boolean

        SaveData()

        Return True

    End Function
    Private Sub SaveData()

        Dim PD As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号

        PD.S01 = txtHyokaA.Text
        PD.S02 = txtHyokaB.Text
        PD.S03 = txtHyokaC.Text
        If rdbDisp1.Checked Then
            PD.S07 = "0"
        Else
            PD.S07 = "1"
        End If

        ' This must run before Save so the list holds the grid's edits.
        sprData.SaveToClass()

        G_DB.Connect()
        ' On any failure both writes are rolled back and the exception is rethrown.
        Try
            G_DB.BeginTransaction()

            PD.updateM_PRINT_DEFAULT(G_DB)

            L_TC_SEIKATSU_YOSU_SAVE.Save(G_DB, G_TeacherId, G_Nen)

            G_DB.Commit()

            ProcNew(ComShare.CS.clsCst.メニューNO.M_00B_校務支援生活のようす, G_DB, G_SY, G_TC, G_TeacherId, G_Nen, False, False)

        Catch ex As Exception
            G_DB.RollBack()
            Throw

        End Try


    End Sub

#End Region


    ''クリアボタンクリック
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.sp_kakunin04) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        sprData.ClearHyokaKomoku()

    End Sub

    ''前学期の貼り付け
    Private Sub btnPasteGaki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteGaki.Click


        '前学期のデータ
        Dim 前学期データ As New Dictionary(Of Integer, ComTeacher.TC_SEIKATSU_YOSU_SAVE)
        ' A duplicate RenNo in the previous term makes Add throw.
        For Each Ｔｒ As ComTeacher.TC_SEIKATSU_YOSU_SAVE In L_TC_SEIKATSU_YOSU_SAVE.FindList(G_Gaki - 1)

            前学期データ.Add(Ｔｒ.RenNo, Ｔｒ)

        Next

        '現在のデータに上書き
        For Each Ｔｒ As ComTeacher.TC_SEIKATSU_YOSU_SAVE In L_TC_SEIKATSU_YOSU_SAVE.FindList(G_Gaki)

            ' A current row whose RenNo has no previous-term match throws KeyNotFoundException.
            Dim 前学期データT As ComTeacher.TC_SEIKATSU_YOSU_SAVE = 前学期データ(Ｔｒ.RenNo)

            Ｔｒ.HyojiFlg = 前学期データT.HyojiFlg
            Ｔｒ.Komoku = 前学期データT.Komoku
            Ｔｒ.Yosu = 前学期データT.Yosu
            Ｔｒ.Sort = 前学期データT.Sort

        Next

        ' The copied Sort values only take effect once the list is re-sorted and reloaded.
        L_TC_SEIKATSU_YOSU_SAVE.Sort(G_Nen, G_Gaki)

        '表示
        sprData.LoadData(L_TC_SEIKATSU_YOSU_SAVE)


    End Sub


    ''' <summary>
    ''' btnUp passes False, btnDown passes True.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click, btnDown.Click
        If sender Is btnUp Then
            sprData.MoveUpDown(False)
        Else
            sprData.MoveUpDown(True)
        End If

    End Sub

    Private _LoadFlag As Boolean

    Private Sub rdbDisp1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp1.CheckedChanged
        ' Ignored during ModuleInitialize, which applies the mode itself.
        If _LoadFlag Then Exit Sub


        sprData.SwitchKantenHyoka(rdbDisp1.Checked)
    End Sub
End Class
