Imports ComShare.GL.clsGlobal
Imports ComShare.CS
Imports ComShare.CS.clsCst
Imports ComDB.DBGlobal

''' <summary>
''' The form's own fields are only read-only constants; every value it edits lives in the shared
''' record list and moves between that list and the controls through ProcSearch and the
''' SetTC_PRINT_DEFAULT functions.
''' </summary>
Public Class F_SidoSettei

#Region "定数定義 (列)"
    ' spread列        
    Private ReadOnly ROW_Title As Integer = 0       'タイトル行
    'キーを保持しておくCell
    Private ReadOnly COL_SubjectCd As Integer = 0        '教科コード
    ''' <summary>
    ''' Editable subject display name, read back by SetTC_PRINT_DEFAULT3. Only the first row of a
    ''' subject block holds it, because ProcSearch merges the block over three rows. Column 0 beside
    ''' it shows the master subject name and carries the subject code in its Tag on each row of the
    ''' block.
    ''' </summary>
    Private ReadOnly COL_SubjectNm As Integer = 1        '教科
    ''' <summary>
    ''' Shows the master viewpoint name and carries the parent viewpoint code in its Tag;
    ''' SetTC_PRINT_DEFAULT2 reads only the Tag, not the text, to choose the record field.
    ''' </summary>
    Private ReadOnly COL_KantenCd As Integer = 2         '観点
    ''' <summary>
    ''' Editable viewpoint name, copied into the F_SidoSettei record on close; DetailCellSetInfo
    ''' makes it a text cell whose caret starts at the right end.
    ''' </summary>
    Private ReadOnly COL_KantenNm As Integer = 3         '観点内容 
#End Region

#Region "定数定義 (色)"
    '背景色
    Private ReadOnly CLR_Header As Color = Color.FromArgb(245, 240, 220)
    ''' <summary>
    ''' Same ARGB value as CLR_Header; DetailCellSetInfo paints the two label columns (0 and 2) with
    ''' it, so they match the header until one of the two constants is changed.
    ''' </summary>
    Private ReadOnly CLR_Usucha As Color = Color.FromArgb(245, 240, 220)
#End Region

    '******************************************************************
    '機能：コンストラクタ 
    '******************************************************************
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    '******************************************************************
    '機能：★CloseボタンのClickイベント
    '戻値：True（終了可）、False（終了不可）
    '******************************************************************
    Protected Overrides Function OnCloseButton() As Boolean

        ' True lets the form close. ProcExecute returns True after a successful commit and
        ' otherwise lets its exception escape, so this override passes on either a True or an
        ' exception, never a False from the save.
        Return ProcExecute()

    End Function


    '******************************************************************
    '機能：学習観点のデフォルト値をセットする
    '******************************************************************
    Public Shared Sub SetDefaultSidoKantenNm()
        ' Shared, and it works only on the global lists, so it can seed the F_SidoSettei record
        ' without a form instance. When FindData yields a record that already has a TeacherId, the
        ' method does nothing and the existing names stay as they are.
        Dim DefaultPrint As ComTeacher.TC_PRINT_DEFAULT
        Dim L_SY_KANTEN As ComSys.SY_KANTEN

        ' An empty TeacherId on the result is what this code treats as "no saved record for this
        ' title".
        DefaultPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSettei")
        If String.IsNullOrEmpty(DefaultPrint.TeacherId) Then
            ' Owner and title are filled in because the looked-up record lacks them; the title is
            ' the same key FindData searched for above.
            DefaultPrint.TeacherId = G_TeacherId
            DefaultPrint.Title = "F_SidoSettei"
            'デフォルト値が存在しない場合はINSERT
            '教科コードの並び順にデータのセットを行う
            For Each L_SY_KANTEN In G_SY.L_SY_KANTEN.LIST
                ' Only parent viewpoints get a slot; every other viewpoint is skipped.
                If L_SY_KANTEN.Is親観点 = False Then
                    Continue For
                End If

                ' Each subject owns a block of three S fields, and parent viewpoint codes 11, 12
                ' and 13 pick the first, second and third field of that block. Example: a 算数
                ' viewpoint with PKantenCd 12 lands in S13. A subject outside these ten cases, or
                ' any other code, leaves the record unchanged.
                Select Case L_SY_KANTEN.SubjectCd
                    '国語
                    Case ToID(教科コード.国語)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S01 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S02 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S03 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '社会
                    Case ToID(教科コード.社会)
                        ' The blocks are not contiguous: 国語 uses S01-S03 and 社会 starts at S08, so
                        ' S04-S07 and the other gaps (S11, S15, S19, S26, S30, S34, S38, S39) are
                        ' not touched by this mapping.
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S08 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S09 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S10 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '算数
                    Case ToID(教科コード.算数)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S12 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S13 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S14 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '理科
                    Case ToID(教科コード.理科)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S16 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S17 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S18 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '生活
                    Case ToID(教科コード.生活)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S20 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S21 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S22 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '音楽
                    Case ToID(教科コード.音楽)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S23 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S24 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S25 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '図画工作
                    Case ToID(教科コード.図画工作)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S27 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S28 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S29 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '家庭
                    Case ToID(教科コード.家庭)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S31 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S32 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S33 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '体育
                    Case ToID(教科コード.体育)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S35 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S36 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S37 = L_SY_KANTEN.KantenSeiNm
                        End Select
                        '外国語
                    Case ToID(教科コード.外国語)
                        Select Case L_SY_KANTEN.PKantenCd
                            Case 11
                                DefaultPrint.S40 = L_SY_KANTEN.KantenSeiNm
                            Case 12
                                DefaultPrint.S41 = L_SY_KANTEN.KantenSeiNm
                            Case 13
                                DefaultPrint.S42 = L_SY_KANTEN.KantenSeiNm
                        End Select
                End Select
            Next
            ' The filled record goes back into the shared list; the database write happens later,
            ' in ModuleInitialize, after this method returns.
            G_TC.L_TC_PRINT_DEFAULT.SetData(DefaultPrint)
        End If
    End Sub

    '******************************************************************
    '機能：起動モジュール初期処理
    '機能：TC_PRINT_DEFAULTテーブルにデフォルト値をセットする
    '******************************************************************
    Protected Overrides Sub ModuleInitialize()

        ' The viewpoint record is seeded first, and the subject record below follows the same
        ' find-or-seed pattern. Both must be in the list before the transaction further down
        ' writes it.
        SetDefaultSidoKantenNm()

        Dim DefaultPrint As ComTeacher.TC_PRINT_DEFAULT

        Dim L_SY_SUBJECT As ComSys.SY_SUBJECT
        '評価・評定入力初期処理
        DefaultPrint = G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")
        ' Seeded only when no F_SidoSubject record exists. The stored names are the fixed subject
        ' words, not master names, and each subject goes to its own slot from S01 to S10 whatever
        ' order GetTestSubject returns.
        If String.IsNullOrEmpty(DefaultPrint.TeacherId) Then
            DefaultPrint.TeacherId = G_TeacherId
            DefaultPrint.Title = "F_SidoSubject"

            'デフォルト値が存在しない場合はINSERT
            '教科コードの並び順にデータのセットを行う
            For Each L_SY_SUBJECT In G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)

                ' Example: if GetTestSubject yields only 国語 and 算数, S01 and S03 are set and S02
                ' keeps whatever FindData returned.
                Select Case L_SY_SUBJECT.SubjectCd
                    '国語
                    Case ToID(教科コード.国語)
                        DefaultPrint.S01 = "国語"
                        '社会
                    Case ToID(教科コード.社会)
                        DefaultPrint.S02 = "社会"
                        '算数
                    Case ToID(教科コード.算数)
                        DefaultPrint.S03 = "算数"
                        '理科
                    Case ToID(教科コード.理科)
                        DefaultPrint.S04 = "理科"
                        '生活
                    Case ToID(教科コード.生活)
                        DefaultPrint.S05 = "生活"
                        '音楽
                    Case ToID(教科コード.音楽)
                        DefaultPrint.S06 = "音楽"
                        '図画工作
                    Case ToID(教科コード.図画工作)
                        DefaultPrint.S07 = "図画工作"
                        '家庭
                    Case ToID(教科コード.家庭)
                        DefaultPrint.S08 = "家庭"
                        '体育
                    Case ToID(教科コード.体育)
                        DefaultPrint.S09 = "体育"
                        '外国語
                    Case ToID(教科コード.外国語)
                        DefaultPrint.S10 = "外国語"

                End Select
            Next
            ' Handed back to the shared list in the same way as the viewpoint record.
            G_TC.L_TC_PRINT_DEFAULT.SetData(DefaultPrint)
        End If

        '帳票のデフォルト表示内容で初期化
        Try
            ' The write runs on every start-up, even when both records already existed and nothing
            ' was seeded above.
            G_DB.Connect()

            Try
                ' The write commits as one unit. On failure the catch rolls back and rethrows, so
                ' the exception leaves ModuleInitialize.
                G_DB.BeginTransaction()
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()

                ' The viewpoint master is reloaded on the still-open connection after the commit,
                ' before ProcSearch walks G_SY.L_SY_KANTEN to build the grid.
                G_SY.L_SY_KANTEN.Reload(G_DB)

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' Runs on every path, including a failed Connect, a commit or a rollback.
            G_DB.DisConnect(True)
        End Try
    End Sub

    '******************************************************************
    '機能：検索処理
    '引数：Reason  ：画面表示理由（起動処理か再表示処理か）
    '戻値：なし
    '******************************************************************
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        ' Rebuilds the whole screen from the shared list each time. The order is fixed: the text
        ' boxes first, then ResetSpread, HeaderCellSetInfo and DetailCellSetInfo, which sizes the
        ' sheet. The fill loop comes last because it writes into rows that exist only once
        ' DetailCellSetInfo has run.
        Dim L_TC_PRINT_DEFAULT1 As ComTeacher.TC_PRINT_DEFAULT
        Dim L_TC_PRINT_DEFAULT2 As ComTeacher.TC_PRINT_DEFAULT
        Dim L_TC_PRINT_DEFAULT3 As ComTeacher.TC_PRINT_DEFAULT

        'テーブルから値を取得する
        L_TC_PRINT_DEFAULT1 = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
        ' Each record is looked up once. An empty TeacherId on any of them switches its part of
        ' the screen to the built-in or master fallback.
        L_TC_PRINT_DEFAULT2 = G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSettei")
        L_TC_PRINT_DEFAULT3 = G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

        '評価設定
        If String.IsNullOrEmpty(L_TC_PRINT_DEFAULT1.TeacherId) = False Then
            ' Evaluation marks come from S11-S13 and rating marks from S18-S20 of the F_KoumuSidoL
            ' record; SetTC_PRINT_DEFAULT1 writes the same six fields back.
            txtHyokaA.Text = L_TC_PRINT_DEFAULT1.S11
            txtHyokaB.Text = L_TC_PRINT_DEFAULT1.S12
            txtHyokaC.Text = L_TC_PRINT_DEFAULT1.S13
            txtHyotei3.Text = L_TC_PRINT_DEFAULT1.S18
            txtHyotei2.Text = L_TC_PRINT_DEFAULT1.S19
            txtHyotei1.Text = L_TC_PRINT_DEFAULT1.S20
        Else
            ' With no saved record the plain marks are shown, and they become the saved values
            ' once the form closes through ProcExecute.
            txtHyokaA.Text = "A"
            txtHyokaB.Text = "B"
            txtHyokaC.Text = "C"
            txtHyotei3.Text = "3"
            txtHyotei2.Text = "2"
            txtHyotei1.Text = "1"
        End If

        'スプレッドを初期化
        ResetSpread()

        'ヘッダー設定
        HeaderCellSetInfo()

        '詳細設定
        DetailCellSetInfo()

        '教科・観点取得  　
        Dim row As Integer = ROW_Title + 1
        Dim pastSubjectCd As Integer = -1
        ' First row of the current subject's block, used for the merge and the border once that
        ' subject's viewpoints are written.
        Dim subjectStartRow As Integer = ROW_Title + 1
        ' The same two list calls drive DetailCellSetInfo's row count, so while both return the
        ' same lists, the rows written here are exactly the rows it created.
        For Each L_SY_SUBJECT As ComSys.SY_SUBJECT In G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
            'データセット
            FpSpread1_Sheet1.Cells(row, COL_SubjectCd).Text = L_SY_SUBJECT.SubjectNm
            ' The subject code is tagged onto three rows because SetTC_PRINT_DEFAULT2 reads it on
            ' every detail row; three rows match a subject that yields three viewpoints.
            FpSpread1_Sheet1.Cells(row, COL_SubjectCd).Tag = L_SY_SUBJECT.SubjectCd
            FpSpread1_Sheet1.Cells(row + 1, COL_SubjectCd).Tag = L_SY_SUBJECT.SubjectCd
            FpSpread1_Sheet1.Cells(row + 2, COL_SubjectCd).Tag = L_SY_SUBJECT.SubjectCd

            ' Without an F_SidoSubject record the master name is shown. With one, the subject's
            ' saved slot is shown, and a subject outside the ten cases leaves the cell empty.
            If String.IsNullOrEmpty(L_TC_PRINT_DEFAULT3.TeacherId) Then
                FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_SY_SUBJECT.SubjectNm
            Else
                '並び順がわかるようにデータのセットを行う
                Select Case L_SY_SUBJECT.SubjectCd
                    '国語
                    Case ToID(教科コード.国語)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S01
                        '社会
                    Case ToID(教科コード.社会)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S02
                        '算数
                    Case ToID(教科コード.算数)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S03
                        '理科
                    Case ToID(教科コード.理科)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S04
                        '生活
                    Case ToID(教科コード.生活)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S05
                        '音楽
                    Case ToID(教科コード.音楽)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S06
                        '図画工作
                    Case ToID(教科コード.図画工作)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S07
                        '家庭
                    Case ToID(教科コード.家庭)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S08
                        '体育
                    Case ToID(教科コード.体育)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S09
                        '外国語
                    Case ToID(教科コード.外国語)
                        FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text = L_TC_PRINT_DEFAULT3.S10
                End Select
            End If

            For Each L_SY_KANTEN As ComSys.SY_KANTEN In G_SY.L_SY_KANTEN.GetKantenRyoiki(L_SY_SUBJECT.SubjectCd, False)

                'データセット
                FpSpread1_Sheet1.Cells(row, COL_KantenCd).Text = L_SY_KANTEN.KantenSeiNm
                ' The Tag holds the code that SetTC_PRINT_DEFAULT2 later compares with 11, 12 and
                ' 13 when it routes the edited name.
                FpSpread1_Sheet1.Cells(row, COL_KantenCd).Tag = L_SY_KANTEN.PKantenCd

                ' Without an F_SidoSettei record the master name is shown. Otherwise the saved
                ' slot is shown through the same subject and code table as SetDefaultSidoKantenNm,
                ' for example 理科 with PKantenCd 13 shows S18. A code outside 11-13 leaves the name
                ' cell empty.
                If String.IsNullOrEmpty(L_TC_PRINT_DEFAULT2.TeacherId) Then
                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text = L_SY_KANTEN.KantenSeiNm
                Else
                    '並び順がわかるようにデータのセットを行う
                    Select Case L_SY_SUBJECT.SubjectCd
                        '国語
                        Case ToID(教科コード.国語)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S01
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S02
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S03
                            End Select
                            '社会
                        Case ToID(教科コード.社会)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S08
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S09
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S10
                            End Select
                            '算数
                        Case ToID(教科コード.算数)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S12
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S13
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S14
                            End Select
                            '理科
                        Case ToID(教科コード.理科)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S16
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S17
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S18
                            End Select
                            '生活
                        Case ToID(教科コード.生活)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S20
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S21
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S22
                            End Select
                            '音楽
                        Case ToID(教科コード.音楽)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S23
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S24
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S25
                            End Select
                            '図画工作
                        Case ToID(教科コード.図画工作)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S27
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S28
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S29
                            End Select
                            '家庭
                        Case ToID(教科コード.家庭)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S31
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S32
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S33
                            End Select
                            '体育
                        Case ToID(教科コード.体育)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S35
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S36
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S37
                            End Select
                            '外国語
                        Case ToID(教科コード.外国語)
                            Select Case L_SY_KANTEN.PKantenCd
                                Case 11
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S40
                                Case 12
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S41
                                Case 13
                                    FpSpread1_Sheet1.Cells(row, COL_KantenNm).Value = L_TC_PRINT_DEFAULT2.S42
                            End Select

                    End Select

                End If

                ' Row advances only here, one per viewpoint, so after the inner loop it points at
                ' the first row of the next subject.
                row += 1

            Next

            'セルの罫線引き
            FpSpread1.CustomCellSetLineOnly(row - 1, COL_SubjectCd, row - 1, COL_KantenNm, Color.Black, 1, False, False, False, True)
            ' The line above closes the block at the foot of its last row across all four columns.
            ' This one draws the foot of the first row in the two subject columns, the cells
            ' merged next.
            FpSpread1.CustomCellSetLineOnly(subjectStartRow, COL_SubjectCd, subjectStartRow, COL_SubjectNm, Color.Black, 1, False, False, False, True)
            ' The three-row merge matches the block when the subject contributed three viewpoint
            ' rows, the same spacing that SetTC_PRINT_DEFAULT3's Step 3 relies on to find each
            ' subject's first row.
            FpSpread1_Sheet1.Cells(subjectStartRow, COL_SubjectCd).RowSpan = 3
            FpSpread1_Sheet1.Cells(subjectStartRow, COL_SubjectNm).RowSpan = 3

            ' The next subject's block begins where this one's rows ended.
            subjectStartRow = row
        Next

        '背景色の保存
        FpSpread1.CustomSaveBackColorAll()

        'カーソルを初期位置にセット
        FpSpread1.CustomSetLeftTopCell(True)

        ' Keyboard focus goes to the grid once it is fully built and positioned.
        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean

        ' All three records are rebuilt from the controls before the connection opens, so reading
        ' the screen finishes before the database is touched. updateM_PRINT_DEFAULT below works on
        ' the shared list, not on these locals.
        Dim L_TC_PRINT_DEFAULT1 As ComTeacher.TC_PRINT_DEFAULT
        Dim L_TC_PRINT_DEFAULT2 As ComTeacher.TC_PRINT_DEFAULT
        Dim L_TC_PRINT_DEFAULT3 As ComTeacher.TC_PRINT_DEFAULT

        ' The three calls are independent, since each reads its own controls and its own title, so
        ' their order does not change the result.
        L_TC_PRINT_DEFAULT1 = SetTC_PRINT_DEFAULT1()
        L_TC_PRINT_DEFAULT2 = SetTC_PRINT_DEFAULT2()
        L_TC_PRINT_DEFAULT3 = SetTC_PRINT_DEFAULT3()

        Try
            G_DB.Connect()

            Try
                ' One transaction covers the write. A commit returns True, which lets
                ' OnCloseButton allow the close.
                G_DB.BeginTransaction()

                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()

                Return True
            Catch ex As Exception
                ' Roll back, then rethrow the original exception, so the caller gets no True from
                ' a failed save.
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' Runs after both the successful return and the rethrow.
            G_DB.DisConnect(True)
        End Try

    End Function

    '******************************************************************
    '機能：スプレッドの初期化
    '引数：なし
    '戻値：なし
    '******************************************************************
    Private Sub ResetSpread()
        'スプレッド初期化
        FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        ' Shrinking RowCount to ROW_Title + 1 at the end drops every detail row from an earlier
        ' display and leaves only the title row. DetailCellSetInfo then grows the sheet again to
        ' the current viewpoint count.
        FpSpread1.InterfaceRenderer = Nothing
        FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        ' Cells stay in edit mode, so the two editable name columns can be typed into as soon as
        ' they are entered.
        FpSpread1.EditModePermanent = True
        FpSpread1.ContextMenuStrip = Nothing

        '共通設定
        FpSpread1.CustomEnterKey()
        FpSpread1.CustomTabKey()
        FpSpread1.CustomCursorKey()

        'シート情報
        With FpSpread1_Sheet1
            '行数
            .RowCount = ROW_Title + 1
        End With
    End Sub

    '******************************************************************
    '機能：ヘッダー部の罫組、文字の設定
    '引数：なし
    '戻値：なし
    '機能：
    '   作成     2010.11.21               
    '******************************************************************
    Private Sub HeaderCellSetInfo()

        'タイトル行設定
        Dim row As Integer
        ' The outer loop covers the single title row only. Every column of it gets the same
        ' centred header style and the CLR_Header background.
        Dim col As Integer
        For row = ROW_Title To ROW_Title
            For col = 0 To FpSpread1_Sheet1.ColumnCount - 1
                'セルの書式設定　固定　文字位置 中央 背景色=クリーム
                FpSpread1.CustomCellSetText( _
                                      row, col, _
                                      FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                      FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                      FarPoint.Win.TextOrientation.TextHorizontal, _
                                      True, _
                                      True, _
                                      "ＭＳ ゴシック", _
                                      9.75F, _
                                      Drawing.FontStyle.Regular, _
                                      Windows.Forms.ImeMode.Hiragana, _
                                      True, _
                                      False _
                                      )
                FpSpread1_Sheet1.Cells(row, col).BackColor = CLR_Header
            Next
        Next

    End Sub

    '******************************************************************
    '機能：詳細部の罫組、文字の設定
    '引数：なし
    '戻値：なし
    '機能：
    '   作成     2010.11.21               
    '******************************************************************
    Private Sub DetailCellSetInfo()

        '詳細行数
        Dim DetailRow As Integer = 0
        ' The first pass counts every viewpoint of every test subject, so the sheet gets exactly
        ' one detail row per viewpoint. Example: ten subjects with three viewpoints each give 30
        ' detail rows and a RowCount of 31.
        For Each L_SY_SUBJECT As ComSys.SY_SUBJECT In G_SY.L_SY_SUBJECT.GetTestSubject(True, -1)
            For Each L_SY_KANTEN As ComSys.SY_KANTEN In G_SY.L_SY_KANTEN.GetKantenRyoiki(L_SY_SUBJECT.SubjectCd, False)
                DetailRow = DetailRow + 1
            Next
        Next

        ' The header row stays at index 0, and the detail rows run from 1 to RowCount - 1, the
        ' range every later loop in this file walks.
        FpSpread1_Sheet1.RowCount = ROW_Title + 1 + DetailRow

        '詳細行数分繰り返し
        Dim row As Integer
        Dim col As Integer
        ' The second pass only prepares format. Columns 0 and 2 share one style and the CLR_Usucha
        ' background, columns 1 and 3 share another, and ProcSearch writes the content afterwards.
        For row = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            For col = 0 To FpSpread1_Sheet1.ColumnCount - 1
                Select Case col
                    Case COL_SubjectCd
                        FpSpread1.CustomCellSetText( _
                                              row, col, _
                                              FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                              FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                              FarPoint.Win.TextOrientation.TextHorizontal, _
                                              False, _
                                              False, _
                                              "ＭＳ ゴシック", _
                                              9.75F, _
                                              Drawing.FontStyle.Regular, _
                                              Windows.Forms.ImeMode.Hiragana, _
                                              True, _
                                              False _
                                              )
                        FpSpread1_Sheet1.Cells(row, col).BackColor = CLR_Usucha
                    Case COL_SubjectNm
                        FpSpread1.CustomCellSetText( _
                                             row, col, _
                                             FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, _
                                             False, _
                                             False, _
                                             "ＭＳ ゴシック", _
                                             9.75F, _
                                             Drawing.FontStyle.Regular, _
                                             Windows.Forms.ImeMode.Hiragana, _
                                             False, _
                                             True, _
                                             50 _
                                             )
                    Case COL_KantenCd
                        FpSpread1.CustomCellSetText( _
                                             row, col, _
                                             FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, _
                                             False, _
                                             False, _
                                             "ＭＳ ゴシック", _
                                             9.75F, _
                                             Drawing.FontStyle.Regular, _
                                             Windows.Forms.ImeMode.Hiragana, _
                                             True, _
                                             False _
                                             )
                        FpSpread1_Sheet1.Cells(row, col).BackColor = CLR_Usucha
                    Case COL_KantenNm
                        FpSpread1.CustomCellSetText( _
                                             row, col, _
                                             FarPoint.Win.Spread.CellHorizontalAlignment.Left, _
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                             FarPoint.Win.TextOrientation.TextHorizontal, _
                                             False, _
                                             False, _
                                             "ＭＳ ゴシック", _
                                             9.75F, _
                                             Drawing.FontStyle.Regular, _
                                             Windows.Forms.ImeMode.Hiragana, _
                                             False, _
                                             True, _
                                             50 _
                                             )
                        ' The cast relies on CustomCellSetText having just given this cell a
                        ' TextCellType; with it, the caret starts at the right end of the existing
                        ' text when editing begins.
                        CType(FpSpread1_Sheet1.Cells(row, col).CellType, FarPoint.Win.Spread.CellType.TextCellType).FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.Right

                End Select

                ' Set once for each column but always to 20, so each detail row ends up 20 high.
                FpSpread1_Sheet1.Rows(row).Height = 20.0F

            Next
        Next
    End Sub


    '***************************************************************
    '機能：SetTC_PRINT_DEFAULT1
    '引数：なし
    '戻値：TC_PRINT_DEFAULTオブジェクト
    '機能：画面表示項目をTC_PRINT_DEFAULT1オブジェクトにセットする
    '***************************************************************
    Private Function SetTC_PRINT_DEFAULT1() As ComTeacher.TC_PRINT_DEFAULT
        ' Copies the six marks from the text boxes into the same F_KoumuSidoL fields ProcSearch
        ' read, then hands the record to the shared list with SetData. Fields other than these six
        ' and TeacherId and Title keep what FindData returned.
        Dim L_TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

        L_TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")

        ' TeacherId is set every time, so a record that FindData returned empty is treated as
        ' existing by the next ProcSearch, and the A/B/C and 3/2/1 fallback is no longer used.
        L_TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        L_TC_PRINT_DEFAULT.Title = "F_KoumuSidoL"

        L_TC_PRINT_DEFAULT.S11 = txtHyokaA.Text
        L_TC_PRINT_DEFAULT.S12 = txtHyokaB.Text
        L_TC_PRINT_DEFAULT.S13 = txtHyokaC.Text
        L_TC_PRINT_DEFAULT.S18 = txtHyotei3.Text
        L_TC_PRINT_DEFAULT.S19 = txtHyotei2.Text
        L_TC_PRINT_DEFAULT.S20 = txtHyotei1.Text
        G_TC.L_TC_PRINT_DEFAULT.SetData(L_TC_PRINT_DEFAULT)

        Return L_TC_PRINT_DEFAULT
    End Function

    '***************************************************************
    '機能：SetTC_PRINT_DEFAULT2
    '引数：なし
    '戻値：TC_PRINT_DEFAULTオブジェクト
    '機能：画面表示項目をTC_PRINT_DEFAULT2オブジェクトにセットする
    '***************************************************************
    Private Function SetTC_PRINT_DEFAULT2() As ComTeacher.TC_PRINT_DEFAULT
        ' Walks every detail row and copies the name in column 3 into the slot chosen by the
        ' subject code and viewpoint code kept in the Tags of columns 0 and 2. Example: a row
        ' tagged 体育 and 11 writes S35. A row whose codes fall outside the table changes nothing.
        Dim L_TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

        L_TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSettei")

        L_TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        L_TC_PRINT_DEFAULT.Title = "F_SidoSettei"

        '詳細行数分繰り返し
        Dim row As Integer

        For row = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            ' Both Tags are turned into strings. The Select below compares them with ToID results
            ' and with the numbers 11-13, relying on Visual Basic's implicit conversion between
            ' string and number. ProcSearch must have set both Tags on every detail row for
            ' ToString to have a value.
            Dim subjectCd As String = FpSpread1_Sheet1.Cells(row, COL_SubjectCd).Tag.ToString
            Dim kantenCd As String = FpSpread1_Sheet1.Cells(row, COL_KantenCd).Tag.ToString

            ' The same slot table as SetDefaultSidoKantenNm and ProcSearch; a change to one must
            ' be repeated in all three.
            Select Case subjectCd
                '国語
                Case ToID(教科コード.国語)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S01 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S02 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S03 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '社会
                Case ToID(教科コード.社会)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S08 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S09 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S10 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '算数
                Case ToID(教科コード.算数)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S12 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S13 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S14 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '理科
                Case ToID(教科コード.理科)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S16 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S17 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S18 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '生活
                Case ToID(教科コード.生活)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S20 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S21 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S22 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '音楽
                Case ToID(教科コード.音楽)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S23 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S24 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S25 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '図画工作
                Case ToID(教科コード.図画工作)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S27 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S28 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S29 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '家庭
                Case ToID(教科コード.家庭)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S31 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S32 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S33 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '体育
                Case ToID(教科コード.体育)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S35 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S36 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S37 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select
                    '外国語
                Case ToID(教科コード.外国語)
                    Select Case kantenCd
                        Case 11
                            L_TC_PRINT_DEFAULT.S40 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 12
                            L_TC_PRINT_DEFAULT.S41 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                        Case 13
                            L_TC_PRINT_DEFAULT.S42 = FpSpread1_Sheet1.Cells(row, COL_KantenNm).Text
                    End Select

            End Select
        Next

        Return L_TC_PRINT_DEFAULT
    End Function

    '***************************************************************
    '機能：SetTC_PRINT_DEFAULT3
    '引数：なし
    '戻値：TC_PRINT_DEFAULTオブジェクト
    '機能：画面表示項目をTC_PRINT_DEFAULT3オブジェクトにセットする
    '***************************************************************
    Private Function SetTC_PRINT_DEFAULT3() As ComTeacher.TC_PRINT_DEFAULT
        ' Visits only the first row of each block, stepping three rows at a time from the first
        ' detail row. Example: with four subjects RowCount is 13 and the rows read are 1, 4, 7 and
        ' 10. These are the rows holding the merged subject-name cell that ProcSearch wrote.
        Dim beforeSubjectCd As String
        Dim curSubjectCd As String
        Dim L_TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

        L_TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_SidoSubject")

        L_TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        L_TC_PRINT_DEFAULT.Title = "F_SidoSubject"

        ' Starts empty so that the first visited row always passes the comparison below.
        beforeSubjectCd = String.Empty
        '詳細行数分繰り返し
        Dim row As Integer
        For row = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1 Step 3
            curSubjectCd = FpSpread1_Sheet1.Cells(row, COL_SubjectCd).Tag.ToString
            ' Skips a row whose subject code equals the one on the previously visited row, so one
            ' subject's slot is written only once per run of equal codes.
            If beforeSubjectCd <> curSubjectCd Then
                ' Each subject writes its own slot from S01 to S10, the same mapping ProcSearch
                ' reads and ModuleInitialize seeds.
                Select Case curSubjectCd
                    '国語
                    Case ToID(教科コード.国語)
                        L_TC_PRINT_DEFAULT.S01 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '社会
                    Case ToID(教科コード.社会)
                        L_TC_PRINT_DEFAULT.S02 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '算数
                    Case ToID(教科コード.算数)
                        L_TC_PRINT_DEFAULT.S03 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '理科
                    Case ToID(教科コード.理科)
                        L_TC_PRINT_DEFAULT.S04 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '生活
                    Case ToID(教科コード.生活)
                        L_TC_PRINT_DEFAULT.S05 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '音楽
                    Case ToID(教科コード.音楽)
                        L_TC_PRINT_DEFAULT.S06 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '図画工作
                    Case ToID(教科コード.図画工作)
                        L_TC_PRINT_DEFAULT.S07 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '家庭
                    Case ToID(教科コード.家庭)
                        L_TC_PRINT_DEFAULT.S08 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '体育
                    Case ToID(教科コード.体育)
                        L_TC_PRINT_DEFAULT.S09 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text
                        '外国語
                    Case ToID(教科コード.外国語)
                        L_TC_PRINT_DEFAULT.S10 = FpSpread1_Sheet1.Cells(row, COL_SubjectNm).Text

                End Select
            End If
            ' Updated on every visited row, whether or not its slot was written.
            beforeSubjectCd = curSubjectCd

        Next

        ' The caller uses this record only through the shared list; its fields other than
        ' TeacherId, Title and S01-S10 keep what FindData returned.
        Return L_TC_PRINT_DEFAULT
    End Function

End Class
