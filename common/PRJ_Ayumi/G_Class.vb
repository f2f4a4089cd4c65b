Namespace PRJ_Ayumi.G_Class

    ''' <summary>
    ''' The report-card module's settings screen. F_AYUMI_SOUGOU imports it (as ComCfig) together
    ''' with the namespaces PRJ_Ayumi.G_Class and PRJ_Ayumi.A_Class_専用 but uses none of their
    ''' members, so they hold nothing more.
    ''' </summary>
    Public NotInheritable Class F_Config
        Private Sub New()
        End Sub
    End Class

End Namespace
