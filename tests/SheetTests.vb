Imports System.IO
Imports System.Reflection

' The sheet's jobs, driven through MDIForm1's menu items and Module1's file routines (SaveAs1, Open1,
' OpenTextFile) with the file name and filter the dialogs would hand them.
Public Class SheetTests

    Private Shared ReadOnly Cells As String()() = {
        New String() {"Sample", "Name", "X"}, New String() {"1", "a b", "2.5"}, New String() {"2", "c", "-3"}}

    Private Shared Function Grid() As FlexCell.Grid
        Return CType(Mdi().ActiveMdiChild, Main1).Grid1
    End Function

    Private Shared Function TempFile(ext As String) As String
        Return Path.Combine(Path.GetTempPath(), "sheet" & Guid.NewGuid().ToString("N") & ext)
    End Function

    ' A key as the user types it: KeyDown, then KeyPress for a character.
    Private Shared Sub Key(g As Control, k As Keys, Optional ch As Char = Nothing)
        Dim t = GetType(Control), f = BindingFlags.NonPublic Or BindingFlags.Instance
        t.GetMethod("OnKeyDown", f).Invoke(g, {New KeyEventArgs(k)})
        If ch <> Nothing Then t.GetMethod("OnKeyPress", f).Invoke(g, {New KeyPressEventArgs(ch)})
    End Sub

    ' Selects the block from (r1, c1) to (r2, c2) as Shift+arrows do.
    Private Shared Sub SelectBlock(g As FlexCell.Grid, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
        g.Cell(r1, c1).SetFocus()
        For i = r1 To r2 - 1 : Key(g, Keys.Down Or Keys.Shift) : Next
        For i = c1 To c2 - 1 : Key(g, Keys.Right Or Keys.Shift) : Next
    End Sub

    Private Shared Sub AssertCells(g As FlexCell.Grid, firstRow As Integer, firstCol As Integer)
        For r = 0 To Cells.Length - 1
            For c = 0 To Cells(r).Length - 1
                Assert.Equal(Cells(r)(c), g.Cell(firstRow + r, firstCol + c).Text)
            Next
        Next
    End Sub

    ' Save As in each format then Open with the same filter index shows the same cells in a new sheet.
    <Theory>
    <InlineData(1, ".flx", "")>
    <InlineData(2, ".plt", vbTab)>
    <InlineData(3, ".txt", vbTab)>
    <InlineData(4, ".csv", ",")>
    <InlineData(5, ".xls", "")>
    <InlineData(6, ".xml", "")>
    Public Sub SaveAsThenOpenGivesTheSameCells(filter As Integer, ext As String, delimiter As String)
        Dim sheet = NewSheet(Cells)
        Dim fn = TempFile(ext)
        SaveAs1(fn, filter)
        Open1(fn, delimiter, 0, filter)
        Pump()
        Assert.NotSame(sheet, Mdi().ActiveMdiChild)
        AssertCells(Grid(), 1, 1)
        Assert.Equal("", Grid().Cell(4, 1).Text)
        Assert.EndsWith(fn, Mdi().ActiveMdiChild.Text)
    End Sub

    ' File > Save on a sheet named *.plt writes without a dialog: tab text, 100 fields a line, grid rows
    ' 1 to Rows - 1; the file goes to the top of the recent list.
    <Fact>
    Public Sub SaveWritesPltAsHundredColumnTabText()
        Dim sheet = NewSheet(Cells)
        Dim fn = TempFile(".plt")
        sheet.Text = "Sheet1-" & fn
        Mdi().mnuSave.PerformClick()
        Dim lines = File.ReadAllLines(fn)
        Assert.Equal(sheet.Grid1.Rows - 1, lines.Length)
        Assert.Equal(100, lines(0).Split(CChar(vbTab)).Length)
        Assert.StartsWith("1" & vbTab & "a b" & vbTab & "2.5" & vbTab & vbTab, lines(1))
        Assert.Equal(fn, Mdi().ToolStripMenuItem7.Text)
    End Sub

    ' A recent-file item reopens its file as tab text in a new sheet.
    <Fact>
    Public Sub RecentFileItemOpensItsFile()
        Dim fn = TempFile(".plt")
        File.WriteAllText(fn, String.Join(vbCrLf, Cells.Select(Function(r) String.Join(vbTab, r))))
        Mdi().ToolStripMenuItem8.Text = fn
        Mdi().ToolStripMenuItem8.PerformClick()
        Pump()
        AssertCells(Grid(), 1, 1)
        Assert.Equal("Sheet" & NewFile & "-" & fn, Mdi().ActiveMdiChild.Text)
    End Sub

    ' A save that fails leaves the sheet unsaved: File > Save into a folder that does not exist keeps its title, edit
    ' mark and the recent list, and closing it with Yes to saving, into a file held open elsewhere, keeps it open.
    <Fact>
    Public Sub SaveThatFailsLeavesTheSheetUnsaved()
        Dim sheet = NewSheet(Cells)
        FState(Val(sheet.Tag)).Edit1 = True
        Dim title = "Sheet1-" & Path.Combine(TempFile(""), "x.plt"), recent = Mdi().ToolStripMenuItem7.Text
        sheet.Text = title
        Answer(Sub() Mdi().mnuSave.PerformClick(), Sub(f) f.DialogResult = DialogResult.OK)
        Assert.Equal({title, recent}, {sheet.Text, Mdi().ToolStripMenuItem7.Text})
        Assert.True(FState(Val(sheet.Tag)).Edit1)
        Dim fn = TempFile(".txt"), typed = False
        Using held As New FileStream(fn, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Answer(Sub() sheet.Close(), Sub(f)
                                            If f.GetType().Name <> "DialogForm" Then
                                                f.DialogResult = If(f.Text = "Save File", DialogResult.Yes, DialogResult.OK)
                                            ElseIf Not typed Then
                                                typed = True
                                                Dim all = PolarGraphTests.AllControls(f)
                                                all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fn
                                                ' Clicked later, so this timer goes on to answer the boxes the click opens.
                                                Dim save = all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save")
                                                f.BeginInvoke(Sub() save.PerformClick())
                                            End If
                                        End Sub)
        End Using
        Assert.True(typed)
        Assert.Contains(sheet, Mdi().MdiChildren)
        sheet.Dispose()
    End Sub

    ' A name already on the list moves to the top; a new one enters at the top and pushes out the fourth.
    <Fact>
    Public Sub UpDateMenuKeepsFourMostRecent()
        Dim m = Mdi(), items = {m.ToolStripMenuItem7, m.ToolStripMenuItem8, m.ToolStripMenuItem9, m.ToolStripMenuItem10}
        For i = 0 To 3 : items(i).Text = "ABCD"(i) : Next
        UpDateMenu("C")
        UpDateMenu("E")
        Assert.Equal("ECAB", String.Concat(items.Select(Function(t) t.Text)))
    End Sub

    ' The first Skip1 lines are passed over and the next goes to row 1; fields split on the delimiter only.
    <Fact>
    Public Sub OpenTextFileSkipsLinesAndSplitsOnDelimiter()
        Dim fn = TempFile(".dat")
        File.WriteAllText(fn, "note;x" & vbLf & "Sample;Name" & vbLf & "1;a,b" & vbLf)
        Mdi()
        OpenTextFile(fn, ";", 1, 3)
        Pump()
        Dim g = Grid()
        Assert.Equal("Sample", g.Cell(1, 1).Text)
        Assert.Equal("a,b", g.Cell(2, 2).Text)
        Assert.Equal("", g.Cell(2, 3).Text)
        Assert.Equal("", g.Cell(3, 1).Text)
    End Sub

    ' An empty file opens as an empty, unedited sheet titled with its name.
    <Fact>
    Public Sub OpenTextFileOfAnEmptyFileGivesAnEmptySheet()
        Dim fn = TempFile(".txt")
        File.WriteAllText(fn, "")
        Mdi()
        OpenTextFile(fn, vbTab, 0, 3)
        Pump()
        Assert.Equal(2, Grid().Rows)
        Assert.Equal("", Grid().Cell(1, 1).Text)
        Assert.EndsWith(fn, Mdi().ActiveMdiChild.Text)
        Assert.False(FState(Val(Mdi().ActiveMdiChild.Tag)).Edit1)
    End Sub

    <Fact>
    Public Sub CutThenPasteMovesABlock()
        Dim g = NewSheet(Cells).Grid1
        SelectBlock(g, 1, 1, 3, 3)
        Mdi().CutToolStripMenuItem.PerformClick()
        Assert.Equal("", g.Cell(2, 2).Text)
        g.Cell(5, 4).SetFocus()
        Mdi().PasteToolStripMenuItem.PerformClick()
        AssertCells(g, 5, 4)
    End Sub

    <Fact>
    Public Sub CopyThenPasteDuplicatesABlock()
        Dim g = NewSheet(Cells).Grid1
        SelectBlock(g, 1, 1, 3, 3)
        Mdi().CopyToolStripMenuItem.PerformClick()
        g.Cell(10, 2).SetFocus()
        Mdi().PasteToolStripMenuItem.PerformClick()
        AssertCells(g, 1, 1)
        AssertCells(g, 10, 2)
    End Sub

    <Fact>
    Public Sub DeleteRowsRemovesTheSelectedRows()
        Dim g = NewSheet(Cells).Grid1
        Dim rows = g.Rows
        SelectBlock(g, 1, 2, 2, 2)
        Mdi().DeleteRowToolStripMenuItem.PerformClick()
        Assert.Equal("2", g.Cell(1, 1).Text)
        Assert.Equal(rows - 2, g.Rows)
    End Sub

    <Fact>
    Public Sub InsertRowsAddsEmptyRowsAtTheSelection()
        Dim g = NewSheet(Cells).Grid1
        Dim rows = g.Rows
        SelectBlock(g, 2, 1, 3, 1)
        Mdi().InsertRowToolStripMenuItem.PerformClick()
        Assert.Equal("", g.Cell(2, 1).Text)
        Assert.Equal("1", g.Cell(4, 1).Text)
        Assert.Equal(rows + 2, g.Rows)
    End Sub

    ' Set Number of Rows refuses a count beyond its range, even one too large for an Integer.
    <Fact>
    Public Sub SetNumberOfRowsRefusesACountBeyondItsRange()
        Dim g = NewSheet(Cells).Grid1
        Dim rows = g.Rows
        Answer(Sub() Mdi().SetNumberOfRowsToolStripMenuItem.PerformClick(),
               Sub(f)
                   f.Controls.OfType(Of TextBox)().Single().Text = "99999999999"
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
               End Sub)
        Assert.Equal(rows, g.Rows)
    End Sub

    ' Typing into a cell marks the sheet edited and arms Undo, which puts the old text back.
    <Fact>
    Public Sub UndoRestoresTheEditedCell()
        Dim sheet = NewSheet(Cells)
        Dim g = sheet.Grid1
        g.Cell(2, 2).SetFocus()
        Key(g, Keys.Z, "z"c)
        Key(g, Keys.Enter)
        Assert.Equal("z", g.Cell(2, 2).Text)
        Assert.True(FState(Val(sheet.Tag)).Edit1)
        Mdi().UndoToolStripMenuItem.PerformClick()
        Assert.Equal("a b", g.Cell(2, 2).Text)
    End Sub

    ' A letter as the keyboard sends it (WM_CHAR) goes through the key pre-processing the message loop runs first,
    ' then to the grid if not taken there: it goes into the cell, and the menu bar's access letters (&Help) don't take it.
    <Fact>
    Public Sub TypedLetterGoesIntoTheCellNotToTheMenu()
        Mdi().NewToolStripMenuItem.PerformClick()
        Pump()
        Dim g = Grid()
        g.Cell(3, 1).SetFocus()
        Dim m = Message.Create(g.Handle, &H102, New IntPtr(AscW("h"c)), IntPtr.Zero)
        If g.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {m})
        End If
        Key(g, Keys.Enter)
        Assert.Equal("h", g.Cell(3, 1).Text)
        Assert.DoesNotContain(Mdi().MenuStrip.Items.OfType(Of ToolStripMenuItem)(), Function(i) i.DropDown.Visible)
    End Sub

    <Fact>
    Public Sub StatusBarShowsTheActiveRowAndColumn()
        Dim g = NewSheet(Cells).Grid1
        g.Cell(4, 3).SetFocus()
        Assert.Equal("4", Mdi().ToolStripStatusLabel3.Text)
        Assert.Equal("3", Mdi().ToolStripStatusLabel5.Text)
    End Sub

    ' While in use, every modal box the code shows gets the given answer (and text typed into its text box).
    Private Class Answerer
        Implements IDisposable
        Public ReadOnly Captions As New List(Of String)
        Private ReadOnly Ticker As New Timer With {.Interval = 50}
        Public Sub New(result As DialogResult, Optional typed As String = Nothing)
            AddHandler Ticker.Tick, Sub()
                                        For Each f In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.Modal).ToList()
                                            Captions.Add(f.Text)
                                            If typed IsNot Nothing Then f.Controls.OfType(Of TextBox)().First().Text = typed
                                            f.DialogResult = result
                                        Next
                                    End Sub
            Ticker.Start()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Ticker.Dispose()
        End Sub
    End Class

    ' A double-click marks the sheet edited; closing it (even behind another sheet) then asks to save,
    ' and No closes it unsaved.
    <Fact>
    Public Sub ClosingAnEditedSheetAsksToSave()
        Dim sheet = NewSheet(Cells)
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sheet.Grid1, {EventArgs.Empty})
        Assert.True(FState(Val(sheet.Tag)).Edit1)
        NewSheet(Cells)
        Using box As New Answerer(DialogResult.No)
            sheet.Close()
            Pump()
            Assert.Equal({"Save File"}, box.Captions)
        End Using
        Assert.DoesNotContain(sheet, Mdi().MdiChildren)
    End Sub

    ' File > Exit asks first; No keeps the program open.
    <Fact>
    Public Sub ExitAsksAndNoKeepsTheProgramOpen()
        Dim main = Mdi()
        Using box As New Answerer(DialogResult.No)
            main.ExitToolStripMenuItem.PerformClick()
            Pump()
            Assert.Contains("Exit Now?", box.Captions)
        End Using
        Assert.False(main.IsDisposed)
        Assert.True(main.Visible)
    End Sub

    <Fact>
    Public Sub SetNumberOfRowsMakesThatManyDataRows()
        Dim g = NewSheet(Cells).Grid1
        Using New Answerer(DialogResult.OK, "7")
            Mdi().SetNumberOfRowsToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal(8, g.Rows)
        Assert.Equal("2", g.Cell(3, 1).Text)
    End Sub

    ' Save As PDF and HTML write those documents.
    <Theory>
    <InlineData(7, ".pdf", "%PDF")>
    <InlineData(8, ".html", "<html>")>
    Public Sub SaveAsPdfAndHtmlWriteThoseFormats(filter As Integer, ext As String, start As String)
        NewSheet(Cells)
        Dim fn = TempFile(ext)
        SaveAs1(fn, filter)
        Assert.Contains(start, File.ReadAllText(fn).Substring(0, 200))
    End Sub

    ' An unedited sheet closes without asking and is no longer counted as loaded.
    <Fact>
    Public Sub ClosingAnUneditedSheetClosesItSilently()
        Dim sheet = NewSheet(Cells)
        sheet.Close()
        Pump()
        Assert.DoesNotContain(sheet, Mdi().MdiChildren)
        Assert.False(FState(Val(sheet.Tag)).Loaded)
    End Sub
End Class
