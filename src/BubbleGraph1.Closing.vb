' Handles the chart window's shutdown and activation. Before closing, a Yes/No question box asks
' the user to confirm, and a No answer cancels the close so the window and its chart stay in
' place. Once the close goes through, the closed handler disposes the chart control first and then
' the form. The class also holds WithEvents references to chart series, chart tools, scroll bars,
' a save dialog and many menu items, and it calls UpdateZOrder each time the window is activated.
Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is declared WithEvents so that methods in the class can attach to its events
    ''' through a Handles clause. None is initialized here, so each holds Nothing until it is
    ''' assigned.
    ''' </summary>
    Friend WithEvents ChartLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LegendScrollBar1 As Steema.TeeChart.Tools.LegendScrollBar
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Line2 and PolyFitting2 are a TeeChart line series and a polynomial fitting function, the
    ''' library's usual pairing for drawing a fitted curve through data from another series.
    ''' </summary>
    Friend WithEvents Line2 As Steema.TeeChart.Styles.Line
    Friend WithEvents PolyFitting2 As Steema.TeeChart.Functions.PolyFitting
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents E0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X10E0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Bubble1 As Steema.TeeChart.Styles.Bubble
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxisScroll1 As Steema.TeeChart.Tools.AxisScroll
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ChartImage1 As Steema.TeeChart.Tools.ChartImage
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents DDepthToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As ToolStripMenuItem

    ''' <summary>
    ''' Runs before the window goes away, whatever started the close, and can stop it by setting
    ''' e.Cancel to True.
    ''' </summary>
    Private Sub BubbleGraph1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim Message, Caption As String
        Dim Result As Object
        Dim Buttons As MessageBoxButtons

        Message = "Exiting will delete all. Do you want to close the chart and delete all?"
        Caption = "Close Chart?"
        Buttons = MessageBoxButtons.YesNo
        ' MessageBox.Show blocks until the user answers, so both checks below always see a settled
        ' answer. With YesNo buttons the box can only be dismissed with one of those two choices.
        Result = MessageBox.Show(Message, Caption, Buttons, MessageBoxIcon.Question)

        ' Gets the result of the message box display.
        If Result = DialogResult.Yes Then
            ' Lets the form close.
            e.Cancel = False

        End If

        ' The Yes branch above leaves e.Cancel at False, so the window closes and FormClosed runs
        ' next.
        If Result = DialogResult.No Then
            ' Keeps the form open.
            e.Cancel = True
            ' Leaving here on No keeps the still-open window from losing its chart in the two
            ' Dispose calls in FormClosed.
            Return
        End If

    End Sub

    Private Sub BubbleGraph1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Reached only after a Yes, because a YesNo box has no Cancel button and so returns only Yes
        ' or No.
        TChart1.Dispose()
        ' The chart is disposed before the form. MyBase.Dispose then releases the form's own
        ' resources and any controls it still contains.
        MyBase.Dispose()
    End Sub

    Private Sub BubbleGraph1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, such as each time the user switches back to this window from
        ' another one.
        Me.UpdateZOrder()
    End Sub

End Class
