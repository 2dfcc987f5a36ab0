<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseReport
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Supplier Wise")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Supplier Wise Detail")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SupplierWise Item Detail")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan Wise")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise Bill")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bill Wise Profit")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Daybook", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6})
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Category Wise")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manufacturer Wise")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SupplierWise Item")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summary", New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode9, TreeNode10, TreeNode11})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseReport))
        Me.cboMnf = New System.Windows.Forms.ComboBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cboItem = New System.Windows.Forms.ComboBox()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.lblMOP = New System.Windows.Forms.Label()
        Me.lblWise = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.trvMain = New System.Windows.Forms.TreeView()
        Me.cboTaxType = New System.Windows.Forms.ComboBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblVchType = New System.Windows.Forms.Label()
        Me.cboVchType = New System.Windows.Forms.ComboBox()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.cboRate = New System.Windows.Forms.ComboBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cboMnf
        '
        Me.cboMnf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMnf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMnf.FormattingEnabled = True
        Me.cboMnf.Location = New System.Drawing.Point(202, 118)
        Me.cboMnf.Name = "cboMnf"
        Me.cboMnf.Size = New System.Drawing.Size(230, 21)
        Me.cboMnf.TabIndex = 4
        '
        'cboCategory
        '
        Me.cboCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(202, 118)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(230, 21)
        Me.cboCategory.TabIndex = 4
        '
        'cboItem
        '
        Me.cboItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItem.FormattingEnabled = True
        Me.cboItem.Location = New System.Drawing.Point(202, 118)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(230, 21)
        Me.cboItem.TabIndex = 2
        '
        'cboSalesMan
        '
        Me.cboSalesMan.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSalesMan.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(202, 118)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(230, 21)
        Me.cboSalesMan.TabIndex = 5
        '
        'lblMOP
        '
        Me.lblMOP.AutoSize = True
        Me.lblMOP.Location = New System.Drawing.Point(202, 148)
        Me.lblMOP.Name = "lblMOP"
        Me.lblMOP.Size = New System.Drawing.Size(37, 13)
        Me.lblMOP.TabIndex = 5
        Me.lblMOP.Text = "MOP :"
        '
        'lblWise
        '
        Me.lblWise.AutoSize = True
        Me.lblWise.Location = New System.Drawing.Point(202, 101)
        Me.lblWise.Name = "lblWise"
        Me.lblWise.Size = New System.Drawing.Size(31, 13)
        Me.lblWise.TabIndex = 3
        Me.lblWise.Text = "Wise"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(336, 253)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(335, 196)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 9
        Me.lblTo.Text = "To :"
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Location = New System.Drawing.Point(202, 165)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(230, 21)
        Me.cboMOP.TabIndex = 8
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(336, 213)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(97, 20)
        Me.dtpTo.TabIndex = 10
        Me.dtpTo.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(202, 213)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpFrom.TabIndex = 8
        Me.dtpFrom.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(202, 196)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 7
        Me.lblFrom.Text = "From :"
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(224, 253)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 25)
        Me.btnShow.TabIndex = 11
        Me.btnShow.Text = "Show"
        Me.ToolTip.SetToolTip(Me.btnShow, "F5 To Show")
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'cboSupplier
        '
        Me.cboSupplier.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSupplier.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(202, 118)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(230, 21)
        Me.cboSupplier.TabIndex = 6
        '
        'trvMain
        '
        Me.trvMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trvMain.FullRowSelect = True
        Me.trvMain.HideSelection = False
        Me.trvMain.HotTracking = True
        Me.trvMain.Location = New System.Drawing.Point(3, 4)
        Me.trvMain.Name = "trvMain"
        TreeNode1.Name = "DayBookSupplier"
        TreeNode1.Text = "Supplier Wise"
        TreeNode2.Name = "DaybookSupplierDetail"
        TreeNode2.Text = "Supplier Wise Detail"
        TreeNode3.Name = "DaybookSupplierItem"
        TreeNode3.Text = "SupplierWise Item Detail"
        TreeNode4.Name = "DayBookSalesMan"
        TreeNode4.Text = "SalesMan Wise"
        TreeNode5.Name = "DaybookItemBill"
        TreeNode5.Text = "Item Wise Bill"
        TreeNode6.Name = "BillWiseProfit"
        TreeNode6.Text = "Bill Wise Profit"
        TreeNode7.Name = "DayBookCategory"
        TreeNode7.Text = "Daybook"
        TreeNode8.Name = "DayBookCategory"
        TreeNode8.Text = "Category Wise"
        TreeNode9.Name = "DayBookItem"
        TreeNode9.Text = "Item Wise"
        TreeNode10.Name = "DayBookMnf"
        TreeNode10.Text = "Manufacturer Wise"
        TreeNode11.Name = "SummarySupplierItem"
        TreeNode11.Text = "SupplierWise Item"
        TreeNode12.Name = "Summary"
        TreeNode12.Text = "Summary"
        Me.trvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode7, TreeNode12})
        Me.trvMain.Size = New System.Drawing.Size(187, 280)
        Me.trvMain.TabIndex = 0
        '
        'cboTaxType
        '
        Me.cboTaxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxType.FormattingEnabled = True
        Me.cboTaxType.Location = New System.Drawing.Point(202, 165)
        Me.cboTaxType.Name = "cboTaxType"
        Me.cboTaxType.Size = New System.Drawing.Size(230, 21)
        Me.cboTaxType.TabIndex = 6
        '
        'ToolTip
        '
        Me.ToolTip.IsBalloon = True
        '
        'lblVchType
        '
        Me.lblVchType.AutoSize = True
        Me.lblVchType.Location = New System.Drawing.Point(202, 58)
        Me.lblVchType.Name = "lblVchType"
        Me.lblVchType.Size = New System.Drawing.Size(56, 13)
        Me.lblVchType.TabIndex = 1
        Me.lblVchType.Text = "VchType :"
        '
        'cboVchType
        '
        Me.cboVchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVchType.FormattingEnabled = True
        Me.cboVchType.Items.AddRange(New Object() {"<ALL>", "Purchase"})
        Me.cboVchType.Location = New System.Drawing.Point(202, 74)
        Me.cboVchType.Name = "cboVchType"
        Me.cboVchType.Size = New System.Drawing.Size(230, 21)
        Me.cboVchType.TabIndex = 2
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(202, 28)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(230, 21)
        Me.cboCostCenter.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(202, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Cost Center :"
        '
        'timer
        '
        Me.timer.Interval = 500
        '
        'cboRate
        '
        Me.cboRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRate.FormattingEnabled = True
        Me.cboRate.Items.AddRange(New Object() {"PRate", "CRate"})
        Me.cboRate.Location = New System.Drawing.Point(202, 165)
        Me.cboRate.Name = "cboRate"
        Me.cboRate.Size = New System.Drawing.Size(230, 21)
        Me.cboRate.TabIndex = 19
        '
        'lblRate
        '
        Me.lblRate.AutoSize = True
        Me.lblRate.Location = New System.Drawing.Point(202, 149)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(36, 13)
        Me.lblRate.TabIndex = 20
        Me.lblRate.Text = "Rate :"
        '
        'frmPurchaseReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 296)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.lblVchType)
        Me.Controls.Add(Me.cboVchType)
        Me.Controls.Add(Me.lblMOP)
        Me.Controls.Add(Me.lblWise)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.cboMOP)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.trvMain)
        Me.Controls.Add(Me.cboSupplier)
        Me.Controls.Add(Me.cboMnf)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.cboItem)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.cboTaxType)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.cboRate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchaseReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Purchase Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboMnf As System.Windows.Forms.ComboBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox
    Friend WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Friend WithEvents lblMOP As System.Windows.Forms.Label
    Friend WithEvents lblWise As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents cboMOP As System.Windows.Forms.ComboBox
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents cboSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents cboTaxType As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblVchType As System.Windows.Forms.Label
    Friend WithEvents cboVchType As System.Windows.Forms.ComboBox
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents cboRate As System.Windows.Forms.ComboBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
End Class
