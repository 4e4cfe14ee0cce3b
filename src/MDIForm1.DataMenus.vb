' Handles the data, plot, file, print and help menu and toolbar items of the MDI parent form,
' acting on whichever child sheet is active. Handlers that edit a sheet take the FlexCell Grid
' that has focus in the active child as their target, and return quietly when Main is Nothing or
' the focused control is not a Grid. Per-sheet state lives in FState, indexed by the child's
' numeric Tag. Many items only show option or column dialogs; the rest set shared globals (column
' positions, the auto colour and symbol flags, default settings) and then call ReadGrid, PlaceText
' and the other routines that use them. The heading inserters and demo loaders keep the title row
' and the column globals in step: sample, name, symbol and colour in 1 to 4, and chart values from
' 5 on.
Imports FlexCell

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    Private f As ToolStripMenuItem
    Private t As ToolStripMenuItem


    ''' <summary>
    ''' Opens the grid's own page setup dialog for the focused sheet; its result is not used here,
    ''' and printing is left to butPrint.
    ''' </summary>
    Private Sub PrintSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintSetupToolStripMenuItem.Click
        ' The Try turns any exception, including one from reaching the active child, into a
        ' critical message box instead of letting it escape the click event.
        Try
            If Main Is Nothing Then Exit Sub
            ' TryCast yields Nothing rather than throwing when the focused control is something
            ' else, such as a text box, so the next check quietly ends the click.
            Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Grid1 Is Nothing Then Exit Sub
            Dim rtn As DialogResult = Grid1.ShowPageSetupDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Prints only after the user confirms page setup with OK; Cancel or closing the dialog leaves
    ''' the grid unprinted.
    ''' </summary>
    Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click
        Try
            If Main Is Nothing Then Exit Sub
            Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Grid1 Is Nothing Then Exit Sub
            Dim rtn As DialogResult = Grid1.ShowPageSetupDialog()
            If rtn = DialogResult.OK Then
                Grid1.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Turns row 1 of the focused sheet into the titles of a diamond chart, with Top, Left, Right
    ''' and Bottom after the four fixed columns, and records the chart type for that sheet.
    ''' </summary>
    Private Sub InsertDiamindHeadingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertDiamindHeadingsToolStripMenuItem.Click
        If Main Is Nothing Then Exit Sub

        Dim i As Short

        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub

        ' Blanks row 1 from column 1 to 100 first so that no title from an earlier chart type
        ' survives. Switching from this layout (8 titles) to XY (6) would otherwise leave Right
        ' and Bottom in columns 7 and 8.
        For i = 1 To 100

            Grid1.Cell(1, i).Text = ""

        Next i

        ' Val reads the leading number of the child's Tag, so a Tag of "3" selects FState(3); a
        ' Tag with no leading digits gives 0.
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Diamond"

        ' The status bar shows the chart type of the sheet just changed.
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType


        Grid1.Cell(1, 1).Text = "Sample #"
        Grid1.Cell(1, 2).Text = "Name"
        Grid1.Cell(1, 3).Text = "Symbol"
        Grid1.Cell(1, 4).Text = "Color"

        Grid1.Cell(1, 5).Text = "Top"
        Grid1.Cell(1, 6).Text = "Left"
        Grid1.Cell(1, 7).Text = "Right"
        Grid1.Cell(1, 8).Text = "Bottom"
    End Sub

    ''' <summary>
    ''' Same steps as the diamond headings, but only X and Y follow the four fixed columns, in 5 and
    ''' 6.
    ''' </summary>
    Private Sub InsertXYHeadingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertXYHeadingsToolStripMenuItem.Click
        If Main Is Nothing Then Exit Sub
        Dim i As Short
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub

        For i = 1 To 100

            Grid1.Cell(1, i).Text = ""

        Next i

        FState(Val(ActiveMdiChild.Tag)).GraphType = "XY Plot"

        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        Grid1.Cell(1, 1).Text = "Sample #"
        Grid1.Cell(1, 2).Text = "Name"
        Grid1.Cell(1, 3).Text = "Symbol"
        Grid1.Cell(1, 4).Text = "Color"

        Grid1.Cell(1, 5).Text = "X"
        Grid1.Cell(1, 6).Text = "Y"

    End Sub

    ''' <summary>
    ''' Same steps as the diamond headings, with three titles in 5 to 7 for the three components of
    ''' a ternary plot.
    ''' </summary>
    Private Sub InsertTernaryHeadingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertTernaryHeadingsToolStripMenuItem.Click
        If Main Is Nothing Then Exit Sub
        Dim i As Short
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub

        For i = 1 To 100

            Grid1.Cell(1, i).Text = ""

        Next i

        FState(Val(ActiveMdiChild.Tag)).GraphType = "Ternary Plot"

        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        Grid1.Cell(1, 1).Text = "Sample #"
        Grid1.Cell(1, 2).Text = "Name"
        Grid1.Cell(1, 3).Text = "Symbol"
        Grid1.Cell(1, 4).Text = "Color"

        Grid1.Cell(1, 5).Text = "Top"
        Grid1.Cell(1, 6).Text = "Left"
        Grid1.Cell(1, 7).Text = "Right"

    End Sub

    Private Sub DefineColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefineColumnsToolStripMenuItem.Click
        DefCols.Show()
    End Sub
    Private Sub FormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormatToolStripMenuItem.Click
        Format1.Show()
    End Sub
    Private Sub StatisticsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatisticsToolStripMenuItem.Click
        Stats1.Show()
    End Sub
    Private Sub ColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorsToolStripMenuItem.Click
    End Sub

    Private Sub ColorsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorsToolStripMenuItem1.Click
        Colors1.Show()
    End Sub
    ''' <summary>
    ''' Sets AutoColor only for this one ReadGrid and PlaceText pass and then clears both flags.
    ''' Colours are therefore assigned once to the current data, and later reads do not reassign
    ''' them.
    ''' </summary>
    Private Sub AssignColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssignColorsToolStripMenuItem.Click

        ' AutoSymbol is forced off so that this pass changes colours and leaves symbols alone.
        AutoColor = True
        AutoSymbol = False
        ReadGrid()
        PlaceText()
        AutoColor = False
        AutoSymbol = False

    End Sub

    Private Sub SymbolsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymbolsToolStripMenuItem1.Click
        Symbols1.Show()
    End Sub

    ''' <summary>
    ''' The symbol counterpart of Assign Colors. Only AutoSymbol is on during the pass, and both
    ''' flags end False.
    ''' </summary>
    Private Sub AssignSymbolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssignSymbolsToolStripMenuItem.Click
        AutoColor = False
        AutoSymbol = True
        ReadGrid()
        PlaceText()
        AutoColor = False
        AutoSymbol = False
    End Sub

    ''' <summary>
    ''' Toggles the check mark and sets both AutoSymbol and AutoColor to match it, so this one item
    ''' switches automatic symbols and colours on or off together.
    ''' </summary>
    Private Sub AutoSymbolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoSymbolsToolStripMenuItem.Click
        If AutoSymbolsToolStripMenuItem.Checked = True Then
            AutoSymbolsToolStripMenuItem.Checked = False
            AutoSymbol = False
            AutoColor = False
        Else
            AutoSymbolsToolStripMenuItem.Checked = True
            AutoSymbol = True
            AutoColor = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the import dialog without a modal wait, so the main window stays usable while it is
    ''' shown.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Import1.Show()
    End Sub

    ''' <summary>
    ''' Reads the active grid, converts the values with ConvertXYZ and writes the result back with
    ''' PlaceConvertText. The order matters because each step uses what the one before it left. The
    ''' wait cursor marks the run.
    ''' </summary>
    Private Sub ConvertToCoordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToCoordsToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        ReadGrid()

        ConvertXYZ()

        PlaceConvertText()

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' After confirmation, puts every global display, column and font setting back to its built-in
    ''' default. It does not touch the sheets already open.
    ''' </summary>
    Private Sub RestoreAllSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreAllSettingsToolStripMenuItem.Click
        Dim Title As String
        Title = "Restore Settings?"
        Dim rtn As DialogResult

        rtn = MessageBox.Show("Restore Settings", Title, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        ' Only Cancel aborts; OK falls through to the reset.
        If rtn = DialogResult.Cancel Then
            Exit Sub
        End If
        FixedRowHead = True
        FixedColHead = True
        ConvtoVolume = False
        BordSize1 = 1!
        SymbSize1 = 30!
        SymbolSolid = True
        ' The column defaults mirror the heading inserters: the fixed columns in 1 to 4 and the
        ' chart values from 5 on.
        SampleCol = 1
        NameCol = 2
        SymbolCol = 3
        ColorCol = 4
        XCol = 5
        YCol = 6
        ZCol = 7 'coordinates
        Z2Col = 8
        ' Bar and multi-line charts keep separate column globals, so each needs its own default
        ' here; the three multi-line series take the pairs 5-6, 7-8 and 9-10.
        XColBar = 5
        YColBar = 6
        ZColBar = 7
        XSeries1Col = 5
        YSeries1Col = 6
        XSeries2Col = 7
        YSeries2Col = 8
        XSeries3Col = 9
        YSeries3Col = 10
        Series1Title = "Series 1"
        Series2Title = "Series 2"
        Series3Title = "Series 3"
        ValueFormat1 = "#,##0.00"
        AxesTitle(0) = "A"
        AxesTitle(1) = "B"
        AxesTitle(2) = "C"
        Prec1 = 3   '#decimal places
        MRight = False
        DTables = -1 'draw Triangular grids
        ' QBColor(0) is black in the classic 16-colour table, the same value ColSet1(1) gets
        ' below.
        DefaultColor = QBColor(0)
        FontColor1 = QBColor(0)
        View = False 'View file
        Fieldlines1 = -1 'mark true or false
        NamedFile = 0
        NewFile = 0
        NoLabels = True
        Tickmarks1 = -1 'yes or no
        DisplayLabels1 = -1
        GraphSize1 = "Medium" 'Can be small medium or large
        AxesFont1 = "Microsoft Sans Serif"
        AxesFontSize1 = 6
        AxesFontBold1 = False
        AxesFontItalic1 = False
        AxesFontColor1 = QBColor(0)
        'axis titles
        AxesTFontColor1 = QBColor(0)
        AxesTFont1 = "Arial"
        AxesTFontSize1 = 10
        AxesTFontBold1 = True
        AxesTFontItalic1 = False
        ' Main Title
        TitleFont1 = "Arial"
        TitleFontSize1 = 16
        TitleFontBold1 = True
        TitleFontItalic1 = False
        TitleColor1 = QBColor(0)
        ' Spread font
        SpreadFont1 = "Arial"
        SpreadFontSize = 6
        SpreadFontBold = True
        SpreadFontItalic = False
        ' Clears the four recently-used entries and leaves their menu items visible with empty
        ' text.
        Filen(1) = "" 'set recent used file list
        Filen(2) = "" 'set recent used file list
        Filen(3) = "" 'set recent used file list
        Filen(4) = "" 'set recent used file list
        ToolStripMenuItem7.Text = Filen(1) 'file in first position on recently used
        ToolStripMenuItem7.Visible = True
        ToolStripMenuItem8.Text = Filen(2) 'file in 2nd position on recently used
        ToolStripMenuItem8.Visible = True
        ToolStripMenuItem9.Text = Filen(3) 'file in 3rd position on recently used
        ToolStripMenuItem9.Visible = True
        ToolStripMenuItem10.Text = Filen(4) 'file in 4th position on recently used
        ToolStripMenuItem10.Visible = True
        ' ColSet1 is filled by index 1 to 14, in no particular order in the source. Index 0 is not
        ' set here.
        ColSet1(1) = 0 ' black
        ColSet1(8) = RGB(0, 0, 128) ' navy blue
        ColSet1(3) = &HFF0000 ' Bright Red
        ColSet1(6) = &HFFFF80 ' BRIGHT YELLOW
        ColSet1(5) = &H808000 ' GOLD
        ColSet1(2) = &H408000 ' Bright Blue
        ColSet1(4) = &H800080 'purple
        ColSet1(9) = &HFFFF   ' aqua
        ColSet1(10) = &HC0C0C0 'silver
        ColSet1(11) = &HFF00FF 'fuchsia
        ColSet1(12) = &HFF00 'bright green
        ColSet1(13) = &H80 'green
        ColSet1(14) = RGB(128, 128, 128) 'gray
        ColSet1(7) = &H408080 ' dark red
    End Sub

    Private Sub BinaryPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LogOpt.Show()
    End Sub

    Private Sub TernaryPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        TernaryOpt.Show()
    End Sub

    Private Sub XYPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XYOpt.Show()
    End Sub

    Private Sub LogPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogPlotToolStripMenuItem.Click
        LogOpt.Show()
    End Sub

    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        BubbleOpt.Show()
    End Sub

    Private Sub TernaryDiamondPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TernaryDiamondPlotToolStripMenuItem.Click
        TernaryOpt.Show()
    End Sub

    Private Sub XYPlotToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYPlotToolStripMenuItem.Click
        XYOpt.Show()
    End Sub

    ' Plot > Vector Plot: the vector window of the active sheet (it has no options).
    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        VectorGraph1.GenVector()
    End Sub

    ''' <summary>
    ''' Saves the active sheet. If the name taken from the window title ends in PLT, it is written
    ''' back straight away; otherwise the user picks a name and format.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click


        Filename1 = ActiveMdiChild.Text
        Dim i As Short
        Dim j As Short
        ' Keeps only what follows the first dash within the first 20 characters of the title. For
        ' "Main 1-rocks.plt" the dash is at 7, j = 16 - 7 = 9, and Right gives "rocks.plt". With
        ' no dash, the whole title is used.
        For i = 1 To 20
            If Mid(Filename1, i, 1) = "-" Then
                j = Len(Filename1)
                j = j - i
                Filename1 = Microsoft.VisualBasic.Right(Filename1, j)
                Exit For
            End If
        Next i
        ' The comparison ignores case, so "x.plt" and "X.PLT" both match. A filter index of 2
        ' matches the plt entry, the second in the dialog's filter list below.
        If UCase$(Microsoft.VisualBasic.Right(Filename1, 3)) = "PLT" Then
            Filter1 = 2

            SaveAs1(Filename1, Filter1)

            Exit Sub
        End If

        ' FilterIndex is one-based and follows the order of this list, so SaveAs1 gets 1 for flx,
        ' 2 for plt, 3 for tab-delimited, and so on up to 9 for all files.
        Dim sfd As SaveFileDialog = New SaveFileDialog()
        sfd.Filter = "Flexcell Files (*.flx)|*.flx|Xplotter File (*.plt)|*.plt|Tab Delimited File (*.txt,*.dat)|*.txt;*.dat|Comma Delimited File (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|All Files (*.*)|*.*"

        Dim result1 As DialogResult = sfd.ShowDialog(Me) 'Show Dialog

        If (result1 = DialogResult.OK) Then ' Test result.
            Filename1 = sfd.FileName
            Filter1 = sfd.FilterIndex
            SaveAs1(Filename1, Filter1)
        End If
    End Sub
    ''' <summary>
    ''' The toolbar Save always shows the dialog, unlike mnuSave. Its filter list is the same except
    ''' that the tab-delimited entry offers only txt, so the filter indexes match.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click
        ' Any error jumps to L0 and ends the click without a message.
        On Error GoTo L0
        Dim sfd As SaveFileDialog = New SaveFileDialog()
        sfd.Filter = "Flexcell Files (*.flx)|*.flx|Xplotter File (*.plt)|*.plt|Tab Delimited File (*.txt)|*.txt|Comma Delimited File (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|All Files (*.*)|*.*"

        Dim result1 As DialogResult = sfd.ShowDialog(Me) 'Show Dialog

        If (result1 = DialogResult.OK) Then ' Test result.
            Filename1 = sfd.FileName
            Filter1 = sfd.FilterIndex
            SaveAs1(Filename1, Filter1)
        End If
L0:
    End Sub


    ''' <summary>
    ''' Report sheets get a fixed page layout before the preview opens: 0.5 margins, grid lines,
    ''' centred both ways, landscape, 100 zoom. Every other chart type previews with whatever page
    ''' setup the grid already has.
    ''' </summary>
    Private Sub butPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrintPreview.Click
        Try
            If Main Is Nothing Then Exit Sub
            Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Grid1 Is Nothing Then Exit Sub
            ' Matching is exact and case-sensitive on the sheet's GraphType string, so any
            ' spelling other than these six skips the layout.
            Select Case FState(Val(ActiveMdiChild.Tag)).GraphType
                Case "Report-Igneous"
                    Grid1.PageSetup.BottomMargin = 0.5!
                    Grid1.PageSetup.TopMargin = 0.5!
                    Grid1.PageSetup.LeftMargin = 0.5!
                    Grid1.PageSetup.RightMargin = 0.5!
                    Grid1.PageSetup.PrintGridLines = True
                    Grid1.PageSetup.CenterHorizontally = True
                    Grid1.PageSetup.CenterVertically = True
                    Grid1.PageSetup.Landscape = True
                    Grid1.PageSetup.Zoom = 100
                Case "Report-Pyro/Epi"
                    Grid1.PageSetup.BottomMargin = 0.5!
                    Grid1.PageSetup.TopMargin = 0.5!
                    Grid1.PageSetup.LeftMargin = 0.5!
                    Grid1.PageSetup.RightMargin = 0.5!
                    Grid1.PageSetup.PrintGridLines = True
                    Grid1.PageSetup.CenterHorizontally = True
                    Grid1.PageSetup.CenterVertically = True
                    Grid1.PageSetup.Landscape = True
                    Grid1.PageSetup.Zoom = 100
                Case "Report-Metamorphic"
                    Grid1.PageSetup.BottomMargin = 0.5!
                    Grid1.PageSetup.TopMargin = 0.5!
                    Grid1.PageSetup.LeftMargin = 0.5!
                    Grid1.PageSetup.RightMargin = 0.5!
                    Grid1.PageSetup.PrintGridLines = True
                    Grid1.PageSetup.CenterHorizontally = True
                    Grid1.PageSetup.CenterVertically = True
                    Grid1.PageSetup.Landscape = True
                    Grid1.PageSetup.Zoom = 100
                Case "Report-Sedimentary"
                    Grid1.PageSetup.BottomMargin = 0.5!
                    Grid1.PageSetup.TopMargin = 0.5!
                    Grid1.PageSetup.LeftMargin = 0.5!
                    Grid1.PageSetup.RightMargin = 0.5!
                    Grid1.PageSetup.PrintGridLines = True
                    Grid1.PageSetup.CenterHorizontally = True
                    Grid1.PageSetup.CenterVertically = True
                    Grid1.PageSetup.Landscape = True
                    Grid1.PageSetup.Zoom = 100
                Case "Report-Limestones"
                    Grid1.PageSetup.BottomMargin = 0.5!
                    Grid1.PageSetup.TopMargin = 0.5!
                    Grid1.PageSetup.LeftMargin = 0.5!
                    Grid1.PageSetup.RightMargin = 0.5!
                    Grid1.PageSetup.PrintGridLines = True
                    Grid1.PageSetup.CenterHorizontally = True
                    Grid1.PageSetup.CenterVertically = True
                    Grid1.PageSetup.Landscape = True
                    Grid1.PageSetup.Zoom = 100
                Case "Report-Ore"
                    Grid1.PageSetup.BottomMargin = 0.5!
                    Grid1.PageSetup.TopMargin = 0.5!
                    Grid1.PageSetup.LeftMargin = 0.5!
                    Grid1.PageSetup.RightMargin = 0.5!
                    Grid1.PageSetup.PrintGridLines = True
                    Grid1.PageSetup.CenterHorizontally = True
                    Grid1.PageSetup.CenterVertically = True
                    Grid1.PageSetup.Landscape = True
                    Grid1.PageSetup.Zoom = 100
            End Select

            Grid1.PrintPreview()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' UseShellExecute lets the operating system open the help document with whatever program is
    ''' registered for its type. The name has no folder, so it is looked up relative to the
    ''' process's current directory.
    ''' </summary>
    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        On Error GoTo L0
        Dim psi As New ProcessStartInfo()
        psi.UseShellExecute = True
        psi.FileName = ("xplotter.pdf")
        Process.Start(psi)
        Exit Sub
' A failed start, for example a missing file, lands here; the cursor is reset and no message is
' shown.
L0:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shell starts the executable from the program's own folder (AppPath) with normal focus; any
    ''' failure is ignored apart from resetting the cursor.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        On Error GoTo L0
        Shell(AppPath & "/wrwizard.exe", AppWinStyle.NormalFocus)
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens a web address in the default browser through shell execute; a failure is ignored
    ''' silently.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        On Error GoTo L0
        Dim psi As New ProcessStartInfo()
        psi.UseShellExecute = True
        psi.FileName = "https://www.vendor-site.example"
        Process.Start(psi)
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LettersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LettersToolStripMenuItem.Click
        ' ColHead1 keeps the choice (saved as "Headers"). Only the grid that has focus is
        ' relabelled: its header row 0 gets A to Z, then AA to AZ, BA and so on up to CV.
        ColHead1 = "Letters"
        LettersToolStripMenuItem.Checked = True
        NumbersToolStripMenuItem.Checked = False
        If Main Is Nothing Then Exit Sub
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub
        Dim i As Short
        For i = 1 To 100
            ' Before 27 no prefix letter is added. For i = 28, (27) \ 26 = 1 gives "A" and 27 Mod
            ' 26 = 1 gives "B", so the result is "AB".
            Grid1.Cell(0, i).Text = IIf(i > 26, Chr(64 + (i - 1) \ 26), "") & Chr(65 + (i - 1) Mod 26)
        Next i
    End Sub

    ''' <summary>
    ''' Writes 1 to 100 into header row 0 of the focused grid; the Short is converted to its text
    ''' when assigned.
    ''' </summary>
    Private Sub NumbersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumbersToolStripMenuItem.Click
        ' The numbers a new sheet starts with (Main1's Load).
        ColHead1 = "Numbers"
        LettersToolStripMenuItem.Checked = False
        NumbersToolStripMenuItem.Checked = True
        If Main Is Nothing Then Exit Sub
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub
        Dim i As Short
        For i = 1 To 100
            Grid1.Cell(0, i).Text = i
        Next i
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub
    ''' <summary>
    ''' Sort, search and web-connection dialogs are shown without waiting, so they act on whichever
    ''' sheet is active when they run.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        Sort1.Show()
    End Sub
    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        SearchFor.Show()
    End Sub
    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        Webconn.Show()
    End Sub
    ''' <summary>
    ''' Same help launch as Contents, for the toolbar button.
    ''' </summary>
    Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        On Error GoTo L0
        Dim psi As New ProcessStartInfo()
        psi.UseShellExecute = True
        psi.FileName = ("xplotter.pdf")
        Process.Start(psi)
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BarChartOpt.Show()
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        BarChartOpt.Show()
    End Sub
    ''' <summary>
    ''' The Select matches on Checked. AutoColorsframe is always True, so the second Case is simply
    ''' the checked state, and each click flips both the mark and AutoColor.
    ''' </summary>
    Private Sub AutoColorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoColorsToolStripMenuItem.Click
        Dim AutoColorsframe As Boolean = True

        Select Case AutoColorsToolStripMenuItem.Checked
            Case False
                AutoColorsToolStripMenuItem.Checked = True
                AutoColor = True
            Case AutoColorsframe
                AutoColorsToolStripMenuItem.Checked = False
                AutoColor = False
        End Select
    End Sub

    Private Sub MDIForm1_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
    End Sub

    ''' <summary>
    ''' Shows the licence information through GetLIcenseInfo.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        GetLIcenseInfo()
    End Sub
    ' test loads
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        On Error GoTo L0

        ' Loads a bundled tab-delimited plt demo from the data folder beside the executable,
        ' skipping no lines.
        Filename1 = My.Application.Info.DirectoryPath + "\data\comrie.plt"
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        Open1(Filename1, Delimiter1, Skip1, Filter1)
        ' The column globals are set only after Open1 returns. If Open1 raises an error, the jump
        ' to L0 leaves them as they were.
        SampleCol = 1
        NameCol = 2
        SymbolCol = 3
        ColorCol = 4
        XCol = 5
        YCol = 6
        ZCol = 7
        Z2Col = 8
L0:
    End Sub

    ''' <summary>
    ''' Rescales one column so that its values across all samples add up to 100. For example, 2, 3
    ''' and 5 (total 10) become 20, 30 and 50.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        On Error GoTo L0

        Dim Sample As Long
        Dim Temp As Single
        Dim x As Short

        ' Normalize1 sets NormalizeCol before the total is summed, so the total is that of the
        ' chosen column.
        Normalize1.ShowDialog()
        ' The total must be reset before summing, because TotalNormal is shared and would
        ' otherwise carry over from an earlier run.
        TotalNormal = 0
        ReadGrid()

        For x = 1 To Num
            ' CSng throws on text that is not numeric, which jumps to L0 and leaves the data
            ' unscaled.
            TotalNormal = CSng(DataB(NormalizeCol, x)) + TotalNormal
        Next x

        ReadGrid()

        If Num <= 0 Then
            MsgBox("Insufficient Data", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Calculation Error")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' Each value is divided by the total first and then multiplied by 100, and the result is
        ' stored back as text in DataB.
        For Sample = 1 To Num
            Temp = (CSng(DataB(NormalizeCol, Sample))) / TotalNormal * 100!
            DataB(NormalizeCol, Sample) = CStr(Temp)
        Next Sample

        ' The rescaled DataB is formatted, then GenNew and PlaceText are called; the sheet is
        ' marked edited and its chart type becomes "Recalc Sum".
        FormatData()
        GenNew()
        PlaceText()
        FState(Val(ActiveMdiChild.Tag)).Edit1 = True
        ' The label is appended to the window title with no separator.
        ActiveMdiChild.Text = ActiveMdiChild.Text & "Recalc Sum"
        FState(Val(ActiveMdiChild.Tag)).GraphType = "Recalc Sum"
        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType
        Exit Sub
L0:
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Stores the preference in FixedRowHead even when no grid is focused, but only the focused
    ''' grid gets FrozenRows = 1 now.
    ''' </summary>
    Private Sub TrueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem.Click
        FixedRowHead = True
        If Main Is Nothing Then Exit Sub
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub

        Grid1.FrozenRows = 1
    End Sub

    ''' <summary>
    ''' Clears the stored preference and unfreezes rows on the focused grid only.
    ''' </summary>
    Private Sub FalseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem.Click
        FixedRowHead = False
        If Main Is Nothing Then Exit Sub
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub
        Grid1.FrozenRows = 0
    End Sub

    ''' <summary>
    ''' The column counterpart: FixedColHead plus FrozenCols = 1 on the focused grid.
    ''' </summary>
    Private Sub TrueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrueToolStripMenuItem1.Click
        FixedColHead = True
        If Main Is Nothing Then Exit Sub
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub
        Grid1.FrozenCols = 1
    End Sub

    ''' <summary>
    ''' Clears FixedColHead and unfreezes columns on the focused grid only.
    ''' </summary>
    Private Sub FalseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FalseToolStripMenuItem1.Click
        FixedColHead = False
        If Main Is Nothing Then Exit Sub
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub
        Grid1.FrozenCols = 0
    End Sub

    Private Sub ViewTextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewTextFileToolStripMenuItem.Click
        FileViewer1.Show()
    End Sub

    ''' <summary>
    ''' PassW1 is modal and reports a cancel by setting Cancel1 to -1. Only when it is not cancelled
    ''' does Deactivate1 open.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        PassW1.ShowDialog()

        If Cancel1 = -1 Then
            ' Cancel1 is set back to 0 on both paths, so the next use of the dialog does not see
            ' an old cancel.
            Cancel1 = 0
            Exit Sub
        End If
        Deactivate1.Show()
        Cancel1 = 0
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click

        PolarOpt.Show()
    End Sub

    Private Sub XYMultiLinePlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XYMultiLinePlotToolStripMenuItem.Click
        XYMultiOpt.Show()
    End Sub

    ''' <summary>
    ''' Pie headings use "Sample" rather than "Sample #" and a single Percentage value in column 5;
    ''' the blanking of row 1 otherwise follows the other heading items.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        If Main Is Nothing Then Exit Sub

        Dim i As Short
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub

        For i = 1 To 100
            Grid1.Cell(1, i).Text = ""
        Next i

        FState(Val(ActiveMdiChild.Tag)).GraphType = "Pie Chart"

        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType


        Grid1.Cell(1, 1).Text = "Sample"
        Grid1.Cell(1, 2).Text = "Name"
        Grid1.Cell(1, 3).Text = "Symbol"
        Grid1.Cell(1, 4).Text = "Color"
        Grid1.Cell(1, 5).Text = "Percentage"
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        DefColsPie.Show()
    End Sub
    Private Sub ToolStripMenuItem13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        PieOpt.Show()
    End Sub
    Private Sub PieChartOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PieOpt.Show()
    End Sub
    ''' <summary>
    ''' Loads the pie demo like the other demo loaders, but sets only SampleCol, NameCol and XCol;
    ''' SymbolCol and ColorCol keep their current values.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        On Error GoTo L0

        Filename1 = My.Application.Info.DirectoryPath + "\data\piechartdemo.plt"
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        Open1(Filename1, Delimiter1, Skip1, Filter1)
        SampleCol = 1
        NameCol = 2
        XCol = 5

L0:
    End Sub
    ' Writes the title row of a chart's headings into the active sheet and sets its GraphType, as the
    ' XY, Ternary and Diamond headings items do: columns 1 to 100 of row 1 are blanked, sample, name,
    ' symbol and colour go to 1 to 4, and the chart's own titles from 5 on.
    Private Sub InsertHeadings(ByVal GraphType1 As String, ByVal ParamArray Titles() As String)
        If Main Is Nothing Then Exit Sub
        Dim i As Short
        Dim Grid1 As Grid = TryCast(ActiveMdiChild.ActiveControl, Grid)
        If Grid1 Is Nothing Then Exit Sub

        ' Clearing all 100 columns first means a layout with fewer titles leaves nothing behind
        ' from a longer one.
        For i = 1 To 100
            Grid1.Cell(1, i).Text = ""
        Next i

        FState(Val(ActiveMdiChild.Tag)).GraphType = GraphType1

        ToolStripStatusLabel1.Text = FState(Val(ActiveMdiChild.Tag)).GraphType

        Grid1.Cell(1, 1).Text = "Sample #"
        Grid1.Cell(1, 2).Text = "Name"
        Grid1.Cell(1, 3).Text = "Symbol"
        Grid1.Cell(1, 4).Text = "Color"
        ' Titles(i) goes to column 5 + i, so the first title lands in 5 and, for example, the
        ' sixth multi-line title Y3 in 10.
        For i = 0 To Titles.Length - 1
            Grid1.Cell(1, 5 + i).Text = Titles(i)
        Next i
    End Sub

    ' Insert Bar Headings: the three bars at 5 to 7, matching the XColBar, YColBar and ZColBar
    ' defaults that ReadGridbar reads.
    Private Sub ToolStripMenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem26.Click
        InsertHeadings("Bar Chart", "Series 1", "Series 2", "Series 3")
    End Sub

    ' Insert Bubble Headings: X, Y and the bubble size at 5 to 7, matching the XCol, YCol and ZCol
    ' defaults that ReadGrid reads.
    Private Sub ToolStripMenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem25.Click
        InsertHeadings("Bubble Chart", "X", "Y", "Size")
    End Sub

    ' Insert Line Headings: the X and Y of three series at 5 to 10, matching the XSeries1Col to
    ' YSeries3Col defaults that ReadGridMultiLIne reads.
    Private Sub ToolStripMenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem27.Click
        InsertHeadings("XY Multi-Line Plot", "X1", "Y1", "X2", "Y2", "X3", "Y3")
    End Sub

    ' Insert Polar Headings: the bar length at 5 (XCol) and its angle in degrees at 6 (YCol), as
    ' ReadGridPolar reads them.
    Private Sub ToolStripMenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem35.Click
        InsertHeadings("Polar Chart", "Value", "Angle")
    End Sub

    ' Insert Vector Headings: the start point at 5 and 6 (XCol, YCol), the direction in degrees at 7
    ' (ZCol) and the length at 8 (Z2Col).
    Private Sub ToolStripMenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem37.Click
        InsertHeadings("Vector Plot", "X", "Y", "Direction", "Magnitude")
    End Sub

    ' Define Columns for the charts whose readers take XCol, YCol, ZCol and Z2Col (ReadGrid,
    ' ReadGridPolar): the same dialog as Define Columns (XY).
    Private Sub ToolStripMenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem34.Click, ToolStripMenuItem36.Click, ToolStripMenuItem31.Click, ToolStripMenuItem38.Click
        DefCols.Show()
    End Sub

    ''' <summary>
    ''' Opens the column dialog for bar charts, not the shared DefCols dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem32.Click
        DefColsBar.Show()
    End Sub

    ''' <summary>
    ''' Opens the column dialog for multi-line plots, which also differs from the shared DefCols
    ''' dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem33.Click
        DefColsMulti.Show()
    End Sub

    ' Loads a tab-delimited demo file from the data folder beside the program into a new sheet, as
    ' the Ternary and Pie demo items do, with sample, name, symbol and colour in columns 1 to 4.
    Private Sub OpenDemo(ByVal File As String)
        ' Errors from Open1 are handled inside this routine, so the callers' own column
        ' assignments still run even when the load fails.
        On Error GoTo L0

        ' The folder comes from the running assembly, not the current directory, so the demos are
        ' found wherever the program is started from.
        Filename1 = My.Application.Info.DirectoryPath + "\data\" + File
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        Open1(Filename1, Delimiter1, Skip1, Filter1)
        SampleCol = 1
        NameCol = 2
        SymbolCol = 3
        ColorCol = 4
L0:
    End Sub

    ' Demo Data (XY)
    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        OpenDemo("xydemo.plt")
        XCol = 5
        YCol = 6
    End Sub

    ' Demo Data (Bar Chart)
    Private Sub ToolStripMenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem30.Click
        ' Bar demos set the bar-specific column globals rather than XCol and YCol.
        OpenDemo("barchartdemo.plt")
        XColBar = 5
        YColBar = 6
        ZColBar = 7
    End Sub

    ' Demo Data (Bubble Chart)
    Private Sub ToolStripMenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem28.Click
        OpenDemo("bubblechartdemo.plt")
        XCol = 5
        YCol = 6
        ZCol = 7
    End Sub

    ' Demo Data (Multi-Line)
    Private Sub ToolStripMenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem29.Click
        ' The three series occupy the pairs 5-6, 7-8 and 9-10, the same as the multi-line heading
        ' layout and the restored defaults.
        OpenDemo("multilinedemo.plt")
        XSeries1Col = 5
        YSeries1Col = 6
        XSeries2Col = 7
        YSeries2Col = 8
        XSeries3Col = 9
        YSeries3Col = 10
    End Sub

    ' Demo Data (Polar Chart)
    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        OpenDemo("polarchartdemo.plt")
        XCol = 5
        YCol = 6
    End Sub

    ' Demo Data (Vector)
    Private Sub ToolStripMenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem39.Click
        ' The vector demo uses all four general column globals, in the order of the vector
        ' headings: X, Y, direction, magnitude.
        OpenDemo("vectordemo.plt")
        XCol = 5
        YCol = 6
        ZCol = 7
        Z2Col = 8
    End Sub

    ' Window > More Windows > List: a list of the open child windows to bring one to the front.
    Private Sub ListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListToolStripMenuItem.Click
        WinList1.Show()
    End Sub
End Class
