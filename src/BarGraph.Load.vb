' Sets up a TeeChart bar-graph form and the drawing tools it uses. On load, the form resets its
' state and turns the incoming GraphType label into a shorter key in GraphType1. It then calls
' GetPlotType and sets the point-count controls and window title from PointsIn and View. The
' border-size menu handlers store a size and rebuild the chart with InitBar1 followed by
' GetGraphType. GetColors turns each point's ColorCode into a color in XCol, and PlotTemplate
' draws the template segments held in xS/yS/xE/yE through DrawLine5.
Imports Steema.TeeChart
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    Private DrawLines As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Per-point colors filled by GetColors, using indices 1 to PointsIn; index 0 is allocated but
    ''' never assigned.
    ''' </summary>
    Private XCol() As Long
    Private GraphType1 As String
    ''' <summary>
    ''' Point count: it bounds the GetColors loop, decides whether ToolStripTextBox2 and
    ''' ToolStripLabel3 are shown, and is displayed when View is False.
    ''' </summary>
    Private PointsIn As Long
    Private ExtraTools As Boolean
    Private Lines1 As Boolean
    Private Y1Line As Boolean
    Private Y2Line As Boolean
    Private PointsOn As Boolean
    Private LinesOn As Boolean
    Private LineVisible() As Boolean
    Private Zoom1 As Boolean
    Private Zoom2 As Boolean
    Private Label10 As String
    Private Symbol9 As System.Drawing.Color
    ''' <summary>
    ''' The start X coordinates of template segments; together with xE, yS and yE, these 1-based
    ''' arrays are read by PlotTemplate for indices 1 to TLines.
    ''' </summary>
    Private xS() As Single
    Private xE() As Single
    Private yS() As Single
    Private yE() As Single
    ''' <summary>
    ''' Number of template segments PlotTemplate reads from xS, yS, xE and yE.
    ''' </summary>
    Private TLines As Integer
    Private LineOn As Boolean
    Private Poly14 As Boolean
    Private Uci As Boolean
    Private Ucv As Boolean
    Private Lci As Boolean
    Private Lcv As Boolean
    Private CursorP As Boolean
    Private Virtual1 As Boolean
    Private CtrlKey As Boolean
    Private VirtualLine As Boolean

    Private Sub BarGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error jumps to Err100, which only restores the default cursor, so the remaining
        ' setup steps are skipped without a message.
        On Error GoTo Err100
        InitVariables()
        VirtualLine = True
        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow
        ' When Num is zero the form switches to View mode, which later shows a point count of 0
        ' and a title without the name.
        If Num = 0 Then View = True
        Label10 = Title11
        ' GraphType1 starts as the raw GraphType, so unmatched labels pass through unchanged; the
        ' lines below only rewrite known labels, e.g. "QAP-Plutonic, IUGS" becomes "QAP-Plutonic",
        ' while "ACF" and "AKF" both become "Ternary".
        GraphType1 = GraphType
        GetGraphCoords()

        If GraphType = "Carbonatites, IUGS" Then GraphType1 = "Carbonatites"
        If GraphType = "Charnockites, IUGS" Then GraphType1 = "Charnockites"
        If GraphType = "Melilite-Plutonic, IUGS" Then GraphType1 = "Melilite-Plutonic"
        If GraphType = "Melilite-Volcanic, IUGS" Then GraphType1 = "Melilite-Volcanic"
        If GraphType = "QAP-Plutonic, IUGS" Then GraphType1 = "QAP-Plutonic"
        If GraphType = "FAP-Plutonic, IUGS" Then GraphType1 = "FAP-Plutonic"
        If GraphType = "PlagPxOl-Gabbroic, IUGS" Then GraphType1 = "PlagPxOl-Gabbroic"
        If GraphType = "PlagPxHbl-Gabbroic, IUGS" Then GraphType1 = "PlagPxHbl-Gabbroic"
        If GraphType = "OlOpxCpx-UMafic, IUGS" Then GraphType1 = "OlOpxCpx-UMafic"
        If GraphType = "OlPxHbl-UMafic, IUGS" Then GraphType1 = "OlPxHbl-UMafic"
        If GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then GraphType1 = "PlagOPxCPx-Gabbroic"
        If GraphType = "QAP-Volcanic, IUGS" Then GraphType1 = "QAP-Volcanic"
        If GraphType = "FAP-Volcanic, IUGS" Then GraphType1 = "FAP-Volcanic"
        If GraphType = "TAS-Le Bas, 1986" Then GraphType1 = "TAS-Le Bas, 1986"
        If GraphType = "TAS-Middlemost, 1994" Then GraphType1 = "TAS-Middlemost, 1994"
        If GraphType = "TAS-Plutonic, Middlemost, 1994" Then GraphType1 = "TAS-Plutonic"
        If GraphType = "Sandstones, Selley, 1984" Then GraphType1 = "Sandstones"
        If GraphType = "Sandstones, Pettijohn, 1975" Then GraphType1 = "Sandstones2"
        If GraphType = "Arenites, Pettijohn, 1975" Then GraphType1 = "Arenites"
        If GraphType = "Wackes, Pettijohn, 1975" Then GraphType1 = "Wackes"
        If GraphType = "QAPF-Plutonic, IUGS" Then GraphType1 = "QAPF-Plutonic"
        If GraphType = "QAPF-Volcanic, IUGS" Then GraphType1 = "QAPF-Volcanic"
        If GraphType = "Ternary1" Then GraphType1 = "Ternary"
        If GraphType = "XY Plot" Then GraphType1 = "XY Plot"
        If GraphType = "LogLog" Then GraphType1 = "LogLog"
        If GraphType = "LogLinear" Then GraphType1 = "LogLinear"
        If GraphType = "Diamond" Then GraphType1 = "Diamond"
        If GraphType = "Ti/Zr, PearceCann, 1973" Then GraphType1 = "Ti/Zr, PearceCann, 1973"
        If GraphType = "Ti/Zr/Y PearceCann, 1973" Then GraphType1 = "Ti/Zr/Y, PearceCann, 1973"
        If GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then GraphType1 = "MnO/TiO2/P2O5, Mullen, 1983"
        If GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then GraphType1 = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        If GraphType = "Jensen Cation, 1976" Then GraphType1 = "Jensen Cation, 1976"
        If GraphType = "AFM" Then GraphType1 = "AFM"
        If GraphType = "ACF" Then GraphType1 = "Ternary"  'ACF
        If GraphType = "AKF" Then GraphType1 = "Ternary"
        If GraphType = "Batchelor and Bowden, 1985" Then GraphType1 = "Batchelor and Bowden, 1985"
        If GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then GraphType1 = "Y+Nb vs Rb, Pearce et al, 1984"
        If GraphType = "Y vs Nb, Pearce et al, 1984" Then GraphType1 = "Y vs Nb, Pearce et al, 1984"
        If GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then GraphType1 = "Ta+Yb vs Rb, Pearce et al, 1984"
        If GraphType = "Yb vs Ta, Pearce et al, 1984" Then GraphType1 = "Yb vs Ta, Pearce et al, 1984"
        If GraphType = "AnAbOr-Barker, 1979" Then GraphType1 = "AnAbOr-Barker, 1979"

        ' Called only after GraphType1 has been normalized by the mapping above.
        GetPlotType()

        DTables = 0

        ' With no points, the point text box and its label are hidden.
        If PointsIn = 0 Then
            ToolStripTextBox2.Visible = False
            ToolStripLabel3.Visible = False
        Else
            ToolStripTextBox2.Visible = True
            ToolStripLabel3.Visible = True
        End If

        TChart1.Dock = DockStyle.Fill
        TChart1.Width = Width
        If View = False Then
            PointsToolStripLabel3.Text = CStr(PointsIn)
        Else
            PointsToolStripLabel3.Text = CStr(0)
        End If

        ' Strips a leading prefix: the first "-" within the first nine characters ends it, e.g.
        ' "12-Sample" becomes "Sample"; a name with no dash there stays unchanged, and Mid keeps
        ' at most 100 characters after the dash.
        For i As Long = 1 To 9
            If Mid(Thisname, i, 1) = "-" Then
                Thisname = Mid(Thisname, (i + 1), 100)
                Exit For
            End If
        Next i

        ' The title always carries ArrayCount8, but the name is added only outside View mode.
        If View = False Then
            Me.Text = "BarGraph (" & CStr(ArrayCount8) & ")-" & Thisname
        Else
            Me.Text = "Bar (" & CStr(ArrayCount8) & ")-"
        End If
        Exit Sub

Err100:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Items 5 to 9 behave as a single-choice group; this one sets border size 3, then InitBar1
    ''' runs before GetGraphType.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        InitBar1()
        GetGraphType()
    End Sub

    ''' <summary>
    ''' Same as the item 7 handler, but with border size 1.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1
        InitBar1()
        GetGraphType()
    End Sub

    ''' <summary>
    ''' Clears every mode and tool flag and disables drawing on DrawLine1, so no interactive tool
    ''' stays armed.
    ''' </summary>
    Sub UnDoStatus()
        Y2Line = False
        PointsOn = False
        LinesOn = False
        CursorP = False
        Lcv = False
        Lci = False
        Ucv = False
        Uci = False
        Lci = False
        Virtual1 = False
        CtrlKey = False
        ExtraTools = False
        CtrlKey = False
        Zoom1 = False
        Zoom2 = False
        Lines1 = False
        Zoom1 = False
        Y1Line = False
        Poly14 = False
        LineOn = False
        MDText = False : FirstFontText = False : MDLine = False : MDBox = False : MDEllipse = False
        DrawLine1.EnableDraw = False
    End Sub

    Sub GetColors()
        On Error GoTo Err100

        ' XCol grows by one slot per pass with ReDim Preserve, ending with PointsIn + 1 slots;
        ' when PointsIn is 0 the loop is skipped and XCol is left as it was.
        For i As Long = 1 To PointsIn
            ReDim Preserve XCol(0 To i)
            ' Out-of-range codes are written back into Color as 5, e.g. ColorCode(i) = 0 becomes 5 and
            ' takes ColSet1(5).
            If ColorCode(i) < 1 Or ColorCode(i) > 14 Then ColorCode(i) = 5
            ' Each code picks the ColSet1 entry with the same index, e.g. ColorCode(i) = 3 gives
            ' XCol(i) = ColSet1(3).
            If ColorCode(i) = 1 Then XCol(i) = ColSet1(1)
            If ColorCode(i) = 2 Then XCol(i) = ColSet1(2)
            If ColorCode(i) = 3 Then XCol(i) = ColSet1(3)
            If ColorCode(i) = 4 Then XCol(i) = ColSet1(4)
            If ColorCode(i) = 5 Then XCol(i) = ColSet1(5)
            If ColorCode(i) = 6 Then XCol(i) = ColSet1(6)
            If ColorCode(i) = 7 Then XCol(i) = ColSet1(7)
            If ColorCode(i) = 8 Then XCol(i) = ColSet1(8)
            If ColorCode(i) = 9 Then XCol(i) = ColSet1(9)
            If ColorCode(i) = 10 Then XCol(i) = ColSet1(10)
            If ColorCode(i) = 11 Then XCol(i) = ColSet1(11)
            If ColorCode(i) = 12 Then XCol(i) = ColSet1(12)
            If ColorCode(i) = 13 Then XCol(i) = ColSet1(13)
            If ColorCode(i) = 14 Then XCol(i) = ColSet1(14)
            If ColorCode(i) = 15 Then XCol(i) = ColSet1(15)
        Next i

        Exit Sub

