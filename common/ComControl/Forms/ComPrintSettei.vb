Namespace ComControl

    ''' <summary>
    ''' The base of the print-settings dialogs. pnlPrintInfo holds the paper, its direction, the scale
    ''' and the top margin of the printout. OK stores the settings (SetPRINT_DEFAULT fills them, the
    ''' teacher's print defaults are written) and runs OKProc, where the dialog prints
    ''' (PrintSpread) or exports. PrintSpread first raises RequestHeaderFooterString so the calling
    ''' screen can set HeaderString, FooterString and TopMargin for the chosen paper.
    ''' </summary>
    Public Class ComPrintSettei
        Inherits ComHimaSubFormA

        ''' <summary>A number box whose value the designer sets through its pop-up calculator.</summary>
        Public Class 倍率ボックス
            Inherits NumericUpDown

            Public Class 電卓
                Private ReadOnly _owner As 倍率ボックス
                Friend Sub New(ByVal owner As 倍率ボックス)
                    _owner = owner
                End Sub
                Public Property Value As Decimal
                    Get
                        Return _owner.Value
                    End Get
                    Set(value As Decimal)
                        _owner.Value = Math.Max(_owner.Minimum, Math.Min(_owner.Maximum, value))
                    End Set
                End Property
            End Class

            Public ReadOnly Property PopUpCalculator As 電卓

            Public Sub New()
                PopUpCalculator = New 電卓(Me)
                Minimum = 0
                Maximum = 400
                Value = 100
            End Sub
        End Class

        Public WithEvents pnlPrintInfo As Panel
        Public WithEvents btnDelete As ComHimaButton
        Public WithEvents numScale As 倍率ボックス
        Private ReadOnly cmbPaper As ComboBox
        Private ReadOnly rdbTate As RadioButton
        Private ReadOnly rdbYoko As RadioButton
        Private ReadOnly numTop As NumericUpDown

        ''' <summary>Asked for by PrintSpread just before printing: the handler sets HeaderString, FooterString and TopMargin.</summary>
        Public Event RequestHeaderFooterString As EventHandler

        ''' <summary>The grid PrintSpread prints.</summary>
        Public Property FpSpread As FarPoint.Win.Spread.FpSpread
        Public Property HeaderString As String = String.Empty
        Public Property FooterString As String = String.Empty

        Private Shared ReadOnly Papers As Printing.PaperKind() = {Printing.PaperKind.A3, Printing.PaperKind.A4, Printing.PaperKind.B4, Printing.PaperKind.B5}

        Public Sub New()
            MyBase.New()
            SuspendLayout()
            Me.ClientSize = New Size(370, 330)
            pnlPrintInfo = New Panel With {.Name = "pnlPrintInfo", .Location = New Point(4, 38), .Size = New Size(362, 138)}
            Dim lblPaper As New Label With {.Text = "用紙", .Location = New Point(12, 14), .AutoSize = True}
            cmbPaper = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(90, 10), .Size = New Size(100, 20)}
            For Each p As Printing.PaperKind In Papers
                cmbPaper.Items.Add(p.ToString())
            Next
            cmbPaper.SelectedIndex = 1
            rdbTate = New RadioButton With {.Text = "縦", .Location = New Point(210, 10), .Size = New Size(45, 20)}
            rdbYoko = New RadioButton With {.Text = "横", .Location = New Point(260, 10), .Size = New Size(45, 20), .Checked = True}
            Dim lblScale As New Label With {.Text = "倍率(%)", .Location = New Point(12, 50), .AutoSize = True}
            numScale = New 倍率ボックス With {.Name = "numScale", .Location = New Point(90, 46), .Size = New Size(70, 20)}
            Dim lblTop As New Label With {.Text = "上余白", .Location = New Point(12, 86), .AutoSize = True}
            numTop = New NumericUpDown With {.Location = New Point(90, 82), .Size = New Size(70, 20), .Maximum = 500, .Value = 40}
            pnlPrintInfo.Controls.AddRange(New Control() {lblPaper, cmbPaper, rdbTate, rdbYoko, lblScale, numScale, lblTop, numTop})
            btnDelete = New ComHimaButton With {.Name = "btnDelete", .Caption = "削除", .Visible = False,
                                                .Location = New Point(250, 14), .Size = New Size(90, 33)}
            pnlBottom.Controls.Add(btnDelete)
            pnlBottom.Location = New Point(4, 263)
            Me.Controls.Add(pnlPrintInfo)
            ResumeLayout(False)
        End Sub

        ''' <summary>The window caption.</summary>
        Public Property Title As String
            Get
                Return Me.Text
            End Get
            Set(value As String)
                Me.Text = value
            End Set
        End Property

        ''' <summary>The paper chosen in pnlPrintInfo.</summary>
        Public Property PaperKind As Printing.PaperKind
            Get
                Return Papers(Math.Max(0, cmbPaper.SelectedIndex))
            End Get
            Set(value As Printing.PaperKind)
                Dim i As Integer = Array.IndexOf(Papers, value)
                If i >= 0 Then cmbPaper.SelectedIndex = i
            End Set
        End Property

        ''' <summary>The top margin of the printout in pixels.</summary>
        Public Property TopMargin As Integer
            Get
                Return CInt(numTop.Value)
            End Get
            Set(value As Integer)
                numTop.Value = Math.Max(numTop.Minimum, Math.Min(numTop.Maximum, value))
            End Set
        End Property

        ''' <summary>
        ''' Stacks the given controls from under the title band, each followed by the space after it
        ''' (arguments: control, space, control, space, ...), leaving out the hidden ones, and fits the
        ''' dialog's height to them.
        ''' </summary>
        Public Sub ArrangeControlEx(ByVal ParamArray controlsAndSpaces() As Object)
            Dim y As Integer = TITLE_HEIGHT + 4
            For i As Integer = 0 To controlsAndSpaces.Length - 1 Step 2
                Dim c As Control = DirectCast(controlsAndSpaces(i), Control)
                Dim space As Integer = If(i + 1 < controlsAndSpaces.Length, CInt(controlsAndSpaces(i + 1)), 0)
                If Not 表示する(c) Then Continue For
                c.Top = y
                y += c.Height + space
            Next
            Me.ClientSize = New Size(Me.ClientSize.Width, y + 4)
        End Sub

