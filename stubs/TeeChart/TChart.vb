' Stand-in for Steema TeeChart (namespace Steema.TeeChart): the TChart control, its Chart, axes,
' titles, legend, zoom, printing and image export, written from the program's use of them.
' It keeps what the code sets, draws it plainly (see Render.vb) and raises the events the
' graph windows handle. Pure looks (bevels, gradients, walls, 3D) are settable and ignored.
Imports System.Drawing
Imports System.Linq.Expressions
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Namespace Steema.TeeChart

Public Enum AxisLabelStyle
    Auto
    None
    Value
    Mark
    Text
    AsText = Text
End Enum
Public Enum LegendAlignments
    Left
    Right
    Top
    Bottom
End Enum
Public Enum LegendStyles
    Auto
    Series
    Values
    LastValues
End Enum
Public Enum PositionUnits
    Pixels
    Percent
End Enum
Public Enum ScrollModes
    None
    Horizontal
    Vertical
    Both
End Enum
Public Enum ZoomDirections
    Horizontal
    Vertical
    Both
    None
End Enum

Public Delegate Sub PaintChartEventHandler(sender As Object, g As Graphics3D)
Public Delegate Sub SeriesEventHandler(sender As Object, s As Series, valueIndex As Integer, e As MouseEventArgs)
Public Delegate Sub GetLegendTextEventHandler(sender As Object, e As GetLegendTextEventArgs)

Public Class GetLegendTextEventArgs
    Inherits EventArgs
    Public Property Index As Integer
    Public Property Text As String
End Class

Public Class TeeBase
    Inherits System.ComponentModel.Component
End Class

