' Stand-in for the FlexCell grid library (FlexCell.Grid), which can't be had here.
' This file: the grid's file work and printing. SaveFile/OpenFile use an XML format of this stand-in's
' own that keeps every cell and the column widths; ExportToXML/LoadFromXML the same form without the
' widths; ExportToExcel writes a real .xls through NPOI; ExportToPDF a real PDF through PdfSharpCore;
' printing goes through System.Drawing.Printing, its preview through PagePreview (no printer needed).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace FlexCell

    Partial Public Class Grid

        ''' <summary>Saves every cell (headings included) and the set column widths.</summary>
        Public Sub SaveFile(ByVal FileName As String)
            WriteXml(FileName, "FlexCellGrid")
        End Sub

        Public Sub OpenFile(ByVal FileName As String)
            ReadXml(FileName, "FlexCellGrid")
        End Sub

        Public Sub ExportToXML(ByVal FileName As String)
            WriteXml(FileName, "Grid")
        End Sub

        ''' <summary>Reads back a file written by ExportToXML.</summary>
        Public Sub LoadFromXML(ByVal FileName As String)
            ReadXml(FileName, "Grid")
        End Sub

        ''' <summary>Rows and Cols, the column widths (native file only) and every non-empty cell.</summary>
        Private Sub WriteXml(ByVal fileName As String, ByVal rootName As String)
            CommitEdit()
            Using w = XmlWriter.Create(fileName, New XmlWriterSettings With {.Indent = True})
                w.WriteStartElement(rootName)
                w.WriteAttributeString("Rows", mRows.ToString())
                w.WriteAttributeString("Cols", mCols.ToString())
                If rootName <> "Grid" Then
                    For Each kv In mWidths
                        w.WriteStartElement("Width")
                        w.WriteAttributeString("Col", kv.Key.ToString())
                        w.WriteAttributeString("Value", kv.Value.ToString())
                        w.WriteEndElement()
                    Next
                End If
                For r = 0 To mRows - 1
                    Dim a = mData(r)
                    If a Is Nothing OrElse Array.TrueForAll(a, Function(s) String.IsNullOrEmpty(s)) Then Continue For
                    w.WriteStartElement("Row")
                    w.WriteAttributeString("Index", r.ToString())
                    For c = 0 To mCols - 1
                        Dim t = GetText(r, c)
                        If t = "" Then Continue For
                        w.WriteStartElement("Cell")
                        w.WriteAttributeString("Col", c.ToString())
                        w.WriteString(t)
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
        End Sub

        Private Sub ReadXml(ByVal fileName As String, ByVal rootName As String)
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            doc.Load(fileName)
            Dim root = doc.DocumentElement
            If root.Name <> rootName Then Throw New InvalidDataException(fileName & " is not a grid file of this kind.")
            Dim redraw = mAutoRedraw
            mAutoRedraw = False
            mData.Clear()
            mRows = 0
            Rows = Math.Max(CInt(root.GetAttribute("Rows")), 1)
            mCols = Math.Max(CInt(root.GetAttribute("Cols")), 1)
            For Each wd As XmlElement In root.GetElementsByTagName("Width")
                mWidths(CInt(wd.GetAttribute("Col"))) = CInt(wd.GetAttribute("Value"))
            Next
            For Each row As XmlElement In root.GetElementsByTagName("Row")
                For Each c As XmlElement In row.GetElementsByTagName("Cell")
                    SetText(CInt(row.GetAttribute("Index")), CInt(c.GetAttribute("Col")), c.InnerText)
                Next
            Next
            ClampView()
            AutoRedraw = redraw
        End Sub

        ''' <summary>Writes the cells as comma-separated lines; the flags add the header row / row-number column.</summary>
        Public Sub ExportToCSV(ByVal FileName As String, ByVal ExportFixedRow As Boolean, ByVal ExportFixedCol As Boolean)
            CommitEdit()
            Using w As New StreamWriter(FileName, False, New UTF8Encoding(False))
                For r = If(ExportFixedRow, 0, 1) To mRows - 1
                    Dim fields As New List(Of String)
                    For c = If(ExportFixedCol, 0, 1) To mCols - 1
                        Dim t = GetText(r, c)
                        If t.IndexOfAny(New Char() {","c, CChar(vbCr), CChar(vbLf)}) >= 0 Then t = """" & t.Replace("""", """""") & """"
                        fields.Add(t)
                    Next
                    w.WriteLine(String.Join(",", fields))
                Next
            End Using
        End Sub

        Public Sub ExportToHTML(ByVal FileName As String)
            CommitEdit()
            Dim lastR = 0, lastC = 0
            UsedRange(lastR, lastC)
            Using w As New StreamWriter(FileName, False, New UTF8Encoding(False))
                w.WriteLine("<!DOCTYPE html>")
                w.WriteLine("<html><head><meta charset=""utf-8""><title>" & Net.WebUtility.HtmlEncode(Path.GetFileNameWithoutExtension(FileName)) & "</title></head><body>")
                w.WriteLine("<table border=""1"" cellspacing=""0"" cellpadding=""2"">")
                For r = 0 To lastR
                    w.Write("<tr>")
                    For c = 0 To lastC
                        Dim t = CellShown(r, c)
                        Dim tag = If(r = 0 OrElse c = 0, "th", "td")
                        w.Write("<" & tag & ">" & Net.WebUtility.HtmlEncode(t) & "</" & tag & ">")
                    Next
                    w.WriteLine("</tr>")
                Next
                w.WriteLine("</table></body></html>")
            End Using
        End Sub

        ''' <summary>Writes a real .xls (BIFF8) workbook through NPOI; grid row 1 goes to sheet row 1 unless the header row is exported.</summary>
        Public Sub ExportToExcel(ByVal FileName As String, ByVal ExportFixedRow As Boolean, ByVal ExportFixedCol As Boolean)
            CommitEdit()
            Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook()
            Dim sheet = wb.CreateSheet("Sheet1")
            Dim r0 = If(ExportFixedRow, 0, 1), c0 = If(ExportFixedCol, 0, 1)
            For c = c0 To Math.Min(mCols - 1, c0 + 255)
                sheet.SetColumnWidth(c - c0, Math.Min(GetColWidth(c) * 256 \ 7, 255 * 256))
            Next
            For r = r0 To Math.Min(mRows - 1, r0 + 65535)
                Dim xr As NPOI.SS.UserModel.IRow = Nothing
                For c = c0 To Math.Min(mCols - 1, c0 + 255)
                    Dim t = GetText(r, c)
                    If t = "" Then Continue For
                    If xr Is Nothing Then xr = sheet.CreateRow(r - r0)
                    Dim xc = xr.CreateCell(c - c0)
                    Dim d As Double
                    ' A number goes in as a number only when it reads back as the same text.
                    If Double.TryParse(t, NumberStyles.Float, CultureInfo.CurrentCulture, d) AndAlso CStr(d) = t Then
                        xc.SetCellValue(d)
                    Else
                        xc.SetCellValue(t)
                    End If
                Next
            Next
            Using fs As New FileStream(FileName, FileMode.Create)
                wb.Write(fs)
            End Using
            wb.Close()
        End Sub

        ''' <summary>The last row and column holding any text (at least 1, 1).</summary>
        Private Sub UsedRange(ByRef lastRow As Integer, ByRef lastCol As Integer)
            lastRow = 1 : lastCol = 1
            For r = 1 To mRows - 1
                Dim a = mData(r)
                If a Is Nothing Then Continue For
                For c = Math.Min(a.Length, mCols) - 1 To 1 Step -1
                    If Not String.IsNullOrEmpty(a(c)) Then
                        lastRow = r
                        lastCol = Math.Max(lastCol, c)
                        Exit For
                    End If
                Next
            Next
        End Sub

        ' ---- page layout shared by PDF and printing (all in points)
        Private Class PageCell
            Public Rect As RectangleF
            Public Text As String
            Public Head As Boolean
        End Class

        ''' <summary>Lays the used cells out on pages of the given printable size, with the heading row
        ''' and row-number column on every page: down the rows first, then across the columns.</summary>
        Private Function LayoutPages(ByVal origin As PointF, ByVal availW As Single, ByVal availH As Single,
                                     ByRef fontSize As Single) As List(Of List(Of PageCell))
            Dim lastR = 0, lastC = 0
            UsedRange(lastR, lastC)
            Dim zoom = If(mPageSetup.Zoom > 0, mPageSetup.Zoom / 100.0F, 1.0F)
            Dim widths(lastC) As Single
            For c = 0 To lastC
                widths(c) = GetColWidth(c) * 0.75F * zoom
            Next
            fontSize = 9 * zoom
            Dim rowH = fontSize * 1.7F
            Dim perPage = Math.Max(1, CInt(Math.Floor(availH / rowH)) - 1)
            Dim pages As New List(Of List(Of PageCell))
            Dim firstC = 1
            Do
                Dim total = widths(0), lastInGroup = firstC
                Do While lastInGroup <= lastC AndAlso (lastInGroup = firstC OrElse total + widths(lastInGroup) <= availW)
                    total += widths(lastInGroup) : lastInGroup += 1
                Loop
                Dim colsOnPage = New Integer() {0}.Concat(Enumerable.Range(firstC, lastInGroup - firstC)).ToArray()
                Dim first = 1
                Do
                    Dim n = Math.Min(perPage, lastR - first + 1)
                    Dim x0 = origin.X + If(mPageSetup.CenterHorizontally, Math.Max(0, availW - total) / 2, 0)
                    Dim y0 = origin.Y + If(mPageSetup.CenterVertically, Math.Max(0, availH - (n + 1) * rowH) / 2, 0)
                    Dim page As New List(Of PageCell)
                    For i = 0 To n
                        Dim r = If(i = 0, 0, first + i - 1)
                        Dim x = x0
                        For Each c In colsOnPage
                            page.Add(New PageCell With {.Rect = New RectangleF(x, y0 + i * rowH, widths(c), rowH), .Text = CellShown(r, c), .Head = r = 0 OrElse c = 0})
                            x += widths(c)
                        Next
                    Next
                    pages.Add(page)
                    first += n
                Loop While first <= lastR
                firstC = lastInGroup
            Loop While firstC <= lastC
            Return pages
        End Function

        Public Sub ExportToPDF(ByVal FileName As String)
            CommitEdit()
            Dim doc As New PdfSharpCore.Pdf.PdfDocument()
            Dim m = 72.0F
            Dim pageW = If(mPageSetup.Landscape, 842.0F, 595.0F), pageH = If(mPageSetup.Landscape, 595.0F, 842.0F)
            Dim left = CSng(mPageSetup.LeftMargin) * m, top = CSng(mPageSetup.TopMargin) * m
            Dim fontSize As Single
            Dim pages = LayoutPages(New PointF(left, top), pageW - left - CSng(mPageSetup.RightMargin) * m,
                                    pageH - top - CSng(mPageSetup.BottomMargin) * m, fontSize)
            ' A plain sans-serif face the machine has (PdfSharpCore reads the system's font files).
            Dim families = New Text.InstalledFontCollection().Families.Select(Function(ff) ff.Name).ToList()
            Dim face = If(New String() {"Arial", "Liberation Sans", "DejaVu Sans"}.FirstOrDefault(Function(n) families.Contains(n)), families.FirstOrDefault())
            Dim font = New PdfSharpCore.Drawing.XFont(face, fontSize)
            Dim pen = New PdfSharpCore.Drawing.XPen(PdfSharpCore.Drawing.XColors.Gray, 0.5)
            For Each cells In pages
                Dim p = doc.AddPage()
                p.Width = pageW : p.Height = pageH
                Using g = PdfSharpCore.Drawing.XGraphics.FromPdfPage(p)
                    For Each pc In cells
                        Dim rc As New PdfSharpCore.Drawing.XRect(pc.Rect.X, pc.Rect.Y, pc.Rect.Width, pc.Rect.Height)
                        If pc.Head Then g.DrawRectangle(PdfSharpCore.Drawing.XBrushes.LightGray, rc)
                        If mPageSetup.PrintGridLines OrElse pc.Head Then g.DrawRectangle(pen, rc)
                        rc.Inflate(-2, 0)
                        If pc.Text <> "" Then g.DrawString(pc.Text, font, PdfSharpCore.Drawing.XBrushes.Black, rc,
                            If(pc.Head, PdfSharpCore.Drawing.XStringFormats.Center, PdfSharpCore.Drawing.XStringFormats.CenterLeft))
                    Next
                End Using
            Next
            doc.Save(FileName)
        End Sub

        ' ---- printing
        Private mPrintPages As List(Of List(Of PageCell))
        Private mPrintPage As Integer
        Private mPrintFontSize As Single

        Private Function PageMargins() As Printing.Margins
            Return New Printing.Margins(CInt(mPageSetup.LeftMargin * 100), CInt(mPageSetup.RightMargin * 100),
                                        CInt(mPageSetup.TopMargin * 100), CInt(mPageSetup.BottomMargin * 100))
        End Function

        Private Function MakeDocument() As Printing.PrintDocument
            CommitEdit()
            Dim pd As New Printing.PrintDocument With {.DocumentName = If(FindForm()?.Text, "Grid")}
            pd.DefaultPageSettings.Landscape = mPageSetup.Landscape
            pd.DefaultPageSettings.Margins = PageMargins()
            AddHandler pd.BeginPrint, Sub() mPrintPage = 0
            AddHandler pd.PrintPage, AddressOf PrintOnePage
            Return pd
        End Function

        Private Sub PrintOnePage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
            Dim mb = e.MarginBounds  ' hundredths of an inch
            If mPrintPage = 0 Then
                mPrintPages = LayoutPages(New PointF(mb.Left * 0.72F, mb.Top * 0.72F), mb.Width * 0.72F, mb.Height * 0.72F, mPrintFontSize)
            End If
            ' Points are turned into device pixels here (libgdiplus lays text out wrongly in point units).
            Dim g = e.Graphics
            g.PageUnit = GraphicsUnit.Pixel
            Dim kx = g.DpiX / 72, ky = g.DpiY / 72
            Using f As New Font(Font.FontFamily, mPrintFontSize, GraphicsUnit.Point), fmt As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.Character}
                For Each pc In mPrintPages(mPrintPage)
                    Dim rc As New RectangleF(pc.Rect.X * kx, pc.Rect.Y * ky, pc.Rect.Width * kx, pc.Rect.Height * ky)
                    If pc.Head Then g.FillRectangle(Brushes.LightGray, rc)
                    If mPageSetup.PrintGridLines OrElse pc.Head Then g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                    fmt.Alignment = If(pc.Head, StringAlignment.Center, StringAlignment.Near)
                    g.DrawString(pc.Text, f, Brushes.Black, rc, fmt)
                Next
            End Using
            mPrintPage += 1
            e.HasMorePages = mPrintPage < mPrintPages.Count
            If Not e.HasMorePages Then mPrintPage = 0
        End Sub

        Public Sub Print()
            MakeDocument().Print()
        End Sub

        ''' <summary>Draws the pages as Print lays them out (A4 at 100 dpi) and shows them in PagePreview.</summary>
        Public Sub PrintPreview()
            CommitEdit()
            Dim w = If(mPageSetup.Landscape, 1169, 827), h = If(mPageSetup.Landscape, 827, 1169)
            Dim m = PageMargins()
            Dim pages As New List(Of Bitmap)
            Dim e As Printing.PrintPageEventArgs
            mPrintPage = 0
            Do
                Dim bmp As New Bitmap(w, h)
                bmp.SetResolution(100, 100)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    e = New Printing.PrintPageEventArgs(g, New Rectangle(m.Left, m.Top, w - m.Left - m.Right, h - m.Top - m.Bottom), New Rectangle(0, 0, w, h), Nothing)
                    PrintOnePage(Me, e)
                    g.DrawRectangle(Pens.Gray, 0, 0, w - 1, h - 1)
                End Using
                pages.Add(bmp)
            Loop While e.HasMorePages
            PagePreview.Show(FindForm(), pages, AddressOf MakeDocument)
        End Sub

        ''' <summary>Shows the page setup dialog on the grid's PageSetup; OK keeps the margins and orientation chosen.</summary>
        Public Function ShowPageSetupDialog() As DialogResult
            Dim pd = MakeDocument()
            Using dlg As New PageSetupDialog With {.Document = pd, .EnableMetric = False}
                Dim res = dlg.ShowDialog(FindForm())
                If res = DialogResult.OK Then
                    Dim ps = pd.DefaultPageSettings
                    mPageSetup.Landscape = ps.Landscape
                    mPageSetup.LeftMargin = ps.Margins.Left / 100 : mPageSetup.RightMargin = ps.Margins.Right / 100
                    mPageSetup.TopMargin = ps.Margins.Top / 100 : mPageSetup.BottomMargin = ps.Margins.Bottom / 100
                End If
                Return res
            End Using
        End Function

    End Class

End Namespace
