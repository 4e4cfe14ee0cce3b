' Handles the mouse, menu and resize events of a polar bar chart form, and keeps its text callouts
' and labels tied to polar positions. Callouts live in 1-based parallel arrays: NumActiveTools1
' plus its font, text and angle/radius arrays, counted by Numcal. CompactObjects drops unflagged
' callouts, and ResizePlots1 converts each stored angle and radius back to pixels whenever the
' chart is sized. Most view menu handlers change a setting and then call InitXY followed by
' ResizePlots1. The resize dialog path converts between centimetres and pixels through
' GetPapsize5, and GetNumSymbols2 rebuilds the legend arrays from per-series values and the
' colours recorded by GetPointerStyle before DisplaySymbols runs.
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Drawing
Imports System.IO
Partial Public Class PolarGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-series values, 0-based by series; GetNumSymbols2 copies entry J into both Ymin5 and
    ''' Ymax5 of legend entry J+1.
    ''' </summary>
    Dim contM1 As Single() ' Array used for get color
    ''' <summary>
    ''' Legend entry count built by GetNumSymbols2; it equals numseries1 after a full run in either
    ''' legend mode and stays 0 when neither mode is checked.
    ''' </summary>
    Dim NumColor1 As Long ' Number of colors defined in contour array
    ''' <summary>
    ''' Series count; it bounds the legend loops and the index guard in PolarBar1_GetSeriesMark.
    ''' </summary>
    Dim numseries1 As Long
    Dim PlotName1() As String ' names shown in the legend
    ''' <summary>
    ''' 1-based legend value ranges; each entry holds a single value, so its min and max are equal.
    ''' </summary>
    Dim Ymin5(), Ymax5() As Single
    Dim LName5() As String ' array for the series labels
    Dim SCalloutLegend() As String ' NameLegend
    ''' <summary>
    ''' Number of live callouts in NumActiveTools1 and its parallel arrays, which are used from
    ''' index 1 to Numcal.
    ''' </summary>
    Dim Numcal As Integer
    Dim NewText1() As String
    Dim Radius1() As Single ' Array to hold radii for elements
    Dim theta1() As Single  ' Array to hold thetas for elements
    ''' <summary>
    ''' Per-callout keep flag; CompactObjects removes every entry whose flag is False.
    ''' </summary>
    Dim TextCallout1() As Boolean
    Dim DrawLine1Select As Boolean
    Dim Contour1() As Color ' array for legend symbol colors
    Dim SName1() As String ' array for the font names
    Dim SizeSymbol1() As Single ' array for size of symbol
    Dim Style1() As Boolean, Style2() As Boolean ' array for bold / italic style
    Dim LineType2() As Boolean ' underline style
    Dim ForeColor1() As Color ' array for the text colors
    ''' <summary>
    ''' Template columns, 1-based, filled one element per line of the template file in the order X,
    ''' Y, C, X size, Y size, U.
    ''' </summary>
    Dim VXplottemplate(), Xsizetemplate(), VYplottemplate(), Ysizetemplate(), VCplottemplate(), Uplot() As Single
    ''' <summary>
    ''' Line count of the last template file read to the end; left unchanged when reading fails.
    ''' </summary>
    Dim numVtemplate As Integer
    ''' <summary>
    ''' Set to -1 only after a template has been read and plotted, after which the open command
    ''' refuses another template.
    ''' </summary>
    Dim Loadtemplate2 As Integer
    ''' <summary>
    ''' Count of label tools in NumActiveTools2, used from index 1 together with AnnotAng3 and
    ''' AnnotRad3.
    ''' </summary>
    Dim NumActiveLabels As Integer
    Dim AnnotAng3() As Single, AnnotRad3() As Single ' array for labels position in radius and angle
    ''' <summary>
    ''' When True, ResizePlots1 also re-places every callout and label after sizing the chart.
    ''' </summary>
    Dim ShowAnnotations As Boolean
    Dim AnnotAng2() As Single, AnnotRad2() As Single ' array for selected Annotations position in radius and angle
    Dim ShowCallouts1 As Boolean
    ''' <summary>
    ''' Set to 1 or 2 by the two plot-type menu items before InitXY runs.
    ''' </summary>
    Dim PlotType2 As Short
    ''' <summary>
    ''' Set True by an annotation click and cleared on mouse down.
    ''' </summary>
    Dim moving1 As Boolean
    ''' <summary>
    ''' Target chart size in pixels, derived by GetPapsize5 from Xplotsize and Yplotsize; used by
    ''' ResizePlots1 when AutosizePlot1 is False.
    ''' </summary>
    Dim Xsizeplot As Single, Ysizeplot As Single
    Dim AutosizePlot1 As Boolean
    ''' <summary>
    ''' Screen resolution in dots per inch for X and Y, refreshed by GetPapsize5.
    ''' </summary>
    Dim SX8 As Single, SY8 As Single
    ''' <summary>
    ''' Callout rectangle tools, 1-based up to Numcal, positioned from AnnotAng2 and AnnotRad2.
    ''' </summary>
    Dim NumActiveTools1() As RectangleTool
    ''' <summary>
    ''' Label rectangle tools, 1-based up to NumActiveLabels, positioned from AnnotAng3 and
    ''' AnnotRad3.
    ''' </summary>
    Dim NumActiveTools2() As RectangleTool
    Dim AnnotationToolMove1() As RectangleTool

    ''' <summary>
    ''' Removes every callout whose TextCallout1 flag is False by shifting all later entries down
    ''' one slot and re-applying each moved entry's font, text and pixel position to the tool now
    ''' holding it. Afterwards it trims Numcal, activates tools 1 to Numcal and disposes the surplus
    ''' ones. Scanning downward means each index is tested before any shift can overwrite it.
    ''' Example: Numcal 3 with flags True, False, True moves entry 3 into slot 2, Numcal becomes 2
    ''' and tool 3 is disposed.
    ''' </summary>
    Public Sub CompactObjects()
        ' Any error ends the routine silently, leaving the arrays as far as the shifts had gone.
        On Error GoTo 1
        Dim I, J, count99 As Integer
        Dim ic As Integer
        Dim xp1, yp1 As Integer
        ' Original count, kept so the trailing tools that become surplus can be found after Numcal
        ' shrinks.
        ic = Numcal
        count99 = 0

        For I = Numcal To 1 Step -1
            ' Closes any in-place edit on the tool before its text is read or moved.
            NumActiveTools1(I).EndEdit()
            If TextCallout1(I) = False Then
                count99 = count99 + 1
                ' The shift runs up to the original Numcal, so stale entries above the live count
                ' are shifted too; they fall outside once Numcal is reduced.
                For J = I To Numcal - 1
                    ForeColor1(J) = ForeColor1(J + 1)
                    SizeSymbol1(J) = SizeSymbol1(J + 1)
                    SName1(J) = SName1(J + 1)
                    Style1(J) = Style1(J + 1)
                    Style2(J) = Style2(J + 1)
                    LineType2(J) = LineType2(J + 1)
                    ' The text is read from the tool itself rather than from NewText1, so edits
                    ' made on the chart travel with the entry.
                    NewText1(J) = NumActiveTools1(J + 1).Text.ToString
                    TextCallout1(J) = TextCallout1(J + 1)
                    Radius1(J) = Radius1(J + 1)
                    theta1(J) = theta1(J + 1)
                    AnnotAng2(J) = AnnotAng2(J + 1)
                    AnnotRad2(J) = AnnotRad2(J + 1)
                    DirectCast(NumActiveTools1(J).Shape, TextShape).Font.Color = ForeColor1(J)
                    DirectCast(NumActiveTools1(J).Shape, TextShape).Font.Name = SName1(J)
                    DirectCast(NumActiveTools1(J).Shape, TextShape).Font.Size = SizeSymbol1(J)
                    DirectCast(NumActiveTools1(J).Shape, TextShape).Font.Bold = Style1(J)
                    DirectCast(NumActiveTools1(J).Shape, TextShape).Font.Italic = Style2(J)
                    DirectCast(NumActiveTools1(J).Shape, TextShape).Font.Underline = LineType2(J)
                    NumActiveTools1(J).Shape.CustomPosition = True
                    NumActiveTools1(J).Text = NewText1(J)
                    NumActiveTools1(J).EndEdit()
                    ' The stored angle and radius give the pixel X that becomes the tool's left
                    ' edge.
                    ConvXtoPix2(AnnotAng2(J), AnnotRad2(J), xp1)
                    NumActiveTools1(J).Left = xp1
                    ConvYtoPix2(AnnotAng2(J), AnnotRad2(J), yp1)
                    ' Centres the callout vertically on its point: with yp1 = 200 and a box 30
                    ' pixels high, Top becomes 185.
                    NumActiveTools1(J).Top = yp1 - NumActiveTools1(J).Bounds.Height / 2
                Next
            End If

        Next

        Numcal = Numcal - count99
        For I = 1 To Numcal
            NumActiveTools1(I).Active = True
        Next
        ' Tools beyond the new count are deactivated and disposed; their slots stay in the array.
        If ic > Numcal Then
            For I = Numcal + 1 To ic
                NumActiveTools1(I).EndEdit()
                NumActiveTools1(I).Active = False
                NumActiveTools1(I).Dispose()
            Next
        End If

        Exit Sub
1:
    End Sub
    ' to change the cursor when crossing the TChart control
    Private Sub TChart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
        On Error GoTo 1


        Exit Sub
1:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub TChart1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp
        On Error GoTo 1


1:
    End Sub
    ''' <summary>
    ''' Toggles the axis-titles check, then rebuilds through InitXY and re-places everything through
    ''' ResizePlots1.
    ''' </summary>
    Private Sub AxesTitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesTitlesToolStripMenuItem.Click
        If AxesTitlesToolStripMenuItem.Checked = True Then
            AxesTitlesToolStripMenuItem.Checked = False
        Else
            AxesTitlesToolStripMenuItem.Checked = True
        End If
        InitXY()
        ResizePlots1()
    End Sub
    Private Sub TChart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        moving1 = False
    End Sub
    ''' <summary>
    ''' Marks a drag in progress and passes the click position and point index to WriteCalloutText3.
    ''' </summary>
    Private Sub TChart1_ClickAnnotation(ByVal sender As Steema.TeeChart.Styles.CustomPoint, ByVal x As Integer, ByVal y As Integer, ByVal valueIndex As Integer) '
        moving1 = True

        WriteCalloutText3(x, y, valueIndex)
        Exit Sub

    End Sub

    Private Sub TChart1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TChart1.Paint

    End Sub

    ''' <summary>
    ''' Sizes the chart and centres it below the menu and tool strips, then, when annotations are
    ''' shown, converts each stored callout and label angle and radius back to pixels. The Normal
    ''' and Maximized branches run identical steps; in any other window state only PlotTitle runs.
    ''' With autosize the chart takes the full form width and the client height left under the
    ''' strips; otherwise it uses Xsizeplot and Ysizeplot. An error skips everything after it,
    ''' PlotTitle included.
    ''' </summary>
    Public Sub ResizePlots1()
        Dim xp1, yp1 As Integer
        On Error GoTo 1

        If WindowState = FormWindowState.Normal Then
            ' Docking is switched off because a docked control ignores explicit size and location.
            TChart1.Dock = DockStyle.None
            If AutosizePlot1 = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height

                TChart1.Width = Me.Width

            Else
                TChart1.Height = Ysizeplot
                TChart1.Width = Xsizeplot
            End If
            Dim TC32 As New Point
            ' Centres horizontally: a 1000-pixel form with a 600-pixel chart gives X = 200.
            TC32.X = Me.Width / 2 - TChart1.Width / 2
            TC32.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = TC32
            If ShowAnnotations = True Then
                AnnotationToolMove1(1).PositionUnits = PositionUnits.Pixels
                Dim angleplot21, radiusplot21 As Single
                Dim I As Integer
                For I = 1 To Numcal
                    ' The chart is redrawn before each callout's position is converted and its
                    ' bounds are read.
                    TChart1.Draw()
                    NumActiveTools1(I).PositionUnits = PositionUnits.Pixels
                    NumActiveTools1(I).EndEdit()
                    radiusplot21 = AnnotRad2(I)
                    angleplot21 = AnnotAng2(I)
                    ConvXtoPix2(angleplot21, radiusplot21, xp1)
                    NumActiveTools1(I).Left = xp1
                    ConvYtoPix2(angleplot21, radiusplot21, yp1)

                    ' Callouts are centred vertically on their point, while the labels below are
                    ' placed with their top edge at it.
                    NumActiveTools1(I).Top = yp1 - NumActiveTools1(I).Bounds.Height / 2
                Next
                For I = 1 To NumActiveLabels
                    NumActiveTools2(I).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    NumActiveTools2(I).PositionUnits = PositionUnits.Pixels
                    angleplot21 = AnnotAng3(I)
                    radiusplot21 = AnnotRad3(I)
                    ConvXtoPix2(angleplot21, radiusplot21, xp1)
                    NumActiveTools2(I).Left = xp1
                    ConvYtoPix2(angleplot21, radiusplot21, yp1)
                    NumActiveTools2(I).Top = yp1


                Next

            End If
        End If
        ' Same steps as the Normal branch, applied after maximizing.
        If WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None

            If AutosizePlot1 = True Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height

                TChart1.Width = Me.Width

            Else
                TChart1.Height = Ysizeplot
                TChart1.Width = Xsizeplot
            End If
            Dim TC32 As New Point
            TC32.X = Me.Width / 2 - TChart1.Width / 2
            TC32.Y = ToolStrip1.Height + MenuStrip1.Height


            TChart1.Location = TC32



            If ShowAnnotations = True Then
                AnnotationToolMove1(1).PositionUnits = PositionUnits.Pixels
                Dim angleplot21, radiusplot21 As Single
                Dim I As Integer

                For I = 1 To Numcal
                    TChart1.Draw()
                    NumActiveTools1(I).PositionUnits = PositionUnits.Pixels
                    NumActiveTools1(I).EndEdit()
                    radiusplot21 = AnnotRad2(I)
                    angleplot21 = AnnotAng2(I)
                    ConvXtoPix2(angleplot21, radiusplot21, xp1)
                    NumActiveTools1(I).Left = xp1
                    ConvYtoPix2(angleplot21, radiusplot21, yp1)
                    NumActiveTools1(I).Top = yp1 - NumActiveTools1(I).Bounds.Height / 2
                Next
                For I = 1 To NumActiveLabels
                    NumActiveTools2(I).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    NumActiveTools2(I).PositionUnits = PositionUnits.Pixels
                    angleplot21 = AnnotAng3(I)
                    radiusplot21 = AnnotRad3(I)
                    ConvXtoPix2(angleplot21, radiusplot21, xp1)
                    NumActiveTools2(I).Left = xp1
                    ConvYtoPix2(angleplot21, radiusplot21, yp1)
                    NumActiveTools2(I).Top = yp1
                Next

            End If
        End If
        PlotTitle()

