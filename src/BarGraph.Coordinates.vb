' Holds the BarGraph form's coordinate conversions, its reference grid, the bar callout, and the
' selection, deletion and redo of user-drawn lines and text rectangles. A bar click or a row
' number typed into the toolbar box leads to CalloutLabel, which fills and places the shared
' CalloutExist annotation, so InitAnnotCallout must have created it first. User rectangles live in
' ReDoList, with the parallel arrays AnnotExits, UndoDrawLineX1 and UndoDrawLineY1, all indexed 1
' to RecNumber. CheckObject1 hit-tests them and sets RecIndex and ClickInsideObj, and the Delete
' key then acts on that selection. Redo1 advances RecNumber, RedoObject1 and UndoDrawNumber to
' show the next line or rectangle again.
Imports System.io
Imports System.math
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each bar's own colour, used to restore a bar after the toolbar row box has highlighted it in
    ''' red.
    ''' </summary>
    Dim PointColor() As Color
    Dim NumberData As Long
    Dim ClassLabels() As String
    Dim RecNumber As Integer
    Dim RedoObject1 As Integer
    ''' <summary>
    ''' Per-rectangle flag, 1-based like ReDoList; it is set False when the rectangle is deleted, so
    ''' CheckObject1 no longer hit-tests it.
    ''' </summary>
    Dim AnnotExits() As Boolean
    Dim StartEdit As Boolean
    Dim ClickInsideObj As Boolean
    Dim RecIndex As Integer
    ''' <summary>
    ''' Left1, Width1, Top1 and Height1 give the origin and span in user units that ConvXtoPix and
    ''' ConvYtoPix map onto the chart's pixel size.
    ''' </summary>
    Dim Left1 As Single
    Dim Width1 As Single
    Dim Top1 As Single
    Dim Height1 As Single
    Dim ReDoDrawLabelType() As String
    Dim UndoDrawNumber As Integer
    Dim UndoDrawType As String
    ''' <summary>
    ''' Data-coordinate top-left corner of each rectangle, indexed like ReDoList; CheckObject1
    ''' converts it to pixels for hit-testing.
    ''' </summary>
    Dim UndoDrawLineX1() As Single
    Dim UndoDrawLineY1() As Single
    Dim ClickedObj As Boolean
    Dim ReDoList() As RectangleTool
    Dim CalloutExist As Annotation

    ''' <summary>
    ''' The three TAS graph types get a dashed gray grid built from DrawLine4 items in data units;
    ''' every other graph type uses the axis grids instead.
    ''' </summary>
    Public Sub ShowGrid1()
        On Error GoTo ErrHandler

        Select Case GraphType
            Case "TAS-Le Bas, 1986"
                ' Display Le Bas AL limit line
                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                ' Clearing first means repeated calls rebuild the grid rather than stacking
                ' duplicate lines.
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash

                Dim X0, Y0, X1, Y1 As Single
                ' Horizontal lines at y = 0, 2, ..., 20 (11 lines), each from x 33 to x 90.
                For i As Integer = 0 To 20 Step 2

                    X0 = 33
                    Y0 = i
                    X1 = 90
                    Y1 = i

                    Dim Line = New DrawLineItem(DrawLine4)
                    Line.StartPos = New PointDouble(X0, Y0)
                    Line.EndPos = New PointDouble(X1, Y1)
                    ' With drawing and selection disabled, the user cannot add to or pick these
                    ' grid lines with DrawLine4.
                    DrawLine4.EnableDraw = False
                Next i

                ' Vertical lines at x = 35, 40, ..., 90 (12 lines), each from y 0 to y 20.
                For i As Integer = 35 To 90 Step 5

                    X0 = i
                    Y0 = 0
                    X1 = i
                    Y1 = 20

                    Dim Line = New DrawLineItem(DrawLine4)
                    Line.StartPos = New PointDouble(X0, Y0)
                    Line.EndPos = New PointDouble(X1, Y1)
                    DrawLine4.EnableDraw = False
                Next i
            ' Builds the same grid as the Le Bas case.
            Case "TAS-Middlemost, 1994"
                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash

                Dim X0, Y0, X1, Y1 As Single
                For i As Integer = 0 To 20 Step 2

                    X0 = 33
                    Y0 = i
                    X1 = 90
                    Y1 = i

                    Dim Line = New DrawLineItem(DrawLine4)
                    Line.StartPos = New PointDouble(X0, Y0)
                    Line.EndPos = New PointDouble(X1, Y1)
                    DrawLine4.EnableDraw = False
                Next i

                For i As Integer = 35 To 90 Step 5

                    X0 = i
                    Y0 = 0
                    X1 = i
                    Y1 = 20

                    Dim Line = New DrawLineItem(DrawLine4)
                    Line.StartPos = New PointDouble(X0, Y0)
                    Line.EndPos = New PointDouble(X1, Y1)
                    DrawLine4.EnableDraw = False
                Next i
            Case "TAS-Plutonic"
                DrawLine4.Pen.Color = Color.Gray
                DrawLine4.Pen.Width = 1
                DrawLine4.Active = True
                DrawLine4.EnableSelect = False
                DrawLine4.Lines.Clear()
                DrawLine4.Pen.Style = Drawing2D.DashStyle.Dash

                Dim X0, Y0, X1, Y1 As Single

                ' Horizontal lines at y = 2, 4, ..., 16 (8 lines) from x 40 to 80, then vertical
                ' lines at x = 45, 50, ..., 75 (7 lines) from y 0 to 16.
                For i As Integer = 2 To 16 Step 2

                    X0 = 40
                    Y0 = i
                    X1 = 80
                    Y1 = i

                    Dim Line = New DrawLineItem(DrawLine4)
                    Line.StartPos = New PointDouble(X0, Y0)
                    Line.EndPos = New PointDouble(X1, Y1)
                    DrawLine4.EnableDraw = False
                Next i

                For i As Integer = 45 To 75 Step 5

                    X0 = i
                    Y0 = 0
                    X1 = i
                    Y1 = 16

                    Dim Line = New DrawLineItem(DrawLine4)
                    Line.StartPos = New PointDouble(X0, Y0)
                    Line.EndPos = New PointDouble(X1, Y1)
                    DrawLine4.EnableDraw = False
                Next i

            Case Else
                ' Shows a grid line at every axis label on all four axes, drawn with a 1-pixel
                ' pen.
                TChart1.Chart.Axes.Bottom.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Right.Grid.Centered = False
                TChart1.Chart.Axes.Left.Grid.DrawEvery = 1
                TChart1.Chart.Axes.Top.Grid.Centered = False
                Bar1.Chart.Axes.Bottom.Grid.DrawingPen.Width = 1.0F
                Bar1.Chart.Axes.Left.Grid.DrawingPen.Width = 1.0F
                Bar1.Chart.Axes.Right.Grid.DrawingPen.Width = 1.0F
                Bar1.Chart.Axes.Top.Grid.DrawingPen.Width = 1.0F
                Bar1.Chart.Axes.Bottom.Grid.Visible = True
                Bar1.Chart.Axes.Left.Grid.Visible = True
                Bar1.Chart.Axes.Top.Grid.Visible = True
                Bar1.Chart.Axes.Right.Grid.Visible = True
        End Select
        Exit Sub

