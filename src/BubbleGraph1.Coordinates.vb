' Handles the bubble chart's overlays and point selection: it draws dashed reference grids for a
' few named diagram types, maps data values to pixel positions, redoes undone lines and text
' boxes, and highlights or deletes drawn objects. KSerie holds the index of the point currently
' shown in red, and each selection handler restores its colour from ColorCode1 before marking a
' new one. TextRect, XPoint, YPoint and Draw1 run in parallel from index 1 to IUndo, and
' CheckObject1 and the Delete key handler both rely on that. When TChart1_ClickSeries has set
' TempCall, the next TChart1_Click keeps the callout active and clears the flag.
Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the highlighted point; handlers repaint it with ColorCode1(KSerie) before choosing
    ''' another.
    ''' </summary>
    Dim KSerie As Integer
    Dim ColorCode1 As System.Drawing.Color()
    Dim TempGraph As String
    ''' <summary>
    ''' Upper bound on point indexes: the text box accepts 0 to LastNumber1 - 1, while mark labels
    ''' are applied up to LastNumber1.
    ''' </summary>
    Dim LastNumber1 As Long
    Dim Points1 As String()
    ''' <summary>
    ''' Number of text rectangles in use; the loops in CheckObject1 run from 1 to this value, and
    ''' Redo1 raises it by one.
    ''' </summary>
    Dim IUndo As Integer
    ''' <summary>
    ''' Number of visible line items in DrawLine1; Redo1 shows the item at index JUndo - 1 after
    ''' raising it.
    ''' </summary>
    Dim JUndo As Integer
    ''' <summary>
    ''' Per text rectangle, True while it is still drawn; deleting sets it False so CheckObject1
    ''' stops hit-testing it.
    ''' </summary>
    Dim Draw1 As Boolean()
    Dim SelObject1 As Boolean
    Dim ItemObject1 As Boolean
    Dim ItemAnnot As Integer
    ''' <summary>
    ''' XMin1, XRange1, YMin1 and YRange1 define the linear mapping used by ConvXtoPix and
    ''' ConvYtoPix.
    ''' </summary>
    Dim XMin1 As Single
    Dim XRange1 As Single
    Dim YMin1 As Single
    Dim YRange1 As Single
    ''' <summary>
    ''' Log of redone actions, grown by one slot per redo with ReDim Preserve.
    ''' </summary>
    Dim Redo4 As String()
    Dim NRedo As Integer
    ''' <summary>
    ''' Holds "UndoLine" or "UndoText", which decides the kind of object Redo1 restores.
    ''' </summary>
    Dim LastUndo1 As String
    ''' <summary>
    ''' XPoint and YPoint hold, in data units, the corner of each text rectangle that CheckObject1
    ''' hit-tests against.
    ''' </summary>
    Dim XPoint As Single()
    Dim YPoint As Single()
    Dim TempCall As Boolean
    Dim TextRect As Steema.TeeChart.Tools.RectangleTool()
    Dim Callout1 As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Each named TAS case clears DrawLine4 and refills it with dashed grey lines in data
    ''' coordinates. LogLog and LogLinear get no grid here, and any other type switches on the axis
    ''' grids. Any error jumps to Salto, which only resets the cursor.
    ''' </summary>
    Sub ShowGrid1()
        On Error GoTo Salto
        Select Case TempGraph
            Case Is = "TAS-Le Bas, 1986"
                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash
                Dim X, Y, XX, YY As Single
                ' Horizontal lines at Y = 0, 2, ... 20, each from X = 33 to 90, give 11 lines.
                For l = 0 To 20 Step 2
                    X = 33 : Y = l
                    XX = 90 : YY = l
                    Dim LI As New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
                    LI.StartPos = New Steema.TeeChart.Drawing.PointDouble(X, Y)
                    LI.EndPos = New Steema.TeeChart.Drawing.PointDouble(XX, YY)
                    DrawLine4.EnableDraw = False
                Next
                ' Vertical lines at X = 35, 40, ... 90 span Y = 0 to 20, giving 12 lines.
                For m = 35 To 90 Step 5
                    X = m : Y = 0
                    XX = m : YY = 20
                    Dim LI As New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
                    LI.StartPos = New Steema.TeeChart.Drawing.PointDouble(X, Y)
                    LI.EndPos = New Steema.TeeChart.Drawing.PointDouble(XX, YY)
                    DrawLine4.EnableDraw = False
                Next
            ' Same grid as the Le Bas case: 11 horizontal and 12 vertical lines over X 33 to 90
            ' and Y 0 to 20.
            Case Is = "TAS-Middlemost, 1994"
                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash
                Dim X, Y, XX, YY As Single
                For l2 = 0 To 20 Step 2
                    X = 33 : Y = l2
                    XX = 90 : YY = l2
                    Dim LI As New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
                    LI.StartPos = New Steema.TeeChart.Drawing.PointDouble(X, Y)
                    LI.EndPos = New Steema.TeeChart.Drawing.PointDouble(XX, YY)
                    DrawLine4.EnableDraw = False
                Next
                For m2 = 35 To 90 Step 5
                    X = m2 : Y = 0
                    XX = m2 : YY = 20
                    Dim LI As New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
                    LI.StartPos = New Steema.TeeChart.Drawing.PointDouble(X, Y)
                    LI.EndPos = New Steema.TeeChart.Drawing.PointDouble(XX, YY)
                    DrawLine4.EnableDraw = False
                Next
            Case Is = "TAS-Plutonic"
                '- Draws line
                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash
                Dim X3, Y3, XX3, YY3 As Single
                ' A smaller grid: horizontal lines at Y = 2 to 16 step 2 (8 lines) from X = 40 to
                ' 80.
                For l3 = 2 To 16 Step 2
                    X3 = 40 : Y3 = l3
                    XX3 = 80 : YY3 = l3
                    Dim LI As New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
                    LI.StartPos = New Steema.TeeChart.Drawing.PointDouble(X3, Y3)
                    LI.EndPos = New Steema.TeeChart.Drawing.PointDouble(XX3, YY3)
                    DrawLine4.EnableDraw = False
                Next
                ' Vertical lines at X = 45 to 75 step 5 (7 lines) from Y = 0 to 16.
                For m3 = 45 To 75 Step 5
                    X3 = m3 : Y3 = 0
                    XX3 = m3 : YY3 = 16
                    Dim LI As New Steema.TeeChart.Tools.DrawLineItem(DrawLine4)
                    LI.StartPos = New Steema.TeeChart.Drawing.PointDouble(X3, Y3)
                    LI.EndPos = New Steema.TeeChart.Drawing.PointDouble(XX3, YY3)
                    DrawLine4.EnableDraw = False
                Next

            ' An empty case, so log-scaled types leave both DrawLine4 and the axis grids as they
            ' are.
            Case Is = "LogLog", "LogLinear"
            Case Else
                With TChart1.Chart
                    .Axes.Bottom.Grid.DrawEvery = 1
                    .Axes.Right.Grid.Centered = False

                    .Axes.Left.Grid.DrawEvery = 1
                    .Axes.Top.Grid.Centered = False
                End With
                Bubble1.Chart.Axes.Bottom.Grid.DrawingPen.Width = 1
                Bubble1.Chart.Axes.Left.Grid.DrawingPen.Width = 1
                Bubble1.Chart.Axes.Right.Grid.DrawingPen.Width = 1
                Bubble1.Chart.Axes.Top.Grid.DrawingPen.Width = 1
                Bubble1.Chart.Axes.Bottom.Grid.Visible = True
                Bubble1.Chart.Axes.Left.Grid.Visible = True
                Bubble1.Chart.Axes.Top.Grid.Visible = True
                Bubble1.Chart.Axes.Right.Grid.Visible = True

        End Select
        Exit Sub
Salto:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Linear scale: XPix1 = (XUser1 - XMin1) * TChart1.Height / XRange1; with XMin1 = 0, XRange1 =
    ''' 100 and height 400, an input of 25 gives 100. A zero XRange1 yields an infinite or NaN
    ''' Single rather than an exception.
    ''' </summary>
    Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)
        Dim DH As Single
        DH = TChart1.Height
        XPix1 = (XUser1 - XMin1) * (DH / XRange1)
    End Sub

    Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)
        ' Redraws first so the axis scales are current before CalcXPosValue converts the value to
        ' a pixel.
        TChart1.Draw()
        XPix1 = Bubble1.CalcXPosValue(XUser1)
        XPix1 = System.Math.Abs(XPix1)
        Dim TX As Object = 2
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same mapping as ConvXtoPix on the Y limits: (YUser1 - YMin1) * TChart1.Height / YRange1.
    ''' </summary>
    Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)
        Dim DH As Single
        DH = TChart1.Height
        YPix1 = (YUser1 - YMin1) * (DH / YRange1)
    End Sub

    Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)
        ' No redraw here, so the result depends on the axis scales from the most recent draw.
        YPix1 = Bubble1.CalcYPosValue(YUser1)
        YPix1 = System.Math.Abs(YPix1)
        Dim TX As Object = 2
        Exit Sub
    End Sub

    Sub ConvertX(ByRef XCoord1 As Single)
        Dim DH, BordesH As Single
        DH = TChart1.Width
        BordesH = TChart1.Height
        ' Rescales from a 535-unit reference to the chart width and rounds with CInt; 100 on a
        ' 1070-pixel-wide chart becomes 200.
        XCoord1 = XCoord1 / 535 * DH
        XCoord1 = CInt(XCoord1)
    End Sub

    Sub ConvertY(ByRef YCoord1 As Single)
        Dim DH, BordesW, Y1, Y2 As Single
        DH = TChart1.Width
        BordesW = TChart1.Bounds.Height
        Y1 = YCoord1 / 96
        Y2 = BordesW / 96
        ' Scales by Bounds.Height / 535; 107 on a 1070-pixel-high chart becomes 214.
        YCoord1 = (YCoord1 * (BordesW / 535))
        YCoord1 = CInt(YCoord1)
    End Sub

    Private Sub Redo1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
    End Sub

    ''' <summary>
    ''' Restores one object of the kind named by LastUndo1. For lines it raises JUndo, for example
    ''' from 3 to 4, and shows Lines(3). For text it raises IUndo and reactivates that TextRect. The
    ''' menu item is then disabled, so only one redo follows each undo.
    ''' </summary>
    Sub Redo1()
        If LastUndo1 = "UndoLine" Then
            NRedo = NRedo + 1
            JUndo = JUndo + 1
            DrawLine1.Lines(JUndo - 1).Pen.Visible = True
            ReDim Preserve Redo4(NRedo)
            Redo4(NRedo) = "UndoLine"
        End If
        If LastUndo1 = "UndoText" Then
            IUndo = IUndo + 1
            NRedo = NRedo + 1
            TextRect(IUndo).Active = True
            ReDim Preserve Redo4(NRedo)
            Redo4(NRedo) = "UndoText"
        End If
        ToolStripMenuItem11.Enabled = False
    End Sub

    Sub ConvClassLabel(ByVal LabelXCoord As Single, ByVal LabelYCoord As Single, ByVal NumberLabel As Integer)
    End Sub

    Sub InitAnnotCallout()
        ' Each call creates a fresh annotation on TChart1 and replaces the one Callout1 referred
        ' to before.
        Callout1 = New Steema.TeeChart.Tools.Annotation(TChart1.Chart)
        With Callout1
            .PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            .AllowEdit = False
            .AutoSize = True
            .Shape.Color = Color.White
            .Shape.Pen.Color = Color.Black
            .Shape.Transparent = False
            .Shape.Font.Color = Color.Black
            .Shape.Font.Name = "MS SansSerif"
            .Shape.Font.Size = 8
            .Shape.Font.Bold = False
            .Shape.Font.Italic = False
            .Shape.Font.Underline = False
            .Shape.CustomPosition = True
            .Callout.Visible = True
            .Callout.Arrow.Visible = True
            .Callout.Arrow.Color = Color.Black
            ' This later assignment wins, so the callout arrow starts hidden along with the
            ' inactive annotation.
            .Callout.Visible = False
            .Active = False
            ' The starting position copies TChart1's Left and Top in pixel units.
            .Left = TChart1.Left
            .Top = TChart1.Top
        End With
    End Sub

    ''' <summary>
    ''' Replaces a point's mark with its Points1 label when labels are enabled. An index beyond
    ''' Points1 raises an error that Salto absorbs, leaving the default mark.
    ''' </summary>
    Sub Bubble1__GetSeriesMark(ByVal series As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs)
        On Error GoTo Salto
        If NoLabels = False Then
            If e.ValueIndex <= LastNumber1 Then
                e.MarkText = Points1(e.ValueIndex)
            End If
        End If
