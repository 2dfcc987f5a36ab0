<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItem))
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtPRate = New System.Windows.Forms.TextBox()
        Me.txtSRate = New System.Windows.Forms.TextBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cboMnf = New System.Windows.Forms.ComboBox()
        Me.lblItemCode = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.LblCategory = New System.Windows.Forms.Label()
        Me.lblPRate = New System.Windows.Forms.Label()
        Me.lblSRate = New System.Windows.Forms.Label()
        Me.lblMnf = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblMRPPer = New System.Windows.Forms.Label()
        Me.lblSRatePer = New System.Windows.Forms.Label()
        Me.txtSRatePer = New System.Windows.Forms.TextBox()
        Me.txtPRatePer = New System.Windows.Forms.TextBox()
        Me.lblOpStock = New System.Windows.Forms.Label()
        Me.txtOpStock = New System.Windows.Forms.TextBox()
        Me.chkPurchase = New System.Windows.Forms.CheckBox()
        Me.lblRack = New System.Windows.Forms.Label()
        Me.chkSales = New System.Windows.Forms.CheckBox()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.cboUnit = New System.Windows.Forms.ComboBox()
        Me.txtRack = New System.Windows.Forms.TextBox()
        Me.lblROL = New System.Windows.Forms.Label()
        Me.txtROL = New System.Windows.Forms.TextBox()
        Me.cboItemType = New System.Windows.Forms.ComboBox()
        Me.chkRowMaterial = New System.Windows.Forms.CheckBox()
        Me.chkStatus = New System.Windows.Forms.CheckBox()
        Me.txtPLUNo = New System.Windows.Forms.TextBox()
        Me.cboBarcodeType = New System.Windows.Forms.ComboBox()
        Me.txtBatchCode = New System.Windows.Forms.TextBox()
        Me.chkExpiry = New System.Windows.Forms.CheckBox()
        Me.tipItem = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnExpand = New System.Windows.Forms.Button()
        Me.cboParentItem = New System.Windows.Forms.ComboBox()
        Me.chkReset = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPLUNo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.txtSRate1 = New System.Windows.Forms.TextBox()
        Me.txtMRP1 = New System.Windows.Forms.TextBox()
        Me.cboSalesUnit = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCRatio = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbSalesUnit = New System.Windows.Forms.GroupBox()
        Me.chkSalesUnit = New System.Windows.Forms.CheckBox()
        Me.txtVAT = New System.Windows.Forms.TextBox()
        Me.txtPVAT = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDiscountPer = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblParentItem = New System.Windows.Forms.Label()
        Me.gbLoose = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPCS = New System.Windows.Forms.TextBox()
        Me.chkLooseItem = New System.Windows.Forms.CheckBox()
        Me.gbSalesUnit.SuspendLayout()
        Me.gbLoose.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtItemCode
        '
        Me.txtItemCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemCode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemCode.Location = New System.Drawing.Point(100, 59)
        Me.txtItemCode.MaxLength = 50
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(240, 21)
        Me.txtItemCode.TabIndex = 3
        Me.tipItem.SetToolTip(Me.txtItemCode, "Item Code Should be Unique")
        '
        'txtItemName
        '
        Me.txtItemName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtItemName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtItemName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtItemName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.Location = New System.Drawing.Point(100, 27)
        Me.txtItemName.MaxLength = 100
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(240, 21)
        Me.txtItemName.TabIndex = 1
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(445, 187)
        Me.txtDescription.MaxLength = 200
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(240, 50)
        Me.txtDescription.TabIndex = 51
        '
        'txtPRate
        '
        Me.txtPRate.Location = New System.Drawing.Point(24, 149)
        Me.txtPRate.Name = "txtPRate"
        Me.txtPRate.Size = New System.Drawing.Size(70, 20)
        Me.txtPRate.TabIndex = 8
        Me.txtPRate.Text = "0.00"
        Me.txtPRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSRate
        '
        Me.txtSRate.Location = New System.Drawing.Point(133, 149)
        Me.txtSRate.Name = "txtSRate"
        Me.txtSRate.Size = New System.Drawing.Size(70, 20)
        Me.txtSRate.TabIndex = 12
        Me.txtSRate.Text = "0.00"
        Me.txtSRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboCategory
        '
        Me.cboCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCategory.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(100, 91)
        Me.cboCategory.MaxLength = 50
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(240, 23)
        Me.cboCategory.TabIndex = 5
        Me.tipItem.SetToolTip(Me.cboCategory, "F3 [NEW]")
        '
        'cboMnf
        '
        Me.cboMnf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMnf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMnf.FormattingEnabled = True
        Me.cboMnf.Location = New System.Drawing.Point(100, 290)
        Me.cboMnf.MaxLength = 50
        Me.cboMnf.Name = "cboMnf"
        Me.cboMnf.Size = New System.Drawing.Size(240, 21)
        Me.cboMnf.TabIndex = 29
        Me.tipItem.SetToolTip(Me.cboMnf, "F3 [NEW]")
        '
        'lblItemCode
        '
        Me.lblItemCode.AutoSize = True
        Me.lblItemCode.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCode.ForeColor = System.Drawing.Color.White
        Me.lblItemCode.Location = New System.Drawing.Point(21, 61)
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.Size = New System.Drawing.Size(74, 16)
        Me.lblItemCode.TabIndex = 2
        Me.lblItemCode.Text = "Item Code :"
        '
        'lblItemName
        '
        Me.lblItemName.AutoSize = True
        Me.lblItemName.BackColor = System.Drawing.Color.Transparent
        Me.lblItemName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.White
        Me.lblItemName.Location = New System.Drawing.Point(17, 29)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(78, 16)
        Me.lblItemName.TabIndex = 0
        Me.lblItemName.Text = "Item Name :"
        '
        'LblCategory
        '
        Me.LblCategory.AutoSize = True
        Me.LblCategory.BackColor = System.Drawing.Color.Transparent
        Me.LblCategory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCategory.ForeColor = System.Drawing.Color.White
        Me.LblCategory.Location = New System.Drawing.Point(28, 94)
        Me.LblCategory.Name = "LblCategory"
        Me.LblCategory.Size = New System.Drawing.Size(67, 16)
        Me.LblCategory.TabIndex = 4
        Me.LblCategory.Text = "Category :"
        '
        'lblPRate
        '
        Me.lblPRate.AutoSize = True
        Me.lblPRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblPRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPRate.Location = New System.Drawing.Point(24, 133)
        Me.lblPRate.Name = "lblPRate"
        Me.lblPRate.Size = New System.Drawing.Size(46, 13)
        Me.lblPRate.TabIndex = 7
        Me.lblPRate.Text = "P.Rate :"
        '
        'lblSRate
        '
        Me.lblSRate.AutoSize = True
        Me.lblSRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblSRate.Location = New System.Drawing.Point(131, 133)
        Me.lblSRate.Name = "lblSRate"
        Me.lblSRate.Size = New System.Drawing.Size(46, 13)
        Me.lblSRate.TabIndex = 11
        Me.lblSRate.Text = "S.Rate :"
        '
        'lblMnf
        '
        Me.lblMnf.AutoSize = True
        Me.lblMnf.BackColor = System.Drawing.Color.Transparent
        Me.lblMnf.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMnf.ForeColor = System.Drawing.Color.White
        Me.lblMnf.Location = New System.Drawing.Point(17, 292)
        Me.lblMnf.Name = "lblMnf"
        Me.lblMnf.Size = New System.Drawing.Size(84, 15)
        Me.lblMnf.TabIndex = 28
        Me.lblMnf.Text = "Manufacturer :"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(133, 427)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 25)
        Me.btnSave.TabIndex = 39
        Me.btnSave.Text = "Save"
        Me.tipItem.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(225, 427)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 40
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Close"
        Me.tipItem.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDescription.ForeColor = System.Drawing.Color.White
        Me.lblDescription.Location = New System.Drawing.Point(445, 170)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(66, 13)
        Me.lblDescription.TabIndex = 50
        Me.lblDescription.Text = "Description :"
        '
        'lblMRPPer
        '
        Me.lblMRPPer.AutoSize = True
        Me.lblMRPPer.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblMRPPer.Location = New System.Drawing.Point(206, 133)
        Me.lblMRPPer.Name = "lblMRPPer"
        Me.lblMRPPer.Size = New System.Drawing.Size(15, 13)
        Me.lblMRPPer.TabIndex = 13
        Me.lblMRPPer.Text = "%"
        '
        'lblSRatePer
        '
        Me.lblSRatePer.AutoSize = True
        Me.lblSRatePer.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblSRatePer.Location = New System.Drawing.Point(97, 133)
        Me.lblSRatePer.Name = "lblSRatePer"
        Me.lblSRatePer.Size = New System.Drawing.Size(15, 13)
        Me.lblSRatePer.TabIndex = 9
        Me.lblSRatePer.Text = "%"
        '
        'txtSRatePer
        '
        Me.txtSRatePer.Location = New System.Drawing.Point(205, 149)
        Me.txtSRatePer.Name = "txtSRatePer"
        Me.txtSRatePer.Size = New System.Drawing.Size(30, 20)
        Me.txtSRatePer.TabIndex = 14
        Me.txtSRatePer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPRatePer
        '
        Me.txtPRatePer.Location = New System.Drawing.Point(96, 149)
        Me.txtPRatePer.Name = "txtPRatePer"
        Me.txtPRatePer.Size = New System.Drawing.Size(30, 20)
        Me.txtPRatePer.TabIndex = 10
        Me.txtPRatePer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOpStock
        '
        Me.lblOpStock.AutoSize = True
        Me.lblOpStock.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblOpStock.Location = New System.Drawing.Point(246, 174)
        Me.lblOpStock.Name = "lblOpStock"
        Me.lblOpStock.Size = New System.Drawing.Size(61, 13)
        Me.lblOpStock.TabIndex = 21
        Me.lblOpStock.Text = "Op. Stock :"
        '
        'txtOpStock
        '
        Me.txtOpStock.Location = New System.Drawing.Point(243, 189)
        Me.txtOpStock.Name = "txtOpStock"
        Me.txtOpStock.Size = New System.Drawing.Size(97, 20)
        Me.txtOpStock.TabIndex = 22
        Me.txtOpStock.Text = "0"
        Me.txtOpStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkPurchase
        '
        Me.chkPurchase.AutoSize = True
        Me.chkPurchase.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.chkPurchase.Location = New System.Drawing.Point(134, 233)
        Me.chkPurchase.Name = "chkPurchase"
        Me.chkPurchase.Size = New System.Drawing.Size(101, 17)
        Me.chkPurchase.TabIndex = 25
        Me.chkPurchase.Text = "Purchase INCL."
        Me.chkPurchase.UseVisualStyleBackColor = False
        '
        'lblRack
        '
        Me.lblRack.AutoSize = True
        Me.lblRack.BackColor = System.Drawing.Color.Transparent
        Me.lblRack.Location = New System.Drawing.Point(542, 122)
        Me.lblRack.Name = "lblRack"
        Me.lblRack.Size = New System.Drawing.Size(39, 13)
        Me.lblRack.TabIndex = 46
        Me.lblRack.Text = "Rack :"
        '
        'chkSales
        '
        Me.chkSales.AutoSize = True
        Me.chkSales.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.chkSales.Checked = True
        Me.chkSales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSales.Location = New System.Drawing.Point(243, 233)
        Me.chkSales.Name = "chkSales"
        Me.chkSales.Size = New System.Drawing.Size(82, 17)
        Me.chkSales.TabIndex = 26
        Me.chkSales.Text = "Sales INCL."
        Me.chkSales.UseVisualStyleBackColor = False
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblUnit.Location = New System.Drawing.Point(242, 133)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(32, 13)
        Me.lblUnit.TabIndex = 15
        Me.lblUnit.Text = "Unit :"
        '
        'cboUnit
        '
        Me.cboUnit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUnit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUnit.FormattingEnabled = True
        Me.cboUnit.Items.AddRange(New Object() {"BASIC", "PCS", "BOX", "Kg", "cm", "Ltr"})
        Me.cboUnit.Location = New System.Drawing.Point(243, 149)
        Me.cboUnit.MaxLength = 20
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.Size = New System.Drawing.Size(97, 21)
        Me.cboUnit.TabIndex = 16
        '
        'txtRack
        '
        Me.txtRack.Location = New System.Drawing.Point(541, 138)
        Me.txtRack.Name = "txtRack"
        Me.txtRack.Size = New System.Drawing.Size(70, 20)
        Me.txtRack.TabIndex = 47
        Me.txtRack.Text = "0"
        Me.txtRack.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblROL
        '
        Me.lblROL.AutoSize = True
        Me.lblROL.BackColor = System.Drawing.Color.Transparent
        Me.lblROL.Location = New System.Drawing.Point(618, 122)
        Me.lblROL.Name = "lblROL"
        Me.lblROL.Size = New System.Drawing.Size(35, 13)
        Me.lblROL.TabIndex = 48
        Me.lblROL.Text = "ROL :"
        '
        'txtROL
        '
        Me.txtROL.Location = New System.Drawing.Point(615, 138)
        Me.txtROL.Name = "txtROL"
        Me.txtROL.Size = New System.Drawing.Size(70, 20)
        Me.txtROL.TabIndex = 49
        Me.txtROL.Text = "0"
        Me.txtROL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboItemType
        '
        Me.cboItemType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItemType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItemType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemType.FormattingEnabled = True
        Me.cboItemType.Items.AddRange(New Object() {"STOCK ITEM", "SERVICE"})
        Me.cboItemType.Location = New System.Drawing.Point(445, 138)
        Me.cboItemType.Name = "cboItemType"
        Me.cboItemType.Size = New System.Drawing.Size(90, 21)
        Me.cboItemType.TabIndex = 45
        '
        'chkRowMaterial
        '
        Me.chkRowMaterial.AutoSize = True
        Me.chkRowMaterial.Location = New System.Drawing.Point(241, 236)
        Me.chkRowMaterial.Name = "chkRowMaterial"
        Me.chkRowMaterial.Size = New System.Drawing.Size(88, 17)
        Me.chkRowMaterial.TabIndex = 27
        Me.chkRowMaterial.Text = "Raw Material"
        Me.chkRowMaterial.UseVisualStyleBackColor = True
        Me.chkRowMaterial.Visible = False
        '
        'chkStatus
        '
        Me.chkStatus.AutoSize = True
        Me.chkStatus.BackColor = System.Drawing.Color.Transparent
        Me.chkStatus.Checked = True
        Me.chkStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStatus.Location = New System.Drawing.Point(70, 438)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(56, 17)
        Me.chkStatus.TabIndex = 38
        Me.chkStatus.TabStop = False
        Me.chkStatus.Text = "Active"
        Me.chkStatus.UseVisualStyleBackColor = False
        '
        'txtPLUNo
        '
        Me.txtPLUNo.Location = New System.Drawing.Point(212, 375)
        Me.txtPLUNo.MaxLength = 20
        Me.txtPLUNo.Name = "txtPLUNo"
        Me.txtPLUNo.Size = New System.Drawing.Size(86, 20)
        Me.txtPLUNo.TabIndex = 35
        '
        'cboBarcodeType
        '
        Me.cboBarcodeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBarcodeType.FormattingEnabled = True
        Me.cboBarcodeType.Items.AddRange(New Object() {"System", "MNF", "WS"})
        Me.cboBarcodeType.Location = New System.Drawing.Point(58, 348)
        Me.cboBarcodeType.Name = "cboBarcodeType"
        Me.cboBarcodeType.Size = New System.Drawing.Size(150, 21)
        Me.cboBarcodeType.TabIndex = 32
        '
        'txtBatchCode
        '
        Me.txtBatchCode.Location = New System.Drawing.Point(58, 375)
        Me.txtBatchCode.MaxLength = 30
        Me.txtBatchCode.Name = "txtBatchCode"
        Me.txtBatchCode.Size = New System.Drawing.Size(151, 20)
        Me.txtBatchCode.TabIndex = 33
        '
        'chkExpiry
        '
        Me.chkExpiry.AutoSize = True
        Me.chkExpiry.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.chkExpiry.Location = New System.Drawing.Point(266, 346)
        Me.chkExpiry.Name = "chkExpiry"
        Me.chkExpiry.Size = New System.Drawing.Size(54, 17)
        Me.chkExpiry.TabIndex = 36
        Me.chkExpiry.TabStop = False
        Me.chkExpiry.Text = "Expiry"
        Me.chkExpiry.UseVisualStyleBackColor = False
        '
        'tipItem
        '
        Me.tipItem.IsBalloon = True
        '
        'btnExpand
        '
        Me.btnExpand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExpand.Location = New System.Drawing.Point(319, 427)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(30, 25)
        Me.btnExpand.TabIndex = 41
        Me.btnExpand.TabStop = False
        Me.btnExpand.Text = ">"
        Me.tipItem.SetToolTip(Me.btnExpand, "Esc To Close")
        Me.btnExpand.UseVisualStyleBackColor = True
        '
        'cboParentItem
        '
        Me.cboParentItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParentItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParentItem.FormattingEnabled = True
        Me.cboParentItem.Location = New System.Drawing.Point(52, 42)
        Me.cboParentItem.MaxLength = 50
        Me.cboParentItem.Name = "cboParentItem"
        Me.cboParentItem.Size = New System.Drawing.Size(240, 21)
        Me.cboParentItem.TabIndex = 52
        Me.tipItem.SetToolTip(Me.cboParentItem, "F3 [NEW]")
        '
        'chkReset
        '
        Me.chkReset.AutoSize = True
        Me.chkReset.BackColor = System.Drawing.Color.Transparent
        Me.chkReset.Checked = True
        Me.chkReset.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReset.Location = New System.Drawing.Point(70, 421)
        Me.chkReset.Name = "chkReset"
        Me.chkReset.Size = New System.Drawing.Size(54, 17)
        Me.chkReset.TabIndex = 37
        Me.chkReset.TabStop = False
        Me.chkReset.Text = "Reset"
        Me.chkReset.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Location = New System.Drawing.Point(13, 126)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(340, 133)
        Me.Label1.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(16, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(340, 67)
        Me.Label2.TabIndex = 31
        '
        'lblPLUNo
        '
        Me.lblPLUNo.AutoSize = True
        Me.lblPLUNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.lblPLUNo.Location = New System.Drawing.Point(214, 359)
        Me.lblPLUNo.Name = "lblPLUNo"
        Me.lblPLUNo.Size = New System.Drawing.Size(51, 13)
        Me.lblPLUNo.TabIndex = 34
        Me.lblPLUNo.Text = "PLU No :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(16, 321)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 15)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Batch"
        '
        'txtSRate1
        '
        Me.txtSRate1.Location = New System.Drawing.Point(223, 40)
        Me.txtSRate1.Name = "txtSRate1"
        Me.txtSRate1.Size = New System.Drawing.Size(70, 20)
        Me.txtSRate1.TabIndex = 5
        Me.txtSRate1.Text = "0.00"
        Me.txtSRate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMRP1
        '
        Me.txtMRP1.Location = New System.Drawing.Point(222, 40)
        Me.txtMRP1.Name = "txtMRP1"
        Me.txtMRP1.Size = New System.Drawing.Size(70, 20)
        Me.txtMRP1.TabIndex = 7
        Me.txtMRP1.Text = "0.00"
        Me.txtMRP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMRP1.Visible = False
        '
        'cboSalesUnit
        '
        Me.cboSalesUnit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSalesUnit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalesUnit.FormattingEnabled = True
        Me.cboSalesUnit.Items.AddRange(New Object() {"BASIC", "PCS", "BOX", "Kg", "cm", "Ltr"})
        Me.cboSalesUnit.Location = New System.Drawing.Point(53, 40)
        Me.cboSalesUnit.MaxLength = 20
        Me.cboSalesUnit.Name = "cboSalesUnit"
        Me.cboSalesUnit.Size = New System.Drawing.Size(90, 21)
        Me.cboSalesUnit.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(224, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "S.Rate :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(224, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "MRP :"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(51, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Sales Unit :"
        '
        'txtCRatio
        '
        Me.txtCRatio.Location = New System.Drawing.Point(149, 40)
        Me.txtCRatio.Name = "txtCRatio"
        Me.txtCRatio.Size = New System.Drawing.Size(70, 20)
        Me.txtCRatio.TabIndex = 3
        Me.txtCRatio.Text = "1"
        Me.txtCRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(149, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Pack :"
        '
        'gbSalesUnit
        '
        Me.gbSalesUnit.Controls.Add(Me.txtSRate1)
        Me.gbSalesUnit.Controls.Add(Me.Label7)
        Me.gbSalesUnit.Controls.Add(Me.cboSalesUnit)
        Me.gbSalesUnit.Controls.Add(Me.txtCRatio)
        Me.gbSalesUnit.Controls.Add(Me.Label4)
        Me.gbSalesUnit.Controls.Add(Me.Label6)
        Me.gbSalesUnit.Controls.Add(Me.Label5)
        Me.gbSalesUnit.Controls.Add(Me.txtMRP1)
        Me.gbSalesUnit.Enabled = False
        Me.gbSalesUnit.Location = New System.Drawing.Point(392, 30)
        Me.gbSalesUnit.Name = "gbSalesUnit"
        Me.gbSalesUnit.Size = New System.Drawing.Size(316, 80)
        Me.gbSalesUnit.TabIndex = 42
        Me.gbSalesUnit.TabStop = False
        '
        'chkSalesUnit
        '
        Me.chkSalesUnit.AutoSize = True
        Me.chkSalesUnit.BackColor = System.Drawing.Color.Transparent
        Me.chkSalesUnit.Location = New System.Drawing.Point(408, 28)
        Me.chkSalesUnit.Name = "chkSalesUnit"
        Me.chkSalesUnit.Size = New System.Drawing.Size(74, 17)
        Me.chkSalesUnit.TabIndex = 43
        Me.chkSalesUnit.TabStop = False
        Me.chkSalesUnit.Text = "Sales Unit"
        Me.chkSalesUnit.UseVisualStyleBackColor = False
        '
        'txtVAT
        '
        Me.txtVAT.Location = New System.Drawing.Point(134, 189)
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.Size = New System.Drawing.Size(100, 20)
        Me.txtVAT.TabIndex = 20
        Me.txtVAT.Text = "0"
        Me.txtVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPVAT
        '
        Me.txtPVAT.Location = New System.Drawing.Point(24, 189)
        Me.txtPVAT.Name = "txtPVAT"
        Me.txtPVAT.Size = New System.Drawing.Size(102, 20)
        Me.txtPVAT.TabIndex = 18
        Me.txtPVAT.Text = "0"
        Me.txtPVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(135, 174)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "VAT :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(25, 174)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "P.VAT :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(442, 121)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "Item Type :"
        '
        'txtDiscountPer
        '
        Me.txtDiscountPer.Location = New System.Drawing.Point(24, 231)
        Me.txtDiscountPer.Name = "txtDiscountPer"
        Me.txtDiscountPer.Size = New System.Drawing.Size(102, 20)
        Me.txtDiscountPer.TabIndex = 24
        Me.txtDiscountPer.Text = "0"
        Me.txtDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(132, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(25, 215)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 13)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Discount(%) :"
        '
        'lblParentItem
        '
        Me.lblParentItem.AutoSize = True
        Me.lblParentItem.BackColor = System.Drawing.Color.Transparent
        Me.lblParentItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblParentItem.ForeColor = System.Drawing.Color.White
        Me.lblParentItem.Location = New System.Drawing.Point(50, 24)
        Me.lblParentItem.Name = "lblParentItem"
        Me.lblParentItem.Size = New System.Drawing.Size(67, 13)
        Me.lblParentItem.TabIndex = 53
        Me.lblParentItem.Text = "Parent Item :"
        '
        'gbLoose
        '
        Me.gbLoose.Controls.Add(Me.Label12)
        Me.gbLoose.Controls.Add(Me.txtPCS)
        Me.gbLoose.Controls.Add(Me.cboParentItem)
        Me.gbLoose.Controls.Add(Me.lblParentItem)
        Me.gbLoose.Enabled = False
        Me.gbLoose.Location = New System.Drawing.Point(392, 247)
        Me.gbLoose.Name = "gbLoose"
        Me.gbLoose.Size = New System.Drawing.Size(316, 80)
        Me.gbLoose.TabIndex = 54
        Me.gbLoose.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(184, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "PCS :"
        '
        'txtPCS
        '
        Me.txtPCS.Location = New System.Drawing.Point(222, 19)
        Me.txtPCS.Name = "txtPCS"
        Me.txtPCS.Size = New System.Drawing.Size(70, 20)
        Me.txtPCS.TabIndex = 54
        Me.txtPCS.Text = "1"
        Me.txtPCS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkLooseItem
        '
        Me.chkLooseItem.AutoSize = True
        Me.chkLooseItem.BackColor = System.Drawing.Color.Transparent
        Me.chkLooseItem.Location = New System.Drawing.Point(408, 246)
        Me.chkLooseItem.Name = "chkLooseItem"
        Me.chkLooseItem.Size = New System.Drawing.Size(78, 17)
        Me.chkLooseItem.TabIndex = 55
        Me.chkLooseItem.TabStop = False
        Me.chkLooseItem.Text = "Loose Item"
        Me.chkLooseItem.UseVisualStyleBackColor = False
        '
        'frmItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(729, 469)
        Me.Controls.Add(Me.chkLooseItem)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtDiscountPer)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPVAT)
        Me.Controls.Add(Me.txtVAT)
        Me.Controls.Add(Me.chkSalesUnit)
        Me.Controls.Add(Me.gbSalesUnit)
        Me.Controls.Add(Me.btnExpand)
        Me.Controls.Add(Me.lblPLUNo)
        Me.Controls.Add(Me.txtPLUNo)
        Me.Controls.Add(Me.cboBarcodeType)
        Me.Controls.Add(Me.lblMRPPer)
        Me.Controls.Add(Me.txtBatchCode)
        Me.Controls.Add(Me.chkReset)
        Me.Controls.Add(Me.chkExpiry)
        Me.Controls.Add(Me.lblSRatePer)
        Me.Controls.Add(Me.txtSRatePer)
        Me.Controls.Add(Me.txtPRatePer)
        Me.Controls.Add(Me.lblOpStock)
        Me.Controls.Add(Me.txtOpStock)
        Me.Controls.Add(Me.chkStatus)
        Me.Controls.Add(Me.chkPurchase)
        Me.Controls.Add(Me.lblRack)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.chkSales)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtRack)
        Me.Controls.Add(Me.lblROL)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtROL)
        Me.Controls.Add(Me.lblSRate)
        Me.Controls.Add(Me.LblCategory)
        Me.Controls.Add(Me.lblPRate)
        Me.Controls.Add(Me.txtSRate)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.txtPRate)
        Me.Controls.Add(Me.lblItemCode)
        Me.Controls.Add(Me.cboItemType)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.cboMnf)
        Me.Controls.Add(Me.txtItemCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblMnf)
        Me.Controls.Add(Me.cboUnit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkRowMaterial)
        Me.Controls.Add(Me.gbLoose)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Item"
        Me.gbSalesUnit.ResumeLayout(False)
        Me.gbSalesUnit.PerformLayout()
        Me.gbLoose.ResumeLayout(False)
        Me.gbLoose.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtPRate As System.Windows.Forms.TextBox
    Friend WithEvents txtSRate As System.Windows.Forms.TextBox
    Public WithEvents cboCategory As System.Windows.Forms.ComboBox
    Public WithEvents cboMnf As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemCode As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents LblCategory As System.Windows.Forms.Label
    Friend WithEvents lblPRate As System.Windows.Forms.Label
    Friend WithEvents lblSRate As System.Windows.Forms.Label
    Friend WithEvents lblMnf As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkPurchase As System.Windows.Forms.CheckBox
    Friend WithEvents chkSales As System.Windows.Forms.CheckBox
    Friend WithEvents lblROL As System.Windows.Forms.Label
    Friend WithEvents txtROL As System.Windows.Forms.TextBox
    Friend WithEvents tipItem As System.Windows.Forms.ToolTip
    Public WithEvents cboItemType As System.Windows.Forms.ComboBox
    Friend WithEvents chkRowMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents lblRack As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Public WithEvents cboUnit As System.Windows.Forms.ComboBox
    Friend WithEvents txtRack As System.Windows.Forms.TextBox
    Friend WithEvents txtPLUNo As System.Windows.Forms.TextBox
    Public WithEvents cboBarcodeType As System.Windows.Forms.ComboBox
    Friend WithEvents txtBatchCode As System.Windows.Forms.TextBox
    Friend WithEvents lblOpStock As System.Windows.Forms.Label
    Friend WithEvents txtOpStock As System.Windows.Forms.TextBox
    Friend WithEvents lblMRPPer As System.Windows.Forms.Label
    Friend WithEvents lblSRatePer As System.Windows.Forms.Label
    Friend WithEvents txtSRatePer As System.Windows.Forms.TextBox
    Friend WithEvents txtPRatePer As System.Windows.Forms.TextBox
    Friend WithEvents chkReset As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpiry As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPLUNo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtSRate1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMRP1 As System.Windows.Forms.TextBox
    Public WithEvents cboSalesUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCRatio As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnExpand As System.Windows.Forms.Button
    Friend WithEvents gbSalesUnit As System.Windows.Forms.GroupBox
    Friend WithEvents chkSalesUnit As System.Windows.Forms.CheckBox
    Friend WithEvents txtVAT As System.Windows.Forms.TextBox
    Friend WithEvents txtPVAT As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDiscountPer As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents cboParentItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblParentItem As System.Windows.Forms.Label
    Friend WithEvents gbLoose As System.Windows.Forms.GroupBox
    Friend WithEvents chkLooseItem As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPCS As System.Windows.Forms.TextBox

End Class
