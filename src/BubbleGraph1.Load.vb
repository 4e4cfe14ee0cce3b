' Prepares a chart form that plots samples on a bubble, log or rock-classification diagram, and
' lets the user change marker borders, reset interaction modes, colour points and draw a diagram
' outline. The load handler runs in a fixed order: it resets state, hooks the chart's per-point
' events and sets up the grids. It then turns the selected GraphType into the internal
' CurrentGraphType name, adjusts the toolbars and title, and calls GetPlotType, ResizePlots1 and a
' final redraw. CurrentGraphType, the corner arrays and NumCorners are shared with PlotTemplate,
' which uses them to draw the outline segments. The mode flags declared here are all cleared
' together by UnDoStatus.
Option Explicit On
Imports FlexCell
Imports System.Math
Imports System.Windows.Forms.DataGridView
Imports System.ComponentModel
Imports Steema.TeeChart


Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Palette colour per point, filled by GetColors at indexes 1 to NumPoints; index 0 is left
    ''' unset.
    ''' </summary>
    Private Colors() As Long
    Dim CurrentGraphType As String
    Dim NumPoints As Long
    Dim Lineflag As Boolean
    Dim Cutflag As Boolean
    Dim gallflag1 As Boolean
    Dim ChartClickFlag As Boolean
    Dim BoxZoomflag As Boolean
    Dim Zoomflag As Boolean
    Dim Bestflag As Boolean
    Dim Titleflag As Boolean
    Dim Parboxflag As Boolean
    Dim savetitle As String
    Dim ColorChanged As System.Drawing.Color
    ''' <summary>
    ''' Segment start and end coordinates, read by PlotTemplate at indexes 1 to NumCorners; a
    ''' segment runs from (CornerX, CornerY) to (CornerLogX, CornerLogY).
    ''' </summary>
    Dim CornerX As Single()
    Dim CornerLogX As Single()
    Dim CornerY As Single()
    Dim CornerLogY As Single()
    Dim NumCorners As Integer
    Dim ReCaluflag As Boolean
    Dim Openflag As Boolean
    Dim DataGridView1_flag As Boolean
    Dim Grid1_flag As Boolean
    Dim Helpflag As Boolean
    Dim fileopenflag As Boolean
    Dim SelectPointsFlag As Boolean
    Dim Filemenuflag As Boolean
    Dim Rectflag As Boolean
    Dim ToolbarSelected As Boolean

    Private Sub BubbleGraph1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error here abandons the rest of the load, resets the cursor and reports the error
        ' in a message box, so later steps such as the title and the first draw may never run.
        On Error GoTo cancelb1
        InitVariables()
        ToolbarSelected = True

        ' The chart then asks these form handlers for each bubble's pointer style and mark text
        ' while it draws.
        AddHandler Bubble1.GetPointerStyle, New Steema.TeeChart.Styles.CustomPoint.GetPointerStyleEventHandler(AddressOf Bubble1_GetPointerStyle)
        AddHandler Bubble1.GetSeriesMark, New Steema.TeeChart.Styles.Series.GetSeriesMarkEventHandler(AddressOf Bubble1__GetSeriesMark)

        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow

        ' A count of zero forces view mode, which skips the data grid setup and leaves the window
        ' title without a sample name.
        If Num = 0 Then View = True
        savetitle = Title11
        ' This is the default, so any GraphType not matched below keeps its own text as the
        ' internal name.
        CurrentGraphType = GraphType

        If View = False Then
            ' Row 0 is the header row; the later check enlarges the grid to 50 rows when there are
            ' fewer than 50 points.
            Grid1.Rows = 2
            Grid1.Cols = 10
            Grid1.Rows = 2
            Grid1.Column(0).AutoFit()
            Grid1.Column(1).AutoFit()
            Grid1.Column(2).Width = 70
            Grid1.Column(3).Width = 70
            Grid1.Column(4).Width = 70
            If NumPoints < 50 Then Grid1.Rows = 50
            Grid1.Cell(0, 0).Text = "Row #"
            Grid1.Cell(0, 1).Text = "Sample #"
            Grid1.Cell(0, 2).Text = "X"
            Grid1.Cell(0, 3).Text = "Y"
        End If

        DataGridView2.ColumnCount = 3
        DataGridView2.RowCount = 20

        GetGraphCoords()

        ' Each match overwrites the default with a shorter internal name: for example "ACF" and
        ' "AKF" become "Ternary", and "TAS-Plutonic, Middlemost, 1994" becomes "TAS-Plutonic".
        If GraphType = "Carbonatites, IUGS" Then CurrentGraphType = "Carbonatites"
        If GraphType = "Charnockites, IUGS" Then CurrentGraphType = "Charnockites"
        If GraphType = "Melilite-Plutonic, IUGS" Then CurrentGraphType = "Melilite-Plutonic"
        If GraphType = "Melilite-Volcanic, IUGS" Then CurrentGraphType = "Melilite-Volcanic"
        If GraphType = "QAP-Plutonic, IUGS" Then CurrentGraphType = "QAP-Plutonic"
        If GraphType = "FAP-Plutonic, IUGS" Then CurrentGraphType = "FAP-Plutonic"

        If GraphType = "PlagPxOl-Gabbroic, IUGS" Then CurrentGraphType = "PlagPxOl-Gabbroic"
        If GraphType = "PlagPxHbl-Gabbroic, IUGS" Then CurrentGraphType = "PlagPxHbl-Gabbroic"
        If GraphType = "OlOpxCpx-UMafic, IUGS" Then CurrentGraphType = "OlOpxCpx-UMafic"
        If GraphType = "OlPxHbl-UMafic, IUGS" Then CurrentGraphType = "OlPxHbl-UMafic"
        If GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then CurrentGraphType = "PlagOPxCPx-Gabbroic"

        If GraphType = "QAP-Volcanic, IUGS" Then CurrentGraphType = "QAP-Volcanic"
        If GraphType = "FAP-Volcanic, IUGS" Then CurrentGraphType = "FAP-Volcanic"

        If GraphType = "TAS-Le Bas, 1986" Then CurrentGraphType = "TAS-Le Bas, 1986"
        If GraphType = "TAS-Middlemost, 1994" Then CurrentGraphType = "TAS-Middlemost, 1994"
        If GraphType = "TAS-Plutonic, Middlemost, 1994" Then CurrentGraphType = "TAS-Plutonic"
        If GraphType = "Sandstones, Selley, 1984" Then CurrentGraphType = "Sandstones"
        If GraphType = "Sandstones, Pettijohn, 1975" Then CurrentGraphType = "Sandstones2"
        If GraphType = "Arenites, Pettijohn, 1975" Then CurrentGraphType = "Arenites"
        If GraphType = "Wackes, Pettijohn, 1975" Then CurrentGraphType = "Wackes"
        If GraphType = "QAPF-Plutonic, IUGS" Then CurrentGraphType = "QAPF-Plutonic"
        If GraphType = "QAPF-Volcanic, IUGS" Then CurrentGraphType = "QAPF-Volcanic"

        If GraphType = "Ternary1" Then CurrentGraphType = "Ternary"
        If GraphType = "Bubble" Then CurrentGraphType = "Bubble"
        If GraphType = "Bubble" Then CurrentGraphType = "Bubble"
        If GraphType = "LogLog" Then CurrentGraphType = "LogLog"
        If GraphType = "LogLinear" Then CurrentGraphType = "LogLinear"
        If GraphType = "Diamond" Then CurrentGraphType = "Diamond"
        If GraphType = "Ti/Zr, PearceCann, 1973" Then CurrentGraphType = "Ti/Zr, PearceCann, 1973"
        If GraphType = "Ti/Zr/Y PearceCann, 1973" Then CurrentGraphType = "Ti/Zr/Y, PearceCann, 1973"
        If GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then CurrentGraphType = "MnO/TiO2/P2O5, Mullen, 1983"
        If GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then CurrentGraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        If GraphType = "Jensen Cation, 1976" Then CurrentGraphType = "Jensen Cation, 1976"
        If GraphType = "AFM" Then CurrentGraphType = "AFM"
        If GraphType = "ACF" Then CurrentGraphType = "Ternary"
        If GraphType = "AKF" Then CurrentGraphType = "Ternary"
        If GraphType = "Batchelor and Bowden, 1985" Then CurrentGraphType = "Batchelor and Bowden, 1985"
        If GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then CurrentGraphType = "Y+Nb vs Rb, Pearce et al, 1984"
        If GraphType = "Y vs Nb, Pearce et al, 1984" Then CurrentGraphType = "Y vs Nb, Pearce et al, 1984"
        If GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then CurrentGraphType = "Ta+Yb vs Rb, Pearce et al, 1984"
        If GraphType = "Yb vs Ta, Pearce et al, 1984" Then CurrentGraphType = "Yb vs Ta, Pearce et al, 1984"
        If GraphType = "AnAbOr-Barker, 1979" Then CurrentGraphType = "AnAbOr-Barker, 1979"

        DTables = 0
        Dim rectPlot As Boolean = CurrentGraphType = "Ternary" Or CurrentGraphType = "Bubble" Or CurrentGraphType = "Bubble" Or CurrentGraphType = "Diamond" Or CurrentGraphType = "LogLog" Or CurrentGraphType = "LogLinear" Or CurrentGraphType = "Log Linear"

        ' The log-axis plot types hide and disable this menu item.
        If CurrentGraphType = "LogLog" Or CurrentGraphType = "LogLinear" Or CurrentGraphType = "Log Linear" Then
            ToolStripMenuItem10.Enabled = False
            ToolStripMenuItem10.Visible = False
        End If

        ' With no points, the panel and the count box are hidden; with points, only the box and
        ' its label are shown again, and the panel keeps its current visibility.
        If NumPoints = 0 Then
            Panel1.Visible = False
            ToolStripTextBox2.Visible = False
            ToolStripLabel3.Visible = False
        Else
            ToolStripTextBox2.Visible = True
            ToolStripLabel3.Visible = True
        End If

        Grid1.Enabled = False
        DataGridView2.Enabled = False
        If View = False Then
            ' View mode always shows a count of 0, whatever NumPoints holds.
            PointsToolStripLabel3.Text = NumPoints
        Else
            PointsToolStripLabel3.Text = 0
        End If

        ' Removes a prefix that ends in a dash within the first nine characters, and only the
        ' first such dash. For example, "AB-Sample" becomes "Sample"; a name with no dash in those
        ' positions is left unchanged. At most 100 characters are kept after the dash.
        For K As Long = 1 To 9
            If Mid(Thisname, K, 1) = "-" Then
                Thisname = Mid(Thisname, K + 1, 100)
                Exit For
            End If
        Next K

        If View = False Then
            Me.Text = "Bubble Plot (" & Arraycount10 & ")-" & Thisname
        Else
            Me.Text = "Bubble Plot (" & Arraycount10 & ")-"
        End If

        ' This needs the rows created above; DataGridView2 must have at least one row and column
        ' at this point.
        DataGridView2.CurrentCell = DataGridView2.Rows(0).Cells(0)

        ' The plot type is set before the plots are resized, and the chart is redrawn only once
        ' both are done.
        GetPlotType()
        ResizePlots1()

        TChart1.Draw()
        Exit Sub

