' Writes the form's current print layout to an XML template file named from the voucher type and
' print scheme. Save reads the setting fields, the labels and picture boxes among pl's controls,
' and the columns of dgv. From these it emits a WindowsPrint root with Settings, Header, Detail
' and Footer sections, in that order. Header and footer labels share Set_Ctrl_Properties, which
' fills an element the caller has already opened and must then close. Path, frm.VchType and
' PrintScheme must be set before Save runs.
Imports TraderFunctions.DLL
Imports System.Text
Imports System.Math
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Drawing.Printing

Partial Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the whole document in one forward pass, so every WriteStartElement below is paired
    ''' with a WriteEndElement at the same nesting level. Any exception stops the save and is shown
    ''' in a message box, and the Finally block closes the writer so the file handle is released.
    ''' </summary>
    Private Sub Save(sender As System.Object, e As System.EventArgs)
        Dim writer As XmlTextWriter = Nothing
        Try
            ' Creates the template folder on first use; CreateDirectory also creates any missing
            ' parent folders.
            If Not System.IO.Directory.Exists(Path) Then
                System.IO.Directory.CreateDirectory(Path)
            End If
            Dim File As String
            ' Each voucher type and print scheme pair gets one file. For example, type A with
            ' scheme 2 gives Path\A_2.xml, and saving that pair again overwrites the earlier
            ' template.
            File = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
            writer = New XmlTextWriter(File, System.Text.Encoding.UTF8)
            ' Passing True declares the document standalone; the Formatting and Indentation set
            ' next apply to every element written after them.
            writer.WriteStartDocument(True)
            writer.Formatting = Formatting.Indented
            writer.Indentation = 2
            writer.WriteStartElement("WindowsPrint")
            ' Settings holds margins, header and footer heights, item count, layout options and
            ' item font as plain text; check box and radio states are written as "True" or
            ' "False".
            writer.WriteStartElement("Settings")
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
            ' Both radio states are stored separately, so a reader gets two values rather than one
            ' choice.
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
            ' Closes Settings.
            writer.WriteEndElement()
            writer.WriteStartElement("Header")
            ' Header labels are picked by TabIndex 0 and footer labels by TabIndex 4, so a label
            ' with any other TabIndex is saved in neither section.
            For Each ctrl As Control In pl.Controls
                If TypeOf ctrl Is Label Then
                    Dim lbl As Label = CType(ctrl, Label)
                    If ctrl.TabIndex = 0 Then
                        writer.WriteStartElement(lbl.Name)
                        Dim txt As String = lbl.Text
                        ' Labels outside this list keep only the caption before the first colon,
                        ' so any value after it is dropped. "Invoice No: 123" becomes "Invoice
                        ' No:", and "Time: 10:30" becomes "Time:". Text without a colon, or
                        ' starting with one such as ":abc", is kept whole.
                        If lbl.Name <> "CompanyAddress" And lbl.Name <> "TaxDeclaration" And lbl.Name <> "GSTIN" And lbl.Name <> "Narration5" And lbl.Name <> "Narration6" And lbl.Name <> "Narration7" And lbl.Name <> "Narration8" And lbl.Name <> "Narration9" Then
                            If txt.Contains(":") Then
                                Dim str() As String
                                str = txt.Split(":")
                                If Not String.IsNullOrEmpty(str(0)) Then
                                    txt = str(0) & ":"
                                End If
                            End If
                        End If
                        ' Writes Text, Font, Size, X, Y, Width, Visible and Bold inside the
                        ' element opened above, which is closed on the next line.
                        Set_Ctrl_Properties(txt, lbl.Font.Name, lbl.Font.Size.ToString, lbl.Location.X.ToString, lbl.Location.Y.ToString, lbl.Width.ToString, lbl.Visible.ToString, lbl.Font.Bold.ToString, writer)
                        writer.WriteEndElement()
                    End If

                End If

                If TypeOf ctrl Is PictureBox Then
                    ' Only these named picture boxes are saved in the header, each with X, Y,
                    ' Width, Height and Visible; no image data is written.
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
            ' Closes Header.
            writer.WriteEndElement()
            writer.WriteStartElement("Detail")
            ' Section records the grid font name and size once for all item columns.
            writer.WriteStartElement("Section")
            writer.WriteStartElement("Font")
            writer.WriteString(dgv.Font.Name)
            writer.WriteEndElement()
            writer.WriteStartElement("Size")
            writer.WriteString(dgv.Font.Size.ToString)
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("Items")
            ' Columns are written in collection order, not display order; each column's
            ' DisplayIndex is saved so the on-screen order can be rebuilt.
            For cnt As Integer = 0 To dgv.Columns.Count - 1
                writer.WriteStartElement(dgv.Columns(cnt).Name)
                writer.WriteStartElement("Text")
                writer.WriteString(dgv.Columns(cnt).HeaderText)
                writer.WriteEndElement()
                writer.WriteStartElement("Width")
                writer.WriteString(dgv.Columns(cnt).Width.ToString)
                writer.WriteEndElement()
                writer.WriteStartElement("Visible")
                writer.WriteString(dgv.Columns(cnt).Visible.ToString)
                writer.WriteEndElement()
                writer.WriteStartElement("Alignment")
                ' Only the three middle alignments map to Left, Center or Right; any other header
                ' alignment, such as a top or bottom one, is written as the literal word
                ' "Alignment".
                If dgv.Columns(cnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
                    writer.WriteString("Left")
                ElseIf dgv.Columns(cnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                    writer.WriteString("Center")
                ElseIf dgv.Columns(cnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                    writer.WriteString("Right")
                Else
                    writer.WriteString("Alignment")
                End If
                writer.WriteEndElement()


                writer.WriteStartElement("DisplayIndex")

                ' DisplayIndex is an Integer handed to WriteString and converted to text
                ' implicitly.
                writer.WriteString(dgv.Columns.Item(cnt).DisplayIndex)
                writer.WriteEndElement()


                writer.WriteEndElement()
            Next
            ' Closes Items, then Detail.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteStartElement("Footer")
            For Each ctrl As Control In pl.Controls
                If TypeOf ctrl Is Label Then
                    Dim lbl As Label = CType(ctrl, Label)
                    If lbl.TabIndex = 4 Then
                        writer.WriteStartElement(lbl.Name)
                        Dim txt As String = lbl.Text
                        ' Same colon trimming as in the header, but with a different list of
                        ' labels that keep their full text.
                        If lbl.Name <> "AuthorisedSignatory" And lbl.Name <> "Declaration" And lbl.Name <> "Narration1" And lbl.Name <> "Narration2" And lbl.Name <> "Narration3" And lbl.Name <> "Narration4" And lbl.Name <> "Narration" Then
                            If txt.Contains(":") Then
                                Dim str() As String
                                str = txt.Split(":")
                                If Not String.IsNullOrEmpty(str(0)) Then
                                    txt = str(0) & ":"
                                End If
                            End If
                        End If
                        Set_Ctrl_Properties(txt, lbl.Font.Name, lbl.Font.Size.ToString, lbl.Location.X.ToString, lbl.Location.Y.ToString, lbl.Width.ToString, lbl.Visible.ToString, lbl.Font.Bold.ToString, writer)
                        writer.WriteEndElement()
                    End If
                End If
                If TypeOf ctrl Is PictureBox Then
                    If ctrl.Name = "FooterLogo" Or ctrl.Name = "QRPay" Or ctrl.Name = "QRCode" Or ctrl.Name = "Box5" Or ctrl.Name = "Box6" Or ctrl.Name = "Box7" Or ctrl.Name = "Box14" Or ctrl.Name = "Box15" Then
                        writer.WriteStartElement(ctrl.Name)
                        ' Only QRPay also stores its Tag, as a Link element written before X so it
                        ' is the first child. The other footer boxes have only position, size and
                        ' visibility.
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
            ' Closes Footer, then the WindowsPrint root.
            writer.WriteEndElement()
            writer.WriteEndElement()
            writer.WriteEndDocument()
            ' Closes the writer before the message, so the file is complete and flushed by the
            ' time the user is told it was saved.
            writer.Close()
            MessageBox.Show("The template has been Saved")
        Catch ex As Exception
            ' Errors from creating the folder, opening the file or writing land here; the user
            ' sees the error text and no success message.
            MessageBox.Show(ex.Message)
        Finally
            If writer IsNot Nothing Then
                writer.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes eight label properties as child elements in a fixed order. It opens no wrapper
    ''' element itself, so it must be called between the caller's WriteStartElement and
    ''' WriteEndElement, with every value already converted to a string.
    ''' </summary>
    Private Sub Set_Ctrl_Properties(Text As String, Font As String, Size As String, X As String, Y As String, Width As String, Visible As String, Bold As String, writer As XmlTextWriter)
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
End Class