1:
    End Sub
    Private Sub Form1_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged

    End Sub

    Private Sub TChart1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.SizeChanged

    End Sub
    '
    Private Sub OpenTemplateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click
        ' On any error the handler closes whichever reader and stream were opened and shows the
        ' error text.
        On Error GoTo 1
        ' Only one template can be loaded per form.
        If Loadtemplate2 = -1 Then
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If
        Dim OpenDialog1 As New OpenFileDialog
        Dim ReadFile1 As String
        OpenDialog1.Filter = ("Template Files (*.xpt)|*.xpt|All Files (*.*)|*.*")
        If OpenDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ReadFile1 = OpenDialog1.FileName

        Else
            Exit Sub
        End If
        ' Filter1 is fixed at 2, so each line is split on commas with no lines skipped.
        Filter1 = 2
        Select Case Filter1
            Case 1
                Delimiter1 = vbTab
                Skip1 = 0
            Case 2
                Delimiter1 = ","
                Skip1 = 0
            Case 3


        End Select
        Dim Stream As FileStream = Nothing
        Dim Reader As StreamReader = Nothing
        Dim i1 As Integer
        i1 = 0
        Stream = New FileStream(ReadFile1, FileMode.Open, FileAccess.Read)
        Reader = New StreamReader(Stream)
        Dim Delimit1
        Do Until Reader.EndOfStream
            i1 = i1 + 1
            ' The arrays grow by one element per line, leaving index 0 unused.
            ReDim Preserve VXplottemplate(i1), Xsizetemplate(i1), VYplottemplate(i1)
            ReDim Preserve Ysizetemplate(i1), VCplottemplate(i1), Uplot(i1)
            Delimit1 = Split(Reader.ReadLine, Delimiter1)
            VXplottemplate(i1) = Delimit1(0)
            VYplottemplate(i1) = Delimit1(1)
            VCplottemplate(i1) = Delimit1(2)
            Xsizetemplate(i1) = Delimit1(3)
            Ysizetemplate(i1) = Delimit1(4)
            Uplot(i1) = Delimit1(5)
        Loop
        ' The count is recorded only after the whole file has been read.
        numVtemplate = i1
        Reader.Close()
        Stream.Close()
        PlotTemplate()
        ' The flag is set only after PlotTemplate returns, so a failed read leaves the command
        ' available.
        Loadtemplate2 = -1
        Exit Sub
