' Shows a print preview of the current layout, applies edits from the property boxes to the
' selected control `Ctrl`, and restores a saved layout from an XML template. PrintPreview gets its
' document from PreparePrintDocument and, where the dialog has a ToolStrip, replaces the stock
' print button with one wired to PrintToolStripButton_Click. LoadTemplate reads the Settings,
' Header, Detail/Items and Footer sections in that order. It writes their values into the form's
' input fields, into labels and picture boxes on `pl`, and into the columns of `dgv`. The template
' path is built from `Path`, `frm.VchType` and `PrintScheme`, so those must hold their final
' values before LoadTemplate runs.
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Windows.Forms

Partial Public Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes straight to PrintPreview, so the button and any other caller share one preview path.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintPreview()
    End Sub

    ''' <summary>
    ''' Builds a fresh preview dialog for each call and disposes it afterwards; any exception raised
    ''' while building or showing it is reported in a message box and not rethrown.
    ''' </summary>
    Public Sub PrintPreview()
        Try
            Dim ThisPreview As New PrintPreviewDialog
            ' A Zoom of 1 shows the page at 100 percent, and the 1000 by 700 dialog size leaves
            ' room for that.
            ThisPreview.PrintPreviewControl.Zoom = 1
            ThisPreview.Width = 1000
            ThisPreview.Height = 700
            ' Mono's preview dialog has no ToolStrip (its print button prints the document as is).
            If TypeOf ThisPreview.Controls(1) Is ToolStrip Then
                ' Relies on Controls(1) being the dialog's toolbar with the stock print button at
                ' item 0. Reusing image 0 of the toolbar's ImageList makes the new button look
                ' like the one it replaces.
                Dim PrintButton As ToolStripButton = New ToolStripButton()
                PrintButton.Image = CType(ThisPreview.Controls(1), ToolStrip).ImageList.Images(0)
                PrintButton.ToolTipText = "Print"
                PrintButton.DisplayStyle = ToolStripItemDisplayStyle.Image
                ' Add an event handler when the print button is clicked.
                AddHandler PrintButton.Click, AddressOf PrintToolStripButton_Click
                ' remove the old print button and add the new one to the print preview dialog.
                CType(ThisPreview.Controls(1), ToolStrip).Items.RemoveAt(0)
                ' Inserting at index 0 puts the new button in the place of the removed one, so the
                ' toolbar layout is unchanged.
                CType(ThisPreview.Controls(1), ToolStrip).Items.Insert(0, PrintButton)
            End If

            ' The document is built only after the toolbar is set up, and it is assigned before
            ' ShowDialog so the preview renders it.
            Dim pd As Printing.PrintDocument = PreparePrintDocument()
            ThisPreview.Document = pd
            ThisPreview.ShowDialog()
            ' ShowDialog is modal, so disposal happens only after the user closes the preview.
            pd.Dispose()
            ThisPreview.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Routes a print click from the preview to this form's Print method.
    ''' </summary>
    Private Sub PrintPreview_PrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Print()
    End Sub

    ''' <summary>
    ''' Copies the property boxes onto `Ctrl` and repaints the panel. For example, txtX "120" and
    ''' txtY "40" move the control to (120, 40). Non-numeric text throws FormatException, which is
    ''' caught and shown as a message.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try
            Dim P As New Point(Convert.ToInt32(txtX.Text), Convert.ToInt32(txtY.Text))
            ' Only Regular or Bold is produced: the bold check box decides the style, and any
            ' other style the control had is replaced.
            Dim F As New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Regular)
            If chkBold.Checked Then
                F = New Font(cboFont.Text, Convert.ToSingle(txtSize.Text), FontStyle.Bold)
            End If
            ' Text, Location and Font are assigned before the width is converted. If txtWidth
            ' holds bad text, those three changes stay applied while the width keeps its old
            ' value.
            Ctrl.Text = txtCaption.Text
            Ctrl.Location = P
            Ctrl.Font = F
            Ctrl.Width = Convert.ToInt32(txtWidth.Text)
            ' Refresh repaints `pl` so the moved or resized control shows at once.
            pl.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the saved layout for the current voucher type and scheme. For example, Path "C:\T",
    ''' VchType "Sales" and PrintScheme "1" give "C:\T\Sales_1.xml". If the file does not exist,
    ''' nothing changes and the form keeps its current values.
    ''' </summary>
    Private Sub LoadTemplate()
        Dim file As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        If IO.File.Exists(file) Then
            Dim xml As New XmlDocument
            ' Malformed XML makes Load throw, and nothing in this method catches it.
            xml.Load(file)

            '********************XML settings reading
            Dim xnodes As XmlNodeList = xml.DocumentElement.SelectNodes("/WindowsPrint/Settings")
            ' Each child of every Settings element is matched by its element name. Unknown names
            ' are ignored, and a repeated name overwrites the earlier value.
            For Each xn As XmlNode In xnodes
                Dim xns As XmlNodeList = xn.ChildNodes
                For Each xSettings As XmlNode In xns
                    If xSettings.Name = "MarginT" Then
                        txtMarginT.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "MarginL" Then
                        txtMarginL.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "MarginW" Then
                        txtMarginWidth.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "MarginH" Then
                        txtMarginHeight.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "NoofItems" Then
                        UD.Value = Convert.ToDecimal(xSettings.InnerText)
                    End If
                    If xSettings.Name = "HeaderHeight" Then
                        txtHeaderHeight.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "FooterHeight" Then
                        txtFooterHeight.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "Fix" Then
                        ' Convert.ToBoolean accepts only "True" or "False" (case-insensitive). Any
                        ' other text throws FormatException, which is uncaught here and stops the
                        ' rest of the load.
                        rdoFix.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "Var" Then
                        rdoVar.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "ItemChar" Then
                        txtItemChar.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "SerialNoASLine2" Then
                        chkSerialNoASLine2.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "DescriptionASLine2" Then
                        chkDescriptionAsLine2.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "ShowGridLine" Then
                        chkShowGridLine.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "Wrap" Then
                        chkWrap.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "Border" Then
                        chkBorder.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "HeaderDoubleHeight" Then
                        chkHeaderDoubleHeight.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "Preprint" Then
                        chkPreprint.Checked = Convert.ToBoolean(xSettings.InnerText)
                    End If
                    If xSettings.Name = "ItemFont" Then
                        cboItemFont.Text = xSettings.InnerText
                    End If
                    If xSettings.Name = "ItemSize" Then
                        txtItemSize.Text = xSettings.InnerText
                    End If
                Next

            Next

            '************************Here we take xml reading only for label controls in tabpage Header
            Dim xheaders As XmlNodeList = xml.DocumentElement.SelectNodes("/WindowsPrint/Header")
            ' The Header pass picks labels by TabIndex 0, which marks a label as belonging to the
            ' header section. The Footer pass below uses TabIndex 4 in the same way.
            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    Dim l As Label = ctl
                    If l.TabIndex = 0 Then
                        For Each xh As XmlNode In xheaders
                            Try
                                ' When no child element is named after the label, SelectSingleNode
                                ' returns Nothing and `.ChildNodes` throws NullReferenceException.
                                ' The empty Catch swallows it, so labels missing from the template
                                ' keep their current layout.
                                Dim XLabels As XmlNodeList = xh.SelectSingleNode(l.Name).ChildNodes
                                ' X and Y start from the label's current position, so a node that
                                ' gives only X moves the label horizontally only.
                                Dim X As Integer = l.Location.X
                                Dim Y As Integer = l.Location.Y
                                Dim Font As String = ""
                                ' The font is always rebuilt from these values. A node without a
                                ' positive Size makes the Font constructor throw
                                ' ArgumentException, which this Catch, limited to
                                ' NullReferenceException, does not handle.
                                Dim Size As Single = 0
                                Dim bl As Boolean = False
                                For Each xl As XmlNode In XLabels
                                    If xl.Name = "Text" Then
                                        l.Text = xl.InnerText
                                    End If
                                    If xl.Name = "X" Then
                                        X = Convert.ToInt32(xl.InnerText)
                                    End If
                                    If xl.Name = "Y" Then
                                        Y = Convert.ToInt32(xl.InnerText)
                                    End If
                                    If xl.Name = "Width" Then
                                        l.Width = Convert.ToInt32(xl.InnerText)
                                    End If
                                    If xl.Name = "Font" Then
                                        Font = xl.InnerText
                                    End If
                                    If xl.Name = "Size" Then
                                        Size = Convert.ToSingle(xl.InnerText)
                                    End If
                                    If xl.Name = "Visible" Then
                                        l.Visible = Convert.ToBoolean(xl.InnerText)
                                    End If
                                    If xl.Name = "Bold" Then
                                        bl = Convert.ToBoolean(xl.InnerText)
                                    End If
                                Next
                                ' Location is set once, after all child nodes are read, so X and Y
                                ' apply together whatever their order in the file.
                                Dim P As New Point(X, Y)
                                l.Location = P
                                Dim F As New Font(Font, Size, FontStyle.Regular)
                                If bl Then
                                    F = New Font(Font, Size, FontStyle.Bold)
                                End If
                                l.Font = F
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
                If TypeOf ctl Is PictureBox Then
                    ' Only these named picture boxes take their position, size and visibility from
                    ' the Header section; all other picture boxes are left as they are.
                    If ctl.Name = "CompanyLogo" Or ctl.Name = "Box1" Or ctl.Name = "Box2" Or ctl.Name = "Box3" Or ctl.Name = "Box4" Or ctl.Name = "Box8" Or
                        ctl.Name = "Box9" Or ctl.Name = "Box10" Or ctl.Name = "Box11" Or ctl.Name = "Box12" Or ctl.Name = "Box13" Then

                        For Each xh As XmlNode In xheaders
                            Try
                                ' A box with no matching element fails in the same way as a label
                                ' and keeps its current geometry.
                                Dim BoxNode As XmlNodeList = xh.SelectSingleNode(ctl.Name).ChildNodes
                                Dim X As Integer = ctl.Location.X
                                Dim Y As Integer = ctl.Location.Y
                                For Each c As XmlNode In BoxNode
                                    If c.Name = "X" Then
                                        X = Convert.ToInt32(c.InnerText)
                                    End If
                                    If c.Name = "Y" Then
                                        Y = Convert.ToInt32(c.InnerText)
                                    End If
                                    If c.Name = "Width" Then
                                        ctl.Width = Convert.ToInt32(c.InnerText)
                                    End If
                                    If c.Name = "Height" Then
                                        ctl.Height = Convert.ToInt32(c.InnerText)
                                    End If
                                    If c.Name = "Visible" Then
                                        ctl.Visible = Convert.ToBoolean(c.InnerText)
                                    End If
                                Next
                                Dim P As New Point(X, Y)
                                ctl.Location = P
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
            Next

            ' Each grid column is matched by its Name to a child element of Detail/Items. Columns
            ' with no element fall into the NullReferenceException catch and stay unchanged.
            Dim qnodes As XmlNodeList = xml.DocumentElement.SelectNodes("/WindowsPrint/Detail/Items")
            For Each qn As XmlNode In qnodes
                ' Columns are visited by collection index, not display order, so the DisplayIndex
                ' changes made below do not change which column comes next.
                For Items As Integer = 0 To dgv.Columns.Count - 1
                    Try
                        Dim qns As XmlNodeList = qn.SelectSingleNode(dgv.Columns(Items).Name).ChildNodes
                        For Each cSettings As XmlNode In qns
                            If cSettings.Name = "Text" Then
                                dgv.Columns(Items).HeaderText = cSettings.InnerText
                            End If
                            If cSettings.Name = "Width" Then
                                dgv.Columns(Items).Width = Convert.ToInt32(cSettings.InnerText)
                            End If
                            If cSettings.Name = "Visible" Then
                                dgv.Columns(Items).Visible = Convert.ToBoolean(cSettings.InnerText)
                            End If
                            ' Only the exact values "Left", "Center" and "Right" are recognized,
                            ' and only the header cell's style changes. Any other value leaves the
                            ' alignment as it was.
                            If cSettings.Name = "Alignment" Then
                                If cSettings.InnerText = "Left" Then
                                    dgv.Columns(Items).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                End If
                                If cSettings.InnerText = "Center" Then
                                    dgv.Columns(Items).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End If
                                If cSettings.InnerText = "Right" Then
                                    dgv.Columns(Items).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                End If
                            End If
                            If cSettings.Name = "DisplayIndex" Then
                                ' Setting DisplayIndex shifts other columns to make room, so the
                                ' final order depends on the order in which columns are processed.
                                ' A value outside the column range throws, and this Catch does not
                                ' handle it.
                                dgv.Columns(Items).DisplayIndex = Convert.ToInt32(cSettings.InnerText)
                            End If

                        Next
                    Catch ex As NullReferenceException
                    End Try


                Next
            Next

            '********************Here we take XMl reading only for label controls in tabpage Footer
            Dim xfooters As XmlNodeList = xml.DocumentElement.SelectNodes("/WindowsPrint/Footer")
            ' This pass repeats the Header logic for footer labels (TabIndex 4) and footer picture
            ' boxes, reading from the Footer section.
            For Each ctl As Control In pl.Controls
                If TypeOf ctl Is Label Then
                    Dim l As Label = ctl
                    If l.TabIndex = 4 Then
                        For Each xf As XmlNode In xfooters
                            Try
                                ' A footer label without a matching element is skipped through the
                                ' swallowed NullReferenceException, just as in the Header pass.
                                Dim XLabelsF As XmlNodeList = xf.SelectSingleNode(l.Name).ChildNodes
                                Dim X As Integer = l.Location.X
                                Dim Y As Integer = l.Location.Y
                                Dim Font As String = ""
                                Dim Size As Single = 0
                                Dim bl As Boolean = False
                                For Each xlf As XmlNode In XLabelsF
                                    If xlf.Name = "Text" Then
                                        l.Text = xlf.InnerText
                                    End If
                                    If xlf.Name = "X" Then
                                        X = Convert.ToInt32(xlf.InnerText)
                                    End If
                                    If xlf.Name = "Y" Then
                                        Y = Convert.ToInt32(xlf.InnerText)
                                    End If
                                    If xlf.Name = "Width" Then
                                        l.Width = Convert.ToInt32(xlf.InnerText)
                                    End If
                                    If xlf.Name = "Font" Then
                                        Font = xlf.InnerText
                                    End If
                                    If xlf.Name = "Size" Then
                                        Size = Convert.ToSingle(xlf.InnerText)
                                    End If
                                    If xlf.Name = "Visible" Then
                                        l.Visible = Convert.ToBoolean(xlf.InnerText)
                                    End If
                                    If xlf.Name = "Bold" Then
                                        bl = Convert.ToBoolean(xlf.InnerText)
                                    End If
                                Next
                                Dim P As New Point(X, Y)
                                l.Location = P
                                ' The same Size rule as the header applies here: a missing or zero
                                ' Size makes the Font constructor throw.
                                Dim F As New Font(Font, Size, FontStyle.Regular)
                                If bl Then
                                    F = New Font(Font, Size, FontStyle.Bold)
                                End If
                                l.Font = F
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
                If TypeOf ctl Is PictureBox Then
                    ' Only these named footer picture boxes are read from the template.
                    If ctl.Name = "FooterLogo" Or ctl.Name = "QRPay" Or ctl.Name = "QRCode" Or ctl.Name = "Box5" Or ctl.Name = "Box6" Or ctl.Name = "Box7" Or
                        ctl.Name = "Box14" Or ctl.Name = "Box15" Then
                        For Each xf As XmlNode In xfooters
                            Try
                                Dim BoxNodeF As XmlNodeList = xf.SelectSingleNode(ctl.Name).ChildNodes
                                Dim X As Integer = ctl.Location.X
                                Dim Y As Integer = ctl.Location.Y
                                For Each xb As XmlNode In BoxNodeF
                                    ' Only QRPay takes the Link element, storing its text in Tag;
                                    ' the other boxes ignore Link even if it is present.
                                    If ctl.Name = "QRPay" Then
                                        If xb.Name = "Link" Then
                                            ctl.Tag = xb.InnerText
                                        End If
                                    End If
                                    If xb.Name = "X" Then
                                        X = Convert.ToInt32(xb.InnerText)
                                    End If
                                    If xb.Name = "Y" Then
                                        Y = Convert.ToInt32(xb.InnerText)
                                    End If
                                    If xb.Name = "Width" Then
                                        ctl.Width = Convert.ToInt32(xb.InnerText)
                                    End If
                                    If xb.Name = "Height" Then
                                        ctl.Height = Convert.ToInt32(xb.InnerText)
                                    End If
                                    If xb.Name = "Visible" Then
                                        ctl.Visible = Convert.ToBoolean(xb.InnerText)
                                    End If
                                Next
                                ' The box is moved only after all of its child nodes have been
                                ' read, so X and Y are applied together.
                                Dim P As New Point(X, Y)
                                ctl.Location = P
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
            Next
        End If

    End Sub
End Class
