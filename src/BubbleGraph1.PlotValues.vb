Imports Steema.TeeChart

Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    ' Fields the other pieces use and no piece declared.

    ' Points read from the sheet by GetGraphCoords (0-based after it, NData of them).
    Dim NData As Long
    Dim xV1() As Double, ZVal1() As Double, ZVal2() As Double, ZVal3() As Double
    Dim XVal1() As Single, yVal3() As Single
    Dim Sample1() As String, Name1() As String
    Dim RGBVal1() As Color, DvalueC() As Long
    Dim SymbStyle() As Single, SymbStyle1() As Single
    Dim MinSum As Double, Xmax1 As Single, YMax1 As Single

    ' Range filter of GetGraphCoords and the axis limits it comes from.
    Dim CancelRange As Boolean
    Dim XRangeMin As Single, XRangeMax As Single, YRangeMin As Single, YRangeMax As Single

    ' Legend lists built by GetNumSymbols2.
    Dim NSymbSize As Integer
    Dim NSymbSize1() As Single, NSymbStyle1() As Single, NSymbStyle2() As String, NSymbColor() As Color

    ' Texts and symbols placed with the mouse (TChart1_MouseDown) and their undo list.
    Dim DrawTextEnabled As Boolean, DrawSymbolEnabled As Boolean, DeleteEnabled As Boolean
    Dim DrawText1Count As Integer, DrawSymbolCount As Integer
    Dim DrawText1() As Steema.TeeChart.Tools.RectangleTool
    Dim UndoString() As String
    Dim TextPickObjColor As Color, TextPickObjFontName As String, TextPickObjFontSize As Single
    Dim TextPickObjFontBold As Boolean, TextPickObjFontItalic As Boolean, TextPickObjFontUnderline As Boolean
    Dim PickObjColor() As Color, PickObjText() As String, PickObjSize() As Single
    Dim PickObjBold() As Boolean, PickObjItalic() As Boolean, PickObjUnderline() As Boolean
    Dim PickObjListIndex() As String
    Dim DrawText1Left() As Integer, DrawText1Top() As Integer
    Dim GuiText1ValueX() As Double, GuiText1ValueY() As Double, GuiText1Checked() As Boolean
    Dim MouseX As Integer, MouseY As Integer

    ' Lines, boxes and ellipses drawn with the mouse (TChart1_MouseDown).
    Dim DrawLineEnabled As Boolean, DrawBoxEnabled As Boolean, DrawEllipseEnabled As Boolean
    Dim DrawFilledBoxEnabled As Boolean, DrawFilledEllipseEnabled As Boolean
    Dim DrawLine1Count As Integer
    Dim PickObjColor1 As Color, PickObjSize1 As Integer
    Dim PickObjStyle1 As System.Drawing.Drawing2D.DashStyle, PickObjHatch1 As System.Drawing.Drawing2D.HatchStyle
    Dim PickObjStyleArray() As System.Drawing.Drawing2D.DashStyle, PickObjHatch() As System.Drawing.Drawing2D.HatchStyle
    Dim LinePickObjListIndex() As String, LinePickObjColor() As Color, GuiLine1Checked() As Boolean
    Dim GuiLine1StartX() As Integer, GuiLine1StartY() As Integer
    Dim GuiLine1ValueX() As Double, GuiLine1ValueY() As Double

    ' Drawing modes, title, fonts and options set by the menu handlers.
    Dim DrawOn As Boolean, TextInBox As Boolean
    Dim Title1 As String
    Dim TitleFontBold As Boolean, TitleFontItalic As Boolean, TitleFontUnderline As Boolean, TitleFontStrikeOut As Boolean
    Dim TxtColor As Color, TxtColor1 As Color
    Dim TickIn1 As Boolean, BubbleGrid As Boolean, SymbSolid1 As Boolean, SymbSize2 As Single
    Dim PlotBorderStyle As Short

    ''' <summary>
    ''' Takes the plot type and the axis limits that the creator (BubbleOpt, LogOpt, TernaryOpt) left
    ''' in Module1: GraphType "Bubble", "LogLog" or "LogLinear", or a ternary or diamond diagram.
    ''' </summary>
    Sub GetPlotOptions()
        GraphType = Module1.GraphType
        PlotDataFiles = GraphType
        If GraphType = "Bubble" Then
            XRangeMin = MinXT1 : XRangeMax = MaxXT1 : YRangeMin = MinYT1 : YRangeMax = MaxYT1
            ' Automatic scaling plots every point; fixed limits keep only the points inside them.
            CancelRange = AutoPlotScale
        ElseIf TernaryShape(GraphType) <> "" Then
            ' Percent, every point plotted: the triangle Left (0, 0), Top (50, 100), Right (100, 0)
            ' (PlotTemplate's segments 1 to 3); the diamond adds the one below to Bottom (50, -100)
            ' (segments 4 and 5), on the same scale.
            XRangeMin = 0 : XRangeMax = 100 : YRangeMin = 0 : YRangeMax = 100 : NumCorners = 3
            If TernaryShape(GraphType) = "Diamond" Then XRangeMin = -50 : XRangeMax = 150 : YRangeMin = -100 : NumCorners = 5
            CornerX = New Single() {0, 0, 50, 100, 100, 50} : CornerY = New Single() {0, 0, 100, 0, 0, -100}
            CornerLogX = New Single() {0, 50, 100, 0, 50, 0} : CornerLogY = New Single() {0, 100, 0, 0, -100, 0}
            CancelRange = True
        Else
            XRangeMin = MinXTLog1 : XRangeMax = MaxXTLog1 : YRangeMin = MinYTLog1 : YRangeMax = MaxYTLog1
            CancelRange = False
        End If
        XYscaleMode = AutoPlotScale And TernaryShape(GraphType) = ""
        XLimLeft = XRangeMin : XLimRight = XRangeMax : YLimBottom = YRangeMin : YLimTop = YRangeMax
        ScaleBubbleSize = GlobNormBubble And TernaryShape(GraphType) = ""
        ' LogPlot: ᢂ is the mode, nw/nx the vertical (Left) and nu/nv the horizontal (Bottom) range.
        ᢂ = PlotDataFiles
        oh = False
        nu = XRangeMin : nv = XRangeMax : nw = YRangeMin : nx = YRangeMax
        ' The chart follows the window until Chart Size or Resize sets a size.
        Automapsize1 = True
        Title1 = Title11
    End Sub

    ''' <summary>
    ''' The outline of a Plot > Ternary/Diamond Plot diagram (TernaryOpt's choices, named as in the
    ''' graph-type table of the Load): "Ternary" for a triangle, "Diamond" for a diamond, "" for any
    ''' other graph type.
    ''' </summary>
    Public Shared Function TernaryShape(ByVal PlotType As String) As String
        If PlotType = "Ternary1" Or PlotType = "ACF" Or PlotType = "AKF" Or PlotType = "AFM" Then Return "Ternary"
        If PlotType = "Diamond" Or PlotType = "QAPF-Plutonic, IUGS" Or PlotType = "QAPF-Volcanic, IUGS" Then Return "Diamond"
        Return ""
    End Function

    ''' <summary>
    ''' Hands the points GetGraphCoords kept (0 to NData-1) to the arrays PlotBubble and LogPlot
    ''' draw from: one bubble per row at (X, Y), sized by Z, in its colour and symbol, with its
    ''' sample as label.
    ''' </summary>
    Sub GetPlotValues()
        Dim i As Long
        NoItems = NData
        ReDim ChangeX(NoItems), Y(NoItems), ChangeZ(NoItems), Col(NoItems), ColorCode1(NoItems)
        ReDim Style(NoItems), B(NoItems), Points1(NoItems)
        MaxValueZ = 0
        For i = 0 To NoItems - 1
            ChangeX(i) = xV1(i)
            Y(i) = ZVal1(i)
            ChangeZ(i) = ZVal2(i)
            If ChangeZ(i) > MaxValueZ Then MaxValueZ = ChangeZ(i)
            Col(i) = RGBVal1(i)
            ColorCode1(i) = RGBVal1(i)
            Style(i) = SymbStyle1(i)
            Points1(i) = Sample1(i)
        Next i
        LastNumber1 = NoItems
        ' LogPlot and the pointer-style handler read the same points under their own names;
        ' ConvertSymbol writes the symbol codes into B, which ᡤ shares.
        ᣀ = ChangeX : ᣳ = Y : ᡰ = Col : ᢃ = NoItems : ᡤ = B
    End Sub

    ''' <summary>
    ''' Edit > Delete All: the same job as the toolbar's Delete All.
    ''' </summary>
    Sub DeleteSeries()
        DeleteAll()
    End Sub

    ''' <summary>
    ''' Shows point Index (picked on the chart or by its number) in the callout at pixel (XPix,
    ''' YPix): its number, X, Y, size and sample.
    ''' </summary>
    Sub ShowCoord3(ByVal Index As Integer, ByVal XPix As Integer, ByVal YPix As Integer)
        On Error GoTo Salto
        If Index < 0 Or Index >= Bubble1.Count Then Exit Sub
        Callout1.Text = "Point: " & (Index + 1) & vbCrLf & "X: " & Format(Bubble1.XValues(Index), ValueFormat1) & vbCrLf &
            "Y: " & Format(Bubble1.YValues(Index), ValueFormat1) & vbCrLf & "Size: " & Format(ChangeZ(Index), ValueFormat1) & vbCrLf &
            "Sample #: " & Points1(Index)
        Callout1.Left = XPix
        Callout1.Top = YPix
        Callout1.Callout.XPosition = XPix
        Callout1.Callout.YPosition = YPix
        Callout1.Callout.Visible = True
        Callout1.Active = True
        Exit Sub
Salto:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A click on a bubble: with Data Information Display on, shows its callout; the X and Y
    ''' boxes of the toolbar show its values either way.
    ''' </summary>
    Sub ShowXYlabel(ByVal Index As Integer, ByVal XPix As Integer, ByVal YPix As Integer)
        On Error GoTo Salto
        XToolStripTextBox1.Text = Format(Bubble1.XValues(Index), ValueFormat1)
        YToolStripTextBox1.Text = Format(Bubble1.YValues(Index), ValueFormat1)
        If Bshowcalouts Then
            TempCall = True
            ShowCoord3(Index, XPix, YPix)
        End If
        Exit Sub
Salto:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens a chart window on the active sheet, as GenNew opens a sheet: PlotType "Bubble"
    ''' (Plot > Bubble Chart, after BubbleOpt), "LogLog" or "LogLinear" (Plot > Log Plot, after
    ''' LogOpt). The sheet must still be the active child, as ReadGrid reads it.
    ''' </summary>
    Public Shared Sub GenBubble(ByVal PlotType As String)
        On Error GoTo Errhand
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ReadGrid()
        Module1.GraphType = PlotType
        Thisname = MDIForm1.ActiveMdiChild.Text
        Arraycount10 = Arraycount10 + 1
        ReDim Preserve BubblePlot(Arraycount10)
        BubblePlot(Arraycount10) = New BubbleGraph1
        BubblePlot(Arraycount10).MdiParent = MDIForm1
        BubblePlot(Arraycount10).Show()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