cancelb1:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Load Error")
        Exit Sub

    End Sub
    ''' <summary>
    ''' The border-size items act as a radio group: only the clicked item stays checked. The bubbles
    ''' are rebuilt with a border width of 3 and the graph type is reapplied so the change shows.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3

        InitBubble1()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Same as the item above, but with a border width of 1.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1

        InitBubble1()
        GetGraphType()
    End Sub
    ''' <summary>
    ''' Clears every interaction mode flag and the drawing-tool switches, and stops the drawing tool
    ''' from taking new lines, so no tool stays active after a mode change.
    ''' </summary>
    Sub UnDoStatus()
        ChartClickFlag = False
        BoxZoomflag = False
        Zoomflag = False
        SelectPointsFlag = False
        fileopenflag = False
        Helpflag = False
        Grid1_flag = False
        DataGridView1_flag = False
        Helpflag = False
        Filemenuflag = False
        Rectflag = False
        Lineflag = False
        Bestflag = False
        Rectflag = False
        Titleflag = False
        Parboxflag = False
        Cutflag = False
        Titleflag = False
        gallflag1 = False
        Openflag = False
        ReCaluflag = False
        DrawLineEnabled = False : DrawBoxEnabled = False : DrawEllipseEnabled = False : DrawTextEnabled = False : DrawSymbolEnabled = False
        DrawLine1.EnableDraw = False
    End Sub
    ''' <summary>
    ''' Maps each point's ColorCode to a palette entry, growing Colors one slot at a time. A code
    ''' outside 1 to 14 is rewritten to 5 inside ColorCode itself, so ColorCode(3) = 0 becomes 5 and
    ''' Colors(3) = ColSet1(5). Both a normal finish and an error end at the label below, which
    ''' resets the cursor without any message; after an error, the remaining points are not
    ''' coloured.
    ''' </summary>
    Sub GetColors()
        On Error GoTo Whoops
        For k1 As Long = 1 To NumPoints
            ReDim Preserve Colors(k1)

            If ColorCode(k1) < 1 Or ColorCode(k1) > 14 Then ColorCode(k1) = 5
            If ColorCode(k1) = 1 Then Colors(k1) = ColSet1(1)
            If ColorCode(k1) = 2 Then Colors(k1) = ColSet1(2)
            If ColorCode(k1) = 3 Then Colors(k1) = ColSet1(3)
            If ColorCode(k1) = 4 Then Colors(k1) = ColSet1(4)
            If ColorCode(k1) = 5 Then Colors(k1) = ColSet1(5)
            If ColorCode(k1) = 6 Then Colors(k1) = ColSet1(6)
            If ColorCode(k1) = 7 Then Colors(k1) = ColSet1(7)
            If ColorCode(k1) = 8 Then Colors(k1) = ColSet1(8)
            If ColorCode(k1) = 9 Then Colors(k1) = ColSet1(9)
            If ColorCode(k1) = 10 Then Colors(k1) = ColSet1(10)
            If ColorCode(k1) = 11 Then Colors(k1) = ColSet1(11)
            If ColorCode(k1) = 12 Then Colors(k1) = ColSet1(12)
            If ColorCode(k1) = 13 Then Colors(k1) = ColSet1(13)
            If ColorCode(k1) = 14 Then Colors(k1) = ColSet1(14)
            If ColorCode(k1) = 15 Then Colors(k1) = ColSet1(15)
        Next k1
