' Stand-in for the FlexCell grid library's spreadsheet control, FlexCell.Grid, which can't be had here.
' A self-drawn UserControl: the cells' text lives in this class (one String() per row), the grid draws
' the visible part, scrolls, selects with mouse and keys, and edits the active cell in place.
' Row 0 is the header row and column 0 the row-number column; Rows and Cols count them.
' File export/import and printing are in GridFiles.vb, the small helper types in GridParts.vb.

Namespace FlexCell

    Partial Public Class Grid
        Inherits UserControl

        ''' <summary>
        ''' CellChange's arguments carry no row or column in this stub, unlike FlexCell, whose
        ''' CellChangeEventArgs give the changed cell's Row and Col.
        ''' </summary>
        Public Class CellChangeEventArgs : Inherits EventArgs : End Class
        Public Class CellChangingEventArgs
            Inherits EventArgs
            Public ReadOnly Property Row As Integer
            Public ReadOnly Property Col As Integer
            Friend Sub New(ByVal r As Integer, ByVal c As Integer)
                Row = r : Col = c
            End Sub
        End Class

        Public Class RowColChangeEventArgs
            Inherits EventArgs
            Public ReadOnly Property Row As Integer
            Friend Sub New(ByVal r As Integer)
                Row = r
            End Sub
        End Class

        Public Class LeaveCellEventArgs : Inherits EventArgs : End Class
        Public Class EnterRowEventArgs : Inherits EventArgs : End Class
        Public Class LeaveRowEventArgs : Inherits EventArgs : End Class
        Public Class EditRowEventArgs : Inherits EventArgs : End Class
        Public Class GetCellTextEventArgs : Inherits EventArgs : End Class
        Public Event CellChange(ByVal sender As Object, ByVal e As CellChangeEventArgs)
        Public Event CellChanging(ByVal sender As Object, ByVal e As CellChangingEventArgs)
        Public Event RowColChange(ByVal sender As Object, ByVal e As RowColChangeEventArgs)
        Public Event LeaveCell(ByVal sender As Object, ByVal e As LeaveCellEventArgs)
        Public Event EnterRow(ByVal sender As Object, ByVal e As EnterRowEventArgs)
        Public Event LeaveRow(ByVal sender As Object, ByVal e As LeaveRowEventArgs)
        Public Event EditRow(ByVal sender As Object, ByVal e As EditRowEventArgs)
        Public Event GetCellText(ByVal sender As Object, ByVal e As GetCellTextEventArgs)

        ' ---- the data: one String() per row (Nothing until written), column widths by column
        Private ReadOnly mData As New List(Of String())
        Private ReadOnly mWidths As New Dictionary(Of Integer, Integer)
        Private mRows As Integer, mCols As Integer
        Private mFrozenRows As Integer, mFrozenCols As Integer
        Private mAutoRedraw As Boolean = True
        Private ReadOnly mPageSetup As New Global.FlexCell.PageSetup

        ' ---- view state: active cell (also the selection's anchor), the selection's other corner,
        ' the first scrollable row/column shown, the text of a cell being edited and its caret
        Private mRow As Integer = 1, mCol As Integer = 1, mExtRow As Integer = 1, mExtCol As Integer = 1
        Private mTopRow As Integer = 1, mLeftCol As Integer = 1
        Private ReadOnly vbar As New VScrollBarNoFocus, hbar As New HScrollBarNoFocus
        Private mEditing As Boolean, mEditText As String = "", mCaret As Integer
        Private mDrag As Integer   ' 0 none, 1 cells, 2 rows, 3 columns

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.StandardDoubleClick, True)
            BackColor = SystemColors.Window
            TabStop = True
            Controls.Add(vbar)
            Controls.Add(hbar)
            AddHandler vbar.Scroll, AddressOf Bar_Scroll
            AddHandler hbar.Scroll, AddressOf Bar_Scroll
            For i = 1 To 10 : mData.Add(Nothing) : Next
            mRows = 10 : mCols = 5
        End Sub

        ' ---- cells
        Friend Function GetText(ByVal r As Integer, ByVal c As Integer) As String
            If r < 0 OrElse r >= mRows OrElse c < 0 OrElse c >= mCols Then Return ""
            Dim a = mData(r)
            If a Is Nothing OrElse c >= a.Length OrElse a(c) Is Nothing Then Return ""
            Return a(c)
        End Function

        Friend Sub SetText(ByVal r As Integer, ByVal c As Integer, ByVal value As String)
            If r < 0 OrElse r >= mRows OrElse c < 0 OrElse c >= mCols Then Exit Sub
            Dim a = mData(r)
            If a Is Nothing OrElse c >= a.Length Then
                ReDim Preserve a(mCols - 1)
                mData(r) = a
            End If
            a(c) = value
            If mAutoRedraw Then Invalidate()
        End Sub

        ''' <summary>A cell, for the program to read or write; an edit in progress is finished first.</summary>
        Public Function Cell(ByVal row As Integer, ByVal col As Integer) As Global.FlexCell.Cell
            CommitEdit()
            Return New Global.FlexCell.Cell(Me, row, col)
        End Function

        Public Function Column(ByVal col As Integer) As Global.FlexCell.Column
            Return New Global.FlexCell.Column(Me, col)
        End Function

        Public ReadOnly Property ActiveCell As Global.FlexCell.Cell
            Get
                Return New Global.FlexCell.Cell(Me, mRow, mCol)
            End Get
        End Property

        ''' <summary>The selected block of cells (at least the active cell).</summary>
        Public ReadOnly Property Selection As Global.FlexCell.Range
            Get
                CommitEdit()
                Return New Global.FlexCell.Range(Me, mRow, mCol, mExtRow, mExtCol)
            End Get
        End Property

        Public ReadOnly Property PageSetup As Global.FlexCell.PageSetup
            Get
                Return mPageSetup
            End Get
        End Property

        ' ---- rows and columns
        Public Property Rows As Integer
            Get
                Return mRows
            End Get
            Set(ByVal value As Integer)
                If value < 1 Then value = 1
                If value = mRows Then Exit Property
                CancelEdit()
                If value > mRows Then
                    mData.AddRange(New String(value - mRows - 1)() {})
                Else
                    mData.RemoveRange(value, mRows - value)
                End If
                mRows = value
                ClampView()
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return mCols
            End Get
            Set(ByVal value As Integer)
                If value < 1 Then value = 1
                If value = mCols Then Exit Property
                CancelEdit()
                If value < mCols Then
                    For i = 0 To mData.Count - 1
                        Dim a = mData(i)
                        If a IsNot Nothing AndAlso a.Length > value Then ReDim Preserve a(value - 1) : mData(i) = a
                    Next
                End If
                mCols = value
                ClampView()
            End Set
        End Property

        Friend Sub RemoveRows(ByVal first As Integer, ByVal count As Integer)
            If first < 1 Then count += first - 1 : first = 1
            count = Math.Min(count, mRows - first)
            If count <= 0 Then Exit Sub
            CancelEdit()
            mData.RemoveRange(first, count)
            mRows -= count
            ClampView()
        End Sub

        Friend Sub AddRowsAt(ByVal first As Integer, ByVal count As Integer)
            first = Math.Max(1, Math.Min(first, mRows))
            CancelEdit()
            mData.InsertRange(first, New String(count - 1)() {})
            mRows += count
            ClampView()
        End Sub

        ''' <summary>Keeps the active cell, selection and scroll position inside the grid after a size change.</summary>
        Private Sub ClampView()
            mRow = Clamp(mRow, 1, mRows - 1) : mExtRow = Clamp(mExtRow, 1, mRows - 1)
            mCol = Clamp(mCol, 1, mCols - 1) : mExtCol = Clamp(mExtCol, 1, mCols - 1)
            mTopRow = Clamp(mTopRow, mFrozenRows + 1, mRows - 1)
            mLeftCol = Clamp(mLeftCol, mFrozenCols + 1, mCols - 1)
            Redraw()
        End Sub

        Private Shared Function Clamp(ByVal v As Integer, ByVal lo As Integer, ByVal hi As Integer) As Integer
            Return Math.Max(lo, Math.Min(v, Math.Max(lo, hi)))
        End Function

        Public Property FrozenRows As Integer
            Get
                Return mFrozenRows
            End Get
            Set(ByVal value As Integer)
                mFrozenRows = Math.Max(0, value)
                mTopRow = mFrozenRows + 1   ' the rows below the frozen ones show from the first
                ClampView()
            End Set
        End Property

        Public Property FrozenCols As Integer
            Get
                Return mFrozenCols
            End Get
            Set(ByVal value As Integer)
                mFrozenCols = Math.Max(0, value)
                mLeftCol = mFrozenCols + 1
                ClampView()
            End Set
        End Property

        Friend Function GetColWidth(ByVal c As Integer) As Integer
            Dim w As Integer
            If mWidths.TryGetValue(c, w) Then Return w
            Return If(c = 0, 40, 64)
        End Function

        Friend Sub SetColWidth(ByVal c As Integer, ByVal w As Integer)
            If c < 0 OrElse c >= mCols Then Exit Sub
            mWidths(c) = Math.Max(w, 2)
            Redraw()
        End Sub

        Friend Sub AutoFitCol(ByVal c As Integer)
            If c < 0 OrElse c >= mCols Then Exit Sub
            Dim w = 20
            For r = 0 To mRows - 1
                Dim t = CellShown(r, c)
                If t <> "" Then w = Math.Max(w, TextRenderer.MeasureText(t, If(r = 0 OrElse c = 0, Font, DataFont)).Width + 8)
            Next
            SetColWidth(c, w)
        End Sub

        ''' <summary>A column's heading: its row-0 text, else its letter(s) A, B, ... Z, AA, ...</summary>
        Friend Function HeaderText(ByVal c As Integer) As String
            Dim t = GetText(0, c)
            If t <> "" Then Return t
            Do While c > 0
                t = ChrW(AscW("A"c) + (c - 1) Mod 26) & t
                c = (c - 1) \ 26
            Loop
            Return t
        End Function

        Friend Function RowHeaderText(ByVal r As Integer) As String
            Dim t = GetText(r, 0)
            If t = "" AndAlso DisplayRowNumber AndAlso r > 0 Then t = r.ToString()
            Return t
        End Function

        ''' <summary>The text a cell shows: headings for the fixed row and column, else the cell's text.</summary>
        Friend Function CellShown(ByVal r As Integer, ByVal c As Integer) As String
            If r = 0 Then Return If(c = 0, GetText(0, 0), HeaderText(c))
            If c = 0 Then Return RowHeaderText(r)
            Return GetText(r, c)
        End Function

        ' ---- look and behaviour settings
        Public Property DisplayRowNumber As Boolean

        Public Property EnterKeyMoveTo As MoveToEnum = MoveToEnum.MoveDown
        Public Property FixedRowColStyle As FixedRowColStyleEnum
        Public Property CheckedImage As Bitmap
        Public Property UncheckedImage As Bitmap
        Public Property ShowResizeTip As Boolean

        ''' <summary>The font of the cells (the headings keep the control's Font).</summary>
        Public Shadows Property DefaultFont As Font

        Private ReadOnly Property DataFont As Font
            Get
                Return If(DefaultFont, Font)
            End Get
        End Property

        Public Property GridColor As Color = Color.Silver

        Public Property BackColorFixed As Color = SystemColors.Control

        ''' <summary>First scrollable row shown below the frozen rows.</summary>
        Public Property TopRow As Integer
            Get
                Return mTopRow
            End Get
            Set(ByVal value As Integer)
                mTopRow = value
                ClampView()
            End Set
        End Property

        ''' <summary>First scrollable column shown right of the frozen columns.</summary>
        Public Property LeftCol As Integer
            Get
                Return mLeftCol
            End Get
            Set(ByVal value As Integer)
                mLeftCol = value
                ClampView()
            End Set
        End Property

        ''' <summary>False holds the drawing back while the program fills many cells; True draws again.</summary>
        Public Property AutoRedraw As Boolean
            Get
                Return mAutoRedraw
            End Get
            Set(ByVal value As Boolean)
                mAutoRedraw = value
                Redraw()
            End Set
        End Property

        Public Overrides Sub Refresh()
            UpdateBars()
            MyBase.Refresh()
        End Sub

        Private Sub Redraw()
            If Not mAutoRedraw Then Exit Sub
            UpdateBars()
            Invalidate()
        End Sub

        ' ---- layout: the visible rows/columns with their positions
        Private Structure Band
            Public Index As Integer, Pos As Integer, Size As Integer
        End Structure

        Private ReadOnly Property HeadHeight As Integer
            Get
                Return Font.Height + 6
            End Get
        End Property

        Private ReadOnly Property RowHeight As Integer
            Get
                Return DataFont.Height + 6
            End Get
        End Property

        Private Function DataArea() As Size
            Return New Size(Math.Max(0, ClientSize.Width - vbar.Width), Math.Max(0, ClientSize.Height - hbar.Height))
        End Function

        Private Function RowBands() As List(Of Band)
            Dim list As New List(Of Band) From {New Band With {.Index = 0, .Pos = 0, .Size = HeadHeight}}
            Dim y = HeadHeight, h = RowHeight, limit = DataArea().Height
            For r = 1 To Math.Min(mFrozenRows, mRows - 1)
                list.Add(New Band With {.Index = r, .Pos = y, .Size = h}) : y += h
            Next
            Dim rr = Math.Max(mTopRow, mFrozenRows + 1)
            Do While rr < mRows AndAlso y < limit
                list.Add(New Band With {.Index = rr, .Pos = y, .Size = h}) : y += h : rr += 1
            Loop
            Return list
        End Function

        Private Function ColBands() As List(Of Band)
            Dim list As New List(Of Band) From {New Band With {.Index = 0, .Pos = 0, .Size = GetColWidth(0)}}
            Dim x = GetColWidth(0), limit = DataArea().Width
            For c = 1 To Math.Min(mFrozenCols, mCols - 1)
                list.Add(New Band With {.Index = c, .Pos = x, .Size = GetColWidth(c)}) : x += GetColWidth(c)
            Next
            Dim cc = Math.Max(mLeftCol, mFrozenCols + 1)
            Do While cc < mCols AndAlso x < limit
                list.Add(New Band With {.Index = cc, .Pos = x, .Size = GetColWidth(cc)}) : x += GetColWidth(cc) : cc += 1
            Loop
            Return list
        End Function

        Private Shared Function Find(ByVal bands As List(Of Band), ByVal index As Integer) As Band
            For Each b In bands
                If b.Index = index Then Return b
            Next
            Return New Band With {.Index = -1}
        End Function

        Private Shared Function HitBand(ByVal bands As List(Of Band), ByVal p As Integer) As Integer
            For Each b In bands
                If p >= b.Pos AndAlso p < b.Pos + b.Size Then Return b.Index
            Next
            Return -1
        End Function

        Private Sub UpdateBars()
            Dim sw = SystemInformation.VerticalScrollBarWidth, sh = SystemInformation.HorizontalScrollBarHeight
            vbar.SetBounds(ClientSize.Width - sw, 0, sw, Math.Max(0, ClientSize.Height - sh))
            hbar.SetBounds(0, ClientSize.Height - sh, Math.Max(0, ClientSize.Width - sw), sh)
            Dim visRows = Math.Max(1, (DataArea().Height - HeadHeight - mFrozenRows * RowHeight) \ Math.Max(1, RowHeight))
            SetBar(vbar, mFrozenRows + 1, Math.Max(mFrozenRows + 1, mRows - 1) + visRows - 1, visRows, mTopRow)
            SetBar(hbar, mFrozenCols + 1, Math.Max(mFrozenCols + 1, mCols - 1) + 2, 3, mLeftCol)
        End Sub

        Private Shared Sub SetBar(ByVal bar As ScrollBar, ByVal min As Integer, ByVal max As Integer, ByVal large As Integer, ByVal value As Integer)
            bar.Minimum = 0
            bar.Maximum = max
            bar.Minimum = min
            bar.LargeChange = large
            bar.Value = Clamp(value, min, max)
        End Sub

        Private Sub Bar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs)
            CommitEdit()
            If sender Is vbar Then mTopRow = e.NewValue Else mLeftCol = e.NewValue
            ClampView()
            OnScroll(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            CommitEdit()
            mTopRow -= Math.Sign(e.Delta) * 3
            ClampView()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            UpdateBars()
        End Sub

        ' Scroll bars that never take the focus from the grid.
        Private Class VScrollBarNoFocus
            Inherits VScrollBar
            Public Sub New()
                SetStyle(ControlStyles.Selectable, False)
            End Sub
        End Class

        Private Class HScrollBarNoFocus
            Inherits HScrollBar
            Public Sub New()
                SetStyle(ControlStyles.Selectable, False)
            End Sub
        End Class

        ' ---- drawing
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim rows = RowBands(), cols = ColBands()
            Dim r1 = Math.Min(mRow, mExtRow), r2 = Math.Max(mRow, mExtRow), c1 = Math.Min(mCol, mExtCol), c2 = Math.Max(mCol, mExtCol)
            Using fixedBrush As New SolidBrush(BackColorFixed), selBrush As New SolidBrush(Color.FromArgb(204, 224, 255)), pen As New Pen(GridColor)
                For Each rb In rows
                    For Each cb In cols
                        Dim rc As New Rectangle(cb.Pos, rb.Pos, cb.Size, rb.Size)
                        Dim isFixed = rb.Index = 0 OrElse cb.Index = 0
                        Dim flags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine
                        If isFixed Then
                            g.FillRectangle(fixedBrush, rc)
                            flags = flags Or TextFormatFlags.HorizontalCenter
                        ElseIf rb.Index >= r1 AndAlso rb.Index <= r2 AndAlso cb.Index >= c1 AndAlso cb.Index <= c2 AndAlso (r1 <> r2 OrElse c1 <> c2) Then
                            g.FillRectangle(selBrush, rc)
                        End If
                        If Not isFixed Then RaiseEvent GetCellText(Me, New GetCellTextEventArgs)
                        Dim t = CellShown(rb.Index, cb.Index)
                        If mEditing AndAlso rb.Index = mRow AndAlso cb.Index = mCol Then
                            PaintEditor(g, rc)
                        ElseIf t <> "" Then
                            TextRenderer.DrawText(g, t, If(isFixed, Font, DataFont), Rectangle.Inflate(rc, -3, 0), ForeColor, flags)
                        End If
                        g.DrawLine(pen, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                        g.DrawLine(pen, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                    Next
                Next
            End Using
            Dim ar = Find(rows, mRow), ac = Find(cols, mCol)
            If ar.Index > 0 AndAlso ac.Index > 0 Then
                Using p As New Pen(Color.Black, 2)
                    g.DrawRectangle(p, ac.Pos + 1, ar.Pos + 1, ac.Size - 3, ar.Size - 3)
                End Using
            End If
            g.FillRectangle(SystemBrushes.Control, DataArea().Width, DataArea().Height, vbar.Width, hbar.Height)
        End Sub

        ' ---- moving the active cell; raises LeaveCell, LeaveRow/EnterRow and RowColChange
        Private Sub SetActive(ByVal r As Integer, ByVal c As Integer, ByVal extend As Boolean, Optional ByVal scroll As Boolean = True)
            If mRows < 2 OrElse mCols < 2 Then Exit Sub
            r = Clamp(r, 1, mRows - 1) : c = Clamp(c, 1, mCols - 1)
            CommitEdit()
            If extend Then
                mExtRow = r : mExtCol = c
            Else
                If r <> mRow OrElse c <> mCol Then
                    RaiseEvent LeaveCell(Me, New LeaveCellEventArgs)
                    Dim newRow = r <> mRow
                    If newRow Then RaiseEvent LeaveRow(Me, New LeaveRowEventArgs)
                    mRow = r : mCol = c
                    If newRow Then RaiseEvent EnterRow(Me, New EnterRowEventArgs)
                    RaiseEvent RowColChange(Me, New RowColChangeEventArgs(r))
                End If
                mExtRow = r : mExtCol = c
            End If
            If scroll Then ShowCell(r, c) Else Redraw()
        End Sub

        ''' <summary>Scrolls so that the cell is in view.</summary>
        Private Sub ShowCell(ByVal r As Integer, ByVal c As Integer)
            If r > mFrozenRows Then
                If r < mTopRow Then mTopRow = r
                Dim b = Find(RowBands(), r)
                Do While (b.Index < 0 OrElse b.Pos + b.Size > DataArea().Height) AndAlso mTopRow < r
                    mTopRow += 1 : b = Find(RowBands(), r)
                Loop
            End If
            If c > mFrozenCols Then
                If c < mLeftCol Then mLeftCol = c
                Dim b = Find(ColBands(), c)
                Do While (b.Index < 0 OrElse b.Pos + b.Size > DataArea().Width) AndAlso mLeftCol < c
                    mLeftCol += 1 : b = Find(ColBands(), c)
                Loop
            End If
            ClampView()
        End Sub

        Friend Sub MoveTo(ByVal r As Integer, ByVal c As Integer)
            SetActive(r, c, False)
        End Sub

        ' ---- mouse
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            CommitEdit()
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            Dim r = HitBand(RowBands(), e.Y), c = HitBand(ColBands(), e.X)
            If r < 0 OrElse c < 0 Then Exit Sub
            ' A heading selects its whole column or row; the corner selects every cell.
            If r = 0 AndAlso c = 0 Then
                SetActive(1, 1, False, False) : mExtRow = mRows - 1 : mExtCol = mCols - 1
            ElseIf r = 0 Then
                SetActive(1, c, False, False) : mExtRow = mRows - 1 : mDrag = 3
            ElseIf c = 0 Then
                SetActive(r, 1, False, False) : mExtCol = mCols - 1 : mDrag = 2
            Else
                SetActive(r, c, (ModifierKeys And Keys.Shift) = Keys.Shift)
                mDrag = 1
            End If
            Redraw()
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If mDrag = 0 OrElse e.Button <> MouseButtons.Left Then Exit Sub
            Dim r = HitBand(RowBands(), e.Y), c = HitBand(ColBands(), e.X)
            If mDrag = 1 AndAlso r > 0 AndAlso c > 0 Then mExtRow = r : mExtCol = c
            If mDrag = 2 AndAlso r > 0 Then mExtRow = r
            If mDrag = 3 AndAlso c > 0 Then mExtCol = c
            Redraw()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            mDrag = 0
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim p = PointToClient(MousePosition)
            If HitBand(RowBands(), p.Y) > 0 AndAlso HitBand(ColBands(), p.X) > 0 Then BeginEdit(GetText(mRow, mCol))
        End Sub

        ' ---- keys (the grid keeps the focus while a cell is edited, so every key comes here)
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Tab, Keys.Escape, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Every character typed into the grid is its own (an edit), not a menu's access letter.</summary>
        Protected Overrides Function IsInputChar(ByVal charCode As Char) As Boolean
            Return True
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Exit Sub
            If mEditing Then
                Select Case e.KeyCode
                    Case Keys.Left : mCaret = Math.Max(0, mCaret - 1)
                    Case Keys.Right : mCaret = Math.Min(mEditText.Length, mCaret + 1)
                    Case Keys.Home : mCaret = 0
                    Case Keys.End : mCaret = mEditText.Length
                    Case Keys.Delete : If mCaret < mEditText.Length Then mEditText = mEditText.Remove(mCaret, 1)
                    Case Keys.Escape : mEditing = False
                    Case Keys.F2
                    Case Else : GoTo Navigate
                End Select
                e.Handled = True
                Invalidate()
                Exit Sub
            End If
Navigate:
            Dim ext = e.Shift, r = If(ext, mExtRow, mRow), c = If(ext, mExtCol, mCol)
            Dim page = Math.Max(1, vbar.LargeChange)
            Select Case e.KeyCode
                Case Keys.Up : SetActive(r - 1, c, ext)
                Case Keys.Down : SetActive(r + 1, c, ext)
                Case Keys.Left : SetActive(r, c - 1, ext)
                Case Keys.Right : SetActive(r, c + 1, ext)
                Case Keys.PageUp : SetActive(r - page, c, ext)
                Case Keys.PageDown : SetActive(r + page, c, ext)
                Case Keys.Home : SetActive(If(e.Control, 1, r), 1, ext)
                Case Keys.End : SetActive(If(e.Control, mRows - 1, r), mCols - 1, ext)
                Case Keys.Tab : SetActive(mRow, mCol + If(e.Shift, -1, 1), False)
                Case Keys.Enter : EnterMove()
                Case Keys.F2 : BeginEdit(GetText(mRow, mCol))
                Case Keys.Delete
                    RaiseEvent CellChanging(Me, New CellChangingEventArgs(mRow, mCol))
                    For rr = Math.Min(mRow, mExtRow) To Math.Max(mRow, mExtRow)
                        For cc = Math.Min(mCol, mExtCol) To Math.Max(mCol, mExtCol)
                            SetText(rr, cc, "")
                        Next
                    Next
                    RaiseEvent CellChange(Me, New CellChangeEventArgs)
                Case Else : Exit Sub
            End Select
            e.Handled = True
            Redraw()
        End Sub

        ''' <summary>A typed character starts editing the active cell (replacing its text) or goes into the edit.</summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled Then Exit Sub
            Dim ch = e.KeyChar
            If Not mEditing AndAlso (ch = ChrW(8) OrElse Not Char.IsControl(ch)) Then BeginEdit("")
            If Not mEditing Then Exit Sub
            If ch = ChrW(8) Then
                If mCaret > 0 Then mCaret -= 1 : mEditText = mEditText.Remove(mCaret, 1)
            ElseIf Not Char.IsControl(ch) Then
                mEditText = mEditText.Insert(mCaret, ch) : mCaret += 1
            End If
            e.Handled = True
            Invalidate()
        End Sub

        ''' <summary>Enter moves right or down as EnterKeyMoveTo says.</summary>
        Private Sub EnterMove()
            If EnterKeyMoveTo = MoveToEnum.MoveRight Then
                If mCol + 1 < mCols Then SetActive(mRow, mCol + 1, False) Else SetActive(mRow + 1, 1, False)
            Else
                SetActive(mRow + 1, mCol, False)
            End If
        End Sub

        ' ---- editing the active cell in place; raises EditRow and CellChanging before, CellChange after
        Private Sub BeginEdit(ByVal startText As String)
            If mRows < 2 OrElse mCols < 2 Then Exit Sub
            RaiseEvent EditRow(Me, New EditRowEventArgs)
            RaiseEvent CellChanging(Me, New CellChangingEventArgs(mRow, mCol))
            mEditing = True
            mEditText = startText
            mCaret = startText.Length
            ShowCell(mRow, mCol)
        End Sub

        ''' <summary>Ends an edit in progress, keeping its text.</summary>
        Friend Sub CommitEdit()
            If Not mEditing Then Exit Sub
            mEditing = False
            If mEditText = GetText(mRow, mCol) Then Redraw() : Exit Sub
            SetText(mRow, mCol, mEditText)
            RaiseEvent CellChange(Me, New CellChangeEventArgs)
        End Sub

        Private Sub CancelEdit()
            mEditing = False
        End Sub

        Private Sub PaintEditor(ByVal g As Graphics, ByVal rc As Rectangle)
            Const fl = TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding Or TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter
            g.FillRectangle(Brushes.White, rc)
            ' The text before the caret is measured with a stop after it, so trailing spaces count.
            Dim caretX = TextRenderer.MeasureText(g, mEditText.Substring(0, mCaret) & "|", DataFont, Size.Empty, fl).Width -
                         TextRenderer.MeasureText(g, "|", DataFont, Size.Empty, fl).Width
            Dim x = rc.X + 3 - Math.Max(0, caretX - (rc.Width - 8))
            Dim saved = g.Save()
            g.SetClip(rc)
            TextRenderer.DrawText(g, mEditText, DataFont, New Rectangle(x, rc.Y, 10000, rc.Height), ForeColor, fl)
            g.DrawLine(Pens.Black, x + caretX, rc.Y + 3, x + caretX, rc.Bottom - 4)
            g.Restore(saved)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            CommitEdit()
            MyBase.OnLeave(e)
        End Sub

    End Class

End Namespace
