' Stand-in for Steema TeeChart (Steema.TeeChart.Tools): chart tools written from the program's
' use of them. DrawLine keeps lines in axis units (drawn with the mouse when EnableDraw, picked
' when EnableSelect, deleted with DeleteSelected); Annotation/RectangleTool are text boxes in
' pixels (dragged/resized/edited with the mouse when allowed) with an optional callout.
' Rotate, AxisScroll and the legend scroll bar are kept as settings only.
Imports System.Drawing
Imports System.Windows.Forms
Imports Steema.TeeChart.Drawing

Namespace Steema.TeeChart.Tools

Public Enum DrawLineStyle
    Line
    HorizParallel
    VertParallel
    Rectangle
    Ellipse
End Enum

Public Enum ScrollBarDrawStyle
    Always
    WhenNeeded
    Line
End Enum

Public Class Tool
    Inherits TeeBase
    Friend ChartOwner As Chart
    Private act As Boolean = True
    Public ReadOnly Property Pen As New ChartPen
    Public Property Cursor As Cursor
    Public Property Chart As Chart
        Get
            Return ChartOwner
        End Get
        Set(value As Chart)
            If value IsNot Nothing Then value.Tools.Add(Me)
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return act
        End Get
        Set(value As Boolean)
            act = value : Invalidate()
        End Set
    End Property
    ''' <summary>Asks the chart to repaint.</summary>
    Public Sub Invalidate()
        If ChartOwner IsNot Nothing Then ChartOwner.Invalidate()
    End Sub
    Protected Overrides Sub Dispose(disposing As Boolean)
        If ChartOwner IsNot Nothing Then ChartOwner.Tools.Remove(Me)
        MyBase.Dispose(disposing)
    End Sub
End Class

Public Class AxisScroll
    Inherits Tool
End Class

Public Class Rotate
    Inherits Tool
End Class

Public Class ScrollBar
    Inherits Tool
    Public ReadOnly Property Bevel As New Bevel
    Public Property DrawStyle As ScrollBarDrawStyle = ScrollBarDrawStyle.WhenNeeded
    Public Property Horizontal As Boolean
    Public Property Position As Integer
    Public Property Size As Integer = 15
    Public ReadOnly Property ThumbBrush As New ChartBrush
End Class

Public Class LegendScrollBar
    Inherits ScrollBar
End Class

''' <summary>A picture drawn behind the series over the plot area.</summary>
Public Class ChartImage
    Inherits Tool
    Public Property Image As Image
    Public Property ImageMode As ImageMode = ImageMode.Stretch
    Public Property Series As Styles.Series
End Class

