Public Class StartTests

    ' Behind the licence check: MDIForm1's Load titles the window and shows the recent-file items, and
    ' File > New adds a sheet that becomes the active child with the sheet menus enabled.
    <Fact>
    Public Sub MainWindowOpensAndFileNewAddsASheet()
        Dim main = Mdi()
        Assert.StartsWith("Xplotter V", main.Text)
        Assert.True(main.ToolStripMenuItem7.Available)
        Dim before = main.MdiChildren.Length
        main.NewToolStripMenuItem.PerformClick()
        Pump()
        Assert.Equal(before + 1, main.MdiChildren.Length)
        Assert.IsType(Of Main1)(main.ActiveMdiChild)
        Assert.Same(Module1.Main(Module1.ArrayCount), main.ActiveMdiChild)
        Assert.True(main.mnuPlot.Enabled)
        Assert.True(main.mnuSave.Enabled)
    End Sub
End Class
