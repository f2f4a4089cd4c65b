''' <summary>
''' Excel colours the school-affairs exports share (black rules, the grey of Te-Comp@ss headings).
''' </summary>
Public Module XlColorConst
    ''' <summary>Black, for cell rules.</summary>
    Public ReadOnly XC_BLACK As AdvanceSoftware.ExcelCreator.xlColor = AdvanceSoftware.ExcelCreator.xlColor.Black
    ''' <summary>Grey fill of the heading cells in the Te-Comp@ss sheets.</summary>
    Public ReadOnly XC_TC_GRAY As AdvanceSoftware.ExcelCreator.xlColor = AdvanceSoftware.ExcelCreator.xlColor.Gray25
End Module
