' Menu handlers that push one display setting to all three bar charts at once. The first handler
' switches the label number format on every axis of Bar1, Bar2 and Bar3 to three decimals with
' thousands grouping, and records the same pattern in ValueFormat1. The remaining handlers each
' set one 3D depth percentage on all three charts: 0, 10, 25, 50 or 75.
Imports System.Windows.Forms
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Drawing
Imports Steema.TeeChart.Tools

Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem23_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem23.Click
        ' The pattern "#,##0.000" renders 1234.5 as 1,234.500, with the grouping and decimal
        ' symbols taken from the current culture. The field holds the same pattern that the axes
        ' receive below.
        ValueFormat1 = "#,##0.000"
        Bar1.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Bar1.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Bar1.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Bar1.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Bar2.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Left.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Right.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Bottom.Labels.ValueFormat = "#,##0.000"
        Bar3.Chart.Axes.Top.Labels.ValueFormat = "#,##0.000"
    End Sub


    Private Sub ToolStripMenuItem25_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem25.Click
        ' Chart3DPercent is the depth as a percentage, so 0 leaves the bars with no depth.
        Bar1.Chart.Aspect.Chart3DPercent = 0
        Bar2.Chart.Aspect.Chart3DPercent = 0
        Bar3.Chart.Aspect.Chart3DPercent = 0
    End Sub

    Private Sub ToolStripMenuItem26_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem26.Click
        Bar1.Chart.Aspect.Chart3DPercent = 10
        Bar2.Chart.Aspect.Chart3DPercent = 10
        Bar3.Chart.Aspect.Chart3DPercent = 10
    End Sub

    Private Sub ToolStripMenuItem27_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem27.Click
        ' Each depth handler writes the same value to Bar1, Bar2 and Bar3, so the three charts
        ' keep matching depth whichever item is picked.
        Bar1.Chart.Aspect.Chart3DPercent = 25
        Bar2.Chart.Aspect.Chart3DPercent = 25
        Bar3.Chart.Aspect.Chart3DPercent = 25
    End Sub

    Private Sub ToolStripMenuItem28_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem28.Click
        Bar1.Chart.Aspect.Chart3DPercent = 50
        Bar2.Chart.Aspect.Chart3DPercent = 50
        Bar3.Chart.Aspect.Chart3DPercent = 50
    End Sub

    Private Sub ToolStripMenuItem29_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItem29.Click
        Bar1.Chart.Aspect.Chart3DPercent = 75
        Bar2.Chart.Aspect.Chart3DPercent = 75
        Bar3.Chart.Aspect.Chart3DPercent = 75
    End Sub

End Class
