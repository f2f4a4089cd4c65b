Namespace ComControl

    Friend Module 表示指定

        ''' <summary>
        ''' Whether the control itself is set to show. Control.Visible reads False for every control of
        ''' a form that is not shown yet, but the screens arrange their controls while loading, after
        ''' hiding some of them; this reads the control's own setting.
        ''' </summary>
        Friend Function 表示する(ByVal c As Control) As Boolean
            Const flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim monoField As Reflection.FieldInfo = GetType(Control).GetField("is_visible", flags)
            If monoField IsNot Nothing Then Return CBool(monoField.GetValue(c))
            Dim getState As Reflection.MethodInfo = GetType(Control).GetMethod("GetState", flags, Nothing, New Type() {GetType(Integer)}, Nothing)
            If getState IsNot Nothing Then Return CBool(getState.Invoke(c, New Object() {2}))
            Return c.Visible
        End Function

    End Module

End Namespace
