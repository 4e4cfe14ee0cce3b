' Stand-in for Steema TeeChart (Steema.TeeChart.Styles): the series (Line, Points, Bubble, Bar,
' PolarBar), their points and value lists, marks, pointers and events, written from the
' program's use of them. Points are really kept (x, y, label, colour, bubble radius, order);
' drawing and hit-testing are in Render.vb. Pure looks are settable properties.
Imports System.Drawing
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart.Styles

''' <summary>
''' Series types hold their points in parallel lists (X, Y, radius, label, colour), and AddPoint
''' inserts into all of them at one shared index while Clear empties them together, so each index
''' names the same point in every list. Changes to points, colours or activity call Changed, which
''' invalidates the owning chart when there is one. Per-point mark text and pointer style go through
''' overridable methods. These raise the series events and return whatever the handlers left in the
''' event arguments.
''' </summary>
Public Enum ArrowHeadDirection
    FromPoint
    ToPoint
    Bottom
End Enum
Public Enum ArrowHeadStyles
    None
    Line
    Solid
End Enum
Public Enum BarStyles
    Rectangle
    Pyramid
    Ellipse
    Cylinder
End Enum
Public Enum HorizontalAxis
    Bottom
    Top
    Both
End Enum
Public Enum VerticalAxis
    Left
    Right
    Both
End Enum
Public Enum MarksStyles
    Value
    Label
    LabelValue
    Legend
    XValue
    XY
End Enum
Public Enum MultiBars
    None
    Side
    Stacked
End Enum
Public Enum PointerSizeUnits
    Pixels
    AxisUnits
End Enum
Public Enum PointerStyles
    Rectangle = 0
    Circle = 1
    Triangle = 2
    DownTriangle = 3
    Cross = 4
    DiagCross = 5
    Star = 6
    Diamond = 7
    LeftTriangle = 8
    RightTriangle = 9
    [Nothing] = 10
    Hexagon = 14
End Enum
Public Enum ValueListOrder
    None
    Ascending
    Descending
End Enum

Public Class GetSeriesMarkEventArgs
    Inherits EventArgs
    Public Property ValueIndex As Integer
    Public Property MarkText As String
End Class

Public Class GetPointerStyleEventArgs
    Inherits EventArgs
    Public Property ValueIndex As Integer
    Public Property Style As PointerStyles
    Public Property Color As Color
End Class

''' <summary>One list of point values (X or Y) of a series.</summary>
Public Class ValueList
    Friend ReadOnly List As New List(Of Double)
    Private ReadOnly owner As Series
    ''' <summary>
    ''' Order starts as None on both lists here, whereas TeeChart's X value list starts Ascending.
    ''' So in this stub points stay in the order they are added unless a caller sets an order.
    ''' </summary>
    Public Property Order As ValueListOrder = ValueListOrder.None
    Public Property DataMember As String = ""
    Friend Sub New(s As Series)
        owner = s
    End Sub
    Default Public Property Item(index As Integer) As Double
        Get
            Return List(index)
        End Get
        Set(value As Double)
            List(index) = value
            owner.Changed()
        End Set
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property
End Class

''' <summary>A point of a series, as reached through Series(i) / Series.Item(i).</summary>
Public Class SeriesXYPoint
    Private ReadOnly s As Series
    Private ReadOnly i As Integer
    Friend Sub New(series As Series, index As Integer)
        s = series : i = index
        If index < 0 OrElse index >= series.Count Then Throw New ArgumentOutOfRangeException("index")
    End Sub
    Public Property Color As Color
        Get
            Return s.PointColor(i)
        End Get
        Set(value As Color)
            s.PointColors(i) = value
            s.Changed()
        End Set
    End Property
    Public ReadOnly Property Label As String
        Get
            Return s.Labels(i)
        End Get
    End Property
End Class

' Serializable so the designers' resources can hold a (blank) colour list.
<Serializable()>
Public Class ColorList
    Inherits List(Of Color)
End Class

Public Class SeriesLegend
    Public Property Visible As Boolean = True
End Class

Public Class MarksArrow
    Inherits ChartPen
    Public ReadOnly Property Fill As New ChartBrush
End Class

Public Class MarksSymbol
    Inherits Shape
End Class

Public Class SeriesMarks
    Inherits TextShape
    Private ReadOnly owner As Series
    Public Property Style As MarksStyles = MarksStyles.Value
    Public Property ArrowLength As Integer = 8
    Public ReadOnly Property Arrow As New MarksArrow
    Public ReadOnly Property Symbol As New MarksSymbol
    Friend Sub New(s As Series)
        owner = s
        Visible = False
        Color = Color.LightYellow
    End Sub
    Public ReadOnly Property Series As Series
        Get
            Return owner
        End Get
    End Property
