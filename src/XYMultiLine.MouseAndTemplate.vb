' Handles mouse, menu and template-loading events for a chart form that draws up to three line
' series. Moving the mouse over the chart turns the pointer position into axis values for the
' toolbar boxes, and clicking a Line1 point sets GetMouse and passes the point index and pixel
' position to ProcessMouseClick. Opening a template reads four comma-separated columns per row
' into the shared XLine/YLine arrays from index 1, stores the row count in NoPoints, calls
' PlotTemplate and then sets Count to -1, which blocks a second load. ResizePlots1 sizes and
' centres the chart, then moves the annotation rectangle tools from chart values to pixels through
' ConvXtoPix2 and ConvYtoPix2. The format menu items store a pattern in ValueFormat1 and apply it
' to every axis, and GetValueFormat applies the stored pattern again.
Imports System.Math
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports LogicNP.CryptoLicensing

Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    'Keep total number of lines used in plot
    Dim NoLines As Integer
    'Keep track if currently swapping x or y data
    Dim SwapStatus As Boolean

    ''' <summary>
    ''' Pixel position of the top-centre of the plot area, filled by ResizePlots1 and used to place
    ''' MaxMinAnnot(1).
    ''' </summary>
    Dim ScreenPixX As Single
    Dim ScreenPixY As Single

    'Arrays to store plot data
    Dim XLine1() As Single
    ''' <summary>
    ''' All four plot arrays are filled from index 1 by OpenTemplateToolStripMenuItem_Click, so
    ''' element 0 stays unused; each file row supplies XLine1, XLine2, YLine1, YLine2 in that order.
    ''' </summary>
    Dim YLine1() As Single
    Dim XLine2() As Single
    Dim YLine2() As Single

    'Keep total number of points used in plot
    Dim NoPoints As Integer

    ''' <summary>
    ''' Set to -1 once a template has been plotted; OpenTemplateToolStripMenuItem_Click refuses to
    ''' load while it holds -1.
    ''' </summary>
    Dim Count As Integer

    ''' <summary>
    ''' Stored pixel positions of the limit-line annotations, indexed 1 to NoLimitLines, used as
    ''' they are when the window is in Normal state.
    ''' </summary>
    Dim XLimitPixel() As Single
    Dim YLimitPixel() As Single
    Dim NoLimitLines As Integer
    ''' <summary>
    ''' Chart-value positions of the same limit annotations, converted to pixels again when the
    ''' window is Maximized.
    ''' </summary>
    Dim LimitXChartValue() As Single
    Dim LimitYChartValue() As Single
    ''' <summary>
    ''' Gates all annotation repositioning in ResizePlots1.
    ''' </summary>
    Dim ShowAnnotations As Boolean

    ''' <summary>
    ''' Chart coordinates of the anchor point for each MaxMinLines tool, indexed 1 to NoLines.
    ''' </summary>
    Dim TAXValue() As Single
    Dim TAYValue() As Single
    ''' <summary>
    ''' Mirrors the check state of ToolStripMenuItem12 (callout annotations on or off).
    ''' </summary>
    Dim TAnnot As Boolean

    Dim WidthPlateValueDown As Single
    Dim HeightPlateValueDown As Single
    Dim WidthHeight As Boolean
    Dim ShowTags As Boolean
    ''' <summary>
    ''' Holds Err.Description before the streams are closed in the error path, so the message shown
    ''' is the original failure.
    ''' </summary>
    Dim ErrMsg As String
    ''' <summary>
    ''' True after a click lands on a Line1 point, False after a click on the series itself.
    ''' </summary>
    Dim GetMouse As Boolean


    ''' <summary>
    ''' Arrays of rectangle tools indexed from 1; only element 1 of MaxMinAnnot is repositioned in
    ''' ResizePlots1.
    ''' </summary>
    Dim LimitLines() As RectangleTool
    Dim MaxMinLines() As RectangleTool
    Dim MaxMinAnnot() As RectangleTool


    ''' <summary>
    ''' Errors raised while converting the position are caught and only the default cursor is
    ''' restored, so the text boxes keep their last values.
    ''' </summary>
    Private Sub TChart1_MouseMove(sender As Object, e As MouseEventArgs) Handles TChart1.MouseMove


        On Error GoTo Trap1
        Dim PX1 As Single
        Dim PY1 As Single
        ' Format returns a string that is converted back to Single, so the readout is rounded to
        ' ValueFormat1; with "0.0" a value of 12.345 becomes 12.3.
        PX1 = Format(Line1.XScreenToValue(e.X), ValueFormat1)
        PY1 = Format(Line1.YScreenToValue(e.Y), ValueFormat1)
        XToolStripTextBox1.Text = PX1
        YToolStripTextBox1.Text = PY1


        Exit Sub