''' <summary>Errors met while drawing (often in the program's event handlers) are reported once each, not thrown.</summary>
Friend Module StandIn
    Private ReadOnly seen As New HashSet(Of String)
    Friend Sub Report(ex As Exception)
        If seen.Add(ex.GetType().Name & ex.Message) Then Console.Error.WriteLine("TeeChart stand-in: " & ex.GetType().Name & ": " & ex.Message)
    End Sub
End Module

''' <summary>What a chart's parts hold now (series, pointers, pens, brushes, fonts, axes, labels, titles, legend, walls,
''' tools...): a hash of their fields, read by a reader compiled once per class. Point data (changes to which
''' repaint already) counts by its list's identity only.</summary>
Friend Module Settings
    Private ReadOnly readers As New Dictionary(Of Type, Func(Of Object, List(Of Object), Long))
    Private ReadOnly parts As New Dictionary(Of Type, Boolean)
    Private Function IsPart(t As Type) As Boolean
        Dim p As Boolean
        If parts.TryGetValue(t, p) Then Return p
        p = t.IsClass AndAlso t.Assembly Is GetType(Chart).Assembly AndAlso If(t.Namespace, "").StartsWith("Steema.TeeChart", StringComparison.Ordinal) AndAlso
            t IsNot GetType(Chart) AndAlso Not GetType(Control).IsAssignableFrom(t)
        parts(t) = p
        Return p
    End Function
    Friend Function HashOf(Of T)(v As T) As Long
        Return EqualityComparer(Of T).Default.GetHashCode(v)
    End Function
    ''' <summary>A class's reader: hashes its value fields and hands on the others (not back to the chart).</summary>
    Private Function Reader(t As Type) As Func(Of Object, List(Of Object), Long)
        Dim r As Func(Of Object, List(Of Object), Long) = Nothing
        If readers.TryGetValue(t, r) Then Return r
        Dim o = Expression.Parameter(GetType(Object)), refs = Expression.Parameter(GetType(List(Of Object)))
        Dim steps As New List(Of Expression), h As Expression = Expression.Constant(0L)
        Dim b = t
        While IsPart(b)
            For Each f In b.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                Dim v = Expression.Field(Expression.Convert(o, t), f)
                If f.FieldType.IsValueType OrElse f.FieldType Is GetType(String) Then
                    h = Expression.Add(Expression.Multiply(h, Expression.Constant(31L)), Expression.Call(GetType(Settings).GetMethod("HashOf", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).MakeGenericMethod(f.FieldType), v))
                ElseIf f.FieldType IsNot GetType(Chart) Then
                    steps.Add(Expression.Call(refs, "Add", Nothing, Expression.Convert(v, GetType(Object))))
                End If
            Next
            b = b.BaseType
        End While
        steps.Add(h)
        r = Expression.Lambda(Of Func(Of Object, List(Of Object), Long))(Expression.Block(steps), o, refs).Compile()
        readers(t) = r
        Return r
    End Function
    Friend Function Signature(c As Chart) As Long
        Dim h As Long, seen As New HashSet(Of Object), todo As New List(Of Object)
        For Each f In GetType(Chart).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If IsPart(f.FieldType) Then todo.Add(f.GetValue(c))
        Next
        While todo.Count > 0
            Dim v = todo(todo.Count - 1), x As Long = 1
            todo.RemoveAt(todo.Count - 1)
            If v Is Nothing Then      ' counts as 1
            ElseIf IsPart(v.GetType()) Then
                If Not seen.Add(v) Then Continue While
                x = Reader(v.GetType())(v, todo)
            ElseIf TypeOf v Is String OrElse v.GetType().IsValueType Then
                x = v.GetHashCode()
            ElseIf TypeOf v Is Array OrElse (v.GetType().IsGenericType AndAlso IsPart(v.GetType().GetGenericArguments()(0))) Then
                todo.AddRange(CType(v, Collections.IEnumerable).Cast(Of Object)())
            Else
                x = Runtime.CompilerServices.RuntimeHelpers.GetHashCode(v)
            End If
            h = ((h And &HFFFFFFFFFFFFFFL) * 31) Xor x
        End While
        Return h
    End Function
End Module

''' <summary>The chart control.</summary>
Public Class TChart
    Inherits Control
    Private ReadOnly ch As Chart

    Public Event AfterDraw As PaintChartEventHandler
    Public Event ClickSeries As SeriesEventHandler
    Public Event GetLegendText As GetLegendTextEventHandler

    Public Sub New()
        ch = New Chart(Me)
        Chart = ch
        Axes = ch.Axes
        Series = ch.Series
        Tools = ch.Tools
        Header = ch.Header
        SubHeader = ch.SubHeader
        Footer = ch.Footer
        SubFooter = ch.SubFooter
        Legend = ch.Legend
        Panel = ch.Panel
        Walls = ch.Walls
        Aspect = ch.Aspect
        Zoom = ch.Zoom
        Panning = ch.Panning
        Printer = ch.Printer
        Export = ch.Export
        Graphics3D = ch.Graphics3D
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        BackColor = Color.White
        Size = New Size(400, 250)
    End Sub

    Public ReadOnly Property Chart As Chart
    Public ReadOnly Property Axes As Axes
    Public ReadOnly Property Series As SeriesCollection
    Public ReadOnly Property Tools As ToolsCollection
    Public ReadOnly Property Header As Title
    Public ReadOnly Property SubHeader As Title
    Public ReadOnly Property Footer As Title
    Public ReadOnly Property SubFooter As Title
    Public ReadOnly Property Legend As Legend
    Public ReadOnly Property Panel As Panel
    Public ReadOnly Property Walls As Walls
    Public ReadOnly Property Aspect As Aspect
    Public ReadOnly Property Zoom As Zoom
    Public ReadOnly Property Panning As Scroll
    Public ReadOnly Property Printer As Printer
    Public ReadOnly Property Export As Global.Steema.TeeChart.Export.Exports
    Public ReadOnly Property Graphics3D As Graphics3D

    ''' <summary>Redraws the chart now.</summary>
    Public Sub Draw()
        Invalidate()
        Update()
    End Sub

    ''' <summary>The chart editor is not part of the stand-in; it shows a note.</summary>
    Public Sub ShowEditor()
        MessageBox.Show("The chart editor is not available.", "Chart")
    End Sub

    Friend Sub RaiseAfterDraw(g As Graphics3D)
        RaiseEvent AfterDraw(Me, g)
    End Sub
    Friend Sub RaiseClickSeries(s As Series, index As Integer, e As MouseEventArgs)
        RaiseEvent ClickSeries(Me, s, index, e)
    End Sub
    Friend Function LegendText(index As Integer, text As String) As String
        Dim e As New GetLegendTextEventArgs With {.Index = index, .Text = text}
        RaiseEvent GetLegendText(Me, e)
        Return e.Text
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ch.Render(e.Graphics, ClientRectangle, True)
        MyBase.OnPaint(e)
        painted = Settings.Signature(ch)
    End Sub

    ' A setting changed by code after the chart is shown (a pen's width, a pointer's visibility...) repaints it,
    ' as the real control does: when the program is idle, what the parts hold is compared with the last paint.
    Private painted As Long
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        AddHandler Application.Idle, AddressOf RepaintIfChanged
    End Sub
    Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
        RemoveHandler Application.Idle, AddressOf RepaintIfChanged
        MyBase.OnHandleDestroyed(e)
    End Sub
    Private Sub RepaintIfChanged(sender As Object, e As EventArgs)
        If Not Visible Then Return
        Dim now = Settings.Signature(ch)
        If now <> painted Then painted = now : ch.Invalidate()
    End Sub
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If CanFocus Then Focus()
        ch.MouseDown(e)
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        ch.MouseMove(e)
        MyBase.OnMouseMove(e)
    End Sub
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        ch.MouseUp(e)
        MyBase.OnMouseUp(e)
    End Sub
    Protected Overrides Sub OnDoubleClick(e As EventArgs)
        ch.DoubleClick()
        MyBase.OnDoubleClick(e)
    End Sub
    Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
        Select Case keyData And Keys.KeyCode
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down : Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function
End Class

