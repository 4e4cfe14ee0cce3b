' Menu and toolbar actions, printing and help for a form built around the TeeChart control
' TChart1, together with the resize layout that keeps the chart and its labels in place.
' DisplaySymbols builds a symbol legend as formatted rich text. Copy, print preview and export
' switch LegendScrollBar1 off while they run and back on afterwards. TChart1_GetAxisLabel fills
' PointAnnotation with details of one bubble point. Form1_SizeChanged resizes and centres the
' chart, then moves the threshold and class labels to match the new scaling. The fields below are
' the state these routines share, and DiagramDrawn and AutoSizeChart decide how the chart is laid
' out.
Imports Steema.TeeChart.Styles
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    Dim SymbolCount As Long
    Dim GraphType As String
    Dim DataCount As Long
    Dim SymbolNames() As String
    Dim SymbolChars() As Single
    Dim SampleLabels() As String
    ''' <summary>
    ''' Upper bound of the 1-based loops over ThresholdLabels, ThresholdX and ThresholdY in the
    ''' resize handler; when it is zero, no threshold label is moved.
    ''' </summary>
    Dim ThresholdCount As Integer
    Dim SelectMode As Boolean
    Dim SymbolColors() As Color
    Dim PointValues() As Double
    Dim LabelColor As System.Drawing.Color
    ''' <summary>
    ''' Pixel positions of the class labels, used to place them again when the window is in the
    ''' normal state.
    ''' </summary>
    Dim ClassLabelX() As Single
    Dim ClassLabelY() As Single
    Dim ClassLabelCount As Integer

    ''' <summary>
    ''' Class label positions as chart data values, converted to pixels again when the window is
    ''' maximized.
    ''' </summary>
    Dim ClassLabelXVal() As Single
    Dim ClassLabelYVal() As Single

    ''' <summary>
    ''' While False, the resize handler forces AutoSizeChart on and moves no labels; while True, it
    ''' also calls PlotTitle.
    ''' </summary>
    Dim DiagramDrawn As Boolean
    Dim ThresholdX() As Single
    Dim ThresholdY() As Single
    ''' <summary>
    ''' Chooses whether TChart1_GetAxisLabel fills and shows PointAnnotation or hides it.
    ''' </summary>
    Dim ShowPointInfo As Boolean

    ''' <summary>
    ''' Fixed chart size used by the resize handler whenever AutoSizeChart is False.
    ''' </summary>
    Dim ChartWidth As Single
    Dim ChartHeight As Single

    Dim AutoSizeChart As Boolean

    ''' <summary>
    ''' Rectangle tools indexed from 1, matching the loop bounds ThresholdCount and ClassLabelCount.
    ''' </summary>
    Dim ThresholdLabels() As Steema.TeeChart.Tools.RectangleTool
    Dim ClassLabels() As Steema.TeeChart.Tools.RectangleTool

    Dim PointAnnotation As Steema.TeeChart.Tools.Annotation


    ''' <summary>
    ''' Shows the legend form and rebuilds its rich text: a bold heading, then one line per entry
    ''' made of the entry number, its symbol glyph and its description. If an error occurs, control
    ''' jumps to ErrHand, which restores the cursor and leaves the text as far as it was built.
    ''' </summary>
    Sub DisplaySymbols()

        On Error GoTo ErrHand
        SymbLeg1.Show()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim tt1, tt2 As Long

        ' Emptying Rtf puts the caret at the start. Each SelectedText assignment inserts at the
        ' caret and moves it past the new text, so the Selection properties set before an insert
        ' format the text that follows.
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' Kept hidden while the text is built, and shown again once the loop ends.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = 0
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "Symbol Legend"
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr

        SymbLeg1.RichTextBoxPrintCtrl1.SelectionAlignment = HorizontalAlignment.Left
        ' The legend lists of GetNumSymbols2 are 1-based, so entries run from 1 to NSymbSize; a
        ' count of zero writes only the heading.
        For tt1 = 1 To NSymbSize
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = NSymbColor(tt1)
            ' The number takes the entry's colour, so entry 3 begins with "3. " in NSymbColor(3).
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = tt1 & ". "
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Minsymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = NSymbColor(tt1)
            ' Symbols 1 to 14 are the characters 33 to 46 of the symbol font (as ConvertSymbol).
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(NSymbStyle1(tt1) + 32)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & NSymbStyle2(tt1)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr

        Next
        ' Moves the caret back near the top of the finished text.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True

        Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
