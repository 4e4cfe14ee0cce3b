' Applies the stored display settings to the Bubble1 chart. It copies the menu-driven options into
' form fields and resets the drawing and rectangle tools. It then switches between 3D and flat
' view and styles all four axes' labels, titles, pens and ticks with one shared color. Label,
' tick, axis and grid visibility come from the tick-mark menu item, the border code and the grid
' flag, with the grid drawn by ShowGrid1. An error at any step jumps to the end, so later settings
' are skipped and the chart keeps what was applied up to that point.
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart

Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    Dim TitleXY() As String
    ''' <summary>
    ''' Copied from Color2 on each call and used as the color of every axis label, title, axis pen,
    ''' tick and minor tick.
    ''' </summary>
    Dim TeeFont1Col As Color
    ''' <summary>
    ''' Copied from BubbleGrid. False hides all four axis grids, and True hands grid drawing to
    ''' ShowGrid1.
    ''' </summary>
    Dim WallsTick As Boolean
    ''' <summary>
    ''' Copied from SymbSize1. The pointer is drawn at a quarter of this size.
    ''' </summary>
    Dim pointsize As Single
    ''' <summary>
    ''' Copied from SymbolSolid. It decides whether the pointer interior is painted.
    ''' </summary>
    Dim filled As Boolean
    ''' <summary>
    ''' Sets minor-tick visibility when tick marks are on. This routine reads it but never assigns
    ''' it, so it keeps whatever value it already holds, which is False for an unset Boolean field.
    ''' </summary>
    Dim GridLine As Boolean
    ''' <summary>
    ''' Copied from PlotBorderStyle. 1 shows the bottom and left axes, 2 adds the right axis, and 3
    ''' shows all four. Any other value leaves axis visibility as it was.
    ''' </summary>
    Dim AxesBorders As Short
    Dim RectToolD() As RectangleTool

    ''' <summary>
    ''' Every setting is read fresh from the globals on each call, so those globals must hold their
    ''' final values before this runs.
    ''' </summary>
    Public Sub InitBubble1()
        ' Any runtime error jumps to L0 and silently ends the routine. Settings after the failing
        ' line, including the axis titles, are then not applied.
        On Error GoTo L0
        ' The options the menus set (Diagram Color, Show Grid, Borders, Symbol Descriptions).
        TeeFont1Col = Color2 : WallsTick = BubbleGrid : AxesBorders = PlotBorderStyle : filled = SymbolSolid : pointsize = SymbSize1
        ' DrawLine1 is only disabled here, while the lines of DrawLine2 and DrawLine4 are cleared
        ' below.
        DrawLine1.EnableDraw = False

        ' Both the panel color and its brush are set, so the background is plain white whatever
        ' style the brush had.
        Bubble1.Chart.Panel.Color = Color.White
        Bubble1.Chart.Panel.Brush.Color = Color.White
        ' The 21 tools InitVariables creates in RectangleTool2 (slots 0 to 20).
        For i As Integer = 1 To 20
            ' The loop starts at 1, so slot 0 keeps its current Active state.
            RectangleTool2(i).Active = False
        Next

        ' Removes lines left from earlier drawing, so they do not carry over into the refreshed
        ' chart.
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()

        ' The 3D branch shows the walls, uses perspective rather than orthogonal projection and
        ' sets the depth to 10 percent. It also enables Rotate1 so the chart can be turned.
        If DChartToolStripMenuItem.Checked = True Then
            Bubble1.Chart.Aspect.View3D = True
            Bubble1.Chart.Walls.Visible = True
            Bubble1.Chart.Aspect.Orthogonal = False
            Bubble1.Chart.Aspect.Chart3DPercent = 10
            Bubble1.Chart.Aspect.View3D = True
            Rotate1.Active = True
            DChartToolStripMenuItem.Checked = True
        Else
            ' The flat view hides the walls and deactivates the chart tool at index 5.
            Bubble1.Chart.Aspect.View3D = False
            Bubble1.Chart.Walls.Visible = False
            Bubble1.Chart.Tools(5).Active = False
            DChartToolStripMenuItem.Checked = False
        End If

        ' Label fonts come from the AxesFont globals and title fonts from the separate AxesTFont
        ' globals. Each setting is applied identically to all four axes.
        Bubble1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Bubble1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bubble1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bubble1.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Bubble1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Bubble1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Bubble1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Bubble1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Bubble1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Bubble1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Bubble1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Bubble1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Bubble1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Bubble1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Bubble1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Bubble1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bubble1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bubble1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bubble1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Color = TeeFont1Col
        Bubble1.Chart.Axes.Right.Labels.Font.Color = TeeFont1Col
        Bubble1.Chart.Axes.Left.Labels.Font.Color = TeeFont1Col
        Bubble1.Chart.Axes.Top.Labels.Font.Color = TeeFont1Col
        Bubble1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Bubble1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Bubble1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Bubble1.Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Bubble1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Bubble1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Bubble1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Bubble1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Bubble1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Bubble1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Bubble1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Bubble1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Bubble1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Bubble1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Bubble1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Bubble1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Bubble1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Bubble1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Bubble1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Bubble1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Bubble1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bubble1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bubble1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bubble1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bubble1.Chart.Axes.Bottom.Title.Font.Color = TeeFont1Col
        Bubble1.Chart.Axes.Right.Title.Font.Color = TeeFont1Col
        Bubble1.Chart.Axes.Left.Title.Font.Color = TeeFont1Col
        Bubble1.Chart.Axes.Top.Title.Font.Color = TeeFont1Col
        ' AutoSize lets the title area grow to fit the title font size set above.
        Bubble1.Chart.Axes.Bottom.Title.AutoSize = True
        Bubble1.Chart.Axes.Right.Title.AutoSize = True
        Bubble1.Chart.Axes.Left.Title.AutoSize = True
        Bubble1.Chart.Axes.Top.Title.AutoSize = True

        ' The Single-to-Short conversion rounds half to even. For example, a size of 10 gives 2.5
        ' and becomes 2, while 14 gives 3.5 and becomes 4. A result outside the Short range raises
        ' an error and exits through L0.
        Dim point1size As Short = pointsize / 4

        Bubble1.Pointer.HorizSize = point1size
        Bubble1.Pointer.VertSize = point1size
        Bubble1.Pointer.Visible = True
        ' When the pointer is hollow, only its outline shows, and the brush foreground is still
        ' set to black.
        If filled = True Then
            Bubble1.Pointer.Brush.Visible = True
        Else
            Bubble1.Pointer.Brush.Visible = False
            Bubble1.Pointer.Brush.ForegroundColor = Color.Black
        End If

        ' The axis lines share the label color, so one color choice recolors the whole frame.
        Bubble1.Chart.Axes.Bottom.AxisPen.Color = TeeFont1Col
        Bubble1.Chart.Axes.Left.AxisPen.Color = TeeFont1Col
        Bubble1.Chart.Axes.Right.AxisPen.Color = TeeFont1Col
        Bubble1.Chart.Axes.Top.AxisPen.Color = TeeFont1Col

        ' Tick length 7 and width 1 are fixed here and are not taken from any option.
        Bubble1.Chart.Axes.Left.Ticks.Length = 7
        Bubble1.Chart.Axes.Right.Ticks.Length = 7
        Bubble1.Chart.Axes.Bottom.Ticks.Length = 7
        Bubble1.Chart.Axes.Top.Ticks.Length = 7
        Bubble1.Chart.Axes.Left.Ticks.Width = 1
        Bubble1.Chart.Axes.Right.Ticks.Width = 1
        Bubble1.Chart.Axes.Bottom.Ticks.Width = 1
        Bubble1.Chart.Axes.Top.Ticks.Width = 1
        Bubble1.Chart.Axes.Bottom.Ticks.Color = TeeFont1Col
        Bubble1.Chart.Axes.Left.Ticks.Color = TeeFont1Col
        Bubble1.Chart.Axes.Right.Ticks.Color = TeeFont1Col
        Bubble1.Chart.Axes.Top.Ticks.Color = TeeFont1Col
        Bubble1.Chart.Axes.Bottom.MinorTicks.Color = TeeFont1Col
        Bubble1.Chart.Axes.Left.MinorTicks.Color = TeeFont1Col
        Bubble1.Chart.Axes.Right.MinorTicks.Color = TeeFont1Col
        Bubble1.Chart.Axes.Top.MinorTicks.Color = TeeFont1Col

        ' When tick marks are on, the top labels stay hidden even though the top ticks are shown,
        ' and minor ticks follow GridLine. When tick marks are off, every label, tick and minor
        ' tick is hidden.
        Select Case TickMarksToolStripMenuItem.Checked
            Case True
                Bubble1.Chart.Axes.Right.Labels.Visible = True
                Bubble1.Chart.Axes.Bottom.Labels.Visible = True
                Bubble1.Chart.Axes.Left.Labels.Visible = True
                Bubble1.Chart.Axes.Top.Labels.Visible = False
                Bubble1.Chart.Axes.Left.Ticks.Visible = True
                Bubble1.Chart.Axes.Right.Ticks.Visible = True
                Bubble1.Chart.Axes.Bottom.Ticks.Visible = True
                Bubble1.Chart.Axes.Top.Ticks.Visible = True
                Bubble1.Chart.Axes.Bottom.MinorTicks.Visible = GridLine
                Bubble1.Chart.Axes.Left.MinorTicks.Visible = GridLine
                Bubble1.Chart.Axes.Right.MinorTicks.Visible = GridLine
                Bubble1.Chart.Axes.Top.MinorTicks.Visible = GridLine
            Case False
                Bubble1.Chart.Axes.Right.Labels.Visible = False
                Bubble1.Chart.Axes.Bottom.Labels.Visible = False
                Bubble1.Chart.Axes.Left.Labels.Visible = False
                Bubble1.Chart.Axes.Top.Labels.Visible = False
                Bubble1.Chart.Axes.Left.Ticks.Visible = False
                Bubble1.Chart.Axes.Right.Ticks.Visible = False
                Bubble1.Chart.Axes.Bottom.Ticks.Visible = False
                Bubble1.Chart.Axes.Top.Ticks.Visible = False
                Bubble1.Chart.Axes.Bottom.MinorTicks.Visible = False
                Bubble1.Chart.Axes.Left.MinorTicks.Visible = False
                Bubble1.Chart.Axes.Right.MinorTicks.Visible = False
                Bubble1.Chart.Axes.Top.MinorTicks.Visible = False
        End Select

        ' The pen width is set on all four axes before visibility is chosen. An axis hidden now
        ' therefore already has the right width if a later call shows it.
        Bubble1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Bubble1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Bubble1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Bubble1.Chart.Axes.Top.AxisPen.Width = BordSize1
        ' Only the codes 1, 2 and 3 change axis visibility, and each adds one more axis to the
        ' previous code.
        Select Case AxesBorders
            Case 1
                Bubble1.Chart.Axes.Right.Visible = False
                Bubble1.Chart.Axes.Bottom.Visible = True
                Bubble1.Chart.Axes.Left.Visible = True
                Bubble1.Chart.Axes.Top.Visible = False
            Case 2
                Bubble1.Chart.Axes.Right.Visible = True
                Bubble1.Chart.Axes.Bottom.Visible = True
                Bubble1.Chart.Axes.Left.Visible = True
                Bubble1.Chart.Axes.Top.Visible = False
            Case 3
                Bubble1.Chart.Axes.Right.Visible = True
                Bubble1.Chart.Axes.Bottom.Visible = True
                Bubble1.Chart.Axes.Left.Visible = True
                Bubble1.Chart.Axes.Top.Visible = True
        End Select

        ' Turning the grid off is handled inline, while turning it on relies on ShowGrid1 for the
        ' grid styling.
        Select Case WallsTick
            Case False
                Bubble1.Chart.Axes.Bottom.Grid.Visible = False
                Bubble1.Chart.Axes.Left.Grid.Visible = False
                Bubble1.Chart.Axes.Right.Grid.Visible = False
                Bubble1.Chart.Axes.Top.Grid.Visible = False
            Case True
                ShowGrid1()
        End Select

        ' The series is made visible only after all styling is applied.
        Bubble1.Visible = True


        ' The axis titles InitVariables recalls from AxesTitle.
        Bubble1.Chart.Axes.Bottom.Title.Text = AxisTitles(1)
        ' Only the bottom and left titles are set, so the right and top axes keep whatever title
        ' text they already had.
        Bubble1.Chart.Axes.Left.Title.Text = AxisTitles(2)
' Error target of the handler. Both normal completion and any failure end the routine here.
L0:
    End Sub

End Class
