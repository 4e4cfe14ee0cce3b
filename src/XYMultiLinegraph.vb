' Builds and drives a chart window that plots up to three X/Y line series on TChart1. GenMultiLine
' reads the active sheet and opens a new window. GetGraphCoords copies three column pairs of DataB
' into arrays and, for some graph types, keeps only the series-1 points inside the plot limits.
' PrepareGraph or PrepareSeriesParameters then hand those arrays on to the plotting routines and
' set ReversePlot, which the legend menu reads. Menu handlers store font, colour, border and grid
' choices in shared variables and then call InitLine1 and GetGraphType; each dialog signals a
' cancel by setting CancelSelect to -1, and the handler resets it to 0.
Imports Steema
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Imports System.Drawing.Color
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

#Region "Plot data and settings"
    'Points of the three series (GetGraphCoords), filled from 0 to iNumRecs - 1
    Private iNumRecs As Long
    ''' <summary>
    ''' Coordinates are stored from index 0 (record r goes to r - 1). After filtering, only X1Data
    ''' and Y1Data are packed to the front; the series 2 and 3 arrays keep one slot per record.
    ''' </summary>
    Private X1Data() As Double, Y1Data() As Double, X2Data() As Double, Y2Data() As Double, X3Data() As Double, Y3Data() As Double
    ''' <summary>
    ''' PointColor, XPoints and the symbol arrays are first written at the record number and then
    ''' copied down one slot, so index 0 holds record 1 like the coordinate arrays.
    ''' </summary>
    Private PointColor() As System.Drawing.Color, PointSymbol() As Single, SymbolSize() As Single, XPoints() As Single
    Private SampleID() As String, PointName() As String
    Private DiagramMinX As Single, DiagramMaxX As Single, DiagramMinY As Single, DiagramMaxY As Single
    ''' <summary>
    ''' Copied from PlotAutoScale by GetGraphCoords. When True, the log graph types skip range
    ''' filtering.
    ''' </summary>
    Private NoLog As Boolean
    'Series handed to PlotMultiLIne (PrepareSeriesParameters, CalculateXrange, SetAxesForXYGraphs)
    Private indx As Long
    Private xpt() As Double, ypt() As Double, x2pt() As Double, y2pt() As Double, x3pt() As Double, y3pt() As Double
    Private xmin As Double, xmax As Double, ymin As Double, ymax As Double
    ''' <summary>
    ''' Set by SetAxesForXYGraphs (FormBlack, boa) and PrepareSeriesParameters (reglin, lthck)
    ''' before PlotMultiLIne runs.
    ''' </summary>
    Private FormBlack As Boolean, boa As Boolean, reglin As Boolean, lthck As Single
    Private xrangemin As Single, xrangemax As Single, xcolminval As Single, xcolmaxval As Single
    'The series TChart2 and TChart3 once held are all on TChart1; these keep the axis settings PlotMultiLIne writes for them
    Private TChart2 As New Steema.TeeChart.TChart
    Private TChart3 As New Steema.TeeChart.TChart
    'Title and legend settings
    Private Titlefont As String, TitleSize As Single, TitleBold As Boolean, TitleItalic As Boolean, TitleUnderline As Boolean, TitleStrikeOut As Boolean
    ''' <summary>
    ''' False after PrepareGraph and True after PrepareSeriesParameters. The legend menu uses it to
    ''' choose between a per-point and a per-series legend.
    ''' </summary>
    Private ReversePlot As Boolean
    'Draw tools: modes and the marks TChart1_MouseDown records
    Private InsertText As Boolean, TextInserted As Boolean, DrawBox As Boolean, ShowDrawLine As Boolean, FillRect As Boolean, EllipsePlacement As Boolean
    Private oxx As Integer, oyy As Integer, REPsymbol As Integer
    Private fcol() As System.Drawing.Color, ftype() As String, fsize() As Single, fbold() As Boolean, fitalic() As Boolean, funderline() As Boolean
    Private DrawType() As String, DrawTextLeft() As Single, DrawTextTop() As Single
    Private LineStyle As System.Drawing.Drawing2D.DashStyle, DrawLineStyle() As System.Drawing.Drawing2D.DashStyle
    Private DrawHatchStyle As System.Drawing.Drawing2D.HatchStyle, hatchDrawType() As System.Drawing.Drawing2D.HatchStyle
    Private lineDrawType() As String, lineDrawColor() As System.Drawing.Color, lineDrawLineFill() As Boolean
    Private Linex1() As Single, Liney1() As Single
