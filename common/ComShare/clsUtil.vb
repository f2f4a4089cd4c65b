Namespace ComShare

    ''' <summary>
    ''' Shared helpers: value conversion, Excel cell addresses and colours, viewpoint codes, the
    ''' Excel save dialog and the per-install values kept in the settings file.
    ''' A module, so files that import ComShare call the members bare.
    ''' </summary>
    Public Module clsUtil

        ''' <summary>A viewpoint code (KantenCd) is the parent code times this plus the child code.</summary>
        Private Const KANTEN_BASE As Integer = 100

        ''' <summary>The parent viewpoint code of the unit-evaluation (単元評価) viewpoints.</summary>
        Private Const P_KANTEN_単元評価 As Integer = 90

#Region "値の変換"

        ''' <summary>
        ''' A value as an SQL literal: NULL for Nothing, DBNull or empty text, otherwise the text
        ''' in single quotes with each quote doubled.
        ''' </summary>
        Public Function gfncNullCnvStr(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString().Length = 0 Then
                Return "NULL"
            End If
            Return "'" & value.ToString().Replace("'", "''") & "'"
        End Function

        ''' <summary>
        ''' A number for display: empty text for Nothing, DBNull, empty text, 0 and -1 (the values a
        ''' record holds when nothing was entered), otherwise the value as text.
        ''' </summary>
        Public Function gfncEmptyCnvInt(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
            Dim s As String = value.ToString().Trim()
            If s.Length = 0 Then Return String.Empty
            If IsNumeric(s) AndAlso (CDbl(s) = 0 OrElse CDbl(s) = -1) Then Return String.Empty
            Return s
        End Function

        ''' <summary>Text as an integer; 0 when it is empty or not a number.</summary>
        Public Function gfncNullDefInt(ByVal value As Object) As Integer
            If value Is Nothing OrElse IsDBNull(value) Then Return 0
            Dim s As String = value.ToString().Trim()
            If s.Length = 0 OrElse Not IsNumeric(s) Then Return 0
            Return CInt(CDbl(s))
        End Function

        ''' <summary>性別 code as a name: 1 男, 2 女, anything else empty.</summary>
        Public Function GetSexName(ByVal sex As Object) As String
            Select Case If(sex Is Nothing OrElse IsDBNull(sex), String.Empty, sex.ToString().Trim())
                Case "1"
                    Return "男"
                Case "2"
                    Return "女"
                Case Else
                    Return String.Empty
            End Select
        End Function

        ''' <summary>Puts each character on a line of its own (text written downwards).</summary>
        Public Function SetCrLfString(ByVal text As String) As String
            If String.IsNullOrEmpty(text) Then Return String.Empty
            Return String.Join(vbCrLf, text.Select(Function(c) c.ToString()))
        End Function

        ''' <summary>
        ''' Text copied from a spreadsheet cell, as the cell held it: a cell with line breaks
        ''' comes in double quotes with each quote doubled; the quotes are taken off, and every
        ''' line break becomes CR LF.
        ''' </summary>
        Public Function PasteTextHenkan(ByVal text As String) As String
            If String.IsNullOrEmpty(text) Then Return String.Empty
            Dim s As String = text
            If s.Length >= 2 AndAlso s.StartsWith("""") AndAlso s.EndsWith("""") Then
                s = s.Substring(1, s.Length - 2).Replace("""""", """")
            End If
            Return s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
        End Function

#End Region

#Region "Excel"

        ''' <summary>A column number (1 = A) as letters: 1 A, 26 Z, 27 AA.</summary>
        Public Function ExlC1toA(ByVal col As Integer) As String
            If col < 1 Then Throw New ArgumentOutOfRangeException(NameOf(col))
            Dim s As String = String.Empty
            Dim n As Integer = col
            While n > 0
                Dim r As Integer = (n - 1) Mod 26
                s = ChrW(AscW("A"c) + r) & s
                n = (n - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>A cell given by row and column (both from 1) in A1 form: (2, 3) is C2.</summary>
        Public Function ExlR1C1ToA1(ByVal row As Integer, ByVal col As Integer) As String
            If row < 1 Then Throw New ArgumentOutOfRangeException(NameOf(row))
            Return ExlC1toA(col) & row.ToString()
        End Function

        ''' <summary>A range given by its corners in A1 form: (1, 1, 2, 3) is A1:C2.</summary>
        Public Function ExlR1C1ToA1(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As String
            Return ExlR1C1ToA1(row1, col1) & ":" & ExlR1C1ToA1(row2, col2)
        End Function

        ''' <summary>The colours of Excel's standard palette, indexes 8 to 63.</summary>
        Private ReadOnly ExcelPalette As Integer() = {
            &H0, &HFFFFFF, &HFF0000, &HFF00, &HFF, &HFFFF00, &HFF00FF, &HFFFF,
            &H800000, &H8000, &H80, &H808000, &H800080, &H8080, &HC0C0C0, &H808080,
            &H9999FF, &H993366, &HFFFFCC, &HCCFFFF, &H660066, &HFF8080, &H66CC, &HCCCCFF,
            &H80, &HFF00FF, &HFFFF00, &HFFFF, &H800080, &H800000, &H8080, &HFF,
            &HCCFF, &HCCFFFF, &HCCFFCC, &HFFFF99, &H99CCFF, &HFF99CC, &HCC99FF, &HFFCC99,
            &H3366FF, &H33CCCC, &H99CC00, &HFFCC00, &HFF9900, &HFF6600, &H666699, &H969696,
            &H3366, &H339966, &H3300, &H333300, &H993300, &H993366, &H333399, &H333333}

        ''' <summary>The first palette index in ExcelPalette.</summary>
        Private Const PALETTE_FIRST As Integer = 8

        ''' <summary>An xlColor value is this plus the palette index (&H70000008 is black).</summary>
        Private Const XLCOLOR_BASE As Integer = &H70000000

        ''' <summary>A colour as the nearest colour of Excel's standard palette.</summary>
        Public Function ExlColorChg(ByVal color As Color) As AdvanceSoftware.ExcelCreator.xlColor
            Dim best As Integer = 0
            Dim bestDist As Integer = Integer.MaxValue
            For i As Integer = 0 To ExcelPalette.Length - 1
                Dim p As Integer = ExcelPalette(i)
                Dim dr As Integer = ((p >> 16) And &HFF) - color.R
                Dim dg As Integer = ((p >> 8) And &HFF) - color.G
                Dim db As Integer = (p And &HFF) - color.B
                Dim dist As Integer = dr * dr + dg * dg + db * db
                If dist < bestDist Then
                    best = i
                    bestDist = dist
                End If
            Next
            Return CType(XLCOLOR_BASE + PALETTE_FIRST + best, AdvanceSoftware.ExcelCreator.xlColor)
        End Function

        ''' <summary>
        ''' Asks where to save an Excel file, proposing fileName, and puts a copy of the template
        ''' templateName (in the template folder of the settings) there. Returns the chosen path,
        ''' or an empty string when the teacher cancels.
        ''' </summary>
        Public Function ExcelSaveFileDialog(ByVal owner As IWin32Window, ByVal templateName As String, ByVal fileName As String) As String
            Dim template As String = templateName
            If Not System.IO.Path.IsPathRooted(template) Then
                template = System.IO.Path.Combine(INI.TemplateFolder, templateName)
            End If
            If Not System.IO.File.Exists(template) Then
                MessageBox.Show(owner, "Excelのテンプレートファイルが見つかりません。" & vbCrLf & template,
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return String.Empty
            End If

            Dim ext As String = System.IO.Path.GetExtension(template)
            Using dlg As New SaveFileDialog
                dlg.FileName = fileName
                dlg.DefaultExt = ext.TrimStart("."c)
                dlg.AddExtension = True
                dlg.Filter = "Excelファイル (*" & ext & ")|*" & ext
                dlg.OverwritePrompt = True
                dlg.InitialDirectory = GetDesktopDir()
                If dlg.ShowDialog(owner) <> DialogResult.OK Then Return String.Empty
                System.IO.File.Copy(template, dlg.FileName, True)
                System.IO.File.SetAttributes(dlg.FileName, System.IO.FileAttributes.Normal)
                Return dlg.FileName
            End Using
        End Function

        ''' <summary>The teacher's desktop folder (the home folder when there is none).</summary>
        Public Function GetDesktopDir() As String
            Dim dir As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            If String.IsNullOrEmpty(dir) OrElse Not System.IO.Directory.Exists(dir) Then
                dir = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
            End If
            Return dir
        End Function

#End Region

#Region "観点・教科"

        ''' <summary>The viewpoint code of a parent and child code: (11, 0) is 1100.</summary>
        Public Function GetKanten(ByVal pKantenCd As Integer, ByVal cKantenCd As Integer) As Integer
            Return pKantenCd * KANTEN_BASE + cKantenCd
        End Function

        ''' <summary>The parent part of a viewpoint code: 1203 gives 12.</summary>
        Public Function GetPKanten(ByVal kantenCd As Integer) As Integer
            Return kantenCd \ KANTEN_BASE
        End Function

        ''' <summary>The child part of a viewpoint code: 1203 gives 3.</summary>
        Public Function GetCKanten(ByVal kantenCd As Integer) As Integer
            Return kantenCd Mod KANTEN_BASE
        End Function

        ''' <summary>True for the viewpoints that total the unit evaluations of a subject.</summary>
        Public Function Is単元評価観点(ByVal kantenCd As Integer) As Boolean
            Return GetPKanten(kantenCd) = P_KANTEN_単元評価
        End Function

        ''' <summary>The codes of the subjects graded in year nen, from the subject master.</summary>
        Public Function GetTestSubject(ByVal nen As Integer) As List(Of Integer)
            Dim res As New List(Of Integer)
            For Each subject In ComDB.DBGlobal.G_SY.L_SY_SUBJECT.GetTestSubject(False, nen)
                res.Add(subject.SubjectCd)
            Next
            Return res
        End Function

        ''' <summary>True when the subject is taught in year nen.</summary>
        Public Function CheckUseSubject(ByVal nen As Integer, ByVal subjectCd As Integer) As Boolean
            Return GetTestSubject(nen).Contains(subjectCd)
        End Function

#End Region

#Region "システム情報"

        ''' <summary>
        ''' Keeps a value of this install (for example KoumuIdUnRegistWarnning) in the settings
        ''' file, so that GetSystemInfo reads it back at the next start.
        ''' </summary>
        Public Sub SaveSystemInfo(ByVal key As String, ByVal value As String)
            INI.SetValue(key, value)
        End Sub

        ''' <summary>A value kept by SaveSystemInfo; empty when there is none.</summary>
        Public Function GetSystemInfo(ByVal key As String) As String
            Return INI.GetValue(key, String.Empty)
        End Function

#End Region

    End Module

End Namespace