End Class

Public Class SeriesPointer
    Public Property Visible As Boolean = True
    Public Property Style As PointerStyles = PointerStyles.Rectangle
    Public Property HorizSize As Integer = 4
    Public Property VertSize As Integer = 4
    Public Property Draw3D As Boolean
    Public Property SizeDouble As Double
    Public Property SizeUnits As PointerSizeUnits
    Public ReadOnly Property Brush As New ChartBrush With {.Color = Color.Empty}
    Public ReadOnly Property Pen As New ChartPen
End Class

Public Class Callout
    Inherits SeriesPointer
    Public Property ArrowHead As ArrowHeadStyles = ArrowHeadStyles.None
    Public Property ArrowHeadDirection As ArrowHeadDirection
    Public Property ArrowHeadSize As Integer = 8
    Public Property Distance As Integer
End Class

''' <summary>Base of all series: the points and what every series shares.</summary>
Public Class Series
    Inherits TeeBase
    Friend Shared ReadOnly Palette As Color() = {Color.Red, Color.Green, Color.Blue, Color.Orange, Color.Purple,
        Color.Teal, Color.Brown, Color.Magenta, Color.Olive, Color.Navy, Color.Gold, Color.Gray}
    Friend ChartOwner As Chart
    Friend ReadOnly Labels As New List(Of String)
    Friend ReadOnly PointColors As New List(Of Color)
    Friend ReadOnly Radii As New List(Of Double)
    Private col As Color = Color.Empty
    Private act As Boolean = True

    Public Delegate Sub GetSeriesMarkEventHandler(series As Series, e As GetSeriesMarkEventArgs)
    Public Event GetSeriesMark As GetSeriesMarkEventHandler
    Public Event Click As MouseEventHandler
    Public Event DblClick As MouseEventHandler

    Public ReadOnly Property XValues As ValueList
    Public ReadOnly Property YValues As ValueList
    Public ReadOnly Property Marks As SeriesMarks
    Public ReadOnly Property Pointer As New SeriesPointer
    Public ReadOnly Property Legend As New SeriesLegend
    Public ReadOnly Property Brush As New ChartBrush
    Public ReadOnly Property Pen As New ChartPen
    Public Property ColorEach As Boolean
    Public Property ColorMember As String = ""
    Public Property Colors As ColorList
    Public Property Title As String = ""
    Public Property ZOrder As Integer
    Public Property ShowInLegend As Boolean = True
    Public Property HorizAxis As HorizontalAxis = HorizontalAxis.Bottom
    Public Property VertAxis As VerticalAxis = VerticalAxis.Left

    Public Sub New()
        XValues = New ValueList(Me)
        YValues = New ValueList(Me)
        Marks = New SeriesMarks(Me)
    End Sub

    Public Property Chart As Chart
        Get
            Return ChartOwner
        End Get
        Set(value As Chart)
            If value IsNot Nothing Then value.Series.Add(Me)
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return act
        End Get
        Set(value As Boolean)
            act = value : Changed()
        End Set
    End Property
    Public Property Visible As Boolean
        Get
            Return act
        End Get
        Set(value As Boolean)
            act = value : Changed()
        End Set
    End Property
    Public Property Color As Color
        Get
            Return col
        End Get
        Set(value As Color)
            col = value : Changed()
        End Set
    End Property

    Friend Sub Changed()
        If ChartOwner IsNot Nothing Then ChartOwner.Invalidate()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return XValues.List.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As SeriesXYPoint
        Get
            Return New SeriesXYPoint(Me, index)
        End Get
    End Property

    Public Function Add(x As Double, y As Double) As Integer
        Return AddPoint(x, y, 0, "", Color.Empty)
    End Function
    Public Function Add(x As Double, y As Double, text As String) As Integer
        Return AddPoint(x, y, 0, text, Color.Empty)
    End Function
    Public Function Add(x As Double, y As Double, text As String, color As Color) As Integer
        Return AddPoint(x, y, 0, text, color)
    End Function

    ''' <summary>Stores a point, at its place in X (or Y) order when the value list is ordered.</summary>
    Protected Function AddPoint(x As Double, y As Double, radius As Double, text As String, color As Color) As Integer
        Dim i = Count
        Dim lst As ValueList = Nothing, v As Double
        If XValues.Order <> ValueListOrder.None Then
            lst = XValues : v = x
        ElseIf YValues.Order <> ValueListOrder.None Then
            lst = YValues : v = y
        End If
        If lst IsNot Nothing Then
            Dim asc = lst.Order = ValueListOrder.Ascending
            While i > 0 AndAlso If(asc, lst.List(i - 1) > v, lst.List(i - 1) < v)
                i -= 1
            End While
        End If
        XValues.List.Insert(i, x)
        YValues.List.Insert(i, y)
        Radii.Insert(i, radius)
        Labels.Insert(i, If(text, ""))
        PointColors.Insert(i, color)
        Changed()
        Return i
    End Function

    Public Sub Clear()
        XValues.List.Clear() : YValues.List.Clear() : Radii.Clear() : Labels.Clear() : PointColors.Clear()
        Changed()
    End Sub

    ''' <summary>The colour a point is drawn with.</summary>
    Friend Function PointColor(i As Integer) As Color
        Dim c = PointColors(i)
        If Not c.IsEmpty Then Return c
        If ColorEach Then Return Palette(i Mod Palette.Length)
        If col.IsEmpty Then Return Color.Red
        Return col
    End Function

    Public ReadOnly Property GetVertAxis As Axis
        Get
            If ChartOwner Is Nothing Then Return Nothing
            Return If(VertAxis = VerticalAxis.Right, ChartOwner.Axes.Right, ChartOwner.Axes.Left)
        End Get
    End Property
    Public ReadOnly Property GetHorizAxis As Axis
        Get
            If ChartOwner Is Nothing Then Return Nothing
            Return If(HorizAxis = HorizontalAxis.Top, ChartOwner.Axes.Top, ChartOwner.Axes.Bottom)
        End Get
    End Property

    ''' <summary>Pixel of a value on the series' horizontal / vertical axis.</summary>
    Public Function CalcXPosValue(value As Double) As Integer
        If ChartOwner Is Nothing Then Return 0
        Return GetHorizAxis.CalcPosValue(value)
    End Function
    Public Function CalcYPosValue(value As Double) As Integer
        If ChartOwner Is Nothing Then Return 0
        Return GetVertAxis.CalcPosValue(value)
    End Function
    ''' <summary>Value at a pixel on the series' horizontal / vertical axis.</summary>
    Public Function XScreenToValue(screenPos As Integer) As Double
        If ChartOwner Is Nothing Then Return 0
        Return GetHorizAxis.CalcPosPoint(screenPos)
    End Function
    Public Function YScreenToValue(screenPos As Integer) As Double
        If ChartOwner Is Nothing Then Return 0
        Return GetVertAxis.CalcPosPoint(screenPos)
    End Function
    ''' <summary>Pixel position of point i as drawn.</summary>
    Public Function CalcXPos(index As Integer) As Integer
        If ChartOwner Is Nothing Then Return 0
        Return CInt(Math.Round(ChartOwner.PointPos(Me, index).X))
    End Function
    Public Function CalcYPos(index As Integer) As Integer
        If ChartOwner Is Nothing Then Return 0
        Return CInt(Math.Round(ChartOwner.PointPos(Me, index).Y))
    End Function

    ''' <summary>Mark text of point i, through the GetSeriesMark event.</summary>
    Friend Function MarkText(i As Integer) As String
        Dim t As String
        Dim ax = GetVertAxis
        Dim fy = ax.FormatValue(YValues(i)), fx = GetHorizAxis.FormatValue(XValues(i))
        Select Case Marks.Style
            Case MarksStyles.Label, MarksStyles.Legend : t = If(Labels(i) <> "", Labels(i), fy)
            Case MarksStyles.LabelValue : t = If(Labels(i) <> "", Labels(i) & " " & fy, fy)
            Case MarksStyles.XValue : t = fx
            Case MarksStyles.XY : t = fx & " " & fy
            Case Else : t = fy
        End Select
        Dim e As New GetSeriesMarkEventArgs With {.ValueIndex = i, .MarkText = t}
        Try
            RaiseEvent GetSeriesMark(Me, e)
        Catch ex As Exception
            StandIn.Report(ex)
        End Try
        Return e.MarkText
    End Function

    Friend Overridable Function PointerStyleOf(i As Integer) As PointerStyles
        Return Pointer.Style
    End Function

    ''' <summary>A click on point index: the series' Click (and ClickPointer for point series).</summary>
    Friend Overridable Sub RaiseClicks(index As Integer, e As MouseEventArgs)
        RaiseEvent Click(Me, e)
    End Sub
    Friend Sub RaiseClick(e As MouseEventArgs, dbl As Boolean)
        If dbl Then RaiseEvent DblClick(Me, e) Else RaiseEvent Click(Me, e)
    End Sub
