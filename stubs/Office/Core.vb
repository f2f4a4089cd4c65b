' Stands in for Microsoft.Office.Core (the Office shared type library that the Excel interop uses):
' only the enumeration member that src/ passes to Shapes.AddTextbox.
Namespace Microsoft.Office.Core

    Public Enum MsoTextOrientation As Integer
        msoTextOrientationHorizontal = 1
    End Enum

End Namespace
