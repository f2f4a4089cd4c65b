' Exports one subject's evaluations for the current class to a CSV file, written in code page 932,
' at a path the user picks in a save dialog. The suggested file name is built from the term name
' (or a year-long label when G_Gaki is 9), prefixed with the grade and class. The file starts with
' three fixed note lines and a header row of viewpoint names. Then comes one row per student with
' up to four evaluation marks, the hyotei and the attendance number. In 通知表 mode the viewpoints
' and marks come from the learning-aspect and JD_AYUMI lists, and in 指導要録 mode from the SY kanten
' master and the JD_SIDO lists. Transferred-out students can be skipped, and when _JidoSelect is
' set only the students at the positions in SelectedIndexesList are written.
Imports ComShare
Imports ComShare.MS
Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal
Imports ComClass
Imports ComSys
Imports ComTeacher
Imports GrapeCity.Win.Editors
Imports System.Data.SqlClient


Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

#Region "定数"



#End Region


#Region "CSV出力"

    ''' <summary>
    ''' Builds the whole file in memory and writes it in one call, so nothing is written if the
    ''' dialog is cancelled. SubjectCd must parse as an integer, because every lookup converts it
    ''' with CInt.
    ''' </summary>
    Private Sub ProcCsvOutPutMimenix(ByVal SubjectCd As String, ByVal SubjectNm As String)

        '保存先情報
        Dim StrFileName As String = String.Empty
        Dim StrFileName2 As String
        Dim Fdlg As System.Windows.Forms.SaveFileDialog

        ' Holds the full path chosen in the dialog; it stays empty when the user cancels.
        Dim StrFileName3 As String = String.Empty

        '1.必要なデータを取得
        Select Case _ExecMode
            Case 起動モード.通知表

                ' A G_Gaki value of 9 takes the year-long label; any other value looks up the term
                ' name by Gakisei and G_Gaki.
                If G_Gaki = 9 Then
                    StrFileName = "【年間】校務システム 連携用データ(" & SubjectNm & ")"
                Else
                    StrFileName = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】校務システム 連携用データ(" & SubjectNm & ")"

                End If
            Case 起動モード.指導要録

                If G_Gaki = 9 Then

                    StrFileName = "【年間】校務システム 連携用データ(" & SubjectNm & ")"
                Else
                    StrFileName = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】校務システム 連携用データ(" & SubjectNm & ")"

                End If


        End Select

        '保存先を選択
        Fdlg = New System.Windows.Forms.SaveFileDialog

        '複数ファイル出力のため、学年、組を頭に付与する
        StrFileName2 = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        ' For example, with Nen 3, Kumi 2 and a year-long 国語 export, the name becomes
        ' "3年2組_【年間】校務システム 連携用データ(国語)", and ".csv" is added below.
        StrFileName = StrFileName2 & StrFileName

        Fdlg.FileName = StrFileName & ".csv"
        Fdlg.Filter = "csv(*.csv)|*.csv"
        'タイトルを設定する
        Fdlg.Title = "保存先を指定して下さい。"
        '初期表示するフォルダを指定する
        Fdlg.InitialDirectory = clsUtil.GetDesktopDir() & "\"
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        ' CheckFileExists False lets the user type a new file name.
        Fdlg.RestoreDirectory = True
        Fdlg.CheckFileExists = False
        'ダイアログボックスを表示する
        If Fdlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'OKボタンが押されたとき
            StrFileName3 = Fdlg.FileName

            'ファイル内容格納用変数
            Dim strBuf As New System.Text.StringBuilder

            '取得リスト
            'ヘッダー取得用
            Dim KmkList As List(Of Integer)
            Dim KmkIndex As Integer
            Dim IndexCount As Integer

            '評定取得用
            Dim KaIndexCount As Integer


            Dim jd As JD_AYUMI_HYOTEI
            Dim jdSido As JD_SIDO_HYOTEI

            ' Each preamble line is padded with six commas so that it has seven fields, like the
            ' header and data rows. The note text uses 、 rather than a comma, so it stays in one
            ' field.
            strBuf.Append("＊＊評価は半角のABC、評定は半角の321で入力してください,,,,,," & vbCrLf)
            strBuf.Append("＊＊評価の「評価なし」（ブラウザではバックスラッシュで表示）は半角の/（スラッシュ）で入力してください。（またこの注釈部分の上３行は削除しないでください）,,,,,," & vbCrLf)
            strBuf.Append(",,,,,," & vbCrLf)

            '1.観点名称出力
            Select Case _ExecMode
                Case 起動モード.通知表
                    'まず、学習様子用で該当の観点をとってくる
                    Dim tyumon() As Object = New Object(5) {"", "", "", "", "", ""}

                    'リストの初期化
                    KmkList = New List(Of Integer)
                    '学習様子をとってくる
                    For Each key As TC_GAKUSYU_YOSU_SAVE In
                            C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(G_Gaki,
                                                                   CInt(SubjectCd))

                        ' Only viewpoints with HyojiFlg 1 are kept, in the order FindList returns
                        ' them. The same KmkList drives both the header and every student row,
                        ' which keeps the columns aligned.
                        If key.HyojiFlg = 1 Then
                            KmkList.Add(key.KantenCd)
                        End If
                    Next

                    '表示されている上位6件を取得する
                    KmkIndex = 0
                    For Each row As Integer In KmkList
                        If KmkIndex >= 6 Then
                            Exit For
                        End If

                        Dim rstLink As TC_GAKUSYU_YOSU_SAVE

                        rstLink = C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindData(G_Gaki, CInt(SubjectCd), row)
                        ' Setting S21 chooses the header text: "1" or any unknown value uses the
                        ' viewpoint name, and "2" uses Komoku.
                        Select Case _TC_PRINT_DEFAULT_AYUMI.S21
                            Case "1"
                                tyumon(KmkIndex) = rstLink.KantenNm
                            Case "2"
                                tyumon(KmkIndex) = rstLink.Komoku
                            Case Else
                                tyumon(KmkIndex) = rstLink.KantenNm
                        End Select

                        KmkIndex = KmkIndex + 1
                    Next
                    strBuf.Append("出席番号," & tyumon(0) & "," &
                                  "" & tyumon(1) & "," &
                                  "" & tyumon(2) & "," &
                                  "" & tyumon(3) & "," &
                                  "評定," &
                                  "出席番号" & vbCrLf)



                    '2.生徒データ出力
                    'リストの初期化
                    '出力順位
                    IndexCount = -1
                    'データ件数
                    KaIndexCount = 0

                    ' IndexCount is the 0-based position among the students not skipped.
                    ' KaIndexCount counts the rows written and also indexes into
                    ' SelectedIndexesList.
                    IndexCount = -1
                    KaIndexCount = 0

                    For Each key As JD_BASE In
                            C_CL.L_JD_BASE.FindList(G_ClassId)

                        ' A skipped transferred-out student does not advance IndexCount, so
                        ' selection positions count only the remaining students.
                        If chkTenFlg.Checked = True AndAlso key.TenFlg = 1 Then
                            'チェックがはいっていて、転出者の場合何もしない
                            Continue For
                        End If

                        '転出者以外の場合
                        IndexCount = IndexCount + 1

                        If _JidoSelect Then
                            ' The selected positions are matched in order, so SelectedIndexesList
                            ' must be ascending. For example, with {1,3} the student at position 0
                            ' is skipped, position 1 is written, position 2 is skipped and
                            ' position 3 matches entry 1; KaIndexCount then reaches 2 and the loop
                            ' ends.
                            If IndexCount <> SelectedIndexesList(KaIndexCount) Then
                                Continue For
                            End If
                        End If

                        ' The blanks remain for viewpoints beyond the end of KmkList, so a subject
                        ' with two viewpoints gives two empty columns.
                        Dim tehai() As String = New String(5) {"", "", "", "",
                                                               "", ""}

                        Dim mimenix As JD_AYUMI_HYOKA
                        KmkIndex = 0
                        For Each row As Integer In KmkList
                            If KmkIndex >= 6 Then
                                Exit For
                            End If

                            mimenix = C_CL.L_JD_AYUMI_HYOKA.FindData(key.JidoId, G_Gaki,
                                                                      CInt(SubjectCd),
                                                                      row)
                            ' The stored mark is converted to its CSV text by PrintHyoka, using
                            ' the same viewpoint codes in the same order as the header.
                            tehai(KmkIndex) = PrintHyoka(mimenix.Hyoka)

                            KmkIndex = KmkIndex + 1
                        Next

                        ' The hyotei is passed through gfncEmptyCnvInt before PrintHyotei formats
                        ' it.
                        jd = C_CL.L_JD_AYUMI_HYOTEI.FindData(key.JidoId, G_Gaki, CInt(SubjectCd))

                        ' The attendance number is written at both ends of the row, giving seven
                        ' fields that match the header columns.
                        strBuf.Append("" &
                                      clsUtil.gfncEmptyCnvInt(key.MeiboNo) &
                                      "," & tehai(0) &
                                      "," & tehai(1) &
                                      "," & tehai(2) &
                                      "," & tehai(3) &
                                      "," & PrintHyotei(clsUtil.gfncEmptyCnvInt(jd.Hyotei)) &
                                      "," & clsUtil.gfncEmptyCnvInt(key.MeiboNo) &
                                      vbCrLf)

                        '学習様子用途中連番
                        KaIndexCount = KaIndexCount + 1

                        If _JidoSelect Then
                            ' Stops reading further students as soon as every selected position
                            ' has been written.
                            If KaIndexCount >= SelectedIndexesList.Count Then Exit For
                        End If

                    Next

                    'ファイル内容をすべて出力する
                    Dim sw As New System.IO.StreamWriter(
                        StrFileName3,
                        False,
                        System.Text.Encoding.GetEncoding(932))
                    ' Finally closes the writer even if Write throws. The False argument
                    ' overwrites any existing file instead of appending to it.
                    Try
                        sw.Write(strBuf.ToString)
                    Finally
                        '閉じる
                        sw.Close()
                    End Try

                    ' The completion message is shown only after the file has been written and
                    ' closed.
                    clsMsg.ShowMessage(Me, clsMsg.メッセージID.CSV出力完了)

                ' In this mode every viewpoint returned by GetKantenRyoiki is used, capped at six,
                ' with no HyojiFlg filter and no S21 choice of header text.
                Case 起動モード.指導要録

                    Dim tyumon() As Object = New Object(5) {"", "", "", "", "", ""}

                    KmkIndex = 0
                    For Each row2 As SY_KANTEN In
                            G_SY.L_SY_KANTEN.GetKantenRyoiki(CInt(SubjectCd), False)
                        If KmkIndex >= 6 Then
                            Exit For
                        End If

                        ' The header uses KantenSeiNmKoumu rather than the name chosen by S21 in
                        ' the other mode.
                        tyumon(KmkIndex) = row2.KantenSeiNmKoumu

                        KmkIndex = KmkIndex + 1
                    Next

                    strBuf.Append("出席番号," & tyumon(0) & "," &
                                  "" & tyumon(1) & "," &
                                  "" & tyumon(2) & "," &
                                  "" & tyumon(3) & "," &
                                  "評定," &
                                  "出席番号" & vbCrLf)

                    'リストの初期化
                    '出力順位
                    IndexCount = -1

                    'データ件数
                    KaIndexCount = 0
                    '
                    IndexCount = -1
                    ' The counters and the selection matching work exactly as in the 通知表 branch.
                    KaIndexCount = 0

                    For Each key As JD_BASE In
                            C_CL.L_JD_BASE.FindList(G_ClassId)

                        If chkTenFlg.Checked = True AndAlso key.TenFlg = 1 Then
                            'チェックがはいっていて、転出者の場合何もしない
                            Continue For
                        End If

                        '転出者以外の場合
                        IndexCount = IndexCount + 1

                        If _JidoSelect Then
                            If IndexCount <> SelectedIndexesList(KaIndexCount) Then
                                Continue For
                            End If
                        End If

                        Dim tehai() As String = New String(5) {"", "", "", "",
                                                               "", ""}

                        Dim sido As JD_SIDO_HYOKA
                        KmkIndex = 0
                        ' The viewpoint list is fetched again for each student, and the columns
                        ' line up with the header only because both calls return the same order.
                        For Each row2 As SY_KANTEN In
                                G_SY.L_SY_KANTEN.GetKantenRyoiki(CInt(SubjectCd), False)
                            If KmkIndex >= 6 Then
                                Exit For
                            End If

                            ' Marks here are keyed by PKantenCd from the master row, not by a
                            ' learning-aspect KantenCd.
                            sido = C_CL.L_JD_SIDO_HYOKA.FindData(key.JidoId, G_Gaki,
                                                                 CInt(SubjectCd),
                                                                 row2.PKantenCd)
                            tehai(KmkIndex) = PrintHyoka(sido.Hyoka)

                            KmkIndex = KmkIndex + 1
                        Next

                        ' The hyotei comes from the guidance-record list and is formatted the same
                        ' way as in the other branch.
                        jdSido = C_CL.L_JD_SIDO_HYOTEI.FindData(key.JidoId, G_Gaki, CInt(SubjectCd))

                        strBuf.Append("" &
                                      clsUtil.gfncEmptyCnvInt(key.MeiboNo) &
                                      "," & tehai(0) &
                                      "," & tehai(1) &
                                      "," & tehai(2) &
                                      "," & tehai(3) &
                                      "," & PrintHyotei(clsUtil.gfncEmptyCnvInt(jdSido.Hyotei)) &
                                      "," & clsUtil.gfncEmptyCnvInt(key.MeiboNo) &
                                      vbCrLf)

                        '学習様子用途中連番
                        KaIndexCount = KaIndexCount + 1

                        If _JidoSelect Then
                            If KaIndexCount >= SelectedIndexesList.Count Then Exit For
                        End If

                    Next

                    'ファイル内容をすべて出力する
                    Dim sw As New System.IO.StreamWriter(
                        StrFileName3,
                        False,
                        System.Text.Encoding.GetEncoding(932))
                    ' Same write and close as the 通知表 branch: the file is overwritten in code page
                    ' 932.
                    Try
                        sw.Write(strBuf.ToString)
                    Finally
                        '閉じる
                        sw.Close()
                    End Try

                    clsMsg.ShowMessage(Me, clsMsg.メッセージID.CSV出力完了)


            End Select
        End If

        ' The dialog is disposed on both the OK path and the cancel path.
        Fdlg.Dispose()

    End Sub

#End Region

End Class
