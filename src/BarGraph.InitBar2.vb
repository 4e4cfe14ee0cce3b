' Styles the Bar2 chart from form-level settings and menu check states, then shows it. Fonts,
' colors and pens are copied the same way to all four axes from fields such as AxesFont1 and
' BordSize1, so those fields must hold their values before InitBar2 runs. The tick-mark and 3D
' menu items switch labels, ticks, the 3D view and rotation on or off. The values ᝄᙂ and ᣲ then
' decide which axes and grids remain visible, and Bar2 is shown only after all of this.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Most assignments overwrite the property outright, so repeating the call with unchanged
	''' fields gives the same result; only the axis-visibility and grid branches can leave earlier
	''' values in place.
	''' </summary>
	Public Sub InitBar2()
		With Me
			' Axis labels use the AxesFont...1 fields and titles use the separate AxesTFont...1
			' fields, so labels and titles can differ while the four axes always match each other.
			.Bar2.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
			.Bar2.Chart.Axes.Right.Labels.Font.Name = AxesFont1
			.Bar2.Chart.Axes.Left.Labels.Font.Name = AxesFont1
			.Bar2.Chart.Axes.Top.Labels.Font.Name = AxesFont1
			.Bar2.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
			.Bar2.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
			.Bar2.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
			.Bar2.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
			.Bar2.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
			.Bar2.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
			.Bar2.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
			.Bar2.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
			.Bar2.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
			.Bar2.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
			.Bar2.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
			.Bar2.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
			.Bar2.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
			.Bar2.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
			.Bar2.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
			.Bar2.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
			.Bar2.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
			.Bar2.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
			.Bar2.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
			.Bar2.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
			' The same ᣢ value is assigned to the label, title, axis pen, tick and minor-tick
			' colors, so every axis part shares one color.
			.Bar2.Chart.Axes.Bottom.Labels.Font.Color = ᣢ
			.Bar2.Chart.Axes.Right.Labels.Font.Color = ᣢ
			.Bar2.Chart.Axes.Left.Labels.Font.Color = ᣢ
			.Bar2.Chart.Axes.Top.Labels.Font.Color = ᣢ
			.Bar2.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
			.Bar2.Chart.Axes.Right.Title.Font.Name = AxesTFont1
			.Bar2.Chart.Axes.Left.Title.Font.Name = AxesTFont1
			.Bar2.Chart.Axes.Top.Title.Font.Name = AxesTFont1
			.Bar2.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
			.Bar2.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
			.Bar2.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
			.Bar2.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
			.Bar2.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
			.Bar2.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
			.Bar2.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
			.Bar2.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
			.Bar2.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
			.Bar2.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
			.Bar2.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
			.Bar2.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
			.Bar2.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
			.Bar2.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
			.Bar2.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
			.Bar2.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
			.Bar2.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
			.Bar2.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
			.Bar2.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
			.Bar2.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
			.Bar2.Chart.Axes.Bottom.Title.Font.Color = ᣢ
			.Bar2.Chart.Axes.Right.Title.Font.Color = ᣢ
			.Bar2.Chart.Axes.Left.Title.Font.Color = ᣢ
			.Bar2.Chart.Axes.Top.Title.Font.Color = ᣢ
			' AutoSize lets each title's space follow its text and its AxesTFontSize1 font size.
			.Bar2.Chart.Axes.Bottom.Title.AutoSize = True
			.Bar2.Chart.Axes.Right.Title.AutoSize = True
			.Bar2.Chart.Axes.Left.Title.AutoSize = True
			.Bar2.Chart.Axes.Top.Title.AutoSize = True
			Dim tickMarkSize As Short = CShort(hs / 4)
			' Bars fill half of each category slot and are drawn as plain rectangles.
			.Bar2.BarWidthPercent = 50
			.Bar2.BarStyle = Steema.TeeChart.Styles.BarStyles.Rectangle
			.Bar2.Chart.Axes.Bottom.AxisPen.Color = ᣢ
			.Bar2.Chart.Axes.Left.AxisPen.Color = ᣢ
			.Bar2.Chart.Axes.Right.AxisPen.Color = ᣢ
			.Bar2.Chart.Axes.Top.AxisPen.Color = ᣢ
			' Tick length and width are fixed numbers, so they do not follow BordSize1 or any font
			' setting.
			.Bar2.Chart.Axes.Left.Ticks.Length = 7
			.Bar2.Chart.Axes.Right.Ticks.Length = 7
			.Bar2.Chart.Axes.Bottom.Ticks.Length = 7
			.Bar2.Chart.Axes.Top.Ticks.Length = 7
			.Bar2.Chart.Axes.Left.Ticks.Width = 1
			.Bar2.Chart.Axes.Right.Ticks.Width = 1
			.Bar2.Chart.Axes.Bottom.Ticks.Width = 1
			.Bar2.Chart.Axes.Top.Ticks.Width = 1
			.Bar2.Chart.Axes.Bottom.Ticks.Color = ᣢ
			.Bar2.Chart.Axes.Left.Ticks.Color = ᣢ
			.Bar2.Chart.Axes.Right.Ticks.Color = ᣢ
			.Bar2.Chart.Axes.Top.Ticks.Color = ᣢ
			.Bar2.Chart.Axes.Bottom.MinorTicks.Color = ᣢ
			.Bar2.Chart.Axes.Left.MinorTicks.Color = ᣢ
			.Bar2.Chart.Axes.Right.MinorTicks.Color = ᣢ
			.Bar2.Chart.Axes.Top.MinorTicks.Color = ᣢ
			' When this item is checked, labels show on the left, right and bottom axes but not on
			' the top axis, while ticks show on all four. Case Else, which is False, hides every
			' label and tick.
			Select Case .TickMarksToolStripMenuItem.Checked
				Case True
					.Bar2.Chart.Axes.Right.Labels.Visible = True
					.Bar2.Chart.Axes.Bottom.Labels.Visible = True
					.Bar2.Chart.Axes.Left.Labels.Visible = True
					.Bar2.Chart.Axes.Top.Labels.Visible = False
					.Bar2.Chart.Axes.Left.Ticks.Visible = True
					.Bar2.Chart.Axes.Right.Ticks.Visible = True
					.Bar2.Chart.Axes.Bottom.Ticks.Visible = True
					.Bar2.Chart.Axes.Top.Ticks.Visible = True
				Case Else
					.Bar2.Chart.Axes.Right.Labels.Visible = False
					.Bar2.Chart.Axes.Bottom.Labels.Visible = False
					.Bar2.Chart.Axes.Left.Labels.Visible = False
					.Bar2.Chart.Axes.Top.Labels.Visible = False
					.Bar2.Chart.Axes.Left.Ticks.Visible = False
					.Bar2.Chart.Axes.Right.Ticks.Visible = False
					.Bar2.Chart.Axes.Bottom.Ticks.Visible = False
					.Bar2.Chart.Axes.Top.Ticks.Visible = False
			End Select
			' When checked, the chart uses a perspective (non-orthogonal) 3D view with 50 percent
			' depth and walls, and Rotate1 is activated. When unchecked, the view is flat with no
			' walls, and the chart tool at index 5 is deactivated.
			Select Case .DChartToolStripMenuItem.Checked
				Case True
					.Bar2.Chart.Aspect.View3D = True
					.Bar2.Chart.Walls.Visible = True
					.Bar2.Chart.Aspect.Orthogonal = False
					.Bar2.Chart.Aspect.Chart3DPercent = 50
					.Rotate1.Active = True
				Case False
					.Bar2.Chart.Aspect.View3D = False
					.Bar2.Chart.Walls.Visible = False
					.Bar2.Chart.Tools(5).Active = False
			End Select
			' Axis line thickness follows BordSize1 on all four sides.
			.Bar2.Chart.Axes.Bottom.AxisPen.Width = BordSize1
			.Bar2.Chart.Axes.Right.AxisPen.Width = BordSize1
			.Bar2.Chart.Axes.Left.AxisPen.Width = BordSize1
			.Bar2.Chart.Axes.Top.AxisPen.Width = BordSize1
			' 1 shows left and bottom, 2 adds right, and 3 adds top. Any other value, such as 0 or
			' 4, matches no case and leaves each axis's visibility as it was before.
			Select Case ᝄᙂ
				Case 1
					.Bar2.Chart.Axes.Right.Visible = False
					.Bar2.Chart.Axes.Bottom.Visible = True
					.Bar2.Chart.Axes.Left.Visible = True
					.Bar2.Chart.Axes.Top.Visible = False
				Case 2
					.Bar2.Chart.Axes.Right.Visible = True
					.Bar2.Chart.Axes.Bottom.Visible = True
					.Bar2.Chart.Axes.Left.Visible = True
					.Bar2.Chart.Axes.Top.Visible = False
				Case 3
					.Bar2.Chart.Axes.Right.Visible = True
					.Bar2.Chart.Axes.Bottom.Visible = True
					.Bar2.Chart.Axes.Left.Visible = True
					.Bar2.Chart.Axes.Top.Visible = True
			End Select
			' False hides all four grids. The empty True case does not turn grids back on, so a
			' grid hidden by an earlier call stays hidden.
			Select Case ᣲ
				Case False
					.Bar2.Chart.Axes.Bottom.Grid.Visible = False
					.Bar2.Chart.Axes.Left.Grid.Visible = False
					.Bar2.Chart.Axes.Right.Grid.Visible = False
					.Bar2.Chart.Axes.Top.Grid.Visible = False
				Case True
			End Select
			' Bar2 is made visible last, so it appears only once all of its styling is applied.
			.Bar2.Visible = True
		End With
	End Sub
End Class
