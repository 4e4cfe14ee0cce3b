' Fills a TeeChart bubble series from the form's per-item arrays, sets its four axes to stored
' limits or to automatic scaling, and can trace a polyline through the same points. Toolbar
' handlers switch the chart into line, ellipse or symbol-text drawing modes, or run the undo and
' delete-all routines that manage the drawing and annotation tools. NoItems and the arrays
' ChangeX, Y, ChangeZ, Col and Style must hold at least NoItems entries before PlotBubble or
' PlotXYLine runs. XYscaleMode chooses fixed or automatic limits, and DrawLine1Count,
' DrawText1Count and UndoString(UndoCount) decide what an undo removes.
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' B receives the symbol code that ConvertSymbol derives from Style for each item, and Col
    ''' supplies the colour passed to Bubble1.Add.
    ''' </summary>
    Dim B() As Single, ColValue() As Long, Col() As System.Drawing.Color
    Dim NoItems As Long, Style() As Single, Maxder As Integer, DrawPrior As Boolean
    Dim ManualScaleChange As Boolean, PenDraw As Boolean
    Dim UndoCount As Integer, ItemNo3 As Integer, ItemNo2 As Integer
    Dim ShowLog As Boolean, LogAtLimit As Boolean, StartLogMode As Boolean
    Dim EndDrag As Boolean, Undrawn As Boolean, EnableDrawAll As Boolean, UndoActivated As Boolean
    ''' <summary>
    ''' ChangeX, Y and ChangeZ hold each item's x, y and bubble size, indexed 0 to NoItems - 1.
    ''' MaxValueZ is the divisor used when ScaleBubbleSize is on.
    ''' </summary>
    Dim ChangeX() As Double, Y() As Double, ChangeZ() As Double, MaxValueZ As Double
    Dim ChangeFont As String, ChangeSize As Single, ChangeBold As Boolean
    Dim ChangeItalic As Boolean, ChangeUnderline As Boolean
    Dim FontColor As System.Drawing.Color, FontTextColor As System.Drawing.Color, ItemNo As Integer, SetScaleChange As Integer
    Dim ScaleModeChange As Integer, RedoneLine As Boolean, Undone As Boolean
    ''' <summary>
    ''' Stored axis limits, copied into the working Xlimmin/Xlimmax/Ylimmin/Ylimmax when XYscaleMode
    ''' is False.
    ''' </summary>
    Dim XLimLeft As Single, XLimRight As Single, YLimBottom As Single, YLimTop As Single
    Dim XYscaleMode As Boolean, RedoCount As Integer, SymbolTextOn As Boolean, SymbolScaleChange As Boolean
    ''' <summary>
    ''' Working axis limits. In fixed mode they feed the axes; in automatic mode PlotBubble
    ''' overwrites them with the extremes TeeChart computed.
    ''' </summary>
    Dim Xlimmin As Single, Xlimmax As Single, Ylimmin As Single, Ylimmax As Single, DYtopTmp As Single
    Dim EnableDrawEllipse As Boolean, EllipseScaleChange As Boolean
    Dim UndoCountL As Integer, UndoCountT As Integer
    Dim ActionText() As String, UndoOrder As Integer, Undofunction As String, ScaleBubbleSize As Boolean
    Dim RectA() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Rebuilds Bubble1 from scratch on every call: axes are reset to linear, the series is cleared
    ''' and refilled from the arrays, and then the chart is redrawn.
    ''' </summary>
    Public Sub PlotBubble()
        On Error GoTo LocalError
        Dim I As Long

        If XYscaleMode = False Then
            Ylimmax = YLimTop : Ylimmin = YLimBottom
            Xlimmax = XLimRight : Xlimmin = XLimLeft
        End If

        With Bubble1
            .Chart.Axes.Bottom.Logarithmic = False : .Chart.Axes.Right.Logarithmic = False
            .Chart.Axes.Left.Logarithmic = False : .Chart.Axes.Top.Logarithmic = False
            .Chart.Axes.Bottom.Labels.OnAxis = True : .Chart.Axes.Left.Labels.OnAxis = True
            .Chart.Axes.Right.Labels.OnAxis = True : .Chart.Axes.Top.Labels.OnAxis = True
            .Chart.Axes.Bottom.MinorTickCount = 9 : .Chart.Axes.Left.MinorTickCount = 9
            .Chart.Axes.Right.MinorTickCount = 9 : .Chart.Axes.Top.MinorTickCount = 9
            .Chart.Axes.Bottom.Labels.Style = AxisLabelStyle.Auto
            .Chart.Axes.Left.Labels.Style = AxisLabelStyle.Auto
            .Chart.Axes.Right.Labels.Style = AxisLabelStyle.Auto
            .Chart.Axes.Top.Labels.Style = AxisLabelStyle.Auto
            ' Fixed mode sets the limits on all four axes and turns off automatic scaling.
            ' Dividing each span by 10 gives ten intervals; for example, Xlimmin 0 and Xlimmax 50
            ' give an increment of 5.
            If XYscaleMode = False Then
                .Chart.Axes.Bottom.Maximum = Xlimmax
                .Chart.Axes.Bottom.Minimum = Xlimmin
                .Chart.Axes.Top.Maximum = Xlimmax
                .Chart.Axes.Top.Minimum = Xlimmin
                .Chart.Axes.Left.Maximum = Ylimmax
                .Chart.Axes.Left.Minimum = Ylimmin
                .Chart.Axes.Right.Maximum = Ylimmax
                .Chart.Axes.Right.Minimum = Ylimmin
                ' The series' own vertical and horizontal axes also get the limits through
                ' SetMinMax, in addition to the Minimum and Maximum properties set above.
                CType(Bubble1, Series).GetVertAxis.SetMinMax(Ylimmin, Ylimmax)
                CType(Bubble1, Series).GetHorizAxis.SetMinMax(Xlimmin, Xlimmax)
                .Chart.Axes.Bottom.Increment = (Xlimmax - Xlimmin) / 10
                .Chart.Axes.Left.Increment = (Ylimmax - Ylimmin) / 10
                .Chart.Axes.Right.Increment = (Ylimmax - Ylimmin) / 10
                .Chart.Axes.Top.Increment = (Xlimmax - Xlimmin) / 10
                .Chart.Axes.Right.AutomaticMaximum = False
                .Chart.Axes.Bottom.AutomaticMaximum = False
                .Chart.Axes.Left.AutomaticMaximum = False
                .Chart.Axes.Top.AutomaticMaximum = False
                .Chart.Axes.Right.AutomaticMinimum = False
                .Chart.Axes.Bottom.AutomaticMinimum = False
                .Chart.Axes.Left.AutomaticMinimum = False
                .Chart.Axes.Top.AutomaticMinimum = False
                .Chart.Axes.Bottom.Labels.RoundFirstLabel = True
                .Chart.Axes.Right.Labels.RoundFirstLabel = True
                .Chart.Axes.Left.Labels.RoundFirstLabel = True
                .Chart.Axes.Top.Labels.RoundFirstLabel = True
            ElseIf XYscaleMode = True Then
                .Chart.Axes.Bottom.AutomaticMaximum = True
                .Chart.Axes.Right.AutomaticMaximum = True
                .Chart.Axes.Left.AutomaticMaximum = True
                .Chart.Axes.Top.AutomaticMaximum = True
                .Chart.Axes.Right.AutomaticMinimum = True
                .Chart.Axes.Bottom.AutomaticMinimum = True
                .Chart.Axes.Left.AutomaticMinimum = True
                .Chart.Axes.Top.AutomaticMinimum = True
            End If
            .Chart.Axes.Bottom.Labels.RoundFirstLabel = True
            .Chart.Axes.Right.Labels.RoundFirstLabel = True
            .Chart.Axes.Left.Labels.RoundFirstLabel = True
            .Chart.Axes.Top.Labels.RoundFirstLabel = True
            ' Zero offsets keep any padding from being added beyond the minimum and maximum, so
            ' the outermost bubbles sit on the plot edges.
            .Chart.Axes.Bottom.MaximumOffset = 0
            .Chart.Axes.Bottom.MinimumOffset = 0
            .Chart.Axes.Top.MaximumOffset = 0
            .Chart.Axes.Top.MinimumOffset = 0
            .Chart.Axes.Left.MaximumOffset = 0
            .Chart.Axes.Left.MinimumOffset = 0
            .Chart.Axes.Right.MaximumOffset = 0
            .Chart.Axes.Right.MinimumOffset = 0
            .Clear() : .XValues.Order = ValueListOrder.None : .YValues.Order = ValueListOrder.None
            For I = 0 To NoItems - 1 : ConvertSymbol(I) : Dim ZValue As Double
                ' With ScaleBubbleSize on, each size becomes ChangeZ / MaxValueZ * NoItems. For
                ' example, ChangeZ 4, MaxValueZ 8 and NoItems 10 give a size of 5, and the item
                ' equal to MaxValueZ gets a size of NoItems.
                ZValue = ChangeZ(CInt(I)) : If ScaleBubbleSize = True Then ZValue = CDbl(ChangeZ(CInt(I)) / MaxValueZ * NoItems)
                Bubble1.Add(ChangeX(CInt(I)), Y(CInt(I)), ZValue, "", Col(CInt(I)))
            Next
            ' An empty data set still gets one transparent point at (33, 33) with size 33, so the
            ' series is never left empty.
            If NoItems = 0 Then Bubble1.Add(33, 33, 33, "", System.Drawing.Color.Transparent)
        End With

        ' Each limit is read back from the axis extremes after the points exist, and one tenth of
        ' each span becomes the increment, matching fixed mode.
        If XYscaleMode = True Then
            Xlimmax = CSng(Bubble1.Chart.Axes.Bottom.MaxXValue)
            Xlimmin = CSng(Bubble1.Chart.Axes.Bottom.MinXValue)
            Ylimmax = CSng(Bubble1.Chart.Axes.Left.MaxYValue)
            Ylimmin = CSng(Bubble1.Chart.Axes.Left.MinYValue)
            Bubble1.Chart.Axes.Bottom.Increment = (Bubble1.Chart.Axes.Bottom.MaxXValue - Bubble1.Chart.Axes.Bottom.MinXValue) / 10
            Bubble1.Chart.Axes.Left.Increment = (Bubble1.Chart.Axes.Left.MaxYValue - Bubble1.Chart.Axes.Left.MinYValue) / 10
            Bubble1.Chart.Axes.Right.Increment = (Bubble1.Chart.Axes.Left.MaxYValue - Bubble1.Chart.Axes.Left.MinYValue) / 10
            Bubble1.Chart.Axes.Top.Increment = (Bubble1.Chart.Axes.Bottom.MaxXValue - Bubble1.Chart.Axes.Bottom.MinXValue) / 10
        End If

        TChart1.Draw()
        Exit Sub
