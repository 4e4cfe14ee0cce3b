Public Class Colors1

    ' Options > Colors > Colors shows this modelessly. Colour codes 1 to 14 in a sheet's Color column
    ' pick ColSet1(1) to ColSet1(14) in the graphs; MDIForm1 saves them on exit in section "Colors".
    ' The entries are OLE colour numbers, as the graphs convert them with ColorTranslator.FromOle.
    Private Function Swatches() As Label()
        Return New Label() {Nothing, Swatch1, Swatch2, Swatch3, Swatch4, Swatch5, Swatch6, Swatch7,
                            Swatch8, Swatch9, Swatch10, Swatch11, Swatch12, Swatch13, Swatch14}
    End Function

    Private Sub Colors1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim s() As Label = Swatches()
        For i = 1 To 14
            s(i).BackColor = ColorTranslator.FromOle(ColSet1(i))
        Next i
    End Sub

    Private Sub Swatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Swatch1.Click, Swatch2.Click, Swatch3.Click, Swatch4.Click, Swatch5.Click, Swatch6.Click, Swatch7.Click, Swatch8.Click, Swatch9.Click, Swatch10.Click, Swatch11.Click, Swatch12.Click, Swatch13.Click, Swatch14.Click
        Dim s As Label = sender
        ColorDialog1.Color = s.BackColor
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            s.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Integer
        Dim s() As Label = Swatches()
        For i = 1 To 14
            ColSet1(i) = ColorTranslator.ToOle(s(i).BackColor)
        Next i
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
