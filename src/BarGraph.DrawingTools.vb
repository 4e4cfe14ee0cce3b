' Provides the drawing, undo, font and colour tools of a bar-chart form, and copies loaded rows
' into the arrays the bar series use. Toolbar buttons and menu items call small setup methods that
' arm the chart tool DrawLine1 in line, rectangle or ellipse style, or that store a font for text
' or symbols in the shared Glob fields. UndoDraw removes the newest line or text item, and
' EraseAllDraw removes all of them after a Yes/No question and resets the shared tool flags and
' counters. GetGraphCoords turns Num loaded rows into zero-based arrays and, for some graph types,
' keeps only rows inside the axis limits. The font and colour menu items store their choice in
' shared fields and then call InitBar1 and GetGraphType.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Symbol code per row; ConvertSymbol sets it to the code plus 32, and GetGraphCoords sets it
    ''' to the raw code.
    ''' </summary>
    Dim Col() As Single
    ''' <summary>
    ''' Colour values per row, picked from ColSet1 by ConvertColors and later read with
    ''' ColorTranslator.FromOle.
    ''' </summary>
    Dim ColorX() As Long
    ''' <summary>
    ''' Row colours as Color values; GetGraphCoords shifts and compacts them along with the data
    ''' arrays.
    ''' </summary>
    Dim LastColor() As System.Drawing.Color
    ''' <summary>
    ''' Row count: set to Num at the start of GetGraphCoords, then to the count of kept rows when a
    ''' range filter runs.
    ''' </summary>
    Dim XValZ As Long
    ''' <summary>
    ''' Symbol code per row, always forced into 1 to 14 by GetGraphCoords before it is stored.
    ''' </summary>
    Dim LvY() As Single
    Dim LvData() As String
    Dim LastSymbol As Integer
    Dim LvLabel() As String
    Dim MDBox As Boolean
    Dim MDLine As Boolean
    Dim TextB As Boolean
    Dim CurrentShape As Integer
    Dim CurrentEllipse As Integer
    Dim CurrentLine As Integer
    ''' <summary>
    ''' Both start at 0 in GetGraphCoords, so DataMax is never below 0 and DataMin never above 0.
    ''' </summary>
    Dim DataMax As Single
    Dim DataMin As Single
    Dim FirstMouseToolX As Boolean
    Dim FirstMouseToolY As Boolean
    Dim FirstMouseDown As Boolean
    Dim BoxPenActive As Boolean
    Dim BoxB As Boolean
    Dim LineEnable As Boolean
    Dim MDText As Boolean
    Dim SymbSize() As Double
    Dim YArray() As Double
    Dim YArray1() As Double
    Dim YArray2() As Double
    Dim YArray3() As Double
    Dim GlobFont As String
    Dim GlobFontSize As Single
    Dim GlobFontBold As Boolean
    Dim GlobFontItalic As Boolean
    Dim GlobFontUnderline As Boolean
    Dim GlobAxesLabelFontColor As System.Drawing.Color
    Dim GlobAxesFontColor As System.Drawing.Color
    Dim GlobAxesTFontColor As System.Drawing.Color
    Dim GlobFontColor As System.Drawing.Color
    Dim XArray() As Single
    Dim counterY As Integer
    Dim GlobFontColorB As System.Drawing.Color
    Dim counterX As Integer
    Dim counterZ As Integer
    Dim PenEnable As Boolean
    Dim Text1Active As Boolean
    Dim XMin As Single
    Dim XMax As Single
    Dim YMin As Single
    Dim YMax As Single
    Dim NewDraw As Boolean
    Dim XAxisA As Boolean
    Dim IndexLabel As Integer
    Dim FirstFontText As Boolean
    Dim FirstMouse As Boolean
    Dim LastMinX As Single
    Dim LastMaxX As Single
    Dim LastMinY As Single
    Dim LastMaxY As Single
    Dim EndYDiff As Single
    Dim MDEllipse As Boolean
    Dim EllipseB As Boolean
    Dim NumberLines As Integer
    Dim NumberShapes As Integer
    Dim UndoOption() As String
    Dim Index As Integer
    ''' <summary>
    ''' Set by UndoDraw to "UndoLine" or "UndoText" to record which kind of item the last undo
    ''' removed.
    ''' </summary>
    Dim LastUndoLine As String
    Dim TeeExtras() As Steema.TeeChart.Tools.RectangleTool
    Dim AxesAnnotation As Steema.TeeChart.Tools.Annotation

    ''' <summary>
    ''' Maps a symbol code to a value 32 higher, so 1 gives 33 and 14 gives 46; i is passed ByRef
    ''' but never changed.
    ''' </summary>
    Public Sub ConvertSymbol(ByRef i As Integer)
        ' Codes outside 1 to 14, including 0, are first rewritten to 5, so the result is always
        ' between 33 and 46.
        If LvY(i) < 1 Or LvY(i) > 14 Then LvY(i) = 5
        If LvY(i) = 1 Then Col(i) = 33
        If LvY(i) = 2 Then Col(i) = 34
        If LvY(i) = 3 Then Col(i) = 35
        If LvY(i) = 4 Then Col(i) = 36
        If LvY(i) = 5 Then Col(i) = 37
        If LvY(i) = 6 Then Col(i) = 38
        If LvY(i) = 7 Then Col(i) = 39
        If LvY(i) = 8 Then Col(i) = 40
        If LvY(i) = 9 Then Col(i) = 41
        If LvY(i) = 10 Then Col(i) = 42
        If LvY(i) = 11 Then Col(i) = 43
        If LvY(i) = 12 Then Col(i) = 44
        If LvY(i) = 13 Then Col(i) = 45
        If LvY(i) = 14 Then Col(i) = 46
    End Sub

    ''' <summary>
    ''' Fills ColorX(I) from ColSet1 by the row's ColorCode; any runtime error only resets the
    ''' cursor and leaves ColorX(I) as it was.
    ''' </summary>
    Public Sub ConvertColors(ByRef I As Integer)
        On Error GoTo ErrorCancel
        ReDim Preserve ColorX(I)
        ' Codes below 1 or above 14 are replaced with 5 in ColorCode itself, so the row keeps the
        ' new code afterwards.
        If ColorCode(I) < 1 Or ColorCode(I) > 14 Then ColorCode(I) = 5
        If ColorCode(I) = 1 Then ColorX(I) = ColSet1(1)
        If ColorCode(I) = 2 Then ColorX(I) = ColSet1(2)
        If ColorCode(I) = 3 Then ColorX(I) = ColSet1(3)
        If ColorCode(I) = 4 Then ColorX(I) = ColSet1(4)
        If ColorCode(I) = 5 Then ColorX(I) = ColSet1(5)
        If ColorCode(I) = 6 Then ColorX(I) = ColSet1(6)
        If ColorCode(I) = 7 Then ColorX(I) = ColSet1(7)
        If ColorCode(I) = 8 Then ColorX(I) = ColSet1(8)
        If ColorCode(I) = 9 Then ColorX(I) = ColSet1(9)
        If ColorCode(I) = 10 Then ColorX(I) = ColSet1(10)
        If ColorCode(I) = 11 Then ColorX(I) = ColSet1(11)
        If ColorCode(I) = 12 Then ColorX(I) = ColSet1(12)
        If ColorCode(I) = 13 Then ColorX(I) = ColSet1(13)
        If ColorCode(I) = 14 Then ColorX(I) = ColSet1(14)
        If ColorCode(I) = 15 Then ColorX(I) = ColSet1(15)
        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub XToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XToolStripTextBox1.Click
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        EraseAllDraw()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        UndoDraw()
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
    ''' Arms DrawLine1 for straight lines; unlike the box and ellipse tools it leaves the 3D view
    ''' setting unchanged.
    ''' </summary>
    Public Sub LineDraw1()
        UnDoStatus()
        LineEnable = True
        MDLine = True
        DrawLine1.Active = True
        ' Drawn shapes take the diagram colour, which DiagramColorToolStripMenuItem_Click sets.
        DrawLine1.Pen.Color = GlobAxesTFontColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Line
        DrawLine1.EnableDraw = True

    End Sub


    ''' <summary>
    ''' Removes one item, chosen by UndoList(UndoCount): the newest DrawLine1 line or the newest
    ''' text annotation.
    ''' </summary>
    Private Sub UndoDraw()
        On Error GoTo UndoErr

        ' Lines are taken from the position LineCount - 1, so LineCount must track how many lines
        ' were drawn.
        If UndoList(UndoCount) = "UndoLine" And DrawLine1.Lines.Count > 0 Then

            If LineCount > DrawLine1.Lines.Count Then LineCount = DrawLine1.Lines.Count

            ' The clamp above keeps this index within the list. If LineCount is 0 while lines
            ' exist, the index is -1 and the error handler ends the sub with nothing removed.
            DrawLine1.Selected = DrawLine1.Lines(LineCount - 1)

            DrawLine1.DeleteSelected()

            ' Any runtime error jumps to UndoErr at the end, so a failed step leaves the counters
            ' as they were before it.
            LineCount = LineCount - 1

            LastUndoLine = "UndoLine"

            ' After one removal both undo controls are disabled and UndoCount returns to 0, so each
            ' enabling allows one undo step.
            Me.ToolStripButton2.Enabled = False
            Me.UndoDrawToolStripMenuItem.Enabled = False
            UndoCount = 0
            TChart1.Refresh()
        ElseIf UndoList(UndoCount) = "UndoText" And TextCount > 0 Then

            ' Text tools are removed from the top of the stack, TextTools(TextCount), and editing
            ' is ended first so no open editor is left on a disposed tool.
            CType(TextTools(TextCount), Steema.TeeChart.Tools.Annotation).EndEdit()

            TextTools(TextCount).Active = False

            TextTools(TextCount).Dispose()

            ' Moving the count down means the next undo, or the next new text, uses the slot
            ' below.
            TextCount = TextCount - 1

            LastUndoLine = "UndoText"

            Me.ToolStripButton2.Enabled = False

            Me.UndoDrawToolStripMenuItem.Enabled = False

            UndoCount = 0

            TChart1.Refresh()

        ElseIf TextCount = 0 And LineCount = 0 Then
            Me.ToolStripButton2.Enabled = False
            Me.UndoDrawToolStripMenuItem.Enabled = False


        End If

UndoErr:
    End Sub

    ''' <summary>
    ''' Edit > Delete All does the same as the Delete All button.
    ''' </summary>
    Private Sub DeleteAll()
        EraseAllDraw()
    End Sub

    ''' <summary>
    ''' Asks first, then disposes every text tool, deletes every drawn line and resets the shared
    ''' tool state.
    ''' </summary>
    Private Sub EraseAllDraw()

        ' The undo button is disabled before the question, so it stays disabled even when the user
        ' answers No.
        Me.ToolStripButton2.Enabled = False

        Dim msg1 As String
        msg1 = "This will delete all. Do you want to delete all drawings and text?" 'define message.
        Dim title As String
        title = "Delete All?" ' Define title.

        ' Display message.
        Dim response As Object
        response = MessageBox.Show(msg1, title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Only Yes continues; the Yes branch is empty so control falls through to the removal
        ' code.
        If response = DialogResult.Yes Then
        ElseIf response = DialogResult.No Then
            Exit Sub
        End If

        Dim i1 As Integer
        ' TextTools is used from index 1 to TextCount; index 0 is not touched.
        For i1 = 1 To TextCount

            CType(TextTools(i1), Steema.TeeChart.Tools.Annotation).EndEdit()

            TextTools(i1).Active = False

            TextTools(i1).Dispose()

            TextTools(i1).Invalidate()

        Next i1

        Dim i2 As Integer

        ' Lines are deleted from the last index down, so the indexes not yet visited stay valid as
        ' the list shrinks.
        For i2 = DrawLine1.Lines.Count - 1 To 0 Step -1

            DrawLine1.Selected = DrawLine1.Lines(i2)
            DrawLine1.DeleteSelected()

        Next i2


        ' Clears any lines the loop above left in the collection.
        DrawLine1.Lines.Clear()

        Dim i5 As Integer

        ' These loops stop at index 1; the element at index 0 is removed by the Clear call after
        ' each loop.
        For i5 = DrawLine5.Lines.Count - 1 To 1 Step -1

            DrawLine5.Lines.RemoveAt(i5)

        Next i5


        DrawLine5.Lines.Clear()

        Dim i6 As Integer

        For i6 = DrawLine6.Lines.Count - 1 To 1 Step -1

            DrawLine6.Lines.RemoveAt(i6)

        Next i6

        DrawLine6.Lines.Clear()

        ' Turns every tool mode off, so no mouse action draws until a tool is chosen again.
        MDBox = False
        BoxB = False
        BoxPenActive = False
        LineEnable = False
        MDText = False
        Text1Active = False
        MDLine = False
        TextB = False
        PenEnable = False
        FirstMouse = False
        FirstFontText = False
        NumberLines = 0
        NumberShapes = 0
        IndexLabel = 0
        CurrentShape = 0
        ' With TextCount and LineCount at 0, the next text tool is stored at index 1 and undo
        ' finds nothing to remove.
        TextCount = 0
        EndYDiff = 0
        LineCount = 0
        counterZ = 0
        counterY = 0
        counterX = 0
        FirstMouseToolX = False
        FirstMouseToolY = False
        FirstMouseDown = False
        DrawLine1.EnableDraw = False
        LastSymbol = 0

    End Sub


    ''' <summary>
    ''' Arms DrawLine1 to draw ellipses and switches the chart to 2D first.
    ''' </summary>
    Public Sub Ellipse1()
        UnDoStatus()
        MDEllipse = True
        EllipseB = True
        Me.TChart1.Aspect.View3D = False

        DrawLine1.Active = True
        DrawLine1.Pen.Color = GlobAxesTFontColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Ellipse
        DrawLine1.EnableDraw = True
    End Sub

    ''' <summary>
    ''' Stores the font chosen in FontDialog1 as the global text font; Cancel leaves the Glob fields
    ''' unchanged.
    ''' </summary>
    Public Sub ChangeFonts()
        On Error GoTo ErrorCancel
        FontDialog1.ShowColor = True
        ' Cancel is passed through CancelSelect as -1 and reset to 0 at once, so the next dialog
        ' starts with the flag clear.
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        GlobFont = Me.FontDialog1.Font.Name
        GlobFontSize = FontDialog1.Font.Size
        GlobFontBold = FontDialog1.Font.Bold
        GlobFontItalic = FontDialog1.Font.Italic
        GlobFontUnderline = FontDialog1.Font.Underline
        GlobFontColor = FontDialog1.Color
Error1:
        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows Font2 and copies NewSymbolFont, NewSymbolColor and SelSymbol into the shared font
    ''' fields and Module1.SymbolType.
    ''' </summary>
    Public Sub SymbolText()
        On Error GoTo ErrorCancel
        Font2.ShowDialog()
        ' Cancel1 = -1 is read as a cancelled choice; it is reset to 0 so the next call starts
        ' clear.
        If Cancel1 = -1 Then
            Cancel1 = 0
            Exit Sub
        End If
        UnDoStatus()
        ' Both flags are set before the font values, and EraseAllDraw and SetVarsBG set them back
        ' to False.
        FirstFontText = True
        FirstMouse = True
        GlobFont = NewSymbolFont.Name
        GlobFontSize = NewSymbolFont.Size
        GlobFontBold = NewSymbolFont.Bold
        GlobFontItalic = NewSymbolFont.Italic
        GlobFontUnderline = NewSymbolFont.Underline
        GlobFontColor = NewSymbolColor
        ' An empty SelSymbol still keeps the font taken above, but Module1.SymbolType keeps its
        ' earlier value.
        If SelSymbol = "" Then
            Exit Sub
        End If
        Module1.SymbolType = SelSymbol
Error1:
        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Only calls UnDoStatus; no DrawLine1 setting is changed here.
    ''' </summary>
    Public Sub PenDraw1()
        UnDoStatus()
    End Sub

    ''' <summary>
    ''' Copies Num rows, held at indexes 1 to Num, into the form arrays at indexes 0 to Num - 1,
    ''' fills the bar series arrays and sets the legend labels. A runtime error stops it part way
    ''' and only resets the cursor.
    ''' </summary>
    Public Sub GetGraphCoords()
        On Error GoTo ErrorCancel
        ' The rows the reader left: Num rows, at indexes 1 to Num.
        XValZ = CLng(Num)
        ' Preserve keeps the rows in XVal while making sure index Num exists.
        ReDim Preserve XVal(XValZ)
        Dim p1 As Short
        p1 = 0
        DataMax = 0
        DataMin = 0
        Dim xz As Long
        ' The For bound is read once, so the XValZ = p1 lines below do not shorten this loop;
        ' every row is visited.
        For xz = 1 To XValZ
            ' Arrays grow one slot per row with Preserve, so earlier rows and the index 0 slot
            ' survive.
            ReDim Preserve XArray(xz)
            ReDim Preserve YArray(xz)
            ReDim Preserve YArray1(xz)
            ReDim Preserve YArray2(xz)
            ReDim Preserve YArray3(xz)
            ReDim Preserve LastColor(xz)
            ReDim Preserve Col(xz)

            ReDim Preserve LvData(xz)
            ReDim Preserve LvLabel(xz)
            ReDim Preserve LvY(xz)
            ReDim Preserve SymbSize(xz)

            ' The four value columns come from Min1 to Min4, and each row gets the shared
            ' SymbSize1.
            YArray(xz) = Min1(xz)
            YArray1(xz) = Min2(xz)
            YArray2(xz) = Min3(xz)
            YArray3(xz) = Min4(xz)

            SymbSize(xz) = SymbSize1

            XArray(xz) = XVal(xz)

            ConvertColors(xz)


            If SampleCol = 0 Then
                DataB(0, xz) = Nothing
            End If
            LvData(xz) = DataB(SampleCol, xz)


            ' Out-of-range symbol codes become 5 in Symbol itself before LvY and Col copy them.
            If Symbol(xz) < 1 Or Symbol(xz) > 14 Then Symbol(xz) = 5


            LvY(xz) = Symbol(xz)

            LvLabel(xz) = DataB(NameCol, xz)

            Col(xz) = Symbol(xz)

            LastColor(xz) = System.Drawing.ColorTranslator.FromOle(ColorX(xz))


            ' Copies row xz to index xz - 1, so row 1 lands at index 0 and row Num at index Num -
            ' 1.
            LvY(xz - 1) = LvY(xz)

            YArray(xz - 1) = YArray(xz)

            YArray1(xz - 1) = YArray1(xz)

            YArray2(xz - 1) = YArray2(xz)

            LastColor(xz - 1) = LastColor(xz)

            LvData(xz - 1) = LvData(xz)

            XArray(xz - 1) = XArray(xz)

            LvLabel(xz - 1) = LvLabel(xz)


            ' DataMax and DataMin are tested on the shifted copy; for values 3, 7 and -2 they end
            ' as 7 and -2.
            If YArray(xz - 1) > DataMax Then DataMax = YArray(xz - 1)

            If YArray(xz - 1) < DataMin Then DataMin = YArray(xz - 1)

            ' Only these three graph types filter rows; for any other GraphType, all Num rows are
            ' kept and XValZ stays at Num.
            Select Case GraphType

                Case "LogLinear"

                    ' With XAxisA set, no filter runs and XValZ is left as it was.
                    If XAxisA Then Exit Select
                    LastMaxX = XMax
                    LastMinX = XMin
                    ' A kept row is copied down to p1, so kept rows pack from index 0 in their
                    ' original order; p1 never passes xz - 1, so no unread row is overwritten.
                    If YArray(xz) >= LastMinX And YArray(xz) <= LastMaxX And YArray1(xz) >= YMin And YArray1(xz) <= YMax Then

                        YArray(p1) = YArray(xz)
                        YArray1(p1) = YArray1(xz)
                        LvData(p1) = LvData(xz)
                        LvY(p1) = LvY(xz)
                        LastColor(p1) = System.Drawing.ColorTranslator.FromOle(ColorX(xz))
                        LvLabel(p1) = LvLabel(xz)


                        p1 = p1 + 1
                    End If
                    ' Runs on every row, so after the loop XValZ is the number kept; for example,
                    ' Num of 4 with two rows in range gives 2.
                    XValZ = p1


                Case "LogLog"

                    If XAxisA Then Exit Select
                    LastMaxY = YMax
                    LastMinY = YMin
                    If YArray(xz) >= XMin And YArray(xz) <= XMax And YArray1(xz) >= YMin And YArray1(xz) <= YMax Then

                        YArray(p1) = YArray(xz)
                        YArray1(p1) = YArray1(xz)
                        LvData(p1) = LvData(xz)
                        LvY(p1) = LvY(xz)
                        LastColor(p1) = System.Drawing.ColorTranslator.FromOle(ColorX(xz))
                        LvLabel(p1) = LvLabel(xz)

                        p1 = p1 + 1

                    End If

                    XValZ = p1

                Case "XY Plot"

                    ' Here both the X and Y limits are saved in the Last fields before they are
                    ' tested.
                    If Not XAxisA Then
                        LastMaxY = YMax
                        LastMinY = YMin
                        LastMaxX = XMax
                        LastMinX = XMin
                        If YArray(xz) >= LastMinX And YArray(xz) <= LastMaxX And YArray1(xz) >= LastMinY And YArray1(xz) <= LastMaxY Then

                            YArray(p1) = YArray(xz)
                            YArray1(p1) = YArray1(xz)
                            LvData(p1) = LvData(xz)
                            LvY(p1) = LvY(xz)
                            LastColor(p1) = System.Drawing.ColorTranslator.FromOle(ColorX(xz))
                            LvLabel(p1) = LvLabel(xz)

                            p1 = p1 + 1

                        End If

                        XValZ = p1

                    End If


            End Select
        Next xz

        ' Hands the rows on to the bar series, from index 0: PlotBar draws ᣃ with the labels ᡦ and
        ' colours ᡀ, PlotMultiBar draws one value per bar column with BarLabels, and the Find box
        ' and the legend read NumberData, PointColor and ClassLabels (one legend row per bar, or
        ' per series when there are several bars to a row). PointsIn is the points count the
        ' window shows.
        ᡝ = XValZ
        NumPoints = XValZ
        NumberData = XValZ
        PointsIn = XValZ
        YAxisMin = gv
        YAxisMax = gw
        ReDim ᣃ(XValZ), ᡦ(XValZ), ᡀ(XValZ), PointColor(XValZ)
        ReDim BarValues1(XValZ), BarValues2(XValZ), BarValues3(XValZ), BarLabels(XValZ)
        For xz = 0 To XValZ - 1
            ᣃ(xz) = YArray(xz)
            ᡦ(xz) = LvLabel(xz)
            ᡀ(xz) = LastColor(xz)
            PointColor(xz) = LastColor(xz)
            BarValues1(xz) = YArray(xz)
            BarValues2(xz) = YArray1(xz)
            BarValues3(xz) = YArray2(xz)
            BarLabels(xz) = LvLabel(xz)
        Next xz
        ' With several bars per row, the series titles become the axis titles and the three legend
        ' labels; otherwise each row label is a legend label.
        If MultiBar1 = True Then
            StringXLabel = Bar1.Title
            StringYLabel1 = Bar2.Title
            StringYLabel2 = Bar3.Title
            ClassLabels = New String() {Bar1.Title, Bar2.Title, Bar3.Title}
        Else
            ClassLabels = ᡦ
        End If

        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Stores the colour picked in ColorDialog1 as LineColor; Cancel leaves LineColor unchanged.
    ''' </summary>
    Public Sub Color1()
        On Error GoTo ErrorCancel
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        LineColor = ColorDialog1.Color

Error1:
        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Arms DrawLine1 to draw rectangles and switches the chart to 2D first, like Ellipse1.
    ''' </summary>
    Public Sub BoxDraw1()
        UnDoStatus()
        MDBox = True
        BoxB = True
        Me.TChart1.Aspect.View3D = False

        DrawLine1.Active = True
        DrawLine1.Pen.Color = GlobAxesTFontColor
        DrawLine1.Pen.Width = 1
        DrawLine1.Style = Steema.TeeChart.Tools.DrawLineStyle.Rectangle
        DrawLine1.EnableDraw = True

    End Sub

    ''' <summary>
    ''' Asks for a font and colour before turning on text mode; on Cancel, UnDoStatus is not called
    ''' and text mode stays off.
    ''' </summary>
    Public Sub InsertText1()
        On Error GoTo ErrorCancel
        FontDialog1.ShowColor = True
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0

            Exit Sub
        End If

        UnDoStatus()
        MDText = True
        TextB = True
        GlobFont = Me.FontDialog1.Font.Name
        GlobFontSize = FontDialog1.Font.Size
        GlobFontBold = FontDialog1.Font.Bold
        GlobFontItalic = FontDialog1.Font.Italic
        GlobFontUnderline = FontDialog1.Font.Underline
        GlobFontColor = FontDialog1.Color
Error1:

        Exit Sub

ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Ends any tool mode: sets NewDraw, restores the default cursor and turns the tool flags off.
    ''' </summary>
    Private Sub SetVarsBG(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If NewDraw = False Then NewDraw = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        FirstMouse = False
        FirstFontText = False
        BoxB = False
        BoxPenActive = False
        LineEnable = False
        MDText = False
        Text1Active = False
        MDLine = False
        TextB = False
        PenEnable = False
    End Sub


    Private Sub UndoDrawToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UndoDrawToolStripMenuItem.Click
        UndoDraw()
    End Sub

    ''' <summary>
    ''' Stores the dialog font as the axes title font, then calls InitBar1 and GetGraphType.
    ''' </summary>
    Private Sub AxesFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesFontToolStripMenuItem.Click
        On Error GoTo ErrorCancel
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If
        ' The axes annotation is switched off before the new font values are stored.
        AxesAnnotation.Active = False
        ' The dialog hides colour here, so the title colour is taken from the diagram colour.
        GlobAxesFontColor = GlobAxesTFontColor
        AxesTFont1 = FontDialog1.Font.Name
        AxesTFontSize1 = FontDialog1.Font.Size
        AxesTFontItalic1 = FontDialog1.Font.Italic
        AxesTFontBold1 = FontDialog1.Font.Bold
        AxesTFontUnderline1 = FontDialog1.Font.Underline
        AxesTFontStrikeOut1 = FontDialog1.Font.Strikeout
        ' The colour is kept as an OLE integer, the same form DiagramColorToolStripMenuItem_Click
        ' stores in DefaultColor.
        AxesTFontColor1 = System.Drawing.ColorTranslator.ToOle(GlobAxesFontColor)
        InitBar1()
        GetGraphType()
        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Sets the label font of the bottom, right and left axes of Bar1 directly, then calls InitBar1
    ''' and GetGraphType.
    ''' </summary>
    Private Sub AxesLabelFontToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxesLabelFontToolStripMenuItem.Click
        On Error GoTo ErrorCancel
        FontDialog1.ShowColor = False
        If FontDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        AxesAnnotation.Active = False
        ' The dialog colour is kept only in GlobAxesLabelFontColor; the labels below are coloured
        ' with the diagram colour.
        GlobAxesLabelFontColor = FontDialog1.Color
        AxesFont1 = FontDialog1.Font.Name
        AxesFontSize1 = FontDialog1.Font.Size
        AxesFontBold1 = FontDialog1.Font.Bold
        AxesFontItalic1 = FontDialog1.Font.Italic
        AxesFontUnderline1 = FontDialog1.Font.Underline
        AxesFontStrikeOut1 = FontDialog1.Font.Strikeout
        AxesFontColor1 = System.Drawing.ColorTranslator.ToOle(GlobAxesTFontColor)
        Me.Bar1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Me.Bar1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Me.Bar1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Me.Bar1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Me.Bar1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Me.Bar1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Me.Bar1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Me.Bar1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Me.Bar1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Me.Bar1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Me.Bar1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Me.Bar1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Me.Bar1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Me.Bar1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Me.Bar1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Me.Bar1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Me.Bar1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Me.Bar1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Me.Bar1.Chart.Axes.Bottom.Labels.Font.Color = GlobAxesTFontColor
        Me.Bar1.Chart.Axes.Right.Labels.Font.Color = GlobAxesTFontColor
        Me.Bar1.Chart.Axes.Left.Labels.Font.Color = GlobAxesTFontColor
        InitBar1()
        GetGraphType()

        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The picked colour is stored both as an OLE integer in DefaultColor and as
    ''' GlobAxesTFontColor, which the draw tools and axis labels also use.
    ''' </summary>
    Private Sub DiagramColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagramColorToolStripMenuItem.Click
        On Error GoTo ErrorCancel
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then CancelSelect = -1
        If CancelSelect = -1 Then
            CancelSelect = 0
            Exit Sub
        End If

        DefaultColor = System.Drawing.ColorTranslator.ToOle(ColorDialog1.Color)
        GlobAxesTFontColor = Me.ColorDialog1.Color
        InitBar1()
        GetGraphType()
Error1:
        Exit Sub
ErrorCancel: System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Delegates to Color1, so Cancel leaves LineColor unchanged.
    ''' </summary>
    Private Sub DrawColorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawColorToolStripMenuItem.Click
        Color1()
    End Sub
End Class
