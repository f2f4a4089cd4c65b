Namespace ComShare

    ''' <summary>
    ''' Tracks the Excel processes that an automation call starts, so that one left running after an
    ''' error can be ended: take GetProcessIdList before and after starting Excel, and pass both
    ''' lists to EndProcess when done.
    ''' </summary>
    Public Class clsExcel

        Private Const ExcelProcessName As String = "EXCEL"

        ''' <summary>Ids of the Excel processes running now.</summary>
        Public Shared Function GetProcessIdList() As System.Collections.ArrayList
            Dim ids As New System.Collections.ArrayList
            For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName(ExcelProcessName)
                ids.Add(p.Id)
                p.Dispose()
            Next
            Return ids
        End Function

        ''' <summary>Ends the Excel processes listed in after but not in before. Either list may be Nothing.</summary>
        Public Shared Sub EndProcess(ByVal before As System.Collections.ArrayList, ByVal after As System.Collections.ArrayList)
            If after Is Nothing Then Exit Sub
            For Each id As Integer In after
                If before IsNot Nothing AndAlso before.Contains(id) Then Continue For
                Try
                    Using p As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessById(id)
                        If Not p.HasExited AndAlso String.Equals(p.ProcessName, ExcelProcessName, StringComparison.OrdinalIgnoreCase) Then p.Kill()
                    End Using
                Catch ex As ArgumentException
                    ' The process has already ended.
                End Try
            Next
        End Sub

    End Class

End Namespace
