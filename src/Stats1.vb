Public Class Stats1

    ' Options > Statistics shows this modelessly. ReadGrid takes the X column (XCol) of the active
    ' sheet into Min1, and CalcStats1 works out the six values shown here.
    Private Sub Stats1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadGrid()
        ColumnBox.Text = ColTitle(XCol)
        CalcStats1()
        MaxBox.Text = MaxVal1
        MinBox.Text = MinVal1
        MedianBox.Text = Median1
        MeanBox.Text = Mean1
        SumBox.Text = Sum1
        StdDevBox.Text = StdDev1
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
