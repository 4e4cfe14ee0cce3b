' Menu and toolbar handlers for the polar chart form, plus the routine that turns the shared grid
' data into plot arrays. GetGraphCoords copies each row's value, angle, name, sample label, symbol
' and colour into form arrays, shifts them to zero-based indexes, and hands them to the shared
' variables the plot code reads. Most font and colour handlers follow one pattern: show a dialog,
' turn a non-OK result into the shared CancelSelect flag, store the choice in fields and shared
' variables, then redraw through InitXY and ResizePlots1 or GetPlotType. Drawing commands set form
' flags and the chart's DrawLine tool so that later mouse actions draw a box or place text, and
' Crosshair3_Click clears those flags again. ᝏ fills and places the annotation callout shown for a
' clicked point.
Partial Public Class PolarGraph1
    Inherits System.Windows.Forms.Form

    Private ᠢ() As Single
    ''' <summary>
    ''' Upper bound of the DisplaySymbols loop, so ᢎ, ᡈ and ᡆ need at least this index.
    ''' </summary>
    Private ᠨ As Long
    Private ᠭ() As Long
    Private ᠮ() As System.Drawing.Color
    Private ᡵ As Long
    ''' <summary>
    ''' Per-entry description text written after each symbol in DisplaySymbols.
    ''' </summary>
    Private ᡆ() As String
    Private ᡇ() As Single
    ''' <summary>
    ''' Per-entry character codes that DisplaySymbols turns into symbol glyphs with Chr.
    ''' </summary>
    Private ᡈ() As Single
    ''' <summary>
    ''' Sample labels per point, zero-based once GetGraphCoords has run, which is how ᝏ indexes
    ''' them.
    ''' </summary>
    Dim ᡊ() As String
    Dim ᡍ As Boolean
    Dim ᡎ As Boolean
    Dim ᡏ As Boolean
    ''' <summary>
    ''' The annotation tool that ᝏ fills and shows as the point callout.
    ''' </summary>
    Private ᙥᙂ As Steema.TeeChart.Tools.Annotation
    Private ᡘ() As String
    Private ᢉ As Boolean
    Private ᢊ As Boolean
    Private ᢋ As Boolean
    ''' <summary>
    ''' Per-entry colours for the number and glyph of each DisplaySymbols line.
    ''' </summary>
    Dim ᢎ() As System.Drawing.Color
    Private ᢗ() As Double
    Private ᢖ() As Double
    Dim ᢕ As String
    Dim ᢘ As Boolean
    Private ᢢ As String
    Private ᢣ As Single
    Private ᢤ As Boolean
    Private ᢥ As Boolean
    Private ᢦ As Boolean
    Private agc As System.Drawing.Color
    Private ᢪ As System.Drawing.Color
    Private agd As String
    Private age As Boolean
    Private agf As Single
    Private agg As Boolean
    Private agh As System.Drawing.Color
    Private ᢰ As Boolean
    Private ᢱ As Boolean
    ''' <summary>
    ''' Diagram colour from the diagram colour command, used as the box pen colour and the top axis
    ''' label colour.
    ''' </summary>
    Private ᣃ As System.Drawing.Color
    Private ᣄ As System.Drawing.Color
    Private ᣇ As Boolean
    ''' <summary>
    ''' Drawing colour picked in Color1 and copied to DrawLineColor and LineColor1.
    ''' </summary>
    Private ᣑ As System.Drawing.Color
    Private ᣓ As Boolean
    Private ᣰ As Boolean
    Private ᣱ As Boolean
    Private ᤊ As Boolean
    Private ᤀ As Boolean
    Private agl As Boolean
    Private ᤛ As Single
    Private ᥱ As Boolean
    Private ᙏᙂ As Boolean


    Public Sub GetGraphCoords()
        Dim I As Long
        ' The point count ReadGridPolar left.
        ᡵ = Num
        ' Preserve keeps existing X values while the array is sized to indexes 0 through ᡵ.
        ReDim Preserve XVal(ᡵ)

        ' The arrays grow by one element per pass, and Preserve keeps what earlier passes wrote,
        ' including the I - 1 slot.
        For I = 1 To ᡵ
            ReDim Preserve ᢖ(I)
            ReDim Preserve ᢗ(I)
            ReDim Preserve ᠮ(I)
            ReDim Preserve ᠢ(I)
            ReDim Preserve ᡊ(I)
            ReDim Preserve ᡘ(I)
            ReDim Preserve ᡇ(I)

            ᢖ(I) = Min1(I)
            ᢗ(I) = Min2(I)
            ' Runs before ᠭ(I) is translated into ᠮ(I) further down.
            ConvertColors(I)
            ' With SampleCol at 0 the label comes from column 0, which is blanked first, so every
            ' point then gets an empty sample label.
            If SampleCol = 0 Then DataB(0, I) = ""
            ᡊ(I) = DataB(SampleCol, I)

            ' Symbol codes outside 1 to 14 are replaced by 5 and written back into Symbol, so 0 or
            ' 20 both become 5.
            If Symbol(I) < 1 Or Symbol(I) > 14 Then Symbol(I) = 5
            ᡇ(I) = Symbol(I)

            ᡘ(I) = DataB(NameCol, I)
            ᠢ(I) = Symbol(I)
            ᠮ(I) = ColorTranslator.FromOle(ᠭ(I))
            ᢖ(I - 1) = ᢖ(I)
            ᢗ(I - 1) = ᢗ(I)
            ᠮ(I - 1) = ᠮ(I)
            ᡊ(I - 1) = ᡊ(I)
            ᡘ(I - 1) = DataB(NameCol, I)
            ᠢ(I - 1) = Symbol(I)
            ᡇ(I - 1) = ᡇ(I)
        Next I
        ' Hands the zero-based rows on: value (Min1, the radius) and angle (Min2) to PlotPolarBar,
        ' with the radius axis running from 0 to the largest value ReadGridPolar found, and the
        ' sample labels, names, symbols and colours to the marks and the legends.
        Loopmax = ᡵ
        myNumberofRows = ᡵ
        DisplayValues = ᢖ
        DisplayValues2 = ᢗ
        YMaxGrid1 = GlobXMax
        numseries1 = ᡵ
        LName5 = ᡊ
        SCalloutLegend = ᡘ
        contM1 = ᠢ
        colors3 = ᠮ
    End Sub
    ''' <summary>
    ''' Sets the drawing colour ᣑ. A cancelled dialog sets the shared CancelSelect flag, which is
    ''' cleared after it is read so that the next dialog does not treat itself as cancelled.
    ''' </summary>
    Sub Color1()
        On Error GoTo ErrHandler
        ' A non-OK dialog result stores -1, the numeric value of True, so the next test sees it as
        ' cancelled.
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        ᣑ = ColorDialog1.Color
        DrawLineColor = ᣑ
        LineColor1 = ᣑ
        Exit Sub

