' Stand-in for Steema TeeChart: the plain drawing of a Chart (titles, axes, series, marks, tools,
' legend), its layout (which the value <-> pixel conversions follow), point hit-testing and the
' mouse handling the program switches on (DrawLine drawing/selecting, dragging text boxes, zoom).
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Namespace Steema.TeeChart

Partial Public Class Chart
    Private layoutValid As Boolean
    Private lastLayout As Rectangle
    Private lastSize As Size
    Private legendRect As Rectangle
    Private legendRows As List(Of LegendItem)
    Private Shared measureG As Graphics = Graphics.FromImage(New Bitmap(1, 1))
    ' mouse state
    Private dragTool As Annotation, dragResize As Boolean, dragOff As Point
    Private drawing As DrawLineItem
    Private zoomFrom As Point?, zoomTo As Point
    ' ranges and bar widths are kept while one drawing or hit-test runs
    Friend Caching As Boolean
    Friend ReadOnly RangeCache As New Dictionary(Of Axis, Double())
    Private ReadOnly halfCache As New Dictionary(Of Series, Double)

    Private Sub Cache(onOff As Boolean)
        Caching = onOff
        RangeCache.Clear() : halfCache.Clear()
    End Sub

#Region "Series, ranges and positions"

    Friend Function IsPolar() As Boolean
        Return Series.List.Any(Function(s) s.Active AndAlso TypeOf s Is CustomPolar)
    End Function

    ''' <summary>Active series scaled by an axis (own only, or else those of the opposite axis).</summary>
    Friend Function SeriesOf(a As Axis, Optional ownOnly As Boolean = False) As List(Of Series)
        Dim polar = IsPolar()
        Dim res As New List(Of Series)
        For Each s In Series.List
            If Not s.Active OrElse (TypeOf s Is CustomPolar) <> polar Then Continue For
            Dim ok As Boolean
            If polar Then
                ok = True
            ElseIf a.Horizontal Then
                ok = If(a.OtherSide, s.HorizAxis <> HorizontalAxis.Bottom, s.HorizAxis <> HorizontalAxis.Top)
            Else
                ok = If(a.OtherSide, s.VertAxis <> VerticalAxis.Left, s.VertAxis <> VerticalAxis.Right)
            End If
            If ok Then res.Add(s)
        Next
        If res.Count = 0 AndAlso Not ownOnly AndAlso a.OtherSide Then
            Return SeriesOf(If(a.Horizontal, Axes.Bottom, Axes.Left), True)
        End If
        Return res
    End Function

    Friend Function DataRange(a As Axis, ByRef mn As Double, ByRef mx As Double) As Boolean
        Dim lo = Double.MaxValue, hi = Double.MinValue
        Dim polar = IsPolar()
        Dim take = Sub(v As Double)
                       If Double.IsNaN(v) OrElse Double.IsInfinity(v) OrElse (a.Logarithmic AndAlso v <= 0) Then Return
                       lo = Math.Min(lo, v) : hi = Math.Max(hi, v)
                   End Sub
        For Each s In SeriesOf(a)
            Dim bar = TypeOf s Is Bar
            For i = 0 To s.Count - 1
                If a.Horizontal AndAlso Not polar Then
                    take(s.XValues(i))
                Else
                    Dim b = StackBase(s, i), y = s.YValues(i)
                    take(b + y)
                    If bar Then take(b)
                    ' A bar can't start at 0 on a logarithmic axis: the axis goes down to the power of the base below the bar instead.
                    Dim lb = If(a.LogarithmicBase > 1, a.LogarithmicBase, 10)
                    If bar AndAlso a.Logarithmic AndAlso b <= 0 AndAlso b + y > 0 Then take(Math.Pow(lb, Math.Floor(Math.Log(b + y, lb) - 0.000000001)))
                    If TypeOf s Is Bubble Then take(y - s.Radii(i)) : take(y + s.Radii(i))
                End If
            Next
        Next
        If lo > hi Then Return False
        If polar AndAlso lo > 0 AndAlso Not a.Logarithmic Then lo = 0
        mn = lo : mx = hi
        Return True
    End Function

    Friend Function Extreme(a As Axis, x As Boolean, max As Boolean) As Double
        Dim vals = SeriesOf(a).SelectMany(Function(s) If(x, s.XValues.List, s.YValues.List)).ToList()
        If vals.Count = 0 Then Return 0
        Return If(max, vals.Max(), vals.Min())
    End Function

    ''' <summary>Half the smallest X spacing of a bar series (in X units).</summary>
    Private Function BarHalfWidth(s As Series) As Double
        Dim hw As Double
        If Caching AndAlso halfCache.TryGetValue(s, hw) Then Return hw
        Dim xs = s.XValues.List.Distinct().OrderBy(Function(v) v).ToList()
        Dim d = Double.MaxValue
        For i = 1 To xs.Count - 1
            d = Math.Min(d, xs(i) - xs(i - 1))
        Next
        hw = If(d = Double.MaxValue OrElse d <= 0, 0.5, d / 2)
        If Caching Then halfCache(s) = hw
        Return hw
    End Function

    ''' <summary>Half a bar (in X units) of the widest-spaced bar series on a horizontal axis; 0 without bars.</summary>
    Friend Function BarMargin(a As Axis) As Double
        If IsPolar() Then Return 0
        Dim hw As Double = 0
        For Each s In SeriesOf(a)
            If TypeOf s Is Bar AndAlso s.Count > 0 Then hw = Math.Max(hw, BarHalfWidth(s))
        Next
        Return hw
    End Function

    ''' <summary>Where a stacked bar starts: the sum of the earlier stacked bars of its group.</summary>
    Private Function StackBase(s As Series, i As Integer) As Double
        Dim b = TryCast(s, Bar)
        If b Is Nothing OrElse b.MultiBar <> MultiBars.Stacked Then Return 0
        Dim sum As Double = 0
        For Each o In Series.List
            If o Is s Then Exit For
            Dim ob = TryCast(o, Bar)
            If ob IsNot Nothing AndAlso ob.Active AndAlso ob.MultiBar = MultiBars.Stacked AndAlso ob.StackGroup = b.StackGroup AndAlso i < ob.Count Then sum += ob.YValues(i)
        Next
        Return sum
    End Function

    ''' <summary>Horizontal pixel offset and width of a bar series' bars.</summary>
    Private Sub BarGeometry(s As Series, ByRef offset As Double, ByRef width As Double)
        Dim b = CType(s, Bar), ax = s.GetHorizAxis
        Dim x0 = If(s.Count > 0, s.XValues(0), 0)
        Dim full = Math.Abs(ax.PosOf(x0 + 2 * BarHalfWidth(s)) - ax.PosOf(x0)) * Math.Max(1, Math.Min(100, b.BarWidthPercent)) / 100
        Dim side = Series.List.Where(Function(o) o.Active AndAlso TypeOf o Is Bar AndAlso CType(o, Bar).MultiBar = MultiBars.Side).ToList()
        Dim k = side.IndexOf(s)
        If k < 0 OrElse side.Count < 2 Then
            offset = 0 : width = full
        Else
            width = full / side.Count
            offset = -full / 2 + width * (k + 0.5)
        End If
        width = Math.Max(1, width)
    End Sub

    Friend Function PolarCenter(r As Rectangle) As PointF
        Return New PointF(r.Left + r.Width / 2.0F, r.Top + r.Height / 2.0F)
    End Function
    Friend Function PolarRadius(r As Rectangle) As Single
        Return Math.Max(1, Math.Min(r.Width, r.Height) / 2.0F - 14)
    End Function

    ''' <summary>Pixel position of point i of a series as drawn.</summary>
    Friend Function PointPos(s As Series, i As Integer) As PointF
        Dim x = s.XValues(i), y = s.YValues(i)
        If TypeOf s Is CustomPolar Then
            Dim r = PlotRect()
            Dim c = PolarCenter(r), rad = PolarRadius(r) * Math.Max(0, Axes.Left.Fraction(y))
            Dim th = (x + CType(s, CustomPolar).RotationAngle) * Math.PI / 180
            Return New PointF(CSng(c.X + rad * Math.Cos(th)), CSng(c.Y - rad * Math.Sin(th)))
        End If
        Dim px = s.GetHorizAxis.PosOf(x), py = s.GetVertAxis.PosOf(StackBase(s, i) + y)
        If TypeOf s Is Bar Then
            Dim off, w As Double
            BarGeometry(s, off, w)
            px += off
        End If
        Return New PointF(CSng(px), CSng(py))
    End Function

