Partial Class frmPOS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS))
        Me.grd = New FlexCell.Grid()
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblTaxAmt = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblTaxableAmt = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt = New System.Windows.Forms.Label()
        Me.lblItemDiscount = New System.Windows.Forms.Label()
        Me.lblGrossAmt = New System.Windows.Forms.Label()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.lblNarration = New System.Windows.Forms.Label()
        Me.lblSalesMan = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.txtOtherExpense = New System.Windows.Forms.TextBox()
        Me.lblOtherExpense = New System.Windows.Forms.Label()
        Me.lblFree1 = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt1 = New System.Windows.Forms.Label()
        Me.lblTaxableAmt1 = New System.Windows.Forms.Label()
        Me.lblItemDiscount1 = New System.Windows.Forms.Label()
        Me.lblGrossAmt1 = New System.Windows.Forms.Label()
        Me.lblTaxAmt1 = New System.Windows.Forms.Label()
        Me.lblQty1 = New System.Windows.Forms.Label()
        Me.lblNetAmt = New System.Windows.Forms.Label()
        Me.lblNetAmt1 = New System.Windows.Forms.Label()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.txtRoundOff = New System.Windows.Forms.TextBox()
        Me.lblRoundOff = New System.Windows.Forms.Label()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.cboPrintScheme = New System.Windows.Forms.ComboBox()
        Me.btnPrintDesign = New System.Windows.Forms.Button()
        Me.lblFree = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblAmount1 = New System.Windows.Forms.Label()
        Me.lblSOH = New System.Windows.Forms.Label()
        Me.lblSOH1 = New System.Windows.Forms.Label()
        Me.txtEVchID = New System.Windows.Forms.TextBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tabMenu = New System.Windows.Forms.TabPage()
        Me.flpItem = New System.Windows.Forms.FlowLayoutPanel()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.plCal = New System.Windows.Forms.Panel()
        Me.btnCClose = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnEnter = New System.Windows.Forms.Button()
        Me.txtCal = New System.Windows.Forms.TextBox()
        Me.btndot = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.lblPayMethod = New System.Windows.Forms.Label()
        Me.lblUPIAmount = New System.Windows.Forms.Label()
        Me.cboCardScheme = New System.Windows.Forms.ComboBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.lblCash = New System.Windows.Forms.Label()
        Me.cboCounter = New System.Windows.Forms.ComboBox()
        Me.lblCardAmount = New System.Windows.Forms.Label()
        Me.lblBankLedger = New System.Windows.Forms.Label()
        Me.flpCategory = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPLUS = New System.Windows.Forms.Button()
        Me.btnMinus = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.txtBatchCode = New System.Windows.Forms.TextBox()
        Me.lblCostCenter = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboTaxType = New System.Windows.Forms.ComboBox()
        Me.lblMobileNo = New System.Windows.Forms.Label()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.bwTSL = New System.ComponentModel.BackgroundWorker()
        Me.grdMenu.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabMenu.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.plCal.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 26
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(BCT, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(7, 233)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(535, 208)
        Me.grd.TabIndex = groAmt
        Me.ToolTip.SetToolTip(Me.grd, "NEW ITEM [F3],ROW DELETE [F8]")
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'grdMenu
        '
        Me.grdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetMenuItem})
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.Size = New System.Drawing.Size(103, 26)
        '
        'ResetMenuItem
        '
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, TPer)
        Me.ResetMenuItem.Text = "Reset"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(113, 47)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, taxInc)
        Me.dtpDate.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.dtpDate, "Invoice Date [Bill Date]")
        Me.dtpDate.Value = New Date(2009, groAmt, TPer, 0, 0, 0, 0)
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(7, 47)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.ReadOnly = True
        Me.txtInvNo.Size = New System.Drawing.Size(100, taxInc)
        Me.txtInvNo.TabIndex = 1
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit", "Card", "Mixed"})
        Me.cboMOP.Location = New System.Drawing.Point(220, 47)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(100, BCT)
        Me.cboMOP.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.cboMOP, "Mode of Payment [Cash/Credit]")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, DisPer)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "InvNo :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, DisPer)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(222, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, DisPer)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "MOP :"
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Location = New System.Drawing.Point(549, 31)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(57, DisPer)
        Me.lblCustomer.TabIndex = CRat
        Me.lblCustomer.Text = "Customer :"
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.Location = New System.Drawing.Point(TPer, 181)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(150, ROL)
        Me.lblTaxAmt.TabIndex = DisAmt
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.Location = New System.Drawing.Point(TPer, 36)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(150, ROL)
        Me.lblQty.TabIndex = 26
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.Location = New System.Drawing.Point(TPer, 152)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(150, ROL)
        Me.lblTaxableAmt.TabIndex = TaxAmt
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(TPer, 123)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(150, ROL)
        Me.lblNonTaxAmt.TabIndex = taxInc
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.Location = New System.Drawing.Point(TPer, 94)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(150, ROL)
        Me.lblItemDiscount.TabIndex = TPer
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(TPer, 94)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, ROL)
        Me.lblGrossAmt.TabIndex = SOH
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboSalesMan
        '
        Me.cboSalesMan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(7, 550)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, BCT)
        Me.cboSalesMan.TabIndex = 30
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(7, 582)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(535, taxInc)
        Me.txtNarration.TabIndex = 38
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(243, 566)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, DisPer)
        Me.lblNarration.TabIndex = 39
        Me.lblNarration.Text = "<< Narration >>"
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(7, 534)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, DisPer)
        Me.lblSalesMan.TabIndex = 29
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'txtDiscount
        '
        Me.txtDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscount.Location = New System.Drawing.Point(312, 303)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(96, TPer)
        Me.txtDiscount.TabIndex = 35
        Me.txtDiscount.Text = "0.00"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(205, 307)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, DisPer)
        Me.lblDiscount.TabIndex = 33
        Me.lblDiscount.Text = "Discount :"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherExpense.Location = New System.Drawing.Point(264, 279)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(144, TPer)
        Me.txtOtherExpense.TabIndex = 32
        Me.txtOtherExpense.Text = "0.00"
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.Location = New System.Drawing.Point(177, 283)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, DisPer)
        Me.lblOtherExpense.TabIndex = 31
        Me.lblOtherExpense.Text = "Other Expense :"
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.Location = New System.Drawing.Point(26, 71)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(34, DisPer)
        Me.lblFree1.TabIndex = Amt
        Me.lblFree1.Text = "Free :"
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(26, 129)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(74, DisPer)
        Me.lblNonTaxAmt1.TabIndex = NetAmt
        Me.lblNonTaxAmt1.Text = "Non Taxable :"
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(26, 158)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(51, DisPer)
        Me.lblTaxableAmt1.TabIndex = Ntxbl
        Me.lblTaxableAmt1.Text = "Taxable :"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.Location = New System.Drawing.Point(26, 100)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(78, DisPer)
        Me.lblItemDiscount1.TabIndex = BCT
        Me.lblItemDiscount1.Text = "Item Discount :"
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(45, 100)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, DisPer)
        Me.lblGrossAmt1.TabIndex = Des
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.Location = New System.Drawing.Point(26, 187)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(70, DisPer)
        Me.lblTaxAmt1.TabIndex = DisPer
        Me.lblTaxAmt1.Text = "Tax Amount :"
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.Location = New System.Drawing.Point(26, 42)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(52, DisPer)
        Me.lblQty1.TabIndex = ROL
        Me.lblQty1.Text = "Quantity :"
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmt.Location = New System.Drawing.Point(TPer, 210)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(150, ROL)
        Me.lblNetAmt.TabIndex = 28
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.Location = New System.Drawing.Point(26, 216)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(69, DisPer)
        Me.lblNetAmt1.TabIndex = 27
        Me.lblNetAmt1.Text = "Net Amount :"
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(550, 47)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(314, BCT)
        Me.cboParty.TabIndex = Rat
        Me.ToolTip.SetToolTip(Me.cboParty, "NEW PARTY [F3]")
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoundOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoundOff.Location = New System.Drawing.Point(264, 327)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(144, TPer)
        Me.txtRoundOff.TabIndex = 37
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.Location = New System.Drawing.Point(198, 332)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(62, DisPer)
        Me.lblRoundOff.TabIndex = 36
        Me.lblRoundOff.Text = "Round Off :"
        '
        'txtDisPer
        '
        Me.txtDisPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisPer.Location = New System.Drawing.Point(264, 303)
        Me.txtDisPer.MaxLength = 5
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(47, TPer)
        Me.txtDisPer.TabIndex = 34
        Me.txtDisPer.Text = "0.00"
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 0
        Me.ToolTip.AutoPopDelay = 0
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ReshowDelay = 100
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(155, 484)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(260, 31)
        Me.lblTotal.TabIndex = 96
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblTotal, "Bill Amount [Grand Total]")
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(432, 47)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(110, BCT)
        Me.cboCostCenter.TabIndex = 105
        Me.ToolTip.SetToolTip(Me.cboCostCenter, "Mode of Payment [Cash/Credit]")
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, ROL)
        Me.ToolStrip.TabIndex = 40
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(Des, TPer)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(Des, TPer)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save [F2]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, ROL)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(Des, TPer)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(Des, TPer)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, ROL)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(Des, TPer)
        Me.HelpToolStripButton.Text = "Help"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.Location = New System.Drawing.Point(102, 16)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, Ntxbl)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(168, 16)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, Ntxbl)
        Me.chkPrintPreview.TabIndex = 1
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPrinter)
        Me.GroupBox1.Controls.Add(Me.chkAutoPrint)
        Me.GroupBox1.Controls.Add(Me.cboPrinter)
        Me.GroupBox1.Controls.Add(Me.cboPrintScheme)
        Me.GroupBox1.Controls.Add(Me.chkPrintPreview)
        Me.GroupBox1.Controls.Add(Me.btnPrintDesign)
        Me.GroupBox1.Location = New System.Drawing.Point(Ntxbl, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(278, 109)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print"
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(49, 70)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, DisPer)
        Me.lblPrinter.TabIndex = 30
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(100, 66)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, BCT)
        Me.cboPrinter.TabIndex = 2
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"Thermal Print", "POS Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(100, 36)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, BCT)
        Me.cboPrintScheme.TabIndex = 1
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(DisPer, 36)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, Des)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.Location = New System.Drawing.Point(TPer, 65)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(150, ROL)
        Me.lblFree.TabIndex = 16
        Me.lblFree.Text = "0.00"
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(TPer, 123)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, ROL)
        Me.lblAmount.TabIndex = 43
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(60, 128)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, DisPer)
        Me.lblAmount1.TabIndex = 44
        Me.lblAmount1.Text = "Amount"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.White
        Me.lblSOH.Location = New System.Drawing.Point(TPer, 239)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, ROL)
        Me.lblSOH.TabIndex = 83
        Me.lblSOH.Text = "0.00"
        Me.lblSOH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSOH1
        '
        Me.lblSOH1.AutoSize = True
        Me.lblSOH1.BackColor = System.Drawing.Color.Black
        Me.lblSOH1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH1.ForeColor = System.Drawing.Color.White
        Me.lblSOH1.Location = New System.Drawing.Point(26, 245)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(41, DisAmt)
        Me.lblSOH1.TabIndex = 84
        Me.lblSOH1.Text = "SOH :"
        '
        'txtEVchID
        '
        Me.txtEVchID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEVchID.Location = New System.Drawing.Point(209, 5)
        Me.txtEVchID.Name = "txtEVchID"
        Me.txtEVchID.Size = New System.Drawing.Size(50, taxInc)
        Me.txtEVchID.TabIndex = 86
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnNext.BackgroundImage = My.Resources.Resources.GotoLastRow
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.ForeColor = System.Drawing.Color.DimGray
        Me.btnNext.Location = New System.Drawing.Point(231, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, taxInc)
        Me.btnNext.TabIndex = 87
        Me.btnNext.TabStop = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.BackgroundImage = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Location = New System.Drawing.Point(149, 3)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, taxInc)
        Me.btnPrev.TabIndex = 88
        Me.btnPrev.TabStop = False
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(180, 3)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, taxInc)
        Me.txt.TabIndex = 89
        Me.txt.TabStop = False
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabMenu)
        Me.tabDetails.Controls.Add(Me.tabGeneral)
        Me.tabDetails.Controls.Add(Me.tabSettings)
        Me.tabDetails.Location = New System.Drawing.Point(550, 197)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(447, 416)
        Me.tabDetails.TabIndex = 90
        '
        'tabMenu
        '
        Me.tabMenu.Controls.Add(Me.flpItem)
        Me.tabMenu.Location = New System.Drawing.Point(4, TPer)
        Me.tabMenu.Name = "tabMenu"
        Me.tabMenu.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMenu.Size = New System.Drawing.Size(439, 390)
        Me.tabMenu.TabIndex = 2
        Me.tabMenu.Text = "      MENU      "
        Me.tabMenu.UseVisualStyleBackColor = True
        '
        'flpItem
        '
        Me.flpItem.AutoScroll = True
        Me.flpItem.BackColor = System.Drawing.Color.WhiteSmoke
        Me.flpItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpItem.Location = New System.Drawing.Point(3, 3)
        Me.flpItem.Name = "flpItem"
        Me.flpItem.Size = New System.Drawing.Size(433, 384)
        Me.flpItem.TabIndex = 1
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.plCal)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt1)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount1)
        Me.tabGeneral.Controls.Add(Me.lblFree1)
        Me.tabGeneral.Controls.Add(Me.lblFree)
        Me.tabGeneral.Controls.Add(Me.txtDisPer)
        Me.tabGeneral.Controls.Add(Me.lblQty1)
        Me.tabGeneral.Controls.Add(Me.lblRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblQty)
        Me.tabGeneral.Controls.Add(Me.txtRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblSOH1)
        Me.tabGeneral.Controls.Add(Me.lblOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblSOH)
        Me.tabGeneral.Controls.Add(Me.txtOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblDiscount)
        Me.tabGeneral.Controls.Add(Me.lblAmount1)
        Me.tabGeneral.Controls.Add(Me.txtDiscount)
        Me.tabGeneral.Controls.Add(Me.lblAmount)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, TPer)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(439, 390)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'plCal
        '
        Me.plCal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plCal.Controls.Add(Me.btnCClose)
        Me.plCal.Controls.Add(Me.btnClear)
        Me.plCal.Controls.Add(Me.btnEnter)
        Me.plCal.Controls.Add(Me.txtCal)
        Me.plCal.Controls.Add(Me.btndot)
        Me.plCal.Controls.Add(Me.btn0)
        Me.plCal.Controls.Add(Me.btn9)
        Me.plCal.Controls.Add(Me.btn8)
        Me.plCal.Controls.Add(Me.btn7)
        Me.plCal.Controls.Add(Me.btn6)
        Me.plCal.Controls.Add(Me.btn5)
        Me.plCal.Controls.Add(Me.btn4)
        Me.plCal.Controls.Add(Me.btn3)
        Me.plCal.Controls.Add(Me.btn2)
        Me.plCal.Controls.Add(Me.btn1)
        Me.plCal.Enabled = False
        Me.plCal.Location = New System.Drawing.Point(197, 36)
        Me.plCal.Name = "plCal"
        Me.plCal.Size = New System.Drawing.Size(211, 228)
        Me.plCal.TabIndex = 86
        '
        'btnCClose
        '
        Me.btnCClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCClose.Location = New System.Drawing.Point(139, 187)
        Me.btnCClose.Name = "btnCClose"
        Me.btnCClose.Size = New System.Drawing.Size(63, 27)
        Me.btnCClose.TabIndex = 29
        Me.btnCClose.Text = "Close"
        Me.btnCClose.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Location = New System.Drawing.Point(6, 153)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(63, 27)
        Me.btnClear.TabIndex = 28
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnEnter
        '
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnter.Location = New System.Drawing.Point(6, 187)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(129, 27)
        Me.btnEnter.TabIndex = 27
        Me.btnEnter.Text = "Enter"
        Me.btnEnter.UseVisualStyleBackColor = True
        '
        'txtCal
        '
        Me.txtCal.BackColor = System.Drawing.Color.White
        Me.txtCal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCal.Location = New System.Drawing.Point(6, taxInc)
        Me.txtCal.Name = "txtCal"
        Me.txtCal.ReadOnly = True
        Me.txtCal.Size = New System.Drawing.Size(195, taxInc)
        Me.txtCal.TabIndex = 26
        '
        'btndot
        '
        Me.btndot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndot.Location = New System.Drawing.Point(139, 153)
        Me.btndot.Name = "btndot"
        Me.btndot.Size = New System.Drawing.Size(63, 27)
        Me.btndot.TabIndex = ROL
        Me.btndot.Text = "."
        Me.btndot.UseVisualStyleBackColor = True
        '
        'btn0
        '
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.Location = New System.Drawing.Point(72, 153)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(63, 27)
        Me.btn0.TabIndex = SOH
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btn9
        '
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Location = New System.Drawing.Point(139, 120)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(63, 27)
        Me.btn9.TabIndex = Des
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btn8
        '
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Location = New System.Drawing.Point(72, 120)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(63, 27)
        Me.btn8.TabIndex = TPer
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn7
        '
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.Location = New System.Drawing.Point(6, 120)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(63, 27)
        Me.btn7.TabIndex = BCT
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn6
        '
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Location = New System.Drawing.Point(138, 87)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(63, 27)
        Me.btn6.TabIndex = taxInc
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn5
        '
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Location = New System.Drawing.Point(72, 87)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(63, 27)
        Me.btn5.TabIndex = NetAmt
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn4
        '
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Location = New System.Drawing.Point(6, 87)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(63, 27)
        Me.btn4.TabIndex = TaxAmt
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Location = New System.Drawing.Point(138, 54)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(63, 27)
        Me.btn3.TabIndex = Ntxbl
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Location = New System.Drawing.Point(72, 54)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(63, 27)
        Me.btn2.TabIndex = 16
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Location = New System.Drawing.Point(6, 54)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(63, 27)
        Me.btn1.TabIndex = Amt
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.lblPayMethod)
        Me.tabSettings.Controls.Add(Me.lblUPIAmount)
        Me.tabSettings.Controls.Add(Me.cboCardScheme)
        Me.tabSettings.Controls.Add(Me.txtAddress)
        Me.tabSettings.Controls.Add(Me.lblBalance)
        Me.tabSettings.Controls.Add(Me.lblCounter)
        Me.tabSettings.Controls.Add(Me.lblCash)
        Me.tabSettings.Controls.Add(Me.cboCounter)
        Me.tabSettings.Controls.Add(Me.lblCardAmount)
        Me.tabSettings.Controls.Add(Me.lblBankLedger)
        Me.tabSettings.Controls.Add(Me.GroupBox1)
        Me.tabSettings.Location = New System.Drawing.Point(4, TPer)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(439, 390)
        Me.tabSettings.TabIndex = 1
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'lblPayMethod
        '
        Me.lblPayMethod.AutoSize = True
        Me.lblPayMethod.Location = New System.Drawing.Point(267, 154)
        Me.lblPayMethod.Name = "lblPayMethod"
        Me.lblPayMethod.Size = New System.Drawing.Size(31, DisPer)
        Me.lblPayMethod.TabIndex = 123
        Me.lblPayMethod.Text = "Cash"
        Me.lblPayMethod.Visible = False
        '
        'lblUPIAmount
        '
        Me.lblUPIAmount.AutoSize = True
        Me.lblUPIAmount.Location = New System.Drawing.Point(221, 154)
        Me.lblUPIAmount.Name = "lblUPIAmount"
        Me.lblUPIAmount.Size = New System.Drawing.Size(28, DisPer)
        Me.lblUPIAmount.TabIndex = 122
        Me.lblUPIAmount.Text = "0.00"
        Me.lblUPIAmount.Visible = False
        '
        'cboCardScheme
        '
        Me.cboCardScheme.FormattingEnabled = True
        Me.cboCardScheme.Location = New System.Drawing.Point(63, 243)
        Me.cboCardScheme.Name = "cboCardScheme"
        Me.cboCardScheme.Size = New System.Drawing.Size(200, BCT)
        Me.cboCardScheme.TabIndex = 121
        Me.cboCardScheme.Visible = False
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(63, 198)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(200, 40)
        Me.txtAddress.TabIndex = 120
        Me.txtAddress.Visible = False
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(114, 154)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(28, DisPer)
        Me.lblBalance.TabIndex = 114
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.Visible = False
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Location = New System.Drawing.Point(9, 274)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(50, DisPer)
        Me.lblCounter.TabIndex = 107
        Me.lblCounter.Text = "Counter :"
        '
        'lblCash
        '
        Me.lblCash.AutoSize = True
        Me.lblCash.Location = New System.Drawing.Point(BCT, 154)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(28, DisPer)
        Me.lblCash.TabIndex = 113
        Me.lblCash.Text = "0.00"
        Me.lblCash.Visible = False
        '
        'cboCounter
        '
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(63, 270)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(120, BCT)
        Me.cboCounter.TabIndex = 106
        '
        'lblCardAmount
        '
        Me.lblCardAmount.AutoSize = True
        Me.lblCardAmount.Location = New System.Drawing.Point(70, 154)
        Me.lblCardAmount.Name = "lblCardAmount"
        Me.lblCardAmount.Size = New System.Drawing.Size(28, DisPer)
        Me.lblCardAmount.TabIndex = 112
        Me.lblCardAmount.Text = "0.00"
        Me.lblCardAmount.Visible = False
        '
        'lblBankLedger
        '
        Me.lblBankLedger.AutoSize = True
        Me.lblBankLedger.Location = New System.Drawing.Point(160, 154)
        Me.lblBankLedger.Name = "lblBankLedger"
        Me.lblBankLedger.Size = New System.Drawing.Size(36, DisPer)
        Me.lblBankLedger.TabIndex = 109
        Me.lblBankLedger.Tag = "4"
        Me.lblBankLedger.Text = "BANK"
        Me.lblBankLedger.Visible = False
        '
        'flpCategory
        '
        Me.flpCategory.AutoScroll = True
        Me.flpCategory.BackColor = System.Drawing.Color.WhiteSmoke
        Me.flpCategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpCategory.Location = New System.Drawing.Point(7, 80)
        Me.flpCategory.Margin = New System.Windows.Forms.Padding(0)
        Me.flpCategory.Name = "flpCategory"
        Me.flpCategory.Size = New System.Drawing.Size(979, 104)
        Me.flpCategory.TabIndex = 0
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(152, 481)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(266, 37)
        Me.lblTotal1.TabIndex = 86
        '
        'txtItemCode
        '
        Me.txtItemCode.Location = New System.Drawing.Point(7, 448)
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.Size = New System.Drawing.Size(535, taxInc)
        Me.txtItemCode.TabIndex = 91
        Me.txtItemCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Helvetica", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(401, 523)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(137, 48)
        Me.btnSave.TabIndex = 92
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnPLUS
        '
        Me.btnPLUS.BackgroundImage = My.Resources.Resources._1x
        Me.btnPLUS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPLUS.FlatAppearance.BorderSize = 0
        Me.btnPLUS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPLUS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPLUS.Location = New System.Drawing.Point(131, 197)
        Me.btnPLUS.Name = "btnPLUS"
        Me.btnPLUS.Size = New System.Drawing.Size(85, 30)
        Me.btnPLUS.TabIndex = 100
        Me.btnPLUS.UseVisualStyleBackColor = True
        '
        'btnMinus
        '
        Me.btnMinus.BackgroundImage = My.Resources.Resources._1x_
        Me.btnMinus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMinus.FlatAppearance.BorderSize = 0
        Me.btnMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMinus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinus.Location = New System.Drawing.Point(222, 197)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(85, 30)
        Me.btnMinus.TabIndex = 94
        Me.btnMinus.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.BackgroundImage = My.Resources.Resources.remove
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.FlatAppearance.BorderSize = 0
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.Location = New System.Drawing.Point(313, 197)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(85, 30)
        Me.btnRemove.TabIndex = 95
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'txtBatchCode
        '
        Me.txtBatchCode.Location = New System.Drawing.Point(7, 448)
        Me.txtBatchCode.Name = "txtBatchCode"
        Me.txtBatchCode.Size = New System.Drawing.Size(531, taxInc)
        Me.txtBatchCode.TabIndex = 97
        Me.txtBatchCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCostCenter
        '
        Me.lblCostCenter.AutoSize = True
        Me.lblCostCenter.Location = New System.Drawing.Point(433, 31)
        Me.lblCostCenter.Name = "lblCostCenter"
        Me.lblCostCenter.Size = New System.Drawing.Size(68, DisPer)
        Me.lblCostCenter.TabIndex = 104
        Me.lblCostCenter.Text = "Cost Center :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(325, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, DisPer)
        Me.Label3.TabIndex = 117
        Me.Label3.Text = "Tax Type : "
        '
        'cboTaxType
        '
        Me.cboTaxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTaxType.FormattingEnabled = True
        Me.cboTaxType.Items.AddRange(New Object() {"<NONE>", "VAT"})
        Me.cboTaxType.Location = New System.Drawing.Point(326, 47)
        Me.cboTaxType.Name = "cboTaxType"
        Me.cboTaxType.Size = New System.Drawing.Size(100, BCT)
        Me.cboTaxType.TabIndex = 118
        '
        'lblMobileNo
        '
        Me.lblMobileNo.AutoSize = True
        Me.lblMobileNo.Location = New System.Drawing.Point(869, 31)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.Size = New System.Drawing.Size(61, DisPer)
        Me.lblMobileNo.TabIndex = 121
        Me.lblMobileNo.Text = "Mobile No :"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(870, 47)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(125, taxInc)
        Me.txtMobileNo.TabIndex = 120
        '
        'cboPriceList
        '
        Me.cboPriceList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceList.FormattingEnabled = True
        Me.cboPriceList.Location = New System.Drawing.Point(432, 47)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(110, BCT)
        Me.cboPriceList.TabIndex = 122
        '
        'lblPriceList
        '
        Me.lblPriceList.AutoSize = True
        Me.lblPriceList.Location = New System.Drawing.Point(430, 31)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(56, DisPer)
        Me.lblPriceList.TabIndex = 123
        Me.lblPriceList.Text = "Price List :"
        '
        'bw
        '
        Me.bw.WorkerReportsProgress = True
        '
        'frmPOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.lblMobileNo)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.cboTaxType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCostCenter)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnMinus)
        Me.Controls.Add(Me.btnPLUS)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tabDetails)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.cboParty)
        Me.Controls.Add(Me.lblSalesMan)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.lblTotal1)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboMOP)
        Me.Controls.Add(Me.txtInvNo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtEVchID)
        Me.Controls.Add(Me.txtItemCode)
        Me.Controls.Add(Me.txtBatchCode)
        Me.Controls.Add(Me.flpCategory)
        Me.Controls.Add(Me.lblPriceList)
        Me.Controls.Add(Me.cboPriceList)
        Me.Controls.Add(Me.cboCostCenter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmPOS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "POS"
        Me.grdMenu.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabDetails.ResumeLayout(False)
        Me.tabMenu.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.plCal.ResumeLayout(False)
        Me.plCal.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
