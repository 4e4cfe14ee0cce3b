' The polar chart window (PolarGraph1): Plot > Polar Chart through PolarOpt, the template path, a
' point's data callout through a chart click, and Undo Draw after a drawn line.
Public Class PolarGraphTests

    ' Sheet columns 5 (XCol) and 6 (YCol) hold each row's value (the radius) and its angle.
    Private Shared Function OpenPolar(title As String) As PolarGraph1
        Mdi().Init1()
        AutoColor = False
        NewSheet({New String() {"Sample", "Name", "Symbol", "Color", "Value", "Angle"},
                  New String() {"s1", "n1", "1", "2", "10", "30"},
                  New String() {"s2", "n2", "1", "3", "20", "150"},
                  New String() {"s3", "n3", "1", "4", "30", "270"}})
        ' ToolStripMenuItem6 opens PolarOpt, where the title is typed and OK clicked. Pump lets
        ' the new window appear before the window at index Arraycount11 of PolarChart is returned.
        Mdi().ToolStripMenuItem6.PerformClick()
        Dim opt = My.MyProject.Forms.PolarOpt
        opt.TextBox1.Text = title
        opt.OK_Button.PerformClick()
        Pump()
        Return PolarChart(Arraycount11)
    End Function

    <Fact>
    Public Sub PolarChartPlotsEachRowAtItsAngleAndRadiusInItsColour()
        Dim pg = OpenPolar("Rose")
        Assert.Same(Mdi(), pg.MdiParent)
        Assert.StartsWith("PolarBar (" & Arraycount11 & ")-", pg.Text)
        Assert.Equal("Rose", pg.TChart1.Header.Text)
        Assert.Equal("3", pg.PointsToolStripLabel3.Text)
        Assert.Equal(3, pg.PolarBar1.Count)
        ' Each angle is stored negated and each radius as given. For example, row 2 (value 20,
        ' angle 150) becomes point 1 with X -150 and Y 20, in colour code 3.
        Dim angle = {30, 150, 270}, radius = {10, 20, 30}, code = {2, 3, 4}
        For i = 0 To 2
            Assert.Equal(-angle(i), pg.PolarBar1.XValues(i))
            Assert.Equal(radius(i), pg.PolarBar1.YValues(i))
            Assert.Equal(ColorTranslator.FromOle(CInt(ColSet1(code(i)))).ToArgb(), pg.PolarBar1.Item(i).Color.ToArgb())
        Next
        ' The vertical axis tops out at the largest value, 30, rather than a rounded-up figure.
        Assert.Equal(30.0, pg.PolarBar1.GetVertAxis.Maximum)
    End Sub

    ' A Cancel in PolarOpt leaves no cancel behind: the next Set Title in a graph window (OK, then its font
    ' dialog) changes the title.
    <Fact>
    Public Sub SetTitleAfterPolarOptCancelChangesTheTitle()
        ' The cancelled PolarOpt comes just before a full open, so any cancel state it left would
        ' show up when Set Title runs later.
        Mdi().ToolStripMenuItem6.PerformClick()
        My.MyProject.Forms.PolarOpt.Cancel_Button.PerformClick()
        Dim pg = OpenPolar("Rose")
        Answer(Sub() pg.SetTitleToolStripMenuItem.PerformClick(),
               Sub(f)
                   Dim st = TryCast(f, SetTitle)
                   ' Answer hands over each form that opens. Forms other than SetTitle, such as
                   ' the font dialog that follows, get OK so the new title is applied.
                   If st Is Nothing Then f.DialogResult = DialogResult.OK : Return
                   st.TextBox1.Text = "Title after cancel"
                   st.OK_Button.PerformClick()
               End Sub)
        Assert.Equal("Title after cancel", pg.TChart1.Header.Text)
    End Sub

    ' Cancelling the font dialog of Change Fonts keeps the text font the window had.
    <Fact>
    Public Sub ChangeFontsCancelKeepsTheTextFont()
        Dim pg = OpenPolar("Rose")
        ' TextFont is private, so reflection sets and reads it. FontDialog1 holds Courier New, so
        ' a cancel that applied the dialog's font anyway would change "Arial".
        Dim textFont = GetType(PolarGraph1).GetField("TextFont", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        textFont.SetValue(pg, "Arial")
        pg.FontDialog1.Font = New Font("Courier New", 20)
        Answer(Sub() pg.FontsToolStripMenuItem.PerformClick(), Sub(f) f.DialogResult = DialogResult.Cancel)
        Assert.Equal("Arial", textFont.GetValue(pg))
    End Sub

    <Fact>
    Public Sub OpenTemplateJoinsTheTernaryPointsOfEachLine()
        Dim file = IO.Path.GetTempFileName()
        ' Each line holds two points as top, left, right. X is right + top / 2 and Y is top, so
        ' 20,30,50 maps to (60, 20) and 60,20,20 maps to (50, 60).
        IO.File.WriteAllLines(file, {"20,30,50,60,20,20", "0,50,50,100,0,0"})
        ' PlotTemplate places template lines only in a window whose GraphType is "Ternary".
        Dim was = Module1.GraphType
        Module1.GraphType = "Ternary"
        Num = 0
        Dim pg As New PolarGraph1 With {.MdiParent = Mdi()}
        pg.Show()
        Pump()
        ' GraphType goes back to its old value only after the window has been built and shown.
        Module1.GraphType = was
        ' Answers the file dialog (Mono's own form): the file name, then Open; closes any error message.
        Dim t As New Timer With {.Interval = 200}
        ' The timer ticks on the UI thread while the modal file dialog runs. Each tick closes a
        ' message box, or fills the dialog's editable combo box with the path and clicks Open,
        ' handling one form per tick.
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name = "MessageBoxForm" Then f.Close() : Exit For
                                   If f.GetType().Name <> "DialogForm" Then Continue For
                                   Dim all = AllControls(f)
                                   all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                   all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                   Exit For
                               Next
                           End Sub
        t.Start()
        ' The click handler is private, so it is invoked by reflection. It returns once the dialog
        ' has closed, and then the timer is stopped.
        GetType(PolarGraph1).GetMethod("OpenTemplateToolStripMenuItem_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pg, {Nothing, EventArgs.Empty})
        t.Stop()
        Dim lines = pg.DrawLine6.Lines
        Assert.Equal(2, lines.Count)
        ' (top 20, left 30, right 50) to (top 60, left 20, right 20); then the base centre to the apex.
        Assert.Equal({60.0, 20.0, 50.0, 60.0}, {lines(0).StartPos.X, lines(0).StartPos.Y, lines(0).EndPos.X, lines(0).EndPos.Y})
        Assert.Equal({50.0, 0.0, 50.0, 100.0}, {lines(1).StartPos.X, lines(1).StartPos.Y, lines(1).EndPos.X, lines(1).EndPos.Y})
        IO.File.Delete(file)
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first, putting each control before its descendants. SheetTests
    ''' uses it to find controls inside the file dialog.
    ''' </summary>
    Friend Shared Function AllControls(c As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each k As Control In c.Controls
            all.Add(k)
            all.AddRange(AllControls(k))
        Next
        Return all
    End Function

    <Fact>
    Public Sub ClickOnAPointShowsItsDataCalloutWhenDataInformationDisplayIsOn()
        Dim pg = OpenPolar("Callout")
        pg.ToolStripMenuItem10.PerformClick()
        ' CalcXPos(1) and CalcYPos(1) give the pixel position of the second point (value 20, angle
        ' 150), so the mouse-down lands on it.
        Dim x = pg.PolarBar1.CalcXPos(1), y = pg.PolarBar1.CalcYPos(1)
        Mouse(pg.TChart1, "OnMouseDown", x, y)
        Dim tools = pg.TChart1.Tools
        ' Single fails unless exactly one active annotation begins "Point: 2", which is point
        ' index 1 counted from one.
        Dim callout = Enumerable.Range(0, tools.Count).Select(Function(i) tools(i)).OfType(Of Steema.TeeChart.Tools.Annotation)().
            Single(Function(a) a.Active AndAlso (a.Text & "").StartsWith("Point: 2"))
        Assert.Contains("Value: 20.000 150.000", callout.Text)
        Assert.Contains("Sample: s2", callout.Text)
        Assert.Equal(x, callout.Callout.XPosition)
    End Sub

    <Fact>
    Public Sub UndoDrawRemovesTheLineJustDrawn()
        Dim pg = OpenPolar("Undo")
        pg.ToolStripButton5.PerformClick()
        ' ToolStripButton5 starts line drawing. A down, move, up sequence from (50, 50) to (150,
        ' 120) must produce exactly one line.
        Mouse(pg.TChart1, "OnMouseDown", 50, 50) : Mouse(pg.TChart1, "OnMouseMove", 150, 120) : Mouse(pg.TChart1, "OnMouseUp", 150, 120)
        Assert.Equal(1, pg.DrawLine1.Lines.Count)
        Assert.True(pg.UndoDrawToolStripMenuItem.Enabled)
        pg.UndoDrawToolStripMenuItem.PerformClick()
        Assert.Equal(0, pg.DrawLine1.Lines.Count)
        ' With the only drawn line removed, Undo Draw is disabled again.
        Assert.False(pg.UndoDrawToolStripMenuItem.Enabled)
    End Sub

End Class
