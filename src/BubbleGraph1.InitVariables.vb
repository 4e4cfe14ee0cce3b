' Holds the state of a bubble chart form and the routines that reset it, pack its bubble labels
' and choose what to draw. InitVariables calls GetPlotOptions, copies module-level settings into
' these fields, builds the fonts, recreates the chart tool arrays and sets BubbleCount to 0.
' Bubble data sits in parallel 1-based arrays that line up index by index with the rectangleTools1
' label tools. CompactObjects packs those arrays and tools after entries are flagged in
' DeletedPoint. GetPlotType uses PlotDataFiles to pick the plotting path, then draws the optional
' line overlay and the title.
Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

#Region " Moduleform Variables "
    ' Moduleform level variables.
    Private ListOn As Integer
    Private CharacterMode As Boolean
    ''' <summary>
    ''' CharacterMode and CharacterModeIndex are reset to False and 0 by InitVariables.
    ''' </summary>
    Private CharacterModeIndex As Integer
    ''' <summary>
    ''' GetPlotType compares this with "Bubble", "LogLog" and "LogLinear", and passes it to
    ''' TernaryShape, to choose a plotting branch.
    ''' </summary>
    Private PlotDataFiles As String
    ''' <summary>
    ''' Set from CLng(Num) in InitVariables.
    ''' </summary>
    Private PlotDate As Long
    ''' <summary>
    ''' InitVariables sets this to -1 when NoLabels is False and to 0 otherwise.
    ''' </summary>
    Private LabelIndex As Integer
    Private Status As Boolean
    ''' <summary>
    ''' Count of live bubble entries, which is also the highest used index in the per-bubble arrays;
    ''' CompactObjects lowers it by the number of deleted entries.
    ''' </summary>
    Private BubbleCount As Integer
    Private BubbleStatus As Integer
    ''' <summary>
    ''' Per-bubble arrays, used from index 1 to BubbleCount in step with rectangleTools1;
    ''' CompactObjects shifts them together.
    ''' </summary>
    Private SpotTitle() As String
    Private XvalueArray() As Single
    Private YvalueArray() As Single
    ''' <summary>
    ''' Entries flagged True are removed by the next CompactObjects call.
    ''' </summary>
    Private DeletedPoint() As Boolean
    Private LinePlot As Boolean
    Private GlobTitle As String
    Private SymbolFontName() As String
    Private SymbolFontSize() As Single
    Private SymbolFontBold() As Boolean
    Private SymbolFontItalic() As Boolean
    Private SymbolFontUnderline() As Boolean
    Private BubbleColor() As Color
    Private GlobTitleFont As String
    Private GlobTitleSize As Single
    Private NewBold As Boolean
    Private NewItalic As Boolean
    Private AxesTFont As System.Drawing.Font
    Private AxesFont As System.Drawing.Font
    Private AxesFontColor As Color
    Private AxesTFontColor As Color
    Private TitleFont As String
    Private TitleFontSize As Single
    Private TitleFontColor As Color
    ''' <summary>
    ''' Only indices 1 to 4 are filled, from AxesTitle; index 0 stays unused.
    ''' </summary>
    Private AxisTitles(4) As String
    Private LineColour As Color
    Private Labels As Boolean
    Private Ticks As Boolean
    Private Fieldlines As Boolean
    Private BGColor As Color
    Private FldLines As Integer
    Private MaxBubXLimit As Single
    Private MinBubYLimit As Single
    Private MaxBubYLimit As Single
    Private BubbleAutoPlot As Boolean
    Private MinsymbolFont As System.Drawing.Font
    Private SymbSize As Single
    Private SymbolFont As System.Drawing.Font
    Private HotKeyFont As System.Drawing.Font
    Private Solid As Boolean
    ''' <summary>
    ''' Data coordinates of each label; CompactObjects converts them to pixel positions through the
    ''' Bubble1 series.
    ''' </summary>
    Private BubbleXArray() As Single
    Private BubbleYArray() As Single
    Private PwrFitExists As Boolean
    ''' <summary>
    ''' BubbleSizeY receives the form's Width and BubbleSizeS its Height.
    ''' </summary>
    Private BubbleSizeY As Single
    Private BubbleSizeS As Single
    Private ScrollFlag As Boolean
    Private AutoLines As Integer
    Private NormBubble As Boolean
    Private BubbleLabels As Boolean
    Private RubberLine As Boolean
    Private CalloutExists As Boolean
    Private Download As Short
    ''' <summary>
    ''' RectangleTool2 gets 21 inactive tools, at indices 0 to 20; RectangleTool3 gets one, at index
    ''' 1.
    ''' </summary>
    Private RectangleTool2() As Steema.TeeChart.Tools.RectangleTool
    Private RectangleTool3() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Packs the per-bubble arrays and their rectangleTools1 labels, which are 1-based and parallel
    ''' with index 0 unused, then updates BubbleCount. Every array must hold at least BubbleCount +
    ''' 1 elements. Any runtime error jumps to the end, so a failure can leave the arrays partly
    ''' shifted with BubbleCount unchanged.
    ''' </summary>
    Public Sub CompactObjects()
        On Error GoTo Err_

        ' All four variables are Integer; bol keeps the starting count so the freed label slots
        ' can be disposed at the end.
        Dim I, J, Shift, bol As Integer

        bol = BubbleCount

        Shift = 0
        For I = BubbleCount To 1 Step -1 'Get rid of deleted annotation objects

            rectangleTools1(I).EndEdit()
            If DeletedPoint(I) = True Then
                Shift = Shift + 1
                ' The upper bound uses the original BubbleCount, so entries already pushed past
                ' the live range are copied too; they fall outside the final count.
                For J = I To BubbleCount - 1
                    BubbleColor(J) = BubbleColor(J + 1)
                    SymbolFontSize(J) = SymbolFontSize(J + 1)
                    SymbolFontName(J) = SymbolFontName(J + 1)
                    SymbolFontBold(J) = SymbolFontBold(J + 1)
                    SymbolFontItalic(J) = SymbolFontItalic(J + 1)
                    SymbolFontUnderline(J) = SymbolFontUnderline(J + 1)
                    ' The title comes from the label's current text, not from SpotTitle, so text
                    ' edited in the label moves with the entry.
                    SpotTitle(J) = rectangleTools1(J + 1).Text.ToString()
                    DeletedPoint(J) = DeletedPoint(J + 1)
                    XvalueArray(J) = XvalueArray(J + 1)
                    YvalueArray(J) = YvalueArray(J + 1)
                    BubbleXArray(J) = BubbleXArray(J + 1)
                    BubbleYArray(J) = BubbleYArray(J + 1)


                    ' The tool object at J stays where it is and is restyled with the moved
                    ' entry's color and font. The size goes through CInt, so 10.5 becomes 10 under
                    ' banker's rounding.
                    CType(rectangleTools1(J).Shape, Steema.TeeChart.Drawing.TextShape).Font.Color = BubbleColor(J)
                    CType(rectangleTools1(J).Shape, Steema.TeeChart.Drawing.TextShape).Font.Name = SymbolFontName(J)
                    CType(rectangleTools1(J).Shape, Steema.TeeChart.Drawing.TextShape).Font.Size = CInt(SymbolFontSize(J))
                    CType(rectangleTools1(J).Shape, Steema.TeeChart.Drawing.TextShape).Font.Bold = SymbolFontBold(J)
                    CType(rectangleTools1(J).Shape, Steema.TeeChart.Drawing.TextShape).Font.Italic = SymbolFontItalic(J)
                    CType(rectangleTools1(J).Shape, Steema.TeeChart.Drawing.TextShape).Font.Underline = SymbolFontUnderline(J)
                    rectangleTools1(J).Shape.CustomPosition = True
                    rectangleTools1(J).Text = SpotTitle(J)
                    rectangleTools1(J).EndEdit()
                    ' The moved entry's data coordinates are turned into chart pixels, so the
                    ' label follows its point.
                    rectangleTools1(J).Left = CType(Bubble1, Steema.TeeChart.Styles.Series).CalcXPosValue(BubbleXArray(J))
                    rectangleTools1(J).Top = CType(Bubble1, Steema.TeeChart.Styles.Series).CalcYPosValue(BubbleYArray(J))
                Next J ' J
            End If 'DeletedPoint(I) = True
        Next I ' I

        ' For the example above, 4 - 2 leaves BubbleCount = 2.
        BubbleCount = BubbleCount - Shift

        For I = 1 To BubbleCount
            rectangleTools1(I).Active = True   'set existing annotations to be active
        Next I ' I

        ' The array keeps its length, so slots BubbleCount+1 to bol still refer to the
        ' deactivated, disposed tools.
        If bol > BubbleCount Then ' destroy the annotations that are no longer used

            For I = BubbleCount + 1 To bol
                rectangleTools1(I).EndEdit()
                rectangleTools1(I).Active = False
                rectangleTools1(I).Dispose()

            Next I ' I
        End If

