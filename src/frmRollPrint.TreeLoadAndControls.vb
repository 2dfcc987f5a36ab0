' Builds the print-layout designer's section tree and the controls it shows or hides. LoadWindow
' stores the calling form, print scheme and printer, runs LoadTemplate, then TreeLoad, then loads
' a company logo. TreeLoad reads the saved scheme XML and copies each Visible value onto the
' matching node under Header, Detail or Footer. Each check change raises tv_AfterCheck, which
' applies the node's state to the panel control or grid column with the same name. Clicking a
' column header fills the column editor, and Set_Ctrl_Properties writes one control's settings as
' XML elements.
Imports System.Data.SqlClient, System.Windows.Forms
Imports System.Drawing.Printing
Imports FlexCell
Imports System.IO
Imports System.Xml
Imports Trader.Helper

Partial Public Class frmRollPrint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both toolbar buttons only delegate, so changes to how a preview or print is produced belong
    ''' in PrintPreview and Print.
    ''' </summary>
    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    ''' <summary>
    ''' Restores tree check states from the saved scheme file and does nothing if no file exists
    ''' yet. Tree nodes, panel controls, grid columns and XML elements are all matched by the
    ''' control or column Name.
    ''' </summary>
    Public Sub TreeLoad()


        ' The file name is built from the folder, the voucher type and the scheme. For example,
        ' Path "C:\Prints", VchType "Sale" and scheme "ThermalWSPrint" give
        ' "C:\Prints\Sale_ThermalWSPrint.xml".
        Dim File As String = Path & "\" & frm.VchType & "_" & PrintScheme & ".xml"
        If System.IO.File.Exists(File) Then
            Dim XmlDoc As New Xml.XmlDocument
            XmlDoc.Load(File)
            'Header Tree Load
            Dim Nodes As Xml.XmlNodeList = XmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Header")
            Dim NodeList As Windows.Forms.TreeNodeCollection
            NodeList = tv.Nodes("Header").Nodes
            ' Header labels are told apart from the other panel labels only by TabIndex 0.
            For Each Ctrl As Control In pl.Controls
                If TypeOf Ctrl Is Label Then
                    Dim L As Label
                    L = CType(Ctrl, Label)
                    If L.TabIndex = 0 Then
                        For Each Node As Xml.XmlNode In Nodes
                            Try
                                ' SelectSingleNode returns Nothing when the file has no element
                                ' for this label, so reading ChildNodes throws the
                                ' NullReferenceException caught below. The label's tree node then
                                ' keeps its current state.
                                Dim ChildNode As Xml.XmlNodeList = Node.SelectSingleNode(L.Name).ChildNodes
                                For Each cNode As Xml.XmlNode In ChildNode
                                    If cNode.Name = "Visible" Then
                                        For Each Tree As Windows.Forms.TreeNode In NodeList
                                            If Tree.Name = Ctrl.Name Then
                                                ' The text must be True or False in any case, or
                                                ' Convert.ToBoolean throws a FormatException that is
                                                ' not caught here. Changing Checked raises
                                                ' tv_AfterCheck, which also shows or hides the
                                                ' control.
                                                Tree.Checked = Convert.ToBoolean(cNode.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
                If TypeOf Ctrl Is PictureBox Then
                    ' Only these three picture boxes belong to the Header section.
                    If Ctrl.Name = "CompanyLogo" Or Ctrl.Name = "Box1" Or Ctrl.Name = "Box2" Then
                        For Each Node As Xml.XmlNode In Nodes
                            Try
                                Dim ChildNode As Xml.XmlNodeList = Node.SelectSingleNode(Ctrl.Name).ChildNodes
                                Dim X As Integer = Ctrl.Location.X
                                Dim Y As Integer = Ctrl.Location.Y
                                For Each cNode As Xml.XmlNode In ChildNode
                                    If cNode.Name = "Visible" Then
                                        For Each Tree As Windows.Forms.TreeNode In NodeList
                                            If Tree.Name = Ctrl.Name Then
                                                Tree.Checked = Convert.ToBoolean(cNode.InnerText)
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
            'Detail Tree Load
            Dim Nodes1 As Xml.XmlNodeList = XmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Detail/Items")
            ' Detail entries are matched by grid column Name, not by header text, under
            ' /WindowsPrint/Detail/Items.
            NodeList = tv.Nodes("Detail").Nodes
            For Each Node As Xml.XmlNode In Nodes1
                For Col As Integer = 0 To dgv.Columns.Count - 1
                    Try
                        Dim ChildNode As Xml.XmlNodeList = Node.SelectSingleNode(dgv.Columns(Col).Name).ChildNodes
                        For Each cNode As Xml.XmlNode In ChildNode
                            If cNode.Name = "Visible" Then
                                For Each Tree As Windows.Forms.TreeNode In NodeList
                                    If Tree.Name = dgv.Columns(Col).Name Then
                                        Tree.Checked = Convert.ToBoolean(cNode.InnerText)
                                    End If
                                Next
                            End If
                        Next
                    Catch ex As NullReferenceException
                    End Try
                Next
            Next
            'Footer Tree Load
            Dim Nodes2 As Xml.XmlNodeList = XmlDoc.DocumentElement.SelectNodes("/WindowsPrint/Footer")
            NodeList = tv.Nodes("Footer").Nodes
            For Each cntrl As Control In pl.Controls
                If TypeOf cntrl Is Label Then
                    Dim L As Label
                    L = CType(cntrl, Label)
                    ' Footer labels are identified by TabIndex 4, in the same way as header labels
                    ' use 0.
                    If L.TabIndex = 4 Then
                        For Each Node As Xml.XmlNode In Nodes2
                            Try
                                Dim ChildNode As Xml.XmlNodeList = Node.SelectSingleNode(L.Name).ChildNodes
                                For Each cNode As Xml.XmlNode In ChildNode
                                    If cNode.Name = "Visible" Then
                                        For Each Tree As Windows.Forms.TreeNode In NodeList
                                            If Tree.Name = cntrl.Name Then
                                                Tree.Checked = Convert.ToBoolean(cNode.InnerText)
                                            End If
                                        Next
                                    End If
                                Next
                            Catch ex As NullReferenceException
                            End Try
                        Next
                    End If
                End If
                If TypeOf cntrl Is PictureBox Then
                    ' Only these three picture boxes belong to the Footer section.
                    If cntrl.Name = "QRCode" Or cntrl.Name = "Box3" Or cntrl.Name = "Box4" Then
                        For Each Node As Xml.XmlNode In Nodes2
                            Try
                                Dim ChildNode As Xml.XmlNodeList = Node.SelectSingleNode(cntrl.Name).ChildNodes
                                Dim X As Integer = cntrl.Location.X
                                Dim Y As Integer = cntrl.Location.Y
                                For Each cNode As Xml.XmlNode In ChildNode
                                    If cNode.Name = "Visible" Then
                                        For Each Tree As Windows.Forms.TreeNode In NodeList
                                            If Tree.Name = cntrl.Name Then
                                                Tree.Checked = Convert.ToBoolean(cNode.InnerText)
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
    ''' Entry point for the designer. LoadTemplate runs before TreeLoad, so the saved check states
    ''' and the visibility they trigger are applied on top of whatever the template set. The scheme
    ''' defaults to ThermalWSPrint.
    ''' </summary>
    Public Sub LoadWindow(ByVal _frm As Object, Optional ByVal _PrintScheme As String = "ThermalWSPrint", Optional ByVal _Printer As String = "")
        frm = _frm
        PrintScheme = _PrintScheme
        Printer = _Printer
        LoadTemplate()
        TreeLoad()
        Try
            ' The shared logo is loaded first. A company-specific logo under GCompanyCode then
            ' replaces it, so the specific one wins when both exist.
            Dim Path As String = Application.StartupPath & "//Resources//Logo.jpg"
            If System.IO.File.Exists(Path) Then
                CompanyLogo.BackgroundImage = System.Drawing.Image.FromFile(Path)
            End If
            Path = Application.StartupPath & "//Resources//" & GCompanyCode & "//Logo.jpg"
            If System.IO.File.Exists(Path) Then
                ' The replaced image is disposed once the new one is assigned, so two logo images
                ' are not kept alive.
                Dim OldLogo As System.Drawing.Image = CompanyLogo.BackgroundImage
                CompanyLogo.BackgroundImage = System.Drawing.Image.FromFile(Path)
                If OldLogo IsNot Nothing Then OldLogo.Dispose()
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Acts only on level-1 nodes, meaning the children of a section node. The parent's name picks
    ''' which controls the node's Checked state applies to.
    ''' </summary>
    Private Sub tv_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterCheck
        If e.Node.Level = 1 Then
            If e.Node.Parent.Name = "Header" Then
                For Each Ctrl As Control In pl.Controls
                    ' The PictureBox test bypasses the TabIndex filter. Any picture box whose name
                    ' equals the node name is toggled, whether it sits in the header or the
                    ' footer.
                    If Ctrl.TabIndex = 0 OrElse TypeOf Ctrl Is PictureBox Then
                        If TypeOf Ctrl Is Label OrElse TypeOf Ctrl Is PictureBox Then
                            If Ctrl.Name = e.Node.Name Then
                                Ctrl.Visible = e.Node.Checked
                                ' Selecting the node and calling NodeSelect keeps the property
                                ' editor on the control just toggled.
                                tv.SelectedNode = e.Node
                                NodeSelect(e.Node)
                            End If
                        End If
                    End If
                Next
            End If
            If e.Node.Parent.Name = "Detail" Then
                ' Node names under Detail must equal a grid column Name for this lookup to find a
                ' column.
                dgv.Columns(e.Node.Name).Visible = e.Node.Checked
            End If
            ' Summation labels use TabIndex 3. TreeLoad never sets these nodes, so they change
            ' only when the user checks them.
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

    Private Sub dgv_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv.ColumnHeaderMouseClick
        Column_Click(e.ColumnIndex)
    End Sub
    ''' <summary>
    ''' Switches the editor to the column group box and loads the caption and width of column i. It
    ''' also stores i in Index, the field that later column edits refer to.
    ''' </summary>
    Public Sub Column_Click(ByVal i As Integer)
        gbLogo.Visible = False
        gbDetail.Visible = True
        gbControl.Visible = False
        txtCaption1.Text = dgv.Columns(i).HeaderText
        txtWidth1.Text = dgv.Columns(i).Width.ToString
        Index = i
        ' Only the three middle alignments map to a combo entry. Any other alignment, such as
        ' TopLeft, shows the "Alignment" placeholder instead.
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
    ''' Writes the eight settings as child elements in the fixed order Text, Font, Size, X, Y,
    ''' Width, Visible and Bold. They go inside whatever element the caller has open, so the caller
    ''' must start and end that control's element. TreeLoad later reads only the Visible child from
    ''' these.
    ''' </summary>
    Private Sub Set_Ctrl_Properties(ByVal Text As String, ByVal Font As String, ByVal Size As String, ByVal X As String,
ByVal Y As String, ByVal Width As String, ByVal Visible As String, ByVal Bold As String, ByVal writer As System.Xml.XmlTextWriter)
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
