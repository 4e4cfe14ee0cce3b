' Declares part of the chart window, a form that holds a TeeChart chart with its menu items,
' scroll bars and an axis-scroll tool, and governs how it is activated and closed. Each time the
' form is activated it refreshes its own place in the z-order. A close first asks the user to
' confirm with a Yes/No box. Answering No cancels the close. Answering Yes lets it go ahead, and
' the FormClosed handler then disposes the chart and the form.
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents, so any handler anywhere in the partial class can
    ''' attach to their events through a Handles clause; declaring them Friend lets other code in
    ''' the same assembly reach them.
    ''' </summary>
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents E0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The axis-scroll tool is a TeeChart tool object rather than a Windows Forms control, yet it
    ''' is still declared WithEvents so its events can be handled here.
    ''' </summary>
    Friend WithEvents AxisScroll1 As Steema.TeeChart.Tools.AxisScroll
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DDepthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem

    Private Sub BarGraph_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus, not just once, so this z-order
        ' refresh repeats on each switch back to the window.
        Me.UpdateZOrder()
    End Sub

    Private Sub BarGraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ExitMessage As String = "Exiting will delete all. Do you want to close the chart and delete all?"
        Dim ExitTitle As String = "Close Chart?"
        ' diares is typed Object, so the comparisons below are late-bound against DialogResult
        ' values. With only Yes and No buttons shown, exactly one of the two branches runs.
        Dim diares As Object = MessageBox.Show(ExitMessage, ExitTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If diares = Windows.Forms.DialogResult.Yes Then
            ' Setting Cancel to False explicitly lets the close proceed even if something earlier
            ' had set it to True, and FormClosed follows.
            e.Cancel = False
        End If

        ' Cancelling here stops the close, so FormClosed never runs and TChart1 stays
        ' usable.
        If diares = Windows.Forms.DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs once the close has gone ahead. The chart is released first, then the form itself.
    ''' </summary>
    Private Sub BarGraph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' By the time FormClosed runs the close cannot be undone, so these calls are never reached
        ' when the user answered No.
        Me.TChart1.Dispose()
        Me.Dispose()
    End Sub

End Class
