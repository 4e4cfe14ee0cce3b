' Handles the multi-line chart form's menu and scroll commands: opening a data file, sizing the
' chart in centimetres, zooming, tick spacing, line widths, label format and 3D depth. Opening a
' file stores the file name and filter choice in shared fields, picks a delimiter from the filter,
' then calls Open1, ReadGridMultiLIne, GetGraphCoords and GetPlotType in that order. Physical
' sizing runs through GetPapsize5, which reads the screen DPI into XInchWid and YInchWid and turns
' Xplotsize and Yplotsize, in centimetres, into pixwidth and pixheight for ResizePlots1. When the
' chart outgrows the client area below the menu and tool strips, both scroll bars are shown, and
' their Scroll handlers slide the chart by moving its Top or Left. Dialog results come back
' through shared fields such as Cancel1, CancelSelect, Autosizemap1 and NumTicks1.
Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last width picked from the line-width menu, 1 to 9, applied to the pens of all three series.
    ''' </summary>
    Dim LineWidth As Short
    ''' <summary>
    ''' Horizontal screen DPI, set by GetPapsize5. It stays 0 until that method has run, so every
    ''' pixel-to-centimetre conversion must come after a call to it.
    ''' </summary>
    Dim XInchWid As Single
    ''' <summary>
    ''' Vertical screen DPI, set by GetPapsize5 together with XInchWid.
    ''' </summary>
    Dim YInchWid As Single
    ''' <summary>
    ''' Copied from Autosizemap1 once the resize dialog closes without being cancelled.
    ''' </summary>
    Dim Autosizemap As Boolean
    ''' <summary>
    ''' Number of intervals each axis range is split into. The tick dialog receives it through
    ''' NumTicks1 and returns the new value the same way.
    ''' </summary>
    Dim NumTicks As Integer
    ''' <summary>
    ''' Records whether minor ticks were last switched on or off. The axes themselves are updated
    ''' directly by the two handlers.
    ''' </summary>
    Dim minorticks As Boolean
    ''' <summary>
    ''' Target chart width in pixels, derived by GetPapsize5 from Xplotsize in centimetres.
    ''' </summary>
    Dim pixwidth As Single
    Dim pixheight As Single

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        ' Any error while opening or reading the file ends the handler and shows a message.
        On Error GoTo ErrHandler


        ' The filter list below fixes the FilterIndex values: 1 flx, 2 plt, 3 txt/dat, 4 csv, 5
        ' xls, 6 xml, 7 all files.
        Dim OpenDlg As New OpenFileDialog()

        OpenDlg.Filter = "Flexcell Files (*.flx)|*.flx|" & _
        "Xplotter Files (*.plt)|*.plt|" & _
        "Tab Delimited (*.txt,*.dat)|*.txt;*.dat|" & _
        "Comma Delimited (*.csv)|*.csv|" & _
        "Excel File (*.xls)|*.xls|" & _
        "XML File (*.xml)|*.xml|" & _
        "All Files (*.*)|*.*"

        If OpenDlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            ' The name and filter index go into shared fields so that Open1 and the later readers
            ' see the same choice.
            Filename1 = OpenDlg.FileName
            Filter1 = OpenDlg.FilterIndex

            ' Indexes 1, 5 and 6 match no case, so Delimiter1 and Skip1 keep whatever values they
            ' already held when Open1 is called.
            Select Case Filter1

                Case 2, 3
                    Delimiter1 = vbTab
                    Skip1 = 0

                Case 4
                    Delimiter1 = ","
                    Skip1 = 0

                ' The all-files entry is refused, since no delimiter or reader can be chosen for
                ' an unknown type.
                Case 7
                    Dim RWcaption As String = "Cannot Open"
                    MessageBox.Show("Cannot Open this Filetype", RWcaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Exit Sub
            End Select
            ' Each step reads what the one before it left in shared state, so the file is loaded,
            ' then parsed into the grid, then given coordinates and a plot type, in that order.
            Open1(Filename1, Delimiter1, Skip1, Filter1)
            ReadGridMultiLIne()
            GetGraphCoords()
            GetPlotType()


        End If

        Exit Sub

ErrHandler:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open File Error")

    End Sub
    Private Sub Line3_GetPointerStyle(ByVal Sender As Steema.TeeChart.Styles.CustomPoint, ByVal e As Steema.TeeChart.Styles.GetPointerStyleEventArgs) Handles Line3.GetPointerStyle

    End Sub

    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click

        InitLine1()

        GetGraphType()


    End Sub


    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        ' Maps the scroll value, 0 to 100, onto a fraction of the chart height measured from the
        ' middle of the form. With form height 600, strips of 25 and 24, chart height 1000 and
        ' value 50: 300 + 50 - 500 = -150. The strips are brought to the front afterwards because
        ' the shifted chart can overlap them.
        TChart1.Top = Me.Height / 2 + (1 + ToolStrip1.Height + MenuStrip1.Height) - TChart1.Height * (VScrollBar1.Value / 100)
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()

    End Sub


    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Same mapping across the width. Form width 800, chart width 1200, value 50 gives 400 -
        ' 600 = -200; value 0 puts the chart's left edge at the middle of the form.
        TChart1.Left = Me.Width / 2 - TChart1.Width * (HScrollBar1.Value / 100)
    End Sub

    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged

        ' Scroll bars are needed once the chart is wider than the form or taller than the client
        ' area left under the two strips.
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then

            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            ' The vertical bar runs from just below the strips down to the horizontal bar, with a
            ' 1-pixel gap, so the two bars don't overlap in the corner.
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = (1 + ToolStrip1.Height + MenuStrip1.Height)
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True

        Else

            ' When the chart fits, both bars are still positioned but are hidden and disabled, so
            ' their Scroll handlers can't move the chart.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = (0 + ToolStrip1.Height + MenuStrip1.Height)
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False


        End If


    End Sub


    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        ' Called first so that XInchWid and YInchWid hold the current DPI before the chart's pixel
        ' size is converted below.
        GetPapsize5()
        ' Pixels to centimetres: width / DPI * 2.54. For example, 960 px at 96 DPI gives 25.4 cm,
        ' which is what the resize dialog starts from.
        Xplotsize = TChart1.Width / XInchWid * 2.54
        Yplotsize = TChart1.Height / YInchWid * 2.54

        ResizePlot1.ShowDialog()

        ' A value of -1 means the dialog was cancelled. It is reset to 0 so that a later, accepted
        ' run is not mistaken for a cancel.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If

        Autosizemap = Autosizemap1

        ' Called again so that pixwidth and pixheight are recomputed from whatever Xplotsize and
        ' Yplotsize hold after the dialog, before ResizePlots1 uses them.
        GetPapsize5()
        ᝫᙂ = Autosizemap
        ᝩᙂ = pixwidth
        ᝪᙂ = pixheight
        ResizePlots1()

        ' Same scroll-bar layout as TChart1_SizeChanged, run again here against the chart's size
        ' after ResizePlots1.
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
            VScrollBar1.Top = (1 + ToolStrip1.Height + MenuStrip1.Height)
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True

        Else

            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = (0 + ToolStrip1.Height + MenuStrip1.Height)
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False


        End If
    End Sub

    ''' <summary>
    ''' Converts the requested plot size from centimetres to pixels using the DPI of this form's
    ''' display. At 96 DPI, 10 cm gives 10 / 2.54 * 96 ≈ 377.95 px. The DPI values are kept in
    ''' fields for the reverse conversion done in ToolStripMenuItem24_Click.
    ''' </summary>
    Public Sub GetPapsize5()

        Dim graphic As Graphics = Me.CreateGraphics

        YInchWid = graphic.DpiY
        XInchWid = graphic.DpiX

        ' The Graphics object from CreateGraphics is released as soon as the DPI has been read.
        graphic.Dispose()

        pixwidth = Xplotsize / 2.54 * XInchWid
        pixheight = Yplotsize / 2.54 * YInchWid

    End Sub

    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        ' The current count is preloaded so the tick dialog can start from it.
        NumTicks1 = NumTicks

        SetTicks1.ShowDialog()

        ' -1 marks a cancelled dialog. It is cleared so the next opening starts fresh, and the
        ' axes are left untouched.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        NumTicks = NumTicks1

        ' Increment is the axis range divided by the count. A left axis from 0 to 100 with
        ' NumTicks 5 gives a step of 20.
        Line1.Chart.Axes.Left.Increment = (Line1.Chart.Axes.Left.Maximum - Line1.Chart.Axes.Left.Minimum) / NumTicks
        Line1.Chart.Axes.Bottom.Increment = (Line1.Chart.Axes.Bottom.Maximum - Line1.Chart.Axes.Bottom.Minimum) / NumTicks
        ' The right and top axes take their ranges from the left and bottom axes, so opposite axes
        ' get the same spacing.
        Line1.Chart.Axes.Right.Increment = (Line1.Chart.Axes.Left.Maximum - Line1.Chart.Axes.Left.Minimum) / NumTicks
        Line1.Chart.Axes.Top.Increment = (Line1.Chart.Axes.Bottom.Maximum - Line1.Chart.Axes.Bottom.Minimum) / NumTicks
        TChart1.Refresh()

    End Sub

    Private Sub ToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.Click

    End Sub

    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress

        ' Only the Enter key, character 13, applies the zoom. Other keys just edit the text box.
        If e.KeyChar = ChrW(Keys.Enter) Then

            Dim ZoomValue As Double

            ' Val reads the leading number and ignores what follows, so "150%" gives 150, while
            ' text with no leading digits gives 0 and is refused by the range check.
            ZoomValue = Val(ToolStripTextBox1.Text)
            If ZoomValue < 1 Or ZoomValue > 1000 Then
                MsgBox("Enter a value between 1 and 1000", MsgBoxStyle.Exclamation, "Incorrect Zoom Percent")
                Exit Sub
            End If
            TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(ZoomValue)

        End If

    End Sub


    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        ' Switches the axis-scroll tool on. The False item below switches it off.
        AxisScroll1.Active = True

    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click
        AxisScroll1.Active = False

    End Sub

    Private Sub TrueToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem3.Click
        ' Minor ticks are set on all four axes so that the opposite axes match, and the chart is
        ' redrawn at once.
        minorticks = True
        Line1.Chart.Axes.Left.MinorTicks.Visible = True
        Line1.Chart.Axes.Bottom.MinorTicks.Visible = True
        Line1.Chart.Axes.Right.MinorTicks.Visible = True
        Line1.Chart.Axes.Top.MinorTicks.Visible = True
        TChart1.Refresh()
    End Sub

    Private Sub FalseToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem3.Click
        minorticks = False
        Line1.Chart.Axes.Left.MinorTicks.Visible = False
        Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Line1.Chart.Axes.Right.MinorTicks.Visible = False
        Line1.Chart.Axes.Top.MinorTicks.Visible = False
        TChart1.Refresh()
    End Sub


    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click

        ' Each width item, 1 to 9, does the same thing: it turns smoothing off on all three series
        ' and gives their pens the chosen width.
        LineWidth = 1
        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth


    End Sub

    Private Sub ToolStripMenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem31.Click

        LineWidth = 2

        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth


    End Sub

    Private Sub ToolStripMenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem32.Click

        LineWidth = 3

        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth


    End Sub

    Private Sub ToolStripMenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem33.Click

        LineWidth = 4

        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth

    End Sub

    Private Sub ToolStripMenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem34.Click
        LineWidth = 5

        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth

    End Sub

    Private Sub ToolStripMenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem35.Click

        LineWidth = 6
        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth
    End Sub

    Private Sub ToolStripMenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem36.Click

        LineWidth = 7

        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth


    End Sub

    Private Sub ToolStripMenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem37.Click

        LineWidth = 8

        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth


    End Sub

    Private Sub ToolStripMenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem38.Click
        LineWidth = 9

        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
        Line1.LinePen.Width = LineWidth
        Line2.LinePen.Width = LineWidth
        Line3.LinePen.Width = LineWidth

    End Sub

    Private Sub ToolStripMenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click
        ' Kept in ValueFormat1 as well as applied to the axes. The format groups thousands and
        ' shows three decimals, so 12345.6 is labelled "12,345.600".
        ValueFormat1 = "#,##0.000"

        Line1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Line1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Line1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"

        Line2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Line2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Line2.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"

        Line3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Line3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Line3.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"

    End Sub


    Private Sub ToolStripMenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem40.Click
        ' A 3D depth of 0 draws the chart flat. The items that follow set 10, 25, 50 and 75
        ' percent the same way for all three series.
        Line1.Chart.Aspect.Chart3DPercent = 0
        Line2.Chart.Aspect.Chart3DPercent = 0
        Line3.Chart.Aspect.Chart3DPercent = 0


    End Sub

    Private Sub ToolStripMenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem41.Click
        Line1.Chart.Aspect.Chart3DPercent = 10
        Line2.Chart.Aspect.Chart3DPercent = 10
        Line3.Chart.Aspect.Chart3DPercent = 10

    End Sub

    Private Sub ToolStripMenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem42.Click
        Line1.Chart.Aspect.Chart3DPercent = 25
        Line2.Chart.Aspect.Chart3DPercent = 25
        Line3.Chart.Aspect.Chart3DPercent = 25
    End Sub

    Private Sub ToolStripMenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem43.Click
        Line1.Chart.Aspect.Chart3DPercent = 50
        Line2.Chart.Aspect.Chart3DPercent = 50
        Line3.Chart.Aspect.Chart3DPercent = 50
    End Sub

    Private Sub ToolStripMenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem44.Click
        Line1.Chart.Aspect.Chart3DPercent = 75
        Line2.Chart.Aspect.Chart3DPercent = 75
        Line3.Chart.Aspect.Chart3DPercent = 75
    End Sub


End Class
