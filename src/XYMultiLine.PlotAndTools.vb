' Builds the XY line plot on TChart1 and connects the drawing toolbar to line, ellipse, text, font
' and undo actions. PlotXYLine calls PrepareGraph, sets axis scaling from GraphType and ᥧ, then
' adds ᢖ points from ᣬ/ᣭ with colours ᢑ, calling ConvertSymbol for each index. The drawing
' routines share form-level flags and counters: LineDraw1 and Ellipse1 arm DrawLine1, UndoDrawLine
' removes the last line or the last RectangleTool in មᙂ according to ᝠᙂ(ᝡᙂ), and DeleteAll removes
' every drawing and zeroes those counters. Several methods route errors to a handler that only
' restores the default cursor, so a failure there is silent.
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

#Region "Variable declarations"
    ''' <summary>
    ''' Filled by ConvertSymbol with 33..44 for each point index, parallel to ᢙ.
    ''' </summary>
    Dim blk() As Single
    ''' <summary>
    ''' ᢾ is resized by ConvertColors; ᢑ holds one colour per point for Line1.Add, and ᢖ is the
    ''' number of points PlotXYLine adds.
    ''' </summary>
    Dim ᢾ() As Long, ᢑ() As System.Drawing.Color, ᢖ As Long
    Dim ᢙ() As Single, ᢠ As Integer, ᢢ As Boolean, ᢣ As Boolean, ᢤ As Boolean
    Dim ᢥ As Integer, ᢦ As Integer, ᢧ As Integer
    Dim ᣚ As Boolean, ᣛ As Boolean, ᣙ As Boolean, ᣞ As Boolean, ᣟ As Boolean, ᣠ As Boolean, ᣡ As Boolean
    ''' <summary>
    ''' ᣬ and ᣭ are the X and Y of each point; ᤋ, ᤘ, ᤍ, ᤎ, ᤏ and blw (next line) receive the font
    ''' chosen in ChangeFonts or SymbolText.
    ''' </summary>
    Dim ᣬ() As Double, ᣭ() As Double, ᤋ As String, ᤘ As Single, ᤍ As Boolean, ᤎ As Boolean, ᤏ As Boolean
    Dim ᤞ As System.Drawing.Color, blw As System.Drawing.Color, bmi As Integer, bmk As Integer, ᥑ As Integer, ᥕ As Boolean, ᥖ As Boolean
    ''' <summary>
    ''' ᥳ/ᥚ are the bottom and top axis minimum and maximum, ᥛ/ᥙ the left and right ones; they are
    ''' applied only when ᥧ is False.
    ''' </summary>
    Dim ᥳ As Single, ᥚ As Single, ᥛ As Single, ᥙ As Single, ᥧ As Boolean, bng As Integer, bnh As Boolean, ᥰ As Boolean
    ''' <summary>
    ''' The first four receive the automatic axis bounds after PlotXYLine adds points with ᥧ True.
    ''' </summary>
    Dim ᙗᙂ As Single, ᙀᙂ As Single, ᙳᙂ As Single, ᙚᙂ As Single, ᙪᙂ As Single, ᙬᙂ As Boolean, bni As Boolean
    ''' <summary>
    ''' ᝀᙂ is the series pen width, ᝮᙂ decides whether point markers show, and ᝠᙂ(ᝡᙂ) holds the undo
    ''' kind ("UndoLine" or "UndoText") that UndoDrawLine reads.
    ''' </summary>
    Dim ᙯᙂ As Integer, ᝋᙂ As Integer, ᝀᙂ As Short, ᝠᙂ() As String, ᝡᙂ As Integer, ᝢᙂ As String, ᝮᙂ As Boolean
    ''' <summary>
    ''' Used from index 1 up to ᢦ; UndoDrawLine and DeleteAll never touch index 0.
    ''' </summary>
    Dim មᙂ() As RectangleTool
#End Region

#Region "XY Multi-Line Plot"
    ''' <summary>
    ''' PrepareGraph runs before any axis setting so the settings here apply last. ᣬ, ᣭ, ᢑ, ᢙ and
    ''' blk need at least ᢖ elements; a short array raises an error that jumps to Err_Renamed and
    ''' skips TChart1.Draw.
    ''' </summary>
    Public Sub PlotXYLine()
        Dim AddCount As Boolean = True
        On Error GoTo Err_Renamed
        Dim ii As Long
        Call PrepareGraph()
        ' The log-linear type makes only the left and right (Y) axes base-10 logarithmic with 8
        ' visible minor ticks, while bottom and top stay linear; any other type is linear on all
        ' four axes with minor ticks hidden.
        If GraphType = "XY Multi-Line Log-Linear Plot" Then
            Line1.Chart.Axes.Bottom.Logarithmic = False
            Line1.Chart.Axes.Right.Logarithmic = True
            Line1.Chart.Axes.Left.Logarithmic = True
            Line1.Chart.Axes.Top.Logarithmic = False
            Line1.Chart.Axes.Left.LogarithmicBase = 10
            Line1.Chart.Axes.Right.LogarithmicBase = 10
            Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Line1.Chart.Axes.Left.MinorTicks.Visible = True
            Line1.Chart.Axes.Right.MinorTicks.Visible = True
            Line1.Chart.Axes.Top.MinorTicks.Visible = False
            Line1.Chart.Axes.Bottom.MinorTickCount = 8
            Line1.Chart.Axes.Left.MinorTickCount = 8
            Line1.Chart.Axes.Right.MinorTickCount = 8
            Line1.Chart.Axes.Top.MinorTickCount = 8
        Else
            Line1.Chart.Axes.Bottom.Logarithmic = False
            Line1.Chart.Axes.Right.Logarithmic = False
            Line1.Chart.Axes.Left.Logarithmic = False
            Line1.Chart.Axes.Top.Logarithmic = False
            Line1.Chart.Axes.Bottom.MinorTicks.Visible = False
            Line1.Chart.Axes.Left.MinorTicks.Visible = False
            Line1.Chart.Axes.Right.MinorTicks.Visible = False
            Line1.Chart.Axes.Top.MinorTicks.Visible = False
            Line1.Chart.Axes.Bottom.MinorTickCount = 9
            Line1.Chart.Axes.Left.MinorTickCount = 9
            Line1.Chart.Axes.Right.MinorTickCount = 9
            Line1.Chart.Axes.Top.MinorTickCount = 9
        End If
        Line1.Chart.Axes.Bottom.Labels.OnAxis = True
        Line1.Chart.Axes.Left.Labels.OnAxis = True
        Line1.Chart.Axes.Right.Labels.OnAxis = True
        Line1.Chart.Axes.Top.Labels.OnAxis = False
        Line1.Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
        Line1.Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto
        ' With ᥧ False both X axes get ᥳ..ᥚ and both Y axes ᥛ..ᥙ, and SetMinMax applies the Y
        ' range to the series' vertical axis as well. AddCount is always True, so the ElseIf
        ' branch is simply ᥧ True, which hands all four ranges back to automatic scaling.
        If ᥧ = False Then

            Line1.Chart.Axes.Right.AutomaticMaximum = False
            Line1.Chart.Axes.Bottom.AutomaticMaximum = False
            Line1.Chart.Axes.Left.AutomaticMaximum = False
            Line1.Chart.Axes.Top.AutomaticMaximum = False

            Line1.Chart.Axes.Right.AutomaticMinimum = False
            Line1.Chart.Axes.Bottom.AutomaticMinimum = False
            Line1.Chart.Axes.Left.AutomaticMinimum = False
            Line1.Chart.Axes.Top.AutomaticMinimum = False

            Line1.Chart.Axes.Bottom.Maximum = ᥚ
            Line1.Chart.Axes.Bottom.Minimum = ᥳ
            Line1.Chart.Axes.Top.Maximum = ᥚ
            Line1.Chart.Axes.Top.Minimum = ᥳ
            Line1.Chart.Axes.Left.Maximum = ᥙ
            Line1.Chart.Axes.Left.Minimum = ᥛ
            Line1.Chart.Axes.Right.Maximum = ᥙ
            Line1.Chart.Axes.Right.Minimum = ᥛ
            Line1.GetVertAxis.SetMinMax(ᥛ, ᥙ)
        ElseIf ᥧ = AddCount Then
            Line1.Chart.Axes.Bottom.AutomaticMaximum = True
            Line1.Chart.Axes.Right.AutomaticMaximum = True
            Line1.Chart.Axes.Left.AutomaticMaximum = True
            Line1.Chart.Axes.Top.AutomaticMaximum = True

            Line1.Chart.Axes.Right.AutomaticMinimum = True
            Line1.Chart.Axes.Bottom.AutomaticMinimum = True
            Line1.Chart.Axes.Left.AutomaticMinimum = True
            Line1.Chart.Axes.Top.AutomaticMinimum = True
        End If
        ' Rounding is off so the given or computed bounds are used exactly instead of being
        ' widened to round values.
        Line1.Chart.Axes.Left.MinimumRound = False
        Line1.Chart.Axes.Left.MaximumRound = False
        Line1.Chart.Axes.Right.MinimumRound = False
        Line1.Chart.Axes.Right.MaximumRound = False
        Line1.Chart.Axes.Top.MinimumRound = False
        Line1.Chart.Axes.Top.MaximumRound = False
        Line1.Chart.Axes.Bottom.MinimumRound = False
        Line1.Chart.Axes.Bottom.MaximumRound = False

        Line1.LinePen.Width = ᝀᙂ
        If ᝮᙂ = True Then
            Line1.Pointer.Visible = True
        Else
            Line1.Pointer.Visible = False
        End If
        ' Points are cleared and re-added on every call; order None keeps them in array order, so
        ' the line joins points as stored rather than sorted by X.
        Line1.Clear()
        Line1.XValues.Order = ValueListOrder.None
        Line1.YValues.Order = ValueListOrder.None
        For ii = 0 To ᢖ - 1

            ' Normalises ᢙ(ii) and sets blk(ii); the Add call itself uses only X, Y and the colour
            ' ᢑ(ii).
            ConvertSymbol(ii)
            Line1.Add(ᣬ(ii), ᣭ(ii), "", ᢑ(ii))
        Next
        ' With no points, one transparent point at (33, 33) is added so the chart still has
        ' something to scale and draw.
        If ᢖ = 0 Then
            Line1.Add(33.0, 33.0, "", System.Drawing.Color.Transparent)
        End If
        ' Under automatic scaling the resulting bounds are copied into ᙗᙂ..ᙚᙂ and each axis
        ' increment is a tenth of its span: X from 0 to 50 gives an increment of 5, and top and
        ' right reuse the bottom and left spans.
        If ᥧ = True AndAlso ᥧ = AddCount Then
            ᙀᙂ = Line1.Chart.Axes.Bottom.MaxXValue
            ᙗᙂ = Line1.Chart.Axes.Bottom.MinXValue
            ᙚᙂ = Line1.Chart.Axes.Left.MaxYValue
            ᙳᙂ = Line1.Chart.Axes.Left.MinYValue
            Line1.Chart.Axes.Bottom.Increment = (Line1.Chart.Axes.Bottom.MaxXValue - Line1.Chart.Axes.Bottom.MinXValue) / 10
            Line1.Chart.Axes.Left.Increment = (Line1.Chart.Axes.Left.MaxYValue - Line1.Chart.Axes.Left.MinYValue) / 10
            Line1.Chart.Axes.Right.Increment = (Line1.Chart.Axes.Left.MaxYValue - Line1.Chart.Axes.Left.MinYValue) / 10
            Line1.Chart.Axes.Top.Increment = (Line1.Chart.Axes.Bottom.MaxXValue - Line1.Chart.Axes.Bottom.MinXValue) / 10
        End If
        TChart1.Draw()

        Exit Sub
