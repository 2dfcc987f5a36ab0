Imports System.Drawing.Printing
Imports BarcodeLib.Barcode

Partial Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does the same as PrintPreview, which builds, shows and disposes the preview.
    ''' </summary>
    Private Sub btnPreview_Click(sender As Object, e As EventArgs)
        PrintPreview()
    End Sub

    ''' <summary>
    ''' Shows the layout at full scale in a 1000 by 700 dialog. Its print button is replaced so that
    ''' printing goes through this form's handler. Any exception, including bad margin text met in
    ''' PreparePrintDocument, is shown as a message and no dialog is left open.
    ''' </summary>
    Public Sub PrintPreview()
        Try
            Dim oPrintPreviewDlg As New PrintPreviewDialog()
            ' A zoom of 1 is 100 percent, so the preview matches the printed size instead of
            ' fitting the page to the window.
            oPrintPreviewDlg.PrintPreviewControl.Zoom = 1
            oPrintPreviewDlg.Width = 1000
            oPrintPreviewDlg.Height = 700

            ' Mono's preview dialog has no ToolStrip (its print button prints the document as is).
            If TypeOf oPrintPreviewDlg.Controls(1) Is ToolStrip Then
                'To reset the print preview button
                Dim pbtn As New ToolStripButton()
                ' Reuses the first image of the toolbar's image list so the replacement button
                ' looks like the built-in print button it displaces.
                pbtn.Image = DirectCast(oPrintPreviewDlg.Controls(1), ToolStrip).ImageList.Images(0)
                pbtn.ToolTipText = "Print"
                pbtn.DisplayStyle = ToolStripItemDisplayStyle.Image
                AddHandler pbtn.Click, AddressOf Me.PrintToolStripButton_Click
                ' Removing item 0 and inserting the new button at 0 keeps the print button in its
                ' usual first place. Clicks then reach PrintToolStripButton_Click instead of the
                ' dialog's built-in print action.
                DirectCast(oPrintPreviewDlg.Controls(1), ToolStrip).Items.RemoveAt(0)
                DirectCast(oPrintPreviewDlg.Controls(1), ToolStrip).Items.Insert(0, pbtn)
            End If

            Dim oPrintDoc As New PrintDocument()
            ' The document shown and later disposed is the one PreparePrintDocument returns, with
            ' its margins and handlers already attached.
            oPrintDoc = PreparePrintDocument()
            oPrintPreviewDlg.Document = oPrintDoc

            ' ShowDialog blocks until the preview closes, so the disposals below run only after
            ' any rendering or printing started from the dialog.
            oPrintPreviewDlg.ShowDialog()
            oPrintDoc.Dispose()
            oPrintPreviewDlg.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Passes a click from the preview's print button to the same Print routine the form uses.
    ''' </summary>
    Private Sub PrintPreview_PrintClick(sender As Object, e As EventArgs)
        Print()
    End Sub

    ''' <summary>
    ''' The document Print and PrintPreview use: A4 within the margins typed on the layout, the page
    ''' and row counters back at the start of each printing (the preview's own print button prints
    ''' the same document again), the voucher's values in the labels (VoucherDocument).
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        ' Convert.ToInt32 throws a FormatException on empty or non-numeric margin text, so a bad
        ' entry stops the document from being built at all.
        Dim L As Integer = Convert.ToInt32(txtMarginL.Text)
        Dim T As Integer = Convert.ToInt32(txtMarginT.Text)
        ' The layout stores a left edge and a printable width, while Margins wants a right margin.
        ' With a paper width of 827, L of 20 and width of 780, R is 827 − 20 − 780 = 27. The
        ' bottom margin is worked out the same way from the height.
        Dim R As Integer = PaperWidth - L - Convert.ToInt32(txtMarginWidth.Text)
        Dim B As Integer = PaperHeight - T - Convert.ToInt32(txtMarginHeight.Text)
        Dim pd As PrintDocument = VoucherDocument(frm, Printer, pl, PaperWidth, PaperHeight, New Margins(L, R, T, B))
        ' The handler ignores its sender and arguments. VB accepts a parameterless Sub() for an
        ' event delegate.
        AddHandler pd.BeginPrint, Sub()
                                      PageNo = 0 : LineCount = 0 : Lines = 0
                                  End Sub
        ' Drawing of each page goes to pd_PrintPage, which runs after the BeginPrint reset above.
        AddHandler pd.PrintPage, AddressOf pd_PrintPage
        Return pd
    End Function

    ''' <summary>
    ''' Applies the property fields to Ctrl. X, Y and size are parsed before anything is assigned,
    ''' so bad text there leaves Ctrl untouched. Bad width text fails after the caption, location
    ''' and font are already set.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Try
            Dim Location As New Point(Convert.ToInt32(txtX.Text), Convert.ToInt32(txtY.Text))
            Dim Fnt As New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Regular)
            ' A bold request replaces the regular font. The first one is disposed before the new
            ' one is made, so only one font object is handed to the control.
            If chkBold.Checked Then Fnt.Dispose() : Fnt = New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Bold)

            Ctrl.Text = txtCaption.Text
            Ctrl.Location = Location
            Ctrl.Font = Fnt
            Ctrl.Width = Convert.ToInt32(txtWidth.Text)

            ' Refresh repaints the panel and its children at once, so the change shows without
            ' waiting for the next paint.
            pl.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Restores a saved layout from Path\VchType_PrintScheme.xml. A VchType of "Sales" with
    ''' PrintScheme "1" reads Path\Sales_1.xml. With no file, the layout stays as it is. Four
    ''' sections are read in turn: page settings, header controls, item columns and footer controls.
    ''' </summary>
    Private Sub LoadTemplate()

        Dim filepath As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"

        If IO.File.Exists(filepath) Then
            Dim xdoc As New Xml.XmlDocument
            ' Without a resolver, the loader fetches no external DTDs or entities the file refers
            ' to.
            xdoc.XmlResolver = Nothing
            xdoc.Load(filepath)
            ' Children are matched by element name. Unknown names are ignored, and a name that
            ' appears twice takes its last value.
            Dim nodes As Xml.XmlNodeList = xdoc.DocumentElement.SelectNodes("/WindowsPrint/Settings")

            For Each node As Xml.XmlNode In nodes
                Dim childnodes As Xml.XmlNodeList = node.ChildNodes
                For Each chldnode As Xml.XmlNode In childnodes
                    If chldnode.Name = "MarginT" Then txtMarginT.Text = chldnode.InnerText
                    If chldnode.Name = "MarginL" Then txtMarginL.Text = chldnode.InnerText
                    If chldnode.Name = "MarginW" Then txtMarginWidth.Text = chldnode.InnerText
                    If chldnode.Name = "MarginH" Then txtMarginHeight.Text = chldnode.InnerText
                    ' Text that isn't a number, or a value outside the up-down control's range,
                    ' throws. Nothing in LoadTemplate catches that, so it reaches the caller.
                    If chldnode.Name = "NoofItems" Then UD.Value = Convert.ToDecimal(chldnode.InnerText)
                    If chldnode.Name = "HeaderHeight" Then txtHeaderHeight.Text = chldnode.InnerText
                    If chldnode.Name = "FooterHeight" Then txtFooterHeight.Text = chldnode.InnerText
                    ' Convert.ToBoolean accepts "True" or "False" in any case. Other text throws a
                    ' FormatException that is not caught here.
                    If chldnode.Name = "Fix" Then rdoFix.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "Var" Then rdoVar.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "ItemChar" Then txtItemChar.Text = chldnode.InnerText
                    If chldnode.Name = "SerialNoASLine2" Then chkSerialNoASLine2.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "DescriptionASLine2" Then chkDescriptionAsLine2.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "ShowGridLine" Then chkShowGridLine.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "Wrap" Then chkWrap.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "Border" Then chkBorder.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "HeaderDoubleHeight" Then chkHeaderDoubleHeight.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "Preprint" Then chkPreprint.Checked = Convert.ToBoolean(chldnode.InnerText)
                    If chldnode.Name = "ItemFont" Then cboItemFont.Text = chldnode.InnerText
                    If chldnode.Name = "ItemSize" Then txtItemSize.Text = chldnode.InnerText
                Next
            Next

            ' Header labels are the panel's labels with TabIndex 0. Each one is found in the XML
            ' under an element named after the label.
            Dim Header As Xml.XmlNodeList = xdoc.DocumentElement.SelectNodes("/WindowsPrint/Header")

            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    Dim lbl As Label = DirectCast(ctl, Label)
                    If lbl.TabIndex = 0 Then
                        For Each node As Xml.XmlNode In Header
                            Try
                                ' When the Header has no element named after the label,
                                ' SelectSingleNode returns Nothing and reading ChildNodes throws.
                                ' The catch then leaves that label as it was.
                                Dim childnodes As Xml.XmlNodeList = node.SelectSingleNode(lbl.Name).ChildNodes
                                ' Starting from the current position means an entry that omits X
                                ' or Y keeps that coordinate.
                                Dim Location_X As Integer = lbl.Location.X
                                Dim Location_Y As Integer = lbl.Location.Y
                                Dim fName As String = ""
                                Dim fSize As Single = 0
                                Dim bold As Boolean = False

                                For Each chldnode As Xml.XmlNode In childnodes
                                    ' Text, width and visibility are applied as they are read.
                                    ' Position and font wait until the loop ends because they need
                                    ' several child values together.
                                    If chldnode.Name = "Text" Then lbl.Text = chldnode.InnerText
                                    If chldnode.Name = "X" Then Location_X = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Y" Then Location_Y = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Width" Then lbl.Width = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Font" Then fName = chldnode.InnerText
                                    If chldnode.Name = "Size" Then fSize = Convert.ToSingle(chldnode.InnerText)
                                    If chldnode.Name = "Visible" Then lbl.Visible = Convert.ToBoolean(chldnode.InnerText)
                                    If chldnode.Name = "Bold" Then bold = Convert.ToBoolean(chldnode.InnerText)
                                Next
                                Dim location As New Point(Location_X, Location_Y)
                                lbl.Location = location
                                ' An entry with no Size leaves fSize at 0. The Font constructor
                                ' rejects that with an ArgumentException, which the
                                ' NullReferenceException catch does not stop.
                                Dim Fnt As New Font(fName, fSize, FontStyle.Regular)
                                If bold Then Fnt.Dispose() : Fnt = New Font(fName, fSize, FontStyle.Bold)
                                lbl.Font = Fnt
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If

                End If

                If TypeOf ctl Is PictureBox Then

                    ' Only these named picture boxes take positions from the Header section. Other
                    ' picture boxes on the panel keep their designer layout.
                    If ctl.Name = "CompanyLogo" Or ctl.Name = "Box1" Or ctl.Name = "Box2" Or ctl.Name = "Box3" Or ctl.Name = "Box4" Or ctl.Name = "Box8" Or ctl.Name = "Box9" Or ctl.Name = "Box10" Or ctl.Name = "Box11" Or ctl.Name = "Box12" Or ctl.Name = "Box13" Then
                        For Each node As Xml.XmlNode In Header
                            Try
                                ' A picture box with no element of its name is skipped the same
                                ' way as a missing label.
                                Dim childnodes As Xml.XmlNodeList = node.SelectSingleNode(ctl.Name).ChildNodes
                                Dim imgLocation_X As Integer = ctl.Location.X
                                Dim imgLocation_Y As Integer = ctl.Location.Y

                                For Each chldnode As Xml.XmlNode In childnodes
                                    If chldnode.Name = "X" Then imgLocation_X = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Y" Then imgLocation_Y = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Width" Then ctl.Width = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Height" Then ctl.Height = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Visible" Then ctl.Visible = Convert.ToBoolean(chldnode.InnerText)
                                Next

                                Dim location As New Point(imgLocation_X, imgLocation_Y)
                                ctl.Location = location
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
            Next

            ' Each grid column is looked up under Detail/Items by its Name. A column named Qty
            ' reads an Items/Qty element, and columns without one keep their settings.
            Dim Detail As Xml.XmlNodeList = xdoc.DocumentElement.SelectNodes("/WindowsPrint/Detail/Items")
            For Each node As Xml.XmlNode In Detail
                For i As Integer = 0 To dgv.Columns.Count - 1
                    Try

                        Dim childnodes As Xml.XmlNodeList = node.SelectSingleNode(dgv.Columns(i).Name).ChildNodes
                        For Each chldnode As Xml.XmlNode In childnodes
                            If chldnode.Name = "Text" Then dgv.Columns(i).HeaderText = chldnode.InnerText
                            If chldnode.Name = "Width" Then dgv.Columns(i).Width = Convert.ToInt32(chldnode.InnerText)
                            If chldnode.Name = "Visible" Then dgv.Columns(i).Visible = Convert.ToBoolean(chldnode.InnerText)
                            If chldnode.Name = "Alignment" Then
                                ' Only the exact words Left, Center and Right change alignment,
                                ' and only in the header cell. Any other text leaves the current
                                ' alignment.
                                If chldnode.InnerText = "Left" Then dgv.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                If chldnode.InnerText = "Center" Then dgv.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                If chldnode.InnerText = "Right" Then dgv.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            End If
                            ' Setting DisplayIndex makes the grid renumber the other columns.
                            ' Columns are applied in collection order, so a later column can shift
                            ' where an earlier one landed.
                            If chldnode.Name = "DisplayIndex" Then dgv.Columns(i).DisplayIndex = Convert.ToInt32(chldnode.InnerText)
                        Next
                    Catch ex As NullReferenceException
                    End Try
                Next
            Next

            ' Footer labels are the panel's labels with TabIndex 4. They are read field by field
            ' like the header labels.
            Dim Footer As Xml.XmlNodeList = xdoc.DocumentElement.SelectNodes("/WindowsPrint/Footer")
            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    Dim lbl As Label = DirectCast(ctl, Label)
                    ' TabIndex 4 marks footer labels, matching the check in the form's load
                    ' handler.
                    If lbl.TabIndex = 4 Then
                        For Each node As Xml.XmlNode In Footer
                            Try
                                Dim childnodes As Xml.XmlNodeList = node.SelectSingleNode(lbl.Name).ChildNodes
                                Dim Location_X As Integer = lbl.Location.X
                                Dim Location_Y As Integer = lbl.Location.Y
                                Dim fName As String = ""
                                Dim fSize As Single = 0
                                Dim bold As Boolean = False

                                For Each chldnode As Xml.XmlNode In childnodes
                                    If chldnode.Name = "Text" Then lbl.Text = chldnode.InnerText
                                    If chldnode.Name = "X" Then Location_X = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Y" Then Location_Y = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Width" Then lbl.Width = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Font" Then fName = chldnode.InnerText
                                    If chldnode.Name = "Size" Then fSize = Convert.ToSingle(chldnode.InnerText)
                                    If chldnode.Name = "Visible" Then lbl.Visible = Convert.ToBoolean(chldnode.InnerText)
                                    If chldnode.Name = "Bold" Then bold = Convert.ToBoolean(chldnode.InnerText)
                                Next
                                Dim location As New Point(Location_X, Location_Y)
                                lbl.Location = location
                                Dim Fnt As New Font(fName, fSize, FontStyle.Regular)
                                If bold Then Fnt.Dispose() : Fnt = New Font(fName, fSize, FontStyle.Bold)
                                lbl.Font = Fnt
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If

                End If
                If TypeOf ctl Is PictureBox Then

                    ' Footer picture boxes are limited to this list, including the QR images, and
                    ' each is matched by its control name.
                    If ctl.Name = "FooterLogo" Or ctl.Name = "QRPay" Or ctl.Name = "QRCode" Or ctl.Name = "Box5" Or ctl.Name = "Box6" Or ctl.Name = "Box7" Or ctl.Name = "Box14" Or ctl.Name = "Box15" Then
                        For Each node As Xml.XmlNode In Footer
                            Try
                                Dim childnodes As Xml.XmlNodeList = node.SelectSingleNode(ctl.Name).ChildNodes
                                Dim imgLocation_X As Integer = ctl.Location.X
                                Dim imgLocation_Y As Integer = ctl.Location.Y
                                For Each chldnode As Xml.XmlNode In childnodes
                                    If ctl.Name = "QRPay" Then
                                        ' Only QRPay keeps a Link value, and it stores the value
                                        ' in its Tag. The other boxes ignore a Link element.
                                        If chldnode.Name = "Link" Then ctl.Tag = chldnode.InnerText
                                    End If
                                    If chldnode.Name = "X" Then imgLocation_X = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Y" Then imgLocation_Y = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Width" Then ctl.Width = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Height" Then ctl.Height = Convert.ToInt32(chldnode.InnerText)
                                    If chldnode.Name = "Visible" Then ctl.Visible = Convert.ToBoolean(chldnode.InnerText)
                                Next

                                ' Width, height and visibility were set inside the loop. The
                                ' position is applied last, from the read or kept coordinates.
                                Dim location As New Point(imgLocation_X, imgLocation_Y)
                                ctl.Location = location
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
            Next
        End If

    End Sub
End Class
