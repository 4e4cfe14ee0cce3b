' Stand-in for the FlexCell grid library (FlexCell.Grid and its helper types), which can't be had here.
' This file: the small types reached through the grid (Cell, Column, Range/Selection, PageSetup, the
' enums), written from how the program calls them. The grid itself is in Grid.vb and GridFiles.vb.

Namespace FlexCell

    ''' <summary>Where the Enter key moves the active cell.</summary>
    Public Enum MoveToEnum
        MoveDown = 0
        MoveRight = 1
    End Enum

    ''' <summary>Look of the fixed row and column (only the default look is drawn).</summary>
    Public Enum FixedRowColStyleEnum
        [Default] = 0
    End Enum

    ''' <summary>One cell of a grid; row 0 is the header row, column 0 the row-number column.</summary>
    Public Class Cell
        Private ReadOnly mGrid As Grid
        Private ReadOnly mRow As Integer
        Private ReadOnly mCol As Integer

        Friend Sub New(ByVal g As Grid, ByVal row As Integer, ByVal col As Integer)
            mGrid = g : mRow = row : mCol = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return mRow
            End Get
        End Property

        Public ReadOnly Property Col As Integer
            Get
                Return mCol
            End Get
        End Property

        Public Property Text As String
            Get
                Return mGrid.GetText(mRow, mCol)
            End Get
            Set(ByVal value As String)
                mGrid.SetText(mRow, mCol, value)
            End Set
        End Property

        ''' <summary>Makes this cell the active cell and gives the grid the focus.</summary>
        Public Sub SetFocus()
            mGrid.MoveTo(mRow, mCol)
            mGrid.Focus()
        End Sub
    End Class

    ''' <summary>One column of a grid (column 0 is the row-number column).</summary>
    Public Class Column
        Private ReadOnly mGrid As Grid
        Private ReadOnly mCol As Integer

        Friend Sub New(ByVal g As Grid, ByVal col As Integer)
            mGrid = g : mCol = col
        End Sub

        Public Property Width As Integer
            Get
                Return mGrid.GetColWidth(mCol)
            End Get
            Set(ByVal value As Integer)
                mGrid.SetColWidth(mCol, value)
            End Set
        End Property

        ''' <summary>Widens or narrows the column to its widest text.</summary>
        Public Sub AutoFit()
            mGrid.AutoFitCol(mCol)
        End Sub
    End Class

    ''' <summary>A block of cells: the grid's current selection.</summary>
    Public Class Range
        Private ReadOnly mGrid As Grid
        Friend ReadOnly FirstRow As Integer, FirstCol As Integer, LastRow As Integer, LastCol As Integer

        Friend Sub New(ByVal g As Grid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            mGrid = g
            FirstRow = Math.Min(r1, r2) : LastRow = Math.Max(r1, r2)
            FirstCol = Math.Min(c1, c2) : LastCol = Math.Max(c1, c2)
        End Sub

        ''' <summary>The cells as tab-separated lines, the way spreadsheets put them on the clipboard.</summary>
        Private Function AsText() As String
            Dim sb As New System.Text.StringBuilder
            For r = FirstRow To LastRow
                For c = FirstCol To LastCol
                    If c > FirstCol Then sb.Append(vbTab)
                    sb.Append(mGrid.GetText(r, c))
                Next
                sb.Append(vbCrLf)
            Next
            Return sb.ToString()
        End Function

        Public Sub CopyData()
            Clipboard.SetText(AsText())
        End Sub

        Public Sub CutData()
            Clipboard.SetText(AsText())
            For r = FirstRow To LastRow
                For c = FirstCol To LastCol
                    mGrid.SetText(r, c, "")
                Next
            Next
            mGrid.Refresh()
        End Sub

        ''' <summary>Puts the clipboard's tab-separated text into the grid from the selection's first cell.</summary>
        Public Sub PasteData()
            If Not Clipboard.ContainsText() Then Exit Sub
            Dim t = Clipboard.GetText().Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
            If t.EndsWith(vbLf) Then t = t.Substring(0, t.Length - 1)
            Dim lines = t.Split(CChar(vbLf))
            For i = 0 To lines.Length - 1
                Dim fields = lines(i).Split(CChar(vbTab))
                For j = 0 To fields.Length - 1
                    mGrid.SetText(FirstRow + i, FirstCol + j, fields(j))
                Next
            Next
            mGrid.Refresh()
        End Sub

        ''' <summary>Removes the whole rows the selection covers.</summary>
        Public Sub DeleteByRow()
            mGrid.RemoveRows(FirstRow, LastRow - FirstRow + 1)
        End Sub

        ''' <summary>Inserts as many empty rows as the selection covers, before its first row.</summary>
        Public Sub InsertRows()
            mGrid.AddRowsAt(FirstRow, LastRow - FirstRow + 1)
        End Sub
    End Class

    ''' <summary>Page settings used by Print/PrintPreview (margins in inches, Zoom in percent).</summary>
    Public Class PageSetup
        Public Property TopMargin As Double = 1
        Public Property BottomMargin As Double = 1
        Public Property LeftMargin As Double = 0.75
        Public Property RightMargin As Double = 0.75
        Public Property PrintGridLines As Boolean = True
        Public Property CenterHorizontally As Boolean
        Public Property CenterVertically As Boolean
        Public Property Landscape As Boolean
        Public Property Zoom As Integer = 100
    End Class

End Namespace
