' Menu and toolbar handlers for the bar graph form. They open settings dialogs, copy the results
' into Module1 and into form fields, then rebuild the chart by calling InitBar1 followed by
' GetGraphType, or GetPlotType for border size. Title settings travel from the SetTitle dialog and
' a font dialog through Module1 into the chart header, while PlotTitle reapplies them from the
' form's own fields. GetNumSymbols2 copies the zero-based symbol arrays into one-based sample
' arrays, which DisplaySymbols then writes as rich text into the symbol legend form, so
' GetNumSymbols2 must run first. Copy, print and export switch off the legend scroll bar for the
' duration so it stays out of the output.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports System
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Windows.Forms
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Symbol codes indexed from 0 to NumSym - 1. GetNumSymbols2 reads them in step with NoSymbols
    ''' and PlotLabel.
    ''' </summary>
    Private Symbs() As Single
    ''' <summary>
    ''' Count of filled entries in the one-based sample arrays. DisplaySymbols loops from 1 to this
    ''' value, so zero leaves only the heading in the legend.
    ''' </summary>
    Private NumberSymb As Long
    ''' <summary>
    ''' Per-symbol colours, zero-based like Symbs.
    ''' </summary>
    Private NoSymbols() As System.Drawing.Color
    Private NumSym As Long
    Private SampleLabel() As String
    ''' <summary>
    ''' Sampleh, Samplel, SampleLabel and flag_color are one-based, and GetNumSymbols2 never fills
    ''' slot 0.
    ''' </summary>
    Private Sampleh() As Single
    Private Samplel() As Single
    Private PlotLabel() As String
    ''' <summary>
    ''' Set by the toolbar handler that enables line selection.
    ''' </summary>
    Private flag_draw As Boolean
    Private flag_color() As System.Drawing.Color
    ''' <summary>
    ''' When the multi-bar legend is shown, this chooses the Series legend style over the Values
    ''' style.
    ''' </summary>
    Private pwrdFlag As Boolean
    ''' <summary>
    ''' Form-side copies of the title settings that PlotTitle reapplies. The SetTitle handler
    ''' updates them alongside the copies in Module1.
    ''' </summary>
    Private TitleText As String
    Private TitleFont As String
    Private TitleFontBold As Boolean
    Private TitleFontSize As Single
    Private TitleFontItalic As Boolean
    Private TitleFontColor As Color
    Private TitleFontUnderline As Boolean
    Private TitleFontStrikeOut As Boolean
    Private ClassLabelColor As Color
    Private TickMarks As Boolean
    Private ShowGrid As Boolean
    Private SymbSolid As Boolean
    Private HoverFlag As Boolean
    ''' <summary>
    ''' StringXLabel, StringYLabel1 and StringYLabel2 are written over the first three legend items
    ''' in multi-bar mode.
    ''' </summary>
    Private StringXLabel As String
    Private StringYLabel1 As String
    Private StringYLabel2 As String
    Private BorderStyle3 As Short
    ''' <summary>
    ''' Callout annotation shared by HoverPoint and the tick-mark handler, which deactivates it
    ''' before rebuilding.
    ''' </summary>
    Private Hover As Annotation

    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        ' Any runtime error jumps to L0, which only restores the default cursor, so steps not yet
        ' reached are not applied.
        On Error GoTo L0
        Module1.Title11 = ᣂ
        My.Forms.SetTitle.ShowDialog()
        ' A value of -1 in CancelSelect marks a cancelled title dialog. Resetting it to 0 stops a
        ' later call from exiting early on a stale flag, and the header is left as it was.
        If Module1.CancelSelect = -1 Then
            Module1.CancelSelect = 0
            Exit Sub
        End If
        FontDialog1.ShowColor = True
        ' Cancelling the font dialog keeps the earlier font values in Module1 and in the form
        ' fields, but the new title text is still applied below.
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            Module1.TitleFont1 = FontDialog1.Font.Name
            Module1.TitleFontSize1 = FontDialog1.Font.Size
            Module1.TitleFontBold1 = FontDialog1.Font.Bold
            Module1.TitleFontItalic1 = FontDialog1.Font.Italic
            Module1.TitleFontUnderline1 = FontDialog1.Font.Underline
            Module1.TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            ' Module1 keeps the colour in OLE form, but the header below takes its colour from the
            ' form field TitleFontColor.
            Module1.TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)
            TitleFont = FontDialog1.Font.Name
            TitleFontSize = FontDialog1.Font.Size
            TitleFontBold = FontDialog1.Font.Bold
            TitleFontItalic = FontDialog1.Font.Italic
            TitleFontUnderline = FontDialog1.Font.Underline
            TitleFontStrikeOut = FontDialog1.Font.Strikeout
            TitleFontColor = FontDialog1.Color
        End If
        TitleText = Module1.Title11
        ᣂ = TitleText
        TChart1.Chart.Header.Visible = True
        TChart1.Chart.Header.Font.Name = Module1.TitleFont1
        ' CInt rounds to the nearest integer with ties going to even, so a 10.5-point font becomes
        ' 10 and an 11.5-point font becomes 12.
        TChart1.Chart.Header.Font.Size = CInt(Module1.TitleFontSize1)
        TChart1.Chart.Header.Font.Bold = Module1.TitleFontBold1
        TChart1.Chart.Header.Font.Italic = Module1.TitleFontItalic1
        TChart1.Chart.Header.Font.Underline = Module1.TitleFontUnderline1
        TChart1.Chart.Header.Font.Strikeout = Module1.TitleFontStrikeOut1
        TChart1.Chart.Header.Font.Color = TitleFontColor
        TChart1.Chart.Header.Text = TitleText
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reapplies the title from the form fields rather than from Module1, and centres it. It does
    ''' not change Header.Visible.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo L0
        TChart1.Header.Font.Name = TitleFont
        TChart1.Header.Font.Size = CInt(TitleFontSize)
        TChart1.Header.Font.Bold = TitleFontBold
        TChart1.Header.Font.Italic = TitleFontItalic
        TChart1.Header.Font.Underline = TitleFontUnderline
        TChart1.Header.Font.Strikeout = TitleFontStrikeOut
        TChart1.Header.Font.Color = TitleFontColor
        TChart1.Header.Text = TitleText
        TChart1.Header.Alignment = StringAlignment.Center
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BordersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BordersToolStripMenuItem.Click
        My.Forms.Borders1.ShowDialog()
        ' The new style is read from Module1 after the modal dialog closes: 1 draws the bottom and
        ' left axes, 2 adds the right and 3 all four. InitBar1 then runs before GetGraphType, the
        ' same order the other settings handlers use.
        ᝄᙂ = Module1.Borderstyle1
        InitBar1()
        GetGraphType()
    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
        ' The hover callout is switched off before the chart is rebuilt.
        Hover.Active = False
        ' The handler flips both Checked and TickMarks, so the menu check and the field stay equal
        ' before the rebuild.
        If TickMarksToolStripMenuItem.Checked Then
            TickMarksToolStripMenuItem.Checked = False
            TickMarks = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickMarks = True
        End If
        InitBar1()
        GetGraphType()
    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click
    End Sub

    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
        If ShowGridToolStripMenuItem.Checked Then
            ShowGridToolStripMenuItem.Checked = False
            ShowGrid = False
        Else
            ShowGrid = True
            ShowGridToolStripMenuItem.Checked = True
        End If
        ' The rebuild runs InitBar1 and then GetGraphType, the same order as the other settings
        ' handlers.
        InitBar1()
        GetGraphType()
    End Sub

    ''' <summary>
    ''' Item 8 checks itself and unchecks items 5 to 9, like a radio group, then sets border size 4.
    ''' Item 9 sets 5 and item 6 sets 2, and GetPlotType redraws with the new value.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        Module1.BordSize1 = 4
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        Module1.BordSize1 = 5
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The dialog opens on the document's current defaults. Only OK writes its page settings
        ' back, so Cancel changes nothing.
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        Module1.BordSize1 = 2
        GetPlotType()
    End Sub

    ''' <summary>
    ''' Runs the symbol dialog, copies its solid-fill choice and its size from Module1, then
    ''' rebuilds in the usual order.
    ''' </summary>
    Private Sub SymbolDescToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        My.Forms.SymbolDesc.ShowDialog()
        SymbSolid = Module1.SymbolSolid
        hs = Module1.SymbSize1
        InitBar1()
        GetGraphType()
    End Sub

    Private Sub SampleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SampleToolStripMenuItem.Click
        On Error GoTo L0
        ' A hidden legend is shown on the right with a "Legend" title, and a shown legend is
        ' hidden.
        Select Case SampleToolStripMenuItem.Checked
            Case False
                Select Case Module1.MultiBar1
                    Case True
                        SampleToolStripMenuItem.Checked = True
                        Bar1.Chart.Legend.Alignment = LegendAlignments.Right
                        ' In multi-bar mode, pwrdFlag selects one legend entry per series instead
                        ' of one per value.
                        If Not pwrdFlag Then
                            Bar1.Chart.Legend.LegendStyle = LegendStyles.Values
                        Else
                            Bar1.Chart.Legend.LegendStyle = LegendStyles.Series
                        End If
                        Bar1.Chart.Legend.AutoSize = True
                        Bar1.Chart.Legend.ResizeChart = True
                        Bar1.Chart.Legend.Visible = True
                        Bar1.Chart.Legend.Title.Font.Name = "Arial"
                        Bar1.Chart.Legend.Title.Font.Size = 12
                        Bar1.Chart.Legend.Title.Text = "Legend"
                        Bar1.Chart.Legend.Title.Visible = True
                        LegendScrollBar1.DrawStyle = ScrollBarDrawStyle.WhenNeeded
                        Bar1.Chart.Legend.CustomPosition = False
                        Bar1.Chart.Legend.TopLeftPos = 1
                        ' Refreshing first lets the legend build its items in the new style before
                        ' the first three are renamed. With fewer than three items the error jumps
                        ' to L0, and the final refresh is skipped.
                        TChart1.Refresh()
                        TChart1.Chart.Legend.Items(0).Text = StringXLabel
                        TChart1.Chart.Legend.Items(1).Text = StringYLabel1
                        TChart1.Chart.Legend.Items(2).Text = StringYLabel2
                    Case False
                        SampleToolStripMenuItem.Checked = True
                        Bar1.Chart.Legend.Alignment = LegendAlignments.Right
                        Bar1.Chart.Legend.LegendStyle = LegendStyles.Values
                        Bar1.Chart.Legend.AutoSize = True
                        Bar1.Chart.Legend.ResizeChart = True
                        Bar1.Chart.Legend.Visible = True
                        Bar1.Chart.Legend.Title.Font.Name = "Arial"
                        Bar1.Chart.Legend.Title.Font.Size = 12
                        Bar1.Chart.Legend.Title.Text = "Legend"
                        Bar1.Chart.Legend.Title.Visible = True
                        LegendScrollBar1.DrawStyle = ScrollBarDrawStyle.WhenNeeded
                        Bar1.Chart.Legend.CustomPosition = False
                        Bar1.Chart.Legend.TopLeftPos = 1
                End Select
            Case True
                Bar1.Chart.Legend.Visible = False
                SampleToolStripMenuItem.Checked = False
        End Select
        TChart1.Refresh()