''' <summary>The chart model behind a TChart: series, axes, titles, legend and tools.</summary>
Partial Public Class Chart
    Friend ReadOnly Owner As TChart
    Public ReadOnly Property Axes As Axes
    Public ReadOnly Property Series As SeriesCollection
    Public ReadOnly Property Tools As ToolsCollection
    Public ReadOnly Property Header As New Title(True)
    Public ReadOnly Property SubHeader As New Title(False)
    Public ReadOnly Property Footer As New Title(False)
    Public ReadOnly Property SubFooter As New Title(False)
    Public ReadOnly Property Legend As New Legend
    Public ReadOnly Property Panel As New Panel
    Public ReadOnly Property Walls As New Walls
    Public ReadOnly Property Aspect As New Aspect
    Public ReadOnly Property Zoom As Zoom
    Public ReadOnly Property Panning As New Scroll
    Public ReadOnly Property Printer As Printer
    Public ReadOnly Property Export As Global.Steema.TeeChart.Export.Exports
    Public ReadOnly Property Graphics3D As Graphics3D

    Friend Sub New(owner As TChart)
        Me.Owner = owner
        Axes = New Axes(Me)
        Series = New SeriesCollection(Me)
        Tools = New ToolsCollection(Me)
        Zoom = New Zoom(Me)
        Printer = New Printer(Me)
        Export = New Global.Steema.TeeChart.Export.Exports(Me)
        Graphics3D = New Graphics3D(Me)
        Legend.Items.Chart = Me
    End Sub

    ''' <summary>Asks the control to repaint.</summary>
    Public Sub Invalidate()
        layoutValid = False
        If Owner IsNot Nothing Then Owner.Invalidate()
    End Sub

    Public ReadOnly Property Width As Integer
        Get
            Return If(Owner Is Nothing, 400, Math.Max(Owner.Width, 10))
        End Get
    End Property
    Public ReadOnly Property Height As Integer
        Get
            Return If(Owner Is Nothing, 250, Math.Max(Owner.Height, 10))
        End Get
    End Property

    ''' <summary>The chart's picture at its current size.</summary>
    Public Function Bitmap() As Bitmap
        Dim bmp As New Bitmap(Width, Height)
        Using g = System.Drawing.Graphics.FromImage(bmp)
            Render(g, New Rectangle(0, 0, Width, Height), False)
        End Using
        Return bmp
    End Function
End Class

Public Class Axes
    Public ReadOnly Property Left As Axis
    Public ReadOnly Property Right As Axis
    Public ReadOnly Property Top As Axis
    Public ReadOnly Property Bottom As Axis
    Public ReadOnly Property Depth As Axis
    Public ReadOnly Property DepthTop As Axis
    Friend Sub New(c As Chart)
        Left = New Axis(c, False, False)
        Right = New Axis(c, False, True)
        Top = New Axis(c, True, True)
        Bottom = New Axis(c, True, False)
        Depth = New Axis(c, False, False) With {.Visible = False}
        DepthTop = New Axis(c, False, False) With {.Visible = False}
    End Sub
End Class

Public Class AxisLabels
    Inherits TextShape
    Public Property OnAxis As Boolean = True
    Public Property RoundFirstLabel As Boolean = True
    Public Property Style As AxisLabelStyle = AxisLabelStyle.Auto
    Public Property ValueFormat As String = "#,##0.###"
    Public Sub New()
        Transparent = True
    End Sub
End Class

Public Class AxisTitle
    Inherits TextShape
    Public Property Text As String = ""
    Public Sub New()
        Transparent = True
    End Sub
End Class

''' <summary>Header, footer and sub-titles: lines of text.</summary>
Public Class Title
    Inherits TextShape
    Public Property Lines As String() = New String() {}
    Public Property AdjustFrame As Boolean = True
    Public Property Alignment As StringAlignment = StringAlignment.Center
    Friend Sub New(header As Boolean)
        Transparent = True
        If header Then Font.Size = 12
    End Sub
    Public Property Text As String
        Get
            Return String.Join(vbCrLf, If(Lines, New String() {}))
        End Get
        Set(value As String)
            Lines = If(value, "").Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            If Lines.Length = 1 AndAlso Lines(0) = "" Then Lines = New String() {}
        End Set
    End Property
