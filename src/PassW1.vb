Public Class PassW1

    ' The Deactivate item shows this modally and reads Cancel1 afterwards: -1 means cancelled.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Cancel1 = 0
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Cancel1 = -1
        Me.Close()
    End Sub
End Class