' Any error just restores the cursor and leaves the earlier drawing colour in place.
ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Arms rectangle drawing: UnDoStatus runs first, then the box flags are set and DrawLine1 is
    ''' made active in rectangle style with a 1-pixel pen in the diagram colour ᣃ, with the 3D view
    ''' turned off.
    ''' </summary>
    Public Sub BoxDraw1()
        UnDoStatus()
        ᡍ = True
        ᢊ = True
        DrawBoxSelect = True
        TChart1.Aspect.View3D = False
        DrawLine1.Active = True
        DrawLine1.Pen.Color = ᣃ
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True

    End Sub
    ''' <summary>
    ''' The font dialog shows a colour picker here; on cancel the sub leaves before UnDoStatus or
    ''' any flag is touched, so the current drawing mode stays as it was.
    ''' </summary>
    Public Sub InsertText1()
        On Error GoTo ErrHandler

        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        UnDoStatus()
        ᢘ = True
        ᡏ = True
        ᢢ = FontDialog1.Font.Name
        ᢣ = FontDialog1.Font.Size
        ᢤ = FontDialog1.Font.Bold
        ᢥ = FontDialog1.Font.Italic
        ᢦ = FontDialog1.Font.Underline
        ᣄ = FontDialog1.Color
        ' The chart click (PolarGraph1_MouseDown) places the text with these settings.
        DrawText = True
        DrawTextFont = ᢢ
        DrawTextFonstSize = ᢣ
        DrawTextBold = ᢤ
        DrawTextItalic = ᢥ
        DrawTextunderLine = ᢦ
        TextColor = ᣄ
        Exit Sub

ErrHandler:
        'User pressed Cancel button
    End Sub
    ''' <summary>
    ''' Clears every drawing-mode flag set by the box, text and other drawing commands, so chart
    ''' clicks stop drawing.
    ''' </summary>
    Private Sub Crosshair3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If ᤊ = False Then
            ᤊ = True
        End If
        Cursor.Current = Cursors.Default
        agl = False
        ᤀ = False
        ᢊ = False
        ᢉ = False
        ᢋ = False
        ᢘ = False
        ᣱ = False
        ᡎ = False
        ᡏ = False
        ᣰ = False
    End Sub
    Private Sub UndoDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        ᙗ()
    End Sub
    ''' <summary>
    ''' The dialog hides its colour picker here; the chosen font goes into the AxesTFont shared
    ''' variables, and InitXY and ResizePlots1 then rebuild the plot with it.
    ''' </summary>
    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        On Error GoTo ErrHandler

        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        ᢪ = FontDialog1.Color
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesTFontColor1 = ColorTranslator.ToOle(ᣃ)
        InitXY()
        ResizePlots1()
        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Stores the label font in the AxesFont shared variables and also writes it straight onto the
    ''' top axis labels of PolarBar1's chart before the rebuild.
    ''' </summary>
    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click

        On Error GoTo ErrHandler

        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        agc = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesFontColor1 = ColorTranslator.ToOle(ᣃ)

        PolarBar1.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        PolarBar1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        PolarBar1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        PolarBar1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        PolarBar1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        PolarBar1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        PolarBar1.Chart.Axes.Top.Labels.Font.Color = ᣃ

        InitXY()
        ResizePlots1()
        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Keeps the colour twice: as an OLE integer in Module1.DefaultColor and as a Color in ᣃ, which
    ''' the box pen and axis labels use; GetPlotType then redraws.
    ''' </summary>
    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo ErrHandler
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        Module1.DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)
        ᣃ = ColorDialog1.Color
        GetPlotType()
        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Color1()
    End Sub
    ''' <summary>
    ''' Title11 passes the current title to the SetTitle dialog and brings the edited text back;
    ''' that dialog's result is not read, so only CancelSelect decides whether the title step was
    ''' cancelled.
    ''' </summary>
    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo ErrHandler
        Title11 = ᢕ
        SetTitle.ShowDialog()
        If CancelSelect = True Then
            CancelSelect = 0
            Exit Sub
        End If
        FontDialog1.ShowColor = True
        ' A cancelled font dialog keeps the title font; the new title text is still applied.
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            TitleFont1 = FontDialog1.Font.Name
            TitleFontSize1 = FontDialog1.Font.Size
            TitleFontBold1 = FontDialog1.Font.Bold
            TitleFontItalic1 = FontDialog1.Font.Italic
            TitleFontUnderline1 = FontDialog1.Font.Underline
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)
            agd = FontDialog1.Font.Name
            agf = FontDialog1.Font.Size
            age = FontDialog1.Font.Bold
            agg = FontDialog1.Font.Italic
            ᢰ = FontDialog1.Font.Underline
            ᢱ = FontDialog1.Font.Strikeout
            agh = FontDialog1.Color
        End If
        ᢕ = Title11
        PlotTitle()
        Exit Sub