' Reached on any error; the chart keeps whatever state was set before the failure and is not
' redrawn.
Err_Renamed:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

#Region "Get Plot Type"
    Public Sub GetGraphType()

    End Sub
#End Region

#Region "Convert Symbols"
    ''' <summary>
    ''' Codes outside 1..12 are written back to ᢙ(i) as 5, then code n sets blk(i) to 32 + n: code 7
    ''' gives 39, and code 0 becomes 5 and gives 37.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)

        If ᢙ(i) < 1 Or ᢙ(i) > 12 Then
            ᢙ(i) = 5
        End If
        If ᢙ(i) = 1 Then

            blk(i) = 33
        End If
        If ᢙ(i) = 2 Then

            blk(i) = 34
        End If
        If ᢙ(i) = 3 Then

            blk(i) = 35
        End If
        If ᢙ(i) = 4 Then

            blk(i) = 36
        End If
        If ᢙ(i) = 5 Then

            blk(i) = 37
        End If
        If ᢙ(i) = 6 Then

            blk(i) = 38
        End If
        If ᢙ(i) = 7 Then

            blk(i) = 39
        End If
        If ᢙ(i) = 8 Then

            blk(i) = 40
        End If
        If ᢙ(i) = 9 Then

            blk(i) = 41
        End If
        If ᢙ(i) = 10 Then

            blk(i) = 42
        End If
        If ᢙ(i) = 11 Then

            blk(i) = 43
        End If
        If ᢙ(i) = 12 Then

            blk(i) = 44
        End If
        If ᢙ(i) = 13 Then

            blk(i) = 45
        End If
        If ᢙ(i) = 14 Then

            blk(i) = 46
        End If

    End Sub

#End Region

#Region "Convert Colors"
    Public Sub ConvertColors(ByRef I As Integer)
        On Error GoTo Err_Renamed
        ReDim Preserve ᢾ(I)
        ' Codes outside 1..14 are written back to Module1.ColorCode as 5. A code n then picks
        ' ColSet1(n).
        If Module1.ColorCode(I) < 1 Or Module1.ColorCode(I) > 14 Then
            Module1.ColorCode(I) = 5
        End If
        If Module1.ColorCode(I) = 1 Then
            ᢾ(I) = ColSet1(1)
        End If
        If Module1.ColorCode(I) = 2 Then
            ᢾ(I) = ColSet1(2)
        End If
        If Module1.ColorCode(I) = 3 Then
            ᢾ(I) = ColSet1(3)
        End If
        If Module1.ColorCode(I) = 4 Then
            ᢾ(I) = ColSet1(4)
        End If
        If Module1.ColorCode(I) = 5 Then
            ᢾ(I) = ColSet1(5)
        End If
        If Module1.ColorCode(I) = 6 Then
            ᢾ(I) = ColSet1(6)
        End If
        If Module1.ColorCode(I) = 7 Then
            ᢾ(I) = ColSet1(7)
        End If
        If Module1.ColorCode(I) = 8 Then
            ᢾ(I) = ColSet1(8)
        End If
        If Module1.ColorCode(I) = 9 Then
            ᢾ(I) = ColSet1(9)
        End If
        If Module1.ColorCode(I) = 10 Then
            ᢾ(I) = ColSet1(10)
        End If
        If Module1.ColorCode(I) = 11 Then
            ᢾ(I) = ColSet1(11)
        End If
        If Module1.ColorCode(I) = 12 Then
            ᢾ(I) = ColSet1(12)
        End If
        If Module1.ColorCode(I) = 13 Then
            ᢾ(I) = ColSet1(13)
        End If
        If Module1.ColorCode(I) = 14 Then
            ᢾ(I) = ColSet1(14)
        End If
        If Module1.ColorCode(I) = 15 Then
            ᢾ(I) = ColSet1(15)
        End If
        Exit Sub
Err_Renamed:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region

#Region "Add Drawing to Chart"
    Private Sub XToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click
    End Sub
    ''' <summary>
    ''' Each toolbar button just forwards to a routine below; button 2 is the undo button that
    ''' UndoDrawLine and DeleteAll disable.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        DeleteAll()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UndoDrawLine()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub


    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        BoxDraw1()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        LineDraw1()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        InsertText1()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ChangeFonts()
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        SymbolText()
    End Sub
