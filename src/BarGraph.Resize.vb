' Keeps the bar chart form's layout in step with its size and removes unselected text annotations.
' ChangeSize runs on every SizeChanged event. It shows or hides the scroll bars, then sizes and
' centres TChart1 below the tool and menu strips. When the title is shown, it also moves the
' title, text and rectangle handles from their stored coordinates to new pixel positions.
' ResizePlots1 repeats that layout without the scroll bars or PlotTitle, and CompactObjects
' shrinks the parallel 1-based annotation arrays that the layout code reads. Any runtime error
' jumps to each method's label and the method ends without raising.
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Count of live text annotations; every per-annotation array and ObjectHandles is used from
    ''' index 1 to nobjs.
    ''' </summary>
    Dim nobjs As Integer
    Dim sObjectCaption() As String
    Dim OldX() As Single
    Dim OldY() As Single
    ''' <summary>
    ''' CompactObjects keeps only entries whose flag is True.
    ''' </summary>
    Dim Selected() As Boolean

    'annotations attributes
    Dim AnnotFontName() As String
    Dim AnnotFontSize() As Single
    Dim AnnotFontBold() As Boolean
    Dim AnnotFontItalic() As Boolean
    Dim AnnotFontUL() As Boolean
    Dim AnnotColor() As System.Drawing.Color

    'private variables
    Dim xc As Single
    ''' <summary>
    ''' Receive the title's pixel position from ConvXtoPix2 and ConvYtoPix2; the layout methods
    ''' declare locals with the same names, so the fields are reached through Me.
    ''' </summary>
    Dim yc As Single
    ''' <summary>
    ''' Stored pixel positions of the rectangle handles, reused as they are in the normal window
    ''' state.
    ''' </summary>
    Dim RectLeft() As Single
    Dim RectTop() As Single
    Dim nAnnot As Integer
    ''' <summary>
    ''' Data coordinates of the rectangle handles, converted to pixels only in the maximized state.
    ''' </summary>
    Dim RectX() As Single
    Dim RectY() As Single
    Dim bShowTitle As Boolean
    ''' <summary>
    ''' Data coordinates of each text handle, turned back into pixels on every resize and
    ''' compaction.
    ''' </summary>
    Dim DataX() As Single
    Dim DataY() As Single
    'chart dimensions variables
    Dim TWidth As Single
    Dim THeight As Single
    ''' <summary>
    ''' True makes the chart fill the form below the strips; False uses TWidth and THeight instead.
    ''' </summary>
    Dim bAutoSize As Boolean = True

    Dim ObjectHandles() As Steema.TeeChart.Tools.RectangleTool
    Dim ObjectHandlesR() As Steema.TeeChart.Tools.RectangleTool
    Dim TitleHandles() As Steema.TeeChart.Tools.RectangleTool

    ''' <summary>
    ''' Walks from the last annotation down to the first and deletes each unselected one by shifting
    ''' every later entry down one slot. For example, with nobjs = 3 and Selected = True, False,
    ''' True, index 3 is kept, index 2 is overwritten by entry 3, nobjs becomes 2, and handle 3 is
    ''' deactivated and disposed. Only the contents of the handles move. The handle objects keep
    ''' their slots, and the surplus ones at the end are disposed but left in the array.
    ''' </summary>
    Public Sub CompactObjects()
        On Error GoTo Errs
        Dim i, k, j, dcount As Integer

        ' The old count is kept so that the handles beyond the new count can be released
        ' afterwards.
        j = nobjs
        dcount = 0
        For i = nobjs To 1 Step -1
            ' Each handle leaves edit mode before its flag is checked, so its current text is
            ' committed.
            ObjectHandles(i).EndEdit()
            If Selected(i) = False Then
                dcount = dcount + 1
                For k = i To nobjs - 1
                    AnnotColor(k) = AnnotColor(k + 1)
                    AnnotFontSize(k) = AnnotFontSize(k + 1)
                    AnnotFontName(k) = AnnotFontName(k + 1)
                    AnnotFontBold(k) = AnnotFontBold(k + 1)
                    AnnotFontItalic(k) = AnnotFontItalic(k + 1)
                    AnnotFontUL(k) = AnnotFontUL(k + 1)
                    ' The caption comes from the next handle's live text rather than from
                    ' sObjectCaption, so in-place edits survive the shift.
                    sObjectCaption(k) = ObjectHandles(k + 1).Text.ToString
                    Selected(k) = Selected(k + 1)
                    OldX(k) = OldX(k + 1)
                    OldY(k) = OldY(k + 1)
                    DataX(k) = DataX(k + 1)
                    DataY(k) = DataY(k + 1)
                    ' The shifted font attributes are pushed onto the handle that now represents
                    ' the entry.
                    DirectCast(ObjectHandles(k).Shape, Steema.TeeChart.Drawing.TextShape).Font.Color = AnnotColor(k)
                    DirectCast(ObjectHandles(k).Shape, Steema.TeeChart.Drawing.TextShape).Font.Name = AnnotFontName(k)
                    DirectCast(ObjectHandles(k).Shape, Steema.TeeChart.Drawing.TextShape).Font.Size = CInt(AnnotFontSize(k))
                    DirectCast(ObjectHandles(k).Shape, Steema.TeeChart.Drawing.TextShape).Font.Bold = AnnotFontBold(k)
                    DirectCast(ObjectHandles(k).Shape, Steema.TeeChart.Drawing.TextShape).Font.Italic = AnnotFontItalic(k)
                    DirectCast(ObjectHandles(k).Shape, Steema.TeeChart.Drawing.TextShape).Font.Underline = AnnotFontUL(k)
                    ObjectHandles(k).Shape.CustomPosition = True
                    ObjectHandles(k).Text = sObjectCaption(k)
                    ObjectHandles(k).EndEdit()
                    ' The position is recomputed from the shifted data coordinates through the bar
                    ' series, not copied from the old handle.
                    ObjectHandles(k).Left = Bar1.CalcXPosValue(DataX(k))
                    ObjectHandles(k).Top = Bar1.CalcYPosValue(DataY(k))
                Next k
            End If
        Next i
        nobjs = nobjs - dcount

        ' The remaining handles are reactivated in case any were inactive.
        For k = 1 To nobjs
            ObjectHandles(k).Active = True
        Next k

        If j > nobjs Then
            For k = nobjs + 1 To j
                ObjectHandles(k).EndEdit()
                ObjectHandles(k).Active = False
                ObjectHandles(k).Dispose()
            Next k
        End If

