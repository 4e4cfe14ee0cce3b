' Applies the form's shared appearance settings to the Line2 series and its chart. It sets axis
' label and title fonts, pointer size and fill, axis and tick colours and widths, tick and label
' visibility, 3D mode, which axes show and gridlines. The values come from form-level fields and
' from menu item check states, so those must be set before InitLine2 runs for the chart to reflect
' them. It also holds a small coordinate helper and a handler that re-runs InitLine1 and then
' GetGraphType.
Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form



    Sub InitLine2()
        ' Always True; it serves as the first Case label of the tick-marks Select below, so that
        ' branch matches a checked menu item.
        Dim Checked As Boolean = True
        ' All four axes get identical label fonts from the AxesFont…1 fields, with colour taken
        ' from axesColor, which also colours titles, axis lines and ticks.
        Line2.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Line2.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Line2.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Line2.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Line2.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Line2.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line2.Chart.Axes.Bottom.Labels.Font.Color = axesColor
        Line2.Chart.Axes.Right.Labels.Font.Color = axesColor
        Line2.Chart.Axes.Left.Labels.Font.Color = axesColor
        Line2.Chart.Axes.Top.Labels.Font.Color = axesColor


        ' Axis titles use their own AxesTFont…1 set, so title and label fonts can differ while
        ' sharing axesColor.
        Line2.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Line2.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Line2.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Line2.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Line2.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Line2.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line2.Chart.Axes.Bottom.Title.Font.Color = axesColor
        Line2.Chart.Axes.Right.Title.Font.Color = axesColor
        Line2.Chart.Axes.Left.Title.Font.Color = axesColor
        Line2.Chart.Axes.Top.Title.Font.Color = axesColor

        ' AutoSize lets each title box size itself to the font just applied instead of keeping an
        ' old size.
        Line2.Chart.Axes.Bottom.Title.AutoSize = True
        Line2.Chart.Axes.Right.Title.AutoSize = True
        Line2.Chart.Axes.Left.Title.AutoSize = True
        Line2.Chart.Axes.Top.Title.AutoSize = True


        ' CShort rounds half to even, so pointSize 10 gives 2.5 and then 2, while 14 gives 3.5 and
        ' then 4; a quotient outside the Short range throws OverflowException.
        Dim pointerSize As Integer = CShort(pointSize / 4.0F)
        Line2.Pointer.HorizSize = pointerSize
        Line2.Pointer.VertSize = pointerSize
        Line2.Pointer.Visible = True
        ' Only the brush is toggled; the pointer stays visible in both cases, so an unfilled point
        ' is drawn as an outline.
        If PointFilled = True Then
            Line2.Pointer.Brush.Visible = True
        Else
            Line2.Pointer.Brush.Visible = False
            ' The foreground colour is set only in the unfilled case; a filled pointer keeps
            ' whatever colour it already had.
            Line2.Pointer.Brush.ForegroundColor = Color.Black
        End If

        Line2.Chart.Axes.Bottom.AxisPen.Color = axesColor
        Line2.Chart.Axes.Left.AxisPen.Color = axesColor
        Line2.Chart.Axes.Right.AxisPen.Color = axesColor
        Line2.Chart.Axes.Top.AxisPen.Color = axesColor

        ' Tick length and width are fixed numbers here, unlike colours and axis pen width, which
        ' come from form fields.
        Line2.Chart.Axes.Left.Ticks.Length = 7
        Line2.Chart.Axes.Right.Ticks.Length = 7
        Line2.Chart.Axes.Bottom.Ticks.Length = 7
        Line2.Chart.Axes.Top.Ticks.Length = 7
        Line2.Chart.Axes.Left.Ticks.Width = 1
        Line2.Chart.Axes.Right.Ticks.Width = 1
        Line2.Chart.Axes.Bottom.Ticks.Width = 1
        Line2.Chart.Axes.Top.Ticks.Width = 1
        Line2.Chart.Axes.Bottom.Ticks.Color = axesColor
        Line2.Chart.Axes.Left.Ticks.Color = axesColor
        Line2.Chart.Axes.Right.Ticks.Color = axesColor
        Line2.Chart.Axes.Top.Ticks.Color = axesColor
        Line2.Chart.Axes.Bottom.MinorTicks.Color = axesColor
        Line2.Chart.Axes.Left.MinorTicks.Color = axesColor
        Line2.Chart.Axes.Right.MinorTicks.Color = axesColor
        Line2.Chart.Axes.Top.MinorTicks.Color = axesColor

        ' When checked, labels show on the right, bottom and left axes but not the top, while
        ' ticks show on all four; when unchecked, every label and tick is hidden.
        Select Case TickMarksToolStripMenuItem.Checked
            Case Checked
                Line2.Chart.Axes.Right.Labels.Visible = True
                Line2.Chart.Axes.Bottom.Labels.Visible = True
                Line2.Chart.Axes.Left.Labels.Visible = True
                Line2.Chart.Axes.Top.Labels.Visible = False
                Line2.Chart.Axes.Left.Ticks.Visible = True
                Line2.Chart.Axes.Right.Ticks.Visible = True
                Line2.Chart.Axes.Bottom.Ticks.Visible = True
                Line2.Chart.Axes.Top.Ticks.Visible = True
            Case False
                Line2.Chart.Axes.Right.Labels.Visible = False
                Line2.Chart.Axes.Bottom.Labels.Visible = False
                Line2.Chart.Axes.Left.Labels.Visible = False
                Line2.Chart.Axes.Top.Labels.Visible = False

                Line2.Chart.Axes.Left.Ticks.Visible = False
                Line2.Chart.Axes.Right.Ticks.Visible = False
                Line2.Chart.Axes.Bottom.Ticks.Visible = False
                Line2.Chart.Axes.Top.Ticks.Visible = False
        End Select
        ' Turning 3D on gives a perspective view (Orthogonal False) at 25 percent depth with walls
        ' shown, and activates Rotate1 so the user can turn it.
        Select Case DChartToolStripMenuItem.Checked
            Case True
                Line2.Chart.Aspect.View3D = True
                Line2.Chart.Walls.Visible = True
                Line2.Chart.Aspect.Orthogonal = False
                Line2.Chart.Aspect.Chart3DPercent = 25
                Rotate1.Active = True
            Case False
                Line2.Chart.Aspect.View3D = False
                Line2.Chart.Walls.Visible = False
                ' Deactivates whichever tool sits at index 5 of the chart's Tools collection, so
                ' reordering that collection changes which tool this turns off.
                Line2.Chart.Tools.Item(5).Active = False
        End Select
        ' BordSize1 sets the line width of every axis, including axes hidden by the axesMode step
        ' below.
        Line2.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Line2.Chart.Axes.Right.AxisPen.Width = BordSize1
        Line2.Chart.Axes.Left.AxisPen.Width = BordSize1
        Line2.Chart.Axes.Top.AxisPen.Width = BordSize1

        ' Mode 1 shows bottom and left, 2 adds right, 3 shows all four; any other value leaves
        ' axis visibility as it was.
        Select Case axesMode
            Case 1
                Line2.Chart.Axes.Right.Visible = False
                Line2.Chart.Axes.Bottom.Visible = True
                Line2.Chart.Axes.Left.Visible = True
                Line2.Chart.Axes.Top.Visible = False
            Case 2
                Line2.Chart.Axes.Right.Visible = True
                Line2.Chart.Axes.Bottom.Visible = True
                Line2.Chart.Axes.Left.Visible = True
                Line2.Chart.Axes.Top.Visible = False
            Case 3
                Line2.Chart.Axes.Right.Visible = True
                Line2.Chart.Axes.Bottom.Visible = True
                Line2.Chart.Axes.Left.Visible = True
                Line2.Chart.Axes.Top.Visible = True
        End Select

        ' With the grid on, the method returns here and leaves the gridlines as they are. Any step
        ' added below this line is skipped whenever GridVisible is True.
        If GridVisible = True Then Exit Sub
        ' Reached only when the grid is off, and then clears the gridlines on all four axes.
        Line2.Chart.Axes.Bottom.Grid.Visible = False
        Line2.Chart.Axes.Left.Grid.Visible = False
        Line2.Chart.Axes.Right.Grid.Visible = False
        Line2.Chart.Axes.Top.Grid.Visible = False

    End Sub

    ''' <summary>
    ''' Writes its result through the ByRef Xcoord and returns nothing; with RightVal 100 and TopVal
    ''' -30 it gives 100 + |-15| = 115, since the sign of TopVal never matters.
    ''' </summary>
    Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)

        Xcoord = RightVal + (Math.Abs(TopVal / 2.0!))
    End Sub

    ''' <summary>
    ''' Runs InitLine1 and then GetGraphType, in that order, on each change event it receives.
    ''' </summary>
    Private Sub VMultiLine_Name_Change(sender As Object, e As System.EventArgs)
        InitLine1()
        GetGraphType()
    End Sub
End Class
