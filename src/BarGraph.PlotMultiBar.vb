' Sets up the vertical scaling, axis ranges and tick layout for three TeeChart bar series (Bar1,
' Bar2, Bar3), then refills them from the row arrays and redraws TChart1. The form-level values
' GraphType, hh, NumPoints and YAxisMin/YAxisMax decide how each axis is set up. Each series' axes
' are configured before its points are added, and each series is cleared right before it is
' refilled. The arrays must already hold NumPoints entries, because each row i is plotted at x = i
' with label BarLabels(i). When hh is True, the ranges Bar1 reaches after filling are copied into
' XMaxValue and the related fields, and tick spacing is derived from them.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Partial Public Class BarGraph
    Inherits Form

    ' The rows PlotMultiBar draws, handed on by GetGraphCoords: one value per bar column and one
    ' label per row, and the fixed value range used when automatic scaling is off.
    Dim NumPoints As Long
    ''' <summary>
    ''' Each array feeds one series: BarValues1 goes to Bar1, BarValues2 to Bar2 and BarValues3 to
    ''' Bar3. An array shorter than NumPoints makes Add fail with an index error, which PlotMultiBar
    ''' routes to its error handler.
    ''' </summary>
    Dim BarValues1() As Double
    Dim BarValues2() As Double
    Dim BarValues3() As Double
    ''' <summary>
    ''' Bar1, Bar2 and Bar3 all share this one label array, so row i carries the same label in every
    ''' series.
    ''' </summary>
    Dim BarLabels() As String
    ''' <summary>
    ''' YAxisMin and YAxisMax are read only on the fixed-range path (hh False), where they bound the
    ''' left and right axes of all three series.
    ''' </summary>
    Dim YAxisMin As Single
    Dim YAxisMax As Single
    ''' <summary>
    ''' These four values are written only when hh is True, after the data is added, from Bar1's
    ''' bottom and left axes. This file does not read them.
    ''' </summary>
    Dim XMaxValue As Single
    Dim XMinValue As Single
    Dim YMaxValue As Single
    Dim YMinValue As Single

    ''' <summary>
    ''' Runs in a fixed order: axis setup for Bar1, then Bar2, then Bar3; range setup; data fill;
    ''' optional tick-increment calculation; then a single TChart1.Draw. An error anywhere abandons
    ''' the draw and leaves all three series empty.
    ''' </summary>
    Public Sub PlotMultiBar()
        ' gr is set to True and never changed here, so the increment block near the end runs
        ' whenever hh is True.
        Dim gr As Boolean
        Dim i As Long

        gr = True

        ' Any run-time error below jumps to Out1, which skips TChart1.Draw, empties the series and
        ' passes the error on to the caller.
        On Error GoTo Out1

        ' GraphType is compared as an exact string, so any other value, including an empty one,
        ' takes the linear branch. Only the left and right (value) axes become base-10
        ' logarithmic; the bottom and top axes stay linear because they carry the row index.
        If GraphType = "BarLogLinear" Then

            Bar1.Chart.Axes.Bottom.Logarithmic = False 'plot the X-axis in linear scale
            Bar1.Chart.Axes.Right.Logarithmic = True
            Bar1.Chart.Axes.Left.Logarithmic = True
            Bar1.Chart.Axes.Top.Logarithmic = False 'plot the X-axis in linear scale
            Bar1.Chart.Axes.Left.LogarithmicBase = 10
            Bar1.Chart.Axes.Right.LogarithmicBase = 10
            '********************************************************************************************************
            'pens for minor ticks log-log drawing
            Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
            ' In log mode the value axes show minor ticks, 8 per interval. The linear branch hides
            ' all minor ticks and sets the count to 9.
            Bar1.Chart.Axes.Left.MinorTicks.Visible = True
            Bar1.Chart.Axes.Right.MinorTicks.Visible = True
            Bar1.Chart.Axes.Top.MinorTicks.Visible = False
            'end of new
            Bar1.Chart.Axes.Bottom.MinorTickCount = 8
            Bar1.Chart.Axes.Left.MinorTickCount = 8
            Bar1.Chart.Axes.Right.MinorTickCount = 8
            Bar1.Chart.Axes.Top.MinorTickCount = 8

            ' Only the log branch touches ToolStripMenuItem20. The linear branch leaves its
            ' Enabled and Visible state as it was.
            ToolStripMenuItem20.Enabled = False
            ToolStripMenuItem20.Visible = False
        Else
            Bar1.Chart.Axes.Bottom.Logarithmic = False
            Bar1.Chart.Axes.Right.Logarithmic = False
            Bar1.Chart.Axes.Left.Logarithmic = False
            Bar1.Chart.Axes.Top.Logarithmic = False
            '********************************************************************************************************
            'pens for minor ticks log-log drawing
            Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar1.Chart.Axes.Left.MinorTicks.Visible = False
            Bar1.Chart.Axes.Right.MinorTicks.Visible = False
            Bar1.Chart.Axes.Top.MinorTicks.Visible = False
            'end of new
            Bar1.Chart.Axes.Bottom.MinorTickCount = 9
            Bar1.Chart.Axes.Left.MinorTickCount = 9
            Bar1.Chart.Axes.Right.MinorTickCount = 9
            Bar1.Chart.Axes.Top.MinorTickCount = 9
        End If

        'centre labels after the new version 7.01
        Bar1.Chart.Axes.Bottom.Labels.OnAxis = True
        ' OnAxis and the Auto label style are set on all four axes whatever GraphType is.
        Bar1.Chart.Axes.Left.Labels.OnAxis = True
        Bar1.Chart.Axes.Right.Labels.OnAxis = True
        Bar1.Chart.Axes.Top.Labels.OnAxis = True
        'end of new
        Bar1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto

        ' Fixed ranges: the bottom and top axes span 0 to NumPoints - 1, matching the x positions
        ' used by Add below. For example, NumPoints = 5 gives a span of 0..4, while NumPoints = 0
        ' gives 0..-1. The value axes span YAxisMin..YAxisMax.
        If Not hh Then
            Bar1.Chart.Axes.Right.AutomaticMaximum = False
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar1.Chart.Axes.Left.AutomaticMaximum = False
            Bar1.Chart.Axes.Top.AutomaticMaximum = False
            Bar1.Chart.Axes.Right.AutomaticMinimum = False
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar1.Chart.Axes.Left.AutomaticMinimum = False
            Bar1.Chart.Axes.Top.AutomaticMinimum = False
            Bar1.Chart.Axes.Bottom.Maximum = NumPoints - 1
            Bar1.Chart.Axes.Bottom.Minimum = 0
            Bar1.Chart.Axes.Top.Maximum = NumPoints - 1
            Bar1.Chart.Axes.Top.Minimum = 0
            Bar1.Chart.Axes.Left.Maximum = YAxisMax
            Bar1.Chart.Axes.Left.Minimum = YAxisMin
            Bar1.Chart.Axes.Right.Maximum = YAxisMax
            Bar1.Chart.Axes.Right.Minimum = YAxisMin
            ' SetMinMax is applied to the series' own vertical axis, on top of the separate Left
            ' and Right assignments above.
            Bar1.GetVertAxis.SetMinMax(YAxisMin, YAxisMax)
            '************************
            Bar2.Chart.Axes.Right.AutomaticMaximum = False
            Bar2.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar2.Chart.Axes.Left.AutomaticMaximum = False
            Bar2.Chart.Axes.Top.AutomaticMaximum = False
            Bar2.Chart.Axes.Right.AutomaticMinimum = False
            Bar2.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar2.Chart.Axes.Left.AutomaticMinimum = False
            Bar2.Chart.Axes.Top.AutomaticMinimum = False
            Bar2.Chart.Axes.Bottom.Maximum = NumPoints - 1
            Bar2.Chart.Axes.Bottom.Minimum = 0
            Bar2.Chart.Axes.Top.Maximum = NumPoints - 1
            Bar2.Chart.Axes.Top.Minimum = 0
            Bar2.Chart.Axes.Left.Maximum = YAxisMax
            Bar2.Chart.Axes.Left.Minimum = YAxisMin
            Bar2.Chart.Axes.Right.Maximum = YAxisMax
            Bar2.Chart.Axes.Right.Minimum = YAxisMin
            Bar2.GetVertAxis.SetMinMax(YAxisMin, YAxisMax)
            '************************
            Bar3.Chart.Axes.Right.AutomaticMaximum = False
            Bar3.Chart.Axes.Bottom.AutomaticMaximum = False
            Bar3.Chart.Axes.Left.AutomaticMaximum = False
            Bar3.Chart.Axes.Top.AutomaticMaximum = False
            Bar3.Chart.Axes.Right.AutomaticMinimum = False
            Bar3.Chart.Axes.Bottom.AutomaticMinimum = False
            Bar3.Chart.Axes.Left.AutomaticMinimum = False
            Bar3.Chart.Axes.Top.AutomaticMinimum = False
            Bar3.Chart.Axes.Bottom.Maximum = NumPoints - 1
            Bar3.Chart.Axes.Bottom.Minimum = 0
            Bar3.Chart.Axes.Top.Maximum = NumPoints - 1
            Bar3.Chart.Axes.Top.Minimum = 0
            Bar3.Chart.Axes.Left.Maximum = YAxisMax
            Bar3.Chart.Axes.Left.Minimum = YAxisMin
            Bar3.Chart.Axes.Right.Maximum = YAxisMax
            Bar3.Chart.Axes.Right.Minimum = YAxisMin
            Bar3.GetVertAxis.SetMinMax(YAxisMin, YAxisMax)
            '************************
        ElseIf hh Then
            Bar1.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar1.Chart.Axes.Right.AutomaticMaximum = True
            Bar1.Chart.Axes.Left.AutomaticMaximum = True
            Bar1.Chart.Axes.Top.AutomaticMaximum = True
            Bar1.Chart.Axes.Right.AutomaticMinimum = True
            Bar1.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar1.Chart.Axes.Left.AutomaticMinimum = True
            Bar1.Chart.Axes.Top.AutomaticMinimum = True
            '************************
            Bar2.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar2.Chart.Axes.Right.AutomaticMaximum = True
            Bar2.Chart.Axes.Left.AutomaticMaximum = True
            Bar2.Chart.Axes.Top.AutomaticMaximum = True
            Bar2.Chart.Axes.Right.AutomaticMinimum = True
            Bar2.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar2.Chart.Axes.Left.AutomaticMinimum = True
            Bar2.Chart.Axes.Top.AutomaticMinimum = True
            '************************
            Bar3.Chart.Axes.Bottom.AutomaticMaximum = True
            Bar3.Chart.Axes.Right.AutomaticMaximum = True
            Bar3.Chart.Axes.Left.AutomaticMaximum = True
            Bar3.Chart.Axes.Top.AutomaticMaximum = True
            Bar3.Chart.Axes.Right.AutomaticMinimum = True
            Bar3.Chart.Axes.Bottom.AutomaticMinimum = True
            Bar3.Chart.Axes.Left.AutomaticMinimum = True
            Bar3.Chart.Axes.Top.AutomaticMinimum = True
        End If
        '************************
        Bar1.Chart.Axes.Bottom.MaximumOffset = 0
        Bar1.Chart.Axes.Bottom.MinimumOffset = 0
        Bar1.Chart.Axes.Top.MaximumOffset = 0
        Bar1.Chart.Axes.Top.MinimumOffset = 0
        Bar1.Chart.Axes.Left.MaximumOffset = 0
        Bar1.Chart.Axes.Left.MinimumOffset = 0
        Bar1.Chart.Axes.Right.MaximumOffset = 0
        Bar1.Chart.Axes.Right.MinimumOffset = 0

        ' Clearing first stops repeated calls from piling up points. Order None keeps points in
        ' the order they are added instead of sorting them by x or y.
        Bar1.Clear()
        Bar1.XValues.Order = ValueListOrder.None
        Bar1.YValues.Order = ValueListOrder.None

        If GraphType = "BarLogLinear" Then

            ' Bar2 gets the same log or linear setup as Bar1, keyed on the same GraphType test.
            Bar2.Chart.Axes.Bottom.Logarithmic = False 'plot the X-axis in linear scale
            Bar2.Chart.Axes.Right.Logarithmic = True
            Bar2.Chart.Axes.Left.Logarithmic = True
            Bar2.Chart.Axes.Top.Logarithmic = False 'plot the X-axis in linear scale
            Bar2.Chart.Axes.Left.LogarithmicBase = 10
            Bar2.Chart.Axes.Right.LogarithmicBase = 10
            '********************************************************************************************************
            'pens for minor ticks log-log drawing
            Bar2.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar2.Chart.Axes.Left.MinorTicks.Visible = True
            Bar2.Chart.Axes.Right.MinorTicks.Visible = True
            Bar2.Chart.Axes.Top.MinorTicks.Visible = False
            'end of new
            Bar2.Chart.Axes.Bottom.MinorTickCount = 8
            Bar2.Chart.Axes.Left.MinorTickCount = 8
            Bar2.Chart.Axes.Right.MinorTickCount = 8
            Bar2.Chart.Axes.Top.MinorTickCount = 8
        Else
            Bar2.Chart.Axes.Bottom.Logarithmic = False
            Bar2.Chart.Axes.Right.Logarithmic = False
            Bar2.Chart.Axes.Left.Logarithmic = False
            Bar2.Chart.Axes.Top.Logarithmic = False
            '********************************************************************************************************
            'pens for minor ticks log-log drawing
            Bar2.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar2.Chart.Axes.Left.MinorTicks.Visible = False
            Bar2.Chart.Axes.Right.MinorTicks.Visible = False
            Bar2.Chart.Axes.Top.MinorTicks.Visible = False
            'end of new
            Bar2.Chart.Axes.Bottom.MinorTickCount = 9
            Bar2.Chart.Axes.Left.MinorTickCount = 9
            Bar2.Chart.Axes.Right.MinorTickCount = 9
            Bar2.Chart.Axes.Top.MinorTickCount = 9
        End If
        'centre labels after the new version 7.01
        Bar2.Chart.Axes.Bottom.Labels.OnAxis = True
        Bar2.Chart.Axes.Left.Labels.OnAxis = True
        Bar2.Chart.Axes.Right.Labels.OnAxis = True
        Bar2.Chart.Axes.Top.Labels.OnAxis = True
        'end of new
        Bar2.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bar2.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bar2.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bar2.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto
        '************
        Bar2.Chart.Axes.Bottom.MaximumOffset = 0
        Bar2.Chart.Axes.Bottom.MinimumOffset = 0
        Bar2.Chart.Axes.Top.MaximumOffset = 0
        Bar2.Chart.Axes.Top.MinimumOffset = 0
        Bar2.Chart.Axes.Left.MaximumOffset = 0
        Bar2.Chart.Axes.Left.MinimumOffset = 0
        Bar2.Chart.Axes.Right.MaximumOffset = 0
        Bar2.Chart.Axes.Right.MinimumOffset = 0
        '************
        Bar2.Clear()
        Bar2.XValues.Order = ValueListOrder.None
        Bar2.YValues.Order = ValueListOrder.None

        If GraphType = "BarLogLinear" Then
            ' Bar3 repeats the same log or linear setup.
            Bar3.Chart.Axes.Bottom.Logarithmic = False 'plot the X-axis in linear scale
            Bar3.Chart.Axes.Right.Logarithmic = True
            Bar3.Chart.Axes.Left.Logarithmic = True
            Bar3.Chart.Axes.Top.Logarithmic = False 'plot the X-axis in linear scale
            Bar3.Chart.Axes.Left.LogarithmicBase = 10
            Bar3.Chart.Axes.Right.LogarithmicBase = 10

            '********************************************************************************************************
            'pens for minor ticks log-log drawing
            Bar3.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar3.Chart.Axes.Left.MinorTicks.Visible = True
            Bar3.Chart.Axes.Right.MinorTicks.Visible = True
            Bar3.Chart.Axes.Top.MinorTicks.Visible = False
            'end of new
            Bar3.Chart.Axes.Bottom.MinorTickCount = 8
            Bar3.Chart.Axes.Left.MinorTickCount = 8
            Bar3.Chart.Axes.Right.MinorTickCount = 8
            Bar3.Chart.Axes.Top.MinorTickCount = 8
        Else
            Bar3.Chart.Axes.Bottom.Logarithmic = False
            Bar3.Chart.Axes.Right.Logarithmic = False
            Bar3.Chart.Axes.Left.Logarithmic = False
            Bar3.Chart.Axes.Top.Logarithmic = False
            '********************************************************************************************************
            'pens for minor ticks log-log drawing
            Bar3.Chart.Axes.Bottom.MinorTicks.Visible = False
            Bar3.Chart.Axes.Left.MinorTicks.Visible = False
            Bar3.Chart.Axes.Right.MinorTicks.Visible = False
            Bar3.Chart.Axes.Top.MinorTicks.Visible = False
            'end of new
            Bar3.Chart.Axes.Bottom.MinorTickCount = 9
            Bar3.Chart.Axes.Left.MinorTickCount = 9
            Bar3.Chart.Axes.Right.MinorTickCount = 9
            Bar3.Chart.Axes.Top.MinorTickCount = 9
        End If
        'centre labels after the new version 7.01
        Bar3.Chart.Axes.Bottom.Labels.OnAxis = True
        Bar3.Chart.Axes.Left.Labels.OnAxis = True
        Bar3.Chart.Axes.Right.Labels.OnAxis = True
        Bar3.Chart.Axes.Top.Labels.OnAxis = True
        'end of new
        Bar3.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bar3.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bar3.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bar3.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto
        '************
        Bar1.Chart.Axes.Left.MinimumRound = True
        Bar1.Chart.Axes.Left.MaximumRound = True
        Bar1.Chart.Axes.Right.MinimumRound = True
        Bar1.Chart.Axes.Right.MaximumRound = True
        Bar2.Chart.Axes.Left.MinimumRound = True
        Bar2.Chart.Axes.Left.MaximumRound = True
        Bar2.Chart.Axes.Right.MinimumRound = True
        Bar2.Chart.Axes.Right.MaximumRound = True
        Bar3.Chart.Axes.Left.MinimumRound = True
        Bar3.Chart.Axes.Left.MaximumRound = True
        Bar3.Chart.Axes.Right.MinimumRound = True
        Bar3.Chart.Axes.Right.MaximumRound = True

        '********************************************
        'Code changed April 2008, to allow the data to 'start from zero'

        Bar3.Clear()
        ' Bar3 is cleared only after its axis setup, like the other two series, so it holds no
        ' stale points when the fill loops start.
        Bar3.XValues.Order = ValueListOrder.None
        Bar3.YValues.Order = ValueListOrder.None

        ' Side places bars that share an x position next to each other instead of on top of each
        ' other. StackGroup is set only on Bar1.
        Bar1.MultiBar = MultiBars.Side
        Bar1.StackGroup = 1

        ' The title check does not depend on i. If ColTitle(XColBar) is empty, the loop exits on
        ' its first pass and Bar1 gets no points; otherwise all NumPoints rows are added.
        For i = 0 To NumPoints - 1
            If ColTitle(XColBar) = vbNullString Then Exit For

            ' x = i puts row i at the same position the fixed bottom range uses, with
            ' BarValues1(i) as the bar height.
            Bar1.Add(i, BarValues1(i), BarLabels(i))
        Next

        ' An inactive Bar2 is left empty after its Clear. An active one is filled only if the
        ' column title for YColBar is not empty.
        If Bar2.Active Then
            For i = 0 To NumPoints - 1
                If ColTitle(YColBar) = vbNullString Then Exit For
                Bar2.Add(i, BarValues2(i), BarLabels(i))
            Next
        End If
        ' Bar3 follows the same rule, keyed on Active and the title for ZColBar.
        If Bar3.Active Then
            For i = 0 To NumPoints - 1
                If ColTitle(ZColBar) = vbNullString Then Exit For
                Bar3.Add(i, BarValues3(i), BarLabels(i))
            Next
        End If

        ' The placeholder is added to Bar1 only. On the automatic path, it is the single point the
        ' range reads below see, so XMaxValue and XMinValue both become 33.
        If NumPoints = 0 Then
            ' if count = 0 then xaxis not plotted, this removes ticks
            Bar1.Add(33, 33, "", Color.Transparent)
        End If

        ' Each increment is one tenth of the current span. For example, x from 0 to 9 gives 0.9,
        ' and y from 2 to 52 gives 5. With only the placeholder point, the span and the increment
        ' are both 0.
        If hh Then
            If gr = True Then
                ''''''''''''''''''''''''''''''''''''''''''''''
                XMaxValue = Bar1.Chart.Axes.Bottom.MaxXValue()
                XMinValue = Bar1.Chart.Axes.Bottom.MinXValue()
                YMaxValue = Bar1.Chart.Axes.Left.MaxYValue()
                YMinValue = Bar1.Chart.Axes.Left.MinYValue()
                ''''''''''''''''''''''''''''''''''''''''''''''

                Bar1.Chart.Axes.Bottom.Increment = (Bar1.Chart.Axes.Bottom.MaxXValue - Bar1.Chart.Axes.Bottom.MinXValue()) / 10
                Bar1.Chart.Axes.Left.Increment = (Bar1.Chart.Axes.Left.MaxYValue - Bar1.Chart.Axes.Left.MinYValue()) / 10
                ' The right axis takes its increment from the left axis's range, and the top axis
                ' from the bottom axis's range, so paired axes tick alike.
                Bar1.Chart.Axes.Right.Increment = (Bar1.Chart.Axes.Left.MaxYValue - Bar1.Chart.Axes.Left.MinYValue()) / 10
                Bar1.Chart.Axes.Top.Increment = (Bar1.Chart.Axes.Bottom.MaxXValue - Bar1.Chart.Axes.Bottom.MinXValue()) / 10
            End If
        End If
        ' Drawing happens only on the success path. Exit Sub keeps normal flow from falling into
        ' the Out1 handler.
        TChart1.Draw()
        Exit Sub
Out1:
        ' On the error path the default cursor is restored, the series are emptied, nothing is
        ' drawn, and the error is passed on to the caller.
        Cursor.Current = Cursors.Default
        ' Emptying all three series leaves nothing from a half-finished fill on screen at the next
        ' redraw.
        Bar1.Clear()
        Bar2.Clear()
        Bar3.Clear()
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
End Class
