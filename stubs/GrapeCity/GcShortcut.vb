' Stands in for the vendor's input-control library (GrapeCity InputMan, Editors edition): the
' shortcut-key component that the print-setting dialogs place on their forms. The designers set
' nothing on it, so it only joins the form's component container.

Namespace GrapeCity.Win.Editors

    Public Class GcShortcut
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

End Namespace
