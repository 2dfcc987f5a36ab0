' Runs the editing side of a print-layout designer. Clicking a label, box, logo, QR control, the
' item grid or a tree node loads that element's position and size into one of five group boxes and
' shows only that box. The matching Update button writes the typed values back. Ticks in the tree
' view show or hide header, summation and footer controls and detail grid columns, and NodeSelect
' moves the drag and click handlers to the one chosen element. LoadWindow must run first, because
' frm and PrintScheme name the layout file that TreeLoad and saving read.
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

    Private Sub btnPrint_Click(sender As Object, e As EventArgs)
        Print()
    End Sub

    Private Enum Align
        Left = 16
        Center = 32
        Right = 64
    End Enum

    ''' <summary>
    ''' Builds the document with the current margins and sends it straight to the printer; the Using
    ''' disposes it afterwards. Any failure, such as non-numeric margin text, is shown in a message
    ''' box instead of propagating.
    ''' </summary>
    Sub Print()
        Try
            Using Pdoc As PrintDocument = PreparePrintDocument()
                Pdoc.Print()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The document Print and PrintPreview use: A4 within the margins typed on the layout, the page
    ''' and row counters back at the start of each printing (the preview's own print button prints
    ''' the same document again), the voucher's values in the labels (VoucherDocument).
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        ' L and T are taken as typed, while R and B are derived from the paper size. For example,
        ' PaperWidth 827, L 20 and a typed width of 787 give R = 827 − 20 − 787 = 20.
        Dim L As Integer = Convert.ToInt32(txtMarginL.Text)
        Dim T As Integer = Convert.ToInt32(txtMarginT.Text)
        Dim R As Integer = PaperWidth - L - Convert.ToInt32(txtMarginWidth.Text)
        Dim B As Integer = PaperHeight - T - Convert.ToInt32(txtMarginHeight.Text)
        Dim pd As PrintDocument = VoucherDocument(frm, Printer, pl, PaperWidth, PaperHeight, New Margins(L, R, T, B))
        AddHandler pd.BeginPrint, Sub()
                                      PageNo = 0 : LineCount = 0 : Lines = 0
                                  End Sub
        AddHandler pd.PrintPage, AddressOf pd_PrintPage
        Return pd
    End Function

    ''' <summary>
    ''' Sets frm, PrintScheme and Printer before LoadTemplate and TreeLoad, since TreeLoad builds
    ''' its file path from frm.VchType and PrintScheme. The logos are then loaded: a general file
    ''' first, then a company-specific file that replaces it when present. Any error while loading
    ''' images is swallowed, so an unreadable file leaves the logo as it was.
    ''' </summary>
    Sub LoadWindow(ByVal _frm As Object, Optional ByVal _PrintScheme As String = "STDPrint", Optional ByVal _Printer As String = "")
        frm = _frm
        PrintScheme = _PrintScheme
        Printer = _Printer

        LoadTemplate()
        TreeLoad()
        Try

            Dim Q As String = Application.StartupPath & "//Resources//Logo.jpg"
            If File.Exists(Q) Then
                CompanyLogo.BackgroundImage = Image.FromFile(Q)
            End If

            Q = Application.StartupPath & "//Resources//" & GCompanyCode & "//Logo.jpg"
            If File.Exists(Q) Then
                ' Image.FromFile keeps its file open until the image is disposed, so the general
                ' logo being replaced is disposed here rather than left holding its file.
                Dim OldLogo As Image = CompanyLogo.BackgroundImage
                CompanyLogo.BackgroundImage = Image.FromFile(Q)
                If OldLogo IsNot Nothing Then OldLogo.Dispose()
            End If

            Q = Application.StartupPath & "//Resources//FLogo.jpg"
            If File.Exists(Q) Then
                FooterLogo.BackgroundImage = Image.FromFile(Q)
            End If

            Q = Application.StartupPath & "//Resources//" & GCompanyCode & "//FLogo.jpg"
            If File.Exists(Q) Then
                Dim OldLogo As Image = FooterLogo.BackgroundImage
                FooterLogo.BackgroundImage = Image.FromFile(Q)
                If OldLogo IsNot Nothing Then OldLogo.Dispose()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs Save first, then reads the layout file for this voucher type and scheme, compresses its
    ''' text as UTF-8 and stores the bytes through SavePrintScheme. The file name follows the
    ''' pattern Path\VchType_Scheme.xml that TreeLoad also reads.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save(sender, e)

        Dim Q As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        Dim S = PrintScheme

        If PrintScheme = "STDPrint" Then
            S = "STDPrint"
        End If

        Dim sr As StreamReader = New StreamReader(Q)
        Dim myString As String
        myString = sr.ReadToEnd()
        sr.Close()

        Dim cData As Byte()
        cData = CompressString(myString, System.Text.Encoding.UTF8)
        Dim vt As String = frm.VchType
        SavePrintScheme(vt, S, cData)
    End Sub

    ''' <summary>
    ''' Hands the voucher type, scheme name and compressed layout bytes to clsdbConnect's
    ''' SP_PrintScheme. A failure is reported in a message box and not rethrown, so the save handler
    ''' carries on regardless.
    ''' </summary>
    Sub SavePrintScheme(ByVal VchType As String, ByVal Scheme As String, ByVal Template As Byte())
        Try
            Dim CN As New clsdbConnect("")
            CN.SP_PrintScheme(VchType, Scheme, Template)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Private Sub frmLaserPrint_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Centres the form vertically against frmMain's height, less 43. With frmMain 800 high and
        ' this form 600 high, Top = 400 − 300 − 43 = 57.
        Top = frmMain.Size.Height / 2 - Size.Height / 2 - 43
    End Sub

    ''' <summary>
    ''' F2 runs the same Save as the toolbar button, but without the database step that
    ''' SaveToolStripButton_Click adds.
    ''' </summary>
    Private Sub frmLaserPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            Save(sender, e)
        End If

        If e.KeyCode = Keys.Escape Then        'close on escape key
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Applies the typed X, Y, width and height to pbBox, the box that Box_Click last stored.
    ''' Non-numeric text is reported and leaves the box unchanged from the failing field on.
    ''' </summary>
    Private Sub btnUpdate3_Click(sender As Object, e As EventArgs) Handles btnUpdate3.Click
        Try
            Dim A As New Point
            A.X = Convert.ToInt32(txtX3.Text)
            A.Y = Convert.ToInt32(txtY3.Text)

            pbBox.Location = A
            pbBox.Width = Convert.ToInt32(txtWidth3.Text)
            pbBox.Height = Convert.ToInt32(txtHeight3.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all fifteen boxes and by QRCode. It stores the clicked control in pbBox so that
    ''' btnUpdate3 knows which one to move, then copies its geometry into the box fields. QRCode
    ''' uses this box panel, whereas QRPay has its own panel.
    ''' </summary>
    Private Sub Box_Click(sender As Object, e As EventArgs) Handles Box1.Click,
        Box10.Click, Box11.Click, Box12.Click, Box13.Click, Box14.Click,
        Box9.Click, Box8.Click, Box7.Click, Box6.Click, Box5.Click, Box4.Click,
        Box3.Click, Box15.Click, Box2.Click, QRCode.Click
        Try
            pbBox = sender
            txtX3.Text = pbBox.Location.X.ToString()
            txtY3.Text = pbBox.Location.Y.ToString()
            txtWidth3.Text = pbBox.Width.ToString()
            txtHeight3.Text = pbBox.Height.ToString()

            gbLogo.Visible = False
            gbControl.Visible = False
            gbDetail.Visible = False
            gbBox.Visible = True
            gbQRCode.Visible = False

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CompanyLogo_Click(sender As Object, e As EventArgs) Handles FooterLogo.Click, CompanyLogo.Click
        Try
            ' pbLogo remembers which of the two logos was clicked, because btnUpdate2 picks
            ' FLogo.jpg or Logo.jpg from its Name.
            pbLogo = sender
            txtLX.Text = pbLogo.Location.X.ToString()
            txtLY.Text = pbLogo.Location.Y.ToString()
            txtLWidth.Text = pbLogo.Width.ToString()
            txtLHeight.Text = pbLogo.Height.ToString()

            gbLogo.Visible = True
            gbControl.Visible = False
            gbDetail.Visible = False
            gbBox.Visible = False
            gbQRCode.Visible = False

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub QRPay_Click(sender As Object, e As EventArgs) Handles QRPay.Click
        Dim ctlr As Control = sender
        txtQRX.Text = ctlr.Location.X.ToString()
        txtQRY.Text = ctlr.Location.Y.ToString()
        txtQRWidth.Text = ctlr.Width.ToString()
        txtQRHeight.Text = ctlr.Height.ToString()
        ' The Tag carries the link text, which btnUpdateQR writes back from txtLink together with
        ' the geometry.
        txtLink.Text = ctlr.Tag

        gbLogo.Visible = False
        gbControl.Visible = False
        gbDetail.Visible = False
        gbBox.Visible = False
        gbQRCode.Visible = True
    End Sub

    ''' <summary>
    ''' Only labels fill the control panel (caption, font, size, bold, position, width). Ctrl is set
    ''' for any sender, so a non-label leaves the panels as they were but still becomes the current
    ''' control.
    ''' </summary>
    Private Sub Ctrl_Click(sender As Object, e As EventArgs)
        Dim ctlr As Control = sender

        If TypeOf ctlr Is Label Then
            Dim lbl As Label = sender

            txtCaption.Text = lbl.Text
            cboFont.Text = lbl.Font.FontFamily.Name
            txtSize.Text = lbl.Font.Size.ToString()
            chkBold.Checked = lbl.Font.Bold
            txtX.Text = lbl.Location.X.ToString()
            txtY.Text = lbl.Location.Y.ToString()
            txtWidth.Text = lbl.Width.ToString()

            gbLogo.Visible = False
            gbControl.Visible = True
            gbDetail.Visible = False
            gbBox.Visible = False
            gbQRCode.Visible = False
        End If

        Ctrl = ctlr
    End Sub


    Private Sub dgv_Click(sender As Object, e As EventArgs) Handles dgv.Click
        Try
            gbControl.Visible = True
            gbDetail.Visible = False
            gbLogo.Visible = False
            gbBox.Visible = False
            gbQRCode.Visible = False

            ' The grid shares the control panel with labels; only the font name and size are
            ' filled in, and the other fields keep their last values.
            cboFont.Text = dgv.Font.Name
            txtSize.Text = dgv.Font.Size.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub dgv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv.ColumnHeaderMouseClick
        Column_Click(e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' Index stores the column so that btnUpdate1 writes back to the same one. A header alignment
    ''' other than the three middle ones, including the unset default, shows "Alignment". btnUpdate1
    ''' then matches none of its three tests and leaves the alignment untouched.
    ''' </summary>
    Sub Column_Click(ByVal i As Integer)
        gbLogo.Visible = False
        gbDetail.Visible = True
        gbControl.Visible = False
        gbBox.Visible = False
        gbQRCode.Visible = False

        txtCaption1.Text = dgv.Columns(i).HeaderText
        txtWidth1.Text = dgv.Columns(i).Width.ToString()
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

    ''' <summary>
    ''' Acts only on level-1 nodes, the children of the Header, Detail, Summation and Footer parts,
    ''' and matches controls by Name against the node name. TabIndex marks a label's section here: 0
    ''' for header, 3 for summation, 4 for footer. Picture boxes match in both header and footer
    ''' whatever their TabIndex.
    ''' </summary>
    Private Sub tv_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tv.AfterCheck
        If e.Node.Level = 1 Then
            If e.Node.Parent.Name = "Header" Then
                For Each ctlr As Control In pl.Controls
                    If ctlr.TabIndex = 0 OrElse TypeOf ctlr Is PictureBox Then
                        If TypeOf ctlr Is Label OrElse TypeOf ctlr Is PictureBox Then
                            If ctlr.Name = e.Node.Name Then
                                ctlr.Visible = e.Node.Checked
                                ' Setting SelectedNode to a different node raises AfterSelect,
                                ' which also calls NodeSelect, so the control may be selected
                                ' twice; this is harmless because NodeSelect first strips every
                                ' handler.
                                tv.SelectedNode = e.Node
                                NodeSelect(e.Node)
                            End If
                        End If
                    End If
                Next
            End If

            If e.Node.Parent.Name = "Detail" Then
                ' The node name must equal a grid column name, because the column is looked up by
                ' that name.
                dgv.Columns(e.Node.Name).Visible = e.Node.Checked
            End If

            ' Summation labels are only shown or hidden, never selected for editing.
            If e.Node.Parent.Name = "Summation" Then
                For Each ctlr As Control In pl.Controls
                    If ctlr.TabIndex = 3 Then
                        If TypeOf ctlr Is Label Then
                            If ctlr.Name = e.Node.Name Then
                                ctlr.Visible = e.Node.Checked
                            End If
                        End If
                    End If
                Next
            End If

            If e.Node.Parent.Name = "Footer" Then
                For Each ctlr As Control In pl.Controls
                    If ctlr.TabIndex = 4 OrElse TypeOf ctlr Is PictureBox Then
                        If TypeOf ctlr Is Label OrElse TypeOf ctlr Is PictureBox Then
                            If ctlr.Name = e.Node.Name Then
                                ctlr.Visible = e.Node.Checked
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
    ''' Clicking a node that is already selected raises no AfterSelect, so the mouse click handler
    ''' is what reopens its panel.
    ''' </summary>
    Private Sub tv_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tv.NodeMouseClick
        NodeSelect(e.Node)
    End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        NodeSelect(e.Node)
    End Sub

    Private Sub btnUpdateQR_Click(sender As Object, e As EventArgs) Handles btnUpdateQR.Click
        Try
            Dim A As New Point
            A.X = Convert.ToInt32(txtQRX.Text)
            A.Y = Convert.ToInt32(txtQRY.Text)

            QRPay.Location = A
            QRPay.Width = Convert.ToInt32(txtQRWidth.Text)
            QRPay.Height = Convert.ToInt32(txtQRHeight.Text)
            QRPay.Tag = txtLink.Text
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hides every panel. For a header or footer node, it strips drag and click handlers and
    ''' borders from all labels and picture boxes, then reattaches them only to the control named by
    ''' the node, and only if it is ticked. Removing before adding keeps repeated calls from
    ''' stacking handlers; RemoveHandler on a handler that is not attached does nothing.
    ''' </summary>
    Sub NodeSelect(ByVal TN As TreeNode)
        gbControl.Visible = False
        gbBox.Visible = False
        gbLogo.Visible = False
        gbDetail.Visible = False
        gbQRCode.Visible = False

        If TN.Level = 1 Then
            If TN.Parent.Name = "Header" Or TN.Parent.Name = "Footer" Then
                For Each ctlr As Control In pl.Controls

                    If TypeOf ctlr Is Label OrElse TypeOf ctlr Is PictureBox Then
                        RemoveHandler ctlr.MouseDown, AddressOf startDrag
                        RemoveHandler ctlr.MouseMove, AddressOf whileDragging
                        RemoveHandler ctlr.MouseUp, AddressOf endDrag

                        If TypeOf ctlr Is Label Then
                            RemoveHandler ctlr.Click, AddressOf Ctrl_Click
                            Dim lbl As Label = ctlr
                            lbl.BorderStyle = BorderStyle.None
                        End If

                        If TypeOf ctlr Is PictureBox Then
                            ' Picture boxes are split by name into the two logos, QRPay and the
                            ' plain boxes, and each group is given its own click handler; the same
                            ' split is repeated when attaching below.
                            If ctlr.Name = "CompanyLogo" Or ctlr.Name = "FooterLogo" Then
                                RemoveHandler ctlr.Click, AddressOf CompanyLogo_Click
                            ElseIf ctlr.Name = "QRPay" Then
                                RemoveHandler ctlr.Click, AddressOf QRPay_Click
                            Else
                                RemoveHandler ctlr.Click, AddressOf Box_Click
                            End If
                        End If

                        ' An empty EventArgs is enough, since none of the click handlers called
                        ' below reads e.
                        Dim E As New EventArgs
                        If ctlr.Name = TN.Name Then
                            If TN.Checked = True Then
                                AddHandler ctlr.MouseDown, AddressOf startDrag
                                AddHandler ctlr.MouseMove, AddressOf whileDragging
                                AddHandler ctlr.MouseUp, AddressOf endDrag

                                If TypeOf ctlr Is Label Then
                                    AddHandler ctlr.Click, AddressOf Ctrl_Click
                                    Dim lbl As Label = ctlr
                                    lbl.BorderStyle = BorderStyle.FixedSingle
                                    lbl.BringToFront()
                                    ' Calling the handler directly fills the panel at once, so the
                                    ' user need not click the control after picking its node.
                                    Ctrl_Click(lbl, E)
                                End If

                                If TypeOf ctlr Is PictureBox Then
                                    If ctlr.Name = "CompanyLogo" Or ctlr.Name = "FooterLogo" Then
                                        AddHandler ctlr.Click, AddressOf CompanyLogo_Click
                                        CompanyLogo_Click(ctlr, E)
                                    ElseIf ctlr.Name = "QRPay" Then
                                        AddHandler ctlr.Click, AddressOf QRPay_Click
                                        QRPay_Click(ctlr, E)
                                    Else
                                        AddHandler ctlr.Click, AddressOf Box_Click
                                        Box_Click(ctlr, E)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If

            ' A detail node opens the column panel only when it is ticked, and the column index is
            ' found through the column name.
            If TN.Parent.Name = "Detail" Then
                If TN.Checked = True Then
                    Column_Click(dgv.Columns(TN.Name).Index)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the printable-area frame on the layout panel at the typed left and top margins, with
    ''' the typed width and height.
    ''' </summary>
    Private Sub pl_Paint(sender As Object, e As PaintEventArgs) Handles pl.Paint
        ' Create pen.
        Using blackPen As New Pen(Color.Black)
            Try
                ' These values are read from the text boxes on every repaint. Non-numeric text there
                ' makes Convert.ToInt32 throw, and the frame is then skipped for that repaint.
                Dim x1 = Convert.ToInt32(txtMarginL.Text)
                Dim y1 = Convert.ToInt32(txtMarginT.Text)

                Dim w = Convert.ToInt32(txtMarginWidth.Text)
                Dim H = Convert.ToInt32(txtMarginHeight.Text)

                Dim h1 = y1 + Convert.ToInt32(txtHeaderHeight.Text)
                Dim h2 = h1 + Convert.ToInt32(txtFooterHeight.Text)

                ' Draw rectangle to screen.
                e.Graphics.DrawRectangle(blackPen, x1, y1, w, H)
            Catch ex As FormatException
            Catch ex As OverflowException
            End Try
        End Using
    End Sub

    Private Sub btnPageUpdate_Click(sender As Object, e As EventArgs) Handles btnPageHeight.Click
        ' Refresh repaints pl straight away, so the margin frame follows the new values together
        ' with the relaid grid.
        Ctrl_Settings()
        pl.Refresh()
    End Sub

    Private Sub rdoFix_CheckedChanged(sender As Object, e As EventArgs) Handles rdoFix.CheckedChanged
        ' Both radio handlers test rdoFix, so UD, the item count, is enabled only in fixed mode,
        ' whichever button raised the change.
        If rdoFix.Checked = True Then
            UD.Enabled = True
        Else
            UD.Enabled = False
        End If
    End Sub

    Private Sub rdoVar_CheckedChanged(sender As Object, e As EventArgs) Handles rdoVar.CheckedChanged
        If rdoFix.Checked = True Then
            UD.Enabled = True
        Else
            UD.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ticks each tree element as the saved layout shows it (its Visible entry), as frmSTDPrint's
    ''' TreeLoad does; without a saved layout the ticks stay as designed.
    ''' </summary>
    Sub TreeLoad()
        ' With VchType "SI" and scheme "STDPrint", the file read is Path\SI_STDPrint.xml. A
        ' missing file leaves every tick as designed.
        Dim Q As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        If Not File.Exists(Q) Then Exit Sub
        Dim Doc As New Xml.XmlDocument
        Doc.Load(Q)
        For Each Part As TreeNode In tv.Nodes
            For Each Node As TreeNode In Part.Nodes
                ' Detail items sit one level deeper, at /WindowsPrint/Detail/Items/name/Visible;
                ' the other parts use /WindowsPrint/Part/name/Visible.
                Dim V As Xml.XmlNode = Doc.SelectSingleNode("/WindowsPrint/" & Part.Name & If(Part.Name = "Detail", "/Items/", "/") & Node.Name & "/Visible")
                ' Setting Checked in code raises AfterCheck, so loading the ticks also shows or
                ' hides the matching controls and columns. Convert.ToBoolean accepts True or False
                ' in any case and throws on other text.
                If V IsNot Nothing Then Node.Checked = Convert.ToBoolean(V.InnerText)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Places the item grid under the header within the margins, as frmSTDPrint's Ctrl_Settings
    ''' does: the heading row, row 0 for the items (20 per item in fixed mode, else the footer
    ''' height less 45) and row 1 for the totals.
    ''' </summary>
    Private Sub Ctrl_Settings()
        dgv.Location = New Point(Convert.ToInt32(txtMarginL.Text), Convert.ToInt32(txtMarginT.Text) + Convert.ToInt32(txtHeaderHeight.Text))
        dgv.Width = Convert.ToInt32(txtMarginWidth.Text)
        dgv.ColumnHeadersHeight = If(chkHeaderDoubleHeight.Checked, 40, 20)
        ' In fixed mode with UD at 10, row 0 is 200 high; with a single-height heading, the grid
        ' totals 20 + 200 + 20 = 240. In variable mode, a footer height of 300 gives row 0 a
        ' height of 255.
        dgv.Rows(0).Height = If(rdoFix.Checked, 20 * UD.Value, Convert.ToInt32(txtFooterHeight.Text) - 45)
        dgv.Rows(1).Height = 20
        dgv.Height = dgv.ColumnHeadersHeight + dgv.Rows(0).Height + dgv.Rows(1).Height
        ' Val returns 0 for text that isn't a number, and a Font of size 0 throws, which this
        ' method does not catch.
        dgv.ColumnHeadersDefaultCellStyle.Font = New Font(cboItemFont.Text, Val(txtItemSize.Text))
    End Sub

    ''' <summary>
    ''' Writes the panel back to the column that Column_Click stored in Index. Alignment text other
    ''' than Left, Center or Right leaves the alignment as it is.
    ''' </summary>
    Private Sub btnUpdate1_Click(sender As Object, e As EventArgs) Handles btnUpdate1.Click
        Try
            dgv.Columns(Index).HeaderText = txtCaption1.Text
            dgv.Columns(Index).Width = Convert.ToInt32(txtWidth1.Text)
            If cboAlignment.Text = "Left" Then dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            If cboAlignment.Text = "Center" Then dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            If cboAlignment.Text = "Right" Then dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim dlg As New OpenFileDialog With {.Filter = "JPG Files (*.jpg)|*.jpg|JPEG Files (*.jpeg)|*.jpeg|PNG Files (*.png)|*.png|GIF Files (*.gif)|*.gif"}
        ' Only records the chosen path; nothing is copied until btnUpdate2 runs.
        If dlg.ShowDialog() = DialogResult.OK Then txtPath.Text = dlg.FileName
    End Sub

    ''' <summary>
    ''' Copies a chosen picture over the company's Logo.jpg (FLogo.jpg for the footer logo), which
    ''' LoadWindow reads, and places the selected logo where the boxes say.
    ''' </summary>
    Private Sub btnUpdate2_Click(sender As Object, e As EventArgs) Handles btnUpdate2.Click
        Try
            ' With no path typed, the logo is only moved and resized, and its picture file stays
            ' untouched.
            If txtPath.Text <> "" Then
                Dim Q As String = Application.StartupPath & "//Resources//" & GCompanyCode & "//" & If(pbLogo.Name = "FooterLogo", "FLogo", "Logo") & ".jpg"
                ' The old picture holds its file open until disposed.
                If pbLogo.BackgroundImage IsNot Nothing Then pbLogo.BackgroundImage.Dispose() : pbLogo.BackgroundImage = Nothing
                ' Overwriting is allowed, so a repeated update replaces the company's existing
                ' file.
                File.Copy(txtPath.Text, Q, True)
                pbLogo.BackgroundImage = Image.FromFile(Q)
            End If
            ' Position and size are applied whether or not a new picture was copied.
            pbLogo.Location = New Point(Convert.ToInt32(txtLX.Text), Convert.ToInt32(txtLY.Text))
            pbLogo.Width = Convert.ToInt32(txtLWidth.Text)
            pbLogo.Height = Convert.ToInt32(txtLHeight.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
