' Turns loaded data into plotting arrays and handles the graph's menu commands. GetGraphCoords
' copies each row's columns, colour, symbol and labels into 1-based arrays, then shifts each row
' down one slot. For ternary or diamond graphs it converts the coordinates, and for log and bubble
' graphs it can filter by range before calling GetPlotValues. DisplayGrid and GetNumSymbols2 then
' read indexes 0 to NData-1. Most menu handlers show a dialog, store the choice in shared fields
' and redraw through InitBubble1 then GetGraphType. The border-size items use GetPlotType instead,
' and the dialog handlers share the CancelSelect flag.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class BubbleGraph1
	Inherits System.Windows.Forms.Form
    Public Sub GetGraphCoords()

        ' Any runtime error jumps to L2, which only restores the cursor, so a failure partway
        ' leaves the arrays half filled and skips GetPlotValues.
        On Error GoTo L2
        NData = Num

        ' XVal is grown to NData while keeping its contents; it is read per row below as XVal(i).
        ReDim Preserve XVal(NData)
        Dim j As Short
        ' MinSum totals the Min3 column over every row, and YMin1/YMax1 become the smallest and
        ' largest Min2, before any range filtering.
        MinSum = 0
        Dim i As Long
        For i = 1 To NData
            MinSum = MinSum + Min3(i)
            ' The first value starts both extremes; each later one is compared with them.
            If i = 1 Or Min2(i) < YMin1 Then
                YMin1 = Min2(i)
            End If
            If i = 1 Or Min2(i) > YMax1 Then
                YMax1 = Min2(i)
            End If
        Next i
        ' Each array is grown to i with Preserve, so slot i-1, written on the previous pass,
        ' survives into this one.
        For i = 1 To NData
            ReDim Preserve XVal1(i)
            ReDim Preserve xV1(i)
            ReDim Preserve ZVal1(i)
            ReDim Preserve ZVal2(i)
            ReDim Preserve ZVal3(i)
            ReDim Preserve RGBVal1(i)
            ReDim Preserve SymbStyle(i)
            ReDim Preserve Sample1(i)
            ReDim Preserve Name1(i)
            ReDim Preserve SymbStyle1(i)
            ReDim Preserve yVal3(i)
            xV1(i) = Min1(i)
            ZVal1(i) = Min2(i)
            ZVal2(i) = Min3(i)
            ZVal3(i) = Min4(i)
            yVal3(i) = SymbSize1
            XVal1(i) = XVal(i)
            ' ConvertColors(i) fills ColValue, which is then read by index as an OLE colour value
            ' for this row.
            ConvertColors(i)
            DvalueC = ColValue
            ' When SampleCol is 0, the column-0 cell is blanked, so the sample label read next is
            ' empty.
            If SampleCol = 0 Then
                DataB(0, i) = ""
            End If
            Sample1(i) = DataB(SampleCol, i)
            If Symbol(i) < 1 Or Symbol(i) > 14 Then Symbol(i) = 5  'resets non-standard symbols
            SymbStyle1(i) = Symbol(i)
            Name1(i) = DataB(NameCol, i)
            SymbStyle(i) = Symbol(i)
            RGBVal1(i) = ColorTranslator.FromOle(DvalueC(i))
            ' Copying slot i down to i-1 makes the arrays 0-based: data row 1 ends up at index 0
            ' and row NData at index NData-1, with slot NData holding a duplicate of the last row.
            SymbStyle1(i - 1) = SymbStyle1(i)
            xV1(i - 1) = xV1(i)
            ZVal1(i - 1) = ZVal1(i)
            ZVal2(i - 1) = ZVal2(i)
            RGBVal1(i - 1) = RGBVal1(i)
            Sample1(i - 1) = Sample1(i)
            XVal1(i - 1) = XVal1(i)
            Name1(i - 1) = Name1(i)
            ' A ternary or diamond diagram (ConvertXYZ made Top, Left, Right, Bottom percentages): the
            ' height is Top, or minus Bottom in the diamond's lower half, and GetXCoord puts the point
            ' at Right plus half of it; all symbols the same size.
            If TernaryShape(GraphType) <> "" Then
                Dim Height1 As Single = If(Min1(i) <> 0, Min1(i), -Min4(i)), Xcoord As Single
                GetXCoord(Xcoord, Min3(i), Height1)
                xV1(i - 1) = Xcoord : ZVal1(i - 1) = Height1 : ZVal2(i - 1) = 1.5
            End If
            ' The range filters read slot i, which still holds row i. Rows inside the X and Y
            ' ranges are packed from index 0 in their original order, with j counting them. For
            ' example, if rows 1 and 3 are in range but row 2 is not, row 1 goes to index 0, row 3
            ' to index 1, and NData ends as 2.
            Select Case GraphType
                Case "LogLinear"
                    ' With CancelRange set, no filtering is done and NData stays the full row
                    ' count.
                    If CancelRange = True Then Exit Select
                    Xmax1 = XRangeMax
                    Xmin1 = XRangeMin
                    ' LogLinear replaces the X extremes with the chosen range but keeps
                    ' YMin1/YMax1 from the data.
                    If xV1(i) >= Xmin1 And xV1(i) <= Xmax1 And ZVal1(i) >= YRangeMin And ZVal1(i) <= YRangeMax Then
                        xV1(j) = xV1(i)
                        ZVal1(j) = ZVal1(i)
                        Sample1(j) = Sample1(i)
                        SymbStyle1(j) = SymbStyle1(i)
                        RGBVal1(j) = ColorTranslator.FromOle((DvalueC(i)))
                        Name1(j) = Name1(i)
                        j = j + 1
                    End If
                    ' Setting NData inside the loop does not shorten it, because Visual Basic
                    ' evaluates the For bound only once, at the start.
                    NData = j

                Case "LogLog"
                    If CancelRange = True Then Exit Select
                    ' LogLog replaces the Y extremes computed above with the chosen range.
                    YMax1 = YRangeMax
                    YMin1 = YRangeMin
                    If xV1(i) >= XRangeMin And xV1(i) <= XRangeMax And ZVal1(i) >= YRangeMin And ZVal1(i) <= YRangeMax Then
                        xV1(j) = xV1(i)
                        ZVal1(j) = ZVal1(i)
                        Sample1(j) = Sample1(i)
                        SymbStyle1(j) = SymbStyle1(i)
                        RGBVal1(j) = ColorTranslator.FromOle((DvalueC(i)))
                        Name1(j) = Name1(i)
                        j = j + 1
                    End If
                    NData = j
                ' Bubble sets both axis ranges and is the only case that also packs ZVal2, the
                ' bubble-size column.
                Case "Bubble"
                    If CancelRange = True Then Exit Select
                    YMax1 = YRangeMax
                    YMin1 = YRangeMin
                    Xmax1 = XRangeMax
                    Xmin1 = XRangeMin
                    If xV1(i) >= Xmin1 And xV1(i) <= Xmax1 And ZVal1(i) >= YMin1 And ZVal1(i) <= YMax1 Then
                        xV1(j) = xV1(i)
                        ZVal1(j) = ZVal1(i)
                        ZVal2(j) = ZVal2(i)
                        Sample1(j) = Sample1(i)
                        SymbStyle1(j) = SymbStyle1(i)
                        RGBVal1(j) = ColorTranslator.FromOle((DvalueC(i)))
                        Name1(j) = Name1(i)
                        j = j + 1
                    End If
                    NData = j
            End Select
        Next i
        ' NumPoints takes the final count, which is the filtered count when a range was applied.
        NumPoints = NData
        GetPlotValues()
        Exit Sub
