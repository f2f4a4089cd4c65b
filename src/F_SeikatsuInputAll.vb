''' <summary>
''' Lets the user pick one rating symbol from a combo box and returns the matching grade letter in
''' P_Hyoka. OnLoad fills the list from the S01 to S03 symbols of a stored default record, tying
''' each to A, B or C, and OnOkButton reads the selected item.
''' </summary>
Public Class F_SeikatsuInputAll
    Inherits ComControl.ComHimaSubFormA
#Region "プロパティ"

    Public P_Hyoka As String = String.Empty

#End Region

#Region "Class"
    Class HyokaItem
        Public Property Kigo As String
        Public Property Hyoka As String
        Sub New(ByVal prmKigo As String, ByVal prmHyoka As String)
            Kigo = prmKigo
            Hyoka = prmHyoka
        End Sub
        ''' <summary>
        ''' The combo box shows the symbol, while Hyoka keeps the fixed grade letter.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Kigo
        End Function
    End Class

#End Region

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        MyBase.OnLoad(e)

        Dim mTCP_Default As ComTeacher.TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.校務支援生活のようす評価記号()

        Me.cmbHyoka.Items.Clear()
        ' Blank symbols are skipped, so a list position does not fix the grade: with S01 blank and
        ' S02 set, the first item stands for B.
        If Not String.IsNullOrEmpty(mTCP_Default.S01) Then
            Me.cmbHyoka.Items.Add(New HyokaItem(mTCP_Default.S01, "A"))
        End If
        If Not String.IsNullOrEmpty(mTCP_Default.S02) Then
            Me.cmbHyoka.Items.Add(New HyokaItem(mTCP_Default.S02, "B"))
        End If
        If Not String.IsNullOrEmpty(mTCP_Default.S03) Then
            Me.cmbHyoka.Items.Add(New HyokaItem(mTCP_Default.S03, "C"))
        End If

        If Me.cmbHyoka.Items.Count > 0 Then
            Me.cmbHyoka.SelectedIndex = (0)
        End If

    End Sub

    '---------------------------------------------------------------------------------------
    ' メソッド    : Function     OnOkButton
    ' 処理概要    : ＯＫボタン押下時の処理
    '---------------------------------------------------------------------------------------
    ''' <summary>Function     OnOkButton
    ''' <p>OKボタン押下時の処理を行います。</p>
    ''' </summary>
    ''' <returns>False:処理失敗</returns>
    Protected Overrides Function OnOkButton() As Boolean

        ' Without a selection, OK fails and P_Hyoka keeps its earlier value.
        If Me.cmbHyoka.SelectedIndex < 0 Then
            Return False
        End If
        Dim tItem As HyokaItem = Me.cmbHyoka.Items(Me.cmbHyoka.SelectedIndex)

        Me.P_Hyoka = tItem.Hyoka

        Return True
    End Function
End Class
