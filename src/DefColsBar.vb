Public Class DefColsBar

    ' Options > Define Columns (Bar Chart) shows this modelessly. The three sheet columns the bar reader
    ' (ReadGridbar) takes its bars from start from the current globals; 0 leaves a bar out.
    Private Sub DefColsBar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        XUpDown.Value = XColBar
        YUpDown.Value = YColBar
        ZUpDown.Value = ZColBar
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        XColBar = XUpDown.Value
        YColBar = YUpDown.Value
        ZColBar = ZUpDown.Value
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