Err_:

    End Sub
    ''' <summary>
    ''' Opens the chart editor dialog for TChart1.
    ''' </summary>
    Private Sub ChartEditorToolStripMenuItem_Click(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()
    End Sub
    ''' <summary>
    ''' Resets the form for a fresh chart. An error jumps to Err_, which only restores the cursor
    ''' and leaves later fields at their earlier values.
    ''' </summary>
    Public Sub InitVariables()
        On Error GoTo Err_
        GetPlotOptions()

        Dim I As Integer

        ' rectangleTools1 starts with only slot 0, an inactive placeholder; bubble labels use slots
        ' from 1.
        ReDim rectangleTools1(0)
        rectangleTools1(0) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        rectangleTools1(0).Active = False
        Annotation1.Active = False
        ' The array has two slots, but only slot 1 is given a tool; slot 0 stays Nothing.
        ReDim RectangleTool3(1)
        RectangleTool3(1) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
        RectangleTool3(1).Active = False
        ReDim RectangleTool2(20)
        For I = 0 To 20
            RectangleTool2(I) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            RectangleTool2(I).Active = False
        Next

        ' CalloutExists is cleared before InitAnnotCallout runs.
        CalloutExists = False
        InitAnnotCallout()

        PwrFitExists = False ' initialise boolean for power fit line
        BubbleLabels = GlobBubbleLabels

        ' When labels are allowed, the marks are always visible with the Label style. The True
        ' branch briefly sets Value before Label, so the two branches differ only in the black
        ' arrow settings.
        If NoLabels = False Then
            Select Case BubbleLabels ' show or hide labels for bubbles
                Case True
                    Bubble1.Marks.AutoSize = True
                    Bubble1.Marks.Font.Name = "Arial" : Bubble1.Marks.Font.Size = 6
                    Bubble1.Marks.Visible = True
                    Bubble1.Marks.AutoSize = True
                    Bubble1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Value
                    Bubble1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
                    Bubble1.Marks.Transparent = True
                    Bubble1.Marks.Arrow.Visible = True
                    Bubble1.Marks.Arrow.Color = Color.Black
                    Bubble1.Marks.Arrow.Fill.Color = Color.Black
                    Bubble1.Marks.Arrow.DrawingPen.Color = Color.Black
                    Bubble1.Marks.Arrow.Transparency = 0
                Case Else
                    Bubble1.Marks.AutoSize = True
                    Bubble1.Marks.Font.Name = "Arial" : Bubble1.Marks.Font.Size = 6
                    Bubble1.Marks.Visible = True
                    Bubble1.Marks.AutoSize = True
                    Bubble1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
                    Bubble1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
                    Bubble1.Marks.Transparent = True
            End Select
        Else
            ' NoLabels hides the marks whatever BubbleLabels holds.
            Bubble1.Marks.Visible = False
        End If

        GetValueFormat()

        AxisScroll1.Active = False
        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False

        ChartImage1.Active = False
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
        FldLines = ArrayCount3
        Labels = CBool(DisplayLabels1)  ' display bubble symbol labels
        AutoLines = 10
        RubberLine = False

        Fieldlines = CBool(Fieldlines1)  ' display field lines
        ' Axis Tick Marks
        LineColour = ColorTranslator.FromOle(CInt(DefaultColor)) ' sets graph line default color
        Color2 = LineColour
        ' CBool(-1) is True, so Ticks always starts True and the tick-mark menu item ends up
        ' checked below, whatever was stored.
        Tickmarks1 = -1
        Ticks = CBool(Tickmarks1)  ' display tickmarks on graph
        FontColor = ColorTranslator.FromOle(CInt(FontColor1))
        BGColor = Color.Black ' background color
        Status = False
        SymbSize = SymbSize1 ' initial symbol size for x,y data points
        Solid = SymbolSolid
        LinePlot = Module1.LinePlot
        NormBubble = GlobNormBubble ' normal bubble plot
        BubbleStatus = 1
        BubbleCount = 0
        Download = 1
        BubbleAutoPlot = AutoPlotScale 'auto plot between old limits
        ' Taken from the form's size, not from the chart control.
        BubbleSizeY = Me.Width ' chart horizontal size
        BubbleSizeS = Me.Height ' chart vertical size
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50
        ScrollFlag = True
        MaxBubXLimit = MaxXT1
        MinBubYLimit = MinYT1
        MaxBubYLimit = MaxYT1
        GlobTitle = Title11
        ' GraphicsUnit.Pixel makes every font size here a pixel count, not points.
        MinsymbolFont = New System.Drawing.Font("Minsymbol", 12, FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)

        ' Each flag that is set is ORed in; bold plus italic gives Bold Or Italic, and no flags
        ' leaves Regular.
        Dim AxesTFontStyle As FontStyle = FontStyle.Regular
        If AxesTFontBold1 = True Then
            AxesTFontStyle = AxesTFontStyle Or FontStyle.Bold
        End If
        If AxesTFontItalic1 = True Then
            AxesTFontStyle = AxesTFontStyle Or FontStyle.Italic
        End If
        If AxesTFontUnderline1 = True Then
            AxesTFontStyle = AxesTFontStyle Or FontStyle.Underline
        End If
        If AxesTFontStrikeOut1 = True Then
            AxesTFontStyle = AxesTFontStyle Or FontStyle.Strikeout
        End If
        AxesTFont = New System.Drawing.Font(AxesTFont1, AxesTFontSize1, AxesTFontStyle, System.Drawing.GraphicsUnit.Pixel)
        AxesTFontColor = ColorTranslator.FromOle(CInt(AxesTFontColor1))

        Dim AxesFontStyle As FontStyle = FontStyle.Regular
        If AxesFontBold1 = True Then
            AxesFontStyle = AxesFontStyle Or FontStyle.Bold
        End If
        If AxesFontItalic1 = True Then
            AxesFontStyle = AxesFontStyle Or FontStyle.Italic
        End If
        If AxesFontUnderline1 = True Then
            AxesFontStyle = AxesFontStyle Or FontStyle.Underline
        End If
        If AxesFontStrikeOut1 = True Then
            AxesFontStyle = AxesFontStyle Or FontStyle.Strikeout
        End If
        AxesFont = New System.Drawing.Font(AxesFont1, AxesFontSize1, AxesFontStyle, System.Drawing.GraphicsUnit.Pixel)
        AxesFontColor = ColorTranslator.FromOle(CInt(AxesFontColor1))

        TitleFont = TitleFont1  ' Get global title Font settings
        TitleFontSize = TitleFontSize1
        ' This style is applied to SymbolFont below; the title itself keeps only its name, size
        ' and color as separate fields.
        Dim TitleFontStyle As FontStyle = FontStyle.Regular
        If TitleFontBold1 = True Then
            TitleFontStyle = TitleFontStyle Or FontStyle.Bold
        End If
        If TitleFontItalic1 = True Then
            TitleFontStyle = TitleFontStyle Or FontStyle.Italic
        End If
        If TitleFontUnderline1 = True Then
            TitleFontStyle = TitleFontStyle Or FontStyle.Underline
        End If
        If TitleFontStrikeOut1 = True Then
            TitleFontStyle = TitleFontStyle Or FontStyle.Strikeout
        End If
        TitleFontColor = ColorTranslator.FromOle(CInt(TitleFontColor1))

        SymbolFont = New System.Drawing.Font("Symbol", 8, TitleFontStyle, System.Drawing.GraphicsUnit.Pixel)

        Dim AnnotFontStyle As FontStyle = FontStyle.Regular
        NewSymbolFont = New System.Drawing.Font("Arial", 12, AnnotFontStyle, System.Drawing.GraphicsUnit.Pixel) ' annotation symbol
        ' OLE color 0 is black.
        NewSymbolColor = ColorTranslator.FromOle(0)

        HotKeyFont = New System.Drawing.Font("Small Fonts", 6, AnnotFontStyle, System.Drawing.GraphicsUnit.Pixel)
        GlobTitleFont = "Arial"
        GlobTitleSize = 10
        NewBold = False
        NewItalic = False

        ' Recall axis titles
        AxisTitles(1) = AxesTitle(1)
        AxisTitles(2) = AxesTitle(2)
        AxisTitles(3) = AxesTitle(3)
        AxisTitles(4) = AxesTitle(4)
        UndoDrawToolStripMenuItem.Enabled = False

        ' Initialise character fonts
        GlobPatSize = 12
        GlobPatType = 108
        GlobPatFont = "WingDings"
        SelSymbol = "33"


        ' View is True only when Num is 0.
        If Num = 0 Then
            View = True
        Else
            View = False
        End If


        CharacterModeIndex = 0
        CharacterMode = False
        ListOn = 1

        PlotDate = CLng(Num)
        If NoLabels = False Then
            LabelIndex = -1
        Else
            LabelIndex = 0
        End If
        If Labels Then Labels = True
        If Not Ticks Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            Ticks = True
        End If
        If Fieldlines Then Fieldlines = True
        ' Sizes outside 1 to 5 fall back to 3; for example, 0.5 or 6 becomes 3.
        If BordSize1 < 1.0! Or BordSize1 > 5.0! Then
            BordSize1 = 3
        End If

        ' Exactly one of these items is checked only for a whole size from 1 to 5; a value such as
        ' 2.5 leaves all five unchecked.
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        If BordSize1 = 1.0! Then
            ToolStripMenuItem5.Checked = True
        End If
        If BordSize1 = 2.0! Then
            ToolStripMenuItem6.Checked = True
        End If
        If BordSize1 = 3.0! Then
            ToolStripMenuItem7.Checked = True
        End If
        If BordSize1 = 4.0! Then
            ToolStripMenuItem8.Checked = True
        End If
        If BordSize1 = 5.0! Then
            ToolStripMenuItem9.Checked = True
        End If


        ' Leaving here keeps the normal path from running the error handler's cursor reset.
        Exit Sub
Err_:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Any PlotDataFiles value other than Bubble, LogLog, LogLinear or a ternary or diamond diagram
    ''' draws no data, but the line overlay and title still run. An error skips the rest and only
    ''' restores the cursor.
    ''' </summary>
    Public Sub GetPlotType()
        On Error GoTo Err_
        ' InitBubble1 runs before every branch, including a PlotDataFiles value that draws
        ' nothing.
        InitBubble1()

        ' Bubble and ternary or diamond data share this path. The Z caption is set to "Z:"
        ' although its label is hidden.
        If PlotDataFiles = "Bubble" Or TernaryShape(PlotDataFiles) <> "" Then
            SampleToolStripMenuItem.Enabled = True
            DataGridView2.Visible = False
            Grid1.Height = TChart1.Height
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            ToolStripLabel1.Text = "Z:"
            PlotBubble()  ' get values from grid and plot curve
            ' A ternary or diamond diagram: its outline, from the corners GetPlotOptions set.
            If TernaryShape(PlotDataFiles) <> "" Then PlotTemplate()
        ElseIf PlotDataFiles = "LogLog" Or PlotDataFiles = "LogLinear" Then
            SampleToolStripMenuItem.Enabled = True
            DataGridView2.Visible = False
            Grid1.Height = TChart1.Height
            ToolStripLabel1.Visible = False
            ZToolStripTextBox1.Visible = False
            XToolStripLabel1.Text = "X:"
            YToolStripLabel1.Text = "Y:"
            LogPlot()
        End If

        ' The line overlay depends only on LinePlot, not on the plot type chosen above.
        If LinePlot = True Then
            PlotXYLine()
        End If

        PlotTitle()

        Exit Sub
Err_:

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Writes the result through the ByRef argument as RightVal plus half the absolute value of
    ''' TopVal; for example, RightVal 100 and TopVal -30 give 115.
    ''' </summary>
    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        Xcoord = RightVal + Math.Abs(TopVal / 2)
    End Sub

#End Region

End Class
