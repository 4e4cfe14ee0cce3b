' Applies the window's current display settings to the Bar3 bar series and its chart: label and
' title fonts, one shared colour for text, axis lines and ticks, tick size, bar shape, 2D or 3D
' view, border width, which axes show, and gridlines. InitBar3 first copies three settings into
' the fields CurColor, Axes and GridLines, and the later steps read those fields. The other
' settings are read directly from AxesFont1, AxesTFont1, BordSize1 and the menu items. Bar3 is
' made visible only as the last step, after every property has been set.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Drawing.Printing
Imports Steema
Imports Steema.TeeChart.Tools
Imports Microsoft.VisualBasic.FileIO

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by axis labels, titles, axis lines and both kinds of ticks. InitBar3 takes it from
    ''' the diagram colour (DefaultColor).
    ''' </summary>
    Private CurColor As System.Drawing.Color
    ''' <summary>
    ''' False hides the grid on all four axes in InitBar3; True shows it on the bottom and left
    ''' axes. InitBar3 takes it from the Show Grid item (ShowGrid).
    ''' </summary>
    Private GridLines As Boolean
    ''' <summary>
    ''' Chooses which axes are visible in InitBar3: 1 shows bottom and left, 2 adds right, 3 shows
    ''' all four. Any other value matches no case, so each axis keeps the visibility it already had.
    ''' </summary>
    Private Axes As Short

    '
    ' Initialize the Bar Chart graph
    Sub InitBar3()

        ' The axes take the diagram colour, the axis choice and the Show Grid choice of the window.
        CurColor = System.Drawing.ColorTranslator.FromOle(CInt(DefaultColor))
        ' These fields are filled before any axis is touched because the colour is used by every
        ' later block, and the axis and grid choices are read near the end.
        Axes = ᝄᙂ
        GridLines = ShowGrid

        '=========================================
        ' TeeChart V8.x stuff
        '=========================================

        ' set the axes fonts to the defaults
        Bar3.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        ' Each axis has its own Labels object, so every font property is set four times. Right and
        ' top get the same font even when hidden, so they already match if shown later.
        Bar3.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bar3.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bar3.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        ' Label text uses the AxesFont*1 group of settings for name, size, style and colour.
        Bar3.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Bar3.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Bar3.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Bar3.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Bar3.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Bar3.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Bar3.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Bar3.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        ' Italic, underline and strikeout each come from their own setting, so they can be
        ' combined freely.
        Bar3.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Bar3.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Bar3.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Bar3.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Bar3.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Bar3.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Bar3.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Bar3.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Bar3.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar3.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar3.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bar3.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        ' Label text takes CurColor, the same colour used below for axis lines and ticks, so text
        ' and lines always match.
        Bar3.Chart.Axes.Bottom.Labels.Font.Color = CurColor
        Bar3.Chart.Axes.Right.Labels.Font.Color = CurColor
        Bar3.Chart.Axes.Left.Labels.Font.Color = CurColor
        Bar3.Chart.Axes.Top.Labels.Font.Color = CurColor

        ' Set the titles fonts to the defaults
        Bar3.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        ' Titles read the separate AxesTFont*1 group, so title text can differ from label text in
        ' name, size and style. Only the colour is shared with the labels.
        Bar3.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Bar3.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Bar3.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Bar3.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Bar3.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Bar3.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Bar3.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Bar3.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Bar3.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Bar3.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Bar3.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Bar3.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Bar3.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Bar3.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Bar3.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Bar3.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Bar3.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Bar3.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Bar3.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Bar3.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar3.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar3.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Bar3.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Bar3.Chart.Axes.Bottom.Title.Font.Color = CurColor
        Bar3.Chart.Axes.Right.Title.Font.Color = CurColor
        Bar3.Chart.Axes.Left.Title.Font.Color = CurColor
        Bar3.Chart.Axes.Top.Title.Font.Color = CurColor

        '
        ' Autosize to T
        '
        Bar3.Chart.Axes.Bottom.Title.AutoSize = True
        ' Title AutoSize is set to True on all four axes.
        Bar3.Chart.Axes.Right.Title.AutoSize = True
        Bar3.Chart.Axes.Left.Title.AutoSize = True
        Bar3.Chart.Axes.Top.Title.AutoSize = True


        Dim y As Short

        y = hs / 4

        ' Each bar fills 50 percent of the width available to it. Rectangle gives plain flat-faced
        ' bars.
        Bar3.BarWidthPercent = 50
        Bar3.BarStyle = Steema.TeeChart.Styles.BarStyles.Rectangle

        '=================================

        '
        ' Choose the color of the X and Y axes
        '=================================
        Bar3.Chart.Axes.Bottom.AxisPen.Color = CurColor
        ' The axis lines take the same CurColor as the labels. Their width is set further down
        ' from BordSize1.
        Bar3.Chart.Axes.Left.AxisPen.Color = CurColor
        Bar3.Chart.Axes.Right.AxisPen.Color = CurColor
        Bar3.Chart.Axes.Top.AxisPen.Color = CurColor

        'Select the length of the major ticks
        Bar3.Chart.Axes.Left.Ticks.Length = 7
        ' Major tick length and width are fixed values, 7 and 1, and do not come from any setting.
        Bar3.Chart.Axes.Right.Ticks.Length = 7
        Bar3.Chart.Axes.Bottom.Ticks.Length = 7
        Bar3.Chart.Axes.Top.Ticks.Length = 7

        Bar3.Chart.Axes.Left.Ticks.Width = 1
        Bar3.Chart.Axes.Right.Ticks.Width = 1
        Bar3.Chart.Axes.Bottom.Ticks.Width = 1
        Bar3.Chart.Axes.Top.Ticks.Width = 1

        'Choose the color of the major ticks
        Bar3.Chart.Axes.Bottom.Ticks.Color = CurColor
        ' Major and minor ticks are both coloured with CurColor, so every line on an axis is the
        ' same colour.
        Bar3.Chart.Axes.Left.Ticks.Color = CurColor
        Bar3.Chart.Axes.Right.Ticks.Color = CurColor
        Bar3.Chart.Axes.Top.Ticks.Color = CurColor

        'Select the color of the minor ticks
        Bar3.Chart.Axes.Bottom.MinorTicks.Color = CurColor
        Bar3.Chart.Axes.Left.MinorTicks.Color = CurColor
        Bar3.Chart.Axes.Right.MinorTicks.Color = CurColor
        Bar3.Chart.Axes.Top.MinorTicks.Color = CurColor

        '============================================================
        ' Get the specified value for the tick marks 
        '============================================================
        Select Case TickMarksToolStripMenuItem.Checked
            ' When Tick Marks is on, labels show on right, bottom and left, and ticks show on all
            ' four axes.
            Case True
                Bar3.Chart.Axes.Right.Labels.Visible = True
                Bar3.Chart.Axes.Bottom.Labels.Visible = True
                Bar3.Chart.Axes.Left.Labels.Visible = True
                ' Top labels stay hidden even when Tick Marks is checked, so a visible top axis
                ' shows ticks without numbers.
                Bar3.Chart.Axes.Top.Labels.Visible = False

                Bar3.Chart.Axes.Left.Ticks.Visible = True
                Bar3.Chart.Axes.Right.Ticks.Visible = True
                Bar3.Chart.Axes.Bottom.Ticks.Visible = True
                Bar3.Chart.Axes.Top.Ticks.Visible = True
            ' When Tick Marks is off, labels and ticks are hidden on all four axes. The axis lines
            ' themselves stay visible, depending on Axes below.
            Case False
                Bar3.Chart.Axes.Right.Labels.Visible = False
                Bar3.Chart.Axes.Bottom.Labels.Visible = False
                Bar3.Chart.Axes.Left.Labels.Visible = False
                Bar3.Chart.Axes.Top.Labels.Visible = False

                Bar3.Chart.Axes.Left.Ticks.Visible = False
                Bar3.Chart.Axes.Right.Ticks.Visible = False
                Bar3.Chart.Axes.Bottom.Ticks.Visible = False
                Bar3.Chart.Axes.Top.Ticks.Visible = False
        End Select
        '============================================================
        ' OK so that is all the set up for the tick marks
        '============================================================

        '
        '=================================
        '3D Chart settings
        '=================================
        If DChartToolStripMenuItem.Checked = True Then
            ' The 3D view turns on the walls, sets Orthogonal to False and gives a depth of 50
            ' percent of the chart size. Rotate1 is switched on.
            Bar3.Chart.Aspect.View3D = True
            Bar3.Chart.Walls.Visible = True
            Bar3.Chart.Aspect.Orthogonal = False
            Bar3.Chart.Aspect.Chart3DPercent = 50
            Rotate1.Active = True
        Else
            ' In 2D the walls are hidden. Item(5) is the sixth entry of the chart's tool
            ' collection, so that collection must hold at least six tools or this line fails.
            Bar3.Chart.Aspect.View3D = False
            Bar3.Chart.Walls.Visible = False
            Bar3.Chart.Tools.Item(5).Active = False
        End If
        '
        '=================================
        ' Set the size of the graph borders
        '=================================
        ' Set these regardless
        If 1 = 1 Then
            ' Border width comes from BordSize1 and is applied to all four axis pens on every
            ' call, whichever axes end up visible.
            Bar3.Chart.Axes.Bottom.AxisPen.Width = BordSize1
            Bar3.Chart.Axes.Right.AxisPen.Width = BordSize1
            Bar3.Chart.Axes.Left.AxisPen.Width = BordSize1
            Bar3.Chart.Axes.Top.AxisPen.Width = BordSize1
        End If

        ' Visibility is set for all four axes in each case, so switching from 3 back to 1 hides
        ' right and top again.
        Select Case Axes
            Case 1 ' Bottom and Left

                ' Case 1 is the plain two-axis frame.
                Bar3.Chart.Axes.Right.Visible = False
                Bar3.Chart.Axes.Bottom.Visible = True
                Bar3.Chart.Axes.Left.Visible = True
                Bar3.Chart.Axes.Top.Visible = False

            Case 2 ' Bottom, Left and Right

                ' Case 2 adds the right axis. The top axis stays hidden.
                Bar3.Chart.Axes.Right.Visible = True
                Bar3.Chart.Axes.Bottom.Visible = True
                Bar3.Chart.Axes.Left.Visible = True
                Bar3.Chart.Axes.Top.Visible = False

            Case 3 ' All four axes

                ' Case 3 shows all four axes. Top labels still follow the Tick Marks block above,
                ' which never shows them.
                Bar3.Chart.Axes.Right.Visible = True
                Bar3.Chart.Axes.Bottom.Visible = True
                Bar3.Chart.Axes.Left.Visible = True
                Bar3.Chart.Axes.Top.Visible = True

        End Select

        '
        '=========================================
        'Are there any gridlines
        '=========================================
        Select Case GridLines
            ' When GridLines is False, the grid is hidden on all four axes, clearing any grid left
            ' from an earlier call.
            Case False  ' No gridlines
                Bar3.Chart.Axes.Bottom.Grid.Visible = False
                Bar3.Chart.Axes.Left.Grid.Visible = False
                Bar3.Chart.Axes.Right.Grid.Visible = False
                Bar3.Chart.Axes.Top.Grid.Visible = False

            ' When GridLines is True, only the bottom and left grids are set. Right and top keep
            ' whatever grid state they already had.
            Case True ' Gridlines
                Bar3.Chart.Axes.Bottom.Grid.Visible = True
                Bar3.Chart.Axes.Left.Grid.Visible = True

        End Select

        '
        ' Show the series
        '
        Bar3.Visible = True

    End Sub
End Class