Trap1:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub TChart1_MouseUp(sender As Object, e As MouseEventArgs) Handles TChart1.MouseUp

    End Sub

    Private Sub DrawLine2_Select(tool As DrawLine) Handles DrawLine2.Select


    End Sub

    Private Sub OpenTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        On Error GoTo Trap1
        ' Count is set to -1 only after a successful PlotTemplate, so a failed load still allows
        ' another attempt.
        If Count = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If

        Dim OFile As OpenFileDialog
        OFile = New OpenFileDialog
        OFile.Filter = "Template Files (*.xpt)|*.xpt|All Files (*.*)|*.*"
        If OFile.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim FileNameLoad As String
        FileNameLoad = OFile.FileName


        ' Filter1 is set to 2 just before the Select, so Delimiter1 becomes a comma here and Skip1
        ' is 0.
        Filter1 = 2 'Comma Delimited
        Select Case Filter1
            Case 1 'Tab Delimited
                Delimiter1 = vbTab
                Skip1 = 0
            Case 2 'Comma Delimited
                Delimiter1 = ","
                Skip1 = 0
            Case 3 'Space Delimited
        End Select


        'Import Plot Data

        Dim Md As FileStream
        Dim Sr As StreamReader
        Dim Line As Object
        Dim Ind As Long


        ' Ind is incremented before use, so the first row lands at index 1 and Ind ends equal to
        ' the number of rows read.
        Ind = 0

        Md = New FileStream(FileNameLoad, FileMode.Open, FileAccess.Read)
        Sr = New StreamReader(Md)

        Do Until Sr.EndOfStream
            Ind = Ind + 1
            ' Each row grows all four arrays by one element and Preserve keeps the earlier rows.
            ReDim Preserve XLine1(Ind)
            ReDim Preserve YLine1(Ind)
            ReDim Preserve XLine2(Ind)
            ReDim Preserve YLine2(Ind)

            ' Every row needs at least four numeric fields; a short row or a non-numeric field
            ' raises an error that jumps to Trap1. For example, "1,2,3,4" gives XLine1=1,
            ' XLine2=2, YLine1=3, YLine2=4.
            Line = Split(Sr.ReadLine, Delimiter1)

            XLine1(Ind) = CType(Line(0), Single)
            XLine2(Ind) = CType(Line(1), Single)
            YLine1(Ind) = CType(Line(2), Single)
            YLine2(Ind) = CType(Line(3), Single)

        Loop

        ' An empty file leaves NoPoints at 0.
        NoPoints = Ind

        Sr.Close()
        Md.Close()

        ' If PlotTemplate raises an error, control jumps to Trap1 before Count is changed.
        PlotTemplate()
        Count = -1

        Exit Sub
