Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml

''' <summary>
''' Print layout of the receipt and payment vouchers (frmAccounts, scheme "STANDARD"), in the
''' manner of frmSTDPrint: labels on the page panel pl (Tag "Header", or "Footer" for those that
''' follow the last item), item columns in dgv, one tick per element in tv, the selected element's
''' text, place and font in pg. The layout is kept in Resources\&lt;company&gt;\&lt;VchType&gt;_&lt;scheme&gt;.xml
''' and in tblPrintScheme. frmAccRollPrint and frmJCSTDPrint are this window with other labels,
''' columns and paper.
''' </summary>
Public Class frmAccPrint
    ''' <summary>The calling voucher form, late-bound as in the other layouts.</summary>
    Dim frm As Object
    Dim PrintScheme As String = "STANDARD"
    Dim Printer As String = ""
    Dim Path As String = Application.StartupPath & "\Resources\" & GCompanyCode
    Dim dragging As Boolean = False
    Dim startX As Integer = 0
    Dim startY As Integer = 0

    ''' <summary>An A5-wide receipt, like the one frmAccounts draws itself (frmAccounts.Print1).</summary>
    Public Sub New()
        Me.New({{"CompanyName", GCompanyName, 300, 55, "Header", "B"}, {"CompanyAddress", GCompanyAddress, 300, 85, "Header", ""},
                {"Title", "Voucher", 370, 150, "Header", "B"}, {"InvoiceNo", "Vch No :", 600, 120, "Header", ""},
                {"InvoiceDate", "Date :", 600, 140, "Header", ""}, {"Ledger", "Account :", 60, 120, "Header", ""},
                {"PartyName", "Party :", 60, 140, "Header", ""}, {"BillAmount", "Amount :", 600, 410, "Footer", "B"},
                {"BillAmountInWords", "Amount in words", 60, 440, "Footer", ""}, {"Narration", "Narration :", 60, 465, "Footer", ""},
                {"ChequeNo", "Cheque No :", 60, 490, "Footer", ""}, {"Bank", "Bank :", 300, 490, "Footer", ""},
                {"AuthorisedSignatory", "Authorised Signatory", 600, 530, "Footer", ""}},
               {{"SlNo", "SNo", 60, ""}, {"Lr", "Ledger", 420, ""}, {"BNo", "VchNo", 100, ""}, {"Amt", "Amount", 147, "R"}},
               New Rectangle(50, 180, 727, 220), New Size(827, 584))
    End Sub

    ''' <summary>
    ''' Fields: name (see mdlPrint for the names that take a voucher value), caption, X, Y,
    ''' "Header" or "Footer", "B" for a bold title font. Columns: the caller's grid column (the name
    ''' of its column constant; SlNo numbers the rows), caption, width, "R" to align right.
    ''' </summary>
    Protected Sub New(Fields As Object(,), Columns As Object(,), Items As Rectangle, Paper As Size)
        InitializeComponent()
        pl.Size = Paper
        dgv.Bounds = Items
        For Each Part As String In {"Header", "Detail", "Footer"}
            tv.Nodes.Add(Part, Part)
        Next
        For i As Integer = 0 To Fields.GetUpperBound(0)
            Dim lbl As New Label With {.Name = Fields(i, 0), .Text = Fields(i, 1), .Location = New Point(CInt(Fields(i, 2)), CInt(Fields(i, 3))), .Tag = Fields(i, 4), .AutoSize = True}
            lbl.Font = If(Fields(i, 5) = "B", New Font("Tahoma", 12, FontStyle.Bold), New Font("Tahoma", 9))
            AddHandler lbl.MouseDown, AddressOf startDrag
            AddHandler lbl.MouseMove, AddressOf whileDragging
            AddHandler lbl.MouseUp, AddressOf endDrag
            pl.Controls.Add(lbl)
            tv.Nodes(lbl.Tag).Nodes.Add(lbl.Name, lbl.Name).Checked = True
        Next
        For i As Integer = 0 To Columns.GetUpperBound(0)
            Dim col As DataGridViewColumn = dgv.Columns(dgv.Columns.Add(Columns(i, 0), Columns(i, 1)))
            col.Width = Columns(i, 2)
            If Columns(i, 3) = "R" Then col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            tv.Nodes("Detail").Nodes.Add(col.Name, col.HeaderText).Checked = True
        Next
        tv.ExpandAll()
    End Sub

    Public Sub LoadWindow(_frm As Object, Optional _PrintScheme As String = "STANDARD", Optional _Printer As String = "")
        frm = _frm
        PrintScheme = _PrintScheme
        Printer = _Printer
        LoadTemplate()
    End Sub

    Private Function TemplateFile() As String
        Return Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
    End Function

    ''' <summary>Puts back the layout saved by SaveToolStripButton_Click, if there is one.</summary>
    Private Sub LoadTemplate()
        If Not File.Exists(TemplateFile()) Then Exit Sub
        Dim Doc As New XmlDocument
        Doc.Load(TemplateFile())
        Dim S As XmlNode = Doc.SelectSingleNode("/WindowsPrint/Settings")
        pl.Size = New Size(S("PaperWidth").InnerText, S("PaperHeight").InnerText)
        For Each ctl As Control In pl.Controls
            Dim N As XmlNode = Doc.SelectSingleNode("/WindowsPrint/" & ctl.Tag & "/" & ctl.Name)
            If N Is Nothing Then Continue For
            If TypeOf ctl Is Label Then
                ctl.Text = N("Text").InnerText
                tv.Nodes(ctl.Tag).Nodes(ctl.Name).Checked = N("Visible").InnerText
            End If
            ctl.Bounds = New Rectangle(N("X").InnerText, N("Y").InnerText, N("Width").InnerText, N("Height").InnerText)
            ctl.Font = New Font(N("Font").InnerText, CSng(N("Size").InnerText), If(CBool(N("Bold").InnerText), FontStyle.Bold, FontStyle.Regular))
        Next
        For Each col As DataGridViewColumn In dgv.Columns
            Dim N As XmlNode = Doc.SelectSingleNode("/WindowsPrint/Detail/Items/" & col.Name)
            If N Is Nothing Then Continue For
            col.HeaderText = N("Text").InnerText
            col.Width = N("Width").InnerText
            col.DisplayIndex = N("DisplayIndex").InnerText
            tv.Nodes("Detail").Nodes(col.Name).Checked = N("Visible").InnerText
        Next
    End Sub

    ''' <summary>Writes the layout file, then stores it compressed in tblPrintScheme as the other layouts do.</summary>
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Try
            If Not Directory.Exists(Path) Then Directory.CreateDirectory(Path)
            Dim W As New XmlTextWriter(TemplateFile(), System.Text.Encoding.UTF8) With {.Formatting = Formatting.Indented}
            W.WriteStartElement("WindowsPrint")
            W.WriteStartElement("Settings")
            W.WriteElementString("PaperWidth", pl.Width)
            W.WriteElementString("PaperHeight", pl.Height)
            W.WriteEndElement()
            For Each Part As String In {"Header", "Detail", "Footer"}
                W.WriteStartElement(Part)
                For Each ctl As Control In pl.Controls
                    If ctl.Tag <> Part Then Continue For
                    W.WriteStartElement(ctl.Name)
                    If TypeOf ctl Is Label Then
                        W.WriteElementString("Text", ctl.Text)
                        W.WriteElementString("Visible", tv.Nodes(Part).Nodes(ctl.Name).Checked)
                    End If
                    W.WriteElementString("X", ctl.Left)
                    W.WriteElementString("Y", ctl.Top)
                    W.WriteElementString("Width", ctl.Width)
                    W.WriteElementString("Height", ctl.Height)
                    W.WriteElementString("Font", ctl.Font.Name)
                    W.WriteElementString("Size", ctl.Font.Size)
                    W.WriteElementString("Bold", ctl.Font.Bold)
                    W.WriteEndElement()
                Next
                If Part = "Detail" Then
                    W.WriteStartElement("Items")
                    For Each col As DataGridViewColumn In dgv.Columns
                        W.WriteStartElement(col.Name)
                        W.WriteElementString("Text", col.HeaderText)
                        W.WriteElementString("Width", col.Width)
                        W.WriteElementString("DisplayIndex", col.DisplayIndex)
                        W.WriteElementString("Visible", tv.Nodes(Part).Nodes(col.Name).Checked)
                        W.WriteEndElement()
                    Next
                    W.WriteEndElement()
                End If
                W.WriteEndElement()
            Next
            W.WriteEndElement()
            W.Close()
            clsdbConnect.SP_PrintScheme(frm.VchType, PrintScheme, CompressString(File.ReadAllText(TemplateFile()), System.Text.Encoding.UTF8))
            MessageBox.Show("The template has been Saved")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub Print()
        Try
            Dim pd As PrintDocument = PreparePrintDocument()
            pd.Print()
            pd.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub PrintPreview()
        Try
            Dim dlg As New PrintPreviewDialog With {.Width = 1000, .Height = 700, .Document = PreparePrintDocument()}
            dlg.PrintPreviewControl.Zoom = 1
            dlg.ShowDialog()
            dlg.Document.Dispose()
            dlg.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Function LineHeight() As Integer
        Return dgv.Font.Height + 5
    End Function

    ''' <summary>
    ''' The page is the layout panel, longer by what the caller's rows need beyond the item area;
    ''' the voucher's values go into the labels (VoucherDocument).
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        Dim pd As PrintDocument = VoucherDocument(frm, Printer, pl, pl.Width, pl.Height + Math.Max(0, (frm.grd.Rows - 1) * LineHeight() - dgv.Height), New Margins(0, 0, 0, 0))
        AddHandler pd.PrintPage, AddressOf pd_PrintPage
        Return pd
    End Function

    ''' <summary>
    ''' One page: the headings and the caller's grid rows 1 to Rows - 2 in the ticked columns from
    ''' the top of dgv, the ticked header labels where they stand, the ticked footer labels moved by
    ''' as much as the rows ended below or above the bottom of dgv.
    ''' </summary>
    Private Sub pd_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim Y As Integer = dgv.Top
        Dim Cols = From c As DataGridViewColumn In dgv.Columns Where tv.Nodes("Detail").Nodes(c.Name).Checked Order By c.DisplayIndex
        For Row As Integer = 0 To frm.grd.Rows - 2
            Dim X As Integer = dgv.Left
            For Each col As DataGridViewColumn In Cols
                Dim s As String = col.HeaderText
                If Row > 0 Then s = If(col.Name = "SlNo", Row.ToString, frm.grd.Cell(Row, CallByName(frm, col.Name, CallType.Get)).Text)
                Dim sf As New StringFormat With {.Alignment = If(col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight, StringAlignment.Far, StringAlignment.Near)}
                e.Graphics.DrawString(s, dgv.Font, Brushes.Black, New RectangleF(X, Y, col.Width, LineHeight()), sf)
                X += col.Width
            Next
            Y += LineHeight()
            If Row = 0 Then e.Graphics.DrawLine(Pens.Black, dgv.Left, Y, dgv.Right, Y)
        Next
        e.Graphics.DrawLine(Pens.Black, dgv.Left, dgv.Top, dgv.Right, dgv.Top)
        e.Graphics.DrawLine(Pens.Black, dgv.Left, Y, dgv.Right, Y)
        For Each ctl As Control In pl.Controls
            If TypeOf ctl Is Label AndAlso tv.Nodes(ctl.Tag).Nodes(ctl.Name).Checked Then
                e.Graphics.DrawString(ctl.Text, ctl.Font, Brushes.Black, ctl.Left, ctl.Top + If(ctl.Tag = "Footer", Y - dgv.Bottom, 0))
            End If
        Next
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Private Sub tv_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tv.AfterCheck
        If e.Node.Level = 0 Then Exit Sub
        If e.Node.Parent.Name = "Detail" Then dgv.Columns(e.Node.Name).Visible = e.Node.Checked Else pl.Controls(e.Node.Name).Visible = e.Node.Checked
    End Sub

    ''' <summary>The element clicked (label, column, item area or the page itself) is the one pg edits.</summary>
    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        If e.Node.Level = 0 Then Exit Sub
        pg.SelectedObject = If(e.Node.Parent.Name = "Detail", dgv.Columns(e.Node.Name), pl.Controls(e.Node.Name))
    End Sub

    Private Sub dgv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv.ColumnHeaderMouseClick
        pg.SelectedObject = dgv.Columns(e.ColumnIndex)
    End Sub

    Private Sub pl_Click(sender As Object, e As EventArgs) Handles pl.Click, dgv.Click
        pg.SelectedObject = sender
    End Sub

    Private Sub startDrag(sender As Object, e As MouseEventArgs)
        dragging = True
        startX = e.X
        startY = e.Y
        pg.SelectedObject = sender
    End Sub

    Private Sub whileDragging(sender As Object, e As MouseEventArgs)
        If dragging Then sender.Location = New Point(sender.Left + e.X - startX, sender.Top + e.Y - startY)
    End Sub

    Private Sub endDrag(sender As Object, e As MouseEventArgs)
        dragging = False
        pg.Refresh()
    End Sub
End Class