LocalError:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Replaces DrawLine3's lines with one segment per pair of consecutive points, which joins the
    ''' items in array order in FontColor.
    ''' </summary>
    Public Sub PlotXYLine()

        On Error GoTo localerror
        Dim id As Integer : Dim I As Integer : Dim oldx As Single : Dim oldY As Single
        ' LineItem is filled from index 1, because id is incremented before each ReDim Preserve,
        ' so index 0 stays empty. For example, NoItems 4 gives segments 1 to 3.
        Dim Xstart As Single : Dim Ystart As Single : Dim LineItem() As DrawLineItem
        id = 0
        With DrawLine3
            .Pen.Color = FontColor
            .Pen.Width = 1
            .Active = True
            .EnableSelect = False
            .Lines.Clear()
            ' NoItems points give NoItems - 1 segments; the last point starts none.
            For I = 0 To CInt(NoItems - 2)
                id = id + 1
                ReDim Preserve LineItem(id)
                oldx = CSng(ChangeX(I)) : oldY = CSng(Y(I)) : Xstart = CSng(ChangeX(I + 1)) : Ystart = CSng(Y(I + 1))
                LineItem(id) = New DrawLineItem(DrawLine3)
                LineItem(id).StartPos = New PointDouble(oldx, oldY)
                LineItem(id).EndPos = New PointDouble(Xstart, Ystart)
                ' Mouse drawing on DrawLine3 is kept off, so the polyline can change only through
                ' this routine.
                DrawLine3.EnableDraw = False
            Next I
        End With