' On any error the grid is left as far as it got, and only the cursor is reset.
ErrHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ' -----------CONVERSION FROM DCHART TO PIXELS-------------
    Sub ConvXtoPix(ByRef XUser1 As Single, ByRef XPix1 As Single)
        Dim XAxisPix As Single
        XAxisPix = TChart1.Width
        ' With Left1 = 0, Width1 = 100 and a 400-pixel chart width, XUser1 = 25 gives XPix1 =
        ' 100.
        XPix1 = (XUser1 - Left1) * (XAxisPix / Width1)
    End Sub

    ''' <summary>
    ''' Forces a redraw so the axis scales are current, then asks the bar series for the pixel
    ''' position of XUser1, truncated and made non-negative.
    ''' </summary>
    Sub ConvXtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef XPix1 As Single)
        Dim XAxisPix As Single
        Dim YAxisPix As Single
        TChart1.Draw()
        XPix1 = CType(Bar1.CalcXPosValue(XUser1), Integer)
        XPix1 = System.Math.Abs(XPix1)
        Dim TOp As System.Object = 2

    End Sub

    ''' <summary>
    ''' With Top1 = 0, Height1 = 50 and a 500-pixel chart height, YUser1 = 10 gives YPix1 = 100.
    ''' </summary>
    Sub ConvYtoPix(ByRef YUser1 As Single, ByRef YPix1 As Single)
        Dim YAxisPix As Single
        YAxisPix = TChart1.Height
        YPix1 = (YUser1 - Top1) * (YAxisPix / Height1)
    End Sub

    ''' <summary>
    ''' Unlike ConvXtoPix2 it does not redraw first, so the result uses the axis scale from the
    ''' chart's last draw.
    ''' </summary>
    Sub ConvYtoPix2(ByRef XUser1 As Single, ByRef YUser1 As Single, ByRef YPix1 As Single)

        Dim YAxisPix As Single
        YPix1 = CType(Bar1.CalcYPosValue(YUser1), Integer)
        YPix1 = System.Math.Abs(YPix1)
        Dim BOT As System.Object = 2

    End Sub

    ''''''''''''''''Conversion from data coordinate to screen coordinate''''''''''''
    Sub ConvertX(ByRef XCoord1 As Single)

        Dim Pix1 As Single
        Dim ScreenWidth As Single
        Dim ScreenHeight As Single
        ScreenWidth = TChart1.Width
        ScreenHeight = TChart1.Height
        ' With a chart width of 1070, XCoord1 = 100 becomes 200; the result is converted to a
        ' whole number and written back through the ByRef argument.
        Pix1 = (XCoord1 / 535) * ScreenWidth
        XCoord1 = CType(Pix1, Integer)
    End Sub

    Sub ConvertY(ByRef YCoord1 As Single)
        Dim Pix1 As Single
        Dim ScreenWidth As Single
        Dim ScreenHeight As Single
        ScreenWidth = TChart1.Width
        ScreenHeight = TChart1.Bounds.Height()
        ' Scales by the chart's bounds height: with a height of 1070, YCoord1 = 100 becomes 200.
        Pix1 = YCoord1 * (ScreenHeight / 535)
        YCoord1 = CType(Pix1, Integer)
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Redo1()
        Exit Sub
    End Sub

    ''' <summary>
    ''' UndoDrawType holds a single value, so at most one of the two branches runs per call.
    ''' </summary>
    Public Sub Redo1()

        If UndoDrawType = "UndoLine" Then
            UndoDrawNumber = UndoDrawNumber + 1
            RedoObject1 = RedoObject1 + 1
            ' RedoObject1 counts from 1, so the line at index RedoObject1 - 1 is shown again.
            DrawLine1.Lines(RedoObject1 - 1).Pen.Visible = True
            ' Grows the history array by one while keeping earlier entries, then records the kind
            ' of action at the new last index.
            ReDim Preserve ReDoDrawLabelType(UndoDrawNumber)
            ReDoDrawLabelType(UndoDrawNumber) = "UndoLine"
        End If

        If UndoDrawType = "UndoText" Then
            RecNumber = RecNumber + 1
            UndoDrawNumber = UndoDrawNumber + 1

            ' RecNumber is incremented first because ReDoList is 1-based, so index RecNumber is
            ' the next rectangle to bring back.
            ReDoList(RecNumber).Active = True
            ReDim Preserve ReDoDrawLabelType(UndoDrawNumber)
            ReDoDrawLabelType(UndoDrawNumber) = "UndoText"
        End If
        ' Disabling the menu item allows only one redo until other code enables it again.
        ToolStripMenuItem11.Enabled = False
    End Sub

    Sub ConvClassLabel(LabelXCoord As Single, LabelYCoord As Single, NumberLabel As Integer)
    End Sub

    ''' <summary>
    ''' Creates the single reusable callout in pixel units; it starts inactive with its arrow hidden
    ''' until CalloutLabel fills and shows it.
    ''' </summary>
    Sub InitAnnotCallout()

        CalloutExist = New Annotation(TChart1.Chart)
        With CalloutExist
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
            .Callout.Visible = False
            .Active = False
            .Left = TChart1.Left
            .Top = TChart1.Top
        End With

    End Sub

    Sub Bar1__GetSeriesMark(ByVal series As Steema.TeeChart.Styles.Series, ByVal e As Steema.TeeChart.Styles.GetSeriesMarkEventArgs)
        Exit Sub
    End Sub

    Private Sub ToolStripTextBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox2.Click
        Exit Sub
    End Sub

    ''' <summary>
    ''' On Enter, removes the previous highlight, then highlights and annotates the 1-based row
    ''' typed into the box: "3" selects bar index 2.
    ''' </summary>
    Private Sub ToolStripTextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox2.KeyPress
        On Error GoTo ErrHandler

        Dim XPos, YPos, Item As Integer

        Select Case e.KeyChar
            Case Chr(13)
                ' Restoring the old bar comes before parsing, so non-numeric text (CInt raises and
                ' jumps to ErrHandler) still clears the previous highlight.
                With Bar1(Index)
                    .Color = PointColor(Index)
                End With

                Item = CInt(ToolStripTextBox2.Text) - 1

                ' Rows outside 1 to NumberData change nothing, and Index keeps its old value.
                If (Item >= 0) And (Item <= NumberData - 1) Then
                    With Bar1(Item)
                        .Color = Color.Red
                    End With
                    'Reset Index
                    Index = Item
                    ' CalcXPos and CalcYPos give the bar's pixel position, so the callout arrow
                    ' points at the bar itself.
                    XPos = Bar1.CalcXPos(Item)
                    YPos = Bar1.CalcYPos(Item)
                    CalloutLabel(Item, XPos, YPos)

                End If
            Case Else
                Exit Sub
        End Select
        Exit Sub
