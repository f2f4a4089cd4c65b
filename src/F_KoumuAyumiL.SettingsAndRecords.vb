' Saves this grading screen's display options into print-default records, writes the grading grid
' back into per-student evaluation and grade records, and builds the subject and viewpoint list
' the grid is laid out from. The save routines scan one data block of FpSpreadGak, resolve each
' cell to a student, term, subject and viewpoint through the GetJidoId, GetGaki, GetSubjectCd,
' GetKantenCd, GetHyokaHyotei and GetKakuteiFlg lookups, then read, fill and store a record
' through FindData and SetData. _ExecMode decides which record sets are used: JD_AYUMI for 通知表 and
' JD_SIDO for 指導要録. The "F_KantenSettei" record keyed by year and term links the settings and the
' list building, because MakeupHyokaHyotei reads its S21 value to choose which viewpoint label to
' show. State shared across the routines includes _TC_PRINT_DEFAULT, _TC_PRINT_DEFAULT_AYUMI,
' _Disp, _HyoteiAutoFlg and clsGlobal.G_Gaki.
Imports ComDialog.frm.F_KoumuSidoL

Imports ComShare
Imports ComShare.CS
Imports ComShare.GL
Imports ComDB.DBGlobal
Imports ComSys
Imports ComSys.SY

Imports ComTeacher
Imports ComTeacher.TC
Imports ComTeacher.TCN

Imports ComSpread.ComSpread
Imports ComClass


Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    '起動モード
    Public Enum 起動モード
        通知表
        指導要録
    End Enum

    '観点の表示位置
    Public Enum 観点の位置
        左側
        上側
    End Enum

    '評価・評定
    Public Enum 評価
        テスト
        補助簿
    End Enum
    Public Enum 児童
        選択中
        全児童
    End Enum

#Region "定数"
    '2行目
#End Region


    ''' <summary>
    ''' 評価評定をクリア
    ''' </summary>
    ''' <remarks></remarks>
    Sub HyoteiClear()
        ' The undo/redo history is reset before any cell is emptied, so the bulk clear does not
        ' sit on top of undo entries that refer to the old grid values.
        Call AllClearUndoRedo()

        Dim rowIndex As Integer
        Dim colIndex As Integer

        ' The scan covers rows after ROW_Title3 and columns after COL_Title3, and stops six short
        ' of each sheet edge. For example, with RowCount 40 the last row checked is 34. The same
        ' bounds are used by both save routines below.
        For rowIndex = ROW_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.RowCount - 6
            For colIndex = COL_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.ColumnCount - 6
                ' Locked cells are skipped, and only cells that GetHyokaHyotei reports as
                ' HYOTEI_KBN are emptied, so evaluation (HYOKA) cells keep their values.
                If Not Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Locked Then
                    If GetHyokaHyotei(rowIndex, colIndex) = HYOTEI_KBN Then
                        Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Value = String.Empty
                        ' SetHyotei is called with False after each emptied cell, so its handling
                        ' runs on the blank value rather than the old one.
                        Call SetHyotei(rowIndex, colIndex, False)
                    End If

                End If
            Next
        Next

        ' The footer is refreshed for the current layout, with -1, -1 because the clear applies to
        ' no single cell.
        Select Case _Disp
            Case 観点の位置.左側
                Call SetFooterInfoL(-1, -1)
            Case 観点の位置.上側
                Call SetFooterInfoU(-1, -1)
        End Select

        ' Focus moves to the form first and then back to the grid after it is scrolled to its
        ' top-left cell.
        Me.Focus()
        Me.FpSpreadGak.CustomSetLeftTopCell(True)
        Me.FpSpreadGak.Focus()
    End Sub


