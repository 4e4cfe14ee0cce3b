' The options dialog of Plot > XY Plot: one X/Y series (MultiBar1 off) from the sheet columns XCol and YCol,
' drawn by the multi-line window as GraphType "XY Plot" (its series 1, XSeries1Col/YSeries1Col), with the
' axis limits (MinXT1, MaxXT1, MinYT1, MaxYT1) or automatic scaling (AutoPlotScale), a line plot (LinePlot),
' the title (Title11) and the series title (Series1Title). OK opens the window of the active sheet.
Public Class XYOpt

    Private Sub XYOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AutoScaleCheckBox.Checked = AutoPlotScale
        MinXTextBox.Text = MinXT1
        MaxXTextBox.Text = MaxXT1
        MinYTextBox.Text = MinYT1
        MaxYTextBox.Text = MaxYT1
        ' The limits start at the X and Y range of the active sheet's data, as in BubbleOpt.
        ReadGrid()
        OfferDataRange(MinXTextBox, MaxXTextBox, MinYTextBox, MaxYTextBox)
        LinePlotCheckBox.Checked = LinePlot
        TitleTextBox.Text = Title11
        Series1TextBox.Text = Series1Title
        XTextBox.Text = XCol
        YTextBox.Text = YCol
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        MultiBar1 = False
        AutoPlotScale = AutoScaleCheckBox.Checked
        MinXT1 = Val(MinXTextBox.Text)
        MaxXT1 = Val(MaxXTextBox.Text)
        MinYT1 = Val(MinYTextBox.Text)
        MaxYT1 = Val(MaxYTextBox.Text)
        LinePlot = LinePlotCheckBox.Checked
        Title11 = TitleTextBox.Text
        Series1Title = Series1TextBox.Text
        XCol = Val(XTextBox.Text)
        YCol = Val(YTextBox.Text)
        XSeries1Col = XCol
        YSeries1Col = YCol
        Me.Close()
        XYMultiLine.GenMultiLine("XY Plot")
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