ErrHandler:
        'User pressed Cancel button
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes the stored title font fields and the title text ᢕ to the chart header and centres it;
    ''' an error only resets the cursor.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo ErrHandler

        TChart1.Header.Font.Name = agd
        TChart1.Header.Font.Size = agf
        TChart1.Header.Font.Bold = age
        TChart1.Header.Font.Italic = agg
        TChart1.Header.Font.Underline = ᢰ
        TChart1.Header.Font.Strikeout = ᢱ
        TChart1.Header.Font.Color = agh
        TChart1.Header.Text = ᢕ
        TChart1.Header.Alignment = StringAlignment.Center
        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Flips the menu check and ᣇ together, so the flag always matches what the menu shows before
    ''' the plot is rebuilt.
    ''' </summary>
    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False
            ᣇ = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            ᣇ = True
        End If
        InitXY()
        ResizePlots1()
    End Sub
    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub
    ''' <summary>
    ''' Same toggle pattern as the tick marks, keeping ᣓ equal to the menu check.
    ''' </summary>
    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click
        If ShowGridToolStripMenuItem.Checked = True Then
            ShowGridToolStripMenuItem.Checked = False
            ᣓ = False
        Else
            ᣓ = True
            ShowGridToolStripMenuItem.Checked = True
        End If
        InitXY()
        ResizePlots1()
    End Sub
    ''' <summary>
    ''' Items 5 to 9 act as one radio group for the border size: only this item stays checked,
    ''' BordSize1 becomes 4, and GetPlotType redraws.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        GetPlotType()
    End Sub
    ''' <summary>
    ''' Same radio-group pattern, setting BordSize1 to 5.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        GetPlotType()
    End Sub
    ''' <summary>
    ''' The page setup dialog starts from PrintDocument1's default settings, and its result is
    ''' stored back only when OK is pressed.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With
        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub
    ''' <summary>
    ''' Same radio-group pattern, setting BordSize1 to 2.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        GetPlotType()
    End Sub
    ''' <summary>
    ''' After the modal SymbolDesc dialog closes, however it closes, SymbolSolid and SymbSize1 are
    ''' copied into the plot variables and the plot is rebuilt.
    ''' </summary>
    Private Sub SymbolDescriptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
        SymbolDesc.ShowDialog()
        OutlineData2 = SymbolSolid
        XScreenSampleSize1 = SymbSize1
        InitXY()
        ResizePlots1()
    End Sub
    Private Sub InverseSymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub SymbolSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub SymbolColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Builds the symbol legend in SymbLeg1's rich text box; each line holds the entry number and a
    ''' glyph in the entry's colour, then its description in black, for entries 1 to ᠨ.
    ''' </summary>
    Public Sub DisplaySymbols()
        Dim N As Long
        Dim I As Object
        Dim J As Object
        On Error GoTo ErrHandler

        SymbLeg1.Show()
        Cursor.Current = Cursors.WaitCursor
        I = 0
        J = 0

        'Illustrate legend
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The box stays hidden while the text is assembled and is shown again at the end; an error
        ' on the way jumps to ErrHandler, which only restores the cursor.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
        ' Each SelectedText assignment inserts at the caret, so successive assignments append in
        ' order using the selection font and colour set just before.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        For N = 1 To ᠨ
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = ᢎ(N)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = N & ". "
            ' The glyph is drawn in a symbol font, so the character from Chr(ᡈ(N)) is shown as a
            ' plot symbol and not as a letter.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Minsymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = ᢎ(N)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(ᡈ(N))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & ᡆ(N)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        Next
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Cursor.Current = Cursors.Default
        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click

    End Sub
    ''' <summary>
    ''' The legend scroll bar tool is off only while the chart bitmap is copied, and the clipboard
    ''' is cleared first so only the new image remains.
    ''' </summary>
    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        LegendScrollBar1.Active = False
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active = True
    End Sub
    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        ᙀ()
    End Sub
    ''' <summary>
    ''' Shell execute opens the help PDF with the system's associated viewer; the bare file name is
    ''' resolved from the current directory, and any failure only resets the cursor.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo ErrHandler
        Dim MyProcess As New System.Diagnostics.Process
        MyProcess.StartInfo.UseShellExecute = True
        MyProcess.StartInfo.FileName = "xplotter.pdf"
        MyProcess.Start()
        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub AboutWinRockAutosymbToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)
    End Sub
    Private Sub AboutWinRockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutWinRockToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub
    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        BoxDraw1()
    End Sub
    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineDraw1()
    End Sub
    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()
    End Sub
    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()
    End Sub
    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        InsertText1()
    End Sub
    Private Sub FontsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub
    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo ErrHandler

        ' As with the clipboard copy, the legend scroll bar is off only while the print preview is
        ' shown.
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()
        LegendScrollBar1.Active = True
        Exit Sub

ErrHandler:
        'User pressed Cancel button
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    End Sub
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

    End Sub
    ''' <summary>
    ''' Draws 27 dashed grey lines as DrawLine5 items in 0 to 100 chart units, in three families of
    ''' nine that run parallel to the sides of the triangle with corners (0,0), (100,0) and
    ''' (50,100).
    ''' </summary>
    Public Sub ShowGrid1()
        On Error GoTo ErrHandler

        DrawLine5.Pen.Color = Color.Gray
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False

        ' Clearing first keeps repeated calls from stacking duplicate grid lines.
        DrawLine5.Lines.Clear()

        DrawLine5.Pen.Style = Drawing2D.DashStyle.Dash

        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single
        Dim I As Integer
        Dim J As Integer
        Dim K As Single

        ' K works out to I, so the line runs from (I,0) to the right side x = 100 - y/2; for I =
        ' 10 that is (10,0) to (55,90).
        For I = 10 To 90 Step 10
            J = 100 - I
            K = 100 - J * 0.5 - J * 0.5
            X1 = I
            Y1 = 0
            X2 = K * 1 + J * 0.5
            Y2 = J
            Dim NewLine As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine5)
            NewLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            NewLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            ' Drawing stays off on this tool, and selection is off above, so users cannot add to
            ' or move the grid lines.
            DrawLine5.EnableDraw = False
        Next
        ' Lines from (I,0) to the left side x = y/2; for I = 90 that is (90,0) to (45,90).
        For I = 90 To 10 Step -10
            X1 = I
            Y1 = 0
            X2 = 0 + I * 0.5
            Y2 = I
            Dim NewLine As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine5)
            NewLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            NewLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine5.EnableDraw = False
        Next
        For I = 10 To 90 Step 10
            X1 = K * 0 + I * 0.5
            Y1 = I
            X2 = 100 - I * 0.5
            Y2 = I
            Dim NewLine As Object = New Steema.TeeChart.Tools.DrawLineItem(DrawLine5)
            NewLine.StartPos = New Steema.TeeChart.Drawing.PointDouble(X1, Y1)
            NewLine.EndPos = New Steema.TeeChart.Drawing.PointDouble(X2, Y2)
            DrawLine5.EnableDraw = False
        Next

        Exit Sub

