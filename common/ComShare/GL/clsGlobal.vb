Namespace ComShare.GL

    ''' <summary>
    ''' The program's globals: the school year, the logged-in teacher and the class, year, term and
    ''' subject the screens work on. A module, so callers reach each value both as
    ''' ComShare.GL.clsGlobal.G_Nen and as ComShare.GL.G_Nen (one and the same variable).
    ''' The start of the program (Sub Main) sets them after the teacher has logged in.
    ''' </summary>
    Public Module clsGlobal

        ''' <summary>年度 (school year, e.g. 2024 for April 2024 to March 2025)</summary>
        Public G_Nendo As Integer

        ''' <summary>ログイン中の先生ID</summary>
        Public G_TeacherId As String = String.Empty

        ''' <summary>先生区分 (compare with clsCst.先生区分 through ToID)</summary>
        Public G_TeacherKbn As Integer

        ''' <summary>対象の学年 (1 to 6)</summary>
        Public G_Nen As Integer

        ''' <summary>対象のクラスID</summary>
        Public G_ClassId As String = String.Empty

        ''' <summary>対象の学期 (1 to 3; 9 is the whole year)</summary>
        Public G_Gaki As Integer

        ''' <summary>対象の教科コード</summary>
        Public G_SubjectCd As Integer

        ''' <summary>起動時の「しばらくお待ちください」画面 (Nothing when there is none)</summary>
        Public G_Waiting As Form

        ''' <summary>元号の換算</summary>
        Public G_Gengo As New clsReiwa

        ''' <summary>
        ''' The rows and columns after the pupils in the grade grid of the report-card screen
        ''' (the per-grade tallies), left out when the grid is written to Excel.
        ''' </summary>
        Public Const KIN_COUNT As Integer = 6

        Private _KoumuIdUnRegistWarnning As Integer?

        ''' <summary>
        ''' 1 once the teacher has asked not to be warned again about pupils without a school-affairs
        ''' ID. The first read takes the value saved by clsUtil.SaveSystemInfo at an earlier run.
        ''' </summary>
        Public Property G_KoumuIdUnRegistWarnning As Integer
            Get
                If Not _KoumuIdUnRegistWarnning.HasValue Then
                    _KoumuIdUnRegistWarnning = CInt(Val(clsUtil.GetSystemInfo("KoumuIdUnRegistWarnning")))
                End If
                Return _KoumuIdUnRegistWarnning.Value
            End Get
            Set(value As Integer)
                _KoumuIdUnRegistWarnning = value
            End Set
        End Property

        ''' <summary>
        ''' Paths of the files the menu reads. Set in the settings file; the defaults are files
        ''' beside the program.
        ''' </summary>
        Public NotInheritable Class Path

            Private Sub New()
            End Sub

            ''' <summary>RenkeiTejun.TXT (the linkage steps); empty when the setting is not given.</summary>
            Public Shared ReadOnly Property P_RenkeiTejun As String
                Get
                    Return INI.GetPath("RenkeiTejun", String.Empty)
                End Get
            End Property

            ''' <summary>ZenkoTejun1.TXT; the folder that holds the step files.</summary>
            Public Shared ReadOnly Property P_ZenkoTejun1 As String
                Get
                    Return INI.GetPath("ZenkoTejun1", "ZenkoTejun1.TXT")
                End Get
            End Property

        End Class

    End Module

End Namespace
