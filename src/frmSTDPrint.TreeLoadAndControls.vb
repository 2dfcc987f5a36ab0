' Reads a saved print layout from XML to set the check state of the layout tree, and applies
' editor values to the item grid and the logo picture box. TreeLoad opens the scheme file and
' makes three passes: header controls, then grid columns, then footer controls. For each item it
' finds the element with the same name as the control or column and copies that element's Visible
' value into the tree node of the same name. The button handlers and Ctrl_Settings read text boxes
' on the form and write them into dgv, the column at Index and pbLogo.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Xml
Imports vb = Microsoft.VisualBasic
Imports System.Web

Partial Public Class frmSTDPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If the scheme file does not exist, nothing changes and the tree nodes keep their current
    ''' check states. Only a Visible child is read; any other child element is ignored.
    ''' </summary>
    Sub TreeLoad()
        Dim Doc As XmlDocument
        Dim Node As Xml.XmlNodeList
        Dim Nodes As TreeNodeCollection
        Dim oControl As Control

        Dim vFile As String
        ' For example, with Path "C:\P", VchType "SI" and PrintScheme "A", the file is
        ' "C:\P\SI_A.xml".
        vFile = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        If File.Exists(vFile) Then
            Doc = New XmlDocument
            Doc.Load(vFile)

            '//Header
            Node = Doc.DocumentElement.SelectNodes("/WindowsPrint/Header")
            ' This lookup runs outside any Try, so the tree must have a top-level node keyed
            ' "Header" (and likewise "Detail" and "Footer") before TreeLoad is called.
            Nodes = tv.Nodes("Header").Nodes

            For Each oControl In pl.Controls
                If TypeOf oControl Is Label Then
                    ' A TabIndex of 0 marks a label as a header item. The footer pass below uses 4
                    ' instead.
                    If CType(oControl, Label).TabIndex = 0 Then
                        For Each XNode As Xml.XmlNode In Node
                            Dim XSubNode As Xml.XmlNodeList
                            Try
                                ' When the XML has no element named after the label,
                                ' SelectSingleNode returns Nothing and reading ChildNodes throws.
                                ' The NullReferenceException Catch then skips that label and moves
                                ' on.
                                XSubNode = XNode.SelectSingleNode(CType(oControl, Label).Name).ChildNodes
                                For Each SXNode As Xml.XmlNode In XSubNode
                                    If SXNode.Name = "Visible" Then
                                        For Each xTreeNode As TreeNode In Nodes
                                            If xTreeNode.Name = oControl.Name Then
                                                ' Convert.ToBoolean accepts "True" or "False" in any
                                                ' case. Other text throws FormatException, which the
                                                ' NullReferenceException Catch does not handle, so
                                                ' it leaves TreeLoad.
                                                xTreeNode.Checked = Convert.ToBoolean(SXNode.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException

                            End Try
                        Next
                    End If
                End If

                If TypeOf oControl Is PictureBox Then
                    ' Only these named picture boxes count as header items. Any other picture box
                    ' on pl is ignored in this pass.
                    If (oControl.Name = "CompanyLogo") Or (oControl.Name = "Box1") Or (oControl.Name = "Box2") Or (oControl.Name = "Box3") _
                    Or (oControl.Name = "Box4") Or (oControl.Name = "Box8") Or (oControl.Name = "Box9") Or (oControl.Name = "Box10") _
                     Or (oControl.Name = "Box11") Or (oControl.Name = "Box12") Or (oControl.Name = "Box13") Then
                        For Each XNode As Xml.XmlNode In Node
                            Dim XSubNode As Xml.XmlNodeList
                            Dim X, Y As Integer
                            Try
                                XSubNode = XNode.SelectSingleNode(oControl.Name).ChildNodes
                                X = oControl.Location.X
                                Y = oControl.Location.Y
                                For Each SXNode As Xml.XmlNode In XSubNode
                                    If SXNode.Name = "Visible" Then
                                        For Each xTreeNode As TreeNode In Nodes
                                            If xTreeNode.Name = oControl.Name Then
                                                xTreeNode.Checked = Convert.ToBoolean(SXNode.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
            Next

            '//Details
            Node = Doc.DocumentElement.SelectNodes("/WindowsPrint/Detail/Items")
            ' Grid columns are matched by Name against child elements of each Items element, and a
            ' column with no matching element is skipped through the Catch.
            Nodes = tv.Nodes("Detail").Nodes
            For Each XNode As Xml.XmlNode In Node
                ' Every Items element is searched for every column. If several Items elements hold
                ' the same column, the last one read decides the check state.
                For i As Integer = 0 To dgv.Columns.Count - 1
                    Dim XSubNode As Xml.XmlNodeList
                    Try
                        XSubNode = XNode.SelectSingleNode(dgv.Columns(i).Name).ChildNodes
                        For Each SXNode As Xml.XmlNode In XSubNode

                            If SXNode.Name = "Visible" Then
                                For Each xTreeNode As TreeNode In Nodes
                                    If xTreeNode.Name = dgv.Columns(i).Name Then
                                        xTreeNode.Checked = Convert.ToBoolean(SXNode.InnerText)
                                    End If
                                Next
                            End If
                        Next
                    Catch ex As NullReferenceException

                    End Try
                Next
            Next

            '//Footer
            Node = Doc.DocumentElement.SelectNodes("/WindowsPrint/Footer")
            Nodes = tv.Nodes("Footer").Nodes

            ' The same controls are walked again, this time against the Footer elements and the
            ' Footer tree nodes.
            For Each oControl In pl.Controls
                If TypeOf oControl Is Label Then
                    If CType(oControl, Label).TabIndex = 4 Then
                        For Each XNode As Xml.XmlNode In Node
                            Dim XSubNode As Xml.XmlNodeList
                            Try
                                XSubNode = XNode.SelectSingleNode(CType(oControl, Label).Name).ChildNodes
                                For Each SXNode As Xml.XmlNode In XSubNode
                                    If SXNode.Name = "Visible" Then
                                        For Each xTreeNode As TreeNode In Nodes
                                            If xTreeNode.Name = oControl.Name Then
                                                xTreeNode.Checked = Convert.ToBoolean(SXNode.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException

                            End Try
                        Next
                    End If
                End If

                If TypeOf oControl Is PictureBox Then
                    ' This is the footer counterpart of the header list. A control name appearing
                    ' in both lists would be read in both passes.
                    If (oControl.Name = "FooterLogo") Or (oControl.Name = "QRPay") Or (oControl.Name = "QRCode") Or (oControl.Name = "Box5") _
                    Or (oControl.Name = "Box6") Or (oControl.Name = "Box7") Or (oControl.Name = "Box14") Or (oControl.Name = "Box15") Then
                        For Each XNode As Xml.XmlNode In Node
                            Dim XSubNode As Xml.XmlNodeList
                            Dim X, Y As Integer
                            Try
                                XSubNode = XNode.SelectSingleNode(oControl.Name).ChildNodes
                                X = oControl.Location.X
                                Y = oControl.Location.Y
                                For Each SXNode As Xml.XmlNode In XSubNode
                                    If SXNode.Name = "Visible" Then
                                        For Each xTreeNode As TreeNode In Nodes
                                            If xTreeNode.Name = oControl.Name Then
                                                xTreeNode.Checked = Convert.ToBoolean(SXNode.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException

                            End Try
                        Next
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' If the width text is not an integer, the caption has already changed when the message
    ''' appears. Alignment text other than the three values leaves the header alignment as it was.
    ''' </summary>
    Private Sub btnUpdate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate1.Click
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

    ''' <summary>
    ''' Places the grid below the header and sizes it from the text boxes. Any parse or indexing
    ''' failure is rethrown to the caller.
    ''' </summary>
    Private Sub Ctrl_Settings()
        Try
            Dim mTop As Integer = Convert.ToInt32(txtMarginT.Text)
            Dim mLeft As Integer = Convert.ToInt32(txtMarginL.Text)

            Dim Loc As System.Drawing.Point = New System.Drawing.Point(mLeft, mTop)

            Dim mWidth As Integer = Convert.ToInt32(txtMarginWidth.Text)
            Dim mHeight As Integer = Convert.ToInt32(txtMarginHeight.Text)

            Dim hHeight As Integer = Convert.ToInt32(txtHeaderHeight.Text)
            Dim fHeight As Integer = Convert.ToInt32(txtFooterHeight.Text)

            ' The grid starts at the left margin and at the top margin plus the header height, for
            ' example (10, 30 + 100) = (10, 130).
            Loc = New System.Drawing.Point(mLeft, mTop + hHeight)

            dgv.Location = Loc
            dgv.Width = mWidth
            dgv.Height = fHeight
            dgv.ColumnHeadersHeight = 20
            If chkHeaderDoubleHeight.Checked Then dgv.ColumnHeadersHeight = 40

            ' The grid must already hold at least two rows, or this indexing throws. Row 0 is the
            ' item area and row 1 is a fixed 20-pixel row.
            dgv.Rows(0).Height = fHeight - 45
            dgv.Rows(1).Height = 20
            ' Fixed mode gives 20 pixels per line from UD. For example, UD = 5 makes row 0 100
            ' pixels tall.
            If rdoFix.Checked = True Then dgv.Rows(0).Height = 20 * Val(Val(UD.Value))

            ' This replaces the earlier height. For example, footer height 200, single header and
            ' not fixed gives 20 + 155 + 20 = 195; fixed with UD = 5 gives 20 + 100 + 20 = 140.
            dgv.Height = dgv.ColumnHeadersHeight + dgv.Rows(0).Height + dgv.Rows(1).Height

            ' Val returns 0 for non-numeric text, and a Font of size 0 throws ArgumentException.
            dgv.ColumnHeadersDefaultCellStyle.Font = New Font(cboItemFont.Text, Val(txtItemSize.Text))

        Catch
            Throw
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim openFileDialog As New OpenFileDialog()
            ' FilterIndex 1 selects the JPG filter first.
            openFileDialog.Filter = "JPG Files (*.jpg)|*.jpg|JPEG Files (*.jpeg)|*.jpeg|PNG Files (*.png)|*.png|GIF Files (*.gif)|*.gif"
            openFileDialog.FilterIndex = 1
            openFileDialog.Multiselect = False

            If openFileDialog.ShowDialog() = DialogResult.OK Then
                txtPath.Text = openFileDialog.FileName
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With an empty path, no file is copied and only the location and size of pbLogo are applied.
    ''' </summary>
    Private Sub btnUpdate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate2.Click
        Try
            Dim FName As String
            If txtPath.Text <> "" Then
                Try
                    ' Image.FromFile keeps its file locked until the image is disposed, so the old
                    ' image is released before the same file is overwritten below. The empty Catch
                    ' covers the case of no current image.
                    pbLogo.BackgroundImage.Dispose()
                    pbLogo.BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                FName = System.IO.Path.GetFileName(txtPath.Text)


                Dim logoFileName = "Logo"
                If pbLogo.Name = "FooterLogo" Then logoFileName = "FLogo"
                ' The copy always goes to Logo.jpg, or FLogo.jpg for the footer logo, whatever the
                ' source format, and it overwrites an existing file.
                File.Copy(txtPath.Text, Application.StartupPath & "//Resources//" & mdlMain.GCompanyCode & "//" & logoFileName & ".jpg", True)
                pbLogo.BackgroundImage = Image.FromFile(Application.StartupPath & "//Resources//" & mdlMain.GCompanyCode & "//" & logoFileName & ".jpg")
            End If

            ' A non-integer coordinate or size stops the handler here, after any new image has
            ' already been loaded.
            Dim LogoLocation As New Point(Convert.ToInt32(txtLX.Text), Convert.ToInt32(txtLY.Text))
            pbLogo.Location = LogoLocation
            pbLogo.Width = Convert.ToInt32(txtLWidth.Text)
            pbLogo.Height = Convert.ToInt32(txtLHeight.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
