' Shared by the tests: the program's main window, opened behind the licence check (the tests create it
' themselves, without the start-up event), and sheets filled with given cells.
Public Module TestSupport

    ' The program's MDIForm1 default instance, shown once (its Load runs then).
    Public Function Mdi() As MDIForm1
        Dim main = My.MyProject.Forms.MDIForm1
        If Not main.Visible Then
            main.Show()
            Pump()
        End If
        Return main
    End Function

    Public Sub Pump()
        Application.DoEvents()
    End Sub

    ' File > New (GenNew), then rows(r)(c) goes to the new sheet's Grid1.Cell(r + 1, c + 1): rows(0) holds the
    ' column titles (grid row 1, where the readers take them; data from grid row 2), and rows(r)(0) is sheet
    ' column 1 (SampleCol by default; column 0 is the row-number column). Returns the sheet, the active child.
    Public Function NewSheet(rows As String()()) As Main1
        Mdi()
        GenNew()
        Pump()
        Dim sheet = CType(Mdi().ActiveMdiChild, Main1)
        For r = 0 To rows.Length - 1
            For c = 0 To rows(r).Length - 1
                sheet.Grid1.Cell(r + 1, c + 1).Text = rows(r)(c)
            Next
        Next
        Return sheet
    End Function
End Module
