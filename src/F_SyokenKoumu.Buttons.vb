' A partial form class that pastes text from other sources into per-student records for the
' current term, and also runs list output, printing, Excel read/write and the companion windows.
' The paste handlers share one flow: close the classification window, call SetJD_INFO, take
' options from a modal dialog, then for the chosen students read and combine values with
' PasteJidoInfo, store them through C_CL.L_JD_INFO.SetData, and reload the grid with ProcSearch.
' Column 1 of each grid row carries the student ID in its Tag, and rows are scanned from 1, so row
' 0 is never treated as a student. The 道徳 window is kept as a single modeless instance whose
' selected student is synced both ways with the grid's active row.
Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

#Region "内部変数"

#End Region

#Region "プロパティ"

#End Region

#Region "貼り付け処理"

    ''' <summary>学習活動(児童)貼付ボタンクリック
    ''' </summary>
    ''' <remarks>各学習活動(児童)の情報を一括貼り付け</remarks>
    Private Sub btnPasteAyumi_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnPasteAyumi.Click


        '「時短入力」が?
        If chkDisp.Checked Then Exit Sub

        ' The student classification window is closed before pasting, but the field is not set to
        ' Nothing here, unlike in the 道徳の歩み handler.
        If _JidoBunrei IsNot Nothing Then _JidoBunrei.Close()

        ' SetJD_INFO runs before any record is read through C_CL, the same order every paste and
        ' output handler in this class follows.
        SetJD_INFO()

        ' Only this paste handler applies the print defaults; the term paste and the other
        ' handlers skip this step.
        Call SetTC_PRINT_DEFAULT()

        Dim ans As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim S_児童 As PRJ_Sido.F_PasteOption.児童 = Nothing
        Dim S_所見 As PRJ_Sido.F_PasteOption.所見 = Nothing

        ' The Using block disposes the option dialog only after the whole paste loop has run, so
        ' f.Syoken and the P_ flags stay readable inside the loop.
        Using f As New F_PasteOption
            f.ExecMode = F_PasteOption.起動モード.通知表評価の貼り付け
            f.DataType = DataType()
            ans = f.ShowDialog(Me)

            If ans = Windows.Forms.DialogResult.OK Then
                S_児童 = f.Jido
                S_所見 = f.Syoken

                ' Undo and redo history is cleared before any record changes, because these writes
                ' go to the data layer and not through grid edits that could be undone.
                Call ClearUndoRedo()

                ' The active row's column-1 Tag gives the student ID, which is used only when the
                ' dialog did not choose 全員.
                Dim targetJidoId As String = Me.FpSpread1_Sheet1.Cells(Me.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()

                For Each jd_base As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)

                    ' With 全員 every student of the current class is processed; otherwise every
                    ' student except the one on the active row is skipped.
                    If S_児童 <> PRJ_Sido.F_PasteOption.児童.全員 AndAlso jd_base.JidoId <> targetJidoId Then
                        Continue For
                    End If

                    Dim jd_ayumi_jido As ComClass.JD_AYUMI_JIDO = C_CL.L_JD_AYUMI_JIDO.FindData(jd_base.JidoId, ComShare.GL.clsGlobal.G_Gaki)
                    ' An empty JidoId on the looked-up ayumi record is treated as no record for
                    ' this student and term, so nothing is pasted for them.
                    If String.IsNullOrEmpty(jd_ayumi_jido.JidoId) Then Continue For
                    Dim jd_info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(ComShare.GL.clsGlobal.G_Gaki, jd_base.JidoId)
                    ' The key fields are set explicitly so that SetData stores the record under
                    ' this student and the current term, even when FindData returned a record with
                    ' empty keys.
                    jd_info.JidoId = jd_base.JidoId
                    jd_info.Gaki = ComShare.GL.clsGlobal.G_Gaki

                    ' The grid's data type picks which target fields get written; any type not
                    ' listed here changes nothing, but SetData still saves the record.
                    Select Case DataType
                        Case データ種別.総合所見
                            '総合所見
                            Select Case f.Syoken
                                Case PRJ_Sido.F_PasteOption.所見.総合所見
                                    ' Which source feeds Syoken depends on the dialog's choice:
                                    ' 総合所見 uses the ayumi Syoken, 活動のようす uses TSyoken from the
                                    ' target record itself, and 学習所見 uses the ayumi GSyoken.
                                    jd_info.Syoken = PasteJidoInfo(jd_info.Syoken, jd_ayumi_jido.Syoken, String.Empty, String.Empty)
                                Case PRJ_Sido.F_PasteOption.所見.活動のようす
                                    jd_info.Syoken = PasteJidoInfo(jd_info.Syoken, jd_info.TSyoken, String.Empty, String.Empty)
                                Case PRJ_Sido.F_PasteOption.所見.学習所見
                                    jd_info.Syoken = PasteJidoInfo(jd_info.Syoken, jd_ayumi_jido.GSyoken, String.Empty, String.Empty)
                            End Select
                        Case データ種別.総合的な学習の記録
                            '総合的な学習の記録
                            If f.P_学習活動 Then
                                ' Each of the three integrated-study fields is pasted only if its
                                ' checkbox flag was set in the dialog, so any combination of them
                                ' can be applied in a single pass.
                                jd_info.SGnaiyo = PasteJidoInfo(jd_info.SGnaiyo, jd_ayumi_jido.Sougou, String.Empty, String.Empty)
                            End If
                            If f.P_観点 Then
                                jd_info.SKanten = PasteJidoInfo(jd_info.SKanten, jd_ayumi_jido.SKanten, String.Empty, String.Empty)
                            End If
                            If f.P_評価 Then
                                jd_info.SHyouka = PasteJidoInfo(jd_info.SHyouka, jd_ayumi_jido.SHyouka, String.Empty, String.Empty)
                            End If
                        Case データ種別.外国語活動
                            '外国語活動
                            If rdbGaiInput1.Checked Then
                                ' 観点
                                If f.P_３観点形式 Then
                                    ' When rdbGaiInput1 is checked and the source uses three
                                    ' viewpoints, the activity, viewpoint and evaluation texts go
                                    ' to their three separate fields; a single-text source only
                                    ' fills GHyouka.
                                    jd_info.GKatsudo = PasteJidoInfo(jd_info.GKatsudo, jd_ayumi_jido.Language, String.Empty, String.Empty)
                                    jd_info.GKanten = PasteJidoInfo(jd_info.GKanten, jd_ayumi_jido.LKanten, String.Empty, String.Empty)
                                    jd_info.GHyouka = PasteJidoInfo(jd_info.GHyouka, jd_ayumi_jido.LHyouka, String.Empty, String.Empty)
                                Else
                                    jd_info.GHyouka = PasteJidoInfo(jd_info.GHyouka, jd_ayumi_jido.LSyoken, String.Empty, String.Empty)
                                End If
                            Else
                                ' 所見
                                If f.P_３観点形式 Then
                                    ' In the observation layout, the three viewpoint sources are
                                    ' passed together as a single PasteJidoInfo call, so they all
                                    ' end up in the one GSyoken field.
                                    jd_info.GSyoken = PasteJidoInfo(jd_info.GSyoken, jd_ayumi_jido.Language, jd_ayumi_jido.LKanten, jd_ayumi_jido.LHyouka)
                                Else
                                    jd_info.GSyoken = PasteJidoInfo(jd_info.GSyoken, jd_ayumi_jido.LSyoken, String.Empty, String.Empty)
                                End If
                            End If
                        Case データ種別.道徳
                            '道徳
                            jd_info.DotokuSyoken = PasteJidoInfo(jd_info.DotokuSyoken, jd_ayumi_jido.DotokuSyoken, String.Empty, String.Empty)
                    End Select

                    ' Each student's record is stored as soon as it is built, while the grid is
                    ' reloaded from the database only once, after the whole loop has finished.
                    C_CL.L_JD_INFO.SetData(jd_info)

                Next

                'データベースから再表示する。
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)

            End If

        End Using

    End Sub

    '学期評価の貼り付け
    Private Sub btnGakiPaste_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnGakiPaste.Click

        '「時短入力」が?
        If chkDisp.Checked Then Exit Sub

        ' The term paste follows the same setup order as the ayumi paste, but it never calls
        ' SetTC_PRINT_DEFAULT.
        If _JidoBunrei IsNot Nothing Then _JidoBunrei.Close()

        SetJD_INFO()

        Dim ans As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim S_児童 As PRJ_Sido.F_PasteOption.児童 = Nothing

        Using f As New F_PasteOption
            '処理モードに学期評価貼付処理を呼び出す
            f.ExecMode = F_PasteOption.起動モード.学期評価の貼り付け
            f.DataType = DataType()
            ans = f.ShowDialog(Me)

            If ans = Windows.Forms.DialogResult.OK Then
                S_児童 = f.Jido

                Call ClearUndoRedo()

                ' This is the same student filter as in the ayumi paste: without 全員, only the
                ' active row's student is handled.
                Dim targetJidoId As String = Me.FpSpread1_Sheet1.Cells(Me.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()

                For Each jd_base As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)

                    If S_児童 <> PRJ_Sido.F_PasteOption.児童.全員 AndAlso jd_base.JidoId <> targetJidoId Then
                        Continue For
                    End If

                    ' Terms 1 to 3 are each used as a source, and terms without a stored record
                    ' are skipped. Because the current-term record is re-read and saved on every
                    ' pass, the later terms paste onto the earlier results; with G_Gaki = 3 the
                    ' target gets term 1, then term 2, then its own term-3 text.
                    For Gaki As Integer = 1 To 3

                        Dim jd_ana As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(Gaki, jd_base.JidoId)
                        If String.IsNullOrEmpty(jd_ana.JidoId) Then Continue For
                        Dim jd_info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(ComShare.GL.clsGlobal.G_Gaki, jd_base.JidoId)
                        jd_info.JidoId = jd_base.JidoId
                        jd_info.Gaki = ComShare.GL.clsGlobal.G_Gaki

                        Select Case DataType
                            Case データ種別.総合所見
                                jd_info.Syoken = PasteJidoInfo(jd_info.Syoken, jd_ana.Syoken, String.Empty, String.Empty)
                            Case データ種別.総合的な学習の記録
                                If f.P_学習活動 Then
                                    jd_info.SGnaiyo = PasteJidoInfo(jd_info.SGnaiyo, jd_ana.SGnaiyo, String.Empty, String.Empty)
                                End If
                                If f.P_観点 Then
                                    jd_info.SKanten = PasteJidoInfo(jd_info.SKanten, jd_ana.SKanten, String.Empty, String.Empty)
                                End If
                                If f.P_評価 Then
                                    jd_info.SHyouka = PasteJidoInfo(jd_info.SHyouka, jd_ana.SHyouka, String.Empty, String.Empty)
                                End If
                            Case データ種別.外国語活動
                                ' This branch decides the layout with GetGaikokugoType, whereas
                                ' the ayumi paste checks rdbGaiInput1 instead.
                                If GetGaikokugoType() = EnumGaikokugoType.観点 Then
                                    jd_info.GKatsudo = PasteJidoInfo(jd_info.GKatsudo, jd_ana.GKatsudo, String.Empty, String.Empty)
                                    jd_info.GKanten = PasteJidoInfo(jd_info.GKanten, jd_ana.GKanten, String.Empty, String.Empty)
                                    jd_info.GHyouka = PasteJidoInfo(jd_info.GHyouka, jd_ana.GHyouka, String.Empty, String.Empty)
                                Else
                                    jd_info.GSyoken = PasteJidoInfo(jd_info.GSyoken, jd_ana.GSyoken, String.Empty, String.Empty)
                                End If
                            Case データ種別.道徳
                                jd_info.DotokuSyoken = PasteJidoInfo(jd_info.DotokuSyoken, jd_ana.DotokuSyoken, String.Empty, String.Empty)
                        End Select

                        C_CL.L_JD_INFO.SetData(jd_info)

                    Next

                Next

                'データベースから再表示する。
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)

            End If

        End Using
    End Sub

    '通知表貼り付け
    Private Sub btnPasteNote_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnPasteNote.Click

        '「時短入力」が?
        If chkDisp.Checked Then Exit Sub

        If _JidoBunrei IsNot Nothing Then _JidoBunrei.Close()

        ' When _DISP1 is False, pasting only proceeds if the active column belongs to the current
        ' term; otherwise the handler returns without doing anything. A G_Gaki value outside 1 to
        ' 3 matches no case, so it passes through to the paste.
        If Not _DISP1 Then
            If DataType = データ種別.外国語活動 Then
                '外国語活動
                Select Case ComShare.GL.clsGlobal.G_Gaki
                    Case 1
                        If FpSpread1.ActiveSheet.ActiveColumnIndex <> GetGaikokugoCol(EnumGaikokugoCol.所見１学期) Then
                            Exit Sub
                        End If
                    Case 2
                        If FpSpread1.ActiveSheet.ActiveColumnIndex <> GetGaikokugoCol(EnumGaikokugoCol.所見２学期) Then
                            Exit Sub
                        End If
                    Case 3
                        If FpSpread1.ActiveSheet.ActiveColumnIndex <> GetGaikokugoCol(EnumGaikokugoCol.所見３学期) Then
                            Exit Sub
                        End If
                End Select
            Else
                Select Case ComShare.GL.clsGlobal.G_Gaki
                    Case 1
                        ' For data types other than 外国語活動 the term columns are fixed: term 1 is
                        ' column 2, term 2 is column 3, and term 3 is column 4.
                        If FpSpread1.ActiveSheet.ActiveColumnIndex <> 2 Then
                            Exit Sub
                        End If
                    Case 2
                        If FpSpread1.ActiveSheet.ActiveColumnIndex <> 3 Then
                            Exit Sub
                        End If
                    Case 3
                        If FpSpread1.ActiveSheet.ActiveColumnIndex <> 4 Then
                            Exit Sub
                        End If
                End Select
            End If
        End If

        SetJD_INFO()

        Try
            ' The paste flag is cleared before the dialog opens.
            _MimamoriPasteFlg = False
            If _MimamoriNote Is Nothing Then
                _MimamoriNote = New PRJ_MimamoriNote.F_Class
            End If

            ' The student of the active row is passed to the note window, along with the current
            ' class.
            Dim JidoId As String = Me.FpSpread1_Sheet1.Cells(Me.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()

            With _MimamoriNote
                .P_DB = ComDB.DBGlobal.G_DB
                .P_TC_INFO = ComDB.DBGlobal.G_TC.D_TC_INFO
                .起動モード = PRJ_MimamoriNote.F_Class.起動モード種類.得点貼り付け
                .P_ClassId = ComShare.GL.clsGlobal.G_ClassId
                .P_JidoId = JidoId
                .ShowDialog(Me)
            End With
        Finally
            ' The note window is disposed and set to Nothing in Finally, so every click builds a
            ' new instance, even if showing the dialog throws.
            If _MimamoriNote IsNot Nothing Then
                _MimamoriNote.Dispose()
                _MimamoriNote = Nothing
            End If
        End Try

    End Sub

    '語尾変換
    Private Sub btnPasteEndWordChanged_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWordChange.Click

        '「時短入力」が?
        If chkDisp.Checked Then Exit Sub

        If _JidoBunrei IsNot Nothing Then _JidoBunrei.Close()

        SetJD_INFO()

        Dim ans As DialogResult = Windows.Forms.DialogResult.Cancel

        Using f As New PRJ_Sido.F_EndWordChangedSettei
            ' Modes other than 通知表 and 指導要録 leave kidoMode at the dialog's default value.
            If _ExecMode = 起動モード.通知表 Then
                f.kidoMode = PRJ_Sido.F_EndWordChangedSettei.Mode.通知表
            ElseIf _ExecMode = 起動モード.指導要録 Then
                f.kidoMode = PRJ_Sido.F_EndWordChangedSettei.Mode.指導要録
            End If

            ans = f.ShowDialog(Me)

            If ans = Windows.Forms.DialogResult.OK Then
                Select Case DataType
                    Case データ種別.総合的な学習の記録
                        ' With _DISP1 set, the active column picks the integrated-study item:
                        ' column 5 gives item1, 6 gives item2, and 7 gives item3. Any other column
                        ' leaves ItemType at its previous value. Without _DISP1, item3 is always
                        ' used.
                        If _DISP1 Then
                            Select Case Me.FpSpread1_Sheet1.ActiveColumnIndex
                                Case 5
                                    ItemType = CInt(F_KoumuAyumi.総合items.item1)
                                Case 6
                                    ItemType = CInt(F_KoumuAyumi.総合items.item2)
                                Case 7
                                    ItemType = CInt(F_KoumuAyumi.総合items.item3)
                            End Select
                        Else
                            ItemType = CInt(F_KoumuAyumi.総合items.item3)
                        End If
                    Case データ種別.外国語活動
                        ' For the viewpoint layouts, the active column is compared against the
                        ' three viewpoint columns; any other layout always targets 総合所見.
                        If GetGaikokugoType() = EnumGaikokugoType.観点 OrElse GetGaikokugoType() = EnumGaikokugoType.観点補助簿 Then
                            Select Case Me.FpSpread1_Sheet1.ActiveColumnIndex
                                Case GetGaikokugoCol(EnumGaikokugoCol.観点１)
                                    ItemType = CInt(F_KoumuAyumi.外国語items.item1)
                                Case GetGaikokugoCol(EnumGaikokugoCol.観点２)
                                    ItemType = CInt(F_KoumuAyumi.外国語items.item2)
                                Case GetGaikokugoCol(EnumGaikokugoCol.観点３)
                                    ItemType = CInt(F_KoumuAyumi.外国語items.item3)
                            End Select
                        Else
                            ItemType = CInt(F_KoumuAyumi.外国語items.総合所見)
                        End If
                End Select

                ' The factory picks the writer from _ExecMode and is given this form, which likely
                ' supplies context such as ItemType; the conversion settings come from the dialog
                ' passed to wordChanged.
                Dim writeData As absPasteDao = PRJ_KoumuRenkei.ChangeWordFactory.getCreator(_ExecMode, Me)
                writeData.wordChanged(f)

                'データベースから再表示する。
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)
            End If
        End Using

    End Sub

#End Region

#Region "一覧処理"

    ''' <summary>
    ''' 一覧出力処理ボタンクリック
    ''' </summary>
    ''' <remarks>Excel出力処理</remarks>
    Private Sub btnExcelIchiran_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnExcelIchiran.Click

        Dim ans As DialogResult = Windows.Forms.DialogResult.Cancel

        ' The ComKenin dialog is disposed before output begins, so only its result is kept. In
        ' 指導要録 mode it prints by grade, and in every other mode by student.
        Using f As New ComDialog.ComKenin
            f.ExecMode = ComDialog.ComKenin.起動モード.コンボ編集
            If _ExecMode = 起動モード.指導要録 Then
                f.PrintMode = ComDialog.ComKenin.印刷モード.学年
            Else
                f.PrintMode = ComDialog.ComKenin.印刷モード.児童単位
            End If
            ans = f.ShowDialog(Me)
        End Using

        If ans = Windows.Forms.DialogResult.OK Then

            SetJD_INFO()

            ' Output only happens after the dialog returns OK, and SetJD_INFO is called first.
            Call ProcExcelIchiran(True)

        End If

    End Sub

    ''' <summary>
    ''' 印刷処理ボタンクリック
    ''' </summary>
    ''' <remarks>一覧印刷処理</remarks>
    Private Sub btnPrintIchiran_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnPrintIchiran.Click

        Dim ans As DialogResult = Windows.Forms.DialogResult.Cancel

        ' This matches the Excel list handler, but opens the dialog in 処理選択 mode and then calls
        ' ProcPrint.
        Using f As New ComDialog.ComKenin
            f.ExecMode = ComDialog.ComKenin.起動モード.処理選択
            If _ExecMode = 起動モード.指導要録 Then
                f.PrintMode = ComDialog.ComKenin.印刷モード.学年
            Else
                f.PrintMode = ComDialog.ComKenin.印刷モード.児童単位
            End If
            ans = f.ShowDialog(Me)
        End Using

        If ans = Windows.Forms.DialogResult.OK Then

            SetJD_INFO()

            Call ProcPrint()

        End If

    End Sub

    ''' <summary>
    ''' 道徳の歩み
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDotokuAyumii_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDotokuAyumi.Click

        ' The classification window is closed and also released here, so a later check sees no
        ' window.
        If _JidoBunrei IsNot Nothing Then
            _JidoBunrei.Close()
            _JidoBunrei = Nothing
        End If

        ' Only one 道徳の歩み window exists at a time. A second click restores it if minimized rather
        ' than opening another.
        If _DotokuAyumi IsNot Nothing Then
            If _DotokuAyumi.WindowState = FormWindowState.Minimized Then
                _DotokuAyumi.WindowState = FormWindowState.Normal
            End If
        Else
            '児童に変更があったときに対応する
            Dim targetJidoId As String = Me.FpSpread1_Sheet1.Cells(Me.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()

            ' The window is shown modeless with this form as owner, starting on the active row's
            ' student.
            _DotokuAyumi = New PRJ_DotokuInput.F_DotokuAyumi
            _DotokuAyumi.P_JidoId = targetJidoId
            _DotokuAyumi.Show(Me)
        End If

    End Sub
    ''' <summary>
    ''' Disposing and clearing the field on close lets the next button click create a fresh window.
    ''' </summary>
    Private Sub DotokuAyumi_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles _DotokuAyumi.FormClosed

        _DotokuAyumi.Dispose()
        _DotokuAyumi = Nothing

    End Sub
    Private Sub DotokuAyumi_SelectedChangedJido(ByVal prmJidoId As String) Handles _DotokuAyumi.SelectedChangedJido

        ' The grid is scanned for the student chosen in the 道徳 window, and the active cell moves
        ' to that row while keeping the current column. If no row matches, the selection stays
        ' where it was.
        For row As Integer = 1 To Me.FpSpread1_Sheet1.RowCount - 1
            Dim jidoId As String = Me.FpSpread1_Sheet1.Cells(row, 1).Tag.ToString()
            If jidoId = prmJidoId Then
                'データが見つかれば処理を中断
                Me.FpSpread1.CustomSetActiveCell(row, Me.FpSpread1_Sheet1.ActiveColumnIndex, True)
                Exit Sub
            End If
        Next

    End Sub


