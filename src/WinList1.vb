Public Class WinList1

    ' Window > More Windows > List shows this modelessly: the open child windows of MDIForm1 by caption,
    ' the active one selected. OK (or a double-click) brings the chosen window to the front.
    Private Windows1 As New List(Of Form)

    Private Sub WinList1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows1.Clear()
        ListBox1.Items.Clear()
        For Each ChildForm As Form In MDIForm1.MdiChildren
            Windows1.Add(ChildForm)
            ListBox1.Items.Add(ChildForm.Text)
            If ChildForm Is MDIForm1.ActiveMdiChild Then ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
        If ListBox1.SelectedIndex >= 0 Then Windows1(ListBox1.SelectedIndex).Activate()
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        OK_Button.PerformClick()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
