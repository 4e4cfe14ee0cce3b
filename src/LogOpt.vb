' The options dialog of Plot > Log Plot: log-log or log-linear (Y logarithmic), the axis ranges (MinXTLog1,
' MaxXTLog1, MinYTLog1, MaxYTLog1) and the number of decades (Cycles1) the logarithmic axes span: a change
' of Cycles sets their maximum to the minimum times 10 ^ Cycles. OK opens the plot of the active sheet.
Public Class LogOpt

    Private Sub LogOpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CyclesUpDown.Value = Math.Max(CyclesUpDown.Minimum, Math.Min(CyclesUpDown.Maximum, CDec(Cycles1)))
        MinXTextBox.Text = MinXTLog1
        MaxXTextBox.Text = MaxXTLog1
        MinYTextBox.Text = MinYTLog1
        MaxYTextBox.Text = MaxYTLog1
    End Sub

    Private Sub CyclesUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CyclesUpDown.ValueChanged
        MaxYTextBox.Text = Val(MinYTextBox.Text) * 10 ^ CyclesUpDown.Value
        If LogLogRadioButton.Checked Then MaxXTextBox.Text = Val(MinXTextBox.Text) * 10 ^ CyclesUpDown.Value
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        MinXTLog1 = Val(MinXTextBox.Text)
        MaxXTLog1 = Val(MaxXTextBox.Text)
        MinYTLog1 = Val(MinYTextBox.Text)
        MaxYTLog1 = Val(MaxYTextBox.Text)
        Cycles1 = CyclesUpDown.Value
        Me.Close()
        If LogLogRadioButton.Checked Then
            BubbleGraph1.GenBubble("LogLog")
        Else
            BubbleGraph1.GenBubble("LogLinear")
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