' No Exit Sub comes before this label, so normal completion also falls through here and resets the
' cursor.
localError:
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub
    Public Sub GetGraphType()
    End Sub
    Public Sub ConvertSymbol(ByRef I As Integer)
        If Style(I) < 1 Or Style(I) > 12 Then Style(I) = 5
        If Style(I) = 1 Then B(I) = 33
        If Style(I) = 2 Then B(I) = 34
        If Style(I) = 3 Then B(I) = 35
        If Style(I) = 4 Then B(I) = 36
        If Style(I) = 5 Then B(I) = 37
        If Style(I) = 6 Then B(I) = 38
        If Style(I) = 7 Then B(I) = 39
        If Style(I) = 8 Then B(I) = 40
        If Style(I) = 9 Then B(I) = 41
        If Style(I) = 10 Then B(I) = 42
        If Style(I) = 11 Then B(I) = 43
        If Style(I) = 12 Then B(I) = 44
        If Style(I) = 13 Then B(I) = 45
        If Style(I) = 14 Then B(I) = 46

    End Sub
    Public Sub ConvertColors(ByRef I As Integer)
        On Error GoTo LocalError
        ReDim Preserve ColValue(I)
        ' ColorCode outside 1 to 14 is rewritten to 5 before the lookup. For example, ColorCode 0
        ' ends up as ColSet1(5).
        If CBool(ColorCode(I) < 1 Or ColorCode(I) > 14) Then ColorCode(I) = 5
        If CBool(ColorCode(I) = 1) Then ColValue(I) = ColSet1(1)
        If CBool(ColorCode(I) = 2) Then ColValue(I) = ColSet1(2)
        If CBool(ColorCode(I) = 3) Then ColValue(I) = ColSet1(3)
        If CBool(ColorCode(I) = 4) Then ColValue(I) = ColSet1(4)
        If CBool(ColorCode(I) = 5) Then ColValue(I) = ColSet1(5)
        If CBool(ColorCode(I) = 6) Then ColValue(I) = ColSet1(6)
        If CBool(ColorCode(I) = 7) Then ColValue(I) = ColSet1(7)
        If CBool(ColorCode(I) = 8) Then ColValue(I) = ColSet1(8)
        If CBool(ColorCode(I) = 9) Then ColValue(I) = ColSet1(9)
        If CBool(ColorCode(I) = 10) Then ColValue(I) = ColSet1(10)
        If CBool(ColorCode(I) = 11) Then ColValue(I) = ColSet1(11)
        If CBool(ColorCode(I) = 12) Then ColValue(I) = ColSet1(12)
        If CBool(ColorCode(I) = 13) Then ColValue(I) = ColSet1(13)
        If CBool(ColorCode(I) = 14) Then ColValue(I) = ColSet1(14)
        If CBool(ColorCode(I) = 15) Then ColValue(I) = ColSet1(15)
        Exit Sub
