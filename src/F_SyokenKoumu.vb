' Declares the controls of a form built on ComControl.ComHimaFormC: labels, a ComSpread grid with
' its sheet view, radio buttons, check boxes, buttons and sub panels. It also holds the designer's
' component container with the matching Dispose override, a set of layout constants and two
' print-default holders.
Imports ComControl
Imports ComDB
Imports ComSpread
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports ComDialog
Imports PRJ_MimamoriNote
Imports GrapeCity.ActiveReports.Document.Section

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Container for designer components; Dispose releases it only when it was created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents lets Handles clauses on this class attach to the grid and its sheet view.
    ''' </summary>
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As SheetView
    Friend WithEvents pnlGaki As ComHimaSubPanel
    Friend WithEvents rdbDisp1 As ComControl.ComRadioButton
    Friend WithEvents rdbDisp2 As ComControl.ComRadioButton
    Friend WithEvents btnBunreiSettei As ComControl.ComHimaButton
    Friend WithEvents btnBunreiSave As ComControl.ComHimaButton
    Friend WithEvents btnBunreiAllSave As ComControl.ComHimaButton
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents pnlDisp As ComControl.ComHimaSubPanel
    Friend WithEvents chkDisp As ComControl.ComCheckBox
    Friend WithEvents chkTenFlg As ComControl.ComCheckBox
    Friend WithEvents btnPasteNote As ComHimaButton
    Friend WithEvents btnGakiPaste As ComHimaButton
    Friend WithEvents btnPasteAyumi As ComHimaButton
    Friend WithEvents pnlFontControlMeya As ComHimaSubPanel
    Friend WithEvents lblMeyasu As System.Windows.Forms.Label
    Friend WithEvents btnExcelIchiran As ComHimaButton
    Friend WithEvents btnPrintIchiran As ComHimaButton
    Friend WithEvents btnWordChange As ComHimaButton
    Friend WithEvents pnlGaikokugo As ComHimaSubPanel
    Friend WithEvents rdbGaiInput2 As ComRadioButton
    Friend WithEvents rdbGaiInput1 As ComRadioButton
    Friend WithEvents btnDotokuAyumi As ComHimaButton
    Friend WithEvents btnExcelRW As ComHimaButton

    ''' <summary>
    ''' Marked so the debugger steps over this method.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if components.Dispose throws.
        Try
            ' When disposing is False (the finalizer path), the managed components are left
            ' untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
#End Region

    Private Const KENIN_WIDTH_EX As Integer = 48
    Private Const KENIN_HEIGHT_EX As Integer = 48
    Private Const KENIN_T_HEIGHT_EX As Integer = 16
    Private Const KENIN_Y_EX As Integer = 0
    ''' <summary>
    ''' Unlike the Integer constants above it, this one is Double, so any expression that combines
    ''' them evaluates as Double.
    ''' </summary>
    Private Const KENIN_MARGIN_EX As Double = 67.5

    ''' <summary>
    ''' Declared without an initializer, so both fields hold the type's default value until they are
    ''' assigned.
    ''' </summary>
    Private _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT
    Private _TC_PRINT_DEFAULT_TenFlg As ComTeacher.TC_PRINT_DEFAULT

End Class
