' Loads a saved print layout from an XML template, applies it to the designer form's controls, and
' lets the user edit and save that layout. LoadTemplate builds the file name from Path, frm's
' VchType and PrintScheme. It then reads the Settings, Header, Detail/Items, Summation and Footer
' sections in that order, matching XML elements to controls, grid columns and tree nodes by their
' Name. The click handlers copy values between the edit group boxes and the control being edited.
' Saving reads back the same XML file, passes its text through CompressString and stores the bytes
' for the voucher type and scheme name through clsdbConnect.
Imports System.IO
Imports System.Xml
Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the template file to the settings fields, the header and footer controls inside pl,
    ''' the dgv columns and the Summation tree nodes. Any control whose element is absent from the
    ''' template keeps the values it already has.
    ''' </summary>
    Private Sub LoadTemplate()
        ' For example, VchType "Sales" and PrintScheme "POSPrint" give Path followed by
        ' "\Sales_POSPrint.xml". SaveToolStripButton_Click uses the same formula to find the file.
        Dim sPath As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"

        ' When no template exists yet, nothing is changed and the form keeps its designer
        ' defaults.
        If File.Exists(sPath) Then

            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(sPath)


            ' The XPath is absolute from the document root. If several Settings elements exist,
            ' each is applied in document order, so later values overwrite earlier ones.
            Dim SelectedSettings As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Settings")

            ' Each child element is matched by exact, case-sensitive name. Elements with any other
            ' name are ignored.
            For Each xNode As XmlNode In SelectedSettings
                Dim xList = xNode.ChildNodes
                For Each x As XmlNode In xList

                    If x.Name = "PaperWidth" Then
                        txtPaperWidth.Text = x.InnerText
                    End If

                    If x.Name = "HeaderHeight" Then
                        txtHeaderHeight.Text = x.InnerText
                    End If

                    If x.Name = "FooterHeight" Then
                        txtFooterHeight.Text = x.InnerText
                    End If

                    If x.Name = "VerticalLine" Then
                        ' Assigning the element text to Checked relies on Visual Basic converting
                        ' strings such as "True" or "False" to Boolean. Text that cannot convert
                        ' raises InvalidCastException, which this method does not catch.
                        chkVerticalLine.Checked = x.InnerText
                    End If

                    If x.Name = "ItemLine2" Then
                        chkItemLine2.Checked = x.InnerText
                    End If

                    If x.Name = "ItemFont" Then
                        cboItemFont.Text = x.InnerText
                    End If

                    If x.Name = "ItemSize" Then
                        txtItemSize.Text = x.InnerText
                    End If

                    If x.Name = "ItemWidth" Then
                        txtItemWidth.Text = x.InnerText
                    End If

                    If x.Name = "DescriptionASLine2" Then
                        chkDescriptionASLine2.Checked = x.InnerText
                    End If

                    If x.Name = "CashDrawer" Then
                        chkCashDrawer.Checked = x.InnerText
                    End If
                    If x.Name = "DoubleHeaderHeight" Then
                        chkDoubleHeaderHeight.Checked = x.InnerText
                    End If


                Next

            Next


            ' Header elements are looked up per control by the control's Name, so the XML element
            ' names must equal the designer control names.
            Dim SelectedHeaders As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Header")

            ' Labels with TabIndex 0 are treated as header labels and labels with TabIndex 4 as
            ' footer labels later on. TabIndex therefore works as a section marker, and changing
            ' it in the designer moves a label between sections.
            For Each c As Control In pl.Controls
                If TypeOf c Is Label Then
                    Dim Lbl As Label = c
                    If Lbl.TabIndex = 0 Then

                        For Each xNode As XmlNode In SelectedHeaders
                            Try
                                ' If the template has no element named after this label,
                                ' SelectSingleNode returns Nothing. Reading ChildNodes then throws
                                ' NullReferenceException, which the Catch below swallows, leaving
                                ' the label untouched.
                                Dim xList = xNode.SelectSingleNode(Lbl.Name).ChildNodes
                                ' Both coordinates start from the current location, so a template
                                ' that gives only X or only Y keeps the other coordinate. The
                                ' location is assigned once, after all child elements are read.
                                Dim LocX As Integer = Lbl.Location.X
                                Dim LocY As Integer = Lbl.Location.Y
                                Dim FontName As String = ""
                                Dim Size As Single = 0
                                Dim Bold As Boolean = False

                                For Each x As XmlNode In xList

                                    If x.Name = "Text" Then
                                        Lbl.Text = x.InnerText
                                    End If

                                    If x.Name = "X" Then
                                        ' Convert.ToInt32 throws FormatException on non-numeric
                                        ' text. Only NullReferenceException is caught here, so
                                        ' such text ends the whole load.
                                        LocX = Convert.ToInt32(x.InnerText)
                                    End If


                                    If x.Name = "Y" Then
                                        LocY = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Width" Then
                                        Lbl.Width = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Font" Then
                                        FontName = x.InnerText
                                    End If

                                    If x.Name = "Size" Then
                                        Size = Convert.ToSingle(x.InnerText)
                                    End If

                                    If x.Name = "Visible" Then
                                        Lbl.Visible = Convert.ToBoolean(x.InnerText)
                                    End If

                                    If x.Name = "Bold" Then
                                        Bold = Convert.ToBoolean(x.InnerText)
                                    End If

                                Next

                                Dim loc As Point = New Point(LocX, LocY)
                                Lbl.Location = loc

                                ' Font name, size and bold flag can appear in any order in the
                                ' XML, so they are collected first and combined here. For example,
                                ' Font "Arial", Size "9" and Bold "true" give a 9-point bold Arial
                                ' font.
                                Dim Sz As Font = New Font(FontName, Size, FontStyle.Regular)
                                If Bold = True Then
                                    Sz = New Font(FontName, Size, FontStyle.Bold)
                                End If
                                Lbl.Font = Sz
                            Catch ex As NullReferenceException
                            End Try

                        Next
                    End If
                End If

                If TypeOf c Is PictureBox Then

                    ' Only these three picture boxes belong to the header. QRCode, Box3 and Box4
                    ' are handled in the footer pass.
                    If c.Name = "CompanyLogo" Or c.Name = "Box1" Or c.Name = "Box2" Then
                        For Each xNode As XmlNode In SelectedHeaders
                            Try
                                ' Picture boxes use the same lookup and location logic as the
                                ' labels, but they take Height instead of text and font settings.
                                Dim xList = xNode.SelectSingleNode(c.Name).ChildNodes
                                Dim LocX As Integer = c.Location.X
                                Dim LocY As Integer = c.Location.Y

                                For Each x As XmlNode In xList


                                    If x.Name = "X" Then
                                        LocX = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Y" Then
                                        LocY = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Width" Then
                                        c.Width = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Height" Then
                                        c.Height = Convert.ToInt32(x.InnerText)
                                    End If


                                    If x.Name = "Visible" Then
                                        c.Visible = Convert.ToBoolean(x.InnerText)
                                    End If

                                Next

                                Dim loc As Point = New Point(LocX, LocY)
                                c.Location = loc

                            Catch ex As NullReferenceException
                            End Try

                        Next
                    End If
                End If

            Next

            ' Each Items element holds one child element per grid column, named after the column's
            ' Name property.
            Dim SelectedDetail As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Detail/Items")

            For Each xNode As XmlNode In SelectedDetail
                For ColIndex As Integer = 0 To dgv.Columns.Count - 1
                    Try
                        ' Columns that have no element in the template throw here and keep their
                        ' current header text, width, visibility and order.
                        Dim xList = xNode.SelectSingleNode(dgv.Columns(ColIndex).Name).ChildNodes

                        For Each x As XmlNode In xList
                            If x.Name = "Text" Then
                                dgv.Columns(ColIndex).HeaderText = x.InnerText
                            End If

                            If x.Name = "Width" Then
                                dgv.Columns(ColIndex).Width = Convert.ToInt32(x.InnerText)
                            End If

                            If x.Name = "Visible" Then
                                dgv.Columns(ColIndex).Visible = Convert.ToBoolean(x.InnerText)
                            End If

                            ' Only the header cell's alignment is set. Any text other than Left,
                            ' Center or Right leaves the alignment unchanged.
                            If x.Name = "Alignment" Then
                                If x.InnerText = "Left" Then
                                    dgv.Columns(ColIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                End If

                                If x.InnerText = "Center" Then
                                    dgv.Columns(ColIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                End If

                                If x.InnerText = "Right" Then
                                    dgv.Columns(ColIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                                End If
                            End If

                            ' Setting DisplayIndex on a DataGridView column shifts the other
                            ' columns' display indexes. The final order therefore depends on
                            ' applying these values in column-index order.
                            If x.Name = "DisplayIndex" Then
                                dgv.Columns(ColIndex).DisplayIndex = Convert.ToInt32(x.InnerText)
                            End If
                        Next

                    Catch ex As NullReferenceException

                    End Try

                Next
            Next

            Dim SelectedSummation As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Summation")

            ' Only the children of the tree node keyed "Summation" are matched. Each child's check
            ' state comes from the Visible element under the XML element with the same name.
            Dim AttachedSummation As System.Windows.Forms.TreeNodeCollection = tv.Nodes("Summation").Nodes
            For Each n1 As System.Windows.Forms.TreeNode In AttachedSummation

                For Each xNode As XmlNode In SelectedSummation
                    Try
                        Dim xList = xNode.SelectSingleNode(n1.Name).ChildNodes

                        For Each x As XmlNode In xList
                            If x.Name = "Visible" Then
                                n1.Checked = Convert.ToBoolean(x.InnerText)
                            End If
                        Next
                    Catch ex As NullReferenceException

                    End Try

                Next
            Next


            Dim SelectedFooters As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Footer")

            ' The footer pass repeats the header logic against the Footer section. It picks labels
            ' with TabIndex 4 and a different set of picture boxes.
            For Each c As Control In pl.Controls
                If TypeOf c Is Label Then
                    Dim Lbl As Label = c
                    If Lbl.TabIndex = 4 Then

                        For Each xNode As XmlNode In SelectedFooters
                            Try
                                ' A footer label without a matching element throws
                                ' NullReferenceException here and is skipped without changes.
                                Dim xList = xNode.SelectSingleNode(Lbl.Name).ChildNodes
                                Dim LocX As Integer = Lbl.Location.X
                                Dim LocY As Integer = Lbl.Location.Y
                                Dim FontName As String = ""
                                Dim Size As Single = 0
                                Dim Bold As Boolean = False

                                For Each x As XmlNode In xList

                                    If x.Name = "Text" Then
                                        Lbl.Text = x.InnerText
                                    End If

                                    If x.Name = "X" Then
                                        LocX = Convert.ToInt32(x.InnerText)
                                    End If


                                    If x.Name = "Y" Then
                                        LocY = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Width" Then
                                        Lbl.Width = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Font" Then
                                        FontName = x.InnerText
                                    End If

                                    If x.Name = "Size" Then
                                        Size = Convert.ToSingle(x.InnerText)
                                    End If

                                    If x.Name = "Visible" Then
                                        Lbl.Visible = Convert.ToBoolean(x.InnerText)
                                    End If

                                    If x.Name = "Bold" Then
                                        Bold = Convert.ToBoolean(x.InnerText)
                                    End If

                                Next

                                Dim loc As Point = New Point(LocX, LocY)
                                Lbl.Location = loc

                                ' The font is built the same way as for header labels. A Bold
                                ' value of true replaces the regular font with a bold one of the
                                ' same name and size.
                                Dim Sz As Font = New Font(FontName, Size, FontStyle.Regular)
                                If Bold = True Then
                                    Sz = New Font(FontName, Size, FontStyle.Bold)
                                End If
                                Lbl.Font = Sz
                            Catch ex As NullReferenceException
                            End Try

                        Next
                    End If
                End If

                If TypeOf c Is PictureBox Then

                    ' These three picture boxes are positioned and sized from the Footer section
                    ' only.
                    If c.Name = "QRCode" Or c.Name = "Box3" Or c.Name = "Box4" Then
                        For Each xNode As XmlNode In SelectedFooters
                            Try
                                Dim xList = xNode.SelectSingleNode(c.Name).ChildNodes
                                Dim LocX As Integer = c.Location.X
                                Dim LocY As Integer = c.Location.Y

                                For Each x As XmlNode In xList


                                    If x.Name = "X" Then
                                        LocX = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Y" Then
                                        LocY = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Width" Then
                                        c.Width = Convert.ToInt32(x.InnerText)
                                    End If

                                    If x.Name = "Height" Then
                                        c.Height = Convert.ToInt32(x.InnerText)
                                    End If


                                    If x.Name = "Visible" Then
                                        c.Visible = Convert.ToBoolean(x.InnerText)
                                    End If

                                Next

                                Dim loc As Point = New Point(LocX, LocY)
                                c.Location = loc

                            Catch ex As NullReferenceException
                            End Try

                        Next
                    End If
                End If

            Next

        End If


    End Sub

    ''' <summary>
    ''' Copies the caption, width and alignment from the column edit fields onto the dgv column at
    ''' Index. A non-numeric width shows the error message, but the caption has already been applied
    ''' by then.
    ''' </summary>
    Private Sub btnUpdate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate1.Click
        Try
            dgv.Columns(Index).HeaderText = txtCaption1.Text
            dgv.Columns(Index).Width = Convert.ToInt32(txtWidth1.Text)
            ' Alignment text other than Left, Center or Right leaves the header alignment as it
            ' was.
            If cboAlignment.Text = "Left" Then
                dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            End If
            If cboAlignment.Text = "Center" Then
                dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
            If cboAlignment.Text = "Right" Then
                dgv.Columns(Index).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the grid switches the edit area to the general control group and shows the grid's
    ''' current font name and point size there.
    ''' </summary>
    Private Sub dgv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.Click
        Try
            gbControl.Visible = True
            gbDetail.Visible = False
            gbLogo.Visible = False
            cboFont.Text = dgv.Font.Name
            txtSize.Text = dgv.Font.Size.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Repaints the layout panel so that moved or resized controls are redrawn.
    ''' </summary>
    Private Sub Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pl.Refresh()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim openFile1 As New OpenFileDialog()
            ' The filter lists label and pattern pairs. FilterIndex is 1-based, so JPG files are
            ' offered first.
            openFile1.Filter = "JPG Files (*.jpg)|*.jpg|JPEG Files (*.jpeg)|*.jpeg|PNG Files (*.png)|*.png|GIF Files (*.gif)|*.gif"
            openFile1.FilterIndex = 1
            openFile1.Multiselect = False
            If openFile1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtPath.Text = openFile1.FileName
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Replaces the company logo when a file path has been chosen. It then applies the position and
    ''' size fields, which happens even when the path is empty.
    ''' </summary>
    Private Sub btnUpdate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate2.Click
        Try
            If txtPath.Text <> "" Then
                Try
                    ' Image.FromFile keeps its file open, so the current image is disposed first
                    ' to let File.Copy overwrite Logo.jpg. When there is no image yet, the
                    ' resulting exception is ignored.
                    CompanyLogo.BackgroundImage.Dispose()
                    CompanyLogo.BackgroundImage = Nothing
                Catch ex As Exception
                End Try
                Dim logoFileName As String = System.IO.Path.GetFileName(txtPath.Text)
                ' The chosen file is always stored as Logo.jpg in the company's Resources folder,
                ' whatever its original extension, and any existing file is overwritten.
                File.Copy(txtPath.Text, Application.StartupPath + "//Resources//" + GCompanyCode + "//" + "Logo.jpg", True)
                CompanyLogo.BackgroundImage = Image.FromFile(Application.StartupPath + "//" + "Resources" + "//" + GCompanyCode + "//" + "Logo.jpg")
            End If
            ' The position and size fields must hold integers. Otherwise the message box shows the
            ' conversion error and the logo keeps its old location and size.
            Dim loc As Point = New Point(Convert.ToInt32(txtLX.Text), Convert.ToInt32(txtLY.Text))
            CompanyLogo.Location = loc
            CompanyLogo.Width = Convert.ToInt32(txtLWidth.Text)
            CompanyLogo.Height = Convert.ToInt32(txtLHeight.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the logo's current position and size into the logo edit fields and shows only the logo
    ''' group box. This lets btnUpdate2_Click start from the present values.
    ''' </summary>
    Private Sub CompanyLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CompanyLogo.Click
        Try
            txtLX.Text = CompanyLogo.Location.X.ToString
            txtLY.Text = CompanyLogo.Location.Y.ToString
            txtLWidth.Text = CompanyLogo.Width.ToString
            txtLHeight.Text = CompanyLogo.Height.ToString
            gbLogo.Visible = True
            gbControl.Visible = False
            gbDetail.Visible = False
            gbBox.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Calls Save first and then reads the template file from disk. The database therefore receives
    ''' whatever XML that file holds after Save returns.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
        Dim sPath As String
        ' The path is built with the same formula as in LoadTemplate, so the file read here is the
        ' one that LoadTemplate loads.
        sPath = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        Dim PrintName As String = PrintScheme
        ' The scheme "POSPrint" is stored under the name "POS Print". Every other scheme keeps its
        ' name as is.
        If PrintScheme = "POSPrint" Then
            PrintName = "POS Print"
        End If

        Dim sr As New StreamReader(sPath)
        Dim Content As String = sr.ReadToEnd
        sr.Close()
        ' The XML text is passed to CompressString as UTF-8, and the returned byte array is what
        ' gets stored.
        Dim Template() As Byte = CompressString(Content, System.Text.Encoding.UTF8)
        Dim VchType As String = frm.VchType
        SavePrintScheme(VchType, PrintName, Template)

    End Sub

    ''' <summary>
    ''' Stores the template bytes keyed by voucher type and scheme name through the database class's
    ''' SP_PrintScheme call.
    ''' </summary>
    Public Sub SavePrintScheme(ByVal VchType As String, ByVal Scheme As String, ByVal Template() As Byte)
        Try
            Dim db As New clsdbConnect("")
            db.SP_PrintScheme(VchType, Scheme, Template)

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the save handler finishes normally
            ' even when storing fails.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