L0:
    End Sub

    ''' <summary>
    ''' Builds the one-based sample arrays from Symbs, PlotLabel and NoSymbols. For example, NumSym
    ''' = 3 gives NumberSymb = 3 and arrays of length 4, with slots 1 to 3 holding entries 0 to 2.
    ''' With the legend menu unchecked it exits with NumberSymb = 0.
    ''' </summary>
    Public Sub GetNumSymbols2()
        On Error GoTo L0
        NumberSymb = 0
        If Not SampleToolStripMenuItem.Checked Then
            Exit Sub
        End If
        NumberSymb = 0
        Dim i As Short
        For i = 0 To NumSym - 1
            NumberSymb = NumberSymb + 1
            ' ReDim Preserve grows each array by one slot per pass and keeps the earlier entries.
            ReDim Preserve Sampleh(NumberSymb)
            ReDim Preserve Samplel(NumberSymb)
            ReDim Preserve SampleLabel(NumberSymb)
            ReDim Preserve flag_color(NumberSymb)
            ' Samplel and Sampleh receive the same symbol code.
            Samplel(NumberSymb) = Symbs(i)
            Sampleh(NumberSymb) = Symbs(i)
            SampleLabel(NumberSymb) = PlotLabel(i)
            flag_color(NumberSymb) = NoSymbols(i)
        Next
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the symbol legend into the rich text box of SymbLeg1: two blank lines, a bold
    ''' heading, then one line for each sample from 1 to NumberSymb. The box is hidden while it
    ''' fills and shown at the end.
    ''' </summary>
    Public Sub DisplaySymbols()
        On Error GoTo L0
        My.Forms.SymbLeg1.Show()
        Cursor.Current = Cursors.WaitCursor
        ' Clearing Rtf empties the box, so repeated calls do not append to an old list.
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12.0F, FontStyle.Bold, GraphicsUnit.Pixel)
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        Dim i As Long
        For i = 1 To NumberSymb
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12.0F, FontStyle.Regular, GraphicsUnit.Pixel)
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = flag_color(i)
            ' Each line shows its number and the symbol in the sample colour, then the label in
            ' black.
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = i & ". "
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Minsymbol", 12.0F, FontStyle.Bold, GraphicsUnit.Pixel)
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = flag_color(i)
            ' The stored code is turned into a character and drawn in the symbol font set just
            ' above, so the glyph shown depends on that font.
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(CInt(Sampleh(i)))
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12.0F, FontStyle.Regular, GraphicsUnit.Pixel)
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & SampleLabel(i)
            My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        Next
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        My.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Cursor.Current = Cursors.Default
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub SymbolLegendToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
    End Sub

    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        ' The scroll bar is switched off so it is left out of the copied bitmap, and the clipboard
        ' is cleared before the copy.
        LegendScrollBar1.Active = False
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active = True
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        DeleteAll()
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo L0
        ' With shell execute, the PDF opens in the program the system associates with that file
        ' type. The relative name is resolved against the working directory, and a failure lands
        ' on L0.
        Dim HelpProcess As New System.Diagnostics.Process()
        HelpProcess.StartInfo.UseShellExecute = True
        HelpProcess.StartInfo.FileName = "xplotter.pdf"
        HelpProcess.Start()
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub WizardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shell is called with Wait set to False, so the handler returns at once without waiting
        ' for the wizard.
        Shell(Module1.AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus, False, -1)
    End Sub

    Private Sub AboutWinRockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutWinRockToolStripMenuItem.Click
        My.Forms.AboutBox1.Show()
    End Sub

    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        BoxDraw1()
    End Sub

    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineDraw1()
    End Sub

    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()
    End Sub

    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()
    End Sub

    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        InsertText1()
    End Sub

    Private Sub FontsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub

    Private Sub EllipseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Ellipse1()
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub

    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo L0
        ' The scroll bar is hidden during print preview and restored afterwards. If Preview raises
        ' an error, control reaches L0 before the scroll bar is reactivated.
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active = True
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
    End Sub

    ''' <summary>
    ''' Shows or hides the hover callout for the bar at ValueIndex, placed at pixel X,Y. ValueIndex
    ''' indexes both the series and PlotLabel, so PlotLabel is zero-based in step with the series
    ''' points.
    ''' </summary>
    Private Sub HoverPoint(ByVal ValueIndex As Integer, ByVal X As Integer, ByVal Y As Integer)
        On Error GoTo L0
        If HoverFlag Then
            Dim XStr As String = CStr(Bar1.XValues(ValueIndex))
            Dim YStr As String = CStr(Bar1.YValues(ValueIndex))
            XStr = Format(Val(XStr), "##0.0")
            YStr = Format(Val(YStr), "##0.0")
            Dim SampleName As String = PlotLabel(ValueIndex)
            ' The text shows the one-based point number and the sample name on two lines. For
            ' example, ValueIndex 4 and sample "A7" give "Point: 5", a line break, then "Sample #:
            ' A7".
            Hover.Text = String.Format("Point: {0} {4}Sample #: {3}", CDbl(ValueIndex.ToString()) + 1, XStr, YStr, SampleName, vbCrLf)
            Hover.Shape.AutoSize = True
            Hover.TextAlign = StringAlignment.Near
            Hover.Shape.Color = Color.White
            Hover.Shape.Transparency = 0
            Hover.Callout.ArrowHead = ArrowHeadStyles.Line
            Hover.Active = True
            With Hover.Callout
                .Visible = True
                .XPosition = X
                .YPosition = Y
                .ZPosition = 0
            End With
        Else
            ' With hovering off, the callout is hidden and moved back to the origin.
            Hover.Active = False
            With Hover.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With
        End If
L0:
    End Sub

    ''' <summary>
    ''' Sets up the annotation at LabelIndex as a fixed class label: pixel positions, no resizing,
    ''' editing or dragging, a transparent background and a small font in ClassLabelColor.
    ''' </summary>
    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, ByVal LabelT As String)
        AnnotationTool(LabelIndex).PositionUnits = PositionUnits.Pixels
        AnnotationTool(LabelIndex).Shape.AutoSize = True
        AnnotationTool(LabelIndex).AllowResize = False
        AnnotationTool(LabelIndex).AllowEdit = False
        AnnotationTool(LabelIndex).AllowDrag = False
        AnnotationTool(LabelIndex).AutoSize = True
        AnnotationTool(LabelIndex).Shape.Transparent = True
        AnnotationTool(LabelIndex).Shape.Font.Color = ClassLabelColor
        AnnotationTool(LabelIndex).Shape.Font.Name = "MS Sans Serif"
        AnnotationTool(LabelIndex).Shape.Font.Size = 6
        AnnotationTool(LabelIndex).Shape.Font.Bold = False
        AnnotationTool(LabelIndex).Shape.Font.Italic = False
        AnnotationTool(LabelIndex).Shape.Font.Underline = False
        AnnotationTool(LabelIndex).Shape.CustomPosition = True
        AnnotationTool(LabelIndex).Text = LabelT
        AnnotationTool(LabelIndex).Active = True
        ' The label is shifted left by a quarter of its width. For example, LabelX 200 and a
        ' 40-pixel width give Left 190.
        AnnotationTool(LabelIndex).Left = CInt(LabelX - AnnotationTool(LabelIndex).Bounds.Width / 4)
        AnnotationTool(LabelIndex).Top = LabelY
        AnnotationTool(LabelIndex).Shape.Visible = True
    End Sub

    ''' <summary>
    ''' Converts a y value measured from the top into one measured from TopY, changing the caller's
    ''' variable in place through ByRef. For example, TopY 500 and Yval1 120 leave Yval1 at 380, and
    ''' TopY is not changed.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = TopY - Yval1
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' UnDoStatus runs before line selection is enabled and flag_draw is set.
        UnDoStatus()
        TChart1.Cursor = Cursors.Arrow
        DrawLine1.EnableSelect = True
        flag_draw = True
    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click
        ' The editor is held in an Object variable, so Text and ShowDialog are bound at run time.
        Dim ExportDlg As Object = New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)
        ' The scroll bar is turned off so it is left out of the exported image, and turned back on
        ' once the export dialog closes.
        LegendScrollBar1.Active = False
        ExportDlg.Text = "Export Diagram"
        ExportDlg.ShowDialog()
        LegendScrollBar1.Active = True
        On Error GoTo L0
L0:
    End Sub

    Private Sub BarGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub BarGraph_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
    End Sub

    Private Sub BarGraph_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
    End Sub

End Class