Whoops:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
    End Sub

    Private Sub MainGraph_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged
    End Sub

    Private Sub MainGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
    End Sub
    ''' <summary>
    ''' Rebuilds the diagram outline in DrawLine5 from the corner arrays, using the colour held in
    ''' ColorChanged with a solid one-pixel pen.
    ''' </summary>
    Sub PlotTemplate()
        Dim DrawnTernary() As Steema.TeeChart.Tools.DrawLineItem = Nothing

        On Error GoTo Whoops
        Me.DrawLine5.Pen.Color = ColorChanged
        Me.DrawLine5.Pen.Width = 1
        Me.DrawLine5.Active = True
        Me.DrawLine5.EnableSelect = False
        ' Existing segments are cleared first so that repeated calls do not stack duplicate
        ' outlines.
        Me.DrawLine5.Lines.Clear()
        Me.DrawLine5.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid

        ' Only the Bubble graph type and the ternary and diamond diagrams draw an outline; for any
        ' other type, DrawLine5 is left active but empty.
        If CurrentGraphType = "Bubble" Or TernaryShape(GraphType) <> "" Then
            ' Corner arrays are 1-based; with NumCorners equal to 0 no segment is added and the
            ' outline stays empty.
            For k1 As Integer = 1 To NumCorners
                ReDim Preserve DrawnTernary(k1)
                Dim Tx1 As Single = CornerX(k1)
                Dim Ty1 As Single = CornerY(k1)
                Dim Tx2 As Single = CornerLogX(k1)
                Dim Ty2 As Single = CornerLogY(k1)
                ' Each item is created against DrawLine5, which is the tool that shows it.
                DrawnTernary(k1) = New Steema.TeeChart.Tools.DrawLineItem(Me.DrawLine5)
                DrawnTernary(k1).StartPos = New Steema.TeeChart.Drawing.PointDouble(Tx1, Ty1)
                DrawnTernary(k1).EndPos = New Steema.TeeChart.Drawing.PointDouble(Tx2, Ty2)
                ' Keeps the mouse from adding extra lines to the outline tool.
                DrawLine5.EnableDraw = False

            Next k1

        End If

        Exit Sub
' Any failure while building segments resets the cursor and reports the error, leaving whatever
' segments were already added.
Whoops:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description, 48, "Template Error")
    End Sub

End Class
