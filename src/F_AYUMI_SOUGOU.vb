' Declares the designer-managed half of this form: the controls it hosts, the cleanup of its
' component container, and a few fixed layout values. The controls include four ComSpread grids,
' each paired with its own SheetView field, plus tabs, panels, labels, buttons, check boxes and
' radio buttons. All of them are declared WithEvents, so handlers with Handles clauses bind to
' them whenever a field is assigned.
Imports FarPoint.Win.Spread 'スプレッドを使用する時に必要
Imports GrapeCity.Win.Editors
Imports FarPoint.Win.Spread.CellType
Imports PRJ_Ayumi.G_Class
Imports ComCfig = PRJ_Ayumi.G_Class.F_Config
Imports G_Class = PRJ_Ayumi.G_Class
Imports A_Class_専用 = PRJ_Ayumi.A_Class_専用
Imports PRJ_MimamoriNote

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base form is disposed even if releasing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal (disposing True), never during
            ' finalization; a Nothing container, where no components were added, is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The caller's flag is passed through unchanged, so the base class makes the same
            ' explicit-versus-finalizer distinction.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each grid field is paired with the SheetView on the next line; code reaching cells through
    ''' the sheet relies on that pairing.
    ''' </summary>
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlInput As ComControl.ComHimaSubPanel
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FpSpread3 As ComSpread.ComSpread
    Friend WithEvents FpSpread3_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents lblTab As System.Windows.Forms.Label
    Friend WithEvents btnWordChanged As ComControl.ComHimaButton
    Friend WithEvents btnExcelIchiran As ComControl.ComHimaButton
    Friend WithEvents btnPrintIchiran As ComControl.ComHimaButton
    Friend WithEvents pnlDisp As ComControl.ComHimaSubPanel
    Friend WithEvents chkTenFlg As ComControl.ComCheckBox
    Friend WithEvents chkDisp As ComControl.ComCheckBox
    Friend WithEvents btnPasteNote As ComControl.ComHimaButton
    Friend WithEvents pnlFontControlMeya As ComControl.ComHimaSubPanel
    Friend WithEvents lblMeyasu As System.Windows.Forms.Label
    ''' <summary>
    ''' Grouped radio buttons allow only one of the two to be checked at a time.
    ''' </summary>
    Friend WithEvents rdbGaki2 As ComControl.ComRadioButton
    Friend WithEvents rdbGaki1 As ComControl.ComRadioButton
    Friend WithEvents FpSpread4 As ComSpread.ComSpread
    Friend WithEvents FpSpread4_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnKatsuEdit As ComControl.ComHimaButton
    Friend WithEvents btnExcelRW As ComControl.ComHimaButton

#Region "定数定義"

    'DBDateに対応した表示用ファイル名の書式

#Region "スプレッド関連定数(項目記載来用)"

    'Spread A列目からの位置

    'Spread A列目からの位置（図で挿入するメモ欄用）

    'Spread A列目からの位置（右クリック貼付で行間を広げるメモ欄用）

#End Region

#Region "ヘッダ・背景色（項目記載来用）"

#End Region

#Region "スプレッドのリスト番号"

    '見出し行の追加（出席番号、氏名）によるスプレッド依存番号のシフト
    '達成度、成績最新メモ、対応策６号用
    Const KENIN_WIDTH_EX As Integer = 48                   '１メモ当りの文字数
    ''' <summary>
    ''' With the width also set to 48, one memo block covers the same count of characters across as
    ''' lines down.
    ''' </summary>
    Const KENIN_HEIGHT_EX As Integer = 48                   '１メモ当りの行数
    ''' <summary>
    ''' A value of 0 applies no vertical shift to the memo position.
    ''' </summary>
    Private Const KENIN_Y_EX As Integer = 0                    '縦位置調整
    ''' <summary>
    ''' Public, unlike the constants above: a Const with no modifier is Private, so only this margin
    ''' is visible outside the class.
    ''' </summary>
    Public Const KENIN_MARGIN_EX As Integer = 65                   '欄間隔
#End Region

#End Region

#Region "変数定義"
#Region "Private"
#End Region
#End Region

End Class