#End Region

#Region "OverRide"

    ''' <summary>
    ''' 所見ボタンクリック時
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnSyokenButton()

        ' ProcExecute acts as a gate; when it returns False, the list is not shown.
        If Not ProcExecute() Then Exit Sub

        Dim blnMimamori As Boolean = False
        ' Only 通知表 mode allows the mimamori list.
        If _ExecMode = 起動モード.通知表 Then
            'ミマモリ一覧が使用可
            blnMimamori = True
        End If

        Call F_KoumuAyumiL.所見一覧(Me, blnMimamori, C_TCN, C_CL)

    End Sub

    Private Sub btnExcelRW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExcelRW.Click

        If Not ProcExecute() Then Exit Sub

        Using rwSelect As New PRJ_ExcelReadWrite.F_ReadWriteSelect
            With rwSelect
                '教務歩み 通知表
                If _ExecMode = 起動モード.通知表 Then
                    .P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.教務通知表
                Else
                    .P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.教務指導要録
                End If

                .P_TCN = C_TCN
                .P_CL = C_CL
                .P_Gaki = ComShare.GL.clsGlobal.G_Gaki

                ' The grid is reloaded and undo history cleared only when the dialog returns OK
                ' and also reports P_Result as True.
                If .ShowDialog(Me) = DialogResult.OK Then
                    If .P_Result Then
                        '取消、やり直しクリア
                        Call AllClearUndoRedo()
                        '再表示する
                        ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)
                    End If
                End If
            End With
        End Using

    End Sub