#End Region

    ''' <summary>
    ''' Reads the records 1..Num of the sheet into the plot arrays in one pass. It grows every array
    ''' as it goes and, for the LogLinear, LogLog and XY Plot types, packs the series-1 points
    ''' inside the plot limits to the front, leaving their count in iNumRecs.
    ''' </summary>
    Public Sub GetGraphCoords()

        On Error GoTo errhandler
        iNumRecs = Num
        Numvar = Num
        ' NoLog is fixed once here, so each record in the loop takes the same filtering path.
        NoLog = PlotAutoScale 'automatic scaling keeps every point: no diagram range to clip to
        ' XVal is grown to index iNumRecs before the loop reads XVal(RecordCounter), so the last
        ' record has a slot.
        ReDim Preserve XVal(iNumRecs)

        ' i is the write position of the next kept point. It is an Int16, so more than 32,767 kept
        ' points overflows and jumps to errhandler.
        Dim i As Int16
        Dim RecordCounter As Long

        i = 0

        ' The For bound is read once on entry, so the resets of iNumRecs inside the loop do not
        ' shorten the pass.
        For RecordCounter = 1 To iNumRecs
            ' Every array is re-dimensioned to RecordCounter on each pass, which gives slots
            ' 0..RecordCounter and keeps the values already written.
            ReDim Preserve XPoints(RecordCounter)
            ReDim Preserve X1Data(RecordCounter)
            ReDim Preserve Y1Data(RecordCounter)
            ReDim Preserve X2Data(RecordCounter)
            ReDim Preserve Y2Data(RecordCounter)
            ReDim Preserve X3Data(RecordCounter)
            ReDim Preserve Y3Data(RecordCounter)
            ReDim Preserve PointColor(RecordCounter)
            ReDim Preserve PointSymbol(RecordCounter)
            ReDim Preserve SampleID(RecordCounter)
            ReDim Preserve PointName(RecordCounter)
            ReDim Preserve ᢙ(RecordCounter)
            ReDim Preserve SymbolSize(RecordCounter)



            ' Val turns the cell text into a number. Text that does not start with a number yields
            ' 0, and such a point is then kept or dropped by its value of 0.
            X1Data(RecordCounter - 1) = Val(DataB(XSeries1Col, RecordCounter))
            Y1Data(RecordCounter - 1) = Val(DataB(YSeries1Col, RecordCounter))
            X2Data(RecordCounter - 1) = Val(DataB(XSeries2Col, RecordCounter))
            Y2Data(RecordCounter - 1) = Val(DataB(YSeries2Col, RecordCounter))
            X3Data(RecordCounter - 1) = Val(DataB(XSeries3Col, RecordCounter))
            Y3Data(RecordCounter - 1) = Val(DataB(YSeries3Col, RecordCounter))
            SymbolSize(RecordCounter) = SymbSize1
            XPoints(RecordCounter) = XVal(RecordCounter)
            ' ConvertColors takes an Integer, so the Long counter passes through J. Whatever J
            ' holds after the call is copied back into RecordCounter.
            Dim J As Integer = RecordCounter
            ConvertColors(J)
            RecordCounter = J
            If SampleCol = 0 Then DataB(0, RecordCounter) = "" 'Allow for no Sample ID names
            SampleID(RecordCounter) = DataB(SampleCol, RecordCounter)
            ' A symbol code outside 1..14 becomes 5. For example, 0 or 20 is stored as 5 in both ᢙ
            ' and PointSymbol.
            If Symbol(RecordCounter) < 1 Or Symbol(RecordCounter) > 14 Then Symbol(RecordCounter) = 5
            ᢙ(RecordCounter) = Symbol(RecordCounter)
            PointName(RecordCounter) = DataB(NameCol, RecordCounter)
            PointSymbol(RecordCounter) = Symbol(RecordCounter)
            PointColor(RecordCounter) = ColorTranslator.FromOle(ᢾ(RecordCounter))
            ᢙ(RecordCounter - 1) = ᢙ(RecordCounter)
            PointColor(RecordCounter - 1) = PointColor(RecordCounter)
            SampleID(RecordCounter - 1) = SampleID(RecordCounter)
            XPoints(RecordCounter - 1) = XPoints(RecordCounter)
            PointName(RecordCounter - 1) = PointName(RecordCounter)

            ' Any graph type not named below takes no filtering, and iNumRecs stays equal to Num.
            Select Case GraphType


                Case "LogLinear"
                    ' Continue For skips the filter and also the iNumRecs reset, so with automatic
                    ' scaling every record is kept.
                    If NoLog = True Then Continue For 'possible -ve values in non-log coordinate

                    DiagramMaxX = PlotMaxX
                    DiagramMinX = PlotMinX


                    ' Packing works in place because i never passes RecordCounter - 1, so only
                    ' slots already read are overwritten. Example: records 1 and 3 inside the
                    ' limits and record 2 outside give slots 0 and 1, i = 2, and iNumRecs = 2.
                    If ((X1Data(RecordCounter - 1) >= DiagramMinX) And (X1Data(RecordCounter - 1) <= DiagramMaxX)) And ((Y1Data(RecordCounter - 1) >= PlotMinY) And (Y1Data(RecordCounter - 1) <= PlotMaxY)) Then
                        X1Data(i) = X1Data(RecordCounter - 1)
                        Y1Data(i) = Y1Data(RecordCounter - 1)
                        SampleID(i) = SampleID(RecordCounter)
                        ᢙ(i) = ᢙ(RecordCounter)
                        PointColor(i) = ColorTranslator.FromOle(ᢾ(RecordCounter))
                        PointName(i) = PointName(RecordCounter)
                        i = i + 1
                    End If

                    ' iNumRecs is reset after every record, so after the loop it equals the number
                    ' of points kept.
                    iNumRecs = i




                Case "LogLog"

                    If NoLog = True Then Continue For 'possible -ve values in non-log coordinate

                    ' DiagramMinY and DiagramMaxY are set here, but the test below compares
                    ' against PlotMinX..PlotMaxY directly.
                    DiagramMaxY = PlotMaxY
                    DiagramMinY = PlotMinY
                    If ((X1Data(RecordCounter - 1) >= PlotMinX) And (X1Data(RecordCounter - 1) <= PlotMaxX)) And ((Y1Data(RecordCounter - 1) >= PlotMinY) And (Y1Data(RecordCounter - 1) <= PlotMaxY)) Then
                        X1Data(i) = X1Data(RecordCounter - 1)
                        Y1Data(i) = Y1Data(RecordCounter - 1)
                        SampleID(i) = SampleID(RecordCounter)
                        ᢙ(i) = ᢙ(RecordCounter)
                        PointColor(i) = ColorTranslator.FromOle(ᢾ(RecordCounter))
                        PointName(i) = PointName(RecordCounter)
                        i = i + 1
                    End If

                    iNumRecs = i

                Case "XY Plot"

                    ' XY Plot filters only with a fixed scale. With automatic scaling, iNumRecs
                    ' keeps the full count.
                    If Not NoLog Then 'no -ve values in either coordinate
                        DiagramMaxY = PlotMaxY
                        DiagramMinY = PlotMinY
                        DiagramMaxX = PlotMaxX
                        DiagramMinX = PlotMinX

                        If ((X1Data(RecordCounter - 1) >= DiagramMinX) And (X1Data(RecordCounter - 1) <= DiagramMaxX)) And ((Y1Data(RecordCounter - 1) >= DiagramMinY) And (Y1Data(RecordCounter - 1) <= DiagramMaxY)) Then
                            X1Data(i) = X1Data(RecordCounter - 1)
                            Y1Data(i) = Y1Data(RecordCounter - 1)
                            SampleID(i) = SampleID(RecordCounter)
                            ᢙ(i) = ᢙ(RecordCounter)
                            PointColor(i) = ColorTranslator.FromOle(ᢾ(RecordCounter))
                            PointName(i) = PointName(RecordCounter)
                            i = i + 1
                        End If

                        iNumRecs = i

                    End If

            End Select

        Next RecordCounter


        Exit Sub

' An error ends the pass early. The arrays keep whatever had been written, and iNumRecs keeps its
' last value.
errhandler:
        Cursor.Current = Cursors.Default
    End Sub

    Public Sub Color1()
        On Error GoTo errhandler

        ' The colour is taken only on OK. A cancel returns with the earlier colour still in place.
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1 'select line colour

        ' A cancelled dialog sets CancelSelect to -1, which is reset to 0 so the next dialog starts
        ' clear.
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        ᤞ = ColorDialog1.Color
        Exit Sub
errhandler:

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Puts the chart into 2-D and arms DrawLine1 to draw rectangles with a 1-pixel pen in
    ''' AxesColor. DrawBox and ShowDrawLine record the mode.
    ''' </summary>
    Public Sub BoxDraw1()
        UnDoStatus()
        DrawBox = True
        ShowDrawLine = True
        TChart1.Aspect.View3D = False

        DrawLine1.Active = True
        DrawLine1.Pen.Color = AxesColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True
    End Sub

    Public Sub InsertText1()
        On Error GoTo errhandler
        ' ShowColor is turned on so the dialog offers a colour, which is kept along with the font
        ' fields.
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        Else
            ' UnDoStatus runs before the text modes are set, and only when the dialog was
            ' confirmed.
            UnDoStatus()
            InsertText = True
            TextInserted = True
            ᤋ = FontDialog1.Font.Name
            ᤘ = FontDialog1.Font.Size
            ᤍ = FontDialog1.Font.Bold
            ᤎ = FontDialog1.Font.Italic
            ᤏ = FontDialog1.Font.Underline
            blw = FontDialog1.Color
        End If


        Exit Sub
errhandler:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub UndoDrawToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        UndoDraw()
    End Sub

    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click

        On Error GoTo errhandler

        ' With ShowColor off, the dialog offers no colour, so the axis title colour comes from
        ' AxesColor.
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        តᙂ.Active = False


        AxesTitleColor = AxesColor

        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' The colour is stored again as an OLE value, next to the font fields kept for the axis
        ' titles.
        AxesTFontColor1 = ColorTranslator.ToOle(AxesTitleColor)

        ' Settings are stored first, and then InitLine1 and GetGraphType are called. Every option
        ' handler in this window ends with the same two calls.
        InitLine1()
        GetGraphType()

        Exit Sub
errhandler:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click

        On Error GoTo errhandler

        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        តᙂ.Active = False

        ' ShowColor is off here too, so AxesLabelColor takes whatever colour the dialog already
        ' holds. The labels themselves are painted in AxesColor below.
        AxesLabelColor = FontDialog1.Color

        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesFontColor1 = ColorTranslator.ToOle(AxesColor)

        ' Only the bottom, right and left axes of Line1's chart receive the label font; the top
        ' axis is not set.
        Line1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Left.Labels.Font.Name = AxesFont1

        Line1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1

        Line1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1

        Line1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1

        Line1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1

        Line1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1

        Line1.Chart.Axes.Bottom.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Right.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Left.Labels.Font.Color = AxesColor

        InitLine1()
        GetGraphType()

        Exit Sub
errhandler:
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click

        On Error GoTo errhandler
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1

        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        ' The choice is kept twice: as an OLE colour in DefaultColor and as a Color in
        ' AxesColor.
        DefaultColor = ColorTranslator.ToOle(ColorDialog1.Color)
        AxesColor = ColorDialog1.Color

        ' Both stored forms are updated before InitLine1 and GetGraphType are called.
        InitLine1()
        GetGraphType()

        Exit Sub
errhandler:
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Color1()
    End Sub

    Private Sub SetTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTitleToolStripMenuItem.Click
        On Error GoTo errhandler

        ' The dialog edits Title11, seeded with the current title. A cancel leaves GraphTitle
        ' unchanged.
        Title11 = GraphTitle

        SetTitle.ShowDialog()
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If


        FontDialog1.ShowColor = True
        ' If the font dialog is cancelled, the title text is still applied but with the font
        ' settings already stored.
        If FontDialog1.ShowDialog() = DialogResult.OK Then 'select title colour and font

            ' Two sets of title settings are filled: the *1 fields are read by the branch below,
            ' and Titlefont..TitleStrikeOut are read by PlotTitle. TitleColor serves both.
            TitleFont1 = FontDialog1.Font.Name
            TitleFontSize1 = FontDialog1.Font.Size
            TitleFontBold1 = FontDialog1.Font.Bold
            TitleFontItalic1 = FontDialog1.Font.Italic
            TitleFontUnderline1 = FontDialog1.Font.Underline
            TitleFontStrikeOut1 = FontDialog1.Font.Strikeout
            TitleFontColor1 = ColorTranslator.ToOle(FontDialog1.Color)


            Titlefont = FontDialog1.Font.Name
            TitleSize = FontDialog1.Font.Size
            TitleBold = FontDialog1.Font.Bold
            TitleItalic = FontDialog1.Font.Italic
            TitleUnderline = FontDialog1.Font.Underline
            TitleStrikeOut = FontDialog1.Font.Strikeout
            TitleColor = FontDialog1.Color
        End If


        GraphTitle = Title11
        ' Graph type names must match these strings exactly. This path does not set alignment;
        ' PlotTitle centres the header.
        If GraphType = "LogLog" Or GraphType = "Y+Nb vs Rb, Pearce et al, 1984" Or GraphType = "Y vs Nb, Pearce et al, 1984" Or GraphType = "Ta+Yb vs Rb, Pearce et al, 1984" Or GraphType = "Yb vs Ta, Pearce et al, 1984" Or GraphType = "Nb/Y-Zr/TiO2-Winchester and Floyd 1977" Then
            TChart1.Chart.Header.Visible = True
            TChart1.Chart.Header.Font.Name = TitleFont1
            TChart1.Chart.Header.Font.Size = TitleFontSize1
            TChart1.Chart.Header.Font.Bold = TitleFontBold1
            TChart1.Chart.Header.Font.Italic = TitleFontItalic1
            TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
            TChart1.Chart.Header.Font.Strikeout = TitleFontStrikeOut1
            TChart1.Chart.Header.Font.Color = TitleColor
            TChart1.Chart.Header.Text = GraphTitle
        Else

            PlotTitle()
        End If

        Exit Sub
errhandler:

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes the form's title fields and GraphTitle into TChart1's header. It is used for graph
    ''' types other than those listed in the title menu.
    ''' </summary>
    Public Sub PlotTitle()
        On Error GoTo errhandler

        TChart1.Chart.Header.Font.Name = Titlefont
        TChart1.Chart.Header.Font.Size = TitleSize
        TChart1.Chart.Header.Font.Bold = TitleBold
        TChart1.Chart.Header.Font.Italic = TitleItalic
        TChart1.Chart.Header.Font.Underline = TitleUnderline
        TChart1.Chart.Header.Font.Strikeout = TitleStrikeOut
        TChart1.Chart.Header.Font.Color = TitleColor
        TChart1.Chart.Header.Text = GraphTitle


        TChart1.Chart.Header.Alignment = StringAlignment.Center


        Exit Sub
errhandler:

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BordersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BordersToolStripMenuItem.Click

        ' No cancel check is made; AxesMode takes Borderstyle1 whatever the dialog returned.
        Borders1.ShowDialog()
        AxesMode = Borderstyle1
        InitLine1()
        GetGraphType()
    End Sub

    Private Sub TickMarksToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TickMarksToolStripMenuItem.Click

        តᙂ.Active = False
        ' Toggles both the menu tick and ShowTickMarks so they stay in step before the chart
        ' settings are rebuilt.
        If TickMarksToolStripMenuItem.Checked = True Then
            TickMarksToolStripMenuItem.Checked = False
            ShowTickMarks = False
        Else
            TickMarksToolStripMenuItem.Checked = True
            ShowTickMarks = True
        End If

        InitLine1()
        GetGraphType()


    End Sub

    Private Sub BorderSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorderSizeToolStripMenuItem.Click

    End Sub

    Private Sub ShowGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGridToolStripMenuItem.Click

        ' The menu check mark and GridVisible are flipped together.
        If ShowGridToolStripMenuItem.Checked = True Then
            ShowGridToolStripMenuItem.Checked = False
            GridVisible = False
        Else
            GridVisible = True
            ShowGridToolStripMenuItem.Checked = True
        End If

        InitLine1()
        GetGraphType()

    End Sub

    ''' <summary>
    ''' The items 5 to 9 act as one choice: exactly one is checked. Item 6 sets BordSize1 to 2, item
    ''' 8 to 4 and item 9 to 5, and each then calls GetPlotType.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = True
        ToolStripMenuItem9.Checked = False
        BordSize1 = 4
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = True
        BordSize1 = 5
        GetPlotType()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With

        ' The chosen page settings are copied back to PrintDocument1 only on OK.
        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click

        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = True
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 2
        GetPlotType()
    End Sub

    Private Sub SymbolDescriprtionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolDescriprtionsToolStripMenuItem.Click

        Dim I As Short

        On Error GoTo errhandler

        SymbolDesc.ShowDialog()
        PointFilled = SymbolSolid
        PointSize = SymbSize1

        ' PointSize / 4 is converted to Short by rounding to the nearest even integer. For
        ' example, 10 gives 2.5 and becomes 2, while 14 gives 3.5 and becomes 4.
        I = PointSize / 4

        Line1.Pointer.HorizSize = I
        Line1.Pointer.VertSize = I
        Line2.Pointer.HorizSize = I
        Line2.Pointer.VertSize = I
        Line3.Pointer.HorizSize = I
        Line3.Pointer.VertSize = I

        ' Only Line1's markers are made visible here; Line2 and Line3 keep their own visibility.
        Line1.Pointer.Visible = True

        If PointFilled = True Then
            Line1.Pointer.Brush.Visible = True
            Line2.Pointer.Brush.Visible = True
            Line3.Pointer.Brush.Visible = True
        Else
            ' Unfilled markers hide the brush and set its foreground to black on all three lines.
            Line1.Pointer.Brush.Visible = False
            Line1.Pointer.Brush.ForegroundColor = Color.Black
            Line2.Pointer.Brush.Visible = False
            Line2.Pointer.Brush.ForegroundColor = Color.Black
            Line3.Pointer.Brush.Visible = False
            Line3.Pointer.Brush.ForegroundColor = Color.Black

        End If

        Exit Sub
