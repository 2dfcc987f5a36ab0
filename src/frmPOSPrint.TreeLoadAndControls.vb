' Loads a saved print layout into the setup tree and links tree checkboxes, grid column clicks and
' layout controls on this print-setup form. LoadWindow stores the calling form, scheme and
' printer, then calls LoadTemplate and TreeLoad, and then sets the company logo. TreeLoad reads
' only the Visible values from an XML file and writes them into the tree's checkboxes, and each
' change to a checkbox raises tv_AfterCheck, which shows or hides the matching label, picture or
' grid column. Set_Ctrl_Properties writes the element layout that TreeLoad later reads back.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports System.Xml
Imports QRCoder
Imports System.Web

Partial Public Class frmPOSPrint
    Inherits System.Windows.Forms.Form

#Region "Tool Bar"

    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

#End Region

    ''' <summary>
    ''' Sets the tree's checkboxes from the saved layout file; if the file does not exist, nothing
    ''' changes and the checkboxes keep their current state.
    ''' </summary>
    Public Sub TreeLoad()
        ' The file name joins the voucher type of the calling form and the scheme, so Path
        ' "Print", VchType "Sale" and scheme "POSPrint" give "Print\Sale_POSPrint.xml"; frm and
        ' PrintScheme must already be set, which LoadWindow does first.
        Dim FileXML As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"

        If File.Exists(FileXML) Then

            Dim xmlDoc As New XmlDocument()
            xmlDoc.Load(FileXML)

            '---- Load Header
            Dim XHeader As XmlNodeList
            ' Every Header element is visited, so if there are several, the last one that holds a
            ' given control decides that control's checkbox.
            XHeader = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Header")

            Dim NodesH As System.Windows.Forms.TreeNodeCollection
            NodesH = tv.Nodes("Header").Nodes
            ' Header controls are the labels with TabIndex 0 plus the three named picture boxes;
            ' each one is looked up by its control name as a child element of Header.
            For Each itm As Control In pl.Controls

                If TypeOf itm Is Label Then
                    Dim lbl As Label = itm
                    If lbl.TabIndex = 0 Then 'Header
                        For Each n As Xml.XmlNode In XHeader
                            Try
                                ' If the Header has no element with this label's name,
                                ' SelectSingleNode returns Nothing and ChildNodes throws, and the
                                ' Catch below skips the label.
                                For Each itm1 As Xml.XmlNode In n.SelectSingleNode(lbl.Name).ChildNodes
                                    If itm1.Name = "Visible" Then
                                        For Each nodeH As System.Windows.Forms.TreeNode In NodesH
                                            If nodeH.Name = itm.Name Then
                                                ' Convert.ToBoolean accepts "True" or "False" in any
                                                ' case; any other text throws a FormatException,
                                                ' which is not caught here. The change to Checked
                                                ' raises tv_AfterCheck, and that is what applies the
                                                ' visibility to the control.
                                                nodeH.Checked = Convert.ToBoolean(itm1.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException
                                '-----Reader  can't find a Node for this control then it catches the error and passes it empty
                                '-----strings
                            End Try
                        Next
                    End If
                End If

                If TypeOf itm Is PictureBox Then
                    ' Only these three picture boxes belong to the header; the footer pictures are
                    ' handled in the second loop.
                    If itm.Name = "CompanyLogo" Or itm.Name = "Box1" Or itm.Name = "Box2" Then
                        For Each n As Xml.XmlNode In XHeader
                            Try
                                Dim itmn As XmlNodeList = n.SelectSingleNode(itm.Name).ChildNodes

                                Dim X, Y As Integer
                                X = itm.Location.X
                                Y = itm.Location.Y

                                For Each itm1 As Xml.XmlNode In itmn
                                    If itm1.Name = "Visible" Then
                                        For Each nodeH As System.Windows.Forms.TreeNode In NodesH
                                            If nodeH.Name = itm.Name Then
                                                nodeH.Checked = Convert.ToBoolean(itm1.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException
                                '-----Reader  can't find a Node for this control then it catches the error and passes it empty
                                '-----strings
                            End Try
                        Next
                    End If
                End If
            Next

            '-----Set the Detail node for the XmlReader
            '-----Set the columns
            Dim XItems As XmlNodeList
            ' Each grid column is looked up by its column name under Detail/Items, and its Visible
            ' value sets the Detail tree node with the same name.
            XItems = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Detail/Items")

            '--------Set the TreeView for all Columns
            Dim NodesD As System.Windows.Forms.TreeNodeCollection
            NodesD = tv.Nodes("Detail").Nodes
            For Each n As Xml.XmlNode In XItems
                For i As Integer = 0 To dgv.Columns.Count - 1
                    Try
                        ' A column with no saved element throws here and is skipped, so its
                        ' checkbox stays as it was.
                        For Each itm1 As Xml.XmlNode In n.SelectSingleNode(dgv.Columns(i).Name).ChildNodes
                            If itm1.Name = "Visible" Then
                                For Each nodeD As System.Windows.Forms.TreeNode In NodesD
                                    If nodeD.Name = dgv.Columns(i).Name Then
                                        ' Through tv_AfterCheck this sets
                                        ' dgv.Columns(name).Visible, so a node name must also
                                        ' exist as a grid column name.
                                        nodeD.Checked = Convert.ToBoolean(itm1.InnerText)
                                    End If
                                Next
                            End If
                        Next
                    Catch ex As NullReferenceException
                        '-----Reader  can't find a Node for this control then it catches the error and passes it empty
                        '-----strings
                    End Try
                Next
            Next

            '-----Set the Summation node for the XmlReader
            Dim XSummationItems As XmlNodeList
            XSummationItems = xmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Footer")

            Dim NodesS As System.Windows.Forms.TreeNodeCollection
            NodesS = tv.Nodes("Footer").Nodes
            ' The footer pass repeats the header pass, with labels at TabIndex 4 and the QRCode,
            ' Box3 and Box4 pictures read from Footer.
            For Each itm As Control In pl.Controls

                If TypeOf itm Is Label Then
                    Dim lbl As Label = itm
                    If lbl.TabIndex = 4 Then 'Footer
                        For Each n As Xml.XmlNode In XSummationItems
                            Try
                                For Each itm1 As Xml.XmlNode In n.SelectSingleNode(lbl.Name).ChildNodes
                                    If itm1.Name = "Visible" Then
                                        For Each node As System.Windows.Forms.TreeNode In NodesS
                                            If node.Name = itm.Name Then
                                                node.Checked = Convert.ToBoolean(itm1.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException
                                '-----Reader  can't find a Node for this control then it catches the error and passes it empty
                                '-----strings
                            End Try
                        Next
                    End If
                End If

                If TypeOf itm Is PictureBox Then
                    If itm.Name = "QRCode" Or itm.Name = "Box3" Or itm.Name = "Box4" Then
                        For Each n As Xml.XmlNode In XSummationItems
                            Try
                                Dim itmn As XmlNodeList = n.SelectSingleNode(itm.Name).ChildNodes

                                Dim X, Y As Integer
                                X = itm.Location.X
                                Y = itm.Location.Y

                                For Each itm1 As Xml.XmlNode In itmn
                                    If itm1.Name = "Visible" Then
                                        For Each node As System.Windows.Forms.TreeNode In NodesS
                                            If node.Name = itm.Name Then
                                                node.Checked = Convert.ToBoolean(itm1.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException
                                '-----Reader  can't find a Node for this control then it catches the error and passes it empty
                                '-----strings
                            End Try
                        Next
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Entry point for the form; the default scheme "POSPrint" chooses which layout file TreeLoad
    ''' reads.
    ''' </summary>
    Public Sub LoadWindow(ByVal _frm As Object, Optional ByVal _PrintScheme As String = "POSPrint", Optional ByVal _Printer As String = "")

        frm = _frm

        PrintScheme = _PrintScheme
        Printer = _Printer

        ' The fields are assigned before these calls because TreeLoad builds its file name from
        ' frm and PrintScheme.
        LoadTemplate()

        TreeLoad()

        Try
            ' A shared logo is loaded first, and a logo in a folder named by GCompanyCode replaces
            ' it when present; the shared image is then disposed, since it is no longer shown.
            Dim SharedLogo As Image = Nothing
            Dim LogoPath As String = Application.StartupPath + "//Resources//Logo.jpg"
            If File.Exists(LogoPath) Then
                SharedLogo = Image.FromFile(LogoPath)
                Me.CompanyLogo.BackgroundImage = SharedLogo
            End If
            LogoPath = Application.StartupPath + "//Resources//" + GCompanyCode + "//Logo.jpg"
            If File.Exists(LogoPath) Then
                Me.CompanyLogo.BackgroundImage = Image.FromFile(LogoPath)
                If SharedLogo IsNot Nothing Then SharedLogo.Dispose()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only level-1 nodes, the children of a section node, map to controls; the section name of the
    ''' parent decides where the control is searched.
    ''' </summary>
    Private Sub tv_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tv.AfterCheck
        If e.Node.Level = 1 Then
            If e.Node.Parent.Name = "Header" Then
                For Each itm As Control In pl.Controls
                    ' Header matching takes labels with TabIndex 0 or any picture box, and the
                    ' name check then narrows this to the node's own control. The node is also
                    ' selected and passed to NodeSelect so that the property panel follows the
                    ' toggle.
                    If itm.TabIndex = 0 Or TypeOf itm Is PictureBox Then
                        If TypeOf itm Is Label Or TypeOf itm Is PictureBox Then
                            If itm.Name = e.Node.Name Then
                                itm.Visible = e.Node.Checked
                                tv.SelectedNode = e.Node
                                NodeSelect(e.Node)
                            End If
                        End If
                    End If
                Next
            End If
            If e.Node.Parent.Name = "Detail" Then
                ' Indexing Columns by the node name needs a column with exactly that name; with
                ' none, Columns returns Nothing and setting Visible throws.
                dgv.Columns(e.Node.Name).Visible = e.Node.Checked
            End If
            ' Summation nodes toggle labels with TabIndex 3, and unlike Header and Footer they do
            ' not change the selected node.
            If e.Node.Parent.Name = "Summation" Then
                For Each itm As Control In pl.Controls
                    If itm.TabIndex = 3 Then
                        If TypeOf itm Is Label Then
                            If itm.Name = e.Node.Name Then
                                itm.Visible = e.Node.Checked
                            End If
                        End If
                    End If
                Next
            End If
            If e.Node.Parent.Name = "Footer" Then
                For Each itm As Control In pl.Controls
                    ' Footer matching takes labels with TabIndex 4 or any picture box, in the same
                    ' way as the header.
                    If itm.TabIndex = 4 Or TypeOf itm Is PictureBox Then
                        If TypeOf itm Is Label Or TypeOf itm Is PictureBox Then
                            If itm.Name = e.Node.Name Then
                                itm.Visible = e.Node.Checked
                                tv.SelectedNode = e.Node
                                NodeSelect(e.Node)
                            End If
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub dgv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv.ColumnHeaderMouseClick
        Column_Click(e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' Switches the side panel to column editing and fills it from column i; the index is kept in
    ''' Index so that later edits apply to the same column.
    ''' </summary>
    Public Sub Column_Click(ByVal i As Integer)
        gbLogo.Visible = False
        gbDetail.Visible = True
        gbControl.Visible = False

        txtCaption1.Text = dgv.Columns(i).HeaderText
        txtWidth1.Text = dgv.Columns(i).Width.ToString
        Index = i

        ' Only the three middle alignments map to text, so for example MiddleCenter shows
        ' "Center", while TopLeft or NotSet shows the placeholder "Alignment".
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
    ''' Writes eight child elements in the fixed order Text, Font, Size, X, Y, Width, Visible and
    ''' Bold inside whatever element is open on the writer; the caller must open the control's
    ''' element before and close it after. TreeLoad reads back only Visible, so that value should be
    ''' text that Convert.ToBoolean accepts.
    ''' </summary>
    Private Sub Set_Ctrl_Properties(ByVal Text As String, ByVal Font As String, ByVal Size As String, ByVal X As String, ByVal Y As String, ByVal Width As String, ByVal Visible As String, ByVal Bold As String, ByVal writer As XmlTextWriter)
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
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so errors reach the caller unchanged.
            Throw
        End Try
    End Sub

End Class
