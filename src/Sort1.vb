Public Class Sort1

    ' GenSort1 sorts the active sheet's rows ascending by SortCol and puts them on a new sheet.
    Private Sub Sort1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SortCol > 0 Then SortUpDown.Value = SortCol
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SortCol = SortUpDown.Value
        Me.Close()
        GenSort1()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
