' The tick-count dialog of the graph windows (Edit > Number of Ticks...): the caller stages the current
' count in NumTicks1; OK writes the chosen count (1 or more, callers divide the axis range by it) back to
' NumTicks1, Cancel sets CancelSelect = -1 and leaves NumTicks1.
Public Class SetTicks1

    Private Sub SetTicks1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        NumericUpDown1.Value = Math.Max(NumericUpDown1.Minimum, Math.Min(NumericUpDown1.Maximum, CDec(NumTicks1)))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        NumTicks1 = CInt(NumericUpDown1.Value)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        CancelSelect = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
