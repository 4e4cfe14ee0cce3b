' Shared by the tests: the program's main window, opened behind the licence check (the tests create it
' themselves, without the start-up event), and sheets filled with given cells.
Public Module TestSupport

    ' The program's MDIForm1 default instance, shown once (its Load runs then).
    Public Function Mdi() As MDIForm1
        Dim main = My.MyProject.Forms.MDIForm1
        If Not main.Visible Then
            main.Show()
            Pump()
        End If
        Return main
    End Function

    Public Sub Pump()
        Application.DoEvents()
    End Sub

    ' File > New (GenNew), then rows(r)(c) goes to the new sheet's Grid1.Cell(r + 1, c + 1): rows(0) holds the
    ' column titles (grid row 1, where the readers take them; data from grid row 2), and rows(r)(0) is sheet
    ' column 1 (SampleCol by default; column 0 is the row-number column). Returns the sheet, the active child.
    Public Function NewSheet(rows As String()()) As Main1
        Mdi()
        GenNew()
        Pump()
        Dim sheet = CType(Mdi().ActiveMdiChild, Main1)
        For r = 0 To rows.Length - 1
            For c = 0 To rows(r).Length - 1
                sheet.Grid1.Cell(r + 1, c + 1).Text = rows(r)(c)
            Next
        Next
        Return sheet
    End Function

    ' Runs action while a timer hands every modal dialog it opens to reply.
    Public Sub Answer(action As Action, reply As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.Modal).ToList()
                                   reply(f)
                               Next
                           End Sub
        t.Start()
        action()
        t.Dispose()
    End Sub

    ' A mouse event on a chart control, as its window receives it.
    Public Sub Mouse(chart As Control, name As String, x As Integer, y As Integer)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chart, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ' A graph window's Line Draw button and a drag on its chart, then Cursor and a click on the line (the chart's
    ' Select), then the Delete key as the chart's KeyDown receives it: the selected line goes.
    Public Sub DeleteKeyRemovesTheSelectedLine(chart As Control, lines As Steema.TeeChart.Tools.DrawLine,
                                               lineDraw As ToolStripButton, cursor As ToolStripButton)
        lineDraw.PerformClick()
        Mouse(chart, "OnMouseDown", 50, 50) : Mouse(chart, "OnMouseMove", 150, 120) : Mouse(chart, "OnMouseUp", 150, 120)
        cursor.PerformClick()
        Mouse(chart, "OnMouseDown", 100, 85) : Mouse(chart, "OnMouseUp", 100, 85)
        Assert.Equal(1, lines.Lines.Count)
        Assert.NotNull(lines.Selected)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chart, {New KeyEventArgs(Keys.Delete)})
        Assert.Equal(0, lines.Lines.Count)
    End Sub

    ' A graph window's Diagram Colour, cancelled: the diagram colour stays as it was.
    Public Sub DiagramColourCancelKeepsTheColour(item As ToolStripMenuItem, dialog As ColorDialog)
        DefaultColor = ColorTranslator.ToOle(Color.Navy)
        dialog.Color = Color.Red
        Answer(Sub() item.PerformClick(), Sub(f) f.DialogResult = DialogResult.Cancel)
        Assert.Equal(ColorTranslator.ToOle(Color.Navy), DefaultColor)
    End Sub
End Module
