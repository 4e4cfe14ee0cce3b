' Plot > Pie Chart options: the title (Title11) and the slice labels on or off (DisplayLabels1). OK reads the
' active sheet with ReadGridPie (the percentages in XCol, the names in NameCol) while it is still the active
' child and opens a PieGraph1 window on it as GenNew opens a sheet. Cancel only closes it.
Public Class PieOpt

    Private Sub PieOpt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        TextBox1.Text = Title11
        CheckBox1.Checked = CBool(DisplayLabels1)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Main Is Nothing Then Exit Sub
        Title11 = TextBox1.Text
        DisplayLabels1 = CheckBox1.Checked
        Module1.GraphType = "Pie Chart"
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGridPie()
        Arraycount12 = Arraycount12 + 1
        ReDim Preserve PieChart(Arraycount12)
        PieChart(Arraycount12) = New PieGraph1
        PieChart(Arraycount12).MdiParent = MDIForm1
        Me.Close()
        PieChart(Arraycount12).Show()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