#End Region

#Region "道徳の歩み対応"

    ''' <summary>
    ''' 設定行が変わったとき（離した時)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub xxx() Handles FpSpread1.Enter

        ' In 道徳 mode, an open 道徳の歩み window is pointed at the active row's student whenever the
        ' grid gains focus.
        If DataType = データ種別.道徳 Then
            If _DotokuAyumi IsNot Nothing Then
                Dim targetJidoId As String = Me.FpSpread1_Sheet1.Cells(Me.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()
                _DotokuAyumi.ChangedJido(targetJidoId)
            End If
        End If

    End Sub

    ''' <summary>
    ''' ｾﾙの状態が変わったとき
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub yyy() Handles FpSpread1.EnterCell

        ' EnterCell repeats the 道徳 sync on each cell move, then refreshes the classification
        ' window, if one is open.
        If DataType = データ種別.道徳 Then
            '道徳の歩み
            If _DotokuAyumi IsNot Nothing Then
                Dim targetJidoId As String = Me.FpSpread1_Sheet1.Cells(Me.FpSpread1_Sheet1.ActiveRowIndex, 1).Tag.ToString()
                _DotokuAyumi.ChangedJido(targetJidoId)
            End If
        End If

        '児童分類選択画面
        If _JidoBunrei IsNot Nothing Then
            ' An empty classification code leaves the classification list unchanged.
            Dim Bunrei As String = GetBunreiKubun()
            If String.IsNullOrEmpty(Bunrei) Then Exit Sub
            ' The code is read as two 2-digit numbers, so "0102" gives L_Bunrei 1 and M_Bunrei 2;
            ' it must contain at least four digit characters.
            Dim L_Bunrei As Integer = CType(Bunrei.Substring(0, 2), Integer)
            Dim M_Bunrei As Integer = CType(Bunrei.Substring(2, 2), Integer)
            _JidoBunrei.RefreshList(L_Bunrei, M_Bunrei)
        End If

    End Sub
#End Region

#Region "見出し位置設定"

    ''' <summary>
    ''' ｾﾙ編集状態時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_EditModeOn( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles FpSpread1.EditModeOn

        ' The guide display is refreshed as soon as a cell enters edit mode.
        Call SetMeyasu()

    End Sub

    ''' <summary>
    ''' ｾﾙ編集状態内容変更時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_EditChange( _
                ByVal sender As System.Object, _
                ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.EditChange

        ' While _LoadFlag is set, edit-change events skip the guide refresh.
        If _LoadFlag Then Exit Sub

        Call SetMeyasu()

    End Sub

    ''' <summary>
    ''' ｾﾙ退避状態の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_Leave( _
                ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles FpSpread1.Leave

        ' The guide display is cleared when focus leaves the grid.
        Call SetMeyasuClear()

    End Sub

#End Region

#Region "貼付時検査イベント"

    ''' <summary>貼付時検査
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_PasteEnabledCheck(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs)

        '読み取り専用セルにはキャンセル
        If TypeOf FpSpread1_Sheet1.Cells(e.PasteRow, e.PasteCol).CellType Is ComSpread.CustomTextCellType Then
            ' Pasting into a custom text cell whose ReadOnly is set is cancelled; other cell types
            ' are never blocked here.
            If CType(CType(FpSpread1_Sheet1.Cells(e.PasteRow, e.PasteCol).CellType, ComSpread.CustomTextCellType), FarPoint.Win.Spread.CellType.EditBaseCellType).ReadOnly Then
                e.Cancel = True
            End If
        End If

    End Sub

#End Region

#Region "右クリック制御"

    ''' <summary>
    ''' 右クリック前処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FpSpread1_Sheet1_CellRightClickBefore(ByVal e As ComSpread.ContextMenuOpenEventArg) Handles FpSpread1.CustomContextMenuOpen

        '「時短入力」が?
        If chkDisp.Checked Then Exit Sub

        Dim objTypeText As FarPoint.Win.Spread.CellType.TextCellType
        Dim Item As ToolStripItem = Nothing

        ' The 全員に貼り付け item is only offered in 通知表 and 指導要録 modes.
        If _ExecMode = 起動モード.通知表 OrElse _ExecMode = 起動モード.指導要録 Then

            Dim AllPasteMenu As Boolean = False

            ' The existing menu is searched by caption so the item is only added once, even though
            ' this handler runs on every right-click.
            For Each Item In e.ContextMenu.Items
                'すでに追加されていないかチェック
                If Item.Text = "全員に貼り付け" Then
                    AllPasteMenu = True
                    Exit For
                End If

            Next

            If Not AllPasteMenu Then
                '全員に貼り付けメニュー追加
                Item = e.ContextMenu.Items.Add("全員に貼り付け", Nothing, AddressOf AllPaste)
            End If

            ' Item is the loop variable itself, so after Exit For it still holds the existing menu
            ' item; otherwise it holds the newly added one. Either way the item gets enabled.
            Item.Enabled = True

        End If

        ' Every item is shown again first, because a previous right-click on a read-only cell may
        ' have hidden them.
        For Each Item In e.ContextMenu.Items
            Item.Visible = True
        Next

        objTypeText = CType(FpSpread1_Sheet1.Cells(e.RowIndex, e.ColumnIndex).CellType, FarPoint.Win.Spread.CellType.TextCellType)


        ' On a read-only cell, every item except コピー is hidden, so copying still works but pasting
        ' does not.
        If CType(objTypeText, FarPoint.Win.Spread.CellType.EditBaseCellType).ReadOnly Then
            For Each Item In e.ContextMenu.Items
                If Item.Text = "コピー" Then
                    Continue For
                End If
                Item.Visible = False
            Next
        End If

    End Sub

    ''' <summary>
    ''' Handler for the 全員に貼り付け menu item: it writes the clipboard text into every student row of
    ''' the active column.
    ''' </summary>
    Private Sub AllPaste(ByVal sender As System.Object, ByVal e As EventArgs)

        ' クリップボードにテキストが存在するか調べる
        If Not Clipboard.ContainsText Then
            Exit Sub
        End If

        ' The user confirms first; answering No leaves the grid untouched.
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.全貼り付け確認) = DialogResult.No Then
            Exit Sub
        End If

        '取消情報をクリア
        Call AllClearUndoRedo()

        Dim txt As String = Clipboard.GetText
        ' A single trailing CRLF is removed so that the cell does not end with a line break; for
        ' example "abc" plus CRLF, length 5, becomes "abc". Text of exactly two characters is left
        ' unchanged.
        If txt.Length > 2 AndAlso txt.Substring(txt.Length - 2, 2) = vbCrLf Then
            txt = txt.Substring(0, txt.LastIndexOf(vbCrLf))

        End If

        txt = ComShare.clsUtil.PasteTextHenkan(txt)

        ' Rows start at 1, so row 0 never receives the text; each row gets the same converted
        ' string in the active column.
        For Row As Integer = 1 To Me.FpSpread1_Sheet1.RowCount - 1
            Me.FpSpread1_Sheet1.Cells(Row, Me.FpSpread1_Sheet1.ActiveColumnIndex).Value = txt
        Next

        ' The guide display is updated once all rows have been filled.
        SetMeyasu()

    End Sub

#End Region

#Region "初期化処理"

    ''' <summary>
    ''' In 指導要録 mode the term combo covers the whole year; in every mode the Excel button image is
    ''' replaced.
    ''' </summary>
    Protected Overrides Sub PreInitialDataClass()

        If _ExecMode = 起動モード.指導要録 Then
            学期コンボ種類 = ComControl.ComHimaFormB.学期種類.全期
        End If
        btnExcel.ImageName = "B_連携用データ出力"

    End Sub

#End Region

End Class