ErrHandler:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Hides the callout before toggling, since the chart is set up again by InitBar1 and
    ''' GetGraphType, which run after the check state has changed.
    ''' </summary>
    Private Sub DChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DChartToolStripMenuItem.Click
        CalloutExist.Active = False
        If DChartToolStripMenuItem.Checked = True Then
            DChartToolStripMenuItem.Checked = False
        Else
            DChartToolStripMenuItem.Checked = True
        End If
        InitBar1()
        GetGraphType()
    End Sub

    Private Sub Me_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged
        Exit Sub
    End Sub

    Private Sub TChart1_AfterDraw(ByVal sender As System.Object, ByVal e As Steema.TeeChart.Drawing.Graphics3D) Handles TChart1.AfterDraw
        Exit Sub
    End Sub

    ''' <summary>
    ''' ClickedObj is set by TChart1_ClickSeries; when it is set the callout just shown stays, and
    ''' in every case the flag is cleared so the next plain chart click hides the callout.
    ''' </summary>
    Private Sub TChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TChart1.Click
        If Not ClickedObj Then
            CalloutExist.Active = False
        End If
        ClickedObj = False
        Exit Sub
    End Sub

    Private Sub TChart1_ClickSeries(ByVal sender As Object, ByVal series As Steema.TeeChart.Styles.Series, ByVal valueIndex As Integer, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.ClickSeries
        ClickedObj = True
        CalloutLabel(valueIndex, e.X, e.Y)
    End Sub

    Private Sub TChart1_GetLegendText(ByVal sender As Object, ByVal e As Steema.TeeChart.GetLegendTextEventArgs) Handles TChart1.GetLegendText
        ' ClassLabels must have an entry for every legend index, because there is no error handler
        ' here.
        e.Text = ClassLabels(e.Index)
        Exit Sub
    End Sub


    ''' <summary>
    ''' Shows the callout box for bar ValueIndex with its arrow at the pixel (XPos, YPos): the row
    ''' number, the sample and its name, and the bar's value. The box shows only while Options >
    ''' Data Information Display is on (DefaultA).
    ''' </summary>
    Sub CalloutLabel(ByVal ValueIndex As Integer, ByVal XPos As Integer, ByVal YPos As Integer)
        On Error GoTo ErrHandler
        If Not DefaultA Then Exit Sub
        With CalloutExist
            .Text = "Row: " & CStr(ValueIndex + 1) & vbCrLf & "Sample #: " & LvData(ValueIndex) & vbCrLf & _
                "Name: " & LvLabel(ValueIndex) & vbCrLf & "Value: " & CStr(Bar1.YValues(ValueIndex))
            ' The box sits 10 px right of and 40 px above the point, with the arrow tip on it:
            ' XPos 200, YPos 150 puts the box at (210, 110).
            .Left = XPos + 10
            .Top = YPos - 40
            .Callout.XPosition = XPos
            .Callout.YPosition = YPos
            .Callout.Visible = True
            .Active = True
        End With
        TChart1.Refresh()
        Exit Sub
' An error part-way through, for example an index beyond LvData, leaves the callout partly updated
' and only resets the cursor.
ErrHandler:
        Cursor.Current = Cursors.Default
    End Sub

    Sub CheckObject1(ByVal XPix, ByVal YPix)

        On Error GoTo ErrHandler
        Dim AnWi As Single
        Dim AnHe As Single
        Dim i As Integer

        ' First clears every rectangle's selection look (no border, transparent) and
        ' ClickInsideObj, so at most one rectangle ends up selected.
        For i = 1 To RecNumber
            ReDoList(i).Shape.Pen.Visible = True
            ReDoList(i).Shape.Pen.Color = Color.Black
            ReDoList(i).Shape.Pen.Visible = False
            ReDoList(i).Shape.Transparent = True
            ClickInsideObj = False

        Next

        ' The box spans from the corner's pixel position rightward by Width and downward by
        ' Height: a corner at (100, 50) with size 80 by 30 is hit by a click at (150, 60).
        For i = 1 To RecNumber
            AnWi = ReDoList(i).Width
            AnHe = ReDoList(i).Height
            If AnnotExits(i) AndAlso _
            XPix >= Bar1.CalcXPosValue(UndoDrawLineX1(i)) And _
             XPix <= (Bar1.CalcXPosValue(UndoDrawLineX1(i)) + AnWi) And _
              YPix >= Bar1.CalcYPosValue(UndoDrawLineY1(i)) And _
            YPix <= (Bar1.CalcYPosValue(UndoDrawLineY1(i)) + AnHe) Then
                RecIndex = i
                ClickInsideObj = True
                RecIndex = i
                ReDoList(i).Shape.Pen.Visible = True
                ReDoList(i).Shape.Pen.Color = Color.Black
                ReDoList(i).Shape.Pen.Visible = True
                ReDoList(i).Shape.Transparent = False
                ' The first deleted-or-not-yet-checked skip aside, the first live rectangle that
                ' contains the point wins; later overlapping ones are not selected.
                Exit For
            End If
        Next
        Exit Sub
' Errors end the hit test silently and keep whatever selection state was reached.
ErrHandler:
    End Sub


    Private Sub TChart1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TChart1.KeyDown
        On Error GoTo ErrHandler

        Select Case (e.KeyCode)
            ' Both branches can run on one key press, removing a selected line and the selected
            ' rectangle together.
            Case Keys.Delete

                'Delete line or annotation
                If StartEdit = True Then
                    'Can delete line
                    DrawLine1.DeleteSelected()
                    UndoDrawToolStripMenuItem.Enabled = False
                    CompactObjects()

                    StartEdit = False
                End If
                If ClickInsideObj = True Then
                    UndoDrawToolStripMenuItem.Enabled = False
                    ' Hides the selected rectangle's border and sets it transparent, then clears
                    ' its AnnotExits entry so later hit tests skip it.
                    ReDoList(RecIndex).Shape.Pen.Visible = True
                    ReDoList(RecIndex).Shape.Pen.Color = Color.Black
                    ReDoList(RecIndex).Shape.Pen.Visible = False
                    ReDoList(RecIndex).Shape.Transparent = True
                    ClickInsideObj = False
                    AnnotExits(RecIndex) = False
                    CompactObjects()

                    ClickInsideObj = False
                End If
        End Select

        Exit Sub

' Any error during deletion is ignored, leaving the flags as they were at that point.
ErrHandler:
        Exit Sub
    End Sub

End Class