' An error such as an index outside ColorCode or ColSet1 ends the loop early, leaving later XCol
' entries unset.
Err100:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub BarGraph_MaximumSizeChanged(sender As Object, e As EventArgs) Handles Me.MaximumSizeChanged
    End Sub

    Private Sub BarGraph_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
    End Sub

    Sub PlotTemplate()
        On Error GoTo Err100
        ' Template lines use the Symbol9 color, a 1-pixel width and a solid pen.
        DrawLine5.Pen.Color = Symbol9
        DrawLine5.Pen.Width = 1
        DrawLine5.Active = True
        DrawLine5.EnableSelect = False
        ' Existing segments are cleared first so repeated calls redraw the template instead of
        ' adding to it.
        DrawLine5.Lines.Clear()
        DrawLine5.Pen.Style = System.Drawing.Drawing2D.DashStyle.Solid

        Dim dl As DrawLineItem()
        Dim i As Int32
        ' Only the XY Plot type draws segments; for other types DrawLine5 stays active but empty.
        If GraphType1 = "XY Plot" Then
            For i = 1 To TLines
                ' dl is resized each pass so dl(i) exists; index 0 stays unused.
                ReDim Preserve dl(0 To i)
                Dim xx As Single = xS(i)
                Dim yy As Single = yS(i)
                Dim x1 As Single = xE(i)
                Dim y2 As Single = yE(i)

                Dim c1, c2, c3, c4 As Single
                c1 = xx
                c2 = yy
                c3 = x1
                c4 = y2

                ' Each item is created on DrawLine5 from the stored coordinates, e.g. xS(1) = 0,
                ' yS(1) = 0, xE(1) = 10, yE(1) = 5 gives a segment from (0, 0) to (10, 5).
                dl(i) = New DrawLineItem(DrawLine5)
                dl(i).StartPos = New PointDouble(c1, c2)
                dl(i).EndPos = New PointDouble(c3, c4)
                ' With drawing disabled here and selection disabled above, the user cannot change
                ' the template lines with the mouse.
                DrawLine5.EnableDraw = False
            Next
        End If
        Exit Sub
Err100:
        Cursor.Current = Cursors.Default
        ' Unlike the other handlers in this class, errors here are reported to the user with the
        ' error description.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
    End Sub
End Class
