<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesReport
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Customer Wise")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CustomerWise Detail")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CustomerWise Item Detail")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan Wise")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("User Wise")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cash Book Split")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise Bill")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bill Wise Profit")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cancelled Bills")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Daybook", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Category Wise")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manufacturer Wise")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Customer Wise")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan Wise")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Counter Wise")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CustomerWise Item")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summary", New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17})
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Top Customer")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Top Item")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Other", New System.Windows.Forms.TreeNode() {TreeNode19, TreeNode20})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesReport))
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblTo = New System.Windows.Forms.Label
        Me.cboMOP = New System.Windows.Forms.ComboBox
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.lblFrom = New System.Windows.Forms.Label
        Me.btnShow = New System.Windows.Forms.Button
        Me.cboCustomer = New System.Windows.Forms.ComboBox
        Me.trvMain = New System.Windows.Forms.TreeView
        Me.lblWise = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.cboSalesMan = New System.Windows.Forms.ComboBox
        Me.cboItem = New System.Windows.Forms.ComboBox
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.cboMnf = New System.Windows.Forms.ComboBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboTaxType = New System.Windows.Forms.ComboBox
        Me.cboVchType = New System.Windows.Forms.ComboBox
        Me.lblVchType = New System.Windows.Forms.Label
        Me.cboRate = New System.Windows.Forms.ComboBox
        Me.lblRate = New System.Windows.Forms.Label
        Me.cboCounter = New System.Windows.Forms.ComboBox
        Me.bw = New System.ComponentModel.BackgroundWorker
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.cboUser = New System.Windows.Forms.ComboBox
        Me.clbCostCenter = New System.Windows.Forms.CheckedListBox
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(341, 246)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(338, 194)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 14
        Me.lblTo.Text = "To :"
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Location = New System.Drawing.Point(208, 164)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(230, 21)
        Me.cboMOP.TabIndex = 10
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(341, 211)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(97, 20)
        Me.dtpTo.TabIndex = 15
        Me.dtpTo.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(208, 211)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpFrom.TabIndex = 13
        Me.dtpFrom.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(207, 194)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 12
        Me.lblFrom.Text = "From :"
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(230, 246)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 25)
        Me.btnShow.TabIndex = 16
        Me.btnShow.Text = "Show"
        Me.ToolTip.SetToolTip(Me.btnShow, "F5 To Show")
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'cboCustomer
        '
        Me.cboCustomer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCustomer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(208, 115)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(230, 21)
        Me.cboCustomer.TabIndex = 8
        '
        'trvMain
        '
        Me.trvMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvMain.FullRowSelect = True
        Me.trvMain.HideSelection = False
        Me.trvMain.HotTracking = True
        Me.trvMain.Location = New System.Drawing.Point(3, 6)
        Me.trvMain.Name = "trvMain"
        TreeNode1.Name = "DayBookCustomer"
        TreeNode1.Text = "Customer Wise"
        TreeNode2.Name = "DayBookCustomerDetail"
        TreeNode2.Text = "CustomerWise Detail"
        TreeNode3.Name = "DaybookCustomerItem"
        TreeNode3.Text = "CustomerWise Item Detail"
        TreeNode4.Name = "DayBookSalesMan"
        TreeNode4.Text = "SalesMan Wise"
        TreeNode5.Name = "DayBookUserWise"
        TreeNode5.Text = "User Wise"
        TreeNode6.Name = "CashBookSplit"
        TreeNode6.Text = "Cash Book Split"
        TreeNode7.Name = "DayBookItemBill"
        TreeNode7.Text = "Item Wise Bill"
        TreeNode8.Name = "BillWiseProfit"
        TreeNode8.Text = "Bill Wise Profit"
        TreeNode9.Name = "CancelledBills"
        TreeNode9.Text = "Cancelled Bills"
        TreeNode10.Name = "DayBookCategory"
        TreeNode10.Text = "Daybook"
        TreeNode11.Name = "DayBookCategory"
        TreeNode11.Text = "Category Wise"
        TreeNode12.Name = "DayBookItem"
        TreeNode12.Text = "Item Wise"
        TreeNode13.Name = "DayBookMnf"
        TreeNode13.Text = "Manufacturer Wise"
        TreeNode14.Name = "SummaryCustomer"
        TreeNode14.Text = "Customer Wise"
        TreeNode15.Name = "SummarySalesMan"
        TreeNode15.Text = "SalesMan Wise"
        TreeNode16.Name = "CounterWise"
        TreeNode16.Text = "Counter Wise"
        TreeNode17.Name = "SummaryCustomerItem"
        TreeNode17.Text = "CustomerWise Item"
        TreeNode18.Name = "Summary"
        TreeNode18.Text = "Summary"
        TreeNode19.Name = "TopCustomer"
        TreeNode19.Text = "Top Customer"
        TreeNode20.Name = "TopItem"
        TreeNode20.Text = "Top Item"
        TreeNode21.Name = "Other"
        TreeNode21.Text = "Other"
        Me.trvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode18, TreeNode21})
        Me.trvMain.Size = New System.Drawing.Size(198, 265)
        Me.trvMain.TabIndex = 0
        '
        'lblWise
        '
        Me.lblWise.AutoSize = True
        Me.lblWise.Location = New System.Drawing.Point(207, 99)
        Me.lblWise.Name = "lblWise"
        Me.lblWise.Size = New System.Drawing.Size(31, 13)
        Me.lblWise.TabIndex = 3
        Me.lblWise.Text = "Wise"
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Location = New System.Drawing.Point(206, 148)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(58, 13)
        Me.lblMode.TabIndex = 9
        Me.lblMode.Text = "Tax Type :"
        '
        'cboSalesMan
        '
        Me.cboSalesMan.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSalesMan.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(208, 115)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(230, 21)
        Me.cboSalesMan.TabIndex = 6
        '
        'cboItem
        '
        Me.cboItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItem.FormattingEnabled = True
        Me.cboItem.Location = New System.Drawing.Point(208, 115)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(230, 21)
        Me.cboItem.TabIndex = 4
        '
        'cboCategory
        '
        Me.cboCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(208, 115)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(230, 21)
        Me.cboCategory.TabIndex = 7
        '
        'cboMnf
        '
        Me.cboMnf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMnf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMnf.FormattingEnabled = True
        Me.cboMnf.Location = New System.Drawing.Point(208, 115)
        Me.cboMnf.Name = "cboMnf"
        Me.cboMnf.Size = New System.Drawing.Size(230, 21)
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
        Me.cboTaxType.Location = New System.Drawing.Point(208, 164)
        Me.cboTaxType.Name = "cboTaxType"
        Me.cboTaxType.Size = New System.Drawing.Size(230, 21)
        Me.cboTaxType.TabIndex = 11
        '
        'cboVchType
        '
        Me.cboVchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVchType.FormattingEnabled = True
        Me.cboVchType.Location = New System.Drawing.Point(208, 70)
        Me.cboVchType.Name = "cboVchType"
        Me.cboVchType.Size = New System.Drawing.Size(230, 21)
        Me.cboVchType.TabIndex = 2
        '
        'lblVchType
        '
        Me.lblVchType.AutoSize = True
        Me.lblVchType.Location = New System.Drawing.Point(207, 54)
        Me.lblVchType.Name = "lblVchType"
        Me.lblVchType.Size = New System.Drawing.Size(56, 13)
        Me.lblVchType.TabIndex = 1
        Me.lblVchType.Text = "VchType :"
        '
        'cboRate
        '
        Me.cboRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRate.FormattingEnabled = True
        Me.cboRate.Items.AddRange(New Object() {"PRate", "CRate"})
        Me.cboRate.Location = New System.Drawing.Point(208, 164)
        Me.cboRate.Name = "cboRate"
        Me.cboRate.Size = New System.Drawing.Size(230, 21)
        Me.cboRate.TabIndex = 18
        Me.cboRate.Visible = False
        '
        'lblRate
        '
        Me.lblRate.AutoSize = True
        Me.lblRate.Location = New System.Drawing.Point(208, 148)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(36, 13)
        Me.lblRate.TabIndex = 19
        Me.lblRate.Text = "Rate :"
        '
        'cboCounter
        '
        Me.cboCounter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCounter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(208, 115)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(230, 21)
        Me.cboCounter.TabIndex = 22
        Me.cboCounter.Visible = False
        '
        'bw
        '
        '
        'timer
        '
        Me.timer.Interval = 500
        '
        'cboUser
        '
        Me.cboUser.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUser.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUser.FormattingEnabled = True
        Me.cboUser.Location = New System.Drawing.Point(208, 115)
        Me.cboUser.Name = "cboUser"
        Me.cboUser.Size = New System.Drawing.Size(230, 21)
        Me.cboUser.TabIndex = 23
        '
        'clbCostCenter
        '
        Me.clbCostCenter.CheckOnClick = True
        Me.clbCostCenter.FormattingEnabled = True
        Me.clbCostCenter.Location = New System.Drawing.Point(445, 27)
        Me.clbCostCenter.Name = "clbCostCenter"
        Me.clbCostCenter.Size = New System.Drawing.Size(185, 244)
        Me.clbCostCenter.TabIndex = 25
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Checked = True
        Me.chkSelectAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelectAll.Location = New System.Drawing.Point(447, 7)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chkSelectAll.TabIndex = 27
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'frmSalesReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 279)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.clbCostCenter)
        Me.Controls.Add(Me.cboUser)
        Me.Controls.Add(Me.cboCounter)
        Me.Controls.Add(Me.lblVchType)
        Me.Controls.Add(Me.cboVchType)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblWise)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.trvMain)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.cboMnf)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.cboItem)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.cboCustomer)
        Me.Controls.Add(Me.cboRate)
        Me.Controls.Add(Me.cboTaxType)
        Me.Controls.Add(Me.cboMOP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sales Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents cboMOP As System.Windows.Forms.ComboBox
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents cboCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents lblWise As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboMnf As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents cboTaxType As System.Windows.Forms.ComboBox
    Friend WithEvents cboVchType As System.Windows.Forms.ComboBox
    Friend WithEvents lblVchType As System.Windows.Forms.Label
    Friend WithEvents cboRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents cboCounter As System.Windows.Forms.ComboBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents cboUser As System.Windows.Forms.ComboBox
    Friend WithEvents clbCostCenter As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
End Class