Trap1:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Captured first, because the Close calls below could reset the error description.
        ErrMsg = Err.Description
        If Not Sr Is Nothing Then Sr.Close()
        If Not Md Is Nothing Then Md.Close()
        MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "Open File Error")
    End Sub

    Private Sub ShowTimeToolStripMenuItem_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub



    Private Sub DrawLine1_Select(tool As DrawLine) Handles DrawLine1.Select

        ' A selected line is deleted with the Delete key (TChart1_KeyDown).
        ᣛ = True

    End Sub

    Private Sub DrawLine4_Select(tool As DrawLine) Handles DrawLine4.Select

    End Sub

    Private Sub Line1_Click(sender As Object, e As MouseEventArgs) Handles Line1.Click


        ' A click on the series line itself clears the flag that point clicks set.
        GetMouse = False


    End Sub

    Private Sub Line1_ClickPointer(series1 As CustomPoint, valueIndex As Integer,
                                   x As Integer, y As Integer) Handles Line1.ClickPointer


        ' Set before ProcessMouseClick runs, so that method sees the point-click state.
        GetMouse = True

        ProcessMouseClick(valueIndex, x, y)

    End Sub

    Private Sub Line1_GetPointerStyle(sender As CustomPoint, e As GetPointerStyleEventArgs) Handles Line1.GetPointerStyle

    End Sub

    Private Sub Line1_GetSeriesMark(sender As Series, e As GetSeriesMarkEventArgs) Handles Line1.GetSeriesMark


    End Sub


    Private Sub Line2_GetPointerStyle(sender As CustomPoint, e As GetPointerStyleEventArgs) Handles Line2.GetPointerStyle


    End Sub

    Private Sub Line2_GetSeriesMark(sender As Series, e As GetSeriesMarkEventArgs) Handles Line2.GetSeriesMark


    End Sub


    Private Sub ResizeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        On Error GoTo Trap1
        ' The dialog is modal, and Cancel1 = -1 signals a cancel; it is reset to 0 so the next
        ' opening of the dialog starts clear.
        ResizePlot1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        ResizePlots1()
        Exit Sub
Trap1:

    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        On Error GoTo Trap1
        ' Same flow as ResizeToolStripMenuItem_Click: show the modal dialog, reset Cancel1 on
        ' cancel, otherwise resize. Errors are ignored.
        ResizePlot1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        ResizePlots1()
        Exit Sub
