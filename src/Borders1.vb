' Dialog for choosing one of three border styles, each shown as a preview box. Each picture box
' paints its own sample through a RedrawPlot routine: two sides, three sides or a full box.
' Clicking a box gives it a Fixed3D border as the selection mark, resets the other two to
' FixedSingle and stores the choice as 1, 2 or 3 in Borderstyle1. The close button only closes the
' form, leaving that value as it was last set.
Partial Class Borders1
    ''' <summary>
    ''' The form opens with the first box marked, but Borderstyle1 is not written here, so it keeps
    ''' its prior value until a box is clicked. Refresh forces each box to repaint its preview.
    ''' </summary>
    Private Sub Borders1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me._Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Picture1_0.Refresh()
        Me._Picture1_1.Refresh()
        Me._Picture1_2.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the bottom and left edges of the square from (15,15) to (85,85), a 70-pixel L shape
    ''' with a 15-pixel margin.
    ''' </summary>
    Sub RedrawPlot0(ByVal gr1 As Graphics)
        Dim p1 As Pen

        ' Clearing to white first erases what the box showed before, so a repaint never stacks
        ' lines on old content.
        gr1.Clear(Color.White)
        gr1.PageUnit = GraphicsUnit.Pixel

        p1 = New Pen(Color.Black, 1)
        p1.Width = 1
        p1.DashStyle = Drawing2D.DashStyle.Solid

        gr1.DrawLine(p1, 15, 85, 85, 85)
        gr1.DrawLine(p1, 15, 15, 15, 85)
        p1.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the same square as RedrawPlot0 plus the right edge at x = 85, leaving only the top
    ''' open.
    ''' </summary>
    Sub RedrawPlot1(ByVal gr2 As Graphics)
        Dim p2 As Pen

        gr2.Clear(Color.White)
        gr2.PageUnit = GraphicsUnit.Pixel

        p2 = New Pen(Color.Black, 1)
        p2.Width = 1
        p2.DashStyle = Drawing2D.DashStyle.Solid

        gr2.DrawLine(p2, 15, 85, 85, 85)
        gr2.DrawLine(p2, 15, 15, 15, 85)
        gr2.DrawLine(p2, 85, 15, 85, 85)
        p2.Dispose()

    End Sub
    ''' <summary>
    ''' Adds the top edge at y = 15, closing the square on all four sides.
    ''' </summary>
    Sub RedrawPlot2(ByVal gr3 As Graphics)
        Dim p1 As Pen

        gr3.Clear(Color.White)
        gr3.PageUnit = GraphicsUnit.Pixel

        p1 = New Pen(Color.Black, 1)
        p1.Width = 1
        p1.DashStyle = Drawing2D.DashStyle.Solid

        gr3.DrawLine(p1, 15, 85, 85, 85)
        gr3.DrawLine(p1, 15, 15, 15, 85)
        gr3.DrawLine(p1, 85, 15, 85, 85)
        gr3.DrawLine(p1, 15, 15, 85, 15)
        p1.Dispose()

    End Sub

    ''' <summary>
    ''' Selection value 1 goes with the two-sided preview drawn by RedrawPlot0; values 2 and 3 below
    ''' follow the same pattern for the other boxes.
    ''' </summary>
    Private Sub _Picture1_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Picture1_0.Click
        Me._Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Borderstyle1 = 1
    End Sub

    Private Sub _Picture1_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Picture1_1.Click
        Me._Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Borderstyle1 = 2
    End Sub

    Private Sub _Picture1_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Picture1_2.Click
        Me._Picture1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Picture1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._Picture1_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Borderstyle1 = 3
    End Sub

    Private Sub _SSCommand1_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SSCommand1_0.Click
        Me.Close()
    End Sub

    Private Sub Borders1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub

    Private Sub _Picture1_0_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _Picture1_0.MouseDown

    End Sub

    Private Sub _Picture1_0_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles _Picture1_0.Paint
        RedrawPlot0(eventArgs.Graphics)
    End Sub

    Private Sub _Picture1_1_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles _Picture1_1.Paint
        RedrawPlot1(eventArgs.Graphics)
    End Sub

    Private Sub _Picture1_2_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles _Picture1_2.Paint
        RedrawPlot2(eventArgs.Graphics)
    End Sub

End Class
