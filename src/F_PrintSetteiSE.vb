' Lets the user pick which of three items to output and remembers that choice under this form's
' name. On load, the stored print-default record for the form sets the three checkboxes. On OK,
' the choice is checked, written back into that record as "1"/"0" flags, stored in G_TC and saved
' to the database in one transaction. P_OUTPUT is filled for the caller only after that commit
' succeeds.
Imports ComDB.DBGlobal
Imports ComShare.MS.clsMsg
Imports ComTeacher

Public Class F_PrintSetteiSE
#Region "メンバー"
    ''' <summary>
    ''' Stays Nothing unless the save commits; when set it holds three flags in the order of
    ''' chkKomoku1, chkKomoku2, chkKomoku3.
    ''' </summary>
    Property P_OUTPUT() As Boolean() = Nothing
#End Region

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 初期処理
        ProcInit()

    End Sub

#Region "Private関数"

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcInit()

        ' アイコン設定
        Me.IconImage = "アイコン_Excel出力"

        ' ▼未入力項目へのデフォルト設定　デフォルト設定

        ' 直接設定（F_PrintSetteiSE）
        Dim aDef As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiSE")
        ' An empty TeacherId is taken to mean no saved setting, so every item starts checked.
        If String.IsNullOrEmpty(aDef.TeacherId) Then
            Me.chkKomoku1.Checked = True
            Me.chkKomoku2.Checked = True
            Me.chkKomoku3.Checked = True
        Else
            ' Only the exact value "1" checks a box; any other value, including "0", unchecks it.
            If aDef.S01 = "1" Then : Me.chkKomoku1.Checked = True : Else : Me.chkKomoku1.Checked = False : End If
            If aDef.S02 = "1" Then : Me.chkKomoku2.Checked = True : Else : Me.chkKomoku2.Checked = False : End If
            If aDef.S03 = "1" Then : Me.chkKomoku3.Checked = True : Else : Me.chkKomoku3.Checked = False : End If
        End If

    End Sub

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean

        ' 実行処理
        If Me.chkKomoku1.Checked = False AndAlso Me.chkKomoku2.Checked = False AndAlso Me.chkKomoku3.Checked = False Then
            ' At least one item must be chosen; returning False stops before anything is saved.
            Call ShowMessage(Me, MSG0028E, "出力する項目")
            Return False
        End If

        ' レイアウト情報を退避（T_PRINT_DEFAUL）
        Call SetTC_PRINT_DEFAULT_MIMENIX()

        Dim aTC_PRINT_DEFAULT As TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT_MIMENIX()

        ' 設定情報をTCにセット
        G_TC.L_TC_PRINT_DEFAULT.SetData(aTC_PRINT_DEFAULT)

        ' ▼TCの更新情報をすべてDB反映する
        Try

            ' DBオープン　−　トランザクション開始
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                ' DB更新
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                ' トランザクション終了
                G_DB.Commit()

                ' 呼び出し元にパラメータを返す
                Me.P_OUTPUT = New Boolean() {chkKomoku1.Checked, chkKomoku2.Checked, chkKomoku3.Checked}

                Return True

            Catch ex As Exception
                ' Rolls back, then rethrows so the caller sees the error, and P_OUTPUT stays
                ' unset.
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' Runs on both success and failure, so the connection is always closed.
            G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' 設定値をセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SetTC_PRINT_DEFAULT_MIMENIX() As TC_PRINT_DEFAULT

        Dim aTC_PRINT_DEFAULT As TC_PRINT_DEFAULT
        aTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiSE")

        ' Stamps the current teacher, so ProcInit no longer sees an empty TeacherId next time.
        aTC_PRINT_DEFAULT.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        aTC_PRINT_DEFAULT.Title = "F_PrintSetteiSE"

        ' Writes "1" or "0", the values ProcInit reads back.
        If Me.chkKomoku1.Checked Then : aTC_PRINT_DEFAULT.S01 = "1" : Else : aTC_PRINT_DEFAULT.S01 = "0" : End If
        If Me.chkKomoku2.Checked Then : aTC_PRINT_DEFAULT.S02 = "1" : Else : aTC_PRINT_DEFAULT.S02 = "0" : End If
        If Me.chkKomoku3.Checked Then : aTC_PRINT_DEFAULT.S03 = "1" : Else : aTC_PRINT_DEFAULT.S03 = "0" : End If

        Return aTC_PRINT_DEFAULT

    End Function

#End Region

#Region "Public/Protectedメソッド"

    ''' <summary>
    ''' ＯＫボタンクリック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean
        ' 実行処理
        If Not Me.ProcExecute Then : Return False : End If
        Return True
    End Function

#End Region

End Class