LocalError:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub XToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click
    End Sub
    ''' <summary>
    ''' Each toolbar button forwards to one routine: 1 deletes all, 2 undoes, 3 starts pen mode, 4
    ''' box, 5 line, 6 symbol text, 7 inserts text and 8 picks a font.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        DeleteAll()
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UndoDraw()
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
    ''' <summary>
    ''' Calls UnDoStatus first, then puts DrawLine1 into straight-line mode with a one-pixel pen in
    ''' FontColor. EnableDraw lets the user draw lines on the chart with the mouse.
    ''' </summary>
    Public Sub LineDraw1()
        UnDoStatus()
        EnableDrawAll = True : ManualScaleChange = True
        DrawLineEnabled = True : PickObjColor1 = FontColor : PickObjSize1 = 1
        DrawLine1.Active = True
        DrawLine1.Pen.Color = FontColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Line
        DrawLine1.EnableDraw = True
    End Sub
    ''' <summary>
    ''' Removes only the kind of item recorded at UndoString(UndoCount): the newest DrawLine1 line
    ''' or the newest text annotation.
    ''' </summary>
    Private Sub UndoDraw()
        On Error GoTo localerror
        If CBool(UndoString(UndoCount) = "UndoLine") And CBool(DrawLine1.Lines.Count > 0) Then
            ' Clamping DrawLine1Count to the current line count means the last existing line is removed
            ' even if the count ran ahead.
            If CBool(DrawLine1Count > DrawLine1.Lines.Count) Then DrawLine1Count = DrawLine1.Lines.Count
            ' Lines is zero-based, so DrawLine1Count - 1 is the newest line. Selecting it is
            ' needed because DeleteSelected removes only the selected line.
            DrawLine1.Selected = DrawLine1.Lines(DrawLine1Count - 1)
            DrawLine1.DeleteSelected()
            DrawLine1Count = DrawLine1Count - 1
            Undofunction = "UndoLine"
            ' Undo is one step deep: after one undo the controls are disabled and UndoCount goes
            ' back to 0.
            ToolStripButton2.Enabled = False : UndoDrawToolStripMenuItem.Enabled = False
            UndoCount = 0
            TChart1.Refresh()
        ElseIf CBool(UndoString(UndoCount) = "UndoText") And CBool(DrawText1Count > 0) Then
            ' DrawText1 is numbered from 1 and DrawText1Count is the newest annotation. Editing is ended
            ' before the tool is deactivated and disposed.
            CType(DrawText1(CInt(DrawText1Count)), Steema.TeeChart.Tools.Annotation).EndEdit()
            DrawText1(CInt(DrawText1Count)).Active = False
            DrawText1(CInt(DrawText1Count)).Dispose()
            DrawText1Count = DrawText1Count - 1
            Undofunction = "UndoText"
            ToolStripButton2.Enabled = False : UndoDrawToolStripMenuItem.Enabled = False
            UndoCount = 0 : TChart1.Refresh()      'reset counting undo entries
        ElseIf CBool(DrawText1Count = 0) And CBool(DrawLine1Count = 0) Then
            ToolStripButton2.Enabled = False : UndoDrawToolStripMenuItem.Enabled = False
        End If
' This label is also reached after a successful undo; both paths simply leave the routine.
localError:
        Exit Sub
    End Sub
    ''' <summary>
    ''' The undo button is disabled before the prompt, so it stays disabled even if the user answers
    ''' No.
    ''' </summary>
    Private Sub DeleteAll()
        Dim X As Integer
        ToolStripButton2.Enabled = False
        Dim Tmp As String = "This will delete all. Do you want to delete all drawings and text?"
        Dim Message As String = "Delete All?"
        Dim MessageTemp = System.Windows.Forms.MessageBox.Show(Tmp, Message, _
                          System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
        If CBool(MessageTemp = System.Windows.Forms.DialogResult.No) Then Exit Sub
        ' Text annotations are numbered 1 to DrawText1Count. Each one has editing ended, is
        ' deactivated and then disposed, in the same order UndoDraw uses.
        For X = 1 To DrawText1Count
            CType(DrawText1(CInt(X)), Steema.TeeChart.Tools.Annotation).EndEdit() : DrawText1(CInt(X)).Active = False
            DrawText1(CInt(X)).Dispose() : DrawText1(CInt(X)).Invalidate() : Next X
        ' Deleting from the last index down keeps the remaining indices valid while lines are
        ' removed.
        For X = DrawLine1.Lines.Count - 1 To 0 Step -1 : Dim z As Integer = X
            DrawLine1.Selected = DrawLine1.Lines(CInt(z)) : DrawLine1.DeleteSelected() : Next X
        DrawLine1.Lines.Clear()
        ' The loops stop at index 1; the Clear call that follows removes whatever remains,
        ' including index 0.
        For X = DrawLine5.Lines.Count - 1 To 1 Step -1 : DrawLine5.Lines.RemoveAt(CInt(X)) : Next
        DrawLine5.Lines.Clear()
        For X = DrawLine6.Lines.Count - 1 To 1 Step -1 : DrawLine6.Lines.RemoveAt(CInt(X)) : Next
        DrawLine6.Lines.Clear()
        ' Every mode flag and counter returns to its starting value, so the next drawing and undo
        ' sequence starts from zero.
        DrawPrior = False : Undrawn = False : EndDrag = False : EnableDrawAll = False
        UndoActivated = False : Undone = False : ManualScaleChange = False : PenDraw = False
        RedoneLine = False : SymbolScaleChange = False : SymbolTextOn = False
        UndoCountL = 0 : UndoCountT = 0 : RedoCount = 0 : UndoCount = 0 : DrawText1Count = 0
        DYtopTmp = 0 : DrawLine1Count = 0 : ScaleModeChange = 0 : ItemNo = 0 : SetScaleChange = 0
        ShowLog = False : LogAtLimit = False : StartLogMode = False
        DrawLine1.EnableDraw = False : Maxder = 0
    End Sub
    ''' <summary>
    ''' Works like LineDraw1 but sets DrawLine1 to ellipse style and switches the chart's 3D view
    ''' off before drawing is enabled.
    ''' </summary>
    Public Sub Ellipse1()
        UnDoStatus()
        EnableDrawEllipse = True : EllipseScaleChange = True
        DrawEllipseEnabled = True : PickObjColor1 = FontColor : PickObjSize1 = 1
        TChart1.Aspect.View3D = False
        DrawLine1.Active = True
        DrawLine1.Pen.Color = FontColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True
    End Sub
    Public Sub ChangeFonts()
        On Error GoTo LocalError
        ' A cancelled dialog sets CancelSelect to -1. The single-line If on the next line runs
        ' both the reset and Exit Sub only when that flag is set.
        FontDialog1.ShowColor = True : If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then CancelSelect = 0 : Exit Sub
        ' The chosen font's name, size, style flags and colour are kept in separate fields rather
        ' than as a Font object; ShowColor makes the dialog return a colour.
        ChangeFont = FontDialog1.Font.Name : ChangeSize = CSng(FontDialog1.Font.Size)
        ChangeBold = FontDialog1.Font.Bold : ChangeItalic = FontDialog1.Font.Italic
        ChangeUnderline = FontDialog1.Font.Underline : FontTextColor = FontDialog1.Color
        Exit Sub
LocalError:
        Cursor.Current = Cursors.Default
    End Sub
    Public Sub SymbolText() '*** Permits selection from Symbol Table
        On Error GoTo LocalError
        Font2.ShowDialog()
        ' Cancellation is detected through Cancel1 after Font2 closes; on -1 the flag is reset and
        ' nothing changes.
        If Cancel1 = -1 Then Cancel1 = 0 : Exit Sub
        UnDoStatus() : DrawSymbolEnabled = True : SymbolScaleChange = True
        ' The symbol font and colour from NewSymbolFont and NewSymbolColor become the text-pick
        ' settings, before SelSymbol is checked.
        TextPickObjFontName = NewSymbolFont.Name : TextPickObjFontSize = CSng(NewSymbolFont.Size)
        TextPickObjFontBold = NewSymbolFont.Bold : TextPickObjFontItalic = NewSymbolFont.Italic
        TextPickObjFontUnderline = NewSymbolFont.Underline : TextPickObjColor = NewSymbolColor
        ' Symbol mode is already enabled at this point, so an empty SelSymbol leaves SymbolType at
        ' its previous value.
        If SelSymbol = "" Then Exit Sub
        SymbolType = SelSymbol
        Exit Sub
LocalError:
        Cursor.Current = Cursors.Default
    End Sub
    Public Sub PenDraw1()
        UnDoStatus()
    End Sub
End Class
