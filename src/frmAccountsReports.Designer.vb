<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountsReports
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
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ledger")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Group")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ledger Reports", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Customer Wise")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan Wise")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bill Wise")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Customer Wise Ageing")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Outstanding Customer", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5, TreeNode6, TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Supplier Wise")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bill Wise")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Supplier Wise Ageing")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Outstanding Supplier", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode10, TreeNode11})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountsReports))
        Me.cboLedger = New System.Windows.Forms.ComboBox
        Me.cboCustomer = New System.Windows.Forms.ComboBox
        Me.cboSalesMan = New System.Windows.Forms.ComboBox
        Me.lblWise = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblTo = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.lblFrom = New System.Windows.Forms.Label
        Me.btnShow = New System.Windows.Forms.Button
        Me.trvMain = New System.Windows.Forms.TreeView
        Me.cboSupplier = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboGroup = New System.Windows.Forms.ComboBox
        Me.lblGroup = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoSummary = New System.Windows.Forms.RadioButton
        Me.rdoDetail = New System.Windows.Forms.RadioButton
        Me.clbCostCenter = New System.Windows.Forms.CheckedListBox
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboLedger
        '
        Me.cboLedger.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLedger.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLedger.BackColor = System.Drawing.Color.White
        Me.cboLedger.FormattingEnabled = True
        Me.cboLedger.Location = New System.Drawing.Point(178, 96)
        Me.cboLedger.Name = "cboLedger"
        Me.cboLedger.Size = New System.Drawing.Size(200, 21)
        Me.cboLedger.TabIndex = 6
        '
        'cboCustomer
        '
        Me.cboCustomer.AccessibleRole = System.Windows.Forms.AccessibleRole.SpinButton
        Me.cboCustomer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCustomer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(178, 96)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(200, 21)
        Me.cboCustomer.TabIndex = 7
        '
        'cboSalesMan
        '
        Me.cboSalesMan.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSalesMan.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(178, 96)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(200, 21)
        Me.cboSalesMan.TabIndex = 4
        '
        'lblWise
        '
        Me.lblWise.AutoSize = True
        Me.lblWise.Location = New System.Drawing.Point(177, 79)
        Me.lblWise.Name = "lblWise"
        Me.lblWise.Size = New System.Drawing.Size(31, 13)
        Me.lblWise.TabIndex = 3
        Me.lblWise.Text = "Wise"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(282, 220)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.btnClose, "Esc to Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(278, 130)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 10
        Me.lblTo.Text = "To :"
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(281, 147)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(97, 20)
        Me.dtpTo.TabIndex = 11
        Me.dtpTo.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(178, 147)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpFrom.TabIndex = 9
        Me.dtpFrom.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(176, 130)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 8
        Me.lblFrom.Text = "From :"
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(200, 220)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 25)
        Me.btnShow.TabIndex = 12
        Me.btnShow.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.btnShow, "F5 to Show")
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'trvMain
        '
        Me.trvMain.FullRowSelect = True
        Me.trvMain.HideSelection = False
        Me.trvMain.HotTracking = True
        Me.trvMain.Location = New System.Drawing.Point(3, 3)
        Me.trvMain.Name = "trvMain"
        TreeNode1.Name = "Ledger"
        TreeNode1.Text = "Ledger"
        TreeNode2.Name = "Group"
        TreeNode2.Text = "Group"
        TreeNode3.Name = "DayBookCategory"
        TreeNode3.Text = "Ledger Reports"
        TreeNode4.Name = "OutstandCustWise"
        TreeNode4.Text = "Customer Wise"
        TreeNode5.Name = "OutstandSalesManWise"
        TreeNode5.Text = "SalesMan Wise"
        TreeNode6.Name = "OutstandCustBillWise"
        TreeNode6.Text = "Bill Wise"
        TreeNode7.Name = "CustomerWiseAgeing"
        TreeNode7.Text = "Customer Wise Ageing"
        TreeNode8.Name = "OutstandCust"
        TreeNode8.Text = "Outstanding Customer"
        TreeNode9.Name = "OutstandSuppWise"
        TreeNode9.Text = "Supplier Wise"
        TreeNode10.Name = "OutstandSuppBillWise"
        TreeNode10.Text = "Bill Wise"
        TreeNode11.Name = "SupplierWiseAgeing"
        TreeNode11.Text = "Supplier Wise Ageing"
        TreeNode12.Name = "OutstandSupp"
        TreeNode12.Text = "Outstanding Supplier"
        Me.trvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode8, TreeNode12})
        Me.trvMain.Size = New System.Drawing.Size(170, 265)
        Me.trvMain.TabIndex = 0
        '
        'cboSupplier
        '
        Me.cboSupplier.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSupplier.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSupplier.BackColor = System.Drawing.Color.White
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(178, 96)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(200, 21)
        Me.cboSupplier.TabIndex = 5
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'cboGroup
        '
        Me.cboGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboGroup.BackColor = System.Drawing.Color.White
        Me.cboGroup.FormattingEnabled = True
        Me.cboGroup.Location = New System.Drawing.Point(178, 49)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(200, 21)
        Me.cboGroup.TabIndex = 2
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Location = New System.Drawing.Point(176, 32)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(42, 13)
        Me.lblGroup.TabIndex = 1
        Me.lblGroup.Text = "Group :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoSummary)
        Me.GroupBox1.Controls.Add(Me.rdoDetail)
        Me.GroupBox1.Location = New System.Drawing.Point(178, 171)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 37)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'rdoSummary
        '
        Me.rdoSummary.AutoSize = True
        Me.rdoSummary.Checked = True
        Me.rdoSummary.Location = New System.Drawing.Point(6, 13)
        Me.rdoSummary.Name = "rdoSummary"
        Me.rdoSummary.Size = New System.Drawing.Size(68, 17)
        Me.rdoSummary.TabIndex = 16
        Me.rdoSummary.TabStop = True
        Me.rdoSummary.Text = "Summary"
        Me.rdoSummary.UseVisualStyleBackColor = True
        '
        'rdoDetail
        '
        Me.rdoDetail.AutoSize = True
        Me.rdoDetail.Location = New System.Drawing.Point(104, 13)
        Me.rdoDetail.Name = "rdoDetail"
        Me.rdoDetail.Size = New System.Drawing.Size(52, 17)
        Me.rdoDetail.TabIndex = 16
        Me.rdoDetail.Text = "Detail"
        Me.rdoDetail.UseVisualStyleBackColor = True
        '
        'clbCostCenter
        '
        Me.clbCostCenter.CheckOnClick = True
        Me.clbCostCenter.FormattingEnabled = True
        Me.clbCostCenter.Location = New System.Drawing.Point(384, 24)
        Me.clbCostCenter.Name = "clbCostCenter"
        Me.clbCostCenter.Size = New System.Drawing.Size(185, 244)
        Me.clbCostCenter.TabIndex = 27
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Checked = True
        Me.chkSelectAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelectAll.Location = New System.Drawing.Point(386, 4)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chkSelectAll.TabIndex = 29
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'frmAccountsReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 272)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.clbCostCenter)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.cboGroup)
        Me.Controls.Add(Me.cboSupplier)
        Me.Controls.Add(Me.cboLedger)
        Me.Controls.Add(Me.cboCustomer)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.lblWise)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.trvMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountsReports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Accounts Reports"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboLedger As System.Windows.Forms.ComboBox
    Friend WithEvents cboCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents lblWise As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents cboSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSummary As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDetail As System.Windows.Forms.RadioButton
    Friend WithEvents clbCostCenter As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
End Class