ErrHand:
        Windows.Forms.Cursor.Current = Cursors.Default


    End Sub

    Private Sub OnlineHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click


    End Sub

    ''' <summary>
    ''' The legend scroll bar is switched off so the copied bitmap leaves it out. The clipboard is
    ''' cleared first so that only the chart bitmap is left on it.
    ''' </summary>
    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        LegendScrollBar1.Active = False

        My.Computer.Clipboard.Clear()
        TChart1.Export.Image.Bitmap.CopyToClipboard()

        LegendScrollBar1.Active = True

    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        DeleteSeries()
    End Sub

    ''' <summary>
    ''' UseShellExecute opens the PDF in whatever viewer the shell has for that file type. The
    ''' relative name is resolved against the current working directory. If the start fails, the
    ''' handler only resets the cursor.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click


        On Error GoTo ErrHand
        Dim p As New System.Diagnostics.Process
        p.StartInfo.UseShellExecute = True
        p.StartInfo.FileName = "xplotter.pdf"
        p.Start()

        Exit Sub
ErrHand:
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub AboutWinRockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutWinRockToolStripMenuItem.Click

        AboutBox1.Show()
    End Sub

    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        BoxDraw1()
    End Sub

    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineDraw1()
    End Sub

    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()

    End Sub

    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()

    End Sub

    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        InsertText1()
    End Sub

    Private Sub FontsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub

    ''' <summary>
    ''' Toolbar button 11 and menu item 3 both run Ellipse1.
    ''' </summary>
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub

    ''' <summary>
    ''' Opens the TeeChart print preview with the legend scroll bar off. If Preview raises an error,
    ''' ErrHand resets the cursor and the scroll bar is not switched back on.
    ''' </summary>
    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo ErrHand
        LegendScrollBar1.Active = False
        TChart1.Printer.Preview()

        LegendScrollBar1.Active = True
        Exit Sub
ErrHand:
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint
    End Sub


    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub


    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As PrintPageEventArgs) Handles PrintDocument2.PrintPage


    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only when called directly. valueIndex is a 0-based index
    ''' into Bubble1's X and Y values, SampleLabels and PointValues, and Labelx and Labely are the
    ''' callout position. Example: for valueIndex 4, X 2.5, Y 0.1234 and value 7, the text reads
    ''' "Point: 5", then "Value: 2.500 0.123 7.000", then "Sample #: " followed by SampleLabels(4).
    ''' </summary>
    Private Sub TChart1_GetAxisLabel(ByVal valueIndex As Integer, ByVal Labelx As Integer, ByVal Labely As Integer)
        Dim axisVal, axisTex As String

        On Error GoTo ErrHand
        If ShowPointInfo Then

            axisVal = Bubble1.XValues(valueIndex)
            axisTex = Bubble1.YValues(valueIndex)
            ' Val parses the text again, and "##0.000" rounds to three decimals while keeping at
            ' least one integer digit, so 0.1234 becomes "0.123".
            axisVal = Format(Val(axisVal), "##0.000")
            axisTex = Format(Val(axisTex), "##0.000")

            Dim lbl As String
            lbl = SampleLabels(valueIndex)

            Dim lbl1 As String
            lbl1 = PointValues(valueIndex)

            lbl1 = Format(Val(lbl1), "##0.000")

            ' The string from valueIndex.ToString() is added to the number 1 as a number, so the
            ' point is shown 1-based. {4} breaks the lines, and {5} puts the formatted point value
            ' on the Value line.
            PointAnnotation.Text = String.Format("Point: {0} {4}Value: {1} {2} {5} {4}Sample #: {3}", valueIndex.ToString() + 1, axisVal, axisTex, lbl, vbCrLf, lbl1)
            PointAnnotation.Shape.AutoSize = True
            PointAnnotation.TextAlign = System.Drawing.StringAlignment.Near
            PointAnnotation.Shape.Color = Color.White
            PointAnnotation.Shape.Transparency = 0
            PointAnnotation.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.Line
            PointAnnotation.Active = True
            With PointAnnotation.Callout
                .Visible = True
                .XPosition = Labelx
                .YPosition = Labely
                .ZPosition = 0
            End With
        Else
            ' With point info off, the annotation and its callout are hidden and the callout is
            ' reset to the origin.
            PointAnnotation.Active = False
            With PointAnnotation.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With
        End If
        Exit Sub
' Any error, such as an index outside the arrays, ends the routine silently and leaves the
' annotation as far as it was set.
ErrHand:
    End Sub

    ''' <summary>
    ''' Makes ClassLabels(LabelIndex) a fixed label that cannot be dragged, resized or edited. It
    ''' gets transparent, 6-point text in LabelColor and is placed in pixels. The element at
    ''' LabelIndex must already exist.
    ''' </summary>
    Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, ByVal LabelT As String)

        ClassLabels(LabelIndex).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

        ClassLabels(LabelIndex).Shape.AutoSize = True
        ClassLabels(LabelIndex).AllowResize = False
        ClassLabels(LabelIndex).AllowEdit = False
        ClassLabels(LabelIndex).AllowDrag = False

        ClassLabels(LabelIndex).AutoSize = True

        ClassLabels(LabelIndex).Shape.Transparent = True
        ClassLabels(LabelIndex).Shape.Font.Color = LabelColor
        ClassLabels(LabelIndex).Shape.Font.Name = "MS Sans Serif"
        ClassLabels(LabelIndex).Shape.Font.Size = 6
        ClassLabels(LabelIndex).Shape.Font.Bold = False
        ClassLabels(LabelIndex).Shape.Font.Italic = False
        ClassLabels(LabelIndex).Shape.Font.Underline = False

        ClassLabels(LabelIndex).Shape.CustomPosition = True
        ClassLabels(LabelIndex).Text = LabelT
        ClassLabels(LabelIndex).Active = True
        ' Moves the label left by a quarter of its width, so with LabelX 200 and a width of 40,
        ' Left is 190. The resize handler uses the same offset.
        ClassLabels(LabelIndex).Left = LabelX - ClassLabels(LabelIndex).Bounds.Width / 4
        ClassLabels(LabelIndex).Top = LabelY
        ClassLabels(LabelIndex).Shape.Visible = True

    End Sub


    ''' <summary>
    ''' Flips a Y value in place so it is measured down from TopY instead of up. Example: TopY 500
    ''' and Yval1 120 give 380. TopY is left unchanged.
    ''' </summary>
    Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = TopY - Yval1
    End Sub


    ''' <summary>
    ''' Wired to ToolStripButton9. It calls UnDoStatus first, then gives the chart the arrow cursor
    ''' and turns on line selection, setting SelectMode to True.
    ''' </summary>
    Private Sub ToSelectXAxisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click


        UnDoStatus()

        TChart1.Cursor = System.Windows.Forms.Cursors.Arrow
        DrawLine1.EnableSelect = 1
        SelectMode = 1

    End Sub

    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click
        Dim eee As Object

        eee = New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)
        ' Switched off so the legend scrollbar is left out of exported images, and on again once
        ' the editor closes.
        LegendScrollBar1.Active = False


        eee.Text = "Export Diagram"
        ' Modal, so the scroll bar comes back only after the dialog closes. The error handler is
        ' installed after the dialog, so it does not cover the export itself.
        eee.ShowDialog()
        LegendScrollBar1.Active = True

        On Error GoTo ErrHand

        Exit Sub

