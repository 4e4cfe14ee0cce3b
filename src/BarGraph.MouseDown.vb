' Turns a mouse press on the bar chart into a new drawing item, according to whichever drawing
' mode flags are set. A text or symbol press creates a RectangleTool on the chart and fills one
' slot in each of the parallel Text arrays. A line, box, filled box, ellipse or filled ellipse
' press records only the shape's start point, style and type in the parallel Line arrays. Every
' new item also appends "UndoText" or "UndoLine" to UndoList. Positions are stored both as pixels
' and as axis values converted through Bar1.
Imports System.Drawing.Printing
Imports System.Math
Imports Xplotter.Module6
Imports Steema.TeeChart.Functions
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ' The drawings placed with the mouse: text and symbol boxes, lines and shapes, and the undo
    ' list that records each one in the order it was made.
    Dim MouseDownX As Integer
    ''' <summary>
    ''' MouseDownX and MouseDownY are overwritten on every press, before any mode is checked.
    ''' </summary>
    Dim MouseDownY As Integer
    ''' <summary>
    ''' When set, each press is passed to CheckObject1 before any drawing mode runs, and the drawing
    ''' modes are still checked afterwards.
    ''' </summary>
    Dim SelectLoc As Boolean
    Dim DrawingBox As Boolean
    Dim DrawingFilledEllipse As Boolean
    ''' <summary>
    ''' Every list here is 1-based: the counter is incremented before ReDim Preserve, so index 0
    ''' stays unused and each array's upper bound equals its count, e.g. the third item makes
    ''' UndoCount 3 and UndoList(0 To 3).
    ''' </summary>
    Dim UndoCount As Integer
    Dim UndoList() As String
    ''' <summary>
    ''' Text boxes and symbol boxes share TextCount and every Text array; SymbolCount counts symbols
    ''' only and indexes nothing in this file.
    ''' </summary>
    Dim TextCount As Integer
    Dim SymbolCount As Integer
    ''' <summary>
    ''' Slot i of each Text array describes the same box, so every array must be resized to
    ''' TextCount together.
    ''' </summary>
    Dim TextTools() As RectangleTool
    Dim TextColors() As Color
    Dim TextFontNames() As String
    Dim TextFontSizes() As Single
    Dim TextBold() As Boolean
    Dim TextItalic() As Boolean
    Dim TextUnderline() As Boolean
    Dim TextStrings() As String
    Dim TextLeft() As Integer
    Dim TextTop() As Integer
    ''' <summary>
    ''' Axis values of the box, converted from its pixel position at the moment it was placed.
    ''' </summary>
    Dim TextXValues() As Double
    Dim TextYValues() As Double
    Dim TextVisible() As Boolean
    ''' <summary>
    ''' Slot i of each Line array, and of LineVisible, which is resized with them, describes the
    ''' same shape, so every array must be resized to LineCount together.
    ''' </summary>
    Dim LineCount As Integer
    ''' <summary>
    ''' LineColor, LineWidth and LineDashStyle are applied to DrawLine1's pen and copied into each
    ''' new shape record; a width of 0 stores the shape as not visible.
    ''' </summary>
    Dim LineColor As Color = Color.Black
    Dim LineWidth As Integer = 1
    Dim LineDashStyle As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
    ''' <summary>
    ''' Copied into LineHatchStyles for every shape type, including plain lines.
    ''' </summary>
    Dim CurrentHatchStyle As System.Drawing.Drawing2D.HatchStyle
    Dim LineTypes() As String
    Dim LineHatchStyles() As System.Drawing.Drawing2D.HatchStyle
    Dim LineColors() As Color
    Dim LineDashStyles() As System.Drawing.Drawing2D.DashStyle
    Dim LineStartX() As Integer
    Dim LineStartY() As Integer
    Dim LineStartXValues() As Double
    Dim LineStartYValues() As Double

#Region " Speed button procedures "

