' A Windows Forms window that hosts the TeeChart control TChart1 and lets the user draw lines,
' ellipses, text boxes and symbols over the chart. On load it sizes the chart as a square under
' the tool strips, calls GetGraphCoords and GetPlotType, and builds the window title from shared
' module values. Toolbar buttons route to mode methods such as LineDraw1, Ellipse1 and SymbolText,
' which call UnDoStatus before setting their own flags. UndoText1 and DrawingErase1 remove drawn
' lines and text boxes and keep the DrawLineCount and VarTextCount counters in step with them.
' Helper methods rescale values to percentages, map color and symbol codes, and lay out ternary
' template lines.
Partial Public Class PolarGraph1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TrueToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SampleLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NameLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Copy of Module1.GraphType taken on load; PlotTemplate draws its template lines only when
    ''' this equals "Ternary".
    ''' </summary>
    Private GraphType As String
    ''' <summary>
    ''' Entry count shared by Convert1, which walks X4 from 0 to Loopmax - 1, and GetColors, which
    ''' fills entries 1 to Loopmax; on load it is also shown as the point count when View is False.
    ''' </summary>
    Private Loopmax As Long
    ''' <summary>
    ''' Symbol codes read by ConvertSymbol; codes outside 1 to 12 are rewritten in place to 2.
    ''' </summary>
    Private SymbolType1() As Single
    Private CountTable As Integer
    ''' <summary>
    ''' The Activate and Active flag pairs below mark which drawing mode is on; UnDoStatus and
    ''' DrawingErase1 clear them, and each mode method sets its own.
    ''' </summary>
    Private RectngleActivate As Boolean
    Private LinePlotActive As Boolean
    Private TriangleActive As Boolean
    Private TextST As Integer
    Private CancelDrawing1 As Integer
    Private Undo1 As Integer
    Private DrawLine As Boolean
    Private DrawLineActive As Boolean
    Private DrawLineActivate As Boolean
    Private EllipseActivate As Boolean
    Private EllipseActive As Boolean
    Private LinePlotActivate As Boolean
    Private TriangleActivate As Boolean
    Private ChartTitle As String
    ''' <summary>
    ''' Values that Convert1 rescales in place so that, for a PolarBar chart, they add up to 100.
    ''' </summary>
    Private X4() As Double
    Private TextFont As String
    Private TextSize As Single
    Private TextBold As Boolean
    Private TextItalics As Boolean
    Private TextUnderLine As Boolean
    ''' <summary>
    ''' Pen color for both drawing tools, DrawLine1 in the draw modes and DrawLine6 in PlotTemplate;
    ''' black until something assigns it.
    ''' </summary>
    Private LineColor1 As System.Drawing.Color = System.Drawing.Color.Black
    Private TextColor1 As System.Drawing.Color
    ''' <summary>
    ''' PolarX through PolarY6 are set together by PlotTemplate from the template arrays and feed
    ''' its ternary line math.
    ''' </summary>
    Private PolarX() As Single
    Private PolarY() As Single
    Private PolarY2() As Single
    Private PolarY1() As Single
    Private PolarY3() As Single
    Private PolarY6() As Single
    ''' <summary>
    ''' Number of template lines that PlotTemplate loops over; DrawingErase1 resets it to 0.
    ''' </summary>
    Private PointCount As Integer
    Private Triangle1 As Integer
    Private Triangle2 As Integer
    Private POLARActivate As Boolean
    Private POLARAct As Boolean
    Private ShapeNum1 As Integer
    Private SymbolTextActive As Boolean
    Private SymbolAct As Boolean
    Private SymbolActive As Boolean
    Private UndoText As Single
    Private SliceLineBox As Boolean
    Private PieSliceActive As Boolean
    Private BorderST As Integer
    Private StartText As Boolean
    Private StartText1 As Boolean
    Private SymbolST As Integer
    Private ZoomStart As Boolean
    Private DrawUndo1() As String
    Private Undo As Integer
    ''' <summary>
    ''' Records the kind of the last step UndoText1 removed, either "UndoLine" or "UndoText".
    ''' </summary>
    Private DrawUndo As String
    Private TempLine1() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Runs UpdateZOrder each time the form becomes active, not only on first show.
    ''' </summary>
    Private Sub PolarGraph1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        UpdateZOrder()
    End Sub

    Private Sub PolarGraph1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

    End Sub

    ''' <summary>
    ''' Disposes the chart control and then the form, after PolarGraph1_FormClosing has let the
    ''' close go ahead.
    ''' </summary>
    Private Sub PolarGraph1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        TChart1.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub PolarGraph1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim response As DialogResult

        ' A Yes answer leaves e.Cancel False so the close proceeds; a No answer sets e.Cancel
        ' True, which keeps the form and its drawings open.
        response = MessageBox.Show("Exiting will delete all. Do you want to close the chart and delete all?", "Close Chart?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If response = DialogResult.Yes Then
            e.Cancel = False
        End If

        If response = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        ' Reached only on Yes. The chart control is disposed along with the form once it has closed.
    End Sub

    Private Sub PolarGraph1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error during setup jumps to stoperror1, which only resets the cursor, so the
        ' remaining layout and title steps are skipped without a message.
        On Error GoTo stoperror1
        Dim p22 As Point
        InitVariables()

        ZoomStart = True
        RectangleTool1.Active = False
        TChart1.Cursor = Cursors.Arrow
        ' Num 0 forces View to True; View then decides both the points label and whether Thisname
        ' is added to the window title.
        If Num = 0 Then
            View = True
        End If
        ChartTitle = Title11
        GraphType = Module1.GraphType
        ' GetGraphCoords runs before GetPlotType, and both run before the chart is resized below.
        GetGraphCoords()
        If Module1.GraphType = "PolarBar Chart" Then
            GraphType = "PolarBar Chart"
        End If
        GetPlotType()
        DTables = 0

        TChart1.Dock = DockStyle.None
        ' The chart is made square: its height is the client height less both strips, and its
        ' width copies that height. For example, a client height of 600 with two strips of 25
        ' gives a 550 by 550 chart.
        TChart1.Height = ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
        TChart1.Width = TChart1.Height
        ' Centers the chart horizontally using the form's outer width and places its top just
        ' under the two strips; with a form width of 800 and a 550 chart, X = 400 - 275 = 125.
        p22.X = CInt(Me.Width / 2 - TChart1.Width / 2)
        p22.Y = ToolStrip1.Height + MenuStrip1.Height
        TChart1.Location = p22

        If View = False Then
            PointsToolStripLabel3.Text = CStr(Loopmax)
        Else
            PointsToolStripLabel3.Text = CStr(0)
        End If
        ' Scans only the first nine characters of Thisname for "-" and keeps at most 100
        ' characters after the first one found, so "12-Sample" becomes "Sample"; a name with no
        ' dash in that range is left unchanged.
        For j As Long = 1 To 9
            If Mid(Thisname, j, 1) = "-" Then
                Thisname = Mid(Thisname, j + 1, 100)
                Exit For
            End If
        Next
        ' Example: with Arraycount11 = 4, View False and Thisname "Sample", the title is "PolarBar
        ' (4)-Sample".
        If Not View Then
            Text = "PolarBar (" & CStr(Arraycount11) & ")-" & Thisname
        Else
            Text = "PolarBar (" & CStr(Arraycount11) & ")-"
        End If
        Exit Sub
stoperror1:
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Works like a radio group: only this item stays checked, BordSize1 becomes 3, and GetPlotType
    ''' is called after the new value is in place.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ToolStripMenuItem5.Checked = False
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = True
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 3
        GetPlotType()
    End Sub

    ''' <summary>
    ''' Same pattern as ToolStripMenuItem7_Click, with BordSize1 set to 1.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ToolStripMenuItem5.Checked = True
        ToolStripMenuItem6.Checked = False
        ToolStripMenuItem7.Checked = False
        ToolStripMenuItem8.Checked = False
        ToolStripMenuItem9.Checked = False
        BordSize1 = 1
        GetPlotType()
    End Sub

    ''' <summary>
    ''' Clears every drawing-mode flag, both the form's own and shared ones such as DrawText and
    ''' DrawSymbol, and stops DrawLine1 from accepting new drawing. LineDraw1, Ellipse1, PenDraw1
    ''' and SymbolText call it before setting their own flags, so only one mode is left on.
    ''' </summary>
    Public Sub UnDoStatus()
        DrawLine = False
        DrawLineActive = False
        DrawLineActivate = False

        PieSliceActive = False
        SliceLineBox = False

        SymbolActive = False
        SymbolAct = False

        SymbolTextActive = False
        SymbolActive = False

        StartText = False
        StartText1 = False

        RectngleActivate = False
        EllipseActive = False

        StartText1 = False
        LinePlotActivate = False

        TriangleActivate = False
        LinePlotActive = False

        LinePlotActivate = False
        TriangleActive = False

        POLARAct = False
        POLARActivate = False

        MovePoint = False
        DrawText = False
        DrawSymbol = False
        DrawLineSelect = False
        DrawBoxSelect = False
        DrawEllipseSelect = False

        DrawLine1.EnableDraw = False

    End Sub

    ''' <summary>
    ''' For "PolarBar Chart" only, sums X4 over entries 0 to Loopmax - 1 and turns each entry into
    ''' its percent share of that total; for example, 2, 3 and 5 (total 10) become 20, 30 and 50.
    ''' The case is chosen from Module1.GraphType, not the form's copy, and other graph types leave
    ''' X4 unchanged.
    ''' </summary>
    Public Sub Convert1()
        On Error GoTo stoperror1
        Dim total1 As Single = 0
        Dim counter As Integer

        Select Case Module1.GraphType
            Case "PolarBar Chart"
                For counter = 0 To Loopmax - 1
                    total1 += X4(counter)
                Next
                For counter = 0 To Loopmax - 1
                    X4(counter) = (X4(counter)) / total1 * 100
                Next

        End Select
        Exit Sub
stoperror1:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ᠭ (read by GetGraphCoords) from the ColSet1 palette for entries 1 to Loopmax. Entry 0 is never set here.
    ''' </summary>
    Public Sub GetColors()

        ' An error inside the loop jumps to stoperror1, which only resets the cursor, so entries
        ' after the failing one stay unfilled.
        On Error GoTo stoperror1

        Dim i As Long
        '        '======================================
        '        '   May change symbol colors
        '        '======================================
        For i = 1 To Loopmax
            ' ᠭ is grown by one on each pass, so after the loop its upper bound equals
            ' Loopmax.
            ReDim Preserve ᠭ(i)
            ' Codes below 1 or above 14 are replaced by 5 and written back to ColorCode, and each
            ' valid code picks the ColSet1 entry with the same number, so ColorCode(3) = 0 ends as
            ' 5 and ᠭ(3) takes ColSet1(5).
            Select Case ColorCode(i)
                Case Is < 1, Is > 14
                    ColorCode(i) = 5
            End Select
            'If redraw symbols with another set of colors then clear area
            If ColorCode(i) = 1 Then ᠭ(i) = ColSet1(1)
            If ColorCode(i) = 2 Then ᠭ(i) = ColSet1(2)
            If ColorCode(i) = 3 Then ᠭ(i) = ColSet1(3)
            If ColorCode(i) = 4 Then ᠭ(i) = ColSet1(4)
            If ColorCode(i) = 5 Then ᠭ(i) = ColSet1(5)
            If ColorCode(i) = 6 Then ᠭ(i) = ColSet1(6)
            If ColorCode(i) = 7 Then ᠭ(i) = ColSet1(7)
            If ColorCode(i) = 8 Then ᠭ(i) = ColSet1(8)
            If ColorCode(i) = 9 Then ᠭ(i) = ColSet1(9)
            If ColorCode(i) = 10 Then ᠭ(i) = ColSet1(10)
            If ColorCode(i) = 11 Then ᠭ(i) = ColSet1(11)
            If ColorCode(i) = 12 Then ᠭ(i) = ColSet1(12)
            If ColorCode(i) = 13 Then ᠭ(i) = ColSet1(13)
            If ColorCode(i) = 14 Then ᠭ(i) = ColSet1(14)
            If ColorCode(i) = 15 Then ᠭ(i) = ColSet1(15)
        Next i
        Exit Sub
