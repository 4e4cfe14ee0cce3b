Public Class Expired1
        Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
            Close()
            Module1.SelectExit = 0
        End Sub

        Private Sub Expired1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' SelectExit is 1 while this form is open; OK resets it to 0.
            SelectExit = 1
            ' Mono paints TextBox2 over the expiry text that lies on it; this keeps the text in front.
            TextBox1.BringToFront()
        End Sub
    End Class
