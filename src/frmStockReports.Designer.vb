<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockReports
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Category Wise")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manufacturer Wise")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Stock Consolidated Reports", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3})
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Category Wise")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Manufacturer Wise")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Supplier Wise")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Stock Value Reports", New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode6, TreeNode7, TreeNode8})
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Fast Moving Items")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Slow Moving Items")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Non Moving Items")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Reorder Level")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Others", New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode11, TreeNode12, TreeNode13})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockReports))
        Me.trvMain = New System.Windows.Forms.TreeView()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.cboMnf = New System.Windows.Forms.ComboBox()
        Me.cboItem = New System.Windows.Forms.ComboBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblWise = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboStockValue = New System.Windows.Forms.ComboBox()
        Me.lblStockValue = New System.Windows.Forms.Label()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.clbCostCenter = New System.Windows.Forms.CheckedListBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.cboSupplier = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'trvMain
        '
        Me.trvMain.FullRowSelect = True
        Me.trvMain.HideSelection = False
        Me.trvMain.HotTracking = True
        Me.trvMain.Location = New System.Drawing.Point(4, 4)
        Me.trvMain.Name = "trvMain"
        TreeNode1.Name = "StockCategory"
        TreeNode1.Text = "Category Wise"
        TreeNode2.Name = "StockItem"
        TreeNode2.Text = "Item Wise"
        TreeNode3.Name = "StockMnf"
        TreeNode3.Text = "Manufacturer Wise"
        TreeNode4.Name = "Node7"
        TreeNode4.Text = "Stock Consolidated Reports"
        TreeNode5.Name = "StockValueCategory"
        TreeNode5.Text = "Category Wise"
        TreeNode6.Name = "StockValueItem"
        TreeNode6.Text = "Item Wise"
        TreeNode7.Name = "StockValueMnf"
        TreeNode7.Text = "Manufacturer Wise"
        TreeNode8.Name = "StockValueSupplier"
        TreeNode8.Text = "Supplier Wise"
        TreeNode9.Name = "StockValue"
        TreeNode9.Text = "Stock Value Reports"
        TreeNode10.Name = "FastMovingItems"
        TreeNode10.Text = "Fast Moving Items"
        TreeNode11.Name = "SlowMovingItems"
        TreeNode11.Text = "Slow Moving Items"
        TreeNode12.Name = "NonMovingItems"
        TreeNode12.Text = "Non Moving Items"
        TreeNode13.Name = "ReorderLevel"
        TreeNode13.Text = "Reorder Level"
        TreeNode14.Name = "Others"
        TreeNode14.Text = "Others"
        Me.trvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode9, TreeNode14})
        Me.trvMain.ShowNodeToolTips = True
        Me.trvMain.Size = New System.Drawing.Size(185, 273)
        Me.trvMain.TabIndex = 0
        '
        'cboCategory
        '
        Me.cboCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(199, 75)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(230, 21)
        Me.cboCategory.TabIndex = 4
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(225, 241)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 25)
        Me.btnShow.TabIndex = 11
        Me.btnShow.Text = "Show"
        Me.ToolTip1.SetToolTip(Me.btnShow, "F5 to Show")
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(199, 190)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 7
        Me.lblFrom.Text = "From :"
        '
        'cboMnf
        '
        Me.cboMnf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMnf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMnf.FormattingEnabled = True
        Me.cboMnf.Location = New System.Drawing.Point(199, 75)
        Me.cboMnf.Name = "cboMnf"
        Me.cboMnf.Size = New System.Drawing.Size(230, 21)
        Me.cboMnf.TabIndex = 5
        '
        'cboItem
        '
        Me.cboItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItem.FormattingEnabled = True
        Me.cboItem.Location = New System.Drawing.Point(199, 75)
        Me.cboItem.Name = "cboItem"
        Me.cboItem.Size = New System.Drawing.Size(230, 21)
        Me.cboItem.TabIndex = 6
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(328, 190)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 9
        Me.lblTo.Text = "To :"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(329, 241)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.btnClose, "Esc to Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblWise
        '
        Me.lblWise.AutoSize = True
        Me.lblWise.Location = New System.Drawing.Point(199, 58)
        Me.lblWise.Name = "lblWise"
        Me.lblWise.Size = New System.Drawing.Size(31, 13)
        Me.lblWise.TabIndex = 3
        Me.lblWise.Text = "Wise"
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(329, 206)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(100, 20)
        Me.dtpTo.TabIndex = 10
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(200, 206)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(100, 20)
        Me.dtpFrom.TabIndex = 8
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'cboStockValue
        '
        Me.cboStockValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStockValue.Items.AddRange(New Object() {"P. Rate", "C.Rate", "S.Rate", "MRP"})
        Me.cboStockValue.Location = New System.Drawing.Point(199, 118)
        Me.cboStockValue.Name = "cboStockValue"
        Me.cboStockValue.Size = New System.Drawing.Size(230, 21)
        Me.cboStockValue.TabIndex = 2
        '
        'lblStockValue
        '
        Me.lblStockValue.AutoSize = True
        Me.lblStockValue.Location = New System.Drawing.Point(199, 102)
        Me.lblStockValue.Name = "lblStockValue"
        Me.lblStockValue.Size = New System.Drawing.Size(36, 13)
        Me.lblStockValue.TabIndex = 1
        Me.lblStockValue.Text = "Rate :"
        '
        'cboSize
        '
        Me.cboSize.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSize.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSize.FormattingEnabled = True
        Me.cboSize.Location = New System.Drawing.Point(199, 162)
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(230, 21)
        Me.cboSize.TabIndex = 15
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(199, 146)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(33, 13)
        Me.lblSize.TabIndex = 16
        Me.lblSize.Text = "Size :"
        '
        'bw
        '
        '
        'timer
        '
        Me.timer.Interval = 1000
        '
        'clbCostCenter
        '
        Me.clbCostCenter.CheckOnClick = True
        Me.clbCostCenter.FormattingEnabled = True
        Me.clbCostCenter.Location = New System.Drawing.Point(440, 18)
        Me.clbCostCenter.Name = "clbCostCenter"
        Me.clbCostCenter.Size = New System.Drawing.Size(185, 259)
        Me.clbCostCenter.TabIndex = 26
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Checked = True
        Me.chkSelectAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelectAll.Location = New System.Drawing.Point(443, 1)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chkSelectAll.TabIndex = 29
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'cboSupplier
        '
        Me.cboSupplier.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSupplier.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(199, 75)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(230, 21)
        Me.cboSupplier.TabIndex = 30
        Me.cboSupplier.Visible = False
        '
        'frmStockReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 283)
        Me.Controls.Add(Me.cboSupplier)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.clbCostCenter)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.cboSize)
        Me.Controls.Add(Me.lblStockValue)
        Me.Controls.Add(Me.cboStockValue)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.lblWise)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.trvMain)
        Me.Controls.Add(Me.cboMnf)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.cboItem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStockReports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stock Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents cboMnf As System.Windows.Forms.ComboBox
    Friend WithEvents cboItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblWise As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboStockValue As System.Windows.Forms.ComboBox
    Friend WithEvents lblStockValue As System.Windows.Forms.Label
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents clbCostCenter As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents cboSupplier As System.Windows.Forms.ComboBox
End Class
