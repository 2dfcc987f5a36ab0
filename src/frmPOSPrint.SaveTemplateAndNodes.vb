' Saves the on-screen print layout as an XML template and handles selecting and editing the
' individual layout elements. Save reads the controls of pl, the columns of dgv and the Summation
' nodes of tv, and writes them into Settings, Header, Detail, Summation and Footer sections of one
' file per voucher type and print scheme. NodeSelect removes the drag and click handlers from
' every control of pl, then adds them back only to the control named by the chosen checked node,
' so one element is editable at a time. The update buttons copy the edit-box values back onto the
' selected control held in Ctrl or pbBox.
Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form


    Private Enum Align
        Left = 16
        Center = 32
        Right = 64
    End Enum


    ''' <summary>
    ''' Writes the whole template in one pass with a forward-only XmlTextWriter, so the element
    ''' order below is the file order. Each Write*End* call must match its Start call, or the
    ''' nesting shifts.
    ''' </summary>
    Public Sub Save()
        Dim wr As Xml.XmlTextWriter = Nothing
        Dim doc As String = ""
        Try

            ' Creates the template folder on first save, so the writer can open its file.
            If Not IO.Directory.Exists(Path) Then IO.Directory.CreateDirectory(Path)
            ' The file name joins voucher type and print scheme. For example, VchType "Sales" and
            ' PrintScheme "1" give Path\Sales_1.xml. A second save of the same pair replaces the
            ' earlier file.
            doc = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"

            wr = New Xml.XmlTextWriter(doc, System.Text.Encoding.UTF8) With {.Formatting = Xml.Formatting.Indented, .Indentation = 2}
            ' Passing True makes the XML declaration standalone="yes".
            wr.WriteStartDocument(True)
            wr.WriteStartElement("WindowsPrint")

            ' Settings values are written exactly as typed in the boxes, with no number checks.
            ' Check boxes are written as "True" or "False".
            wr.WriteStartElement("Settings")

            wr.WriteStartElement("PaperWidth")
            wr.WriteString(txtPaperWidth.Text)
            wr.WriteEndElement()

            wr.WriteStartElement("HeaderHeight")
            wr.WriteString(txtHeaderHeight.Text)
            wr.WriteEndElement()

            wr.WriteStartElement("FooterHeight")
            wr.WriteString(txtFooterHeight.Text)
            wr.WriteEndElement()

            wr.WriteStartElement("VerticalLine")
            wr.WriteString(chkVerticalLine.Checked.ToString())
            wr.WriteEndElement()

            wr.WriteStartElement("ItemLine2")
            wr.WriteString(chkItemLine2.Checked.ToString())
            wr.WriteEndElement()

            wr.WriteStartElement("ItemFont")
            wr.WriteString(cboItemFont.Text)
            wr.WriteEndElement()

            wr.WriteStartElement("ItemSize")
            wr.WriteString(txtItemSize.Text)
            wr.WriteEndElement()

            wr.WriteStartElement("ItemWidth")
            wr.WriteString(txtItemWidth.Text)
            wr.WriteEndElement()

            wr.WriteStartElement("DescriptionASLine2")
            ' The Boolean is converted implicitly to the same "True"/"False" text that ToString
            ' gives above.
            wr.WriteString(chkDescriptionASLine2.Checked)
            wr.WriteEndElement()

            wr.WriteStartElement("CashDrawer")
            wr.WriteString(chkCashDrawer.Checked)
            wr.WriteEndElement()

            wr.WriteStartElement("DoubleHeaderHeight")
            wr.WriteString(chkDoubleHeaderHeight.Checked)
            wr.WriteEndElement()

            wr.WriteEndElement()

            wr.WriteStartElement("Header")

            ' Header entries are taken from labels with TabIndex 0 and from the picture boxes
            ' named below. Each element is named after its control, so a control name that is not
            ' a valid XML name throws and ends in the Catch.
            For Each Ctrl As Control In pl.Controls
                If TypeOf Ctrl Is Label Then
                    Dim lbl As Label = Ctrl

                    If Ctrl.TabIndex = 0 Then
                        wr.WriteStartElement(lbl.Name)
                        Dim bc = lbl.Text
                        ' For all labels except these three, only the caption before the first
                        ' colon is kept. For example, "Invoice No: 1024" is saved as "Invoice
                        ' No:". If the text starts with a colon, words(0) is empty and the full
                        ' text is kept.
                        If Not lbl.Name = "CompanyAddress" And Not lbl.Name = "TaxRegNo" And Not lbl.Name = "TaxDeclaration" Then
                            If bc.Contains(":") Then
                                Dim words As String() = bc.Split(New Char() {":"c})
                                If Not String.IsNullOrEmpty(words(0)) Then
                                    bc = words(0) & ":"
                                End If
                            End If
                        End If
                        ' The trimmed caption, font and position are passed as strings to
                        ' Set_Ctrl_Properties with the writer, while this label's element is still
                        ' open.
                        Set_Ctrl_Properties(bc, lbl.Font.Name, lbl.Font.Size.ToString, lbl.Location.X.ToString, lbl.Location.Y.ToString, lbl.Width.ToString, lbl.Visible.ToString, lbl.Font.Bold.ToString, wr)
                        wr.WriteEndElement()
                    End If
                End If
                ' Only these three picture boxes are written. Any other picture box in pl is
                ' skipped.
                If TypeOf Ctrl Is PictureBox Then
                    If Ctrl.Name = "CompanyLogo" Or Ctrl.Name = "Box1" Or Ctrl.Name = "Box2" Then
                        wr.WriteStartElement(Ctrl.Name)

                        wr.WriteStartElement("X")
                        wr.WriteString(Ctrl.Location.X.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Y")
                        wr.WriteString(Ctrl.Location.Y.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Width")
                        wr.WriteString(Ctrl.Width.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Height")
                        wr.WriteString(Ctrl.Height.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Visible")
                        wr.WriteString(Ctrl.Visible.ToString)
                        wr.WriteEndElement()
                        wr.WriteEndElement()
                    End If
                End If
            Next

            wr.WriteEndElement()

            ' Detail holds one Section element with the grid font, followed by one Items element
            ' per column.
            wr.WriteStartElement("Detail")

            wr.WriteStartElement("Section")

            wr.WriteStartElement("Font")
            wr.WriteString(dgv.Font.Name)
            wr.WriteEndElement()

            wr.WriteStartElement("Size")
            wr.WriteString(dgv.Font.Size.ToString)
            wr.WriteEndElement()

            wr.WriteEndElement()


            wr.WriteStartElement("Items")

            Dim Index As Integer = 0
            ' Columns are written in collection order, not on-screen order. The display order is
            ' kept separately in DisplayIndex.
            While Index < dgv.Columns.Count
                wr.WriteStartElement(dgv.Columns(Index).Name)

                wr.WriteStartElement("Text")
                wr.WriteString(dgv.Columns(Index).HeaderText)
                wr.WriteEndElement()

                wr.WriteStartElement("Width")
                wr.WriteString(dgv.Columns(Index).Width.ToString)
                wr.WriteEndElement()

                wr.WriteStartElement("Visible")
                wr.WriteString(dgv.Columns(Index).Visible.ToString)
                wr.WriteEndElement()

                wr.WriteStartElement("Alignment")
                ' The alignment comes from the header cell style. Any value other than the three
                ' middle alignments, including the default NotSet, is written as the literal text
                ' "Alignment".
                If dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
                    wr.WriteString("Left")
                ElseIf dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                    wr.WriteString("Center")
                ElseIf dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
                    wr.WriteString("Right")
                Else
                    wr.WriteString("Alignment")
                End If

                wr.WriteEndElement()


                wr.WriteStartElement("DisplayIndex")
                wr.WriteString(dgv.Columns(Index).DisplayIndex)
                wr.WriteEndElement()

                wr.WriteEndElement()
                ' Interlocked.Increment adds one to Index. The Math.Max result is discarded, so
                ' the net effect is Index += 1.
                Math.Max(System.Threading.Interlocked.Increment(Index), Index - 1)
            End While
            wr.WriteEndElement()
            ' The first call closes Items and the second closes Detail.
            wr.WriteEndElement()

            wr.WriteStartElement("Summation")
            ' If tv has no top-level node keyed "Summation", this is Nothing and the loop throws,
            ' which sends control to the Catch.
            Dim TNC As TreeNodeCollection = tv.Nodes("Summation").Nodes
            For Each TreeNode As TreeNode In TNC
                wr.WriteStartElement(TreeNode.Name)
                wr.WriteStartElement("Visible")
                ' A summation line is saved as visible when its node is checked.
                wr.WriteString(TreeNode.Checked.ToString())
                wr.WriteEndElement()
                wr.WriteEndElement()
            Next
            wr.WriteEndElement()

            wr.WriteStartElement("Footer")

            For Each Ctrl As Control In pl.Controls
                If TypeOf Ctrl Is Label Then
                    Dim lbl As Label = Ctrl

                    ' Footer labels are those with TabIndex 4, found in the same pl controls as
                    ' the header labels.
                    If Ctrl.TabIndex = 4 Then
                        wr.WriteStartElement(lbl.Name)
                        Dim bc = lbl.Text
                        ' The same colon trimming as in the header applies, except to these two
                        ' labels, which keep their full text.
                        If Not lbl.Name = "AuthorisedSignatory" And Not lbl.Name = "Declaration" Then
                            If bc.Contains(":") Then
                                Dim words As String() = bc.Split(New Char() {":"c})
                                If Not String.IsNullOrEmpty(words(0)) Then
                                    bc = words(0) & ":"
                                End If
                            End If
                        End If
                        Set_Ctrl_Properties(bc, lbl.Font.Name, lbl.Font.Size.ToString, lbl.Location.X.ToString, lbl.Location.Y.ToString, lbl.Width.ToString, lbl.Visible.ToString, lbl.Font.Bold.ToString, wr)
                        wr.WriteEndElement()
                    End If
                End If
                If TypeOf Ctrl Is PictureBox Then
                    ' Only these footer picture boxes are written, with the same fields as the
                    ' header boxes.
                    If Ctrl.Name = "QRCode" Or Ctrl.Name = "Box3" Or Ctrl.Name = "Box4" Then
                        wr.WriteStartElement(Ctrl.Name)

                        wr.WriteStartElement("X")
                        wr.WriteString(Ctrl.Location.X.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Y")
                        wr.WriteString(Ctrl.Location.Y.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Width")
                        wr.WriteString(Ctrl.Width.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Height")
                        wr.WriteString(Ctrl.Height.ToString)
                        wr.WriteEndElement()

                        wr.WriteStartElement("Visible")
                        wr.WriteString(Ctrl.Visible.ToString)
                        wr.WriteEndElement()
                        wr.WriteEndElement()
                    End If
                End If
            Next

            wr.WriteEndElement()

            ' Closes the WindowsPrint root element.
            wr.WriteEndElement()

            wr.WriteEndDocument()
            ' Close flushes the writer and releases the file before the success message is shown.
            wr.Close()

            MessageBox.Show("The template has been Saved")

        Catch ex As Exception
            ' On failure after the writer exists, the file is closed and deleted so that a partly
            ' written template is not left behind. A failure before that, such as in creating the
            ' folder, leaves nothing to delete.
            If wr IsNot Nothing Then
                wr.Close()
                IO.File.Delete(doc)
            End If
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Try
            ' All values are parsed from text. A non-number raises an exception that is shown in
            ' the message box.
            Dim pnt As New Point(Convert.ToInt32(txtX.Text), Convert.ToInt32(txtY.Text))
            Dim fnt As Font = New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Regular)
            ' When Bold is checked, the regular font built above is replaced with a bold one of
            ' the same face and size.
            If chkBold.Checked Then fnt = New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Bold)

            Ctrl.Text = txtCaption.Text
            Ctrl.Location = pnt
            Ctrl.Font = fnt
            ' Width is converted after the text, location and font are already set. A bad width
            ' therefore leaves those earlier changes on the control.
            Ctrl.Width = Convert.ToInt32(txtWidth.Text)
            pl.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A click on the node that is already selected raises no AfterSelect, so the mouse-click event
    ''' also calls NodeSelect. When both events fire, NodeSelect runs twice, which is harmless
    ''' because it removes all handlers first.
    ''' </summary>
    Private Sub tv_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
        NodeSelect(e.Node)
    End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        NodeSelect(e.Node)
    End Sub

    ''' <summary>
    ''' Hides all four editor group boxes first. The handler for the chosen element then shows its
    ''' own box, so an unchecked node or a non-level-1 node leaves every editor hidden.
    ''' </summary>
    Sub NodeSelect(TN As TreeNode)
        gbControl.Visible = False
        gbLogo.Visible = False
        gbDetail.Visible = False
        gbBox.Visible = False
        If TN.Level = 1 Then
            If TN.Parent.Name = "Header" Or TN.Parent.Name = "Footer" Then
                For Each ctrl As Control In pl.Controls
                    ' Handlers are removed from every control before any are added, so no control
                    ' builds up duplicate drag or click handlers over repeated selections.
                    RemoveHandler ctrl.MouseDown, AddressOf startDrag
                    RemoveHandler ctrl.MouseMove, AddressOf whileDragging
                    RemoveHandler ctrl.MouseUp, AddressOf endDrag
                    RemoveHandler ctrl.Click, AddressOf Ctrl_Click
                    If TypeOf ctrl Is Label Then
                        Dim ctlabel As Label = ctrl
                        ctlabel.BorderStyle = BorderStyle.None
                    End If
                    If TypeOf ctrl Is PictureBox Then
                        If ctrl.Name = "CompanyLogo" Then
                            RemoveHandler ctrl.Click, AddressOf CompanyLogo_Click
                        Else
                            RemoveHandler ctrl.Click, AddressOf Box_Click
                        End If
                    End If
                    Dim E As EventArgs = New EventArgs()
                    ' A control is matched when its name equals the node name. Only a checked node
                    ' makes its control draggable and clickable. Its click handler is then called
                    ' directly to fill the editor.
                    If ctrl.Name = TN.Name Then
                        If TN.Checked Then
                            AddHandler ctrl.MouseDown, AddressOf startDrag
                            AddHandler ctrl.MouseMove, AddressOf whileDragging
                            AddHandler ctrl.MouseUp, AddressOf endDrag
                            AddHandler ctrl.Click, AddressOf Ctrl_Click
                            If TypeOf ctrl Is Label Then
                                Dim ctlabel As Label = ctrl
                                ctlabel.BorderStyle = BorderStyle.FixedSingle
                                ' The border and BringToFront show the selected label and keep it
                                ' above overlapping controls while it is dragged.
                                ctlabel.BringToFront()
                                Ctrl_Click(ctlabel, E)
                            End If
                            If TypeOf ctrl Is PictureBox Then
                                If ctrl.Name = "CompanyLogo" Then
                                    AddHandler ctrl.Click, AddressOf CompanyLogo_Click
                                    CompanyLogo_Click(ctrl, E)
                                Else
                                    AddHandler ctrl.Click, AddressOf Box_Click
                                    Box_Click(ctrl, E)
                                End If
                            End If


                        End If
                    End If
                Next
            End If

            If TN.Parent.Name = "Detail" Then
                If TN.Checked Then
                    ' The node name must equal a column name. Otherwise dgv.Columns returns
                    ' Nothing and reading Index throws.
                    Column_Click(dgv.Columns(TN.Name).Index)
                End If
            End If
        End If

    End Sub

    Private Sub btnUpdate3_Click(sender As Object, e As EventArgs) Handles btnUpdate3.Click
        Try
            ' Location is assigned before width and height are parsed, so a bad size value still
            ' leaves the box moved.
            Dim pnt As New Point(Convert.ToInt32(txtX3.Text), Convert.ToInt32(txtY3.Text))
            pbBox.Location = pnt
            pbBox.Width = Convert.ToInt32(txtWidth3.Text)
            pbBox.Height = Convert.ToInt32(txtHeight3.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnPageUpdate_Click(sender As Object, e As EventArgs) Handles btnPageUpdate.Click
        Ctrl_Settings()
    End Sub

    Private Sub Box_Click(sender As System.Object, e As System.EventArgs) Handles QRCode.Click, Box3.Click, Box4.Click, Box2.Click, Box1.Click
        Try
            ' The sender is stored in pbBox, so btnUpdate3_Click later applies its edits to the
            ' last box clicked or selected.
            pbBox = sender
            txtX3.Text = pbBox.Location.X.ToString()
            txtY3.Text = pbBox.Location.Y.ToString()
            txtWidth3.Text = pbBox.Width.ToString()
            txtHeight3.Text = pbBox.Height.ToString()

            gbLogo.Visible = False
            gbControl.Visible = False
            gbDetail.Visible = False
            ' Only the box editor is shown. The other three editors are hidden so that one editor
            ' is visible at a time.
            gbBox.Visible = True

        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