''' <summary>One line (or box / ellipse) of a DrawLine tool, its ends in axis units.</summary>
Public Class DrawLineItem
    Friend ReadOnly Owner As DrawLine
    Public Property StartPos As New PointDouble(0, 0)
    Public Property EndPos As New PointDouble(0, 0)
    Public ReadOnly Property Pen As New ChartPen
    Friend Style As DrawLineStyle
    Public Sub New(parent As DrawLine)
        Owner = parent
        If parent IsNot Nothing Then
            Pen.CopyFrom(parent.Pen)
            Style = parent.Style
            parent.Lines.List.Add(Me)
            parent.Invalidate()
        End If
    End Sub
End Class

Public Class DrawLineItems
    Friend ReadOnly List As New List(Of DrawLineItem)
    Private ReadOnly owner As DrawLine
    Friend Sub New(t As DrawLine)
        owner = t
    End Sub
    Default Public ReadOnly Property Item(index As Integer) As DrawLineItem
        Get
            Return List(index)
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property
    Public Sub Clear()
        List.Clear()
        owner.Selected = Nothing
        owner.Invalidate()
    End Sub
    Public Sub RemoveAt(index As Integer)
        If List(index) Is owner.Selected Then owner.Selected = Nothing
        List.RemoveAt(index)
        owner.Invalidate()
    End Sub
End Class

''' <summary>Lines drawn with the mouse (EnableDraw) or by code; pickable (EnableSelect).</summary>
Public Class DrawLine
    Inherits Tool
    Public Delegate Sub SelectEventHandler(sender As DrawLine)
    Public Event [Select] As SelectEventHandler
    Public Property EnableDraw As Boolean = True
    Public Property EnableSelect As Boolean = True
    Public Property Style As DrawLineStyle = DrawLineStyle.Line
    Public ReadOnly Property Lines As DrawLineItems
    Private sel As DrawLineItem
    Public Sub New()
        Lines = New DrawLineItems(Me)
    End Sub
    Public Property Selected As DrawLineItem
        Get
            Return sel
        End Get
        Set(value As DrawLineItem)
            sel = value : Invalidate()
        End Set
    End Property
    ''' <summary>Removes the selected line.</summary>
    Public Sub DeleteSelected()
        If sel IsNot Nothing Then
            Lines.List.Remove(sel)
            sel = Nothing
            Invalidate()
        End If
    End Sub
    Friend Sub RaiseSelect()
        RaiseEvent [Select](Me)
    End Sub
End Class

Public Class AnnotationCallout
    Inherits Styles.Callout
    Public Property XPosition As Integer
    Public Property YPosition As Integer
    Public Property ZPosition As Integer
    Public ReadOnly Property Arrow As New ChartPen
    Public Sub New()
        Visible = False
    End Sub
End Class

''' <summary>A text box placed in pixels, with an optional callout to a point.</summary>
Public Class Annotation
    Inherits Tool
    Private txt As String = ""
    Private lft As Integer = 10, tp As Integer = 10
    Private w As Integer, h As Integer
    Friend Editor As TextBox
    Public Property AllowDrag As Boolean
    Public Property AllowEdit As Boolean
    Public Property AllowResize As Boolean
    Public Property AutoSize As Boolean = True
    ''' <summary>
    ''' PositionUnits is stored but ignored: Bounds always reads Left and Top as pixels. In
    ''' TeeChart, Percent makes them percentages of the chart's size.
    ''' </summary>
    Public Property PositionUnits As PositionUnits = PositionUnits.Pixels
    Public Property TextAlign As StringAlignment = StringAlignment.Near
    Public ReadOnly Property Shape As New TextShape
    Public ReadOnly Property Callout As New AnnotationCallout
    Public Sub New()
        Shape.Color = Color.White
        Shape.CustomPosition = True
    End Sub
    Public Sub New(c As Chart)
        Me.New()
        Chart = c
    End Sub
    Public Property Text As String
        Get
            Return txt
        End Get
        Set(value As String)
            txt = If(value, "") : Invalidate()
        End Set
    End Property
    Public Property Left As Integer
        Get
            Return lft
        End Get
        Set(value As Integer)
            lft = value : Invalidate()
        End Set
    End Property
    Public Property Top As Integer
        Get
            Return tp
        End Get
        Set(value As Integer)
            tp = value : Invalidate()
        End Set
    End Property
    Public Property Width As Integer
        Get
            Return Bounds.Width
        End Get
        Set(value As Integer)
            w = value : AutoSize = False : Invalidate()
        End Set
    End Property
    Public Property Height As Integer
        Get
            Return Bounds.Height
        End Get
        Set(value As Integer)
            h = value : AutoSize = False : Invalidate()
        End Set
    End Property
    ''' <summary>The box in pixels (sized to the text when AutoSize).</summary>
    Public ReadOnly Property Bounds As Rectangle
        Get
            Dim m As Size
            Using f = Shape.Font.DrawingFont
                m = TextRenderer.MeasureText(If(txt = "", " ", txt), f)
            End Using
            Return New Rectangle(lft, tp, If(AutoSize OrElse w <= 0, m.Width + 6, w), If(AutoSize OrElse h <= 0, m.Height + 4, h))
        End Get
    End Property
    ''' <summary>Ends an in-place text edit, keeping the edited text.</summary>
    Public Sub EndEdit()
        If Editor Is Nothing Then Return
        Dim ed = Editor
        Editor = Nothing
        txt = ed.Text
        If ed.Parent IsNot Nothing Then ed.Parent.Controls.Remove(ed)
        ed.Dispose()
        Invalidate()
    End Sub
    Friend Sub BeginEdit()
        If ChartOwner Is Nothing OrElse ChartOwner.Owner Is Nothing OrElse Editor IsNot Nothing Then Return
        Dim b = Bounds
        Editor = New TextBox With {.Multiline = True, .Text = txt, .Bounds = New Rectangle(b.Left, b.Top, Math.Max(b.Width + 20, 60), Math.Max(b.Height, 20))}
        Dim ed = Editor
        AddHandler ed.LostFocus, Sub() If Editor Is ed Then EndEdit()
        AddHandler ed.KeyDown, Sub(s, e) If e.KeyCode = Keys.Escape OrElse (e.KeyCode = Keys.Enter AndAlso Not e.Shift) Then e.SuppressKeyPress = True : EndEdit()
        ChartOwner.Owner.Controls.Add(ed)
        ed.Focus()
    End Sub
End Class

Public Class RectangleTool
    Inherits Annotation
    Public Sub New()
    End Sub
    Public Sub New(c As Chart)
        MyBase.New(c)
    End Sub
End Class

End Namespace
