' Sets up and lays out a form that shows a TeeChart polar plot with movable text labels.
' InitVariables creates pools of rectangle and annotation tools, all inactive. It also loads
' display settings, turning OLE colour numbers into colours and bold, italic, underline and
' strikeout flags into font styles, and fixes a square starting chart size. GetPlotType then runs
' InitXY, PlotPolarBar and ResizePlots1 in that order. The SizeChanged handler shows or hides the
' scroll bars and centres the chart below the menu and tool strips; once RealTimeFlag is set, it
' moves each annotation and callout label back to the pixel position of its stored data
' coordinates.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart

Partial Public Class PolarGraph1
    Inherits System.Windows.Forms.Form

    Dim NumSym As Integer
    Dim SymToggle As Boolean
    Dim AliasCount As Integer
    Dim SymbCntr As Long
    Dim CountLabels As Integer
    Dim Legendcleared As Boolean
    Dim NumPlot As Integer
    Dim SelectFlag As Boolean
    Dim DrawLines As Boolean
    Dim APLTitle As String
    Dim TitleFont As String
    Dim TFontSize As Single
    Dim TFontBold As Boolean
    Dim TFontItalic As Boolean
    Dim AxesTFont As Font
    Dim AxesFont As Font
    Dim AxesFontColor As Color
    Dim AxesTFontColor As Color
    Dim FontString As String
    Dim FontSize As Single
    Dim TitleColor As Color
    Dim Xpix1 As Integer
    Dim Ypix1 As Integer
    ''' <summary>
    ''' Sized 0 to 4 by InitVariables, which clears entries 1 to 4 to empty strings.
    ''' </summary>
    Dim Legend_text() As String
    Dim DefaultColor As Color
    Dim FontColor As Color
    Dim DisplayLabels As Boolean
    Dim Tickmarks As Boolean
    Dim Fieldlines As Boolean
    Dim SymbolColor As Color
    Dim ArrayCount As Integer
    Dim TotalXTick As Single
    Dim TotalYTick As Single
    Dim AutoScalePlot As Boolean
    Dim AxesTitleFont As Font
    Dim ManYSpace As Single
    Dim SymbolFont As Font
    Dim DataFont As Font
    Dim SolidSymbols As Boolean
    Dim CallOutIndex As Integer
    ''' <summary>
    ''' Data coordinates of the callout labels; SizeChanged reads entries 1 to CallOutIndex to move
    ''' SymbTools back onto their points.
    ''' </summary>
    Dim LabelPlotX() As Single
    Dim LabelPlotY() As Single
    Dim RealTimeFlag As Boolean
    ''' <summary>
    ''' Data coordinates of the annotations; SizeChanged reads entries 1 to NumPlot to reposition
    ''' AnnotationToolsModified.
    ''' </summary>
    Dim PlotX() As Single
    Dim PlotY() As Single
    Dim CalloutOkay As Boolean
    Dim TitleNum As Short
    Dim ArrowOkay As Boolean
    ''' <summary>
    ''' InitVariables sets this and PolarWdth to the same value, so the chart starts square whenever
    ''' PolarView is False.
    ''' </summary>
    Dim PolarHt As Single
    Dim PolarWdth As Single
    ''' <summary>
    ''' When True, the chart fills the form width and the height left below the strips; when False,
    ''' it keeps the fixed PolarWdth by PolarHt size.
    ''' </summary>
    Dim PolarView As Boolean
    ''' <summary>
    ''' InitVariables creates only an inactive slot 0; entries 1 to NumPlot must exist before
    ''' SizeChanged runs with RealTimeFlag set.
    ''' </summary>
    Dim AnnotationToolsModified() As RectangleTool
    ''' <summary>
    ''' Pool of callout label tools; InitVariables fills indexes 1 to 30, so LabelIndex and
    ''' CallOutIndex must stay within 1 to 30.
    ''' </summary>
    Dim SymbTools() As RectangleTool
    ''' <summary>
    ''' Only index 1 is used, for the label placed centred above the top of the plot when the form
    ''' is maximized.
    ''' </summary>
    Dim SymbTools1() As RectangleTool
    Dim AnnotTool As Annotation
    ''' <summary>
    ''' Indexes 1 to 3 are created inactive by InitVariables; slot 0 stays empty.
    ''' </summary>
    Dim LegendTools() As Annotation

    ''' <summary>
    ''' Turns an existing SymbTools entry into a fixed label: pixel-positioned, auto-sized,
    ''' transparent, 6-point text in DefaultColor, which users can't drag, resize or edit.
    ''' </summary>
    Public Sub InitClassLabel(ByVal LabelIndex As Integer, ByVal LabelX As Integer, ByVal LabelY As Integer, _
                               ByVal LabelT As String)
        SymbTools(LabelIndex).PositionUnits = PositionUnits.Pixels
        SymbTools(LabelIndex).Shape.AutoSize = True
        SymbTools(LabelIndex).AllowResize = False
        SymbTools(LabelIndex).AllowEdit = False
        SymbTools(LabelIndex).AllowDrag = False
        SymbTools(LabelIndex).AutoSize = True
        SymbTools(LabelIndex).Shape.Transparent = True
        SymbTools(LabelIndex).Shape.Font.Color = DefaultColor

        SymbTools(LabelIndex).Shape.Font.Name = "MS Sans Serif"
        SymbTools(LabelIndex).Shape.Font.Size = 6
        SymbTools(LabelIndex).Shape.Font.Bold = False
        SymbTools(LabelIndex).Shape.Font.Italic = False
        SymbTools(LabelIndex).Shape.Font.Underline = False
        SymbTools(LabelIndex).Shape.CustomPosition = True
        SymbTools(LabelIndex).Text = LabelT
        SymbTools(LabelIndex).Active = True
        ' Reads the bounds width after the text is set and shifts the label left by a quarter of
        ' it; for example, LabelX 200 with a width of 40 gives Left 190.
        SymbTools(LabelIndex).Left = CInt(LabelX - SymbTools(LabelIndex).Bounds.Width / 4)
        SymbTools(LabelIndex).Top = LabelY
        SymbTools(LabelIndex).Shape.Visible = True
    End Sub
    ''' <summary>
    ''' Writes the result back through Yval1 because it is passed ByRef; for example, TopY 400 and
    ''' Yval1 150 leave Yval1 at 250, and a second call brings it back to 150.
    ''' </summary>
    Public Sub ConvY2(ByRef Yval1 As Single, ByRef TopY As Single)
        Yval1 = TopY - Yval1   ' inverts Y in pixels
    End Sub
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        ' Clears the undo state before switching to select mode, then turns on DrawLine1 selection
        ' along with SelectFlag and MovePoint.
        UnDoStatus()
        TChart1.Cursor = Cursors.Arrow
        DrawLine1.EnableSelect = True
        SelectFlag = True
        ' A chart click then selects a text box (CheckObject1).
        MovePoint = True
    End Sub
    Private Sub SaveDiagramAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDiagramAsToolStripMenuItem.Click
        ' Declared without a type, so the dialog is used late-bound as an Object.
        Dim dlg
        ' Hands the chart to TeeChart's export editor, which saves the diagram in whatever format
        ' the user picks.
        dlg = New Steema.TeeChart.Editors.Export.ExportEditor(TChart1.Chart)
        ' The legend scroll bar is turned off before the export dialog opens, and turned back on
        ' once it closes.
        LegendScrollBar1.Active = False
        dlg.Text = "Export Diagram"
        dlg.ShowDialog()
        LegendScrollBar1.Active = True
        On Error GoTo out1
