' Extends ComExcel with a public P_CL field and an OutputExcel method that takes a Form.
Option Strict On
Option Explicit On

Imports ComDB
Imports ComTeacher

Public Class KomuSeikatuExcelIchiran
    Inherits ComControl.ComExcel

    Public P_CL As ComClass.CL

    Public Sub OutputExcel(ByVal frm As Form)

    End Sub

End Class
