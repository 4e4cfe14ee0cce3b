' MDIForm1's Options, Help and Window items (issue 5) through their menu handlers: the Insert Headings
' items, the Define Columns items, the Demo Data items with the files shipped beside the program, Window >
' More Windows > List, the help file and the Deactivate password prompt.
Public Class MenuTests

    ' The program's folder as its demo loaders see it (My.Application.Info.DirectoryPath).
    Private Shared ReadOnly ProgramDir As String = My.MyProject.Application.Info.DirectoryPath

    Private Shared Function Row1(sheet As Main1, cols As Integer) As String
        Return String.Join("|", Enumerable.Range(1, cols).Select(Function(c) sheet.Grid1.Cell(1, c).Text))
    End Function

    ' Each heading item with what it writes in row 1 (columns 1-11) and the sheet's GraphType.
    Private Shared Function Headings() As Object()()
        Dim m = Mdi()
        Return {New Object() {m.ToolStripMenuItem26, "Sample #|Name|Symbol|Color|Series 1|Series 2|Series 3||||", "Bar Chart"},
                New Object() {m.ToolStripMenuItem25, "Sample #|Name|Symbol|Color|X|Y|Size||||", "Bubble Chart"},
                New Object() {m.ToolStripMenuItem27, "Sample #|Name|Symbol|Color|X1|Y1|X2|Y2|X3|Y3|", "XY Multi-Line Plot"},
                New Object() {m.ToolStripMenuItem35, "Sample #|Name|Symbol|Color|Value|Angle|||||", "Polar Chart"},
                New Object() {m.ToolStripMenuItem37, "Sample #|Name|Symbol|Color|X|Y|Direction|Magnitude|||", "Vector Plot"}}
    End Function

    <Fact>
    Public Sub InsertHeadingsItemsWriteTheirTitleRowAndGraphType()
        For Each h In Headings()
            Dim sheet = NewSheet({Enumerable.Repeat("old", 11).ToArray()})
            CType(h(0), ToolStripMenuItem).PerformClick()
            Assert.Equal(CStr(h(1)), Row1(sheet, 11))
            Assert.Equal(CStr(h(2)), FState(Val(sheet.Tag)).GraphType)
            Assert.Equal(CStr(h(2)), Mdi().ToolStripStatusLabel1.Text)
        Next
    End Sub

    <Fact>
    Public Sub DefineColumnsItemsOpenTheColumnDialogOfTheirReader()
        Dim m = Mdi()
        m.Init1()
        m.ToolStripMenuItem32.PerformClick()
        Dim bar = My.MyProject.Forms.DefColsBar
        Assert.True(bar.Visible)
        Assert.Equal(5D, bar.XUpDown.Value)
        bar.XUpDown.Value = 8 : bar.YUpDown.Value = 9 : bar.ZUpDown.Value = 0
        bar.OK_Button.PerformClick()
        Assert.Equal({8.0!, 9.0!, 0.0!}, {XColBar, YColBar, ZColBar})

        m.ToolStripMenuItem33.PerformClick()
        Dim multi = My.MyProject.Forms.DefColsMulti
        Assert.Equal(10D, multi.Y3UpDown.Value)
        multi.X1UpDown.Value = 11 : multi.Y2UpDown.Value = 12 : multi.Y3UpDown.Value = 13
        multi.OK_Button.PerformClick()
        Assert.Equal(New Short() {11, 6, 7, 12, 9, 13}, {XSeries1Col, YSeries1Col, XSeries2Col, YSeries2Col, XSeries3Col, YSeries3Col})

        ' Bubble, Polar, Ternary or Diamond and Vector read XCol..Z2Col: the Define Columns (XY) dialog.
        For Each item In {m.ToolStripMenuItem34, m.ToolStripMenuItem36, m.ToolStripMenuItem31, m.ToolStripMenuItem38}
            item.PerformClick()
            Assert.True(My.MyProject.Forms.DefCols.Visible)
            My.MyProject.Forms.DefCols.Cancel_Button.PerformClick()
        Next
        m.Init1()
    End Sub

    ' Every Demo Data item opens its file from the data folder beside the program in a new sheet whose
    ' title row is what the matching Insert Headings item writes.
    <Fact>
    Public Sub DemoDataItemsLoadTheirFileWithTheTitlesOfTheirHeadingsItem()
        Dim m = Mdi()
        Dim pairs = {({m.ToolStripMenuItem23, m.InsertXYHeadingsToolStripMenuItem}, "xydemo.plt"),
                     ({m.ToolStripMenuItem30, m.ToolStripMenuItem26}, "barchartdemo.plt"),
                     ({m.ToolStripMenuItem28, m.ToolStripMenuItem25}, "bubblechartdemo.plt"),
                     ({m.ToolStripMenuItem29, m.ToolStripMenuItem27}, "multilinedemo.plt"),
                     ({m.ToolStripMenuItem22, m.ToolStripMenuItem12}, "piechartdemo.plt"),
                     ({m.ToolStripMenuItem20, m.ToolStripMenuItem35}, "polarchartdemo.plt"),
                     ({m.ToolStripMenuItem2, m.InsertDiamindHeadingsToolStripMenuItem}, "comrie.plt"),
                     ({m.ToolStripMenuItem39, m.ToolStripMenuItem37}, "vectordemo.plt")}
        For Each p In pairs
            ' Open1 reports a missing file in a message box, which would wait here.
            Assert.True(IO.File.Exists(IO.Path.Combine(ProgramDir, "data", p.Item2)), p.Item2)
            Dim before = m.MdiChildren.Length
            p.Item1(0).PerformClick()
            Pump()
            Assert.Equal(before + 1, m.MdiChildren.Length)
            Dim sheet = CType(m.ActiveMdiChild, Main1)
            Assert.EndsWith(p.Item2, sheet.Text)
            Dim titles = Row1(sheet, 11)
            Assert.NotEqual("", sheet.Grid1.Cell(2, 5).Text)
            p.Item1(1).PerformClick()
            Assert.Equal(Row1(sheet, 11), titles)
        Next
        m.Init1()
    End Sub

    <Fact>
    Public Sub DemoDataSetsTheColumnMapOfItsChart()
        Dim m = Mdi()
        XColBar = 1 : YColBar = 1 : ZColBar = 1 : XSeries3Col = 1 : Z2Col = 1
        m.ToolStripMenuItem30.PerformClick()
        Assert.Equal({5.0!, 6.0!, 7.0!}, {XColBar, YColBar, ZColBar})
        m.ToolStripMenuItem29.PerformClick()
        Assert.Equal(9S, XSeries3Col)
        m.ToolStripMenuItem39.PerformClick()
        Assert.Equal(8, Z2Col)
        ' The loaded bar sheet reads as bars through ReadGridbar.
        m.ToolStripMenuItem30.PerformClick()
        ReadGridbar()
        Assert.Equal(6.0!, Num)
        Assert.Equal({12.0!, 8.0!, 5.0!}, {Min1(1), Min2(1), Min3(1)})
        m.Init1()
    End Sub

    <Fact>
    Public Sub WindowListActivatesTheChosenWindow()
        Dim first = NewSheet({New String() {"first"}})
        Dim second = NewSheet({New String() {"second"}})
        Assert.Same(second, Mdi().ActiveMdiChild)
        Mdi().ListToolStripMenuItem.PerformClick()
        Dim list = My.MyProject.Forms.WinList1
        Assert.Equal(Mdi().MdiChildren.Length, list.ListBox1.Items.Count)
        Assert.Equal(second.Text, list.ListBox1.SelectedItem)
        list.ListBox1.SelectedIndex = Array.IndexOf(Mdi().MdiChildren, first)
        list.OK_Button.PerformClick()
        Pump()
        Assert.Same(first, Mdi().ActiveMdiChild)
        Assert.False(list.Visible)
    End Sub

    ' Help > Contents opens xplotter.pdf by a relative name: the program's folder, where it is started.
    <Fact>
    Public Sub HelpFileIsShippedWhereContentsLooksForIt()
        Dim pdf = IO.File.ReadAllText("xplotter.pdf")
        Assert.StartsWith("%PDF-1.4", pdf)
        Assert.Contains("(Window) Tj", pdf)
    End Sub

    ' Help > Deactivate: the password prompt's Cancel sets Cancel1 and no Deactivate window follows; OK
    ' goes on to Deactivate1, which has no licence to deactivate.
    <Fact>
    Public Sub DeactivateStopsAtThePasswordPromptsCancel()
        For Each button In {"Cancel", "OK"}
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is PassW1 Then
                                           t.Stop()
                                           If button = "OK" Then CType(f, PassW1).OK_Button.PerformClick() Else CType(f, PassW1).Cancel_Button.PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            Mdi().ToolStripMenuItem5.PerformClick()
            Pump()
            Assert.Equal(0, Cancel1)
            Dim shown = Application.OpenForms.OfType(Of Deactivate1)().FirstOrDefault()
            If button = "Cancel" Then
                Assert.Null(shown)
            Else
                Assert.Contains("no licence", shown.Label1.Text)
                shown.Close()
            End If
        Next
    End Sub
    ' With another kind of window active (a chart's), the sheet items find no grid there and do nothing.
    <Fact>
    Public Sub SheetItemsDoNothingWhenTheActiveWindowHoldsNoGrid()
        Dim m = Mdi()
        Using f As New Form With {.MdiParent = m}
            Dim box As New TextBox()
            f.Controls.Add(box)
            f.Show()
            f.ActiveControl = box
            Pump()
            m.CopyToolStripMenuItem.PerformClick()
            m.ToolStripMenuItem26.PerformClick()
            Assert.Same(box, m.ActiveMdiChild.ActiveControl)
        End Using
    End Sub
End Class