#Region "ROUTINE : SetTC_PRINT_DEFAULT"
    ''' <summary>
    ''' Fills _TC_PRINT_DEFAULT from the current controls and stores it with SetData on every call.
    ''' </summary>
    Private Sub SetTC_PRINT_DEFAULT()
        Dim prmTC_PRINT_DEFAULT As TC_PRINT_DEFAULT

        ' Label defaults are filled only when the record has no TeacherId yet, and only in 指導要録
        ' mode. If the "F_KoumuSettei" record has S01 = "5", full-width letters and digits are
        ' used; any other value, such as "3", gives the half-width "A".."E" and "5".."1".
        If String.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId) Then
            If _ExecMode = 起動モード.指導要録 Then
                prmTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
                If prmTC_PRINT_DEFAULT.S01 = "5" Then   ' 5段階評価の場合
                    _TC_PRINT_DEFAULT.S11 = "Ａ"
                    _TC_PRINT_DEFAULT.S12 = "Ｂ"
                    _TC_PRINT_DEFAULT.S13 = "Ｃ"
                    _TC_PRINT_DEFAULT.S14 = "Ｄ"
                    _TC_PRINT_DEFAULT.S15 = "Ｅ"
                    _TC_PRINT_DEFAULT.S16 = "５"
                    _TC_PRINT_DEFAULT.S17 = "４"
                    _TC_PRINT_DEFAULT.S18 = "３"
                    _TC_PRINT_DEFAULT.S19 = "２"
                    _TC_PRINT_DEFAULT.S20 = "１"
                Else    ' ３段階評価の場合
                    _TC_PRINT_DEFAULT.S11 = "A"
                    _TC_PRINT_DEFAULT.S12 = "B"
                    _TC_PRINT_DEFAULT.S13 = "C"
                    _TC_PRINT_DEFAULT.S14 = "D"
                    _TC_PRINT_DEFAULT.S15 = "E"
                    _TC_PRINT_DEFAULT.S16 = "5"
                    _TC_PRINT_DEFAULT.S17 = "4"
                    _TC_PRINT_DEFAULT.S18 = "3"
                    _TC_PRINT_DEFAULT.S19 = "2"
                    _TC_PRINT_DEFAULT.S20 = "1"
                End If
            End If
        End If

        ' TeacherId is always overwritten after the check above, so the label defaults are applied
        ' at most once per record. The Title differs by mode, so each mode keeps its own settings
        ' record.
        _TC_PRINT_DEFAULT.TeacherId = clsGlobal.G_TeacherId

        Select Case _ExecMode
            Case 起動モード.通知表
                _TC_PRINT_DEFAULT.Title = "F_KoumuAyumiL"
            Case 起動モード.指導要録
                _TC_PRINT_DEFAULT.Title = "F_KoumuSidoL"
        End Select

        '1枚目 S01  観点の位置
        Select Case _Disp
            ' S01 stores the viewpoint layout as "1" for left and "2" for top.
            Case 観点の位置.左側
                _TC_PRINT_DEFAULT.S01 = "1"
            Case 観点の位置.上側
                _TC_PRINT_DEFAULT.S01 = "2"
        End Select

        '1枚目 S02  表示位置
        Dim bit As Boolean = True
        ' Select Case True picks the first checked radio button. If neither is checked, S02 keeps
        ' the value the record already held.
        Select Case bit
            Case Me.rdbCursor1.Checked
                _TC_PRINT_DEFAULT.S02 = "1"
            Case Me.rdbCursor2.Checked
                _TC_PRINT_DEFAULT.S02 = "2"
        End Select

        '1枚目 S03  点数
        If Me.chkTenFlg.Checked Then
            _TC_PRINT_DEFAULT.S03 = "1"
        Else
            _TC_PRINT_DEFAULT.S03 = "0"
        End If

        '1枚目 S04  評定段階
        If Me.chkHyotei.Checked Then
            _TC_PRINT_DEFAULT.S04 = "1"
        Else
            _TC_PRINT_DEFAULT.S04 = "0"
        End If

        '更新

        G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT)

    End Sub
#End Region

#Region "ROUTINE : SetTC_PRINT_DEFAULT_AYUMI"
    ''' <summary>
    ''' Writes a record only when _TC_PRINT_DEFAULT_AYUMI has no TeacherId. Otherwise the method
    ''' changes and stores nothing.
    ''' </summary>
    Private Sub SetTC_PRINT_DEFAULT_AYUMI()

        If String.IsNullOrEmpty(_TC_PRINT_DEFAULT_AYUMI.TeacherId) Then
            _TC_PRINT_DEFAULT_AYUMI.TeacherId = clsGlobal.G_TeacherId
            ' The key joins the year and the term. For example, G_Nen 3 with G_Gaki 2 gives
            ' "F_KantenSettei32", the same key MakeupHyokaHyotei reads.
            _TC_PRINT_DEFAULT_AYUMI.Title = "F_KantenSettei" & clsGlobal.G_Nen.ToString() & clsGlobal.G_Gaki.ToString()

            _TC_PRINT_DEFAULT_AYUMI.S01 = "3"   '評価/評定 
            _TC_PRINT_DEFAULT_AYUMI.S02 = "3"   'テスト/補助簿

            _TC_PRINT_DEFAULT_AYUMI.S11 = "A"
            _TC_PRINT_DEFAULT_AYUMI.S12 = "B"
            _TC_PRINT_DEFAULT_AYUMI.S13 = "C"
            _TC_PRINT_DEFAULT_AYUMI.S14 = "D"
            _TC_PRINT_DEFAULT_AYUMI.S15 = "E"
            _TC_PRINT_DEFAULT_AYUMI.S16 = "5"
            _TC_PRINT_DEFAULT_AYUMI.S17 = "4"
            _TC_PRINT_DEFAULT_AYUMI.S18 = "3"
            _TC_PRINT_DEFAULT_AYUMI.S19 = "2"
            _TC_PRINT_DEFAULT_AYUMI.S20 = "1"

            ' S21 defaults to "1". MakeupHyokaHyotei shows Komoku only when S21 is "2", so the
            ' default shows KantenNm.
            _TC_PRINT_DEFAULT_AYUMI.S21 = "1"   '項目の表示幅

            '更新
            G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT_AYUMI)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' A full save: every current-term cell is written, with no clearing pass.
    ''' </summary>
    Private Sub SetJD_AYUMI_HYOKA_HYOTEI()

        Call SetJD_AYUMI_HYOKA_HYOTEI(False)

    End Sub

    ''' <summary>
    ''' With ClearFlg False, every current-term evaluation and grade cell is stored. With ClearFlg
    ''' True, only cells whose text is empty are stored, which blanks their saved values, and
    ''' non-empty cells are left as they are.
    ''' </summary>
    Private Sub SetJD_AYUMI_HYOKA_HYOTEI(ByVal ClearFlg As Boolean)
        Dim rowIndex As Integer
        Dim colIndex As Integer
        Dim strJidoId As String
        Dim gakiVal As Integer
        Dim nHyokaHyotei As Integer
        Dim blnKakutei As Boolean
        Dim nKantenCd As Integer
        Dim nSubjectCd As Integer

        Dim prmJD_AYUMI_HYOKA As JD_AYUMI_HYOKA
        Dim prmJD_AYUMI_HYOTEI As JD_AYUMI_HYOTEI
        Dim prmJD_AYUMI_HYOTEI_WORK As JD_AYUMI_HYOTEI

        For rowIndex = ROW_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.RowCount - 6
            For colIndex = COL_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.ColumnCount - 6
                strJidoId = GetJidoId(rowIndex, colIndex)
                gakiVal = GetGaki(rowIndex, colIndex)
                nSubjectCd = GetSubjectCd(rowIndex, colIndex)
                nKantenCd = GetKantenCd(rowIndex, colIndex)
                nHyokaHyotei = GetHyokaHyotei(rowIndex, colIndex)
                blnKakutei = GetKakuteiFlg(rowIndex, colIndex)

                ' Cells that belong to another term are skipped entirely, including the -1 grade
                ' pass below.
                If gakiVal = clsGlobal.G_Gaki Then
                    ' -----データに反映（評価）
                    Select Case nHyokaHyotei
                        Case HYOKA_KBN
                            '' １２月１０日までは、データのクリアはなし
                            If ClearFlg = False OrElse String.IsNullOrEmpty(Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text) Then
                                ' The key fields are assigned again after FindData, so the record
                                ' passed to SetData carries this cell's student, term, subject and
                                ' viewpoint whatever FindData returned.
                                prmJD_AYUMI_HYOKA = C_CL.L_JD_AYUMI_HYOKA.FindData(strJidoId, clsGlobal.G_Gaki, nSubjectCd, nKantenCd)
                                prmJD_AYUMI_HYOKA.JidoId = strJidoId
                                prmJD_AYUMI_HYOKA.Gaki = clsGlobal.G_Gaki
                                prmJD_AYUMI_HYOKA.SubjectCd = nSubjectCd
                                ' The viewpoint code is split into its two parts with GetPKanten
                                ' and GetCKanten, and both parts are stored.
                                prmJD_AYUMI_HYOKA.PKantenCd = clsUtil.GetPKanten(nKantenCd)
                                prmJD_AYUMI_HYOKA.CKantenCd = clsUtil.GetCKanten(nKantenCd)
                                prmJD_AYUMI_HYOKA.Hyoka = Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text

                                ' The confirmed state from GetKakuteiFlg is stored as 1 or 0 on
                                ' every evaluation save.
                                If blnKakutei Then
                                    prmJD_AYUMI_HYOKA.KakuteiFlg = 1
                                Else
                                    prmJD_AYUMI_HYOKA.KakuteiFlg = 0
                                End If

                                C_CL.L_JD_AYUMI_HYOKA.SetData(prmJD_AYUMI_HYOKA)
                            End If

                        Case HYOTEI_KBN
                            If ClearFlg = False OrElse String.IsNullOrEmpty(Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text) Then
                                ' Grade records are keyed by student, term and subject only, with
                                ' no viewpoint.
                                prmJD_AYUMI_HYOTEI = C_CL.L_JD_AYUMI_HYOTEI.FindData(strJidoId, clsGlobal.G_Gaki, nSubjectCd)
                                prmJD_AYUMI_HYOTEI.JidoId = strJidoId
                                prmJD_AYUMI_HYOTEI.Gaki = clsGlobal.G_Gaki
                                prmJD_AYUMI_HYOTEI.SubjectCd = nSubjectCd
                                prmJD_AYUMI_HYOTEI.Hyotei = clsUtil.gfncNullDefInt(Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text)
                                ' When _HyoteiAutoFlg is True, KakuteiFlg is not assigned and
                                ' keeps the value loaded by FindData.
                                If _HyoteiAutoFlg = False Then  '手入力の場合のみ
                                    If blnKakutei Then
                                        prmJD_AYUMI_HYOTEI.KakuteiFlg = 1
                                    Else
                                        prmJD_AYUMI_HYOTEI.KakuteiFlg = 0
                                    End If
                                End If
                                C_CL.L_JD_AYUMI_HYOTEI.SetData(prmJD_AYUMI_HYOTEI)
                            End If
                    End Select
                    ' This pass runs for every current-term cell, not only grade cells, so the
                    ' subject's grade record is written with -1 once per cell of that subject.
                    ' Because it comes after the Select, a grade saved in the same pass ends up as
                    ' -1.
                    If Me.chkHyotei.Checked Then    ' 1:評定段階でない場合（指定した観点欄のみ評定の表示）
                        If ClearFlg Then   ' 1:クリア
                            prmJD_AYUMI_HYOTEI_WORK = C_CL.L_JD_AYUMI_HYOTEI.FindData(strJidoId, clsGlobal.G_Gaki, nSubjectCd)
                            prmJD_AYUMI_HYOTEI_WORK.JidoId = strJidoId
                            prmJD_AYUMI_HYOTEI_WORK.Gaki = clsGlobal.G_Gaki
                            prmJD_AYUMI_HYOTEI_WORK.SubjectCd = nSubjectCd
                            prmJD_AYUMI_HYOTEI_WORK.Hyotei = -1
                            If _HyoteiAutoFlg = False Then  '手入力の場合のみ
                                If blnKakutei Then
                                    prmJD_AYUMI_HYOTEI_WORK.KakuteiFlg = 1
                                Else
                                    prmJD_AYUMI_HYOTEI_WORK.KakuteiFlg = 0
                                End If
                            End If

                            C_CL.L_JD_AYUMI_HYOTEI.SetData(prmJD_AYUMI_HYOTEI_WORK)
                        End If
                    End If

                End If
            Next
        Next
    End Sub

    Private Sub SetJD_SIDO_HYOKA_HYOTEI()
        Call SetJD_SIDO_HYOKA_HYOTEI(False)
    End Sub

    ''' <summary>
    ''' Same flow as SetJD_AYUMI_HYOKA_HYOTEI, but on the JD_SIDO records and with no KakuteiFlg
    ''' handling.
    ''' </summary>
    Private Sub SetJD_SIDO_HYOKA_HYOTEI(ByVal ClearFlg As Boolean)
        Dim rowIndex As Integer
        Dim colIndex As Integer
        Dim strJidoId As String
        Dim gakiVal As Integer
        Dim nHyokaHyotei As Integer
        Dim nKantenCd As Integer
        Dim nSubjectCd As Integer

        Dim prmJD_SIDO_HYOKA As JD_SIDO_HYOKA
        Dim prmJD_SIDO_HYOTEI As JD_SIDO_HYOTEI
        Dim prmJD_SIDO_HYOTEI_WORK As JD_SIDO_HYOTEI

        For rowIndex = ROW_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.RowCount - 6
            For colIndex = COL_Title3 + 1 To Me.FpSpreadGak.ActiveSheet.ColumnCount - 6
                strJidoId = GetJidoId(rowIndex, colIndex)
                gakiVal = GetGaki(rowIndex, colIndex)
                nSubjectCd = GetSubjectCd(rowIndex, colIndex)
                nKantenCd = GetKantenCd(rowIndex, colIndex)
                nHyokaHyotei = GetHyokaHyotei(rowIndex, colIndex)

                If gakiVal = clsGlobal.G_Gaki Then
                    ' -----データに反映（評価）
                    Select Case nHyokaHyotei
                        Case HYOKA_KBN
                            '' １２月１０日までは、データのクリアはなし
                            If ClearFlg = False OrElse String.IsNullOrEmpty(Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text) Then
                                ' Evaluation records here are keyed by the parent part of the
                                ' viewpoint (GetPKanten) only. Two cells whose viewpoints share a
                                ' parent therefore resolve to the same record key.
                                prmJD_SIDO_HYOKA = C_CL.L_JD_SIDO_HYOKA.FindData(strJidoId, clsGlobal.G_Gaki, nSubjectCd, clsUtil.GetPKanten(nKantenCd))
                                prmJD_SIDO_HYOKA.JidoId = strJidoId
                                prmJD_SIDO_HYOKA.Gaki = clsGlobal.G_Gaki
                                prmJD_SIDO_HYOKA.SubjectCd = nSubjectCd
                                prmJD_SIDO_HYOKA.KantenCd = clsUtil.GetPKanten(nKantenCd)
                                prmJD_SIDO_HYOKA.Hyoka = Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text
                                C_CL.L_JD_SIDO_HYOKA.SetData(prmJD_SIDO_HYOKA)
                            End If

                        Case HYOTEI_KBN
                            If ClearFlg = False OrElse String.IsNullOrEmpty(Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text) Then
                                prmJD_SIDO_HYOTEI = C_CL.L_JD_SIDO_HYOTEI.FindData(strJidoId, clsGlobal.G_Gaki, nSubjectCd)
                                prmJD_SIDO_HYOTEI.JidoId = strJidoId
                                prmJD_SIDO_HYOTEI.Gaki = clsGlobal.G_Gaki
                                prmJD_SIDO_HYOTEI.SubjectCd = nSubjectCd
                                prmJD_SIDO_HYOTEI.Hyotei = clsUtil.gfncNullDefInt(Me.FpSpreadGak.ActiveSheet.Cells(rowIndex, colIndex).Text)
                                C_CL.L_JD_SIDO_HYOTEI.SetData(prmJD_SIDO_HYOTEI)
                            End If
                    End Select

                    ' As in the AYUMI version, this pass writes -1 once per current-term cell of
                    ' the subject and overrides any grade saved earlier in the same pass.
                    If Me.chkHyotei.Checked Then    ' 1:評定段階でない場合（指定した観点欄のみ評定の表示）
                        If ClearFlg Then   ' 1:クリア
                            prmJD_SIDO_HYOTEI_WORK = C_CL.L_JD_SIDO_HYOTEI.FindData(strJidoId, clsGlobal.G_Gaki, nSubjectCd)
                            prmJD_SIDO_HYOTEI_WORK.JidoId = strJidoId
                            prmJD_SIDO_HYOTEI_WORK.Gaki = clsGlobal.G_Gaki
                            prmJD_SIDO_HYOTEI_WORK.SubjectCd = nSubjectCd
                            prmJD_SIDO_HYOTEI_WORK.Hyotei = -1
                            C_CL.L_JD_SIDO_HYOTEI.SetData(prmJD_SIDO_HYOTEI_WORK)
                        End If
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Uses the subject codes that clsUtil.GetTestSubject returns for the current year, in that
    ''' order.
    ''' </summary>
    Private Function MakeupHyokaHyotei(ByVal prmHyotei As Boolean) As LIST_HyokaHyotei

        Dim prmSubject As List(Of Integer)
        prmSubject = clsUtil.GetTestSubject(clsGlobal.G_Nen)

        Return Me.MakeupHyokaHyotei(prmSubject.ToArray, prmHyotei)

    End Function

    ''' <summary>
    ''' Returns one subject entry per code in prmSubject, in input order. Each entry holds its
    ''' viewpoint entries and, when prmHyotei is set, a trailing grade entry.
    ''' </summary>
    Private Function MakeupHyokaHyotei(ByVal prmSubject() As Integer, ByVal prmHyotei As Boolean) As LIST_HyokaHyotei
        Dim tmpTC_PRINT_DEFAULT As TC_PRINT_DEFAULT
        Dim tmpTC_PRINT_DEFAULT_Subject As TC_PRINT_DEFAULT
        Dim rtn As LIST_HyokaHyotei
        ' The first record holds the year-and-term settings written by SetTC_PRINT_DEFAULT_AYUMI;
        ' S21 is read from it. The second holds subject display names for 指導要録 mode.
        tmpTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & clsGlobal.G_Nen.ToString() & clsGlobal.G_Gaki.ToString())
        tmpTC_PRINT_DEFAULT_Subject = G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

        rtn = New LIST_HyokaHyotei()

        Dim intSubject As Integer
        Dim sySubject As SY_SUBJECT
        Dim blnHyokaExist As Boolean

        For Each intSubject In prmSubject
            '教科を追加
            sySubject = G_SY.L_SY_SUBJECT.FindData(intSubject)
            ' In 通知表 mode, the subject name and viewpoints come from the saved C_TCN study-content
            ' data for the current term, not from the subject master.
            If (_ExecMode = 起動モード.通知表) Then
                Dim tc_gakusyu_yosu_subject As TC_GAKUSYU_YOSU_SUBJECT_SAVE = C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetSubject(clsGlobal.G_Gaki, intSubject)
                Dim subjectInfo As HyokaHyoteiSubject = New HyokaHyoteiSubject(tc_gakusyu_yosu_subject.SubjectCd, tc_gakusyu_yosu_subject.SubjectNm)
                rtn.Add(subjectInfo)

                blnHyokaExist = False

                '観点を追加
                For Each tc_gakusyu_yosu_koumu As TC_GAKUSYU_YOSU_SAVE In C_TCN.L_TC_GAKUSYU_YOSU_KOUMU.FindList(clsGlobal.G_Gaki, intSubject)
                    ' Only viewpoints with HyojiFlg = 1 are listed.
                    If (tc_gakusyu_yosu_koumu.HyojiFlg = 1) Then
                        Dim hyokaHyotei As HyokaHyoteiInfo = New HyokaHyoteiInfo()
                        hyokaHyotei.DataType = HyokaHyoteiInfo.Enum評価評定.評価
                        hyokaHyotei.KantenCd = tc_gakusyu_yosu_koumu.KantenCd

                        If tmpTC_PRINT_DEFAULT.S21 = "2" Then
                            hyokaHyotei.KantenNm = tc_gakusyu_yosu_koumu.Komoku
                        Else
                            hyokaHyotei.KantenNm = tc_gakusyu_yosu_koumu.KantenNm
                        End If

                        subjectInfo.HyokaHyotei.Add(hyokaHyotei)

                        blnHyokaExist = True
                    End If
                Next

                ' A grade entry is added only when prmHyotei is set and at least one viewpoint was
                ' shown. A subject with no shown viewpoints still appears, but with an empty list.
                If prmHyotei Then
                    '評定を追加
                    If blnHyokaExist Then
                        Dim hyokaHyotei As HyokaHyoteiInfo = New HyokaHyoteiInfo()
                        hyokaHyotei.DataType = HyokaHyoteiInfo.Enum評価評定.評定
                        subjectInfo.HyokaHyotei.Add(hyokaHyotei)
                    End If
                End If

            Else
                '教科を追加
                Dim strSubjectNm As String = String.Empty
                ' In 指導要録 mode, a missing "F_SidoSubject" record (no TeacherId) falls back to the
                ' master name. Otherwise S01..S10 map to codes Ａ–Ｉ and Ｋ, and any other code is
                ' left with an empty name.
                If String.IsNullOrEmpty(tmpTC_PRINT_DEFAULT_Subject.TeacherId) Then
                    strSubjectNm = sySubject.SubjectNm
                Else
                    Select Case intSubject
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ａ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S01
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｂ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S02
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｃ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S03
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｄ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S04
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｅ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S05
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｆ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S06
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｇ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S07
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｈ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S08
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｉ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S09
                        Case CInt(InputCharTypeExtend.ToID(clsCst.教科コード.Ｋ))
                            strSubjectNm = tmpTC_PRINT_DEFAULT_Subject.S10
                    End Select

                End If
                Dim subjectInfo As HyokaHyoteiSubject = New HyokaHyoteiSubject(intSubject, strSubjectNm)
                rtn.Add(subjectInfo)

                '観点を追加
                For Each syKanten As SY_KANTEN In G_SY.L_SY_KANTEN.GetKantenRyoiki(intSubject, False)
                    Dim hyokaHyotei As HyokaHyoteiInfo = New HyokaHyoteiInfo()
                    hyokaHyotei.DataType = HyokaHyoteiInfo.Enum評価評定.評価
                    hyokaHyotei.KantenCd = syKanten.KantenCd
                    hyokaHyotei.KantenNm = syKanten.KantenSeiNmKoumu
                    subjectInfo.HyokaHyotei.Add(hyokaHyotei)
                Next

                ' Unlike the 通知表 branch, the grade entry is added whenever prmHyotei is set, even
                ' if no viewpoints were listed.
                If prmHyotei Then
                    '評定を追加
                    Dim hyokaHyotei As HyokaHyoteiInfo = New HyokaHyoteiInfo()
                    hyokaHyotei.DataType = HyokaHyoteiInfo.Enum評価評定.評定
                    subjectInfo.HyokaHyotei.Add(hyokaHyotei)
                End If
            End If
        Next

        Return rtn
    End Function

End Class
