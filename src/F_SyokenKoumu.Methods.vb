Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal
Imports ComShare.CS
Imports XlCreator = AdvanceSoftware.ExcelCreator

''' <summary>
''' The findings screen's own work that the other pieces call: saving (ProcExecute), laying out the
''' grid (SetSpread), the 外国語活動 layouts (GetGaikokugoType, GetGaikokugoCol), printing the list
''' (ProcPrint) and the linkage exports for C4th, SchoolEngine and Mimenix.
''' </summary>
Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

    ''' <summary>The stamp-box row while ProcPrint prints; FpSpread1_PrintBackground draws it on page 1.</summary>
    Private _PrintKenin As ComTeacher.TC_PRINT_DEFAULT = Nothing

    ''' <summary>Width of the 補助簿 (test auxiliary book) columns of the 外国語活動 layouts.</summary>
    Private Const WIDTH_HOJO As Integer = 50

#Region "保存"

    ''' <summary>
    ''' Copies the grid into the class data and writes it in one transaction: the report card's
    ''' findings (D_AYUMI_JIDO) in 通知表 mode, the cumulative record's (D_JIDO_INFO) in 指導要録 mode,
    ''' and the screen's stored settings (input format of 外国語活動, hiding of transferred pupils).
    ''' True after the commit; a failure rolls everything back and is thrown on.
    ''' </summary>
    Private Function ProcExecute() As Boolean

        ' 画面の値を退避
        SetJD_INFO()
        SetTC_PRINT_DEFAULT()
        SetTC_PRINT_DEFAULT_TenFlg()
        ' A row not stored yet comes back without a title; it is stored under the key it was looked up by.
        If String.IsNullOrEmpty(_TC_PRINT_DEFAULT_TenFlg.Title) Then
            _TC_PRINT_DEFAULT_TenFlg.Title = If(_ExecMode = 起動モード.指導要録, "F_KoumuSidoL", "F_KoumuAyumiL")
        End If

        Try
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()

                Select Case _ExecMode
                    Case 起動モード.通知表
                        ' 実データ更新（通知表　所見）
                        C_CL.L_JD_AYUMI_JIDO.updateD_AYUMI_JIDO()
                    Case 起動モード.指導要録
                        ' 実データ更新（指導要録　所見）
                        C_CL.L_JD_INFO.updateD_JIDO_INFO()
                End Select

                ' マスター更新（初期入力）
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                Return True

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try

    End Function

#End Region

#Region "スプレッドの設定"

    ''' <summary>
    ''' Lays the emptied sheet out for the mode, the data type, the display (学期表示 / 全学期表示) and
    ''' the term: one heading row and one row per pupil shown (GetJidoCount, as ProcSearch writes
    ''' them), number and name frozen on the left, then the columns of the layout; the other columns
    ''' of 2 to 10 are hidden. The cells are dressed by SetSpreadStyle and headed by SetSpreadHeaderText.
    ''' </summary>
    Private Sub SetSpread()

        With FpSpread1_Sheet1
            .ColumnCount = SpreadCol.HYOUKAF + 1
            .RowCount = SpreadRow.JIDO_NM_START + GetJidoCount()
            .FrozenColumnCount = SpreadCount.FROZEN_COL
            .FrozenRowCount = SpreadCount.FROZEN_ROW

            .Columns(SpreadCol.MEIBO_NO).Width = SpreadSize.WIDTH_MEIBO_NO
            .Columns(SpreadCol.JIDO_NM).Width = SpreadSize.WIDTH_JIDO_NM
            .Rows(SpreadRow.COL_HEADER).Height = SpreadSize.HEIGHT_COL_HEADER
            ' The heading 名前 stands over both the number and the name.
            .Cells(SpreadRow.COL_HEADER, SpreadCol.MEIBO_NO).ColumnSpan = 2

            For col As Integer = SpreadCol.HYOUKA1 To SpreadCol.HYOUKAF
                .Columns(col).Visible = False
            Next
        End With

        If DataType = データ種別.外国語活動 Then
            Select Case GetGaikokugoType()
                Case EnumGaikokugoType.観点補助簿
                    Dim w As Integer = (SpreadSize.WIDTH_GAKI1 - WIDTH_HOJO * 3) \ 3
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.補助簿１), WIDTH_HOJO)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.観点１), w)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.補助簿２), WIDTH_HOJO)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.観点２), w)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.補助簿３), WIDTH_HOJO)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.観点３), w)
                Case EnumGaikokugoType.観点
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.観点１), SpreadSize.WIDTH_GAKI3)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.観点２), SpreadSize.WIDTH_GAKI3)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.観点３), SpreadSize.WIDTH_GAKI3)
                Case EnumGaikokugoType.所見補助簿
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.補助簿１), WIDTH_HOJO)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.補助簿２), WIDTH_HOJO)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.補助簿３), WIDTH_HOJO)
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.所見), SpreadSize.WIDTH_GAKI1 - WIDTH_HOJO * 3)
                Case EnumGaikokugoType.所見学期
                    ShowColumn(GetGaikokugoCol(EnumGaikokugoCol.所見), SpreadSize.WIDTH_GAKI1)
                Case EnumGaikokugoType.所見年間
                    ShowTermColumns()
            End Select
        ElseIf _DISP1 Then
            ' 学期表示: the current term's record in column 5 (総合的な学習: 5 to 7).
            If DataType = データ種別.総合的な学習の記録 Then
                ShowColumn(SpreadCol.HYOUKAA, SpreadSize.WIDTH_GAKI3)
                ShowColumn(SpreadCol.HYOUKAB, SpreadSize.WIDTH_GAKI3)
                ShowColumn(SpreadCol.HYOUKAC, SpreadSize.WIDTH_GAKI3)
            Else
                ShowColumn(SpreadCol.HYOUKAA, SpreadSize.WIDTH_GAKI1)
            End If
        Else
            ' 全学期表示: one column per term, only the current one editable (SetSpreadStyle).
            ShowTermColumns()
        End If

        ' SetSpreadStyle gives the pupil rows their height (SpreadSize.HEIGHT_DATA).
        SetSpreadStyle()
        SetSpreadHeaderText()

    End Sub

    Private Sub ShowColumn(ByVal col As Integer, ByVal width As Integer)
        FpSpread1_Sheet1.Columns(col).Visible = True
        FpSpread1_Sheet1.Columns(col).Width = width
    End Sub

    ''' <summary>The term columns 2 to 4; a school of two terms has no third.</summary>
    Private Sub ShowTermColumns()
        If IsSanGakki() Then
            ShowColumn(SpreadCol.HYOUKA1, SpreadSize.WIDTH_GAKI3)
            ShowColumn(SpreadCol.HYOUKA2, SpreadSize.WIDTH_GAKI3)
            ShowColumn(SpreadCol.HYOUKA3, SpreadSize.WIDTH_GAKI3)
        Else
            ShowColumn(SpreadCol.HYOUKA1, SpreadSize.WIDTH_GAKI2)
            ShowColumn(SpreadCol.HYOUKA2, SpreadSize.WIDTH_GAKI2)
        End If
    End Sub

    Private Shared Function IsSanGakki() As Boolean
        Return G_TC.D_TC_INFO.Gakisei = CInt(InputCharTypeExtend.ToID(clsCst.学期制.三学期制))
    End Function

#End Region

#Region "外国語活動"

    ''' <summary>
    ''' The 外国語活動 layout on screen: the three-viewpoint form (_G3KANTEN) or the findings form,
    ''' the latter for the current term (学期表示) or for all terms (全学期表示). The report card below
    ''' grade 5 adds the test auxiliary book's values (補助簿) to the single-term layouts. The flags
    ''' are the ones the grid was built with, so SetJD_INFO reads the grid right even while a radio
    ''' button has already changed.
    ''' </summary>
    Private Function GetGaikokugoType() As EnumGaikokugoType
        Dim hojo As Boolean = (_ExecMode = 起動モード.通知表 AndAlso G_Nen < 5)

        If _G3KANTEN Then
            Return If(hojo, EnumGaikokugoType.観点補助簿, EnumGaikokugoType.観点)
        End If
        If _DISP1 Then
            Return If(hojo, EnumGaikokugoType.所見補助簿, EnumGaikokugoType.所見学期)
        End If
        Return EnumGaikokugoType.所見年間
    End Function

    ''' <summary>
    ''' The sheet column of a 外国語活動 column in the current layout (after the frozen number and
    ''' name), or -1 when the layout has no such column.
    ''' 観点補助簿: 補助簿 and 観点 in pairs, 2 to 7 (ControlSpread leaves 2, 4, 6 alone).
    ''' 観点: 2 to 4. 所見補助簿: 補助簿 2 to 4 and the findings in 10. 所見学期: the findings in 10
    ''' (ControlSpread locks only column 10 there). 所見年間: terms 1 to 3 in 2 to 4, and 所見 is the
    ''' current term's column.
    ''' </summary>
    Private Function GetGaikokugoCol(ByVal col As EnumGaikokugoCol) As Integer
        Select Case GetGaikokugoType()
            Case EnumGaikokugoType.観点補助簿
                Select Case col
                    Case EnumGaikokugoCol.補助簿１ : Return SpreadCol.HYOUKA1
                    Case EnumGaikokugoCol.観点１ : Return SpreadCol.HYOUKA2
                    Case EnumGaikokugoCol.補助簿２ : Return SpreadCol.HYOUKA3
                    Case EnumGaikokugoCol.観点２ : Return SpreadCol.HYOUKAA
                    Case EnumGaikokugoCol.補助簿３ : Return SpreadCol.HYOUKAB
                    Case EnumGaikokugoCol.観点３ : Return SpreadCol.HYOUKAC
                End Select
            Case EnumGaikokugoType.観点
                Select Case col
                    Case EnumGaikokugoCol.観点１ : Return SpreadCol.HYOUKA1
                    Case EnumGaikokugoCol.観点２ : Return SpreadCol.HYOUKA2
                    Case EnumGaikokugoCol.観点３ : Return SpreadCol.HYOUKA3
                End Select
            Case EnumGaikokugoType.所見補助簿
                Select Case col
                    Case EnumGaikokugoCol.補助簿１ : Return SpreadCol.HYOUKA1
                    Case EnumGaikokugoCol.補助簿２ : Return SpreadCol.HYOUKA2
                    Case EnumGaikokugoCol.補助簿３ : Return SpreadCol.HYOUKA3
                    Case EnumGaikokugoCol.所見 : Return SpreadCol.HYOUKAF
                End Select
            Case EnumGaikokugoType.所見学期
                If col = EnumGaikokugoCol.所見 Then Return SpreadCol.HYOUKAF
            Case EnumGaikokugoType.所見年間
                Select Case col
                    Case EnumGaikokugoCol.所見１学期 : Return SpreadCol.HYOUKA1
                    Case EnumGaikokugoCol.所見２学期 : Return SpreadCol.HYOUKA2
                    Case EnumGaikokugoCol.所見３学期 : Return SpreadCol.HYOUKA3
                    Case EnumGaikokugoCol.所見
                        ' The editable column, as SetSpreadStyle opens it: term 1, term 2, else term 3.
                        Select Case G_Gaki
                            Case 1 : Return SpreadCol.HYOUKA1
                            Case 2 : Return SpreadCol.HYOUKA2
                            Case Else : Return SpreadCol.HYOUKA3
                        End Select
                End Select
        End Select
        Return -1
    End Function

#End Region

#Region "一覧印刷"

    ''' <summary>
    ''' Prints the grid as shown: landscape, headed by the title, the class and the term, with the
    ''' stamp boxes chosen in the 検印 dialog ("Kenin" / "KeninSido") on the first page.
    ''' </summary>
    Private Sub ProcPrint()

        ' The active-cell mark, the heading marks and the selection are not printed.
        FpSpread1.CustomResetBackColor(FpSpread1_Sheet1.ActiveCell, True)
        FpSpread1.DehilightHeader()
        FpSpread1_Sheet1.ClearSelection()

        Dim gakiName As String
        If G_Gaki = 9 Then
            gakiName = "年間"
        Else
            gakiName = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki
        End If

        With FpSpread1_Sheet1.PrintInfo
            .Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
            .Header = Me.Title & Me.SubTitle & "　　" & C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組　　" & gakiName
            .Footer = "出力日:" & Now.ToString("yyyy/MM/dd")
        End With

        _PrintKenin = G_TC.L_TC_PRINT_DEFAULT.FindData(If(_ExecMode = 起動モード.指導要録, "KeninSido", "Kenin"))
        Try
            FpSpread1.PrintSheet(FpSpread1.ActiveSheetIndex)
        Finally
            _PrintKenin = Nothing
            FpSpread1.HilightHeader()
        End Try

        FpSpread1.Focus()

    End Sub

    ''' <summary>
    ''' Draws the stamp boxes at the top right of the first printed page: S01 boxes, headed from
    ''' right to left by S02 … S06 as the Excel list places them.
    ''' </summary>
    Private Sub FpSpread1_PrintBackground(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.PrintBackgroundEventArgs) Handles FpSpread1.PrintBackground
        If _PrintKenin Is Nothing OrElse e.PageNumber <> 1 Then Return
        Dim count As Integer = CInt(Val(_PrintKenin.S01))
        If count <= 0 Then Return

        Using fnt As New Font("ＭＳ ゴシック", 7.75!, FontStyle.Regular, GraphicsUnit.Point)
            Using format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                ' Half a box in from the top right corner of the page.
                Dim x As Integer = e.Rectangle.Right - KENIN_WIDTH_EX - KENIN_WIDTH_EX \ 2
                Dim y As Integer = e.Rectangle.Top + KENIN_Y_EX + KENIN_HEIGHT_EX \ 2
                For i As Integer = Math.Min(count, 5) To 1 Step -1
                    e.Graphics.DrawRectangle(Pens.Black, x, y, KENIN_WIDTH_EX, KENIN_HEIGHT_EX)
                    e.Graphics.DrawLine(Pens.Black, x, y + KENIN_T_HEIGHT_EX, x + KENIN_WIDTH_EX, y + KENIN_T_HEIGHT_EX)
                    e.Graphics.DrawString(_PrintKenin.Value(i + 1), fnt, Brushes.Black, New RectangleF(x, y, KENIN_WIDTH_EX, KENIN_T_HEIGHT_EX), format)
                    x -= KENIN_WIDTH_EX
                Next
            End Using
        End Using
    End Sub

#End Region

#Region "連携用データ出力"

    ''' <summary>The data type's name in file names and sheet headings.</summary>
    Private Function GetDataTypeName() As String
        Select Case DataType
            Case データ種別.総合所見 : Return "総合所見"
            Case データ種別.総合的な学習の記録 : Return "総合的な学習の時間の記録"
            Case データ種別.外国語活動 : Return "外国語活動の記録"
            Case データ種別.道徳 : Return "特別の教科　道徳"
            Case Else : Return "特別活動の記録"
        End Select
    End Function

    ''' <summary>The suggested export name, e.g. "3年2組_【1学期】総合所見【指導要録】" + extension.</summary>
    Private Function GetRenkeiFileName(ByVal extension As String) As String
        Dim gaki As String
        If G_Gaki = 9 Then
            gaki = "【年間】"
        Else
            gaki = "【" & G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】"
        End If
        Dim name As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_" & gaki & GetDataTypeName()
        If _ExecMode = 起動モード.指導要録 Then name &= "【指導要録】"
        Return name & extension
    End Function

    ''' <summary>Headings of the data columns of the linkage files for the data type and form.</summary>
    Private Function GetRenkeiTitles() As String()
        Select Case DataType
            Case データ種別.総合所見
                Return New String() {"総合所見"}
            Case データ種別.総合的な学習の記録
                Return New String() {"学習活動", "観点", "評価"}
            Case データ種別.外国語活動
                If _G3KANTEN Then
                    Return New String() {G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(11, 0)).KantenSeiNm,
                                         G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(12, 0)).KantenSeiNm,
                                         G_SY.L_SY_KANTEN.FindData(1, ComShare.clsUtil.GetKanten(13, 0)).KantenSeiNm}
                End If
                Return New String() {"外国語活動の記録"}
            Case データ種別.道徳
                Return New String() {"学習状況及び道徳性に係る成長の様子"}
        End Select
        Return New String() {}
    End Function

    ''' <summary>
    ''' The pupil's values of the current term under GetRenkeiTitles: the report card's record in
    ''' 通知表 mode, the cumulative record's in 指導要録 mode.
    ''' </summary>
    Private Function GetRenkeiValues(ByVal jidoId As String) As String()
        If _ExecMode = 起動モード.指導要録 Then
            Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, jidoId)
            Select Case DataType
                Case データ種別.総合所見
                    Return New String() {info.Syoken}
                Case データ種別.総合的な学習の記録
                    Return New String() {info.SGnaiyo, info.SKanten, info.SHyouka}
                Case データ種別.外国語活動
                    If _G3KANTEN Then Return New String() {info.GKatsudo, info.GKanten, info.GHyouka}
                    Return New String() {info.GSyoken}
                Case データ種別.道徳
                    Return New String() {info.DotokuSyoken}
            End Select
        Else
            Dim ayumi As ComClass.JD_AYUMI_JIDO = C_CL.L_JD_AYUMI_JIDO.FindData(jidoId, G_Gaki)
            Select Case DataType
                Case データ種別.総合所見
                    Return New String() {ayumi.Syoken}
                Case データ種別.総合的な学習の記録
                    Return New String() {ayumi.Sougou, ayumi.SKanten, ayumi.SHyouka}
                Case データ種別.外国語活動
                    If _G3KANTEN Then Return New String() {ayumi.Language, ayumi.LKanten, ayumi.LHyouka}
                    Return New String() {ayumi.LSyoken}
                Case データ種別.道徳
                    Return New String() {ayumi.DotokuSyoken}
            End Select
        End If
        Return New String() {}
    End Function

    ''' <summary>The pupils to export: the class in roster order, without transferred pupils when they are hidden.</summary>
    Private Function GetRenkeiJido() As List(Of ComClass.JD_BASE)
        Dim list As New List(Of ComClass.JD_BASE)
        For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            If chkTenFlg.Checked AndAlso jd.TenFlg = 1 Then Continue For
            list.Add(jd)
        Next
        Return list
    End Function

    ''' <summary>
    ''' C4th: the template 総合所見.xlsx, headings in row E_ROW_Title (連携№, 年, 組, 名票番号, 児童氏名,
    ''' then the data columns), one row per pupil below.
    ''' </summary>
    Private Sub ProcExcelC4()

        Dim xlspath As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE_C4, GetRenkeiFileName(".xlsx"))
        If String.IsNullOrEmpty(xlspath) Then Exit Sub

        Dim titles() As String = GetRenkeiTitles()
        XlsCreator1.OpenBook(xlspath, String.Empty)
        With XlsCreator1
            .SetValue(E_ROW_Title, E_COL_RenkeiNo, "連携№")
            .SetValue(E_ROW_Title, E_COL_Nen, "年")
            .SetValue(E_ROW_Title, E_COL_Kumi, "組")
            .SetValue(E_ROW_Title, E_COL_MeiboNo, "名票番号")
            .SetValue(E_ROW_Title, E_COL_JidoNm, "児童氏名")
            For i As Integer = 0 To titles.Length - 1
                .SetValue(E_ROW_Title, E_COL_JidoNm + 1 + i, titles(i))
            Next

            Dim row As Integer = E_ROW_Title + 1
            For Each jd As ComClass.JD_BASE In GetRenkeiJido()
                .SetValue(row, E_COL_RenkeiNo, jd.RenkeiNo)
                .SetValue(row, E_COL_Nen, ComShare.clsUtil.gfncEmptyCnvInt(jd.Nen))
                .SetValue(row, E_COL_Kumi, jd.Kumi)
                .SetValue(row, E_COL_MeiboNo, ComShare.clsUtil.gfncEmptyCnvInt(jd.MeiboNo))
                .SetValue(row, E_COL_JidoNm, jd.Name)
                Dim values() As String = GetRenkeiValues(jd.JidoId)
                For i As Integer = 0 To values.Length - 1
                    .SetValue(row, E_COL_JidoNm + 1 + i, values(i))
                Next
                row += 1
            Next
        End With
        XlsCreator1.CloseBook(True)

        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.Excel出力完了)

    End Sub

    ''' <summary>
    ''' SchoolEngine: the template 総合所見（SE）.xls. The report card's columns are 年, 組, 出席番号,
    ''' 児童番号, 氏名; the cumulative record's 年度, 児童番号, 年, 組, 出席番号, 氏名; then the data
    ''' columns. 総合的な学習 asks first which of its three items go out (F_PrintSetteiSE).
    ''' </summary>
    Private Sub ProcExcelSE()

        Dim titles() As String = GetRenkeiTitles()
        Dim use(titles.Length - 1) As Boolean
        For i As Integer = 0 To use.Length - 1
            use(i) = True
        Next

        If DataType = データ種別.総合的な学習の記録 Then
            Using f As New F_PrintSetteiSE
                If f.ShowDialog(GetWindow()) <> Windows.Forms.DialogResult.OK OrElse f.P_OUTPUT Is Nothing Then Exit Sub
                use = f.P_OUTPUT
            End Using
        End If

        Dim xlspath As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE_SE, GetRenkeiFileName(".xls"))
        If String.IsNullOrEmpty(xlspath) Then Exit Sub

        Dim dataCol As Integer
        If _ExecMode = 起動モード.指導要録 Then
            dataCol = E_COL_NAME_SE_SI + 1
        Else
            dataCol = E_COL_NAME_SE_TSU + 1
        End If

        XlsCreator1.OpenBook(xlspath, String.Empty)
        With XlsCreator1
            If _ExecMode = 起動モード.指導要録 Then
                .SetValue(E_ROW_Title, E_COL_NENDO_SE_SI, "年度")
                .SetValue(E_ROW_Title, E_COL_JIDONO_SE_SI, "児童番号")
                .SetValue(E_ROW_Title, E_COL_NEN_SE_SI, "年")
                .SetValue(E_ROW_Title, E_COL_KUMI_SE_SI, "組")
                .SetValue(E_ROW_Title, E_COL_SYUSEKI_SE_SI, "出席番号")
                .SetValue(E_ROW_Title, E_COL_NAME_SE_SI, "氏名")
            Else
                .SetValue(E_ROW_Title, E_COL_NEN_SE_TSU, "年")
                .SetValue(E_ROW_Title, E_COL_KUMI_SE_TSU, "組")
                .SetValue(E_ROW_Title, E_COL_SYUSEKI_SE_TSU, "出席番号")
                .SetValue(E_ROW_Title, E_COL_JIDONO_SE_TSU, "児童番号")
                .SetValue(E_ROW_Title, E_COL_NAME_SE_TSU, "氏名")
            End If
            Dim col As Integer = dataCol
            For i As Integer = 0 To titles.Length - 1
                If Not use(i) Then Continue For
                .SetValue(E_ROW_Title, col, titles(i))
                col += 1
            Next

            Dim row As Integer = E_ROW_Title + 1
            For Each jd As ComClass.JD_BASE In GetRenkeiJido()
                If _ExecMode = 起動モード.指導要録 Then
                    .SetValue(row, E_COL_NENDO_SE_SI, G_Nendo)
                    .SetValue(row, E_COL_JIDONO_SE_SI, jd.RenkeiNo)
                    .SetValue(row, E_COL_NEN_SE_SI, ComShare.clsUtil.gfncEmptyCnvInt(jd.Nen))
                    .SetValue(row, E_COL_KUMI_SE_SI, jd.Kumi)
                    .SetValue(row, E_COL_SYUSEKI_SE_SI, ComShare.clsUtil.gfncEmptyCnvInt(jd.MeiboNo))
                    .SetValue(row, E_COL_NAME_SE_SI, jd.Name)
                Else
                    .SetValue(row, E_COL_NEN_SE_TSU, ComShare.clsUtil.gfncEmptyCnvInt(jd.Nen))
                    .SetValue(row, E_COL_KUMI_SE_TSU, jd.Kumi)
                    .SetValue(row, E_COL_SYUSEKI_SE_TSU, ComShare.clsUtil.gfncEmptyCnvInt(jd.MeiboNo))
                    .SetValue(row, E_COL_JIDONO_SE_TSU, jd.RenkeiNo)
                    .SetValue(row, E_COL_NAME_SE_TSU, jd.Name)
                End If
                Dim values() As String = GetRenkeiValues(jd.JidoId)
                col = dataCol
                For i As Integer = 0 To values.Length - 1
                    If Not use(i) Then Continue For
                    .SetValue(row, col, values(i))
                    col += 1
                Next
                row += 1
            Next
        End With
        XlsCreator1.CloseBook(True)

        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.Excel出力完了)

    End Sub

    ''' <summary>
    ''' Mimenix: F_PrintSetteiMimenixSyoken chooses (and stores) the form; Excel writes the list
    ''' (ProcExcelIchiran), CSV the linkage data (ProcCsvOutPutMimenix).
    ''' </summary>
    Private Sub ProcExcelMimenix()

        Dim dr As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim 様式 As F_PrintSetteiMimenixSyoken.出力形式 = F_PrintSetteiMimenixSyoken.出力形式.Excel

        Using LFrm As New F_PrintSetteiMimenixSyoken
            LFrm._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            LFrm.DataType = DataType
            LFrm.Title = Me.Title & Me.SubTitle
            LFrm.FormName = Me.Name
            dr = LFrm.ShowDialog(GetWindow())
            様式 = LFrm.OutPut
        End Using

        If dr <> Windows.Forms.DialogResult.OK Then Exit Sub

        Select Case 様式
            Case F_PrintSetteiMimenixSyoken.出力形式.Excel
                ProcExcelIchiran(False)
            Case F_PrintSetteiMimenixSyoken.出力形式.CSV
                ProcCsvOutPutMimenix()
        End Select

    End Sub

    ''' <summary>
    ''' Dresses one cell (1-based row and column) of the Te-Comp@ss sheet as an input cell: left and
    ''' centred, boxed, coloured like the template's input cells, and unlocked so it stays editable
    ''' on the protected sheet.
    ''' </summary>
    Private Sub SetXlsCreator_Attr_TeCompass(ByVal intRow As Integer, ByVal intCol As Integer)
        With XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Attr
            .HorizontalAlignment = XlCreator.HorizontalAlignment.LeftCenter
            .Box(XlCreator.BoxType.OutSide, XlCreator.BorderStyle.Continuous, XlCreator.xlColor.Black)
            .BackColor = CType(1879048219, XlCreator.xlColor)
            .FontColor = CType(1879048202, XlCreator.xlColor)
            .Locked = False
        End With
    End Sub

#End Region

End Class
