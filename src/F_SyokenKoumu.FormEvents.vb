' Keeps a button at point (283, 7) once the form is first shown and after every resize, and closes
' the _JidoBunrei object, when one exists, before the base closing logic runs.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.text
Imports System.Guid


Partial Public Class F_SyokenKoumu
    Inherits ComControl.ComHimaFormC

    Private WithEvents _JidoBunrei As ComDialog.ComJidoBunrei
    Private WithEvents _DotokuAyumi As PRJ_DotokuInput.F_DotokuAyumi

    Public WriteOnly Property ExecMode As 起動モード
        Set(value As 起動モード)
            _ExecMode = value
        End Set
    End Property

    Protected Overrides Sub OnFormClosing(e As System.Windows.Forms.FormClosingEventArgs)
        ' Skipped when no _JidoBunrei was ever assigned.
        If Me._JidoBunrei IsNot Nothing Then Me._JidoBunrei.Close()
        MyBase.OnFormClosing(e)
    End Sub
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)

        MoveSyokenButton(New Point(283, 7))
    End Sub
    Protected Overrides Sub OnSizeChanged(e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        ' Uses the same point as OnShown, so each resize puts the button back.
        MoveSyokenButton(New Point(283, 7))
    End Sub
End Class
