' Prepares the chart form for a plot of up to three series. InitVariables turns global settings
' into the form fields below, hides every drawing tool and decides which series are active. It
' also builds the font objects and sets the menu check marks. GetPlotType sets up the three series
' and draws either the multi-line or the XY plot, and SetChartFonts copies the global axis font
' settings onto the chart's four axes. The fields are state shared across the form, and
' InitVariables resets nearly all of them.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitVariables sets FirstPoint to 1 and LastPoint to Num, so the range covers every point;
    ''' LastPoint is a Long while FirstPoint is an Integer.
    ''' </summary>
    Dim FirstPoint As Integer
    ''' <summary>
    ''' No point is selected after initialisation: PointSelected is False and SelectedPoint is 0.
    ''' </summary>
    Dim PointSelected As Boolean
    Dim SelectedPoint As Integer
    Dim LastPoint As Long
    ''' <summary>
    ''' Set to -1 when point labels are shown (NoLabels False) and to 0 when they are not.
    ''' </summary>
    Dim LabelOffset As Integer
    Dim PrintGrid As Boolean
    Dim PrintLinePlot As Boolean
    Dim GraphTitle As String
    Dim PrintMultiBar As Boolean
    Dim AnnotFontName As String
    Dim AnnotFontSize As Single
    Dim AnnotFontBold As Boolean
    Dim AnnotFontItalic As Boolean
    Dim AxesTitleFont As System.Drawing.Font
    Dim AxesLabelFont As System.Drawing.Font
    Dim AxesLabelColor As System.Drawing.Color
    Dim AxesTitleColor As System.Drawing.Color
    Dim PlotTitleFontName As String
    Dim PlotTitleFontSize As Single
    Dim PlotTitleColor As System.Drawing.Color
    ''' <summary>
    ''' Declared with upper bound 4, so it holds five titles, indexes 0 to 4, each copied from
    ''' AxesTitle.
    ''' </summary>
    Dim AxisTitles(4) As String
    Dim PlotDefaultColor As System.Drawing.Color
    Dim PrintFontColor As System.Drawing.Color
    Dim PrintLabels As Boolean
    Dim ShowTickMarks As Boolean
    Dim PrintFieldLines As Boolean
    Dim PrintLineColor As System.Drawing.Color
    Dim PrintPointCount As Integer
    ''' <summary>
    ''' Copied from MinXT1, MaxXT1, MinYT1 and MaxYT1 when the form is initialised.
    ''' </summary>
    Dim PlotMinX As Single
    Dim PlotMaxX As Single
    Dim PlotMinY As Single
    Dim PlotMaxY As Single
    Dim PlotAutoScale As Boolean
    Dim MinSymbolFont As System.Drawing.Font
    Dim PrintSymbolSize As Single
    Dim GreekSymbolFont As System.Drawing.Font
    Dim SmallLabelFont As System.Drawing.Font
    Dim PrintSymbolSolid As Boolean
    ''' <summary>
    ''' Starts at 1, with FirstDraw set to True, each time InitVariables runs.
    ''' </summary>
    Dim DrawStep As Short
    Dim AxisScrollOn As Boolean
    Dim LegendTitle1 As String
    Dim LegendTitle2 As String
    Dim LegendTitle3 As String
    ''' <summary>
    ''' Record the window size at the moment of initialisation.
    ''' </summary>
    Dim StartWidth As Single
    Dim StartHeight As Single
    Dim ScrollReset As Boolean
    Dim PrintMargin As Integer
    Dim PrintPreview As Boolean
    Dim FirstDraw As Boolean
    Dim CalloutOn As Boolean
    Dim PrintLineWidth As Short
    ''' <summary>
    ''' RectangleTool3 is rebuilt with 21 inactive tools, indexes 0 to 20, on every initialisation.
    ''' </summary>
    Dim RectangleTool3() As Steema.TeeChart.Tools.RectangleTool
    Dim RectangleTool2() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Activity of the series is decided twice: first MultiBar1 picks one or three lines, then any
    ''' line whose trimmed column title is empty is switched off, so the second rule wins.
    ''' </summary>
    Public Sub InitVariables()
        ' Any runtime error jumps to pp, which restores the cursor and reports the error. Every
        ' step after the failing line is skipped, including the border-width menu at the end.
        On Error GoTo pp
        RectangleTool1.Active = False
        Annotation1.Active = False
        ' ReDim without Preserve discards earlier references; only index 1 gets a new tool, so
        ' index 0 stays Nothing.
        ReDim RectangleTool2(1)
        RectangleTool2(1) = New RectangleTool(TChart1.Chart)
        RectangleTool2(1).Active = False
        ReDim RectangleTool3(20)
        Dim ij As Integer
        ' Each new tool is attached to TChart1.Chart and left inactive, so none shows until it is
        ' turned on elsewhere.
        For ij = 0 To 20
            RectangleTool3(ij) = New RectangleTool(TChart1.Chart)
            RectangleTool3(ij).Active = False
        Next
        CalloutOn = False
        ' CalloutOn is already False when InitAnnotCallout runs.
        InitAnnotCallout()
        AxisScrollOn = False
        AxisScroll1.Active = False
        TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.Both
        ' Multi mode starts all three lines active; XY mode starts with Line1 alone.
        If MultiBar1 = True Then
            Line1.Active = True
            Line2.Active = True
            Line3.Active = True
        Else
            Line1.Active = True
            Line2.Active = False
            Line3.Active = False
        End If

        If NoLabels = False Then
            ' Each series gets auto-sized 6-point Arial marks titled from its column title, which
            ' has not yet been trimmed at this point.
            Line1.Marks.AutoSize = True
            Line1.Marks.Font.Name = "Arial"
            Line1.Marks.Font.Size = 6
            Line1.Marks.Visible = True
            Line1.Marks.Series.Title = ColTitle(XSeries1Col)

            Line2.Marks.AutoSize = True
            Line2.Marks.Font.Name = "Arial"
            Line2.Marks.Font.Size = 6
            Line2.Marks.Visible = True
            Line2.Marks.Series.Title = ColTitle(XSeries2Col)

            Line3.Marks.AutoSize = True
            Line3.Marks.Font.Name = "Arial"
            Line3.Marks.Font.Size = 6
            Line3.Marks.Visible = True
            Line3.Marks.Series.Title = ColTitle(XSeries3Col)

            ' Black, fully opaque arrows link each mark to its point.
            Line1.Marks.Arrow.Visible = True
            Line1.Marks.Arrow.Color = Color.Black
            Line1.Marks.Arrow.Transparency = 0

            Line2.Marks.Arrow.Visible = True
            Line2.Marks.Arrow.Color = Color.Black
            Line2.Marks.Arrow.Transparency = 0

            Line3.Marks.Arrow.Visible = True
            Line3.Marks.Arrow.Color = Color.Black
            Line3.Marks.Arrow.Transparency = 0
            ' Multi mode labels points with their label text, while XY mode shows the X value.
            If MultiBar1 = True Then
                Line1.Marks.Style = MarksStyles.Label  'Text
                Line2.Marks.Style = MarksStyles.Label  'Text
                Line3.Marks.Style = MarksStyles.Label  'Text
            Else
                Line1.Marks.Style = MarksStyles.XValue   ' Per far scrivere le X al posto della label
                Line2.Marks.Style = MarksStyles.XValue
                Line3.Marks.Style = MarksStyles.XValue
            End If
        Else
            ' With NoLabels set, marks are hidden on all three series whatever the mode.
            Line1.Marks.Visible = False
            Line2.Marks.Visible = False
            Line3.Marks.Visible = False
        End If

        ' Three distinct depth values keep the series on separate layers, with Line1 given the
        ' highest.
        Line1.ZOrder = 2
        Line2.ZOrder = 1
        Line3.ZOrder = 0

        Line1.Legend.Visible = True
        Line2.Legend.Visible = True
        Line3.Legend.Visible = True

        ' Trimming before the test below makes a title of spaces count as empty: "   " becomes ""
        ' and that series is hidden.
        ColTitle(XSeries1Col) = Trim(ColTitle(XSeries1Col))
        ColTitle(XSeries2Col) = Trim(ColTitle(XSeries2Col))
        ColTitle(XSeries3Col) = Trim(ColTitle(XSeries3Col))

        ' An empty title turns off the series, its marks and its legend entry, even for Line1 in
        ' XY mode.
        If ColTitle(XSeries1Col) = "" Then
            Line1.Marks.Visible = False
            Line1.Active = False
            Line1.Legend.Visible = False
        End If
        If ColTitle(XSeries2Col) = "" Then
            Line2.Marks.Visible = False
            Line2.Active = False
            Line2.Legend.Visible = False
        End If
        If ColTitle(XSeries3Col) = "" Then
            Line3.Marks.Visible = False
            Line3.Active = False
            Line3.Legend.Visible = False
        End If

        Call GetValueFormat()

        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False
        DrawStep = 1
        FirstDraw = True
        ''************* Printer settings **************
        PrintPointCount = ArrayCount3
        ' Print settings are copied from the current display settings so printing matches the
        ' screen.
        PrintLabels = DisplayLabels1
        PrintFieldLines = Fieldlines1    ' solo verticali
        ' ColorTranslator.FromOle turns the stored OLE colour integer into a .NET Color.
        AxesColor = ColorTranslator.FromOle(DefaultColor)
        ' Tickmarks1 is set to True just before being copied, so ShowTickMarks is always True here
        ' and the tick-marks menu item below always ends up checked.
        Tickmarks1 = True
        ShowTickMarks = Tickmarks1
        PrintPreview = False
        PrintFontColor = ColorTranslator.FromOle(FontColor1)
        ᤞ = Color.Black
        GridVisible = False
        PrintMargin = 10
        PrintMultiBar = MultiBar1
        PointSize = SymbSize1
        PointFilled = SymbolSolid
        PrintLinePlot = LinePlot
        PrintLineWidth = 1

        ''***************************************

        '*****************Fields****************
        PlotAutoScale = AutoPlotScale

        ' Taken before the chart size is chosen, so the original window size stays available.
        StartWidth = Me.Width
        StartHeight = Me.Height
        ' Until a chart size is chosen (Options > Chart Size...) the chart fills the window.
        ᝫᙂ = True

        ' Both scroll bars go to 50, and ScrollReset records that scrolling was reset.
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50

        ScrollReset = True

        PlotMinX = MinXT1
        PlotMaxX = MaxXT1
        PlotMinY = MinYT1
        PlotMaxY = MaxYT1

        ' Series titles feed both the chart lines and separate legend title copies, so either can
        ' change later without losing the other.
        GraphTitle = Title11
        Line1.Title = Series1Title
        Line2.Title = Series2Title
        Line3.Title = Series3Title
        LegendTitle1 = Series1Title
        LegendTitle2 = Series2Title
        LegendTitle3 = Series3Title

        ' Every font here uses GraphicsUnit.Pixel, so a size of 12 means 12 pixels, not 12 points.
        MinSymbolFont = New Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        ' Style flags are combined with Or; for example, bold and italic both True give Bold Or
        ' Italic, with no underline or strikeout.
        Dim fStyle As FontStyle = FontStyle.Regular
        If AxesTFontBold1 = True Then fStyle = fStyle Or FontStyle.Bold
        If AxesTFontItalic1 = True Then fStyle = fStyle Or FontStyle.Italic
        If AxesTFontUnderline1 = True Then fStyle = fStyle Or FontStyle.Underline
        If AxesTFontStrikeOut1 = True Then fStyle = fStyle Or FontStyle.Strikeout


        ' The Font constructor throws if the size is zero or negative, and that error jumps to pp,
        ' skipping the rest of the setup.
        AxesTitleFont = New Font(AxesTFont1, AxesTFontSize1, fStyle, GraphicsUnit.Pixel)
        AxesTitleColor = ColorTranslator.FromOle(AxesTFontColor1)

        fStyle = FontStyle.Regular
        If AxesFontBold1 = True Then fStyle = fStyle Or FontStyle.Bold
        If AxesFontItalic1 = True Then fStyle = fStyle Or FontStyle.Italic
        If AxesFontUnderline1 = True Then fStyle = fStyle Or FontStyle.Underline
        If AxesFontStrikeOut1 = True Then fStyle = fStyle Or FontStyle.Strikeout

        AxesLabelFont = New Font(AxesFont1, AxesFontSize1, fStyle, GraphicsUnit.Pixel)
        AxesLabelColor = ColorTranslator.FromOle(AxesFontColor1)

        ' The plot title keeps only its name and size here; no Font object is built for it.
        PlotTitleFontName = TitleFont1
        PlotTitleFontSize = TitleFontSize1

        ' The style built from the title flags is applied to GreekSymbolFont, not to a title font.
        fStyle = FontStyle.Regular
        If TitleFontBold1 = True Then fStyle = fStyle Or FontStyle.Bold
        If TitleFontItalic1 = True Then fStyle = fStyle Or FontStyle.Italic
        If TitleFontUnderline1 = True Then fStyle = fStyle Or FontStyle.Underline
        If TitleFontStrikeOut1 = True Then fStyle = fStyle Or FontStyle.Strikeout

        TitleColor = ColorTranslator.FromOle(TitleFontColor1)

        GreekSymbolFont = New Font("Symbol", 8, fStyle, GraphicsUnit.Pixel)

        ' Regular style is shared by the symbol font and the small label font.
        Dim symStyle As FontStyle = FontStyle.Regular
        NewSymbolFont = New Font("Arial", 12, symStyle, GraphicsUnit.Pixel)


        ' OLE colour 0 is black.
        NewSymbolColor = ColorTranslator.FromOle(0)

        SmallLabelFont = New Font("Small Fonts", 6, symStyle, GraphicsUnit.Pixel)

        ' Annotations start in plain 10-point Arial.
        AnnotFontName = "Arial"
        AnnotFontSize = 10
        AnnotFontBold = False
        AnnotFontItalic = False
        AxisTitles(0) = AxesTitle(0)
        AxisTitles(1) = AxesTitle(1)
        AxisTitles(2) = AxesTitle(2)
        AxisTitles(3) = AxesTitle(3)
        AxisTitles(4) = AxesTitle(4)

        ' Undo for drawing is disabled at initialisation, and the pattern defaults are reset.
        UndoDrawToolStripMenuItem.Enabled = False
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

        SelectedPoint = 0
        PointSelected = False

        FirstPoint = 1
        LastPoint = Num
        If NoLabels = False Then
            LabelOffset = -1
        Else
            LabelOffset = 0
        End If

        ' The menu check mirrors ShowTickMarks.
        If ShowTickMarks = False Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            ShowTickMarks = True
        End If

        ' A border size outside 1 to 5, such as 0 or 7, becomes 3; the five menu items are
        ' cleared, then exactly one is checked, item 5 for size 1 through item 9 for size 5.
        If BordSize1 < 1 Or BordSize1 > 5 Then BordSize1 = 3
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False

        If BordSize1 = 1 Then ToolStripMenuItem5.Checked = True
        If BordSize1 = 2 Then ToolStripMenuItem6.Checked = True
        If BordSize1 = 3 Then ToolStripMenuItem7.Checked = True
        If BordSize1 = 4 Then ToolStripMenuItem8.Checked = True
        If BordSize1 = 5 Then ToolStripMenuItem9.Checked = True

        Exit Sub
