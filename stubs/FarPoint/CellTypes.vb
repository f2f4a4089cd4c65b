' Stand-in for the outside vendor's spreadsheet grid component: the cell types (how a cell shows its
' value and which editor the grid puts over it). Written from the calls in src/, not from the vendor's code.

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>Where the caret goes when the editor opens.</summary>
    Public Enum EditorFocusCursorPosition
        StartOfText = 0
        MouseDown = 1
        Right = 2
        [End] = 3
    End Enum

    Public MustInherit Class BaseCellType
        ''' <summary>The text shown for a value.</summary>
        Public Overridable Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return String.Empty
            Return Convert.ToString(value)
        End Function

        ''' <summary>The value stored for text the user typed.</summary>
        Public Overridable Function Parse(text As String) As Object
            Return text
        End Function
    End Class

    Public MustInherit Class EditBaseCellType
        Inherits BaseCellType
        ''' <summary>The editor opens but its text can't be changed.</summary>
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class TextCellType
        Inherits EditBaseCellType
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean
        Public Property MaxLength As Integer = 32767
        Public Property FocusPosition As EditorFocusCursorPosition = EditorFocusCursorPosition.End
        Public Property TextOrientation As FarPoint.Win.TextOrientation = FarPoint.Win.TextOrientation.TextHorizontal
    End Class

    ''' <summary>Numbers: the value is a Double, blank text gives no value.</summary>
    Public Class NumberCellType
        Inherits EditBaseCellType
        Public Property DecimalPlaces As Integer = 0

        Public Overrides Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse Convert.ToString(value) = "" Then Return String.Empty
            Dim d As Double
            If Double.TryParse(Convert.ToString(value), d) Then Return d.ToString("F" & DecimalPlaces)
            Return Convert.ToString(value)
        End Function

        Public Overrides Function Parse(text As String) As Object
            Dim d As Double
            If Double.TryParse(text, d) Then Return d
            Return Nothing
        End Function
    End Class

    ''' <summary>A check box: the value is True or False; a click or Space turns it over.</summary>
    Public Class CheckBoxCellType
        Inherits BaseCellType
        Public Property Caption As String = String.Empty
        Public Property BackgroundImage As FarPoint.Win.Picture

        Public Overrides Function Format(value As Object) As String
            Return If(IsChecked(value), "True", "False")
        End Function

        Public Overrides Function Parse(text As String) As Object
            Return IsChecked(text)
        End Function

        Friend Shared Function IsChecked(value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            Dim s As String = Convert.ToString(value).Trim()
            Return s = "1" OrElse String.Equals(s, "True", StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ''' <summary>A drop-down list: Items are the texts shown, ItemData (when given) the values stored
    ''' for them, position by position.</summary>
    Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property Items As String() = New String() {}
        Public Property ItemData As String()
        Public Property Editable As Boolean

        Public Overrides Function Format(value As Object) As String
            Dim s As String = MyBase.Format(value)
            If ItemData IsNot Nothing Then
                Dim i As Integer = Array.IndexOf(ItemData, s)
                If i >= 0 AndAlso i < Items.Length Then Return Items(i)
            End If
            Return s
        End Function

        Public Overrides Function Parse(text As String) As Object
            If ItemData IsNot Nothing Then
                Dim i As Integer = Array.IndexOf(Items, text)
                If i >= 0 AndAlso i < ItemData.Length Then Return ItemData(i)
            End If
            Return text
        End Function
    End Class

End Namespace
