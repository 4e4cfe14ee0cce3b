' Part of the stand-ins (used by the FlexCell and TeeChart stand-ins): a plain print preview that works
' with no printer installed (Mono's PrintPreviewDialog then hangs). It shows page pictures drawn by the
' caller, one at a time, with Print... (a PrintDialog, then the caller's PrintDocument) and Close.
Imports System.Drawing.Printing

Friend NotInheritable Class PagePreview

    ''' <summary>Shows the pages modally; Print... prints the document makeDocument returns.</summary>
    Public Shared Sub Show(owner As IWin32Window, pages As IList(Of Bitmap), makeDocument As Func(Of PrintDocument))
        Dim index = 0
        Using dlg As New Form With {.Text = "Print Preview", .Width = 900, .Height = 720, .StartPosition = FormStartPosition.CenterScreen, .ShowInTaskbar = False}
            Dim pb As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.DarkGray}
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
            Dim printBtn As New Button With {.Text = "Print..."}
            Dim closeBtn As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel}
            Dim prevBtn As New Button With {.Text = "<", .Width = 30}, nextBtn As New Button With {.Text = ">", .Width = 30}
            Dim lbl As New Label With {.AutoSize = True, .Padding = New Padding(0, 8, 0, 0)}
            Dim showPage = Sub()
                               pb.Image = pages(index)
                               lbl.Text = "Page " & (index + 1) & " of " & pages.Count
                               prevBtn.Enabled = index > 0 : nextBtn.Enabled = index < pages.Count - 1
                           End Sub
            AddHandler prevBtn.Click, Sub()
                                          index -= 1 : showPage()
                                      End Sub
            AddHandler nextBtn.Click, Sub()
                                          index += 1 : showPage()
                                      End Sub
            AddHandler printBtn.Click, Sub() Print(dlg, makeDocument)
            bar.Controls.AddRange(New Control() {printBtn, closeBtn, prevBtn, nextBtn, lbl})
            dlg.Controls.Add(pb) : dlg.Controls.Add(bar)
            dlg.CancelButton = closeBtn
            showPage()
            dlg.ShowDialog(owner)
        End Using
        For Each p In pages
            p.Dispose()
        Next
    End Sub

    Private Shared Sub Print(owner As IWin32Window, makeDocument As Func(Of PrintDocument))
        Try
            Dim doc = makeDocument()
            Using pd As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                If pd.ShowDialog(owner) <> DialogResult.OK Then Return
            End Using
            doc.PrintController = New StandardPrintController()  ' Mono's status-dialog controller leaves a hidden form behind on errors
            doc.Print()
        Catch ex As Exception
            MessageBox.Show(owner, ex.Message, "Print")
        End Try
    End Sub

End Class