Trap1:

    End Sub

    ''' <summary>
    ''' Acts only in Normal or Maximized state, so a minimized window changes nothing. Dock is
    ''' cleared first so the explicit Height and Width take effect.
    ''' </summary>
    Public Sub ResizePlots1()

        On Error GoTo Trap1
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            TChart1.Dock = System.Windows.Forms.DockStyle.None

            ' When ᝫᙂ is True the chart fills the client height below the toolbar and menu;
            ' otherwise it takes its size from ᝪᙂ and ᝩᙂ.
            If ᝫᙂ = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ᝪᙂ
                TChart1.Width = ᝩᙂ
            End If


            Dim Ploc As Point
            ' Centres the chart horizontally; for a form width of 1000 and a chart width of 800, X
            ' = 500 - 400 = 100.
            Ploc.X = Me.Width / 2 - TChart1.Width / 2
            Ploc.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = Ploc

            If ShowAnnotations = True Then
                'Resize annotations


                MaxMinAnnot(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                Dim ChartXValue As Single
                Dim ChartYValue As Single

                ' Midpoint of the bottom axis at the top of the left axis; for a bottom axis from
                ' 0 to 10 the X value is 5.
                ChartXValue = ((TChart1.Chart.Axes.Bottom.Maximum - TChart1.Chart.Axes.Bottom.Minimum) / 2) + TChart1.Chart.Axes.Bottom.Minimum
                ChartYValue = TChart1.Chart.Axes.Left.Maximum
                Dim ScreenXValue As Integer
                Dim ScreenYValue As Integer
                ConvXtoPix2(ChartXValue, ChartYValue, ScreenPixX)
                ConvYtoPix2(ChartXValue, ChartYValue, ScreenPixY)


                ' Centres the annotation horizontally on that point and lifts it by its full
                ' height so it sits above the plot.
                MaxMinAnnot(1).Left = ScreenPixX - MaxMinAnnot(1).Bounds.Width / 2
                MaxMinAnnot(1).Top = ScreenPixY - MaxMinAnnot(1).Bounds.Height

                Dim Ind As Integer
                For Ind = 1 To NoLines

                    ' Redrawing before each conversion makes the axis scales reflect the new chart
                    ' size.
                    TChart1.Draw()
                    MaxMinLines(Ind).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ChartYValue = TAYValue(Ind)
                    ChartXValue = TAXValue(Ind)
                    ConvXtoPix2(ChartXValue, ChartYValue, ScreenXValue)

                    MaxMinLines(Ind).Left = ScreenXValue
                    ConvYtoPix2(ChartXValue, ChartYValue, ScreenYValue)
                    ' Vertically centres each tool on its anchor value.
                    MaxMinLines(Ind).Top = ScreenYValue - MaxMinLines(Ind).Height / 2
                Next

                For Ind = 1 To NoLimitLines
                    LimitLines(Ind).PositionUnits = Steema.TeeChart.PositionUnits.Pixels


                    ' In Normal state the stored pixel positions are reused, shifted left by a
                    ' quarter of the tool width.
                    LimitLines(Ind).Left = XLimitPixel(Ind) - LimitLines(Ind).Bounds.Width / 4
                    LimitLines(Ind).Top = CType(YLimitPixel(Ind), Integer)
                Next
            End If

        End If

        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            TChart1.Dock = System.Windows.Forms.DockStyle.None

            If ᝫᙂ = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ᝪᙂ
                TChart1.Width = ᝩᙂ
            End If


            Dim Ploc As Point
            Ploc.X = Me.Width / 2 - TChart1.Width / 2
            Ploc.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = Ploc

            If ShowAnnotations = True Then
                'Resize annotations


                MaxMinAnnot(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                Dim ChartXValue As Single
                Dim ChartYValue As Single

                ChartXValue = ((TChart1.Chart.Axes.Bottom.Maximum - TChart1.Chart.Axes.Bottom.Minimum) / 2) + TChart1.Chart.Axes.Bottom.Minimum
                ChartYValue = TChart1.Chart.Axes.Left.Maximum
                Dim ScreenXValue As Integer
                Dim ScreenYValue As Integer
                ConvXtoPix2(ChartXValue, ChartYValue, ScreenPixX)
                ConvYtoPix2(ChartXValue, ChartYValue, ScreenPixY)


                MaxMinAnnot(1).Left = ScreenPixX - MaxMinAnnot(1).Bounds.Width / 2
                MaxMinAnnot(1).Top = ScreenPixY - MaxMinAnnot(1).Bounds.Height

                Dim Ind As Integer
                For Ind = 1 To NoLines

                    TChart1.Draw()
                    MaxMinLines(Ind).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ChartYValue = TAYValue(Ind)
                    ChartXValue = TAXValue(Ind)
                    ConvXtoPix2(ChartXValue, ChartYValue, ScreenXValue)

                    MaxMinLines(Ind).Left = ScreenXValue
                    ConvYtoPix2(ChartXValue, ChartYValue, ScreenYValue)
                    MaxMinLines(Ind).Top = ScreenYValue - MaxMinLines(Ind).Height / 2
                Next


                For Ind = 1 To NoLimitLines

                    ' In Maximized state each limit annotation is placed again from its chart
                    ' values after a redraw.
                    TChart1.Draw()

                    LimitLines(Ind).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    ChartXValue = LimitXChartValue(Ind)

                    ConvXtoPix2(ChartXValue, ChartYValue, ScreenXValue)

                    LimitLines(Ind).Left = ScreenXValue - LimitLines(Ind).Bounds.Width / 4

                    ChartYValue = LimitYChartValue(Ind)

                    'get y screen coord
                    ConvYtoPix2(ChartXValue, ChartYValue, ScreenYValue)
                    ' Shifts the tool down by a quarter of its height from the converted Y
                    ' position.
                    LimitLines(Ind).Top = ScreenYValue + LimitLines(Ind).Height / 4


                Next

            End If

        End If

        Exit Sub
Trap1:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub CallOutAnnotationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click

        ' The check mark on ToolStripMenuItem12 holds the callout state; InitAnnotCallout runs
        ' only when turning callouts on.
        If ToolStripMenuItem12.Checked = True Then
            ToolStripMenuItem12.Checked = False
            ' TAnnot follows the check mark so other code can test the callout state.
            TAnnot = False
        Else
            'Initialize the annotations 
            InitAnnotCallout()
            ToolStripMenuItem12.Checked = True
            TAnnot = True
        End If


    End Sub

    Private Sub TrueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrueToolStripMenuItem.Click
        ' Allows drag-zooming on both axes; FullRepaint False avoids repainting the whole chart
        ' while the zoom rectangle is dragged.
        TChart1.Zoom.Direction = ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub

    Private Sub FalseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FalseToolStripMenuItem.Click
        ' Turns off drag-zooming.
        TChart1.Zoom.Direction = ZoomDirections.None
    End Sub

    Private Sub TrueToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TrueToolStripMenuItem1.Click
        ' ShowTags is set first, so each check below takes the True branch and all three series
        ' show their point markers.
        ShowTags = True
        If ShowTags = True Then
            Line1.Pointer.Visible = True
        Else
            Line1.Pointer.Visible = False
        End If
        If ShowTags = True Then
            Line2.Pointer.Visible = True
        Else
            Line2.Pointer.Visible = False
        End If
        If ShowTags = True Then
            Line3.Pointer.Visible = True
        Else
            Line3.Pointer.Visible = False
        End If

    End Sub

    Private Sub FalseToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FalseToolStripMenuItem1.Click
        ' ShowTags is set first, so each check below takes the False branch and all three series
        ' hide their point markers.
        ShowTags = False
        If ShowTags = True Then
            Line1.Pointer.Visible = True
        Else
            Line1.Pointer.Visible = False
        End If
        If ShowTags = True Then
            Line2.Pointer.Visible = True
        Else
            Line2.Pointer.Visible = False
        End If
        If ShowTags = True Then
            Line3.Pointer.Visible = True
        Else
            Line3.Pointer.Visible = False
        End If

    End Sub

    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        ' Smoothing is applied to all three series together.
        Line1.Smoothed = True
        Line2.Smoothed = True
        Line3.Smoothed = True
    End Sub

    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        Line1.Smoothed = False
        Line2.Smoothed = False
        Line3.Smoothed = False
    End Sub

    Private Sub E0ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles E0ToolStripMenuItem.Click

        ' ValueFormat1 also drives the mouse readout and GetValueFormat; "#.0E+0" shows 1234 as
        ' 1.2E+3.
        ValueFormat1 = "#.0E+0"

        Line1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Line1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

        Line2.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Line2.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

        Line3.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Line3.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

    End Sub

    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click

        ' Grouped with two decimals; 1234.5 shows as 1,234.50, with separators following the
        ' current culture.
        ValueFormat1 = "#,##0.00"

        Line1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Line1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

        Line2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Line2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

        Line3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Line3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"


    End Sub

 
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click

        ' One decimal place; 12.345 shows as 12.3.
        ValueFormat1 = "0.0"

        Line1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Line1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

        Line2.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Line2.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

        Line3.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Line3.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
    End Sub

    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click

        ' Whole numbers only; 12.6 shows as 13.
        ValueFormat1 = "0"

        Line1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Line1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Line1.Chart.Axes.Bottom.Labels.ValueFormat = "0"

        Line2.Chart.Axes.Left.Labels.ValueFormat = "0"
        Line2.Chart.Axes.Right.Labels.ValueFormat = "0"
        Line2.Chart.Axes.Bottom.Labels.ValueFormat = "0"

        Line3.Chart.Axes.Left.Labels.ValueFormat = "0"
        Line3.Chart.Axes.Right.Labels.ValueFormat = "0"
        Line3.Chart.Axes.Bottom.Labels.ValueFormat = "0"
    End Sub

    ''' <summary>
    ''' Applies the stored ValueFormat1 to every axis again; any string other than the four Case
    ''' labels leaves the axes unchanged, so a new format must also be added here.
    ''' </summary>
    Public Sub GetValueFormat()

        Select Case ValueFormat1
            Case "0"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "0"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "0"

                Line2.Chart.Axes.Left.Labels.ValueFormat = "0"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "0"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "0"

                Line3.Chart.Axes.Left.Labels.ValueFormat = "0"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "0"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "0"
            Case "0.0"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

                Line2.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

                Line3.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
            Case "#,##0.00"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

                Line2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

                Line3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
            Case "#.0E+0"
                Line1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Line1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Line1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

                Line2.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Line2.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Line2.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

                Line3.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Line3.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Line3.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        End Select


    End Sub

    Private Sub FileToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub
End Class
