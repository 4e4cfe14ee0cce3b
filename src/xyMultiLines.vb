' Formats the Line3 chart of the XYMultiLine form from settings held outside InitLine3. One shared
' font set styles the axis labels and a second styles the axis titles, while AxesColor colours all
' axis text, lines and ticks. PointSize and PointFilled shape the series pointer. Two menu checks
' switch labels and ticks on or off and choose a rotatable 3D view or a flat one. vAxesmode then
' picks which axes show, and GridVisible decides whether grids are hidden, in that fixed order,
' because the grid step can end the method early.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System
Imports System.Drawing.Printing
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports System.Math


Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the axis layout mode that InitLine3 reads: 1, 2 and 3 are handled. Its default of 0,
    ''' or any other value, matches no Case there, so axis visibility is left as the chart already
    ''' had it.
    ''' </summary>
    Private vAxesmode As Short

    ''' <summary>
    ''' Applies the saved formatting to the chart behind Line3. It reads AxesColor, PointSize, PointFilled,
    ''' vAxesmode, GridVisible, the two menu checks and the shared axis font settings. Every step
    ''' assigns fixed values, so calling it again re-applies the same state.
    ''' </summary>
    Public Sub InitLine3()
        ' Because this is True, the Select Case on the tick-marks menu check below acts as a plain
        ' If: checked runs the first branch and unchecked runs Case Else.
        Dim vTicks As Boolean = True

        ' Label fonts on all four axes come from one shared set of settings. AxesColor is reused for
        ' label text, titles, axis lines and ticks, so a single colour setting drives the whole
        ' axis styling.
        Line3.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line3.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line3.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line3.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Line3.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line3.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line3.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1

        Line3.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Line3.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line3.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line3.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1

        Line3.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Line3.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line3.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line3.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1

        Line3.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Line3.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line3.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line3.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1

        Line3.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Line3.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line3.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line3.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1

        Line3.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        Line3.Chart.Axes.Bottom.Labels.Font.Color = AxesColor
        Line3.Chart.Axes.Right.Labels.Font.Color = AxesColor
        Line3.Chart.Axes.Left.Labels.Font.Color = AxesColor

        Line3.Chart.Axes.Top.Labels.Font.Color = AxesColor

        ' Titles take their font from a second setting set, the T-prefixed names, separate from
        ' the label fonts. Titles and labels can therefore differ in face and style while still
        ' sharing AxesColor.
        Line3.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line3.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line3.Chart.Axes.Left.Title.Font.Name = AxesTFont1

        Line3.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Line3.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line3.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line3.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1

        Line3.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Line3.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line3.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line3.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1

        Line3.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Line3.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line3.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line3.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1

        Line3.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Line3.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line3.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line3.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1

        Line3.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Line3.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line3.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line3.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1

        Line3.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Line3.Chart.Axes.Bottom.Title.Font.Color = AxesColor
        Line3.Chart.Axes.Right.Title.Font.Color = AxesColor
        Line3.Chart.Axes.Left.Title.Font.Color = AxesColor

        Line3.Chart.Axes.Top.Title.Font.Color = AxesColor

        Line3.Chart.Axes.Bottom.Title.AutoSize = True
        Line3.Chart.Axes.Right.Title.AutoSize = True
        Line3.Chart.Axes.Left.Title.AutoSize = True

        Line3.Chart.Axes.Top.Title.AutoSize = True


        ' CShort rounds half to even, so PointSize 10 gives 2.5, which becomes 2, and PointSize 14
        ' gives 3.5, which becomes 4. A quotient above 32767 throws an OverflowException. The same
        ' value feeds both sizes, so the pointer stays square.
        Dim HorizDisp As Integer = CShort(PointSize / 4)


        Line3.Pointer.HorizSize = HorizDisp
        Line3.Pointer.VertSize = HorizDisp
        ' The pointer is made visible on every call, even when rounding gives a size of 0. For
        ' example, PointSize 2 gives 0.5, which rounds to even as 0.
        Line3.Pointer.Visible = True
        ' Without PointFilled the pointer is drawn unfilled, and its brush foreground is reset to
        ' black.
        If PointFilled = True Then
            ' A visible brush draws the pointer filled. The foreground colour is not set on this
            ' path, so it keeps whatever value it had before, including black from an earlier
            ' unfilled call.
            Line3.Pointer.Brush.Visible = True

        Else
            Line3.Pointer.Brush.Visible = False
            Line3.Pointer.Brush.ForegroundColor = Color.Black


        End If


        'Affecte la couleur à l’axe des X
        Line3.Chart.Axes.Bottom.AxisPen.Color = AxesColor

        'Affecte la couleur à l’axe des Y
        Line3.Chart.Axes.Left.AxisPen.Color = AxesColor

        'Affecte la couleur à l’axe des Y2
        Line3.Chart.Axes.Right.AxisPen.Color = AxesColor

        'Affecte la couleur à l’axe des X2
        Line3.Chart.Axes.Top.AxisPen.Color = AxesColor
        ' tick marks length 
        Line3.Chart.Axes.Left.Ticks.Length = 7
        Line3.Chart.Axes.Right.Ticks.Length = 7
        Line3.Chart.Axes.Bottom.Ticks.Length = 7

        Line3.Chart.Axes.Top.Ticks.Length = 7

        ' default notch is 1 
        Line3.Chart.Axes.Left.Ticks.Width = 1
        Line3.Chart.Axes.Right.Ticks.Width = 1
        Line3.Chart.Axes.Bottom.Ticks.Width = 1

        Line3.Chart.Axes.Top.Ticks.Width = 1

        'AXE INFERIEUR
        '*****************************************************************************************
        Line3.Chart.Axes.Bottom.Ticks.Color = AxesColor

        'AXE DE GAUCHE
        '*****************************************************************************************
        Line3.Chart.Axes.Left.Ticks.Color = AxesColor

        'AXE DE DROITE
        '*****************************************************************************************
        Line3.Chart.Axes.Right.Ticks.Color = AxesColor

        'AXE SUPERIEUR
        '*****************************************************************************************
        Line3.Chart.Axes.Top.Ticks.Color = AxesColor

        'AXE INFERIEUR
        '*****************************************************************************************
        Line3.Chart.Axes.Bottom.MinorTicks.Color = AxesColor
        ' minor ticks color
        'AXE DE GAUCHE
        '*****************************************************************************************
        Line3.Chart.Axes.Left.MinorTicks.Color = AxesColor
        ' minor ticks color...
        'AXE DE DROITE
        '*****************************************************************************************
        Line3.Chart.Axes.Right.MinorTicks.Color = AxesColor
        ' minor ticks color...
        'AXE SUPERIEUR
        '*****************************************************************************************
        Line3.Chart.Axes.Top.MinorTicks.Color = AxesColor
        ' minor ticks color


        Select Case TickMarksToolStripMenuItem.Checked

            ' When the menu is checked, labels show on the right, bottom and left axes but stay
            ' hidden on the top axis. Ticks show on all four axes, so a top axis made visible by
            ' vAxesmode 3 has ticks without labels.
            Case vTicks



                Line3.Chart.Axes.Right.Labels.Visible = True
                Line3.Chart.Axes.Bottom.Labels.Visible = True
                Line3.Chart.Axes.Left.Labels.Visible = True
                Line3.Chart.Axes.Top.Labels.Visible = False

                Line3.Chart.Axes.Left.Ticks.Visible = True
                Line3.Chart.Axes.Right.Ticks.Visible = True
                Line3.Chart.Axes.Bottom.Ticks.Visible = True

                Line3.Chart.Axes.Top.Ticks.Visible = True


            ' When unchecked, labels and major ticks are hidden on all four axes. Minor ticks are
            ' not switched off here; they only received their colour above.
            Case Else
                Line3.Chart.Axes.Right.Labels.Visible = False
                Line3.Chart.Axes.Bottom.Labels.Visible = False
                Line3.Chart.Axes.Left.Labels.Visible = False

                Line3.Chart.Axes.Top.Labels.Visible = False

                Line3.Chart.Axes.Left.Ticks.Visible = False
                Line3.Chart.Axes.Right.Ticks.Visible = False
                Line3.Chart.Axes.Bottom.Ticks.Visible = False
                Line3.Chart.Axes.Top.Ticks.Visible = False
        End Select






        ' The checked 3D option gives a perspective view, since Orthogonal is False, with depth at
        ' 25 percent of the chart. It also activates Rotate1 so the view can be turned.
        If DChartToolStripMenuItem.Checked = True Then
            Line3.Chart.Aspect.View3D = True
            Line3.Chart.Walls.Visible = True

            Line3.Chart.Aspect.Orthogonal = False
            Line3.Chart.Aspect.Chart3DPercent = 25

            Rotate1.Active = True

        Else
            ' The flat branch turns off the tool at position 5 in Line3.Chart.Tools, whichever
            ' tool sits there, rather than Rotate1 by name. Changing the order of the chart's
            ' tools changes what gets disabled here.
            Line3.Chart.Aspect.View3D = False
            Line3.Chart.Walls.Visible = False
            Line3.Chart.Tools(5).Active = False

        End If

        ' BordSize1 sets the line width of all four axes, including any that the vAxesmode step
        ' below hides.
        Line3.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Line3.Chart.Axes.Right.AxisPen.Width = BordSize1
        Line3.Chart.Axes.Left.AxisPen.Width = BordSize1
        Line3.Chart.Axes.Top.AxisPen.Width = BordSize1
        ' Mode 1 shows only bottom and left, mode 2 adds right, and mode 3 adds top. This makes
        ' the top axis visible only in mode 3.
        Select Case vAxesmode
            Case 1

                Line3.Chart.Axes.Right.Visible = False

                Line3.Chart.Axes.Bottom.Visible = True
                Line3.Chart.Axes.Left.Visible = True
                Line3.Chart.Axes.Top.Visible = False

            Case 2
                Line3.Chart.Axes.Right.Visible = True
                Line3.Chart.Axes.Bottom.Visible = True
                Line3.Chart.Axes.Left.Visible = True
                Line3.Chart.Axes.Top.Visible = False

            Case 3

                Line3.Chart.Axes.Right.Visible = True
                Line3.Chart.Axes.Bottom.Visible = True
                Line3.Chart.Axes.Left.Visible = True
                Line3.Chart.Axes.Top.Visible = True
        End Select
        ' With GridVisible True the method returns here and leaves grid visibility as the chart
        ' already has it, without turning grids on. Any new step placed after this block would be
        ' skipped whenever GridVisible is True, so additions belong above it.
        If GridVisible = True Then
            Exit Sub
        Else
            ' Nothing in this method sets a grid visible again. After one call with GridVisible
            ' False, a later call with True leaves all four grids hidden.
            Line3.Chart.Axes.Bottom.Grid.Visible = False
            Line3.Chart.Axes.Left.Grid.Visible = False

            Line3.Chart.Axes.Right.Grid.Visible = False

            Line3.Chart.Axes.Top.Grid.Visible = False
        End If

    End Sub
End Class
