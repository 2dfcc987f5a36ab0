' Provides the event handlers of a print-layout designer, where labels, picture boxes, a QR image
' and a grid column set on panel pl are picked, moved, resized, shown or hidden, and the result is
' printed or stored. Picking an element through the tree view, a click or a grid header loads its
' values into exactly one of five editor group boxes. The Update buttons write those values back
' to the element that was last picked and recorded in pbBox or Index. In the tree, a level-one
' node's Name matches a control or column name, and its parent node (Header, Detail, Summation or
' Footer) chooses the branch. LoadWindow must run before the save path, because saving reads
' frm.VchType and PrintScheme to build the layout file name.
Imports QRCoder
Imports System.Drawing.Printing
Imports BarcodeLib
Imports FlexCell

Partial Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each member is a separate bit value, so the three can never be equal to one another.
    ''' </summary>
    Private Enum Align
        Left = 16
        Center = 32
        Right = 64
    End Enum

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Print()
    End Sub
    ''' <summary>
    ''' Builds the document through PreparePrintDocument, prints it and disposes it. Any failure is
    ''' reported in a message box and is not passed to the caller.
    ''' </summary>
    Public Sub Print()
        Try
            Dim PD As New System.Drawing.Printing.PrintDocument
            PD = PreparePrintDocument()
            PD.Print()
            PD.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the calling form, scheme and printer first, because LoadTemplate and TreeLoad run
    ''' next and the save path reads these fields later. The scheme defaults to "STANDARD" and the
    ''' printer to an empty string.
    ''' </summary>
    Public Sub LoadWindow(ByVal _frm As Object, Optional ByVal _PrintScheme As String = "STANDARD", Optional ByVal _Printer As String = "")
        frm = _frm
        PrintScheme = _PrintScheme
        Printer = _Printer

        LoadTemplate()
        TreeLoad()
        Try
            ' The shared logo under Resources is loaded first. A logo in the company's own folder
            ' then replaces it, so the company-specific image wins when both exist.
            Dim strLogoPath As String = Application.StartupPath & "//Resources//Logo.jpg"
            If System.IO.File.Exists(strLogoPath) Then
                CompanyLogo.BackgroundImage = Image.FromFile(strLogoPath)
            End If
            strLogoPath = Application.StartupPath & "//Resources//" & GCompanyCode & "//Logo.jpg"
            If System.IO.File.Exists(strLogoPath) Then
                ' Image.FromFile keeps its file open until the image is disposed, so the replaced
                ' default image is disposed here and does not hold that file.
                Dim oldLogo As Image = CompanyLogo.BackgroundImage
                CompanyLogo.BackgroundImage = Image.FromFile(strLogoPath)
                If oldLogo IsNot Nothing Then oldLogo.Dispose()
            End If

            ' The footer logo follows the same default-then-company order as the header logo. Any
            ' error here is swallowed, so a missing or unreadable image leaves the designer usable
            ' and the logo empty.
            strLogoPath = Application.StartupPath & "//Resources//FLogo.jpg"
            If System.IO.File.Exists(strLogoPath) Then
                FooterLogo.BackgroundImage = Image.FromFile(strLogoPath)
            End If
            strLogoPath = Application.StartupPath & "//Resources//" & GCompanyCode & "//FLogo.jpg"
            If System.IO.File.Exists(strLogoPath) Then
                Dim oldFooterLogo As Image = FooterLogo.BackgroundImage
                FooterLogo.BackgroundImage = Image.FromFile(strLogoPath)
                If oldFooterLogo IsNot Nothing Then oldFooterLogo.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' Save runs before the layout file is read, so the bytes stored below come from the file
        ' as it stands after Save.
        Save(sender, e)
        ' For example, voucher type "SI" with scheme "STANDARD" gives Path\SI_STANDARD.xml.
        Dim ssLayoutFileName As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"

        Dim VchType As String = PrintScheme
        If PrintScheme = "STANDARD" Then VchType = "STANDARD"

        Dim mTextStreamReader As New System.IO.StreamReader(ssLayoutFileName)
        Dim fTemplate As String

        fTemplate = mTextStreamReader.ReadToEnd
        mTextStreamReader.Close()
        ' The layout text is compressed as UTF-8 bytes and stored under the voucher type and
        ' scheme name.
        Dim bytes As Byte() = CompressString(fTemplate, System.Text.Encoding.UTF8)
        Dim VType As String = frm.VchType
        SavePrintScheme(VType, VchType, bytes)
    End Sub

    ''' <summary>
    ''' Database errors are shown in a message box and not rethrown, so the caller goes on as if the
    ''' save had worked.
    ''' </summary>
    Public Sub SavePrintScheme(ByVal VchType As String, ByVal Scheme As String, ByVal Template As Byte())
        Try
            Dim db As New clsdbConnect("")
            db.SP_PrintScheme(VchType, Scheme, Template)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Private Sub frmLaserPrint_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form vertically on frmMain and then lifts it a further 43 pixels. For
        ' example, a main height of 800 and a form height of 600 give 400 - 300 - 43 = 57.
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 43
    End Sub

    Private Sub frmLaserPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 calls only Save and skips the database write done by the toolbar Save button.
        If e.KeyCode = Keys.F2 Then
            Save(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the four box text fields back to pbBox, which is the picture last picked by
    ''' Box_Click. Non-integer text raises an exception that is shown in a message box; the location
    ''' may already have changed by the time a bad width or height fails.
    ''' </summary>
    Private Sub btnUpdate3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate3.Click
        Dim C As New Point
        Try
            C = New Point(Convert.ToInt32(txtX3.Text), Convert.ToInt32(txtY3.Text))
            pbBox.Location = C
            pbBox.Width = Convert.ToInt32(txtWidth3.Text)
            pbBox.Height = Convert.ToInt32(txtHeight3.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all fifteen boxes and the QRCode image. It records the sender in pbBox so
    ''' that btnUpdate3_Click knows which one to change.
    ''' </summary>
    Private Sub Box_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Box1.Click, Box2.Click, Box4.Click, Box3.Click, Box5.Click, Box7.Click, Box6.Click, Box15.Click, _
    Box9.Click, Box10.Click, Box11.Click, Box13.Click, Box12.Click, Box8.Click, Box14.Click, QRCode.Click
        Try
            pbBox = CType(sender, PictureBox)
            txtX3.Text = pbBox.Location.X.ToString
            txtY3.Text = pbBox.Location.Y.ToString
            txtWidth3.Text = pbBox.Width.ToString
            txtHeight3.Text = pbBox.Height.ToString
            ' Like every picker in this form, it shows only its own group box and hides the other
            ' four.
            gbLogo.Visible = False
            gbControl.Visible = False
            gbDetail.Visible = False
            gbBox.Visible = True
            gbQRCode.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CompanyLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyLogo.Click, FooterLogo.Click
        Try
            ' The header and footer logos share this handler, and pbLogo records which of the two
            ' the logo fields refer to.
            pbLogo = CType(sender, PictureBox)
            txtLX.Text = pbLogo.Location.X.ToString
            txtLY.Text = pbLogo.Location.Y.ToString
            txtLWidth.Text = pbLogo.Width.ToString
            txtLHeight.Text = pbLogo.Height.ToString
            gbLogo.Visible = True
            gbControl.Visible = False
            gbDetail.Visible = False
            gbBox.Visible = False
            gbQRCode.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub QRPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QRPay.Click
        Dim pbQR As Control
        pbQR = CType(sender, Control)
        txtQRX.Text = pbQR.Location.X.ToString
        txtQRY.Text = pbQR.Location.Y.ToString
        txtQRWidth.Text = pbQR.Width.ToString
        txtQRHeight.Text = pbQR.Height.ToString
        ' The QR picture's Tag holds its link text. btnUpdateQR_Click writes it back from txtLink.
        txtLink.Text = pbQR.Tag
        gbLogo.Visible = False
        gbControl.Visible = False
        gbDetail.Visible = False
        gbBox.Visible = False
        gbQRCode.Visible = True
    End Sub

    ''' <summary>
    ''' Only a Label fills the text editor. Any other control is still stored in Ctrl, but the
    ''' editor fields keep their old values.
    ''' </summary>
    Private Sub Ctrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim C As Control = CType(sender, Control)
        If TypeOf C Is Label Then
            Dim LL As Label = CType(sender, Label)
            txtCaption.Text = LL.Text
            cboFont.Text = LL.Font.FontFamily.Name
            txtSize.Text = LL.Font.Size.ToString
            chkBold.Checked = LL.Font.Bold
            txtX.Text = LL.Location.X.ToString
            txtY.Text = LL.Location.Y.ToString
            txtWidth.Text = LL.Width.ToString
            gbLogo.Visible = False
            gbControl.Visible = True
            gbDetail.Visible = False
            gbBox.Visible = False
            gbQRCode.Visible = False
        End If
        Ctrl = C

    End Sub

    ''' <summary>
    ''' A click on the grid body shows the grid's own font in the control editor, not the font of a
    ''' single column.
    ''' </summary>
    Private Sub dgv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgv.Click
        Try
            gbControl.Visible = True
            gbDetail.Visible = False
            gbLogo.Visible = False
            gbBox.Visible = False
            gbQRCode.Visible = False
            cboFont.Text = dgv.Font.Name
            txtSize.Text = dgv.Font.Size.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    Private Sub dgv_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv.ColumnHeaderMouseClick
        Column_Click(e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' Index keeps the chosen column for later edits. Only the three middle alignments map to a
    ''' name; for example, MiddleRight gives "Right", while TopLeft gives the placeholder
    ''' "Alignment".
    ''' </summary>
    Sub Column_Click(ByVal i As Integer)
        gbLogo.Visible = False
        gbDetail.Visible = True
        gbControl.Visible = False
        gbBox.Visible = False
        gbQRCode.Visible = False
        txtCaption1.Text = dgv.Columns(i).HeaderText
        txtWidth1.Text = dgv.Columns(i).Width.ToString
        Index = i
        If dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft Then
            cboAlignment.Text = "Left"
        ElseIf dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter Then
            cboAlignment.Text = "Center"
        ElseIf dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight Then
            cboAlignment.Text = "Right"
        Else
            cboAlignment.Text = "Alignment"
        End If
    End Sub

    Private Sub tv_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterCheck
        ' Only level-one nodes stand for layout items. Their parent's name picks the section, and
        ' the node name must equal the control or column name.
        If e.Node.Level = 1 Then
            If e.Node.Parent.Name = "Header" Then
                ' The loop variable hides the Ctrl field, so the field is not touched here.
                ' TabIndex serves as a section marker: 0 for the header, 3 for the summation and 4
                ' for the footer.
                For Each Ctrl As Control In pl.Controls
                    ' A PictureBox matches whatever its TabIndex is, so a logo or box can be
                    ' toggled from both the Header and the Footer branches.
                    If Ctrl.TabIndex = 0 OrElse TypeOf Ctrl Is PictureBox Then
                        If TypeOf Ctrl Is Label OrElse TypeOf Ctrl Is PictureBox Then
                            If Ctrl.Name = e.Node.Name Then
                                Ctrl.Visible = e.Node.Checked

                                ' Setting SelectedNode raises AfterSelect, which also calls
                                ' NodeSelect. The second call is harmless because NodeSelect
                                ' removes handlers before adding any.
                                tv.SelectedNode = e.Node
                                NodeSelect(e.Node)
                            End If
                        End If
                    End If
                Next

            End If
            If e.Node.Parent.Name = "Detail" Then
                ' A Detail node toggles the grid column with the same name. An unknown name makes
                ' the Columns lookup fail.
                dgv.Columns(e.Node.Name).Visible = e.Node.Checked
            End If
            ' Summation labels are only shown or hidden; they are not selected for editing.
            If e.Node.Parent.Name = "Summation" Then
                For Each Ctrl As Control In pl.Controls
                    If Ctrl.TabIndex = 3 Then
                        If TypeOf Ctrl Is Label Then
                            If Ctrl.Name = e.Node.Name Then
                                Ctrl.Visible = e.Node.Checked
                            End If
                        End If
                    End If
                Next
            End If
            If e.Node.Parent.Name = "Footer" Then
                For Each Ctrl As Control In pl.Controls
                    If Ctrl.TabIndex = 4 OrElse TypeOf Ctrl Is PictureBox Then
                        If TypeOf Ctrl Is Label OrElse TypeOf Ctrl Is PictureBox Then
                            If Ctrl.Name = e.Node.Name Then
                                Ctrl.Visible = e.Node.Checked
                                tv.SelectedNode = e.Node
                                NodeSelect(e.Node)
                            End If
                        End If
                    End If
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' AfterSelect does not fire when the node clicked is already selected, so this handler still
    ''' reopens its editor in that case.
    ''' </summary>
    Private Sub tv_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
        NodeSelect(e.Node)
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        NodeSelect(e.Node)
    End Sub


    ''' <summary>
    ''' Applies the QR fields to QRPay. If any field is not an integer, the message box appears and
    ''' the fields after it keep their old values.
    ''' </summary>
    Private Sub btnUpdateQR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateQR.Click
        Dim C As New Point
        Try
            C = New Point(Convert.ToInt32(txtQRX.Text), Convert.ToInt32(txtQRY.Text))
            QRPay.Location = C
            QRPay.Width = Convert.ToInt32(txtQRWidth.Text)
            QRPay.Height = Convert.ToInt32(txtQRHeight.Text)
            QRPay.Tag = txtLink.Text
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Sub NodeSelect(ByVal TN As TreeNode)
        ' Every editor group box is hidden first. An unchecked or unmatched node therefore leaves
        ' none of them showing.
        gbControl.Visible = False
        gbBox.Visible = False
        gbLogo.Visible = False
        gbDetail.Visible = False
        gbQRCode.Visible = False
        If TN.Level = 1 Then
            If TN.Parent.Name = "Header" Or TN.Parent.Name = "Footer" Then

                ' Drag and click handlers are first removed from every label and picture box, and
                ' label borders are cleared. This way only the chosen control can be dragged, and
                ' handlers never stack up across repeated selections.
                For Each Ctrl As Control In pl.Controls
                    If TypeOf Ctrl Is Label OrElse TypeOf Ctrl Is PictureBox Then
                        RemoveHandler Ctrl.MouseDown, AddressOf startDrag
                        RemoveHandler Ctrl.MouseMove, AddressOf whileDragging
                        RemoveHandler Ctrl.MouseUp, AddressOf endDrag
                        If TypeOf Ctrl Is Label Then
                            RemoveHandler Ctrl.Click, AddressOf Ctrl_Click
                            Dim LL As Label = CType(Ctrl, Label)
                            LL.BorderStyle = BorderStyle.None
                        End If
                        If TypeOf Ctrl Is PictureBox Then
                            If Ctrl.Name = "CompanyLogo" Or Ctrl.Name = "FooterLogo" Then
                                RemoveHandler Ctrl.Click, AddressOf CompanyLogo_Click
                            ElseIf Ctrl.Name = "QRPay" Then
                                RemoveHandler Ctrl.Click, AddressOf QRPay_Click
                            Else
                                RemoveHandler Ctrl.Click, AddressOf Box_Click
                            End If
                        End If
                        Dim arg As New System.EventArgs()
                        ' Only a checked control whose name matches the node gets the handlers
                        ' back. It is then marked with a border, brought to the front and passed
                        ' straight to its click handler, so its values show at once.
                        If Ctrl.Name = TN.Name Then
                            If TN.Checked Then
                                AddHandler Ctrl.MouseDown, AddressOf startDrag
                                AddHandler Ctrl.MouseMove, AddressOf whileDragging
                                AddHandler Ctrl.MouseUp, AddressOf endDrag

                                If TypeOf Ctrl Is Label Then
                                    AddHandler Ctrl.Click, AddressOf Ctrl_Click
                                    Dim LL As Label = CType(Ctrl, Label)
                                    LL.BorderStyle = BorderStyle.FixedSingle
                                    LL.BringToFront()
                                    Ctrl_Click(LL, arg)
                                End If

                                If TypeOf Ctrl Is PictureBox Then
                                    If Ctrl.Name = "CompanyLogo" Or Ctrl.Name = "FooterLogo" Then
                                        AddHandler Ctrl.Click, AddressOf CompanyLogo_Click
                                        CompanyLogo_Click(Ctrl, arg)
                                    ElseIf Ctrl.Name = "QRPay" Then
                                        AddHandler Ctrl.Click, AddressOf QRPay_Click
                                        QRPay_Click(Ctrl, arg)
                                    Else
                                        AddHandler Ctrl.Click, AddressOf Box_Click
                                        Box_Click(Ctrl, arg)
                                    End If

                                End If

                            End If
                        End If

                    End If
                Next
            End If
            If TN.Parent.Name = "Detail" Then
                ' A Detail column opens its editor only while its node is checked.
                If TN.Checked Then Column_Click(dgv.Columns(TN.Name).Index)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The page frame is drawn from the margin boxes. For example, left 20, top 30, width 750 and
    ''' height 1050 give a frame from (20,30) to (770,1080). Text that is not an integer leaves
    ''' the frame undrawn.
    ''' </summary>
    Private Sub pl_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pl.Paint
        ' The Using block disposes the pen after each repaint.
        Using framePen As New Pen(Color.Black)
            Try
                Dim x As Integer = Convert.ToInt32(txtMarginL.Text)
                Dim marginTop As Integer = Convert.ToInt32(txtMarginT.Text)
                Dim a As Integer = Convert.ToInt32(txtMarginWidth.Text)
                Dim b As Integer = Convert.ToInt32(txtMarginHeight.Text)
                Dim hh As Integer = marginTop + Convert.ToInt32(txtHeaderHeight.Text)
                Dim fh As Integer = hh + Convert.ToInt32(txtFooterHeight.Text)
                e.Graphics.DrawRectangle(framePen, x, marginTop, a, b)
            Catch ex As FormatException
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Ctrl_Settings runs first, so that the Refresh which follows lets pl_Paint redraw the frame
    ''' from the current margin boxes.
    ''' </summary>
    Private Sub btnPageUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageHeight.Click
        Ctrl_Settings()
        pl.Refresh()
    End Sub

    Private Sub rdoFix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFix.CheckedChanged
        ' UD is enabled only while rdoFix is checked.
        If rdoFix.Checked = True Then
            UD.Enabled = True
        Else
            UD.Enabled = False
        End If
    End Sub

    Private Sub rdoVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoVar.CheckedChanged
        ' This handler also reads rdoFix, so whichever radio button raises the change, UD ends up
        ' in the same state.
        If rdoFix.Checked = True Then
            UD.Enabled = True
        Else
            UD.Enabled = False
        End If
    End Sub


End Class
