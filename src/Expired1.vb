Public Class Expired1
        Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
            Close()
            Module1.SelectExit = 0
        End Sub

        Private Sub Expired1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' SelectExit is 1 while this form is open; OK resets it to 0.
            SelectExit = 1
        End Sub
    End Class
