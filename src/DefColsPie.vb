Public Class DefColsPie

    ' The pie chart reads the sample and name columns and takes its values from XCol (ReadGridPie),
    ' the "Percentage" column of the pie headings. The other column settings are left as they are.
    Private Sub DefColsPie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SampleUpDown.Value = SampleCol
        NameUpDown.Value = NameCol
        XUpDown.Value = XCol
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SampleCol = SampleUpDown.Value
        NameCol = NameUpDown.Value
        XCol = XUpDown.Value
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
