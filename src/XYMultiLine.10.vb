Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart
Imports FlexCell
Imports System.Drawing.Drawing2D
Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a click on the chart: places a text label or a symbol at the pointer, or records the
    ''' start point of a line, box, filled box, ellipse or filled ellipse.
    ''' </summary>
    Private Sub TChart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        'this sub does the annotions
        On Error GoTo eee
        ' The press position is kept in form fields so it outlives this event.
        oxx = e.X
        oyy = e.Y
        ' CheckObject1 receives the raw pixel position before any mark is placed.
        If CheckObject = True Then CheckObject1(e.X, e.Y)
        If Drawing = True Then
            ' NOP counts undo steps across all mark kinds; UndoArray(NOP) records which kind this
            ' step created, with text and symbols both tagged "UndoText".
            NOP += 1
            ReDim Preserve UndoArray(NOP)
            UndoArray(NOP) = "UndoText"
            REP += 1
            ReDim Preserve StoryEditor(REP)
            StoryEditor(REP) = New RectangleTool(TChart1.Chart)
            StoryEditor(REP).PositionUnits = PositionUnits.Pixels
            StoryEditor(REP).AllowResize = True
            StoryEditor(REP).AllowEdit = True
            StoryEditor(REP).AllowDrag = True
            StoryEditor(REP).AutoSize = True
            StoryEditor(REP).Shape.Transparent = True
            StoryEditor(REP).Shape.Font.Color = LabelForeColor
            StoryEditor(REP).Shape.Font.Name = LabelFontName
            StoryEditor(REP).Shape.Font.Size = CInt(LabelFontSize)
            StoryEditor(REP).Shape.Font.Bold = LabelFontStyleBold
            StoryEditor(REP).Shape.Font.Italic = LabelFontStyleItalic
            StoryEditor(REP).Shape.Font.Underline = LabelFontStyleUnderline
            StoryEditor(REP).Shape.CustomPosition = True
            StoryEditor(REP).Text = "Enter Text"
            StoryEditor(REP).EndEdit()
            StoryEditor(REP).Left = e.X
            ' Centres the label vertically on the click: with a bounds height of 20 and a click at
            ' Y = 200, Top becomes 190.
            StoryEditor(REP).Top = CInt(e.Y - StoryEditor(REP).Bounds.Height / 2)
            StoryEditor(REP).Shape.Visible = True
            ' Every REP-indexed array is grown to the same bound so one index describes one label
            ' in all of them.
            ReDim Preserve fcol(REP)
            ReDim Preserve ftype(REP)
            ReDim Preserve fsize(REP)
            ReDim Preserve fbold(REP)
            ReDim Preserve fitalic(REP)
            ReDim Preserve funderline(REP)
            ReDim Preserve DrawType(REP)
            ReDim Preserve DrawTextLeft(REP)
            ReDim Preserve DrawTextTop(REP)
            ReDim Preserve DrawTextLeftVal(REP)
            ReDim Preserve DrawTextTopVal(REP)
            ReDim Preserve DrawVisible(REP)
            DrawVisible(REP) = True
            DrawType(REP) = "Enter Text"
            fcol(REP) = LabelForeColor
            ftype(REP) = LabelFontName
            fsize(REP) = LabelFontSize
            fbold(REP) = LabelFontStyleBold
            fitalic(REP) = LabelFontStyleItalic
            funderline(REP) = LabelFontStyleUnderline
            DrawTextLeft(REP) = StoryEditor(REP).Left
            DrawTextTop(REP) = StoryEditor(REP).Top
            ' The position is also kept in axis values, beside the pixel values, so the mark can
            ' be placed again at the same data point when redrawn.
            DrawTextLeftVal(REP) = CSng(Line1.XScreenToValue(CInt(DrawTextLeft(REP))))
            ' The data-value Y comes from the click point, not from Top, so it is the value at the
            ' label's vertical centre while the X value is at its left edge.
            DrawTextTopVal(REP) = CSng(Line1.YScreenToValue(e.Y))

            StoryEditor(REP).Active = True
            StoryEditor(REP).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If

        If Drawingsymbol = True Then
            NOP += 1
            ReDim Preserve UndoArray(NOP)
            UndoArray(NOP) = "UndoText"
            REP += 1
            REPsymbol += 1
            ReDim Preserve StoryEditor(REP)
            StoryEditor(REP) = New RectangleTool(TChart1.Chart)
            StoryEditor(REP).PositionUnits = PositionUnits.Pixels
            StoryEditor(REP).AllowResize = True
            StoryEditor(REP).AllowEdit = True
            StoryEditor(REP).AllowDrag = True
            ' AutoSize is off because Height and Width are set explicitly from the measured symbol
            ' text.
            StoryEditor(REP).AutoSize = False
            StoryEditor(REP).Shape.TextAlign = StringAlignment.Far
            StoryEditor(REP).Shape.Transparent = True
            StoryEditor(REP).Shape.Font.Color = LabelForeColor
            StoryEditor(REP).Shape.Font.Name = LabelFontName
            StoryEditor(REP).Shape.Font.Size = CInt(LabelFontSize)
            StoryEditor(REP).Shape.Font.Bold = LabelFontStyleBold
            StoryEditor(REP).Shape.Font.Italic = LabelFontStyleItalic
            StoryEditor(REP).Shape.Font.Underline = LabelFontStyleUnderline
            StoryEditor(REP).Shape.CustomPosition = True
            StoryEditor(REP).Shape.TextFormat = TextFormat.Normal
            StoryEditor(REP).Text = SymbolType
            StoryEditor(REP).EndEdit()
            ' The chart's Graphics3D font is set to the label font in pixel units so that
            ' TextWidth below measures the symbol as it will be drawn.
            Line1.Chart.Graphics3D.Font.Name = LabelFontName
            Line1.Chart.Graphics3D.Font.Size = CInt(LabelFontSize)
            Line1.Chart.Graphics3D.Font.Italic = LabelFontStyleItalic
            Line1.Chart.Graphics3D.Font.Bold = LabelFontStyleBold
            Line1.Chart.Graphics3D.Font.Underline = LabelFontStyleUnderline
            Line1.Chart.Graphics3D.Font.Color = LabelForeColor
            Line1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel
            StoryEditor(REP).Height = StoryEditor(REP).Shape.Font.DrawingFont.Height
            StoryEditor(REP).Width = CInt(Line1.Chart.Graphics3D.TextWidth(SymbolType))
            ' Centres the symbol on the click horizontally: a width of 30 at X = 100 gives Left =
            ' 85.
            StoryEditor(REP).Left = CInt(e.X - StoryEditor(REP).Width / 2)
            StoryEditor(REP).Top = CInt(e.Y - StoryEditor(REP).Bounds.Height / 2)
            StoryEditor(REP).Shape.Visible = True
            StoryEditor(REP).Shape.TextAlign = StringAlignment.Center
            ReDim Preserve StoryEditor(REP)
            ReDim Preserve fcol(REP)
            ReDim Preserve ftype(REP)
            ReDim Preserve fsize(REP)
            ReDim Preserve fbold(REP)
            ReDim Preserve fitalic(REP)
            ReDim Preserve funderline(REP)
            ReDim Preserve DrawType(REP)
            ReDim Preserve DrawTextLeft(REP)
            ReDim Preserve DrawTextTop(REP)
            ReDim Preserve DrawTextLeftVal(REP)
            ReDim Preserve DrawTextTopVal(REP)
            ReDim Preserve DrawVisible(REP)
            DrawVisible(REP) = True
            fcol(REP) = LabelForeColor
            ftype(REP) = LabelFontName
            fsize(REP) = LabelFontSize
            fbold(REP) = LabelFontStyleBold
            fitalic(REP) = LabelFontStyleItalic
            funderline(REP) = LabelFontStyleUnderline
            DrawTextLeft(REP) = StoryEditor(REP).Left
            DrawTextTop(REP) = StoryEditor(REP).Top
            DrawTextLeftVal(REP) = CSng(Line1.XScreenToValue(CInt(DrawTextLeft(REP))))
            DrawTextTopVal(REP) = CSng(Line1.YScreenToValue(e.Y))

            StoryEditor(REP).Active = True
            StoryEditor(REP).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            ' Called after the symbol has been measured with the Graphics3D font set above.
            SetChartFonts()
        End If
        ' Text and symbol modes last for one click only; the shape modes below are not cleared
        ' here.
        Drawingsymbol = False
        Drawing = False


        ' Each shape block records only the press point, in pixels and in axis values, under a
        ' shared REL index; lineDrawType tells the shapes apart. The blocks are not exclusive, so
        ' each flag that is set adds its own entry on the same click.
        If DrawingLine = True Then
            NOP += 1
            ReDim Preserve UndoArray(NOP)
            UndoArray(NOP) = "UndoLine"
            REL += 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = LineColor
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            ReDim Preserve DrawLineStyle(REL)
            ' Turned off so the click starts a new shape instead of being taken as a selection of
            ' an existing drawn line.
            DrawLine1.EnableSelect = False
            ReDim Preserve lineDrawType(REL)
            lineDrawType(REL) = "Line"
            ReDim Preserve hatchDrawType(REL)
            hatchDrawType(REL) = DrawHatchStyle
            ReDim Preserve lineDrawColor(REL)
            lineDrawColor(REL) = LineColor
            ReDim Preserve lineDrawLineFill(REL)
            ' True for any nonzero width; a LineWidth of 0 stores False.
            lineDrawLineFill(REL) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(REL)
            DrawLineStyle(REL) = LineStyle
            ReDim Preserve Linex1(REL)
            Linex1(REL) = e.X
            ReDim Preserve Liney1(REL)
            Liney1(REL) = e.Y
            ReDim Preserve XLine1(REL)
            XLine1(REL) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(REL)
            YLine1(REL) = Line1.YScreenToValue(e.Y)
        End If

        If FillRect = True Then
            DrawLine1.Pen.Color = LineColor
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            UndoDrawToolStripMenuItem.Enabled = True
            NOP += 1
            REL += 1
            ReDim Preserve UndoArray(NOP)
            UndoArray(NOP) = "UndoLine"
            ReDim Preserve lineDrawType(REL)
            lineDrawType(REL) = "FilledBox"
            ReDim Preserve hatchDrawType(REL)
            hatchDrawType(REL) = DrawHatchStyle
            ReDim Preserve lineDrawColor(REL)
            lineDrawColor(REL) = LineColor
            ReDim Preserve lineDrawLineFill(REL)
            lineDrawLineFill(REL) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(REL)
            DrawLineStyle(REL) = LineStyle
            ReDim Preserve Linex1(REL)
            Linex1(REL) = e.X
            ReDim Preserve Liney1(REL)
            Liney1(REL) = e.Y
            ReDim Preserve XLine1(REL)
            XLine1(REL) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(REL)
            YLine1(REL) = Line1.YScreenToValue(e.Y)
        End If

        If DrawingUnfilledRect = True Then
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            NOP += 1
            REL += 1
            ReDim Preserve UndoArray(NOP)
            UndoArray(NOP) = "UndoLine"
            ReDim Preserve lineDrawType(REL)
            lineDrawType(REL) = "Box"
            ReDim Preserve hatchDrawType(REL)
            hatchDrawType(REL) = DrawHatchStyle
            ReDim Preserve lineDrawColor(REL)
            lineDrawColor(REL) = LineColor
            ReDim Preserve lineDrawLineFill(REL)
            lineDrawLineFill(REL) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(REL)
            DrawLineStyle(REL) = LineStyle
            ReDim Preserve Linex1(REL)
            Linex1(REL) = e.X
            ReDim Preserve Liney1(REL)
            Liney1(REL) = e.Y
            ReDim Preserve XLine1(REL)
            XLine1(REL) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(REL)
            YLine1(REL) = Line1.YScreenToValue(e.Y)
        End If

        If DrawingEllipse = True Then
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            NOP += 1
            REL += 1
            ReDim Preserve UndoArray(NOP)
            UndoArray(NOP) = "UndoLine"
            ReDim Preserve lineDrawType(REL)
            lineDrawType(REL) = "Ellipse"
            ReDim Preserve hatchDrawType(REL)
            hatchDrawType(REL) = DrawHatchStyle
            ReDim Preserve lineDrawColor(REL)
            lineDrawColor(REL) = LineColor
            ReDim Preserve lineDrawLineFill(REL)
            lineDrawLineFill(REL) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(REL)
            DrawLineStyle(REL) = LineStyle
            ReDim Preserve Linex1(REL)
            Linex1(REL) = e.X
            ReDim Preserve Liney1(REL)
            Liney1(REL) = e.Y
            ReDim Preserve XLine1(REL)
            XLine1(REL) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(REL)
            YLine1(REL) = Line1.YScreenToValue(e.Y)
        End If

        If EllipsePlacement = True Then
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = LineColor
            UndoDrawToolStripMenuItem.Enabled = True
            NOP += 1
            REL += 1
            ReDim Preserve UndoArray(NOP)
            UndoArray(NOP) = "UndoLine"
            ReDim Preserve lineDrawType(REL)
            lineDrawType(REL) = "FilledEllipse"
            ReDim Preserve hatchDrawType(REL)
            hatchDrawType(REL) = DrawHatchStyle
            ReDim Preserve lineDrawColor(REL)
            lineDrawColor(REL) = LineColor
            ReDim Preserve lineDrawLineFill(REL)
            lineDrawLineFill(REL) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(REL)
            DrawLineStyle(REL) = LineStyle
            ReDim Preserve Linex1(REL)
            Linex1(REL) = e.X
            ReDim Preserve Liney1(REL)
            Liney1(REL) = e.Y
            ReDim Preserve XLine1(REL)
            XLine1(REL) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(REL)
            YLine1(REL) = Line1.YScreenToValue(e.Y)
        End If

eee:

    End Sub
End Class
