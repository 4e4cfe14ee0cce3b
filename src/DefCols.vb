Public Class DefCols

    ' Options > Define Columns shows this modelessly. The eight column numbers start from the current
    ' globals, which MDIForm1 saves on exit and reads at start-up. 0 leaves a column out: the readers
    ' then use no column for it.
    Private Sub DefCols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SampleUpDown.Value = SampleCol
        NameUpDown.Value = NameCol
        SymbolUpDown.Value = SymbolCol
        ColorUpDown.Value = ColorCol
        XUpDown.Value = XCol
        YUpDown.Value = YCol
        ZUpDown.Value = ZCol
        Z2UpDown.Value = Z2Col
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SampleCol = SampleUpDown.Value
        NameCol = NameUpDown.Value
        SymbolCol = SymbolUpDown.Value
        ColorCol = ColorUpDown.Value
        XCol = XUpDown.Value
        YCol = YUpDown.Value
        ZCol = ZUpDown.Value
        Z2Col = Z2UpDown.Value
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
