' Holds the state and setup code of a bar-chart form built on a TeeChart control. InitVariables
' copies the Module1 settings into the form's fields, creates inactive chart tools and sets up the
' three bar series, either stacked or as one series. GetGraphType and GetPlotType then reset the
' series and send control to PlotMultiBar or PlotBar. PlotBar reads the point count, values,
' labels and colours that are kept in fields, scales the axes and redraws the chart. InitVariables
' must run first, because PlotBar reads the count and the Y limits that it sets. Each public
' routine catches any error, resets the cursor and returns without going on.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    Dim ᡈ As Integer
    Dim ᡊ As Boolean
    Dim ᡋ As Integer
    Dim ᡀ() As Color
    ''' <summary>
    ''' Number of points that PlotBar plots. InitVariables copies it from Num, and in fixed-scale
    ''' mode the bottom and top axes end at this value minus one.
    ''' </summary>
    Dim ᡝ As Long
    ''' <summary>
    ''' Point labels, read at index 0 to ᡝ-1 in PlotBar. The array needs at least ᡝ entries, or the
    ''' error handler ends the plot before the chart is redrawn.
    ''' </summary>
    Dim ᡦ() As String
    Dim ᡧ As Integer
    Dim ᡪ As Boolean
    Dim gn As Boolean
    Dim ᢰ As Boolean
    Dim ᣂ As String
    ''' <summary>
    ''' Bar values at the same indices as ᡦ. Each one becomes the Y of the bar whose X is its index.
    ''' </summary>
    Dim ᣃ() As Double
    Dim ᣏ As String
    Dim gq As Single
    Dim ᣑ As Boolean
    Dim ᣒ As Boolean
    Dim ᣔ As Font
    Dim ᣕ As Font
    Dim ᣖ As Color
    Dim ᣗ As Color
    Dim ᣀ As String
    Dim ᣚ As Single
    Dim ᣙ As Color
    Dim ᣡ(4) As String
    Dim ᣢ As Color
    Dim ᣣ As Color
    Dim ᣤ As Boolean
    Dim ᣦ As Boolean
    Dim ᣧ As Boolean
    Dim ᣰ As Color
    Dim ᤂ As Integer
    Dim ᤝ As Single
    Dim ᤞ As Single
    Dim gv As Single
    Dim gw As Single
    Dim hh As Boolean
    Dim hr As Font
    Dim hs As Single
    Dim ᥛ As Single
    Dim ᥙ As Single
    Dim ᥝ As Single
    Dim ᥞ As Single
    Dim ᥨ As Font
    Dim ᙳᙂ As Font
    Dim ᙚᙂ As Boolean
    Dim ᙨᙂ As Boolean
    Dim ᙩᙂ As String
    Dim ᙪᙂ As String
    Dim ᙫᙂ As String
    Dim ᙬᙂ As Single
    Dim ii As Single
    Dim ij As Boolean
    Dim ᙯᙂ As Integer
    Dim ᙰᙂ As Boolean
    Dim ᙲᙂ As Boolean
    Dim ᝄᙂ As Short
    ''' <summary>
    ''' Holds a single rectangle tool at index 0. InitVariables creates it inactive and attached to
    ''' TChart1.
    ''' </summary>
    Dim ᝎᙂ() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Holds twenty-one rectangle tools, at indices 0 to 20, all created inactive by InitVariables.
    ''' </summary>
    Dim ᝏᙂ() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' Only index 1 gets a tool in InitVariables, so index 0 stays Nothing.
    ''' </summary>
    Dim im() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Loads the saved settings into fields and configures the series, marks, fonts and menu
    ''' checks. An error partway through jumps to errhand, so the steps after that point are skipped
    ''' without any message.
    ''' </summary>
    Public Sub InitVariables()

        On Error GoTo errhand
        ' The tools are attached to the chart but left inactive, so they draw nothing until other
        ' code switches them on.
        ReDim ᝎᙂ(0)
        ᝎᙂ(0) = New Steema.TeeChart.Tools.RectangleTool(Me.TChart1.Chart)
        ᝎᙂ(0).Active = False
        Me.Annotation1.Active = False
        Hover = New Steema.TeeChart.Tools.Annotation(Me.TChart1.Chart)
        Hover.Active = False
        AxesAnnotation = New Steema.TeeChart.Tools.Annotation(Me.TChart1.Chart)
        AxesAnnotation.Active = False

        ReDim im(1)
        im(1) = New Steema.TeeChart.Tools.RectangleTool(Me.TChart1.Chart)
        im(1).Active = False

        ReDim ᝏᙂ(20)
        Dim i As Integer
        For i = 0 To 20
            ᝏᙂ(i) = New Steema.TeeChart.Tools.RectangleTool(Me.TChart1.Chart)
            ᝏᙂ(i).Active = False
        Next i

        Me.TChart1.Zoom.Direction = Steema.TeeChart.ZoomDirections.None
        ᙲᙂ = False
        InitAnnotCallout()
        ᙨᙂ = False

        ' Stacked mode turns on all three series. Single mode clears stacking, puts Bar1 in stack
        ' group 0 and turns off Bar2 and Bar3.
        If MultiBar1 = True Then
            Me.Bar1.MultiBar = Steema.TeeChart.Styles.MultiBars.Stacked
            Me.Bar2.MultiBar = Steema.TeeChart.Styles.MultiBars.Stacked
            Me.Bar3.MultiBar = Steema.TeeChart.Styles.MultiBars.Stacked
            Me.Bar1.Active = True
            Me.Bar2.Active = True
            Me.Bar3.Active = True
        Else
            Me.Bar1.MultiBar = Steema.TeeChart.Styles.MultiBars.None
            Me.Bar2.MultiBar = Steema.TeeChart.Styles.MultiBars.None
            Me.Bar3.MultiBar = Steema.TeeChart.Styles.MultiBars.None
            Me.Bar1.StackGroup = 0
            Me.Bar1.Active = True
            Me.Bar2.Active = False
            Me.Bar3.Active = False
        End If

        Me.AxisScroll1.Active = False

        If NoLabels = False Then
            Me.Bar1.Marks.AutoSize = True
            Me.Bar1.Marks.Font.Name = "Arial"
            Me.Bar1.Marks.Font.Size = 6
            Me.Bar1.Marks.Visible = True

            Me.Bar2.Marks.AutoSize = True
            Me.Bar2.Marks.Font.Name = "Arial"
            Me.Bar2.Marks.Font.Size = 6
            Me.Bar2.Marks.Visible = True

            Me.Bar3.Marks.AutoSize = True
            Me.Bar3.Marks.Font.Name = "Arial"
            Me.Bar3.Marks.Font.Size = 6
            Me.Bar3.Marks.Visible = True

            ' Stacked bars show their point labels on the marks, while single mode shows the
            ' legend text instead.
            If MultiBar1 = True Then
                Me.Bar1.Marks.Series.Title = ColTitle(CInt(XColBar))
                Me.Bar2.Marks.Series.Title = ColTitle(CInt(YColBar))
                Me.Bar3.Marks.Series.Title = ColTitle(CInt(ZColBar))
                Me.Bar1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
                Me.Bar2.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
                Me.Bar3.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Label
            Else
                Me.Bar1.Marks.Series.Title = ColTitle(Module1.XCol)
                Me.Bar2.Marks.Series.Title = ColTitle(YCol)
                Me.Bar3.Marks.Series.Title = ColTitle(ZCol)
                Me.Bar1.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Legend
                Me.Bar2.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Legend
                Me.Bar3.Marks.Style = Steema.TeeChart.Styles.MarksStyles.Legend
            End If
        Else
            Me.Bar1.Active = True
            Me.Bar1.Marks.Visible = False
            Me.Bar2.Marks.Visible = False
            Me.Bar3.Marks.Visible = False
        End If

        ' Gives Bar1 the highest z-order of the three series and Bar3 the lowest.
        Me.Bar1.ZOrder = 2
        Me.Bar2.ZOrder = 1
        Me.Bar3.ZOrder = 0

        Me.Bar1.Legend.Visible = True
        Me.Bar2.Legend.Visible = True
        Me.Bar3.Legend.Visible = True

        ' Trimming first means a title of only spaces becomes "", and VB counts "" = Nothing as
        ' True. For example, "   " is trimmed to "", so the check below hides that series.
        ColTitle(CInt(XColBar)) = Trim(ColTitle(CInt(XColBar)))
        ColTitle(CInt(YColBar)) = Trim(ColTitle(CInt(YColBar)))
        ColTitle(CInt(ZColBar)) = Trim(ColTitle(CInt(ZColBar)))

        ' Runs after the activation and marks settings above, so an empty title overrides them:
        ' the series is turned off and its marks and legend are hidden.
        If ColTitle(CInt(XColBar)) = Nothing Then
            Me.Bar1.Active = False
            Me.Bar1.Marks.Visible = False
            Me.Bar1.Legend.Visible = False
        End If

        If ColTitle(CInt(YColBar)) = Nothing Then
            Me.Bar2.Active = False
            Me.Bar2.Marks.Visible = False
            Me.Bar2.Legend.Visible = False
        End If

        If ColTitle(CInt(ZColBar)) = Nothing Then
            Me.Bar3.Active = False
            Me.Bar3.Marks.Visible = False
            Me.Bar3.Legend.Visible = False
        End If

        GetValueFormat()

        Me.DrawLine2.Active = False
        Me.DrawLine3.Active = False
        Me.DrawLine4.Active = False
        Me.DrawLine5.Active = False
        Me.DrawLine6.Active = False

        ᤂ = Module1.ArrayCount3
        ᣤ = CBool(Module1.DisplayLabels1)

        ᙯᙂ = 10
        ᙰᙂ = False

        ᣧ = CBool(Fieldlines1)
        ᣢ = System.Drawing.ColorTranslator.FromOle(CInt(DefaultColor))

        ' Tickmarks1 is set to -1 before conversion, and CBool(-1) is True. As a result ᣦ is True,
        ' and the tick-mark menu below ends up checked.
        Tickmarks1 = -1
        ᣦ = CBool(Tickmarks1)
        ᣣ = System.Drawing.ColorTranslator.FromOle(CInt(FontColor1))
        ᣰ = Color.Black

        ᡪ = False
        gn = MultiBar1

        hs = SymbSize1
        ᙚᙂ = SymbolSolid
        ᢰ = LinePlot

        ᝄᙂ = 1
        hh = AutoPlotScale
        ᙬᙂ = Me.Width
        ii = Me.Height
        ' Both scroll bars start at 50.
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50
        ij = True

        ᤝ = MinXT1
        ᤞ = MaxXT1
        ' These Y limits are used by PlotBar only in fixed-scale mode, where they become the range
        ' of the left and right axes.
        gv = MinYT1
        gw = MaxYT1

        ᣂ = Module1.Title11
        hr = New System.Drawing.Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Pixel)

        Me.Bar1.Title = Module1.Series1Title
        Me.Bar2.Title = Module1.Series2Title
        Me.Bar3.Title = Module1.Series3Title
        ᙩᙂ = Module1.Series1Title
        ᙪᙂ = Module1.Series2Title
        ᙫᙂ = Module1.Series3Title

        ' Each flag is ORed in, so any mix can result. For example, bold plus italic gives Bold Or
        ' Italic, and with no flags set the style stays Regular.
        Dim style As FontStyle = FontStyle.Regular
        If Module1.AxesTFontBold1 = True Then
            style = style Or FontStyle.Bold
        End If

        If Module1.AxesTFontItalic1 = True Then
            style = style Or FontStyle.Italic
        End If

        If Module1.AxesTFontUnderline1 = True Then
            style = style Or FontStyle.Underline
        End If

        If Module1.AxesTFontStrikeOut1 = True Then
            style = style Or FontStyle.Strikeout
        End If

        ᣔ = New System.Drawing.Font(Module1.AxesTFont1, Module1.AxesTFontSize1, style, GraphicsUnit.Pixel)

        ᣗ = System.Drawing.ColorTranslator.FromOle(Module1.AxesTFontColor1)

        ' Builds the style the same way for the axis label font ᣕ, from the AxesFont* settings.
        Dim style1 As FontStyle = FontStyle.Regular
        If Module1.AxesFontBold1 = True Then
            style1 = style1 Or FontStyle.Bold
        End If

        If Module1.AxesFontItalic1 = True Then
            style1 = style1 Or FontStyle.Italic
        End If

        If Module1.AxesFontUnderline1 = True Then
            style1 = style1 Or FontStyle.Underline
        End If

        If Module1.AxesFontStrikeOut1 = True Then
            style1 = style1 Or FontStyle.Strikeout
        End If

        ᣕ = New System.Drawing.Font(Module1.AxesFont1, Module1.AxesFontSize1, style1, GraphicsUnit.Pixel)
        ᣖ = System.Drawing.ColorTranslator.FromOle(Module1.AxesFontColor1)
        ᣀ = Module1.TitleFont1
        ᣚ = Module1.TitleFontSize1

        ' The title style flags are applied to the Symbol font ᥨ below. The title font name and
        ' size are kept only as ᣀ and ᣚ.
        Dim style2 As FontStyle = FontStyle.Regular
        If Module1.TitleFontBold1 = True Then
            style2 = style2 Or FontStyle.Bold
        End If

        If Module1.TitleFontItalic1 = True Then
            style2 = style2 Or FontStyle.Italic
        End If

        If Module1.TitleFontUnderline1 = True Then
            style2 = style2 Or FontStyle.Underline
        End If

        If Module1.TitleFontStrikeOut1 = True Then
            style2 = style2 Or FontStyle.Strikeout
        End If

        ᣙ = System.Drawing.ColorTranslator.FromOle(Module1.TitleFontColor1)

        ᥨ = New System.Drawing.Font("Symbol", 8, style2, GraphicsUnit.Pixel)

        Dim style6 As FontStyle = FontStyle.Regular

        ' Sets the font and colour used for new symbols.
        NewSymbolFont = New System.Drawing.Font("Arial", 12, style6, GraphicsUnit.Pixel)
        NewSymbolColor = System.Drawing.ColorTranslator.FromOle(0)
        ᙳᙂ = New System.Drawing.Font("Small Fonts", 6, style6, GraphicsUnit.Pixel)

        ᣏ = "Arial"
        gq = 10
        ᣑ = False
        ᣒ = False

        ᣡ(1) = Module1.AxesTitle(1)
        ᣡ(2) = Module1.AxesTitle(2)
        ᣡ(3) = Module1.AxesTitle(3)
        ᣡ(4) = Module1.AxesTitle(4)

        UndoDrawToolStripMenuItem.Enabled = False
        GlobPatSize = 12.0!
        GlobPatType = 108
        GlobPatFont = "WingDings"
        ' Simbolo inicial
        SelSymbol = "33"
        ' View is True only when there are no points.
        If Num = 0 Then
            View = True
        Else
            View = False
        End If

        ᡋ = 0
        ᡊ = False
        ᡈ = 1

        ᡝ = CLng(Num)

        ' ᡧ is -1 when labels are shown and 0 when they are off.
        If NoLabels = False Then
            ᡧ = -1
        Else
            ᡧ = 0
        End If

        If ᣤ = True Then
            ᣤ = True
        End If

        If ᣦ = False Then
            TickMarksToolStripMenuItem.Checked = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            ᣦ = True

        End If

        ' A border size outside 1 to 5 falls back to 3. For example, 0 becomes 3, and
        ' ToolStripMenuItem7 ends up checked.
        If BordSize1 < 1 Or BordSize1 > 5 Then
            BordSize1 = 3.0!
        End If

        ' All five size items are cleared first, so at most one is checked afterwards.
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
' Any failure above lands here. Only the cursor is reset, and the rest of the setup is skipped.
errhand:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets up the axes, refills Bar1 with ᡝ points whose X is the point index, and redraws. It
    ''' relies on ᡝ, gv, gw, hh and the value, label and colour arrays having been set first.
    ''' </summary>
    Public Sub PlotBar()

        Dim i As Long
        Dim ColorBar As Boolean
        ColorBar = True
        On Error GoTo errhand

        ' In the log mode, the left and right axes become base-10 logarithmic and
        ' ToolStripMenuItem20 is hidden. The linear branch does not show that item again.
        If GraphType = "BarLogLinear" Then
            Me.Bar1.Chart.Axes.Bottom.Logarithmic = False
            Me.Bar1.Chart.Axes.Right.Logarithmic = True
            Me.Bar1.Chart.Axes.Left.Logarithmic = True
            Me.Bar1.Chart.Axes.Top.Logarithmic = False
            Me.Bar1.Chart.Axes.Left.LogarithmicBase = 10
            Me.Bar1.Chart.Axes.Right.LogarithmicBase = 10
            Me.Bar1.Chart.Axes.Bottom.MinorTickCount = 8
            Me.Bar1.Chart.Axes.Left.MinorTickCount = 8
            Me.Bar1.Chart.Axes.Right.MinorTickCount = 8
            Me.Bar1.Chart.Axes.Top.MinorTickCount = 8
            ToolStripMenuItem20.Enabled = False
            ToolStripMenuItem20.Visible = False
        Else
            Me.Bar1.Chart.Axes.Bottom.Logarithmic = False
            Me.Bar1.Chart.Axes.Right.Logarithmic = False
            Me.Bar1.Chart.Axes.Left.Logarithmic = False
            Me.Bar1.Chart.Axes.Top.Logarithmic = False
            Me.Bar1.Chart.Axes.Bottom.MinorTickCount = 9
            Me.Bar1.Chart.Axes.Left.MinorTickCount = 9
            Me.Bar1.Chart.Axes.Right.MinorTickCount = 9
            Me.Bar1.Chart.Axes.Top.MinorTickCount = 9
        End If

        Me.Bar1.Chart.Axes.Bottom.Labels.OnAxis = True
        Me.Bar1.Chart.Axes.Left.Labels.OnAxis = True
        Me.Bar1.Chart.Axes.Right.Labels.OnAxis = True
        Me.Bar1.Chart.Axes.Top.Labels.OnAxis = True

        Me.Bar1.Chart.Axes.Bottom.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Me.Bar1.Chart.Axes.Left.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Me.Bar1.Chart.Axes.Right.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto
        Me.Bar1.Chart.Axes.Top.Labels.Style = Steema.TeeChart.AxisLabelStyle.Auto

        ' When hh is False the axes are fixed. Bottom and top run from 0 to ᡝ-1, and left and
        ' right run from gv to gw. For example, with ᡝ = 12 the bottom axis spans 0 to 11.
        Select Case hh

            Case False
                Me.Bar1.Chart.Axes.Right.AutomaticMaximum = False
                Me.Bar1.Chart.Axes.Bottom.AutomaticMaximum = False
                Me.Bar1.Chart.Axes.Left.AutomaticMaximum = False
                Me.Bar1.Chart.Axes.Top.AutomaticMaximum = False
                Me.Bar1.Chart.Axes.Right.AutomaticMinimum = False
                Me.Bar1.Chart.Axes.Bottom.AutomaticMinimum = False
                Me.Bar1.Chart.Axes.Left.AutomaticMinimum = False
                Me.Bar1.Chart.Axes.Top.AutomaticMinimum = False
                Me.Bar1.Chart.Axes.Bottom.Maximum = ᡝ - 1
                Me.Bar1.Chart.Axes.Bottom.Minimum = 0
                Me.Bar1.Chart.Axes.Top.Maximum = ᡝ - 1
                Me.Bar1.Chart.Axes.Top.Minimum = 0
                Me.Bar1.Chart.Axes.Left.Maximum = gw
                Me.Bar1.Chart.Axes.Left.Minimum = gv
                Me.Bar1.Chart.Axes.Right.Maximum = gw
                Me.Bar1.Chart.Axes.Right.Minimum = gv
                Me.Bar1.GetVertAxis.SetMinMax(gv, gw)
            Case True
                Me.Bar1.Chart.Axes.Bottom.AutomaticMaximum = True
                Me.Bar1.Chart.Axes.Right.AutomaticMaximum = True
                Me.Bar1.Chart.Axes.Left.AutomaticMaximum = True
                Me.Bar1.Chart.Axes.Top.AutomaticMaximum = True
                Me.Bar1.Chart.Axes.Right.AutomaticMinimum = True
                Me.Bar1.Chart.Axes.Bottom.AutomaticMinimum = True
                Me.Bar1.Chart.Axes.Left.AutomaticMinimum = True
                Me.Bar1.Chart.Axes.Top.AutomaticMinimum = True
        End Select

        ' Rounding lets the left and right axis ends snap to label values.
        Me.Bar1.Chart.Axes.Left.MinimumRound = True
        Me.Bar1.Chart.Axes.Left.MaximumRound = True
        Me.Bar1.Chart.Axes.Right.MinimumRound = True
        Me.Bar1.Chart.Axes.Right.MaximumRound = True

        ' Clearing first stops points from an earlier call from piling up. With ordering set to
        ' None, the points stay in the order they are added.
        Me.Bar1.Clear()
        Me.Bar1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.None
        Me.Bar1.YValues.Order = Steema.TeeChart.Styles.ValueListOrder.None

        For i = 0 To ᡝ - 1

            ' When AutoColor is False, each bar takes its colour from ᡀ(i), so ᡀ needs ᡝ entries.
            ' When it is True, ColorEach lets the series choose a colour for each point.
            Select Case AutoColor

                Case False
                    Me.Bar1.Add(i, ᣃ(CInt(i)), ᡦ(CInt(i)), ᡀ(CInt(i)))
                Case True
                    Me.Bar1.ColorEach = True
                    Me.Bar1.Add(i, ᣃ(CInt(i)), ᡦ(CInt(i)))

            End Select
        Next i
        ' With no data, one transparent point with an empty label is added, so the series is not
        ' left empty.
        If ᡝ = 0 Then Me.Bar1.Add(33, 33, "", System.Drawing.Color.Transparent)

        ' In automatic mode, the data extents are stored in ᥙ, ᥛ, ᥞ and ᥝ, and each axis step is
        ' set to one tenth of the range. For example, Y values from 0 to 50 give an increment of
        ' 5. The right axis uses the left axis's range, and the top axis uses the bottom axis's
        ' range.
        Select Case hh

            Case True

                ᥙ = Me.Bar1.Chart.Axes.Bottom.MaxXValue
                ᥛ = Me.Bar1.Chart.Axes.Bottom.MinXValue
                ᥞ = Me.Bar1.Chart.Axes.Left.MaxYValue
                ᥝ = Me.Bar1.Chart.Axes.Left.MinYValue
                Me.Bar1.Chart.Axes.Bottom.Increment = (Me.Bar1.Chart.Axes.Bottom.MaxXValue - Me.Bar1.Chart.Axes.Bottom.MinXValue) / 10.0!
                Me.Bar1.Chart.Axes.Left.Increment = (Me.Bar1.Chart.Axes.Left.MaxYValue - Me.Bar1.Chart.Axes.Left.MinYValue) / 10.0!
                Me.Bar1.Chart.Axes.Right.Increment = (Me.Bar1.Chart.Axes.Left.MaxYValue - Me.Bar1.Chart.Axes.Left.MinYValue) / 10.0!
                Me.Bar1.Chart.Axes.Top.Increment = (Me.Bar1.Chart.Axes.Bottom.MaxXValue - Me.Bar1.Chart.Axes.Bottom.MinXValue) / 10.0!

        End Select

        ' Reached only when every step succeeded. After an error, the handler returns without
        ' redrawing.
        Me.TChart1.Draw()
        Exit Sub
