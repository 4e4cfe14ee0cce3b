' Handles mouse presses on the polar chart by placing text boxes and symbols or by recording the
' start of a line, box or ellipse, depending on which drawing flags are set. Each placement pushes
' an entry onto the shared UndoAction stack and grows a set of parallel arrays that keep that
' object's font or pen settings and its position in both pixels and chart values. Text and symbol
' placement end their mode after one click; the line and shape modes stay on, so later clicks keep
' adding entries. Every counter is incremented before use, so slot 0 of each array stays empty.
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools
Imports Steema.TeeChart.Styles

Partial Public Class PolarGraph1
    Inherits System.Windows.Forms.Form

    ' Mode flags set by the draw-mode starters (InsertText1, SymbolText, LineDraw1, BoxDraw1,
    ' Ellipse1, the Cursor button) and cleared by UnDoStatus.
    Private MovePoint, DrawText, DrawSymbol, DrawLineSelect As Boolean
    ''' <summary>
    ''' These flags are tested one after another, not as alternatives, so if more than one were
    ''' true, a single click would record one entry for each of them.
    ''' </summary>
    Private DrawBox, DrawBoxSelect, DrawEllipseSelect, DrawEllipsefillSelect As Boolean
    ''' <summary>
    ''' The pixel position of the most recent mouse press, overwritten on every click whatever mode
    ''' is active.
    ''' </summary>
    Private CursorXpos, CursorYpos As Integer
    ' The undo stack: one "UndoText" or "UndoLine" entry per placed object.
    Private UndoCount As Integer
    ''' <summary>
    ''' Indexed from 1 by UndoCount. Text and shape entries share this one stack in click order,
    ''' while their data sits in separate arrays with their own counters.
    ''' </summary>
    Private UndoAction() As String
    ' Text boxes and symbols placed on the chart (TextBox1) and their settings.
    Private VarTextCount, TextBoxCounter As Integer
    ''' <summary>
    ''' The current text settings. Each placement reads them and stores them in the UnDo* arrays, so
    ''' later changes do not alter what was recorded for earlier boxes.
    ''' </summary>
    Private TextColor As Color
    Private DrawTextFont As String
    Private DrawTextFonstSize As Single
    Private DrawTextBold, DrawTextItalic, DrawTextunderLine As Boolean
    Private UnDoTextColor() As Color
    ''' <summary>
    ''' The text arrays here are all indexed by VarTextCount, one slot per TextBox1 entry.
    ''' </summary>
    Private UnDodrawTextString(), UndoTextStr() As String
    Private UnDoDrawTextSize(), UndoTextX(), UndoTextY() As Single
    Private UnDoTextBold(), UnDoTextItalic(), UnDoTextUnderLine(), UndoTextStore() As Boolean
    ''' <summary>
    ''' Chart-value positions, as opposed to the pixel positions in UndoTextX and UndoTextY.
    ''' </summary>
    Private UndoTextXX(), UndoTextYY() As Double
    ' Lines, boxes and ellipses drawn with DrawLine1. The pen starts black, 1 pixel, solid.
    Private DrawLineCount As Integer
    Private DrawLineColor As Color = Color.Black
    Private DrawLineWidth As Integer = 1
    ''' <summary>
    ''' Never assigned in this file, so it keeps the enum's zero value until another member sets it.
    ''' </summary>
    Private DrawLineType As System.Drawing.Drawing2D.DashStyle
    Private DrawLineBrushSetup As Boolean
    Private DrawLineStyle() As System.Drawing.Drawing2D.DashStyle
    ''' <summary>
    ''' The shape arrays below run in parallel, indexed by DrawLineCount. This field holds the shape
    ''' kind: "Line", "Box", "FilledBox", "Ellipse" or "FilledEllipse".
    ''' </summary>
    Private DrawLineStr() As String
    Private DrawLineBrush() As Boolean
    Private DrawLineWidths() As Integer
    Private DrawLineColour() As Color
    ''' <summary>
    ''' The start point of each shape in pixels. XDrawLine and YDrawLine hold the same point
    ''' converted to chart values.
    ''' </summary>
    Private XDrawLineS(), YDrawLineS() As Integer
    Private XDrawLine(), YDrawLine() As Double

#Region "Events"

    ''' <summary>
    ''' Runs each mode block in a fixed order on one click: move check, text, symbol, then the four
    ''' shape kinds.
    ''' </summary>
    Private Sub PolarGraph1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        ' Any runtime error in a block jumps to the end label. The remaining blocks are skipped,
        ' and the arrays may be left grown without their values filled in.
        On Error GoTo line1
        CursorXpos = e.X
        CursorYpos = e.Y
        ' In move mode the click coordinates are handed to CheckObject1. The drawing blocks below
        ' are still tested afterwards.
        If MovePoint = True Then
            CheckObject1(e.X, e.Y)
        End If
        If DrawText = True Then
            ' Pushes an undo entry. For example, the first placement raises UndoCount from 0 to 1
            ' and resizes UndoAction to two slots, using slot 1.
            UndoCount += 1
            ReDim Preserve UndoAction(UndoCount)
            UndoAction(UndoCount) = "UndoText"
            VarTextCount += 1
            ' ReDim Preserve keeps the tools already placed and adds one slot for the new box.
            ReDim Preserve TextBox1(VarTextCount)
            TextBox1(VarTextCount) = New RectangleTool(Me.TChart1.Chart)
            With Me.TextBox1(VarTextCount)
                ' Pixel units put Left and Top in the same coordinate space as e.X and e.Y.
                .PositionUnits = PositionUnits.Pixels
                .AllowResize = True
                .AllowEdit = True
                .AllowDrag = True
                ' With AutoSize on, the box takes its size from the text, which is why Top is
                ' computed only after the text is set.
                .AutoSize = True
                CType(.Shape, TextShape).Transparent = True
                CType(.Shape, TextShape).Font.Color = TextColor
                CType(.Shape, TextShape).Font.Name = DrawTextFont
                CType(.Shape, TextShape).Font.Size = DrawTextFonstSize
                CType(.Shape, TextShape).Font.Bold = DrawTextBold
                CType(.Shape, TextShape).Font.Italic = DrawTextItalic
                CType(.Shape, TextShape).Font.Underline = DrawTextunderLine
                .Shape.CustomPosition = True
                .Text = "Enter Text"
                .EndEdit()
                .Left = e.X
                ' Centres the box vertically on the click. For example, a click at y=200 with a
                ' box 20 pixels high gives Top=190. The left edge sits at the click itself.
                .Top = e.Y - .Bounds.Height / 2
                .Shape.Visible = True
            End With
            ' The undo arrays grow to the same length as TextBox1, so index VarTextCount refers to
            ' the same object in all of them.
            ReDim Preserve UnDoTextColor(VarTextCount)
            ReDim Preserve UnDodrawTextString(VarTextCount)
            ReDim Preserve UnDoDrawTextSize(VarTextCount)
            ReDim Preserve UnDoTextBold(VarTextCount)
            ReDim Preserve UnDoTextItalic(VarTextCount)
            ReDim Preserve UnDoTextUnderLine(VarTextCount)
            ReDim Preserve UndoTextStr(VarTextCount)
            ReDim Preserve UndoTextX(VarTextCount)
            ReDim Preserve UndoTextY(VarTextCount)
            ReDim Preserve UndoTextXX(VarTextCount)
            ReDim Preserve UndoTextYY(VarTextCount)
            ReDim Preserve UndoTextStore(VarTextCount)
            UndoTextStore(VarTextCount) = True
            UndoTextStr(VarTextCount) = "Enter Text"
            UnDoTextColor(VarTextCount) = TextColor
            UnDodrawTextString(VarTextCount) = DrawTextFont
            UnDoDrawTextSize(VarTextCount) = DrawTextFonstSize
            UnDoTextBold(VarTextCount) = DrawTextBold
            UnDoTextItalic(VarTextCount) = DrawTextItalic
            UnDoTextUnderLine(VarTextCount) = DrawTextunderLine
            ' The pixel position is read back from the tool after its placement rather than taken
            ' from the click.
            UndoTextX(VarTextCount) = TextBox1(VarTextCount).Left
            UndoTextY(VarTextCount) = TextBox1(VarTextCount).Top
            ' X is converted from the box's left edge, while Y is converted from the click's Y and
            ' not from Top.
            UndoTextXX(VarTextCount) = PolarBar1.XScreenToValue(UndoTextX(VarTextCount))
            UndoTextYY(VarTextCount) = PolarBar1.YScreenToValue(e.Y)
            ' Active and Visible are set again after the With block so the new tool shows on the
            ' chart.
            TextBox1(VarTextCount).Active = True
            TextBox1(VarTextCount).Shape.Visible = True
            Me.UndoDrawToolStripMenuItem.Enabled = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        If DrawSymbol = True Then
            UndoCount += 1
            ReDim Preserve UndoAction(UndoCount)
            UndoAction(UndoCount) = "UndoText"
            VarTextCount += 1
            ' TextBoxCounter counts only symbols, while VarTextCount counts both text and symbols.
            TextBoxCounter += 1
            ReDim Preserve TextBox1(VarTextCount)
            TextBox1(VarTextCount) = New RectangleTool(Me.TChart1.Chart)
            With Me.TextBox1(VarTextCount)
                .PositionUnits = PositionUnits.Pixels
                .AllowResize = True
                .AllowEdit = True
                .AllowDrag = True
                ' AutoSize is off here because the size is set explicitly below from the measured
                ' symbol.
                .AutoSize = False
                ' Far alignment is applied while the box is set up, then switched to Center once
                ' its size and position are set.
                CType(.Shape, TextShape).TextAlign = System.Drawing.StringAlignment.Far
                CType(.Shape, TextShape).Transparent = True
                CType(.Shape, TextShape).Font.Color = TextColor
                CType(.Shape, TextShape).Font.Name = DrawTextFont
                CType(.Shape, TextShape).Font.Size = DrawTextFonstSize
                CType(.Shape, TextShape).Font.Bold = DrawTextBold
                CType(.Shape, TextShape).Font.Italic = DrawTextItalic
                CType(.Shape, TextShape).Font.Underline = DrawTextunderLine
                .Shape.CustomPosition = True
                CType(.Shape, TextShape).TextFormat = TextFormat.Normal
                .Text = SymbolType
                .EndEdit()
                ' The chart's drawing font is set to match the symbol's font, with pixel units, so
                ' that TextWidth measures the symbol in pixels at the size it will be drawn.
                PolarBar1.Chart.Graphics3D.Font.Name = DrawTextFont
                PolarBar1.Chart.Graphics3D.Font.Size = DrawTextFonstSize
                PolarBar1.Chart.Graphics3D.Font.Italic = DrawTextItalic
                PolarBar1.Chart.Graphics3D.Font.Bold = DrawTextBold
                PolarBar1.Chart.Graphics3D.Font.Underline = DrawTextunderLine
                PolarBar1.Chart.Graphics3D.Font.Color = TextColor
                PolarBar1.Chart.Graphics3D.Font.Unit = GraphicsUnit.Pixel
                ' Height comes from the font's line height and width from the measured text, so
                ' the box fits the symbol.
                .Height = CType(.Shape, TextShape).Font.DrawingFont.Height
                .Width = PolarBar1.Chart.Graphics3D.TextWidth(SymbolType)
                ' Centres the symbol on the click in both directions. For example, x=100 with a
                ' width of 12 gives Left=94.
                .Left = e.X - .Width / 2
                .Top = e.Y - .Bounds.Height / 2
                .Shape.Visible = True
                CType(.Shape, TextShape).TextAlign = System.Drawing.StringAlignment.Center
            End With
            ReDim Preserve TextBox1(VarTextCount)
            ReDim Preserve UnDoTextColor(VarTextCount)
            ReDim Preserve UnDodrawTextString(VarTextCount)
            ReDim Preserve UnDoDrawTextSize(VarTextCount)
            ReDim Preserve UnDoTextBold(VarTextCount)
            ReDim Preserve UnDoTextItalic(VarTextCount)
            ReDim Preserve UnDoTextUnderLine(VarTextCount)
            ReDim Preserve UndoTextStr(VarTextCount)
            ReDim Preserve UndoTextX(VarTextCount)
            ReDim Preserve UndoTextY(VarTextCount)
            ReDim Preserve UndoTextXX(VarTextCount)
            ReDim Preserve UndoTextYY(VarTextCount)
            ReDim Preserve UndoTextStore(VarTextCount)
            UndoTextStore(VarTextCount) = True
            ' The stored text is the symbol string, so an undo record describes a symbol the same
            ' way it describes typed text.
            UndoTextStr(VarTextCount) = SymbolType
            UnDoTextColor(VarTextCount) = TextColor
            UnDodrawTextString(VarTextCount) = DrawTextFont
            UnDoDrawTextSize(VarTextCount) = DrawTextFonstSize
            UnDoTextBold(VarTextCount) = DrawTextBold
            UnDoTextItalic(VarTextCount) = DrawTextItalic
            UnDoTextUnderLine(VarTextCount) = DrawTextunderLine
            UndoTextX(VarTextCount) = TextBox1(VarTextCount).Left
            UndoTextY(VarTextCount) = TextBox1(VarTextCount).Top
            UndoTextXX(VarTextCount) = PolarBar1.XScreenToValue(UndoTextX(VarTextCount))
            UndoTextYY(VarTextCount) = PolarBar1.YScreenToValue(e.Y)
            TextBox1(VarTextCount).Active = True
            TextBox1(VarTextCount).Shape.Visible = True
            UndoDrawToolStripMenuItem.Enabled = True
        End If
        ' Both text modes end after one placement, while the line and shape flags below are left
        ' set.
        DrawSymbol = False
        DrawText = False
        ' Records only the start point and pen of a new line. The DrawLine1 tool takes the pen
        ' settings here, before it draws.
        If DrawLineSelect = True Then
            UndoCount += 1
            ReDim Preserve UndoAction(UndoCount)
            UndoAction(UndoCount) = "UndoLine"
            ' DrawLineCount is shared by lines, boxes and ellipses, so the kind tag is what tells
            ' these entries apart.
            DrawLineCount += 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = DrawLineColor
            DrawLine1.Pen.Width = DrawLineWidth
            DrawLine1.Pen.Style = DrawLineType
            ReDim Preserve DrawLineStyle(DrawLineCount)
            ' Selection on DrawLine1 is turned off only in line mode.
            DrawLine1.EnableSelect = False
            ReDim Preserve DrawLineStr(DrawLineCount)
            DrawLineStr(DrawLineCount) = "Line"
            ReDim Preserve DrawLineBrush(DrawLineCount)
            ' The fill setting is stored per shape alongside its pen colour, width and style.
            DrawLineBrush(DrawLineCount) = DrawLineBrushSetup
            ReDim Preserve DrawLineColour(DrawLineCount)
            DrawLineColour(DrawLineCount) = DrawLineColor
            ReDim Preserve DrawLineWidths(DrawLineCount)
            DrawLineWidths(DrawLineCount) = DrawLineWidth
            ReDim Preserve DrawLineStyle(DrawLineCount)
            DrawLineStyle(DrawLineCount) = DrawLineType
            ReDim Preserve XDrawLineS(DrawLineCount)
            ' The start point is kept both as pixels and, through PolarBar1's screen-to-value
            ' conversion, as chart values.
            XDrawLineS(DrawLineCount) = e.X
            ReDim Preserve YDrawLineS(DrawLineCount)
            YDrawLineS(DrawLineCount) = e.Y
            ReDim Preserve XDrawLine(DrawLineCount)
            XDrawLine(DrawLineCount) = PolarBar1.XScreenToValue(e.X)
            ReDim Preserve YDrawLine(DrawLineCount)
            YDrawLine(DrawLineCount) = PolarBar1.YScreenToValue(e.Y)

        End If
        ' Same recording as for lines, tagged "FilledBox". The pen is applied to DrawLine1 before
        ' the entry is written.
        If DrawBox = True Then
            DrawLine1.Pen.Color = DrawLineColor
            DrawLine1.Pen.Width = DrawLineWidth
            DrawLine1.Pen.Style = DrawLineType
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLineCount += 1
            ReDim Preserve UndoAction(UndoCount)
            UndoAction(UndoCount) = "UndoLine"

            ReDim Preserve DrawLineStr(DrawLineCount)
            DrawLineStr(DrawLineCount) = "FilledBox"
            ReDim Preserve DrawLineBrush(DrawLineCount)
            DrawLineBrush(DrawLineCount) = DrawLineBrushSetup
            ReDim Preserve DrawLineColour(DrawLineCount)
            DrawLineColour(DrawLineCount) = DrawLineColor
            ReDim Preserve DrawLineWidths(DrawLineCount)
            DrawLineWidths(DrawLineCount) = DrawLineWidth
            ReDim Preserve DrawLineStyle(DrawLineCount)
            DrawLineStyle(DrawLineCount) = DrawLineType
            ReDim Preserve XDrawLineS(DrawLineCount)
            XDrawLineS(DrawLineCount) = e.X
            ReDim Preserve YDrawLineS(DrawLineCount)
            YDrawLineS(DrawLineCount) = e.Y
            ReDim Preserve XDrawLine(DrawLineCount)
            XDrawLine(DrawLineCount) = PolarBar1.XScreenToValue(e.X)
            ReDim Preserve YDrawLine(DrawLineCount)
            YDrawLine(DrawLineCount) = PolarBar1.YScreenToValue(e.Y)
        End If
        ' Same recording, tagged "Box".
        If DrawBoxSelect = True Then
            DrawLine1.Pen.Width = DrawLineWidth
            DrawLine1.Pen.Style = DrawLineType
            DrawLine1.Pen.Color = DrawLineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLineCount += 1
            ReDim Preserve UndoAction(UndoCount)
            UndoAction(UndoCount) = "UndoLine"
            ReDim Preserve DrawLineStr(DrawLineCount)
            DrawLineStr(DrawLineCount) = "Box"
            ReDim Preserve DrawLineBrush(DrawLineCount)
            DrawLineBrush(DrawLineCount) = DrawLineBrushSetup
            ReDim Preserve DrawLineColour(DrawLineCount)
            DrawLineColour(DrawLineCount) = DrawLineColor
            ReDim Preserve DrawLineWidths(DrawLineCount)
            DrawLineWidths(DrawLineCount) = DrawLineWidth
            ReDim Preserve DrawLineStyle(DrawLineCount)
            DrawLineStyle(DrawLineCount) = DrawLineType
            ReDim Preserve XDrawLineS(DrawLineCount)
            XDrawLineS(DrawLineCount) = e.X
            ReDim Preserve YDrawLineS(DrawLineCount)
            YDrawLineS(DrawLineCount) = e.Y
            ReDim Preserve XDrawLine(DrawLineCount)
            XDrawLine(DrawLineCount) = PolarBar1.XScreenToValue(e.X)
            ReDim Preserve YDrawLine(DrawLineCount)
            YDrawLine(DrawLineCount) = PolarBar1.YScreenToValue(e.Y)
        End If
        ' Same recording, tagged "Ellipse".
        If DrawEllipseSelect = True Then
            DrawLine1.Pen.Width = DrawLineWidth
            DrawLine1.Pen.Style = DrawLineType
            DrawLine1.Pen.Color = DrawLineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLineCount += 1
            ReDim Preserve UndoAction(UndoCount)
            UndoAction(UndoCount) = "UndoLine"
            ReDim Preserve DrawLineStr(DrawLineCount)
            DrawLineStr(DrawLineCount) = "Ellipse"
            ReDim Preserve DrawLineBrush(DrawLineCount)
            DrawLineBrush(DrawLineCount) = DrawLineBrushSetup
            ReDim Preserve DrawLineColour(DrawLineCount)
            DrawLineColour(DrawLineCount) = DrawLineColor
            ReDim Preserve DrawLineWidths(DrawLineCount)
            DrawLineWidths(DrawLineCount) = DrawLineWidth
            ReDim Preserve DrawLineStyle(DrawLineCount)
            DrawLineStyle(DrawLineCount) = DrawLineType
            ReDim Preserve XDrawLineS(DrawLineCount)
            XDrawLineS(DrawLineCount) = e.X
            ReDim Preserve YDrawLineS(DrawLineCount)
            YDrawLineS(DrawLineCount) = e.Y
            ReDim Preserve XDrawLine(DrawLineCount)
            XDrawLine(DrawLineCount) = PolarBar1.XScreenToValue(e.X)
            ReDim Preserve YDrawLine(DrawLineCount)
            YDrawLine(DrawLineCount) = PolarBar1.YScreenToValue(e.Y)
        End If
        ' Same recording, tagged "FilledEllipse".
        If DrawEllipsefillSelect = True Then
            DrawLine1.Pen.Width = DrawLineWidth
            DrawLine1.Pen.Style = DrawLineType
            DrawLine1.Pen.Color = DrawLineColor
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLineCount += 1
            ReDim Preserve UndoAction(UndoCount)
            UndoAction(UndoCount) = "UndoLine"
            ReDim Preserve DrawLineStr(DrawLineCount)
            DrawLineStr(DrawLineCount) = "FilledEllipse"
            ReDim Preserve DrawLineBrush(DrawLineCount)
            DrawLineBrush(DrawLineCount) = DrawLineBrushSetup
            ReDim Preserve DrawLineColour(DrawLineCount)
            DrawLineColour(DrawLineCount) = DrawLineColor
            ReDim Preserve DrawLineWidths(DrawLineCount)
            DrawLineWidths(DrawLineCount) = DrawLineWidth
            ReDim Preserve DrawLineStyle(DrawLineCount)
            DrawLineStyle(DrawLineCount) = DrawLineType
            ReDim Preserve XDrawLineS(DrawLineCount)
            XDrawLineS(DrawLineCount) = e.X
            ReDim Preserve YDrawLineS(DrawLineCount)
            YDrawLineS(DrawLineCount) = e.Y
            ReDim Preserve XDrawLine(DrawLineCount)
            XDrawLine(DrawLineCount) = PolarBar1.XScreenToValue(e.X)
            ReDim Preserve YDrawLine(DrawLineCount)
            YDrawLine(DrawLineCount) = PolarBar1.YScreenToValue(e.Y)
        End If
' The target of the error handler. Reaching it ends the handler without any message.
line1:
    End Sub

#End Region

End Class
