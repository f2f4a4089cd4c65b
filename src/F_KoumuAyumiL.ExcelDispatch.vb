' Collects export settings through a print-settings dialog, then writes the workbook through one
' of two layout routines chosen by where the viewpoint columns sit. ProcExcel passes the form's
' state into the dialog and reads the choices back before disposal. It may briefly clear the
' evaluation checkbox and redisplay the grid so the export matches those choices.
Imports System.Data.SqlClient
Imports ComDialog
Imports ComClass
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComControl
Imports ComDB.Pub
Partial Public Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Each attribute converts the row and column to an A1 address. Clearing Locked leaves the cell
    ''' editable under sheet protection.
    ''' </summary>
    Private Sub SetXlsCreator_Attr_TeCompass(ByVal intRow As Integer, ByVal intCol As Integer)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Attr.HorizontalAlignment = CType(21, AdvanceSoftware.ExcelCreator.HorizontalAlignment)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Attr.Box(CType(0, AdvanceSoftware.ExcelCreator.BoxType), CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Attr.BackColor = CType(1879048219, AdvanceSoftware.ExcelCreator.xlColor)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Attr.FontColor = CType(1879048202, AdvanceSoftware.ExcelCreator.xlColor)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCol)).Attr.Locked = False
    End Sub

    ''' <summary>
    ''' 設定画面を表示する
    ''' </summary>
    Private Sub ProcExcel()

        Dim result As DialogResult = DialogResult.Cancel
        Dim Hyotei As Boolean = False

        Using SetteiDialog As New F_PrintSetteiKoumuAyumi

            SetteiDialog.P_TCN = C_TCN
            SetteiDialog._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            SetteiDialog.C_CL = C_CL
            SetteiDialog.chkTenFlg = chkTenFlg.Checked

            Select Case _ExecMode
                Case 起動モード.通知表
                    SetteiDialog.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.学習
                Case 起動モード.指導要録
                    SetteiDialog.PrintMode = F_PrintSetteiKoumuAyumi.印刷モード.指導要録
            End Select
            SetteiDialog.Title = Me.Title & Me.SubTitle
            SetteiDialog.HyoteiVisible = Not chkHyotei.Checked
            Select Case _ExecMode
                Case 起動モード.通知表
                    SetteiDialog.FormName = "F_KoumuAyumiL"
                Case 起動モード.指導要録
                    SetteiDialog.FormName = "F_KoumuSidoL"
            End Select
            ' Hyotei, the auto-select flag and the selected indexes are read before End Using
            ' disposes the dialog, whichever button closed it.
            result = SetteiDialog.ShowDialog(Me.GetWindow())
            Hyotei = SetteiDialog.Hyotei
            _JidoSelect = SetteiDialog.chkJidoSelect.Checked
            Me.SelectedIndexesList = SetteiDialog.SelectedIndexesList

        End Using

        If result = DialogResult.OK Then
            Dim isChangedHyotei As Boolean = False
            ' This runs only when the grid shows evaluations but the dialog turned them off. The
            ' grid is then redisplayed without them, with _LoadFlag set, so the export below reads
            ' that view.
            If chkHyotei.Checked AndAlso (Not Hyotei) Then
                _LoadFlag = True
                chkHyotei.Checked = False
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)
                isChangedHyotei = True
            End If

            ' If _Disp matches neither case, nothing is written.
            Select Case _Disp
                Case 観点の位置.左側
                    ProcExcelL(Hyotei)
                Case 観点の位置.上側
                    ProcExcelU(Hyotei)
            End Select

            ' Restores the checkbox and the earlier display, then clears _LoadFlag.
            If isChangedHyotei Then
                chkHyotei.Checked = True
                ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示)
                _LoadFlag = False
            End If
        End If
    End Sub

#Region " 共通部品 コントロール生成 「チェックボックス」"

#End Region

End Class
