' Stands in for the COM part of System.Runtime.InteropServices.Marshal that the Excel exports call.
' There is no COM here: Excel's class id gives the Excel stand-in's type, and releasing an object
' that is not a COM object (the stand-in's) does nothing, where the real Marshal would throw.
Namespace Microsoft.Office.Interop.Excel

    Public NotInheritable Class Marshal

        Private Sub New()
        End Sub

        Public Shared Function GetTypeFromCLSID(ByVal clsid As Guid) As Type
            If clsid = GetType(Application).GUID Then Return GetType(Application)
            Return System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(clsid)
        End Function

        Public Shared Function ReleaseComObject(ByVal o As Object) As Integer
            If o Is Nothing OrElse Not System.Runtime.InteropServices.Marshal.IsComObject(o) Then Return 0
            Return System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
        End Function

    End Class

End Namespace
