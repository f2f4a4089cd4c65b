Partial Class F_KoumuAyumiL
    Inherits ComControl.ComHimaFormC

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FpSpreadGak As ComSpread.ComSpread
    Friend WithEvents FpSpreadGak_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadD As ComSpread.ComSpread
    Friend WithEvents FpSpreadD_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadR As ComSpread.ComSpread
    Friend WithEvents FpSpreadR_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnlSum As System.Windows.Forms.Panel
    Friend WithEvents lblHyoka5 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka4 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka3 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka2 As System.Windows.Forms.Label
    Friend WithEvents lblHyoka1 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei5 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei4 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei3 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei2 As System.Windows.Forms.Label
    Friend WithEvents lblHyotei1 As System.Windows.Forms.Label
    Friend WithEvents btnFncHyotei As ComControl.ComHimaButton
    Friend WithEvents btnAllInput As ComControl.ComHimaButton
    Friend WithEvents btnPasteHyoka As ComControl.ComHimaButton
    Friend WithEvents pnlNenkan As ComControl.ComHimaSubPanel
    Friend WithEvents rdbNenkan2 As ComControl.ComRadioButton
    Friend WithEvents rdbNenkan1 As ComControl.ComRadioButton
    Friend WithEvents pnlDisp As ComControl.ComHimaSubPanel
    Friend WithEvents chkDisp As ComControl.ComCheckBox
    Friend WithEvents pnlCursor As ComControl.ComHimaSubPanel
    Friend WithEvents rdbCursor2 As ComControl.ComRadioButton
    Friend WithEvents rdbCursor1 As ComControl.ComRadioButton
    Friend WithEvents pnlKantenDisp As ComControl.ComHimaSubPanel
    Friend WithEvents rdbDisp2 As ComControl.ComRadioButton
    Friend WithEvents rdbDisp1 As ComControl.ComRadioButton
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents btnTangenHyoka As ComControl.ComHimaButton
    Friend WithEvents chkTenFlg As ComControl.ComCheckBox
    Friend WithEvents pnlGaki As ComControl.ComHimaSubPanel
    Friend WithEvents rdbGakiAll As ComControl.ComRadioButton
    Friend WithEvents rdbGakiNow As ComControl.ComRadioButton
    Friend WithEvents btnExcelIchiran As ComControl.ComHimaButton
    Friend WithEvents btnPrintIchiran As ComControl.ComHimaButton
    Friend WithEvents pnlKantenDisp2 As ComControl.ComHimaSubPanel

End Class