Errs:
    End Sub

    ''' <summary>
    ''' Shows the scroll bars only when the chart's current size exceeds the form width or the
    ''' client height left below the tool and menu strips. It then lays out the chart for Normal or
    ''' Maximized windows. A minimized window skips the layout entirely.
    ''' </summary>
    Private Sub ChangeSize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        On Error GoTo wrong
        Dim i, j, k As Integer
        Dim P As System.Drawing.Point
        Dim P1 As System.Drawing.Point
        Dim xc, yc As Single
        Dim bmWider As Boolean
        Dim bmHigher As Boolean

        bmWider = TChart1.Width > Me.Width
        bmHigher = TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height)
        ' Example: client height 500, ToolStrip 25 and MenuStrip 24 give a vertical bar 500 - 25 -
        ' 24 - 20 - 1 = 430 high, starting at 1 + 25 + 24 = 50, beside a 20-pixel horizontal bar
        ' along the bottom.
        If bmWider Or bmHigher Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20
            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1
            VScrollBar1.Left = Me.ClientSize.Width - 20
            VScrollBar1.Top = 1 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20
            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height
            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False
            VScrollBar1.Height = Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height
            VScrollBar1.Left = Me.Width - 20
            VScrollBar1.Top = 0 + ToolStrip1.Height + MenuStrip1.Height
            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

        ' Chart is undocked so that its size and location can be set by hand.
        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If bAutoSize = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(THeight)
                TChart1.Width = CInt(TWidth)
            End If
            ' Centres the chart horizontally. A form 800 wide with a 600-wide chart gives X = 100,
            ' and with bAutoSize the widths match, so X = 0.
            P.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            P.Y = CInt(ToolStrip1.Height + MenuStrip1.Height)
            TChart1.Location = P
            ' Handles are repositioned only while the title is shown; otherwise they keep their
            ' current pixel positions.
            If bShowTitle Then
                TitleHandles(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                ' The title anchors at the middle of the bottom axis range and the top of the left
                ' axis. For example, axis 0 to 10 gives xc = 5, and a pixel x of 400 with a title
                ' 120 wide gives Left = 340.
                xc = CSng((Bar1.Chart.Axes.Bottom.Maximum - Bar1.Chart.Axes.Bottom.Minimum) / 2 + Bar1.Chart.Axes.Bottom.Minimum)
                yc = CSng(Bar1.Chart.Axes.Left.Maximum)
                ConvXtoPix2(xc, yc, Me.xc)
                ConvYtoPix2(xc, yc, Me.yc)
                TitleHandles(1).Left = CInt(Me.xc - TitleHandles(1).Bounds.Width / 2)
                ' Subtracting the full height places the title's bottom edge at the axis maximum.
                TitleHandles(1).Top = CInt(Me.yc - TitleHandles(1).Bounds.Height)
                For k = 1 To nobjs
                    ' The chart is redrawn before each conversion so the pixel mapping is taken
                    ' after the resize.
                    TChart1.Draw()
                    ObjectHandles(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ObjectHandles(k).EndEdit()
                    yc = DataY(k)
                    xc = DataX(k)
                    ' The value left in i becomes the handle's left edge; the top is centred
                    ' vertically on the converted y.
                    ConvXtoPix2(xc, yc, i)
                    ObjectHandles(k).Left = i
                    ConvYtoPix2(xc, yc, j)
                    ObjectHandles(k).Top = CInt(j - ObjectHandles(k).Height / 2)
                Next k
                For k = 1 To nAnnot
                    ObjectHandlesR(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ' In the normal state the stored pixel positions are reused rather than
                    ' recomputed from data. Every rectangle is shifted by a quarter of its own
                    ' width.
                    ObjectHandlesR(k).Left = CInt(RectLeft(k) - ObjectHandlesR(k).Bounds.Width / 4)
                    ObjectHandlesR(k).Top = CInt(RectTop(k))
                Next k
            End If
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If bAutoSize = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(THeight)
                TChart1.Width = CInt(TWidth)
            End If
            P1.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            P1.Y = CInt(ToolStrip1.Height + MenuStrip1.Height)
            TChart1.Location = P1
            If bShowTitle Then
                TitleHandles(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                xc = CSng((Bar1.Chart.Axes.Bottom.Maximum - Bar1.Chart.Axes.Bottom.Minimum) / 2 + Bar1.Chart.Axes.Bottom.Minimum)
                yc = CSng(Bar1.Chart.Axes.Left.Maximum)
                ConvXtoPix2(xc, yc, Me.xc)
                ConvYtoPix2(xc, yc, Me.yc)
                TitleHandles(1).Left = CInt(Me.xc - TitleHandles(1).Bounds.Width / 2)
                TitleHandles(1).Top = CInt(Me.yc - TitleHandles(1).Bounds.Height)
                For k = 1 To nobjs
                    TChart1.Draw()
                    ObjectHandles(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ObjectHandles(k).EndEdit()
                    yc = DataY(k)
                    xc = DataX(k)
                    ConvXtoPix2(xc, yc, i)
                    ObjectHandles(k).Left = i
                    ConvYtoPix2(xc, yc, j)
                    ObjectHandles(k).Top = CInt(j - ObjectHandles(k).Bounds.Height / 2)
                Next k
                For k = 1 To nAnnot
                    TChart1.Draw()
                    ObjectHandlesR(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    xc = RectX(k)
                    ' The x conversion receives whatever yc still holds from the previous step; yc
                    ' is set to RectY only before the y conversion.
                    ConvXtoPix2(xc, yc, i)
                    ObjectHandlesR(k).Left = CInt(i - ObjectHandlesR(k).Bounds.Width / 4)
                    yc = RectY(k)
                    ConvYtoPix2(xc, yc, j)
                    ' Rectangles are offset left by a quarter of their width and down by a quarter
                    ' of their height from the converted point.
                    ObjectHandlesR(k).Top = CInt(j + ObjectHandlesR(k).Height / 4)
                Next k
            End If
        End If

        ' The title is redrawn only after all handles have moved.
        If Not bShowTitle Then Exit Sub
        Call PlotTitle()
        Exit Sub
' On any error, the cursor is reset to the default and the event ends quietly.
wrong:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Applies the same chart sizing and handle placement as ChangeSize for the current window
    ''' state, without touching the scroll bars or calling PlotTitle. Callers can use it when the
    ''' data or the size settings change without a resize event.
    ''' </summary>
    Public Sub ResizePlots1()
        On Error GoTo Errs
        Dim i, j, k As Integer
        Dim P As System.Drawing.Point
        Dim P1 As System.Drawing.Point
        Dim xc, yc As Single

        If Me.WindowState = FormWindowState.Normal Then
            TChart1.Dock = DockStyle.None
            If bAutoSize = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(THeight)
                TChart1.Width = CInt(TWidth)
            End If
            P.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            P.Y = CInt(ToolStrip1.Height + MenuStrip1.Height)
            TChart1.Location = P
            If bShowTitle Then
                TitleHandles(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                xc = CSng((Bar1.Chart.Axes.Bottom.Maximum - Bar1.Chart.Axes.Bottom.Minimum) / 2 + Bar1.Chart.Axes.Bottom.Minimum)
                yc = CSng(Bar1.Chart.Axes.Left.Maximum)
                ConvXtoPix2(xc, yc, Me.xc)
                ConvYtoPix2(xc, yc, Me.yc)
                TitleHandles(1).Left = CInt(Me.xc - TitleHandles(1).Bounds.Width / 2)
                TitleHandles(1).Top = CInt(Me.yc - TitleHandles(1).Bounds.Height)
                For k = 1 To nobjs
                    TChart1.Draw()
                    ObjectHandles(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ObjectHandles(k).EndEdit()
                    yc = DataY(k)
                    xc = DataX(k)
                    ConvXtoPix2(xc, yc, i)
                    ObjectHandles(k).Left = i
                    ConvYtoPix2(xc, yc, j)
                    ObjectHandles(k).Top = CInt(j - ObjectHandles(k).Height / 2)
                Next k
                For k = 1 To nAnnot
                    ObjectHandlesR(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ObjectHandlesR(k).Left = CInt(RectLeft(k) - ObjectHandlesR(k).Bounds.Width / 4)
                    ObjectHandlesR(k).Top = CInt(RectTop(k))
                Next k
            End If
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            TChart1.Dock = DockStyle.None
            If bAutoSize = True Then
                TChart1.Height = Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(THeight)
                TChart1.Width = CInt(TWidth)
            End If
            P1.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            P1.Y = CInt(ToolStrip1.Height + MenuStrip1.Height)
            TChart1.Location = P1
            If bShowTitle Then
                TitleHandles(1).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                xc = CSng((Bar1.Chart.Axes.Bottom.Maximum - Bar1.Chart.Axes.Bottom.Minimum) / 2 + Bar1.Chart.Axes.Bottom.Minimum)
                yc = CSng(Bar1.Chart.Axes.Left.Maximum)
                ConvXtoPix2(xc, yc, Me.xc)
                ConvYtoPix2(xc, yc, Me.yc)
                TitleHandles(1).Left = CInt(Me.xc - TitleHandles(1).Bounds.Width / 2)
                TitleHandles(1).Top = CInt(Me.yc - TitleHandles(1).Bounds.Height)
                For k = 1 To nobjs
                    TChart1.Draw()
                    ObjectHandles(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    ObjectHandles(k).EndEdit()
                    yc = DataY(k)
                    xc = DataX(k)
                    ConvXtoPix2(xc, yc, i)
                    ObjectHandles(k).Left = i
                    ConvYtoPix2(xc, yc, j)
                    ObjectHandles(k).Top = CInt(j - ObjectHandles(k).Bounds.Height / 2)
                Next k
                For k = 1 To nAnnot
                    TChart1.Draw()
                    ObjectHandlesR(k).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
                    xc = RectX(k)
                    ConvXtoPix2(xc, yc, i)
                    ObjectHandlesR(k).Left = CInt(i - ObjectHandlesR(k).Bounds.Width / 4)
                    yc = RectY(k)
                    ConvYtoPix2(xc, yc, j)
                    ObjectHandlesR(k).Top = CInt(j + ObjectHandlesR(k).Height / 4)
                Next k
            End If
        End If
        Exit Sub
Errs:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the chart library's built-in editor from the menu item.
    ''' </summary>
    Private Sub ExpandChart(ByVal sender As Object, ByVal e As EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()
    End Sub

End Class
