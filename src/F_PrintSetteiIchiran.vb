Imports ComTeacher
Imports ComDB.DBGlobal
Imports ComShare.GL

''' <summary>
''' Print and Excel settings of the grades list (F_KoumuAyumiL): the print symbols of the
''' evaluations and grades, and the stamp boxes (検印). In 印刷 mode OK prints FpSpread, raising
''' RequestHeaderFooterString first so the caller can set HeaderString, FooterString and
''' PrintTopMargin; in Excel mode OK only stores the settings and the caller writes the workbook.
''' The report card's symbols are the term's viewpoint settings ("F_KantenSettei" + year + term),
''' the cumulative record's those of _TC_PRINT_DEFAULT; the stamps are "Kenin" and "KeninSido".
''' </summary>
Public Class F_PrintSetteiIchiran

    Public Enum 起動モード
        [Excel]
        印刷
    End Enum

    Public Enum 印刷モード
        学習
        指導要録
    End Enum

    Public Property ExecMode As 起動モード = 起動モード.印刷
    Public Property PrintMode As 印刷モード = 印刷モード.学習
    ''' <summary>False hides the grade symbols (the list shows no grades).</summary>
    Public Property HyoteiVisible As Boolean = True
    ''' <summary>The list screen's settings row ("F_KoumuAyumiL" or "F_KoumuSidoL").</summary>
    Public Property _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = Nothing
    ''' <summary>Title of _TC_PRINT_DEFAULT when it is stored new.</summary>
    Public Property FormName As String = String.Empty
    ''' <summary>Paper direction: the 縦 / 横 choice of pnlPrintInfo, which PrintSpread prints with.</summary>
    Public Property Orientation As FarPoint.Win.Spread.PrintOrientation
        Get
            Return If(DirectionButton("横").Checked, FarPoint.Win.Spread.PrintOrientation.Landscape, FarPoint.Win.Spread.PrintOrientation.Portrait)
        End Get
        Set(ByVal value As FarPoint.Win.Spread.PrintOrientation)
            DirectionButton(If(value = FarPoint.Win.Spread.PrintOrientation.Landscape, "横", "縦")).Checked = True
        End Set
    End Property

    Private Function DirectionButton(ByVal text As String) As RadioButton
        Return pnlPrintInfo.Controls.OfType(Of RadioButton)().First(Function(r) r.Text = text)
    End Function

    ''' <summary>Top margin of the printed page; the stamp boxes need room above the list.</summary>
    Public Property PrintTopMargin As Integer
        Get
            Return Me.TopMargin
        End Get
        Set(ByVal value As Integer)
            Me.TopMargin = value
        End Set
    End Property

    Protected Overrides Sub OnLoad(e As System.EventArgs)

        If ExecMode = 起動モード.印刷 Then
            Me.IconImage = "アイコン_印刷"
            Me.TitleString = "印刷の設定"
            pnlKigo.Title = "印刷記号の設定"
            Me.ArrangeControlEx(
                pnlKigo, 10,
                pnlKenin, 10,
                pnlPrintInfo, 10,
                pnlBottom, 0)
        Else
            Me.IconImage = "アイコン_Excel出力"
            Me.TitleString = "出力の設定"
            pnlKigo.Title = "出力記号の設定"
            pnlPrintInfo.Visible = False
            Me.ArrangeControlEx(
                pnlKigo, 10,
                pnlKenin, 10,
                pnlBottom, 0)
        End If

        MyBase.OnLoad(e)

        '記号
        Dim kigo As TC_PRINT_DEFAULT = KigoData()
        Dim texts() As ComControl.ComEdit = KigoTexts()
        Dim defaults() As String = {"A", "B", "C", "D", "E", "5", "4", "3", "2", "1"}
        For i As Integer = 0 To texts.Length - 1
            If String.IsNullOrEmpty(kigo.TeacherId) Then
                texts(i).Text = defaults(i)
            Else
                texts(i).Text = kigo.Value(11 + i)
            End If
        Next

        ' As many symbols as the scales have levels; the cumulative record always has three.
        Dim hyokaDankai As Integer = 3
        Dim hyoteiDankai As Integer = 3
        If PrintMode = 印刷モード.学習 AndAlso Not String.IsNullOrEmpty(kigo.TeacherId) Then
            If IsNumeric(kigo.S01) Then hyokaDankai = CInt(kigo.S01)
            If IsNumeric(kigo.S02) Then hyoteiDankai = CInt(kigo.S02)
        End If
        Dim hyokaLabels() As Label = {lblHyokaA, lblHyokaB, lblHyokaC, lblHyokaD, lblHyokaE}
        For i As Integer = 0 To 4
            hyokaLabels(i).Visible = (i < hyokaDankai)
            texts(i).Visible = (i < hyokaDankai)
        Next
        ' The shown grades are packed from the left of the grade rows, three to a row.
        Dim hyoteiLabels() As Label = {lblHyotei5, lblHyotei4, lblHyotei3, lblHyotei2, lblHyotei1}
        Dim labelTops() As Integer = {lblHyotei5.Top, lblHyotei2.Top}
        Dim textTops() As Integer = {txtHyotei5.Top, txtHyotei2.Top}
        Dim shown As Integer = 0
        For i As Integer = 0 To 4
            hyoteiLabels(i).Visible = HyoteiVisible AndAlso (5 - i) <= hyoteiDankai
            texts(5 + i).Visible = hyoteiLabels(i).Visible
            If hyoteiLabels(i).Visible Then
                hyoteiLabels(i).Location = New Point(hyokaLabels(shown Mod 3).Left, labelTops(shown \ 3))
                texts(5 + i).Location = New Point(texts(shown Mod 3).Left, textTops(shown \ 3))
                shown += 1
            End If
        Next

        '検印
        G_SY.SetKeninCombo(cmbKenin)
        cmbKenin.SelectedIndex = 0
        Dim keninInfo As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(KeninTitle())
        If Not String.IsNullOrEmpty(keninInfo.S01) Then
            cmbKenin.SelectedValue = keninInfo.S01
        End If
        txtKenin1.Text = keninInfo.S02
        txtKenin2.Text = keninInfo.S03
        txtKenin3.Text = keninInfo.S04
        txtKenin4.Text = keninInfo.S05
        txtKenin5.Text = keninInfo.S06

    End Sub

    Protected Overrides Sub OKProc()
        If ExecMode = 起動モード.印刷 Then
            PrintSpread()
        End If
    End Sub

    Protected Overrides Sub SetPRINT_DEFAULT()

        '記号
        Dim kigo As TC_PRINT_DEFAULT = KigoData()
        If String.IsNullOrEmpty(kigo.TeacherId) Then
            kigo.TeacherId = clsGlobal.G_TeacherId
            If PrintMode = 印刷モード.学習 Then
                kigo.Title = KantenSetteiTitle()
                ' A new term row needs its scales; three levels is the viewpoint screen's default.
                kigo.S01 = "3"
                kigo.S02 = "3"
            Else
                kigo.Title = FormName
            End If
        End If
        Dim texts() As ComControl.ComEdit = KigoTexts()
        For i As Integer = 0 To texts.Length - 1
            kigo.Value(11 + i) = texts(i).Text
        Next
        G_TC.L_TC_PRINT_DEFAULT.SetData(kigo)

        '検印
        Dim keninInfo As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(KeninTitle())
        If String.IsNullOrEmpty(keninInfo.TeacherId) Then
            keninInfo.TeacherId = clsGlobal.G_TeacherId
            keninInfo.Title = KeninTitle()
        End If
        keninInfo.S01 = cmbKenin.SelectedIndex.ToString
        keninInfo.S02 = txtKenin1.Text
        keninInfo.S03 = txtKenin2.Text
        keninInfo.S04 = txtKenin3.Text
        keninInfo.S05 = txtKenin4.Text
        keninInfo.S06 = txtKenin5.Text
        G_TC.L_TC_PRINT_DEFAULT.SetData(keninInfo)

    End Sub

    ''' <summary>The row holding the symbols: S11 to S15 for A to E, S16 to S20 for grades 5 to 1.</summary>
    Private Function KigoData() As TC_PRINT_DEFAULT
        If PrintMode = 印刷モード.学習 Then
            Return G_TC.L_TC_PRINT_DEFAULT.FindData(KantenSetteiTitle())
        End If
        Return _TC_PRINT_DEFAULT
    End Function

    Private Function KigoTexts() As ComControl.ComEdit()
        Return {txtHyokaA, txtHyokaB, txtHyokaC, txtHyokaD, txtHyokaE,
                txtHyotei5, txtHyotei4, txtHyotei3, txtHyotei2, txtHyotei1}
    End Function

    Private Shared Function KantenSetteiTitle() As String
        Return "F_KantenSettei" & clsGlobal.G_Nen.ToString & clsGlobal.G_Gaki.ToString
    End Function

    Private Function KeninTitle() As String
        Return If(PrintMode = 印刷モード.学習, "Kenin", "KeninSido")
    End Function

End Class
