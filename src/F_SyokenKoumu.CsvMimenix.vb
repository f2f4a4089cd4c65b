' Exports one class's evaluation text as a CSV file for the 校務システム, in the format set by the
' current launch mode (_ExecMode) and data type (DataType). The steps run in a fixed order: build
' a default file name, ask the user for a save path, add a header row to a KomuCsv buffer, add one
' row per record from GetPrintData, then write the buffer in code page 932. The launch mode and
' data type pick the file name, the header and which columns fill each row, so those three parts
' must be changed together. The term value clsGlobal.G_Gaki and the class fields
' C_CL.D_CL_INFO.Nen and Kumi feed the file name.
Imports ComShare
Imports ComShare.GL
Imports ComShare.MS
Imports ComDB

Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

    '------------------------------------------------------------------------------
    ' グローバル変数
    '------------------------------------------------------------------------------

#Region " グローバル変数宣言 | F_SyokenKoumu.vb "

    '// 起動モード

#End Region

#Region "　CSV出力メイン（ixveto）　"

    ''' <summary>
    ''' Two paths end without writing a file: the user cancels the dialog, or the data has no rows.
    ''' The completion message is shown only after the file has been written and closed.
    ''' </summary>
    Private Sub ProcCsvOutPutMimenix()
        '------------------------------------------------------------------------------
        ' 処理概・要：CSV出力メイン処理の呼び出し関数
        ' 　　　　　：
        '　 戻り値 ：なし
        '------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------
        ' 　変数宣言  
        '-------------------------------------------------------------------------------
        Dim strDataName As String = String.Empty
        Dim strTmpName As String = String.Empty

        Dim strOutPath As String = String.Empty

        ' 対象ファイル選択ダイヤログ
        Dim cCmSFD As System.Windows.Forms.SaveFileDialog

        '-------------------------------------------------------------------------------
        ' 　処理開始  
        '-------------------------------------------------------------------------------

        Select Case _ExecMode
            ' In 通知表 mode a G_Gaki of 9 gives the prefix 【年間】. Any other value looks up NmGaki
            ' through L_SY_GAKI.FindData with Gakisei and G_Gaki, and puts it in 【】. For example,
            ' G_Gaki = 9 with 総合所見 gives "【年間】校務システム 連携用データ (総合所見)".
            Case 起動モード.通知表
                Select Case DataType
                    Case データ種別.総合所見
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "【年間】" & "校務システム 連携用データ (総合所見)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (総合所見)"
                        End If

                    Case データ種別.総合的な学習の記録
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "【年間】" & "校務システム 連携用データ (総合的な学習の時間の記録)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (総合的な学習の時間の記録)"
                        End If

                    Case データ種別.外国語活動
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "【年間】" & "校務システム 連携用データ (外国語活動の記録)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (外国語活動の記録)"
                        End If

                    Case データ種別.道徳
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "【年間】" & "校務システム 連携用データ (特別の教科　道徳)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (特別の教科　道徳)"
                        End If
                End Select
            ' In 指導要録 mode a G_Gaki of 9 gives no prefix, except for 外国語活動, which still gets 【年間】.
            ' If the mode or data type matches no case, strDataName stays empty and the file name
            ' is only the class prefix.
            Case 起動モード.指導要録
                Select Case DataType
                    Case データ種別.総合所見
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "校務システム 連携用データ (総合所見【指導要録】)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (総合所見【指導要録】)"
                        End If
                    Case データ種別.総合的な学習の記録
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "校務システム 連携用データ (総合的な学習の時間の記録【指導要録】)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (総合的な学習の時間の記録【指導要録】)"
                        End If

                    Case データ種別.外国語活動
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "【年間】" & "校務システム 連携用データ (外国語活動の記録【指導要録】)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (外国語活動の記録【指導要録】)"
                        End If
                    Case データ種別.道徳
                        '　ファイル名を設定

                        If clsGlobal.G_Gaki = 9 Then
                            strDataName = "校務システム 連携用データ (特別の教科　道徳【指導要録】)"
                        Else
                            strDataName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】" & "校務システム 連携用データ (特別の教科　道徳【指導要録】)"
                        End If
                End Select
        End Select

        '　ファイル選択ダイヤログの宣言
        cCmSFD = New System.Windows.Forms.SaveFileDialog()

        ' Puts the grade and class in front of the data name. For example, Nen = 3 and Kumi = "2"
        ' give "3年2組_", so the default file becomes "3年2組_【年間】校務システム 連携用データ (総合所見).csv".
        strTmpName = CStr(C_CL.D_CL_INFO.Nen) & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        strDataName = strTmpName & strDataName

        '　ファイル選択ダイヤログの条件設定
        cCmSFD.FileName = strDataName & ".csv"
        cCmSFD.Filter = "csv(*.csv)|*.csv"
        cCmSFD.Title = "保存先を指定して下さい。"

        '　ファイル選択ダイヤログの初期表示フォルダの設定
        cCmSFD.InitialDirectory = ComShare.clsUtil.GetDesktopDir() & "\"
        ' RestoreDirectory puts back the process's current directory after the dialog closes.
        ' CheckFileExists = False lets the user type a name for a new file.
        cCmSFD.RestoreDirectory = True
        cCmSFD.CheckFileExists = False

        '　ダイヤログ表示
        If cCmSFD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            '　ファイル名を保存します
            strOutPath = cCmSFD.FileName
        Else
            ' A cancelled dialog returns before any data is fetched or any file is touched.
            Return
        End If

        Dim dtOutput As DataTable
        Dim dt As DataRow
        Dim Writer As System.IO.StreamWriter

        ' Rows are gathered with AddLine in order and turned into text only once, through
        ' ToString, just before the file is written.
        Dim cCsv As KomuCsv

        cCsv = New KomuCsv


        ' Each header here must have the same number of columns as the data rows added in the loop
        ' below. 総合的な学習の記録 has 4 columns in 通知表 mode and 3 in 指導要録 mode. 外国語活動 has 5 in both
        ' modes; its headers differ only in writing "１～４" in full-width characters or "1-4" in
        ' half-width characters.
        Select Case DataType
            Case データ種別.総合所見
                cCsv.AddLine("出席番号", _
                             "総合所見")
            Case データ種別.総合的な学習の記録
                If _ExecMode = 起動モード.通知表 Then
                    cCsv.AddLine("出席番号", _
                                 "総合的な学習の時間の記録 学習活動", _
                                 "総合的な学習の時間の記録 観点", _
                                 "総合的な学習の時間の記録 評価")
                Else
                    cCsv.AddLine("出席番号", _
                                 "総合的な学習の時間の記録 学習活動", _
                                 "総合的な学習の時間の記録 評価")
                End If
            Case データ種別.外国語活動
                If _ExecMode = 起動モード.通知表 Then
                    cCsv.AddLine("出席番号", _
                                 "外国語活動の記録 １～４年生用", _
                                 "外国語活動の記録 知識・技能", _
                                 "外国語活動の記録 思考・判断・表現", _
                                 "外国語活動の記録 主体的に学習に取り組む態度")
                Else
                    cCsv.AddLine("出席番号", _
                                 "外国語活動の記録 1-4年生用", _
                                 "外国語活動の記録 知識・技能", _
                                 "外国語活動の記録 思考・判断・表現", _
                                 "外国語活動の記録 主体的に学習に取り組む態度")
                End If
            Case データ種別.道徳
                cCsv.AddLine("出席番号", _
                             "学習状況及び道徳性に係る成長の様子")
        End Select

        ' The table returned must have MeiboNo plus every DATA1 to DATA4 and HYOKA column that the
        ' loop reads for the current type and mode; otherwise Item throws on the first row.
        dtOutput = GetPrintData(Nothing)

        ' Using disposes the table on every way out of this block, including the early return when
        ' there are no rows.
        Using dtOutput
            '　出力データ数が０であれば処理終了
            If dtOutput.Rows.Count = 0 Then
                ' When there are no rows, the method returns silently after the user has already
                ' picked a path. No file is created, no message is shown, and the header already
                ' added is thrown away.
                Return
            End If

            For Each dt In dtOutput.Rows

                ' Each branch must keep the same column order as its header above, because the
                ' rows are matched only by position.
                Select Case DataType
                    Case データ種別.総合所見
                        cCsv.AddLine(dt.Item("MeiboNo").ToString(), _
                                     dt.Item("HYOKA").ToString())

                    ' In 通知表 mode DATA2 fills the 観点 column between the activity and the
                    ' evaluation; 指導要録 mode has no such column.
                    Case データ種別.総合的な学習の記録
                        If _ExecMode = 起動モード.通知表 Then
                            cCsv.AddLine(dt.Item("MeiboNo").ToString(), _
                                         dt.Item("DATA1").ToString(), _
                                         dt.Item("DATA2").ToString(), _
                                         dt.Item("HYOKA").ToString())
                        Else
                            cCsv.AddLine(dt.Item("MeiboNo").ToString(), _
                                         dt.Item("DATA1").ToString(), _
                                         dt.Item("HYOKA").ToString())
                        End If
                    ' DATA4 goes first to match the １～４年生用 column, then DATA1 and DATA2. The last
                    ' column takes DATA3 in 通知表 mode but HYOKA in 指導要録 mode.
                    Case データ種別.外国語活動
                        If _ExecMode = 起動モード.通知表 Then
                            cCsv.AddLine(dt.Item("MeiboNo").ToString(), _
                                         dt.Item("DATA4").ToString(), _
                                         dt.Item("DATA1").ToString(), _
                                         dt.Item("DATA2").ToString(), _
                                         dt.Item("DATA3").ToString())
                        Else
                            cCsv.AddLine(dt.Item("MeiboNo").ToString(), _
                                         dt.Item("DATA4").ToString(), _
                                         dt.Item("DATA1").ToString(), _
                                         dt.Item("DATA2").ToString(), _
                                         dt.Item("HYOKA").ToString())
                        End If
                    Case データ種別.道徳
                        cCsv.AddLine(dt.Item("MeiboNo").ToString(), _
                                     dt.Item("HYOKA").ToString())
                End Select

            Next

            '---------------------------------------
            ' CSVファイル作成、データ書込み
            '---------------------------------------

            Writer = New System.IO.StreamWriter(strOutPath, False, System.Text.Encoding.GetEncoding(932))
            ' The whole buffer is written in one call, using code page 932. The False passed to
            ' the StreamWriter means an existing file at strOutPath is overwritten rather than
            ' appended to.
            Writer.Write(cCsv.ToString())
            Writer.Close()

            '　終了メッセージを表示
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.CSV出力完了)

        End Using
    End Sub

#End Region

End Class
