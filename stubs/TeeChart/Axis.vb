' Stand-in for Steema TeeChart (Steema.TeeChart.Axis): an axis's range (automatic from the
' series' data, or set), linear or logarithmic scale, its labels, and value <-> pixel conversion
' that follows the axis as drawn. Pens and fonts are kept as settable properties.
Imports System.Drawing
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles

Namespace Steema.TeeChart

''' <summary>
''' Holds one chart axis's range and scale and maps values to pixels and back for the chart that
''' owns it. GetRange is where the range comes from: the series' data range or the stored limits,
''' made non-empty and, on a logarithmic axis, positive, and kept in the chart's RangeCache while
''' the chart is caching. Span places the ends in pixels (inset for bars on a linear horizontal
''' axis), and Fraction and PosOf combine both. LabelList chooses series label texts, then powers of
''' the log base, then evenly spaced values, and MinorValues spaces minor ticks from those labels.
''' </summary>
Public Class Axis
    Private ReadOnly ch As Chart
    Friend ReadOnly Horizontal As Boolean
    Friend ReadOnly OtherSide As Boolean
    Friend StoredMin As Double
    Friend StoredMax As Double
    Private autoMin As Boolean = True
    Private autoMax As Boolean = True
    Private logar As Boolean

    Public Property Increment As Double
    Public Property LogarithmicBase As Double = 10
    Public Property MaximumOffset As Integer
    Public Property MinimumOffset As Integer
    Public Property MaximumRound As Boolean
    Public Property MinimumRound As Boolean
    Public Property Visible As Boolean = True
    Public Property MinorTickCount As Integer = 3
    Public Property PositionUnits As PositionUnits
    Public Property TickOnLabelsOnly As Boolean = True
    Public ReadOnly Property Labels As New AxisLabels
    Public ReadOnly Property Title As New AxisTitle
    Public ReadOnly Property AxisPen As New ChartPen With {.Width = 1}
    Public ReadOnly Property Grid As New ChartPen With {.Color = Color.Silver, .Style = System.Drawing.Drawing2D.DashStyle.Dot}
    Public ReadOnly Property MinorGrid As New ChartPen With {.Visible = False}
    Public ReadOnly Property Ticks As New ChartPen With {.Length = 4}
    Public ReadOnly Property TicksInner As New ChartPen With {.Visible = False}
    Public ReadOnly Property MinorTicks As New ChartPen With {.Length = 2}

    Friend Sub New(c As Chart, horizontal As Boolean, otherSide As Boolean)
        ch = c
        Me.Horizontal = horizontal
        Me.OtherSide = otherSide
    End Sub

    Public Property Automatic As Boolean
        Get
            Return autoMin AndAlso autoMax
        End Get
        Set(value As Boolean)
            AutomaticMinimum = value : AutomaticMaximum = value
        End Set
    End Property
    Public Property AutomaticMinimum As Boolean
        Get
            Return autoMin
        End Get
        Set(value As Boolean)
            autoMin = value : ch.Invalidate()
        End Set
    End Property
    Public Property AutomaticMaximum As Boolean
        Get
            Return autoMax
        End Get
        Set(value As Boolean)
            autoMax = value : ch.Invalidate()
        End Set
    End Property
    Public Property Logarithmic As Boolean
        Get
            Return logar
        End Get
        Set(value As Boolean)
            logar = value : ch.Invalidate()
        End Set
    End Property

    ''' <summary>The axis minimum as drawn (the data's when automatic).</summary>
    Public Property Minimum As Double
        Get
            Dim mn, mx As Double
            GetRange(mn, mx)
            Return mn
        End Get
        Set(value As Double)
            StoredMin = value : ch.Invalidate()
        End Set
    End Property
    Public Property Maximum As Double
        Get
            Dim mn, mx As Double
            GetRange(mn, mx)
            Return mx
        End Get
        Set(value As Double)
            StoredMax = value : ch.Invalidate()
        End Set
    End Property

    ''' <summary>Fixes the axis range (automatic scaling off).</summary>
    Public Sub SetMinMax(min As Double, max As Double)
        StoredMin = min : StoredMax = max
        autoMin = False : autoMax = False
        ch.Invalidate()
    End Sub

    ''' <summary>Largest / smallest X and Y value of the series on this axis.</summary>
    Public Function MaxXValue() As Double
        Return ch.Extreme(Me, True, True)
    End Function
    Public Function MinXValue() As Double
        Return ch.Extreme(Me, True, False)
    End Function
    Public Function MaxYValue() As Double
        Return ch.Extreme(Me, False, True)
    End Function
    Public Function MinYValue() As Double
        Return ch.Extreme(Me, False, False)
    End Function

    ''' <summary>The range the axis is drawn with; never empty, positive when logarithmic.</summary>
    Friend Sub GetRange(ByRef mn As Double, ByRef mx As Double)
        Dim c As Double() = Nothing
        If ch.Caching AndAlso ch.RangeCache.TryGetValue(Me, c) Then mn = c(0) : mx = c(1) : Return
        Dim dmn, dmx As Double
        If Not ch.DataRange(Me, dmn, dmx) Then dmn = 0 : dmx = If(logar, 10, 1)
        mn = If(autoMin, dmn, StoredMin)
        mx = If(autoMax, dmx, StoredMax)
        If Double.IsNaN(mn) OrElse Double.IsInfinity(mn) Then mn = 0
        If Double.IsNaN(mx) OrElse Double.IsInfinity(mx) Then mx = mn + 1
        If logar Then
            If mx <= 0 Then mx = 10
            If mn <= 0 Then mn = Math.Min(1, mx / 10)
            If mn = mx Then mn /= 10 : mx *= 10
        ElseIf mn = mx Then
            Dim d = If(mn = 0, 1, Math.Abs(mn) * 0.1)
            mn -= d : mx += d
        End If
        If ch.Caching Then ch.RangeCache(Me) = {mn, mx}
    End Sub

    ''' <summary>Pixel positions of the axis minimum and maximum.</summary>
    Friend Sub Span(ByRef p0 As Double, ByRef p1 As Double)
        Dim r = ch.PlotRect()
        If ch.IsPolar Then
            Dim c = ch.PolarCenter(r), rad = ch.PolarRadius(r)
            If Horizontal Then p0 = c.X : p1 = c.X + rad Else p0 = c.Y : p1 = c.Y - rad
        ElseIf Horizontal Then
            p0 = r.Left + MinimumOffset : p1 = r.Right - MaximumOffset
            ' Bars keep half a bar of room at each end, so the end bars are drawn whole.
            Dim hw = ch.BarMargin(Me)
            If hw > 0 AndAlso Not logar Then
                Dim mn, mx As Double
                GetRange(mn, mx)
                Dim m = hw * (p1 - p0) / (Math.Abs(mx - mn) + 2 * hw)
                p0 += m : p1 -= m
            End If
        Else
            p0 = r.Bottom - MinimumOffset : p1 = r.Top + MaximumOffset
        End If
    End Sub

    Private Function Scaled(v As Double) As Double
        If Not logar Then Return v
        If v <= 0 Then Return Double.NaN
        Return Math.Log(v)
    End Function

    ''' <summary>Fraction (0 at minimum, 1 at maximum) of a value along the axis.</summary>
    Friend Function Fraction(v As Double) As Double
        Dim mn, mx As Double
        GetRange(mn, mx)
        Dim a = Scaled(mn), b = Scaled(mx), s = Scaled(v)
        If Double.IsNaN(s) Then Return -10
        Return (s - a) / (b - a)
    End Function

    Friend Function PosOf(v As Double) As Double
        Dim p0, p1 As Double
        Span(p0, p1)
        Dim f = Math.Max(-1000, Math.Min(1000, Fraction(v)))
        Return p0 + f * (p1 - p0)
    End Function

    ''' <summary>Pixel of a value on this axis.</summary>
    Public Function CalcPosValue(value As Double) As Integer
        Return CInt(Math.Round(PosOf(value)))
    End Function
    Public Function CalcXPosValue(value As Double) As Integer
        Return CalcPosValue(value)
    End Function
    Public Function CalcYPosValue(value As Double) As Integer
        Return CalcPosValue(value)
    End Function

    ''' <summary>Value at a pixel on this axis.</summary>
    Public Function CalcPosPoint(pixel As Double) As Double
        Dim p0, p1 As Double
        Span(p0, p1)
        Dim mn, mx As Double
        GetRange(mn, mx)
        Dim f = If(p1 = p0, 0, (pixel - p0) / (p1 - p0))
        If logar Then Return Math.Exp(Math.Log(mn) + f * (Math.Log(mx) - Math.Log(mn)))
        Return mn + f * (mx - mn)
    End Function

    Friend Function FormatValue(v As Double) As String
        Try
            Return Microsoft.VisualBasic.Format(v, If(String.IsNullOrEmpty(Labels.ValueFormat), "#,##0.###", Labels.ValueFormat))
        Catch
            Return v.ToString()
        End Try
    End Function

    ''' <summary>The labels of the axis: positions (values) and texts.</summary>
    Friend Function LabelList(lengthPx As Double) As List(Of KeyValuePair(Of Double, String))
        Dim res As New List(Of KeyValuePair(Of Double, String))
        If Labels.Style = AxisLabelStyle.None Then Return res
        Dim mn, mx As Double
        GetRange(mn, mx)
        Dim lo = Math.Min(mn, mx), hi = Math.Max(mn, mx)
        If Horizontal AndAlso Not ch.IsPolar AndAlso (Labels.Style = AxisLabelStyle.Auto OrElse Labels.Style = AxisLabelStyle.Text) Then
            For Each s In ch.SeriesOf(Me)
                If s.Labels.Any(Function(t) Not String.IsNullOrEmpty(t)) Then
                    For i = 0 To s.Count - 1
                        Dim x = s.XValues(i)
                        If Not String.IsNullOrEmpty(s.Labels(i)) AndAlso x >= lo AndAlso x <= hi Then res.Add(New KeyValuePair(Of Double, String)(x, s.Labels(i)))
                    Next
                    Return res
                End If
            Next
        End If
        If logar Then
            Dim b = If(LogarithmicBase > 1, LogarithmicBase, 10)
            For k = Math.Floor(Math.Log(lo, b)) To Math.Ceiling(Math.Log(hi, b))
                Dim v = Math.Pow(b, k)
                If v >= lo * 0.999999 AndAlso v <= hi * 1.000001 Then res.Add(New KeyValuePair(Of Double, String)(v, FormatValue(v)))
            Next
            If res.Count >= 2 Then Return res
            res.Clear()
        End If
        Dim maxTicks = Math.Max(2, lengthPx / If(Horizontal, 60, 25))
        Dim inc = Increment
        If inc <= 0 OrElse (hi - lo) / inc > 1000 Then inc = NiceStep((hi - lo) / maxTicks)
        Dim n = 0
        While (hi - lo) / inc > maxTicks * 2 AndAlso n < 60
            inc *= 2 : n += 1
        End While
        Dim v0 = Math.Ceiling(lo / inc - 0.000000001) * inc
        For k = 0 To 1000
            Dim v = v0 + k * inc
            If v > hi + inc * 0.000000001 Then Exit For
            If Math.Abs(v) < inc * 0.000000001 Then v = 0
            res.Add(New KeyValuePair(Of Double, String)(v, FormatValue(v)))
        Next
        Return res
    End Function

    ''' <summary>Where the minor ticks go: MinorTickCount between each pair of labels (within each decade when logarithmic).</summary>
    Friend Function MinorValues(labs As List(Of KeyValuePair(Of Double, String))) As List(Of Double)
        Dim res As New List(Of Double)
        Dim n = MinorTickCount
        If n <= 0 Then Return res
        Dim mn, mx As Double
        GetRange(mn, mx)
        Dim lo = Math.Min(mn, mx), hi = Math.Max(mn, mx)
        If logar Then
            Dim b = If(LogarithmicBase > 1, LogarithmicBase, 10)
            For k = Math.Floor(Math.Log(lo, b)) To Math.Ceiling(Math.Log(hi, b))
                For j = 1 To n
                    res.Add(Math.Pow(b, k) * (1 + j * (b - 1) / (n + 1)))
                Next
            Next
        Else
            Dim keys = labs.Select(Function(l) l.Key).Distinct().OrderBy(Function(v) v).ToList()
            If keys.Count < 2 Then Return res
            Dim d = keys(1) - keys(0)
            keys.Insert(0, keys(0) - d) : keys.Add(keys.Last + (keys.Last - keys(keys.Count - 2)))
            For k = 1 To keys.Count - 1
                For j = 1 To n
                    res.Add(keys(k - 1) + j * (keys(k) - keys(k - 1)) / (n + 1))
                Next
            Next
        End If
        Return res.Where(Function(v) v >= lo AndAlso v <= hi).ToList()
    End Function

    Private Shared Function NiceStep(raw As Double) As Double
        If raw <= 0 OrElse Double.IsNaN(raw) OrElse Double.IsInfinity(raw) Then Return 1
        Dim p = Math.Pow(10, Math.Floor(Math.Log10(raw)))
        For Each m In New Double() {1, 2, 5, 10}
            If raw <= m * p Then Return m * p
        Next
        Return 10 * p
    End Function
End Class

End Namespace
