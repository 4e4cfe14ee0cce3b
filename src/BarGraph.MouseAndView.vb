' Handles the bar chart form's user interaction. Pointer moves are shown as axis values in the
' toolbar, clicked bars get a callout, and a comma-delimited template file is read into parallel
' arrays and plotted. Menu items set the label format, zoom, axis scrolling, tick spacing and plot
' size, and scroll bars move the chart when it outgrows the form. ValueFormat1 is shared by the
' format menus, GetValueFormat and the pointer readout. Plot size is kept in centimetres
' (Xplotsize, Yplotsize) and converted to pixels through the screen DPI that GetPapsize5 reads.
' Dialogs report a cancel through Cancel1 or CancelSelect set to -1, and the handlers here reset
' those flags to 0.
Imports Steema.TeeChart.Styles
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Drawing2D

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Series2 through Scaleatdepth2, FinalSeries and FinalScaleatdepth are parallel arrays indexed
    ''' 0 to TotalRecords-1; SortData1 swaps them together so each index keeps describing one
    ''' record.
    ''' </summary>
    Dim Series2() As Single
    Dim SeriesColor() As Color
    ''' <summary>
    ''' Number of records SortData1 sorts; at 0 or 1 its loops do not run.
    ''' </summary>
    Dim TotalRecords As Long
    Dim Labels2() As String
    Dim Scaleatdepth2() As String
    Dim Selected1 As Boolean
    Dim FinalSeries() As Double
    Dim FinalScaleatdepth() As Double
    ''' <summary>
    ''' The four Template arrays are filled by OpenTemplate from index 1 up to TotalRecords1; index
    ''' 0 keeps its default value.
    ''' </summary>
    Dim TemplateSeries() As Single
    Dim TemplateScaleatdepths() As Single
    Dim TemplateValues() As Single
    Dim TemplateScaleatdepth() As Single
    Dim TotalRecords1 As Integer
    ''' <summary>
    ''' Becomes -1 once a template has been loaded and plotted, and from then on OpenTemplate
    ''' refuses another load.
    ''' </summary>
    Dim Templateopened As Integer
    Dim DefaultA As Boolean
    ''' <summary>
    ''' Plot size in pixels, computed by GetPapsize5 from Xplotsize and Yplotsize in centimetres.
    ''' </summary>
    Dim Xpagesize As Single
    Dim Ypagesize As Single
    Dim Autosizemap As Boolean
    ''' <summary>
    ''' Number of intervals the left-axis range is divided into when ToolStripMenuItem20 sets the
    ''' tick increment.
    ''' </summary>
    Dim Numticks As Integer
    Dim MinorTicks1 As Boolean
    Dim ErrorMessage1 As String
    ''' <summary>
    ''' True from a bar click until the mouse is released.
    ''' </summary>
    Dim ClickSeries2 As Boolean
    ''' <summary>
    ''' Filled from the form's Graphics by GetPapsize5, so it stays 0 until that has run at least
    ''' once.
    ''' </summary>
    Dim Dpix As Single   'pixels/in
    Dim Dpiy As Single

    Private Sub TChart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove

        ' Any error, such as the pointer lying outside the axes, ends the handler quietly and
        ' leaves the text boxes unchanged.
        On Error GoTo LabelError
        Dim Valuex As Single
        Dim Valuey As Single

        ' Format yields text that is turned back into a Single, so the value shown is rounded to
        ' ValueFormat1. For example, 12.34 under "#.0E+0" becomes "1.2E+1" and is shown as 12.
        Valuex = Format(Bar1.XScreenToValue(e.X), ValueFormat1)
        Valuey = Format(Bar1.YScreenToValue(e.Y), ValueFormat1)

        XToolStripTextBox1.Text = Valuex
        YToolStripTextBox1.Text = Valuey
        Exit Sub

