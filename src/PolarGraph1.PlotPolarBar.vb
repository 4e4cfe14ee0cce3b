' Sets up and fills a polar bar chart on a form, and handles the chart's mouse, key and menu
' events. InitXY applies the 3D or 2D view, axis title fonts, pointer size and axis visibility,
' then calls PlotTitle. PlotPolarBar rebuilds the series from DisplayValues2 and DisplayValues,
' with one point per row. The point index is shared by the mark and legend label handlers and by
' the grid row highlight. Text boxes rely on TextBox1, UndoTextStore, UndoTextXX and UndoTextYY:
' CheckObject1 selects a box, Delete hides the selected box, and Redo1 brings back the last line
' or box named by PointsToUndo1.
Imports System.Drawing

Partial Public Class PolarGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the point that sg_RowColChange last colored red; on the next row change its color
    ''' is restored from ColorTable.
    ''' </summary>
    Private myTable As Integer
    Private ColorTable() As Color
    ''' <summary>
    ''' Number of points PlotPolarBar adds, read from index 0 of DisplayValues2 and DisplayValues.
    ''' </summary>
    Private myNumberofRows As Long
    ''' <summary>
    ''' Label text for each point index, used for both series marks and legend entries.
    ''' </summary>
    Private FirstClassLabeLInfo() As String
    Private NumberTextBoxes As Integer
    Private DrawLine3Number As Integer
    Private VoorGrNumb() As Boolean
    Private DrawLineNumb As Boolean
    Private NumbTextBox As Boolean
    ''' <summary>
    ''' Index into TextBox1 of the box chosen by CheckObject1; the Delete key acts on this box.
    ''' </summary>
    Private ActiveTextBox As Integer
    Private DisplayValues2() As Double
    Private DisplayValues() As Double
    ''' <summary>
    ''' Grid limits that become the vertical axis range when DChartOk is False.
    ''' </summary>
    Private YMaxGrid1 As Single
    Private YMinGrid1 As Single
    ''' <summary>
    ''' When True, PlotPolarBar leaves every axis to scale itself instead of using the grid limits.
    ''' </summary>
    Private DChartOk As Boolean
    ''' <summary>
    ''' A quarter of this value, rounded, becomes the pointer width and height in InitXY.
    ''' </summary>
    Private XScreenSampleSize1 As Single
    Private YAxisMax1 As Single
    Private YAxisMin1 As Single
    Private OutlineData2 As Boolean
    ''' <summary>
    ''' Undo stack with entries "UndoLine" or "UndoText", filled from index 1 and grown with ReDim
    ''' Preserve as NumberofUndo rises.
    ''' </summary>
    Private PointUndo1() As String
    Private NumberofUndo As Integer
    Private PointsToUndo1 As String
    Private XPos() As Single
    Private YPos() As Single
    Private OutlineData1 As Short
    ''' <summary>
    ''' Set by TChart1_ClickSeries so that TChart1_Click does not hide the callout on the same
    ''' click.
    ''' </summary>
    Private CallOutClick As Boolean
    Private TextBox1() As Steema.TeeChart.Tools.RectangleTool
    Private LabelBox1() As Steema.TeeChart.Tools.RectangleTool
    Private CalloutAnnot As Steema.TeeChart.Tools.Annotation
    Private PointAttrib1 As Steema.TeeChart.Tools.Annotation

    Public Sub InitXY()

        ' Any runtime error jumps to nef and ends the sub, so later settings and the PlotTitle
        ' call are skipped.
        On Error GoTo nef

        DrawLine1.EnableDraw = False

        ' LabelBox1 must hold elements 1 to 20; a shorter array raises an error, which ends the
        ' setup early through nef.
        For index = 1 To 20
            LabelBox1(index).Active = False
        Next


        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()

        ' The menu check decides the mode: checked gives a non-orthogonal 3D view with walls and
        ' rotation, unchecked gives a flat view with walls, rotation and tool 5 turned off.
        If DChartToolStripMenuItem.Checked = True Then
            PolarBar1.Chart.Aspect.View3D = True
            PolarBar1.Chart.Walls.Visible = True

            PolarBar1.Chart.Aspect.Orthogonal = False
            PolarBar1.Chart.Aspect.Chart3DPercent = 100

            PolarBar1.Chart.Aspect.View3D = True

            Rotate1.Active = True
            DChartToolStripMenuItem.Checked = True
        Else

            PolarBar1.Chart.Aspect.View3D = False
            PolarBar1.Chart.Walls.Visible = False
            PolarBar1.Chart.Tools.Item(5).Active = False
            DChartToolStripMenuItem.Checked = False
            Rotate1.Active = False

        End If

        PolarBar1.RotationAngle = 90
        PolarBar1.Circled = True

        PolarBar1.Chart.Panel.Color = Color.White
        PolarBar1.Chart.Panel.Brush.Color = Color.White

        PolarBar1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        PolarBar1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        PolarBar1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        PolarBar1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        PolarBar1.Chart.Axes.Bottom.Title.Font.Size = CInt(AxesTFontSize1)
        PolarBar1.Chart.Axes.Right.Title.Font.Size = CInt(AxesTFontSize1)
        PolarBar1.Chart.Axes.Left.Title.Font.Size = CInt(AxesTFontSize1)
        PolarBar1.Chart.Axes.Top.Title.Font.Size = CInt(AxesTFontSize1)

        PolarBar1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        PolarBar1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        PolarBar1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        PolarBar1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        PolarBar1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        PolarBar1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        PolarBar1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        PolarBar1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        PolarBar1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        PolarBar1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        PolarBar1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        PolarBar1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        PolarBar1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        PolarBar1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        PolarBar1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        PolarBar1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        PolarBar1.Chart.Axes.Bottom.Title.Font.Color = AxesTFontColor
        PolarBar1.Chart.Axes.Right.Title.Font.Color = AxesTFontColor
        PolarBar1.Chart.Axes.Left.Title.Font.Color = AxesTFontColor
        PolarBar1.Chart.Axes.Top.Title.Font.Color = AxesTFontColor

        PolarBar1.Chart.Axes.Bottom.Title.AutoSize = True
        PolarBar1.Chart.Axes.Right.Title.AutoSize = True
        PolarBar1.Chart.Axes.Left.Title.AutoSize = True
        PolarBar1.Chart.Axes.Top.Title.AutoSize = True

        Dim pointer1 As Integer

        ' Worked example: XScreenSampleSize1 = 42 gives 10.5, which CShort rounds to the even
        ' value 10. Values above 131071 overflow CShort and raise an error.
        pointer1 = CShort(XScreenSampleSize1 / 4.0F)
        PolarBar1.Pointer.HorizSize = pointer1
        PolarBar1.Pointer.VertSize = pointer1

        PolarBar1.Pointer.Visible = True
        ' With OutlineData2 True the pointers are filled. Otherwise only the pointer outline
        ' shows.
        If OutlineData2 = True Then
            PolarBar1.Pointer.Brush.Visible = True
        Else
            PolarBar1.Pointer.Brush.Visible = False
            PolarBar1.Pointer.Brush.ForegroundColor = Color.Black

        End If

        PolarBar1.Chart.Axes.Left.Ticks.Length = 7
        PolarBar1.Chart.Axes.Right.Ticks.Length = 7
        PolarBar1.Chart.Axes.Bottom.Ticks.Length = 7
        PolarBar1.Chart.Axes.Top.Ticks.Length = 7


        PolarBar1.Chart.Axes.Left.Ticks.Width = 1
        PolarBar1.Chart.Axes.Right.Ticks.Width = 1
        PolarBar1.Chart.Axes.Bottom.Ticks.Width = 1
        PolarBar1.Chart.Axes.Top.Ticks.Width = 1
        PolarBar1.Pen.Width = CInt(BordSize1)

        ' Options > Axes Visible sets PlotType2.
        Select Case PlotType2
            ' 1 shows the top axis, 2 hides all four axes, and 3 or any other value leaves axis
            ' visibility unchanged.
            Case Is = 1
                PolarBar1.Chart.Axes.Top.Visible = True
            Case Is = 2
                PolarBar1.Chart.Axes.Right.Visible = False
                PolarBar1.Chart.Axes.Bottom.Visible = False
                PolarBar1.Chart.Axes.Left.Visible = False
                PolarBar1.Chart.Axes.Top.Visible = False

            Case Is = 3

        End Select
        PolarBar1.Visible = True

        PlotTitle()

