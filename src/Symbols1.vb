Public Class Symbols1

    ' Options > Symbols > Symbols shows this modelessly. A sheet's Symbol column holds codes 1 to 14;
    ' the graphs' ConvertSymbol turns code n into character n + 32 (33 to 46) and draws it in the
    ' Minsymbol font, as the Symbol column here does.
    Private Sub Symbols1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        For i = 1 To 14
            SymbolGrid.Rows.Add(i, Chr(i + 32))
        Next i
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
