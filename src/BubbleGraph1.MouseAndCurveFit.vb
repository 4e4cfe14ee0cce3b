' Handles mouse, menu and curve-fitting actions for a bubble chart form. Moving the mouse shows
' the cursor's data coordinates in two toolbar boxes, rounded with ValueFormat1; the number-format
' menu items set ValueFormat1 and apply the same format to all four axes. The template menu reads
' four delimited columns per line into X1, X02, Y1 and Y03 and hands them to PlotTemplate.
' CurveFit2 copies the plotted series into parallel arrays and must run before CurveFit1.
' CurveFit1 sorts those arrays together by X (SortData), fits a polynomial with LSQFIT2 and draws
' the result as segments on DrawLine6. Resizing positions the chart and, when zoomed, moves
' annotation rectangles to pixel positions.
#Region "BubbleGraph1"
Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Start1, COLORD, Dmax1, Tit and ObjNum1 run parallel to Xcurv1, one entry per point; SortData
    ''' swaps them with Xcurv1 so each index keeps one point's attributes.
    ''' </summary>
    Private Start1 As Single()
    Private COLORD As Color()
    ''' <summary>
    ''' Number of points used by the curve fit, taken from NData; arrays are sized to upper bound
    ''' Lx, but only indices 0 to Lx-1 are used.
    ''' </summary>
    Private Lx As Long
    Private Dmax1 As Single()
    Private Tit As String()
    Private ObjNum1 As String()
    Private NumAnnots1 As Integer
    Private Bquestion1 As Boolean
    ''' <summary>
    ''' X and Y values to fit; they are sorted by ascending X before fitting.
    ''' </summary>
    Private Xcurv1() As Double
    Private Ycurv1() As Double
    Private CurveColor1 As Color
    ''' <summary>
    ''' Template segment endpoints, filled from index 1, so index 0 stays unused.
    ''' </summary>
    Private X1() As Single
    Private Y1() As Single
    Private X02() As Single
    Private Y03() As Single
    Private nR17 As Integer
    ''' <summary>
    ''' Set to -1 once a template has loaded, which blocks a second load.
    ''' </summary>
    Private Nc1 As Integer
    Private BcurveFit1 As Boolean
    ''' <summary>
    ''' A fitted segment is drawn only when its right-hand point has an X above MinR14 and a fitted
    ''' Y above MinR15.
    ''' </summary>
    Private MinR14 As Single
    Private MinR15 As Single
    Private AnnoNamex() As Single
    Private AnnoNamey() As Single
    Private NumAnnots2 As Integer
    Private AnnoNameX2() As Single
    Private AnnoNameY2() As Single
    ''' <summary>
    ''' When true, ResizePlots1 moves the annotation rectangles after resizing the chart.
    ''' </summary>
    Private Bzoom As Boolean
    Private AnnoY() As Single
    Private AnnoX() As Single
    Private Bshowcalouts As Boolean
    Private MaxX As Single
    Private MaxY As Single
    Private BautoSize As Boolean
    Private ErrDescription As String
    Private f1 As Boolean
    ''' <summary>
    ''' Rectangle tools indexed from 1 up to NumAnnots1 and NumAnnots2 respectively.
    ''' </summary>
    Private AnnotXY As Steema.TeeChart.Tools.RectangleTool()
    Private AnnotNames As Steema.TeeChart.Tools.RectangleTool()

    Private Sub TChart1_MouseEnter(sender As Object, e As System.EventArgs) Handles TChart1.MouseEnter

    End Sub
    Private Sub TChart1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseMove
        ' Display cursor coordinates
        Dim X As Single
        Dim Y As Single
        ' A failed lookup or conversion jumps to the handler, which resets only the cursor and
        ' leaves the boxes showing their previous values.
        On Error GoTo ErrHandler
        ' Format returns text in ValueFormat1, and assigning it to a Single rounds the value; with
        ' "0.0", 3.14159 becomes 3.1.
        X = Format(Bubble1.XScreenToValue(e.X), ValueFormat1)
        Y = Format(Bubble1.YScreenToValue(e.Y), ValueFormat1)
        XToolStripTextBox1.Text = X
        YToolStripTextBox1.Text = Y
        Exit Sub
ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub TChart1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseUp
    End Sub
    Private Sub Bubble1_Click(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Bubble1.Click
        ' f1 is cleared by a plain click and set by a click on a point.
        f1 = 0
    End Sub
    Private Sub Bubble1_ClickPointer(ByVal sender As Steema.TeeChart.Styles.CustomPoint, ByVal xPos As Integer, ByVal yPos As Integer, ByVal Index As Integer) Handles Bubble1.ClickPointer
        f1 = 1
        ShowXYlabel(xPos, yPos, Index)
    End Sub
    Private Sub DrawLine2_Select(item As Steema.TeeChart.Tools.DrawLine) Handles DrawLine2.Select
    End Sub
    Private Sub Bubble1_DblClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Bubble1.DblClick

    End Sub

    Private Sub OpenTemplateToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles OpenTemplateToolStripMenuItem.Click

        Dim MyFileStream As IO.FileStream
        Dim MyStreamReader As IO.StreamReader
        Dim MyName As String
        Dim Znode As Long
        Dim myContent = New Object

        On Error GoTo ERR3

        'open locations file
        If Nc1 = -1 Then
            ' Nc1 becomes -1 only after a template has loaded and plotted, so any later request
            ' stops here.
            MsgBox("A template is already opened", MsgBoxStyle.Exclamation, "Cannot Load Template")
            Exit Sub
        End If
        Dim objOpenFileDialog As OpenFileDialog = New OpenFileDialog
        objOpenFileDialog.Filter = "Template Files (*.xpt)|*.xpt|All Files (*.*)|*.*"
        If objOpenFileDialog.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        MyName = objOpenFileDialog.FileName

        'Read in xpl, txt, or csv files
        Filter1 = 2

        ' Filter1 has just been set to 2, so only the comma-delimited case runs.
        Select Case Filter1
            Case Is = 1 'txt file
                Delimiter1 = vbTab
                Skip1 = 0
            Case Is = 2 'csv file
                Delimiter1 = ","
                Skip1 = 0
            Case Is = 3 'xpl file
        End Select

        ' Znode counts the lines read, and each line grows all four arrays by one; a three-line
        ' file gives Znode = 3 and data in indices 1 to 3.
        Znode = 0
        MyFileStream = New IO.FileStream(MyName, IO.FileMode.Open, IO.FileAccess.Read)
        MyStreamReader = New IO.StreamReader(MyFileStream)
        Do While MyStreamReader.EndOfStream = False
            Znode = Znode + 1
            ReDim Preserve X1(Znode)
            ReDim Preserve Y1(Znode)
            ReDim Preserve X02(Znode)
            ReDim Preserve Y03(Znode)
            ' Fields 0 to 3 hold start X, end X, start Y and end Y. A line with fewer than four
            ' fields, or a field that is not a number, raises an error that goes to ERR3.
            myContent = Split(MyStreamReader.ReadLine(), Delimiter1)
            X1(Znode) = myContent(0)
            X02(Znode) = myContent(1)
            Y1(Znode) = myContent(2)
            Y03(Znode) = myContent(3)
        Loop
        nR17 = Znode
        ' PlotTemplate draws segment k from (X1, Y1) to (X02, Y03) of line k, in the draw colour.
        NumCorners = nR17 : CornerX = X1 : CornerLogX = X02 : CornerY = Y1 : CornerLogY = Y03 : ColorChanged = FontColor
        ' Nc1 is set only after PlotTemplate returns, so a failure while reading or plotting still
        ' allows another attempt.
        MyStreamReader.Close()
        MyFileStream.Close()
        PlotTemplate()
        Nc1 = -1
        Exit Sub

ERR3:
        Cursor.Current = Cursors.Default
        ' The handler closes only the streams that were actually opened before the failure.
        If MyStreamReader IsNot Nothing Then MyStreamReader.Close()
        If MyFileStream IsNot Nothing Then MyFileStream.Close()
        ErrDescription = Err.Description
        MsgBox(ErrDescription, MsgBoxStyle.Exclamation, "Open File Error")

    End Sub

    Private Sub SymbolLegendToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SymbolLegendToolStripMenuItem.Click

        On Error GoTo ERR4
        SymbLeg1.Show()
        Dim strSymbols As String
        strSymbols = ""

        Dim c4 As Integer
        ' c4 starts at 1 and is raised before the test, so a line break comes before the 1st, 3rd,
        ' 5th and later non-empty cells; cells A, B, C, D give "A  B" on one line and "C  D" on
        ' the next.
        c4 = 1
        For Each row As DataGridViewRow In DataGridView2.Rows
            For Each cel As DataGridViewCell In row.Cells
                If cel.Value IsNot Nothing Then
                    c4 = c4 + 1
                    If c4 Mod 2 = 0 Then
                        strSymbols = strSymbols & vbNewLine
                    End If
                    strSymbols = strSymbols & cel.Value.ToString & "  "
                End If
            Next
        Next

        ' Each SelectedText assignment inserts text at the caret with the current selection font,
        ' colour and indent, so the formatting is set before the text it should style. The box
        ' stays hidden while it is rebuilt.
        With SymbLeg1.RichTextBoxPrintCtrl1

            .Rtf = ""
            .Visible = False
            .SelectedText = vbCr
            .SelectedText = vbCr
            .SelectionColor = Color.Black
            .SelectionFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            .SelectionAlignment = HorizontalAlignment.Left
            .SelectionIndent = 50
            .SelectedText = "Classification Legend"
            .SelectedText = vbCr
            .SelectedText = vbCr

            .SelectionAlignment = HorizontalAlignment.Left
            .SelectionIndent = 50
            .SelectionFont = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
            .SelectionColor = Color.Black

            .SelectedText = strSymbols
            .SelectedText = vbCrLf
            .SelectionStart = 1
            .Visible = True
        End With
        Exit Sub

ERR4:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RemoveSymbolToolStripMenuItem_Click(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub CurveFitToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CurveFitToolStripMenuItem.Click
        CurveFit.ShowDialog()
        ' A value of -1 marks a cancelled dialog; it is reset to 0 so the next dialog starts
        ' clear, and the fit runs only when the dialog was not cancelled.
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            CurveFit2()
        End If

    End Sub
    ''' <summary>
    ''' Fits the plotted points (X, Y) with a polynomial of the degree chosen in CurveFit (MDEG);
    ''' CurveFit1 computes the fit and draws it as a line.
    ''' </summary>
    Public Sub CurveFit2()
        Dim I3 As Integer
        ' ReDim without Preserve clears any earlier fit data before the arrays are refilled from
        ' the plotted series.
        Lx = NData
        ReDim Xcurv1(Lx), Ycurv1(Lx), Start1(Lx), Tit(Lx), COLORD(Lx), Dmax1(Lx), ObjNum1(Lx)
        For I3 = 0 To Lx - 1
            Xcurv1(I3) = xV1(I3) : Ycurv1(I3) = ZVal1(I3)
            Start1(I3) = ZVal2(I3) : Tit(I3) = Sample1(I3) : COLORD(I3) = RGBVal1(I3) : ObjNum1(I3) = Name1(I3)
        Next I3
        CurveColor1 = FontColor
        CurveFit1()
    End Sub
    Public Sub CurveFit1()
        Dim Line1 As Steema.TeeChart.Tools.DrawLineItem()
        On Error GoTo ERR7
        ' COEF is 1-based, with indices 1 to MDEG+1 holding the coefficients, constant term first,
        ' as the evaluation below reads them.
        ReDim COEF(MDEG + 2)
        Dim I3 As Integer
        For I3 = 1 To MDEG + 2
            COEF(I3) = 0
        Next I3
        ReDim SX1(Lx), SY1(Lx)
        Npts = Lx
        BcurveFit1 = True
        ' Sorting before copying gives SX1 and SY1 ascending X, so each drawn segment joins
        ' neighbouring X values.
        SortData()

        For I3 = 0 To Lx - 1
            SX1(I3) = Xcurv1(I3)
            SY1(I3) = Ycurv1(I3)
        Next I3
        ' MDEG goes by value: LSQFIT2 uses its argument as a loop counter and would return it raised.
        Call LSQFIT2(Lx, SX1, SY1, (MDEG), SDEV, COEF)
        ' Only degrees 1 to 4 are evaluated; for any other MDEG, SY1 keeps the copied Y values.
        ' For MDEG = 2 with COEF 1, 2, 0.5 and x = 2: 1 + 4 + 2 = 7.
        For I3 = 0 To Lx - 1
            If (MDEG = 1) Then SY1(I3) = COEF(1) + COEF(2) * Xcurv1(I3)
            If (MDEG = 2) Then SY1(I3) = COEF(1) + COEF(2) * Xcurv1(I3) + COEF(3) * (Xcurv1(I3) ^ 2)
            If (MDEG = 3) Then SY1(I3) = COEF(1) + COEF(2) * Xcurv1(I3) + COEF(3) * (Xcurv1(I3) ^ 2) + COEF(4) * (Xcurv1(I3) ^ 3)
            If (MDEG = 4) Then SY1(I3) = COEF(1) + COEF(2) * Xcurv1(I3) + COEF(3) * (Xcurv1(I3) ^ 2) + COEF(4) * (Xcurv1(I3) ^ 3) + COEF(5) * (Xcurv1(I3) ^ 4)
        Next I3

        Dim c1 As Integer
        Dim X3, Y3, X4, Y4 As Single
        c1 = 0
        DrawLine6.Pen.Color = CurveColor1
        DrawLine6.Pen.Width = 1
        DrawLine6.Active = True
        DrawLine6.EnableSelect = False
        ' Clearing the old segments means a new fit replaces the previous curve.
        DrawLine6.Lines.Clear()
        ' Segment I3 joins point I3+1 to point I3, and only the right-hand point is tested. With
        ' MinR15 = 0, fitted values of -0.2 at point 3 and 0.5 at point 4 still draw segment 3–4.
        For I3 = 0 To Lx - 2
            If Xcurv1(I3 + 1) > MinR14 And SY1(I3 + 1) > MinR15 Then ' this middle statement forces min Y of curve to equal min R

                c1 = c1 + 1
                ' Line1 grows by one for each kept segment and starts at index 1.
                ReDim Preserve Line1(c1)
                X3 = Xcurv1(I3 + 1)
                Y3 = SY1(I3 + 1)
                X4 = Xcurv1(I3)
                Y4 = SY1(I3)
                Line1(c1) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine6)
                Line1(c1).StartPos = New Steema.TeeChart.Drawing.PointDouble(X3, Y3)
                Line1(c1).EndPos = New Steema.TeeChart.Drawing.PointDouble(X4, Y4)
                DrawLine6.EnableDraw = False
            End If
        Next I3
        Exit Sub
ERR7:
        Cursor.Current = Cursors.Default
        ErrDescription = Err.Description
        MsgBox(ErrDescription, MsgBoxStyle.Exclamation, "Curve Fitting Error")
    End Sub
    ''' <summary>
    ''' Bubble sort by ascending Xcurv1. Each swap also moves Start1, Tit, COLORD, Dmax1, Ycurv1 and
    ''' ObjNum1 so the arrays stay aligned.
    ''' </summary>
    Private Sub SortData()
        Dim I3 As Integer
        Dim J As Integer
        Dim Dtemp As Double
        Dim Ttemp As String
        Dim COLORTemp As Color
        Dim Flag As Boolean

        'Sort in order of increasing distance

        For I3 = 1 To Lx - 1
            ' Each pass walks down from the end and carries the smallest remaining X down to index
            ' I3-1.
            For J = Lx - 1 To I3 Step -1
                If Xcurv1(J - 1) > Xcurv1(J) Then
                    Dtemp = Xcurv1(J - 1)
                    Xcurv1(J - 1) = Xcurv1(J)
                    Xcurv1(J) = Dtemp

                    Dtemp = Start1(J - 1)
                    Start1(J - 1) = Start1(J)
                    Start1(J) = Dtemp

                    Ttemp = Tit(J - 1)
                    Tit(J - 1) = Tit(J)
                    Tit(J) = Ttemp

                    COLORTemp = COLORD(J - 1)
                    COLORD(J - 1) = COLORD(J)
                    COLORD(J) = COLORTemp

                    'swap Dmax1 values
                    Dtemp = Dmax1(J - 1)
                    Dmax1(J - 1) = Dmax1(J)
                    Dmax1(J) = Dtemp

                    Dtemp = Ycurv1(J - 1)
                    Ycurv1(J - 1) = Ycurv1(J)
                    Ycurv1(J) = Dtemp


                    Ttemp = ObjNum1(J - 1)
                    ObjNum1(J - 1) = ObjNum1(J)
                    ObjNum1(J) = Ttemp
                    Flag = True
                End If
            Next J

            ' A pass with no swaps sets I3 to Lx, which ends the outer loop early; already sorted
            ' input stops after one pass. Otherwise Flag is cleared for the next pass.
            If Flag = 0 Then
                I3 = Lx
            Else
                Flag = 0
            End If
        Next I3
    End Sub
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub DrawLine1_Select(item As Steema.TeeChart.Tools.DrawLine) Handles DrawLine1.Select
        SelObject1 = True
    End Sub

    Private Sub ChartLegendToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChartLegendToolStripMenuItem.Click
        Dim LegendLoc As Boolean
        Dim ShowLegend As Boolean
        ShowLegend = True
        On Error GoTo ERR6
        ' The menu item's check mark decides the action: unchecked shows the legend and checks the
        ' item, checked hides the legend and unchecks it.
        LegendLoc = ChartLegendToolStripMenuItem.Checked
        Select Case True
            Case LegendLoc = 0
                Line2.Active = False
                ChartLegendToolStripMenuItem.Checked = True
                Bubble1.Chart.Legend.Alignment = Steema.TeeChart.LegendAlignments.Right
                Bubble1.Chart.Legend.Transparent = False
                Bubble1.Chart.Legend.Transparency = 0
                ' The legend gets a fixed 130 by 200 size on the right, with AutoSize and
                ' ResizeChart off; the scroll bar appears only when the entries overflow that box.
                Bubble1.Chart.Legend.Height = 200
                Bubble1.Chart.Legend.Width = 130
                Bubble1.Chart.Legend.AutoSize = False
                Bubble1.Chart.Legend.ResizeChart = False
                Bubble1.Chart.Legend.Visible = True

                Bubble1.Chart.Legend.Title.Font.Name = "Arial"
                Bubble1.Chart.Legend.Title.Font.Size = 12
                Bubble1.Chart.Legend.Title.Text = "Legend"
                Bubble1.Chart.Legend.Title.Visible = True
                LegendScrollBar1.DrawStyle = Steema.TeeChart.Tools.ScrollBarDrawStyle.WhenNeeded
                Bubble1.Chart.Legend.CustomPosition = False
                Bubble1.Chart.Legend.TopLeftPos = 1
            Case LegendLoc = ShowLegend
                Bubble1.Chart.Legend.Visible = False
                ChartLegendToolStripMenuItem.Checked = False
        End Select
        Exit Sub
ERR6:

    End Sub

    Private Sub ResizePlotToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ResizePlotToolStripMenuItem.Click
        On Error GoTo ERR7
        ResizePlot1.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
        Else
            ' The dialog's auto-size choice is copied into Automapsize1, and GetPapsize5 runs
            ' first; with auto size off, ResizePlots1 reads XPapSize5 and YPapSize5.
            Automapsize1 = Autosizemap1 : GetPapsize5()
            ResizePlots1()
        End If
        Exit Sub
ERR7:

    End Sub
    ''' <summary>
    ''' The Normal and Maximized branches size the chart the same way, but they place the name
    ''' annotations differently. Other window states skip straight to PlotTitle.
    ''' </summary>
    Sub ResizePlots1()
        Dim xOld As Integer
        Dim yOld As Integer
        On Error GoTo ERR7
        Dim i As Integer

        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If Automapsize1 Then
                ' Auto size fills the client area below the tool strip and menu strip; otherwise
                ' the chart takes the stored paper size.
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = YPapSize5
                TChart1.Width = XPapSize5
            End If
            Dim location = New Point
            ' This centres the chart across the form: with a form width of 1000 and a chart width
            ' of 800, X = 500 - 400 = 100.
            location.X = ((Me.Width / 2) - (TChart1.Width / 2))
            location.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = location
            If Bzoom Then
                Dim X10 As Single
                Dim Y10 As Single

                For i = 1 To NumAnnots1
                    TChart1.Draw()
                    AnnotXY(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    X10 = AnnoX(i)
                    Y10 = AnnoY(i)
                    ' The conversion routines take Y first, then X, and return the pixel value in
                    ' their third argument. Subtracting half the rectangle height centres it
                    ' vertically on the point.
                    ConvXtoPix2(Y10, X10, xOld)
                    AnnotXY(i).Left = xOld
                    ConvYtoPix2(Y10, X10, yOld)
                    AnnotXY(i).Top = yOld - (AnnotXY(i).Height / 2)
                Next i

                For i = 1 To NumAnnots2

                    AnnotNames(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ' In the Normal state, AnnoNamex and AnnoNamey are used directly as pixels,
                    ' shifted left by a quarter of the rectangle width.
                    AnnotNames(i).Left = AnnoNamex(i) - AnnotNames(i).Bounds.Width / 4
                    AnnotNames(i).Top = AnnoNamey(i)
                Next i

            End If
        End If
        If WindowState = FormWindowState.Maximized Then

            TChart1.Dock = DockStyle.None
            If Automapsize1 Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = YPapSize5
                TChart1.Width = XPapSize5
            End If
            Dim location = New Point
            location.X = ((Me.Width / 2) - (TChart1.Width / 2))
            location.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = location
            If Bzoom Then
                Dim X10 As Single
                Dim Y10 As Single

                For i = 1 To NumAnnots1


                    TChart1.Draw()
                    AnnotXY(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    X10 = AnnoX(i)
                    Y10 = AnnoY(i)
                    ConvXtoPix2(Y10, X10, xOld)
                    AnnotXY(i).Left = xOld
                    ConvYtoPix2(Y10, X10, yOld)
                    AnnotXY(i).Top = yOld - (AnnotXY(i).Height / 2)
                Next i
                For i = 1 To NumAnnots2
                    TChart1.Draw()
                    AnnotNames(i).PositionUnits = Steema.TeeChart.PositionUnits.Pixels

                    ' In the Maximized state, the names use AnnoNameX2 and AnnoNameY2 converted
                    ' through the pixel routines, and the top is pushed down by a quarter of the
                    ' height.
                    Y10 = AnnoNameX2(i)
                    ConvXtoPix2(Y10, X10, xOld)

                    AnnotNames(i).Left = xOld - (AnnotNames(i).Bounds.Width / 4)

                    X10 = AnnoNameY2(i)
                    ConvYtoPix2(Y10, X10, yOld)
                    AnnotNames(i).Top = yOld + (AnnotNames(i).Height / 4)

                Next i


            End If

        End If
        ' The title is redrawn in every window state, including those that skip the resizing.
        PlotTitle()
        Exit Sub
ERR7:
        Cursor.Current = Cursors.Default


    End Sub
    Private Sub CalloutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        If ToolStripMenuItem13.Checked = True Then
            ToolStripMenuItem13.Checked = False
            Bshowcalouts = False
        Else
            ' Callouts are set up only when they are turned on; turning them off just clears the
            ' flag and the check mark.
            InitAnnotCallout()
            ToolStripMenuItem13.Checked = True
            Bshowcalouts = True
        End If
    End Sub

    Private Sub TrueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrueToolStripMenuItem.Click
        ' Mouse zoom works in both directions, and FullRepaint off keeps the chart from redrawing
        ' in full while the zoom rectangle is dragged.
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both
        TChart1.Zoom.FullRepaint = False
    End Sub

    Private Sub FalseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FalseToolStripMenuItem.Click
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
    End Sub

    Private Sub E0ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles E0ToolStripMenuItem.Click
        ' ValueFormat1 also drives the mouse-move readout, so the cursor boxes and axis labels
        ' round alike.
        ValueFormat1 = "0"
        Bubble1.Chart.Axes.Left.Labels.ValueFormat = "0"
        Bubble1.Chart.Axes.Right.Labels.ValueFormat = "0"
        Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "0"
        Bubble1.Chart.Axes.Top.Labels.ValueFormat = "0"
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        ValueFormat1 = "0.0"
        Bubble1.Chart.Axes.Left.Labels.ValueFormat = "0.0"
        Bubble1.Chart.Axes.Right.Labels.ValueFormat = "0.0"
        Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "0.0"
        Bubble1.Chart.Axes.Top.Labels.ValueFormat = "0.0"
    End Sub

    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click
        ' Adds thousands separators and two decimals: 1234.5 shows as "1,234.50".
        ValueFormat1 = "#,##0.00"
        Bubble1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.00"
        Bubble1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.00"
        Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.00"
        Bubble1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.00"

    End Sub

    Private Sub X10E0ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles X10E0ToolStripMenuItem.Click
        ' Scientific notation with one decimal: 1234 shows as "1.2E+3".
        ValueFormat1 = "#.0E+0"

        Bubble1.Chart.Axes.Left.Labels.ValueFormat = "#.0E+0"
        Bubble1.Chart.Axes.Right.Labels.ValueFormat = "#.0E+0"
        Bubble1.Chart.Axes.Bottom.Labels.ValueFormat = "#.0E+0"
        Bubble1.Chart.Axes.Top.Labels.ValueFormat = "#.0E+0"
    End Sub

End Class
#End Region
