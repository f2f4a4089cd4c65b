Imports ComClass
Imports ComDB.DBGlobal
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComShare.GL.clsGlobal
Imports ComShare.MS
Imports ComSys
Imports ComTeacher

''' <summary>
''' The caller configures the dialog through the public write-only and read-write properties, shows
''' it, and reads SubjectList, SubjectCd, Hyotei, gakki_1 to gakki_3, kyoka_All, TokubetsuKatsudo,
''' Koudo and SelectedIndexesList afterwards.
''' </summary>
Public Class F_PrintSetteiKoumuAyumi
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' True only while Form_Load is running ProcInit; the Finally there resets it even when
    ''' ProcInit throws.
    ''' </summary>
    Dim _LoadFlg As Boolean = False
    Private _Parent As Form = Nothing

    Private ReadOnly _外国語教科コード As Integer = 11

    Public Overloads Function ShowDialog() As DialogResult
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Keeps the owner form in _Parent before passing it on to the base dialog.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Parent As Form) As DialogResult
        _Parent = Parent
        Return MyBase.ShowDialog(Parent)
    End Function

    ''' <summary>
    ''' All initial control state and layout comes from ProcInit, so the designer layout is only a
    ''' starting point that ProcInit and Jido_Select move around.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            _LoadFlg = True

            ProcInit()
        Finally
            _LoadFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when validation fails in ProcExecute, and True once the settings are saved and
    ''' the result fields are filled.
    ''' </summary>
    Protected Overrides Function OnOkButton() As Boolean
        If Not ProcExecute() Then Return False
        Return True
    End Function

    '入力チェック
    Private Function checkInputExecute() As Boolean

        ' The S01 of this shared record decides whether the ten subject checkboxes are in use, the
        ' same test ProcInit uses to make them visible.
        Dim _F_KOUMUSETTEI As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")

        ' Student selection is switched on but nothing is chosen, so the dialog refuses to
        ' continue; focus is not moved for this case.
        If chkJidoSelect.Checked And SelectedIndexesList.Count = 0 Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.選択なし, "児童")
            Return False
        End If

        ' Only for S01 values "1", "7" and "8" are the subject checkboxes shown, so only then must
        ' at least one be ticked.
        If _F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8" Then
            If Not chkSubjectCd1.Checked AndAlso
               Not chkSubjectCd2.Checked AndAlso
               Not chkSubjectCd3.Checked AndAlso
               Not chkSubjectCd4.Checked AndAlso
               Not chkSubjectCd5.Checked AndAlso
               Not chkSubjectCd6.Checked AndAlso
               Not chkSubjectCd7.Checked AndAlso
               Not chkSubjectCd8.Checked AndAlso
               Not chkSubjectCd9.Checked AndAlso
               Not chkSubjectCd10.Checked Then
                clsMsg.ShowMessage(Me, clsMsg.メッセージID.選択なし, "教科")
                ' Focus goes to the first enabled checkbox in order 1 to 10; if ProcInit enabled
                ' none of them, focus stays where it was.
                If chkSubjectCd1.Enabled Then
                    chkSubjectCd1.Focus()
                ElseIf chkSubjectCd2.Enabled Then
                    chkSubjectCd2.Focus()
                ElseIf chkSubjectCd3.Enabled Then
                    chkSubjectCd3.Focus()
                ElseIf chkSubjectCd4.Enabled Then
                    chkSubjectCd4.Focus()
                ElseIf chkSubjectCd5.Enabled Then
                    chkSubjectCd5.Focus()
                ElseIf chkSubjectCd6.Enabled Then
                    chkSubjectCd6.Focus()
                ElseIf chkSubjectCd7.Enabled Then
                    chkSubjectCd7.Focus()
                ElseIf chkSubjectCd8.Enabled Then
                    chkSubjectCd8.Focus()
                ElseIf chkSubjectCd9.Enabled Then
                    chkSubjectCd9.Focus()
                ElseIf chkSubjectCd10.Enabled Then
                    chkSubjectCd10.Focus()
                End If
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds the dialog in three stages: symbol fields for the print mode, subject controls
    ''' filtered by teacher and year, then saved checkbox states and panel layout chosen by the
    ''' "F_KoumuSettei" S01 value.
    ''' </summary>
    Private Sub ProcInit()

        Me.IconImage = "アイコン_Excel出力"
        Me.TitleString = "出力の設定"
        pnlFnc1.Title = "出力記号の設定"
        Select Case _PrintMode
            Case 印刷モード.学習

                ' The key joins year and term, so year 3 term 2 reads "F_KantenSettei32"; this is
                ' the same record that GetGakDankai, GetHyoteiDankai and SetTC_PRINT_DEFAULT_AYUMI
                ' use.
                Dim _F_KANTENSETTEI As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)
                ' An empty TeacherId is treated as no saved record, so the half-width default
                ' symbols are used.
                If String.IsNullOrEmpty(_F_KANTENSETTEI.TeacherId) Then
                    txtHyokaA.Text = "A"
                    txtHyokaB.Text = "B"
                    txtHyokaC.Text = "C"
                    txtHyokaD.Text = "D"
                    txtHyokaE.Text = "E"
                    txtHyotei5.Text = "5"
                    txtHyotei4.Text = "4"
                    txtHyotei3.Text = "3"
                    txtHyotei2.Text = "2"
                    txtHyotei1.Text = "1"
                Else
                    txtHyokaA.Text = _F_KANTENSETTEI.S11
                    txtHyokaB.Text = _F_KANTENSETTEI.S12
                    txtHyokaC.Text = _F_KANTENSETTEI.S13
                    txtHyokaD.Text = _F_KANTENSETTEI.S14
                    txtHyokaE.Text = _F_KANTENSETTEI.S15
                    txtHyotei5.Text = _F_KANTENSETTEI.S16
                    txtHyotei4.Text = _F_KANTENSETTEI.S17
                    txtHyotei3.Text = _F_KANTENSETTEI.S18
                    txtHyotei2.Text = _F_KANTENSETTEI.S19
                    txtHyotei1.Text = _F_KANTENSETTEI.S20
                End If
                lblHyokaA.Visible = True
                lblHyokaB.Visible = True
                lblHyokaC.Visible = True
                ' The evaluation level count shows A to C always, adds D at 4 and E at 5; with the
                ' default of 3, D and E stay hidden.
                lblHyokaD.Visible = (GetGakDankai() >= 4)
                lblHyokaE.Visible = (GetGakDankai() >= 5)
                txtHyokaA.Visible = True
                txtHyokaB.Visible = True
                txtHyokaC.Visible = True
                txtHyokaD.Visible = (GetGakDankai() >= 4)
                txtHyokaE.Visible = (GetGakDankai() >= 5)
                ' The rating count works the same way from the bottom up: 2 shows only 2 and 1, 3
                ' adds 3, and 5 shows all five fields.
                lblHyotei5.Visible = GetHyoteiDankai() >= 5
                lblHyotei4.Visible = GetHyoteiDankai() >= 4
                lblHyotei3.Visible = GetHyoteiDankai() >= 3
                lblHyotei2.Visible = True
                lblHyotei1.Visible = True
                txtHyotei5.Visible = GetHyoteiDankai() >= 5
                txtHyotei4.Visible = GetHyoteiDankai() >= 4
                txtHyotei3.Visible = GetHyoteiDankai() >= 3
                txtHyotei2.Visible = True
                txtHyotei1.Visible = True
                rdbAll1.Visible = False
                rdbAll2.Visible = False
                ' Moves the visible rating fields into one packed row; a count of 5 has no case in
                ' SetHyoteiLocation, so the designer positions stay.
                SetHyoteiLocation(GetHyoteiDankai)
            Case 印刷モード.指導要録
                ' In this mode the symbols come from the caller-supplied _TC_PRINT_DEFAULT
                ' property rather than the F_KantenSettei record, so the caller must assign it
                ' before the dialog loads.
                Dim _F_KOUMUSETTEI_YOROKU As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
                If String.IsNullOrEmpty(Me._TC_PRINT_DEFAULT.TeacherId) Then
                    ' With S01 "5" the defaults are full-width characters; every other value gets
                    ' half-width ones.
                    If _F_KOUMUSETTEI_YOROKU.S01 = "5" Then
                        txtHyokaA.Text = "Ａ"
                        txtHyokaB.Text = "Ｂ"
                        txtHyokaC.Text = "Ｃ"
                        txtHyotei3.Text = "３"
                        txtHyotei2.Text = "２"
                        txtHyotei1.Text = "１"
                    Else
                        txtHyokaA.Text = "A"
                        txtHyokaB.Text = "B"
                        txtHyokaC.Text = "C"
                        txtHyotei3.Text = "3"
                        txtHyotei2.Text = "2"
                        txtHyotei1.Text = "1"
                    End If
                Else
                    txtHyokaA.Text = Me._TC_PRINT_DEFAULT.S11
                    txtHyokaB.Text = Me._TC_PRINT_DEFAULT.S12
                    txtHyokaC.Text = Me._TC_PRINT_DEFAULT.S13
                    txtHyotei3.Text = Me._TC_PRINT_DEFAULT.S18
                    txtHyotei2.Text = Me._TC_PRINT_DEFAULT.S19
                    txtHyotei1.Text = Me._TC_PRINT_DEFAULT.S20
                End If
                ' This mode always uses three evaluation levels and three ratings, whatever the
                ' saved level counts are.
                lblHyokaA.Visible = True
                lblHyokaB.Visible = True
                lblHyokaC.Visible = True
                lblHyokaD.Visible = False
                lblHyokaE.Visible = False
                txtHyokaA.Visible = True
                txtHyokaB.Visible = True
                txtHyokaC.Visible = True
                txtHyokaD.Visible = False
                txtHyokaE.Visible = False
                lblHyotei5.Visible = False
                lblHyotei4.Visible = False
                lblHyotei3.Visible = True
                lblHyotei2.Visible = True
                lblHyotei1.Visible = True
                txtHyotei5.Visible = False
                txtHyotei4.Visible = False
                txtHyotei3.Visible = True
                txtHyotei2.Visible = True
                txtHyotei1.Visible = True
                rdbAll1.Visible = False
                rdbAll2.Visible = False
                SetHyoteiLocation(3)
        End Select

        ' Every subject checkbox starts disabled, and the loop below enables only those whose
        ' subject passes the teacher and term filters.
        chkSubjectCd1.Enabled = False
        chkSubjectCd2.Enabled = False
        chkSubjectCd3.Enabled = False
        chkSubjectCd4.Enabled = False
        chkSubjectCd5.Enabled = False
        chkSubjectCd6.Enabled = False
        chkSubjectCd7.Enabled = False
        chkSubjectCd8.Enabled = False
        chkSubjectCd9.Enabled = False
        chkSubjectCd10.Enabled = False
        ' The term's valid subjects are loaded only in 学習 mode; the AndAlso below keeps Contains
        ' from running on Nothing in the other mode.
        Dim _Subjects As List(Of Integer) = Nothing
        If _PrintMode = 印刷モード.学習 Then
            _Subjects = P_TCN.L_TC_GAKUSYU_YOSU_KOUMU.GetYukoSubjects(G_Gaki)
        End If
        ' A subject is offered when the teacher kind is not 先生区分.仮担任, or when L_TC_SENKA has a
        ' record with a non-empty TeacherId for this year and subject.
        For Each _SY_SUBJECT As SY_SUBJECT In G_SY.L_SY_SUBJECT.GetKoumuSubject(G_Nen)
            If Not G_TeacherKbn = CDbl(ComShare.CS.clsCst.先生区分.仮担任.ToID) OrElse Not String.IsNullOrEmpty(G_TC.L_TC_SENKA.FindData(G_Nen, _SY_SUBJECT.SubjectCd).TeacherId) Then
                If _PrintMode = 印刷モード.学習 AndAlso Not _Subjects.Contains(_SY_SUBJECT.SubjectCd) Then
                    Continue For
                End If
                ' Each of the ten known subject codes maps to one fixed checkbox; a code outside
                ' these ten enables nothing but still reaches the combo below.
                Select Case _SY_SUBJECT.SubjectCd
                    Case CInt(教科コード.国語.ToID)
                        chkSubjectCd1.Enabled = True
                    Case CInt(教科コード.社会.ToID)
                        chkSubjectCd2.Enabled = True
                    Case CInt(教科コード.算数.ToID)
                        chkSubjectCd3.Enabled = True
                    Case CInt(教科コード.理科.ToID)
                        chkSubjectCd4.Enabled = True
                    Case CInt(教科コード.生活.ToID)
                        chkSubjectCd5.Enabled = True
                    Case CInt(教科コード.音楽.ToID)
                        chkSubjectCd6.Enabled = True
                    Case CInt(教科コード.図工.ToID)
                        chkSubjectCd7.Enabled = True
                    Case CInt(教科コード.家庭.ToID)
                        chkSubjectCd8.Enabled = True
                    Case CInt(教科コード.体育.ToID)
                        chkSubjectCd9.Enabled = True
                    Case CInt(教科コード.外国語.ToID)
                        chkSubjectCd10.Enabled = True
                End Select
                ' The combo collects every subject that passed the filters, so its first item is
                ' the first such subject in GetKoumuSubject order.
                cmbSubjectCd.Items.Add(_SY_SUBJECT)
            End If
        Next

        ' Read again here because the layout decisions that follow all depend on this S01 value.
        Dim _F_KOUMUSETTEI As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        If _F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8" Then
            pnlFnc2.Title = "教科の選択"
        Else
            ' Only S01 "5" in 指導要録 mode picks a single subject from the combo instead of the
            ' checkboxes.
            If _F_KOUMUSETTEI.S01 = "5" AndAlso _PrintMode = 印刷モード.指導要録 Then
                pnlFnc2.Title = "教科の選択"
                cmbSubjectCd.Visible = True
                ' Index 0 requires at least one subject in the combo, so an empty list keeps no
                ' selection.
                If cmbSubjectCd.Items.Count > 0 Then
                    cmbSubjectCd.SelectedIndex = 0
                End If
            Else
                pnlFnc2.Title = String.Empty
            End If
        End If
        ' Visibility uses the same three-value test as checkInputExecute, so validation applies
        ' only when the checkboxes can be seen.
        chkSubjectCd1.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd2.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd3.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd4.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd5.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd6.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd7.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd8.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd9.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")
        chkSubjectCd10.Visible = (_F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8")

        '内部値を取得し、チェックをつける
        Dim _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        ' From here on, _TC_PRINT_DEFAULT is the local record keyed by the form's Name, which
        ' hides the property of the same name; Me. is needed to reach the caller's record. With no
        ' saved record, slots S01 to S08 are seeded from HyoteiVisible.
        If String.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId) Then
            If HyoteiVisible Then
                _TC_PRINT_DEFAULT.S01 = "1"
                _TC_PRINT_DEFAULT.S02 = "1"
                _TC_PRINT_DEFAULT.S03 = "1"
                _TC_PRINT_DEFAULT.S04 = "1"
                _TC_PRINT_DEFAULT.S05 = "1"
                _TC_PRINT_DEFAULT.S06 = "1"
                _TC_PRINT_DEFAULT.S07 = "1"
                _TC_PRINT_DEFAULT.S08 = "1"
            Else
                _TC_PRINT_DEFAULT.S01 = "0"
                _TC_PRINT_DEFAULT.S02 = "0"
                _TC_PRINT_DEFAULT.S03 = "0"
                _TC_PRINT_DEFAULT.S04 = "0"
                _TC_PRINT_DEFAULT.S05 = "0"
                _TC_PRINT_DEFAULT.S06 = "0"
                _TC_PRINT_DEFAULT.S07 = "0"
                _TC_PRINT_DEFAULT.S08 = "0"
            End If
        End If
        ' 学習 mode keeps the rating flag for terms 1, 2, 3 and 9 in S01 to S04, and 指導要録 keeps it
        ' in S05 to S08; "0" means chkHyotei is ticked. For example, a new record with
        ' HyoteiVisible True in 指導要録 mode and term 2 gives S06 "1", so the box stays clear.
        If _PrintMode = 印刷モード.学習 Then
            Select Case G_Gaki
                Case 1
                    chkHyotei.Checked = (_TC_PRINT_DEFAULT.S01 = "0")
                Case 2
                    chkHyotei.Checked = (_TC_PRINT_DEFAULT.S02 = "0")
                Case 3
                    chkHyotei.Checked = (_TC_PRINT_DEFAULT.S03 = "0")
                Case 9
                    chkHyotei.Checked = (_TC_PRINT_DEFAULT.S04 = "0")
            End Select
        Else
            If _PrintMode = 印刷モード.指導要録 Then
                Select Case G_Gaki
                    Case 1
                        chkHyotei.Checked = (_TC_PRINT_DEFAULT.S05 = "0")
                    Case 2
                        chkHyotei.Checked = (_TC_PRINT_DEFAULT.S06 = "0")
                    Case 3
                        chkHyotei.Checked = (_TC_PRINT_DEFAULT.S07 = "0")
                    Case 9
                        chkHyotei.Checked = (_TC_PRINT_DEFAULT.S08 = "0")
                End Select
            End If
        End If

        '児童選択
        Select Case _TC_PRINT_DEFAULT.S43
            ' Only "1" turns on student selection; any other stored value, including none, leaves
            ' it off and disables the button.
            Case "1"
                chkJidoSelect.Checked = True
                btnSelectJido.Enabled = True
            Case Else
                chkJidoSelect.Checked = False
                btnSelectJido.Enabled = False
        End Select

        ' With S01 "5" this block overrides the flags above; in 学習 mode the same S01 to S03 slots
        ' are read as term checkboxes, where "1" means ticked, the opposite of the rating flag.
        If _F_KOUMUSETTEI.S01 = "5" Then
            If String.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId) Then
                ' With no saved record, no term is ticked in 学習 mode, and in 指導要録 mode years 1 and
                ' 2 get chkHyotei ticked while years 3 to 6 get it cleared; any other year leaves
                ' the value set above.
                If _PrintMode = 印刷モード.学習 Then
                    chk1gakki.Checked = False
                    chk2gakki.Checked = False
                    chk3gakki.Checked = False
                Else
                    If _PrintMode = 印刷モード.指導要録 Then
                        Select Case G_Nen
                            Case 1, 2
                                chkHyotei.Checked = True
                            Case 3, 4, 5, 6
                                chkHyotei.Checked = False
                        End Select
                    End If
                End If
            Else
                If _PrintMode = 印刷モード.学習 Then
                    chk1gakki.Checked = (_TC_PRINT_DEFAULT.S01 = "1")
                    chk2gakki.Checked = (_TC_PRINT_DEFAULT.S02 = "1")
                    chk3gakki.Checked = (_TC_PRINT_DEFAULT.S03 = "1")
                Else
                    If _PrintMode = 印刷モード.指導要録 Then
                        Select Case G_Gaki
                            Case 1
                                chkHyotei.Checked = (_TC_PRINT_DEFAULT.S05 = "0")
                            Case 2
                                chkHyotei.Checked = (_TC_PRINT_DEFAULT.S06 = "0")
                            Case 3
                                chkHyotei.Checked = (_TC_PRINT_DEFAULT.S07 = "0")
                            Case 9
                                chkHyotei.Checked = (_TC_PRINT_DEFAULT.S08 = "0")
                        End Select
                    End If
                End If
            End If
        End If

        ' The student-selection panel is shown in every layout; Jido_Select only decides where it
        ' sits.
        pnlFnc5.Visible = True

        ' Each branch below ends with exactly one Jido_Select call, so its relative position
        ' shifts run once per load.
        If _F_KOUMUSETTEI.S01 = "5" AndAlso _PrintMode = 印刷モード.学習 Then
            pnlFnc3.Visible = False
            pnlFnc4.Visible = True
            ' Two-term systems hide the third checkbox, and the second two-term variant relabels
            ' the first two; any other Gakisei value keeps the designer labels.
            Select Case G_TC.D_TC_INFO.Gakisei
                Case CInt(ComShare.CS.clsCst.学期制.三学期制.ToID)
                    chk1gakki.Text = "1学期"
                    chk2gakki.Text = "2学期"
                    chk3gakki.Text = "3学期"
                Case CInt(ComShare.CS.clsCst.学期制.二学期制１.ToID)
                    chk1gakki.Text = "1学期"
                    chk2gakki.Text = "2学期"
                    chk3gakki.Visible = False
                Case CInt(ComShare.CS.clsCst.学期制.二学期制２.ToID)
                    chk1gakki.Text = "前期"
                    chk2gakki.Text = "後期"
                    chk3gakki.Visible = False
            End Select
            Jido_Select(_F_KOUMUSETTEI.S01)
        Else
            If _F_KOUMUSETTEI.S01 = "5" AndAlso _PrintMode = 印刷モード.指導要録 Then
                pnlFnc3.Visible = True
                pnlFnc4.Visible = False

                rdbAll1.Visible = True
                rdbAll2.Visible = True

                ' Clears the title that was set above for this same S01 and mode, since the
                ' subject combo now sits under the rating options.
                pnlFnc2.Title = ""

                Jido_Select(_F_KOUMUSETTEI.S01)

            Else
                ' For S01 "11" in 指導要録 mode the panel grows by 10 pixels to fit two extra
                ' checkboxes, which are ticked again when S09 or S10 holds "1".
                If _F_KOUMUSETTEI.S01 = "11" AndAlso _PrintMode = 印刷モード.指導要録 Then
                    pnlFnc3.Visible = True
                    pnlFnc4.Visible = False

                    pnlFnc2.Height += 10
                    chkTokubetsuKatsudo.Visible = True
                    chkKoudo.Visible = True
                    chkTokubetsuKatsudo.Location = New Point(27, 52)
                    chkKoudo.Location = New Point(27, 78)

                    If _TC_PRINT_DEFAULT.S09 = "1" Then
                        chkTokubetsuKatsudo.Checked = True
                    End If
                    If _TC_PRINT_DEFAULT.S10 = "1" Then
                        chkKoudo.Checked = True
                    End If

                    Jido_Select(_F_KOUMUSETTEI.S01)
                Else
                    ' Values "1", "7" and "8" keep the designer's visibility for pnlFnc3 and
                    ' pnlFnc4, which Jido_Select then uses to pick a position.
                    If _F_KOUMUSETTEI.S01 = "1" OrElse _F_KOUMUSETTEI.S01 = "7" OrElse _F_KOUMUSETTEI.S01 = "8" Then
                        Jido_Select(_F_KOUMUSETTEI.S01)
                    Else
                        pnlFnc3.Visible = True
                        pnlFnc4.Visible = False

                        Jido_Select(_F_KOUMUSETTEI.S01)

                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Every move here is relative to the current position or size, so calling it a second time
    ''' would shift the controls again; the form first grows by 20 pixels.
    ''' </summary>
    Private Sub Jido_Select(ByVal _TC_PRINT_DEFAULT_KOUMU_S01 As String)
        Me.Height = Me.Height + 20
        If _PrintMode = 印刷モード.学習 Then
            pnlFnc1.Location = New Point(pnlFnc1.Location.X, pnlFnc1.Location.Y)
            ' In 学習 mode the symbol panel shrinks by 23 pixels and its fields move up: A to C by
            ' 4, D and E by 7, ratings 5 to 3 by 10.
            pnlFnc1.Height -= 23
            lblHyokaA.Location = New Point(lblHyokaA.Location.X, lblHyokaA.Location.Y - 4)
            txtHyokaA.Location = New Point(txtHyokaA.Location.X, txtHyokaA.Location.Y - 4)

            lblHyokaB.Location = New Point(lblHyokaB.Location.X, lblHyokaB.Location.Y - 4)
            txtHyokaB.Location = New Point(txtHyokaB.Location.X, txtHyokaB.Location.Y - 4)

            lblHyokaC.Location = New Point(lblHyokaC.Location.X, lblHyokaC.Location.Y - 4)
            txtHyokaC.Location = New Point(txtHyokaC.Location.X, txtHyokaC.Location.Y - 4)

            lblHyokaD.Location = New Point(lblHyokaD.Location.X, lblHyokaD.Location.Y - 7)
            txtHyokaD.Location = New Point(txtHyokaD.Location.X, txtHyokaD.Location.Y - 7)

            lblHyokaE.Location = New Point(lblHyokaE.Location.X, lblHyokaE.Location.Y - 7)
            txtHyokaE.Location = New Point(txtHyokaE.Location.X, txtHyokaE.Location.Y - 7)

            lblHyotei5.Location = New Point(lblHyotei5.Location.X, lblHyotei5.Location.Y - 10)
            txtHyotei5.Location = New Point(txtHyotei5.Location.X, txtHyotei5.Location.Y - 10)

            lblHyotei4.Location = New Point(lblHyotei4.Location.X, lblHyotei4.Location.Y - 10)
            txtHyotei4.Location = New Point(txtHyotei4.Location.X, txtHyotei4.Location.Y - 10)

            lblHyotei3.Location = New Point(lblHyotei3.Location.X, lblHyotei3.Location.Y - 10)
            txtHyotei3.Location = New Point(txtHyotei3.Location.X, txtHyotei3.Location.Y - 10)

            ' The two lowest ratings move by 10 when there are at most three ratings, and by 12
            ' otherwise; with four, SetHyoteiLocation put lblHyotei1 at y 124, which becomes 112.
            If GetHyoteiDankai() <= 3 Then
                lblHyotei2.Location = New Point(lblHyotei2.Location.X, lblHyotei2.Location.Y - 10)
                txtHyotei2.Location = New Point(txtHyotei2.Location.X, txtHyotei2.Location.Y - 10)

                lblHyotei1.Location = New Point(lblHyotei1.Location.X, lblHyotei1.Location.Y - 10)
                txtHyotei1.Location = New Point(txtHyotei1.Location.X, txtHyotei1.Location.Y - 10)
            Else
                lblHyotei2.Location = New Point(lblHyotei2.Location.X, lblHyotei2.Location.Y - 12)
                txtHyotei2.Location = New Point(txtHyotei2.Location.X, txtHyotei2.Location.Y - 12)

                lblHyotei1.Location = New Point(lblHyotei1.Location.X, lblHyotei1.Location.Y - 12)
                txtHyotei1.Location = New Point(txtHyotei1.Location.X, txtHyotei1.Location.Y - 12)
            End If
        End If

        ' With S01 "5", 指導要録 uses fixed panel positions, while 学習 hides the subject panel and
        ' takes back 30 pixels, a net change of 20 minus 30, so minus 10, in form height.
        If _TC_PRINT_DEFAULT_KOUMU_S01 = "5" Then
            If _PrintMode = 印刷モード.指導要録 Then
                pnlFnc2.Location = New Point(4, 160)
                pnlFnc3.Location = New Point(4, 230)
                pnlFnc5.Location = New Point(4, 260)

                cmbSubjectCd.Location = New Point(41, 55)
            Else
                pnlFnc5.Location = New Point(4, 170)
                pnlFnc4.Location = New Point(4, 230)
                pnlFnc2.Visible = False

                Me.Height -= 30
            End If
        Else
            ' For S01 "11" in 指導要録 mode only the student panel needs placing, since ProcInit
            ' already sized and filled pnlFnc2.
            If _TC_PRINT_DEFAULT_KOUMU_S01 = "11" AndAlso _PrintMode = 印刷モード.指導要録 Then
                pnlFnc5.Visible = True
                pnlFnc5.Location = New Point(4, 170)
            Else
                ' All other cases move the subject panel down 40. pnlFnc4 is visible here only if
                ' the designer left it so in the "1"/"7"/"8" branch; otherwise the subject panel
                ' is hidden and the form shrinks by 30.
                pnlFnc2.Location = New Point(pnlFnc2.Location.X, pnlFnc2.Location.Y + 40)
                pnlFnc3.Visible = True
                If pnlFnc4.Visible Then
                    pnlFnc3.Location = New Point(4, 297)
                Else
                    pnlFnc2.Visible = False
                    pnlFnc3.Location = New Point(4, 257)
                    Me.Height -= 30
                End If
                pnlFnc4.Visible = False
                pnlFnc5.Visible = True
                pnlFnc5.Location = New Point(4, 170)
            End If
        End If

        '生徒選択
        Dim _TC_PRINT_DEFAULT_JIDO As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiSelectJIDO_" & G_ClassId.ToString() & G_Gaki.ToString)
        ' The student-selection record is keyed by class and term, for example class 12 and term 1
        ' give "F_PrintSetteiSelectJIDO_121". Clearing first drops any list the caller passed in
        ' before the saved one is loaded.
        SelectedIndexesList.Clear()
        If Not String.IsNullOrEmpty(_TC_PRINT_DEFAULT_JIDO.TeacherId) Then
            Dim _StudentNos As String = _TC_PRINT_DEFAULT_JIDO.S02
            ' The saved list is used only when S01 equals chkTenFlg's Boolean text ("True" or
            ' "False"). S02 is a comma list where non-numbers become -1 and are dropped with
            ' negatives, so "3,x,-2,7" gives 3 and 7.
            If _TC_PRINT_DEFAULT_JIDO.S01 = chkTenFlg.ToString AndAlso Not String.IsNullOrEmpty(_StudentNos) Then
                SelectedIndexesList = _StudentNos.Split(","c).Select(Function(s) As Integer
                                                                         Dim Index As Integer
                                                                         If Integer.TryParse(s, Index) Then
                                                                             Return Index
                                                                         Else
                                                                             Return -1
                                                                         End If
                                                                     End Function). _
                                                                      Where(Function(n) n >= 0).ToList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters: validation must pass before any record changes, the cache is updated
    ''' before the database save reads it, and the result fields are filled only after the commit
    ''' succeeds.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        '入力チェック
        If Not checkInputExecute() Then Return False

        '設定をしまう
        Call SetTC_PRINT_DEFAULT()

        Dim _F_KOUMUSETTEI As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
        Dim _TC_PRINT_DEFAULT_AYUMI As TC_PRINT_DEFAULT = Nothing
        ' Only 学習 mode writes the symbols into the year-and-term F_KantenSettei record, which
        ' ProcInit reads on the next load.
        If _PrintMode = 印刷モード.学習 Then
            _TC_PRINT_DEFAULT_AYUMI = SetTC_PRINT_DEFAULT_AYUMI()
            G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT_AYUMI)
        End If

        ' Any failure after BeginTransaction rolls back and rethrows, so the result fields keep
        ' their defaults; the outer Finally disconnects whether the save succeeded or not.
        Try
            '接続
            G_DB.Connect()

            Try
                'トランザクション開始
                G_DB.BeginTransaction()

                '保存
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                'トランザクションのコミット
                G_DB.Commit()

                ' Ticked checkboxes add their subject codes in fixed order from 国語 to 外国語; Enabled
                ' and Visible are not looked at here.
                If chkSubjectCd1.Checked Then
                    _SubjectList.Add(CInt(教科コード.国語.ToID))
                End If
                If chkSubjectCd2.Checked Then
                    _SubjectList.Add(CInt(教科コード.社会.ToID))
                End If
                If chkSubjectCd3.Checked Then
                    _SubjectList.Add(CInt(教科コード.算数.ToID))
                End If
                If chkSubjectCd4.Checked Then
                    _SubjectList.Add(CInt(教科コード.理科.ToID))
                End If
                If chkSubjectCd5.Checked Then
                    _SubjectList.Add(CInt(教科コード.生活.ToID))
                End If
                If chkSubjectCd6.Checked Then
                    _SubjectList.Add(CInt(教科コード.音楽.ToID))
                End If
                If chkSubjectCd7.Checked Then
                    _SubjectList.Add(CInt(教科コード.図工.ToID))
                End If
                If chkSubjectCd8.Checked Then
                    _SubjectList.Add(CInt(教科コード.家庭.ToID))
                End If
                If chkSubjectCd9.Checked Then
                    _SubjectList.Add(CInt(教科コード.体育.ToID))
                End If
                If chkSubjectCd10.Checked Then
                    _SubjectList.Add(CInt(教科コード.外国語.ToID))
                End If

                ' For S01 "11" every test subject of the year whose code is one of the ten known
                ' codes is added; the Select maps each code to itself, so it only works as a
                ' filter.
                If _F_KOUMUSETTEI.S01 = "11" Then
                    For Each _SY_SUBJECT As SY_SUBJECT In G_SY.L_SY_SUBJECT.GetTestSubject(False, G_Nen)
                        Dim _教科コード As Integer = _SY_SUBJECT.SubjectCd
                        Select Case _教科コード
                            Case CInt(教科コード.国語.ToID)
                                _SubjectList.Add(CInt(教科コード.国語.ToID))
                            Case CInt(教科コード.社会.ToID)
                                _SubjectList.Add(CInt(教科コード.社会.ToID))
                            Case CInt(教科コード.算数.ToID)
                                _SubjectList.Add(CInt(教科コード.算数.ToID))
                            Case CInt(教科コード.理科.ToID)
                                _SubjectList.Add(CInt(教科コード.理科.ToID))
                            Case CInt(教科コード.生活.ToID)
                                _SubjectList.Add(CInt(教科コード.生活.ToID))
                            Case CInt(教科コード.音楽.ToID)
                                _SubjectList.Add(CInt(教科コード.音楽.ToID))
                            Case CInt(教科コード.図工.ToID)
                                _SubjectList.Add(CInt(教科コード.図工.ToID))
                            Case CInt(教科コード.家庭.ToID)
                                _SubjectList.Add(CInt(教科コード.家庭.ToID))
                            Case CInt(教科コード.体育.ToID)
                                _SubjectList.Add(CInt(教科コード.体育.ToID))
                            Case CInt(教科コード.外国語.ToID)
                                _SubjectList.Add(CInt(教科コード.外国語.ToID))
                        End Select
                    Next
                End If

                ' Hyotei reports the box as the user left it, while the stored flag (set in
                ' SetTC_PRINT_DEFAULT) uses the opposite encoding.
                _Hyotei = chkHyotei.Checked
                ' SubjectCd stays -1 unless the combo was shown and has a selection, which only
                ' happens for S01 "5" in 指導要録 mode.
                If cmbSubjectCd.Visible AndAlso cmbSubjectCd.SelectedItem IsNot Nothing Then
                    Dim _Subject As SY_SUBJECT = CType(cmbSubjectCd.SelectedItem, SY_SUBJECT)
                    _SubjectCd = _Subject.SubjectCd
                End If

                _gakki_1 = chk1gakki.Checked
                _gakki_2 = chk2gakki.Checked
                _gakki_3 = chk3gakki.Checked
                ' kyoka_All is copied even when the radio buttons are hidden, so its value then
                ' comes from the designer state.
                _kyokaAll = rdbAll1.Checked
                _TokubetsuKatsudo = chkTokubetsuKatsudo.Checked
                _Koudo = chkKoudo.Checked

                Return True

            Catch ex As Exception
                'ロールバック
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
    End Function

    '印刷設定を更新
    Private Sub SetTC_PRINT_DEFAULT()

        '内部値を更新
        Me._TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        ' Writes two records: the caller-supplied one titled with FormName, and the one keyed by
        ' the form's Name that ProcInit reads the checkbox flags from.
        Me._TC_PRINT_DEFAULT.Title = FormName
        ' The caller's record gets the symbols only in 指導要録 mode; in 学習 mode
        ' SetTC_PRINT_DEFAULT_AYUMI stores them instead.
        If _PrintMode = 印刷モード.指導要録 Then
            Me._TC_PRINT_DEFAULT.S11 = txtHyokaA.Text
            Me._TC_PRINT_DEFAULT.S12 = txtHyokaB.Text
            Me._TC_PRINT_DEFAULT.S13 = txtHyokaC.Text
            Me._TC_PRINT_DEFAULT.S14 = txtHyokaD.Text
            Me._TC_PRINT_DEFAULT.S15 = txtHyokaE.Text
            Me._TC_PRINT_DEFAULT.S16 = txtHyotei5.Text
            Me._TC_PRINT_DEFAULT.S17 = txtHyotei4.Text
            Me._TC_PRINT_DEFAULT.S18 = txtHyotei3.Text
            Me._TC_PRINT_DEFAULT.S19 = txtHyotei2.Text
            Me._TC_PRINT_DEFAULT.S20 = txtHyotei1.Text
        End If
        G_TC.L_TC_PRINT_DEFAULT.SetData(Me._TC_PRINT_DEFAULT)

        ' Same key as ProcInit's lookup, so whatever is stored here decides the ticks shown next
        ' time.
        Dim _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        _TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        _TC_PRINT_DEFAULT.Title = Me.Name

        Const F_KOUMUSETTEI As String = "F_KoumuSettei"
        Dim _TC_PRINT_DEFAULT_KOUMU_S01 As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(F_KOUMUSETTEI)

        ' A record whose eight flag slots are all empty is seeded first and then overwritten below
        ' for the current slot; for S01 "5", years 1 and 2 get all "0" and years 3 to 6 get "1" in
        ' S05 to S08, while years outside 1 to 6 stay empty.
        If String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S01) AndAlso
            String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S02) AndAlso
            String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S03) AndAlso
            String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S04) AndAlso
            String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S05) AndAlso
            String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S06) AndAlso
            String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S07) AndAlso
            String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S08) Then
            If _TC_PRINT_DEFAULT_KOUMU_S01.S01 = "5" Then
                Dim _年次 As Integer = G_Nen
                Select Case _年次
                    Case 1, 2
                        _TC_PRINT_DEFAULT.S01 = "0"
                        _TC_PRINT_DEFAULT.S02 = "0"
                        _TC_PRINT_DEFAULT.S03 = "0"
                        _TC_PRINT_DEFAULT.S04 = "0"
                        _TC_PRINT_DEFAULT.S05 = "0"
                        _TC_PRINT_DEFAULT.S06 = "0"
                        _TC_PRINT_DEFAULT.S07 = "0"
                        _TC_PRINT_DEFAULT.S08 = "0"
                    Case 3, 4, 5, 6
                        _TC_PRINT_DEFAULT.S01 = "0"
                        _TC_PRINT_DEFAULT.S02 = "0"
                        _TC_PRINT_DEFAULT.S03 = "0"
                        _TC_PRINT_DEFAULT.S04 = "0"
                        _TC_PRINT_DEFAULT.S05 = "1"
                        _TC_PRINT_DEFAULT.S06 = "1"
                        _TC_PRINT_DEFAULT.S07 = "1"
                        _TC_PRINT_DEFAULT.S08 = "1"
                End Select
            Else
                ' Example: new record, S01 "11", 指導要録 mode, term 2, chkHyotei ticked gives all
                ' eight slots "1" here, then S06 becomes "0" below.
                _TC_PRINT_DEFAULT.S01 = "1"
                _TC_PRINT_DEFAULT.S02 = "1"
                _TC_PRINT_DEFAULT.S03 = "1"
                _TC_PRINT_DEFAULT.S04 = "1"
                _TC_PRINT_DEFAULT.S05 = "1"
                _TC_PRINT_DEFAULT.S06 = "1"
                _TC_PRINT_DEFAULT.S07 = "1"
                _TC_PRINT_DEFAULT.S08 = "1"
            End If
        End If

        ' When the term panel is visible, S01 to S03 store the term ticks as "1" or "0", the same
        ' slots and encoding ProcInit reads back for S01 "5" in 学習 mode.
        If pnlFnc4.Visible Then
            '学期選択
            If chk1gakki.Checked Then
                _TC_PRINT_DEFAULT.S01 = "1"
            Else
                _TC_PRINT_DEFAULT.S01 = "0"
            End If
            If chk2gakki.Checked Then
                _TC_PRINT_DEFAULT.S02 = "1"
            Else
                _TC_PRINT_DEFAULT.S02 = "0"
            End If
            If chk3gakki.Checked Then
                _TC_PRINT_DEFAULT.S03 = "1"
            Else
                _TC_PRINT_DEFAULT.S03 = "0"
            End If
        Else
            ' Otherwise the rating flag goes into the slot for the current mode and term, stored
            ' inverted ("1" when unticked), which is the "0 means ticked" rule ProcInit applies;
            ' terms other than 1, 2, 3 and 9 write nothing.
            If pnlFnc3.Visible Then
                '表記しない
                If _PrintMode = 印刷モード.学習 Then
                    Select Case G_Gaki
                        Case 1
                            If Not chkHyotei.Checked Then
                                _TC_PRINT_DEFAULT.S01 = "1"
                            Else
                                _TC_PRINT_DEFAULT.S01 = "0"
                            End If
                        Case 2
                            If Not chkHyotei.Checked Then
                                _TC_PRINT_DEFAULT.S02 = "1"
                            Else
                                _TC_PRINT_DEFAULT.S02 = "0"
                            End If
                        Case 3
                            If Not chkHyotei.Checked Then
                                _TC_PRINT_DEFAULT.S03 = "1"
                            Else
                                _TC_PRINT_DEFAULT.S03 = "0"
                            End If
                        Case 9
                            If Not chkHyotei.Checked Then
                                _TC_PRINT_DEFAULT.S04 = "1"
                            Else
                                _TC_PRINT_DEFAULT.S04 = "0"
                            End If
                    End Select
                Else
                    If _PrintMode = 印刷モード.指導要録 Then
                        Select Case G_Gaki
                            Case 1
                                If Not chkHyotei.Checked Then
                                    _TC_PRINT_DEFAULT.S05 = "1"
                                Else
                                    _TC_PRINT_DEFAULT.S05 = "0"
                                End If
                            Case 2
                                If Not chkHyotei.Checked Then
                                    _TC_PRINT_DEFAULT.S06 = "1"
                                Else
                                    _TC_PRINT_DEFAULT.S06 = "0"
                                End If
                            Case 3
                                If Not chkHyotei.Checked Then
                                    _TC_PRINT_DEFAULT.S07 = "1"
                                Else
                                    _TC_PRINT_DEFAULT.S07 = "0"
                                End If
                            Case 9
                                If Not chkHyotei.Checked Then
                                    _TC_PRINT_DEFAULT.S08 = "1"
                                Else
                                    _TC_PRINT_DEFAULT.S08 = "0"
                                End If
                        End Select

                        ' Only S01 "11" stores the two extra checkboxes, in S09 and S10, matching
                        ' what ProcInit restores for that value.
                        If _TC_PRINT_DEFAULT_KOUMU_S01.S01 = "11" Then
                            If chkTokubetsuKatsudo.Checked Then
                                _TC_PRINT_DEFAULT.S09 = "1"
                            Else
                                _TC_PRINT_DEFAULT.S09 = "0"
                            End If
                            If chkKoudo.Checked Then
                                _TC_PRINT_DEFAULT.S10 = "1"
                            Else
                                _TC_PRINT_DEFAULT.S10 = "0"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' S43 records whether student selection was on; ProcInit turns it back on only for "1".
        If chkJidoSelect.Checked Then
            _TC_PRINT_DEFAULT.S43 = "1"
        Else
            _TC_PRINT_DEFAULT.S43 = "0"
        End If

        ' Stored in the cache only; ProcExecute saves all cached records to the database
        ' afterwards.
        G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT)
    End Sub

    '印刷設定を更新
    Private Function SetTC_PRINT_DEFAULT_AYUMI() As TC_PRINT_DEFAULT

        ' S01 and S02 hold the level counts read by GetGakDankai and GetHyoteiDankai. A saved
        ' record keeps them as found, and a new record gets the counts this dialog used.
        Dim _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)

        If String.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId) Then
            _TC_PRINT_DEFAULT.S01 = GetGakDankai().ToString
            _TC_PRINT_DEFAULT.S02 = GetHyoteiDankai().ToString
        End If
        ' Title is set to the same key string used for the lookup above, and the symbols go into
        ' S11 to S20 in the layout ProcInit reads; hidden fields such as D and E are saved too.
        _TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        _TC_PRINT_DEFAULT.Title = "F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString
        _TC_PRINT_DEFAULT.S11 = txtHyokaA.Text
        _TC_PRINT_DEFAULT.S12 = txtHyokaB.Text
        _TC_PRINT_DEFAULT.S13 = txtHyokaC.Text
        _TC_PRINT_DEFAULT.S14 = txtHyokaD.Text
        _TC_PRINT_DEFAULT.S15 = txtHyokaE.Text

        _TC_PRINT_DEFAULT.S16 = txtHyotei5.Text
        _TC_PRINT_DEFAULT.S17 = txtHyotei4.Text
        _TC_PRINT_DEFAULT.S18 = txtHyotei3.Text
        _TC_PRINT_DEFAULT.S19 = txtHyotei2.Text
        _TC_PRINT_DEFAULT.S20 = txtHyotei1.Text

        Return _TC_PRINT_DEFAULT
    End Function

    ''' <summary>
    ''' Falls back to 3 levels when there is no saved record; a saved S01 that is not numeric would
    ''' make CInt throw. Each call does a fresh lookup.
    ''' </summary>
    Private Function GetGakDankai() As Integer
        Dim _TC_PRINT_DEFAULT_AYUMI As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)
        If Not String.IsNullOrEmpty(_TC_PRINT_DEFAULT_AYUMI.TeacherId) Then
            Return CInt(_TC_PRINT_DEFAULT_AYUMI.S01)
        Else
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Same rule as GetGakDankai but reads S02, the rating count used for visibility, layout and
    ''' Jido_Select's shift sizes.
    ''' </summary>
    Private Function GetHyoteiDankai() As Integer
        Dim _TC_PRINT_DEFAULT_AYUMI As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KantenSettei" & G_Nen.ToString & G_Gaki.ToString)
        If Not String.IsNullOrEmpty(_TC_PRINT_DEFAULT_AYUMI.TeacherId) Then
            Return CInt(_TC_PRINT_DEFAULT_AYUMI.S02)
        Else
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Packs the visible rating fields left to right from x 41 in steps of 95, with labels 5 pixels
    ''' below their text boxes. With 3 ratings the labels sit at 41, 136 and 231; with 4, rating 1
    ''' wraps to a second row at y 124. Other counts keep the current positions.
    ''' </summary>
    Private Sub SetHyoteiLocation(ByVal HyoteiDankai As Integer)
        Select Case HyoteiDankai
            Case 4
                lblHyotei4.Location = New Point(41, 96)
                txtHyotei4.Location = New Point(80, 91)
                lblHyotei3.Location = New Point(136, 96)
                txtHyotei3.Location = New Point(175, 91)
                lblHyotei2.Location = New Point(231, 96)
                txtHyotei2.Location = New Point(270, 91)
                lblHyotei1.Location = New Point(41, 124)
                txtHyotei1.Location = New Point(80, 119)
            Case 3
                lblHyotei3.Location = New Point(41, 96)
                txtHyotei3.Location = New Point(80, 91)
                lblHyotei2.Location = New Point(136, 96)
                txtHyotei2.Location = New Point(175, 91)
                lblHyotei1.Location = New Point(231, 96)
                txtHyotei1.Location = New Point(270, 91)
            Case 2
                lblHyotei2.Location = New Point(41, 96)
                txtHyotei2.Location = New Point(80, 91)
                lblHyotei1.Location = New Point(136, 96)
                txtHyotei1.Location = New Point(175, 91)
        End Select
    End Sub

    '印刷時の出力設定ダイアログ表示時の値を格納する変数
    Public Property _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = Nothing
    ''' <summary>
    ''' Must be set before the dialog loads in 学習 mode, because ProcInit asks it for the term's
    ''' valid subjects.
    ''' </summary>
    Public P_TCN As TCN
    Private _C_CL As CL = Nothing
    ''' <summary>
    ''' Passed on unchanged to the student selection dialog opened by btnSelectJido.
    ''' </summary>
    Public Property C_CL() As CL
        Get
            Return _C_CL
        End Get
        Set(ByVal value As CL)
            _C_CL = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing for a Boolean is False; its text form is compared with the saved S01 to decide
    ''' whether a stored student list still applies.
    ''' </summary>
    Private _chkTenFlg As Boolean = Nothing
    Public Property chkTenFlg() As Boolean
        Get
            Return _chkTenFlg
        End Get
        Set(ByVal value As Boolean)
            _chkTenFlg = value
        End Set
    End Property
    ''' <summary>
    ''' Replaced as a whole by Jido_Select on load and by the student dialog; checkInputExecute
    ''' rejects an empty list while selection is switched on.
    ''' </summary>
    Private _SelectedIndexesList As New List(Of Integer)
    Public Property SelectedIndexesList() As List(Of Integer)
        Get
            Return _SelectedIndexesList
        End Get
        Set(ByVal value As List(Of Integer))
            _SelectedIndexesList = value
        End Set
    End Property

    Public Enum 印刷モード
        学習
        指導要録
    End Enum

    ''' <summary>
    ''' Defaults to 学習 when the caller never sets PrintMode.
    ''' </summary>
    Private _PrintMode As 印刷モード = 印刷モード.学習
    Public WriteOnly Property PrintMode As 印刷モード
        Set(ByVal value As 印刷モード)
            _PrintMode = value
        End Set
    End Property

    Private _Title As String = Nothing
    Public WriteOnly Property Title As String
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    Private _外国語使用 As Boolean = False
    Public WriteOnly Property 外国語使用 As Boolean
        Set(ByVal value As Boolean)
            _外国語使用 = value
        End Set
    End Property

    ''' <summary>
    ''' ProcExecute only appends to this list and the property hands out the same instance, so the
    ''' caller sees exactly the codes added during the successful OK.
    ''' </summary>
    Private _SubjectList As New List(Of Integer)
    Public ReadOnly Property SubjectList As List(Of Integer)
        Get
            Return _SubjectList
        End Get
    End Property

    ''' <summary>
    ''' -1 means no single subject was chosen from the combo.
    ''' </summary>
    Private _SubjectCd As Integer = -1
    Public ReadOnly Property SubjectCd As Integer
        Get
            Return _SubjectCd
        End Get
    End Property

    Private _Hyotei As Boolean = False
    Public ReadOnly Property Hyotei As Boolean
        Get
            Return _Hyotei
        End Get
    End Property

    ''' <summary>
    ''' The three term results start as True but are replaced with the checkbox states once
    ''' ProcExecute succeeds.
    ''' </summary>
    Private _gakki_1 As Boolean = True
    Public ReadOnly Property gakki_1 As Boolean
        Get
            Return _gakki_1
        End Get
    End Property
    Private _gakki_2 As Boolean = True
    Public ReadOnly Property gakki_2 As Boolean
        Get
            Return _gakki_2
        End Get
    End Property
    Private _gakki_3 As Boolean = True
    Public ReadOnly Property gakki_3 As Boolean
        Get
            Return _gakki_3
        End Get
    End Property
    Private _kyokaAll As Boolean = True
    Public ReadOnly Property kyoka_All As Boolean
        Get
            Return _kyokaAll
        End Get
    End Property
    Private _TokubetsuKatsudo As Boolean = False
    Public ReadOnly Property TokubetsuKatsudo As Boolean
        Get
            Return _TokubetsuKatsudo
        End Get
    End Property
    Private _Koudo As Boolean = False
    Public ReadOnly Property Koudo As Boolean
        Get
            Return _Koudo
        End Get
    End Property

    ''' <summary>
    ''' Stored as the Title of the caller-supplied record in SetTC_PRINT_DEFAULT.
    ''' </summary>
    Public Property FormName As String = ""
    ''' <summary>
    ''' Read only when no form-Name record exists yet: True seeds the flag slots with "1", so
    ''' chkHyotei starts unticked, and False seeds "0", so it starts ticked.
    ''' </summary>
    Public Property HyoteiVisible As Boolean = True

    ''' <summary>
    ''' Choosing the "all" option locks the single-subject combo, and the other option unlocks it.
    ''' </summary>
    Private Sub rdbAll1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAll1.CheckedChanged
        If rdbAll1.Checked Then
            cmbSubjectCd.Enabled = False
        Else
            cmbSubjectCd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the selection button usable only while student selection is switched on, the same rule
    ''' ProcInit applies from S43.
    ''' </summary>
    Private Sub chkJidoSelect_CheckedChanged(sender As Object, e As EventArgs) Handles chkJidoSelect.CheckedChanged
        If chkJidoSelect.Checked Then
            btnSelectJido.Enabled = True
        Else
            btnSelectJido.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' The current list is passed to the child dialog and read back after ShowDialog returns,
    ''' whatever the dialog result; Using disposes the child afterwards.
    ''' </summary>
    Private Sub btnSelectJido_Click(sender As Object, e As EventArgs) Handles btnSelectJido.Click
        Dim DialogResult As DialogResult = Windows.Forms.DialogResult.Cancel

        Using frm As New F_PrintSetteiJidoSelect()
            frm.C_CL = C_CL
            frm.chkTenFlg = chkTenFlg
            frm.SelectedIndexesList = SelectedIndexesList
            DialogResult = frm.ShowDialog()
            SelectedIndexesList = frm.SelectedIndexesList
        End Using

    End Sub


End Class