#Region "フック"
        ''' <summary>Copies the dialog's settings into the teacher's print defaults (written by OK).</summary>
        Protected Overridable Sub SetPRINT_DEFAULT()
        End Sub

        ''' <summary>What OK does after the settings are stored: print or export.</summary>
        Protected Overridable Sub OKProc()
        End Sub

        ''' <summary>Sets the column page breaks of the grid before printing; returns the columns that start a page.</summary>
        Protected Overridable Function PageBreakSet(ByVal intMaxCols As Integer) As List(Of Integer)
            Return New List(Of Integer)(FpSpread.GetColumnPageBreaks(FpSpread.ActiveSheetIndex))
        End Function
#End Region

        Protected Overrides Function OnOkButton() As Boolean
            SetPRINT_DEFAULT()
            Dim db As ComDB.clsDB = ComDB.DBGlobal.G_DB
            db.Connect()
            Try
                db.BeginTransaction()
                Try
                    ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                    db.Commit()
                Catch
                    db.RollBack()
                    Throw
                End Try
            Finally
                db.DisConnect(True)
            End Try
            OKProc()
            Return True
        End Function

        ''' <summary>Prints the active sheet of FpSpread with the header, footer and paper direction of the dialog.</summary>
        Protected Sub PrintSpread()
            RaiseEvent RequestHeaderFooterString(Me, EventArgs.Empty)
            Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread.ActiveSheet
            sheet.PrintInfo.Header = HeaderString
            sheet.PrintInfo.Footer = FooterString
            sheet.PrintInfo.Orientation = If(rdbYoko.Checked, FarPoint.Win.Spread.PrintOrientation.Landscape, FarPoint.Win.Spread.PrintOrientation.Portrait)
            PageBreakSet(sheet.ColumnCount)
            FpSpread.PrintSheet(FpSpread.ActiveSheetIndex)
        End Sub

    End Class

End Namespace
