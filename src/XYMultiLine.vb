' Runs a chart window that draws several lines on a TeeChart chart, TChart1, for the diagram type
' picked elsewhere. On load it resets its state and copies Module1.GraphType into a shorter
' internal key in GraphType. It then calls GetGraphCoords and GetPlotType and sets up the toolbar
' and window title from shared values such as Numvar, View and Thisname. Menu handlers change
' BordSize1 and redraw through InitLine1 and GetGraphType. GetColors builds the per-variable
' palette, and PlotTemplate draws template segments on DrawLine5, but only for "XY Plot". Closing
' asks for confirmation, and FormClosed disposes the chart and then the form.
Imports System.Drawing.Drawing2D

Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DDepthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Per-variable colours built by GetColors, filled from index 1 to Numvar.
    ''' </summary>
    Private colors() As Long
    ''' <summary>
    ''' Internal diagram key set during Load; PlotTemplate draws segments only when this is "XY
    ''' Plot".
    ''' </summary>
    Private GraphType As String
    ''' <summary>
    ''' Variable count that sets the GetColors loop bound, the visibility of ToolStripTextBox2 and
    ''' the points label.
    ''' </summary>
    Private Numvar As Long
    ''' <summary>
    ''' Every Boolean field of this class except InitTools is an interaction or dirty flag that
    ''' UnDoStatus sets back to False.
    ''' </summary>
    Private DrawLineArr As Boolean
    Private BDirtyXlim As Boolean
    Private BDirtyXlim1 As Boolean
    Private CaratLin As Boolean
    Private CaratLog As Boolean
    Private MeasureMode As Boolean
    Private DragOnIDRA As Boolean
    Private DragOnField As Boolean
    Private LoadFromDrill As Boolean
    Private ChartTitle As String
    ''' <summary>
    ''' Pen colour applied to the template segments in PlotTemplate.
    ''' </summary>
    Private ColorSet As Color
    Private Xco1() As Single
    Private XCo() As Single
    Private Y1Co1() As Single
    Private YCo() As Single
    Private LineCount As Integer
    Private BDirtylog As Boolean
    Private BDirtylog2 As Boolean
    Private EditMode As Boolean
    Private ArrayBusy As Boolean
    Private DragOnRecNoPlot As Boolean
    Private DragOn As Boolean
    Private PanMode As Boolean
    Private YBotAxis1 As Boolean
    Private BRecenter As Boolean
    Private InitTools As Boolean

    Private Sub XYMultiLine_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.UpdateZOrder()
    End Sub

    ''' <summary>
    ''' Answering No cancels the close and returns before any disposal. Answering Yes lets the close
    ''' go ahead, and FormClosed disposes the chart and the form.
    ''' </summary>
    Private Sub XYMultiLine_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Msg As String = "Exiting will delete all. Do you want to close the chart and delete all?"
        Dim Caption As String = "Close Chart?"
        Dim Response As Object = MessageBox.Show(Msg, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Response = DialogResult.Yes Then
            e.Cancel = False
        End If
        If Response = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs only when FormClosing did not cancel; the chart is disposed before the form itself.
    ''' </summary>
    Private Sub XYMultiLine_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TChart1.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub XYMultiLine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any runtime error in setup skips the rest, including the title, and only resets the
        ' cursor, with no message.
        On Error GoTo Labelerr
        InitVariables()
        InitTools = True
        RectangleTool1.[Active] = False
        TChart1.Cursor = System.Windows.Forms.Cursors.Arrow
        ' Num = 0 forces View mode, in which the points label shows 0 and the title omits the file
        ' name.
        If Num = 0 Then View = True
        ChartTitle = Title11

        GraphType = Module1.GraphType
        ' GetGraphCoords is called after the copy but before the suffixes below are stripped, so
        ' the field still holds the full menu name at that point.
        GetGraphCoords()
        ' The menu names are distinct, so at most one of these tests matches; a name matching none
        ' keeps the copied value. For example "Sandstones, Pettijohn, 1975" becomes "Sandstones2",
        ' which keeps it apart from Selley's "Sandstones", and "ACF" and "AKF" both become
        ' "Ternary".
        If Module1.GraphType = "Carbonatites, IUGS" Then GraphType = "Carbonatites"
        If Module1.GraphType = "Charnockites, IUGS" Then GraphType = "Charnockites"
        If Module1.GraphType = "Melilite-Plutonic, IUGS" Then GraphType = "Melilite-Plutonic"
        If Module1.GraphType = "Melilite-Volcanic, IUGS" Then GraphType = "Melilite-Volcanic"
        If Module1.GraphType = "QAP-Plutonic, IUGS" Then GraphType = "QAP-Plutonic"
        If Module1.GraphType = "FAP-Plutonic, IUGS" Then GraphType = "FAP-Plutonic"
        If Module1.GraphType = "PlagPxOl-Gabbroic, IUGS" Then GraphType = "PlagPxOl-Gabbroic"
        If Module1.GraphType = "PlagPxHbl-Gabbroic, IUGS" Then GraphType = "PlagPxHbl-Gabbroic"
        If Module1.GraphType = "OlOpxCpx-UMafic, IUGS" Then GraphType = "OlOpxCpx-UMafic"
        If Module1.GraphType = "OlPxHbl-UMafic, IUGS" Then GraphType = "OlPxHbl-UMafic"
        If Module1.GraphType = "PlagOPxCPx-Gabbroic, IUGS" Then GraphType = "PlagOPxCPx-Gabbroic"
        If Module1.GraphType = "QAP-Volcanic, IUGS" Then GraphType = "QAP-Volcanic"
        If Module1.GraphType = "FAP-Volcanic, IUGS" Then GraphType = "FAP-Volcanic"
        If Module1.GraphType = "TAS-Le Bas, 1986" Then GraphType = "TAS-Le Bas, 1986"
        If Module1.GraphType = "TAS-Middlemost, 1994" Then GraphType = "TAS-Middlemost, 1994"
        If Module1.GraphType = "TAS-Plutonic, Middlemost, 1994" Then GraphType = "TAS-Plutonic"
        If Module1.GraphType = "Sandstones, Selley, 1984" Then GraphType = "Sandstones"
        If Module1.GraphType = "Sandstones, Pettijohn, 1975" Then GraphType = "Sandstones2"
        If Module1.GraphType = "Arenites, Pettijohn, 1975" Then GraphType = "Arenites"
        If Module1.GraphType = "Wackes, Pettijohn, 1975" Then GraphType = "Wackes"
        If Module1.GraphType = "QAPF-Plutonic, IUGS" Then GraphType = "QAPF-Plutonic"
        If Module1.GraphType = "QAPF-Volcanic, IUGS" Then GraphType = "QAPF-Volcanic"
        If Module1.GraphType = "Ternary1" Then GraphType = "Ternary"
        If Module1.GraphType = "XY Plot" Then GraphType = "XY Plot"
        If Module1.GraphType = "LogLog" Then GraphType = "LogLog"
        If Module1.GraphType = "LogLinear" Then GraphType = "LogLinear"
        If Module1.GraphType = "Diamond" Then GraphType = "Diamond"
        If Module1.GraphType = "Ti/Zr, PearceCann, 1973" Then GraphType = "Ti/Zr, PearceCann, 1973"
        ' The input name has no comma after Y, but the key it produces does.
        If Module1.GraphType = "Ti/Zr/Y PearceCann, 1973" Then GraphType = "Ti/Zr/Y, PearceCann, 1973"
        If Module1.GraphType = "MnO/TiO2/P2O5, Mullen, 1983" Then GraphType = "MnO/TiO2/P2O5, Mullen, 1983"
        If Module1.GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977" Then GraphType = "MgO/FeOt/Al2O3, Pearce et al, 1977"
        If Module1.GraphType = "Jensen Cation, 1976" Then GraphType = "Jensen Cation, 1976"
        If Module1.GraphType = "AFM" Then GraphType = "AFM"
        If Module1.GraphType = "ACF" Then GraphType = "Ternary"
        If Module1.GraphType = "AKF" Then GraphType = "Ternary"
        If Module1.GraphType = "Batchelor and Bowden, 1985" Then GraphType = "Batchelor and Bowden, 1985"
        If Module1.GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Then GraphType = "Y+Nb vs Rb, Pearce et al, 1984"
        If Module1.GraphType = "Y vs Nb, Pearce et al, 1984" Then GraphType = "Y vs Nb, Pearce et al, 1984"
        If Module1.GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Then GraphType = "Ta+Yb vs Rb, Pearce et al, 1984"
        If Module1.GraphType = "Yb vs Ta, Pearce et al, 1984" Then GraphType = "Yb vs Ta, Pearce et al, 1984"
        If Module1.GraphType = "AnAbOr-Barker, 1979" Then GraphType = "AnAbOr-Barker, 1979"
        ' GetPlotType is called only after the key has been shortened.
        GetPlotType()
        DTables = 0

        Dim Value1 As Boolean

        Value1 = GraphType = "Ternary" Or GraphType = "XY Plot" Or GraphType = "Diamond" Or GraphType = "LogLog" Or GraphType = "LogLinear" Or GraphType = "Log Linear"

        ' With no variables, the text box and its label are hidden.
        If Numvar = 0 Then
            ToolStripTextBox2.Visible = False
            ToolStripLabel3.Visible = False
        Else
            ToolStripTextBox2.Visible = True
            ToolStripLabel3.Visible = True
        End If

        TChart1.Dock = DockStyle.Fill

        If View = False Then
            ' Numvar is turned into label text by implicit conversion.
            PointsToolStripLabel3.Text = Numvar
        Else
            PointsToolStripLabel3.Text = 0
        End If
        ' Strips a prefix ending in the first hyphen found among the first 9 characters, so
        ' "12-Granite" becomes "Granite". Thisname is rewritten in place, and a name with no
        ' hyphen there is left unchanged.
        Dim Y As Long
        For Y = 1 To 9
            If Mid$(Thisname, Y, 1) = "-" Then
                Thisname = Mid$(Thisname, Y + 1, 100)
                Exit For
            End If
        Next Y
        If View = False Then
            Me.Text = "Multi-Line (" & Arraycount7 & ")-" & Thisname
        Else
            Me.Text = "Multi-Line (" & Arraycount7 & ")-"
        End If
        ' Keeps the normal path from falling into the error handler.
        Exit Sub

Labelerr:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Items 5 to 9 act as one exclusive choice because each handler checks only itself. This one
    ''' sets BordSize1 to 3 before calling InitLine1 and GetGraphType again.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        InitLine1()
        GetGraphType()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        ' Same pattern as the handler above, with a border size of 1.
        BordSize1 = 1
        InitLine1()
        GetGraphType()
    End Sub

    Public Sub UnDoStatus()
        CaratLin = False
        CaratLog = False
        MeasureMode = False
        PanMode = False
        DragOn = False
        DragOnRecNoPlot = False
        ArrayBusy = False
        EditMode = False
        DragOnRecNoPlot = False
        YBotAxis1 = False
        BRecenter = False
        DrawLineArr = False
        DragOnIDRA = False
        BRecenter = False
        DragOnField = False
        LoadFromDrill = False
        BDirtyXlim = False
        DragOnField = False
        BDirtyXlim1 = False
        BDirtylog2 = False
        BDirtylog = False
        ' Also turns off mouse drawing on DrawLine1, so drags no longer create lines.
        DrawLine1.EnableDraw = False
    End Sub

    ''' <summary>
    ''' Builds colors(1..Numvar) from the palette ColSet1, with index 0 unused. A code outside 1 to
    ''' 14 is replaced by 5 and written back into ColorCode(K). For example, ColorCode(3) = 0 becomes 5 and
    ''' colors(3) = ColSet1(5). With Numvar at zero the loop does not run and colors is left
    ''' unchanged.
    ''' </summary>
    Public Sub GetColors()
        ' An error stops the loop, keeps the entries already built and only resets the cursor.
        On Error GoTo LabelErr
        Dim K As Long

        For K = 1 To Numvar
            ' Grows the array by one on each pass and keeps the earlier entries, so the final
            ' upper bound is Numvar.
            ReDim Preserve colors(K)
            If ColorCode(K) < 1 Or ColorCode(K) > 14 Then ColorCode(K) = 5
            If ColorCode(K) = 1 Then colors(K) = ColSet1(1)
            If ColorCode(K) = 2 Then colors(K) = ColSet1(2)
            If ColorCode(K) = 3 Then colors(K) = ColSet1(3)
            If ColorCode(K) = 4 Then colors(K) = ColSet1(4)
            If ColorCode(K) = 5 Then colors(K) = ColSet1(5)
            If ColorCode(K) = 6 Then colors(K) = ColSet1(6)
            If ColorCode(K) = 7 Then colors(K) = ColSet1(7)
            If ColorCode(K) = 8 Then colors(K) = ColSet1(8)
            If ColorCode(K) = 9 Then colors(K) = ColSet1(9)
            If ColorCode(K) = 10 Then colors(K) = ColSet1(10)
            If ColorCode(K) = 11 Then colors(K) = ColSet1(11)
            If ColorCode(K) = 12 Then colors(K) = ColSet1(12)
            If ColorCode(K) = 13 Then colors(K) = ColSet1(13)
            If ColorCode(K) = 14 Then colors(K) = ColSet1(14)
            If ColorCode(K) = 15 Then colors(K) = ColSet1(15)
        Next K

        Exit Sub

LabelErr:

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub XYMultiLine_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged

    End Sub

    Private Sub XYMultiLine_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Public Sub PlotTemplate()
        On Error GoTo LabelErr
        Dim k As Integer

        Dim I As Single, J As Single
        Dim L As Single, M As Single
        Dim locs() As Steema.TeeChart.Tools.DrawLineItem
        ' Pen setup and Lines.Clear run before the graph-type check, so for any other type the old
        ' template lines are still removed before the method returns.
        DrawLine5.Pen.Color = ColorSet
        DrawLine5.Pen.Width = 1
        DrawLine5.[Active] = True
        ' Stops the user from selecting or dragging template segments.
        DrawLine5.EnableSelect = False
        DrawLine5.Lines.Clear()
        DrawLine5.Pen.Style = DashStyle.Solid
        If GraphType <> "XY Plot" Then Exit Sub
        ' Coordinate arrays are 1-based with NoPoints entries (the template file's rows). Segment k
        ' runs from (XLine1(k), YLine1(k)) to (XLine2(k), YLine2(k)), all in axis units.
        For k = 1 To NoPoints
            ' locs is local. The item is built against DrawLine5, and the tool is what holds each
            ' segment after the method returns.
            ReDim Preserve locs(k)
            I = XLine1(k)
            J = YLine1(k)
            L = XLine2(k)
            M = YLine2(k)
            ' Single coordinates are widened to Double for PointDouble. For example, XLine1(1)=0,
            ' YLine1(1)=0, XLine2(1)=10 and YLine2(1)=5 give a segment from (0,0) to (10,5) in
            ' axis units.
            Dim pX As Double = I
            Dim pY As Double = J
            Dim pX1 As Double = L
            Dim pY1 As Double = M
            locs(k) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine5)
            locs(k).StartPos = New Steema.TeeChart.Drawing.PointDouble(pX, pY)
            locs(k).EndPos = New Steema.TeeChart.Drawing.PointDouble(pX1, pY1)
            ' Mouse drawing stays off for the template tool, so users cannot add segments to it.
            DrawLine5.EnableDraw = False
        Next k
        Exit Sub
LabelErr:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Segments added before the error stay on the chart, and the message shows the runtime
        ' error text.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Template Error")
    End Sub

End Class