1:
        If Reader IsNot Nothing Then Reader.Close()
        If Stream IsNot Nothing Then Stream.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Open File Error")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub TChart1_RoundRectClicked(ByVal obj As DrawLine) Handles DrawLine1.Select

        ' A selected line is deleted with the Delete key (TChart1_KeyDown1).
        DrawLineNumb = True
    End Sub

    ''' <summary>
    ''' Toggles the legend from the menu check: when unchecked it checks the item and re-applies the
    ''' full legend style before showing the legend; otherwise it hides it. legendOn1 is always
    ''' True, so the second branch covers every checked case.
    ''' </summary>
    Private Sub ChartLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartLegendToolStripMenuItem.Click
        Dim legendOn1 As Boolean
        legendOn1 = True
        Dim ChartLegend As Boolean = ChartLegendToolStripMenuItem.Checked
        If ChartLegend = False Then

            ChartLegendToolStripMenuItem.Checked = True

            ' Opaque legend on the right, sized to its contents, and set not to shrink the chart
            ' area.
            PolarBar1.Chart.Legend.Transparency = 0

            PolarBar1.Chart.Legend.Transparent = False

            PolarBar1.Chart.Legend.Alignment = LegendAlignments.Right
            PolarBar1.Chart.Legend.AutoSize = True
            PolarBar1.Chart.Legend.ResizeChart = False

            PolarBar1.Chart.Legend.Visible = True

            PolarBar1.Chart.Legend.Title.Font.Name = "Arial"
            PolarBar1.Chart.Legend.Title.Font.Size = 12
            PolarBar1.Chart.Legend.Title.Text = "Legend"
            PolarBar1.Chart.Legend.Title.Visible = True

            ' The legend scroll bar appears only when the entries overflow.
            LegendScrollBar1.DrawStyle = ScrollBarDrawStyle.WhenNeeded
            PolarBar1.Chart.Legend.CustomPosition = False
            PolarBar1.Chart.Legend.TopLeftPos = 1
            PolarBar1.Chart.Legend.DrawBehind = False

        ElseIf ChartLegend = legendOn1 Then
            PolarBar1.Chart.Legend.Visible = False
            ChartLegendToolStripMenuItem.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Toggles callout display; InitAnnotCallout runs only when callouts are being switched on.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        If ToolStripMenuItem10.Checked = True Then
            ToolStripMenuItem10.Checked = False
            ShowCallouts1 = False
        Else
            InitAnnotCallout()
            ToolStripMenuItem10.Checked = True
            ShowCallouts1 = True
        End If
        ' ᝏ shows the callout of a clicked point only while this item is checked.
        ᙏᙂ = ShowCallouts1
    End Sub
    Private Sub TrueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        ' Turning zoom on also sets full repaint; the matching off item only clears the direction,
        ' so FullRepaint stays set.
        TChart1.Zoom.Direction = ZoomDirections.Both
        TChart1.Zoom.FullRepaint = True
    End Sub
    Private Sub FalseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = ZoomDirections.None
    End Sub

    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        InitXY()
        ResizePlots1()
    End Sub

    ''' <summary>
    ''' Slides the chart vertically, treating the scroll value as a percentage of the chart height
    ''' measured from the middle of the form below the strips. Example: form height 800, strips 50
    ''' pixels, chart 1200 high and value 50 give Top = 400 + 51 - 600 = -149.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        TChart1.Top = Me.Height / 2 + (1 + ToolStrip1.Height + MenuStrip1.Height) - TChart1.Height * (VScrollBar1.Value / 100)
        ' The strips are brought to the front because the chart can be moved up underneath them.
        MenuStrip1.BringToFront()
        ToolStrip1.BringToFront()
    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        ' Example: a form 1000 wide, a chart 1600 wide and value 25 give Left = 500 - 400 = 100.
        TChart1.Left = Me.Width / 2 - TChart1.Width * (HScrollBar1.Value / 100)
    End Sub

    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click

    End Sub
    ''' <summary>
    ''' Reads the form's screen resolution and converts Xplotsize and Yplotsize, treated as
    ''' centimetres, to pixels: 20 cm at 96 dpi gives 20 / 2.54 * 96, about 756 pixels.
    ''' </summary>
    Public Sub GetPapsize5()
        ' get screen resolution
        Dim g7 As Graphics = Me.CreateGraphics()
        SY8 = g7.DpiY
        SX8 = g7.DpiX
        g7.Dispose()

        ' Get size of plot form
        Xsizeplot = Xplotsize / 2.54 * SX8
        Ysizeplot = Yplotsize / 2.54 * SY8


    End Sub
    ''' <summary>
    ''' Opens the resize dialog with the current chart size in centimetres, then applies the result.
    ''' GetPapsize5 runs first so that SX8 and SY8 hold the resolution before the
    ''' pixel-to-centimetre division.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        GetPapsize5()
        Xplotsize = TChart1.Width / SX8 * 2.54
        Yplotsize = TChart1.Height / SY8 * 2.54
        ResizePlot1.ShowDialog()
        ' Cancel1 = -1 means the dialog was cancelled; it is reset to 0 and nothing else changes.
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            AutosizePlot1 = Autosizemap1
            ' The second call converts the possibly new centimetre sizes to pixels before
            ' ResizePlots1 uses them.
            GetPapsize5()
            ResizePlots1()
            ' When the chart is wider than the form or taller than the area under the strips, both
            ' scroll bars are placed along the bottom and right edges and shown; otherwise both
            ' are hidden and disabled.
            If TChart1.Width > Me.Width Or TChart1.Height > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height Then
                HScrollBar1.Height = 20
                VScrollBar1.Width = 20
                HScrollBar1.Width = ClientSize.Width
                HScrollBar1.Left = 0
                HScrollBar1.Top = ClientSize.Height - 20
                HScrollBar1.Enabled = True
                HScrollBar1.Visible = True
                ' The vertical bar spans the gap between the strips and the horizontal bar.
                VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
                VScrollBar1.Left = ClientSize.Width - 20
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
        End If
    End Sub

    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        PlotType2 = 1
        InitXY()
        ResizePlots1()
    End Sub

    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        PlotType2 = 2
        InitXY()
        ResizePlots1()
    End Sub
    ''' <summary>
    ''' Records each point's colour by value index in Colors3, which GetNumSymbols2 later copies
    ''' into the legend colours.
    ''' </summary>
    Private Sub PolarBar1_GetPointerStyle(ByVal sender As Styles.CustomPolar, ByVal e As Styles.GetPointerStyleEventArgs) Handles PolarBar1.GetPointerStyle
        Colors3(e.ValueIndex) = e.Color
    End Sub
    '
    Private Sub PolarBar1_GetSeriesMark(ByVal sender As Styles.Series, ByVal e As Styles.GetSeriesMarkEventArgs) Handles PolarBar1.GetSeriesMark
        ' While labels are on, point marks show the LName5 name; marks with indices above
        ' numseries1 keep their default text.
        If NoLabels = False Then
            If e.ValueIndex <= numseries1 Then
                e.MarkText = LName5(e.ValueIndex)
            End If
        End If
    End Sub
    ' to show the outline of the bars
    Private Sub TrueToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem2.Click
        PolarBar1.Pen.Visible = True
    End Sub
    ' to hide the outline of the bars
    Private Sub FalseToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem2.Click
        PolarBar1.Pen.Visible = False
    End Sub
    ''' <summary>
    ''' The two legend items work as a pair with exactly one checked, and GetNumSymbols2 rebuilds
    ''' the arrays before DisplaySymbols draws them.
    ''' </summary>
    Private Sub SampleLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SampleLegendToolStripMenuItem.Click
        SampleLegendToolStripMenuItem.Checked = True
        NameLegendToolStripMenuItem.Checked = False
        GetNumSymbols2()
        DisplaySymbols()
    End Sub

    Private Sub NameLegendToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameLegendToolStripMenuItem.Click
        SampleLegendToolStripMenuItem.Checked = False
        NameLegendToolStripMenuItem.Checked = True
        GetNumSymbols2()
        DisplaySymbols()
    End Sub
    '
    Public Sub GetNumSymbols2()
        ' Builds 1-based legend arrays from 0-based series data: entry n takes series n-1's value
        ' and colour, with the name taken from LName5 in sample mode or SCalloutLegend in name
        ' mode. Example: numseries1 = 3 fills entries 1 to 3 from series 0 to 2. Any error stops
        ' the build part way and resets the cursor.
        On Error GoTo 1
        NumColor1 = 0
        Dim I, J As Short

        If SampleLegendToolStripMenuItem.Checked = True Then
            NumColor1 = 0

            For J = 0 To numseries1 - 1
                NumColor1 = NumColor1 + 1
                ' ReDim Preserve to the running count also shrinks arrays left larger by an
                ' earlier build, so each array ends with upper bound NumColor1.
                ReDim Preserve Ymin5(CInt(NumColor1)), Ymax5(CInt(NumColor1))
                ReDim Preserve PlotName1(CInt(NumColor1))
                ReDim Preserve Contour1(CInt(NumColor1))
                Ymax5(NumColor1) = contM1(J)
                Ymin5(NumColor1) = contM1(J)
                PlotName1(NumColor1) = LName5(J)
                Contour1(NumColor1) = Colors3(J)
            Next

        ElseIf NameLegendToolStripMenuItem.Checked = True Then

            NumColor1 = 0
            For J = 0 To numseries1 - 1
                NumColor1 = NumColor1 + 1
                ReDim Preserve Ymin5(CInt(NumColor1)), Ymax5(CInt(NumColor1))
                ReDim Preserve PlotName1(CInt(NumColor1))
                ReDim Preserve Contour1(CInt(NumColor1))
                Ymax5(NumColor1) = contM1(J)
                Ymin5(NumColor1) = contM1(J)
                PlotName1(NumColor1) = SCalloutLegend(J)
                Contour1(NumColor1) = Colors3(J)
            Next

        End If
        ' DisplaySymbols draws these: the count, colours and names, and for each entry its
        ' Minsymbol character (symbol code + 32, as ConvertSymbol maps it).
        ᠨ = NumColor1
        ᢎ = Contour1
        ᡆ = PlotName1
        ReDim ᡈ(CInt(NumColor1))
        For J = 1 To NumColor1
            ᡈ(J) = ᡇ(J - 1) + 32
        Next
        Exit Sub
1:
        Cursor.Current = Cursors.Default
    End Sub


End Class
