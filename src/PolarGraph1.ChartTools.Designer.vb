Partial Class PolarGraph1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutWinRockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ChartEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DChartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxesTitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrawLine4 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine5 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents ChartLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
