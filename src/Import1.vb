Public Class Import1

    ' File > Import Text File shows this modelessly. OK sets the same globals as the recent-file
    ' items and opens the file through OpenTextFile into a new sheet, one line per row, with the
    ' first lines skipped.
    Private Sub Import1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case Delimiter1
            Case ","
                CommaButton.Checked = True
            Case " "
                SpaceButton.Checked = True
            Case ";"
                SemicolonButton.Checked = True
            Case vbTab, ""
                TabButton.Checked = True
            Case Else
                OtherButton.Checked = True
                OtherBox.Text = Delimiter1
        End Select
        SkipUpDown.Value = Skip1
    End Sub

    Private Sub Browse_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Browse_Button.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Text Files (*.txt,*.dat,*.csv)|*.txt;*.dat;*.csv|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FileBox.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Filename1 = FileBox.Text
        If CommaButton.Checked Then
            Delimiter1 = ","
        ElseIf SpaceButton.Checked Then
            Delimiter1 = " "
        ElseIf SemicolonButton.Checked Then
            Delimiter1 = ";"
        ElseIf OtherButton.Checked Then
            Delimiter1 = OtherBox.Text
        Else
            Delimiter1 = vbTab
        End If
        Skip1 = SkipUpDown.Value
        ' The open dialog's filter numbers: 4 is comma delimited, 3 tab or other delimited text.
        ' OpenTextFile reads both the same way.
        If Delimiter1 = "," Then Filter1 = 4 Else Filter1 = 3
        Me.Close()
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
