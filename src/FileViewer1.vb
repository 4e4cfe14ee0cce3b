Public Class FileViewer1

    ' Edit > View Text File shows this modelessly and asks for a file at once; Open picks another.
    ' The text is shown read-only.
    Private Sub FileViewer1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Open_Button_Click(Open_Button, EventArgs.Empty)
    End Sub

    Private Sub Open_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Open_Button.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Text Files (*.txt,*.dat,*.csv,*.plt)|*.txt;*.dat;*.csv;*.plt|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ViewFile(OpenFileDialog1.FileName)
        End If
    End Sub

    Friend Sub ViewFile(ByVal Filename As String)
        TextBox1.Text = IO.File.ReadAllText(Filename)
        TextBox1.Select(0, 0)
        Me.Text = "View Text File - " & Filename
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