#End Region

#Region "Layout"

    ''' <summary>The plot area of the last layout (recomputed after changes).</summary>
    Friend Function PlotRect() As Rectangle
        Dim sz = New Size(Width, Height)
        If Not layoutValid OrElse sz <> lastSize Then DoLayout(New Rectangle(Point.Empty, sz))
        Return lastLayout
    End Function

    Private Shared Function TextSize(text As String, f As ChartFont) As SizeF
        Using fnt = f.DrawingFont
            Return measureG.MeasureString(If(text = "", " ", text), fnt)
        End Using
    End Function

    Private Shared Function TitleHeight(t As Title) As Integer
        If Not t.Visible OrElse String.Concat(t.Lines).Trim() = "" Then Return 0
        Return CInt(TextSize(t.Text, t.Font).Height) + 4
    End Function

    Private Function DrawnAxis(a As Axis) As Boolean
        Return a.Visible AndAlso (Not a.OtherSide OrElse SeriesOf(a, True).Count > 0)
    End Function

    Private Function AxisThickness(a As Axis, length As Double) As Integer
        Dim t = 0
        If a.Labels.Visible Then
            Dim labs = a.LabelList(length)
            If labs.Count > 0 Then
                If a.Horizontal Then
                    t = CInt(labs.Max(Function(l) TextSize(l.Value, a.Labels.Font).Height))
                Else
                    t = CInt(labs.Max(Function(l) TextSize(l.Value, a.Labels.Font).Width))
                End If
            End If
        End If
        t += If(a.Ticks.Visible, Math.Max(0, a.Ticks.Length), 0) + 4
        If a.Title.Visible AndAlso a.Title.Text <> "" Then t += CInt(TextSize(a.Title.Text, a.Title.Font).Height) + 4
        Return t
    End Function

    Private Sub DoLayout(bounds As Rectangle)
        lastSize = bounds.Size
        layoutValid = True
        Dim top = bounds.Top + 8 + TitleHeight(Header) + TitleHeight(SubHeader)
        Dim bottom = bounds.Bottom - 8 - TitleHeight(Footer) - TitleHeight(SubFooter)
        Dim left = bounds.Left + 8, right = bounds.Right - 10
        legendRows = BuildLegendRows()
        legendRect = Rectangle.Empty
        If Legend.Visible AndAlso legendRows.Count > 0 Then
            Dim w = 0, h = 4
            If Legend.Title.Visible AndAlso Legend.Title.Text <> "" Then
                Dim ts = TextSize(Legend.Title.Text, Legend.Title.Font)
                w = CInt(ts.Width) : h += CInt(ts.Height) + 2
            End If
            For Each row In legendRows
                Dim ts = TextSize(row.Text, Legend.Font)
                w = Math.Max(w, CInt(ts.Width) + 22) : h += CInt(ts.Height)
            Next
            w += 8 : h += 4
            If Legend.Alignment = LegendAlignments.Left Then
                legendRect = New Rectangle(left, top, w, h)
                If Legend.ResizeChart Then left += w + 8
            Else
                legendRect = New Rectangle(right - w, top, w, h)
                If Legend.ResizeChart Then right -= w + 8
            End If
        End If
        If Not IsPolar() Then
            If DrawnAxis(Axes.Left) Then left += AxisThickness(Axes.Left, bottom - top)
            If DrawnAxis(Axes.Right) Then right -= AxisThickness(Axes.Right, bottom - top)
            If DrawnAxis(Axes.Bottom) AndAlso Axes.Bottom.Labels.Visible Then
                Dim labs = Axes.Bottom.LabelList(right - left)
                If labs.Count > 0 Then right -= Math.Max(0, CInt(TextSize(labs.Last.Value, Axes.Bottom.Labels.Font).Width / 2) - 8)
            End If
            If DrawnAxis(Axes.Bottom) Then bottom -= AxisThickness(Axes.Bottom, right - left)
            If DrawnAxis(Axes.Top) Then top += AxisThickness(Axes.Top, right - left)
        End If
        Dim marks = Series.List.Where(Function(s) s.Active AndAlso s.Marks.Visible AndAlso s.Count > 0).ToList()
        If marks.Count > 0 AndAlso Not IsPolar() Then top += marks.Max(Function(s) CInt(TextSize("0", s.Marks.Font).Height) + s.Marks.ArrowLength + 4)
        lastLayout = New Rectangle(left, top, Math.Max(10, right - left), Math.Max(10, bottom - top))
    End Sub

    ''' <summary>Legend rows: one per series, or one per point of the first series.</summary>
    Private Function BuildLegendRows() As List(Of LegendItem)
        Dim rows As New List(Of LegendItem)
        Dim shown = Series.List.Where(Function(s) s.Active AndAlso s.ShowInLegend AndAlso s.Legend.Visible).ToList()
        Dim style = Legend.LegendStyle
        If style = LegendStyles.Auto Then style = If(shown.Count > 1, LegendStyles.Series, LegendStyles.Values)
        If style = LegendStyles.Series Then
            For Each s In shown
                rows.Add(New LegendItem With {.Color = s.Color})
                rows.Last.SetDefault(If(s.Title <> "", s.Title, "Series" & (Series.List.IndexOf(s) + 1)))
            Next
        ElseIf shown.Count > 0 Then
            Dim s = shown(0)
            For i = 0 To s.Count - 1
                rows.Add(New LegendItem With {.Color = s.PointColor(i)})
                rows.Last.SetDefault(If(s.Labels(i) <> "", s.Labels(i), s.GetVertAxis.FormatValue(s.YValues(i))))
            Next
        End If
        Dim old = Legend.Items.List
        For i = 0 To rows.Count - 1
            If i < old.Count AndAlso old(i).UserSet Then rows(i).SetDefault(old(i).Text) : rows(i).UserSet = True
            Dim t = rows(i).Text
            Try
                If Owner IsNot Nothing Then t = Owner.LegendText(i, t)
            Catch ex As Exception
                StandIn.Report(ex)
            End Try
            rows(i).SetDefault(t)
        Next
        old.Clear() : old.AddRange(rows)
        Return rows
    End Function

