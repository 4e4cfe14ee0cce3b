' Plot > Ternary/Diamond Plot options: the diagram (a triangle: Ternary, ACF, AKF, AFM; a diamond: Diamond and
' the QAPF diamonds; named as in the graph windows' graph-type tables) and the title. OK reads the active sheet
' (ReadGrid: Top, Left, Right, Bottom in XCol, YCol, ZCol, Z2Col), turns each row into percentages (ConvertXYZ)
' and opens a BubbleGraph1 window that plots them in the outline, as GenNew opens a sheet: a triangle goes
' into TernPlot1, a diamond into QAPFPlot. Cancel only closes it.
Public Class TernaryOpt

    Private Sub TernaryOpt_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        If ComboBox1.SelectedIndex < 0 Then ComboBox1.SelectedIndex = 0
        TextBox1.Text = Title11
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Main Is Nothing Then Exit Sub
        Title11 = TextBox1.Text
        ' "Ternary" is the table's "Ternary1".
        Module1.GraphType = If(ComboBox1.Text = "Ternary", "Ternary1", ComboBox1.Text)
        Thisname = MDIForm1.ActiveMdiChild.Text
        ReadGrid()
        ConvertXYZ()
        Dim Plot1 As New BubbleGraph1, Caption1 As String
        If BubbleGraph1.TernaryShape(Module1.GraphType) = "Diamond" Then
            ArrayCount13 = ArrayCount13 + 1
            ReDim Preserve QAPFPlot(ArrayCount13)
            QAPFPlot(ArrayCount13) = Plot1
            Caption1 = ComboBox1.Text & " Plot (" & ArrayCount13 & ")-"
        Else
            ArrayCount9 = ArrayCount9 + 1
            ReDim Preserve TernPlot1(ArrayCount9)
            TernPlot1(ArrayCount9) = Plot1
            Caption1 = ComboBox1.Text & " Plot (" & ArrayCount9 & ")-"
        End If
        Plot1.MdiParent = MDIForm1
        Me.Close()
        Plot1.Show()
        ' The window's Load names it a bubble plot and strips Thisname.
        Plot1.Text = Caption1 & Thisname
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
