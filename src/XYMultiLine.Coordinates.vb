' Sets up the chart for log or semi-log plotting, draws dashed reference grids, converts data
' values to pixels, and handles selecting and deleting points and text on the chart. LogPlot and
' ShowGrid1 both branch on the graph-type string ᢕ: one sets the axis scaling and reloads Line1
' from the coordinate arrays, the other picks a grid. The click handlers share the flag ᝰᙂ, so a
' series click keeps the callout តᙂ shown through the TChart1_Click that follows it. CheckObject1
' must pick a text item, setting ᣝ and ᣙ, before the Delete key can hide that item.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing


Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Index of the point that ToolStripTextBox2_KeyPress last turned red. Its own colour is put
    ''' back from ᢑ(ᢵ) before another point is highlighted.
    ''' </summary>
    Private ᢵ As Integer
    ''' <summary>
    ''' Graph-type name. LogPlot compares it with "LogLog", and ShowGrid1 compares it with the
    ''' classification names.
    ''' </summary>
    Private ᢕ As String
    ''' <summary>
    ''' Legend texts, read by legend entry index in TChart1_GetLegendText, so the array needs an
    ''' element for every entry the chart asks about.
    ''' </summary>
    Private ᢟ() As String


    ''' <summary>
    ''' Per-text presence flags, indexed from 1 like មᙂ. CheckObject1 hit-tests only the entries set
    ''' True, and the Delete key sets the selected one to False.
    ''' </summary>
    Private ᣏ() As Boolean
    ''' <summary>
    ''' Text item picked by CheckObject1's hit test, then used by the Delete key in TChart1_KeyDown.
    ''' </summary>
    Private ᣝ As Integer

    Private ᝰᙂ As Boolean 'used to hide callout when clicking on tchart
    Private តᙂ As Annotation 'used for ToolTip display
#End Region

    Public Sub LogPlot()

        Dim LabelsTextLog As String 'the type of graph for log plot
        Dim MinBottom, MaxBottom, MinLeft, MaxLeft As Double
        Dim MinScreenLeft, MaxScreenLeft As Single 'Used to compute the minimum and maximum values on reversed log plot
        Dim MinScreenBottom, MaxScreenbottom As Single ''Used to compute the minimum and maximum values on reversed log plot
        Dim TrueFalse As Boolean
        TrueFalse = True

        ' The range limits only take effect when ᥧ is False. Left and Right get the same pair, so
        ' both vertical scales match.
        MinScreenLeft = ᥛ
        MaxScreenLeft = ᥙ
        MinScreenBottom = ᥳ
        MaxScreenbottom = ᥚ

        Dim i As Long

        LabelsTextLog = ᢕ

        ' "LogLog" makes all four axes base 10. Any other value, including an empty one, gives
        ' semi-log: log vertical axes and linear horizontal axes.
        Select Case LabelsTextLog
            Case "LogLog"
                Line1.Chart.Axes.Bottom.Logarithmic = True
                Line1.Chart.Axes.Right.Logarithmic = True
                Line1.Chart.Axes.Left.Logarithmic = True
                Line1.Chart.Axes.Top.Logarithmic = True
                Line1.Chart.Axes.Bottom.LogarithmicBase = 10
                Line1.Chart.Axes.Left.LogarithmicBase = 10
                Line1.Chart.Axes.Right.LogarithmicBase = 10
                Line1.Chart.Axes.Top.LogarithmicBase = 10

            Case Else
                Line1.Chart.Axes.Bottom.Logarithmic = False
                Line1.Chart.Axes.Right.Logarithmic = True
                Line1.Chart.Axes.Left.Logarithmic = True
                Line1.Chart.Axes.Top.Logarithmic = False
                Line1.Chart.Axes.Left.LogarithmicBase = 10
                Line1.Chart.Axes.Right.LogarithmicBase = 10
        End Select


        Line1.Chart.Axes.Bottom.Labels.OnAxis = True
        Line1.Chart.Axes.Left.Labels.OnAxis = True
        Line1.Chart.Axes.Right.Labels.OnAxis = True
        Line1.Chart.Axes.Top.Labels.OnAxis = True
        ' An increment of 0 leaves label spacing to the chart. Eight minor ticks between majors
        ' matches the eight integers 2 to 9 inside a base-10 decade.
        Line1.Chart.Axes.Bottom.Increment = 0
        Line1.Chart.Axes.Left.Increment = 0
        Line1.Chart.Axes.Right.Increment = 0
        Line1.Chart.Axes.Top.Increment = 0
        Line1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Line1.Chart.Axes.Left.MinorTicks.Visible = True
        Line1.Chart.Axes.Right.MinorTicks.Visible = True
        Line1.Chart.Axes.Top.MinorTicks.Visible = True
        Line1.Chart.Axes.Bottom.MinorTickCount = 8
        Line1.Chart.Axes.Left.MinorTickCount = 8
        Line1.Chart.Axes.Right.MinorTickCount = 8
        Line1.Chart.Axes.Top.MinorTickCount = 8
        Line1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Line1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Line1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Line1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto


        ' The inner Case TrueFalse compares against True, and that branch is only reached when ᥧ
        ' is already True, so the automatic limits are always set here.
        If ᥧ Then
            Select Case ᥧ

                Case TrueFalse


                    Line1.Chart.Axes.Right.AutomaticMaximum = True
                    Line1.Chart.Axes.Bottom.AutomaticMaximum = True
                    Line1.Chart.Axes.Left.AutomaticMaximum = True
                    Line1.Chart.Axes.Top.AutomaticMaximum = True

                    Line1.Chart.Axes.Right.AutomaticMinimum = True
                    Line1.Chart.Axes.Bottom.AutomaticMinimum = True
                    Line1.Chart.Axes.Left.AutomaticMinimum = True
                    Line1.Chart.Axes.Top.AutomaticMinimum = True
            End Select

        Else

            ' With automatic limits off, Bottom, Left and Right receive the stored limits, but Top
            ' gets no explicit minimum or maximum here.
            Line1.Chart.Axes.Right.AutomaticMaximum = False
            Line1.Chart.Axes.Bottom.AutomaticMaximum = False
            Line1.Chart.Axes.Left.AutomaticMaximum = False
            Line1.Chart.Axes.Top.AutomaticMaximum = False

            Line1.Chart.Axes.Right.AutomaticMinimum = False
            Line1.Chart.Axes.Bottom.AutomaticMinimum = False
            Line1.Chart.Axes.Left.AutomaticMinimum = False
            Line1.Chart.Axes.Top.AutomaticMinimum = False

            Line1.Chart.Axes.Bottom.Maximum = MaxScreenbottom
            Line1.Chart.Axes.Bottom.Minimum = MinScreenBottom
            Line1.Chart.Axes.Left.Maximum = MaxScreenLeft
            Line1.Chart.Axes.Left.Minimum = MinScreenLeft
            Line1.Chart.Axes.Right.Maximum = MaxScreenLeft
            Line1.Chart.Axes.Right.Minimum = MinScreenLeft


        End If


        ' Zero offsets put the data minimum and maximum exactly on the axis ends, with no padding.
        Line1.Chart.Axes.Bottom.MaximumOffset = 0
        Line1.Chart.Axes.Bottom.MinimumOffset = 0
        Line1.Chart.Axes.Top.MaximumOffset = 0
        Line1.Chart.Axes.Top.MinimumOffset = 0
        Line1.Chart.Axes.Left.MaximumOffset = 0
        Line1.Chart.Axes.Left.MinimumOffset = 0
        Line1.Chart.Axes.Right.MaximumOffset = 0
        Line1.Chart.Axes.Right.MinimumOffset = 0
        ' Clearing first means that calling LogPlot again replaces the points rather than
        ' appending a second copy.
        Line1.Clear()

        ' With no ordering, the line joins the points in array order rather than re-sorting them
        ' by X.
        Line1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Line1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        For i = 0 To ᢖ - 1 'create the lines between each points
            Call ConvertSymbol(i)

            ' Point i takes ᣬ(i) as X, ᣭ(i) as Y and ᢑ(i) as colour, so all three arrays need at
            ' least ᢖ elements.
            Line1.Add(ᣬ(i), ᣭ(i), "", ᢑ(i))

        Next

        i = Line1.Count

        ' With no data, one transparent point at (33, 33) is added so the series is not left
        ' empty; a positive value is needed because the axes may be logarithmic.
        If ᢖ = 0 Then
            Line1.Add(33, 33, "", Color.Transparent)
        End If

    End Sub

    Public Sub ConvPix(ByVal XCoord As Single, ByVal XPix As Single)

    End Sub

    ''' <summary>
    ''' For the three TAS names, draws a dashed gray grid as DrawLine4 items in axis value
    ''' coordinates; any other name turns on the axes' own grids instead.
    ''' </summary>
    Public Sub ShowGrid1()
        Dim jj As Integer
        Dim k As Integer

        Dim XPos1 As Single
        Dim XPos2 As Single
        Dim YPos1 As Single
        Dim YPos2 As Single

        ' On any error, control jumps to L3, which restores the default cursor; grid lines already
        ' added stay in place.
        On Error GoTo L3

        Select Case ᢕ
            Case "TAS-Le Bas, 1986"
                'display grid for TAS classification of Le Bas et al. 1986

                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                ' Removing the old lines first keeps grids from stacking up when the graph type
                ' changes or the method runs twice.
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = DashStyle.Dash

                jj = 0
                Do While jj <= 20
                    XPos1 = 33
                    YPos1 = jj
                    XPos2 = 90
                    YPos2 = jj

                    ' Constructing the item against DrawLine4 is what places it on the tool; no
                    ' Add call follows.
                    With New DrawLineItem(DrawLine4)
                        .StartPos = New PointDouble(XPos1, YPos1)
                        .EndPos = New PointDouble(XPos2, YPos2)
                    End With

                    ' Drawing is switched off, and selection was switched off above, so the mouse
                    ' cannot add to or pick the grid lines.
                    DrawLine4.EnableDraw = False
                    jj = jj + 2
                Loop

                ' Combined with the loop above, this gives horizontals at Y = 0, 2, …, 20 from X
                ' 33 to 90 (11 lines) and verticals at X = 35, 40, …, 90 from Y 0 to 20 (12
                ' lines).
                For jj = 35 To 90 Step 5

                    XPos1 = jj
                    YPos1 = 0
                    XPos2 = jj
                    YPos2 = 20

                    With New DrawLineItem(DrawLine4)
                        .StartPos = New PointDouble(XPos1, YPos1)
                        .EndPos = New PointDouble(XPos2, YPos2)
                    End With

                    DrawLine4.EnableDraw = False
                Next

            ' Same grid as "TAS-Le Bas, 1986": the coordinates and loop bounds are identical.
            Case "TAS-Middlemost, 1994"


                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = DashStyle.Dash

                jj = 0
                Do While jj <= 20

                    XPos1 = 33
                    YPos1 = jj
                    XPos2 = 90
                    YPos2 = jj

                    With New DrawLineItem(DrawLine4)
                        .StartPos = New PointDouble(XPos1, YPos1)
                        .EndPos = New PointDouble(XPos2, YPos2)
                    End With


                    DrawLine4.EnableDraw = False

                    jj = jj + 2
                Loop

                For jj = 35 To 90 Step 5

                    XPos1 = jj
                    YPos1 = 0
                    XPos2 = jj
                    YPos2 = 20

                    With New DrawLineItem(DrawLine4)
                        .StartPos = New PointDouble(XPos1, YPos1)
                        .EndPos = New PointDouble(XPos2, YPos2)
                    End With


                    DrawLine4.EnableDraw = False
                Next

            Case "TAS-Plutonic"

                'Display grid for TAS classification of plutonic rocks only

                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = DashStyle.Dash

                ' The plutonic grid is narrower: horizontals at Y = 2 to 16 from X 40 to 80 (8
                ' lines), and verticals at X = 45 to 75 from Y 0 to 16 (7 lines).
                For jj = 2 To 16 Step 2
                    XPos1 = 40
                    YPos1 = jj
                    XPos2 = 80
                    YPos2 = jj

                    With New DrawLineItem(DrawLine4)
                        .StartPos = New PointDouble(XPos1, YPos1)
                        .EndPos = New PointDouble(XPos2, YPos2)
                    End With

                    DrawLine4.EnableDraw = False
                Next

                For jj = 45 To 75 Step 5

                    XPos1 = jj
                    YPos1 = 0
                    XPos2 = jj
                    YPos2 = 16

                    With New DrawLineItem(DrawLine4)
                        .StartPos = New PointDouble(XPos1, YPos1)
                        .EndPos = New PointDouble(XPos2, YPos2)
                    End With
                    DrawLine4.EnableDraw = False
                Next


            Case Else


                'draws a mesh
                TChart1.Chart.Axes.Bottom.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Right.Grid.Centered = False
                TChart1.Chart.Axes.Left.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Top.Grid.Centered = False
                Line1.Chart.Axes.Bottom.Grid.DrawingPen.Width = 1
                Line1.Chart.Axes.Left.Grid.DrawingPen.Width = 1
                Line1.Chart.Axes.Right.Grid.DrawingPen.Width = 1
                Line1.Chart.Axes.Top.Grid.DrawingPen.Width = 1
                Line1.Chart.Axes.Bottom.Grid.Visible = True
                Line1.Chart.Axes.Left.Grid.Visible = True
                Line1.Chart.Axes.Top.Grid.Visible = True
                Line1.Chart.Axes.Right.Grid.Visible = True
        End Select


        Exit Sub
L3:
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default 'vbDefault

    End Sub


    ''' <summary>
    ''' Maps linearly against the whole control width, not the plotted area, so it ignores margins
    ''' and axis scaling.
    ''' </summary>
    Public Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)

        Dim WidthScale As Single

        With TChart1

            WidthScale = CInt(TChart1.Width)

            ' With ᙗᙂ = 40, ᙀᙂ = 40 and a chart 400 pixels wide, X = 50 gives (50 - 40) * 10 =
            ' 100. If ᙀᙂ is 0, the Single division gives infinity or NaN rather than an exception.
            XPix1 = (XUser1 - ᙗᙂ) * (WidthScale / ᙀᙂ)

        End With

    End Sub
    ''' <summary>
    ''' Drawing first brings the axis layout up to date, so CalcXPosValue returns the pixel of
    ''' XUser1 within the current plot. Abs keeps the result non-negative.
    ''' </summary>
    Public Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)
        TChart1.Draw()
        XPix1 = Line1.CalcXPosValue(XUser1)
        XPix1 = Math.Abs(XPix1)
    End Sub


    Public Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)
        Dim HeightScale As Single


        HeightScale = TChart1.Height
        ' This is the same formula as ConvXtoPix, with ᙳᙂ as origin, ᙚᙂ as span and the height.
        YPix1 = (YUser1 - ᙳᙂ) * (HeightScale / ᙚᙂ)

    End Sub

    ''' <summary>
    ''' Unlike ConvXtoPix2, this does not redraw first, so it depends on a recent layout, such as
    ''' one from a preceding ConvXtoPix2 call.
    ''' </summary>
    Public Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)
        YPix1 = Line1.CalcYPosValue(YUser1)
        YPix1 = Math.Abs(YPix1)
    End Sub


    ''' <summary>
    ''' Rescales a coordinate from a 535-unit reference to the control width and rounds it to a
    ''' whole value.
    ''' </summary>
    Public Sub ConvertX(ByRef XCoord1 As Single)
        'Conversion from plot coordinates to pixel

        Dim Width1 As Single
        Dim HCharPrinter As Single
        Dim XTemp As Single

        Width1 = TChart1.Width
        HCharPrinter = TChart1.Height
        ' For example, with a width of 1070, X = 100 gives 100 / 535 × 1070 = 200.
        XTemp = XCoord1 / 535 * Width1

        XCoord1 = CInt(XTemp)

    End Sub

    ''' <summary>
    ''' Same 535-unit rescaling as ConvertX, but against the control's bounds height.
    ''' </summary>
    Public Sub ConvertY(ByRef YCoord1 As Single)
        'Conversion from plot coordinates to pixel

        Dim Width1 As Single
        Dim Height1 As Single
        Dim VCharPrinter As Single
        Dim YTemp As Single
        Dim YPix1 As Single
        Dim YPixi0 As Single


        Width1 = TChart1.Width
        Height1 = TChart1.Bounds.Height
        VCharPrinter = 96

        YPix1 = YCoord1 / VCharPrinter
        YPixi0 = (Height1) / VCharPrinter
        ' For example, with a height of 428, Y = 100 gives 100 × 428 / 535 = 80.
        YTemp = YCoord1 * (Height1 / 535)
        YCoord1 = CInt(YTemp)

    End Sub

    ''' <summary>
    ''' Menu handler; it passes to the parameterless Redo1 overload.
    ''' </summary>
    Private Sub Redo1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
    End Sub

    ''' <summary>
    ''' Reverses the last undo, whose kind is held in ᝢᙂ. Either branch advances the history top ᝡᙂ
    ''' and records the kind at the new top of ᝠᙂ.
    ''' </summary>
    Public Sub Redo1()
        Dim i As Integer
        Dim j As Integer


        'Show hidden line
        If ᝢᙂ = "UndoLine" Then
            ᝡᙂ = ᝡᙂ + 1
            ᢧ = ᢧ + 1 'counter used for Redo1
            ' ᢧ counts lines while the Lines collection is indexed from 0, so after ᢧ goes from 2
            ' to 3, item 2 is shown again.
            DrawLine1.Lines.Item(ᢧ - 1).Pen.Visible = True
            ' Grows the history to ᝡᙂ + 1 elements and keeps the entries already there.
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoLine"
        End If

        ' Display hidden text

        If ᝢᙂ = "UndoText" Then

            ᢦ = ᢦ + 1
            ᝡᙂ = ᝡᙂ + 1
            ' Text items are indexed from 1, so the new count ᢦ is itself the index of the text to
            ' show.
            j = ᢦ

            មᙂ(j).Active = True
            ReDim Preserve ᝠᙂ(ᝡᙂ)
            ᝠᙂ(ᝡᙂ) = "UndoText"

        End If
        ' Disabling the menu item allows only one redo after each undo.
        ToolStripMenuItem11.Enabled = False
    End Sub
    Public Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)

    End Sub
    ''' <summary>
    ''' Builds the callout annotation hidden and positioned in pixels, with its arrow already set up
    ''' for later display. It must run before any handler that reads តᙂ.Active.
    ''' </summary>
    Public Sub InitAnnotCallout()
        តᙂ = New Annotation(TChart1.Chart)
        តᙂ.PositionUnits = PositionUnits.Pixels
        តᙂ.AllowEdit = False
        តᙂ.AutoSize = True
        តᙂ.Shape.Color = Color.White
        តᙂ.Shape.Pen.Color = Color.Black
        តᙂ.Shape.Transparent = False
        តᙂ.Shape.Font.Color = Color.Black
        តᙂ.Shape.Font.Name = "MS SansSerif"
        តᙂ.Shape.Font.Size = 8
        តᙂ.Shape.Font.Bold = False
        តᙂ.Shape.Font.Italic = False
        តᙂ.Shape.Font.Underline = False
        តᙂ.Shape.CustomPosition = True
        តᙂ.Callout.Visible = True
        តᙂ.Callout.Arrow.Visible = True
        តᙂ.Callout.Arrow.Color = Color.Black
        តᙂ.Callout.Visible = False
        តᙂ.Active = False
        តᙂ.Left = TChart1.Left
        តᙂ.Top = TChart1.Top

    End Sub
    Private Sub ToolStripTextBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click
    End Sub
    ''' <summary>
    ''' On Enter only, reads a 1-based point number and highlights that point. For example, "5"
    ''' selects index 4 when ᢖ is at least 5.
    ''' </summary>
    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As System.Object, _
                                          ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles ToolStripTextBox2.KeyPress
        Dim i As Integer
        Dim XPix As Integer
        Dim YPix As Integer


        On Error GoTo L0

        Select Case e.KeyChar
            Case ChrW(13)

                ' The previous highlight is restored before parsing, so an out-of-range or
                ' non-numeric entry still removes it. Non-numeric text makes CType throw, and
                ' control goes to L0.
                Line1.Item(ᢵ).Color = ᢑ(ᢵ)
                i = CType(ToolStripTextBox2.Text, Integer) - 1
                If i >= 0 And i <= ᢖ - 1 Then
                    Line1.Item(i).Color = Color.Red
                    ᢵ = i
                    ' CalcXPos and CalcYPos give the point's pixel position, which is passed with
                    ' the index to ᝊ, the same call the series-click handler makes.
                    XPix = Line1.CalcXPos(i)
                    YPix = Line1.CalcYPos(i)
                    Call ᝊ(i, XPix, YPix)

                End If
        End Select

        Exit Sub
L0:
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default 'vbDefault

    End Sub
    ''' <summary>
    ''' Hides the callout and toggles the check mark, then runs InitLine1 and GetGraphType in that
    ''' order.
    ''' </summary>
    Private Sub DChartToolStripMenuItem_Click(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) _
        Handles DChartToolStripMenuItem.Click

        តᙂ.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False

        Else
            DChartToolStripMenuItem.Checked = True

        End If

        InitLine1()
        GetGraphType()

    End Sub

    Private Sub XYMultiLine_StyleChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles Me.StyleChanged

    End Sub

    Private Sub TChart1_AfterDraw(ByVal sender As Object, _
                                 ByVal e As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw

    End Sub

    ''' <summary>
    ''' Hides the callout unless a series click set ᝰᙂ during this click. The flag is then always
    ''' cleared for the next click.
    ''' </summary>
    Private Sub TChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Click
        If ᝰᙂ = False Then
            តᙂ.Active = False
        End If

        ᝰᙂ = False
    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As Object, _
                                    ByVal e As Styles.Series, _
                                    ByVal index As Integer, _
                                    ByVal e1 As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries

        ᝰᙂ = True
        ᝊ(index, e1.X, e1.Y)

    End Sub


    Private Sub TChart1_GetLegendText(ByVal sender As Object, _
                                      ByVal e As Steema.TeeChart.GetLegendTextEventArgs) _
        Handles TChart1.GetLegendText

        ' e.Index is used directly as the array index, with no bounds check.
        e.Text = ᢟ(e.Index)

    End Sub

    ''' <summary>
    ''' A single Delete press can remove both a selected drawn line (ᣛ) and a selected text item
    ''' (ᣙ).
    ''' </summary>
    Private Sub TChart1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        Dim KeyDown As Keys
        On Error GoTo L0

        KeyDown = e.KeyCode 'delete object when pressing the delete key


        Select Case KeyDown
            Case Keys.Delete

                If ᣛ = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    Call CompactObjects()
                    ᣛ = False

                End If

                If ᣙ Then

                    UndoDrawToolStripMenuItem.Enabled = False

                    មᙂ(ᣝ).Shape.Pen.Visible = True
                    មᙂ(ᣝ).Shape.Pen.Color = Color.Black
                    មᙂ(ᣝ).Shape.Pen.Visible = False 'delete the rectangle around text
                    មᙂ(ᣝ).Shape.Transparent = True
                    ᣙ = False 'Deactivate the ability to move text
                    ᣏ(ᣝ) = False 'text not present anymore
                    ' CompactObjects runs after each kind of removal.
                    Call CompactObjects()
                    ᣙ = False 'Deactivate the ability to move text

                End If

        End Select


' Normal completion also falls through to L0, which only ends the sub.
L0:
    End Sub

    ''' <summary>
    ''' Clears the frames of all texts 1 to ᢦ, then hit-tests each present text and frames the first
    ''' one containing the point. With ᢦ = 0, both loops are skipped and nothing is selected.
    ''' </summary>
    Public Sub CheckObject1(ByVal XPix As Object, ByVal YPix As Object)

        Dim XScale As Single
        Dim YScale As Single
        Dim i As Integer

        On Error GoTo L0

        'Hide the frame around all texts
        For i = 1 To ᢦ
            មᙂ(i).Shape.Pen.Visible = True
            មᙂ(i).Shape.Pen.Color = Color.Black
            មᙂ(i).Shape.Pen.Visible = False 'delete the rectangle around text
            មᙂ(i).Shape.Transparent = True


            ᣙ = False 'Deactivate the ability to move text

        Next


        For i = 1 To ᢦ
            XScale = មᙂ(i).Width
            YScale = មᙂ(i).Height

            If ᣏ(i) = True Then

                ' The box starts at the text's anchor pixel and extends by the text's width and
                ' height. An anchor at (100, 50) with size 60 × 20 accepts X from 100 to 160 and Y
                ' from 50 to 70.
                If XPix >= Line1.CalcXPosValue(ᝣᙂ(i)) And _
                                    XPix <= Line1.CalcXPosValue(ᝣᙂ(i)) + _
                                    XScale And _
                                    YPix >= Line1.CalcYPosValue(ᝤᙂ(i)) And _
                                    YPix <= Line1.CalcYPosValue(ᝤᙂ(i)) + YScale _
                                    Then
                    ᣝ = i
                    ᣙ = True
                    ᣝ = i
                    មᙂ(i).Shape.Pen.Visible = True
                    មᙂ(i).Shape.Pen.Color = Color.Black
                    មᙂ(i).Shape.Pen.Visible = True
                    មᙂ(i).Shape.Transparent = False
                    ' Stopping at the first hit keeps at most one text selected; ᣝ names it for
                    ' the Delete key.
                    Exit For


                End If
            End If
        Next

        Exit Sub
L0:

    End Sub

End Class