ErrHandler:
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' When ᙏᙂ is set, the callout shows point number PointIndex + 1, the absolute value Min1 and
    ''' the angle Min2 of grid row PointIndex + 1, and the sample label ᡊ(PointIndex), which
    ''' GetGraphCoords shifted so that index 0 holds row 1.
    ''' </summary>
    Private Sub ᝏ(ByVal PointIndex As Integer, ByVal X As Integer, ByVal Y As Integer)
        On Error GoTo ErrHandler

        If ᙏᙂ Then
            Dim Value1 As String = Math.Abs(Min1(PointIndex + 1))
            Dim Value2 As String = Min2(PointIndex + 1)
            ' Val and three-decimal formatting turn -12.3456 into 12.346 for the value, since
            ' Value1 took the absolute value, while a negative angle keeps its sign.
            Value1 = Format(Val(Value1), "##0.000")
            Value2 = Format(Val(Value2), "##0.000")
            Dim Sample As String = ᡊ(PointIndex)
            ᙥᙂ.Text = String.Format("Point: {0} {4}Value: {1} {2} {4}Sample: {3}", PointIndex.ToString() + 1, Value1, Value2, Sample, vbCrLf)
            ᙥᙂ.Shape.AutoSize = True
            ᙥᙂ.TextAlign = StringAlignment.Near
            ᙥᙂ.Shape.Color = Color.White
            ᙥᙂ.Shape.Transparency = 0
            ᙥᙂ.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.Line
            ᙥᙂ.Active = True
            ᙥᙂ.Left = 20
            ᙥᙂ.Top = 20
            ' The text box sits at 20,20 while the callout arrow points at the clicked X,Y.
            With ᙥᙂ.Callout
                .Visible = True
                .XPosition = X
                .YPosition = Y
                .ZPosition = 0
            End With
        Else
            ᙥᙂ.Active = False
            ' Otherwise the annotation is hidden and its callout reset to the origin.
            With ᙥᙂ.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With
        End If

' Both branches fall through to this label, so an error anywhere simply ends the sub.
ErrHandler:
    End Sub
    ''' <summary>
    ''' TChart1_ClickSeries: the callout for the clicked point (see ᝏ).
    ''' </summary>
    Private Overloads Sub ResetCursor(ByVal PointIndex As Integer, ByVal X As Integer, ByVal Y As Integer)
        ᝏ(PointIndex, X, Y)
    End Sub
    ''' <summary>
    ''' Same callout as ResetCursor, taking the point index as the last argument.
    ''' </summary>
    Private Sub WriteCalloutText3(ByVal X As Integer, ByVal Y As Integer, ByVal PointIndex As Integer)
        ᝏ(PointIndex, X, Y)
    End Sub
    ' Edit > Undo Draw and Edit > Delete All do what the Undo and Delete All buttons do.
    Private Sub ᙗ()
        UndoText1()
    End Sub
    Private Sub ᙀ()
        DrawingErase1()
    End Sub
End Class