stoperror1:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub PolarGraph1_MaximumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged

    End Sub

    Private Sub PolarGraph1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub PolarGraph1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    ''' <summary>
    ''' Copies the shared template arrays into the Polar fields, resets DrawLine6 to a solid 1-pixel
    ''' pen in LineColor1 with no lines, and, only for a Ternary graph, adds one DrawLine6 line for
    ''' each template entry from 1 to PointCount. Any error shows its description in a message box.
    ''' </summary>
    Public Sub PlotTemplate()
        Dim SelectLine6() As Steema.TeeChart.Tools.DrawLineItem
        On Error GoTo stoperror1
        Dim Tpan As Single
        Dim Xpan As Single
        Dim Ypan As Single
        Dim Tpan1 As Single
        Dim Ztan As Single
        Dim ZTan1 As Single
        Dim MyPosX1 As Single
        Dim MyPosY1 As Single
        Dim MyPosX2 As Single
        Dim MyPosY2 As Single

        Dim i As Integer

        ' Each template line read by Open Template runs from the point (top X, left Y, right C) to
        ' the point (top X size, left Y size, right U).
        PointCount = numVtemplate
        PolarX = VXplottemplate
        PolarY2 = VYplottemplate
        PolarY3 = VCplottemplate
        PolarY = Xsizetemplate
        PolarY1 = Ysizetemplate
        PolarY6 = Uplot

        DrawLine6.Pen.Color = LineColor1
        DrawLine6.Pen.Width = 1
        DrawLine6.Active = True
        DrawLine6.EnableSelect = False
        ' Clearing first means each call replaces the template lines already on the chart instead
        ' of adding to them.
        DrawLine6.Lines.Clear()
        DrawLine6.Pen.Style = Drawing2D.DashStyle.Solid

        If GraphType = "Ternary" Then
            For i = 1 To PointCount
                ' SelectLine6 grows to index i on each pass; index 0 is never used.
                ReDim Preserve SelectLine6(i)
                'create a new line

                If PolarY2(i) > 0 Or PolarY3(i) > 0 Then
                    ' Tpan is the right value's percent share of left plus right. When neither is
                    ' above 0 the share is 0. Example: left 30 and right 10 give Tpan = 100 * 10 /
                    ' 40 = 25.
                    Tpan = 100 * (PolarY3(i) / (PolarY2(i) + PolarY3(i)))
                Else
                    Tpan = 0
                End If

                ' With top value a, Xpan equals (100 - a) * Tpan / 100 + a / 2 and Ypan equals a,
                ' so the point moves along the row at height a, between a / 2 and 100 - a / 2.
                ' Example: a = 40 and Tpan = 25 give Xpan = 60 * 0.25 + 20 = 35 and Ypan = 40.
                Xpan = (100 - (PolarX(i) * 0.5) - (PolarX(i) * 0.5)) * (Tpan / 100) + (PolarX(i) * 0.5)
                Ypan = PolarX(i)

                If PolarY1(i) > 0 Or PolarY6(i) > 0 Then
                    ' The end point's share is found the same way, from its left and right sizes.
                    Tpan1 = 100 * (PolarY6(i) / (PolarY1(i) + PolarY6(i)))
                Else
                    Tpan1 = 0
                End If

                ' The end point uses the same row formula, with PolarY as the top value and Tpan1
                ' as the share.
                Ztan = (100 - (PolarY(i) * 0.5) - (PolarY(i) * 0.5)) * (Tpan1 / 100) + (PolarY(i) * 0.5)
                ZTan1 = PolarY(i)

                MyPosX1 = Xpan
                MyPosY1 = Ypan

                MyPosX2 = Ztan
                MyPosY2 = ZTan1

                ' Each line is created on DrawLine6, with its start and end given as PointDouble
                ' chart values.
                SelectLine6(i) = New Steema.TeeChart.Tools.DrawLineItem(DrawLine6)
                SelectLine6(i).StartPos = New Steema.TeeChart.Drawing.PointDouble(MyPosX1, MyPosY1)
                SelectLine6(i).EndPos = New Steema.TeeChart.Drawing.PointDouble(MyPosX2, MyPosY2)

                ' EnableDraw is kept False for DrawLine6, and EnableSelect was set False above, so
                ' these template lines are placed by code only.
                DrawLine6.EnableDraw = False
            Next i
        End If
        Exit Sub
stoperror1:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Template Error")
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns SymbolType1(i) into a Symbol(i) code by adding 32, so 1 gives 33 and 12 gives 44. An
    ''' out-of-range code is first reset to 2 in SymbolType1 and so maps to 34. i is passed ByRef
    ''' but is not changed.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)

        If SymbolType1(i) < 1 Or SymbolType1(i) > 12 Then
            SymbolType1(i) = 2
        End If

        If SymbolType1(i) = 1 Then
            Symbol(i) = 33
        End If

        If SymbolType1(i) = 2 Then
            Symbol(i) = 34
        End If
        If SymbolType1(i) = 3 Then
            Symbol(i) = 35
        End If
        If SymbolType1(i) = 4 Then
            Symbol(i) = 36
        End If
        If SymbolType1(i) = 5 Then
            Symbol(i) = 37
        End If
        If SymbolType1(i) = 6 Then
            Symbol(i) = 38
        End If
        If SymbolType1(i) = 7 Then
            Symbol(i) = 39
        End If
        If SymbolType1(i) = 8 Then
            Symbol(i) = 40
        End If
        If SymbolType1(i) = 9 Then
            Symbol(i) = 41
        End If
        If SymbolType1(i) = 10 Then
            Symbol(i) = 42
        End If
        If SymbolType1(i) = 11 Then
            Symbol(i) = 43
        End If
        If SymbolType1(i) = 12 Then
            Symbol(i) = 44
        End If
        If SymbolType1(i) = 13 Then
            Symbol(i) = 45
        End If
        If SymbolType1(i) = 14 Then
            Symbol(i) = 46
        End If

    End Sub


    Public Sub ConvertColors(ByRef I As Integer)

        On Error GoTo stoperror1
        '      '=====================================================================
        '      'ᠭ array has to be redimensioned to hold the reclassed colours
        '      '=====================================================================
        ReDim Preserve ᠭ(I)
        Select Case ColorCode(I)
            Case Is < 1, Is > 14
                ColorCode(I) = 5
        End Select
        'If redraw symbols with another set of colors then clear area
        If ColorCode(I) = 1 Then ᠭ(I) = ColSet1(1)
        If ColorCode(I) = 2 Then ᠭ(I) = ColSet1(2)
        If ColorCode(I) = 3 Then ᠭ(I) = ColSet1(3)
        If ColorCode(I) = 4 Then ᠭ(I) = ColSet1(4)
        If ColorCode(I) = 5 Then ᠭ(I) = ColSet1(5)
        If ColorCode(I) = 6 Then ᠭ(I) = ColSet1(6)
        If ColorCode(I) = 7 Then ᠭ(I) = ColSet1(7)
        If ColorCode(I) = 8 Then ᠭ(I) = ColSet1(8)
        If ColorCode(I) = 9 Then ᠭ(I) = ColSet1(9)
        If ColorCode(I) = 10 Then ᠭ(I) = ColSet1(10)
        If ColorCode(I) = 11 Then ᠭ(I) = ColSet1(11)
        If ColorCode(I) = 12 Then ᠭ(I) = ColSet1(12)
        If ColorCode(I) = 13 Then ᠭ(I) = ColSet1(13)
        If ColorCode(I) = 14 Then ᠭ(I) = ColSet1(14)
        If ColorCode(I) = 15 Then ᠭ(I) = ColSet1(15)
        Exit Sub
stoperror1:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each toolbar button below forwards to a single method: erase all, undo, pen, box, line,
    ''' text, fonts and symbol.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        DrawingErase1()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UndoText1()
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        PenDraw1()
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        BoxDraw1()
    End Sub
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        LineDraw1()
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        InsertText1()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        ChangeFonts()
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        SymbolText()
    End Sub
    ''' <summary>
    ''' Sets up DrawLine1 for straight lines. UnDoStatus first drops any other mode, and the style
    ''' is set back to Line because Ellipse1 switches the same tool to Ellipse.
    ''' </summary>
    Public Sub LineDraw1()
        UnDoStatus()
        LinePlotActivate = True
        LinePlotActive = True
        DrawLineSelect = True
        DrawLine1.Active = True
        DrawLine1.Pen.Color = LineColor1
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
        DrawLine1.EnableDraw = True

    End Sub

    ''' <summary>
    ''' Undoes only the most recent drawing step. Afterwards both undo controls are disabled and
    ''' UndoCount returns to 0, so undo stays off until something re-enables it. Any error, including
    ''' UndoAction not being allocated, is swallowed by the empty handler.
    ''' </summary>
    Private Sub UndoText1()
        On Error GoTo Procedure_Err
        ' Only the entry at UndoCount is checked, so one kind of step is undone per click, and a
        ' line is undone only while DrawLine1 still holds lines.
        If UndoAction(UndoCount) = "UndoLine" And DrawLine1.Lines.Count > 0 Then
            ' Clamps the counter to the real line count so the index below stays in range; with
            ' DrawLineCount 5 and 3 lines, item 2 is deleted and the counter ends at 2.
            If DrawLineCount > DrawLine1.Lines.Count Then
                DrawLineCount = DrawLine1.Lines.Count
            End If
            ' DrawLineCount is a count, so the newest line is at DrawLineCount - 1.
            DrawLine1.Selected = DrawLine1.Lines.Item(DrawLineCount - 1)
            DrawLine1.DeleteSelected()
            DrawLineCount = DrawLineCount - 1

            DrawUndo = "UndoLine"


            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            UndoCount = 0
            TChart1.Refresh()

        ElseIf UndoAction(UndoCount) = "UndoText" And VarTextCount > 0 Then
            ' TextBox1 is 1-based and VarTextCount is its count. The topmost entry is disposed,
            ' and the count is lowered so it is not touched again.
            TextBox1(VarTextCount).EndEdit()
            TextBox1(VarTextCount).Active = False

            TextBox1(VarTextCount).Dispose()   'Keep disposing because text on TextBox1 always enabled 
            VarTextCount = VarTextCount - 1
            DrawUndo = "UndoText"


            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            UndoCount = 0
            TChart1.Refresh()
        ElseIf VarTextCount = 0 And DrawLineCount = 0 Then
            ToolStripButton2.Enabled = False
            UndoDrawToolStripMenuItem.Enabled = False
            GoTo Procedure_Exit
        End If
Procedure_Exit:
        Exit Sub
Procedure_Err:

    End Sub
    Private Sub DrawingErase1()
        ' The undo button is disabled before the question, so it stays off even when the user
        ' answers No.
        ToolStripButton2.Enabled = False
        Dim response As DialogResult
        Dim i As Integer

        response = MessageBox.Show("This will delete all. Do you want to delete all drawings and text?", "Delete All?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If response = DialogResult.Yes Then 'User chose Yes.

        End If

        If response = DialogResult.No Then 'User chose No
            Exit Sub
        End If
        ' Disposed TextBox1 entries stay in the array. Resetting VarTextCount to 0 below is
        ' what stops them from being reused.
        For i = 1 To VarTextCount
            TextBox1(i).EndEdit()
            TextBox1(i).Active = False
            TextBox1(i).Dispose()   'Keep Dispose because text on TextBox1 always enabled 
            TextBox1(i).Invalidate()
        Next
        ' Lines are deleted from last to first so that removing one does not shift the index of
        ' those still to be visited.
        For i = DrawLine1.Lines.Count - 1 To 0 Step -1
            DrawLine1.Selected = DrawLine1.Lines(i)
            DrawLine1.DeleteSelected()
        Next
        DrawLine1.Lines.Clear()

        ' The following Clear empties DrawLine6 as well, which removes the template lines laid out
        ' by PlotTemplate.
        For i = DrawLine6.Lines.Count - 1 To 1 Step -1
            DrawLine6.Lines.RemoveAt(i)
        Next
        DrawLine6.Lines.Clear()
        ' Clears the mode flags and zeroes every counter so that the next drawing, text box or
        ' undo starts from an empty state.
        RectngleActivate = False
        EllipseActive = False
        EllipseActivate = False
        LinePlotActivate = False
        TriangleActivate = False
        POLARAct = False
        LinePlotActive = False
        TriangleActive = False
        POLARActivate = False
        SymbolAct = False
        SymbolTextActive = False
        BorderST = 0
        SymbolST = 0
        ShapeNum1 = 0
        TextST = 0
        VarTextCount = 0
        UndoText = 0
        DrawLineCount = 0
        UndoCount = 0
        Triangle2 = 0
        PointCount = 0
        Triangle1 = 0
        DrawLine1.EnableDraw = False
        DrawLine = False
        DrawLineActive = False
        DrawLineActivate = False
        CountTable = 0
    End Sub

    ''' <summary>
    ''' Switches DrawLine1 to drawing ellipses and turns off the 3D view first; UnDoStatus runs
    ''' before the flags are set, so ellipse mode is the only one left on.
    ''' </summary>
    Public Sub Ellipse1()
        UnDoStatus()
        SliceLineBox = True
        PieSliceActive = True
        DrawEllipseSelect = True

        TChart1.Aspect.View3D = False

        DrawLine1.Active = True
        DrawLine1.Pen.Color = LineColor1

        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True
    End Sub

    ''' <summary>
    ''' Shows a font dialog with color enabled and, on OK, stores its font name, size, style and
    ''' color in the Text fields. Unlike the mode methods, it leaves the current drawing mode as it
    ''' is.
    ''' </summary>
    Public Sub ChangeFonts()
        On Error GoTo stoperror1
        'change fonts for text
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        ' A cancelled dialog sets CancelSelect to -1. It is reset to 0 and the current text
        ' settings are kept.
        If CancelSelect = -1 Then CancelSelect = 0 : Exit Sub
        TextFont = FontDialog1.Font.Name
        TextSize = FontDialog1.Font.Size
        TextBold = FontDialog1.Font.Bold
        TextItalics = FontDialog1.Font.Italic
        TextUnderLine = FontDialog1.Font.Underline
        TextColor1 = FontDialog1.Color
        Exit Sub