' Reached only on a runtime error; the cursor is restored, the error text is shown, and the
' routine then ends.
pp:
        Cursor.Current = Cursors.Default
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
    ''' <summary>
    ''' Configures the three series, resets the toolbar readouts, then draws either the multi-line
    ''' or the XY plot depending on MultiBar1. Any error ends the routine with only the cursor
    ''' restored.
    ''' </summary>
    Public Sub GetPlotType()
        On Error GoTo pp

        Call InitLine1()
        Call InitLine2()
        Call InitLine3()

        ' The Z readout is hidden and the X and Y readouts go back to bare prefixes before the
        ' redraw.
        ToolStripLabel1.Visible = False
        ZToolStripTextBox1.Visible = False
        XToolStripLabel1.Text = "X:"
        YToolStripLabel1.Text = "Y:"

        ' Both branches leave the routine after drawing; only the chosen plot routine runs.
        If MultiBar1 = True Then
            PlotMultiLIne()
            Exit Sub
        Else
            PlotXYLine()
        End If
        Exit Sub
pp:
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the global axis font settings onto all four axes of the chart that Line1 belongs to.
    ''' AxesColor must already be set, so this belongs after InitVariables. Unlike the
    ''' routines above, this one has no error handler, so an error here reaches the caller.
    ''' </summary>
    Public Sub SetChartFonts()
        ' Axis labels take the AxesFont1 settings and axis titles take the AxesTFont1 settings,
        ' the same values InitVariables used for its pixel-unit Font objects.
        Line1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Top.Labels.Font.Name = AxesFont1

        Line1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1

        Line1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1

        Line1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1

        Line1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1

        Line1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1

        ' Axis labels and titles both take AxesColor. The label and title colours built in
        ' InitVariables are not applied here.
        Line1.Chart.Axes.Bottom.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Right.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Left.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Top.Labels.Font.Color = AxesColor

        '************************
        Line1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Top.Title.Font.Name = AxesTFont1

        Line1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1

        Line1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1

        Line1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1

        Line1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1

        Line1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1

        Line1.Chart.Axes.Bottom.Title.Font.Color = AxesColor
        Line1.Chart.Axes.Right.Title.Font.Color = AxesColor
        Line1.Chart.Axes.Left.Title.Font.Color = AxesColor
        Line1.Chart.Axes.Top.Title.Font.Color = AxesColor

        '================================================================================
        Line1.Chart.Axes.Bottom.Title.AutoSize = True
        Line1.Chart.Axes.Right.Title.AutoSize = True
        Line1.Chart.Axes.Left.Title.AutoSize = True
        Line1.Chart.Axes.Top.Title.AutoSize = True
    End Sub
End Class
