' The symbol-description dialog of the graph windows: solid or open symbols and the symbol size, read
' back by the caller from SymbolSolid and SymbSize1 after the dialog closes. Cancel leaves both as they were.
Public Class SymbolDesc

    Private Sub SymbolDesc_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        CheckBox1.Checked = SymbolSolid
        NumericUpDown1.Value = Math.Max(NumericUpDown1.Minimum, Math.Min(NumericUpDown1.Maximum, CDec(SymbSize1)))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SymbolSolid = CheckBox1.Checked
        SymbSize1 = CSng(NumericUpDown1.Value)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