End Class

Public Class BaseLine
    Inherits Series
    Public ReadOnly Property LinePen As New ChartPen
End Class

Public Class CustomPoint
    Inherits BaseLine
    Public Delegate Sub GetPointerStyleEventHandler(series As CustomPoint, e As GetPointerStyleEventArgs)
    Public Delegate Sub ClickPointerEventHandler(series As CustomPoint, valueIndex As Integer, x As Integer, y As Integer)
    Public Event GetPointerStyle As GetPointerStyleEventHandler
    Public Event ClickPointer As ClickPointerEventHandler
    Friend Overrides Function PointerStyleOf(i As Integer) As PointerStyles
        Dim e As New GetPointerStyleEventArgs With {.ValueIndex = i, .Style = Pointer.Style, .Color = PointColor(i)}
        Try
            RaiseEvent GetPointerStyle(Me, e)
        Catch ex As Exception
            StandIn.Report(ex)
        End Try
        Return e.Style
    End Function
    Friend Overrides Sub RaiseClicks(index As Integer, e As MouseEventArgs)
        MyBase.RaiseClicks(index, e)
        RaiseEvent ClickPointer(Me, index, e.X, e.Y)
    End Sub
End Class

Public Class Custom
    Inherits CustomPoint
End Class

Public Class Line
    Inherits Custom
    Public Property Smoothed As Boolean
    ''' <summary>
    ''' A function here is only a setting and computes nothing; in TeeChart, a series with a
    ''' function fills its points from the function's source series.
    ''' </summary>
    Public Property [Function] As Global.Steema.TeeChart.Functions.Function
    Public ReadOnly Property Gradient As Gradient
        Get
            Return Brush.Gradient
        End Get
    End Property
    Public Sub New()
        Pointer.Visible = False
    End Sub
