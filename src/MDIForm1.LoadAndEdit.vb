' Starts the main MDI window and runs its edit, recent-file and print menu commands. On load it
' reads saved options, fonts, column numbers and a colour set through GetSetting into shared
' fields, fills the four recent-file menu items, sets the Enter-key direction menu, and then calls
' GenNew. Most edit and print handlers find the FlexCell grid that has focus in the active MDI
' child with TryCast, and do nothing when that control is not a grid. Undo depends on UndoRow1,
' UndoCol1 and UndoText1 being set before it runs.
Imports Steema.TeeChart.Drawing
Imports FlexCell
Imports System.Math

Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Init1 runs before any saved value is read, so every setting read below overwrites whatever
    ''' Init1 put in the same field. GenNew runs only after all settings and menus are in place.
    ''' </summary>
    Private Sub MDIForm1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
#If Not DEBUG Then
        ' Only release builds install this handler. There, any error in the steps below jumps to
        ' the label, skips the remaining settings, the menu setup and GenNew, and calls Init1
        ' again. Debug builds have no handler, so errors surface where they happen.
        On Error GoTo fine
#End If
        Cursor.Current = Cursors.WaitCursor
        Me.WindowState = FormWindowState.Normal
        Text = "Xplotter V" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        AppPath = My.Application.Info.DirectoryPath
        Init1()
        ' The four recent-file names come from the "Files" section. A missing key gives an empty
        ' string, which later becomes the text of the matching menu item.
        Filen(1) = GetSetting("XplotterdotNet", "Files", "File1", "")
        Filen(2) = GetSetting("XplotterdotNet", "Files", "File2", "")
        Filen(3) = GetSetting("XplotterdotNet", "Files", "File3", "")
        Filen(4) = GetSetting("XplotterdotNet", "Files", "File4", "")
        ' GetSetting returns text, and each assignment converts it to the variable's type. A
        ' default given as a number or Boolean is returned as its string form when no value is
        ' saved, so the Integer flags take -1 or 0 as default: "True" does not convert to Integer.
        Prec1 = GetSetting("XplotterdotNet", "Options", "Precision", 3)
        ' These two flags get True as their default, unlike the Integer flags lower down, so the
        ' fields that receive them must accept the string "True".
        FixedRowHead = GetSetting("XplotterdotNet", "Options", "FixedRowHead", True)
        FixedColHead = GetSetting("XplotterdotNet", "Options", "FixedColHead", True)
        GraphSize1 = GetSetting("XplotterdotNet", "Options", "Size", "Medium")
        DisplayLabels1 = GetSetting("XplotterdotNet", "Options", "DisplayLabels", 0)
        ' The default column numbers give the layout used until the user saves another: sample,
        ' name, symbol and colour in columns 1 to 4, and plot data from column 5 onward.
        SampleCol = GetSetting("XplotterdotNet", "Options", "SampleCol", 1)
        NameCol = GetSetting("XplotterdotNet", "Options", "NameCol", 2)
        SymbolCol = GetSetting("XplotterdotNet", "Options", "SymbolCol", 3)
        ColorCol = GetSetting("XplotterdotNet", "Options", "ColorCol", 4)
        BordSize1 = GetSetting("XplotterdotNet", "Options", "BorderSize", 1)
        SymbSize1 = GetSetting("XplotterdotNet", "Options", "SymbolSize", 16)
        XCol = GetSetting("XplotterdotNet", "Options", "XCol", 5)
        YCol = GetSetting("XplotterdotNet", "Options", "YCol", 6)
        ZCol = GetSetting("XplotterdotNet", "Options", "ZCol", 7)
        Z2Col = GetSetting("XplotterdotNet", "Options", "Z2Col", 8)
        XColBar = GetSetting("XplotterdotNet", "Options", "XColBar", 5)
        YColBar = GetSetting("XplotterdotNet", "Options", "YColBar", 6)
        ZColBar = GetSetting("XplotterdotNet", "Options", "ZColBar", 7)

        ' The three X/Y series pairs default to adjacent columns 5-6, 7-8 and 9-10, each with its
        ' own saved title.
        XSeries1Col = GetSetting("XplotterdotNet", "Options", "XSeries1Col", 5)
        YSeries1Col = GetSetting("XplotterdotNet", "Options", "YSeries1Col", 6)
        XSeries2Col = GetSetting("XplotterdotNet", "Options", "XSeries2Col", 7)
        YSeries2Col = GetSetting("XplotterdotNet", "Options", "YSeries2Col", 8)
        XSeries3Col = GetSetting("XplotterdotNet", "Options", "XSeries3Col", 9)
        YSeries3Col = GetSetting("XplotterdotNet", "Options", "YSeries3Col", 10)
        Series1Title = GetSetting("XplotterdotNet", "Options", "Series1Title", "Series 1")
        Series2Title = GetSetting("XplotterdotNet", "Options", "Series2Title", "Series 2")
        Series3Title = GetSetting("XplotterdotNet", "Options", "Series3Title", "Series 3")

        DefaultColor = GetSetting("XplotterdotNet", "Options", "DefaultColor", 0)
        ' These axis bounds are fixed at every start and are not read from settings. The log range
        ' 1 to 100 spans two powers of ten, which matches Cycles1 = 2.
        MinXTLog1 = 1
        MinYTLog1 = 1
        MaxXTLog1 = 100
        MaxYTLog1 = 100
        MinXT1 = 1
        MaxXT1 = 100
        Cycles1 = 2
        ' The setting is stored under the key "Grid" but holds the Enter-key direction. False, the
        ' default, means the cursor moves down.
        MRight = GetSetting("XplotterdotNet", "Options", "Grid", False)
        ValueFormat1 = GetSetting("XplotterdotNet", "Options", "ValueFormat", "#,##0.00")
        ColHead1 = GetSetting("XplotterdotNet", "Options", "Headers", "LETTERS")
        DTables = GetSetting("XplotterdotNet", "Options", "Tables", -1)
        SymbolSolid = GetSetting("XplotterdotNet", "Options", "Symbol Solid", True)
        Tickmarks1 = GetSetting("XplotterdotNet", "Options", "Tickmarks", -1)
        Fieldlines1 = GetSetting("XplotterdotNet", "Options", "FieldLines", -1)
        AxesTFont1 = GetSetting("XplotterdotNet", "Fonts", "AxesTFont1", "Arial")
        AxesTFontBold1 = GetSetting("XplotterdotNet", "Fonts", "AxesTFontBold1", False)
        AxesTFontSize1 = GetSetting("XplotterdotNet", "Fonts", "AxesTFontSize1", 10)
        AxesTFontItalic1 = GetSetting("XplotterdotNet", "Fonts", "AxesTFontItalic1", False)
        AxesTFontColor1 = GetSetting("XplotterdotNet", "Fonts", "AxesTFontColor1", 0)
        AxesFont1 = GetSetting("XplotterdotNet", "Fonts", "AxesFont1", "Arial")
        AxesFontBold1 = GetSetting("XplotterdotNet", "Fonts", "AxesFontBold1", False)
        AxesFontSize1 = GetSetting("XplotterdotNet", "Fonts", "AxesFontSize1", 10)
        AxesFontItalic1 = GetSetting("XplotterdotNet", "Fonts", "AxesFontItalic1", False)
        AxesFontColor1 = GetSetting("XplotterdotNet", "Fonts", "AxesFontColor1", 0)
        TitleFont1 = GetSetting("XplotterdotNet", "Fonts", "TitleFont1", "Arial")
        TitleFontBold1 = GetSetting("XplotterdotNet", "Fonts", "TitleFontBold1", True)
        TitleFontSize1 = GetSetting("XplotterdotNet", "Fonts", "TitleFontSize1", 8)
        TitleFontItalic1 = GetSetting("XplotterdotNet", "Fonts", "TitleFontItalic1", False)
        TitleFontColor1 = GetSetting("XplotterdotNet", "Fonts", "TitleFontColor1", 0)
        ' The colour set holds 14 entries, indexes 1 to 14, each with its own hexadecimal default
        ' that is used when no saved value exists.
        ColSet1(1) = GetSetting("XplotterdotNet", "Colors", "Color1", 0)
        ColSet1(2) = GetSetting("XplotterdotNet", "Colors", "Color2", &HFF0000)
        ColSet1(3) = GetSetting("XplotterdotNet", "Colors", "Color3", &HC0C000)
        ColSet1(4) = GetSetting("XplotterdotNet", "Colors", "Color4", &HFFFF80)
        ColSet1(5) = GetSetting("XplotterdotNet", "Colors", "Color5", &H408000)
        ColSet1(6) = GetSetting("XplotterdotNet", "Colors", "Color6", &H800080)
        ColSet1(7) = GetSetting("XplotterdotNet", "Colors", "Color7", &HFFFF)
        ColSet1(8) = GetSetting("XplotterdotNet", "Colors", "Color8", &H800000)
        ColSet1(9) = GetSetting("XplotterdotNet", "Colors", "Color9", &HC0C0C0)
        ColSet1(10) = GetSetting("XplotterdotNet", "Colors", "Color10", &HFF00FF)
        ColSet1(11) = GetSetting("XplotterdotNet", "Colors", "Color11", &HFF00)
        ColSet1(12) = GetSetting("XplotterdotNet", "Colors", "Color12", &H808000)
        ColSet1(13) = GetSetting("XplotterdotNet", "Colors", "Color13", &H80)
        ColSet1(14) = GetSetting("XplotterdotNet", "Colors", "Color14", &H80FF)
        ' The spreadsheet font is hard-coded on every start and is not saved between sessions.
        SpreadFont1 = "Arial"
        SpreadFontSize = 6
        SpreadFontItalic = False
        SpreadFontBold = True
        ToolStripStatusLabel1.Text = "Not Defined"
        ' All four recent-file items are made visible even when their saved name is empty.
        ToolStripMenuItem7.Text = Filen(1)
        ToolStripMenuItem7.Visible = True
        ToolStripMenuItem8.Text = Filen(2)
        ToolStripMenuItem8.Visible = True
        ToolStripMenuItem9.Text = Filen(3)
        ToolStripMenuItem9.Visible = True
        ToolStripMenuItem10.Text = Filen(4)
        ToolStripMenuItem10.Visible = True
        ' The Select rewrites MRight with a plain Boolean and checks exactly one of the two
        ' direction menu items, the same way the two direction handlers below do.
        Select Case MRight
            Case True
                MRight = True
                MoveRightToolStripMenuItem.Checked = True
                MoveDownToolStripMenuItem.Checked = False
            Case False
                MRight = False
                MoveRightToolStripMenuItem.Checked = False
                MoveDownToolStripMenuItem.Checked = True
        End Select
        GenNew()
        Cursor.Current = Cursors.Default
        Exit Sub
