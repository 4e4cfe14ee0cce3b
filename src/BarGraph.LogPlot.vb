' Turns a TeeChart series named Bar1 into a logarithmic scatter of markers and fills it from
' arrays held on the form. LogPlot decides from ChartStyle which axes use base-10 log scales. It
' either pins the axis ranges to the stored limits or leaves them automatic, depending on LogLog,
' and then reloads the points from XVal, YVal and SymbolColors. Bar1_GetPointerStyle runs as the
' chart draws each point and turns that point's SymbolType code into a marker shape. SetChartFonts
' copies the stored font settings onto the labels and titles of all four axes. The arrays must
' hold at least DataLen entries before LogPlot runs, since it reads indexes 0 to DataLen - 1 from
' them.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-point marker codes read by Bar1_GetPointerStyle; only codes 33 to 44 change the shape,
    ''' and any other code keeps the series default.
    ''' </summary>
    Dim SymbolType() As Single
    ''' <summary>
    ''' Per-point colours passed to Bar1.Add, indexed the same way as YVal.
    ''' </summary>
    Dim SymbolColors() As Color
    ''' <summary>
    ''' "LogLog" makes all four axes logarithmic; any other value makes only the left and right axes
    ''' logarithmic, with bottom and top linear.
    ''' </summary>
    Dim ChartStyle As String
    ''' <summary>
    ''' Number of points LogPlot adds; zero makes it add a single placeholder point instead.
    ''' </summary>
    Dim DataLen As Long
    Dim YVal() As Double
    Dim FontColor As Color
    ''' <summary>
    ''' LogPlot uses LU and LU2 as the bottom axis minimum and maximum, and RL and RL2 as the left
    ''' and right axis minimum and maximum, but only when LogLog is False.
    ''' </summary>
    Dim LU As Single
    Dim RL As Single
    Dim LU2 As Single
    Dim RL2 As Single
    ''' <summary>
    ''' This switches the axis ranges between fixed and automatic, separately from ChartStyle, which
    ''' picks the log scales.
    ''' </summary>
    Dim LogLog As Boolean

    Public Sub LogPlot()
        ' AL is always True, so the second Case in the LogLog select matches exactly when LogLog
        ' is True.
        Dim AL As Boolean = True
        Dim XMin1 As Single
        Dim XMax1 As Single
        Dim YMin1 As Single
        Dim YMax1 As Single

        XMin1 = LU
        XMax1 = LU2
        YMin1 = RL
        YMax1 = RL2

        Dim n2 As Long

        ' Each branch sets the Logarithmic flag on all four axes explicitly, so settings left by
        ' an earlier call never carry over.
        Select Case ChartStyle
            Case Is = "LogLog"
                Bar1.Chart.Axes.Bottom.Logarithmic = True
                Bar1.Chart.Axes.Right.Logarithmic = True
                Bar1.Chart.Axes.Left.Logarithmic = True
                Bar1.Chart.Axes.Top.Logarithmic = True
                Bar1.Chart.Axes.Bottom.LogarithmicBase = 10
                Bar1.Chart.Axes.Left.LogarithmicBase = 10
                Bar1.Chart.Axes.Right.LogarithmicBase = 10
                Bar1.Chart.Axes.Top.LogarithmicBase = 10

            Case Else
                Bar1.Chart.Axes.Bottom.Logarithmic = False
                Bar1.Chart.Axes.Right.Logarithmic = True
                Bar1.Chart.Axes.Left.Logarithmic = True
                Bar1.Chart.Axes.Top.Logarithmic = False
                Bar1.Chart.Axes.Left.LogarithmicBase = 10
                Bar1.Chart.Axes.Right.LogarithmicBase = 10
        End Select
        ' An increment of 0 lets the chart choose its own major tick spacing, and each axis then
        ' draws eight minor ticks between major ticks.
        Bar1.Chart.Axes.Bottom.Labels.OnAxis = True
        Bar1.Chart.Axes.Left.Labels.OnAxis = True
        Bar1.Chart.Axes.Right.Labels.OnAxis = True
        Bar1.Chart.Axes.Top.Labels.OnAxis = True
        Bar1.Chart.Axes.Bottom.Increment = 0
        Bar1.Chart.Axes.Left.Increment = 0
        Bar1.Chart.Axes.Right.Increment = 0
        Bar1.Chart.Axes.Top.Increment = 0
        Bar1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Bar1.Chart.Axes.Left.MinorTicks.Visible = True
        Bar1.Chart.Axes.Right.MinorTicks.Visible = True
        Bar1.Chart.Axes.Top.MinorTicks.Visible = True
        Bar1.Chart.Axes.Bottom.MinorTickCount = 8
        Bar1.Chart.Axes.Left.MinorTickCount = 8
        Bar1.Chart.Axes.Right.MinorTickCount = 8
        Bar1.Chart.Axes.Top.MinorTickCount = 8
        Bar1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bar1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto


        Select Case LogLog
            Case Is = False
                ' Automatic scaling is turned off on every axis first, because otherwise the
                ' Maximum and Minimum values set below would be replaced.
                Bar1.Chart.Axes.Right.AutomaticMaximum = False
                Bar1.Chart.Axes.Bottom.AutomaticMaximum = False
                Bar1.Chart.Axes.Left.AutomaticMaximum = False
                Bar1.Chart.Axes.Top.AutomaticMaximum = False

                Bar1.Chart.Axes.Right.AutomaticMinimum = False
                Bar1.Chart.Axes.Bottom.AutomaticMinimum = False
                Bar1.Chart.Axes.Left.AutomaticMinimum = False
                Bar1.Chart.Axes.Top.AutomaticMinimum = False

                ' For example, LU = 1 and LU2 = 1000 make the bottom axis run exactly from 1 to
                ' 1000; the values are widened from Single to the axis property type.
                Bar1.Chart.Axes.Bottom.Maximum = XMax1
                Bar1.Chart.Axes.Bottom.Minimum = XMin1
                Bar1.Chart.Axes.Left.Maximum = YMax1
                Bar1.Chart.Axes.Left.Minimum = YMin1
                Bar1.Chart.Axes.Right.Maximum = YMax1
                Bar1.Chart.Axes.Right.Minimum = YMin1

            Case Is = AL
                Bar1.Chart.Axes.Right.AutomaticMaximum = True
                Bar1.Chart.Axes.Bottom.AutomaticMaximum = True
                Bar1.Chart.Axes.Left.AutomaticMaximum = True
                Bar1.Chart.Axes.Top.AutomaticMaximum = True
                Bar1.Chart.Axes.Right.AutomaticMinimum = True
                Bar1.Chart.Axes.Bottom.AutomaticMinimum = True
                Bar1.Chart.Axes.Left.AutomaticMinimum = True
                Bar1.Chart.Axes.Top.AutomaticMinimum = True

        End Select
        ' Zero offsets stop any padding from being added, so the plotted range ends exactly at the
        ' minimum and maximum.
        Bar1.Chart.Axes.Bottom.MaximumOffset = 0
        Bar1.Chart.Axes.Bottom.MinimumOffset = 0
        Bar1.Chart.Axes.Top.MaximumOffset = 0
        Bar1.Chart.Axes.Top.MinimumOffset = 0
        Bar1.Chart.Axes.Left.MaximumOffset = 0
        Bar1.Chart.Axes.Left.MinimumOffset = 0
        Bar1.Chart.Axes.Right.MaximumOffset = 0
        Bar1.Chart.Axes.Right.MinimumOffset = 0

        ' The series is cleared so that repeated calls replace the points instead of adding to
        ' them.
        Bar1.Clear()
        ' Turning off ordering keeps the points in insertion order, so a point's ValueIndex in
        ' Bar1_GetPointerStyle is still the index into SymbolType and SymbolColors.
        Bar1.XValues.Order = ValueListOrder.None
        Bar1.YValues.Order = ValueListOrder.None
        ' With DataLen = 0 the range is 0 To -1 and the loop body never runs.
        For n2 = 0 To DataLen - 1
            ' ConvertSymbol gets each index before its point is added.
            ConvertSymbol(n2)
            Bar1.Add(XVal(n2), YVal(n2), "", SymbolColors(n2))

        Next
        n2 = Bar1.Count
        ' This keeps an empty data set from leaving the series empty: one point at (33, 33) is
        ' added and drawn transparent.
        If DataLen = 0 Then
            Bar1.Add(33, 33, "", Color.Transparent)
        End If

    End Sub

    Public Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)


    End Sub
    ''' <summary>
    ''' The chart passes the index of the point being drawn in e.ValueIndex, and the handler may
    ''' replace e.Style for that point only.
    ''' </summary>
    Public Sub Bar1_GetPointerStyle(ByVal series As Object, ByVal e As Styles.GetPointerStyleEventArgs)

        ' Any error raised below, such as an index past the end of SymbolType, jumps to err1 and
        ' leaves e.Style as it was.
        On Error GoTo err1
        ' An index equal to DataLen passes this check; for example, the placeholder point added
        ' when DataLen = 0 has index 0, and the lookup below then depends on SymbolType having an
        ' element 0.
        If e.ValueIndex < 0 Or e.ValueIndex > DataLen Then GoTo err1
        ' Codes outside 33 to 44 leave the default marker; for example, code 35 gives a triangle
        ' and code 40 a diamond.
        If SymbolType(e.ValueIndex) < 33 Or SymbolType(e.ValueIndex) > 44 Then GoTo err1
        If SymbolType(e.ValueIndex) = 33 Then
            e.Style = PointerStyles.Rectangle
        End If
        If SymbolType(e.ValueIndex) = 34 Then
            e.Style = PointerStyles.Circle
        End If
        If SymbolType(e.ValueIndex) = 35 Then
            e.Style = PointerStyles.Triangle
        End If
        If SymbolType(e.ValueIndex) = 36 Then
            e.Style = PointerStyles.DownTriangle
        End If
        If SymbolType(e.ValueIndex) = 37 Then
            e.Style = PointerStyles.Cross
        End If
        If SymbolType(e.ValueIndex) = 38 Then
            e.Style = PointerStyles.DiagCross
        End If
        If SymbolType(e.ValueIndex) = 39 Then
            e.Style = PointerStyles.Star
        End If
        If SymbolType(e.ValueIndex) = 40 Then
            e.Style = PointerStyles.Diamond
        End If
        If SymbolType(e.ValueIndex) = 41 Then
            e.Style = PointerStyles.LeftTriangle
        End If
        If SymbolType(e.ValueIndex) = 42 Then
            e.Style = PointerStyles.RightTriangle
        End If
        If SymbolType(e.ValueIndex) = 43 Then
            e.Style = CType(14, PointerStyles)
        End If

        If SymbolType(e.ValueIndex) = 44 Then
            ' Code 44 draws no marker for the point.
            e.Style = PointerStyles.[Nothing]
        End If