nef:
    End Sub


    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        ' Adds half the magnitude of TopVal, so RightVal = 100 with TopVal = -30 gives 115.
        Xcoord = RightVal + Math.Abs(TopVal / 2.0F)
    End Sub


    Public Sub PlotPolarBar()


        Dim index As Long
        Dim XVal1 As Double


        ' When DChartOk is False, the axis limits are taken from the grid limits before they are
        ' applied below.
        If DChartOk = False Then
            YAxisMin1 = YMinGrid1
            YAxisMax1 = YMaxGrid1

        End If


        PolarBar1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        PolarBar1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        PolarBar1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        PolarBar1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        If DChartOk = False Then
            ' When DChartOk is False, the vertical axis is fixed to the grid limits (lowest, then
            ' highest). When it is True, all axes scale themselves.
            PolarBar1.GetVertAxis.SetMinMax(YAxisMin1, YAxisMax1)
            PolarBar1.Chart.Axes.Top.Labels.RoundFirstLabel = True
        ElseIf DChartOk = True Then
            PolarBar1.Chart.Axes.Bottom.AutomaticMaximum = True
            PolarBar1.Chart.Axes.Right.AutomaticMaximum = True
            PolarBar1.Chart.Axes.Left.AutomaticMaximum = True
            PolarBar1.Chart.Axes.Top.AutomaticMaximum = True
            PolarBar1.Chart.Axes.Right.AutomaticMinimum = True
            PolarBar1.Chart.Axes.Bottom.AutomaticMinimum = True
            PolarBar1.Chart.Axes.Left.AutomaticMinimum = True
            PolarBar1.Chart.Axes.Top.AutomaticMinimum = True

        End If
        PolarBar1.Chart.Axes.Bottom.MaximumOffset = 0
        PolarBar1.Chart.Axes.Bottom.MinimumOffset = 0
        PolarBar1.Chart.Axes.Top.MaximumOffset = 0
        PolarBar1.Chart.Axes.Top.MinimumOffset = 0

        PolarBar1.Chart.Axes.Left.MaximumOffset = 0
        PolarBar1.Chart.Axes.Left.MinimumOffset = 0
        PolarBar1.Chart.Axes.Right.MaximumOffset = 0
        PolarBar1.Chart.Axes.Right.MinimumOffset = 0

        ' The series is emptied first, so repeated calls replace the points rather than append to
        ' them.
        PolarBar1.Clear()

        ' Unordered value lists keep points in insertion order, so point i stays row i for the
        ' labels and the grid highlight.
        PolarBar1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        PolarBar1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        ' Each point keeps the color passed to Add, which sg_RowColChange later changes per point.
        PolarBar1.ColorEach = True


        ' With myNumberofRows at 0 or below, the loop body does not run and the series stays
        ' empty.
        For index = 0 To myNumberofRows - 1

            ' The sign of the first value is reversed before it is added, so 30 is plotted as -30.
            XVal1 = -DisplayValues2(index)

            PolarBar1.Add(XVal1, DisplayValues(index), ᡊ(index), ᠮ(index))

        Next index

        PolarBar1.Circled = True


    End Sub


    Private Sub DChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InitXY()
        ResizePlots1()


    End Sub
    Public Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)

        Dim chartWidth As Integer = TChart1.Width
        ' Maps a range that starts at -10 and spans 120 units linearly onto the chart width. For
        ' example, width 600 and XUser1 = 50 give (50 + 10) * 5 = 300.
        XPix1 = CSng((XUser1 - -10.0F) * (chartWidth / 120.0))


    End Sub
    Public Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Integer)
        ' Drawing first brings the axis positions up to date before CalcXPosValue uses them. The
        ' result is then made non-negative.
        TChart1.Draw()
        XPix1 = PolarBar1.Chart.Axes.Bottom.CalcXPosValue(XUser1)
        XPix1 = Math.Abs(XPix1)
    End Sub

    Public Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)

        Dim chartHeight As Integer = TChart1.Height

        ' Scales by height divided by the axis maximum, not by the axis range. For example,
        ' minimum 0, maximum 100, height 400 and YUser1 = 25 give 100.
        YPix1 = CSng((YUser1 - PolarBar1.Chart.Axes.Left.Minimum) * (chartHeight / PolarBar1.Chart.Axes.Left.Maximum))


    End Sub

    Public Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Integer)
        ' Draws first so CalcYPosValue works from current axis positions. The pixel value is then
        ' made non-negative.
        TChart1.Draw()
        YPix1 = PolarBar1.Chart.Axes.Left.CalcYPosValue(YUser1)
        YPix1 = Math.Abs(YPix1)

    End Sub


    Public Sub ConvertX(ByRef XCoord1 As Single)
        Dim XWidthPix As Single
        Dim YHeightPix As Single
        Dim XPixel As Single

        XWidthPix = TChart1.Width
        YHeightPix = TChart1.Height

        ' Scales from a 535-unit reference width: 267.5 on a 600-pixel chart gives 300, and CInt
        ' rounds the result.
        XPixel = (XCoord1 / 535.0F) * XWidthPix
        XCoord1 = CInt(XPixel)

    End Sub
    Public Sub ConvertY(ByRef YCoord1 As Single, ByVal THeight1 As Single)
        Dim YHeightPix As Single
        Dim YPixel As Single
        Dim YTWidth As Single
        Dim XTHeight As Single
        Dim XWidthPix As Single

        XWidthPix = TChart1.Width
        YHeightPix = TChart1.Bounds.Height
        YTWidth = YCoord1 / 96.0F
        XTHeight = YHeightPix / 96.0F
        ' Only this product sets the result: the value is scaled from 535 units to the chart's
        ' bounds height. For example, 107 with a height of 500 gives 100.
        YPixel = YCoord1 * (YHeightPix / 535.0F)
        YCoord1 = CInt(YPixel)


    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()

    End Sub
    Public Sub Redo1()
        ' Which object comes back depends on PointsToUndo1. For a line, the counter rises first
        ' and the line at the zero-based index DrawLine3Number - 1 is made visible again.
        If PointsToUndo1 = "UndoLine" Then
            NumberofUndo = NumberofUndo + 1
            DrawLine3Number = DrawLine3Number + 1
            DrawLine1.Lines.Item(DrawLine3Number - 1).Pen.Visible = True
            ReDim Preserve PointUndo1(NumberofUndo)
            PointUndo1(NumberofUndo) = "UndoLine"
        End If

        ' For a text box, NumberTextBoxes rises and the box at that one-based index is
        ' reactivated. The undo entry is then pushed back onto PointUndo1.
        If PointsToUndo1 = "UndoText" Then
            NumberTextBoxes = NumberTextBoxes + 1
            NumberofUndo = NumberofUndo + 1
            TextBox1(NumberTextBoxes).Active = True
            ReDim Preserve PointUndo1(NumberofUndo)
            PointUndo1(NumberofUndo) = "UndoText"
        End If

        ' The menu item is turned off, so only one redo is possible until it is enabled again
        ' elsewhere.
        ToolStripMenuItem11.Enabled = False

    End Sub

    Public Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)

    End Sub
    Public Sub InitAnnotCallout()


        ' The callout is created inactive with its arrow hidden, is placed in pixel units at the
        ' chart's top-left, and is only shown once a point is clicked.
        CalloutAnnot = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)
        CalloutAnnot.PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        CalloutAnnot.AllowEdit = False
        CalloutAnnot.AutoSize = True
        CalloutAnnot.Shape.Color = Color.White
        CalloutAnnot.Shape.Pen.Color = Color.Black
        CalloutAnnot.Shape.Transparent = False
        CalloutAnnot.Shape.Font.Color = Color.Black
        CalloutAnnot.Shape.Font.Name = "MS SansSerif"
        CalloutAnnot.Shape.Font.Size = 8
        CalloutAnnot.Shape.Font.Bold = False
        CalloutAnnot.Shape.Font.Italic = False
        CalloutAnnot.Shape.Font.Underline = False
        CalloutAnnot.Shape.CustomPosition = True
        CalloutAnnot.Callout.Visible = True
        CalloutAnnot.Callout.Arrow.Visible = True
        CalloutAnnot.Callout.Arrow.Color = Color.Black
        CalloutAnnot.Callout.Visible = False


        CalloutAnnot.Active = False
        CalloutAnnot.Left = TChart1.Left
        CalloutAnnot.Top = TChart1.Top
        ' ᝏ writes the clicked point's data into this callout.
        ᙥᙂ = CalloutAnnot


    End Sub
    Sub PolarBar1__GetSeriesMark(ByVal series As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs)

        ' When NoLabels is True, the library's default mark text is kept.
        If NoLabels = True Then Exit Sub

        ' The point index selects the label; an index past the end of FirstClassLabeLInfo raises
        ' an error here.
        If e.ValueIndex <= myNumberofRows Then
            e.MarkText = FirstClassLabeLInfo(e.ValueIndex)

        End If

    End Sub
    Private Sub TChart1_GetCursor(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TChart1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TChart1_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TChart1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim KeyValue1 As Integer = e.KeyValue
    End Sub


    Private Sub sg_RowColChange(ByVal sender As System.Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs)
        Dim myRow As Long
        On Error GoTo EndofSub594654
        ' The previously highlighted point gets its stored color back before the new point is
        ' colored red.
        PolarBar1.Item(myTable).Color = ColorTable(myTable)
        ' Grid rows count from 1, so grid row 3 maps to point index 2. An index out of range jumps
        ' to the label, which still resets the cursor.
        myRow = e.Row - 1

        PolarBar1.Item(CInt(myRow)).Color = Color.Red
        myTable = CInt(myRow)


EndofSub594654:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub DChartToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        ' The callout is hidden and the check toggled before InitXY, because InitXY reads the
        ' check to choose between the 3D and 2D view.
        CalloutAnnot.Active = False


        If DChartToolStripMenuItem.Checked = True Then

            DChartToolStripMenuItem.Checked = False

        Else
            DChartToolStripMenuItem.Checked = True

        End If
        InitXY()
        ResizePlots1()

    End Sub
    Private Sub DrawLine2_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select

    End Sub
    Private Sub TChart1_AfterDraw(ByVal sender As Object, ByVal g As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw
    End Sub

    Private Sub TChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Click
        On Error GoTo nerr99
        ' The callout is hidden only on a click that did not hit a point. The flag is then cleared
        ' for the next click.
        If CallOutClick = False Then CalloutAnnot.Active = False

        CallOutClick = False

        PointAttrib1.Active = False

        PolarBar1.Circled = True

nerr99:
    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As Object, ByVal series As Steema.TeeChart.Styles.Series, ByVal valueIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries
        On Error GoTo nerr990
        ' The flag is set before ResetCursor, which receives the point index and the mouse pixel
        ' position.
        CallOutClick = True
        ResetCursor(valueIndex, e.X, e.Y)

nerr990:
    End Sub
    Private Sub TChart1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.DoubleClick

    End Sub

    Private Sub TChart1_GetLegendText(ByVal sender As Object, ByVal e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText
        On Error GoTo nerr9902
        ' The legend entry index picks the label. On error the library's default text stays.
        e.Text = FirstClassLabeLInfo(e.Index)
nerr9902:
    End Sub

    Private Sub TChart1_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown

        On Error GoTo nerr7

        Select Case e.KeyCode

            Case Keys.Delete     ' Delete Line

                ' DrawLineNumb marks that a drawn line is selected. The selection is deleted, undo
                ' is disabled and the remaining objects are compacted.
                If DrawLineNumb = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    DrawLineNumb = False
                End If

                If NumbTextBox = True Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    ' A text box is removed by hiding its border, making it transparent and
                    ' clearing UndoTextStore. The tool itself stays in TextBox1.
                    TextBox1(ActiveTextBox).Shape.Pen.Visible = True
                    TextBox1(ActiveTextBox).Shape.Pen.Color = Color.Black
                    TextBox1(ActiveTextBox).Shape.Pen.Visible = False
                    TextBox1(ActiveTextBox).Shape.Transparent = True
                    NumbTextBox = False
                    UndoTextStore(ActiveTextBox) = False
                    CompactObjects()
                    NumbTextBox = False

                End If

        End Select

nerr7:

    End Sub
    ''' <summary>
    ''' XPix and YPix are mouse pixel positions, compared with box corners converted from axis units
    ''' by CalcXPosValue and CalcYPosValue.
    ''' </summary>
    Public Sub CheckObject1(ByVal XPix As Object, ByVal YPix As Object)
        Dim YText As Single
        Dim XText As Single
        Dim index As Integer

        On Error GoTo EndofSub4598

        ' All boxes lose their highlight first, so at most one box is shown as selected after the
        ' search. TextBox1, UndoTextXX, UndoTextYY and UndoTextStore are indexed from 1 to
        ' VarTextCount, as PolarGraph1_MouseDown fills them.
        For index = 1 To VarTextCount
            TextBox1(index).Shape.Pen.Visible = True
            TextBox1(index).Shape.Pen.Color = Color.Black
            TextBox1(index).Shape.Pen.Visible = False
            TextBox1(index).Shape.Transparent = True
            NumbTextBox = False
        Next
        For index = 1 To VarTextCount
            ' Width and Height are added to the converted corner as pixel sizes to form the hit
            ' rectangle.
            XText = TextBox1(index).Width
            YText = TextBox1(index).Height

            ' Boxes removed with Delete have UndoTextStore cleared, so they can no longer be picked
            ' here.
            If UndoTextStore(index) = True Then
                ' A box is hit only when the point lies inside its pixel rectangle, whose top-left
                ' corner comes from UndoTextXX/UndoTextYY in axis units and whose size comes from the box's
                ' Width and Height. Only the first match is selected.
                If (XPix >= PolarBar1.CalcXPosValue(UndoTextXX(index))) And (XPix <= PolarBar1.CalcXPosValue(UndoTextXX(index)) + XText) And (YPix >= PolarBar1.CalcYPosValue(UndoTextYY(index))) And (YPix <= PolarBar1.CalcYPosValue(UndoTextYY(index)) + YText) Then
                    ActiveTextBox = index
                    NumbTextBox = True
                    ActiveTextBox = index
                    TextBox1(index).Shape.Pen.Visible = True
                    TextBox1(index).Shape.Pen.Color = Color.Black
                    TextBox1(index).Shape.Pen.Visible = True
                    TextBox1(index).Shape.Transparent = False
                    Exit For
                End If

            End If
        Next
EndofSub4598:

    End Sub


End Class
