' Designer-side part of the F_KoumuAyumiL form that declares its component container, its
' WithEvents controls and private fields for subject data, two separate print-default objects and
' a remembered control, and releases the container when the form is disposed.
Imports System.Drawing.Point
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing
Imports ComSpread

Imports GrapeCity.ActiveReports

Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType.NumberCellType
Imports ComTeacher.TC_PRINT_DEFAULT.MARGIN
Imports ComTeacher.TC_PRINT_DEFAULT.AREA.DETAIL


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class Dispose run even if disposing the components throws.
        Try
            ' The container is released only on an explicit Dispose call, and only when one was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on both explicit and finalizer disposal, after the container has been handled.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdbDispB As ComControl.ComRadioButton
    Friend WithEvents rdbDispA As ComControl.ComRadioButton
    Friend WithEvents chkHyotei As ComControl.ComCheckBox
    Friend WithEvents btnExcelRW As ComControl.ComHimaButton

    Private _HyokaHyotei As List(Of HyokaHyoteiSubject)
    Private _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT
    Private _TC_PRINT_DEFAULT_AYUMI As ComTeacher.TC_PRINT_DEFAULT
    Private _ActiveControl As System.Windows.Forms.Control

#Region "変数定義"


    '計3分割以上した場合の1/3

    '列データページ ROW,COL設定

    '行データページ ROW,COL設定

    'キーデータページ ROW,COL設定
    '評価なしデータ

    '置換データ

#End Region

End Class
