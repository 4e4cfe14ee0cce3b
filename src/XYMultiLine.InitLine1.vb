' Applies the user's chart settings to a TeeChart line series and removes deleted text objects
' from the chart. InitLine1 pushes font, colour, tick, grid, 3D, axis-visibility and title
' settings onto Line1's axes, its pointer and the TChart1 header. CompactObjects keeps the
' per-object arrays and their ObjectTools annotations in step after objects are marked inactive.
' Both routines share the parallel object arrays declared below, where slot i of every array
' describes the same object and slots 1 to ObjectCount are the live ones. A runtime error in
' either routine ends it silently through its On Error jump.
Option Strict Off
Option Explicit On

Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

#Region " V a r i a b l e s "
    ''' <summary>
    ''' Number of live objects, stored in slots 1 to ObjectCount of the arrays below; CompactObjects
    ''' lowers it by the number of inactive objects it removes.
    ''' </summary>
    Private ObjectCount As Integer
    ''' <summary>
    ''' CompactObjects refills shifted slots from each annotation tool's current text, not from this
    ''' array, so text typed into a tool wins over what is stored here.
    ''' </summary>
    Private ObjectText() As String
    ''' <summary>
    ''' Shifted along with the other arrays in CompactObjects but not used for placing tools in this
    ''' file; placement uses ObjectValueX and ObjectValueY.
    ''' </summary>
    Private ObjectX() As Single
    Private ObjectY() As Single
    ''' <summary>
    ''' False marks an object for removal the next time CompactObjects runs.
    ''' </summary>
    Private ObjectActive() As Boolean
    Private ObjectFontName() As String
    Private ObjectFontSize() As Single
    Private ObjectFontBold() As Boolean
    Private ObjectFontItalic() As Boolean
    Private ObjectFontUnderline() As Boolean
    Private ObjectFontColor() As System.Drawing.Color
    Private TitleColor As System.Drawing.Color
    Private AxesColor As System.Drawing.Color
    Private GridVisible As Boolean
    ''' <summary>
    ''' InitLine1 divides this by four to get the pointer's horizontal and vertical size.
    ''' </summary>
    Private PointSize As Single
    Private PointFilled As Boolean
    ''' <summary>
    ''' Axis-value coordinates; CompactObjects converts them to pixels with CalcXPosValue and
    ''' CalcYPosValue, so tool placement follows the current axis scale.
    ''' </summary>
    Private ObjectValueX() As Single
    Private ObjectValueY() As Single
    Private MinorTicksVisible As Boolean
    ''' <summary>
    ''' InitLine1 handles 1 (left and bottom), 2 (adds right) and 3 (all four axes); any other value
    ''' leaves axis visibility as it was.
    ''' </summary>
    Private AxesMode As Short
    ''' <summary>
    ''' One tool per object, indexed like the arrays above and treated as an Annotation for text and
    ''' fonts; tools beyond the live count are disposed by CompactObjects.
    ''' </summary>
    Private ObjectTools() As Steema.TeeChart.Tools.RectangleTool
    Private MarkerTools() As Steema.TeeChart.Tools.RectangleTool
#End Region

