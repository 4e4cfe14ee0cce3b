Public Class PassW1

    Private OkPressed As Boolean

    ' The Deactivate item shows this modally and reads Cancel1 afterwards: -1 means cancelled, which is
    ' also what closing the window any other way than OK leaves.
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        OkPressed = True
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub PassW1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cancel1 = If(OkPressed, 0, -1)
        OkPressed = False
    End Sub
End Class