LabelError:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TChart1_MouseUp_Renamed(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp
    End Sub

    Private Sub TChart1_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ClickSeries2 = False
    End Sub

    ''' <summary>
    ''' Marks that a bar was clicked, then points the callout at that bar.
    ''' </summary>
    Private Sub Bar11_ClickBar(ByVal sender As Steema.TeeChart.Styles.CustomPoint, ByVal Valuex As Integer, ByVal Seriesindex As Integer, ByVal i As Integer)

        ClickSeries2 = True
        AnnotPointer(Valuex, Seriesindex, i)

    End Sub

    ''' <summary>
    ''' Points the callout box at bar Valuex of the series clicked.
    ''' </summary>
    Sub AnnotPointer(ByVal Valuex As Integer, ByVal Seriesindex As Integer, ByVal i As Integer)
        ' CalcXPos and CalcYPos give the screen position of point Valuex in the clicked series, so
        ' the callout follows the bar even after zooming or resizing.
        CalloutLabel(Valuex, TChart1.Series(Seriesindex).CalcXPos(Valuex), TChart1.Series(Seriesindex).CalcYPos(Valuex))
    End Sub

    Private Sub DrawLine2_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select

    End Sub
    Private Sub TChart1_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub
    ''' <summary>
    ''' Reads a template of four comma-separated numeric fields per line, fills the Template arrays
    ''' and plots them. Only one template can be loaded per form.
    ''' </summary>
    Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click

        On Error GoTo LabelError
        Dim DialogBox As New OpenFileDialog
        Dim FilePath As String
        Dim file As System.IO.FileStream
        Dim Reader As System.IO.StreamReader
        Dim i As Long
        Dim Arr As Object

        If Templateopened = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Cannot Load Template")
            Exit Sub
        Else

            DialogBox.Filter = "Template Files (*.xpt)|*.xpt|All Files (*.*)|*.*"
            If DialogBox.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            FilePath = DialogBox.FileName

            ' Filter1 is set to 2 right before the Select, so the comma branch is always taken;
            ' Delimiter1 and Skip1 are shared values set here for the read.
            Filter1 = 2

            Select Case Filter1
                Case 1 : Delimiter1 = vbTab
                    Skip1 = 0
                Case 2 : Delimiter1 = ","
                    Skip1 = 0
                Case 3 : 'do nothing
            End Select

            i = 0
            file = New System.IO.FileStream(FilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Reader = New System.IO.StreamReader(file)

            ' The arrays grow by one per line. A three-line file ends with arrays of length 4,
            ' data at indices 1 to 3, and TotalRecords1 = 3. An empty file skips the loop, plots
            ' nothing and still sets Templateopened.
            Do While Reader.EndOfStream = False
                i = i + 1
                ReDim Preserve TemplateSeries(i)
                ReDim Preserve TemplateScaleatdepths(i)
                ReDim Preserve TemplateValues(i)
                ReDim Preserve TemplateScaleatdepth(i)
                ' A line with fewer than four fields, or a field that is not a number, raises an
                ' error here and jumps to LabelError. Rows read before it stay in the arrays, but
                ' Templateopened stays unchanged, so another load can be tried.
                Arr = Split(Reader.ReadLine, Delimiter1)
                TemplateSeries(i) = Arr(0)
                TemplateValues(i) = Arr(1)
                TemplateScaleatdepths(i) = Arr(2)
                TemplateScaleatdepth(i) = Arr(3)
            Loop

            TotalRecords1 = i
            Reader.Close()
            file.Close()

            ' Plotting comes before the flag is set, so an error while plotting leaves the form
            ' able to load again.
            PlotTemplate()
            Templateopened = -1
        End If
        Exit Sub
LabelError:
        Cursor.Current = Cursors.Default
        ErrorMessage1 = Err.Description
        ' Reader or file can still be Nothing if the error happened before they were opened, hence
        ' the checks.
        If Not Reader Is Nothing Then Reader.Close()
        If Not file Is Nothing Then file.Close()
        MsgBox(ErrorMessage1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Open File Error")

    End Sub

    ''' <summary>
    ''' Bubble sort into ascending FinalSeries order, with every swap copied to the other six
    ''' parallel arrays. Each pass runs from the end down to j and carries the smallest remaining
    ''' value to index j-1. For {3,1,2}, pass 1 gives {1,3,2} and pass 2 gives {1,2,3}.
    ''' </summary>
    Private Sub SortData1()

        Dim i, j As Integer
        Dim Temp1 As Double
        Dim Temp2 As String
        Dim Temp3 As Color
        Dim NeedsSorting As Boolean

        For j = 1 To TotalRecords - 1
            For i = TotalRecords - 1 To j Step -1
                If FinalSeries(i - 1) > FinalSeries(i) Then
                    Temp1 = FinalSeries(i - 1)
                    FinalSeries(i - 1) = FinalSeries(i)
                    FinalSeries(i) = Temp1
                    ' Temp1 is a Double but also carries Single values from Series2 and Values2;
                    ' converting Single to Double and back keeps the value.
                    Temp1 = Series2(i - 1)
                    Series2(i - 1) = Series2(i)
                    Series2(i) = Temp1
                    Temp2 = Labels2(i - 1)
                    Labels2(i - 1) = Labels2(i)
                    Labels2(i) = Temp2
                    Temp3 = SeriesColor(i - 1)
                    SeriesColor(i - 1) = SeriesColor(i)
                    SeriesColor(i) = Temp3
                    Temp1 = Values2(i - 1)
                    Values2(i - 1) = Values2(i)
                    Values2(i) = Temp1
                    Temp1 = FinalScaleatdepth(i - 1)
                    FinalScaleatdepth(i - 1) = FinalScaleatdepth(i)
                    FinalScaleatdepth(i) = Temp1
                    Temp2 = Scaleatdepth2(i - 1)
                    Scaleatdepth2(i - 1) = Scaleatdepth2(i)
                    Scaleatdepth2(i) = Temp2
                    NeedsSorting = True
                End If
            Next i
            ' A pass with no swaps means the data is ordered, so j is pushed to TotalRecords to
            ' end the outer loop; otherwise the flag is cleared for the next pass.
            If NeedsSorting <> True Then
                j = TotalRecords
            Else
                NeedsSorting = False
            End If
        Next j

    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DrawLine1_Select(ByVal sender As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.Select
        StartEdit = True
    End Sub

    Private Sub Bar1_GetSeriesMark(ByVal sender As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs) Handles Bar1.GetSeriesMark
    End Sub

    ''' <summary>
    ''' Toggles DefaultA; turning it on calls InitAnnotCallout first, so the callout is set up
    ''' before it is marked active.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click

        If ToolStripMenuItem10.Checked Then
            ToolStripMenuItem10.Checked = False
            DefaultA = False
        Else
            InitAnnotCallout()
            ToolStripMenuItem10.Checked = True
            DefaultA = True
        End If

    End Sub

    Private Sub TrueToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        ' Allows drag-zoom in both directions; FullRepaint set to False draws the zoom rectangle
        ' without repainting the whole chart.
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub

    Private Sub FalseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
    End Sub

    Private Sub ToolStripMenuItem13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click

        On Error GoTo LabelError

        ResizePlot1.ShowDialog()
        ' ResizePlot1 sets Cancel1 to -1 on cancel, and the flag is reset here so the next dialog
        ' opens with it cleared.
        If Cancel1 = -1 Then  'Cancel button was hit
            Cancel1 = 0   ' reset variable
            Exit Sub
        End If
        ResizePlots1()

' Reached both after an error and after a normal resize; nothing follows, so errors are dropped
' silently.
LabelError:

    End Sub

    ''' <summary>
    ''' Each format item stores the pattern in ValueFormat1, for the pointer readout and
    ''' GetValueFormat, and applies it to all four axes of each series' chart.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        ValueFormat1 = "0"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "0"
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        ValueFormat1 = "0.0"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "0.0"
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        ValueFormat1 = "#,##0.00"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"
    End Sub

    Private Sub E0ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles E0ToolStripMenuItem.Click
        ValueFormat1 = "#.0E+0"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
    End Sub

    ''' <summary>
    ''' Reapplies ValueFormat1 to the left, right and bottom axes of the three series' charts. Top
    ''' axes are left as they are, and a value not listed leaves every axis unchanged.
    ''' </summary>
    Public Sub GetValueFormat()
        Select Case ValueFormat1
            Case "0" : Bar1.Chart.Axes.Left.Labels.ValueFormat = "0"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "0"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0"

                Bar2.Chart.Axes.Left.Labels.ValueFormat = "0"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "0"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0"

                Bar3.Chart.Axes.Left.Labels.ValueFormat = "0"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "0"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0"
            Case "0.0" : Bar1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

                Bar2.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"

                Bar3.Chart.Axes.Left.Labels.ValueFormat = "0.0"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "0.0"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
            Case "#,##0.00" : Bar1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

                Bar2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"

                Bar3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
            Case "#.0E+0" : Bar1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Bar1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

                Bar2.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Bar2.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"

                Bar3.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
                Bar3.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
                Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        End Select
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        ' Resets the bar series first, then applies the preferred graph type over that default.
        InitBar1()
        GetGraphType()  'Get preferred graph type 
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll

        ' Moves the chart up by the scrolled fraction of its height, starting from half the form
        ' height below the tool strips. With Height 800, strips of 25 and 24, chart height 1000
        ' and Value 50, Top = 400 + 50 - 500 = -50.
        TChart1.Top = (Me.Height / 2 + (1 + ToolStrip1.Height + MenuStrip1.Height)) - TChart1.Height * (VScrollBar1.Value / 100)
        ' The chart can now overlap the strips, so they are brought back on top.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()

    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

        ' With Width 1000 and a 1500-pixel chart, Value 0 puts Left at 500 and Value 100 puts it
        ' at -1000.
        TChart1.Left = Me.Width / 2 - TChart1.Width * (HScrollBar1.Value / 100)

    End Sub

    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged

        ' Scroll bars show only when the chart is wider than the form or taller than the client
        ' area below the tool strips. ToolStripMenuItem19 repeats this same layout block, so a
        ' change here needs the same change there.
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = ClientSize.Width
            HScrollBar1.Left = 0
            ' In this branch the horizontal bar sits on the client area's bottom edge, and the
            ' vertical bar fills the height between the strips and that bar.
            HScrollBar1.Top = ClientSize.Height - 20

            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = (1 + ToolStrip1.Height + MenuStrip1.Height)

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
            VScrollBar1.Top = (0 + ToolStrip1.Height + MenuStrip1.Height)

            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click

        ' Reads the DPI first so the current chart size can be expressed in centimetres for the
        ' dialog. A 960-pixel width at 96 dpi gives 960 / 96 * 2.54 = 25.4 cm.
        GetPapsize5()
        Xplotsize = TChart1.Width / Dpix * 2.54
        Yplotsize = TChart1.Height / Dpiy * 2.54

        ResizePlot1.ShowDialog()

        If Cancel1 = -1 Then  'Cancel button was hit
            Cancel1 = 0   ' reset variable
        Else
            ' GetPapsize5 runs again to turn the dialog's centimetre sizes back into pixels, which
            ' become TWidth and THeight for ResizePlots1.
            bAutoSize = Autosizemap1
            GetPapsize5()
            TWidth = Xpagesize : THeight = Ypagesize
            ResizePlots1()

            ' The new size can change whether the chart fits, so the scroll-bar layout from
            ' TChart1_SizeChanged is reapplied.
            If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
                HScrollBar1.Height = 20
                VScrollBar1.Width = 20
                HScrollBar1.Width = ClientSize.Width
                HScrollBar1.Left = 0
                HScrollBar1.Top = ClientSize.Height - 20

                HScrollBar1.Enabled = True
                HScrollBar1.Visible = True

                VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
                VScrollBar1.Left = ClientSize.Width - 20
                VScrollBar1.Top = (1 + ToolStrip1.Height + MenuStrip1.Height)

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
                VScrollBar1.Top = (0 + ToolStrip1.Height + MenuStrip1.Height)

                VScrollBar1.Enabled = False
                VScrollBar1.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the plot size from centimetres to pixels at the screen DPI; 25.4 cm at 96 dpi gives
    ''' 25.4 / 2.54 * 96 = 960 pixels. The Graphics object is used only to read the DPI and is
    ''' disposed at once.
    ''' </summary>
    Public Sub GetPapsize5()

        Dim g As Graphics = Me.CreateGraphics()
        Dpiy = g.DpiY  ' pixels/in
        Dpix = g.DpiX
        g.Dispose()
        Xpagesize = Xplotsize / 2.54 * Dpix
        Ypagesize = Yplotsize / 2.54 * Dpiy

    End Sub

    Private Sub ToolStripMenuItem20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click

        ' Seeds the shared NumTicks1 so SetTicks1 opens showing the current count, and takes the
        ' value back only when the dialog was not cancelled.
        NumTicks1 = Numticks

        SetTicks1.ShowDialog()

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        Else
            Numticks = NumTicks1
        End If

        ' The increment splits the axis range evenly; a range of 0 to 100 with Numticks 5 gives
        ' ticks every 20.
        Bar1.Chart.Axes.Left.Increment = (Bar1.Chart.Axes.Left.Maximum - Bar1.Chart.Axes.Left.Minimum) / Numticks
        ' The right axis uses the left axis's range, so both axes show the same ticks.
        Bar1.Chart.Axes.Right.Increment = (Bar1.Chart.Axes.Left.Maximum - Bar1.Chart.Axes.Left.Minimum) / Numticks
        TChart1.Refresh()

    End Sub

    Private Sub ToolStripTextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.Click


    End Sub

    Private Sub ToolStripTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress


        ' Acts only on Enter (character 13), so typing a number does not zoom on each keystroke.
        If e.KeyChar = Chr(13) Then

            Dim ZoomPercent1 As Double

            ' Val reads only the leading number, so "150%" gives 150 and text with no number gives
            ' 0, which is rejected.
            ZoomPercent1 = Val(ToolStripTextBox1.Text)

            ' Percentages outside 1 to 1000 are refused before the chart is touched.
            If ZoomPercent1 < 1 Or ZoomPercent1 > 1000 Then
                MsgBox("Enter a value between 1 and 1000", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Incorrect Zoom Percent")
                Exit Sub
            Else
                TChart1.Chart.Graphics3D.Chart.Zoom.ZoomPercent(ZoomPercent1)
            End If

        End If

    End Sub

    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click

        ' Turns axis scrolling on; the False item below turns it off.
        AxisScroll1.Active = True
    End Sub

    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        AxisScroll1.Active = False
    End Sub

    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        ' Turning minor ticks on affects the left and right axes only, while turning them off
        ' clears all four axes.
        MinorTicks1 = True
        Bar1.Chart.Axes.Left.MinorTicks.Visible = True
        Bar1.Chart.Axes.Right.MinorTicks.Visible = True
        TChart1.Refresh()
    End Sub

    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click
        MinorTicks1 = False
        Bar1.Chart.Axes.Left.MinorTicks.Visible = False
        Bar1.Chart.Axes.Bottom.MinorTicks.Visible = False
        Bar1.Chart.Axes.Right.MinorTicks.Visible = False
        Bar1.Chart.Axes.Top.MinorTicks.Visible = False
        TChart1.Refresh()
    End Sub

End Class