errhandler:

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub StandardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardToolStripMenuItem.Click
        Dim One As Boolean = True
        ' Case One holds True, so the two cases toggle the legend: an unchecked item shows it, and
        ' a checked item hides it.
        Select Case StandardToolStripMenuItem.Checked
            Case False
                StandardToolStripMenuItem.Checked = True

                Line1.Chart.Legend.Alignment = LegendAlignments.Right

                ' Values style lists one entry per point after PrepareGraph, and Series style
                ' lists one entry per line after PrepareSeriesParameters.
                If ReversePlot = False Then
                    Line1.Chart.Legend.LegendStyle = LegendStyles.Values
                Else
                    Line1.Chart.Legend.LegendStyle = LegendStyles.Series
                End If
                Line1.Chart.Legend.AutoSize = True

                Line1.Chart.Legend.ResizeChart = True
                Line1.Chart.Legend.Visible = True

                Line1.Chart.Legend.Title.Font.Name = "Arial"
                Line1.Chart.Legend.Title.Font.Size = 12
                Line1.Chart.Legend.Title.Text = "Legend"
                Line1.Chart.Legend.Title.Visible = True
                LegendScrollBar1.DrawStyle = ScrollBarDrawStyle.WhenNeeded
                Line1.Chart.Legend.CustomPosition = False
                Line1.Chart.Legend.TopLeftPos = 1
                TChart1.Refresh()

                ' In series mode, the first three legend items are renamed after a refresh. The
                ' code reads items 0, 1 and 2, so it assumes three items exist.
                If ReversePlot = True Then
                    TChart1.Chart.Legend.Items.Item(0).Text = LegendTitle1
                    TChart1.Chart.Legend.Items.Item(1).Text = LegendTitle2
                    TChart1.Chart.Legend.Items.Item(2).Text = LegendTitle3
                End If
            Case One
                Line1.Chart.Legend.Visible = False
                StandardToolStripMenuItem.Checked = False
        End Select

        TChart1.Refresh()
    End Sub

