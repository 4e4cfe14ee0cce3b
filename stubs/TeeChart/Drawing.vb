' Stand-in for Steema TeeChart (Steema.TeeChart.Drawing): pens, brushes, fonts, shapes and the
' Graphics3D drawing surface, written from the program's use of them. Pure looks are settable
' properties; fonts and pen/brush colours are used by the plain drawing.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Steema.TeeChart.Drawing

Public Enum BevelStyles
    None
    Raised
    Lowered
End Enum
Public Enum ImageMode
    Normal
    Stretch
End Enum
Public Enum TextFormat
    Normal
    Html
End Enum

Public Class PointDouble
    Public X As Double
    Public Y As Double
    Public Sub New(x As Double, y As Double)
        Me.X = x : Me.Y = y
    End Sub
End Class

Public Class Gradient
    Public Property Visible As Boolean
    Public Property StartColor As Color
    Public Property MiddleColor As Color
    Public Property EndColor As Color
    Public Property UseMiddle As Boolean
    Public Property SigmaFocus As Single
    Public Property SigmaScale As Single
    Public Property Transparency As Integer
End Class

Public Class ChartBrush
    Public Property Color As Color = Color.White
    Public Property ForegroundColor As Color
    Public Property Visible As Boolean = True
    Public ReadOnly Property Gradient As New Gradient
End Class

Public Class ChartPen
    Public Property Color As Color = Color.Black
    Public Property Width As Integer = 1
    Public Property Style As DashStyle
    Public Property Visible As Boolean = True
    Public Property Centered As Boolean
    Public Property DrawEvery As Integer
    Public Property Length As Integer
    Public Property Transparency As Integer
    Public Property EndCap As LineCap
    ''' <summary>A System.Drawing pen made from the settings (a fresh one on each read).</summary>
    Public ReadOnly Property DrawingPen As Pen
        Get
            Return MakePen(Color)
        End Get
    End Property
    Friend Function MakePen(c As Color) As Pen
        ' A Custom dash style is drawn solid here, and Transparency and EndCap never reach the
        ' pen, whereas TeeChart draws custom dashes and applies both.
        Return New Pen(If(c.IsEmpty, Color.Black, c), Math.Max(1, Width)) With {.DashStyle = If(Style = DashStyle.Custom, DashStyle.Solid, Style)}
    End Function
    Friend Sub CopyFrom(o As ChartPen)
        Color = o.Color : Width = o.Width : Style = o.Style : Visible = o.Visible
    End Sub
End Class

Public Class ChartFont
    Public Property Name As String = "Arial"
    Public Property Size As Single = 8
    Public Property Bold As Boolean
    Public Property Italic As Boolean
    Public Property UnderLine As Boolean
    Public Property Strikeout As Boolean
    Public Property Color As Color = Color.Black
    Public Property Unit As GraphicsUnit = GraphicsUnit.Point
    Public ReadOnly Property Brush As New ChartBrush
    Public Property SizeFloat As Single
        Get
            Return Size
        End Get
        Set(value As Single)
            Size = value
        End Set
    End Property
    ''' <summary>The System.Drawing font these settings describe.</summary>
    Public ReadOnly Property DrawingFont As Font
        Get
            Dim st = If(Bold, FontStyle.Bold, 0) Or If(Italic, FontStyle.Italic, 0) Or If(UnderLine, FontStyle.Underline, 0) Or If(Strikeout, FontStyle.Strikeout, 0)
            Dim sz = If(Size > 0, Size, 8)
            Try
                Return New Font(If(String.IsNullOrEmpty(Name), "Arial", Name), sz, CType(st, FontStyle), Unit)
            Catch
                Return New Font(SystemFonts.DefaultFont.FontFamily, sz, CType(st, FontStyle), Unit)
            End Try
        End Get
    End Property
End Class

Public Class Bevel
    Public Property ColorOne As Color
    Public Property ColorTwo As Color
    Public Property Outer As BevelStyles
End Class

Public Class Shadow
    Public Property Visible As Boolean
    Public Property Width As Integer
    Public Property Height As Integer
    Public ReadOnly Property Brush As New ChartBrush
End Class

Public Class Aspect
    ''' <summary>
    ''' Starts False here, whereas a new TeeChart chart starts with View3D on.
    ''' </summary>
    Public Property View3D As Boolean
    Public Property Chart3DPercent As Integer
    Public Property Orthogonal As Boolean
    Public Property Elevation As Integer
    Public Property ElevationFloat As Double
    Public Property Perspective As Integer
    Public Property Rotation As Integer
    Public Property RotationFloat As Double
    Public Property Zoom As Integer
    Public Property ZoomFloat As Double
End Class

''' <summary>A framed box: the base of titles, labels, legend and marks.</summary>
Public Class Shape
    Public Property Visible As Boolean = True
    Public Property Transparent As Boolean
    Public Property Left As Integer
    Public Property Top As Integer
    Public Property Right As Integer
    Public Property Bottom As Integer
    Public ReadOnly Property Bevel As New Bevel
    Public ReadOnly Property Brush As New ChartBrush
    Public ReadOnly Property Pen As New ChartPen
    Public ReadOnly Property Shadow As New Shadow
    ''' <summary>Fill colour (the same as Brush.Color).</summary>
    Public Property Color As Color
        Get
            Return Brush.Color
        End Get
        Set(value As Color)
            Brush.Color = value
        End Set
    End Property
End Class

Public Class TextShape
    Inherits Shape
    Public Property CustomPosition As Boolean
    Public Property AutoSize As Boolean = True
    Public ReadOnly Property Font As New ChartFont
    Public Property TextAlign As StringAlignment = StringAlignment.Center
    Public Property TextFormat As TextFormat
    Public Property Transparency As Integer
End Class

''' <summary>The drawing surface handed to AfterDraw handlers (the one being painted) and used to measure text.</summary>
Public Class Graphics3D
    ''' <summary>
    ''' Unlike TeeChart's Graphics3D, this surface has no drawing calls of its own, such as lines,
    ''' rectangles or text output, so AfterDraw handlers paint through the Graphics property.
    ''' </summary>
    Private Shared ReadOnly measure As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(New Bitmap(1, 1))
    Private g As System.Drawing.Graphics
    Public ReadOnly Property Chart As Steema.TeeChart.Chart
    Public ReadOnly Property Font As New ChartFont
    Friend Sub New(c As Steema.TeeChart.Chart)
        Chart = c
    End Sub
    Public ReadOnly Property Graphics As System.Drawing.Graphics
        Get
            Return If(g, measure)
        End Get
    End Property
    Friend Sub SetGraphics(gr As System.Drawing.Graphics)
        g = gr
    End Sub
    ''' <summary>Width in pixels of a text in Font.</summary>
    Public Function TextWidth(text As String) As Integer
        Using f = Font.DrawingFont
            Return CInt(Math.Ceiling(Graphics.MeasureString(If(text, ""), f).Width))
        End Using
    End Function
End Class

End Namespace
