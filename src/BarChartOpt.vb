' The bar chart options (Plot > Bar Chart): the bar columns and series titles, single or multiple
' bars, the value-axis scale and range, and the title. OK reads the active sheet with ReadGridbar
' and opens a new BarGraph window on it; Cancel leaves the options as they were.
Public Class BarChartOpt

    Private Sub BarChartOpt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        TextBox1.Text = Title11
        NumericUpDown1.Value = Math.Max(0, Math.Min(100, CInt(XColBar)))
        NumericUpDown2.Value = Math.Max(0, Math.Min(100, CInt(YColBar)))
        NumericUpDown3.Value = Math.Max(0, Math.Min(100, CInt(ZColBar)))
        TextBox2.Text = Series1Title
        TextBox3.Text = Series2Title
        TextBox4.Text = Series3Title
        CheckBox1.Checked = MultiBar1
        CheckBox2.Checked = AutoPlotScale
        CheckBox3.Checked = (GraphType = "BarLogLinear")
        CheckBox4.Checked = LinePlot
        ' The range is preset from the values of the three bar columns on the active sheet (the
        ' reader's Min1 to Min3), or from the last range when the sheet holds none.
        ReadGridbar()
        Bars = Enumerable.Range(1, Math.Max(0, CInt(Num))).SelectMany(Function(i) {Min1(i), Min2(i), Min3(i)}).ToArray()
        ShowRange()
        ShowScale()
    End Sub

    Private Bars As Single() = {}

    ' A bar's base is zero, so the range starts there (or at the lowest value below it); on the log
    ' axis it starts at the lowest value above zero.
    Private Sub ShowRange() Handles CheckBox3.CheckedChanged
        If Bars.Length = 0 Then
            TextBox5.Text = CStr(MinYT1)
            TextBox6.Text = CStr(MaxYT1)
        Else
            TextBox5.Text = CStr(If(CheckBox3.Checked, Bars.Where(Function(v) v > 0).DefaultIfEmpty(MinYT1).Min(), Math.Min(0, Bars.Min())))
            TextBox6.Text = CStr(Bars.Max())
        End If
    End Sub

    ' The range is used only when the scale is not automatic.
    Private Sub ShowScale()
        TextBox5.Enabled = Not CheckBox2.Checked
        TextBox6.Enabled = Not CheckBox2.Checked
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ShowScale()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Title11 = TextBox1.Text
        XColBar = CSng(NumericUpDown1.Value)
        YColBar = CSng(NumericUpDown2.Value)
        ZColBar = CSng(NumericUpDown3.Value)
        Series1Title = TextBox2.Text
        Series2Title = TextBox3.Text
        Series3Title = TextBox4.Text
        MultiBar1 = CheckBox1.Checked
        AutoPlotScale = CheckBox2.Checked
        MinYT1 = Val(TextBox5.Text)
        MaxYT1 = Val(TextBox6.Text)
        LinePlot = CheckBox4.Checked
        If CheckBox3.Checked Then
            GraphType = "BarLogLinear"
        Else
            GraphType = "Bar Chart"
        End If

        ' The reader takes the grid of the active child window, so it runs while the sheet is still
        ' the active child, before the chart window opens. The window takes its caption from the
        ' sheet's.
        ReadGridbar()
        If MDIForm1.ActiveMdiChild IsNot Nothing Then Thisname = MDIForm1.ActiveMdiChild.Text

        ArrayCount8 = ArrayCount8 + 1
        ReDim Preserve BarPLot(ArrayCount8)
        BarPLot(ArrayCount8) = New BarGraph
        BarPLot(ArrayCount8).MdiParent = MDIForm1
        Me.Close()
        BarPLot(ArrayCount8).Show()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
