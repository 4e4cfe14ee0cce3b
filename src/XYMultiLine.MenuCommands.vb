' Handles the menu and toolbar commands of the multi-line XY chart form, along with the helpers
' behind them. Most handlers pass straight to drawing, editing or font routines. The copy, print
' and export commands switch the legend scroll bar off around the chart output and turn it back on
' afterwards. DisplaySymbols builds a coloured symbol legend from the per-line colour, symbol and
' label arrays, and DisplayLabels fills a callout with one point's values from three series. Three
' ordering routines bubble-sort a shared set of parallel per-line arrays by different keys, and
' small helpers place pixel-positioned labels and flip Y coordinates.
Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-line values moved in step with every key the ordering routines sort by, indexed from 0
    ''' to nLines - 1.
    ''' </summary>
    Dim Yvals() As Single
    ''' <summary>
    ''' Number of entries the ordering routines sort; with 0 or 1 their loops do not run and the
    ''' arrays stay as they are.
    ''' </summary>
    Dim nLines As Long

    ''' <summary>
    ''' Number of legend rows DisplaySymbols writes, read as indexes 1 through TotalLines, so
    ''' RectColor, SymbolCode and LegendLabel need at least TotalLines + 1 elements.
    ''' </summary>
    Dim TotalLines As Long
    Dim LineColor() As Color
    Dim LegendLabel() As String
    Dim CLabel() As String
    Dim Yvals3() As Single
    Dim SymbolCode() As Single
    ''' <summary>
    ''' When False, DisplayLabels hides the callout instead of filling it.
    ''' </summary>
    Dim IsChecked As Boolean
    Dim RectColor() As Color
    ''' <summary>
    ''' Sort keys and companions for the ordering routines: XYMin, yavgvals and YStdwk are the keys,
    ''' and each routine also moves selected sibling arrays so that one index keeps describing one
    ''' line.
    ''' </summary>
    Dim XYMin() As Double
    Dim XYMax() As Double
    Dim YMinwk() As Double
    Dim YMaxwk() As Double
    Dim yavgvals() As Double
    Dim YStdwk() As Double
    Dim XYLabels() As String
    Dim xuptrack1 As Boolean
    ''' <summary>
    ''' Rectangle tools used as text labels, each set up by InitClassLabel through its index.
    ''' </summary>
    Dim RectLines() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Callout annotation that DisplayLabels fills and positions at the given pixel coordinates.
    ''' </summary>
    Dim ClassLabel As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Writes a title and then one row per line into the legend box: a number and a symbol in that
    ''' line's colour, then its label in black.
    ''' </summary>
    Sub DisplaySymbols()
        On Error GoTo MyError

        SymbLeg1.Show()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim ichan1 As Integer
        ichan1 = 0

        Dim ichan2 As Integer
        ichan2 = 0
        ' Clearing the Rtf leaves the caret at the start, so each SelectedText assignment that
        ' follows inserts at the caret and moves it past the new text, building the content in
        ' order.
        SymbLeg1.RichTextBoxPrintCtrl1.Rtf = ""
        ' The box stays hidden while rows are inserted and is shown again at the end or in the
        ' error path.
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = False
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


        ' With TotalLines at 0 this loop is skipped, and only the title and blank lines appear.
        For i As Long = 1 To TotalLines
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionIndent = 50
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = RectColor(i)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = i & ". "
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Minsymbol", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = RectColor(i)
            ' CInt rounds the stored Single to the nearest integer, with halves going to the even
            ' value, before Chr turns it into a character in the symbol font; a code of 65.0
            ' yields character 65.
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = Chr(CInt(SymbolCode(i)))
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectionColor = Color.Black
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = "  " & LegendLabel(i)
            SymbLeg1.RichTextBoxPrintCtrl1.SelectedText = vbCr
        Next i

        ' Moves the caret back near the start once all rows are written.
        SymbLeg1.RichTextBoxPrintCtrl1.SelectionStart = 1
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' An error restores the cursor and shows the box again, and the remaining rows are not written.
MyError:
        SymbLeg1.RichTextBoxPrintCtrl1.Visible = True
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
    End Sub

    Private Sub CopyDiagramToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyDiagramToolStripMenuItem.Click
        ' The scroll bar is switched off before the chart bitmap is taken, so it does not appear
        ' on the clipboard image.
        LegendScrollBar1.Active = False
        ' The clipboard is emptied first so that only the chart bitmap is left on it.
        My.Computer.Clipboard.Clear()
        TChart1.Chart.Export.Image.Bitmap.CopyToClipboard()
        LegendScrollBar1.Active = True
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        DeleteAll1()
    End Sub

    ''' <summary>
    ''' Opens the help PDF in the application folder with whatever program the shell associates with
    ''' PDF files.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo MyError:
        Dim pname As String

        Dim pi As New ProcessStartInfo
        pname = AppPath & "/xplotter.pdf"
        pi = New ProcessStartInfo
        ' Shell execution lets the operating system pick the viewer for a document path, rather
        ' than running the path as a program.
        pi.UseShellExecute = True
        pi.FileName = pname
        Diagnostics.Process.Start(pi)
        Exit Sub
' If the file cannot be opened, the cursor is reset and nothing else is shown.
MyError:
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub WinRockWizardToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Launches the wizard program from the application folder with a normal, focused window.
        Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)

    End Sub


    Private Sub AboutWinRockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutWinRockToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    Private Sub BoxDraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BoxDraToolStripMenuItem.Click
        BoxDraw1()
    End Sub

    Private Sub LineDrawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LineDrawToolStripMenuItem.Click
        LineDraw1()
    End Sub

    Private Sub SymbolToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolToolStripMenuItem.Click
        SymbolText()
    End Sub

    Private Sub SymbolPenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SymbolPenToolStripMenuItem.Click
        PenDraw1()
    End Sub

    Private Sub InsertTextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertTextToolStripMenuItem.Click
        InsertText1()

    End Sub

    Private Sub FontsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontsToolStripMenuItem.Click
        ChangeFonts()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Ellipse1()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Ellipse1()
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Color1()
    End Sub

    Private Sub PointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Ellipse1()
    End Sub

    Private Sub PrintDiagramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintDiagramToolStripMenuItem.Click
        On Error GoTo MyError:

        LegendScrollBar1.Active = False

        ' The scroll bar stays off while the preview window is open, so it is left out of the
        ' printed chart.
        TChart1.Printer.Preview()

        LegendScrollBar1.Active = True
        Exit Sub

' The scroll bar is turned back on even when the preview fails.
MyError:
        LegendScrollBar1.Active = True
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage


    End Sub

    ''' <summary>
    ''' Fills the callout with the X and Y values of point X on Line1, Line2 and Line3, where X is a
    ''' zero-based point index and xs, Ys give the callout position in chart pixels; any error
    ''' leaves the annotation as it was.
    ''' </summary>
    Private Sub DisplayLabels(ByVal X As Integer, ByVal xs As Integer, ByVal Ys As Integer)
        On Error GoTo MyError:
        If IsChecked = True Then
            Dim XV As String = Line1.XValues(X)
            Dim YV As String = Line1.YValues(X)
            ' Val reads the leading number of the string and returns 0 when there is none, and the
            ' format keeps three decimals, so 3.14159 becomes "3.142".
            XV = Format(Val(XV), "##0.000")
            YV = Format(Val(YV), "##0.000")
            ' All three series blocks take their sample label from the same CLabel(X).
            Dim Lab1 As String = CLabel(X)

            Dim XV2 As String = Line2.XValues(X)
            Dim YV2 As String = Line2.YValues(X)
            XV2 = Format(Val(XV2), "##0.000")
            YV2 = Format(Val(YV2), "##0.000")
            Lab1 = CLabel(X)

            Dim XV3 As String = Line3.XValues(X)
            Dim YV3 As String = Line3.YValues(X)
            XV3 = Format(Val(XV3), "##0.000")
            YV3 = Format(Val(YV3), "##0.000")
            Lab1 = CLabel(X)

            ' Placeholders 4, 9 and 14 hold vbCrLf and break the text into lines, while
            ' placeholders 0, 5 and 10 hold the point number shown to the user.
            ClassLabel.Text = String.Format(
                "Line1 Point: {0} {4}" &
                    "Value: {1} {2} {4}" &
                    "Sample #: {3}" &
                    "Line2 Point: {5} {9}" &
                    "Value: {6} {7} {9}" &
                    "Sample #: {8}" &
                    "Line3 Point: {10} {14}" &
                    "Value: {11} {12} {14}" &
                    "Sample #: {13}",
                        X.ToString + 1, XV, YV, Lab1, vbCrLf,
                            X.ToString + 1, XV2, YV2, Lab1, vbCrLf,
                                X.ToString + 1, XV3, YV3, Lab1, vbCrLf)
            ClassLabel.Shape.AutoSize = True
            ClassLabel.TextAlign = System.Drawing.StringAlignment.Near
            ClassLabel.Shape.Color = Color.White
            ClassLabel.Shape.Transparency = 0
            ClassLabel.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.Line
            ClassLabel.Active = True
            ' The callout arrow points at (xs, Ys), and Z is kept at 0.
            With ClassLabel.Callout
                .Visible = True
                .XPosition = xs
                .YPosition = Ys
                .ZPosition = 0
            End With
        Else
            ClassLabel.Active = False
            With ClassLabel.Callout
                .Visible = False
                .XPosition = 0
                .YPosition = 0
                .ZPosition = 0
            End With
        End If
        Exit Sub
