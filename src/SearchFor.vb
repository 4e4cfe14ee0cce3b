Public Class SearchFor

    ' Edit > Search shows this modelessly. Each button hands the two texts to Search1 and Replace1
    ' and runs the sheet routine on the active sheet, matching whole cell text. CancelSearch is
    ' cleared before a run, so a Cancel pressed earlier does not stop the next one.
    Private Sub Find_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Find_Button.Click
        Search1 = FindBox.Text
        CancelSearch = False
        GenSearch1(1)
    End Sub

    ' Only the active cell is replaced, and only when its whole text matches.
    Private Sub Replace_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Replace_Button.Click
        Search1 = FindBox.Text
        Replace1 = ReplaceBox.Text
        CancelSearch = False
        ReplaceT()
    End Sub

    Private Sub ReplaceAll_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceAll_Button.Click
        Search1 = FindBox.Text
        Replace1 = ReplaceBox.Text
        CancelSearch = False
        ReplaceAllT()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        CancelSearch = True
        Me.Close()
    End Sub
End Class