#Region " Draw"

    ''' <summary>
    ''' Each mode block below is an independent If, so a press can run several of them; the text
    ''' flags are cleared after one press, while the shape flags are left as they are.
    ''' </summary>
    Private Sub TChart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
' Any runtime error jumps to err_ and the handler returns silently, keeping whatever counters and
' arrays were already changed.
On Error GoTo err_
        MouseDownX = e.X
        MouseDownY = e.Y
        If SelectLoc Then
            CheckObject1(e.X, e.Y)

        End If
        ' Places a free-text box showing "Enter Text" in the current global font, with its left
        ' edge at the press.
        If MDText Then
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoText"
            TextCount += 1
            ReDim Preserve TextTools(TextCount)
            ' The tool is created on TChart1.Chart, so the chart holds it as well as TextTools.
            TextTools(TextCount) = New RectangleTool(TChart1.Chart)
            TextTools(TextCount).PositionUnits = PositionUnits.Pixels
            TextTools(TextCount).AllowResize = True
            TextTools(TextCount).AllowEdit = True
            TextTools(TextCount).AllowDrag = True
            TextTools(TextCount).AutoSize = True
            TextTools(TextCount).Shape.Transparent = True
            TextTools(TextCount).Shape.Font.Color = GlobFontColor
            TextTools(TextCount).Shape.Font.Name = GlobFont
            TextTools(TextCount).Shape.Font.Size = GlobFontSize
            TextTools(TextCount).Shape.Font.Bold = GlobFontBold
            TextTools(TextCount).Shape.Font.Italic = GlobFontItalic
            TextTools(TextCount).Shape.Font.Underline = GlobFontUnderline
            TextTools(TextCount).Shape.CustomPosition = True
            TextTools(TextCount).Text = "Enter Text"
            ' Text and AutoSize are set before Bounds is read on the next lines, so the height
            ' used for centring comes from the sized text.
            TextTools(TextCount).EndEdit()
            TextTools(TextCount).Left = e.X
            ' Centres the box vertically on the press: with Bounds.Height 20 and e.Y 100, Top
            ' becomes 90.
            TextTools(TextCount).Top = e.Y - TextTools(TextCount).Bounds.Height / 2
            TextTools(TextCount).Shape.Visible = True
            ReDim Preserve TextColors(TextCount)
            ReDim Preserve TextFontNames(TextCount)
            ReDim Preserve TextFontSizes(TextCount)
            ReDim Preserve TextBold(TextCount)
            ReDim Preserve TextItalic(TextCount)
            ReDim Preserve TextUnderline(TextCount)
            ReDim Preserve TextStrings(TextCount)
            ReDim Preserve TextLeft(TextCount)
            ReDim Preserve TextTop(TextCount)
            ReDim Preserve TextXValues(TextCount)
            ReDim Preserve TextYValues(TextCount)
            ReDim Preserve TextVisible(TextCount)
            ' The stored style copies the global font settings used for the tool, so each entry
            ' matches what was drawn.
            TextVisible(TextCount) = True
            TextStrings(TextCount) = "Enter Text"
            TextColors(TextCount) = GlobFontColor
            TextFontNames(TextCount) = GlobFont
            TextFontSizes(TextCount) = GlobFontSize
            TextBold(TextCount) = GlobFontBold
            TextItalic(TextCount) = GlobFontItalic
            TextUnderline(TextCount) = GlobFontUnderline
            TextLeft(TextCount) = TextTools(TextCount).Left
            TextTop(TextCount) = TextTools(TextCount).Top
            ' X comes from the box's left edge, but Y comes from the press point rather than from
            ' Top, so with e.Y 100 and Top 90 the stored value is for pixel 100.
            TextXValues(TextCount) = Bar1.XScreenToValue(TextLeft(TextCount))
            TextYValues(TextCount) = Bar1.YScreenToValue(e.Y)
            TextTools(TextCount).Active = True
            TextTools(TextCount).Shape.Visible = True
            ' Having any item enables the undo-draw menu entry.
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Places a symbol box showing Module1.SymbolType, centred on the press, and counts it in
        ' SymbolCount as well as TextCount.
        If FirstFontText Then
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoText"
            TextCount += 1
            SymbolCount += 1
            ReDim Preserve TextTools(TextCount)
            TextTools(TextCount) = New RectangleTool(TChart1.Chart)
            TextTools(TextCount).PositionUnits = PositionUnits.Pixels
            TextTools(TextCount).AllowResize = True
            TextTools(TextCount).AllowEdit = True
            TextTools(TextCount).AllowDrag = True
            ' AutoSize is off here, so Width and Height are set by hand below from the measured
            ' symbol.
            TextTools(TextCount).AutoSize = False
            TextTools(TextCount).Shape.TextAlign = StringAlignment.Far
            TextTools(TextCount).Shape.Transparent = True
            TextTools(TextCount).Shape.Font.Color = GlobFontColor
            TextTools(TextCount).Shape.Font.Name = GlobFont
            TextTools(TextCount).Shape.Font.Size = GlobFontSize
            TextTools(TextCount).Shape.Font.Bold = GlobFontBold
            TextTools(TextCount).Shape.Font.Italic = GlobFontItalic
            TextTools(TextCount).Shape.Font.Underline = GlobFontUnderline
            TextTools(TextCount).Shape.CustomPosition = True
            TextTools(TextCount).Shape.TextFormat = Steema.TeeChart.Drawing.TextFormat.Normal
            TextTools(TextCount).Text = Module1.SymbolType
            TextTools(TextCount).EndEdit()
            ' The chart's Graphics3D font is set to the global font in pixel units, so TextWidth
            ' below measures the symbol in the font it is drawn with.
            Bar1.Chart.Graphics3D.Font.Name = GlobFont
            Bar1.Chart.Graphics3D.Font.Size = GlobFontSize
            Bar1.Chart.Graphics3D.Font.Italic = GlobFontItalic
            Bar1.Chart.Graphics3D.Font.Bold = GlobFontBold
            Bar1.Chart.Graphics3D.Font.Underline = GlobFontUnderline
            Bar1.Chart.Graphics3D.Font.Color = GlobFontColor
            Bar1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel
            ' Height comes from the tool's own font, width from the Graphics3D measurement.
            TextTools(TextCount).Height = TextTools(TextCount).Shape.Font.DrawingFont.Height
            TextTools(TextCount).Width = Bar1.Chart.Graphics3D.TextWidth(Module1.SymbolType)
            ' Centres horizontally: with Width 30 and e.X 200, Left becomes 185.
            TextTools(TextCount).Left = e.X - TextTools(TextCount).Width / 2
            TextTools(TextCount).Top = e.Y - TextTools(TextCount).Bounds.Height / 2
            TextTools(TextCount).Shape.Visible = True
            ' Alignment is switched from Far to Center only after the size and position are set.
            TextTools(TextCount).Shape.TextAlign = StringAlignment.Center
            ' TextTools is already at this size, so this ReDim leaves it unchanged.
            ReDim Preserve TextTools(TextCount)
            ReDim Preserve TextColors(TextCount)
            ReDim Preserve TextFontNames(TextCount)
            ReDim Preserve TextFontSizes(TextCount)
            ReDim Preserve TextBold(TextCount)
            ReDim Preserve TextItalic(TextCount)
            ReDim Preserve TextUnderline(TextCount)
            ReDim Preserve TextStrings(TextCount)
            ReDim Preserve TextLeft(TextCount)
            ReDim Preserve TextTop(TextCount)
            ReDim Preserve TextXValues(TextCount)
            ReDim Preserve TextYValues(TextCount)
            ReDim Preserve TextVisible(TextCount)
            TextVisible(TextCount) = True
            TextStrings(TextCount) = Module1.SymbolType
            TextColors(TextCount) = GlobFontColor
            TextFontNames(TextCount) = GlobFont
            TextFontSizes(TextCount) = GlobFontSize
            TextBold(TextCount) = GlobFontBold
            TextItalic(TextCount) = GlobFontItalic
            TextUnderline(TextCount) = GlobFontUnderline
            TextLeft(TextCount) = TextTools(TextCount).Left
            TextTop(TextCount) = TextTools(TextCount).Top
            ' As for text boxes, X is stored from the left edge and Y from the press point.
            TextXValues(TextCount) = Bar1.XScreenToValue(TextLeft(TextCount))
            TextYValues(TextCount) = Bar1.YScreenToValue(e.Y)
            TextTools(TextCount).Active = True
            TextTools(TextCount).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            ' Runs after the Graphics3D font was overwritten for measuring.
            SetChartFonts()
        End If
        ' Both text flags are cleared after every press, so a text or symbol is placed once per
        ' request, while the shape flags below stay set.
        FirstFontText = False
        MDText = False
        ' Records only the start of a line; this handler stores no end point for it.
        If MDLine = True Then
            UndoCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            LineCount += 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = LineColor
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineDashStyle
            ReDim Preserve LineDashStyles(LineCount)
            ' Turns off selection on DrawLine1 while a line is being drawn.
            DrawLine1.EnableSelect = False
            ReDim Preserve LineTypes(LineCount)
            LineTypes(LineCount) = "Line"
            ReDim Preserve LineHatchStyles(LineCount)
            LineHatchStyles(LineCount) = CurrentHatchStyle
            ReDim Preserve LineColors(LineCount)
            LineColors(LineCount) = LineColor
            ReDim Preserve LineVisible(LineCount)
            ' A zero pen width marks the record as not visible, e.g. LineWidth 0 stores False.
            LineVisible(LineCount) = Not (LineWidth = 0)
            ReDim Preserve LineDashStyles(LineCount)
            LineDashStyles(LineCount) = LineDashStyle
            ReDim Preserve LineStartX(LineCount)
            LineStartX(LineCount) = e.X
            ReDim Preserve LineStartY(LineCount)
            LineStartY(LineCount) = e.Y
            ReDim Preserve LineStartXValues(LineCount)
            ' Axis values of the start point, converted from the same pixel pair stored above.
            LineStartXValues(LineCount) = Bar1.XScreenToValue(e.X)
            ReDim Preserve LineStartYValues(LineCount)
            LineStartYValues(LineCount) = Bar1.YScreenToValue(e.Y)
        End If
        ' Same start record as a line, typed "FilledBox"; if more than one shape flag is set, one
        ' press adds one record and one undo entry per set flag.
        If DrawingBox Then
            DrawLine1.Pen.Color = LineColor
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineDashStyle
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            LineCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            ReDim Preserve LineTypes(LineCount)
            LineTypes(LineCount) = "FilledBox"
            ReDim Preserve LineHatchStyles(LineCount)
            LineHatchStyles(LineCount) = CurrentHatchStyle
            ReDim Preserve LineColors(LineCount)
            LineColors(LineCount) = LineColor
            ReDim Preserve LineVisible(LineCount)
            LineVisible(LineCount) = Not (LineWidth = 0)
            ReDim Preserve LineDashStyles(LineCount)
            LineDashStyles(LineCount) = LineDashStyle
            ReDim Preserve LineStartX(LineCount)
            LineStartX(LineCount) = e.X
            ReDim Preserve LineStartY(LineCount)
            LineStartY(LineCount) = e.Y
            ReDim Preserve LineStartXValues(LineCount)
            LineStartXValues(LineCount) = Bar1.XScreenToValue(e.X)
            ReDim Preserve LineStartYValues(LineCount)
            LineStartYValues(LineCount) = Bar1.YScreenToValue(e.Y)
        End If
        ' Start record typed "Box", with the same pen setup and undo entry.
        If MDBox Then
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineDashStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            LineCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            ReDim Preserve LineTypes(LineCount)
            LineTypes(LineCount) = "Box"
            ReDim Preserve LineHatchStyles(LineCount)
            LineHatchStyles(LineCount) = CurrentHatchStyle
            ReDim Preserve LineColors(LineCount)
            LineColors(LineCount) = LineColor
            ReDim Preserve LineVisible(LineCount)
            LineVisible(LineCount) = Not (LineWidth = 0)
            ReDim Preserve LineDashStyles(LineCount)
            LineDashStyles(LineCount) = LineDashStyle
            ReDim Preserve LineStartX(LineCount)
            LineStartX(LineCount) = e.X
            ReDim Preserve LineStartY(LineCount)
            LineStartY(LineCount) = e.Y
            ReDim Preserve LineStartXValues(LineCount)
            LineStartXValues(LineCount) = Bar1.XScreenToValue(e.X)
            ReDim Preserve LineStartYValues(LineCount)
            LineStartYValues(LineCount) = Bar1.YScreenToValue(e.Y)
        End If
        ' Start record typed "Ellipse"; the hatch style is stored here too.
        If MDEllipse Then
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineDashStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            LineCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            ReDim Preserve LineTypes(LineCount)
            LineTypes(LineCount) = "Ellipse"
            ReDim Preserve LineHatchStyles(LineCount)
            LineHatchStyles(LineCount) = CurrentHatchStyle
            ReDim Preserve LineColors(LineCount)
            LineColors(LineCount) = LineColor
            ReDim Preserve LineVisible(LineCount)
            LineVisible(LineCount) = Not (LineWidth = 0)
            ReDim Preserve LineDashStyles(LineCount)
            LineDashStyles(LineCount) = LineDashStyle
            ReDim Preserve LineStartX(LineCount)
            LineStartX(LineCount) = e.X
            ReDim Preserve LineStartY(LineCount)
            LineStartY(LineCount) = e.Y
            ReDim Preserve LineStartXValues(LineCount)
            LineStartXValues(LineCount) = Bar1.XScreenToValue(e.X)
            ReDim Preserve LineStartYValues(LineCount)
            LineStartYValues(LineCount) = Bar1.YScreenToValue(e.Y)
        End If
        ' Start record typed "FilledEllipse", built the same way as the other shapes.
        If DrawingFilledEllipse Then
            DrawLine1.Pen.Width = LineWidth
            DrawLine1.Pen.Style = LineDashStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            LineCount += 1
            ReDim Preserve UndoList(UndoCount)
            UndoList(UndoCount) = "UndoLine"
            ReDim Preserve LineTypes(LineCount)
            LineTypes(LineCount) = "FilledEllipse"
            ReDim Preserve LineHatchStyles(LineCount)
            LineHatchStyles(LineCount) = CurrentHatchStyle
            ReDim Preserve LineColors(LineCount)
            LineColors(LineCount) = LineColor
            ReDim Preserve LineVisible(LineCount)
            LineVisible(LineCount) = Not (LineWidth = 0)
            ReDim Preserve LineDashStyles(LineCount)
            LineDashStyles(LineCount) = LineDashStyle
            ReDim Preserve LineStartX(LineCount)
            LineStartX(LineCount) = e.X
            ReDim Preserve LineStartY(LineCount)
            LineStartY(LineCount) = e.Y
            ReDim Preserve LineStartXValues(LineCount)
            LineStartXValues(LineCount) = Bar1.XScreenToValue(e.X)
            ReDim Preserve LineStartYValues(LineCount)
            LineStartYValues(LineCount) = Bar1.YScreenToValue(e.Y)
        End If
' Normal completion also reaches this label, so the handler always ends here.
err_:
    End Sub

#End Region

#End Region

End Class
