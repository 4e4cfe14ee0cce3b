Public Class Normalize1

    ' Options > Normalize shows this modally, then sums NormalizeCol and rescales it to percentages
    ' on a new sheet. Cancel leaves NormalizeCol as it was.
    Private Sub Normalize1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If NormalizeCol > 0 Then NormalizeUpDown.Value = NormalizeCol
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        NormalizeCol = NormalizeUpDown.Value
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
