' The sheet's dialogs (Options, Edit and File menus) through their own OK paths, and the Options jobs
' that rewrite a sheet.
Public Class DialogTests

    ''' <summary>
    ''' Seven headings: Sample, Name, Symbol, Color, then X, Y, Z in columns 5 to 7.
    ''' </summary>
    Private Shared ReadOnly Titles As String() = {"Sample", "Name", "Symbol", "Color", "X", "Y", "Z"}

    ' Answers a modal dialog or message box: a timer, ticking inside its message loop, runs answer
    ' on the first open form that pick accepts.
    Private Shared Function WhenShown(pick As Func(Of Form, Boolean), answer As Action(Of Form)) As Timer
        ' A 100 ms timer keeps ticking while a modal dialog runs its own message loop.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' The timer stops before answering, so the answer runs once
                                   ' even if the form stays open. Only the first match is
                                   ' answered.
                                   If pick(f) Then t.Stop() : answer(f) : Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function IsMessageBox(f As Form) As Boolean
        ' Message boxes are recognised by their form type's name.
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    Private Shared Sub ClickButton(f As Form, text As String)
        For Each c As Control In f.Controls
            ' Mnemonic ampersands are removed so "&Yes" matches "Yes". Only top-level controls are
            ' searched, and no match leaves the form as it was.
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then CType(c, Button).PerformClick() : Exit Sub
        Next
    End Sub

    Private Shared Function Grid() As FlexCell.Grid
        ' The active child must be a sheet window; its grid is what the dialogs rewrite.
        Return CType(Mdi().ActiveMdiChild, Main1).Grid1
    End Function

    <Fact>
    Public Sub DefColsStartsFromTheColumnGlobalsAndOkSetsThem()
        Dim f = My.MyProject.Forms.DefCols
        f.Show()
        ' The dialog opens on the current column globals, converted to Decimal to match the
        ' up-down values.
        Assert.Equal(CDec(XCol), f.XUpDown.Value)
        Assert.Equal(CDec(Z2Col), f.Z2UpDown.Value)
        f.SampleUpDown.Value = 11 : f.NameUpDown.Value = 12 : f.SymbolUpDown.Value = 13 : f.ColorUpDown.Value = 14
        f.XUpDown.Value = 15 : f.YUpDown.Value = 16 : f.ZUpDown.Value = 17 : f.Z2UpDown.Value = 0
        f.OK_Button.PerformClick()
        ' A Z2 column of 0 is accepted and stored as given.
        Assert.Equal({11, 12, 13, 14, 15, 16, 17, 0}, {SampleCol, NameCol, SymbolCol, ColorCol, XCol, YCol, ZCol, Z2Col})
        ' Init1 puts the column map back for later tests.
        Mdi().Init1()
    End Sub

    <Fact>
    Public Sub DefColsPieSetsSampleNameAndXOnly()
        Mdi().Init1()
        Dim f = My.MyProject.Forms.DefColsPie
        f.Show()
        f.NameUpDown.Value = 3 : f.XUpDown.Value = 9
        f.OK_Button.PerformClick()
        ' Only Name and X change. Sample stays 1 and Y keeps 6 from Init1.
        Assert.Equal({1, 3, 9, 6}, {SampleCol, NameCol, XCol, YCol})
        Mdi().Init1()
    End Sub

    <Fact>
    Public Sub Format1RewritesTheDataColumnsWithTheChosenDecimals()
        ' The X cell is 1.23456 and the Y cell is 2, so rounding and padding are both visible.
        NewSheet({Titles, New String() {"s1", "n1", "1", "1", "1.23456", "2"}})
        Dim f = My.MyProject.Forms.Format1
        f.Show()
        f.PrecUpDown.Value = 2
        f.OK_Button.PerformClick()
        Assert.Equal(2, Prec1)
        ' At two decimals, 1.23456 becomes "1.23" and "2" becomes "2.00".
        Assert.Equal("1.23", Grid().Cell(2, 5).Text)
        Assert.Equal("2.00", Grid().Cell(2, 6).Text)
        ' Prec1 is shared, so it is restored to 3.
        Prec1 = 3
    End Sub

    <Fact>
    Public Sub Stats1ShowsTheStatisticsOfTheXColumn()
        Mdi().Init1()
        NewSheet({Titles, ({"a", "", "", "", "4"}), ({"b", "", "", "", "1"}), ({"c", "", "", "", "3"}), ({"d", "", "", "", "2"})})
        Dim f = My.MyProject.Forms.Stats1
        f.Show()
        Assert.Equal("X", f.ColumnBox.Text)
        ' X is 4, 1, 3, 2: max 4, min 1, median (2 + 3) / 2 = 2.5, mean 10 / 4 = 2.5, sum 10.
        Assert.Equal({4.0, 1.0, 2.5, 2.5, 10.0}, {Val(f.MaxBox.Text), Val(f.MinBox.Text), Val(f.MedianBox.Text), Val(f.MeanBox.Text), Val(f.SumBox.Text)})
        ' Squared deviations from 2.5 sum to 5; 5 / 3 with n − 1 gives a standard deviation of
        ' about 1.291.
        Assert.Equal(1.291, Val(f.StdDevBox.Text), 3)
        f.OK_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub Sort1PutsTheRowsInAscendingOrderOnANewSheet()
        Dim source = NewSheet({Titles, ({"a", "", "", "", "10"}), ({"b", "", "", "", "9"}), ({"c", "", "", "", "2.5"})})
        Dim f = My.MyProject.Forms.Sort1
        f.Show()
        f.SortUpDown.Value = 5
        f.OK_Button.PerformClick()
        Pump()
        Assert.NotSame(source, Mdi().ActiveMdiChild)
        ' The order is numeric. A text sort would put "10" before "2.5".
        Assert.Equal({"2.5", "9", "10"}, {Grid().Cell(2, 5).Text, Grid().Cell(3, 5).Text, Grid().Cell(4, 5).Text})
        Assert.Equal({"c", "b", "a"}, {Grid().Cell(2, 1).Text, Grid().Cell(3, 1).Text, Grid().Cell(4, 1).Text})
        ' The source sheet keeps its original order, since the sorted rows go to a new sheet.
        Assert.Equal("10", source.Grid1.Cell(2, 5).Text)
    End Sub

    <Fact>
    Public Sub SearchForReplaceAllChangesEveryWholeCellMatch()
        NewSheet({Titles, ({"a", "x", "", "", "a"}), ({"b", "a", "", "", "ab"}), ({"a", "", "", "", "1"})})
        Dim f = My.MyProject.Forms.SearchFor
        f.Show()
        f.FindBox.Text = "a" : f.ReplaceBox.Text = "z"
        Using WhenShown(AddressOf IsMessageBox, Sub(m) m.Close())
            f.ReplaceAll_Button.PerformClick()
        End Using
        ' Only cells that are exactly "a" change, in any column. "ab" stays as it is.
        Assert.Equal({"z", "z", "z", "ab", "z"}, {Grid().Cell(2, 1).Text, Grid().Cell(2, 5).Text, Grid().Cell(3, 2).Text, Grid().Cell(3, 5).Text, Grid().Cell(4, 1).Text})
        f.Cancel_Button.PerformClick()
        Assert.True(CancelSearch)
    End Sub

    ' A first run (NormalizeCol still 0) must sum the column the dialog chooses.
    <Fact>
    Public Sub NormalizeRescalesTheChosenColumnToSum100OnANewSheet()
        ' With NormalizeCol at 0, the column must come from the dialog, not from an earlier run.
        NormalizeCol = 0
        Dim source = NewSheet({Titles, ({"a", "", "", "", "2"}), ({"b", "", "", "", "3"}), ({"c", "", "", "", "5"})})
        ' Normalize1 is shown modally by the menu item, so it is filled and confirmed from the
        ' timer.
        Using WhenShown(Function(d) TypeOf d Is Normalize1, Sub(d)
                                                                CType(d, Normalize1).NormalizeUpDown.Value = 5
                                                                CType(d, Normalize1).OK_Button.PerformClick()
                                                            End Sub)
            Mdi().ToolStripMenuItem3.PerformClick()
        End Using
        Assert.NotSame(source, Mdi().ActiveMdiChild)
        ' 2, 3, 5 sum to 10, so each becomes its share of 100: 20, 30, 50.
        Assert.Equal({20.0, 30.0, 50.0}, {Val(Grid().Cell(2, 5).Text), Val(Grid().Cell(3, 5).Text), Val(Grid().Cell(4, 5).Text)})
    End Sub

    <Fact>
    Public Sub Import1OpensADelimitedFileSkippingTheFirstLines()
        Dim path = IO.Path.GetTempFileName()
        ' The first line is a caption; skipping one line makes the second line the headings.
        IO.File.WriteAllText(path, "Exported data" & vbLf & "Sample,Name,Symbol,Color,X" & vbLf & "s1,n1,2,3,4.5" & vbLf)
        Dim f = My.MyProject.Forms.Import1
        f.Show()
        f.FileBox.Text = path : f.CommaButton.Checked = True : f.SkipUpDown.Value = 1
        f.OK_Button.PerformClick()
        Pump()
        ' The comma delimiter and skip count must be kept in the import globals.
        Assert.Equal({",", "1", "4"}, {Delimiter1, CStr(Skip1), CStr(Filter1)})
        Assert.Equal({"Sample", "X", "s1", "4.5"}, {Grid().Cell(1, 1).Text, Grid().Cell(1, 5).Text, Grid().Cell(2, 1).Text, Grid().Cell(2, 5).Text})
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub Colors1OkStoresTheSwatchesInThePalette()
        Dim old = ColSet1(3)
        Dim f = My.MyProject.Forms.Colors1
        f.Show()
        ' Each swatch shows its palette entry, stored as an OLE colour value.
        Assert.Equal(CInt(ColSet1(14)), ColorTranslator.ToOle(f.Swatch14.BackColor))
        f.Swatch3.BackColor = Color.FromArgb(255, 0, 0)
        f.OK_Button.PerformClick()
        ' Pure red as an OLE colour is R + 256·G + 65536·B = 255.
        Assert.Equal(255L, ColSet1(3))
        ' The palette is shared, so entry 3 is restored.
        ColSet1(3) = old
    End Sub

    <Fact>
    Public Sub Symbols1ListsCodes1To14WithTheirCharacters()
        Dim f = My.MyProject.Forms.Symbols1
        f.Show()
        ' Symbol codes run from 1 to 14, one grid row each.
        Assert.Equal(14, f.SymbolGrid.Rows.Count)
        Assert.Equal({"1", "!"}, {CStr(f.SymbolGrid.Rows(0).Cells(0).Value), CStr(f.SymbolGrid.Rows(0).Cells(1).Value)})
        Assert.Equal({"14", "."}, {CStr(f.SymbolGrid.Rows(13).Cells(0).Value), CStr(f.SymbolGrid.Rows(13).Cells(1).Value)})
        f.OK_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub FileViewer1ShowsTheFileReadOnly()
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllText(path, "line one" & vbCrLf & "line two")
        Using f As New FileViewer1
            f.ViewFile(path)
            ' The CRLF splits the file into exactly two lines.
            Assert.Equal({"line one", "line two"}, f.TextBox1.Lines)
            Assert.True(f.TextBox1.ReadOnly)
        End Using
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub ConvertToCoordsPutsPercentagesOfXYZOnANewSheet()
        Mdi().Init1()
        NewSheet({Titles, ({"a", "", "", "", "2", "3", "5"}), ({"b", "", "", "", "1", "1", "2"})})
        Mdi().ConvertToCoordsToolStripMenuItem.PerformClick()
        Pump()
        ' Each row's X, Y, Z become percentages of their sum: 2, 3, 5 of 10 give 20, 30, 50; 1, 1,
        ' 2 of 4 give 25, 25, 50.
        Assert.Equal({"20", "30", "50", "25", "25", "50"}, {Grid().Cell(2, 5).Text, Grid().Cell(2, 6).Text, Grid().Cell(2, 7).Text, Grid().Cell(3, 5).Text, Grid().Cell(3, 6).Text, Grid().Cell(3, 7).Text})
    End Sub

    <Fact>
    Public Sub AssignColorsNumbersTheColorColumnOnce()
        Mdi().Init1()
        NewSheet({Titles, ({"a", "", "", "", "1"}), ({"b", "", "", "", "2"}), ({"c", "", "", "", "3"})})
        Mdi().AssignColorsToolStripMenuItem.PerformClick()
        ' Rows get colour codes 1, 2, 3 in order.
        Assert.Equal({"1", "2", "3"}, {Grid().Cell(2, 4).Text, Grid().Cell(3, 4).Text, Grid().Cell(4, 4).Text})
        ' AutoColor is off afterwards, so the written codes are used as they stand.
        Assert.False(AutoColor)
    End Sub

    <Fact>
    Public Sub ColumnHeadersLettersAndNumbersRelabelTheActiveGrid()
        NewSheet({Titles})
        Mdi().LettersToolStripMenuItem.PerformClick()
        ' Column 26 is Z, 27 starts over at AA, and 100 is CV (3 × 26 + 22).
        Assert.Equal({"A", "Z", "AA", "CV"}, {Grid().Cell(0, 1).Text, Grid().Cell(0, 26).Text, Grid().Cell(0, 27).Text, Grid().Cell(0, 100).Text})
        Mdi().NumbersToolStripMenuItem.PerformClick()
        Assert.Equal({"1", "27", "Numbers"}, {Grid().Cell(0, 1).Text, Grid().Cell(0, 27).Text, ColHead1})
    End Sub

    ' What MDIForm1 saves on close (after its "Exit Now?" Yes) its next Load reads back.
    <Fact>
    Public Sub SettingsSavedOnCloseAreReadAtTheNextLoad()
        ' The shared main form is created first, so the separate instance below can be closed
        ' without losing it.
        Mdi()
        Try
            Dim first As New MDIForm1
            first.Show()
            ' Each setting is moved away from its default so the reload is visible.
            Prec1 = 5 : SymbolSolid = False : ColHead1 = "Numbers" : ColSet1(3) = 255 : XCol = 9 : DTables = 0
            ' Closing asks "Exit Now?"; Yes lets the form close and save.
            Using WhenShown(AddressOf IsMessageBox, Sub(m) ClickButton(m, "Yes"))
                first.Close()
            End Using
            Dim second As New MDIForm1
            second.Show()
            ' A second instance must read back every value saved by the first.
            Assert.Equal({"5", "False", "Numbers", "255", "9", "0"}, {CStr(Prec1), CStr(SymbolSolid), ColHead1, CStr(ColSet1(3)), CStr(XCol), CStr(DTables)})
            second.Dispose()
        Finally
            Try
                ' The saved section is removed even if an assert failed. Its absence raises an
                ' error, which is ignored.
                DeleteSetting("XplotterdotNet")
            Catch
            End Try
            ' Init1 resets the globals this test changed.
            Mdi().Init1()
        End Try
    End Sub
End Class