#Region "Hand-off to the plots"
    ''' <summary>
    ''' Opens a new window on the active sheet, as GenNew opens a sheet: the sheet is read while it is
    ''' still the active child.
    ''' </summary>
    Public Shared Sub GenMultiLine(ByVal PlotType As String)
        ' Any error only resets the cursor, and no window is added.
        On Error GoTo Errhand
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ReadGridMultiLIne()
        ' GraphType is set before the new form is created, so that form's code reads the chosen
        ' type.
        Module1.GraphType = PlotType
        Thisname = MDIForm1.ActiveMdiChild.Text
        ' The counter is raised before the array is grown, so each call appends one window at the
        ' new last index and leaves the earlier windows in their slots.
        Arraycount7 = Arraycount7 + 1
        ReDim Preserve XYMultiPlot(Arraycount7)
        XYMultiPlot(Arraycount7) = New XYMultiLine
        XYMultiPlot(Arraycount7).MdiParent = MDIForm1
        XYMultiPlot(Arraycount7).Show()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Gives PlotXYLine the first series GetGraphCoords left (points, colours, symbol codes in ᢙ)
    ''' and the axis settings InitVariables took from the options (PlotAutoScale, PlotMinX..PlotMaxY).
    ''' </summary>
    Public Sub PrepareGraph()
        ᢖ = iNumRecs
        ᣬ = X1Data
        ᣭ = Y1Data
        ᢑ = PointColor
        ' Arrays are reference types, so these assignments share X1Data, Y1Data and PointColor
        ' rather than copying them. blk is sized to indices 0..ᢖ to match.
        ReDim Preserve blk(ᢖ)
        ᥧ = PlotAutoScale
        ᥳ = PlotMinX
        ᥚ = PlotMaxX
        ᥛ = PlotMinY
        ᥙ = PlotMaxY
        ᝀᙂ = PrintLineWidth
        ᝮᙂ = Line1.Pointer.Visible
        ' One legend text per point (the legend lists the points of a single series)
        ᢟ = SampleID
        ' ReversePlot False makes the legend menu use the per-point style.
        ReversePlot = False
    End Sub

    ''' <summary>
    ''' Gives PlotMultiLIne the three series GetGraphCoords left, one point per record, with the
    ''' titles of the series shown as the legend texts.
    ''' </summary>
    Public Sub PrepareSeriesParameters()
        ' indx is the count left by GetGraphCoords. Only series 1 was packed by filtering, so
        ' series 2 and 3 hold their first indx records.
        indx = iNumRecs
        xpt = X1Data
        ypt = Y1Data
        x2pt = X2Data
        y2pt = Y2Data
        x3pt = X3Data
        y3pt = Y3Data
        ReDim Preserve blk(indx)
        ' The Find box and the data callout pick points of Line1 by ᢖ and restore their colour from ᢑ
        ᢖ = indx
        ᢑ = PointColor
        lthck = PrintLineWidth
        reglin = Line1.Pointer.Visible
        ' One legend text per series shown (the legend lists the series)
        ᢟ = (From s In {Line1, Line2, Line3} Where s.Active Select s.Title).ToArray()
        ReversePlot = True
    End Sub

    ''' <summary>
    ''' The fixed axis range PlotMultiLIne applies when the scale is not automatic: the limits set
    ''' in the options (MinXT1..MaxYT1, copied by InitVariables).
    ''' </summary>
    Public Sub CalculateXrange()
        ' The Single limits widen to Double without change.
        xmin = PlotMinX
        xmax = PlotMaxX
        ymin = PlotMinY
        ymax = PlotMaxY
    End Sub

    ''' <summary>
    ''' Automatic or fixed axes (AutoPlotScale) and the minor tick choice for PlotMultiLIne.
    ''' </summary>
    Public Sub SetAxesForXYGraphs()
        FormBlack = PlotAutoScale
        boa = minorticks
    End Sub

    ''' <summary>
    ''' A click on a point of Line1 (GetMouse set by Line1_ClickPointer) shows its data callout.
    ''' </summary>
    Public Sub ProcessMouseClick(ByVal i As Integer, ByVal x As Integer, ByVal y As Integer)
        If GetMouse = True Then ᝊ(i, x, y)
    End Sub

    ''' <summary>
    ''' Shows the data callout (Options > Data Information Display) for point i of Line1 at pixel x, y.
    ''' </summary>
    Public Sub ᝊ(ByVal i As Integer, ByVal x As Integer, ByVal y As Integer)
        On Error GoTo L0
        ' Nothing is shown when TAnnot is False.
        If TAnnot = False Then Exit Sub
        តᙂ.Text = "Point: " & (i + 1) & vbCrLf & "Value: " & Format(Line1.XValues(i), "##0.000") & " " & Format(Line1.YValues(i), "##0.000") & vbCrLf & "Sample #: " & SampleID(i)
        តᙂ.Left = x
        តᙂ.Top = y
        តᙂ.Callout.XPosition = x
        តᙂ.Callout.YPosition = y
        តᙂ.Callout.Visible = True
        តᙂ.Active = True
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' DeleteAll1 and UndoDraw are public entry points that forward to DeleteAll and UndoDrawLine.
    ''' </summary>
    Public Sub DeleteAll1()
        DeleteAll()
    End Sub

    Public Sub UndoDraw()
        UndoDrawLine()
    End Sub
#End Region

End Class