errhand:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets all three bar series and the coordinate toolbar, hiding the Z label and box. It then
    ''' sends control to PlotMultiBar in stacked mode, or to PlotBar otherwise.
    ''' </summary>
    Public Sub GetPlotType()

        On Error GoTo errhand

        InitBar1()
        InitBar2()
        InitBar3()


        SampleToolStripMenuItem.Enabled = True

        ToolStripLabel1.Visible = False
        ZToolStripTextBox1.Visible = False
        XToolStripLabel1.Text = "X:"
        YToolStripLabel1.Text = "Y:"
        If MultiBar1 = True Then
            Call PlotMultiBar()
        Else
            Call PlotBar()
        End If

        Exit Sub

errhand:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Re-reads the graph type and draws the chart again with the current settings; every
    ''' option of the window ends with it.
    ''' </summary>
    Public Sub GetGraphType()
        GetPlotType()
    End Sub

    ''' <summary>
    ''' Returns its result through Xcoord as RightVal plus the absolute value of half of TopVal, so
    ''' the sign of TopVal is ignored. For example, RightVal 100 and TopVal -30 give 115.
    ''' </summary>
    Public Sub GetXCoord(ByRef Xcoord As Single, ByVal RightVal As Single, ByVal TopVal As Single)
        Xcoord = RightVal + Math.Abs(CSng(TopVal / 2))
    End Sub

    ''' <summary>
    ''' Has an event-handler signature. It calls InitBar1 and then GetGraphType, whose GetPlotType
    ''' calls InitBar1 again before plotting.
    ''' </summary>
    Private Sub RefreshBarGraph(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InitBar1()
        GetGraphType()
    End Sub

End Class