out1:
    End Sub
    Private Sub PolarGraph1_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin

    End Sub
    Private Sub PolarGraph1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub
    Private Sub PolarGraph1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim LeftPoint As System.Drawing.Point
        Dim RightPoint As System.Drawing.Point
        Dim TotX As Single
        Dim TotY As Single
        Dim XX1, YY1 As Single
        ' Any runtime error jumps to out2, which skips the rest of the layout and PlotTitle
        ' without any message.
        On Error GoTo out2

        ' Shows the scroll bars when the chart is wider than the form or taller than the client
        ' height left under the strips; for example, client height 600 minus strips of 25 and 24
        ' leaves 551, so a 560-pixel chart brings them up.
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            ' The vertical bar runs from just below the strips down to just above the 20-pixel
            ' horizontal bar along the bottom edge.
            VScrollBar1.Height = ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 1 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - Me.ToolStrip1.Height - Me.MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = ClientSize.Height - Me.ToolStrip1.Height - 20 - Me.MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
        If TChart1.Width > Me.Width Or TChart1.Height > Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = ClientSize.Width - 20
            VScrollBar1.Top = 1 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - Me.ToolStrip1.Height - Me.MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = ClientSize.Height - Me.ToolStrip1.Height - 20 - Me.MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + Me.ToolStrip1.Height + Me.MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If
        ' Normal and maximized states get separate branches; a minimized form leaves the chart
        ' where it is.
        If Me.WindowState = Windows.Forms.FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If PolarView = True Then
                TChart1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(PolarWdth)
                TChart1.Width = CInt(PolarHt)
            End If
            ' Centres the chart horizontally; a form 800 wide and a chart 551 wide give
            ' CInt(124.5), which is 124 because CInt rounds halves to even.
            LeftPoint.X = CInt(Me.Width / 2 - TChart1.Width / 2)

            ' Puts the chart's top edge directly under the menu strip and tool strip.
            LeftPoint.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            TChart1.Location = LeftPoint
            If RealTimeFlag = True Then
                Dim Count13 As Integer
                Dim pixx, pixy As Integer
                ' Redraws the chart in each pass before turning stored data coordinates into
                ' pixels, so the conversion uses the chart's new layout.
                For Count13 = 1 To NumPlot
                    TChart1.Draw()
                    AnnotationToolsModified(Count13).PositionUnits = PositionUnits.Pixels
                    AnnotationToolsModified(Count13).EndEdit()
                    YY1 = PlotY(Count13)
                    XX1 = PlotX(Count13)
                    ConvXtoPix2(XX1, YY1, pixx)
                    AnnotationToolsModified(Count13).Left = pixx
                    ConvYtoPix2(XX1, YY1, pixy)
                    ' Centres the annotation vertically on its point, so only its left edge sits
                    ' on the x pixel.
                    AnnotationToolsModified(Count13).Top = CInt(pixy - AnnotationToolsModified(Count13).Height / 2)
                Next Count13
                ' Callout labels are placed by their top-left corner at the point, not centred
                ' like the annotations.
                For Count13 = 1 To CallOutIndex

                    SymbTools(Count13).PositionUnits = PositionUnits.Pixels
                    TChart1.Draw()
                    SymbTools(Count13).PositionUnits = PositionUnits.Pixels
                    XX1 = LabelPlotX(Count13)
                    YY1 = LabelPlotY(Count13)
                    ConvXtoPix2(XX1, YY1, pixx)
                    SymbTools(Count13).Left = pixx
                    ConvYtoPix2(XX1, YY1, pixy)
                    SymbTools(Count13).Top = pixy
                Next Count13
            End If
        End If

        If Me.WindowState = Windows.Forms.FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None

            If PolarView = True Then
                TChart1.Height = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(PolarWdth)
                TChart1.Width = CInt(PolarHt)

            End If

            RightPoint.X = CInt(Me.Width / 2 - TChart1.Width / 2)

            RightPoint.Y = Me.ToolStrip1.Height + Me.MenuStrip1.Height
            TChart1.Location = RightPoint
            If RealTimeFlag = True Then
                SymbTools1(1).PositionUnits = PositionUnits.Pixels
                ' TotX is the midpoint of the top axis range, for example 180 for a range of 0 to
                ' 360, and TotY is the left axis maximum, so the label goes above the top centre
                ' of the plot.
                TotX = (PolarBar1.Chart.Axes.Top.MaxXValue - PolarBar1.Chart.Axes.Top.MinXValue) / 2 _
                    + PolarBar1.Chart.Axes.Top.MinXValue

                TotY = PolarBar1.Chart.Axes.Left.Maximum
                ConvXtoPix2(TotX, TotY, Xpix1)
                ConvYtoPix2(TotX, TotY, Ypix1)
                ' Centres the label on that pixel horizontally and sets its bottom edge on it.
                SymbTools1(1).Left = CInt(Xpix1 - SymbTools1(1).Bounds.Width / 2)
                SymbTools1(1).Top = Ypix1 - SymbTools1(1).Bounds.Height
                Dim Count13 As Integer
                Dim pixx, pixy As Integer
                For Count13 = 1 To NumPlot
                    TChart1.Draw()
                    AnnotationToolsModified(Count13).PositionUnits = PositionUnits.Pixels
                    AnnotationToolsModified(Count13).EndEdit()
                    TotY = PlotY(Count13)
                    TotX = PlotX(Count13)
                    ConvXtoPix2(TotX, TotY, pixx)
                    AnnotationToolsModified(Count13).Left = pixx
                    ConvYtoPix2(TotX, TotY, pixy)
                    AnnotationToolsModified(Count13).Top = CInt(pixy - AnnotationToolsModified(Count13).Bounds.Height / 2)
                Next Count13
                For Count13 = 1 To CallOutIndex

                    TChart1.Draw()
                    SymbTools(Count13).PositionUnits = PositionUnits.Pixels
                    TotX = LabelPlotX(Count13)
                    TotY = LabelPlotY(Count13)
                    ConvXtoPix2(TotX, TotY, pixx)
                    SymbTools(Count13).Left = pixx
                    ConvYtoPix2(TotX, TotY, pixy)
                    SymbTools(Count13).Top = pixy

                Next Count13
            End If
        End If

        ' Redraws the title after the chart has been moved and resized.
        If RealTimeFlag = True Then
            PlotTitle()
        End If