#End Region

#Region "Draw a Line"
    ''' <summary>
    ''' Arms DrawLine1 for plain lines with a 1-pixel pen in colour ᤞ, so the next drag on the chart
    ''' adds a line; ᣠ and ᢣ are set here and cleared by DeleteAll.
    ''' </summary>
    Public Sub LineDraw1()
        UnDoStatus()
        ᣠ = True
        ᢣ = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = ᤞ
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
        DrawLine1.EnableDraw = True
    End Sub
    ''' <summary>
    ''' Undoes exactly one step: after either branch ᝡᙂ is reset to 0 and the undo button and menu
    ''' item are disabled, so a second undo needs them re-enabled elsewhere. Any error, such as ᝠᙂ
    ''' not being allocated, lands on err_renam, which does nothing.
    ''' </summary>
    Private Sub UndoDrawLine()
        On Error GoTo err_renam

        ' ᢧ is clamped to the line count before use: with ᢧ = 5 and 3 lines it becomes 3, Lines(2)
        ' is deleted and ᢧ ends at 2. The "UndoText" branch instead ends edit on, deactivates and
        ' disposes មᙂ(ᢦ) and lowers ᢦ by one.
        If ᝠᙂ(ᝡᙂ) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            If ᢧ > DrawLine1.Lines.Count Then
                ᢧ = DrawLine1.Lines.Count
            End If
            DrawLine1.Selected = DrawLine1.Lines(ᢧ - 1)
            DrawLine1.DeleteSelected()
            ᢧ = ᢧ - 1
            ᝢᙂ = "UndoLine"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            ᝡᙂ = 0
            TChart1.Refresh()
            Exit Sub
        ElseIf ᝠᙂ(ᝡᙂ) = "UndoText" And ᢦ > 0 Then
            មᙂ(ᢦ).EndEdit()
            មᙂ(ᢦ).Active = False
            មᙂ(ᢦ).Dispose()
            ᢦ = ᢦ - 1
            ᝢᙂ = "UndoText"
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            ᝡᙂ = 0
            TChart1.Refresh()
        ElseIf ᢦ = 0 And ᢧ = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            Exit Sub
        End If
err_renam:
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then removes every rectangle tool, every line of DrawLine1, DrawLine5
    ''' and DrawLine6, and zeroes the shared flags and counters so later drawing restarts from index
    ''' 0 and 1.
    ''' </summary>
    Private Sub DeleteAll()
        Dim cc, cc1 As Object
        Dim ii As Integer
        ' The undo button is disabled before the question, so it stays off even when the user
        ' answers No.
        ToolStripButton2.Enabled = False
        Dim Q, Q1 As String
        Q = "This will delete all. Do you want to delete all drawings and text?"
        Q1 = "Delete All?"
        cc = MessageBox.Show(Q, Q1, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Only No returns early; Yes falls through to the deletion.
        If cc = DialogResult.Yes Then
        ElseIf cc = DialogResult.No Then
            Exit Sub
        End If

        For ii = 1 To ᢦ
            មᙂ(ii).EndEdit()
            មᙂ(ii).Active = False
            មᙂ(ii).Dispose()
            មᙂ(ii).Invalidate()
        Next
        ' Lines are deleted from last to first so each remaining index stays valid while the list
        ' shrinks.
        For ii = DrawLine1.Lines.Count - 1 To 0 Step -1
            DrawLine1.Selected = DrawLine1.Lines(ii)
            DrawLine1.DeleteSelected()
        Next
        DrawLine1.Lines.Clear()
        ' RemoveAt stops at index 1 and Clear then removes the rest, including index 0.
        For ii = DrawLine5.Lines.Count - 1 To 1 Step -1
            DrawLine5.Lines.RemoveAt(ii)
        Next
        DrawLine5.Lines.Clear()

        For ii = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(ii)
        Next
        DrawLine6.Lines.Clear()
        ᢢ = False
        ᣟ = False
        ᣞ = False
        ᣠ = False
        ᣡ = False
        ᥖ = False
        ᢣ = False
        ᢤ = False
        ᥕ = False
        ᥰ = False
        bnh = False
        ᙯᙂ = 0
        ᝋᙂ = 0
        bng = 0
        ᢥ = 0
        ᢦ = 0
        ᙪᙂ = 0
        ᢧ = 0
        ᥑ = 0
        bmi = 0
        bmk = 0
        ᣚ = False
        ᣛ = False
        ᣙ = False
        ' Turning EnableDraw off stops drags from adding lines until LineDraw1 or Ellipse1 arms
        ' DrawLine1 again.
        DrawLine1.EnableDraw = False
        ᢠ = 0

    End Sub
#End Region

#Region "Draw Ellipse"
    ''' <summary>
    ''' Same arming as LineDraw1 but in ellipse style, setting ᙬᙂ and bni; the chart is switched to
    ''' 2D before drawing starts.
    ''' </summary>
    Public Sub Ellipse1()
        UnDoStatus()
        ᙬᙂ = True
        bni = True
        TChart1.Aspect.View3D = False
        DrawLine1.Active = True
        DrawLine1.Pen.Color = ᤞ
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True

    End Sub

#End Region

#Region "Change Fonts"
    ''' <summary>
    ''' CancelSelect acts as the cancel flag: if the dialog is not confirmed it is set to -1, reset
    ''' to 0, and the earlier font fields stay unchanged. On OK the font and colour are only stored
    ''' in fields; nothing is drawn here.
    ''' </summary>
    Public Sub ChangeFonts()
        On Error GoTo err_renam
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ᤋ = FontDialog1.Font.Name
        ᤘ = FontDialog1.Font.Size
        ᤍ = FontDialog1.Font.Bold
        ᤎ = FontDialog1.Font.Italic
        ᤏ = FontDialog1.Font.Underline
        blw = FontDialog1.Color
        Exit Sub
err_renam:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region

#Region "Insert unicode characters"
    ''' <summary>
    ''' Font2 is shown modally and reports a cancel by setting Cancel1 to -1, which is reset to 0
    ''' before returning. Otherwise the chosen symbol font and colour go into the same fields
    ''' ChangeFonts fills, and bnh and ᥰ are set.
    ''' </summary>
    Public Sub SymbolText()
        On Error GoTo err_renam
        My.Forms.Font2.ShowDialog()
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        UnDoStatus()
        bnh = True
        ᥰ = True
        ᤋ = NewSymbolFont.Name
        ᤘ = NewSymbolFont.Size
        ᤍ = NewSymbolFont.Bold
        ᤎ = NewSymbolFont.Italic
        ᤏ = NewSymbolFont.Underline
        blw = NewSymbolColor
        ' With no symbol selected, SymbolType keeps its previous value even though the font fields
        ' and flags above have already been changed.
        If SelSymbol = "" Then
            Exit Sub
        End If
        SymbolType = SelSymbol
        Exit Sub

err_renam:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

#Region "Pen Draw"
    ''' <summary>
    ''' Only calls UnDoStatus; no drawing tool is armed here.
    ''' </summary>
    Public Sub PenDraw1()

        UnDoStatus()

    End Sub
#End Region

End Class
