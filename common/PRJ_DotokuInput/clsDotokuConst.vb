Namespace PRJ_DotokuInput

    ''' <summary>
    ''' Constants of the moral-education (道徳) input module. src/ imports the class (F_KoumuSettei)
    ''' but uses none of its members, so it holds none.
    ''' </summary>
    Public Class clsDotokuConst
    End Class

End Namespace
