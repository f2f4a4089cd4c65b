' Loads one class's per-student comment text into a FarPoint Spread grid, with the layout chosen
' by the launch mode (_ExecMode: 通知表 or 指導要録) and the kind of data (DataType). ModuleInitialize
' runs first: it sets the titles, which buttons and panels are visible and the order they are
' arranged in pnlRight. It also reads print defaults into _TC_PRINT_DEFAULT_TenFlg, chkTenFlg and
' _G3KANTEN. ProcSearch later rebuilds the sheet from that state, G_Gaki and the C_CL lists,
' writing one student per row from row 1, then recolors read-only cells and calls ControlSpread.
' The Shown handler only maps the launch mode to a frame mode.
Imports ComClass
Imports ComDB.DBGlobal
Imports ComShare.CS
Imports ComShare.clsUtil
Imports FarPoint.Win.Spread
Imports ComShare.GL.clsGlobal
Imports ComControl.ComHimaFormB

Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

#Region "Constants"


#End Region

#Region "Member variables"

#End Region

    ''' <summary>
    ''' Each mode branch sets the title, button visibility and pnlRight order for one DataType, then
    ''' loads the print-default row whose S03 drives chkTenFlg at the end. The checks after the
    ''' Select depend on this: _TC_PRINT_DEFAULT_TenFlg is assigned only inside the two mode
    ''' branches, and the 外国語活動 block can re-show pnlGaki after a branch has hidden it.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        ' Filled and read only when DataType is 外国語活動; every other type leaves it unused.
        Dim gaiDefault As ComTeacher.TC_PRINT_DEFAULT

        Select Case _ExecMode
            Case 起動モード.通知表
                Select Case DataType
                    Case データ種別.総合所見
                        Me.Title = "総合所見"
                        Me.SubTitle = String.Empty
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        btnClear.Visible = False
                        btnDotokuAyumi.Visible = False
                        pnlGaikokugo.Visible = False
                        ' The array order is the order handed to ArrangeTopToBottom, with a
                        ' spacing argument of 10. The 通知表 lists omit btnPasteAyumi and
                        ' btnGakiPaste, which ProcSearch hides in this mode anyway.
                        pnlRight.ArrangeTopToBottom(10, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaki, pnlFontControlMeya, pnlDisp, btnExcelRW, btnBunreiSettei, btnPasteNote})
                    Case データ種別.総合的な学習の記録
                        Me.Title = "総合的な学習の時間の記録"
                        Me.SubTitle = String.Empty
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        btnClear.Visible = False
                        btnDotokuAyumi.Visible = False
                        pnlGaikokugo.Visible = False
                        pnlRight.ArrangeTopToBottom(10, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaki, pnlFontControlMeya, pnlDisp, btnExcelRW, btnBunreiSettei, btnPasteNote})
                    Case データ種別.外国語活動
                        Me.Title = "外国語活動の記録"
                        Me.SubTitle = String.Empty
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        btnClear.Visible = False
                        pnlGaikokugo.Visible = True
                        btnDotokuAyumi.Visible = False
                        ' 外国語活動 inserts pnlGaikokugo after the save buttons and hides pnlGaki
                        ' after arranging. The S01 check further down decides whether pnlGaki is
                        ' shown again.
                        pnlRight.ArrangeTopToBottom(10, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaikokugo, pnlGaki, pnlFontControlMeya, pnlDisp, btnExcelRW, btnBunreiSettei, btnPasteNote})
                        pnlGaki.Visible = False
                    Case データ種別.道徳
                        Me.Title = "道徳"
                        Me.SubTitle = String.Empty
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        btnClear.Visible = False
                        btnDotokuAyumi.Visible = True
                        pnlGaikokugo.Visible = False
                        ' 道徳 is the only type that shows btnDotokuAyumi, and it is placed between
                        ' pnlDisp and btnExcelRW.
                        pnlRight.ArrangeTopToBottom(10, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaki, pnlFontControlMeya, pnlDisp, btnDotokuAyumi, btnExcelRW, btnBunreiSettei, btnPasteNote})
                End Select
                btnWordChange.ImageName = "B_検索置換B"
                ' The print-default record is looked up by a per-mode key string. Its S03 value is
                ' read at the end of this method to set chkTenFlg.
                _TC_PRINT_DEFAULT_TenFlg = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuAyumiL")
            Case 起動モード.指導要録
                Select Case DataType
                    Case データ種別.総合所見
                        Me.Title = "総合所見"
                        Me.SubTitle = "【指導要録】"
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        btnDotokuAyumi.Visible = False
                        pnlGaki.Visible = False
                        pnlGaikokugo.Visible = False
                        btnClear.Visible = False
                        ' The 指導要録 lists end with btnPasteAyumi and btnGakiPaste. Their visibility
                        ' is decided later in ProcSearch from G_Gaki.
                        pnlRight.ArrangeTopToBottom(10, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaki, pnlFontControlMeya, pnlDisp, btnExcelRW, btnBunreiSettei, btnPasteNote, btnPasteAyumi, btnGakiPaste})
                    Case データ種別.総合的な学習の記録
                        Me.Title = "総合的な学習の時間の記録"
                        Me.SubTitle = "【指導要録】"
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        btnDotokuAyumi.Visible = False
                        pnlGaki.Visible = False
                        pnlGaikokugo.Visible = False
                        btnClear.Visible = False
                        pnlRight.ArrangeTopToBottom(10, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaki, pnlFontControlMeya, pnlDisp, btnExcelRW, btnBunreiSettei, btnPasteNote, btnPasteAyumi, btnGakiPaste})
                    Case データ種別.外国語活動
                        Me.Title = "外国語活動の記録"
                        Me.SubTitle = "【指導要録】"
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        btnDotokuAyumi.Visible = False
                        pnlGaikokugo.Visible = True
                        btnClear.Visible = False
                        ' This is the longest list (11 controls) and is arranged with spacing 5
                        ' instead of 10.
                        pnlRight.ArrangeTopToBottom(5, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaikokugo, pnlGaki, pnlFontControlMeya, pnlDisp, btnExcelRW, btnBunreiSettei, btnPasteNote, btnPasteAyumi, btnGakiPaste})
                        ' btnGakiPaste is moved onto btnPasteAyumi's slot. ProcSearch shows
                        ' exactly one of the two in 指導要録 mode, so they never overlap on screen.
                        btnGakiPaste.Location = btnPasteAyumi.Location
                        pnlGaki.Visible = False
                    Case データ種別.道徳
                        Me.Title = "道徳"
                        Me.SubTitle = "【指導要録】"
                        pnlFontControlMeya.Visible = True
                        btnBunreiAllSave.Visible = True
                        btnBunreiSave.Visible = True
                        btnBunreiSettei.Visible = True
                        pnlGaki.Visible = False
                        pnlGaikokugo.Visible = False
                        btnClear.Visible = False
                        btnDotokuAyumi.Visible = True
                        pnlRight.ArrangeTopToBottom(10, New Control() {btnBunreiAllSave, btnBunreiSave, pnlGaki, pnlFontControlMeya, pnlDisp, btnExcelRW, btnDotokuAyumi, btnBunreiSettei, btnPasteNote, btnPasteAyumi, btnGakiPaste})
                End Select
                btnWordChange.ImageName = "B_語尾の変換B"
                _TC_PRINT_DEFAULT_TenFlg = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
        End Select

        ' The paste caption follows the school's Gakisei value, compared with each 学期制 constant
        ' after ToID and CInt. A value matching none of the three leaves the caption as designed.
        If _ExecMode = 起動モード.指導要録 Then
            Select Case G_TC.D_TC_INFO.Gakisei
                Case CInt(InputCharTypeExtend.ToID(clsCst.学期制.三学期制))
                    btnGakiPaste.Caption = "１～３学期の評価を貼り付け"
                Case CInt(InputCharTypeExtend.ToID(clsCst.学期制.二学期制))
                    btnGakiPaste.Caption = "１～２学期の評価を貼り付け"
                Case CInt(InputCharTypeExtend.ToID(clsCst.学期制.前後期制))
                    btnGakiPaste.Caption = "前～後期の評価を貼り付け"
            End Select
        End If

        ' For 外国語活動, S01 = "1" selects the first input style: rdbGaiInput1 is checked, pnlGaki is
        ' hidden and _G3KANTEN is True. Any other S01 checks rdbGaiInput2 and shows pnlGaki unless
        ' G_Gaki is 9. This overrides the pnlGaki.Visible = False set in the mode branch above.
        If DataType = データ種別.外国語活動 Then
            If _ExecMode = 起動モード.通知表 Then
                gaiDefault = G_TC.L_TC_PRINT_DEFAULT.外国語活動形式校務通知表()
            Else
                gaiDefault = G_TC.L_TC_PRINT_DEFAULT.外国語活動形式校務指導要録()
            End If
            If gaiDefault.S01 = "1" Then
                rdbGaiInput1.Checked = True
                pnlGaki.Visible = False
                _G3KANTEN = True
            Else
                rdbGaiInput2.Checked = True
                If G_Gaki = 9 Then
                    pnlGaki.Visible = False
                Else
                    pnlGaki.Visible = True
                End If
                _G3KANTEN = False
            End If
        End If

        ' Only the exact string "1" checks the box. When it is checked, ProcSearch leaves out
        ' every student whose TenFlg is 1.
        If _TC_PRINT_DEFAULT_TenFlg.S03 = "1" Then
            chkTenFlg.Checked = True
        Else
            chkTenFlg.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Any _ExecMode other than the two handled here leaves the frame mode at フレームモード.なし.
    ''' </summary>
    Private Sub F_SyokenKoumu_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim mode As フレームモード = フレームモード.なし
        Select Case _ExecMode
            Case 起動モード.通知表
                mode = フレームモード.通知表
            Case 起動モード.指導要録
                mode = フレームモード.指導要録
        End Select
        Me.SetExecModeFrame(mode)
    End Sub

    ''' <summary>
    ''' ProcSearch rebuilds the grid from scratch on every call. The sheet is reset and SetSpread
    ''' runs before any cell is written. Student rows start at row 1, and row 0 is never written or
    ''' banded here.
    ''' </summary>
    Protected Overrides Sub ProcSearch(Reason As 画面表示理由, ParamArray params() As Object)
        If DataType = データ種別.外国語活動 Then
            If Not _G3KANTEN Then
                btnPasteNote.Visible = True
            Else
                btnPasteNote.Visible = True
            End If
        End If

        FpSpread1_Sheet1.Reset()
        FpSpread1.FocusRenderer = New DefaultFocusIndicatorRenderer(0)
        SetSpread()

        ' Banding: a row is colored when (row - 1) Mod 2 = 0, so rows 1, 3, 5 get
        ' CLR_AlternatingRows across every column. For example, row 2 gives 1 Mod 2 = 1 and stays
        ' uncolored. The read-only pass below uses the same test.
        For row As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            If (row - 1) Mod 2 = 0 Then
                FpSpread1_Sheet1.Cells(row, 0, row, FpSpread1_Sheet1.ColumnCount - 1).BackColor = CLR_AlternatingRows
            End If
        Next

        ' rowIndex moves forward only when a student is written, so students filtered out by
        ' chkTenFlg leave no empty rows between the others.
        Dim rowIndex As Integer = 1
        For Each jdBase As JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            ' With chkTenFlg unchecked every student is listed; with it checked, only students
            ' whose TenFlg is not 1.
            If Not chkTenFlg.Checked OrElse jdBase.TenFlg <> 1 Then
                ' The whole JD_BASE is stored in column 0's Tag and the JidoId in column 1's Tag.
                ' The read-only pass below reads TenFlg back from column 0's Tag.
                FpSpread1_Sheet1.Cells(rowIndex, 0).Value = gfncEmptyCnvInt(jdBase.MeiboNo)
                FpSpread1_Sheet1.Cells(rowIndex, 1).Value = jdBase.Name
                FpSpread1_Sheet1.Cells(rowIndex, 1).Tag = jdBase.JidoId
                FpSpread1_Sheet1.Cells(rowIndex, 0).Tag = jdBase

                ' The two conditions admit gaki 1, 2, 3 and 9 only, and 9 only in 指導要録 mode. For
                ' example, gaki = 5 fails the first test; gaki = 9 passes the first and then needs
                ' _ExecMode = 指導要録.
                For gaki As Integer = 1 To 9
                    If gaki < 4 OrElse gaki > 8 Then
                        If gaki <> 9 OrElse _ExecMode = 起動モード.指導要録 Then
                            ' Both records are fetched for each admitted gaki. The 通知表 branch
                            ' reads only ayumi and the 指導要録 branch reads only info.
                            Dim ayumi As JD_AYUMI_JIDO = C_CL.L_JD_AYUMI_JIDO.FindData(jdBase.JidoId, gaki)
                            Dim info As JD_INFO = C_CL.L_JD_INFO.FindData(gaki, jdBase.JidoId)

                            Select Case _ExecMode
                                Case 起動モード.通知表
                                    Select Case DataType
                                        ' Columns 2 to 4 hold terms 1 to 3 and column 5 holds the
                                        ' term equal to G_Gaki. With G_Gaki = 2, term 2's Syoken
                                        ' appears in both column 3 and column 5.
                                        Case データ種別.総合所見
                                            If gaki = 1 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 2).Value = ayumi.Syoken
                                            End If
                                            If gaki = 2 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 3).Value = ayumi.Syoken
                                            End If
                                            If gaki = 3 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 4).Value = ayumi.Syoken
                                            End If
                                            If G_Gaki = gaki Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 5).Value = ayumi.Syoken
                                            End If
                                        Case データ種別.総合的な学習の記録
                                            If gaki = 1 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 2).Value = ayumi.SHyouka
                                            End If
                                            If gaki = 2 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 3).Value = ayumi.SHyouka
                                            End If
                                            If gaki = 3 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 4).Value = ayumi.SHyouka
                                            End If
                                            ' For the current term, columns 5 to 7 receive Sougou,
                                            ' SKanten and SHyouka. Column 7 therefore repeats the
                                            ' SHyouka value already written to that term's column
                                            ' among 2 to 4.
                                            If G_Gaki = gaki Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 5).Value = ayumi.Sougou
                                                FpSpread1_Sheet1.Cells(rowIndex, 6).Value = ayumi.SKanten
                                                FpSpread1_Sheet1.Cells(rowIndex, 7).Value = ayumi.SHyouka
                                            End If
                                        Case データ種別.外国語活動
                                            ' 外国語活動 columns come from GetGaikokugoCol instead of
                                            ' fixed numbers, and the layout is picked by
                                            ' GetGaikokugoType, which is called again for each
                                            ' gaki. 観点 and 観点補助簿 share the three 観点 columns. 観点補助簿
                                            ' also fills three 補助簿 columns; those three lookups
                                            ' differ only in the first GetKanten argument.
                                            Select Case GetGaikokugoType()
                                                Case EnumGaikokugoType.観点補助簿, EnumGaikokugoType.観点
                                                    If G_Gaki = gaki Then
                                                        If GetGaikokugoType() = EnumGaikokugoType.観点補助簿 Then
                                                            FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.補助簿１)).Value = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jdBase.JidoId, 14, GetKanten(11, 0)).Hyoka
                                                            FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.補助簿２)).Value = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jdBase.JidoId, 14, GetKanten(12, 0)).Hyoka
                                                            FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.補助簿３)).Value = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jdBase.JidoId, 14, GetKanten(13, 0)).Hyoka
                                                        End If
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点１)).Value = ayumi.Language
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点２)).Value = ayumi.LKanten
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点３)).Value = ayumi.LHyouka
                                                    End If
                                                Case EnumGaikokugoType.所見補助簿, EnumGaikokugoType.所見学期
                                                    If G_Gaki = gaki Then
                                                        If GetGaikokugoType() = EnumGaikokugoType.所見補助簿 Then
                                                            FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.補助簿１)).Value = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jdBase.JidoId, 14, GetKanten(11, 0)).Hyoka
                                                            FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.補助簿２)).Value = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jdBase.JidoId, 14, GetKanten(12, 0)).Hyoka
                                                            FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.補助簿３)).Value = C_CL.L_JD_TOKUTEN_HOJO.GetHyokaValue(gaki, jdBase.JidoId, 14, GetKanten(13, 0)).Hyoka
                                                        End If
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見)).Value = ayumi.LSyoken
                                                    End If
                                                ' 所見年間 ignores G_Gaki and spreads LSyoken over one
                                                ' column per term for gaki 1 to 3.
                                                Case EnumGaikokugoType.所見年間
                                                    If gaki = 1 Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見１学期)).Value = ayumi.LSyoken
                                                    ElseIf gaki = 2 Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見２学期)).Value = ayumi.LSyoken
                                                    ElseIf gaki = 3 Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見３学期)).Value = ayumi.LSyoken
                                                    End If
                                            End Select
                                        Case データ種別.道徳
                                            If gaki = 1 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 2).Value = ayumi.DotokuSyoken
                                            End If
                                            If gaki = 2 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 3).Value = ayumi.DotokuSyoken
                                            End If
                                            If gaki = 3 Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 4).Value = ayumi.DotokuSyoken
                                            End If
                                            If G_Gaki = gaki Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 5).Value = ayumi.DotokuSyoken
                                            End If
                                    End Select
                                ' 指導要録 reads the JD_INFO record, and apart from 所見年間 only the term
                                ' equal to G_Gaki is written. When G_Gaki is 9, only the gaki = 9
                                ' pass writes anything.
                                Case 起動モード.指導要録
                                    Select Case DataType
                                        Case データ種別.総合所見
                                            If G_Gaki = gaki Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 5).Value = info.Syoken
                                            End If
                                        Case データ種別.総合的な学習の記録
                                            If G_Gaki = gaki Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 5).Value = info.SGnaiyo
                                                FpSpread1_Sheet1.Cells(rowIndex, 6).Value = info.SKanten
                                                FpSpread1_Sheet1.Cells(rowIndex, 7).Value = info.SHyouka
                                            End If
                                        Case データ種別.外国語活動
                                            Select Case GetGaikokugoType()
                                                ' In this mode only 観点 fills the 観点 columns. 観点補助簿
                                                ' has no case and 所見補助簿 has an empty case, so
                                                ' neither writes values here.
                                                Case EnumGaikokugoType.観点
                                                    If G_Gaki = gaki Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点１)).Value = info.GKatsudo
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点２)).Value = info.GKanten
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.観点３)).Value = info.GHyouka
                                                    End If
                                                Case EnumGaikokugoType.所見学期
                                                    If G_Gaki = gaki Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見)).Value = info.GSyoken
                                                    End If
                                                Case EnumGaikokugoType.所見年間
                                                    If gaki = 1 Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見１学期)).Value = info.GSyoken
                                                    ElseIf gaki = 2 Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見２学期)).Value = info.GSyoken
                                                    ElseIf gaki = 3 Then
                                                        FpSpread1_Sheet1.Cells(rowIndex, GetGaikokugoCol(EnumGaikokugoCol.所見３学期)).Value = info.GSyoken
                                                    End If
                                                Case EnumGaikokugoType.所見補助簿
                                            End Select
                                        Case データ種別.道徳
                                            If G_Gaki = gaki Then
                                                FpSpread1_Sheet1.Cells(rowIndex, 5).Value = info.DotokuSyoken
                                            End If
                                    End Select
                            End Select
                        End If
                    End If
                Next

                ' In 通知表 mode, students with TenFlg = 1 get columns 2 to 10 locked and columns 0
                ' to 10 colored with CLR_TenFlg. Such rows exist only when chkTenFlg is unchecked,
                ' because they are filtered out otherwise.
                If jdBase.TenFlg = 1 AndAlso _ExecMode = 起動モード.通知表 Then
                    FpSpread1_Sheet1.Cells(rowIndex, 2, rowIndex, 10).Locked = True
                    FpSpread1_Sheet1.Cells(rowIndex, 0, rowIndex, 10).BackColor = CLR_TenFlg
                End If
                rowIndex += 1
            End If
        Next

        ' The second pass colors read-only cells in visible columns 2 to 10, using CLR_ReadOnly2
        ' on banded rows and CLR_ReadOnly1 on the others. In 通知表 mode, rows with TenFlg = 1 are
        ' skipped so they keep CLR_TenFlg.
        For row As Integer = 1 To FpSpread1_Sheet1.RowCount - 1
            ' In 通知表 mode every row from 1 to RowCount - 1 must carry the JD_BASE Tag set above,
            ' because its TenFlg is read. In 指導要録 mode OrElse skips that read.
            Dim rowBase As JD_BASE = CType(FpSpread1_Sheet1.Cells(row, 0).Tag, JD_BASE)
            If _ExecMode <> 起動モード.通知表 OrElse rowBase.TenFlg <> 1 Then
                If (row - 1) Mod 2 = 0 Then
                    For col As Integer = 2 To 10
                        If Not FpSpread1_Sheet1.Columns(col).Visible Then
                            Continue For
                        End If
                        ' CType requires each cell in the visible columns 2 to 10 to be a
                        ' TextCellType; any other cell type makes the cast throw.
                        If CType(FpSpread1_Sheet1.Cells(row, col).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly Then
                            FpSpread1_Sheet1.Cells(row, col).BackColor = CLR_ReadOnly2
                        End If
                    Next
                Else
                    For col As Integer = 2 To 10
                        If Not FpSpread1_Sheet1.Columns(col).Visible Then
                            Continue For
                        End If
                        If CType(FpSpread1_Sheet1.Cells(row, col).CellType, FarPoint.Win.Spread.CellType.TextCellType).ReadOnly Then
                            FpSpread1_Sheet1.Cells(row, col).BackColor = CLR_ReadOnly1
                        End If
                    Next
                End If
            End If
        Next

        ' ControlSpread runs only after all values and colors are in place.
        ControlSpread()

        Select Case _ExecMode
            Case 起動モード.通知表
                btnPasteAyumi.Visible = False
                btnGakiPaste.Visible = False
            Case 起動モード.指導要録
                ' 指導要録 shows exactly one paste button: btnGakiPaste when G_Gaki is 9,
                ' btnPasteAyumi otherwise. This matches the shared position set in
                ' ModuleInitialize.
                btnPasteAyumi.Visible = Not (G_Gaki = 9)
                btnGakiPaste.Visible = G_Gaki = 9
        End Select

        ' This call comes after every BackColor change in this method, so it sees the sheet's
        ' final colors.
        FpSpread1.CustomSaveBackColorAll()
        FpSpread1.CustomSetLeftTopCell(True)
        FpSpread1.Focus()
    End Sub

End Class
