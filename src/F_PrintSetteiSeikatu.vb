' Sets up and runs the print or export settings dialog for the school-life evaluation screen, with
' the mode chosen by the 起動モード property. On load, the mode decides which panels are shown and how
' they are laid out, and the evaluation symbols and seal fields are filled from the shared
' print-default records. OKProc then prints or hands the export to the owning SeikatuForm.
' SetPRINT_DEFAULT writes the edited symbols and seal fields back into the same shared records.
Imports ComTeacher
Imports ComDB.DBGlobal
Imports ComShare.GL

Public Class F_PrintSetteiSeikatu

    Protected Overrides Sub OnLoad(e As System.EventArgs)

        ' Hidden panels are laid out again before the base OnLoad runs, so the base sees the final
        ' visible set of panels.
        If 起動モード = Enum起動モード.印刷 Then

            Me.IconImage = "アイコン_印刷"

            '印刷の場合
            Me.TitleString = "印刷の設定"
            pnlKigo.Title = "印刷記号の設定"
            '児童選択を非表示にする
            pnlJido.Visible = False

            'コントロールの再配置（非表示あり）
            Me.ArrangeControlEx(
                pnlKigo, 10,
                pnlKenin, 10,
                pnlPrintInfo, 10,
                pnlBottom, 0)
        Else
            Me.IconImage = "アイコン_Excel出力"

            'Excel出力の場合
            Me.TitleString = "出力の設定"
            pnlKigo.Title = "出力記号の設定"
            pnlPrintInfo.Visible = False '印刷情報の部品は使わない

            If 起動モード = Enum起動モード.Excel Then
                '児童選択を非表示にする
                pnlJido.Visible = False
                'コントロールの再配置（非表示あり）
                Me.ArrangeControlEx(
                    pnlKigo, 10,
                    pnlKenin, 10,
                    pnlBottom, 0)
            Else
                '児童選択も非表示にする
                pnlJido.Visible = False
                ' Link mode hides the seal panel too, so only the symbol panel and the bottom bar
                ' stay visible.
                pnlKenin.Visible = False

                'コントロールの再配置（非表示あり）
                Me.ArrangeControlEx(
                    pnlKigo, 10,
                    pnlBottom, 0)
            End If

        End If

        MyBase.OnLoad(e)

        'タイトル文字列設定
        Me.Title = Me.TitleString

        '共通部分初期値
        Dim info As TC_PRINT_DEFAULT

        '記号
        info = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号

        ' An empty TeacherId means no stored record, so fixed default symbols are used.
        If String.IsNullOrEmpty(info.TeacherId) Then
            'データがない場合
            txtHyokaA.Text = "◎"
            txtHyokaB.Text = "〇"
            txtHyokaC.Text = "△"
        Else
            ' The S11–S13 slots are checked as a group, and the S01–S03 slots are used only when
            ' all three are empty. One filled slot is enough to pick S11–S13.
            If String.IsNullOrEmpty(info.S11) AndAlso
                String.IsNullOrEmpty(info.S12) AndAlso
                String.IsNullOrEmpty(info.S13) Then
                'MMのデータが無い場合、もみじの記号を設定
                txtHyokaA.Text = info.S01
                txtHyokaB.Text = info.S02
                txtHyokaC.Text = info.S03
            Else
                txtHyokaA.Text = info.S11
                txtHyokaB.Text = info.S12
                txtHyokaC.Text = info.S13
            End If
        End If

        '検印のコンボボックスは共通なのでここで設定
        G_SY.SetKeninCombo(cmbKenin)
        ' Selects the first entry as the default, then overrides it below when a saved value
        ' exists.
        cmbKenin.SelectedIndex = 0

        '検印のデータ
        Dim keninInfo As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
        ' When S01 is empty, the first entry chosen above stays selected.
        If Not String.IsNullOrEmpty(keninInfo.S01) Then
            cmbKenin.SelectedValue = keninInfo.S01
        End If
        txtKenin1.Text = keninInfo.S02
        txtKenin2.Text = keninInfo.S03
        txtKenin3.Text = keninInfo.S04
        txtKenin4.Text = keninInfo.S05
        txtKenin5.Text = keninInfo.S06

    End Sub

    ''' <summary>
    ''' Any column break on one of the last two columns is moved to the third-last column. For
    ''' example, with 20 columns a break at 18 or 19 becomes 17. Other breaks pass through
    ''' unchanged, and every resulting break is set on the active sheet and returned.
    ''' </summary>
    Protected Overrides Function PageBreakSet(intMaxCols As Integer) As List(Of Integer)

        Dim breakColumns() As Integer = FpSpread.GetColumnPageBreaks(0)

        Dim intKirisuteColumnArray As New List(Of Integer)
        For Each intColumn As Integer In breakColumns

            '備考または押印列を除いたもの
            If intColumn = FpSpread.ActiveSheet.ColumnCount - 2 _
                OrElse intColumn = FpSpread.ActiveSheet.ColumnCount - 1 Then

                '何もしないと改ページが外れるので、１つ前の列に改ページを設定
                intKirisuteColumnArray.Add(FpSpread.ActiveSheet.ColumnCount - 3)
            Else
                intKirisuteColumnArray.Add(intColumn)
            End If

        Next

        '追加した改ページの設定をする
        For Each intColumn As Integer In intKirisuteColumnArray
            ' Sets the breaks again so the moved positions take effect on the sheet.
            FpSpread.ActiveSheet.SetColumnPageBreak(intColumn, True)
        Next

        Return intKirisuteColumnArray

    End Function

    ''' <summary>
    ''' Export and link modes call SeikatuForm, so it must be assigned before OK is pressed in those
    ''' modes.
    ''' </summary>
    Protected Overrides Sub OKProc()

        If 起動モード = Enum起動モード.印刷 Then
            '印刷
            PrintSpread()
        ElseIf 起動モード = Enum起動モード.連携 Then
            '連携出力の場合、基のフォームで設定で
            Dim teiInfo As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSettei")
            ' Only the exact string "1" in S01 selects the C4 link output. Any other value falls
            ' back to the Excel list.
            If teiInfo.S01 = "1" Then
                SeikatuForm.連携C4()
            Else
                SeikatuForm.OutputExcelIchiran()
            End If
        Else
            'エクセル出力
            SeikatuForm.OutputExcelIchiran()
        End If

    End Sub

    ''' <summary>
    ''' Only S11–S13 are written for the symbols, so the S01–S03 fallback values read on load are
    ''' left untouched.
    ''' </summary>
    Protected Overrides Sub SetPRINT_DEFAULT()

        '校務支援の「生活のようす」画面
        Dim info As TC_PRINT_DEFAULT

        '記号
        info = G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号
        info.S11 = txtHyokaA.Text
        info.S12 = txtHyokaB.Text
        info.S13 = txtHyokaC.Text

        '検印
        Dim keninInfo As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
        ' A record with an empty TeacherId is treated as new. It is filled in and added to the
        ' list so that later saves can find it.
        If String.IsNullOrEmpty(keninInfo.TeacherId) Then
            keninInfo.TeacherId = clsGlobal.G_TeacherId
            keninInfo.Title = "Kenin"
            keninInfo.AddFlg = 1
            '新規データの場合、コレクションへの追加が必要
            G_TC.L_TC_PRINT_DEFAULT.LIST.Add(keninInfo)
        End If
        ' The selected index is stored as text in S01.
        keninInfo.S01 = cmbKenin.SelectedIndex.ToString
        keninInfo.S02 = txtKenin1.Text
        keninInfo.S03 = txtKenin2.Text
        keninInfo.S04 = txtKenin3.Text
        keninInfo.S05 = txtKenin4.Text
        keninInfo.S06 = txtKenin5.Text

    End Sub

    ''' <summary>起動モード</summary>
    Public Enum Enum起動モード
        印刷
        [Excel]
        連携
    End Enum
    ''' <summary>起動モード</summary>
    Public Property 起動モード As Enum起動モード = Enum起動モード.印刷

    ''' <summary>
    ''' Stays Nothing unless the caller sets it.
    ''' </summary>
    Public Property SeikatuForm As F_KoumuSeikatu = Nothing
End Class
