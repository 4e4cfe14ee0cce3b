''' <summary>
''' An MDI child window that holds one spreadsheet-style FlexCell grid and keeps its per-sheet state
''' in the shared FState array, at the slot whose index Load stores in the form's Tag. Load builds a
''' 100 by 100 grid, marks the slot as loaded, and matches the Enter-key direction to the parent's
''' menu. Key and double-click events set the slot's Edit1 dirty flag, and KeyDown, LeaveCell and
''' CellChanging record the cell text and position that Undo needs. FormClosing offers to save
''' through SaveAs1 while Edit1 is set. FormClosed then clears the slot and calls Disable1 once no
''' sheet in FState is still loaded.
''' </summary>
Public Class Main1
    Private Sub Main1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Any error, such as no active MDI child, skips only the failing statement, and the
        ' handler returns normally.
        On Error GoTo Main1_Activated_Err
        Select Case ColHead1
            Case "Numbers"
            Case "Letters"
        End Select
        ' Shows the graph type stored for whichever child is active.
        MDIForm1.ToolStripStatusLabel1.Text = FState(Val(MDIForm1.ActiveMdiChild.Tag)).GraphType
Main1_Activated_End:
        Exit Sub
Main1_Activated_Err:
        Resume Next
    End Sub

    Private Sub Main1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FState(Val(Me.Tag)).Edit1 = False
        FState(Val(Me.Tag)).Loaded = False
        LoadedForm = False

        ' Scans every FState slot, so LoadedForm ends True if any other sheet is still open.
        For i = 0 To UBound(FState)
            If FState(i).Loaded = True Then
                LoadedForm = True
            End If
        Next i

        ' Disable1 runs only after the last loaded sheet closes.
        If LoadedForm = False Then
            Disable1()
        End If

    End Sub

    Private Sub Main1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim DialogResult
        Dim Msg As String
        Dim Title As String
        Dim Filename As String
        Me.Activate()
        ' The title comes from Load, e.g. "Sheet3-" followed by the current Filename1.
        Filename = Me.Text
        ' The prompt appears only when this sheet's slot is marked edited.
        If FState(Val(Me.Tag)).Edit1 = True Then
            If Filename <> "" Then
                Msg = "Save changes to " & Filename & " now?"
            Else
                Msg = "Save changes to unnamed file now?"
            End If
            Title = "Save File"
            DialogResult = MessageBox.Show(Msg, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If DialogResult = Windows.Forms.DialogResult.Yes Then
                Dim InputDialog As New SaveFileDialog
                InputDialog.Filter = "Flexcell Files (*.flx)|*.flx|Xplotter File (*.plt)|*.plt|Tab Delimited File (*.txt)|*.txt|Comma Delimited File (*.csv)|*.csv|Excel File (*.xls)|*.xls|XML File (*.xml)|*.xml|Adobe PDF File (*.pdf)|*.pdf|HTML File (*.html)|*.html|All Files (*.*)|*.*"
                If InputDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Filename1 = InputDialog.FileName()
                    ' FilterIndex is 1-based in the order of the filter string, e.g. 4 for the
                    ' .csv entry and 9 for All Files, the same order as SaveAs1's formats.
                    Filter1 = InputDialog.FilterIndex()
                    Call SaveAs1(Filename1, Filter1)
                    ' A save that failed leaves Edit1 set, so the sheet stays open with its edits.
                    e.Cancel = FState(Val(Me.Tag)).Edit1
                Else
                    ' Dismissing the save dialog keeps the sheet open.
                    e.Cancel = True
                End If
            End If
            If DialogResult = Windows.Forms.DialogResult.No Then
                ' Choosing No closes the sheet without saving.
                e.Cancel = False
            End If
            If DialogResult = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub Main1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        Try
            Cursor.Current = Cursors.WaitCursor
            ' The counter grows with each new sheet, so the third sheet opened is titled
            ' "Sheet3-...".
            NewFile = NewFile + 1
            MDIForm1.UndoToolStripMenuItem.Enabled = False
            Text = "Sheet" & NewFile & "-" & Filename1

            ' This marks slot ArrayCount, and the Tag set below ties the form to that same slot.
            ' ArrayCount must therefore already be a valid FState index when the form loads.
            FState(ArrayCount).Loaded = True

            Grid1.DefaultFont = New System.Drawing.Font("MS Sans Serif", 12, FontStyle.Regular)
            'Grid
            Grid1.Cols = 101
            ' Row 0 and column 0 serve as headers, which leaves 100 data rows and columns. The
            ' loop labels header row 0 with the column numbers 1 to 100.
            Grid1.Rows = 101
            NumRows = 100
            For i = 1 To 100
                Grid1.Column(i).Width = 120
                Grid1.Cell(0, i).Text = i
            Next i

            'Grid
            Grid1.Top = 0
            Grid1.Left = 0
            Grid1.Size = Me.ClientSize
            Me.Top = 0
            Me.Left = 0
            Cursor.Current = Cursors.Default
            Me.Tag = ArrayCount
            MDIForm1.ToolStripStatusLabel1.Text = "Not Defined"
            FState(Val(Me.Tag)).GraphType = "Not Defined"
            ' Labels 3 and 5 hold the active row and column, which RowColChange updates from here
            ' on, starting at cell 1,1.
            MDIForm1.ToolStripStatusLabel3.Text = 1
            MDIForm1.ToolStripStatusLabel5.Text = 1

            Me.Width = 650
            Me.Height = 350

            ' The parent menu's check state carries over from earlier sheets, and MRight is set to
            ' match so that PreviewKeyDown reapplies the same direction.
            If MDIForm1.MoveRightToolStripMenuItem.Checked = True Then
                MDIForm1.MoveRightToolStripMenuItem.Checked = True
                MDIForm1.MoveDownToolStripMenuItem.Checked = False
                MRight = True
                Grid1.EnterKeyMoveTo = FlexCell.MoveToEnum.MoveRight
            Else
                MDIForm1.MoveRightToolStripMenuItem.Checked = False
                MDIForm1.MoveDownToolStripMenuItem.Checked = True
                Grid1.EnterKeyMoveTo = FlexCell.MoveToEnum.MoveDown
                MRight = False
            End If

            ' A frozen first row or column keeps the header labels visible while the grid scrolls.
            If FixedRowHead = True Then
                Grid1.FrozenRows = 1
            Else
                Grid1.FrozenRows = 0
            End If

            If FixedColHead = True Then
                Grid1.FrozenCols = 1
            Else
                Grid1.FrozenCols = 0
            End If

            Enable1()

        Catch
            ' Any failure during setup is reported, and the form stays open.
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Error Loading New Grid")
        End Try
    End Sub

    Private Sub Main1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The grid sits 3 pixels lower here than the 0 that Load sets.
        Grid1.Top = 3
        Grid1.Left = 0
        Grid1.Size = Me.ClientSize
    End Sub

    Private Sub Grid1_CellChange(ByVal sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles Grid1.CellChange

    End Sub

    Private Sub Grid1_CellChanging(ByVal sender As Object, ByVal e As FlexCell.Grid.CellChangingEventArgs) Handles Grid1.CellChanging
        ' The undo range is collapsed to the single cell being changed, with both corners the
        ' same.
        UndoCol1 = e.Col
        UndoRow1 = e.Row
        UndoCol2 = e.Col
        UndoRow2 = e.Row

    End Sub

    Private Sub Grid1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Enter

    End Sub

    Private Sub Grid1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Grid1.KeyPress
        ' The flag is set through the active child's Tag rather than Me.Tag.
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
    End Sub

    Private Sub Grid1_LeaveCell(ByVal sender As System.Object, ByVal e As FlexCell.Grid.LeaveCellEventArgs) Handles Grid1.LeaveCell
        ' Resetting this lets the next KeyDown capture the new cell's original text.
        EnteredCell1 = False
    End Sub

    Private Sub Grid1_LeaveRow(ByVal sender As System.Object, ByVal e As FlexCell.Grid.LeaveRowEventArgs) Handles Grid1.LeaveRow

    End Sub
    Private Sub Grid1_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Grid1.PreviewKeyDown
        ' The Enter-key direction is reapplied from MRight just before the grid acts on Enter.
        If e.KeyCode = Keys.Enter Then
            If MRight = True Then
                Grid1.EnterKeyMoveTo = FlexCell.MoveToEnum.MoveRight
            Else
                Grid1.EnterKeyMoveTo = FlexCell.MoveToEnum.MoveDown
            End If
        End If
    End Sub

    Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As FlexCell.Grid.RowColChangeEventArgs) Handles Grid1.RowColChange
        MDIForm1.ToolStripStatusLabel3.Text = Grid1.ActiveCell.Row
        MDIForm1.ToolStripStatusLabel5.Text = Grid1.ActiveCell.Col
    End Sub

    Private Sub Grid1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Scroll

    End Sub

    Private Sub Grid1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Grid1.Validating

    End Sub

    Private Sub Grid1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Load

    End Sub

    Private Sub Grid1_EditRow(ByVal sender As Object, ByVal e As FlexCell.Grid.EditRowEventArgs) Handles Grid1.EditRow

    End Sub

    Private Sub Grid1_GetCellText(ByVal sender As Object, ByVal e As FlexCell.Grid.GetCellTextEventArgs) Handles Grid1.GetCellText

    End Sub

    Private Sub Grid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseDown

    End Sub

    Private Sub Grid1_EnterRow(ByVal sender As Object, ByVal e As FlexCell.Grid.EnterRowEventArgs) Handles Grid1.EnterRow

    End Sub

    Private Sub Grid1_ChangeUICues(ByVal sender As Object, ByVal e As System.Windows.Forms.UICuesEventArgs) Handles Grid1.ChangeUICues

    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        ' Only the first key pressed in a cell stores its pre-edit text as the undo snapshot.
        ' Later keys leave it alone until LeaveCell resets EnteredCell1.
        If EnteredCell1 = False Then
            UndoText1 = Grid1.ActiveCell.Text
            EnteredCell1 = True
            MDIForm1.UndoToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click

    End Sub

    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        ' A double-click marks the sheet edited, just as a key press does.
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
    End Sub

End Class