#Region " S u b r o u t i n e s "

    Public Sub InitLine1()
        Const True1 As Boolean = True
        ' Any runtime error jumps to label 2, which only restores the default cursor, so every
        ' setting after the failing line stays unapplied.
        On Error GoTo 2

        ' Nothing in this routine switches drawing on DrawLine1 back on.
        DrawLine1.EnableDraw = False
        ' Marker tools 1 to 20 (made in InitVariables) are switched off on every refresh.
        For i1 As Integer = 1 To 20
            RectangleTool3(i1).Active = False
        Next i1
        DrawLine2.Lines.Clear()
        DrawLine4.Lines.Clear()
        ' Label styling goes to all four axes, including top and right, whose visibility depends
        ' on AxesMode further down.
        Line1.Chart.Axes.Bottom.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Right.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Left.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Top.Labels.Font.Name = AxesFont1
        Line1.Chart.Axes.Bottom.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Right.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Left.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Top.Labels.Font.Size = AxesFontSize1
        Line1.Chart.Axes.Bottom.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Right.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Left.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Top.Labels.Font.Bold = AxesFontBold1
        Line1.Chart.Axes.Bottom.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Right.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Left.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Top.Labels.Font.Italic = AxesFontItalic1
        Line1.Chart.Axes.Bottom.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Right.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Left.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Top.Labels.Font.Underline = AxesFontUnderline1
        Line1.Chart.Axes.Bottom.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Right.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Left.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Top.Labels.Font.Strikeout = AxesFontStrikeOut1
        Line1.Chart.Axes.Bottom.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Right.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Left.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Top.Labels.Font.Color = AxesColor
        Line1.Chart.Axes.Bottom.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Right.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Left.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Top.Title.Font.Name = AxesTFont1
        Line1.Chart.Axes.Bottom.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Right.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Left.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Top.Title.Font.Size = AxesTFontSize1
        Line1.Chart.Axes.Bottom.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Right.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Left.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Top.Title.Font.Bold = AxesTFontBold1
        Line1.Chart.Axes.Bottom.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Right.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Left.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Top.Title.Font.Italic = AxesTFontItalic1
        Line1.Chart.Axes.Bottom.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Right.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Left.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Top.Title.Font.Underline = AxesTFontUnderline1
        Line1.Chart.Axes.Bottom.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Right.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Left.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Top.Title.Font.Strikeout = AxesTFontStrikeOut1
        Line1.Chart.Axes.Bottom.Title.Font.Color = AxesColor
        Line1.Chart.Axes.Right.Title.Font.Color = AxesColor
        Line1.Chart.Axes.Left.Title.Font.Color = AxesColor
        Line1.Chart.Axes.Top.Title.Font.Color = AxesColor
        ' Lets each axis title size itself to the title font chosen above.
        Line1.Chart.Axes.Bottom.Title.AutoSize = True1
        Line1.Chart.Axes.Right.Title.AutoSize = True1
        Line1.Chart.Axes.Left.Title.AutoSize = True1
        Line1.Chart.Axes.Top.Title.AutoSize = True1

        ' The Single to Short conversion rounds to nearest with ties to even: PointSize 12 gives
        ' 3, 10 gives 2.5 and so 2, and 14 gives 3.5 and so 4.
        Dim Zoom1 As Short = PointSize / 4
        Line1.Pointer.HorizSize = Zoom1
        Line1.Pointer.VertSize = Zoom1
        Line1.Pointer.Visible = True
        If PointFilled = True Then
            Line1.Pointer.Brush.Visible = True
        Else
            ' An unfilled pointer shows only its outline; the foreground colour is still reset to
            ' black.
            Line1.Pointer.Brush.Visible = False
            Line1.Pointer.Brush.ForegroundColor = Color.Black
        End If
        Line1.Chart.Axes.Bottom.AxisPen.Color = AxesColor
        Line1.Chart.Axes.Left.AxisPen.Color = AxesColor
        Line1.Chart.Axes.Right.AxisPen.Color = AxesColor
        Line1.Chart.Axes.Top.AxisPen.Color = AxesColor

        ' Tick length 7 and width 1 are fixed and do not come from any user setting.
        Line1.Chart.Axes.Left.Ticks.Length = 7
        Line1.Chart.Axes.Right.Ticks.Length = 7
        Line1.Chart.Axes.Bottom.Ticks.Length = 7
        Line1.Chart.Axes.Top.Ticks.Length = 7

        Line1.Chart.Axes.Left.Ticks.Width = 1
        Line1.Chart.Axes.Right.Ticks.Width = 1
        Line1.Chart.Axes.Bottom.Ticks.Width = 1
        Line1.Chart.Axes.Top.Ticks.Width = 1

        Line1.Chart.Axes.Bottom.Ticks.Color = AxesColor
        Line1.Chart.Axes.Left.Ticks.Color = AxesColor
        Line1.Chart.Axes.Right.Ticks.Color = AxesColor
        Line1.Chart.Axes.Top.Ticks.Color = AxesColor
        Line1.Chart.Axes.Bottom.MinorTicks.Color = AxesColor
        Line1.Chart.Axes.Left.MinorTicks.Color = AxesColor
        Line1.Chart.Axes.Right.MinorTicks.Color = AxesColor
        Line1.Chart.Axes.Top.MinorTicks.Color = AxesColor
        ' True1 is the constant True, so the first case runs when the menu item is checked. Top
        ' labels stay hidden even when AxesMode 3 shows the top axis.
        Select Case TickMarksToolStripMenuItem.Checked
            Case True1
                Line1.Chart.Axes.Right.Labels.Visible = True
                Line1.Chart.Axes.Bottom.Labels.Visible = True
                Line1.Chart.Axes.Left.Labels.Visible = True
                Line1.Chart.Axes.Top.Labels.Visible = False
                Line1.Chart.Axes.Left.Ticks.Visible = True
                Line1.Chart.Axes.Right.Ticks.Visible = True
                Line1.Chart.Axes.Bottom.Ticks.Visible = True
                Line1.Chart.Axes.Top.Ticks.Visible = True
                Line1.Chart.Axes.Bottom.MinorTicks.Visible = minorticks
                Line1.Chart.Axes.Left.MinorTicks.Visible = minorticks
                Line1.Chart.Axes.Right.MinorTicks.Visible = minorticks
                Line1.Chart.Axes.Top.MinorTicks.Visible = minorticks
            ' The unchecked branch hides labels and major ticks but leaves minor-tick visibility
            ' as it was.
            Case False
                Line1.Chart.Axes.Right.Labels.Visible = False
                Line1.Chart.Axes.Bottom.Labels.Visible = False
                Line1.Chart.Axes.Left.Labels.Visible = False
                Line1.Chart.Axes.Top.Labels.Visible = False
                Line1.Chart.Axes.Left.Ticks.Visible = False
                Line1.Chart.Axes.Right.Ticks.Visible = False
                Line1.Chart.Axes.Bottom.Ticks.Visible = False
                Line1.Chart.Axes.Top.Ticks.Visible = False
        End Select
        If DChartToolStripMenuItem.Checked = True Then
            ' 3D mode uses a non-orthogonal view with a depth of 25 percent of the chart and turns
            ' on the Rotate1 tool.
            Line1.Chart.Aspect.View3D = True
            Line1.Chart.Walls.Visible = True
            Line1.Chart.Aspect.Orthogonal = False
            Line1.Chart.Aspect.Chart3DPercent = 25
            Rotate1.Active = True
        Else
            Line1.Chart.Aspect.View3D = False
            Line1.Chart.Walls.Visible = False
            ' Turns off the tool at position 5 of the chart's tool collection, not Rotate1 by
            ' name, so this index must be kept in step if tools are added or reordered.
            Line1.Chart.Tools.Item(5).Active = False
        End If

        ' The user's border size sets the line width of all four axis lines.
        Line1.Chart.Axes.Bottom.AxisPen.Width = BordSize1
        Line1.Chart.Axes.Right.AxisPen.Width = BordSize1
        Line1.Chart.Axes.Left.AxisPen.Width = BordSize1
        Line1.Chart.Axes.Top.AxisPen.Width = BordSize1

        Select Case AxesMode
            Case 1
                Line1.Chart.Axes.Right.Visible = False
                Line1.Chart.Axes.Bottom.Visible = True
                Line1.Chart.Axes.Left.Visible = True
                Line1.Chart.Axes.Top.Visible = False
            Case 2
                Line1.Chart.Axes.Right.Visible = True
                Line1.Chart.Axes.Bottom.Visible = True
                Line1.Chart.Axes.Left.Visible = True
                Line1.Chart.Axes.Top.Visible = False
            Case 3
                Line1.Chart.Axes.Right.Visible = True
                Line1.Chart.Axes.Bottom.Visible = True
                Line1.Chart.Axes.Left.Visible = True
                Line1.Chart.Axes.Top.Visible = True
        End Select
        ' False hides the grid on all four axes here; True leaves the work to ShowGrid1.
        Select Case GridVisible
            Case False
                Line1.Chart.Axes.Bottom.Grid.Visible = False
                Line1.Chart.Axes.Left.Grid.Visible = False
                Line1.Chart.Axes.Right.Grid.Visible = False
                Line1.Chart.Axes.Top.Grid.Visible = False
            Case True1
                ShowGrid1()
        End Select
        TChart1.Chart.Header.Visible = True
        ' The header always uses Arial at size 8. Only bold, italic, underline, strikeout and
        ' colour follow the user's settings.
        TChart1.Chart.Header.Font.Name = "Arial"
        TChart1.Chart.Header.Font.Size = 8
        TChart1.Chart.Header.Font.Bold = TitleFontBold1
        TChart1.Chart.Header.Font.Italic = TitleFontItalic1
        TChart1.Chart.Header.Font.Underline = TitleFontUnderline1
        TChart1.Chart.Header.Font.Strikeout = TitleFontStrikeOut1
        TChart1.Chart.Header.Font.Color = TitleColor
        TChart1.Chart.Header.Text = GraphTitle
        ' AxisTitles(1) titles the bottom axis and AxisTitles(2) the left one; right and top
        ' titles are not set here.
        Line1.Chart.Axes.Bottom.Title.Text = AxisTitles(1)
        Line1.Chart.Axes.Left.Title.Text = AxisTitles(2)
        ' Leaves before label 2 so the normal path never runs the error handler's cursor reset.
        Exit Sub
