' Handles the form's menu and toolbar actions for label number format, tick spacing, minor ticks,
' zoom, axis scrolling, a stretched background image and 3D depth. It also sizes the chart to a
' physical size. Plot sizes in centimetres (Xplotsize, Yplotsize) are turned into pixels by
' GetPapsize5 using the screen DPI, and pixel sizes are turned back into centimetres for the
' resize dialog. After a resize, scrollbars are shown when the chart is larger than the space
' below the menu and tool strips. Dialog forms pass values back through shared fields such as
' Cancel1, CancelSelect, NumTicks1 and Autosizemap1.
Option Strict Off
Option Explicit On
Imports Steema.TeeChart

Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Target plot width and height in pixels, set by GetPapsize5 from the centimetre sizes; for
    ''' example 10 cm at 96 DPI gives 10 / 2.54 * 96, about 377.95 px.
    ''' </summary>
    Private XPapSize5 As Single
    Private YPapSize5 As Single
    ''' <summary>
    ''' Holds the resize dialog's Autosizemap1 choice, copied after the dialog closes without
    ''' cancelling.
    ''' </summary>
    Private Automapsize1 As Boolean
    ''' <summary>
    ''' Number of tick intervals per axis; it is passed to and read back from the SetTicks1 dialog
    ''' through NumTicks1.
    ''' </summary>
    Private NumTicks As Integer
    ''' <summary>
    ''' Records whether minor ticks were last switched on or off from the menu.
    ''' </summary>
    Private showmin1 As Boolean
    ''' <summary>
    ''' Screen DPI on x (Pixvalue1) and y (Pixvalue2), both zero until GetPapsize5 first runs, which
    ''' matters because ToolStripMenuItem19 divides by them.
    ''' </summary>
    Private Pixvalue1 As Single
    Private Pixvalue2 As Single

    ''' <summary>
    ''' Reapplies the stored ValueFormat1 to the labels of all four axes; a value matching none of
    ''' the five cases leaves the current formats unchanged.
    ''' </summary>
    Public Sub GetValueFormat()
        Select Case ValueFormat1
            Case "0"
                Bubble1.Chart.Axes.Left.Labels.ValueFormat = "0"
                Bubble1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
                Bubble1.Chart.Axes.Top.Labels.ValueFormat = "0"
            Case "0.0"
                Bubble1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Bubble1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
                Bubble1.Chart.Axes.Top.Labels.ValueFormat = "0.0"
            Case "#,##0.00"
                Bubble1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Bubble1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
                Bubble1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
            Case "#,##0.000"
                Bubble1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
                Bubble1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
                Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
                Bubble1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
            Case "#.0E+0"
                Bubble1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Bubble1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
                Bubble1.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the bubble series, then applies the graph type, then resizes, in that order, so the
    ''' resize works on the rebuilt chart.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        InitBubble1()
        GetGraphType()
        ResizePlots1()
    End Sub

    ''' <summary>
    ''' Scrollbars are needed when the chart is wider than the form or taller than the client height
    ''' left under both strips; with client height 600 and strips of 25 and 24, a chart taller than
    ''' 551 px shows them. The width test uses the outer form width, not ClientSize.
    ''' </summary>
    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            ' The vertical bar runs from just below the strips down to the top of the horizontal
            ' bar, leaving a 1 px gap.
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' Even when hidden, both bars are still sized and placed so their geometry stays
            ' defined.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
        ' The title is redrawn after every chart size change.
        PlotTitle()
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' Treats the bar value as a percentage of the chart height, measured from the middle of
        ' the form. With form height 700, strips totalling 49, chart height 800 and value 50, the
        ' top is 350 + 50 - 400 = 0. The strips are brought to the front so the moved chart cannot
        ' cover them.
        TChart1.Top = (Me.Height / 2) + (1 + ToolStrip1.Height + MenuStrip1.Height) - TChart1.Height * (VScrollBar1.Value / 100)
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Same scheme horizontally: form width 1000, chart width 1200 and value 50 give a left
        ' edge of 500 - 600 = -100.
        TChart1.Left = (Me.Width / 2) - TChart1.Width * (HScrollBar1.Value / 100)
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        'Autosize Map Dialog Box

        GetPapsize5()

        ' Converts the current pixel size to centimetres for the dialog (pixels / DPI * 2.54); 600
        ' px at 96 DPI gives 15.875 cm. GetPapsize5 runs first so the DPI fields are not zero.
        Xplotsize = TChart1.Width / Pixvalue1 * 2.54
        Yplotsize = TChart1.Height / Pixvalue2 * 2.54

        ResizePlot1.ShowDialog()

        'Individual Map sizing form

        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If

        'Check if Maps are to be Automatically Resized
        Automapsize1 = Autosizemap1

        'Resize Map
        GetPapsize5()
        ' GetPapsize5 has just recomputed the pixel targets from the centimetre sizes the dialog
        ' may have changed, before ResizePlots1 runs.
        ResizePlots1()

        ' Same test and bar layout as TChart1_SizeChanged; a change to one should be matched in
        ' the other.
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the screen DPI from a temporary Graphics created for the form, disposes it, then
    ''' converts Xplotsize and Yplotsize from centimetres to pixels (cm / 2.54 * DPI).
    ''' </summary>
    Public Sub GetPapsize5()
        Dim g As Graphics = CreateGraphics()
        Pixvalue2 = g.DpiY 'Dots per inch (y) of screen
        Pixvalue1 = g.DpiX 'Dots per inch (x) of screen
        g.Dispose()

        XPapSize5 = Xplotsize / 2.54 * Pixvalue1
        YPapSize5 = Yplotsize / 2.54 * Pixvalue2
    End Sub

    Private Sub SetTicksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Dim YAxisinterval As Single
        Dim XAxisinterval As Single

        ' Seeds the dialog with the current tick count; the value is copied back only if the
        ' dialog was not cancelled.
        NumTicks1 = NumTicks
        SetTicks1.ShowDialog()

        ' CancelSelect of -1 marks a cancel and is reset to 0 for the next use.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        NumTicks = NumTicks1
        YAxisinterval = Bubble1.Chart.Axes.Left.Maximum - Bubble1.Chart.Axes.Left.Minimum
        XAxisinterval = Bubble1.Chart.Axes.Bottom.Maximum - Bubble1.Chart.Axes.Bottom.Minimum

        ' Each increment is the axis range divided by the tick count; a left axis from 0 to 100
        ' with NumTicks 5 gets an increment of 20.
        Bubble1.Chart.Axes.Left.Increment = (Bubble1.Chart.Axes.Left.Maximum - Bubble1.Chart.Axes.Left.Minimum) / NumTicks
        Bubble1.Chart.Axes.Bottom.Increment = XAxisinterval / NumTicks

        ' The right and top axes copy the spacing of the left and bottom axes, so paired axes show
        ' matching ticks.
        Bubble1.Chart.Axes.Right.Increment = (Bubble1.Chart.Axes.Left.Maximum - Bubble1.Chart.Axes.Left.Minimum) / NumTicks
        Bubble1.Chart.Axes.Top.Increment = (Bubble1.Chart.Axes.Bottom.Maximum - Bubble1.Chart.Axes.Bottom.Minimum) / NumTicks

        TChart1.Refresh()
    End Sub

    Private Sub ToolStripTextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.Click
    End Sub

    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' Zooming happens only when Enter (character 13) is pressed, not on each keystroke.
        If e.KeyChar = Chr(13) Then
            Dim nPercent As Double
            ' Val reads only the leading number, so text that is not a number gives 0 and fails
            ' the range check.
            nPercent = Val(ToolStripTextBox1.Text)
            If nPercent < 1 Or nPercent > 1000 Then
                MsgBox("Enter a value between 1 and 1000", vbExclamation, "Incorrect Zoom Percent")
            Else
                ' Accepted values are passed to the chart's zoom as a percentage.
                TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(nPercent)
            End If
        End If
    End Sub

    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        ' Turns the chart's axis scrolling tool on; the False item turns it off.
        AxisScroll1.Active = True
    End Sub

    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        AxisScroll1.Active = False
    End Sub

    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        ' Minor ticks are set on all four axes together, and the chart is refreshed so the change
        ' shows at once.
        showmin1 = True
        Bubble1.Chart.Axes.Left.MinorTicks.Visible = True
        Bubble1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Bubble1.Chart.Axes.Right.MinorTicks.Visible = True
        Bubble1.Chart.Axes.Top.MinorTicks.Visible = True
        TChart1.Refresh()
    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click
        showmin1 = False
        Bubble1.Chart.Axes.Left.MinorTicks.Visible = False
        Bubble1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Bubble1.Chart.Axes.Right.MinorTicks.Visible = False
        Bubble1.Chart.Axes.Top.MinorTicks.Visible = False
        TChart1.Refresh()
    End Sub

    Private Sub ChangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeToolStripMenuItem.Click
        ' Any error after this point, such as an unreadable image file, jumps to errhand, which
        ' restores the default cursor and exits without a message.
        On Error GoTo errhand 'Trap file import errors
        Dim imgopen As New OpenFileDialog
        Dim ch As Object
        imgopen.Filter = "Image file (All Files (*.*)|*.*|Bitmap Files|*.bmp|Enhanced Windows MetaFile|*.emf|Exchangeable Image File|*.exif|Gif Files|*.gif|Icons|*.ico|JPEG Files|*.jpg|PNG Files|*.png|TIFF Files|*.tif|Windows MetaFile|*.wmf"""
        'Show open file dialog.
        If imgopen.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        Dim importfile As String = imgopen.FileName
        'Retrieve Image format type requested by user
        Filter1 = imgopen.FilterIndex

        'Follow Image control filter property to import image type
        If Filter1 = 1 Then
            ' FilterIndex is 1-based, and entry 1 is the all-files filter, so choosing that filter
            ' is refused whatever file was picked; the other entries are accepted without checking
            ' the file's extension.
            MsgBox("Unable to Open this File Format", vbExclamation, "Open File Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Dim fileimp As String = imgopen.FileName 'Path and file name for importing image
        'Load selected file for importing.
        ch = System.Drawing.Image.FromFile(imgopen.FileName)
        ' The loaded image is placed in the chart image tool, stretched to fill the area, and the
        ' tool is switched on.
        ChartImage1.Image = ch 'Place Image in Backdrop
        ChartImage1.ImageMode = Steema.TeeChart.Drawing.ImageMode.Stretch
        ChartImage1.Active = True
        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.Default
        Exit Sub
errhand:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        ' Only switches the image tool off; the loaded image stays assigned to it.
        ChartImage1.Active = False
    End Sub

    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        ' Storing the format in ValueFormat1 lets GetValueFormat reapply the same format later.
        ValueFormat1 = "#,##0.000"
        Bubble1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Bubble1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Bubble1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
    End Sub

    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        ' Uses a 50 percent depth with flat pointers; items 25 to 28 draw 3D pointers at 10, 25,
        ' 50 and 75 percent depth.
        Bubble1.Chart.Aspect.Chart3DPercent = 50
        Bubble1.Pointer.Draw3D = False
    End Sub

    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        Bubble1.Chart.Aspect.Chart3DPercent = 10
        Bubble1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click
        Bubble1.Chart.Aspect.Chart3DPercent = 25
        Bubble1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click
        Bubble1.Chart.Aspect.Chart3DPercent = 50
        Bubble1.Pointer.Draw3D = True
    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click
        Bubble1.Chart.Aspect.Chart3DPercent = 75
        Bubble1.Pointer.Draw3D = True
    End Sub
End Class
