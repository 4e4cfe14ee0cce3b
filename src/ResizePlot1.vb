' The chart-size dialog of the graph windows (Chart Size... / Resize...): the caller stages the chart's
' size in centimetres in Xplotsize/Yplotsize; OK writes the chosen width and height (cm) and the auto-size
' choice (Autosizemap1), Cancel sets Cancel1 = -1 and leaves them.
Public Class ResizePlot1

    Private Sub ResizePlot1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        TextBox1.Text = Format(Xplotsize, "0.00")
        TextBox2.Text = Format(Yplotsize, "0.00")
        CheckBox1.Checked = Autosizemap1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A size that is not a positive number keeps the old one.
        If Val(TextBox1.Text) > 0 Then Xplotsize = Val(TextBox1.Text)
        If Val(TextBox2.Text) > 0 Then Yplotsize = Val(TextBox2.Text)
        Autosizemap1 = CheckBox1.Checked
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Cancel1 = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
