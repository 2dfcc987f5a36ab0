' Saves the roll-print layout designer's current state as an XML template and lets the user pick
' and edit single layout elements. Save reads the settings inputs, the labels and picture boxes on
' pl, the dgv columns and the Summation tree nodes, and writes one element for each item into a
' file named from Path, frm.VchType and PrintScheme. NodeSelect runs on tree clicks and selection
' changes. It rewires the drag and click handlers so that only the chosen, checked control reacts,
' then fills an editor group box by calling that control's click handler. btnUpdate_Click and
' btnUpdate3_Click write the edited values back to Ctrl and pbBox, which those click handlers set.
Imports System.IO
Imports System.Xml
Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

#Region "Declaration"
    Private Enum Align
        Center = 32
        Left = 16
        Right = 64
    End Enum

#End Region

#Region "Save"

    Public Sub Save()
        ' Declared outside the Try so the Finally block can still reach the writer when an
        ' exception is thrown partway through.
        Dim xml As XmlTextWriter = Nothing
        Try
            ' The writer cannot create the file in a missing folder, so the folder is created
            ' first.
            If Directory.Exists(Me.Path) = False Then Directory.CreateDirectory(Me.Path)
            ' For example, Path "T", VchType "Sales" and PrintScheme "A" give "T\Sales_A.xml". If
            ' a file with that name already exists, the writer overwrites it.
            Dim File As String = Me.Path & "\" & frm.VchType & "_" & Me.PrintScheme & ".xml"
            xml = New XmlTextWriter(File, System.Text.Encoding.UTF8)
            ' Passing True writes standalone="yes" in the XML declaration.
            xml.WriteStartDocument(True)
            xml.Formatting = Formatting.Indented
            xml.Indentation = 2

            xml.WriteStartElement("WindowsPrint")

            'Settings
            xml.WriteStartElement("Settings")
            ' Text box contents are written exactly as typed, with no numeric check, so an empty
            ' or non-numeric value goes into the template unchanged.
            xml.WriteStartElement("Margin")
            xml.WriteString(txtMargin.Text)
            xml.WriteEndElement()
            xml.WriteStartElement("PaperWidth")
            xml.WriteString(txtPaperWidth.Text)
            xml.WriteEndElement()
            xml.WriteStartElement("HeaderHeight")
            xml.WriteString(txtHeaderHeight.Text)
            xml.WriteEndElement()
            xml.WriteStartElement("FooterHeight")
            xml.WriteString(txtFooterHeight.Text)
            xml.WriteEndElement()
            xml.WriteStartElement("VerticalLine")
            ' Boolean.ToString produces "True" or "False".
            xml.WriteString(chkVerticalLine.Checked.ToString)
            xml.WriteEndElement()
            xml.WriteStartElement("ItemLine2")
            xml.WriteString(chkItemLine2.Checked.ToString)
            xml.WriteEndElement()
            xml.WriteStartElement("ItemFont")
            xml.WriteString(cboItemFont.Text)
            xml.WriteEndElement()
            xml.WriteStartElement("ItemSize")
            xml.WriteString(txtItemSize.Text)
            xml.WriteEndElement()
            xml.WriteStartElement("ItemWidth")
            xml.WriteString(txtItemWidth.Text)
            xml.WriteEndElement()
            xml.WriteStartElement("DescriptionASLine2")
            ' Here Checked is passed without ToString, and VB's implicit conversion gives the same
            ' "True"/"False" text as the lines above.
            xml.WriteString(chkDescriptionASLine2.Checked)
            xml.WriteEndElement()
            xml.WriteStartElement("CashDrawer")
            xml.WriteString(chkCashDrawer.Checked)
            xml.WriteEndElement()
            xml.WriteStartElement("DoubleHeaderHeight")
            xml.WriteString(chkDoubleHeaderHeight.Checked)
            xml.WriteEndElement()
            xml.WriteEndElement()

            'Header
            xml.WriteStartElement("Header")
            ' Header labels are recognised only by TabIndex 0. Each element is named after the
            ' control's Name, so every such Name must be a valid XML element name.
            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    Dim lbl As Label = CType(ctl, Label)
                    If ctl.TabIndex = 0 Then
                        xml.WriteStartElement(lbl.Name)
                        Dim Caption As String = lbl.Text
                        ' Apart from these three labels, a caption is cut back to the text before
                        ' its first colon plus the colon. "Invoice No: 123" becomes "Invoice No:".
                        ' A caption that starts with a colon has an empty first part and is kept
                        ' whole.
                        If lbl.Name <> "CompanyAddress" And lbl.Name <> "TaxRegNo" And lbl.Name <> "TaxDeclaration" Then
                            If Caption.Contains(":") Then
                                Dim s() As String = Caption.Split(":")
                                If String.IsNullOrEmpty(s(0)) = False Then Caption = s(0) & ":"
                            End If
                        End If
                        ' All label values are passed as strings together with the open writer,
                        ' inside the element started above.
                        Set_Ctrl_Properties(Caption, lbl.Font.Name, lbl.Font.Size.ToString, lbl.Location.X.ToString, lbl.Location.Y.ToString, lbl.Width.ToString, lbl.Visible.ToString, lbl.Font.Bold.ToString, xml)
                        xml.WriteEndElement()
                    End If
                End If
                If TypeOf ctl Is PictureBox Then
                    ' Only these three picture boxes belong to the header. Any other picture box
                    ' on pl is skipped here.
                    If ctl.Name = "CompanyLogo" Or ctl.Name = "Box1" Or ctl.Name = "Box2" Then
                        xml.WriteStartElement(ctl.Name)
                        xml.WriteStartElement("X")
                        xml.WriteString(ctl.Location.X.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Y")
                        xml.WriteString(ctl.Location.Y.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Width")
                        xml.WriteString(ctl.Width.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Height")
                        xml.WriteString(ctl.Height.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Visible")
                        xml.WriteString(ctl.Visible.ToString)
                        xml.WriteEndElement()
                        xml.WriteEndElement()
                    End If
                End If
            Next
            xml.WriteEndElement()

            'Detail
            xml.WriteStartElement("Detail")
            ' Section records the grid-wide font, while Items below records each column.
            xml.WriteStartElement("Section")
            xml.WriteStartElement("Font")
            xml.WriteString(dgv.Font.Name)
            xml.WriteEndElement()
            xml.WriteStartElement("Size")
            xml.WriteString(dgv.Font.Size.ToString)
            xml.WriteEndElement()
            xml.WriteEndElement()

            xml.WriteStartElement("Items")
            Dim i As Integer
            ' i starts at VB's default of 0, so every column is written, in collection order
            ' rather than display order.
            While i < dgv.Columns.Count
                xml.WriteStartElement(dgv.Columns(i).Name)
                xml.WriteStartElement("Text")
                xml.WriteString(dgv.Columns(i).HeaderText)
                xml.WriteEndElement()
                xml.WriteStartElement("Width")
                xml.WriteString(dgv.Columns(i).Width.ToString)
                xml.WriteEndElement()
                xml.WriteStartElement("Visible")
                xml.WriteString(dgv.Columns(i).Visible.ToString)
                xml.WriteEndElement()
                xml.WriteStartElement("Alignment")
                ' Exactly one of these four lines writes a value. Any alignment other than
                ' MiddleLeft, MiddleCenter or MiddleRight, such as NotSet or TopLeft, falls to the
                ' chained check below, which writes the literal word "Alignment".
                If dgv.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then xml.WriteString("Left")
                If dgv.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then xml.WriteString("Center")
                If dgv.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then xml.WriteString("Right")
                If dgv.Columns(i).HeaderCell.Style.Alignment <> DataGridViewContentAlignment.MiddleLeft Then If dgv.Columns(i).HeaderCell.Style.Alignment <> DataGridViewContentAlignment.MiddleCenter Then If dgv.Columns(i).HeaderCell.Style.Alignment <> DataGridViewContentAlignment.MiddleRight Then xml.WriteString("Alignment")
                xml.WriteEndElement()
                xml.WriteStartElement("DisplayIndex")
                ' The integer DisplayIndex is converted implicitly to its decimal text.
                xml.WriteString(dgv.Columns(i).DisplayIndex)
                xml.WriteEndElement()
                xml.WriteEndElement()
                ' Only the increment matters here, since the Math.Max result is discarded.
                Math.Max(System.Threading.Interlocked.Increment(i), i - 1)
            End While
            xml.WriteEndElement()

            xml.WriteEndElement()

            'Summation
            xml.WriteStartElement("Summation")
            ' The Summation parent node is found by its key. If no node has that key, the lookup
            ' returns Nothing, and the exception goes to the Catch, leaving the file partly
            ' written.
            Dim nodes As TreeNodeCollection = tv.Nodes("Summation").Nodes
            For Each N As TreeNode In nodes
                xml.WriteStartElement(N.Name)
                xml.WriteStartElement("Visible")
                xml.WriteString(N.Checked.ToString)
                xml.WriteEndElement()
                xml.WriteEndElement()
            Next
            xml.WriteEndElement()

            'Footer
            xml.WriteStartElement("Footer")
            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    Dim lbl As Label = CType(ctl, Label)
                    ' Footer labels are recognised by TabIndex 4. They use their own exempt names
                    ' for the colon trimming.
                    If ctl.TabIndex = 4 Then
                        xml.WriteStartElement(lbl.Name)
                        Dim Caption As String = lbl.Text
                        If lbl.Name <> "AuthorisedSignatory" And lbl.Name <> "Declaration" Then
                            If Caption.Contains(":") Then
                                Dim s() As String = Caption.Split(":")
                                If String.IsNullOrEmpty(s(0)) = False Then Caption = s(0) & ":"
                            End If
                        End If
                        Set_Ctrl_Properties(Caption, lbl.Font.Name, lbl.Font.Size.ToString, lbl.Location.X.ToString, lbl.Location.Y.ToString, lbl.Width.ToString, lbl.Visible.ToString, lbl.Font.Bold.ToString, xml)
                        xml.WriteEndElement()
                    End If
                End If
                If TypeOf ctl Is PictureBox Then
                    ' Only these three picture boxes belong to the footer.
                    If ctl.Name = "QRCode" Or ctl.Name = "Box3" Or ctl.Name = "Box4" Then
                        xml.WriteStartElement(ctl.Name)
                        xml.WriteStartElement("X")
                        xml.WriteString(ctl.Location.X.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Y")
                        xml.WriteString(ctl.Location.Y.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Width")
                        xml.WriteString(ctl.Width.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Height")
                        xml.WriteString(ctl.Height.ToString)
                        xml.WriteEndElement()
                        xml.WriteStartElement("Visible")
                        xml.WriteString(ctl.Visible.ToString)
                        xml.WriteEndElement()
                        xml.WriteEndElement()
                    End If
                End If
            Next
            xml.WriteEndElement()

            xml.WriteEndElement()

            xml.WriteEndDocument()
            ' Closing flushes the file before the confirmation appears. The Finally block covers
            ' the failure path, where this Close is never reached.
            xml.Close()
            MessageBox.Show("The template has been Saved")
        Catch ex As Exception
            ' Errors are shown rather than rethrown, so callers cannot tell whether the save
            ' succeeded.
            MessageBox.Show(ex.Message)
        Finally
            If xml IsNot Nothing Then xml.Close()
        End Try
    End Sub

#End Region

#Region "Setting Properties"

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try
            ' Convert.ToInt32 throws on empty or non-numeric text, and the Catch then shows the
            ' message. Text, Location and Font are assigned before Width is converted, so a bad
            ' width leaves Ctrl partly updated.
            Dim Location As System.Drawing.Point = New System.Drawing.Point(Convert.ToInt32(txtX.Text), Convert.ToInt32(txtY.Text))
            ' The bold font replaces the regular one only when the box is checked. No other styles
            ' are kept.
            Dim Stl As Font = New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Regular)
            If chkBold.Checked = True Then
                Stl = New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Bold)
            End If
            Ctrl.Text = txtCaption.Text
            Ctrl.Location = Location
            Ctrl.Font = Stl
            Ctrl.Width = Convert.ToInt32(txtWidth.Text)
            pl.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region "Node Selection"

    ''' <summary>
    ''' Clicking the node that is already selected raises no AfterSelect, so this handler makes such
    ''' clicks reselect it. Keyboard moves reach NodeSelect through AfterSelect.
    ''' </summary>
    Private Sub tv_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
        NodeSelect(e.Node)
    End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        NodeSelect(e.Node)
    End Sub

    Public Sub NodeSelect(ByVal TN As TreeNode)
        ' All editor group boxes are hidden first. Only the handler called for the chosen control
        ' shows one again, so an unchecked or unmatched node leaves all of them hidden.
        gbControl.Visible = False
        gbLogo.Visible = False
        gbDetail.Visible = False
        gbBox.Visible = False

        ' Only child nodes of the top-level sections are acted on. Clicks on the section nodes
        ' themselves do nothing.
        If TN.Level = 1 Then
            If TN.Parent.Name = "Header" Or TN.Parent.Name = "Footer" Then
                ' Every control loses its handlers and border first. RemoveHandler does nothing
                ' when the handler is absent, so afterwards at most the selected control carries
                ' one copy of each.
                For Each ctl As Control In pl.Controls
                    RemoveHandler ctl.MouseDown, AddressOf startDrag
                    RemoveHandler ctl.MouseMove, AddressOf whileDragging
                    RemoveHandler ctl.MouseUp, AddressOf endDrag
                    RemoveHandler ctl.Click, AddressOf Ctrl_Click
                    If TypeOf ctl Is Label Then
                        Dim lbl As Label = CType(ctl, Label)
                        lbl.BorderStyle = BorderStyle.None
                    End If
                    If TypeOf ctl Is PictureBox Then
                        If ctl.Name = "CompanyLogo" Then
                            RemoveHandler ctl.Click, AddressOf CompanyLogo_Click
                        Else
                            ' This also detaches Box_Click from boxes where the Handles clause
                            ' attached it. After the first selection, only the selected box
                            ' responds to clicks.
                            RemoveHandler ctl.Click, AddressOf Box_Click
                        End If
                    End If
                    ' This stands in as the event argument when the click handlers below are
                    ' called directly.
                    Dim e As New EventArgs

                    ' The tree node's Name must match the control's Name exactly for any control
                    ' to become active.
                    If ctl.Name = TN.Name Then
                        If TN.Checked Then
                            AddHandler ctl.MouseDown, AddressOf startDrag
                            AddHandler ctl.MouseMove, AddressOf whileDragging
                            AddHandler ctl.MouseUp, AddressOf endDrag
                            AddHandler ctl.Click, AddressOf Ctrl_Click
                            If TypeOf ctl Is Label Then
                                Dim lbl As Label = CType(ctl, Label)
                                lbl.BorderStyle = BorderStyle.FixedSingle
                                ' BringToFront keeps the bordered label above overlapping controls
                                ' so it receives the mouse events for dragging.
                                lbl.BringToFront()
                                Ctrl_Click(lbl, e)
                            End If
                            If TypeOf ctl Is PictureBox Then
                                If ctl.Name = "CompanyLogo" Then
                                    AddHandler ctl.Click, AddressOf CompanyLogo_Click
                                    CompanyLogo_Click(ctl, e)
                                Else
                                    AddHandler ctl.Click, AddressOf Box_Click
                                    Box_Click(ctl, e)
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            ' The column is looked up by the node's Name, and its index is passed on. An unchecked
            ' Detail node selects nothing.
            If TN.Parent.Name = "Detail" Then
                If TN.Checked = True Then Column_Click(dgv.Columns(TN.Name).Index)
            End If
        End If

    End Sub

#End Region

#Region "PictureBox"

    ''' <summary>
    ''' This edits whichever picture box Box_Click last stored in pbBox. Location is applied before
    ''' Width and Height are converted, so invalid size text leaves the box moved but not resized.
    ''' </summary>
    Private Sub btnUpdate3_Click(sender As Object, e As EventArgs) Handles btnUpdate3.Click
        Try
            Dim Location As System.Drawing.Point = New System.Drawing.Point(Convert.ToInt32(txtX3.Text), Convert.ToInt32(txtY3.Text))
            pbBox.Location = Location
            pbBox.Width = Convert.ToInt32(txtWidth3.Text)
            pbBox.Height = Convert.ToInt32(txtHeight3.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnPageUpdate_Click(sender As Object, e As EventArgs) Handles btnPageUpdate.Click
        Ctrl_Settings()
    End Sub

    Private Sub Box_Click(sender As Object, e As EventArgs) Handles QRCode.Click, Box3.Click, Box4.Click, Box2.Click, Box1.Click
        Try
            ' Storing the sender makes it the target for btnUpdate3_Click. The text boxes are then
            ' filled from its current geometry.
            pbBox = CType(sender, PictureBox)
            txtX3.Text = pbBox.Location.X.ToString
            txtY3.Text = pbBox.Location.Y.ToString
            txtWidth3.Text = pbBox.Width.ToString
            txtHeight3.Text = pbBox.Height.ToString

            gbLogo.Visible = False
            gbControl.Visible = False
            gbDetail.Visible = False
            gbBox.Visible = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

End Class
