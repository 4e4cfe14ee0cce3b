' Issue 11: Plot > Ternary/Diamond Plot (TernaryOpt, into a BubbleGraph1 window), Plot > Pie Chart (PieOpt,
' PieGraph1) and Plot > Vector Plot (VectorGraph1), each from the menu to the window on the active sheet.
Public Class PlotTests

    ' A sheet of Sample #, Name, Symbol, Color and the given value columns (from column 5), the column map
    ' on columns 5 to 8 and the colour and symbol taken from the sheet.
    Private Shared Sub SheetOf(titles As String(), ParamArray values As Double()())
        SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4 : XCol = 5 : YCol = 6 : ZCol = 7 : Z2Col = 8
        AutoSymbol = False : AutoColor = False
        Dim rows As New List(Of String())
        rows.Add({"Sample #", "Name", "Symbol", "Color"}.Concat(titles).ToArray())
        For i = 0 To values.Length - 1
            rows.Add({"S" & (i + 1), "Row" & (i + 1), "2", CStr(i + 2)}.Concat(values(i).Select(Function(v) CStr(v))).ToArray())
        Next
        NewSheet(rows.ToArray())
    End Sub

    ' Plot > Ternary/Diamond Plot, then TernaryOpt's OK with the given diagram.
    Private Shared Function TernaryPlot(diagram As String) As BubbleGraph1
        Mdi().TernaryDiamondPlotToolStripMenuItem.PerformClick()
        Pump()
        Dim opt = My.MyProject.Forms.TernaryOpt
        opt.ComboBox1.SelectedItem = diagram
        opt.OK_Button.PerformClick()
        Pump()
        Return CType(Mdi().ActiveMdiChild, BubbleGraph1)
    End Function

    Private Shared Function Points(g As BubbleGraph1) As Double()()
        Return Enumerable.Range(0, g.Bubble1.Count).Select(Function(i) New Double() {Math.Round(g.Bubble1.XValues(i), 4), Math.Round(g.Bubble1.YValues(i), 4)}).ToArray()
    End Function

    ' Top 50, Left 25, Right 25 lies halfway up the triangle's axis; 1, 1, 3 becomes 20, 20, 60 %:
    ' height 20, X = Right + 20 / 2.
    <Fact>
    Public Sub TernaryPlotPlacesEachRowsPercentagesInsideTheTriangle()
        SheetOf({"Top", "Left", "Right"}, {50, 25, 25}, {1, 1, 3})
        Dim g = TernaryPlot("Ternary")
        Assert.Same(TernPlot1(ArrayCount9), g)
        Assert.Same(Mdi(), g.MdiParent)
        Assert.StartsWith("Ternary Plot (" & ArrayCount9 & ")-", g.Text)
        Assert.Equal({New Double() {50, 50}, New Double() {70, 20}}, Points(g))
        ' The outline: Left (0, 0) to Top (50, 100) to Right (100, 0) and back.
        Dim ends = Enumerable.Range(0, g.DrawLine5.Lines.Count).Select(Function(i) g.DrawLine5.Lines(i).EndPos).Select(Function(p) p.X & "," & p.Y)
        Assert.Equal({"50,100", "100,0", "0,0"}, ends)
        Assert.Equal(0.0, g.Bubble1.Chart.Axes.Left.Minimum) : Assert.Equal(100.0, g.Bubble1.Chart.Axes.Left.Maximum)
        g.Dispose()
    End Sub

    ' A row with no Top uses Bottom: it lies in the lower triangle (height -Bottom %).
    <Fact>
    Public Sub DiamondPlotPutsRowsWithBottomBelowTheMiddleLine()
        SheetOf({"Top", "Left", "Right", "Bottom"}, {35, 25, 40, 0}, {0, 60, 22, 18})
        Dim g = TernaryPlot("QAPF-Plutonic, IUGS")
        Assert.Same(QAPFPlot(ArrayCount13), g)
        Assert.Equal({New Double() {57.5, 35}, New Double() {31, -18}}, Points(g))
        Assert.Equal(5, g.DrawLine5.Lines.Count)
        Assert.Equal(-100.0, g.Bubble1.Chart.Axes.Left.Minimum)
        g.Dispose()
    End Sub

    ' Plot > Pie Chart, PieOpt's OK: 2, 3 and 5 are 20, 30 and 50 % of the pie, each in its row's colour.
    <Fact>
    Public Sub PieChartGivesEachRowASliceOfItsShare()
        SheetOf({"Percentage"}, {2}, {3}, {5})
        Mdi().ToolStripMenuItem13.PerformClick()
        Pump()
        Dim opt = My.MyProject.Forms.PieOpt
        opt.TextBox1.Text = "Minerals"
        opt.CheckBox1.Checked = True
        opt.OK_Button.PerformClick()
        Pump()
        Dim p = PieChart(Arraycount12)
        Assert.Same(Mdi(), p.MdiParent)
        Assert.Equal(3, p.NumSlices)
        Assert.Equal(New Single() {72, 108, 180}, p.Sweep.Skip(1))
        Assert.Equal({"Row1", "Row2", "Row3"}, p.SliceName.Skip(1))
        Assert.Equal(ColorTranslator.FromOle(CInt(ColSet1(4))).ToArgb(), p.SliceColor(3).ToArgb())
        p.Dispose()
    End Sub

    ' Plot > Vector Plot: (0, 0) at 90 degrees, 1 long ends at (0, 1); (1, 1) at 0 degrees, 2 long at (3, 1).
    <Fact>
    Public Sub VectorPlotDrawsEachRowAsAnArrowInItsDirectionAndLength()
        SheetOf({"X", "Y", "Direction", "Magnitude"}, {0, 0, 90, 1}, {1, 1, 0, 2})
        Mdi().ToolStripMenuItem21.PerformClick()
        Pump()
        Dim v = VectorPlot(Arraycount6)
        Assert.Same(Mdi(), v.MdiParent)
        Assert.Equal(2, v.NumVectors)
        Assert.Equal(New Single() {0, 1}, v.StartX.Skip(1))
        Assert.Equal(0, v.EndX(1), 5) : Assert.Equal(1, v.EndY(1), 5)
        Assert.Equal(3, v.EndX(2), 5) : Assert.Equal(1, v.EndY(2), 5)
        v.Dispose()
    End Sub
End Class
