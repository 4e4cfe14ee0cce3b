' The options dialog of Plot > XY Multi-Line Plot: one line (MultiBar1 off) or all three series, the axis
' limits (MinXT1, MaxXT1, MinYT1, MaxYT1) or automatic scaling (AutoPlotScale), a line plot (LinePlot), the
' title (Title11) and for each series its legend title (Series1..3Title) and its sheet columns
' (XSeries1..3Col, YSeries1..3Col). OK opens the multi-line window of the active sheet.
Public Class XYMultiOpt

    Private Sub XYMultiOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MultiLineCheckBox.Checked = MultiBar1
        AutoScaleCheckBox.Checked = AutoPlotScale
        MinXTextBox.Text = MinXT1
        MaxXTextBox.Text = MaxXT1
        MinYTextBox.Text = MinYT1
        MaxYTextBox.Text = MaxYT1
        ' The limits start at the range of the series' data on the active sheet, as in BubbleOpt:
        ' ReadGridMultiLIne gives series 1's (min > max when it reads no row), DataB the other columns.
        ReadGridMultiLIne()
        For i = 1 To Num
            For Each xy In {({XSeries2Col, YSeries2Col}), ({XSeries3Col, YSeries3Col})}
                If xy(0) > 0 And xy(1) > 0 Then
                    GlobXMin = Math.Min(GlobXMin, Val(DataB(xy(0), i))) : GlobXMax = Math.Max(GlobXMax, Val(DataB(xy(0), i)))
                    GlobYMin = Math.Min(GlobYMin, Val(DataB(xy(1), i))) : GlobYMax = Math.Max(GlobYMax, Val(DataB(xy(1), i)))
                End If
            Next
        Next
        OfferDataRange(MinXTextBox, MaxXTextBox, MinYTextBox, MaxYTextBox)
        LinePlotCheckBox.Checked = LinePlot
        TitleTextBox.Text = Title11
        Series1TextBox.Text = Series1Title
        Series2TextBox.Text = Series2Title
        Series3TextBox.Text = Series3Title
        X1TextBox.Text = XSeries1Col
        Y1TextBox.Text = YSeries1Col
        X2TextBox.Text = XSeries2Col
        Y2TextBox.Text = YSeries2Col
        X3TextBox.Text = XSeries3Col
        Y3TextBox.Text = YSeries3Col
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        MultiBar1 = MultiLineCheckBox.Checked
        AutoPlotScale = AutoScaleCheckBox.Checked
        MinXT1 = Val(MinXTextBox.Text)
        MaxXT1 = Val(MaxXTextBox.Text)
        MinYT1 = Val(MinYTextBox.Text)
        MaxYT1 = Val(MaxYTextBox.Text)
        LinePlot = LinePlotCheckBox.Checked
        Title11 = TitleTextBox.Text
        Series1Title = Series1TextBox.Text
        Series2Title = Series2TextBox.Text
        Series3Title = Series3TextBox.Text
        XSeries1Col = Val(X1TextBox.Text)
        YSeries1Col = Val(Y1TextBox.Text)
        XSeries2Col = Val(X2TextBox.Text)
        YSeries2Col = Val(Y2TextBox.Text)
        XSeries3Col = Val(X3TextBox.Text)
        YSeries3Col = Val(Y3TextBox.Text)
        Me.Close()
        XYMultiLine.GenMultiLine("XY Multi-Line Plot")
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
