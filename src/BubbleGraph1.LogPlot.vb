' Sets up a TeeChart series on this form as a log-log or semi-log plot, reloads its points from
' form-level arrays, redraws it, and supplies per-point marker shapes and axis fonts. LogPlot
' reads the mode string ᢂ, the flag oh and the bounds nu, nv, nw and nx to choose axis scaling and
' ranges. It then adds ᢃ points built from ᣀ, ᣳ and ᡰ. Bubble1_GetPointerStyle reads ᡤ at the
' index each point was added with, so the arrays and the count must be filled and kept aligned by
' index before LogPlot runs. SetChartFonts does not touch the data and only restyles axis labels
' and titles.
Option Strict Off
Option Explicit On
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Partial Class BubbleGraph1
    Inherits Form

#Region "Windows Form Designer generated code "
#End Region

    Dim ᡤ() As Single
    Dim ᡰ() As Color
    Dim ᢂ As String
    Dim ᢃ As Long
    Dim ᣀ() As Double
    Dim ᣳ() As Double
    Dim ᤆ As Color
    Dim nu As Single
    Dim nv As Single
    Dim nw As Single
    Dim nx As Single
    Dim oh As Boolean

    ''' <summary>
    ''' Rebuilds the whole plot on each call, in this order: axis scaling, label and tick setup,
    ''' axis ranges, zero offsets, data, then title and redraw.
    ''' </summary>
    Public Sub LogPlot()
        ' Under Option Strict Off the value 1 converts to True, so rc holds True and the test at
        ' 89 passes whenever the one at 87 does.
        Dim rc As Boolean = 1

        'Get the world min and max
        Dim minimumX As Single
        Dim maximumX As Single
        Dim minimumY As Single
        Dim maximumY As Single ' bad coord system
        ' The range code below puts the X bounds on the Left and Right axes and the Y bounds on
        ' Bottom and Top.
        minimumX = nw
        maximumX = nx
        minimumY = nu
        maximumY = nv
        Dim i As Long

        'Display a log plot
        Select Case ᢂ
            ' Only the text LogLog gives four logarithmic axes; every other value of ᢂ falls to
            ' Case Else.
            Case Is = "LogLog"
                Bubble1.Chart.Axes.Bottom.Logarithmic = True
                Bubble1.Chart.Axes.Right.Logarithmic = True
                Bubble1.Chart.Axes.Left.Logarithmic = True
                Bubble1.Chart.Axes.Top.Logarithmic = True

                Bubble1.Chart.Axes.Bottom.LogarithmicBase = 10
                Bubble1.Chart.Axes.Left.LogarithmicBase = 10
                Bubble1.Chart.Axes.Right.LogarithmicBase = 10
                Bubble1.Chart.Axes.Top.LogarithmicBase = 10

            ' Semi-log: the vertical Left and Right axes use base-10 log scaling and Bottom and
            ' Top stay linear, so the LogarithmicBase of the horizontal axes keeps whatever it
            ' held before.
            Case Else
                Bubble1.Chart.Axes.Bottom.Logarithmic = False
                Bubble1.Chart.Axes.Right.Logarithmic = True
                Bubble1.Chart.Axes.Left.Logarithmic = True
                Bubble1.Chart.Axes.Top.Logarithmic = False

                Bubble1.Chart.Axes.Left.LogarithmicBase = 10
                Bubble1.Chart.Axes.Right.LogarithmicBase = 10
        End Select

        Bubble1.Chart.Axes.Bottom.Labels.OnAxis = True
        Bubble1.Chart.Axes.Left.Labels.OnAxis = True
        Bubble1.Chart.Axes.Right.Labels.OnAxis = True
        Bubble1.Chart.Axes.Top.Labels.OnAxis = True

        ' An increment of 0 leaves the spacing between labels to the chart's automatic step.
        Bubble1.Chart.Axes.Bottom.Increment = 0
        Bubble1.Chart.Axes.Left.Increment = 0
        Bubble1.Chart.Axes.Right.Increment = 0
        Bubble1.Chart.Axes.Top.Increment = 0

        Bubble1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Bubble1.Chart.Axes.Left.MinorTicks.Visible = True
        Bubble1.Chart.Axes.Right.MinorTicks.Visible = True
        Bubble1.Chart.Axes.Top.MinorTicks.Visible = True

        ' Eight minor ticks are drawn between each pair of major ticks on every axis.
        Bubble1.Chart.Axes.Bottom.MinorTickCount = 8
        Bubble1.Chart.Axes.Left.MinorTickCount = 8
        Bubble1.Chart.Axes.Right.MinorTickCount = 8
        Bubble1.Chart.Axes.Top.MinorTickCount = 8

        Bubble1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Bubble1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Bubble1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Bubble1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto

        ' With oh True every axis takes its range from the data and the stored bounds are ignored.
        ' With oh False automatic ranging is switched off first, so the explicit minimums and
        ' maximums below are the ones that apply.
        If oh = True Then

            If oh = rc Then
                Bubble1.Chart.Axes.Right.AutomaticMaximum = True
                Bubble1.Chart.Axes.Bottom.AutomaticMaximum = True
                Bubble1.Chart.Axes.Left.AutomaticMaximum = True
                Bubble1.Chart.Axes.Top.AutomaticMaximum = True
                Bubble1.Chart.Axes.Right.AutomaticMinimum = True
                Bubble1.Chart.Axes.Bottom.AutomaticMinimum = True
                Bubble1.Chart.Axes.Left.AutomaticMinimum = True
                Bubble1.Chart.Axes.Top.AutomaticMinimum = True
            End If
        Else
            Bubble1.Chart.Axes.Right.AutomaticMaximum = False
            Bubble1.Chart.Axes.Bottom.AutomaticMaximum = False
            Bubble1.Chart.Axes.Left.AutomaticMaximum = False
            Bubble1.Chart.Axes.Top.AutomaticMaximum = False
            Bubble1.Chart.Axes.Right.AutomaticMinimum = False
            Bubble1.Chart.Axes.Bottom.AutomaticMinimum = False
            Bubble1.Chart.Axes.Left.AutomaticMinimum = False
            Bubble1.Chart.Axes.Top.AutomaticMinimum = False

            Select Case ᢂ
                Case Is = "LogLog"
                    ' Each listed power of ten assigns that same value, and any other value goes
                    ' to Case Else and is used unchanged. Either way the Left minimum equals
                    ' minimumX: 0.01 gives 0.01 and 0.05 gives 0.05.
                    Select Case minimumX
                        Case Is = 0.00001
                            Bubble1.Chart.Axes.Left.Minimum = 0.00001
                        Case Is = 0.0001
                            Bubble1.Chart.Axes.Left.Minimum = 0.0001
                        Case Is = 0.001
                            Bubble1.Chart.Axes.Left.Minimum = 0.001
                        Case Is = 0.01
                            Bubble1.Chart.Axes.Left.Minimum = 0.01
                        Case Is = 0.1
                            Bubble1.Chart.Axes.Left.Minimum = 0.1
                        Case Is = 1.0#
                            Bubble1.Chart.Axes.Left.Minimum = 1
                        Case Is = 10.0#
                            Bubble1.Chart.Axes.Left.Minimum = 10
                        Case Is = 100.0#
                            Bubble1.Chart.Axes.Left.Minimum = 100
                        Case Is = 1000.0#
                            Bubble1.Chart.Axes.Left.Minimum = 1000
                        Case Else
                            Bubble1.Chart.Axes.Left.Minimum = minimumX
                    End Select
                    ' Right copies Left's minimum, so both vertical axes show the same range.
                    Bubble1.Chart.Axes.Right.Minimum = Bubble1.Chart.Axes.Left.Minimum
                    Select Case minimumY
                        Case Is = 0.00001
                            Bubble1.Chart.Axes.Bottom.Minimum = 0.00001
                        Case Is = 0.0001
                            Bubble1.Chart.Axes.Bottom.Minimum = 0.0001
                        Case Is = 0.001
                            Bubble1.Chart.Axes.Bottom.Minimum = 0.001
                        Case Is = 0.01
                            Bubble1.Chart.Axes.Bottom.Minimum = 0.01
                        Case Is = 0.1
                            Bubble1.Chart.Axes.Bottom.Minimum = 0.1
                        Case Is = 1.0#
                            Bubble1.Chart.Axes.Bottom.Minimum = 1
                        Case Is = 10.0#
                            Bubble1.Chart.Axes.Bottom.Minimum = 10
                        Case Is = 100.0#
                            Bubble1.Chart.Axes.Bottom.Minimum = 100
                        Case Is = 1000.0#
                            Bubble1.Chart.Axes.Bottom.Minimum = 1000
                        Case Else
                            Bubble1.Chart.Axes.Bottom.Minimum = minimumY
                    End Select
                    ' Top copies Bottom's minimum, so both horizontal axes stay matched.
                    Bubble1.Chart.Axes.Top.Minimum = Bubble1.Chart.Axes.Bottom.Minimum

                    ' Maximums come straight from the stored bounds, with no table lookup.
                    Bubble1.Chart.Axes.Bottom.Maximum = maximumY
                    Bubble1.Chart.Axes.Top.Maximum = maximumY

                    Bubble1.Chart.Axes.Left.Maximum = maximumX
                    Bubble1.Chart.Axes.Right.Maximum = maximumX
                Case Else
                    ' Semi-log ranges use the same pass-through for Left. The linear Bottom and
                    ' Top axes take minimumY directly.
                    Select Case minimumX
                        Case Is = 0.00001
                            Bubble1.Chart.Axes.Left.Minimum = 0.00001
                        Case Is = 0.0001
                            Bubble1.Chart.Axes.Left.Minimum = 0.0001
                        Case Is = 0.001
                            Bubble1.Chart.Axes.Left.Minimum = 0.001
                        Case Is = 0.01
                            Bubble1.Chart.Axes.Left.Minimum = 0.01
                        Case Is = 0.1
                            Bubble1.Chart.Axes.Left.Minimum = 0.1
                        Case Is = 1.0#
                            Bubble1.Chart.Axes.Left.Minimum = 1
                        Case Is = 10.0#
                            Bubble1.Chart.Axes.Left.Minimum = 10
                        Case Is = 100.0#
                            Bubble1.Chart.Axes.Left.Minimum = 100
                        Case Is = 1000.0#
                            Bubble1.Chart.Axes.Left.Minimum = 1000
                        Case Else
                            Bubble1.Chart.Axes.Left.Minimum = minimumX
                    End Select
                    Bubble1.Chart.Axes.Right.Minimum = Bubble1.Chart.Axes.Left.Minimum
                    Bubble1.Chart.Axes.Bottom.Maximum = maximumY
                    Bubble1.Chart.Axes.Bottom.Minimum = minimumY
                    Bubble1.Chart.Axes.Top.Maximum = maximumY
                    Bubble1.Chart.Axes.Top.Minimum = minimumY
                    Bubble1.Chart.Axes.Left.Maximum = maximumX
                    Bubble1.Chart.Axes.Right.Maximum = maximumX
            End Select
        End If


        ' Zero offsets put the lowest and highest values exactly on the axis ends, with no pixel
        ' margin inside them.
        Bubble1.Chart.Axes.Bottom.MaximumOffset = 0
        Bubble1.Chart.Axes.Bottom.MinimumOffset = 0
        Bubble1.Chart.Axes.Top.MaximumOffset = 0
        Bubble1.Chart.Axes.Top.MinimumOffset = 0
        Bubble1.Chart.Axes.Left.MaximumOffset = 0
        Bubble1.Chart.Axes.Left.MinimumOffset = 0
        Bubble1.Chart.Axes.Right.MaximumOffset = 0
        Bubble1.Chart.Axes.Right.MinimumOffset = 0

        ' Clearing drops the points from the previous call, so repeated calls do not pile up data.
        Bubble1.Clear()

        ' With no ordering, each point keeps the index it was added with. If X were sorted, points
        ' would move, and GetPointerStyle's lookup of ᡤ(e.ValueIndex) would use another point's
        ' code.
        Bubble1.XValues.Order = ValueListOrder.None
        Bubble1.YValues.Order = ValueListOrder.None

        ' Indices 0 to ᢃ-1 read ᣀ, ᣳ and ᡰ, so each array needs at least ᢃ elements. With ᢃ at 0
        ' or below the body never runs.
        For i = 0 To ᢃ - 1
            ' ConvertSymbol runs for each index before that point is added.
            Call ConvertSymbol(i)

            Bubble1.Add(ᣀ(i), ᣳ(i), "", ᡰ(i))

        Next i
        i = Bubble1.Count
        ' Only when ᢃ is exactly 0, one transparent point at (33, 33) is added, so the series
        ' holds a point that draws nothing visible.
        If ᢃ = 0 Then
            Bubble1.Add(33, 33, "", Color.Transparent)
        End If

        ' The title is set first and the chart is then redrawn, so every change above shows at
        ' once.
        PlotTitle()
        TChart1.Draw()
    End Sub
    Public Sub ConvPix(XCoord As Single, XPix As Single)
    End Sub

    ''' <summary>
    ''' Chooses the marker shape for one point from its code in ᡤ. Any index, code or error not
    ''' handled here leaves e.Style as the series supplied it.
    ''' </summary>
    Public Sub Bubble1_GetPointerStyle(ByVal series As Object, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs)

        ' Any runtime error jumps to exithere and leaves the style unchanged, for example when ᡤ
        ' is unset or has no element at e.ValueIndex.
        On Error GoTo exithere

        ' The upper test lets e.ValueIndex equal ᢃ, one past the last loaded point. With ᢃ at 0,
        ' the placeholder point at index 0 still reaches the lookup below.
        If e.ValueIndex < 0 Or e.ValueIndex > ᢃ Then GoTo exithere

        ' Codes 33 to 44 map in order to twelve shapes. A fractional code such as 35.5 passes this
        ' range test but matches none of them, so its style stays unchanged.
        If ᡤ(e.ValueIndex) < 33 Or ᡤ(e.ValueIndex) > 44 Then GoTo exithere

        If ᡤ(e.ValueIndex) = 33 Then e.Style = PointerStyles.Rectangle

        If ᡤ(e.ValueIndex) = 34 Then e.Style = PointerStyles.Circle

        If ᡤ(e.ValueIndex) = 35 Then e.Style = PointerStyles.Triangle

        If ᡤ(e.ValueIndex) = 36 Then e.Style = PointerStyles.DownTriangle

        If ᡤ(e.ValueIndex) = 37 Then e.Style = PointerStyles.Cross

        If ᡤ(e.ValueIndex) = 38 Then e.Style = PointerStyles.DiagCross

        ' Worked case: ᡤ(3) = 39 gives point 3 a Star.
        If ᡤ(e.ValueIndex) = 39 Then e.Style = PointerStyles.Star

        If ᡤ(e.ValueIndex) = 40 Then e.Style = PointerStyles.Diamond

        If ᡤ(e.ValueIndex) = 41 Then e.Style = PointerStyles.LeftTriangle

        If ᡤ(e.ValueIndex) = 42 Then e.Style = PointerStyles.RightTriangle

        If ᡤ(e.ValueIndex) = 43 Then e.Style = PointerStyles.Hexagon

        ' Code 44 selects PointerStyles.Nothing, so that point is drawn with no marker.
        If ᡤ(e.ValueIndex) = 44 Then e.Style = PointerStyles.Nothing