L2:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' A cancelled dialog sets CancelSelect, which is cleared so the next dialog starts unset.
    ''' </summary>
    Public Sub Color1()
        On Error GoTo L0
        ' CancelSelect is set to -1, which is the value of True in Visual Basic, so the test on
        ' the next line matches it.
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If
        FontColor = ColorDialog1.Color
        Exit Sub
L0:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Arms rectangle drawing: UnDoStatus runs first, then 3D view is turned off and DrawLine1 is
    ''' enabled in rectangle mode with the diagram colour Color2 at width 1.
    ''' </summary>
    Public Sub BoxDraw1()
        UnDoStatus()
        DrawOn = True
        DrawBoxEnabled = True : PickObjColor1 = Color2 : PickObjSize1 = 1
        TChart1.Aspect.View3D = False
        DrawLine1.Active = True
        DrawLine1.Pen.Color = Color2
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub

    ''' <summary>
    ''' Row 0 is the header, so data row w goes to grid row w+1. Column 0 holds the 1-based number,
    ''' and columns 1 to 3 hold the sample, x and y.
    ''' </summary>
    Public Sub DisplayGrid()
        Grid1.Rows = NData + 1
        Grid1.Cols = 6
        Dim SL3 As String
        Dim SL11 As String
        Dim w As Long
        For w = 0 To NData - 1
            ' At most 2000 rows are filled; with NData of 2500, grid rows 2001 to 2500 exist but
            ' stay empty.
            If w > 1999 Then Exit For
            Grid1.Cell(w + 1, 0).Text = w + 1
            ' The format gives two to five decimals: 3.1 becomes "3.10" and 0.123456 becomes
            ' "0.12346".
            SL3 = Format(xV1(w), "#0.00###")
            SL11 = Format(ZVal1(w), "#0.00###")
            Grid1.Cell(w + 1, 1).Text = Sample1(w)
            Grid1.Cell(w + 1, 2).Text = SL3
            Grid1.Cell(w + 1, 3).Text = SL11
        Next w
        If NData >= 1 Then Grid1.Cell(1, 1).SetFocus()
        ' View is False when there is data to show and True when the grid is empty.
        If NData >= 1 Then View = False Else View = True
    End Sub

    ''' <summary>
    ''' Records the chosen font and colour for the next text placement. A cancelled dialog changes
    ''' nothing, and errors go to an empty handler.
    ''' </summary>
    Public Sub InsertText1()
        On Error GoTo L0
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If
        UnDoStatus()
        TextInBox = True
        DrawTextEnabled = True
        TextPickObjFontName = FontDialog1.Font.Name
        TextPickObjFontSize = FontDialog1.Font.Size
        TextPickObjFontBold = FontDialog1.Font.Bold
        TextPickObjFontItalic = FontDialog1.Font.Italic
        TextPickObjFontUnderline = FontDialog1.Font.Underline
        TextPickObjColor = FontDialog1.Color
        Exit Sub
L0:
    End Sub

    Private Sub UndoDrawToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoDrawToolStripMenuItem.Click
        UnDoDraw()
    End Sub
    Private Sub AxesFontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AxesFontToolStripMenuItem.Click
        ' The colour box is hidden for this dialog, and the axis title colour is taken from the
        ' diagram colour Color2 instead.
        On Error GoTo L0
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If
        Label31.Active = False
        TxtColor1 = Color2
        AxesTFont1 = FontDialog1.Font.Name()
        AxesTFontSize1 = FontDialog1.Font.Size()
        AxesTFontItalic1 = FontDialog1.Font.Italic()
        AxesTFontBold1 = FontDialog1.Font.Bold()
        AxesTFontUnderline1 = FontDialog1.Font.Underline()
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout()
        AxesTFontColor1 = ColorTranslator.ToOle(TxtColor1)
        ' InitBubble1 followed by GetGraphType rebuilds the chart, so the stored font fields take
        ' effect.
        InitBubble1()
        GetGraphType()
        Exit Sub
L0:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AxesLabelFontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        On Error GoTo L0
        ' Label fonts are applied directly to the bottom, right and left axes, and then the chart
        ' is rebuilt so the settings persist. The label colour follows Color2, not the dialog.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If
        Label31.Active = False
        TxtColor = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name()
        AxesFontSize1 = FontDialog1.Font.Size()
        AxesFontBold1 = FontDialog1.Font.Bold()
        AxesFontItalic1 = FontDialog1.Font.Italic()
        AxesFontUnderline1 = FontDialog1.Font.Underline()
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout()
        AxesFontColor1 = ColorTranslator.ToOle(Color2)
        Bubble1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Bubble1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Bubble1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Bubble1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Bubble1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Bubble1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Bubble1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Bubble1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Bubble1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Bubble1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Bubble1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bubble1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bubble1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Bubble1.Chart.Axes.Bottom.Labels.Font.Color = Color2
        Bubble1.Chart.Axes.Right.Labels.Font.Color = Color2
        Bubble1.Chart.Axes.Left.Labels.Font.Color = Color2
        InitBubble1()
        GetGraphType()
        Exit Sub
L0:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub DiagramColorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo L0
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If
        ' The colour is kept both as an OLE integer and as a Color; Color2 is what the drawing and
        ' axis handlers read.
        DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)
        Color2 = ColorDialog1.Color
        InitBubble1()
        GetGraphType()
        Exit Sub
L0:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub DrawColorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DrawColorToolStripMenuItem.Click
        Call Color1()
    End Sub
    Private Sub SetTitleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo L0
        ' The title is edited through Title11, and the SetTitle dialog signals a cancel through
        ' CancelSelect.
        Title11 = Title1
        SetTitle.ShowDialog()
        If CancelSelect = True Then
            CancelSelect = False
            Exit Sub
        End If
        ' A cancelled font dialog keeps the title font; the new title text is still applied.
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            ' The suffixed fields keep the colour as an OLE integer, while the unsuffixed ones are
            ' what PlotTitle reads.
            TitleFont1 = FontDialog1.Font.Name()
            TitleFontSize1 = FontDialog1.Font.Size()
            TitleFontBold1 = FontDialog1.Font.Bold()
            TitleFontItalic1 = FontDialog1.Font.Italic()
            TitleFontUnderline1 = FontDialog1.Font.Underline()
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout()
            TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)
            TitleFont = FontDialog1.Font.Name()
            TitleFontSize = FontDialog1.Font.Size()
            TitleFontBold = FontDialog1.Font.Bold()
            TitleFontItalic = FontDialog1.Font.Italic()
            TitleFontUnderline = FontDialog1.Font.Underline()
            TitleFontStrikeOut = FontDialog1.Font.Strikeout()
            TitleFontColor = FontDialog1.Color
        End If
        Title1 = Title11
        PlotTitle()
        Exit Sub
L0:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Applies the stored title font settings and text to the chart header.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo L0
        TChart1.Header.Font.Name = TitleFont
        TChart1.Header.Font.Size = TitleFontSize
        TChart1.Header.Font.Bold = TitleFontBold
        TChart1.Header.Font.Italic = TitleFontItalic
        TChart1.Header.Font.Underline = TitleFontUnderline
        TChart1.Header.Font.Strikeout = TitleFontStrikeOut
        TChart1.Header.Font.Color = TitleFontColor
        TChart1.Header.Text = Title1
        TChart1.Header.Alignment = StringAlignment.Center
        Exit Sub
L0:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BordersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BordersToolStripMenuItem.Click
        ' The Borders1 dialog leaves its choice in Borderstyle1, which is copied into
        ' PlotBorderStyle before the rebuild.
        Borders1.ShowDialog()
        PlotBorderStyle = Borderstyle1
        InitBubble1()
        GetGraphType()
    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TickMarksToolStripMenuItem.Click
        Label31.Active = False
        ' The check mark and TickIn1 are flipped together, so the menu always reflects whether
        ' ticks point inward.
        If TickMarksToolStripMenuItem.Checked Then
            TickMarksToolStripMenuItem.Checked = False
            TickIn1 = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            TickIn1 = True
        End If
        InitBubble1()
        GetGraphType()

    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BorderSizeToolStripMenuItem.Click
    End Sub

    Private Sub ShowGridToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowGridToolStripMenuItem.Click
        ' Toggles the check mark and BubbleGrid together, then rebuilds the chart with or without
        ' the grid.
        If ShowGridToolStripMenuItem.Checked Then
            ShowGridToolStripMenuItem.Checked = False
            BubbleGrid = False
        Else
            BubbleGrid = True
            ShowGridToolStripMenuItem.Checked = True
        End If
        InitBubble1()
        GetGraphType()
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        ' Items 5 to 9 act as one radio group for border width, and this item selects width 4.
        ' Redrawing goes through GetPlotType rather than the InitBubble1 and GetGraphType pair.
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Page setup starts from the print document's current defaults, and the new settings are
        ' kept only when the dialog returns OK.
        With PageSetupDialog1
            .Document = Me.PrintDocument1
            .PageSettings = Me.PrintDocument1.DefaultPageSettings
            If PageSetupDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        End With
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        GetPlotType()
    End Sub
    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click
        ' The SymbolDesc dialog leaves its choices in SymbolSolid and SymbSize1, which are copied
        ' into the fields the rebuild reads.
        SymbolDesc.ShowDialog()
        SymbSolid1 = SymbolSolid
        SymbSize2 = SymbSize1
        InitBubble1()
        GetGraphType()
    End Sub

    Private Sub SampleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SampleToolStripMenuItem.Click
        ' Sample, Rockname and Standard form a three-way choice of legend labels. Sample and
        ' Rockname rebuild the legend list, while Standard reopens the symbol dialog.
        SampleToolStripMenuItem.Checked = True
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = False
        GetNumSymbols2()
        DisplaySymbols()
    End Sub
    Private Sub StandardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandardToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = False
        StandardToolStripMenuItem.Checked = True
        SymbolDesc.ShowDialog()
        SymbSolid1 = SymbolSolid
        SymbSize2 = SymbSize1
        InitBubble1()
        GetGraphType()
    End Sub
    Private Sub RocknameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RocknameToolStripMenuItem.Click
        SampleToolStripMenuItem.Checked = False
        RocknameToolStripMenuItem.Checked = True
        StandardToolStripMenuItem.Checked = False
        GetNumSymbols2()
        DisplaySymbols()
    End Sub

    ''' <summary>
    ''' Builds 1-based legend arrays from the 0-based plot arrays: index k becomes entry k+1, so
    ''' NData of 3 gives entries 1 to 3. The label comes from Sample1 or Name1 depending on the
    ''' checked menu item, and NSymbSize stays 0 when neither is checked.
    ''' </summary>
    Public Sub GetNumSymbols2()
        On Error GoTo L0
        NSymbSize = 0
        Dim k, M As Short
        If SampleToolStripMenuItem.Checked = True Then
            NSymbSize = 0
            M = NData - 1
            For k = 0 To M
                NSymbSize = NSymbSize + 1
                ' The legend arrays grow by one entry per row, keeping the earlier entries.
                ReDim Preserve NSymbSize1(NSymbSize), NSymbStyle1(NSymbSize), NSymbStyle2(NSymbSize), NSymbColor(NSymbSize)
                NSymbStyle1(NSymbSize) = SymbStyle1(k)
                ' NSymbSize1 is filled from SymbStyle1, the same source as NSymbStyle1.
                NSymbSize1(NSymbSize) = SymbStyle1(k)
                NSymbStyle2(NSymbSize) = Sample1(k)
                NSymbColor(NSymbSize) = RGBVal1(k)
            Next k
            Exit Sub
        End If
        If RocknameToolStripMenuItem.Checked = True Then
            NSymbSize = 0
            M = NData - 1
            For k = 0 To M
                NSymbSize = NSymbSize + 1
                ReDim Preserve NSymbSize1(NSymbSize), NSymbStyle1(NSymbSize), NSymbStyle2(NSymbSize), NSymbColor(NSymbSize)
                NSymbStyle1(NSymbSize) = SymbStyle1(k)
                NSymbSize1(NSymbSize) = SymbStyle1(k)
                NSymbStyle2(NSymbSize) = Name1(k)
                NSymbColor(NSymbSize) = RGBVal1(k)
            Next k
            Exit Sub
        End If
        Exit Sub
L0:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ShowTextLabelsToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub
End Class
