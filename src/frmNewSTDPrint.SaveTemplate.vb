Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Text
Imports System.Drawing.Drawing2D
Imports QRCoder
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

#Region "Declaration"
#End Region

#Region "Custom Printing"
    ''' <summary>
    ''' The file path is built as Path, a backslash, frm.VchType, an underscore, PrintScheme and
    ''' ".xml". For example, Path "C:\T", VchType "Sales" and PrintScheme "2" give
    ''' "C:\T\Sales_2.xml". Opening the writer on a file name replaces any existing template with
    ''' that name.
    ''' </summary>
    Private Sub Save(sender As System.Object, e As System.EventArgs)
        Dim TemplatePath As String = ""
        ' Declared outside the Try so the Catch can close the file and delete it.
        Dim writer As Xml.XmlTextWriter = Nothing
        Try
            If Not Directory.Exists(Path) Then Directory.CreateDirectory(Path)
            TemplatePath = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
            writer = New Xml.XmlTextWriter(TemplatePath, System.Text.Encoding.UTF8)
            ' Passing True writes standalone="yes" in the XML declaration. Formatting is set
            ' before the first element so the whole tree is indented by two spaces.
            writer.WriteStartDocument(True)
            writer.Formatting = Xml.Formatting.Indented
            writer.Indentation = 2

            writer.WriteStartElement("WindowsPrint") 'Start

            writer.WriteStartElement("Settings")

            ' Settings values are written as the raw text of the boxes with no parsing, so
            ' whatever reads the template must validate them.
            writer.WriteStartElement("MarginT")
            writer.WriteString(txtMarginT.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("MarginL")
            writer.WriteString(txtMarginL.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("MarginW")
            writer.WriteString(txtMarginWidth.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("MarginH")
            writer.WriteString(txtMarginHeight.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("HeaderHeight")
            writer.WriteString(txtHeaderHeight.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("FooterHeight")
            writer.WriteString(txtFooterHeight.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("NoofItems")
            writer.WriteString(UD.Value.ToString)
            writer.WriteEndElement()

            ' Fix and Var are both stored as "True"/"False", so the state of each radio button is
            ' saved on its own.
            writer.WriteStartElement("Fix")
            writer.WriteString(rdoFix.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Var")
            writer.WriteString(rdoVar.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("ItemChar")
            writer.WriteString(txtItemChar.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("SerialNoASLine2")
            writer.WriteString(chkSerialNoASLine2.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("DescriptionASLine2")
            writer.WriteString(chkDescriptionAsLine2.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("ShowGridLine")
            writer.WriteString(chkShowGridLine.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Wrap")
            writer.WriteString(chkWrap.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Border")
            writer.WriteString(chkBorder.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("HeaderDoubleHeight")
            writer.WriteString(chkHeaderDoubleHeight.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("Preprint")
            writer.WriteString(chkPreprint.Checked.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("ItemFont")
            writer.WriteString(cboItemFont.Text)
            writer.WriteEndElement()

            writer.WriteStartElement("ItemSize")
            writer.WriteString(txtItemSize.Text)
            writer.WriteEndElement()

            writer.WriteEndElement()

            writer.WriteStartElement("Header")
            ' Only direct children of pl are visited, and elements appear in pl.Controls order. A
            ' TabIndex of 0 marks a label as part of the header.
            For Each ctrl As Control In pl.Controls
                If TypeOf ctrl Is Label Then
                    Dim l As Label = ctrl
                    If ctrl.TabIndex = 0 Then
                        ' The label's Name becomes the element name, so a name that is not a valid
                        ' XML name throws here and the Catch discards the file.
                        writer.WriteStartElement(l.Name)
                        Dim s As String = l.Text
                        ' For labels outside this list, everything after the first colon is
                        ' dropped. "Invoice No: 123" becomes "Invoice No:", and "A:B:C" becomes
                        ' "A:". Text that starts with a colon, such as ":5", has an empty first
                        ' part and is kept whole. Listed labels keep their full text.
                        If l.Name <> "CompanyAddress" And l.Name <> "TaxDeclaration" And l.Name <> "GSTIN" And l.Name <> "Narration5" And l.Name <> "Narration6" And l.Name <> "Narration7" And l.Name <> "Narration8" And l.Name <> "Narration9" Then
                            If s.Contains(":") Then
                                Dim param = s.Split(":")
                                If Not String.IsNullOrEmpty(param(0)) Then s = param(0) & ":"
                            End If
                        End If
                        ' Writes the property children inside the element opened above, and the
                        ' next line closes it.
                        Set_Ctrl_Properties(s, l.Font.Name, l.Font.Size.ToString, l.Location.X.ToString, l.Location.Y.ToString, l.Width.ToString, l.Visible.ToString, l.Font.Bold.ToString, writer)
                        writer.WriteEndElement()
                    End If
                End If
                ' Picture boxes are chosen by name, not TabIndex. Any picture box in pl that is
                ' not listed here is not saved in the header.
                If TypeOf ctrl Is PictureBox Then
                    If ctrl.Name = "CompanyLogo" Or ctrl.Name = "Box1" Or ctrl.Name = "Box2" Or ctrl.Name = "Box3" Or ctrl.Name = "Box4" Or ctrl.Name = "Box8" Or ctrl.Name = "Box9" Or ctrl.Name = "Box10" Or ctrl.Name = "Box11" Or ctrl.Name = "Box12" Or ctrl.Name = "Box13" Then
                        writer.WriteStartElement(ctrl.Name)
                        writer.WriteStartElement("X")
                        writer.WriteString(ctrl.Location.X.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Y")
                        writer.WriteString(ctrl.Location.Y.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Width")
                        writer.WriteString(ctrl.Width.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Height")
                        writer.WriteString(ctrl.Height.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Visible")
                        writer.WriteString(ctrl.Visible.ToString)
                        writer.WriteEndElement()
                        writer.WriteEndElement()
                    End If
                End If
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Detail")

            ' Section records the grid's font name and size, which apply to all item columns.
            writer.WriteStartElement("Section")
            writer.WriteStartElement("Font")
            writer.WriteString(dgv.Font.Name)
            writer.WriteEndElement()
            writer.WriteStartElement("Size")
            writer.WriteString(dgv.Font.Size.ToString)
            writer.WriteEndElement()
            writer.WriteEndElement()

            writer.WriteStartElement("Items")
            Dim i As Integer = 0
            ' Every column is written in collection order, hidden ones included. Visible and
            ' DisplayIndex record how each column is shown.
            While i < dgv.Columns.Count
                writer.WriteStartElement(dgv.Columns.Item(i).Name)
                writer.WriteStartElement("Text")
                writer.WriteString(dgv.Columns.Item(i).HeaderText)
                writer.WriteEndElement()
                writer.WriteStartElement("Width")
                writer.WriteString(dgv.Columns.Item(i).Width.ToString)
                writer.WriteEndElement()
                writer.WriteStartElement("Visible")
                writer.WriteString(dgv.Columns.Item(i).Visible.ToString)
                writer.WriteEndElement()
                writer.WriteStartElement("Alignment")
                ' Only the three Middle alignments are mapped. Any other header alignment,
                ' including NotSet, writes the literal text "Alignment".
                If dgv.Columns.Item(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
                    writer.WriteString("Left")
                ElseIf dgv.Columns.Item(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                    writer.WriteString("Center")
                ElseIf dgv.Columns.Item(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                    writer.WriteString("Right")
                Else
                    writer.WriteString("Alignment")
                End If
                writer.WriteEndElement()
                writer.WriteStartElement("DisplayIndex")
                ' DisplayIndex is an Integer passed straight to WriteString and written as its
                ' decimal text.
                writer.WriteString(dgv.Columns.Item(i).DisplayIndex)
                writer.WriteEndElement()
                writer.WriteEndElement()
                ' Interlocked.Increment adds one to i, moving the loop to the next column.
                Math.Max(System.Threading.Interlocked.Increment(i), i - 1)
            End While
            writer.WriteEndElement()

            writer.WriteEndElement()

            writer.WriteStartElement("Footer")
            ' A second pass over the same controls. Labels with TabIndex 4 go to the footer, and a
            ' label whose TabIndex is neither 0 nor 4 is saved in neither section.
            For Each ctrl As Control In pl.Controls
                If TypeOf ctrl Is Label Then
                    Dim l As Label = ctrl
                    If l.TabIndex = 4 Then
                        writer.WriteStartElement(l.Name)
                        Dim s As String = l.Text
                        ' Uses the same colon trimming as the header, with its own list of labels
                        ' whose full text is kept.
                        If l.Name <> "AuthorisedSignatory" And l.Name <> "Declaration" And l.Name <> "Narration1" And l.Name <> "Narration2" And l.Name <> "Narration3" And l.Name <> "Narration4" And l.Name <> "Narration" Then
                            If s.Contains(":") Then
                                Dim param = s.Split(":")
                                If Not String.IsNullOrEmpty(param(0)) Then s = param(0) & ":"
                            End If
                        End If
                        Set_Ctrl_Properties(s, l.Font.Name, l.Font.Size.ToString, l.Location.X.ToString, l.Location.Y.ToString, l.Width.ToString, l.Visible.ToString, l.Font.Bold.ToString, writer)
                        writer.WriteEndElement()
                    End If
                End If
                If TypeOf ctrl Is PictureBox Then
                    If ctrl.Name = "FooterLogo" Or ctrl.Name = "QRPay" Or ctrl.Name = "QRCode" Or ctrl.Name = "Box5" Or ctrl.Name = "Box6" Or ctrl.Name = "Box7" Or ctrl.Name = "Box14" Or ctrl.Name = "Box15" Then
                        writer.WriteStartElement(ctrl.Name)
                        ' QRPay alone also stores its Tag as a Link element, written before its
                        ' position and size.
                        If ctrl.Name = "QRPay" Then
                            writer.WriteStartElement("Link")
                            writer.WriteString(ctrl.Tag)
                            writer.WriteEndElement()
                        End If
                        writer.WriteStartElement("X")
                        writer.WriteString(ctrl.Location.X.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Y")
                        writer.WriteString(ctrl.Location.Y.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Width")
                        writer.WriteString(ctrl.Width.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Height")
                        writer.WriteString(ctrl.Height.ToString)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Visible")
                        writer.WriteString(ctrl.Visible.ToString)
                        writer.WriteEndElement()
                        writer.WriteEndElement()
                    End If
                End If
            Next
            writer.WriteEndElement()

            ' Closes the root element. WriteEndDocument would also close any element still left
            ' open.
            writer.WriteEndElement()

            writer.WriteEndDocument()
            ' Closing flushes the file to disk, and the confirmation is shown only after every
            ' section has been written and the file closed.
            writer.Close()
            MessageBox.Show("The template has been Saved")
        Catch ex As Exception
            ' The writer is Nothing when the failure came from creating the directory or opening
            ' the file, and then there is nothing to delete. Otherwise the file is closed first to
            ' release its handle so that File.Delete can remove it.
            If writer IsNot Nothing Then
                writer.Close()
                File.Delete(TemplatePath)
            End If
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes eight child elements in fixed order: Text, Font, Size, X, Y, Width, Visible and Bold.
    ''' All values arrive already converted to strings. The caller must have opened the enclosing
    ''' element and closes it afterwards. The Catch rethrows with the original stack, so any failure
    ''' here reaches Save's handler, which deletes the partial file.
    ''' </summary>
    Private Sub Set_Ctrl_Properties(ByVal Text As String, ByVal Font As String, ByVal Size As String, ByVal X As String, ByVal Y As String, ByVal Width As String, ByVal Visible As String, ByVal Bold As String, writer As Xml.XmlTextWriter)
        Try
            writer.WriteStartElement("Text")
            writer.WriteString(Text)
            writer.WriteEndElement()
            writer.WriteStartElement("Font")
            writer.WriteString(Font)
            writer.WriteEndElement()
            writer.WriteStartElement("Size")
            writer.WriteString(Size)
            writer.WriteEndElement()
            writer.WriteStartElement("X")
            writer.WriteString(X)
            writer.WriteEndElement()
            writer.WriteStartElement("Y")
            writer.WriteString(Y)
            writer.WriteEndElement()
            writer.WriteStartElement("Width")
            writer.WriteString(Width)
            writer.WriteEndElement()
            writer.WriteStartElement("Visible")
            writer.WriteString(Visible)
            writer.WriteEndElement()
            writer.WriteStartElement("Bold")
            writer.WriteString(Bold)
            writer.WriteEndElement()
        Catch
            Throw
        End Try
    End Sub
#End Region
End Class
