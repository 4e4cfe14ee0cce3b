' Issue 10: Plot > XY Multi-Line Plot (XYMultiOpt) and Plot > XY Plot (XYOpt) open an XYMultiLine on the
' active sheet, each series drawn from its own columns; the window's open-file path reads a file into it.
' Each test disposes its window (Close would ask Yes/No): Mono's finalizers of live tool strips fail at exit.
Public Class XYMultiLineTests

    ' Sample #, Name, Symbol, Color, then the given numeric columns (sheet columns 5 on).
    Private Shared Sub SheetOf(titles As String(), ParamArray values As Double()())
        ' Sets the global column indexes so that sheet columns 1 to 4 are read as sample, name,
        ' symbol and colour, and the numeric columns start at sheet column 5; they are set on
        ' every call because the tests share these globals.
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        ' Both flags are global and cleared before each sheet is made, so the Symbol and Color
        ' cells ("2" and "3" on every row) are what the sheet carries.
        AutoSymbol = False : AutoColor = False
        Dim rows As New List(Of String())
        rows.Add({"Sample #", "Name", "Symbol", "Color"}.Concat(titles).ToArray())
        For i = 0 To values.Length - 1
            ' Row i is "S" & (i + 1), "Rock", "2", "3", then its values as text; for example {1,
            ' 10, 4, 20, 7, 30} becomes {"S1", "Rock", "2", "3", "1", "10", "4", "20", "7", "30"}.
            rows.Add({"S" & (i + 1), "Rock", "2", "3"}.Concat(values(i).Select(Function(v) CStr(v))).ToArray())
        Next
        NewSheet(rows.ToArray())
    End Sub

    ''' <summary>
    ''' Copies a series' x-values in point order into an array, so Assert.Equal compares whole
    ''' sequences; Ys does the same for the y-values.
    ''' </summary>
    Private Shared Function Xs(s As Steema.TeeChart.Styles.Series) As Double()
        Return Enumerable.Range(0, s.Count).Select(Function(i) s.XValues(i)).ToArray()
    End Function

    Private Shared Function Ys(s As Steema.TeeChart.Styles.Series) As Double()
        Return Enumerable.Range(0, s.Count).Select(Function(i) s.YValues(i)).ToArray()
    End Function

    ' Plot > XY Plot, then XYOpt's OK with columns 5/6 and the given limits (Nothing: automatic scaling).
    Private Shared Function XYPlot(Optional limits As String() = Nothing) As XYMultiLine
        ' Arraycount7 must grow by exactly one, so the window returned by XYMultiPlot(Arraycount7)
        ' is the one this OK created.
        Dim before = Arraycount7
        Mdi().XYPlotToolStripMenuItem.PerformClick()
        Pump()
        ' The menu click returns before OK is pressed, so the dialog is open without blocking and
        ' its default instance can be filled here.
        Dim opt = My.MyProject.Forms.XYOpt
        opt.XTextBox.Text = "5" : opt.YTextBox.Text = "6"
        opt.Series1TextBox.Text = "Basalts"
        ' The limits are read in the order min X, max X, min Y, max Y; for example {"0", "5", "0",
        ' "10"} sets X to 0..5 and Y to 0..10.
        opt.AutoScaleCheckBox.Checked = limits Is Nothing
        If limits IsNot Nothing Then
            opt.MinXTextBox.Text = limits(0) : opt.MaxXTextBox.Text = limits(1)
            opt.MinYTextBox.Text = limits(2) : opt.MaxYTextBox.Text = limits(3)
        End If
        opt.OK_Button.PerformClick()
        Pump()
        Assert.Equal(before + 1, Arraycount7)
        Return XYMultiPlot(Arraycount7)
    End Function

    <Fact>
    Public Sub MultiLinePlotDrawsThreeSeriesFromTheirColumnsWithTheirTitles()
        ' The six titles become sheet columns 5 to 10, so the pairs (5,6), (7,8) and (9,10) each
        ' hold one series.
        SheetOf({"X1", "Y1", "X2", "Y2", "X3", "Y3"},
                {1, 10, 4, 20, 7, 30}, {2, 11, 5, 21, 8, 31}, {3, 12.5, 6, 22, 9, 32})
        Dim before = Arraycount7
        Mdi().XYMultiLinePlotToolStripMenuItem.PerformClick()
        Pump()
        Dim opt = My.MyProject.Forms.XYMultiOpt
        ' Checked so that all three column pairs are plotted rather than only the first.
        opt.MultiLineCheckBox.Checked = True
        opt.AutoScaleCheckBox.Checked = True
        opt.TitleTextBox.Text = "Three lines"
        opt.Series1TextBox.Text = "Alpha" : opt.Series2TextBox.Text = "Beta" : opt.Series3TextBox.Text = "Gamma"
        opt.X1TextBox.Text = "5" : opt.Y1TextBox.Text = "6"
        opt.X2TextBox.Text = "7" : opt.Y2TextBox.Text = "8"
        opt.X3TextBox.Text = "9" : opt.Y3TextBox.Text = "10"
        opt.OK_Button.PerformClick()
        Pump()
        Assert.Equal(before + 1, Arraycount7)
        Dim g = XYMultiPlot(Arraycount7)
        Assert.Same(Mdi(), g.MdiParent)
        ' Columns 5/6 over the three rows give x 1, 2, 3 and y 10, 11, 12.5.
        Assert.Equal(New Double() {1, 2, 3}, Xs(g.Line1))
        Assert.Equal(New Double() {10, 11, 12.5}, Ys(g.Line1))
        Assert.Equal(New Double() {4, 5, 6}, Xs(g.Line2))
        Assert.Equal(New Double() {20, 21, 22}, Ys(g.Line2))
        Assert.Equal(New Double() {7, 8, 9}, Xs(g.Line3))
        Assert.Equal(New Double() {30, 31, 32}, Ys(g.Line3))
        Assert.Equal({"Alpha", "Beta", "Gamma"}, {g.Line1.Title, g.Line2.Title, g.Line3.Title})
        ' Redraws the chart so that the legend lists the series before its items are read.
        g.TChart1.Refresh()
        Dim legend = g.TChart1.Legend.Items
        Assert.Equal({"Alpha", "Beta", "Gamma"}, Enumerable.Range(0, legend.Count).Select(Function(i) legend.Item(i).Text))
        Assert.True(g.Line1.Active AndAlso g.Line2.Active AndAlso g.Line3.Active)
        Assert.Equal("Three lines", g.TChart1.Chart.Header.Text)
        g.Dispose()
    End Sub

    <Fact>
    Public Sub XYPlotDrawsOneSeriesFromColumnsFiveAndSix()
        SheetOf({"SiO2", "MgO"}, {48.5, 9}, {52, 7}, {60, 3})
        Dim g = XYPlot()
        Assert.Equal(New Double() {48.5, 52, 60}, Xs(g.Line1))
        Assert.Equal(New Double() {9, 7, 3}, Ys(g.Line1))
        ' XY Plot fills only Line1; the other two series stay inactive.
        Assert.False(g.Line2.Active OrElse g.Line3.Active)
        Assert.Equal("Basalts", g.Line1.Title)
        g.Dispose()
    End Sub

    <Fact>
    Public Sub DeleteKeyRemovesTheSelectedDrawnLine()
        SheetOf({"SiO2", "MgO"}, {48.5, 9}, {52, 7}, {60, 3})
        Dim g = XYPlot()
        ' ToolStripButton5 is passed as Line Draw and ToolStripButton9 as Cursor.
        DeleteKeyRemovesTheSelectedLine(g.TChart1, g.DrawLine1, g.ToolStripButton5, g.ToolStripButton9)
        g.Dispose()
    End Sub

    <Fact>
    Public Sub DiagramColourCancelKeepsTheColour()
        SheetOf({"SiO2", "MgO"}, {48.5, 9}, {52, 7})
        Dim g = XYPlot()
        TestSupport.DiagramColourCancelKeepsTheColour(g.DiagramColorToolStripMenuItem, g.ColorDialog1)
        g.Dispose()
    End Sub

    <Fact>
    Public Sub XYPlotWithFixedLimitsLeavesOutThePointsOutsideThemAndScalesTheAxesToThem()
        ' With X 0..5 and Y 0..10, (1,5) and (4,8) are inside, (9,5) is out on X and (3,50) is out
        ' on Y, so only x {1, 4} and y {5, 8} remain.
        SheetOf({"X", "Y"}, {1, 5}, {9, 5}, {3, 50}, {4, 8})
        Dim g = XYPlot({"0", "5", "0", "10"})
        Assert.Equal(New Double() {1, 4}, Xs(g.Line1))
        Assert.Equal(New Double() {5, 8}, Ys(g.Line1))
        Dim ax = g.TChart1.Axes
        Assert.Equal(0.0, ax.Bottom.Minimum) : Assert.Equal(5.0, ax.Bottom.Maximum)
        Assert.Equal(0.0, ax.Left.Minimum) : Assert.Equal(10.0, ax.Left.Maximum)
        g.Dispose()
    End Sub

    ' Help > Demo Data (XY) or (Multi-Line), then the Plot item and OK on the limits its dialog offers (automatic
    ' scaling off, as at a fresh start): every point of the sheet is plotted, inside the axis range.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub OkOnTheOfferedLimitsPlotsEveryDemoPointInsideTheAxes(multi As Boolean)
        ' A shared global, set so that the dialogs open with automatic scaling off whatever an
        ' earlier test left.
        AutoPlotScale = False
        If multi Then
            ' ToolStripMenuItem29 loads the multi-line demo data and ToolStripMenuItem23 loads the
            ' XY demo data.
            Mdi().ToolStripMenuItem29.PerformClick() : Pump()
            Mdi().XYMultiLinePlotToolStripMenuItem.PerformClick() : Pump()
            My.MyProject.Forms.XYMultiOpt.MultiLineCheckBox.Checked = True
            My.MyProject.Forms.XYMultiOpt.OK_Button.PerformClick()
        Else
            Mdi().ToolStripMenuItem23.PerformClick() : Pump()
            Mdi().XYPlotToolStripMenuItem.PerformClick() : Pump()
            My.MyProject.Forms.XYOpt.OK_Button.PerformClick()
        End If
        Pump()
        Dim g = XYMultiPlot(Arraycount7), ax = g.TChart1.Axes
        ' Checks all three series for the multi-line case, and only Line1 for XY; the demo sheets
        ' give 6 and 8 points per series.
        For Each s In {g.Line1, g.Line2, g.Line3}.Take(If(multi, 3, 1))
            Assert.Equal(If(multi, 6, 8), s.Count)
            For i = 0 To s.Count - 1
                Assert.InRange(s.XValues(i), ax.Bottom.Minimum, ax.Bottom.Maximum)
                Assert.InRange(s.YValues(i), ax.Left.Minimum, ax.Left.Maximum)
            Next
        Next
        g.Dispose()
    End Sub

    ' Options > Chart Size... opens on the chart's own size, so OK unchanged keeps it.
    <Fact>
    Public Sub ChartSizeOkUnchangedKeepsTheChartSize()
        SheetOf({"X", "Y"}, {1, 1}, {2, 2})
        Dim g = XYPlot()
        Dim w = g.TChart1.Width, h = g.TChart1.Height
        ' A shared global, set before the dialog opens so that the result does not depend on an
        ' earlier test.
        Autosizemap1 = False
        Dim t As New Timer With {.Interval = 100}
        ' PerformClick below blocks while ResizePlot1 is shown, so this timer polls every 100 ms
        ' and presses OK once the dialog is visible, stopping first so that it acts only once.
        AddHandler t.Tick, Sub() If My.MyProject.Forms.ResizePlot1.Visible Then t.Stop() : My.MyProject.Forms.ResizePlot1.OK_Button.PerformClick()
        t.Start()
        g.ToolStripMenuItem24.PerformClick()
        ' Allows a one-pixel difference either way in width and height.
        Assert.InRange(g.TChart1.Width, w - 1, w + 1) : Assert.InRange(g.TChart1.Height, h - 1, h + 1)
        g.Dispose()
    End Sub

    ' File > Add Multi-Line Data...: Open1 reads the file into a new sheet, then ReadGridMultiLIne and
    ' GetGraphCoords hand its columns to the window, which plots them again.
    <Fact>
    Public Sub OpenFilePathPlotsTheFileColumns()
        SheetOf({"X", "Y"}, {1, 1}, {2, 2})
        Dim g = XYPlot()
        Dim file = IO.Path.GetTempFileName()
        ' Tab-separated lines with a title row and three samples; X and Y fall in columns 5 and 6,
        ' as in SheetOf.
        IO.File.WriteAllLines(file, {"Sample #" & vbTab & "Name" & vbTab & "Symbol" & vbTab & "Color" & vbTab & "X" & vbTab & "Y",
                                     "A" & vbTab & "r" & vbTab & "1" & vbTab & "1" & vbTab & "3" & vbTab & "30",
                                     "B" & vbTab & "r" & vbTab & "1" & vbTab & "1" & vbTab & "6" & vbTab & "60",
                                     "C" & vbTab & "r" & vbTab & "1" & vbTab & "1" & vbTab & "9" & vbTab & "90"})
        Open1(file, vbTab, 0, 3)
        Pump()
        ReadGridMultiLIne()
        g.GetGraphCoords()
        g.GetPlotType()
        ' The file's values replace the sheet's earlier 1, 2 points, so Line1 now shows the file
        ' columns.
        Assert.Equal(New Double() {3, 6, 9}, Xs(g.Line1))
        Assert.Equal(New Double() {30, 60, 90}, Ys(g.Line1))
        IO.File.Delete(file)
        g.Dispose()
    End Sub

End Class
