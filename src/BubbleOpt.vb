' The options dialog of Plot > Bubble Chart: the axis limits (MinXT1, MaxXT1, MinYT1, MaxYT1; offered as the
' data range of the active sheet) or automatic scaling (AutoPlotScale), bubble sizes scaled to the largest
' (GlobNormBubble), bubble labels (GlobBubbleLabels) and a line through the points (LinePlot). OK opens the
' bubble chart of the active sheet.
Public Class BubbleOpt

    Private Sub BubbleOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AutoScaleCheckBox.Checked = AutoPlotScale
        MinXTextBox.Text = MinXT1
        MaxXTextBox.Text = MaxXT1
        MinYTextBox.Text = MinYT1
        MaxYTextBox.Text = MaxYT1
        ' The limits start at the X and Y range of the active sheet's data (ReadGrid leaves min > max
        ' when it reads no row).
        ReadGrid()
        If GlobXMin <= GlobXMax Then
            MinXTextBox.Text = GlobXMin
            MaxXTextBox.Text = GlobXMax
            MinYTextBox.Text = GlobYMin
            MaxYTextBox.Text = GlobYMax
        End If
        NormBubbleCheckBox.Checked = GlobNormBubble
        LabelsCheckBox.Checked = GlobBubbleLabels
        LinePlotCheckBox.Checked = LinePlot
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        AutoPlotScale = AutoScaleCheckBox.Checked
        MinXT1 = Val(MinXTextBox.Text)
        MaxXT1 = Val(MaxXTextBox.Text)
        MinYT1 = Val(MinYTextBox.Text)
        MaxYT1 = Val(MaxYTextBox.Text)
        GlobNormBubble = NormBubbleCheckBox.Checked
        GlobBubbleLabels = LabelsCheckBox.Checked
        LinePlot = LinePlotCheckBox.Checked
        Me.Close()
        BubbleGraph1.GenBubble("Bubble")
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
