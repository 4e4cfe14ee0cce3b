' Stand-in for Microsoft Excel's automation object "Excel.Application" (COM), which can't be had here.
' The program reaches it late-bound through CreateObject("Excel.Application") to read a workbook's first
' sheet; this class has that ProgId (and that full name) and only the members called there. It reads the
' workbook for real with NPOI (.xls and .xlsx).
Imports System.IO
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks

        Public Sub Quit()
            Workbooks.CloseAll()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly mOpen As New List(Of Workbook)

        Public Function Open(ByVal Filename As String) As Workbook
            Dim wb As IWorkbook
            Using fs As New FileStream(Filename, FileMode.Open, FileAccess.Read)
                wb = WorkbookFactory.Create(fs)
            End Using
            Dim book As New Workbook(wb)
            mOpen.Add(book)
            Return book
        End Function

        Friend Sub CloseAll()
            For Each b In mOpen
                b.Close(False)
            Next
            mOpen.Clear()
        End Sub
    End Class

    Public Class Workbook
        Private mBook As IWorkbook

        Friend Sub New(ByVal wb As IWorkbook)
            mBook = wb
        End Sub

        ''' <summary>Worksheets(1) is the first sheet.</summary>
        Public Function Worksheets(ByVal Index As Integer) As Worksheet
            Return New Worksheet(mBook.GetSheetAt(Index - 1))
        End Function

        ''' <summary>Nothing was changed, so nothing is ever saved.</summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            If mBook IsNot Nothing Then mBook.Close()
            mBook = Nothing
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly mSheet As ISheet

        Friend Sub New(ByVal sheet As ISheet)
            mSheet = sheet
        End Sub

        ''' <summary>Cells(row, column), both counted from 1.</summary>
        Public Function Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Dim row = mSheet.GetRow(RowIndex - 1)
            Return New Range(If(row Is Nothing, Nothing, row.GetCell(ColumnIndex - 1)))
        End Function
    End Class

    Public Class Range
        Private ReadOnly mCell As ICell

        Friend Sub New(ByVal cell As ICell)
            mCell = cell
        End Sub

        ''' <summary>Nothing for an empty cell, else a Double, String, Boolean or Date as Excel gives it.</summary>
        Public ReadOnly Property Value As Object
            Get
                If mCell Is Nothing Then Return Nothing
                Dim kind = mCell.CellType
                If kind = CellType.Formula Then kind = mCell.CachedFormulaResultType
                Select Case kind
                    Case CellType.Numeric
                        If DateUtil.IsCellDateFormatted(mCell) Then Return mCell.DateCellValue
                        Return mCell.NumericCellValue
                    Case CellType.String
                        Return mCell.StringCellValue
                    Case CellType.Boolean
                        Return mCell.BooleanCellValue
                    Case Else
                        Return Nothing
                End Select
            End Get
        End Property
    End Class

End Namespace