End Class

Public Class LegendTitle
    Inherits TextShape
    Public Property Text As String = ""
    Public Sub New()
        Transparent = True
        Font.Bold = True
    End Sub
End Class

Public Class LegendItem
    Private t As String = ""
    Friend UserSet As Boolean
    Friend Color As Color
    ''' <summary>The row's text; text set here by code is kept when the legend is redrawn.</summary>
    Public Property Text As String
        Get
            Return t
        End Get
        Set(value As String)
            t = If(value, "") : UserSet = True
        End Set
    End Property
    Friend Sub SetDefault(value As String)
        t = value
    End Sub
End Class

''' <summary>The legend rows of the last drawing; a row's Text set by code is kept over redraws.</summary>
Public Class LegendItems
    Friend ReadOnly List As New List(Of LegendItem)
    Friend Chart As Chart
    Default Public ReadOnly Property Item(index As Integer) As LegendItem
        Get
            If Chart IsNot Nothing Then Chart.PlotRect()
            Return List(index)
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property
End Class

Public Class LegendSymbol
    Public Property DefaultPen As Boolean = True
    Public ReadOnly Property Pen As New ChartPen
End Class

Public Class Legend
    Inherits TextShape
    Public Property Alignment As LegendAlignments = LegendAlignments.Right
    Public Property LegendStyle As LegendStyles = LegendStyles.Auto
    Public Property ResizeChart As Boolean = True
    Public Property TopLeftPos As Integer = 10
    Public Property DrawBehind As Boolean
    Public Property Width As Integer
    Public Property Height As Integer
    Public ReadOnly Property Title As New LegendTitle
    Public ReadOnly Property Items As New LegendItems
    Public ReadOnly Property Symbol As New LegendSymbol
    Public Sub New()
        Color = Color.White
    End Sub
End Class

Public Class Panel
    Inherits Shape
    Public Sub New()
        Color = Color.White
    End Sub
End Class

Public Class Wall
    Inherits Shape
End Class

Public Class Walls
    Public ReadOnly Property Back As New Wall
    Public ReadOnly Property Bottom As New Wall
    Public ReadOnly Property Left As New Wall
    Public ReadOnly Property Right As New Wall
    Public Property Visible As Boolean = True
End Class

Public Class Scroll
    Public Property Allow As ScrollModes = ScrollModes.Both
End Class