exithere:

    End Sub
#Region " Set the graph fonts "

    ''' <summary>
    ''' Label fonts on all four axes take the AxesFont values and titles take the AxesTFont values.
    ''' Both share the colour ᤆ, which LogPlot does not set.
    ''' </summary>
    Public Sub SetChartFonts()
        ' Get axes fonts from public variables
        ' and set all chart axes fonts each time plot is activated
        Bubble1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1

        Bubble1.Chart.Axes.Left.Labels.Font.Name = AxesFont1


        Bubble1.Chart.Axes.Right.Labels.Font.Name = AxesFont1

        Bubble1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        ' CInt rounds a fractional size to the nearest whole number, with halves going to even:
        ' 10.5 becomes 10 and 11.5 becomes 12.
        Bubble1.Chart.Axes.Bottom.Labels.Font.Size = CInt(AxesFontSize1)

        Bubble1.Chart.Axes.Left.Labels.Font.Size = CInt(AxesFontSize1)


        Bubble1.Chart.Axes.Right.Labels.Font.Size = CInt(AxesFontSize1)

        Bubble1.Chart.Axes.Top.Labels.Font.Size = CInt(AxesFontSize1)


        Bubble1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1

        Bubble1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1


        Bubble1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1

        Bubble1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1


        Bubble1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1

        Bubble1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1


        Bubble1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1

        Bubble1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1


        Bubble1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1

        Bubble1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1


        Bubble1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1

        Bubble1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Bubble1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1

        Bubble1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1


        Bubble1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1

        Bubble1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        ' Labels use the same colour ᤆ as the axis titles set further down.
        Bubble1.Chart.Axes.Bottom.Labels.Font.Color = ᤆ

        Bubble1.Chart.Axes.Left.Labels.Font.Color = ᤆ

        Bubble1.Chart.Axes.Right.Labels.Font.Color = ᤆ

        Bubble1.Chart.Axes.Top.Labels.Font.Color = ᤆ

        Bubble1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1

        Bubble1.Chart.Axes.Left.Title.Font.Name = AxesTFont1


        Bubble1.Chart.Axes.Right.Title.Font.Name = AxesTFont1

        Bubble1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        ' Title sizes go through the same CInt rounding as the label sizes.
        Bubble1.Chart.Axes.Bottom.Title.Font.Size = CInt(AxesTFontSize1)

        Bubble1.Chart.Axes.Left.Title.Font.Size = CInt(AxesTFontSize1)


        Bubble1.Chart.Axes.Right.Title.Font.Size = CInt(AxesTFontSize1)

        Bubble1.Chart.Axes.Top.Title.Font.Size = CInt(AxesTFontSize1)

        Bubble1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1

        Bubble1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1


        Bubble1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1

        Bubble1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Bubble1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1

        Bubble1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1


        Bubble1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1

        Bubble1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Bubble1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1

        Bubble1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1


        Bubble1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1

        Bubble1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Bubble1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1

        Bubble1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1


        Bubble1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1

        Bubble1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Bubble1.Chart.Axes.Bottom.Title.Font.Color = ᤆ

        Bubble1.Chart.Axes.Left.Title.Font.Color = ᤆ


        Bubble1.Chart.Axes.Right.Title.Font.Color = ᤆ

        Bubble1.Chart.Axes.Top.Title.Font.Color = ᤆ

        ' AutoSize lets each title area grow or shrink to fit the font size set above.
        Bubble1.Chart.Axes.Bottom.Title.AutoSize = True

        Bubble1.Chart.Axes.Left.Title.AutoSize = True

        Bubble1.Chart.Axes.Right.Title.AutoSize = True

        Bubble1.Chart.Axes.Top.Title.AutoSize = True

    End Sub
#End Region
End Class
