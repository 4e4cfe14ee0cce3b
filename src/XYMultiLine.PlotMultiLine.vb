' Rebuilds three line series and the axes of three charts from point arrays held on the form,
' switching between a log-linear and a fully linear layout. Helper routines run first, then each
' chart's axes get their scale type, tick counts, label style and either a fixed range from xmin,
' xmax, ymin and ymax or automatic scaling, chosen by FormBlack. Each series is then cleared and
' refilled from its own pair of arrays, walking indices 0 to indx - 1. Only TChart1 gets
' increments from its data range and an explicit Draw, and any runtime error ends the routine
' through a single handler.
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart
Imports Steema.TeeChart.Lines
Imports Steema.TeeChart.Styles

Partial Public Class XYMultiLine
    Inherits Form

    ''' <summary>
    ''' Reads only form-level state (GraphType, FormBlack, indx, lthck, reglin, the range fields and
    ''' the point arrays) and returns nothing, so everything it needs must be set before it is
    ''' called.
    ''' </summary>
    Sub PlotMultiLIne()
        ' One counter is shared by all three fill loops, and each loop restarts it at 0.
        Dim i As Long

        ' Any runtime error below jumps to err_Renamed, which skips the remaining setup and the
        ' final Draw.
        On Error GoTo err_Renamed

        ' These three helpers run before any axis is touched, because the fixed-range branch
        ' further down reads xmin, xmax, ymin and ymax as they stand after these calls.
        PrepareSeriesParameters()


        CalculateXrange()

        SetAxesForXYGraphs()

        ' The log-linear layout keeps the bottom and top axes linear and puts both vertical axes
        ' on a base-10 log scale; any other GraphType string makes all four axes linear.
        If GraphType = "XY Multi-Line Log-Linear Plot" Then         'Set log to Linear axes
            TChart1.Axes.Bottom.Logarithmic = False
            TChart1.Axes.Right.Logarithmic = True
            TChart1.Axes.Left.Logarithmic = True
            TChart1.Axes.Top.Logarithmic = False
            TChart1.Axes.Left.LogarithmicBase = 10
            TChart1.Axes.Right.LogarithmicBase = 10
            ' TChart1 takes minor-tick visibility from boa in both branches, while TChart2 and
            ' TChart3 below use fixed True and False values instead.
            TChart1.Axes.Bottom.MinorTicks.Visible = boa
            TChart1.Axes.Left.MinorTicks.Visible = boa
            TChart1.Axes.Right.MinorTicks.Visible = boa
            TChart1.Axes.Top.MinorTicks.Visible = boa
            ' A count of 8 minor ticks fits one log decade, with one tick at each of 2 through 9
            ' between two powers of ten.
            TChart1.Axes.Bottom.MinorTickCount = 8
            TChart1.Axes.Left.MinorTickCount = 8
            TChart1.Axes.Right.MinorTickCount = 8
            TChart1.Axes.Top.MinorTickCount = 8
        Else
            TChart1.Axes.Bottom.Logarithmic = False
            TChart1.Axes.Right.Logarithmic = False
            TChart1.Axes.Left.Logarithmic = False
            TChart1.Axes.Top.Logarithmic = False
            TChart1.Axes.Bottom.MinorTicks.Visible = boa
            TChart1.Axes.Left.MinorTicks.Visible = boa
            TChart1.Axes.Right.MinorTicks.Visible = boa
            TChart1.Axes.Top.MinorTicks.Visible = boa
            ' On linear axes a count of 9 splits each major interval into ten equal steps.
            TChart1.Axes.Bottom.MinorTickCount = 9
            TChart1.Axes.Left.MinorTickCount = 9
            TChart1.Axes.Right.MinorTickCount = 9
            TChart1.Axes.Top.MinorTickCount = 9
        End If
        ' All four axes of TChart1 get the same label placement and text style, whichever layout
        ' was chosen above.
        TChart1.Axes.Bottom.Labels.OnAxis = True
        TChart1.Axes.Left.Labels.OnAxis = True
        TChart1.Axes.Right.Labels.OnAxis = True
        TChart1.Axes.Top.Labels.OnAxis = True
        TChart1.Axes.Bottom.Labels.Style = AxisLabelStyle.AsText
        TChart1.Axes.Left.Labels.Style = AxisLabelStyle.AsText
        TChart1.Axes.Right.Labels.Style = AxisLabelStyle.AsText
        TChart1.Axes.Top.Labels.Style = AxisLabelStyle.AsText

        ' When FormBlack is False, the three charts share one fixed window, with X from xmin to
        ' xmax and Y from ymin to ymax; when it is True, each chart scales to its own data.
        If FormBlack = False Then

            ' Automatic limits are turned off first, so the Maximum and Minimum values set next
            ' are kept and the chart does not recalculate them.
            TChart1.Axes.Right.AutomaticMaximum = False
            TChart1.Axes.Bottom.AutomaticMaximum = False
            TChart1.Axes.Left.AutomaticMaximum = False
            TChart1.Axes.Top.AutomaticMaximum = False
            TChart1.Axes.Right.AutomaticMinimum = False
            TChart1.Axes.Bottom.AutomaticMinimum = False
            TChart1.Axes.Left.AutomaticMinimum = False
            TChart1.Axes.Top.AutomaticMinimum = False

            TChart1.Axes.Bottom.Maximum = xmax
            TChart1.Axes.Bottom.Minimum = xmin
            TChart1.Axes.Top.Maximum = xmax
            TChart1.Axes.Top.Minimum = xmin
            TChart1.Axes.Left.Maximum = ymax
            TChart1.Axes.Left.Minimum = ymin
            TChart1.Axes.Right.Maximum = ymax
            TChart1.Axes.Right.Minimum = ymin
            ' Line1's vertical axis gets the Y range a second time through the series, in case the
            ' series is attached to a vertical axis other than Left.
            With Line1
                .GetVertAxis.SetMinMax(ymin, ymax)
            End With

            ' TChart2 and TChart3 get the same range as TChart1, so a point with the same
            ' coordinates lands in the same place on all three charts.
            TChart2.Axes.Right.AutomaticMaximum = False
            TChart2.Axes.Bottom.AutomaticMaximum = False
            TChart2.Axes.Left.AutomaticMaximum = False
            TChart2.Axes.Top.AutomaticMaximum = False
            TChart2.Axes.Right.AutomaticMinimum = False
            TChart2.Axes.Bottom.AutomaticMinimum = False
            TChart2.Axes.Left.AutomaticMinimum = False
            TChart2.Axes.Top.AutomaticMinimum = False

            TChart2.Axes.Bottom.Maximum = xmax
            TChart2.Axes.Bottom.Minimum = xmin
            TChart2.Axes.Top.Maximum = xmax
            TChart2.Axes.Top.Minimum = xmin
            TChart2.Axes.Left.Maximum = ymax
            TChart2.Axes.Left.Minimum = ymin
            TChart2.Axes.Right.Maximum = ymax
            TChart2.Axes.Right.Minimum = ymin
            With Line2
                .GetVertAxis.SetMinMax(ymin, ymax)
            End With

            TChart3.Axes.Right.AutomaticMaximum = False
            TChart3.Axes.Bottom.AutomaticMaximum = False
            TChart3.Axes.Left.AutomaticMaximum = False
            TChart3.Axes.Top.AutomaticMaximum = False
            TChart3.Axes.Right.AutomaticMinimum = False
            TChart3.Axes.Bottom.AutomaticMinimum = False
            TChart3.Axes.Left.AutomaticMinimum = False
            TChart3.Axes.Top.AutomaticMinimum = False

            TChart3.Axes.Bottom.Maximum = xmax
            TChart3.Axes.Bottom.Minimum = xmin
            TChart3.Axes.Top.Maximum = xmax
            TChart3.Axes.Top.Minimum = xmin
            TChart3.Axes.Left.Maximum = ymax
            TChart3.Axes.Left.Minimum = ymin
            TChart3.Axes.Right.Maximum = ymax
            TChart3.Axes.Right.Minimum = ymin
            With Line3
                .GetVertAxis.SetMinMax(ymin, ymax)
            End With

        ElseIf FormBlack = True Then

            ' This branch leaves xmin, xmax, ymin and ymax unused, and the limits come from
            ' whatever points are added below.
            TChart1.Axes.Bottom.AutomaticMaximum = True
            TChart1.Axes.Right.AutomaticMaximum = True
            TChart1.Axes.Left.AutomaticMaximum = True
            TChart1.Axes.Top.AutomaticMaximum = True
            TChart1.Axes.Right.AutomaticMinimum = True
            TChart1.Axes.Bottom.AutomaticMinimum = True
            TChart1.Axes.Left.AutomaticMinimum = True
            TChart1.Axes.Top.AutomaticMinimum = True

            TChart2.Axes.Bottom.AutomaticMaximum = True
            TChart2.Axes.Right.AutomaticMaximum = True
            TChart2.Axes.Left.AutomaticMaximum = True
            TChart2.Axes.Top.AutomaticMaximum = True
            TChart2.Axes.Right.AutomaticMinimum = True
            TChart2.Axes.Bottom.AutomaticMinimum = True
            TChart2.Axes.Left.AutomaticMinimum = True
            TChart2.Axes.Top.AutomaticMinimum = True

            TChart3.Axes.Bottom.AutomaticMaximum = True
            TChart3.Axes.Right.AutomaticMaximum = True
            TChart3.Axes.Left.AutomaticMaximum = True
            TChart3.Axes.Top.AutomaticMaximum = True
            TChart3.Axes.Right.AutomaticMinimum = True
            TChart3.Axes.Bottom.AutomaticMinimum = True
            TChart3.Axes.Left.AutomaticMinimum = True
            TChart3.Axes.Top.AutomaticMinimum = True
        End If
        ' Zero offsets leave no extra margin, so the plotted area ends exactly at each axis limit.
        TChart1.Axes.Bottom.MaximumOffset = 0
        TChart1.Axes.Bottom.MinimumOffset = 0
        TChart1.Axes.Top.MaximumOffset = 0
        TChart1.Axes.Top.MinimumOffset = 0
        TChart1.Axes.Left.MaximumOffset = 0
        TChart1.Axes.Left.MinimumOffset = 0
        TChart1.Axes.Right.MaximumOffset = 0
        TChart1.Axes.Right.MinimumOffset = 0
        ' Clearing removes the points left from the last call; without it, each redraw would
        ' append a second copy of the data.
        Line1.Clear()
        ' With no ordering on either value list, points stay in the order they were added, so the
        ' line joins them in row order rather than sorted by X.
        Line1.XValues.Order = ValueListOrder.None
        Line1.YValues.Order = ValueListOrder.None

        ' TChart2 repeats TChart1's log or linear choice, but on the log layout only the vertical
        ' axes show minor ticks, and on the linear layout none do.
        If GraphType = "XY Multi-Line Log-Linear Plot" Then         'Set log to Linear axes
            TChart2.Axes.Bottom.Logarithmic = False
            TChart2.Axes.Right.Logarithmic = True
            TChart2.Axes.Left.Logarithmic = True
            TChart2.Axes.Top.Logarithmic = False
            TChart2.Axes.Left.LogarithmicBase = 10
            TChart2.Axes.Right.LogarithmicBase = 10
            TChart2.Axes.Bottom.MinorTicks.Visible = False
            TChart2.Axes.Left.MinorTicks.Visible = True
            TChart2.Axes.Right.MinorTicks.Visible = True
            TChart2.Axes.Top.MinorTicks.Visible = False
            TChart2.Axes.Bottom.MinorTickCount = 8
            TChart2.Axes.Left.MinorTickCount = 8
            TChart2.Axes.Right.MinorTickCount = 8
            TChart2.Axes.Top.MinorTickCount = 8
        Else
            TChart2.Axes.Bottom.Logarithmic = False
            TChart2.Axes.Right.Logarithmic = False
            TChart2.Axes.Left.Logarithmic = False
            TChart2.Axes.Top.Logarithmic = False
            TChart2.Axes.Bottom.MinorTicks.Visible = False
            TChart2.Axes.Left.MinorTicks.Visible = False
            TChart2.Axes.Right.MinorTicks.Visible = False
            TChart2.Axes.Top.MinorTicks.Visible = False
            TChart2.Axes.Bottom.MinorTickCount = 9
            TChart2.Axes.Left.MinorTickCount = 9
            TChart2.Axes.Right.MinorTickCount = 9
            TChart2.Axes.Top.MinorTickCount = 9
        End If
        TChart2.Axes.Bottom.Labels.OnAxis = True
        TChart2.Axes.Left.Labels.OnAxis = True
        TChart2.Axes.Right.Labels.OnAxis = True
        TChart2.Axes.Top.Labels.OnAxis = True
        TChart2.Axes.Bottom.Labels.Style = AxisLabelStyle.AsText
        TChart2.Axes.Left.Labels.Style = AxisLabelStyle.AsText
        TChart2.Axes.Right.Labels.Style = AxisLabelStyle.AsText
        TChart2.Axes.Top.Labels.Style = AxisLabelStyle.AsText
        TChart2.Axes.Bottom.MaximumOffset = 0
        TChart2.Axes.Bottom.MinimumOffset = 0
        TChart2.Axes.Top.MaximumOffset = 0
        TChart2.Axes.Top.MinimumOffset = 0
        TChart2.Axes.Left.MaximumOffset = 0
        TChart2.Axes.Left.MinimumOffset = 0
        TChart2.Axes.Right.MaximumOffset = 0
        TChart2.Axes.Right.MinimumOffset = 0
        Line2.Clear()
        Line2.XValues.Order = ValueListOrder.None
        Line2.YValues.Order = ValueListOrder.None
        ' TChart3 gets the same axis scheme as TChart2.
        If GraphType = "XY Multi-Line Log-Linear Plot" Then         'Set log to Linear axes
            TChart3.Axes.Bottom.Logarithmic = False
            TChart3.Axes.Right.Logarithmic = True
            TChart3.Axes.Left.Logarithmic = True
            TChart3.Axes.Top.Logarithmic = False
            TChart3.Axes.Left.LogarithmicBase = 10
            TChart3.Axes.Right.LogarithmicBase = 10
            TChart3.Axes.Bottom.MinorTicks.Visible = False
            TChart3.Axes.Left.MinorTicks.Visible = True
            TChart3.Axes.Right.MinorTicks.Visible = True
            TChart3.Axes.Top.MinorTicks.Visible = False
            TChart3.Axes.Bottom.MinorTickCount = 8
            TChart3.Axes.Left.MinorTickCount = 8
            TChart3.Axes.Right.MinorTickCount = 8
            TChart3.Axes.Top.MinorTickCount = 8
        Else
            TChart3.Axes.Bottom.Logarithmic = False
            TChart3.Axes.Right.Logarithmic = False
            TChart3.Axes.Left.Logarithmic = False
            TChart3.Axes.Top.Logarithmic = False
            TChart3.Axes.Bottom.MinorTicks.Visible = False
            TChart3.Axes.Left.MinorTicks.Visible = False
            TChart3.Axes.Right.MinorTicks.Visible = False
            TChart3.Axes.Top.MinorTicks.Visible = False
            TChart3.Axes.Bottom.MinorTickCount = 9
            TChart3.Axes.Left.MinorTickCount = 9
            TChart3.Axes.Right.MinorTickCount = 9
            TChart3.Axes.Top.MinorTickCount = 9
        End If
        TChart3.Axes.Bottom.Labels.OnAxis = True
        TChart3.Axes.Left.Labels.OnAxis = True
        TChart3.Axes.Right.Labels.OnAxis = True
        TChart3.Axes.Bottom.Labels.Style = AxisLabelStyle.AsText
        TChart3.Axes.Left.Labels.Style = AxisLabelStyle.AsText
        TChart3.Axes.Right.Labels.Style = AxisLabelStyle.AsText
        TChart3.Axes.Top.Labels.Style = AxisLabelStyle.AsText

        ' With rounding off, the axis ends stay exactly at the set or computed limits instead of
        ' moving out to a rounder value.
        TChart1.Axes.Left.MinimumRound = False
        TChart1.Axes.Left.MaximumRound = False
        TChart1.Axes.Right.MinimumRound = False
        TChart1.Axes.Right.MaximumRound = False
        TChart1.Axes.Top.MinimumRound = False
        TChart1.Axes.Top.MaximumRound = False
        TChart1.Axes.Bottom.MinimumRound = False
        TChart1.Axes.Bottom.MaximumRound = False

        TChart2.Axes.Left.MinimumRound = False
        TChart2.Axes.Left.MaximumRound = False
        TChart2.Axes.Right.MinimumRound = False
        TChart2.Axes.Right.MaximumRound = False
        TChart2.Axes.Top.MinimumRound = False
        TChart2.Axes.Top.MaximumRound = False
        TChart2.Axes.Bottom.MinimumRound = False
        TChart2.Axes.Bottom.MaximumRound = False

        TChart3.Axes.Left.MinimumRound = False
        TChart3.Axes.Left.MaximumRound = False
        TChart3.Axes.Right.MinimumRound = False
        TChart3.Axes.Right.MaximumRound = False
        TChart3.Axes.Top.MinimumRound = False
        TChart3.Axes.Top.MaximumRound = False
        TChart3.Axes.Bottom.MinimumRound = False
        TChart3.Axes.Bottom.MaximumRound = False

        TChart3.Axes.Bottom.MaximumOffset = 0
        TChart3.Axes.Bottom.MinimumOffset = 0
        TChart3.Axes.Top.MaximumOffset = 0
        TChart3.Axes.Top.MinimumOffset = 0
        TChart3.Axes.Left.MaximumOffset = 0
        TChart3.Axes.Left.MinimumOffset = 0
        TChart3.Axes.Right.MaximumOffset = 0
        TChart3.Axes.Right.MinimumOffset = 0

        ' TChart3's offsets and its series reset follow the same steps already done for the other
        ' two charts.
        Line3.Clear()
        Line3.XValues.Order = ValueListOrder.None
        Line3.YValues.Order = ValueListOrder.None

        ' CInt rounds halves to the nearest even number, so an lthck of 2.5 gives a pen width of 2
        ' and 3.5 gives 4.
        Line1.LinePen.Width = CInt(lthck)
        Line2.LinePen.Width = CInt(lthck)
        Line3.LinePen.Width = CInt(lthck)
        ' The same reglin flag shows or hides point markers on all three series together.
        If reglin = True Then
            Line1.Pointer.Visible = True
        Else
            Line1.Pointer.Visible = False
        End If
        If reglin = True Then
            Line2.Pointer.Visible = True
        Else
            Line2.Pointer.Visible = False
        End If
        If reglin = True Then
            Line3.Pointer.Visible = True
        Else
            Line3.Pointer.Visible = False
        End If

        ' An inactive series is left empty after the Clear above, and control moves on to the next
        ' series.
        If Line1.Active = True Then
            ' When indx is 0, endc is -1 and the loop body never runs.
            Dim endc As Long = indx - 1
            For i = 0 To endc
                ' An empty title for this series' X column jumps straight to Step1 on the first
                ' pass, so the series stays empty; the test does not use i, so it is the same on
                ' every pass.
                If ColTitle(XSeries1Col) = "" Then GoTo Step1
                ' ConvertSymbol runs for row i before that row's point is added.
                ConvertSymbol(i)
                Line1.Add(xpt(i), ypt(i))
            Next i
        End If
      
' The second series is filled from x2pt and y2pt, with the same active check, the same indx range
' and the same empty-column skip to Step2.
Step1: If Line2.Active = True Then
            Dim endc As Long = indx - 1
            For i = 0 To endc
                If ColTitle(XSeries2Col) = "" Then GoTo Step2
                ConvertSymbol(i)
                Line2.Add(x2pt(i), y2pt(i))
            Next i
        End If
' The third series reads x3pt and y3pt, and an empty column title skips to Step3.
Step2: If Line3.Active = True Then
            Dim endc As Long = indx - 1
            For i = 0 To endc
                If ColTitle(XSeries3Col) = "" Then GoTo Step3
                ConvertSymbol(i)
                Line3.Add(x3pt(i), y3pt(i))
            Next i
        End If

' When there are no rows, Line1 gets one transparent, unlabelled point at (33, 33), so TChart1
' still holds one point when it is drawn.
Step3: If indx = 0 Then Line1.Add(33, 33, "", Color.Transparent)

        ' In automatic mode, the data extents TChart1 now reports are stored in the range fields
        ' and used to space its major ticks.
        If FormBlack = True Then
            xrangemax = CSng(TChart1.Axes.Bottom.MaxXValue)
            xrangemin = CSng(TChart1.Axes.Bottom.MinXValue)
            xcolminval = CSng(TChart1.Axes.Left.MinYValue)
            xcolmaxval = CSng(TChart1.Axes.Left.MaxYValue)
            ' Each increment is one tenth of the span, giving about ten major steps; for example,
            ' X data from 0 to 50 gives an increment of 5.
            TChart1.Axes.Bottom.Increment = (TChart1.Axes.Bottom.MaxXValue - TChart1.Axes.Bottom.MinXValue) / 10
            TChart1.Axes.Left.Increment = (TChart1.Axes.Left.MaxYValue - TChart1.Axes.Left.MinYValue) / 10
            ' The right axis uses the left axis's Y span and the top axis uses the bottom axis's X
            ' span, so paired axes tick at the same spacing. TChart2 and TChart3 get no explicit
            ' increment here.
            TChart1.Axes.Right.Increment = (TChart1.Axes.Left.MaxYValue - TChart1.Axes.Left.MinYValue) / 10
            TChart1.Axes.Top.Increment = (TChart1.Axes.Bottom.MaxXValue - TChart1.Axes.Bottom.MinXValue) / 10
        End If

        ' Only TChart1 is drawn explicitly, and only on the path that reaches this point without
        ' an error.
        TChart1.Draw()
        ' Exit Sub keeps the normal path from running into the error handler below.
        Exit Sub

err_Renamed:
        ' On error, the handler only sets the cursor back to the default; the charts keep whatever
        ' state the failed step left them in, and nothing is drawn.
        Cursor.Current = Cursors.Default

    End Sub
End Class
