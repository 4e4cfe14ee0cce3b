' The symbol dialog of the graph windows (Symbol button / Edit > Symbol...): the symbol text to place on
' the chart, its font and its colour. OK writes SelSymbol, NewSymbolFont and NewSymbolColor; Cancel sets
' Cancel1 = -1 and leaves them.
Public Class Font2

    ''' <summary>
    ''' Working copies of the symbol's font and colour, which only OK copies back to the globals, so
    ''' Cancel leaves them unchanged.
    ''' </summary>
    Private SymbolFont As System.Drawing.Font
    Private SymbolColor As System.Drawing.Color

    ''' <summary>
    ''' Runs on every show, reloading the globals so edits left from a cancelled visit are dropped;
    ''' the hide event exits at once.
    ''' </summary>
    Private Sub Font2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        SymbolFont = NewSymbolFont
        ' With no font chosen yet, the form's own font stands in, so the preview and font dialog
        ' always get one.
        If SymbolFont Is Nothing Then SymbolFont = Me.Font
        SymbolColor = NewSymbolColor
        TextBox1.Text = SelSymbol
        ShowSample()
    End Sub

    Private Sub ShowSample()
        Label2.Font = SymbolFont
        Label2.ForeColor = SymbolColor
        Label2.Text = TextBox1.Text
    End Sub

    ''' <summary>
    ''' Typing changes only the preview text, keeping its font and colour.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Label2.Text = TextBox1.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FontDialog1.Font = SymbolFont
        ' Closing the font dialog without OK keeps the previous font.
        If FontDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        SymbolFont = FontDialog1.Font
        ShowSample()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ColorDialog1.Color = SymbolColor
        If ColorDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        SymbolColor = ColorDialog1.Color
        ShowSample()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SelSymbol = TextBox1.Text
        NewSymbolFont = SymbolFont
        NewSymbolColor = SymbolColor
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Callers check Cancel1 for -1 to tell a cancel from OK.
        Cancel1 = -1
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