ErrHand:


    End Sub

    ''' <summary>
    ''' In a normal window, toggles between the tables view, where the grids are shown and the chart
    ''' fills its area, and a chart-only view, where the chart becomes a centred square.
    ''' </summary>
    Private Sub DisplayTablesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayTablesToolStripMenuItem.Click
        Dim NewCrossPoint As New Point

        If Me.WindowState = FormWindowState.Normal Then
            DisplayTablesToolStripMenuItem.Enabled = True
            If DisplayTablesToolStripMenuItem.Checked = False Then
                ' Grid1 appears only once there is data to show.
                If DataCount = 0 Then
                    Grid1.Visible = False
                Else
                    Grid1.Visible = True
                End If

                DataGridView2.Visible = True
                Grid1.Enabled = True
                DataGridView2.Enabled = True

                TChart1.Dock = DockStyle.Fill

                DisplayTablesToolStripMenuItem.Checked = True


            Else
                Grid1.Visible = False
                DataGridView2.Visible = False

                TChart1.Dock = DockStyle.None
                ' The square's side is the client height less both strips. Example: client height
                ' 600 and strips of 25 and 24 give 551 by 551, and a form width of 1000 gives X =
                ' 500 - 275.5 = 224.5, which is stored as 224 in the Integer field.
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = TChart1.Height

                NewCrossPoint.X = Width / 2 - TChart1.Width / 2
                NewCrossPoint.Y = ToolStrip1.Height + MenuStrip1.Height
                TChart1.Location = NewCrossPoint

                DisplayTablesToolStripMenuItem.Checked = False

            End If
        End If

        If Me.WindowState = FormWindowState.Maximized Then
            DisplayTablesToolStripMenuItem.Enabled = False
            ' Checked is forced to False just before the test, so in a maximized window the grids
            ' are always shown and the item ends up Checked but disabled.
            DisplayTablesToolStripMenuItem.Checked = False

            If DisplayTablesToolStripMenuItem.Checked = False Then
                Grid1.Visible = True

                DataGridView2.Visible = True
                Grid1.Enabled = True
                DataGridView2.Enabled = True


                DisplayTablesToolStripMenuItem.Checked = True

            Else
                Grid1.Visible = False
                DataGridView2.Visible = False

                TChart1.Dock = DockStyle.None
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = TChart1.Height

                NewCrossPoint.X = Width / 2 - TChart1.Width / 2
                NewCrossPoint.Y = ToolStrip1.Height + MenuStrip1.Height
                TChart1.Location = NewCrossPoint

                DisplayTablesToolStripMenuItem.Checked = False
            End If
        End If

        ' For these graph types the second grid is hidden whatever the branches above did.
        If GraphType = "Ternary" Or GraphType = "Bubble" Or GraphType = "Diamond" Then
            DataGridView2.Visible = False
        End If

        If GraphType = "LogLog" Or GraphType = "LogLinear" Or GraphType = "Log Linear" Then
            DataGridView2.Visible = False
        End If

    End Sub

    Private Sub BubbleGraph1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub


    Private Sub Form1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin


    End Sub

    Private Sub BubbleGraph1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd


    End Sub

    ''' <summary>
    ''' Lays the form out again after a size change. It first shows or hides the scroll bars, then
    ''' sizes and centres the chart, then moves the labels to the new axis scaling, and finally
    ''' redraws the title.
    ''' </summary>
    Private Sub Form1_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        On Error GoTo ErrHand
        Dim mouse As Boolean
        Dim mousey As Boolean
        Dim tt2, tt1, tt3 As Integer

        ' The scroll bars are needed when the chart is wider than the form or taller than the
        ' space below the strips.
        mouse = Me.Width < TChart1.Width
        mousey = TChart1.Height > ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height


        If mouse = True Or mousey = True Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            VScrollBar1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 0 + 1 + ToolStrip1.Height + MenuStrip1.Height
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

        ' Until a diagram has been drawn, the chart always fills the free area.
        If DiagramDrawn = False Then
            AutoSizeChart = True
        End If

        If Me.WindowState = FormWindowState.Normal Then

            TChart1.Dock = DockStyle.None


            ' When AutoSizeChart is off, the stored ChartWidth and ChartHeight are kept whatever
            ' the window size.
            If AutoSizeChart = True Then

                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ChartHeight
                TChart1.Width = ChartWidth
            End If

            Dim NewCrossPoint As New Point
            NewCrossPoint.X = Width / 2 - TChart1.Width / 2
            NewCrossPoint.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = NewCrossPoint



            If DiagramDrawn Then
                Dim ThreshVal, ThreshVal2 As Single
                For tt1 = 1 To ThresholdCount
                    ' The chart is redrawn before each conversion so that pixel positions use the
                    ' axis scaling for the new size. tt2 and tt3 are then read as the label's
                    ' pixel position.
                    TChart1.Draw()
                    ThresholdLabels(tt1).EndEdit()
                    ThresholdLabels(tt1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    ThreshVal2 = ThresholdY(tt1)
                    ThreshVal = ThresholdX(tt1)

                    ConvXtoPix2(ThreshVal, ThreshVal2, tt2)
                    ThresholdLabels(tt1).Left = tt2

                    ConvYtoPix2(ThreshVal, ThreshVal2, tt3)

                    ' Centres the label vertically on the threshold point.
                    ThresholdLabels(tt1).Top = tt3 - ThresholdLabels(tt1).Bounds.Height / 2


                Next
                ' In the normal state class labels go back to their stored pixel positions with
                ' the same quarter-width shift that InitClassLabel uses, so they do not follow the
                ' axis scaling.
                For tt1 = 1 To ClassLabelCount
                    ClassLabels(tt1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels


                    ClassLabels(tt1).Left = ClassLabelX(tt1) - ClassLabels(tt1).Bounds.Width / 4
                    ClassLabels(tt1).Top = ClassLabelY(tt1)
                Next

            End If


        End If

        If Me.WindowState = FormWindowState.Maximized Then


            TChart1.Dock = DockStyle.None


            If AutoSizeChart Then
                TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = ChartHeight
                TChart1.Width = ChartWidth
            End If

            Dim NewCrossPoint As New Point
            NewCrossPoint.X = Width / 2 - TChart1.Width / 2
            NewCrossPoint.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = NewCrossPoint


            If DiagramDrawn Then
                Dim ThreshVal, ThreshVal2 As Single
                For tt1 = 1 To ThresholdCount
                    TChart1.Draw()
                    ThresholdLabels(tt1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ThresholdLabels(tt1).EndEdit()


                    ThreshVal2 = ThresholdY(tt1)
                    ThreshVal = ThresholdX(tt1)

                    ConvXtoPix2(ThreshVal, ThreshVal2, tt2)

                    ThresholdLabels(tt1).Left = tt2

                    ConvYtoPix2(ThreshVal, ThreshVal2, tt3)


                    ThresholdLabels(tt1).Top = tt3 - ThresholdLabels(tt1).Bounds.Height / 2

                Next
                For tt1 = 1 To ClassLabelCount
                    ' When maximized, class labels are placed from their data values converted to
                    ' pixels, rather than from stored pixels.
                    TChart1.Draw()
                    ClassLabels(tt1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    ThreshVal = ClassLabelXVal(tt1)
                    ConvXtoPix2(ThreshVal, ThreshVal2, tt2)
                    ClassLabels(tt1).Left = tt2 - ClassLabels(tt1).Bounds.Width / 4

                    ThreshVal2 = ClassLabelYVal(tt1)
                    ConvYtoPix2(ThreshVal, ThreshVal2, tt3)


                    ' Places the label a quarter of its height below the converted point, unlike
                    ' the normal branch, which uses ClassLabelY directly.
                    ClassLabels(tt1).Top = tt3 + ClassLabels(tt1).Height / 4
                Next
            End If


        End If

        If DiagramDrawn = True Then
            ' The title is redrawn after the chart and labels have their final positions.
            PlotTitle()
        End If
        Exit Sub
' Any error ends the layout partway through and only resets the cursor.
ErrHand:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
