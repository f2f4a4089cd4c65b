' Partial form class that moves per-child comment text between a FarPoint spreadsheet grid and
' stored records, and saves related print settings. SetJD_INFO walks every data row and writes the
' cells for the current データ種別 into a JD_INFO record (指導要録 mode) or a JD_AYUMI_JIDO record (通知表
' mode), keyed by the child id held in each row's tag and the global G_Gaki term. The two
' SetTC_PRINT_DEFAULT methods save the states of a radio button and a check box as "1"/"0" flags.
' btnClear_Click blanks the unlocked input cells. GetJidoCount and GetBunreiKubun answer queries
' from the current class list and from the grid's active column.
Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Chooses the save target: 指導要録 writes JD_INFO records, and every other mode writes
    ''' JD_AYUMI_JIDO records. It also chooses which print-default record is loaded.
    ''' </summary>
    Public Enum 起動モード
        通知表
        指導要録
    End Enum

    ''' <summary>
    ''' Decides which record fields are copied from the grid and which example-text category is
    ''' returned. 特別活動の記録 has no branch in SetJD_INFO or GetBunreiKubun, so its records are saved
    ''' with their loaded values and GetBunreiKubun returns an empty string for it.
    ''' </summary>
    Public Enum データ種別
        総合所見
        総合的な学習の記録
        外国語活動
        道徳
        特別活動の記録
    End Enum

    ''' <summary>
    ''' Numbers of frozen columns and rows for the grid; PRINT_FROZEN_COL is 0, so no columns are
    ''' frozen under that setting.
    ''' </summary>
    Private Enum SpreadCount
        PRINT_FROZEN_COL = 0
        FROZEN_COL = 2
        FROZEN_ROW = 1
    End Enum

    ''' <summary>
    ''' Pixel sizes for the grid. 342 and 228 equal 685 divided by two and by three, rounded down.
    ''' </summary>
    Private Enum SpreadSize
        WIDTH_MEIBO_NO = 25
        WIDTH_JIDO_NM = 135
        WIDTH_GAKI1 = 685
        WIDTH_GAKI2 = 342
        WIDTH_GAKI3 = 228
        HEIGHT_COL_HEADER = 20
        HEIGHT_DATA = 60
    End Enum

    ''' <summary>
    ''' Row 0 is the column header, so every loop over children in this file starts at row 1.
    ''' </summary>
    Private Enum SpreadRow
        COL_HEADER = 0
        JIDO_NM_START = 1
    End Enum

    ''' <summary>
    ''' Grid column indexes. HYOUKA1 to HYOUKA3 are per-term columns picked by G_Gaki, and HYOUKAA
    ''' onward are single-entry columns.
    ''' </summary>
    Private Enum SpreadCol
        MEIBO_NO = 0
        JIDO_NM = 1
        HYOUKA1 = 2
        HYOUKA2 = 3
        HYOUKA3 = 4
        HYOUKAA = 5
        HYOUKAB = 6
        HYOUKAC = 7
        HYOUKAD = 8
        HYOUKAE = 9
        HYOUKAF = 10
    End Enum

    ''' <summary>
    ''' Layout variants of the 外国語活動 grid. The two 観点 values read three columns, and the others read
    ''' one 所見 column.
    ''' </summary>
    Private Enum EnumGaikokugoType
        観点補助簿 = 0
        観点 = 1
        所見補助簿 = 2
        所見学期 = 3
        所見年間 = 4
    End Enum

    ''' <summary>
    ''' Logical 外国語活動 columns, which GetGaikokugoCol turns into grid column indexes.
    ''' </summary>
    Private Enum EnumGaikokugoCol
        補助簿１ = 0
        補助簿２ = 1
        補助簿３ = 2
        観点１ = 3
        観点２ = 4
        観点３ = 5
        所見 = 6
        所見１学期 = 7
        所見２学期 = 8
        所見３学期 = 9
    End Enum

    ''' <summary>
    ''' Copies each data row's text into that child's record for the current term and saves it
    ''' through SetData, one record per row.
    ''' </summary>
    Private Sub SetJD_INFO()
        Dim intRow As Integer
        Dim Gaki1 As ComClass.JD_INFO
        Dim strJidoId As String
        Dim Gaki2 As ComClass.JD_AYUMI_JIDO


        For intRow = 1 To Me.FpSpread1_Sheet1.RowCount - 1
            If _ExecMode = 起動モード.指導要録 Then
                ' The name cell's Tag must hold the child id on every data row, because
                ' Tag.ToString is called without a check.
                strJidoId = Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.JIDO_NM).Tag.ToString
                Gaki1 = C_CL.L_JD_INFO.FindData(ComShare.GL.clsGlobal.G_Gaki, strJidoId)
                ' The id and term are assigned again after the lookup, so the record saved below
                ' carries the same keys that were used to find it.
                Gaki1.JidoId = strJidoId
                Gaki1.Gaki = ComShare.GL.clsGlobal.G_Gaki
                With Me.FpSpread1_Sheet1
                    Select Case Me.DataType
                        Case データ種別.総合所見
                            Gaki1.Syoken = .Cells(intRow, SpreadCol.HYOUKAA).Text
                        Case データ種別.総合的な学習の記録
                            Gaki1.SGnaiyo = .Cells(intRow, SpreadCol.HYOUKAA).Text
                            Gaki1.SKanten = .Cells(intRow, SpreadCol.HYOUKAB).Text
                            Gaki1.SHyouka = .Cells(intRow, SpreadCol.HYOUKAC).Text
                        Case データ種別.外国語活動
                            ' Under the 観点 layouts three cells fill three fields; under any other
                            ' layout only the single 所見 cell is read.
                            Select Case GetGaikokugoType()
                                Case EnumGaikokugoType.観点補助簿, EnumGaikokugoType.観点
                                    Gaki1.GKatsudo = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.観点１)).Text
                                    Gaki1.GKanten = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.観点２)).Text
                                    Gaki1.GHyouka = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.観点３)).Text
                                Case Else
                                    Gaki1.GSyoken = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.所見)).Text
                            End Select
                        Case データ種別.道徳
                            Gaki1.DotokuSyoken = .Cells(intRow, SpreadCol.HYOUKAA).Text
                    End Select
                End With
                ' SetData runs for every row, even when no case above matched and no field was
                ' changed.
                C_CL.L_JD_INFO.SetData(Gaki1)
            Else
                strJidoId = Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.JIDO_NM).Tag.ToString
                ' This lookup takes the id first and the term second, the reverse of the JD_INFO
                ' lookup above.
                Gaki2 = C_CL.L_JD_AYUMI_JIDO.FindData(strJidoId, ComShare.GL.clsGlobal.G_Gaki)
                Gaki2.JidoId = strJidoId
                Gaki2.Gaki = ComShare.GL.clsGlobal.G_Gaki

                ' This branch is reached only when the mode is not 指導要録. With two enum values, the
                ' 通知表 case always matches here.
                Select Case _ExecMode
                    Case 起動モード.通知表
                        With Me.FpSpread1_Sheet1
                            Select Case Me.DataType
                                Case データ種別.総合所見
                                    ' When _DISP1 is set, one column (HYOUKAA) holds the text.
                                    ' Otherwise the per-term column is chosen from G_Gaki, so
                                    ' G_Gaki 2 reads HYOUKA2 (grid column 3). Any other term value
                                    ' leaves the field as loaded.
                                    If _DISP1 Then
                                        Gaki2.Syoken = .Cells(intRow, SpreadCol.HYOUKAA).Text
                                    Else
                                        Select Case ComShare.GL.clsGlobal.G_Gaki
                                            Case 1
                                                Gaki2.Syoken = .Cells(intRow, SpreadCol.HYOUKA1).Text
                                            Case 2
                                                Gaki2.Syoken = .Cells(intRow, SpreadCol.HYOUKA2).Text
                                            Case 3
                                                Gaki2.Syoken = .Cells(intRow, SpreadCol.HYOUKA3).Text
                                        End Select
                                    End If
                                Case データ種別.総合的な学習の記録
                                    If _DISP1 Then
                                        Gaki2.Sougou = .Cells(intRow, SpreadCol.HYOUKAA).Text
                                        Gaki2.SKanten = .Cells(intRow, SpreadCol.HYOUKAB).Text
                                        Gaki2.SHyouka = .Cells(intRow, SpreadCol.HYOUKAC).Text
                                    Else
                                        ' In the per-term layout only SHyouka is taken from the
                                        ' grid, and Sougou and SKanten keep their loaded values.
                                        Select Case ComShare.GL.clsGlobal.G_Gaki
                                            Case 1
                                                Gaki2.SHyouka = .Cells(intRow, SpreadCol.HYOUKA1).Text
                                            Case 2
                                                Gaki2.SHyouka = .Cells(intRow, SpreadCol.HYOUKA2).Text
                                            Case 3
                                                Gaki2.SHyouka = .Cells(intRow, SpreadCol.HYOUKA3).Text
                                        End Select
                                    End If
                                Case データ種別.外国語活動
                                    Select Case GetGaikokugoType()
                                        Case EnumGaikokugoType.観点補助簿, EnumGaikokugoType.観点
                                            Gaki2.Language = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.観点１)).Text
                                            Gaki2.LKanten = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.観点２)).Text
                                            Gaki2.LHyouka = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.観点３)).Text
                                        Case Else
                                            Gaki2.LSyoken = .Cells(intRow, GetGaikokugoCol(EnumGaikokugoCol.所見)).Text
                                    End Select
                                Case データ種別.道徳
                                    If _DISP1 Then
                                        Gaki2.DotokuSyoken = .Cells(intRow, SpreadCol.HYOUKAA).Text
                                    Else
                                        Select Case ComShare.GL.clsGlobal.G_Gaki
                                            Case 1
                                                Gaki2.DotokuSyoken = .Cells(intRow, SpreadCol.HYOUKA1).Text
                                            Case 2
                                                Gaki2.DotokuSyoken = .Cells(intRow, SpreadCol.HYOUKA2).Text
                                            Case 3
                                                Gaki2.DotokuSyoken = .Cells(intRow, SpreadCol.HYOUKA3).Text
                                        End Select
                                    End If
                            End Select
                        End With
                End Select
                C_CL.L_JD_AYUMI_JIDO.SetData(Gaki2)
            End If
        Next intRow
    End Sub

    ''' <summary>
    ''' Saves which 外国語活動 input format is selected. The record is picked by mode, and this does
    ''' nothing for other data types.
    ''' </summary>
    Private Sub SetTC_PRINT_DEFAULT()

        If Me.DataType <> データ種別.外国語活動 Then
            Exit Sub
        End If

        Dim TcPrt As ComTeacher.TC_PRINT_DEFAULT

        If _ExecMode = 起動モード.通知表 Then
            TcPrt = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式校務通知表()
        Else
            TcPrt = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.外国語活動形式校務指導要録()
        End If

        ' S01 is stored as text: "1" when rdbGaiInput1 is checked, "0" otherwise.
        If Me.rdbGaiInput1.Checked Then
            TcPrt.S01 = "1"
        Else
            TcPrt.S01 = "0"
        End If

        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(TcPrt)
    End Sub

    ''' <summary>
    ''' Loads the print-default record by a form key string, keeps it in _TC_PRINT_DEFAULT_TenFlg,
    ''' and saves chkTenFlg into its S03 flag.
    ''' </summary>
    Private Sub SetTC_PRINT_DEFAULT_TenFlg()

        Select Case _ExecMode
            Case 起動モード.通知表
                ' The record is looked up by a fixed key string per mode, so the two modes keep
                ' separate S03 flags.
                _TC_PRINT_DEFAULT_TenFlg = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuAyumiL")
            Case 起動モード.指導要録
                _TC_PRINT_DEFAULT_TenFlg = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
        End Select

        If Me.chkTenFlg.Checked Then
            _TC_PRINT_DEFAULT_TenFlg.S03 = "1"
        Else
            _TC_PRINT_DEFAULT_TenFlg.S03 = "0"
        End If

        ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT_TenFlg)
    End Sub

    ''' <summary>
    ''' Asks for confirmation and stops if the answer is No. It then empties input cells on every
    ''' data row, skipping locked cells so protected entries survive.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.確認04, "全児童の入力データ") = Windows.Forms.DialogResult.No Then Exit Sub
        Dim intRow As Integer
        With Me.FpSpread1.ActiveSheet
            For intRow = 1 To .RowCount - 1
                ' With rdbDisp2 checked, only the current term's column is cleared, so G_Gaki 3
                ' empties HYOUKA3 and leaves the other terms intact.
                If Me.rdbDisp2.Checked Then
                    Select Case ComShare.GL.clsGlobal.G_Gaki
                        Case 1
                            If Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.HYOUKA1).Locked Then
                            Else
                                Me.FpSpread1.ActiveSheet.Cells(intRow, SpreadCol.HYOUKA1).Text = String.Empty
                            End If
                        Case 2
                            If Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.HYOUKA2).Locked Then
                            Else
                                Me.FpSpread1.ActiveSheet.Cells(intRow, SpreadCol.HYOUKA2).Text = String.Empty
                            End If
                        Case 3
                            If Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.HYOUKA3).Locked Then
                            Else
                                Me.FpSpread1.ActiveSheet.Cells(intRow, SpreadCol.HYOUKA3).Text = String.Empty
                            End If
                    End Select
                Else
                    ' Otherwise the fixed columns HYOUKAA to HYOUKAC are cleared, whatever the
                    ' data type.
                    If Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.HYOUKAA).Locked Then
                    Else
                        Me.FpSpread1.ActiveSheet.Cells(intRow, SpreadCol.HYOUKAA).Text = String.Empty
                    End If
                    If Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.HYOUKAB).Locked Then
                    Else
                        Me.FpSpread1.ActiveSheet.Cells(intRow, SpreadCol.HYOUKAB).Text = String.Empty
                    End If
                    If Me.FpSpread1_Sheet1.Cells(intRow, SpreadCol.HYOUKAC).Locked Then
                    Else
                        Me.FpSpread1.ActiveSheet.Cells(intRow, SpreadCol.HYOUKAC).Text = String.Empty
                    End If
                End If
            Next intRow
        End With
        ' After clearing, the view is moved back to its top-left cell and focus returns to the
        ' grid for further input.
        Me.FpSpread1.CustomSetLeftTopCell(True)
        FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' Counts the children of the class G_ClassId. For example, 30 children with two having TenFlg
    ''' 1 gives 28 when chkTenFlg is checked and 30 when it is not.
    ''' </summary>
    Private Function GetJidoCount() As Integer

        Dim cnt As Integer = 0

        If Me.chkTenFlg.Checked Then
            ' 転入児童を表示するので全ての児童

            For Each JidoBase As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)
                ' Only children whose TenFlg is not 1 are counted, so the checked case can never
                ' exceed the unchecked count.
                If JidoBase.TenFlg <> 1 Then
                    cnt = cnt + 1
                End If
            Next
        Else
            cnt = C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId).Count
        End If

        Return cnt

    End Function

    ''' <summary>
    ''' Returns the example-text category ID for the cell being edited. Categories that differ per
    ''' column are decided by the grid's active column.
    ''' </summary>
    Private Function GetBunreiKubun() As String

        Select Case DataType
            Case データ種別.総合所見
                Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.所見)
            Case データ種別.総合的な学習の記録
                Select Case FpSpread1.ActiveSheet.ActiveColumnIndex
                    Case SpreadCol.HYOUKAA
                        Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.総合的な学習の時間_内容)
                    Case SpreadCol.HYOUKAB
                        Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.総合的な学習の時間_観点)
                    ' The per-term columns and HYOUKAC share the 所見 category, so the active column
                    ' HYOUKA2 gives the same ID as HYOUKAC.
                    Case SpreadCol.HYOUKA1, SpreadCol.HYOUKA2, SpreadCol.HYOUKA3, SpreadCol.HYOUKAC
                        Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.総合的な学習の時間_所見)
                End Select
            Case データ種別.外国語活動
                Select Case GetGaikokugoType()
                    Case EnumGaikokugoType.観点補助簿, EnumGaikokugoType.観点
                        Select Case FpSpread1.ActiveSheet.ActiveColumnIndex
                            ' The cases are computed through GetGaikokugoCol, so the match follows
                            ' the current 外国語活動 layout and not fixed indexes.
                            Case GetGaikokugoCol(EnumGaikokugoCol.観点１)
                                Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.外国語活動_観点1)
                            Case GetGaikokugoCol(EnumGaikokugoCol.観点２)
                                Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.外国語活動_観点2)
                            Case GetGaikokugoCol(EnumGaikokugoCol.観点３)
                                Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.外国語活動_観点3)
                        End Select
                    Case Else
                        Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.外国語活動_所見)
                End Select
            Case データ種別.道徳
                Return ComShare.CS.InputCharTypeExtend.ToID(ComShare.CS.clsCst.文例区分.道徳)
        End Select

        ' Reached when no case returns an ID, for example for the name column under 総合的な学習の記録 or
        ' for 特別活動の記録.
        Return String.Empty

    End Function

End Class