err1: Resume out1
out1:


    End Sub

    ''' <summary>
    ''' The label settings come from the AxesFont…1 values and the title settings from the
    ''' AxesTFont…1 values, while both use FontColor; each property goes to Bottom, Right, Left and
    ''' Top in turn.
    ''' </summary>
    Public Sub SetChartFonts()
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

        Bar1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        Bar1.Chart.Axes.Bottom.Labels.Font.Color = FontColor
        Bar1.Chart.Axes.Right.Labels.Font.Color = FontColor
        Bar1.Chart.Axes.Left.Labels.Font.Color = FontColor
        Bar1.Chart.Axes.Top.Labels.Font.Color = FontColor
        'axes titles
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

        Bar1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Bar1.Chart.Axes.Bottom.Title.Font.Color = FontColor
        Bar1.Chart.Axes.Right.Title.Font.Color = FontColor
        Bar1.Chart.Axes.Left.Title.Font.Color = FontColor
        Bar1.Chart.Axes.Top.Title.Font.Color = FontColor

        ' AutoSize lets each title area grow or shrink with the title font size set above.
        Bar1.Chart.Axes.Bottom.Title.AutoSize = True
        Bar1.Chart.Axes.Right.Title.AutoSize = True
        Bar1.Chart.Axes.Left.Title.AutoSize = True
        Bar1.Chart.Axes.Top.Title.AutoSize = True
    End Sub

End Class