out2:
    End Sub
    Private Sub ChartEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()
    End Sub
    Sub InitVariables()
        Dim Count6 As Integer
        ' On an error, control goes to sub21, which only resets the cursor, so all later setup
        ' steps are skipped.
        On Error GoTo sub21
        ' Creates an inactive placeholder so the array exists before any annotation is added.
        ReDim AnnotationToolsModified(0)
        AnnotationToolsModified(0) = New RectangleTool((TChart1.Chart))

        AnnotationToolsModified(0).Active = False

        ReDim SymbTools1(1)
        SymbTools1(1) = New RectangleTool(TChart1.Chart)

        SymbTools1(1).Active = False

        ' Creates 31 slots; slot 0 stays empty and slots 1 to 30 get inactive tools bound to the
        ' chart.
        ReDim SymbTools(30)

        For Count6 = 1 To 30
            SymbTools(Count6) = New RectangleTool(TChart1.Chart)
            SymbTools(Count6).Active = False

        Next Count6

        ' InitXY switches off LabelBox1 1 to 20.
        ReDim LabelBox1(20)
        For Count6 = 1 To 20
            LabelBox1(Count6) = New RectangleTool(TChart1.Chart)
            LabelBox1(Count6).Active = False
        Next Count6

        ReDim LegendTools(3)
        ReDim Legend_text(4)
        For Count6 = 1 To 3
            LegendTools(Count6) = New Annotation(TChart1.Chart)
            LegendTools(Count6).Active = False

        Next Count6

        ' The arrow and callout flags start False; InitAnnotCallout is run between them, before
        ' CalloutOkay is cleared.
        AnnotTool = New Annotation(TChart1.Chart)
        AnnotTool.Active = False
        ArrowOkay = False
        InitAnnotCallout()
        CalloutOkay = False
        ' With labels on, the series marks show their point labels in black 6-point Arial with
        ' black arrows; Transparent is set True and then False, which leaves the marks opaque.
        If NoLabels = False Then
            PolarBar1.Marks.AutoSize = True
            PolarBar1.Marks.Font.Name = "Arial"
            PolarBar1.Marks.Font.Color = System.Drawing.Color.Black
            PolarBar1.Marks.Font.Size = 6
            PolarBar1.Marks.Visible = True
            PolarBar1.Marks.AutoSize = True
            PolarBar1.Marks.Style = MarksStyles.Label
            PolarBar1.Marks.Style = MarksStyles.Label
            PolarBar1.Marks.Transparent = True
            PolarBar1.Marks.Transparent = False

            PolarBar1.Marks.Arrow.Visible = True


            PolarBar1.Marks.Arrow.Color = System.Drawing.Color.Black
            PolarBar1.Marks.Arrow.Transparency = 0
        Else
            PolarBar1.Marks.Visible = False
        End If

        ' Turns off the spare line-drawing tools so only DrawLine1 stays available for selection.
        DrawLine2.Active = False
        DrawLine3.Active = False
        DrawLine4.Active = False
        DrawLine5.Active = False
        DrawLine6.Active = False

        ' Disables mouse zoom so clicks and drags on the chart are left to the drawing and
        ' selection tools.
        TChart1.Zoom.Direction = ZoomDirections.None
        ArrayCount = ArrayCount2
        DisplayLabels = CBool(DisplayLabels1)
        Fieldlines = CBool(Fieldlines1)
        ' FromOle turns the stored OLE colour integer into a .NET Color; the other colour fields
        ' below are loaded the same way.
        DefaultColor = System.Drawing.ColorTranslator.FromOle(CInt(Module1.DefaultColor))

        ' Forces Tickmarks1 to 0, so Tickmarks is always False after setup.
        Tickmarks1 = 0
        Tickmarks = CBool(Tickmarks1)
        AutoScalePlot = AutoPlotScale
        ' Both sides take the client height left under the strips; for example, 600 minus 25 and
        ' 24 gives a 551 by 551 chart.
        PolarHt = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
        PolarWdth = Me.ClientSize.Height - Me.ToolStrip1.Height - Me.MenuStrip1.Height
        ' ResizePlots1 keeps the chart at this size until Options > Chart Size... changes it.
        Xsizeplot = PolarWdth
        Ysizeplot = PolarHt
        ' Both scroll bars start at 50 before any scrolling happens.
        HScrollBar1.Value = 50
        VScrollBar1.Value = 50
        PolarView = False

        FontColor = System.Drawing.ColorTranslator.FromOle(CInt(FontColor1))

        SymbolColor = System.Drawing.Color.Black

        Legendcleared = False
        ' InitXY sizes and fills the points from these.
        XScreenSampleSize1 = SymbSize1
        OutlineData2 = SymbolSolid
        DrawLines = LinePlot
        TitleNum = 1
        ' The title and its font go to the fields PlotTitle draws from.
        ᢕ = Title11

        AxesTitleFont = New Font("Minsymbol", 12, FontStyle.Regular, GraphicsUnit.Pixel)
        SymbCntr = CLng(Num)
        TotalYTick = MaxYT1
        TotalXTick = MinYT1
        ' Combines the style flags with Or; for example, bold and italic both set give Bold Or
        ' Italic, and no flags leave Regular.
        Dim FontStyleTick As FontStyle = FontStyle.Regular
        If AxesTFontBold1 = True Then
            FontStyleTick = FontStyleTick Or FontStyle.Bold
        End If
        If AxesTFontItalic1 = True Then
            FontStyleTick = FontStyleTick Or FontStyle.Italic
        End If
        If AxesTFontUnderline1 = True Then
            FontStyleTick = FontStyleTick Or FontStyle.Underline
        End If
        If AxesTFontStrikeOut1 = True Then
            FontStyleTick = FontStyleTick Or FontStyle.Strikeout
        End If

        ' Font sizes here are in pixels, not points, because GraphicsUnit.Pixel is passed.
        AxesTFont = New Font(AxesTFont1, AxesTFontSize1, FontStyleTick, GraphicsUnit.Pixel)

        AxesTFontColor = System.Drawing.ColorTranslator.FromOle(CInt(AxesTFontColor1))

        Dim FontStyleAxes As FontStyle = FontStyle.Regular

        If AxesFontBold1 = True Then
            FontStyleAxes = FontStyleAxes Or FontStyle.Bold
        End If
        If AxesFontItalic1 = True Then
            FontStyleAxes = FontStyleAxes Or FontStyle.Italic
        End If
        If AxesFontUnderline1 = True Then
            FontStyleAxes = FontStyleAxes Or FontStyle.Underline
        End If
        If AxesFontStrikeOut1 = True Then
            FontStyleAxes = FontStyleAxes Or FontStyle.Strikeout
        End If

        AxesFont = New Font(AxesFont1, AxesFontSize1, FontStyleAxes, GraphicsUnit.Pixel)

        AxesFontColor = System.Drawing.ColorTranslator.FromOle(CInt(AxesFontColor1))

        ' Stores the title font name, size, bold and italic settings in the fields the title is
        ' later drawn from.
        agd = TitleFont1
        agf = TitleFontSize1
        age = TitleFontBold1
        agg = TitleFontItalic1
        ᢰ = TitleFontUnderline1
        ᢱ = TitleFontStrikeOut1
        ' This combined style is applied to SymbolFont below, not to a title Font object.
        Dim FontStyleTitle As FontStyle = FontStyle.Regular
        If TitleFontBold1 = True Then
            FontStyleTitle = FontStyleTitle Or FontStyle.Bold
        End If
        If TitleFontItalic1 = True Then
            FontStyleTitle = FontStyleTitle Or FontStyle.Italic
        End If
        If TitleFontUnderline1 = True Then
            FontStyleTitle = FontStyleTitle Or FontStyle.Underline
        End If
        If TitleFontStrikeOut1 = True Then
            FontStyleTitle = FontStyleTitle Or FontStyle.Strikeout
        End If
        agh = System.Drawing.ColorTranslator.FromOle(CInt(TitleFontColor1))

        SymbolFont = New Font("Symbol", 8, FontStyleTitle, GraphicsUnit.Pixel)
        Dim FontStyleNewSym As FontStyle = FontStyle.Regular
        NewSymbolFont = New Font("Arial", 12, FontStyleNewSym, GraphicsUnit.Pixel)
        ' An OLE value of 0 makes the new-symbol colour black.
        NewSymbolColor = System.Drawing.ColorTranslator.FromOle(0)

        DataFont = New Font("Small Fonts", 6, FontStyleNewSym, GraphicsUnit.Pixel)
        TitleFont = "Arial"
        TFontSize = 10
        TFontBold = False
        TFontItalic = False

        Legend_text(1) = ""
        Legend_text(2) = ""
        Legend_text(3) = ""
        Legend_text(4) = ""
        UndoDrawToolStripMenuItem.Enabled = False

        ' Sets the default pattern symbol settings, with size 12, type 108 and the WingDings font,
        ' and stores the selected symbol as the string "33".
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

        AliasCount = 0
        SymToggle = False
        NumSym = 1
        ' The label counter starts at -1 when marks are shown and at 0 when labels are off.
        If NoLabels = False Then
            CountLabels = -1
        Else
            CountLabels = 0
        End If

        ' BordSize1 is fixed at 2 here, so after all five items are cleared only
        ' ToolStripMenuItem6 ends up checked; the chain below maps sizes 1 to 5 onto items 5 to 9.
        BordSize1 = 2
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        If BordSize1 = 1 Then
            ToolStripMenuItem5.Checked = True
        End If
        If BordSize1 = 2 Then
            ToolStripMenuItem6.Checked = True
        End If
        If BordSize1 = 3 Then
            ToolStripMenuItem7.Checked = True
        End If
        If BordSize1 = 4 Then
            ToolStripMenuItem8.Checked = True
        End If
        If BordSize1 = 5 Then
            ToolStripMenuItem9.Checked = True
        End If

        ' Keeps the normal path from falling into the sub21 handler.
        Exit Sub
sub21:
        Cursor.Current = Cursors.Default
    End Sub

    Sub GetPlotType()
        ' This sub only executes during the first running of a digital data file
        'after the defaults are specified.

        On Error GoTo sub51
        ' Fills the points before PlotPolarBar draws the series, and ResizePlots1 sizes the chart
        ' last; an error at any step skips the steps after it.
        InitXY()
        PlotPolarBar()
        ResizePlots1()
sub51:
    End Sub
End Class
