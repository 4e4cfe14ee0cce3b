' Issue 8: Plot > Bubble Chart and Plot > Log Plot open a BubbleGraph1 on the active sheet (through BubbleOpt
' and LogOpt), and its Curve Fit fits the plotted points.
Public Class BubbleGraphTests

    ' A sheet with Sample #, Name, Symbol, Color, X, Y, Size in columns 1 to 7 and the column map set to it.
    Private Shared Sub SheetOf(ParamArray xyz As Double()())
        ' Every column global the bubble reader uses is set, so values left by an earlier test do
        ' not carry over.
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4 : XCol = 5 : YCol = 6 : ZCol = 7 : Z2Col = 0
        ' With automatic symbols and colours off, each bubble takes symbol 2 and colour 3 from its
        ' row.
        AutoSymbol = False : AutoColor = False
        Dim rows As New List(Of String())
        rows.Add({"Sample #", "Name", "Symbol", "Color", "X", "Y", "Size"})
        For i = 0 To xyz.Length - 1
            ' Each triple becomes X, Y and Size. For example, {1, 10, 2} gives the row S1, Rock,
            ' 2, 3, 1, 10, 2.
            rows.Add({"S" & (i + 1), "Rock", "2", "3", CStr(xyz(i)(0)), CStr(xyz(i)(1)), CStr(xyz(i)(2))})
        Next
        NewSheet(rows.ToArray())
    End Sub

    ' Plot > Bubble Chart, then BubbleOpt's OK with automatic scaling and unscaled sizes.
    Private Shared Function BubbleChart() As BubbleGraph1
        ' Arraycount10 counts the bubble windows opened so far, so recording it first identifies
        ' the new one.
        Dim before = Arraycount10
        ' ToolStripMenuItem24 is Plot > Bubble Chart; it leaves BubbleOpt up for the test to fill.
        Mdi().ToolStripMenuItem24.PerformClick()
        Pump()
        Dim opt = My.MyProject.Forms.BubbleOpt
        opt.AutoScaleCheckBox.Checked = True
        ' Normalising is off, so bubble radii must equal the Size column exactly.
        opt.NormBubbleCheckBox.Checked = False
        opt.LinePlotCheckBox.Checked = False
        opt.OK_Button.PerformClick()
        Pump()
        ' Exactly one new window must have been added by OK.
        Assert.Equal(before + 1, Arraycount10)
        ' BubblePlot is indexed by that count, so the new window sits at the new count.
        Return BubblePlot(Arraycount10)
    End Function

    <Fact>
    Public Sub BubbleChartDrawsOneBubblePerRowAtItsValuesWithItsSize()
        SheetOf({1, 10, 2}, {4, 20, 3}, {6, 15, 5})
        Dim g = BubbleChart()
        Assert.Same(Mdi(), g.MdiParent)
        Assert.Equal(3, g.Bubble1.Count)
        Assert.Equal(New Double() {1, 4, 6}, Enumerable.Range(0, 3).Select(Function(i) g.Bubble1.XValues(i)))
        Assert.Equal(New Double() {10, 20, 15}, Enumerable.Range(0, 3).Select(Function(i) g.Bubble1.YValues(i)))
        ' Sizes 2, 3, 5 come through unscaled as radii.
        Assert.Equal(New Double() {2, 3, 5}, g.Bubble1.RadiusValues)
        Assert.False(g.Bubble1.Chart.Axes.Bottom.Logarithmic)
        ' The toolbar label shows how many points were plotted.
        Assert.Equal("3", g.PointsToolStripLabel3.Text)
    End Sub

    <Fact>
    Public Sub DiagramColourCancelKeepsTheColour()
        SheetOf({1, 10, 2}, {4, 20, 3})
        Dim g = BubbleChart()
        TestSupport.DiagramColourCancelKeepsTheColour(g.DiagramColorToolStripMenuItem, g.ColorDialog1)
    End Sub

    ' Options > Chart Size... opens on the chart's own size, so OK unchanged keeps it.
    <Fact>
    Public Sub ChartSizeOkUnchangedKeepsTheChartSize()
        SheetOf({1, 10, 2}, {4, 20, 3})
        Dim g = BubbleChart()
        ' The size is taken before the dialog runs so it can be compared after OK.
        Dim w = g.TChart1.Width, h = g.TChart1.Height
        Autosizemap1 = False
        Dim t As New Timer With {.Interval = 100}
        ' The timer presses OK once ResizePlot1 is visible and stops itself first, so it fires
        ' only once while the menu item waits.
        AddHandler t.Tick, Sub() If My.MyProject.Forms.ResizePlot1.Visible Then t.Stop() : My.MyProject.Forms.ResizePlot1.OK_Button.PerformClick()
        t.Start()
        g.ToolStripMenuItem19.PerformClick()
        ' A one-pixel margin allows for rounding when the size passes through centimetres.
        Assert.InRange(g.TChart1.Width, w - 1, w + 1) : Assert.InRange(g.TChart1.Height, h - 1, h + 1)
    End Sub

    <Fact>
    Public Sub BubbleOptOffersTheDataRangeAndFixedLimitsKeepOnlyThePointsInside()
        SheetOf({1, 10, 2}, {4, 20, 3}, {6, 15, 5})
        Mdi().ToolStripMenuItem24.PerformClick()
        Pump()
        Dim opt = My.MyProject.Forms.BubbleOpt
        ' The offered limits are the data's extremes: X from 1 to 6, Y from 10 to 20.
        Assert.Equal({"1", "6", "10", "20"}, {opt.MinXTextBox.Text, opt.MaxXTextBox.Text, opt.MinYTextBox.Text, opt.MaxYTextBox.Text})
        opt.AutoScaleCheckBox.Checked = False
        ' Fixed X limits of 0 to 5 leave out the point at X = 6.
        opt.MinXTextBox.Text = "0" : opt.MaxXTextBox.Text = "5" : opt.MinYTextBox.Text = "0" : opt.MaxYTextBox.Text = "50"
        opt.OK_Button.PerformClick()
        Pump()
        Dim g = BubblePlot(Arraycount10)
        ' Only the rows with X = 1 and 4 remain, in sheet order.
        Assert.Equal(New Double() {1, 4}, Enumerable.Range(0, g.Bubble1.Count).Select(Function(i) g.Bubble1.XValues(i)))
        Assert.Equal(0.0, g.Bubble1.Chart.Axes.Bottom.Minimum) : Assert.Equal(5.0, g.Bubble1.Chart.Axes.Bottom.Maximum)
        Assert.Equal(50.0, g.Bubble1.Chart.Axes.Left.Maximum)
    End Sub

    <Fact>
    Public Sub LogLogPlotHasLogarithmicAxesWithPointsAtTheirValues()
        SheetOf({2, 3, 0}, {10, 20, 0}, {50, 80, 0})
        Mdi().LogPlotToolStripMenuItem.PerformClick()
        Pump()
        Dim opt = My.MyProject.Forms.LogOpt
        opt.LogLogRadioButton.Checked = True
        ' Each axis is fixed to 1 to 100, two decades, which contain every point (2..50, 3..80).
        opt.MinXTextBox.Text = "1" : opt.MaxXTextBox.Text = "100" : opt.MinYTextBox.Text = "1" : opt.MaxYTextBox.Text = "100"
        opt.OK_Button.PerformClick()
        Pump()
        Dim g = BubblePlot(Arraycount10)
        Dim ax = g.Bubble1.Chart.Axes
        Assert.True(ax.Bottom.Logarithmic)
        Assert.True(ax.Left.Logarithmic)
        Assert.Equal(1.0, ax.Bottom.Minimum) : Assert.Equal(100.0, ax.Bottom.Maximum)
        Assert.Equal(1.0, ax.Left.Minimum) : Assert.Equal(100.0, ax.Left.Maximum)
        Assert.Equal(New Double() {2, 10, 50}, Enumerable.Range(0, 3).Select(Function(i) g.Bubble1.XValues(i)))
        Assert.Equal(New Double() {3, 20, 80}, Enumerable.Range(0, 3).Select(Function(i) g.Bubble1.YValues(i)))
        ' A decade takes the same length on a logarithmic axis: 1 to 10 as 10 to 100.
        Dim p1 = g.Bubble1.CalcXPosValue(1), p10 = g.Bubble1.CalcXPosValue(10), p100 = g.Bubble1.CalcXPosValue(100)
        ' Pixel positions of 1, 10 and 100 must give two decades of equal length within two
        ' pixels.
        Assert.InRange(Math.Abs((p10 - p1) - (p100 - p10)), 0, 2)
        ' The whole span must be more than 20 pixels, so equal lengths cannot come from a
        ' collapsed axis.
        Assert.True(p100 - p1 > 20)
    End Sub

    <Fact>
    Public Sub DeleteKeyRemovesTheSelectedDrawnLine()
        SheetOf({1, 10, 2}, {4, 20, 3})
        Dim g = BubbleChart()
        DeleteKeyRemovesTheSelectedLine(g.TChart1, g.DrawLine1, g.ToolStripButton5, g.ToolStripButton9)
    End Sub

    <Fact>
    Public Sub CurveFitOfDegreeOneGivesTheLineThroughPointsOfALine()
        ' The points lie on y = 2x + 1: (1,3), (2,5), (3,7), (4,9).
        SheetOf({1, 3, 1}, {2, 5, 1}, {3, 7, 1}, {4, 9, 1})
        Dim g = BubbleChart()
        MDEG = 1          ' what CurveFit's OK writes
        ' Cancel1 is cleared as a confirmed dialog would leave it.
        Cancel1 = 0
        g.CurveFit2()
        ' A degree-one fit must give intercept 1 and slope 2, checked to six decimal places.
        Assert.Equal(1.0, COEF(1), 6)
        Assert.Equal(2.0, COEF(2), 6)
        Assert.Equal(1, MDEG)
        ' The fit is drawn with DrawLine6, which then holds three lines and is active.
        Assert.Equal(3, g.DrawLine6.Lines.Count)
        Assert.True(g.DrawLine6.Active)
    End Sub
End Class