MyError:
    End Sub

    ''' <summary>
    ''' Bubble-sorts the per-line arrays into ascending order of XYMin, moving Yvals, CLabel,
    ''' LineColor, Yvals3, XYMax and XYLabels with it.
    ''' </summary>
    Private Sub Orderxup1()

        Dim row2 As Integer
        Dim row1 As Integer

        Dim Yvalst As Double
        Dim LabelTemp As String
        Dim ColorTemp As Color
        Dim xup As Boolean



        For row1 = 1 To nLines - 1

            ' Each pass runs from the end toward row1 and swaps neighbours that are out of order,
            ' so the smallest remaining key rises to index row1 - 1; XYMin {5, 2, 9} becomes {2,
            ' 5, 9} on the first pass.
            For row2 = nLines - 1 To row1 Step -1
                If XYMin(row2 - 1) > XYMin(row2) Then                      'test XYMin values
                    Yvalst = XYMin(row2 - 1)
                    XYMin(row2 - 1) = XYMin(row2) 'swap
                    XYMin(row2) = Yvalst
                    Yvalst = Yvals(row2 - 1)
                    Yvals(row2 - 1) = Yvals(row2)                         'swap
                    Yvals(row2) = Yvalst

                    LabelTemp = CLabel(row2 - 1)
                    CLabel(row2 - 1) = CLabel(row2)                       'swap
                    CLabel(row2) = LabelTemp

                    ColorTemp = LineColor(row2 - 1)
                    LineColor(row2 - 1) = LineColor(row2)                 'swap
                    LineColor(row2) = ColorTemp

                    Yvalst = Yvals3(row2 - 1)
                    Yvals3(row2 - 1) = Yvals3(row2)   'swap
                    Yvals3(row2) = Yvalst

                    Yvalst = XYMax(row2 - 1)
                    XYMax(row2 - 1) = XYMax(row2)   'swap
                    XYMax(row2) = Yvalst

                    LabelTemp = XYLabels(row2 - 1)
                    XYLabels(row2 - 1) = XYLabels(row2)   'swap
                    XYLabels(row2) = LabelTemp
                    xup = True
                End If
            Next row2

            ' A pass with no swaps means the arrays are sorted, and setting row1 to nLines ends
            ' the outer loop once Next increments it; otherwise the flag is cleared for the next
            ' pass.
            If xup = False Then
                row1 = nLines
            Else
                xup = False
            End If

        Next row1

    End Sub
    ''' <summary>
    ''' Uses the same bubble sort as Orderxup1, keyed on yavgvals, and moves YMinwk along with the
    ''' shared arrays; XYMin and XYMax are not reordered here.
    ''' </summary>
    Private Sub Orderxup2()

        Dim row2 As Integer
        Dim row1 As Integer

        Dim Yvalst As Double
        Dim LabelTemp As String
        Dim ColorTemp As Color
        Dim xup As Boolean



        For row1 = 1 To nLines - 1

            For row2 = nLines - 1 To row1 Step -1
                If yavgvals(row2 - 1) > yavgvals(row2) Then                      'test yavgvals values
                    Yvalst = yavgvals(row2 - 1)
                    yavgvals(row2 - 1) = yavgvals(row2) 'swap
                    yavgvals(row2) = Yvalst
                    Yvalst = Yvals(row2 - 1)
                    Yvals(row2 - 1) = Yvals(row2)                         'swap
                    Yvals(row2) = Yvalst

                    LabelTemp = CLabel(row2 - 1)
                    CLabel(row2 - 1) = CLabel(row2)                       'swap
                    CLabel(row2) = LabelTemp

                    ColorTemp = LineColor(row2 - 1)
                    LineColor(row2 - 1) = LineColor(row2)                 'swap
                    LineColor(row2) = ColorTemp

                    Yvalst = Yvals3(row2 - 1)
                    Yvals3(row2 - 1) = Yvals3(row2)   'swap
                    Yvals3(row2) = Yvalst

                    Yvalst = YMinwk(row2 - 1)
                    YMinwk(row2 - 1) = YMinwk(row2)   'swap
                    YMinwk(row2) = Yvalst

                    LabelTemp = XYLabels(row2 - 1)
                    XYLabels(row2 - 1) = XYLabels(row2)   'swap
                    XYLabels(row2) = LabelTemp
                    xup = True
                End If

            Next row2

            If xup = False Then
                row1 = nLines
            Else
                xup = False
            End If

        Next row1

    End Sub

    ''' <summary>
    ''' Uses the same bubble sort keyed on YStdwk, and moves YMaxwk along with the shared arrays.
    ''' </summary>
    Private Sub Orderxup3()

        Dim row2 As Integer
        Dim row1 As Integer

        Dim Yvalst As Double
        Dim LabelTemp As String
        Dim ColorTemp As Color
        Dim xup As Boolean



        For row1 = 1 To nLines - 1

            For row2 = nLines - 1 To row1 Step -1
                If YStdwk(row2 - 1) > YStdwk(row2) Then                      'test YStdwk values
                    Yvalst = YStdwk(row2 - 1)
                    YStdwk(row2 - 1) = YStdwk(row2) 'swap
                    YStdwk(row2) = Yvalst
                    Yvalst = Yvals(row2 - 1)
                    Yvals(row2 - 1) = Yvals(row2)                         'swap
                    Yvals(row2) = Yvalst

                    LabelTemp = CLabel(row2 - 1)
                    CLabel(row2 - 1) = CLabel(row2)                       'swap
                    CLabel(row2) = LabelTemp

                    ColorTemp = LineColor(row2 - 1)
                    LineColor(row2 - 1) = LineColor(row2)                 'swap
                    LineColor(row2) = ColorTemp

                    Yvalst = Yvals3(row2 - 1)
                    Yvals3(row2 - 1) = Yvals3(row2)   'swap
                    Yvals3(row2) = Yvalst

                    Yvalst = YMaxwk(row2 - 1)
                    YMaxwk(row2 - 1) = YMaxwk(row2)   'swap
                    YMaxwk(row2) = Yvalst

                    LabelTemp = XYLabels(row2 - 1)
                    XYLabels(row2 - 1) = XYLabels(row2)   'swap
                    XYLabels(row2) = LabelTemp
                    xup = True

                End If
            Next row2
            If xup = False Then
                row1 = nLines
            Else
                xup = False
            End If

        Next row1

    End Sub

    ''' <summary>
    ''' Turns RectLines(LabelIndex) into a fixed, transparent, auto-sized text label in pixel units
    ''' at the given position; the tool must already exist in the array.
    ''' </summary>
    Sub InitClassLabel(LabelIndex As Integer, LabelX As Integer, LabelY As Integer, LabelT As String)

        RectLines(LabelIndex).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
        RectLines(LabelIndex).Shape.AutoSize = True
        RectLines(LabelIndex).AllowResize = False
        RectLines(LabelIndex).AllowEdit = False
        RectLines(LabelIndex).AllowDrag = False
        RectLines(LabelIndex).AutoSize = True
        RectLines(LabelIndex).Shape.Transparent = True
        RectLines(LabelIndex).Shape.Font.Color = Color2
        RectLines(LabelIndex).Shape.Font.Name = "MS Sans Serif"
        RectLines(LabelIndex).Shape.Font.Size = 6
        RectLines(LabelIndex).Shape.Font.Bold = False
        RectLines(LabelIndex).Shape.Font.Italic = False
        RectLines(LabelIndex).Shape.Font.Underline = False
        RectLines(LabelIndex).Shape.CustomPosition = True
        RectLines(LabelIndex).Text = LabelT
        RectLines(LabelIndex).Active = True
        ' The left edge is set after the text and auto-size are applied, so Bounds.Width reflects
        ' the text; with LabelX 200 and a width of 80, Left becomes 180.
        RectLines(LabelIndex).Left = LabelX - (RectLines(LabelIndex).Bounds.Width / 4)
        RectLines(LabelIndex).Top = LabelY
        RectLines(LabelIndex).Shape.Visible = True

    End Sub

    ''' <summary>
    ''' Turns Yval1 into its distance below TopY, in place; with TopY 500 and Yval1 120, Yval1
    ''' becomes 380, and TopY is left unchanged.
    ''' </summary>
    Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)

        Yval1 = TopY - Yval1

    End Sub

    ''' <summary>
    ''' Returns the chart to selection mode with an arrow cursor, lets drawn lines be selected, and
    ''' sets xuptrack1.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        UnDoStatus()
        TChart1.Cursor = System.Windows.Forms.Cursors.Arrow
        DrawLine1.EnableSelect = True
        xuptrack1 = True

    End Sub

    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click

        ' Declaring the editor as Object makes the Text and ShowDialog calls that follow
        ' late-bound, so they are resolved at run time.
        Dim efe As Object = New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)

        ' The scroll bar is switched off before the export editor opens so it stays out of the
        ' exported image, and switched on again once the editor closes.
        LegendScrollBar1.Active = False
        efe.Text = "Export Diagram"
        efe.ShowDialog()
        LegendScrollBar1.Active = True

        On Error GoTo MyError:

        Exit Sub

MyError:

    End Sub

    Private Sub XYMultiLine_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub XYMultiLine_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
    End Sub

    Private Sub XYMultiLine_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub

End Class
