' Re-lays out the form whenever its size changes: shows or hides both scrollbars, then sizes
' TChart1 and centres it below the tool strip and menu. Once a plot exists (bny), it converts
' stored data coordinates to pixels with ConvXtoPix2 and ConvYtoPix2 and moves the chart's
' rectangle tools so they stay anchored to the data, then calls PlotTitle. Other code must fill
' the coordinate arrays, counts and tool arrays before this handler runs. Any runtime error jumps
' to a handler that only resets the cursor.
#Region " Libraries "
Imports System.Math
Imports System.Environment
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Styles
Imports LogicNP.CryptoLicensing
Imports Steema.TeeChart.Tools
Imports FlexCell
#End Region

Partial Public Class XYMultiLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pixel anchor of the ណᙂ(1) tool, written by the pixel conversion calls.
    ''' </summary>
    Private ᤛ, ᤙ As Single

    ''' <summary>
    ''' Pixel left and top per ឍᙂ tool, indexed 1 to bnv; used only in the Normal window state.
    ''' </summary>
    Private bnt() As Single
    Private bnu() As Single

    ''' <summary>
    ''' Count of ឍᙂ tools that are repositioned; the loops start at 1, so element 0 is never read
    ''' here.
    ''' </summary>
    Private bnv As Integer

    ''' <summary>
    ''' Data X and Y per ឍᙂ tool, converted to pixels only in the Maximized window state.
    ''' </summary>
    Private bnw() As Single
    Private bnx() As Single

    ''' <summary>
    ''' When False, tool repositioning and the PlotTitle call are both skipped.
    ''' </summary>
    Private bny As Boolean

    ''' <summary>
    ''' Data X and Y per មᙂ tool, indexed 1 to ᢦ.
    ''' </summary>
    Private ᝣᙂ() As Single
    Private ᝤᙂ() As Single

    ''' <summary>
    ''' Chart width and height applied when ᝫᙂ is False.
    ''' </summary>
    Private ᝩᙂ, ᝪᙂ As Single

    ''' <summary>
    ''' True makes the chart fill the form width and the height below the tool strip and menu.
    ''' </summary>
    Private ᝫᙂ As Boolean

    Private ឍᙂ() As Steema.TeeChart.Tools.RectangleTool

    Private ណᙂ() As Steema.TeeChart.Tools.RectangleTool

#Region "Form Methods"
    Private Sub XYMultiLine_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' A failure anywhere below leaves the layout partly applied.
        On Error GoTo out:

        Dim Vertical As Boolean
        Vertical = IIf(TChart1.Width > Me.Width, True, False)

        Dim Horizontal As Boolean
        Horizontal = IIf(TChart1.Height > (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height), True, False)

        ' Either overflow shows both bars together.
        If Vertical = True Or Horizontal = True Then
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.ClientSize.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = (Me.ClientSize.Height - 20)

            HScrollBar1.Enabled = True
            HScrollBar1.Visible = True

            ' For example, with client height 600, tool strip 25, menu 24 and bar 20, this gives
            ' 600-25-24-20-1 = 530, with its top at 50.
            VScrollBar1.Height = (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height - HScrollBar1.Height - 1)
            VScrollBar1.Left = (Me.ClientSize.Width - 20)
            VScrollBar1.Top = (1 + ToolStrip1.Height + MenuStrip1.Height)

            VScrollBar1.Enabled = True
            VScrollBar1.Visible = True
        Else
            ' The hidden bars are still sized and placed, so their geometry stays defined.
            HScrollBar1.Height = 20
            VScrollBar1.Width = 20

            HScrollBar1.Width = Me.Width
            HScrollBar1.Left = 0
            HScrollBar1.Top = (Me.ClientSize.Height - 20 - ToolStrip1.Height - MenuStrip1.Height)

            HScrollBar1.Enabled = False
            HScrollBar1.Visible = False

            VScrollBar1.Height = (Me.ClientSize.Height - ToolStrip1.Height - 20 - MenuStrip1.Height)
            VScrollBar1.Left = (Me.Width - 20)
            VScrollBar1.Top = (0 + ToolStrip1.Height + MenuStrip1.Height)

            VScrollBar1.Enabled = False
            VScrollBar1.Visible = False
        End If

        Dim P As System.Drawing.Point

        If Me.WindowState = FormWindowState.Normal Then

            TChart1.Dock = DockStyle.None

            If ᝫᙂ = True Then
                TChart1.Height = (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height)
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(ᝪᙂ)
                TChart1.Width = CInt(ᝩᙂ)
            End If

            ' Centres the chart horizontally, for example form width 1000 and chart 800 give X =
            ' 100.
            P.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            P.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = P

            If bny = True Then

                Dim i As Integer
                Dim Y As Integer
                Dim X As Integer
                Dim XValue As Single
                Dim YValue As Single
                Dim Idx As Integer

                ណᙂ(1).PositionUnits = PositionUnits.Pixels

                ' Anchors at the middle of the bottom axis and the top of the left axis: min 0 and
                ' max 10 give X = 5. The tool is centred on that X and sits just above that Y.
                XValue = (Line1.Chart.Axes.Bottom.Maximum - Line1.Chart.Axes.Bottom.Minimum) / 2 + Line1.Chart.Axes.Bottom.Minimum
                YValue = CSng(Line1.Chart.Axes.Left.Maximum)
                ConvXtoPix2(XValue, YValue, ᤛ)
                ConvYtoPix2(XValue, YValue, ᤙ)
                ណᙂ(1).Left = CInt(ᤛ - (ណᙂ(1).Bounds.Width / 2))
                ណᙂ(1).Top = CInt(ᤙ - CInt((ណᙂ(1).Bounds.Height)))

                ' TChart1.Draw runs before each conversion so that the axis scales reflect the new
                ' chart size.
                For Idx = 1 To ᢦ

                    TChart1.Draw()

                    មᙂ(Idx).PositionUnits = PositionUnits.Pixels
                    មᙂ(Idx).EndEdit()

                    YValue = ᝤᙂ(Idx)
                    XValue = ᝣᙂ(Idx)

                    ' The left edge goes at the point's X pixel, and the top is offset by half the
                    ' tool height to centre it vertically on the point.
                    ConvXtoPix2(XValue, YValue, X)

                    មᙂ(Idx).Left = X

                    ConvYtoPix2(XValue, YValue, Y)

                    មᙂ(Idx).Top = CInt(Y - (មᙂ(Idx).Height / 2))

                Next

                ' In the Normal state these tools take stored pixel values, offset left by a
                ' quarter of their width, rather than converting data.
                For i = 1 To Me.bnv

                    ឍᙂ(i).PositionUnits = PositionUnits.Pixels
                    ឍᙂ(i).Left = CInt(Me.bnt(i) - (ឍᙂ(i).Bounds.Width / 4))
                    ឍᙂ(i).Top = CInt(Me.bnu(i))

                Next

            End If

        End If

        ' Same as the Normal branch, except that the ឍᙂ tools are placed from data coordinates.
        If Me.WindowState = FormWindowState.Maximized Then

            TChart1.Dock = DockStyle.None

            If ᝫᙂ = True Then
                TChart1.Height = (Me.ClientSize.Height - ToolStrip1.Height - MenuStrip1.Height)
                TChart1.Width = Me.Width
            Else
                TChart1.Height = CInt(ᝪᙂ)
                TChart1.Width = CInt(ᝩᙂ)
            End If

            P.X = CInt(Me.Width / 2 - TChart1.Width / 2)
            P.Y = ToolStrip1.Height + MenuStrip1.Height
            TChart1.Location = P

            If bny = True Then

                Dim i As Integer
                Dim Y As Integer
                Dim X As Integer
                Dim XValue As Single
                Dim YValue As Single
                Dim Idx As Integer

                ណᙂ(1).PositionUnits = PositionUnits.Pixels

                XValue = (Line1.Chart.Axes.Bottom.Maximum - Line1.Chart.Axes.Bottom.Minimum) / 2 + Line1.Chart.Axes.Bottom.Minimum
                YValue = CSng(Line1.Chart.Axes.Left.Maximum)
                ConvXtoPix2(XValue, YValue, ᤛ)
                ConvYtoPix2(XValue, YValue, ᤙ)
                ណᙂ(1).Left = CInt(ᤛ - (ណᙂ(1).Bounds.Width / 2))
                ណᙂ(1).Top = CInt(ᤙ - CInt((ណᙂ(1).Bounds.Height)))

                For Idx = 1 To ᢦ

                    TChart1.Draw()

                    មᙂ(Idx).PositionUnits = PositionUnits.Pixels
                    មᙂ(Idx).EndEdit()

                    YValue = ᝤᙂ(Idx)
                    XValue = ᝣᙂ(Idx)

                    ConvXtoPix2(XValue, YValue, X)

                    មᙂ(Idx).Left = X

                    ConvYtoPix2(XValue, YValue, Y)

                    មᙂ(Idx).Top = CInt(Y - (មᙂ(Idx).Bounds.Height / 2))

                Next

                For i = 1 To Me.bnv

                    TChart1.Draw()

                    ឍᙂ(i).PositionUnits = PositionUnits.Pixels
                    XValue = Me.bnw(i)
                    ' Left comes from the converted X less a quarter of the width, and top from
                    ' the converted Y plus a quarter of the height.
                    ConvXtoPix2(XValue, YValue, X)
                    ឍᙂ(i).Left = CInt(X - (ឍᙂ(i).Bounds.Width / 4))
                    YValue = Me.bnx(i)
                    ConvYtoPix2(XValue, YValue, Y)
                    ឍᙂ(i).Top = CInt(Y + (ឍᙂ(i).Height / 4))

                Next

            End If

        End If

        ' The title is redrawn after all tools are placed.
        If bny = True Then
            PlotTitle()
        End If

        Exit Sub
' Reached only on error.
out:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Opens the TeeChart editor for TChart1.
    ''' </summary>
    Private Sub ChartEditorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartEditorToolStripMenuItem.Click
        TChart1.ShowEditor()
    End Sub
#End Region

End Class
