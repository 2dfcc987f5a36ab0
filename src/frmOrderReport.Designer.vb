<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrderReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Party Wise")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan Wise")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Daybook", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10})
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Category Wise")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manufacturer Wise")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summary", New System.Windows.Forms.TreeNode() {TreeNode12, TreeNode13, TreeNode14})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrderReport))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.trvMain = New System.Windows.Forms.TreeView()
        Me.lblWise = New System.Windows.Forms.Label()
        Me.lblTaxType = New System.Windows.Forms.Label()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.cboItem = New System.Windows.Forms.ComboBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cboMnf = New System.Windows.Forms.ComboBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboTaxType = New System.Windows.Forms.ComboBox()
        Me.cboOrderType = New System.Windows.Forms.ComboBox()
        Me.lblVchType = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(519, 372)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(112, 38)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(515, 284)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 14
        Me.lblTo.Text = "To :"
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(519, 309)
        Me.dtpTo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(144, 20)
        Me.dtpTo.TabIndex = 15
        Me.dtpTo.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(318, 309)
        Me.dtpFrom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(144, 20)
        Me.dtpFrom.TabIndex = 13
        Me.dtpFrom.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(318, 283)
        Me.lblFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 12
        Me.lblFrom.Text = "From :"
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(352, 372)
        Me.btnShow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(112, 38)
        Me.btnShow.TabIndex = 16
        Me.btnShow.Text = "Show"
        Me.ToolTip.SetToolTip(Me.btnShow, "F5 To Show")
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(318, 182)
        Me.cboParty.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(343, 28)
        Me.cboParty.TabIndex = 8
        '
        'trvMain
        '
        Me.trvMain.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.trvMain.FullRowSelect = True
        Me.trvMain.HideSelection = False
        Me.trvMain.HotTracking = True
        Me.trvMain.Location = New System.Drawing.Point(4, 12)
        Me.trvMain.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.trvMain.Name = "trvMain"
        TreeNode9.Name = "PartyWise"
        TreeNode9.Text = "Party Wise"
        TreeNode10.Name = "SalesMan"
        TreeNode10.Text = "SalesMan Wise"
        TreeNode11.Name = "Daybook"
        TreeNode11.Text = "Daybook"
        TreeNode12.Name = "Item"
        TreeNode12.Text = "Item Wise"
        TreeNode13.Name = "Category"
        TreeNode13.Text = "Category Wise"
        TreeNode14.Name = "Mnf"
        TreeNode14.Text = "Manufacturer Wise"
        TreeNode15.Name = "Summary"
        TreeNode15.Text = "Summary"
        Me.trvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode15})
        Me.trvMain.Size = New System.Drawing.Size(292, 406)
        Me.trvMain.TabIndex = 0
        '
        'lblWise
        '
        Me.lblWise.AutoSize = True
        Me.lblWise.Location = New System.Drawing.Point(318, 157)
        Me.lblWise.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWise.Name = "lblWise"
        Me.lblWise.Size = New System.Drawing.Size(31, 13)
        Me.lblWise.TabIndex = 3
        Me.lblWise.Text = "Wise"
        '
        'lblTaxType
        '
        Me.lblTaxType.AutoSize = True
        Me.lblTaxType.Location = New System.Drawing.Point(318, 218)
        Me.lblTaxType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTaxType.Name = "lblTaxType"
        Me.lblTaxType.Size = New System.Drawing.Size(58, 13)
        Me.lblTaxType.TabIndex = 9
        Me.lblTaxType.Text = "Tax Type :"
        '
        'cboSalesMan
        '
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(318, 182)
        Me.cboSalesMan.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(343, 28)
        Me.cboSalesMan.TabIndex = 6
        '
        'cboItem
        '
        Me.cboItem.FormattingEnabled = True
        Me.cboItem.Location = New System.Drawing.Point(318, 182)
        Me.cboItem.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(343, 28)
        Me.cboItem.TabIndex = 4
        '
        'cboCategory
        '
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(318, 182)
        Me.cboCategory.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(343, 28)
        Me.cboCategory.TabIndex = 7
        '
        'cboMnf
        '
        Me.cboMnf.FormattingEnabled = True
        Me.cboMnf.Location = New System.Drawing.Point(318, 182)
        Me.cboMnf.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboMnf.Name = "cboMnf"
        Me.cboMnf.Size = New System.Drawing.Size(343, 28)
        Me.cboMnf.TabIndex = 5
        '
        'ToolTip
        '
        Me.ToolTip.IsBalloon = True
        '
        'cboTaxType
        '
        Me.cboTaxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxType.FormattingEnabled = True
        Me.cboTaxType.Location = New System.Drawing.Point(318, 243)
        Me.cboTaxType.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboTaxType.Name = "cboTaxType"
        Me.cboTaxType.Size = New System.Drawing.Size(160, 28)
        Me.cboTaxType.TabIndex = 11
        '
        'cboOrderType
        '
        Me.cboOrderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrderType.FormattingEnabled = True
        Me.cboOrderType.Location = New System.Drawing.Point(318, 115)
        Me.cboOrderType.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboOrderType.Name = "cboOrderType"
        Me.cboOrderType.Size = New System.Drawing.Size(343, 28)
        Me.cboOrderType.TabIndex = 2
        '
        'lblVchType
        '
        Me.lblVchType.AutoSize = True
        Me.lblVchType.Location = New System.Drawing.Point(318, 89)
        Me.lblVchType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVchType.Name = "lblVchType"
        Me.lblVchType.Size = New System.Drawing.Size(66, 13)
        Me.lblVchType.TabIndex = 1
        Me.lblVchType.Text = "Order Type :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(318, 45)
        Me.cboCostCenter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(343, 28)
        Me.cboCostCenter.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(318, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Cost Center :"
        '
        'bw
        '
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Items.AddRange(New Object() {"<ALL>", "Processed", "Pending"})
        Me.cboStatus.Location = New System.Drawing.Point(501, 243)
        Me.cboStatus.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(160, 28)
        Me.cboStatus.TabIndex = 20
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(498, 218)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(43, 13)
        Me.lblStatus.TabIndex = 21
        Me.lblStatus.Text = "Status :"
        '
        'frmOrderReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 432)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.lblVchType)
        Me.Controls.Add(Me.cboOrderType)
        Me.Controls.Add(Me.lblTaxType)
        Me.Controls.Add(Me.lblWise)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.trvMain)
        Me.Controls.Add(Me.cboMnf)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.cboItem)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.cboParty)
        Me.Controls.Add(Me.cboTaxType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrderReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Order Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents cboParty As System.Windows.Forms.ComboBox
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents lblWise As System.Windows.Forms.Label
    Friend WithEvents lblTaxType As System.Windows.Forms.Label
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboMnf As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboTaxType As System.Windows.Forms.ComboBox
    Friend WithEvents cboOrderType As System.Windows.Forms.ComboBox
    Friend WithEvents lblVchType As System.Windows.Forms.Label
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
