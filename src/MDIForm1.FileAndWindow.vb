' Handles the File, Edit and Window menu and toolbar commands of the MDI parent form. Open and
' Save As show a file dialog, copy the chosen path and 1-based filter index into the shared fields
' Filename1 and Filter1, and hand them to Open1 or SaveAs1. Open also sets Delimiter1 and Skip1
' first. The clipboard commands act on whichever FlexCell.Grid has focus in the active child
' window. The Window commands arrange or close the child windows.
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses on this form's event procedures can bind to
    ''' these menu items.
    ''' </summary>
    Friend WithEvents FalseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColumnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TrueToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents ViewTextFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents XYMultiLinePlotToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As ToolStripMenuItem
    Friend WithEvents MoreWindowsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' The New button and the New menu item share this handler, so both run GenNew.
    ''' </summary>
    Private Sub GenDat(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click, NewToolStripMenuItem.Click

        GenNew()

    End Sub
    ''' <summary>
    ''' Any runtime error jumps to catcherror, which simply ends the procedure, so a failed open
    ''' shows no message.
    ''' </summary>
    Private Sub FileOpen(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click, OpenToolStripMenuItem.Click
        ' Displays an OpenFileDialog so the user can select a file.

        On Error GoTo catcherror


        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Filter = "Flexcell Files (*.flx)|*.flx|Xplotter Files (*.plt)|*.plt|Tab Delimited (*.txt,*.dat)|*.txt;*.dat|Comma Delimited (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|All Files (*.*)|*.*"

        ' Show the dialog and get result.
        Dim result As DialogResult = OpenFileDialog1.ShowDialog(Me)
        If result = Windows.Forms.DialogResult.OK Then ' Test result.

            Filename1 = OpenFileDialog1.FileName
            Filter1 = OpenFileDialog1.FilterIndex

            ' FilterIndex follows the order of the filter string: 1 flx, 2 plt, 3 txt/dat, 4 csv,
            ' 5 xls, 6 xml, 7 all files. For example, picking "Comma Delimited" gives 4, which
            ' sets Delimiter1 to "," and Skip1 to 0. Indexes 1, 5 and 6 match no delimiter case,
            ' so Delimiter1 and Skip1 keep whatever values they held before.
            Select Case Filter1

                Case 2, 3   'Tab Delimited extension can be anything

                    Delimiter1 = vbTab
                    Skip1 = 0

                Case 4  'Comma Delimited

                    Delimiter1 = ","
                    Skip1 = 0

                ' "All Files" is refused with a message, and the procedure exits before Open1
                ' runs.
                Case 7

                    'Case for options not supported


                    Dim caption As String = "Cannot Open"
                    MessageBox.Show("Cannot Open this Filetype", caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub

                Case 1


            End Select

            ' Open1 receives the filter index as well as the delimiter, so it can choose the
            ' format from the index.
            Open1(Filename1, Delimiter1, Skip1, Filter1)

        End If

catcherror:
    End Sub
    ''' <summary>
    ''' Errors are swallowed the same way as in FileOpen.
    ''' </summary>
    Private Sub FileSaveAs(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click

        ' Displays a SaveFileDialog so the user can save the file

        On Error GoTo catcherror


        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Filter = "Flexcell Files (*.flx)|*.flx|Xplotter File (*.plt)|*.plt|Tab Delimited File (*.txt)|*.txt|Comma Delimited File (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|All Files (*.*)|*.*"

        ' Show the dialog and get result.
        Dim result As DialogResult = SaveFileDialog1.ShowDialog(Me)
        If result = Windows.Forms.DialogResult.OK Then ' Test result.

            Filename1 = SaveFileDialog1.FileName
            ' The save filter list differs from the open list. Here 7 means PDF and 9 means All
            ' Files, so an index from one dialog cannot be read as if it came from the other.
            Filter1 = SaveFileDialog1.FilterIndex


            SaveAs1(Filename1, Filter1)

        End If

catcherror:
    End Sub
    ''' <summary>
    ''' Closing the MDI parent also closes every child form, and each child gets its own closing
    ''' events first.
    ''' </summary>
    Private Sub FileExit(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        'quit
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cut and Paste change grid data and disable the Undo item. Copy leaves Undo as it is.
    ''' </summary>
    Private Sub Cut(ByVal sender As Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        UndoToolStripMenuItem.Enabled = False


        If Main IsNot Nothing Then
            ' TryCast yields Nothing when the focused control of the active child is not a
            ' FlexCell grid, and then the command does nothing.
            Dim g As FlexCell.Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)

            If g IsNot Nothing Then g.Selection.CutData()
        End If


    End Sub
    Private Sub Copy(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        If Main IsNot Nothing Then
            Dim g As FlexCell.Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)

            If g IsNot Nothing Then g.Selection.CopyData()
        End If

    End Sub
    Private Sub Paste(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        UndoToolStripMenuItem.Enabled = False

        If Main IsNot Nothing Then
            Dim g As FlexCell.Grid = TryCast(ActiveMdiChild.ActiveControl, FlexCell.Grid)

            If g IsNot Nothing Then g.Selection.PasteData()
        End If


    End Sub
    Private Sub WindowCascade(ByVal sender As Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub WindowTileVertical(ByVal sender As Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub WindowTileHorizontal(ByVal sender As Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub WindowArrangeIcons(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    ''' <summary>
    ''' MdiChildren returns an array, so closing forms during the loop does not disturb the
    ''' iteration. A child can still cancel its own close in its closing event.
    ''' </summary>
    Private Sub WindowCloseAll(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        'Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub ToolStripStatusLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel1.Click

    End Sub
End Class
