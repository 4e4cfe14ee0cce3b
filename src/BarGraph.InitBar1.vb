' Resets and restyles the bar chart on this form from form-level settings each time InitBar1 runs.
' It first disables or clears the drawing tools and deactivates entries 1 to 20 of ᝏᙂ. It then
' applies one font, colour and pen scheme to all four axes. Finally, it picks tick, 3D, axis and
' grid visibility from menu check states and the fields ᝄᙂ and ᣲ, and sets the header and axis
' titles. Any runtime error jumps to a handler that only restores the cursor, so the remaining
' steps are skipped.
Partial Class BarGraph
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Chooses grid handling in InitBar1: False (the default for a Boolean field) hides the grid on
	''' every axis, and True delegates to ShowGrid1.
	''' </summary>
	Private ᣲ As Boolean


    Public Sub InitBar1()

		' From here on, any failure, such as a missing index in ᝏᙂ, ᣡ or the Tools collection,
		' jumps to the label and leaves the chart only partly configured.
		On Error GoTo TchartDefSomethingWentWrong
		DrawLine1.EnableDraw = False

		Bar1.Chart.Panel.Color = Color.White
		Bar1.Chart.Panel.Brush.Color = Color.White

		Dim i As Integer
        ' Indexes 1 through 20 are each set inactive, so the collection must reach index 20 or the
        ' handler takes over.
        For i = 1 To 20
            Me.ᝏᙂ(i).Active = False
        Next i

		' DrawLine2 and DrawLine4 lose their lines, while DrawLine1 above only has drawing
		' switched off and keeps its lines.
		DrawLine2.Lines.Clear()
		DrawLine4.Lines.Clear()

		' Tick labels on all four axes share the AxesFont*1 settings, and their colour comes from
		' ᣢ, which also colours titles, axis pens and ticks below.
		Bar1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
		Bar1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
		Bar1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
		Bar1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

		Bar1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
		Bar1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
		Bar1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
		Bar1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

		Bar1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
		Bar1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
		Bar1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
		Bar1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

		Bar1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
		Bar1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
		Bar1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
		Bar1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

		Bar1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
		Bar1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
		Bar1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
		Bar1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

		Bar1.Chart.Axes.Bottom.Labels.Font.StrikeOut = AxesFontStrikeOut1
		Bar1.Chart.Axes.Right.Labels.Font.StrikeOut = AxesFontStrikeOut1
		Bar1.Chart.Axes.Left.Labels.Font.StrikeOut = AxesFontStrikeOut1
		Bar1.Chart.Axes.Top.Labels.Font.StrikeOut = AxesFontStrikeOut1

		Bar1.Chart.Axes.Bottom.Labels.Font.Color = ᣢ
		Bar1.Chart.Axes.Right.Labels.Font.Color = ᣢ
		Bar1.Chart.Axes.Left.Labels.Font.Color = ᣢ
		Bar1.Chart.Axes.Top.Labels.Font.Color = ᣢ

		' Axis titles use the separate AxesTFont*1 group, so title and label fonts can differ
		' while sharing the colour ᣢ.
		Bar1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
		Bar1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
		Bar1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
		Bar1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

		Bar1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
		Bar1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
		Bar1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
		Bar1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

		Bar1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
		Bar1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
		Bar1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
		Bar1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

		Bar1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
		Bar1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
		Bar1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
		Bar1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

		Bar1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
		Bar1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
		Bar1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
		Bar1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

		Bar1.Chart.Axes.Bottom.Title.Font.StrikeOut = AxesTFontStrikeOut1
		Bar1.Chart.Axes.Right.Title.Font.StrikeOut = AxesTFontStrikeOut1
		Bar1.Chart.Axes.Left.Title.Font.StrikeOut = AxesTFontStrikeOut1
		Bar1.Chart.Axes.Top.Title.Font.StrikeOut = AxesTFontStrikeOut1

		Bar1.Chart.Axes.Bottom.Title.Font.Color = ᣢ
		Bar1.Chart.Axes.Right.Title.Font.Color = ᣢ
		Bar1.Chart.Axes.Left.Title.Font.Color = ᣢ
		Bar1.Chart.Axes.Top.Title.Font.Color = ᣢ

		Bar1.Chart.Axes.Bottom.Title.AutoSize = True
		Bar1.Chart.Axes.Right.Title.AutoSize = True
		Bar1.Chart.Axes.Left.Title.AutoSize = True
		Bar1.Chart.Axes.Top.Title.AutoSize = True

		' VB's / yields a Double, and assigning it to a Short rounds to the nearest even integer.
		' For example, hs = 10 gives 2.5 and then 2, while hs = 14 gives 3.5 and then 4. A result
		' outside the Short range raises an overflow that goes to the handler.
		Dim k As Short = hs / 4

		Bar1.BarWidthPercent = 50
		Bar1.BarStyle = Steema.TeeChart.Styles.BarStyles.Rectangle

		Bar1.Chart.Axes.Bottom.AxisPen.Color = ᣢ
		Bar1.Chart.Axes.Left.AxisPen.Color = ᣢ
		Bar1.Chart.Axes.Right.AxisPen.Color = ᣢ
		Bar1.Chart.Axes.Top.AxisPen.Color = ᣢ

		' Every axis gets 7-pixel major ticks that are 1 pixel wide.
		Bar1.Chart.Axes.Left.Ticks.Length = 7
		Bar1.Chart.Axes.Right.Ticks.Length = 7
		Bar1.Chart.Axes.Bottom.Ticks.Length = 7
		Bar1.Chart.Axes.Top.Ticks.Length = 7

		Bar1.Chart.Axes.Left.Ticks.Width = 1
		Bar1.Chart.Axes.Right.Ticks.Width = 1
		Bar1.Chart.Axes.Bottom.Ticks.Width = 1
		Bar1.Chart.Axes.Top.Ticks.Width = 1

		Bar1.Chart.Axes.Bottom.Ticks.Color = ᣢ
		Bar1.Chart.Axes.Left.Ticks.Color = ᣢ
		Bar1.Chart.Axes.Right.Ticks.Color = ᣢ
		Bar1.Chart.Axes.Top.Ticks.Color = ᣢ

		Bar1.Chart.Axes.Bottom.MinorTicks.Color = ᣢ
		Bar1.Chart.Axes.Left.MinorTicks.Color = ᣢ
		Bar1.Chart.Axes.Right.MinorTicks.Color = ᣢ
		Bar1.Chart.Axes.Top.MinorTicks.Color = ᣢ
		' Even when tick marks are on, the top axis labels stay hidden. Only the left and right
		' axes get minor ticks, and Edit > Minor Ticks (MinorTicks1) switches them.
		Select Case TickMarksToolStripMenuItem.Checked
			Case True
				Bar1.Chart.Axes.Right.Labels.Visible = True
				Bar1.Chart.Axes.Bottom.Labels.Visible = True
				Bar1.Chart.Axes.Left.Labels.Visible = True
				Bar1.Chart.Axes.Top.Labels.Visible = False

				Bar1.Chart.Axes.Left.Ticks.Visible = True
				Bar1.Chart.Axes.Right.Ticks.Visible = True
				Bar1.Chart.Axes.Bottom.Ticks.Visible = True
				Bar1.Chart.Axes.Top.Ticks.Visible = True

				Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
				Bar1.Chart.Axes.Left.MinorTicks.Visible = MinorTicks1
				Bar1.Chart.Axes.Right.MinorTicks.Visible = MinorTicks1

				Bar1.Chart.Axes.Top.MinorTicks.Visible = False

			' This branch hides labels and major ticks but does not touch minor-tick visibility,
			' so minor ticks keep whatever state they already had.
			Case False
				Bar1.Chart.Axes.Right.Labels.Visible = False
				Bar1.Chart.Axes.Bottom.Labels.Visible = False
				Bar1.Chart.Axes.Left.Labels.Visible = False
				Bar1.Chart.Axes.Top.Labels.Visible = False
				Bar1.Chart.Axes.Left.Ticks.Visible = False
				Bar1.Chart.Axes.Right.Ticks.Visible = False
				Bar1.Chart.Axes.Bottom.Ticks.Visible = False
				Bar1.Chart.Axes.Top.Ticks.Visible = False
		End Select

		Select Case DChartToolStripMenuItem.Checked
			Case True
				' 3D mode uses a perspective (non-orthogonal) view with depth at 50 percent and
				' enables Rotate1.
				Bar1.Chart.Aspect.View3D = True
				Bar1.Chart.Walls.Visible = True
				Bar1.Chart.Aspect.Orthogonal = False
				Bar1.Chart.Aspect.Chart3DPercent = 50
				Rotate1.Active = True

			Case Else
				Bar1.Chart.Aspect.View3D = False
				Bar1.Chart.Walls.Visible = False
				' The 2D branch switches off the tool at position 5 of the Tools collection by
				' index, not Rotate1 by name.
				Bar1.Chart.Tools.Item(5).Active = False
		End Select

		' BordSize1 sets the pen width of all four axis lines at once.
		Bar1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
		Bar1.Chart.Axes.Right.AxisPen.Width = BordSize1
		Bar1.Chart.Axes.Left.AxisPen.Width = BordSize1
		Bar1.Chart.Axes.Top.AxisPen.Width = BordSize1

		' A value of 1 shows only the left and bottom axes, 2 adds the right axis, and 3 shows all
		' four. Any other value leaves axis visibility as it was.
		Select Case ᝄᙂ
			Case Is = 1
				Bar1.Chart.Axes.Right.Visible = False
				Bar1.Chart.Axes.Bottom.Visible = True
				Bar1.Chart.Axes.Left.Visible = True
				Bar1.Chart.Axes.Top.Visible = False
			Case Is = 2
				Bar1.Chart.Axes.Right.Visible = True
				Bar1.Chart.Axes.Bottom.Visible = True
				Bar1.Chart.Axes.Left.Visible = True
				Bar1.Chart.Axes.Top.Visible = False
			Case Is = 3
				Bar1.Chart.Axes.Right.Visible = True
				Bar1.Chart.Axes.Bottom.Visible = True
				Bar1.Chart.Axes.Left.Visible = True
				Bar1.Chart.Axes.Top.Visible = True
		End Select

		Select Case ᣲ
			Case False
				Bar1.Chart.Axes.Bottom.Grid.Visible = False
				Bar1.Chart.Axes.Left.Grid.Visible = False
				Bar1.Chart.Axes.Right.Grid.Visible = False
				Bar1.Chart.Axes.Top.Grid.Visible = False
			Case True
				ShowGrid1()

		End Select

		Bar1.Visible = True

		' The header belongs to TChart1, not Bar1.Chart, and takes its colour from ᣙ and its text
		' from ᣂ.
		TChart1.Chart.Header.Visible = True
		TChart1.Chart.Header.Font.Name = TitleFont1
		TChart1.Chart.Header.Font.Size = TitleFontSize1
		TChart1.Chart.Header.Font.Bold = TitleFontBold1
		TChart1.Chart.Header.Font.Italic = TitleFontItalic1
		TChart1.Chart.Header.Font.UnderLine = TitleFontUnderline1
		TChart1.Chart.Header.Font.Strikeout = TitleFontStrikeOut1
		TChart1.Chart.Header.Font.Color = ᣙ
		TChart1.Chart.Header.Text = ᣂ

		' Only the bottom and left titles are set here, from ᣡ(1) and ᣡ(2). The right and top
		' titles keep their earlier text.
		Bar1.Chart.Axes.Bottom.Title.Text = ᣡ(1)
		Bar1.Chart.Axes.Left.Title.Text = ᣡ(2)


		' Leaving here keeps a successful run from falling through into the error label.
		Exit Sub
TchartDefSomethingWentWrong:
		' The handler discards the error and only resets the cursor, so the caller gets no signal
		' that setup stopped early.
		Cursor.Current = Cursors.Default

	End Sub


End Class