''' <summary>Zooming: by percent, or with the mouse (drag right-down to zoom, left-up to undo).</summary>
Public Class Zoom
    Private ReadOnly ch As Chart
    Private saved As Object()
    Public Property Direction As ZoomDirections = ZoomDirections.Both
    Public Property Animated As Boolean
    Public Property FullRepaint As Boolean
    ''' <summary>
    ''' History is stored but never read here, so Undo always goes back to the axes as they were
    ''' before the first zoom. In TeeChart, with History on, each Undo steps back one zoom at a
    ''' time.
    ''' </summary>
    Public Property History As Boolean
    Public Property MouseButton As MouseButtons = MouseButtons.Left
    Friend Sub New(c As Chart)
        ch = c
    End Sub
    Private Function AxisList() As Axis()
        Return New Axis() {ch.Axes.Left, ch.Axes.Right, ch.Axes.Top, ch.Axes.Bottom}
    End Function
    Private Sub Save()
        If saved IsNot Nothing Then Return
        Dim a = AxisList()
        ReDim saved(a.Length - 1)
        For i = 0 To a.Length - 1
            saved(i) = New Object() {a(i).AutomaticMinimum, a(i).AutomaticMaximum, a(i).StoredMin, a(i).StoredMax}
        Next
    End Sub
    ''' <summary>Shows the unzoomed view scaled by percent about its centre (100 = unzoomed).</summary>
    Public Sub ZoomPercent(percentZoom As Double)
        If percentZoom <= 0 Then Return
        Undo()
        If percentZoom = 100 Then Return
        Save()
        For Each a In AxisList()
            Dim mn, mx As Double
            a.GetRange(mn, mx)
            If a.Logarithmic Then
                Dim c = Math.Sqrt(mn * mx), f = Math.Pow(mx / mn, 50 / percentZoom)
                a.SetMinMax(c / f, c * f)
            Else
                Dim c = (mn + mx) / 2, h = (mx - mn) / 2 * 100 / percentZoom
                a.SetMinMax(c - h, c + h)
            End If
        Next
        ch.Invalidate()
    End Sub
    ''' <summary>Zooms to a pixel rectangle of the plot.</summary>
    Public Sub ZoomRect(r As Rectangle)
        If r.Width < 3 AndAlso r.Height < 3 Then Return
        Save()
        Dim hz = Direction = ZoomDirections.Both OrElse Direction = ZoomDirections.Horizontal
        Dim vt = Direction = ZoomDirections.Both OrElse Direction = ZoomDirections.Vertical
        Dim b = ch.Axes.Bottom, t = ch.Axes.Top, l = ch.Axes.Left, rt = ch.Axes.Right
        Dim v() As Double = {b.CalcPosPoint(r.Left), b.CalcPosPoint(r.Right), t.CalcPosPoint(r.Left), t.CalcPosPoint(r.Right),
                             l.CalcPosPoint(r.Bottom), l.CalcPosPoint(r.Top), rt.CalcPosPoint(r.Bottom), rt.CalcPosPoint(r.Top)}
        If hz Then b.SetMinMax(v(0), v(1)) : t.SetMinMax(v(2), v(3))
        If vt Then l.SetMinMax(v(4), v(5)) : rt.SetMinMax(v(6), v(7))
        ch.Invalidate()
    End Sub
    ''' <summary>Back to the axes as they were before zooming.</summary>
    Public Sub Undo()
        If saved Is Nothing Then Return
        Dim a = AxisList()
        For i = 0 To a.Length - 1
            Dim s = CType(saved(i), Object())
            a(i).StoredMin = CDbl(s(2)) : a(i).StoredMax = CDbl(s(3))
            a(i).AutomaticMinimum = CBool(s(0)) : a(i).AutomaticMaximum = CBool(s(1))
        Next
        saved = Nothing
        ch.Invalidate()
    End Sub
End Class

''' <summary>Print preview (with printing) of the chart picture.</summary>
Public Class Printer
    Private ReadOnly ch As Chart
    Public Property Landscape As Boolean = True
    Friend Sub New(c As Chart)
        ch = c
    End Sub
    Private Shared Sub DrawPage(g As System.Drawing.Graphics, bmp As Bitmap, m As Rectangle)
        Dim k = Math.Min(m.Width / bmp.Width, m.Height / bmp.Height)
        g.DrawImage(bmp, m.Left, m.Top, CSng(bmp.Width * k), CSng(bmp.Height * k))
    End Sub
    ''' <summary>A print document that prints the chart picture scaled into the page margins.</summary>
    Public Function PrintDocument() As System.Drawing.Printing.PrintDocument
        Dim bmp = ch.Bitmap()
        Dim doc As New System.Drawing.Printing.PrintDocument()
        doc.DefaultPageSettings.Landscape = Landscape
        AddHandler doc.PrintPage, Sub(s, e) DrawPage(e.Graphics, bmp, e.MarginBounds)
        Return doc
    End Function
    ''' <summary>The preview page: the chart picture on a letter-size page (100 dpi).</summary>
    Friend Function PageImage() As Bitmap
        Dim w = If(Landscape, 1100, 850), h = If(Landscape, 850, 1100)
        Dim page As New Bitmap(w, h)
        Using g = System.Drawing.Graphics.FromImage(page), bmp = ch.Bitmap()
            g.Clear(Color.White)
            Dim mx = w \ 20, my = h \ 20
            DrawPage(g, bmp, New Rectangle(mx, my, w - 2 * mx, h - 2 * my))
            g.DrawRectangle(Pens.Gray, 0, 0, w - 1, h - 1)
        End Using
        Return page
    End Function
    ''' <summary>Shows the page to be printed, with a Print button.</summary>
    Public Sub Preview()
        PagePreview.Show(Nothing, New Bitmap() {PageImage()}, AddressOf PrintDocument)
    End Sub
End Class

Public Class SeriesCollection
    Private ReadOnly ch As Chart
    Friend ReadOnly List As New List(Of Series)
    Friend Sub New(c As Chart)
        ch = c
    End Sub
    Public Function Add(s As Series) As Series
        If List.Contains(s) Then Return s
        List.Add(s)
        s.ChartOwner = ch
        If s.Color.IsEmpty Then s.Color = Series.Palette((List.Count - 1) Mod Series.Palette.Length)
        ch.Invalidate()
        Return s
    End Function
    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(index As Integer) As Series
        Get
            Return List(index)
        End Get
    End Property
End Class

Public Class ToolsCollection
    Private ReadOnly ch As Chart
    Friend ReadOnly List As New List(Of Tool)
    Friend Sub New(c As Chart)
        ch = c
    End Sub
    Public Function Add(t As Tool) As Tool
        If List.Contains(t) Then Return t
        List.Add(t)
        t.ChartOwner = ch
        ch.Invalidate()
        Return t
    End Function
    Friend Sub Remove(t As Tool)
        If List.Remove(t) Then ch.Invalidate()
    End Sub
    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(index As Integer) As Tool
        Get
            Return List(index)
        End Get
    End Property
End Class

End Namespace

Namespace Steema.TeeChart.Export

Public Class Exports
    Public ReadOnly Property Image As ImageExport
    Friend Sub New(c As Chart)
        Image = New ImageExport(c)
    End Sub
End Class

Public Class ImageExport
    Public ReadOnly Property Bitmap As BitmapFormat
    Friend Sub New(c As Chart)
        Bitmap = New BitmapFormat(c)
    End Sub
End Class

Public Class BitmapFormat
    Private ReadOnly ch As Chart
    Friend Sub New(c As Chart)
        ch = c
    End Sub
    ''' <summary>Puts the chart picture on the clipboard.</summary>
    Public Sub CopyToClipboard()
        Clipboard.SetImage(ch.Bitmap())
    End Sub
    ''' <summary>Saves the chart picture; the format follows the file's extension (PNG, JPEG, BMP, GIF).</summary>
    Public Sub Save(fileName As String)
        ' The format is picked from the extension, with PNG for any other; in TeeChart the Bitmap
        ' format always writes a BMP file, and PNG, JPEG and GIF files come from their own formats
        ' under Export.Image.
        Dim fmt = Imaging.ImageFormat.Png
        Select Case IO.Path.GetExtension(fileName).ToLowerInvariant()
            Case ".jpg", ".jpeg" : fmt = Imaging.ImageFormat.Jpeg
            Case ".bmp" : fmt = Imaging.ImageFormat.Bmp
            Case ".gif" : fmt = Imaging.ImageFormat.Gif
        End Select
        Using bmp = ch.Bitmap()
            bmp.Save(fileName, fmt)
        End Using
    End Sub
End Class

End Namespace

Namespace Steema.TeeChart.Editors.Export

''' <summary>A plain dialog that saves the chart picture to a file the user picks.</summary>
Public Class ExportEditor
    Inherits Form
    Private ReadOnly ch As Chart
    Public Sub New(chart As Chart)
        ch = chart
        Text = "Export"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(300, 90)
        StartPosition = FormStartPosition.CenterParent
        Dim lbl As New Label With {.Text = "Save the chart picture (PNG, JPEG, BMP or GIF).", .Location = New Point(10, 12), .AutoSize = True}
        Dim save As New Button With {.Text = "Save...", .Location = New Point(120, 50), .Width = 80}
        Dim close As New Button With {.Text = "Close", .Location = New Point(210, 50), .Width = 80, .DialogResult = DialogResult.Cancel}
        AddHandler save.Click, Sub() SaveAs()
        AddHandler close.Click, Sub() Me.Close()
        Controls.AddRange(New Control() {lbl, save, close})
        CancelButton = close
    End Sub
    ''' <summary>Asks for a file name and saves the chart picture there.</summary>
    Public Sub SaveAs()
        Using dlg As New SaveFileDialog()
            dlg.Filter = "PNG image|*.png|JPEG image|*.jpg;*.jpeg|Bitmap|*.bmp|GIF image|*.gif"
            dlg.DefaultExt = "png"
            dlg.Title = Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                SaveImage(dlg.FileName)
                Close()
            End If
        End Using
    End Sub
    Public Sub SaveImage(fileName As String)
        ch.Export.Image.Bitmap.Save(fileName)
    End Sub
End Class

End Namespace
