' Restores a roll-print layout designer from an XML template, lets the user adjust the grid
' columns and logo, and stores the template in the database. LoadTemplate builds the file path
' from Path, frm.VchType and PrintScheme. It then applies the Settings section to option controls,
' the Header and Footer sections to labels and picture boxes on pl, Detail/Items to dgv columns,
' and Summation to the check state of tv nodes. The click handlers copy edited values between text
' boxes and the selected grid column or CompanyLogo. Saving calls Save, then reads the same
' template file and compresses it as UTF-8. It passes those bytes, with the voucher type and
' scheme name, to SavePrintScheme.
Imports System.Xml
Imports System.Windows.Forms.MessageBox
Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If the template file does not exist, the method returns without touching any control, so the
    ''' form keeps whatever layout it already shows.
    ''' </summary>
    Private Sub LoadTemplate()
        ' For example, Path "Tpl", VchType "Sales" and PrintScheme "Roll" give
        ' "Tpl\Sales_Roll.xml"; SaveToolStripButton_Click builds the same path.
        Dim PrintTemplate As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        If (System.IO.File.Exists(PrintTemplate)) Then
            Dim xd As New XmlDocument()
            ' A malformed file makes Load throw, and no Try surrounds this call, so the exception
            ' goes to the caller.
            xd.Load(PrintTemplate)
            'Load Settings
            Dim xmlSettings As XmlNodeList = xd.DocumentElement.SelectNodes("/WindowsPrint/Settings")
            ' Each child of a Settings element is matched only by its element name, so unknown
            ' names are ignored and a repeated name overwrites the earlier value.
            For Each xn As XmlNode In xmlSettings
                Dim xmlchild As XmlNodeList = xn.ChildNodes
                For Each xnis As XmlNode In xmlchild
                    If xnis.Name = "Margin" Then : txtMargin.Text = xnis.InnerText : End If
                    If xnis.Name = "PaperWidth" Then : txtPaperWidth.Text = xnis.InnerText : End If
                    If xnis.Name = "HeaderHeight" Then : txtHeaderHeight.Text = xnis.InnerText : End If
                    If xnis.Name = "FooterHeight" Then : txtFooterHeight.Text = xnis.InnerText : End If
                    ' The InnerText string is converted implicitly to Boolean here, so "True",
                    ' "False" or a numeric string work, while other text throws from this method.
                    If xnis.Name = "VerticalLine" Then : chkVerticalLine.Checked = xnis.InnerText : End If
                    If xnis.Name = "ItemLine2" Then : chkItemLine2.Checked = xnis.InnerText : End If
                    If xnis.Name = "ItemFont" Then : cboItemFont.Text = xnis.InnerText : End If
                    If xnis.Name = "ItemSize" Then : txtItemSize.Text = xnis.InnerText : End If
                    If xnis.Name = "ItemWidth" Then : txtItemWidth.Text = xnis.InnerText : End If
                    If xnis.Name = "DescriptionASLine2" Then : chkDescriptionASLine2.Checked = xnis.InnerText : End If
                    If xnis.Name = "CashDrawer" Then : chkCashDrawer.Checked = xnis.InnerText : End If
                    If xnis.Name = "DoubleHeaderHeight" Then : chkDoubleHeaderHeight.Checked = xnis.InnerText : End If
                Next
            Next
            'Load Heading to screen
            Dim xmlHeader As XmlNodeList = xd.DocumentElement.SelectNodes("/WindowsPrint/Header")
            ' Header labels are told apart from footer labels only by TabIndex: 0 marks a header
            ' label here, and the footer pass below looks for 4.
            For Each ctl As Control In pl.Controls
                If TypeOf (ctl) Is Label Then
                    Dim l As Label = ctl
                    If l.TabIndex = 0 Then
                        For Each xn As XmlNode In xmlHeader
                            Try
                                ' SelectSingleNode returns Nothing when the Header has no element
                                ' named after the label, and reading ChildNodes then throws the
                                ' NullReferenceException caught below, so labels without an entry
                                ' keep their current layout.
                                Dim xmlchil As XmlNodeList = xn.SelectSingleNode(l.Name).ChildNodes
                                ' X and Y start from the current location, so a template that
                                ' gives only one coordinate moves the label along that axis alone;
                                ' the point is assigned once, after all children are read.
                                Dim X As Integer = l.Location.X
                                Dim Y As Integer = l.Location.Y
                                Dim FontName As String = ""
                                Dim FontSize As Single = 0
                                Dim FontBold As Boolean = False
                                For Each xnis As XmlNode In xmlchil
                                    If xnis.Name = "Text" Then : l.Text = xnis.InnerText : End If
                                    If xnis.Name = "X" Then : X = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Y" Then : Y = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Width" Then : l.Width = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Font" Then : FontName = xnis.InnerText : End If
                                    If xnis.Name = "Size" Then : FontSize = Convert.ToSingle(xnis.InnerText) : End If
                                    If xnis.Name = "Visible" Then : l.Visible = Convert.ToBoolean(xnis.InnerText) : End If
                                    If xnis.Name = "Bold" Then : FontBold = Convert.ToBoolean(xnis.InnerText) : End If
                                Next
                                Dim pt As New Point(X, Y)
                                l.Location = pt
                                ' A regular font is built first and replaced with a bold one only
                                ' when the template's Bold value is true.
                                Dim lblFont As New Font(FontName, FontSize, FontStyle.Regular)
                                If FontBold Then
                                    lblFont = New Font(FontName, FontSize, FontStyle.Bold)
                                End If
                                l.Font = lblFont
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
                If TypeOf (ctl) Is PictureBox Then
                    ' Only these three named picture boxes take their position, size and
                    ' visibility from the Header section; other picture boxes on pl are left
                    ' alone.
                    If ctl.Name = "CompanyLogo" Or ctl.Name = "Box1" Or ctl.Name = "Box2" Then
                        For Each xn As XmlNode In xmlHeader
                            Try
                                Dim xmlchil As XmlNodeList = xn.SelectSingleNode(ctl.Name).ChildNodes
                                Dim X As Integer = ctl.Location.X
                                Dim Y As Integer = ctl.Location.Y
                                For Each xnis As XmlNode In xmlchil
                                    If xnis.Name = "X" Then : X = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Y" Then : Y = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Width" Then : ctl.Width = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Height" Then : ctl.Height = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Visible" Then : ctl.Visible = Convert.ToBoolean(xnis.InnerText) : End If
                                Next
                                Dim pt As New Point(X, Y)
                                ctl.Location = pt
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
            Next
            'Load Item to grid
            Dim xmlItems As XmlNodeList = xd.DocumentElement.SelectNodes("/WindowsPrint/Detail/Items")
            For Each xn As XmlNode In xmlItems
                ' Each grid column looks up a child element named after the column's Name, not its
                ' header text.
                For j As Integer = 0 To (dgv.Columns.Count - 1)
                    Try
                        Dim xmlchil As XmlNodeList = xn.SelectSingleNode(dgv.Columns(j).Name).ChildNodes 'Doesnt work if no xml node of name exisit
                        For Each xnis As XmlNode In xmlchil
                            If xnis.Name = "Text" Then : dgv.Columns(j).HeaderText = xnis.InnerText : End If
                            If xnis.Name = "Width" Then : dgv.Columns(j).Width = Convert.ToInt32(xnis.InnerText) : End If
                            If xnis.Name = "Visible" Then : dgv.Columns(j).Visible = Convert.ToBoolean(xnis.InnerText) : End If
                            ' Alignment affects only the header cell style, and any value other
                            ' than Left, Center or Right leaves the existing alignment unchanged.
                            If xnis.Name = "Alignment" Then
                                If xnis.InnerText = "Left" Then : dgv.Columns(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft : End If
                                If xnis.InnerText = "Center" Then : dgv.Columns(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter : End If
                                If xnis.InnerText = "Right" Then : dgv.Columns(j).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight : End If
                            End If
                            ' Setting DisplayIndex on one column shifts other columns' display
                            ' indexes, so the final order also depends on the order in which
                            ' columns are processed here.
                            If xnis.Name = "DisplayIndex" Then : dgv.Columns(j).DisplayIndex = Convert.ToInt32(xnis.InnerText) : End If
                        Next
                    Catch ex As NullReferenceException
                    End Try
                Next
            Next
            'Load Summation (Visibility) to Treeview
            Dim xmlSummation As XmlNodeList = xd.DocumentElement.SelectNodes("/WindowsPrint/Summation")
            ' The tree must have a root node keyed "Summation", because this line is outside any
            ' Try; only that node's direct children are matched against the template.
            Dim nodes As TreeNodeCollection = tv.Nodes("Summation").Nodes
            For Each ctl As TreeNode In nodes
                For Each xn As XmlNode In xmlSummation
                    Try
                        Dim xmlchil As XmlNodeList = xn.SelectSingleNode(ctl.Name).ChildNodes
                        For Each xnis As XmlNode In xmlchil
                            ' Only the Visible child is read, and it becomes the node's check
                            ' mark.
                            If xnis.Name = "Visible" Then : ctl.Checked = Convert.ToBoolean(xnis.InnerText) : End If
                        Next
                    Catch ex As NullReferenceException
                    End Try
                Next
            Next
            'Load Footer
            Dim xmlFooter As XmlNodeList = xd.DocumentElement.SelectNodes("/WindowsPrint/Footer")
            For Each ctl As Control In pl.Controls
                If TypeOf (ctl) Is Label Then
                    Dim l As Label = ctl
                    ' Footer labels are those with TabIndex 4, mirroring the header pass, which
                    ' uses 0.
                    If l.TabIndex = 4 Then
                        For Each xn As XmlNode In xmlFooter
                            Try
                                Dim xmlchil As XmlNodeList = xn.SelectSingleNode(l.Name).ChildNodes
                                Dim X As Integer = l.Location.X
                                Dim Y As Integer = l.Location.Y
                                Dim FontName As String = ""
                                Dim FontSize As Single = 0
                                Dim FontBold As Boolean = False
                                For Each xnis As XmlNode In xmlchil
                                    If xnis.Name = "Text" Then : l.Text = xnis.InnerText : End If
                                    If xnis.Name = "X" Then : X = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Y" Then : Y = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Width" Then : l.Width = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Font" Then : FontName = xnis.InnerText : End If
                                    If xnis.Name = "Size" Then : FontSize = Convert.ToSingle(xnis.InnerText) : End If
                                    If xnis.Name = "Visible" Then : l.Visible = Convert.ToBoolean(xnis.InnerText) : End If
                                    If xnis.Name = "Bold" Then : FontBold = Convert.ToBoolean(xnis.InnerText) : End If
                                Next
                                Dim pt As New Point(X, Y)
                                l.Location = pt
                                Dim lblFont As New Font(FontName, FontSize, FontStyle.Regular)
                                If FontBold Then
                                    lblFont = New Font(FontName, FontSize, FontStyle.Bold)
                                End If
                                l.Font = lblFont
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
                If TypeOf (ctl) Is PictureBox Then
                    ' The footer pass handles this second set of picture boxes in the same way as
                    ' CompanyLogo, Box1 and Box2 in the header.
                    If ctl.Name = "QRCode" Or ctl.Name = "Box3" Or ctl.Name = "Box4" Then
                        For Each xn As XmlNode In xmlFooter
                            Try
                                Dim xmlchil As XmlNodeList = xn.SelectSingleNode(ctl.Name).ChildNodes
                                Dim X As Integer = ctl.Location.X
                                Dim Y As Integer = ctl.Location.Y
                                For Each xnis As XmlNode In xmlchil
                                    If xnis.Name = "X" Then : X = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Y" Then : Y = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Width" Then : ctl.Width = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Height" Then : ctl.Height = Convert.ToInt32(xnis.InnerText) : End If
                                    If xnis.Name = "Visible" Then : ctl.Visible = Convert.ToBoolean(xnis.InnerText) : End If
                                Next
                                Dim pt As New Point(X, Y)
                                ctl.Location = pt
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the caption, width and alignment from the editor to the column at Index. The steps
    ''' run in order, so a non-numeric width shows the error after the caption has already been
    ''' changed.
    ''' </summary>
    Private Sub btnUpdate1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate1.Click
        Try
            dgv.Columns(Index).HeaderText = txtCaption1.Text
            dgv.Columns(Index).Width = Convert.ToInt32(txtWidth1.Text)
            If cboAlignment.Text = "Left" Then : dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft : End If
            If cboAlignment.Text = "Center" Then : dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter : End If
            If cboAlignment.Text = "Right" Then : dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight : End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the side panel to the grid editor and fills the font boxes from the grid's own
    ''' font, not from any single column.
    ''' </summary>
    Private Sub dgv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.Click
        Try
            gbControl.Visible = True : gbDetail.Visible = False : gbLogo.Visible = False
            cboFont.Text = dgv.Font.Name : txtSize.Text = dgv.Font.Size.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only if it is attached to an event with AddHandler.
    ''' </summary>
    Private Sub Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        pl.Refresh()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim openFile1 As New OpenFileDialog
            ' FilterIndex is 1-based, so the dialog opens with the JPG filter selected.
            openFile1.Filter = "JPG Files (*.jpg)|*.jpg|JPEG Files (*.jpeg)|*.jpeg|PNG Files (*.png)|*.png|GIF Files (*.gif)|*.gif"
            openFile1.FilterIndex = 1
            openFile1.Multiselect = False
            If openFile1.ShowDialog() = DialogResult.OK Then
                ' Only the path is stored here; the logo itself changes when btnUpdate2 is
                ' clicked.
                txtPath.Text = openFile1.FileName
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnUpdate2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate2.Click
        Try
            If txtPath.Text <> "" Then
                Try

                    ' Image.FromFile keeps its source file locked, so the previous image is
                    ' disposed first; otherwise overwriting Logo.jpg below would fail. The empty
                    ' Catch covers the case where no image is loaded yet.
                    CompanyLogo.BackgroundImage.Dispose()
                    CompanyLogo.BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                Dim FileName = System.IO.Path.GetFileName(txtPath.Text)
                ' The chosen file is always copied to Logo.jpg under the company's Resources
                ' folder, whatever its format, and the True argument overwrites any earlier logo.
                System.IO.File.Copy(txtPath.Text, System.Windows.Forms.Application.StartupPath & "//Resources//" & GCompanyCode & "//" & "Logo.jpg", True)
                CompanyLogo.BackgroundImage = Image.FromFile(System.Windows.Forms.Application.StartupPath & "//Resources//" & GCompanyCode & "//" & "Logo.jpg")
            End If
            ' Position and size are applied even when no new file was chosen, so this button also
            ' moves and resizes the current logo; a non-numeric box shows the conversion error
            ' instead.
            Dim pt As New Point(Convert.ToInt32(txtLX.Text), Convert.ToInt32(txtLY.Text))
            CompanyLogo.Location = pt
            CompanyLogo.Width = Convert.ToInt32(txtLWidth.Text)
            CompanyLogo.Height = Convert.ToInt32(txtLHeight.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the editor boxes with the logo's current geometry, so btnUpdate2 starts from the real
    ''' values, and shows only the logo panel.
    ''' </summary>
    Private Sub CompanyLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompanyLogo.Click
        Try
            txtLX.Text = CompanyLogo.Location.X.ToString()
            txtLY.Text = CompanyLogo.Location.Y.ToString()
            txtLWidth.Text = CompanyLogo.Width.ToString()
            txtLHeight.Text = CompanyLogo.Height.ToString()
            gbLogo.Visible = True : gbControl.Visible = False : gbDetail.Visible = False : gbBox.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Save runs first; the file is read only after it returns, so the stored bytes match what is
    ''' then on disk.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
        ' Get current print template from xml file
        Dim PrintTemplate As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        Dim printSchemeName As String = PrintScheme
        ' "ThermalWSPrint" is stored under the name "Thermal Print", and every other scheme is
        ' stored under its own name, while the file path still uses PrintScheme.
        If PrintScheme = "ThermalWSPrint" Then : printSchemeName = "Thermal Print" : End If
        ' The whole template is read as one string, and the reader is closed before compression so
        ' the file is not held open.
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(PrintTemplate)
        Dim tempPrint = sr.ReadToEnd()
        sr.Close()
        Dim PrintTemplateCompressed = CompressString(tempPrint, System.Text.Encoding.UTF8) 'Return compressed byte 
        'Save to DB
        Dim VchType1 As String = frm.VchType
        ' Any database error is reported inside SavePrintScheme, so this handler does not learn
        ' whether the save succeeded.
        SavePrintScheme(VchType1, printSchemeName, PrintTemplateCompressed)
    End Sub

    ''' <summary>
    ''' Passes the voucher type, scheme name and compressed template to SP_PrintScheme on a new
    ''' clsdbConnect; any exception is shown in a message box and not rethrown.
    ''' </summary>
    Public Sub SavePrintScheme(VchType As String, Scheme As String, Template As Byte())
        Try
            Dim db As New clsdbConnect("")
            db.SP_PrintScheme(VchType, Scheme, Template)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
