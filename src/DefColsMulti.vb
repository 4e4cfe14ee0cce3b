Public Class DefColsMulti

    ' Options > Define Columns (Multi-Line) shows this modelessly. The X and Y sheet columns of the three
    ' series the multi-line reader (ReadGridMultiLIne) and window take start from the current globals;
    ' 0 leaves a column out.
    Private Sub DefColsMulti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        X1UpDown.Value = XSeries1Col
        Y1UpDown.Value = YSeries1Col
        X2UpDown.Value = XSeries2Col
        Y2UpDown.Value = YSeries2Col
        X3UpDown.Value = XSeries3Col
        Y3UpDown.Value = YSeries3Col
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        XSeries1Col = X1UpDown.Value
        YSeries1Col = Y1UpDown.Value
        XSeries2Col = X2UpDown.Value
        YSeries2Col = Y2UpDown.Value
        XSeries3Col = X3UpDown.Value
        YSeries3Col = Y3UpDown.Value
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
