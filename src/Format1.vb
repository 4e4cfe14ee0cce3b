Public Class Format1

    ' Prec1 is the number of decimal places (0 to 6) that FormatData gives the data columns, from
    ' column 5 on. OK rewrites the active sheet with the new precision.
    Private Sub Format1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrecUpDown.Value = Prec1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Prec1 = PrecUpDown.Value
        ReadGrid()
        FormatData()
        PlaceText()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