2:      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    '=========================================================
    ' Elimination des objets et de leurs points
    '=========================================================
    Public Sub CompactObjects()
        ' An error jumps to the end; ObjectCount is only lowered after the whole shifting loop, so
        ' an error partway leaves the count unchanged with the arrays partly shifted.
        On Error GoTo 1
        Dim i1 As Integer
        Dim j1 As Integer
        Dim SaveCount As Integer
        Dim k1 As Integer
        ' The original count is kept so tools left over past the new count can be disposed at the
        ' end.
        SaveCount = ObjectCount
        k1 = 0
        ' Walking backward means every slot above i1 has already been checked when it shifts down,
        ' so each slot is tested once. Example: with three objects and object 2 inactive, slot 3
        ' is copied into slot 2, k1 becomes 1 and ObjectCount becomes 2.
        For i1 = ObjectCount To 1 Step -1
            ' Editing is closed on every tool before any tool's text is read back during shifting.
            ObjectTools(i1).EndEdit()
            If ObjectActive(i1) = False Then
                k1 = k1 + 1
                ' The upper bound uses the original ObjectCount, which does not change inside the
                ' loop, so each shift runs to the old last slot and reads index ObjectCount.
                For j1 = i1 To ObjectCount - 1
                    ObjectFontColor(j1) = ObjectFontColor(j1 + 1)
                    ObjectFontSize(j1) = ObjectFontSize(j1 + 1)
                    ObjectFontName(j1) = ObjectFontName(j1 + 1)
                    ObjectFontBold(j1) = ObjectFontBold(j1 + 1)
                    ObjectFontItalic(j1) = ObjectFontItalic(j1 + 1)
                    ObjectFontUnderline(j1) = ObjectFontUnderline(j1 + 1)
                    ' Text comes from the next slot's tool, not from ObjectText, so in-chart edits
                    ' are carried along.
                    ObjectText(j1) = CType(ObjectTools(j1 + 1), Steema.TeeChart.Tools.Annotation).Text.ToString
                    ObjectActive(j1) = ObjectActive(j1 + 1)
                    ObjectX(j1) = ObjectX(j1 + 1)
                    ObjectY(j1) = ObjectY(j1 + 1)
                    ObjectValueX(j1) = ObjectValueX(j1 + 1)
                    ObjectValueY(j1) = ObjectValueY(j1 + 1)
                    ' The tools stay in their slots and only the data moves, so each receiving
                    ' tool is restyled from the values just copied into its slot.
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Shape.Font.Color = ObjectFontColor(j1)
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Shape.Font.Name = ObjectFontName(j1)
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Shape.Font.Size = ObjectFontSize(j1)
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Shape.Font.Bold = ObjectFontBold(j1)
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Shape.Font.Italic = ObjectFontItalic(j1)
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Shape.Font.Underline = ObjectFontUnderline(j1)
                    ' CustomPosition is set so the Left and Top values set below are used as the
                    ' tool's position.
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Shape.CustomPosition = True
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Text = ObjectText(j1)
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).EndEdit()
                    ' Converts the stored axis values to pixel positions, so the result depends on
                    ' Line1's current axis scaling.
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Left = Line1.CalcXPosValue(ObjectValueX(j1))
                    CType(ObjectTools(j1), Steema.TeeChart.Tools.Annotation).Top = Line1.CalcYPosValue(ObjectValueY(j1))
                Next j1
            End If
        Next i1
        ' k1 counts the inactive objects removed in the loop above.
        ObjectCount = ObjectCount - k1
        ' Every surviving tool is switched back on, including those moved into new slots.
        For i1 = 1 To ObjectCount
            ObjectTools(i1).Active = True
        Next i1
        '---------------------------------------------------------
        ' Les objets restants existent toujours !
        ' On les détruit.
        '---------------------------------------------------------
        If SaveCount > ObjectCount Then
            ' Disposed tools are not removed from ObjectTools, so slots beyond the new count hold
            ' disposed objects until new tools are stored there.
            For i1 = (ObjectCount + 1) To SaveCount
                ObjectTools(i1).EndEdit()
                ObjectTools(i1).Active = False
                ObjectTools(i1).Dispose()
            Next i1
        End If
1:
    End Sub

#End Region

End Class
