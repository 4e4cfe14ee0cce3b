' Handles a mouse press on the chart by placing whatever annotation the form's mode flags have
' armed. A text label or a symbol becomes a new RectangleTool on the chart, and its font, pixel
' position and axis-value position are written into parallel arrays that share the ᢦ index. Line,
' box, filled box, ellipse and filled ellipse modes record the press point and pen settings into
' another parallel set under ᢧ. Every placement appends a tag to ᝠᙂ for undo and enables the undo
' menu item. The text and symbol flags are cleared after one click, while this handler leaves the
' shape flags as they are.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart
Imports FlexCell
Imports System.Drawing.Drawing2D
Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any runtime error in the body jumps to eee and the handler ends there; steps already done,
    ''' such as incremented counters and grown arrays, are not rolled back.
    ''' </summary>
    Private Sub TChart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        'this sub does the annotions
        On Error GoTo eee
        ' The press point is saved in oxx and oyy before any mode is checked, so it is updated
        ' even when no mode flag is on.
        oxx = e.X
        oyy = e.Y
        ' CheckObject1 runs before anything is added for this click.
        If xuptrack1 = True Then CheckObject1(e.X, e.Y)
        If InsertText = True Then
            ' ᝡᙂ counts undo steps across all mark kinds; ᝠᙂ(ᝡᙂ) records which kind this
            ' step created, with text and symbols both tagged "UndoText".
            ᝡᙂ += 1
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoText"
            ᢦ += 1
            ' ReDim Preserve grows the array to the new index while keeping the earlier tools. The
            ' Top set below reads Bounds.Height after the text is set with AutoSize on, which
            ' centres the label vertically on the click: e.Y 200 and height 20 give Top 190. CInt
            ' rounds halves to even, so height 15 gives 192.5 and then 192.
            ReDim Preserve មᙂ(ᢦ)
            មᙂ(ᢦ) = New RectangleTool(TChart1.Chart)
            មᙂ(ᢦ).PositionUnits = PositionUnits.Pixels
            មᙂ(ᢦ).AllowResize = True
            មᙂ(ᢦ).AllowEdit = True
            មᙂ(ᢦ).AllowDrag = True
            មᙂ(ᢦ).AutoSize = True
            មᙂ(ᢦ).Shape.Transparent = True
            មᙂ(ᢦ).Shape.Font.Color = blw
            មᙂ(ᢦ).Shape.Font.Name = ᤋ
            មᙂ(ᢦ).Shape.Font.Size = CInt(ᤘ)
            មᙂ(ᢦ).Shape.Font.Bold = ᤍ
            មᙂ(ᢦ).Shape.Font.Italic = ᤎ
            មᙂ(ᢦ).Shape.Font.Underline = ᤏ
            មᙂ(ᢦ).Shape.CustomPosition = True
            មᙂ(ᢦ).Text = "Enter Text"
            មᙂ(ᢦ).EndEdit()
            មᙂ(ᢦ).Left = e.X
            មᙂ(ᢦ).Top = CInt(e.Y - មᙂ(ᢦ).Bounds.Height / 2)
            មᙂ(ᢦ).Shape.Visible = True
            ' Every ᢦ-indexed array is grown to the same bound so one index describes one label
            ' in all of them.
            ReDim Preserve fcol(ᢦ)
            ReDim Preserve ftype(ᢦ)
            ReDim Preserve fsize(ᢦ)
            ReDim Preserve fbold(ᢦ)
            ReDim Preserve fitalic(ᢦ)
            ReDim Preserve funderline(ᢦ)
            ReDim Preserve DrawType(ᢦ)
            ReDim Preserve DrawTextLeft(ᢦ)
            ReDim Preserve DrawTextTop(ᢦ)
            ReDim Preserve ᝣᙂ(ᢦ)
            ReDim Preserve ᝤᙂ(ᢦ)
            ReDim Preserve ᣏ(ᢦ)
            ᣏ(ᢦ) = True
            DrawType(ᢦ) = "Enter Text"
            ' The font choices are copied into the per-label arrays at placement time, so later
            ' changes to ᤋ, ᤘ or the style flags do not change what is recorded here.
            fcol(ᢦ) = blw
            ftype(ᢦ) = ᤋ
            fsize(ᢦ) = ᤘ
            fbold(ᢦ) = ᤍ
            fitalic(ᢦ) = ᤎ
            funderline(ᢦ) = ᤏ
            ' The pixel position is stored together with axis values from Line1's screen-to-value
            ' conversion. X comes from the tool's Left, but Y comes from the click itself, not
            ' from Top.
            DrawTextLeft(ᢦ) = មᙂ(ᢦ).Left
            DrawTextTop(ᢦ) = មᙂ(ᢦ).Top
            ᝣᙂ(ᢦ) = CSng(Line1.XScreenToValue(CInt(DrawTextLeft(ᢦ))))
            ᝤᙂ(ᢦ) = CSng(Line1.YScreenToValue(e.Y))

            មᙂ(ᢦ).Active = True
            មᙂ(ᢦ).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If

        ' Symbol mode builds a fixed-size label measured to the symbol text instead of an
        ' auto-sized one. It also increments REPsymbol, which the text branch leaves alone.
        If bnh = True Then
            ᝡᙂ += 1
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoText"
            ᢦ += 1
            REPsymbol += 1
            ReDim Preserve មᙂ(ᢦ)
            មᙂ(ᢦ) = New RectangleTool(TChart1.Chart)
            មᙂ(ᢦ).PositionUnits = PositionUnits.Pixels
            មᙂ(ᢦ).AllowResize = True
            មᙂ(ᢦ).AllowEdit = True
            មᙂ(ᢦ).AllowDrag = True
            មᙂ(ᢦ).AutoSize = False
            មᙂ(ᢦ).Shape.TextAlign = StringAlignment.Far
            មᙂ(ᢦ).Shape.Transparent = True
            មᙂ(ᢦ).Shape.Font.Color = blw
            មᙂ(ᢦ).Shape.Font.Name = ᤋ
            មᙂ(ᢦ).Shape.Font.Size = CInt(ᤘ)
            មᙂ(ᢦ).Shape.Font.Bold = ᤍ
            មᙂ(ᢦ).Shape.Font.Italic = ᤎ
            មᙂ(ᢦ).Shape.Font.Underline = ᤏ
            មᙂ(ᢦ).Shape.CustomPosition = True
            មᙂ(ᢦ).Shape.TextFormat = TextFormat.Normal
            មᙂ(ᢦ).Text = SymbolType
            មᙂ(ᢦ).EndEdit()
            ' The chart's Graphics3D font is set to the label font in point units, as the tool
            ' draws it, so that TextWidth below measures the symbol as it will be drawn.
            Line1.Chart.Graphics3D.Font.Name = ᤋ
            Line1.Chart.Graphics3D.Font.Size = CInt(ᤘ)
            Line1.Chart.Graphics3D.Font.Italic = ᤎ
            Line1.Chart.Graphics3D.Font.Bold = ᤍ
            Line1.Chart.Graphics3D.Font.Underline = ᤏ
            Line1.Chart.Graphics3D.Font.Color = blw
            ' Width comes from TextWidth with this font and Height from the tool font's
            ' DrawingFont. Both are then halved to centre the symbol on the click: e.X 150 and
            ' width 30 give Left 135.
            Line1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Point
            មᙂ(ᢦ).Height = មᙂ(ᢦ).Shape.Font.DrawingFont.Height
            មᙂ(ᢦ).Width = CInt(Line1.Chart.Graphics3D.TextWidth(SymbolType))
            មᙂ(ᢦ).Left = CInt(e.X - មᙂ(ᢦ).Width / 2)
            មᙂ(ᢦ).Top = CInt(e.Y - មᙂ(ᢦ).Bounds.Height / 2)
            មᙂ(ᢦ).Shape.Visible = True
            មᙂ(ᢦ).Shape.TextAlign = StringAlignment.Center
            ReDim Preserve មᙂ(ᢦ)
            ReDim Preserve fcol(ᢦ)
            ReDim Preserve ftype(ᢦ)
            ReDim Preserve fsize(ᢦ)
            ReDim Preserve fbold(ᢦ)
            ReDim Preserve fitalic(ᢦ)
            ReDim Preserve funderline(ᢦ)
            ' DrawType is grown here but not assigned in this branch, so a symbol's entry keeps
            ' the default value that ReDim gives it.
            ReDim Preserve DrawType(ᢦ)
            ReDim Preserve DrawTextLeft(ᢦ)
            ReDim Preserve DrawTextTop(ᢦ)
            ReDim Preserve ᝣᙂ(ᢦ)
            ReDim Preserve ᝤᙂ(ᢦ)
            ReDim Preserve ᣏ(ᢦ)
            ᣏ(ᢦ) = True
            fcol(ᢦ) = blw
            ftype(ᢦ) = ᤋ
            fsize(ᢦ) = ᤘ
            fbold(ᢦ) = ᤍ
            fitalic(ᢦ) = ᤎ
            funderline(ᢦ) = ᤏ
            DrawTextLeft(ᢦ) = មᙂ(ᢦ).Left
            DrawTextTop(ᢦ) = មᙂ(ᢦ).Top
            ᝣᙂ(ᢦ) = CSng(Line1.XScreenToValue(CInt(DrawTextLeft(ᢦ))))
            ᝤᙂ(ᢦ) = CSng(Line1.YScreenToValue(e.Y))

            មᙂ(ᢦ).Active = True
            មᙂ(ᢦ).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            ' SetChartFonts is called only in this branch, after the chart's Graphics3D font has
            ' been overwritten for measuring.
            SetChartFonts()
        End If
        ' Both text flags are cleared so that one arming places one item. The shape flags below
        ' are not cleared in this handler, so they stay armed for later clicks.
        bnh = False
        InsertText = False


        ' Each shape block records only the press point, in pixels and in axis values, under a
        ' shared ᢧ index; lineDrawType tells the shapes apart. The blocks are not exclusive, so
        ' each flag that is set adds its own entry on the same click.
        If ᣠ = True Then
            ᝡᙂ += 1
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoLine"
            ᢧ += 1
            UndoDrawToolStripMenuItem.Enabled = True
            ' The pen settings go to DrawLine1 on the press, before any drag, and the same color
            ' and style are also stored under ᢧ for this shape.
            DrawLine1.Pen.Color = ᤞ
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            ReDim Preserve DrawLineStyle(ᢧ)
            ' Only the Line mode turns EnableSelect off on DrawLine1.
            DrawLine1.EnableSelect = False
            ReDim Preserve lineDrawType(ᢧ)
            lineDrawType(ᢧ) = "Line"
            ReDim Preserve hatchDrawType(ᢧ)
            hatchDrawType(ᢧ) = DrawHatchStyle
            ReDim Preserve lineDrawColor(ᢧ)
            lineDrawColor(ᢧ) = ᤞ
            ReDim Preserve lineDrawLineFill(ᢧ)
            ' lineDrawLineFill is False only for a zero width: LineWidth 0 gives False, and 2
            ' gives True.
            lineDrawLineFill(ᢧ) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(ᢧ)
            DrawLineStyle(ᢧ) = LineStyle
            ReDim Preserve Linex1(ᢧ)
            Linex1(ᢧ) = e.X
            ReDim Preserve Liney1(ᢧ)
            Liney1(ᢧ) = e.Y
            ReDim Preserve XLine1(ᢧ)
            ' XScreenToValue and YScreenToValue map the pixel point onto Line1's axes, so each
            ' shape start has both a pixel pair and an axis-value pair.
            XLine1(ᢧ) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(ᢧ)
            YLine1(ᢧ) = Line1.YScreenToValue(e.Y)
        End If

        ' FilledBox differs from the Line entry only in its lineDrawType tag and in leaving
        ' EnableSelect untouched. Its undo tag is the same UndoLine.
        If FillRect = True Then
            DrawLine1.Pen.Color = ᤞ
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            UndoDrawToolStripMenuItem.Enabled = True
            ᝡᙂ += 1
            ᢧ += 1
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoLine"
            ReDim Preserve lineDrawType(ᢧ)
            lineDrawType(ᢧ) = "FilledBox"
            ReDim Preserve hatchDrawType(ᢧ)
            hatchDrawType(ᢧ) = DrawHatchStyle
            ReDim Preserve lineDrawColor(ᢧ)
            lineDrawColor(ᢧ) = ᤞ
            ReDim Preserve lineDrawLineFill(ᢧ)
            lineDrawLineFill(ᢧ) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(ᢧ)
            DrawLineStyle(ᢧ) = LineStyle
            ReDim Preserve Linex1(ᢧ)
            Linex1(ᢧ) = e.X
            ReDim Preserve Liney1(ᢧ)
            Liney1(ᢧ) = e.Y
            ReDim Preserve XLine1(ᢧ)
            XLine1(ᢧ) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(ᢧ)
            YLine1(ᢧ) = Line1.YScreenToValue(e.Y)
        End If

        ' Box entries match FilledBox apart from the lineDrawType tag.
        If DrawBox = True Then
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = ᤞ
            UndoDrawToolStripMenuItem.Enabled = True
            ᝡᙂ += 1
            ᢧ += 1
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoLine"
            ReDim Preserve lineDrawType(ᢧ)
            lineDrawType(ᢧ) = "Box"
            ReDim Preserve hatchDrawType(ᢧ)
            hatchDrawType(ᢧ) = DrawHatchStyle
            ReDim Preserve lineDrawColor(ᢧ)
            lineDrawColor(ᢧ) = ᤞ
            ReDim Preserve lineDrawLineFill(ᢧ)
            lineDrawLineFill(ᢧ) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(ᢧ)
            DrawLineStyle(ᢧ) = LineStyle
            ReDim Preserve Linex1(ᢧ)
            Linex1(ᢧ) = e.X
            ReDim Preserve Liney1(ᢧ)
            Liney1(ᢧ) = e.Y
            ReDim Preserve XLine1(ᢧ)
            XLine1(ᢧ) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(ᢧ)
            YLine1(ᢧ) = Line1.YScreenToValue(e.Y)
        End If

        ' When ᙬᙂ is set, the entry is tagged Ellipse, with the same pen and point fields as the
        ' other shapes.
        If ᙬᙂ = True Then
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = ᤞ
            UndoDrawToolStripMenuItem.Enabled = True
            ᝡᙂ += 1
            ᢧ += 1
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoLine"
            ReDim Preserve lineDrawType(ᢧ)
            lineDrawType(ᢧ) = "Ellipse"
            ReDim Preserve hatchDrawType(ᢧ)
            hatchDrawType(ᢧ) = DrawHatchStyle
            ReDim Preserve lineDrawColor(ᢧ)
            lineDrawColor(ᢧ) = ᤞ
            ReDim Preserve lineDrawLineFill(ᢧ)
            lineDrawLineFill(ᢧ) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(ᢧ)
            DrawLineStyle(ᢧ) = LineStyle
            ReDim Preserve Linex1(ᢧ)
            Linex1(ᢧ) = e.X
            ReDim Preserve Liney1(ᢧ)
            Liney1(ᢧ) = e.Y
            ReDim Preserve XLine1(ᢧ)
            XLine1(ᢧ) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(ᢧ)
            YLine1(ᢧ) = Line1.YScreenToValue(e.Y)
        End If

        ' FilledEllipse is the fifth shape tag written to the shared ᢧ arrays.
        If EllipsePlacement = True Then
            DrawLine1.Pen.Width = CInt(LineWidth)
            DrawLine1.Pen.Style = LineStyle
            DrawLine1.Pen.Color = ᤞ
            UndoDrawToolStripMenuItem.Enabled = True
            ᝡᙂ += 1
            ᢧ += 1
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoLine"
            ReDim Preserve lineDrawType(ᢧ)
            lineDrawType(ᢧ) = "FilledEllipse"
            ReDim Preserve hatchDrawType(ᢧ)
            hatchDrawType(ᢧ) = DrawHatchStyle
            ReDim Preserve lineDrawColor(ᢧ)
            lineDrawColor(ᢧ) = ᤞ
            ReDim Preserve lineDrawLineFill(ᢧ)
            lineDrawLineFill(ᢧ) = Not (LineWidth = 0)
            ReDim Preserve DrawLineStyle(ᢧ)
            DrawLineStyle(ᢧ) = LineStyle
            ReDim Preserve Linex1(ᢧ)
            Linex1(ᢧ) = e.X
            ReDim Preserve Liney1(ᢧ)
            Liney1(ᢧ) = e.Y
            ReDim Preserve XLine1(ᢧ)
            XLine1(ᢧ) = Line1.XScreenToValue(e.X)
            ReDim Preserve YLine1(ᢧ)
            YLine1(ᢧ) = Line1.YScreenToValue(e.Y)
        End If

' Both normal completion and any error reach this label, so the handler returns without reporting
' failures.
eee:

    End Sub
End Class
