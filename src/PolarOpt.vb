' Plot > Polar Chart options: the chart title. OK reads the active sheet with ReadGridPolar while it is
' still the active child, sets what PolarGraph1 reads (GraphType, Thisname, Arraycount11 / ArrayCount2,
' Title11) and opens a PolarGraph1 window as GenNew opens a sheet. Cancel only closes it.
Public Class PolarOpt

    Private Sub PolarOpt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        TextBox1.Text = Title11
        TextBox1.SelectAll()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Main Is Nothing Then Exit Sub
        Title11 = TextBox1.Text
        Module1.GraphType = "PolarBar Chart"
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGridPolar()
        Arraycount11 = Arraycount11 + 1
        ArrayCount2 = Arraycount11
        ReDim Preserve PolarChart(Arraycount11)
        PolarChart(Arraycount11) = New PolarGraph1
        PolarChart(Arraycount11).MdiParent = MDIForm1
        PolarChart(Arraycount11).Show()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
