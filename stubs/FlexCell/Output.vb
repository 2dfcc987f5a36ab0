' Stand-in for the FlexCell grid control, written from the program's calls (not from the maker's
' library): printing through System.Drawing.Printing, and the exports. Excel files are real .xls
' workbooks written by NPOI; a PDF holds each printed page as a picture, written by PDFsharp.
Imports System.Drawing.Printing
Imports PdfSharp.Drawing

Namespace FlexCell

    Partial Public Class Grid

        Public Sub Print()
            Using d = MakeDocument()
                d.Print()
            End Using
        End Sub

        Public Sub PrintPreview()
            Using d = MakeDocument(), p As New PrintPreviewDialog With {.Document = d, .WindowState = FormWindowState.Maximized}
                p.ShowDialog()
            End Using
        End Sub

        Private Function MakeDocument() As PrintDocument
            Dim d As New PrintDocument, nextRow, page As Integer, toPrinter As Boolean
            If PageSetup.PaperSize IsNot Nothing Then d.DefaultPageSettings.PaperSize = PageSetup.PaperSize
            d.DefaultPageSettings.Margins = New Margins(PageSetup.LeftMargin, PageSetup.RightMargin, 50, 50)
            AddHandler d.BeginPrint, Sub()
                                         nextRow = 1
                                         page = 0
                                         toPrinter = Not d.PrintController.IsPreview
                                     End Sub
            ' Mono's printer Graphics places a string's layout box in points but lines and fills in
            ' hundredths of an inch (the preview's bitmap has no such gap): on a printer the page is
            ' drawn in points, scaled to hundredths. Every page gets the same Graphics there, so the
            ' scale is set afresh, not added to.
            AddHandler d.PrintPage, Sub(s, e)
                                        If toPrinter Then e.Graphics.PageUnit = GraphicsUnit.Point : e.Graphics.ResetTransform() : e.Graphics.ScaleTransform(0.72F, 0.72F)
                                        e.HasMorePages = PrintPage(e.Graphics, e.MarginBounds, nextRow, page)
                                    End Sub
            Return d
        End Function

        ' Draws the titles and the rows from nextRow that fit in bounds (hundredths of an inch, a
        ' screen pixel counting as one; narrowed to the page width where the grid is wider).
        ' Returns whether rows are left for another page.
        Private Function PrintPage(g As Graphics, bounds As Rectangle, ByRef nextRow As Integer, ByRef page As Integer) As Boolean
            page += 1
            Dim y As Single = bounds.Top
            For Each t In ReportTitles
                If Not (t.PrintOnAllPages OrElse page = 1) Then Continue For
                y += t.Space
                Dim h = t.Font.GetHeight(100) + 2 ' in hundredths of an inch, whatever the Graphics' unit
                Using br As New SolidBrush(t.ForeColor), sf As New StringFormat With {.Alignment = If(t.Alignment = HorizontalAlignment.Center, StringAlignment.Center, If(t.Alignment = HorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))}
                    g.DrawString(t.Text, t.Font, br, New RectangleF(bounds.Left, y, bounds.Width, h), sf)
                End Using
                y += h + 2
            Next
            Dim width = Total(1, mCols.Count - 1, AddressOf ColW)
            Dim scale = Math.Min(1.0F, bounds.Width / Math.Max(1, width))
            Dim header = page = 1 OrElse PageSetup.PrintFixedRow
            Dim room = (bounds.Bottom - y) / scale - If(header, RowH(0), 0)
            Dim first = nextRow, last = nextRow
            Do While last < mRows.Count AndAlso (last = first OrElse Total(first, last, AddressOf RowH) <= room)
                last += 1
            Loop
            Dim px = Positions(mCols.Count, Function(c) If(c = 0, 0, ColW(c)))
            Dim py = Positions(mRows.Count, Function(r) If((r = 0 AndAlso header) OrElse (r >= first AndAlso r < last), RowH(r), 0))
            Dim state = g.Save()
            g.TranslateTransform(bounds.Left + If(PageSetup.CenterHorizontally, (bounds.Width - width * scale) / 2, 0), y)
            g.ScaleTransform(scale, scale)
            For r As Integer = 0 To mRows.Count - 1
                If py(r) < 0 Then Continue For
                For c As Integer = 1 To mCols.Count - 1
                    Dim b = CellArea(r, c, px, py)
                    If Not b.IsEmpty Then PaintCell(g, r, c, b, False)
                Next
            Next
            g.Restore(state)
            nextRow = last
            Return nextRow < mRows.Count
        End Function

        ' The shown columns as an .xls sheet; withTitles puts the report titles above them. Cells
        ' aligned right that hold numbers go in as numbers. The last flag changes nothing here.
        Public Sub ExportToExcel(FileName As String, withTitles As Boolean, unused As Boolean)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook, sheet = book.CreateSheet("Sheet1"), n = 0
            If withTitles Then
                For Each t In ReportTitles
                    sheet.CreateRow(n).CreateCell(0).SetCellValue(t.Text)
                    n += 1
                Next
            End If
            For r As Integer = 0 To mRows.Count - 1
                Dim xr = sheet.CreateRow(n + r), k = 0
                For c As Integer = 1 To mCols.Count - 1
                    If ColW(c) = 0 Then Continue For
                    Dim cl = mRows(r).Cells(c), d As Double
                    If r > 0 AndAlso Align(cl, mCols(c)) >= 10 AndAlso Double.TryParse(cl.mText, d) Then
                        xr.CreateCell(k).SetCellValue(d)
                    Else
                        xr.CreateCell(k).SetCellValue(cl.mText)
                    End If
                    If r = 0 Then sheet.SetColumnWidth(k, Math.Min(255 * 256, ColW(c) * 36))
                    k += 1
                Next
            Next
            Using fs = System.IO.File.Create(FileName)
                book.Write(fs)
            End Using
        End Sub

        ' The pages as Print draws them (A4 unless PageSetup names a paper), one picture a page.
        Public Sub ExportToPDF(FileName As String)
            Dim size = If(PageSetup.PaperSize, New PaperSize("A4", 827, 1169))
            Dim pdf As New PdfSharp.Pdf.PdfDocument, nextRow = 1, page = 0, more = True
            Do While more
                Using bmp As New Bitmap(size.Width * 2, size.Height * 2), g = Graphics.FromImage(bmp), ms As New System.IO.MemoryStream
                    g.Clear(Color.White)
                    g.ScaleTransform(2, 2)
                    more = PrintPage(g, New Rectangle(PageSetup.LeftMargin, 50, size.Width - PageSetup.LeftMargin - PageSetup.RightMargin, size.Height - 100), nextRow, page)
                    bmp.Save(ms, Imaging.ImageFormat.Png)
                    Dim p = pdf.AddPage()
                    p.Width = XUnit.FromPoint(size.Width * 0.72)
                    p.Height = XUnit.FromPoint(size.Height * 0.72)
                    Using x = XGraphics.FromPdfPage(p), img = XImage.FromStream(ms)
                        x.DrawImage(img, 0, 0, p.Width.Point, p.Height.Point)
                    End Using
                End Using
            Loop
            pdf.Save(FileName)
        End Sub

    End Class

End Namespace