#End Region

#Region "Drawing"

    Friend Sub Render(g As Graphics, bounds As Rectangle, onScreen As Boolean)
        Cache(True)
        Try
            RenderAll(g, bounds, onScreen)
        Catch ex As Exception
            StandIn.Report(ex)
        Finally
            Cache(False)
        End Try
        Graphics3D.SetGraphics(g)
        Try
            If Owner IsNot Nothing Then Owner.RaiseAfterDraw(Graphics3D)
        Catch ex As Exception
            StandIn.Report(ex)
        Finally
            Graphics3D.SetGraphics(Nothing)
        End Try
    End Sub

    Private Sub RenderAll(g As Graphics, bounds As Rectangle, onScreen As Boolean)
        ' Everything below is drawn flat, with no depth, walls or 3D offsets, whereas TeeChart
        ' draws series, axes and walls in 3D while Aspect.View3D is on.
        DoLayout(bounds)
        Dim r = lastLayout
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = Text.TextRenderingHint.AntiAlias
        Using b As New SolidBrush(If(Panel.Transparent OrElse Panel.Color.A = 0, Color.White, Panel.Color))
            g.FillRectangle(b, bounds)
        End Using
        Dim y = bounds.Top + 6
        DrawTitle(g, Header, bounds, y, True)
        DrawTitle(g, SubHeader, bounds, y, True)
        y = bounds.Bottom - 6
        DrawTitle(g, Footer, bounds, y, False)
        DrawTitle(g, SubFooter, bounds, y, False)
        For Each ci In Tools.List.OfType(Of ChartImage)()
            If ci.Active AndAlso ci.Image IsNot Nothing Then g.DrawImage(ci.Image, r)
        Next
        Dim polar = IsPolar()
        If polar Then DrawPolarFrame(g, r) Else DrawAxes(g, r)
        If Not polar Then g.SetClip(Rectangle.Inflate(r, 1, 1))
        For Each s In Series.List.Where(Function(o) o.Active).OrderBy(Function(o) o.ZOrder).ToList()
            Try
                DrawSeries(g, s)
            Catch ex As Exception
                StandIn.Report(ex)
            End Try
        Next
        g.ResetClip()
        For Each s In Series.List.Where(Function(o) o.Active AndAlso o.Marks.Visible).ToList()
            Try
                DrawMarks(g, s)
            Catch ex As Exception
                StandIn.Report(ex)
            End Try
        Next
        For Each t In Tools.List.ToList()
            If Not t.Active Then Continue For
            If TypeOf t Is DrawLine Then DrawLines(g, CType(t, DrawLine))
            If TypeOf t Is Annotation Then DrawAnnotation(g, CType(t, Annotation))
        Next
        DrawLegend(g)
        If onScreen AndAlso zoomFrom.HasValue Then
            Using p As New Pen(Color.Gray) With {.DashStyle = DashStyle.Dash}
                g.DrawRectangle(p, RectFrom(zoomFrom.Value, zoomTo))
            End Using
        End If
    End Sub

    Private Shared Function RectFrom(a As Point, b As Point) As Rectangle
        Return New Rectangle(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Abs(a.X - b.X), Math.Abs(a.Y - b.Y))
    End Function

    Private Shared Sub DrawText(g As Graphics, text As String, f As ChartFont, x As Single, y As Single,
                                h As StringAlignment, v As StringAlignment, Optional angle As Single = 0)
        Using fnt = f.DrawingFont, b As New SolidBrush(If(f.Color.IsEmpty, Color.Black, f.Color)), sf As New StringFormat With {.Alignment = h, .LineAlignment = v}
            If angle = 0 Then
                g.DrawString(text, fnt, b, x, y, sf)
            Else
                Dim st = g.Save()
                g.TranslateTransform(x, y)
                g.RotateTransform(angle)
                g.DrawString(text, fnt, b, 0, 0, sf)
                g.Restore(st)
            End If
        End Using
    End Sub

    Private Shared Sub DrawTitle(g As Graphics, t As Title, bounds As Rectangle, ByRef y As Integer, fromTop As Boolean)
        If Not t.Visible OrElse String.Concat(t.Lines).Trim() = "" Then Return
        Dim sz = TextSize(t.Text, t.Font)
        Dim x As Single
        Select Case t.Alignment
            Case StringAlignment.Near : x = bounds.Left + 8
            Case StringAlignment.Far : x = bounds.Right - 8
            Case Else : x = bounds.Left + bounds.Width / 2.0F
        End Select
        If Not fromTop Then y -= CInt(sz.Height)
        If Not t.Transparent Then
            Dim rx = If(t.Alignment = StringAlignment.Near, x, If(t.Alignment = StringAlignment.Far, x - sz.Width, x - sz.Width / 2))
            Using b As New SolidBrush(t.Color)
                g.FillRectangle(b, rx, y, sz.Width, sz.Height)
            End Using
        End If
        DrawText(g, t.Text, t.Font, x, y, t.Alignment, StringAlignment.Near)
        If fromTop Then y += CInt(sz.Height) + 4 Else y -= 4
    End Sub

    Private Sub DrawAxes(g As Graphics, r As Rectangle)
        For Each a In New Axis() {Axes.Left, Axes.Right, Axes.Bottom, Axes.Top}
            If Not DrawnAxis(a) Then Continue For
            Dim edge = If(a.Horizontal, If(a.OtherSide, r.Top, r.Bottom), If(a.OtherSide, r.Right, r.Left))
            Dim dir = If(a.OtherSide, -1, 1) * If(a.Horizontal, 1, -1)
            Dim tick = If(a.Ticks.Visible, Math.Max(0, a.Ticks.Length), 0)
            Dim thick = 0, lastP = Single.NaN, lastW = 0F
            Dim labs = a.LabelList(If(a.Horizontal, r.Width, r.Height))
            If a.MinorTicks.Visible OrElse a.MinorGrid.Visible Then
                Dim mt = If(a.MinorTicks.Visible, Math.Max(0, a.MinorTicks.Length), 0)
                Using pen = a.MinorTicks.MakePen(a.MinorTicks.Color), gpen = a.MinorGrid.MakePen(a.MinorGrid.Color)
                    For Each v In a.MinorValues(labs)
                        Dim p = CSng(a.PosOf(v))
                        If a.MinorGrid.Visible Then
                            If a.Horizontal Then g.DrawLine(gpen, p, r.Top, p, r.Bottom) Else g.DrawLine(gpen, r.Left, p, r.Right, p)
                        End If
                        If mt > 0 Then
                            If a.Horizontal Then g.DrawLine(pen, p, edge, p, edge + dir * mt) Else g.DrawLine(pen, edge, p, edge + dir * mt, p)
                        End If
                    Next
                End Using
            End If
            For Each lab In labs
                Dim p = CSng(a.PosOf(lab.Key))
                If p < If(a.Horizontal, r.Left, r.Top) - 1 OrElse p > If(a.Horizontal, r.Right, r.Bottom) + 1 Then Continue For
                If a.Grid.Visible Then
                    Using pen = a.Grid.MakePen(a.Grid.Color)
                        If a.Horizontal Then g.DrawLine(pen, p, r.Top, p, r.Bottom) Else g.DrawLine(pen, r.Left, p, r.Right, p)
                    End Using
                End If
                If tick > 0 Then
                    Using pen = a.Ticks.MakePen(a.Ticks.Color)
                        If a.Horizontal Then g.DrawLine(pen, p, edge, p, edge + dir * tick) Else g.DrawLine(pen, edge, p, edge + dir * tick, p)
                    End Using
                End If
                Dim sz = TextSize(lab.Value, a.Labels.Font)
                Dim room = If(a.Horizontal, (sz.Width + lastW) / 2 + 2, sz.Height)
                If a.Labels.Visible AndAlso Not Math.Abs(p - lastP) < room Then
                    lastP = p : lastW = sz.Width
                    If a.Horizontal Then
                        DrawText(g, lab.Value, a.Labels.Font, p, edge + dir * (tick + 2), StringAlignment.Center, If(dir > 0, StringAlignment.Near, StringAlignment.Far))
                        thick = Math.Max(thick, CInt(sz.Height))
                    Else
                        DrawText(g, lab.Value, a.Labels.Font, edge + dir * (tick + 2), p, If(dir < 0, StringAlignment.Far, StringAlignment.Near), StringAlignment.Center)
                        thick = Math.Max(thick, CInt(sz.Width))
                    End If
                End If
            Next
            If a.AxisPen.Visible Then
                Using pen = a.AxisPen.MakePen(a.AxisPen.Color)
                    If a.Horizontal Then g.DrawLine(pen, r.Left, edge, r.Right, edge) Else g.DrawLine(pen, edge, r.Top, edge, r.Bottom)
                End Using
            End If
            If a.Title.Visible AndAlso a.Title.Text <> "" Then
                Dim off = edge + dir * (tick + thick + 4)
                If a.Horizontal Then
                    DrawText(g, a.Title.Text, a.Title.Font, r.Left + r.Width / 2.0F, off, StringAlignment.Center, If(dir > 0, StringAlignment.Near, StringAlignment.Far))
                Else
                    DrawText(g, a.Title.Text, a.Title.Font, off, r.Top + r.Height / 2.0F, StringAlignment.Center, StringAlignment.Far, If(dir < 0, -90, 90))
                End If
            End If
        Next
    End Sub

    Private Sub DrawPolarFrame(g As Graphics, r As Rectangle)
        Dim c = PolarCenter(r), rad = PolarRadius(r)
        Dim a = Axes.Left
        Dim ps = Series.List.OfType(Of CustomPolar)().FirstOrDefault(Function(s) s.Active)
        Dim rot = If(ps Is Nothing, 0, ps.RotationAngle)
        Using gp = a.Grid.MakePen(a.Grid.Color), ap = a.AxisPen.MakePen(a.AxisPen.Color)
            For Each lab In a.LabelList(rad)
                Dim f = a.Fraction(lab.Key)
                If f < 0 OrElse f > 1.0001 Then Continue For
                Dim rr = CSng(f * rad)
                If a.Grid.Visible AndAlso rr > 0 Then g.DrawEllipse(gp, c.X - rr, c.Y - rr, 2 * rr, 2 * rr)
                If a.Labels.Visible Then DrawText(g, lab.Value, a.Labels.Font, c.X + rr, c.Y + 2, StringAlignment.Center, StringAlignment.Near)
            Next
            ' Spokes and angle labels come every 30 degrees whatever the series, whereas TeeChart
            ' spaces them by the polar series' AngleIncrement.
            For deg = 0 To 330 Step 30
                Dim th = (deg + rot) * Math.PI / 180
                Dim ex = CSng(c.X + rad * Math.Cos(th)), ey = CSng(c.Y - rad * Math.Sin(th))
                If Axes.Bottom.Grid.Visible Then g.DrawLine(gp, c.X, c.Y, ex, ey)
                Dim lbl = If(ps IsNot Nothing AndAlso ps.ClockWiseLabels, (360 - deg) Mod 360, deg)
                If Axes.Bottom.Labels.Visible Then
                    DrawText(g, lbl.ToString(), Axes.Bottom.Labels.Font, CSng(c.X + (rad + 8) * Math.Cos(th)), CSng(c.Y - (rad + 8) * Math.Sin(th)), StringAlignment.Center, StringAlignment.Center)
                End If
            Next
            If a.AxisPen.Visible Then g.DrawEllipse(ap, c.X - rad, c.Y - rad, 2 * rad, 2 * rad)
        End Using
        If a.Title.Visible AndAlso a.Title.Text <> "" Then DrawText(g, a.Title.Text, a.Title.Font, c.X, c.Y - rad - 14, StringAlignment.Center, StringAlignment.Far)
    End Sub

    Private Shared Function Visible(c As Color) As Boolean
        Return c.A > 0
    End Function

    Private Sub DrawSeries(g As Graphics, s As Series)
        Dim n = s.Count
        If n = 0 Then Return
        If TypeOf s Is Bar Then
            Dim off, w As Double
            BarGeometry(s, off, w)
            Dim ax = s.GetVertAxis
            For i = 0 To n - 1
                Dim c = s.PointColor(i)
                If Not Visible(c) Then Continue For
                Dim p = PointPos(s, i)
                Dim b0 = StackBase(s, i)
                Dim zero = CSng(If(ax.Logarithmic AndAlso b0 <= 0, ax.PosOf(ax.Minimum), ax.PosOf(b0)))
                Dim rc = New RectangleF(CSng(p.X - w / 2), Math.Min(p.Y, zero), CSng(w), Math.Abs(zero - p.Y))
                Using br As New SolidBrush(c)
                    g.FillRectangle(br, rc)
                End Using
                If s.Pen.Visible Then
                    ' Bar outlines here are always black at the fill's alpha, and only the Visible
                    ' flag of the series pen is honoured, while TeeChart draws the border with the
                    ' pen's own colour and width.
                    Using pen As New Pen(Color.FromArgb(c.A, Color.Black))
                        g.DrawRectangle(pen, rc.X, rc.Y, rc.Width, rc.Height)
                    End Using
                End If
            Next
            Return
        End If
        Dim pts(n - 1) As PointF
        For i = 0 To n - 1
            pts(i) = PointPos(s, i)
        Next
        If TypeOf s Is CustomPolar Then
            Dim c0 = PolarCenter(PlotRect())
            For i = 0 To n - 1
                Dim c = s.PointColor(i)
                If Not Visible(c) Then Continue For
                ' Each polar point gets its own line from the centre, whereas TeeChart's polar
                ' series joins consecutive points to one another.
                Using pen As New Pen(c, Math.Max(2, s.Pen.Width))
                    g.DrawLine(pen, c0, pts(i))
                End Using
                If s.Pointer.Visible Then DrawPointer(g, s.PointerStyleOf(i), pts(i), s.Pointer.HorizSize, s.Pointer.VertSize, c, s.Pointer.Brush.Visible)
            Next
            Return
        End If
        Dim line = TryCast(s, Line)
        If line IsNot Nothing AndAlso line.LinePen.Visible AndAlso n > 1 Then
            Dim vis = Enumerable.Range(0, n).Where(Function(i) Visible(s.PointColor(i))).ToList()
            If line.ColorEach Then
                For k = 1 To vis.Count - 1
                    Using pen = line.LinePen.MakePen(s.PointColor(vis(k)))
                        g.DrawLine(pen, pts(vis(k - 1)), pts(vis(k)))
                    End Using
                Next
            ElseIf vis.Count > 1 Then
                Using pen = line.LinePen.MakePen(If(Visible(s.Color), s.Color, s.PointColor(vis(0))))
                    Dim vp = vis.Select(Function(i) pts(i)).ToArray()
                    If line.Smoothed AndAlso vp.Length > 2 Then g.DrawCurve(pen, vp) Else g.DrawLines(pen, vp)
                End Using
            End If
        End If
        Dim bubble = TypeOf s Is Bubble
        If Not bubble AndAlso Not s.Pointer.Visible Then Return
        For i = 0 To n - 1
            Dim c = s.PointColor(i)
            If Not Visible(c) Then Continue For
            Dim st = s.PointerStyleOf(i)   ' first: GetPointerStyle handlers may set the pointer's size and fill
            Dim hs As Double = s.Pointer.HorizSize, vs As Double = s.Pointer.VertSize
            ' A point added without a radius is drawn at the pointer's size.
            If bubble AndAlso s.Radii(i) <> 0 Then
                hs = Math.Abs(s.GetVertAxis.PosOf(s.YValues(i) + s.Radii(i)) - pts(i).Y)
                vs = hs
            End If
            DrawPointer(g, st, pts(i), hs, vs, c, s.Pointer.Brush.Visible)
        Next
    End Sub

    ''' <summary>Draws a point symbol of half-sizes hs / vs centred on p (hollow, outlined in c, when not filled).</summary>
    Friend Shared Sub DrawPointer(g As Graphics, style As PointerStyles, p As PointF, hs As Double, vs As Double, c As Color, Optional filled As Boolean = True)
        ' Outlines here are always a 1-pixel black line at the fill's alpha, or a 2-pixel line in
        ' c when hollow, and no pointer pen is used, unlike TeeChart, where Pointer.Pen sets the
        ' outline.
        Dim x = p.X, y = p.Y, w = CSng(Math.Max(1, Math.Min(hs, 5000))), h = CSng(Math.Max(1, Math.Min(vs, 5000)))
        Dim poly As PointF() = Nothing
        Select Case style
            Case PointerStyles.Nothing : Return
            Case PointerStyles.Circle
                Using b As New SolidBrush(c), pen = If(filled, New Pen(Color.FromArgb(c.A, Color.Black)), New Pen(c, 2))
                    If filled Then g.FillEllipse(b, x - w, y - h, 2 * w, 2 * h)
                    g.DrawEllipse(pen, x - w, y - h, 2 * w, 2 * h)
                End Using
                Return
            Case PointerStyles.Cross, PointerStyles.DiagCross, PointerStyles.Star
                Using pen As New Pen(c, 2)
                    If style <> PointerStyles.DiagCross Then g.DrawLine(pen, x - w, y, x + w, y) : g.DrawLine(pen, x, y - h, x, y + h)
                    If style <> PointerStyles.Cross Then g.DrawLine(pen, x - w, y - h, x + w, y + h) : g.DrawLine(pen, x - w, y + h, x + w, y - h)
                End Using
                Return
            Case PointerStyles.Triangle : poly = {New PointF(x, y - h), New PointF(x + w, y + h), New PointF(x - w, y + h)}
            Case PointerStyles.DownTriangle : poly = {New PointF(x, y + h), New PointF(x + w, y - h), New PointF(x - w, y - h)}
            Case PointerStyles.LeftTriangle : poly = {New PointF(x - w, y), New PointF(x + w, y - h), New PointF(x + w, y + h)}
            Case PointerStyles.RightTriangle : poly = {New PointF(x + w, y), New PointF(x - w, y - h), New PointF(x - w, y + h)}
            Case PointerStyles.Diamond : poly = {New PointF(x, y - h), New PointF(x + w, y), New PointF(x, y + h), New PointF(x - w, y)}
            Case PointerStyles.Hexagon
                poly = Enumerable.Range(0, 6).Select(Function(k) New PointF(CSng(x + w * Math.Cos(k * Math.PI / 3)), CSng(y + h * Math.Sin(k * Math.PI / 3)))).ToArray()
            Case Else : poly = {New PointF(x - w, y - h), New PointF(x + w, y - h), New PointF(x + w, y + h), New PointF(x - w, y + h)}
        End Select
        Using b As New SolidBrush(c), pen = If(filled, New Pen(Color.FromArgb(c.A, Color.Black)), New Pen(c, 2))
            If filled Then g.FillPolygon(b, poly)
            g.DrawPolygon(pen, poly)
        End Using
    End Sub

    Private Sub DrawMarks(g As Graphics, s As Series)
        Dim m = s.Marks
        For i = 0 To s.Count - 1
            If Not Visible(s.PointColor(i)) Then Continue For
            Dim t = s.MarkText(i)
            If String.IsNullOrEmpty(t) Then Continue For
            Dim p = PointPos(s, i)
            Dim sz = TextSize(t, m.Font)
            Dim rc = New RectangleF(p.X - sz.Width / 2 - 2, p.Y - m.ArrowLength - sz.Height - 2, sz.Width + 4, sz.Height + 2)
            If m.Arrow.Visible AndAlso m.ArrowLength > 0 Then
                Using pen = m.Arrow.MakePen(m.Arrow.Color)
                    g.DrawLine(pen, p.X, p.Y, p.X, rc.Bottom)
                End Using
            End If
            If Not m.Transparent Then
                Using b As New SolidBrush(m.Color)
                    g.FillRectangle(b, rc)
                End Using
                If m.Pen.Visible Then
                    Using pen = m.Pen.MakePen(m.Pen.Color)
                        g.DrawRectangle(pen, rc.X, rc.Y, rc.Width, rc.Height)
                    End Using
                End If
            End If
            DrawText(g, t, m.Font, p.X, rc.Y + 1, StringAlignment.Center, StringAlignment.Near)
        Next
    End Sub

    ''' <summary>Pixel ends of a DrawLine item (its positions are in bottom / left axis units).</summary>
    Private Sub LineEnds(it As DrawLineItem, ByRef a As PointF, ByRef b As PointF)
        a = New PointF(CSng(Axes.Bottom.PosOf(it.StartPos.X)), CSng(Axes.Left.PosOf(it.StartPos.Y)))
        b = New PointF(CSng(Axes.Bottom.PosOf(it.EndPos.X)), CSng(Axes.Left.PosOf(it.EndPos.Y)))
    End Sub

    Private Sub DrawLines(g As Graphics, t As DrawLine)
        For Each it In t.Lines.List.ToList()
            If it.StartPos Is Nothing OrElse it.EndPos Is Nothing OrElse Not it.Pen.Visible Then Continue For
            Dim a, b As PointF
            LineEnds(it, a, b)
            Using pen = it.Pen.MakePen(it.Pen.Color)
                Dim rc = New RectangleF(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Abs(a.X - b.X), Math.Abs(a.Y - b.Y))
                Select Case it.Style
                    Case DrawLineStyle.Rectangle : g.DrawRectangle(pen, rc.X, rc.Y, rc.Width, rc.Height)
                    Case DrawLineStyle.Ellipse : g.DrawEllipse(pen, rc)
                    Case Else : g.DrawLine(pen, a, b)
                End Select
            End Using
            If it Is t.Selected Then
                For Each q In {a, b}
                    g.FillRectangle(Brushes.Black, q.X - 3, q.Y - 3, 6, 6)
                Next
            End If
        Next
    End Sub

    Private Sub DrawAnnotation(g As Graphics, a As Annotation)
        If Not a.Shape.Visible Then Return
        Dim b = a.Bounds
        If a.Callout.Visible Then
            Using pen = a.Callout.Arrow.MakePen(a.Callout.Arrow.Color)
                Dim cx = Math.Max(b.Left, Math.Min(b.Right, a.Callout.XPosition)), cy = Math.Max(b.Top, Math.Min(b.Bottom, a.Callout.YPosition))
                If a.Callout.ArrowHead <> ArrowHeadStyles.None OrElse a.Callout.Arrow.Visible Then g.DrawLine(pen, cx, cy, a.Callout.XPosition, a.Callout.YPosition)
            End Using
            DrawPointer(g, a.Callout.Style, New PointF(a.Callout.XPosition, a.Callout.YPosition), a.Callout.HorizSize, a.Callout.VertSize,
                        If(a.Callout.Brush.Color.IsEmpty, Color.Black, a.Callout.Brush.Color))
        End If
        If a.Editor IsNot Nothing Then Return
        If Not a.Shape.Transparent Then
            Using br As New SolidBrush(a.Shape.Color)
                g.FillRectangle(br, b)
            End Using
            If a.Shape.Pen.Visible Then
                Using pen = a.Shape.Pen.MakePen(a.Shape.Pen.Color)
                    g.DrawRectangle(pen, b)
                End Using
            End If
        End If
        Dim x = If(a.TextAlign = StringAlignment.Far, b.Right - 3, If(a.TextAlign = StringAlignment.Center, b.Left + b.Width \ 2, b.Left + 3))
        DrawText(g, a.Text, a.Shape.Font, x, b.Top + 2, a.TextAlign, StringAlignment.Near)
    End Sub

    Private Sub DrawLegend(g As Graphics)
        If legendRect.IsEmpty OrElse legendRows Is Nothing Then Return
        Dim r = legendRect
        If Not Legend.Transparent Then
            Using b As New SolidBrush(Legend.Color)
                g.FillRectangle(b, r)
            End Using
            If Legend.Pen.Visible Then
                Using pen = Legend.Pen.MakePen(Legend.Pen.Color)
                    g.DrawRectangle(pen, r)
                End Using
            End If
        End If
        Dim y As Single = r.Top + 2
        If Legend.Title.Visible AndAlso Legend.Title.Text <> "" Then
            DrawText(g, Legend.Title.Text, Legend.Title.Font, r.Left + 4, y, StringAlignment.Near, StringAlignment.Near)
            y += TextSize(Legend.Title.Text, Legend.Title.Font).Height + 2
        End If
        For Each row In legendRows
            Dim h = TextSize(row.Text, Legend.Font).Height
            If y + h > r.Bottom + 1 Then Exit For
            If Visible(row.Color) Then
                Using b As New SolidBrush(row.Color)
                    g.FillRectangle(b, r.Left + 4, y + h / 2 - 4, 14, 8)
                End Using
            End If
            DrawText(g, row.Text, Legend.Font, r.Left + 22, y, StringAlignment.Near, StringAlignment.Near)
            y += h
        Next
    End Sub