stoperror1:
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' After the Font2 dialog closes, reads Cancel1, NewSymbolFont, NewSymbolColor and SelSymbol. A
    ''' Cancel1 of -1 is reset to 0 and the method returns before any mode or font changes.
    ''' </summary>
    Public Sub SymbolText()
        On Error GoTo stoperror1


        'select symbol font and color
        My.Forms.Font2.ShowDialog()

        If Cancel1 = -1 Then Cancel1 = 0 : Exit Sub
        ' Existing modes are cleared only after a confirmed choice, so cancelling keeps the
        ' previous mode.
        UnDoStatus()

        SymbolTextActive = True
        SymbolAct = True
        TextFont = NewSymbolFont.Name
        TextSize = NewSymbolFont.Size
        TextBold = NewSymbolFont.Bold
        TextItalics = NewSymbolFont.Italic
        TextUnderLine = NewSymbolFont.Underline
        TextColor1 = NewSymbolColor
        ' The chart click (PolarGraph1_MouseDown) places the symbol with these settings.
        DrawSymbol = True
        ' Copies the chosen font and color into the shared DrawText settings, so the placed symbol
        ' uses the dialog's choice.
        DrawTextFont = TextFont
        DrawTextFonstSize = TextSize
        DrawTextBold = TextBold
        DrawTextItalic = TextItalics
        DrawTextunderLine = TextUnderLine
        TextColor = TextColor1
        ' An empty SelSymbol leaves SymbolType at its previous value, while the font settings
        ' above are still applied.
        If SelSymbol = "" Then Exit Sub
        SymbolType = SelSymbol
        Exit Sub
stoperror1:
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Only clears all drawing modes through UnDoStatus, which leaves DrawLine1 unable to draw.
    ''' </summary>
    Public Sub PenDraw1()
        UnDoStatus()
    End Sub


End Class