Salto:
    End Sub

    Private Sub ToolStripTextBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click
    End Sub

    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        On Error GoTo Salto
        Select Case e.KeyChar
            ' On Enter, the typed number is 1-based: "5" selects point index 4 if LastNumber1 is
            ' at least 5. The old highlight is restored before parsing, so non-numeric text jumps
            ' to Salto with no point in red.
            Case Is = Chr(13)

                Bubble1(KSerie).Color = ColorCode1(KSerie)
                Dim Number As Integer = CInt(ToolStripTextBox2.Text) - 1
                If Number >= 0 And Number <= LastNumber1 - 1 Then
                    Bubble1(Number).Color = Color.Red
                    KSerie = Number
                    ' These locals hide the Single array fields of the same names and hold the
                    ' point's pixel position for ShowCoord3.
                    Dim XPoint As Integer
                    Dim YPoint As Integer
                    XPoint = Bubble1.CalcXPos(Number)
                    YPoint = Bubble1.CalcYPos(Number)
                    ShowCoord3(Number, XPoint, YPoint)
                End If


        End Select
        Exit Sub
Salto:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Grid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.Click
    End Sub

    Private Sub Grid1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid1.Enter
    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        Dim A As Integer = e.KeyValue
    End Sub

    Private Sub Grid1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseClick
    End Sub

    Private Sub Grid1_RowColChange(ByVal sender As System.Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange
        On Error GoTo Salto

        Dim NewColor As Long
        Bubble1(KSerie).Color = ColorCode1(KSerie)
        ' Grid row 1 maps to point index 0. A row that gives an index outside the series raises an
        ' error caught by Salto, which runs in every case because there is no Exit Sub.
        NewColor = e.Row - 1
        Bubble1(CInt(NewColor)).Color = Color.Red
        KSerie = CInt(NewColor)
Salto:
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        ' Hides the callout, toggles the check (clearing it also turns off the 3D pointer), then
        ' rebuilds the chart through InitBubble1 and GetGraphType.
        Callout1.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
            Bubble1.Pointer.Draw3D = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        InitBubble1()
        GetGraphType()
    End Sub

    Private Sub BubbleGraph1_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged
    End Sub

    Private Sub TChart1_AfterDraw(ByVal sender As System.Object, ByVal e As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw
    End Sub

    Private Sub TChart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TChart1.Click
        ' A click that did not land on a series hides the callout. The flag is cleared either way,
        ' so it only spares one click.
        If TempCall = False Then
            Callout1.Active = False
        End If
        TempCall = False
    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As System.Object, ByVal e As Steema.TeeChart.Styles.Series, ByVal ByValueIndex As Integer, ByVal MouseEventArgs As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries
        TempCall = True
        ShowCoord3(ByValueIndex, MouseEventArgs.X, MouseEventArgs.Y)
    End Sub

    Private Sub TChart1_GetLegendText(ByVal sender As System.Object, ByVal e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText
        On Error GoTo Salto
        ' Legend entries take their text from Points1. A missing entry is absorbed by Salto, which
        ' keeps the default text.
        e.Text = Points1(e.Index)
Salto:

    End Sub

    Private Sub TChart1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        'vb KeyCode.Delete 46 ---

        On Error GoTo Salto


        Select Case e.KeyCode

            ' Both branches can run on one key press if a line and an annotation are both
            ' selected. Each disables undo and compacts the objects afterwards.
            Case Keys.Delete
                If SelObject1 = True Then
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()
                    SelObject1 = False
                End If

                If ItemObject1 = True Then '-------> Select Annotation()
                    UndoDrawToolStripMenuItem.Enabled = False
                    TextRect(ItemAnnot).Shape.Pen.Visible = True
                    TextRect(ItemAnnot).Shape.Pen.Color = Color.Black
                    TextRect(ItemAnnot).Shape.Pen.Visible = False
                    TextRect(ItemAnnot).Shape.Transparent = True
                    ItemObject1 = False
                    ' Marking the slot as not drawn removes it from later CheckObject1 hit tests.
                    Draw1(ItemAnnot) = False
                    CompactObjects()
                    ItemObject1 = False
                End If
        End Select
Salto:
    End Sub

    ''' <summary>
    ''' The first pass clears every rectangle's highlight. The second highlights the lowest-indexed
    ''' drawn rectangle whose pixel box contains the click. With the corner at (100, 50), width 80
    ''' and height 20, a click at (150, 60) hits and one at (190, 60) misses. When IUndo is 0,
    ''' neither loop runs and ItemObject1 keeps its earlier value.
    ''' </summary>
    Sub CheckObject1(ByVal XPix, ByVal YPix)
        On Error GoTo Salto
        Dim AHeight1, AWidth1 As Single
        Dim i As Integer
        For i = 1 To IUndo
            TextRect(i).Shape.Pen.Visible = True
            TextRect(i).Shape.Pen.Color = Color.Black
            ' Net effect: the border colour is stored as black but the border stays hidden, and
            ' the fill is transparent.
            TextRect(i).Shape.Pen.Visible = False
            TextRect(i).Shape.Transparent = True
            ItemObject1 = False
        Next i
        For i = 1 To IUndo
            AWidth1 = TextRect(i).Width
            AHeight1 = TextRect(i).Height

            If Draw1(i) = True Then
                ' The box extends right and down from the corner's pixel position, so the stored
                ' corner is the rectangle's top-left.
                If XPix >= Bubble1.CalcXPosValue(XPoint(i)) And XPix <= Bubble1.CalcXPosValue(XPoint(i)) + AWidth1 And YPix >= Bubble1.CalcYPosValue(YPoint(i)) And YPix <= Bubble1.CalcYPosValue(YPoint(i)) + AHeight1 Then
                    ItemAnnot = i
                    ItemObject1 = True
                    ItemAnnot = i
                    TextRect(i).Shape.Pen.Visible = True
                    TextRect(i).Shape.Pen.Color = Color.Black
                    TextRect(i).Shape.Pen.Visible = True
                    TextRect(i).Shape.Transparent = False
                    ' Stops at the first match, so overlapping rectangles resolve to the lowest
                    ' index.
                    Exit For
                End If
            End If
        Next i

Salto:

    End Sub

End Class