#End Region

#Region "Mouse"

    ''' <summary>The series point under a pixel, topmost first; Nothing when none.</summary>
    Friend Function HitTest(p As Point, ByRef index As Integer) As Series
        Cache(True)
        Try
            Return FindPoint(p, index)
        Finally
            Cache(False)
        End Try
    End Function

    Private Function FindPoint(p As Point, ByRef index As Integer) As Series
        For Each s In Series.List.Where(Function(o) o.Active).OrderBy(Function(o) o.ZOrder).Reverse().ToList()
            Dim bar = TypeOf s Is Bar
            Dim off, w As Double
            If bar Then BarGeometry(s, off, w)
            For i = s.Count - 1 To 0 Step -1
                If Not Visible(s.PointColor(i)) Then Continue For
                Dim q = PointPos(s, i)
                Dim hit As Boolean
                If bar Then
                    Dim zero = s.GetVertAxis.PosOf(StackBase(s, i))
                    hit = Math.Abs(p.X - q.X) <= w / 2 AndAlso p.Y >= Math.Min(q.Y, zero) - 2 AndAlso p.Y <= Math.Max(q.Y, zero) + 2
                ElseIf TypeOf s Is Bubble AndAlso s.Radii(i) <> 0 Then
                    Dim rad = Math.Max(3, Math.Abs(s.GetVertAxis.PosOf(s.YValues(i) + s.Radii(i)) - q.Y))
                    hit = (p.X - q.X) ^ 2 + (p.Y - q.Y) ^ 2 <= rad * rad
                Else
                    hit = Math.Abs(p.X - q.X) <= Math.Max(4, s.Pointer.HorizSize) + 1 AndAlso Math.Abs(p.Y - q.Y) <= Math.Max(4, s.Pointer.VertSize) + 1
                End If
                If hit Then index = i : Return s
            Next
        Next
        index = -1
        Return Nothing
    End Function

    Private Shared Function SegmentDistance(p As PointF, a As PointF, b As PointF) As Double
        Dim dx = b.X - a.X, dy = b.Y - a.Y
        Dim l2 = dx * dx + dy * dy
        Dim t = If(l2 = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / l2)))
        Return Math.Sqrt((p.X - a.X - t * dx) ^ 2 + (p.Y - a.Y - t * dy) ^ 2)
    End Function

    ''' <summary>The line series whose drawn line passes within 3 pixels of p.</summary>
    Private Function LineAt(p As Point) As Line
        Dim q As New PointF(p.X, p.Y)
        For Each l In Series.List.OfType(Of Line)().Where(Function(o) o.Active AndAlso o.LinePen.Visible).ToList()
            For i = 1 To l.Count - 1
                If SegmentDistance(q, PointPos(l, i - 1), PointPos(l, i)) <= 3 Then Return l
            Next
        Next
        Return Nothing
    End Function

    Private Function LineHit(it As DrawLineItem, p As Point) As Boolean
        If it.StartPos Is Nothing OrElse it.EndPos Is Nothing Then Return False
        Dim a, b As PointF
        LineEnds(it, a, b)
        Dim q As New PointF(p.X, p.Y)
        If it.Style = DrawLineStyle.Rectangle OrElse it.Style = DrawLineStyle.Ellipse Then
            Dim c1 As New PointF(a.X, b.Y), c2 As New PointF(b.X, a.Y)
            Return {SegmentDistance(q, a, c1), SegmentDistance(q, c1, b), SegmentDistance(q, b, c2), SegmentDistance(q, c2, a)}.Min() <= 4
        End If
        Return SegmentDistance(q, a, b) <= 4
    End Function

    Private Function ValueAt(p As Point) As PointDouble
        Return New PointDouble(Axes.Bottom.CalcPosPoint(p.X), Axes.Left.CalcPosPoint(p.Y))
    End Function

    Friend Sub MouseDown(e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            For Each a In Tools.List.OfType(Of Annotation)().Reverse()
                If Not a.Active OrElse Not a.Shape.Visible Then Continue For
                Dim b = a.Bounds
                Dim corner = Math.Abs(e.X - b.Right) <= 4 AndAlso Math.Abs(e.Y - b.Bottom) <= 4
                If (a.AllowResize AndAlso corner) OrElse (a.AllowDrag AndAlso b.Contains(e.Location)) Then
                    dragTool = a : dragResize = a.AllowResize AndAlso corner
                    dragOff = New Point(e.X - a.Left, e.Y - a.Top)
                    Return
                End If
            Next
            For Each t In Tools.List.OfType(Of DrawLine)().ToList()
                If Not t.Active OrElse Not t.EnableSelect Then Continue For
                Dim it = t.Lines.List.LastOrDefault(Function(l) LineHit(l, e.Location))
                If it IsNot Nothing Then
                    t.Selected = it
                    t.RaiseSelect()
                    Return
                ElseIf t.Selected IsNot Nothing Then
                    t.Selected = Nothing
                End If
            Next
            Dim dl = Tools.List.OfType(Of DrawLine)().FirstOrDefault(Function(t) t.Active AndAlso t.EnableDraw)
            If dl IsNot Nothing Then
                drawing = New DrawLineItem(dl) With {.StartPos = ValueAt(e.Location), .EndPos = ValueAt(e.Location)}
                Return
            End If
        End If
        Dim idx As Integer
        Dim s = HitTest(e.Location, idx)
        If s IsNot Nothing Then
            s.RaiseClicks(idx, e)
            If Owner IsNot Nothing Then Owner.RaiseClickSeries(s, idx, e)
        Else
            Dim ln = LineAt(e.Location)
            If ln IsNot Nothing Then ln.RaiseClick(e, False)
        End If
        If Zoom.Direction <> ZoomDirections.None AndAlso e.Button = Zoom.MouseButton Then
            zoomFrom = e.Location : zoomTo = e.Location
        End If
    End Sub

    Friend Sub MouseMove(e As MouseEventArgs)
        If dragTool IsNot Nothing Then
            If dragResize Then
                Dim b = dragTool.Bounds
                dragTool.Width = Math.Max(8, e.X - b.Left) : dragTool.Height = Math.Max(8, e.Y - b.Top)
            Else
                dragTool.Left = e.X - dragOff.X : dragTool.Top = e.Y - dragOff.Y
            End If
        ElseIf drawing IsNot Nothing Then
            drawing.EndPos = ValueAt(e.Location)
            Invalidate()
        ElseIf zoomFrom.HasValue Then
            zoomTo = e.Location
            If Owner IsNot Nothing Then Owner.Invalidate()
        End If
    End Sub

    Friend Sub MouseUp(e As MouseEventArgs)
        dragTool = Nothing
        If drawing IsNot Nothing Then
            Dim it = drawing
            drawing = Nothing
            Dim a, b As PointF
            LineEnds(it, a, b)
            If Math.Abs(a.X - b.X) + Math.Abs(a.Y - b.Y) < 3 Then
                it.Owner.Lines.List.Remove(it)
            Else
                it.Pen.CopyFrom(it.Owner.Pen)
                it.Style = it.Owner.Style
            End If
            Invalidate()
        End If
        If zoomFrom.HasValue Then
            Dim f = zoomFrom.Value
            zoomFrom = Nothing
            Dim r = RectFrom(f, e.Location)
            If r.Width > 3 OrElse r.Height > 3 Then
                If e.X > f.X AndAlso e.Y > f.Y Then Zoom.ZoomRect(r) Else Zoom.Undo()
            End If
            Invalidate()
        End If
    End Sub

    Friend Sub DoubleClick()
        If Owner Is Nothing Then Return
        Dim p = Owner.PointToClient(Control.MousePosition)
        For Each a In Tools.List.OfType(Of Annotation)().Reverse()
            If a.Active AndAlso a.AllowEdit AndAlso a.Shape.Visible AndAlso a.Bounds.Contains(p) Then a.BeginEdit() : Return
        Next
        Dim idx As Integer
        Dim s = HitTest(p, idx)
        If s IsNot Nothing Then s.RaiseClick(New MouseEventArgs(MouseButtons.Left, 2, p.X, p.Y, 0), True)
    End Sub

#End Region

End Class

End Namespace