End Class

Public Class Points
    Inherits CustomPoint
End Class

Public Class Bubble
    Inherits Points
    Public Property SeriesData As String = ""
    Public Sub New()
        Pointer.Style = PointerStyles.Circle
    End Sub
    ''' <summary>Adds a bubble: centre (x, y) and radius in vertical-axis units.</summary>
    Public Overloads Function Add(x As Double, y As Double, radius As Double, text As String, color As Color) As Integer
        Return AddPoint(x, y, radius, text, color)
    End Function
    ''' <summary>The bubbles' radii, in point order.</summary>
    Public ReadOnly Property RadiusValues As List(Of Double)
        Get
            Return Radii
        End Get
    End Property
End Class

Public Class CustomBar
    Inherits Series
    Public Property BarWidthPercent As Integer = 70
    Public Property BarStyle As BarStyles
    Private multi As MultiBars = MultiBars.Side
    ''' <summary>How the chart's bar series share a category; one setting for all of them, as set last on any.</summary>
    Public Property MultiBar As MultiBars
        Get
            Return multi
        End Get
        Set(value As MultiBars)
            multi = value
            If ChartOwner IsNot Nothing Then
                For Each o In ChartOwner.Series.List.OfType(Of CustomBar)()
                    o.multi = value
                Next
            End If
            Changed()
        End Set
    End Property
    Public ReadOnly Property Gradient As Gradient
        Get
            Return Brush.Gradient
        End Get
    End Property
End Class

Public Class Bar
    Inherits CustomBar
    Public Property StackGroup As Integer
    Public Sub New()
        Marks.Visible = True
    End Sub
End Class

Public Class Circular
    Inherits Series
End Class

Public Class PolarFrameBand
    Public ReadOnly Property Gradient As New Gradient
End Class

Public Class PolarFrame
    Public Property Circled As Boolean
    Public Property FrameElementPercents As Double()
    Public ReadOnly Property OuterBand As New PolarFrameBand
End Class

Public Class CustomPolar
    Inherits Circular
    Public Delegate Sub GetPointerStyleEventHandler(series As CustomPolar, e As GetPointerStyleEventArgs)
    Public Event GetPointerStyle As GetPointerStyleEventHandler
    Public Property Circled As Boolean
    Public Property CircleLabels As Boolean
    Public Property ClockWiseLabels As Boolean
    Public Property RotationAngle As Integer
    Public Property UniqueCustomRadius As Boolean
    Public ReadOnly Property Frame As New PolarFrame
    Friend Overrides Function PointerStyleOf(i As Integer) As PointerStyles
        Dim e As New GetPointerStyleEventArgs With {.ValueIndex = i, .Style = Pointer.Style, .Color = PointColor(i)}
        Try
            RaiseEvent GetPointerStyle(Me, e)
        Catch ex As Exception
            StandIn.Report(ex)
        End Try
        Return e.Style
    End Function
End Class

Public Class PolarBar
    Inherits CustomPolar
End Class

End Namespace

Namespace Steema.TeeChart.Functions

Public Class [Function]
    Inherits TeeBase
End Class

''' <summary>Kept as settings only (the program's trend line has no data source).</summary>
Public Class PolyFitting
    Inherits [Function]
    Public Property Factor As Integer = 1
End Class

End Namespace
