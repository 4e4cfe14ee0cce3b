' The bar chart job (Plot > Bar Chart -> BarChartOpt -> BarGraph) and the shared graph dialogs
' (SetTitle, SetTicks1, ResizePlot1, SymbolDesc, SymbLeg1, Font2) as the graph windows use them.
Imports Xplotter

Public Class BarGraphTests

    ' The headings (the reader's column titles), then three samples; the bar columns are 5 to 7
    ' and the colour codes index ColSet1.
    Private Shared ReadOnly Sheet As String()() = {
        New String() {"Sample #", "Name", "Symbol", "Color", "Height", "Width", "Depth"},
        New String() {"S1", "Granite", "1", "2", "12.5", "3", "7"},
        New String() {"S2", "Basalt", "2", "3", "20", "4", "8"},
        New String() {"S3", "Gabbro", "3", "4", "7.25", "5", "9"}}

    ' Plot > Bar Chart on a new sheet, then OK in BarChartOpt with the bar columns 5 to 7.
    Private Shared Function OpenBarChart(ByVal multi As Boolean) As BarGraph
        ' Plot > Bar Chart and the resulting window both belong to the MDI parent, so it is
        ' fetched first.
        Dim mdi = TestSupport.Mdi()
        ' The Sheet rows go on a fresh sheet, which is active when the menu item reads its data.
        TestSupport.NewSheet(Sheet)
        ' The column globals match the Sheet layout, and automatic colours and symbols are off, so
        ' each bar takes its colour from the sheet's Color column. For example, S1's code "2"
        ' selects ColSet1(2).
        AutoColor = False : AutoSymbol = False : SampleCol = 1 : NameCol = 2 : SymbolCol = 3 : ColorCol = 4
        ' The dialog is reached through its default instance, the one this click brings up.
        mdi.ToolStripMenuItem19.PerformClick()
        Dim opt = My.MyProject.Forms.BarChartOpt
        ' These are the Height, Width and Depth columns in that order, which later become Bar1,
        ' Bar2 and Bar3.
        opt.NumericUpDown1.Value = 5 : opt.NumericUpDown2.Value = 6 : opt.NumericUpDown3.Value = 7
        ' Off, only the first bar column is charted into Bar1 and Bar2 stays empty. On, each of
        ' the three columns gets its own series.
        opt.CheckBox1.Checked = multi
        opt.CheckBox2.Checked = True
        opt.OK_Button.PerformClick()
        ' Pending messages are processed so the window opened by OK is the active child before it
        ' is read.
        TestSupport.Pump()
        ' If the active child is some other kind of form, CType throws an InvalidCastException. If
        ' no child is active, it returns Nothing.
        Return CType(mdi.ActiveMdiChild, BarGraph)
    End Function

    <Fact>
    Public Sub BarChart_OpensOneBarPerRowWithTheSheetsValuesLabelsAndColours()
        ' Each window is disposed at the end: Mono's finalizer fails on an undisposed ToolStripTextBox.
        Using bg = OpenBarChart(False)
            ' Only the fixed start of the caption is checked. What follows the parenthesis is not
            ' compared.
            Assert.StartsWith("BarGraph (", bg.Text)
            ' With one bar column, the three data rows give three points in Bar1, and the second
            ' series takes none.
            Assert.Equal(3, bg.Bar1.Count)
            Assert.Equal(0, bg.Bar2.Count)
            ' Options > Legends > Chart Legend lists the bars by their labels; the chart is drawn so
            ' the legend rows exist.
            bg.SampleToolStripMenuItem.PerformClick()
            ' The bitmap has the chart's own size and is discarded. Only the rendering pass
            ' matters.
            bg.TChart1.DrawToBitmap(New Bitmap(bg.TChart1.Width, bg.TChart1.Height), New Rectangle(0, 0, bg.TChart1.Width, bg.TChart1.Height))
            For i = 0 To 2
                ' Sheet(i + 1) skips the heading row, and index 4 is the Height column. For
                ' example, row S1's "12.5" passes through Val as 12.5 and must be Bar1.YValues(0).
                Assert.Equal(CDbl(Val(Sheet(i + 1)(4))), bg.Bar1.YValues(i))
                ' Index 1 is the Name column, so legend row 0 must read "Granite", then "Basalt"
                ' and "Gabbro".
                Assert.Equal(Sheet(i + 1)(1), bg.TChart1.Legend.Items(i).Text)
                ' The rows carry colour codes 2, 3 and 4, that is i + 2, so bar i must show
                ' ColSet1(i + 2) as an OLE colour. Comparing ToArgb leaves out the named/unnamed
                ' state that Color equality also compares.
                Assert.Equal(ColorTranslator.FromOle(CInt(ColSet1(i + 2))).ToArgb(), bg.Bar1(i).Color.ToArgb())
            Next
        End Using
    End Sub

    <Fact>
    Public Sub BarChart_MultiBarDrawsOneSeriesPerBarColumn()
        Using bg = OpenBarChart(True)
            ' The series follow the column order chosen in OpenBarChart: Height, Width, Depth.
            Dim series = {bg.Bar1, bg.Bar2, bg.Bar3}
            ' Each inner array is one sheet column read down the three rows. For example, Bar2
            ' gets Width 3, 4, 5.
            Dim values = {New Double() {12.5, 20, 7.25}, New Double() {3, 4, 5}, New Double() {7, 8, 9}}
            For s = 0 To 2
                ' Active shows each series is displayed, not only filled with values.
                Assert.True(series(s).Active)
                Assert.Equal(3, series(s).Count)
                For i = 0 To 2
                    Assert.Equal(values(s)(i), series(s).YValues(i))
                Next
            Next
        End Using
    End Sub

    ' Help > Demo Data (Bar Chart), Plot > Bar Chart with Multiple bars and OK on the offered range (automatic
    ' scaling off): every bar of the three series lies inside the value axis, from the base at zero.
    <Fact>
    Public Sub BarChartOpt_OkOnTheOfferedRangeShowsEveryDemoBar()
        Dim mdi = TestSupport.Mdi()
        ' The demo sheet replaces the test's own data, so the range BarChartOpt offers comes from
        ' that file.
        mdi.ToolStripMenuItem30.PerformClick()
        TestSupport.Pump()
        ' With automatic scaling off, the value axis keeps the range offered in the dialog, which
        ' is what this test examines.
        AutoPlotScale = False : GraphType = "Bar Chart"
        mdi.ToolStripMenuItem19.PerformClick()
        Dim opt = My.MyProject.Forms.BarChartOpt
        ' Only Multiple bars changes; the column numbers and range boxes stay as the dialog filled
        ' them.
        opt.CheckBox1.Checked = True
        opt.OK_Button.PerformClick()
        TestSupport.Pump()
        Using bg = CType(mdi.ActiveMdiChild, BarGraph)
            Dim ax = bg.TChart1.Axes.Left
            ' The bars start from a base of exactly zero, not from the smallest value.
            Assert.Equal(0.0, ax.Minimum)
            For Each s In {bg.Bar1, bg.Bar2, bg.Bar3}
                ' The bar demo file has six data rows, so each of the three series gets six
                ' points.
                Assert.Equal(6, s.Count)
                For i = 0 To 5
                    ' InRange is inclusive, so a bar exactly at the axis maximum still passes.
                    Assert.InRange(s.YValues(i), ax.Minimum, ax.Maximum)
                Next
            Next
        End Using
    End Sub

    ' Save Diagram As keeps the legend scroll bar off only while the export editor is open.
    <Fact>
    Public Sub SaveDiagramAs_TurnsTheLegendScrollBarBackOnWhenTheEditorCloses()
        Dim bg = OpenBarChart(False)
        ' The scroll bar is switched on first, so the test can tell whether Save Diagram As
        ' restores it.
        bg.LegendScrollBar1.Active = True
        ' The menu click runs while the form it opens is closed from the second action.
        Answer(Sub() bg.SaveDiagramAsToolStripMenuItem.PerformClick(), Sub(f) f.Close())
        ' After the editor closes, the scroll bar must be active again.
        Assert.True(bg.LegendScrollBar1.Active)
    End Sub

    <Fact>
    Public Sub BarChartOpt_CancelOpensNoWindowAndKeepsTheOptions()
        Dim mdi = TestSupport.Mdi()
        TestSupport.NewSheet(Sheet)
        ' Both globals are preset, so any write from the dialog would show in the asserts below.
        MultiBar1 = False : Title11 = "Kept"
        ' The child count is recorded to prove Cancel opens no chart window.
        Dim windows = mdi.MdiChildren.Length
        mdi.ToolStripMenuItem19.PerformClick()
        Dim opt = My.MyProject.Forms.BarChartOpt
        ' These two edits are exactly what Cancel must not carry back into MultiBar1 and Title11.
        opt.CheckBox1.Checked = True : opt.TextBox1.Text = "Changed"
        opt.Cancel_Button.PerformClick()
        TestSupport.Pump()
        Assert.False(MultiBar1)
        Assert.Equal("Kept", Title11)
        Assert.Equal(windows, mdi.MdiChildren.Length)
    End Sub

    <Fact>
    Public Sub SetTitle_OkWritesTitle11_CancelSetsCancelSelect()
        Title11 = "Old" : CancelSelect = 0
        ' Shown modelessly so the test can drive it. The text box starts from Title11.
        Dim d As New SetTitle : d.Show()
        Assert.Equal("Old", d.TextBox1.Text)
        d.TextBox1.Text = "New" : d.OK_Button.PerformClick()
        Assert.Equal("New", Title11) : Assert.Equal(0, CancelSelect)
        ' A fresh dialog is used for the Cancel half.
        d = New SetTitle : d.Show()
        d.TextBox1.Text = "Other" : d.Cancel_Button.PerformClick()
        Assert.Equal("New", Title11) : Assert.Equal(-1, CancelSelect)
        ' CancelSelect is shared state, so it is put back for later tests.
        CancelSelect = 0
    End Sub

    <Fact>
    Public Sub SetTicks1_OkWritesNumTicks1_CancelSetsCancelSelect()
        NumTicks1 = 5 : CancelSelect = 0
        Dim d As New SetTicks1 : d.Show()
        ' NumericUpDown.Value is Decimal, so a Decimal literal keeps Assert.Equal on one type.
        Assert.Equal(5D, d.NumericUpDown1.Value)
        d.NumericUpDown1.Value = 8 : d.OK_Button.PerformClick()
        Assert.Equal(8, NumTicks1) : Assert.Equal(0, CancelSelect)
        d = New SetTicks1 : d.Show()
        d.NumericUpDown1.Value = 2 : d.Cancel_Button.PerformClick()
        Assert.Equal(8, NumTicks1) : Assert.Equal(-1, CancelSelect)
        CancelSelect = 0
    End Sub

    <Fact>
    Public Sub ResizePlot1_OkWritesTheSizeInCm_CancelSetsCancel1()
        Xplotsize = 12.5 : Yplotsize = 8 : Autosizemap1 = False : Cancel1 = 0
        Dim d As New ResizePlot1 : d.Show()
        ' Val reads the box as a number, so a reformatting such as "12.50" still matches.
        Assert.Equal(12.5, Val(d.TextBox1.Text))
        d.TextBox1.Text = "20" : d.TextBox2.Text = "10.5" : d.CheckBox1.Checked = True : d.OK_Button.PerformClick()
        ' The ! suffix makes Single literals, compared against the stored sizes.
        Assert.Equal(20.0!, Xplotsize) : Assert.Equal(10.5!, Yplotsize) : Assert.True(Autosizemap1)
        Assert.Equal(0, Cancel1)
        d = New ResizePlot1 : d.Show()
        d.TextBox1.Text = "3" : d.Cancel_Button.PerformClick()
        Assert.Equal(20.0!, Xplotsize) : Assert.Equal(-1, Cancel1)
        ' Cancel1 is shared with other dialogs, so it is reset to 0.
        Cancel1 = 0
    End Sub

    <Fact>
    Public Sub SymbolDesc_OkWritesSolidAndSize_CancelKeepsThem()
        SymbolSolid = False : SymbSize1 = 6
        Dim d As New SymbolDesc : d.Show()
        d.CheckBox1.Checked = True : d.NumericUpDown1.Value = 12 : d.OK_Button.PerformClick()
        Assert.True(SymbolSolid) : Assert.Equal(12.0!, SymbSize1)
        d = New SymbolDesc : d.Show()
        d.CheckBox1.Checked = False : d.NumericUpDown1.Value = 3 : d.Cancel_Button.PerformClick()
        ' Cancel keeps the values written by the earlier OK. Unlike the other dialogs, no cancel
        ' flag is checked here.
        Assert.True(SymbolSolid) : Assert.Equal(12.0!, SymbSize1)
    End Sub

    <Fact>
    Public Sub Font2_OkWritesSymbolFontAndColour_CancelSetsCancel1()
        ' The symbol font and colour are preset, so OK has values to carry over.
        SelSymbol = "33" : NewSymbolFont = New Font("Arial", 12) : NewSymbolColor = Color.Black : Cancel1 = 0
        Dim d As New Font2 : d.Show()
        Assert.Equal("33", d.TextBox1.Text)
        d.TextBox1.Text = "*" : d.OK_Button.PerformClick()
        ' Only the presence of a font is checked after OK, not its face or size.
        Assert.Equal("*", SelSymbol) : Assert.Equal(0, Cancel1) : Assert.NotNull(NewSymbolFont)
        d = New Font2 : d.Show()
        d.TextBox1.Text = "#" : d.Cancel_Button.PerformClick()
        Assert.Equal("*", SelSymbol) : Assert.Equal(-1, Cancel1)
        Cancel1 = 0
    End Sub

    <Fact>
    Public Sub DeleteKeyRemovesTheSelectedDrawnLine()
        Using bg = OpenBarChart(False)
            ' The shared check receives the chart, its drawn-line tool and two toolbar buttons of
            ' this window.
            DeleteKeyRemovesTheSelectedLine(bg.TChart1, bg.DrawLine1, bg.ToolStripButton5, bg.ToolStripButton9)
        End Using
    End Sub

    <Fact>
    Public Sub SymbLeg1_TakesTheLegendTheGraphWrites()
        Using bg = OpenBarChart(False)
            bg.DisplaySymbols()
        End Using
        ' The legend text is read from the SymbLeg1 default instance, which keeps it after the
        ' chart window is disposed.
        Assert.Contains("Symbol Legend", My.MyProject.Forms.SymbLeg1.RichTextBoxPrintCtrl1.Text)
    End Sub
End Class