' Reached only through the release-build error handler. The cursor is restored here because the
' normal exit above is skipped.
fine:
        Init1()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub WorkBookToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Each recent-file item opens its own text as a file name. The name goes through Filename1,
    ''' Delimiter1, Skip1 and Filter1 into OpenTextFile, always as tab-delimited, with Skip1 at 0
    ''' and Filter1 at 2. The handlers for items 8 to 10 do the same.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Filename1 = ToolStripMenuItem7.Text
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub
    Private Sub ToolStripStatusLabel2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripStatusLabel2.Click
    End Sub
    ''' <summary>
    ''' Records the choice in MRight and applies it at once, but only to the grid that has focus in
    ''' the active child. Other grids are not changed here.
    ''' </summary>
    Private Sub MoveDownToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MoveDownToolStripMenuItem.Click
        MRight = False
        MoveRightToolStripMenuItem.Checked = False
        MoveDownToolStripMenuItem.Checked = True
        Dim d As FlexCell.Grid
        If Not Main Is Nothing Then
            ' TryCast gives Nothing when the focused control is not a FlexCell grid, so the
            ' direction change is skipped in that case.
            d = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not (d Is Nothing) Then d.EnterKeyMoveTo = FlexCell.MoveToEnum.moveDown
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the move-down handler: it records the choice in MRight and applies it to the grid
    ''' that has focus.
    ''' </summary>
    Private Sub MoveRightToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MoveRightToolStripMenuItem.Click
        MRight = True
        MoveRightToolStripMenuItem.Checked = True
        MoveDownToolStripMenuItem.Checked = False
        Dim d As FlexCell.Grid
        If Not Main Is Nothing Then
            d = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not (d Is Nothing) Then d.EnterKeyMoveTo = FlexCell.MoveToEnum.moveRight
        End If
    End Sub
    ''' <summary>
    ''' Writes the single saved cell value back to the cell it came from. The undo is one level
    ''' only: after one success the menu item is disabled until other code enables it again.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        On Error GoTo fine
        Dim d As FlexCell.Grid
        If Not Main Is Nothing Then
            d = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not (d Is Nothing) Then
                ' UndoRow1, UndoCol1 and UndoText1 must have been set by the code that recorded
                ' the edit. A row or column outside the grid raises an error, which goes to the
                ' message below.
                d.Cell(UndoRow1, UndoCol1).Text = UndoText1
            End If
        End If
        UndoToolStripMenuItem.Enabled = False
        Exit Sub
fine:
        ' On an error the menu item stays enabled because the line that disables it is skipped.
        ' Style 48 shows the exclamation icon.
        MsgBox("UnDo Error", 48, "Undo Error")
    End Sub
    Private Sub DeleteRowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        Dim d As FlexCell.Grid
        If Not Main Is Nothing Then
            d = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            ' Deletes the whole rows covered by the current selection. The insert handler below
            ' adds rows at the selection.
            If Not (d Is Nothing) Then d.Selection.DeleteByRow()
        End If
    End Sub
    Private Sub InsertRowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles InsertRowToolStripMenuItem.Click
        Dim d As FlexCell.Grid
        If Not Main Is Nothing Then
            d = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)
            If Not (d Is Nothing) Then d.Selection.InsertRows()
        End If
    End Sub
    Private Sub SetNumberOfRowsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SetNumberOfRowsToolStripMenuItem.Click
        If Not Main Is Nothing Then
            Dim rr As Grid
            rr = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Not (rr Is Nothing) Then
                Dim r As String
                Dim re As Integer
                ' The box shows the current Rows value as its default answer. An empty reply,
                ' which is also what Cancel returns, leaves the grid unchanged.
                r = InputBox("Warning! This operation may affect your data. Please input the number of rows, ranging from 1 to 10,000,000:", , rr.Rows)
                If r <> "" Then
                    ' Val turns text that is not a number into 0, and the value is clamped to
                    ' 0..10000001. For example, "abc" gives 0 and is rejected as below 1;
                    ' "50000000" gives 10000001 and is rejected as above the limit; "500" gives
                    ' 500.
                    re = CInt(Max(0, Min(Val(r), 10000001)))
                    ' The reply is also ignored when it equals the grid's current Rows value.
                    If re = rr.Rows Or re < 1 Or re > 10000000 Then Exit Sub
                    ' Rows is set one higher than the typed count. For example, typing 500 sets
                    ' Rows to 501.
                    rr.Rows = re + 1
                End If
            End If
        End If
    End Sub
    Private Sub SortByToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        If Not Main Is Nothing Then
            Dim r As Grid
            r = TryCast(ActiveMdiChild.ActiveControl, Grid)
            If Not (r Is Nothing) Then
                Dim c As Short
                ' The typed column number is raised by one. CShort raises an error for a reply
                ' that is not a number, including the empty reply from Cancel, because this
                ' handler has no error handling.
                c = CShort(InputBox("Please input the column to sort, ranging from 1 to 100:", , 1)) + 1
            End If
        End If
    End Sub
    Private Sub SearchToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' Calls the shared search routine with 0 as its argument.
        GenSearch1(0)
    End Sub
    Private Sub ToolStripMenuItem8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Filename1 = ToolStripMenuItem8.Text
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub
    Private Sub ToolStripMenuItem9_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Filename1 = ToolStripMenuItem9.Text
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub
    Private Sub ToolStripMenuItem10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Filename1 = ToolStripMenuItem10.Text
        Filter1 = 2
        Delimiter1 = vbTab
        Skip1 = 0
        OpenTextFile(Filename1, Delimiter1, Skip1, Filter1)
    End Sub
    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click
        Try
            If Not Main Is Nothing Then
                Dim g As Grid
                g = TryCast(ActiveMdiChild.ActiveControl, Grid)
                If Not g Is Nothing Then
                    ' Printing happens only when the user confirms the page setup dialog with OK.
                    ' Any exception from the dialog or from printing is shown as a critical
                    ' message box.
                    If g.ShowPageSetupDialog = Windows.Forms.DialogResult.OK Then
                        g.Print()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub mnuPrintPreview_Click(sender As Object, e As EventArgs) Handles mnuPrintPreview.Click
        Try
            If Not Main Is Nothing Then
                Dim g As Grid
                g = TryCast(ActiveMdiChild.ActiveControl, Grid)
                If Not g Is Nothing Then
                    ' The active child's Tag is read as a number with Val and used as an index
                    ' into FState. That index chooses the graph type, which decides the page
                    ' setup.
                    Select Case FState(Val(ActiveMdiChild.Tag)).GraphType
                        ' Every report type gets half-unit margins, printed grid lines, centring
                        ' on both axes and landscape orientation. Only the zoom differs: 90 for
                        ' Pyro/Epi and Limestones, 85 for the rest.
                        Case "Report-Igneous"
                            With g
                                .PageSetup.BottomMargin = 0.5
                                .PageSetup.TopMargin = 0.5
                                .PageSetup.LeftMargin = 0.5
                                .PageSetup.RightMargin = 0.5
                                .PageSetup.PrintGridLines = True
                                .PageSetup.CenterHorizontally = True
                                .PageSetup.CenterVertically = True
                                .PageSetup.Landscape = True
                                .PageSetup.Zoom = 85
                            End With
                        Case "Report-Pyro/Epi"
                            With g
                                .PageSetup.BottomMargin = 0.5
                                .PageSetup.TopMargin = 0.5
                                .PageSetup.LeftMargin = 0.5
                                .PageSetup.RightMargin = 0.5
                                .PageSetup.PrintGridLines = True
                                .PageSetup.CenterHorizontally = True
                                .PageSetup.CenterVertically = True
                                .PageSetup.Landscape = True
                                .PageSetup.Zoom = 90
                            End With
                        Case "Report-Metamorphic"
                            With g
                                .PageSetup.BottomMargin = 0.5
                                .PageSetup.TopMargin = 0.5
                                .PageSetup.LeftMargin = 0.5
                                .PageSetup.RightMargin = 0.5
                                .PageSetup.PrintGridLines = True
                                .PageSetup.CenterHorizontally = True
                                .PageSetup.CenterVertically = True
                                .PageSetup.Landscape = True
                                .PageSetup.Zoom = 85
                            End With
                        Case "Report-Sedimentary"
                            With g
                                .PageSetup.BottomMargin = 0.5
                                .PageSetup.TopMargin = 0.5
                                .PageSetup.LeftMargin = 0.5
                                .PageSetup.RightMargin = 0.5
                                .PageSetup.PrintGridLines = True
                                .PageSetup.CenterHorizontally = True
                                .PageSetup.CenterVertically = True
                                .PageSetup.Landscape = True
                                .PageSetup.Zoom = 85
                            End With
                        Case "Report-Limestones"
                            With g
                                .PageSetup.BottomMargin = 0.5
                                .PageSetup.TopMargin = 0.5
                                .PageSetup.LeftMargin = 0.5
                                .PageSetup.RightMargin = 0.5
                                .PageSetup.PrintGridLines = True
                                .PageSetup.CenterHorizontally = True
                                .PageSetup.CenterVertically = True
                                .PageSetup.Landscape = True
                                .PageSetup.Zoom = 90
                            End With
                        Case "Report-Ore"
                            With g
                                .PageSetup.BottomMargin = 0.5
                                .PageSetup.TopMargin = 0.5
                                .PageSetup.LeftMargin = 0.5
                                .PageSetup.RightMargin = 0.5
                                .PageSetup.PrintGridLines = True
                                .PageSetup.CenterHorizontally = True
                                .PageSetup.CenterVertically = True
                                .PageSetup.Landscape = True
                                .PageSetup.Zoom = 85
                            End With
                    End Select
                    ' Preview runs for every graph type. A type that matches none of the report
                    ' cases keeps whatever page setup the grid already had.
                    g.PrintPreview()
                End If
            End If
        Catch ex As Exception
            ' An exception from reading FState, setting the page layout or previewing is shown as
            ' a critical message and ends the handler.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
