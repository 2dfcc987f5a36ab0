Partial Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatchPOS))
        Me.grd = New FlexCell.Grid()
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.lblInvNo1 = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.lblTaxAmt = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblTaxableAmt = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt = New System.Windows.Forms.Label()
        Me.lblItemDiscount = New System.Windows.Forms.Label()
        Me.lblGrossAmt = New System.Windows.Forms.Label()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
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
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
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
        Me.tabCash = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBankPay = New System.Windows.Forms.TextBox()
        Me.but2 = New System.Windows.Forms.Button()
        Me.butSign = New System.Windows.Forms.Button()
        Me.but500 = New System.Windows.Forms.Button()
        Me.but2000 = New System.Windows.Forms.Button()
        Me.but200 = New System.Windows.Forms.Button()
        Me.but100 = New System.Windows.Forms.Button()
        Me.but50 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.but1 = New System.Windows.Forms.Button()
        Me.but5 = New System.Windows.Forms.Button()
        Me.but10 = New System.Windows.Forms.Button()
        Me.lblCardAmount1 = New System.Windows.Forms.Label()
        Me.txtCardPay = New System.Windows.Forms.TextBox()
        Me.lblBalance1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.txtCashPay = New System.Windows.Forms.TextBox()
        Me.tabSum = New System.Windows.Forms.TabPage()
        Me.txtQuickReceipt = New System.Windows.Forms.TextBox()
        Me.lblPrevBalance = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.chkSecondDisplay = New System.Windows.Forms.CheckBox()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.lblBank = New System.Windows.Forms.Label()
        Me.cboBank = New System.Windows.Forms.ComboBox()
        Me.cboCardScheme = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblCounter1 = New System.Windows.Forms.Label()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.cboCounter = New System.Windows.Forms.ComboBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.plCal = New System.Windows.Forms.Panel()
        Me.btn000 = New System.Windows.Forms.Button()
        Me.btn00 = New System.Windows.Forms.Button()
        Me.btnC = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPLUS = New System.Windows.Forms.Button()
        Me.btnMinus = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.txtBatchCode = New System.Windows.Forms.TextBox()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnHold = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.gbTop = New System.Windows.Forms.GroupBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblDate1 = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.lblCounter2 = New System.Windows.Forms.Label()
        Me.gbMOP = New System.Windows.Forms.GroupBox()
        Me.rdoCard = New System.Windows.Forms.RadioButton()
        Me.rdoMixed = New System.Windows.Forms.RadioButton()
        Me.rdoCredit = New System.Windows.Forms.RadioButton()
        Me.rdoCash = New System.Windows.Forms.RadioButton()
        Me.flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.btnADD = New System.Windows.Forms.Button()
        Me.lblLedgerBalance = New System.Windows.Forms.Label()
        Me.bwLive = New System.ComponentModel.BackgroundWorker()
        Me.txtInvDiscount = New System.Windows.Forms.TextBox()
        Me.txtInvDisPer = New System.Windows.Forms.TextBox()
        Me.grdMenu.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabCash.SuspendLayout()
        Me.tabSum.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.plCal.SuspendLayout()
        Me.gbTop.SuspendLayout()
        Me.gbMOP.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.White
        Me.grd.BackColorFixed = System.Drawing.Color.Gray
        Me.grd.BackColorFixedSel = System.Drawing.SystemColors.ControlDarkDark
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CellBorderColor = System.Drawing.Color.White
        Me.grd.CellBorderColorFixed = System.Drawing.Color.DarkGray
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 34
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CShort(TPer)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.White
        Me.grd.HideGridLines = True
        Me.grd.Location = New System.Drawing.Point(CRat, 121)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(636, 346)
        Me.grd.TabIndex = MRP
        Me.ToolTip.SetToolTip(Me.grd, "NEW ITEM [F3],ROW DELETE [F8]")
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'grdMenu
        '
        Me.grdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetMenuItem})
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.Size = New System.Drawing.Size(103, Des)
        '
        'ResetMenuItem
        '
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, taxInc)
        Me.ResetMenuItem.Text = "Reset"
        '
        'txtInvNo
        '
        Me.txtInvNo.BackColor = System.Drawing.Color.DimGray
        Me.txtInvNo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtInvNo.Font = New System.Drawing.Font("Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvNo.ForeColor = System.Drawing.Color.White
        Me.txtInvNo.Location = New System.Drawing.Point(82, SUnt)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.ReadOnly = True
        Me.txtInvNo.Size = New System.Drawing.Size(100, Ntxbl)
        Me.txtInvNo.TabIndex = 1
        '
        'lblInvNo1
        '
        Me.lblInvNo1.AutoSize = True
        Me.lblInvNo1.Font = New System.Drawing.Font("Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvNo1.ForeColor = System.Drawing.Color.White
        Me.lblInvNo1.Location = New System.Drawing.Point(Exp, SUnt)
        Me.lblInvNo1.Name = "lblInvNo1"
        Me.lblInvNo1.Size = New System.Drawing.Size(59, Ntxbl)
        Me.lblInvNo1.TabIndex = 0
        Me.lblInvNo1.Text = "InvNo :"
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.ForeColor = System.Drawing.Color.White
        Me.lblCustomer.Location = New System.Drawing.Point(658, 5)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(57, groAmt)
        Me.lblCustomer.TabIndex = CRat
        Me.lblCustomer.Text = "Customer :"
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BackColor = System.Drawing.Color.Gray
        Me.lblTaxAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTaxAmt.ForeColor = System.Drawing.Color.White
        Me.lblTaxAmt.Location = New System.Drawing.Point(Rat, 614)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(150, TPer)
        Me.lblTaxAmt.TabIndex = DisPer
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.Color.Gray
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.ForeColor = System.Drawing.Color.White
        Me.lblQty.Location = New System.Drawing.Point(Rat, 536)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(150, TPer)
        Me.lblQty.TabIndex = Des
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BackColor = System.Drawing.Color.Gray
        Me.lblTaxableAmt.ForeColor = System.Drawing.Color.White
        Me.lblTaxableAmt.Location = New System.Drawing.Point(Rat, 562)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(150, TPer)
        Me.lblTaxableAmt.TabIndex = txbl
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BackColor = System.Drawing.Color.Gray
        Me.lblNonTaxAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNonTaxAmt.ForeColor = System.Drawing.Color.White
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(Rat, 588)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(150, TPer)
        Me.lblNonTaxAmt.TabIndex = TaxAmt
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.ForeColor = System.Drawing.Color.Black
        Me.lblItemDiscount.Location = New System.Drawing.Point(16, 79)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(150, TPer)
        Me.lblItemDiscount.TabIndex = taxInc
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.ForeColor = System.Drawing.Color.Black
        Me.lblGrossAmt.Location = New System.Drawing.Point(16, 53)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(150, TPer)
        Me.lblGrossAmt.TabIndex = Exp
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSalesMan
        '
        Me.cboSalesMan.ForeColor = System.Drawing.Color.Black
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(82, 170)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, NetAmt)
        Me.cboSalesMan.TabIndex = bLI
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.ForeColor = System.Drawing.Color.Black
        Me.lblSalesMan.Location = New System.Drawing.Point(txbl, 174)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, groAmt)
        Me.lblSalesMan.TabIndex = bSU
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'txtDiscount
        '
        Me.txtDiscount.BackColor = System.Drawing.Color.Gray
        Me.txtDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiscount.ForeColor = System.Drawing.Color.White
        Me.txtDiscount.Location = New System.Drawing.Point(420, 541)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(96, taxInc)
        Me.txtDiscount.TabIndex = 35
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.ForeColor = System.Drawing.Color.White
        Me.lblDiscount.Location = New System.Drawing.Point(316, 545)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, groAmt)
        Me.lblDiscount.TabIndex = Mnf
        Me.lblDiscount.Text = "Discount :"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BackColor = System.Drawing.Color.Gray
        Me.txtOtherExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherExpense.ForeColor = System.Drawing.Color.White
        Me.txtOtherExpense.Location = New System.Drawing.Point(372, 517)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(144, taxInc)
        Me.txtOtherExpense.TabIndex = PCs
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.ForeColor = System.Drawing.Color.White
        Me.lblOtherExpense.Location = New System.Drawing.Point(288, 521)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, groAmt)
        Me.lblOtherExpense.TabIndex = PId
        Me.lblOtherExpense.Text = "Other Expense :"
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.ForeColor = System.Drawing.Color.Black
        Me.lblFree1.Location = New System.Drawing.Point(TaxAmt, PCs)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(34, groAmt)
        Me.lblFree1.TabIndex = DisAmt
        Me.lblFree1.Text = "Free :"
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.BackColor = System.Drawing.Color.Gray
        Me.lblNonTaxAmt1.ForeColor = System.Drawing.Color.White
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(DisAmt, 592)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(74, groAmt)
        Me.lblNonTaxAmt1.TabIndex = Ntxbl
        Me.lblNonTaxAmt1.Text = "Non Taxable :"
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.BackColor = System.Drawing.Color.Gray
        Me.lblTaxableAmt1.ForeColor = System.Drawing.Color.White
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(DisPer, 568)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(51, groAmt)
        Me.lblTaxableAmt1.TabIndex = Amt
        Me.lblTaxableAmt1.Text = "Taxable :"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.ForeColor = System.Drawing.Color.Black
        Me.lblItemDiscount1.Location = New System.Drawing.Point(Ntxbl, 85)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(78, groAmt)
        Me.lblItemDiscount1.TabIndex = NetAmt
        Me.lblItemDiscount1.Text = "Item Discount :"
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.ForeColor = System.Drawing.Color.Black
        Me.lblGrossAmt1.Location = New System.Drawing.Point(Amt, 59)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, groAmt)
        Me.lblGrossAmt1.TabIndex = BCT
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.BackColor = System.Drawing.Color.Gray
        Me.lblTaxAmt1.ForeColor = System.Drawing.Color.White
        Me.lblTaxAmt1.Location = New System.Drawing.Point(DisPer, 619)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(70, groAmt)
        Me.lblTaxAmt1.TabIndex = groAmt
        Me.lblTaxAmt1.Text = "Tax Amount :"
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.BackColor = System.Drawing.Color.Gray
        Me.lblQty1.ForeColor = System.Drawing.Color.White
        Me.lblQty1.Location = New System.Drawing.Point(DisPer, 541)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(52, groAmt)
        Me.lblQty1.TabIndex = TPer
        Me.lblQty1.Text = "Quantity :"
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BackColor = System.Drawing.Color.Gray
        Me.lblNetAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNetAmt.ForeColor = System.Drawing.Color.White
        Me.lblNetAmt.Location = New System.Drawing.Point(Rat, 640)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(150, TPer)
        Me.lblNetAmt.TabIndex = Rto
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.BackColor = System.Drawing.Color.Gray
        Me.lblNetAmt1.ForeColor = System.Drawing.Color.White
        Me.lblNetAmt1.Location = New System.Drawing.Point(groAmt, 645)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(69, groAmt)
        Me.lblNetAmt1.TabIndex = SUnt
        Me.lblNetAmt1.Text = "Net Amount :"
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(659, NetAmt)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(300, NetAmt)
        Me.cboParty.TabIndex = Rat
        Me.ToolTip.SetToolTip(Me.cboParty, "NEW PARTY [F3]")
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BackColor = System.Drawing.Color.Gray
        Me.txtRoundOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoundOff.ForeColor = System.Drawing.Color.White
        Me.txtRoundOff.Location = New System.Drawing.Point(372, 565)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(144, taxInc)
        Me.txtRoundOff.TabIndex = 37
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.ForeColor = System.Drawing.Color.White
        Me.lblRoundOff.Location = New System.Drawing.Point(309, 570)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(62, groAmt)
        Me.lblRoundOff.TabIndex = 36
        Me.lblRoundOff.Text = "Round Off :"
        '
        'txtDisPer
        '
        Me.txtDisPer.BackColor = System.Drawing.Color.Gray
        Me.txtDisPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisPer.ForeColor = System.Drawing.Color.White
        Me.txtDisPer.Location = New System.Drawing.Point(372, 541)
        Me.txtDisPer.MaxLength = 5
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(47, taxInc)
        Me.txtDisPer.TabIndex = 34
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
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(169, 633)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(198, bLI)
        Me.lblTotal.TabIndex = 96
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblTotal, "Bill Amount [Grand Total]")
        '
        'cboCostCenter
        '
        Me.cboCostCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(82, 120)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(131, NetAmt)
        Me.cboCostCenter.TabIndex = 105
        Me.ToolTip.SetToolTip(Me.cboCostCenter, "Mode of Payment [Cash/Credit]")
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit", "Card", "Mixed"})
        Me.cboMOP.Location = New System.Drawing.Point(82, 170)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(100, NetAmt)
        Me.cboMOP.TabIndex = 130
        Me.ToolTip.SetToolTip(Me.cboMOP, "Mode of Payment [Cash/Credit]")
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(82, 196)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, TaxAmt)
        Me.dtpDate.TabIndex = 128
        Me.ToolTip.SetToolTip(Me.dtpDate, "Invoice Date [Bill Date]")
        Me.dtpDate.Value = New Date(2009, MRP, taxInc, 0, 0, 0, 0)
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.Location = New System.Drawing.Point(109, MRP)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, Amt)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(109, MRP)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(88, Amt)
        Me.chkPrintPreview.TabIndex = 1
        Me.chkPrintPreview.Text = "Print Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        Me.chkPrintPreview.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPrinter)
        Me.GroupBox1.Controls.Add(Me.chkAutoPrint)
        Me.GroupBox1.Controls.Add(Me.cboPrinter)
        Me.GroupBox1.Controls.Add(Me.cboPrintScheme)
        Me.GroupBox1.Controls.Add(Me.chkPrintPreview)
        Me.GroupBox1.Controls.Add(Me.btnPrintDesign)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(NetAmt, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(278, 85)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print"
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(58, 61)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, groAmt)
        Me.lblPrinter.TabIndex = bLI
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(109, 57)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, NetAmt)
        Me.cboPrinter.TabIndex = 2
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"Thermal Print", "POS Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(109, PId)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, NetAmt)
        Me.cboPrintScheme.TabIndex = 1
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(taxInc, PId)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, BCT)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.ForeColor = System.Drawing.Color.Black
        Me.lblFree.Location = New System.Drawing.Point(16, SUnt)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(150, TPer)
        Me.lblFree.TabIndex = 16
        Me.lblFree.Text = "0.00"
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.ForeColor = System.Drawing.Color.Black
        Me.lblAmount.Location = New System.Drawing.Point(16, 105)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(150, TPer)
        Me.lblAmount.TabIndex = 43
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.ForeColor = System.Drawing.Color.Black
        Me.lblAmount1.Location = New System.Drawing.Point(TaxAmt, 111)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, groAmt)
        Me.lblAmount1.TabIndex = 44
        Me.lblAmount1.Text = "Amount"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.LightGray
        Me.lblSOH.Location = New System.Drawing.Point(Rat, 509)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, TPer)
        Me.lblSOH.TabIndex = 83
        Me.lblSOH.Text = "0.00"
        Me.lblSOH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSOH1
        '
        Me.lblSOH1.AutoSize = True
        Me.lblSOH1.BackColor = System.Drawing.Color.Black
        Me.lblSOH1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH1.ForeColor = System.Drawing.Color.LightGray
        Me.lblSOH1.Location = New System.Drawing.Point(Amt, 513)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(41, DisPer)
        Me.lblSOH1.TabIndex = 84
        Me.lblSOH1.Text = "SOH :"
        '
        'txtEVchID
        '
        Me.txtEVchID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEVchID.Location = New System.Drawing.Point(303, 3)
        Me.txtEVchID.Name = "txtEVchID"
        Me.txtEVchID.Size = New System.Drawing.Size(50, TaxAmt)
        Me.txtEVchID.TabIndex = 86
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(354, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(bLI, TaxAmt)
        Me.btnNext.TabIndex = 87
        Me.btnNext.TabStop = False
        Me.btnNext.Text = ">"
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.White
        Me.btnPrev.Location = New System.Drawing.Point(272, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(bLI, TaxAmt)
        Me.btnPrev.TabIndex = 88
        Me.btnPrev.TabStop = False
        Me.btnPrev.Text = "<"
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(303, 3)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, TaxAmt)
        Me.txt.TabIndex = 89
        Me.txt.TabStop = False
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabCash)
        Me.tabDetails.Controls.Add(Me.tabSum)
        Me.tabDetails.Controls.Add(Me.tabSettings)
        Me.tabDetails.Location = New System.Drawing.Point(659, 121)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(350, 346)
        Me.tabDetails.TabIndex = 90
        '
        'tabCash
        '
        Me.tabCash.Controls.Add(Me.Label3)
        Me.tabCash.Controls.Add(Me.txtBankPay)
        Me.tabCash.Controls.Add(Me.but2)
        Me.tabCash.Controls.Add(Me.butSign)
        Me.tabCash.Controls.Add(Me.but500)
        Me.tabCash.Controls.Add(Me.but2000)
        Me.tabCash.Controls.Add(Me.but200)
        Me.tabCash.Controls.Add(Me.but100)
        Me.tabCash.Controls.Add(Me.but50)
        Me.tabCash.Controls.Add(Me.Button20)
        Me.tabCash.Controls.Add(Me.but1)
        Me.tabCash.Controls.Add(Me.but5)
        Me.tabCash.Controls.Add(Me.but10)
        Me.tabCash.Controls.Add(Me.lblCardAmount1)
        Me.tabCash.Controls.Add(Me.txtCardPay)
        Me.tabCash.Controls.Add(Me.lblBalance1)
        Me.tabCash.Controls.Add(Me.Label1)
        Me.tabCash.Controls.Add(Me.lblBalance)
        Me.tabCash.Controls.Add(Me.txtCashPay)
        Me.tabCash.ForeColor = System.Drawing.Color.Black
        Me.tabCash.Location = New System.Drawing.Point(4, taxInc)
        Me.tabCash.Name = "tabCash"
        Me.tabCash.Size = New System.Drawing.Size(342, 320)
        Me.tabCash.TabIndex = 2
        Me.tabCash.Text = "CASH"
        Me.tabCash.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(TaxAmt, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, DisAmt)
        Me.Label3.TabIndex = 142
        Me.Label3.Text = "Bank Pay :"
        '
        'txtBankPay
        '
        Me.txtBankPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankPay.Location = New System.Drawing.Point(97, 210)
        Me.txtBankPay.Name = "txtBankPay"
        Me.txtBankPay.Size = New System.Drawing.Size(180, Des)
        Me.txtBankPay.TabIndex = 141
        Me.txtBankPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'but2
        '
        Me.but2.BackColor = System.Drawing.Color.Gray
        Me.but2.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but2.ForeColor = System.Drawing.Color.White
        Me.but2.Location = New System.Drawing.Point(69, 76)
        Me.but2.Name = "but2"
        Me.but2.Size = New System.Drawing.Size(65, 35)
        Me.but2.TabIndex = 140
        Me.but2.Text = "2"
        Me.but2.UseVisualStyleBackColor = False
        '
        'butSign
        '
        Me.butSign.BackColor = System.Drawing.Color.Gray
        Me.butSign.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.butSign.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.butSign.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSign.ForeColor = System.Drawing.Color.White
        Me.butSign.Location = New System.Drawing.Point(3, 3)
        Me.butSign.Name = "butSign"
        Me.butSign.Size = New System.Drawing.Size(65, 35)
        Me.butSign.TabIndex = 139
        Me.butSign.Text = "+"
        Me.butSign.UseVisualStyleBackColor = False
        '
        'but500
        '
        Me.but500.BackColor = System.Drawing.Color.Gray
        Me.but500.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but500.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but500.ForeColor = System.Drawing.Color.White
        Me.but500.Location = New System.Drawing.Point(135, 3)
        Me.but500.Name = "but500"
        Me.but500.Size = New System.Drawing.Size(65, 35)
        Me.but500.TabIndex = 138
        Me.but500.Text = "500"
        Me.but500.UseVisualStyleBackColor = False
        '
        'but2000
        '
        Me.but2000.BackColor = System.Drawing.Color.Gray
        Me.but2000.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but2000.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but2000.ForeColor = System.Drawing.Color.White
        Me.but2000.Location = New System.Drawing.Point(69, 3)
        Me.but2000.Name = "but2000"
        Me.but2000.Size = New System.Drawing.Size(65, 35)
        Me.but2000.TabIndex = 137
        Me.but2000.Text = "2000"
        Me.but2000.UseVisualStyleBackColor = False
        '
        'but200
        '
        Me.but200.BackColor = System.Drawing.Color.Gray
        Me.but200.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but200.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but200.ForeColor = System.Drawing.Color.White
        Me.but200.Location = New System.Drawing.Point(201, 3)
        Me.but200.Name = "but200"
        Me.but200.Size = New System.Drawing.Size(65, 35)
        Me.but200.TabIndex = 132
        Me.but200.Text = "200"
        Me.but200.UseVisualStyleBackColor = False
        '
        'but100
        '
        Me.but100.BackColor = System.Drawing.Color.Gray
        Me.but100.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but100.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but100.ForeColor = System.Drawing.Color.White
        Me.but100.Location = New System.Drawing.Point(3, 39)
        Me.but100.Name = "but100"
        Me.but100.Size = New System.Drawing.Size(65, 35)
        Me.but100.TabIndex = 136
        Me.but100.Text = "100"
        Me.but100.UseVisualStyleBackColor = False
        '
        'but50
        '
        Me.but50.BackColor = System.Drawing.Color.Gray
        Me.but50.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but50.ForeColor = System.Drawing.Color.White
        Me.but50.Location = New System.Drawing.Point(69, 39)
        Me.but50.Name = "but50"
        Me.but50.Size = New System.Drawing.Size(65, 35)
        Me.but50.TabIndex = 133
        Me.but50.Text = "50"
        Me.but50.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.Gray
        Me.Button20.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Button20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button20.ForeColor = System.Drawing.Color.White
        Me.Button20.Location = New System.Drawing.Point(135, 39)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(65, 35)
        Me.Button20.TabIndex = 134
        Me.Button20.Text = "20"
        Me.Button20.UseVisualStyleBackColor = False
        '
        'but1
        '
        Me.but1.BackColor = System.Drawing.Color.Gray
        Me.but1.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but1.ForeColor = System.Drawing.Color.White
        Me.but1.Location = New System.Drawing.Point(135, 76)
        Me.but1.Name = "but1"
        Me.but1.Size = New System.Drawing.Size(65, 35)
        Me.but1.TabIndex = 135
        Me.but1.Text = "1"
        Me.but1.UseVisualStyleBackColor = False
        '
        'but5
        '
        Me.but5.BackColor = System.Drawing.Color.Gray
        Me.but5.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but5.ForeColor = System.Drawing.Color.White
        Me.but5.Location = New System.Drawing.Point(3, 76)
        Me.but5.Name = "but5"
        Me.but5.Size = New System.Drawing.Size(65, 35)
        Me.but5.TabIndex = 133
        Me.but5.Text = "5"
        Me.but5.UseVisualStyleBackColor = False
        '
        'but10
        '
        Me.but10.BackColor = System.Drawing.Color.Gray
        Me.but10.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.but10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.but10.ForeColor = System.Drawing.Color.White
        Me.but10.Location = New System.Drawing.Point(201, 39)
        Me.but10.Name = "but10"
        Me.but10.Size = New System.Drawing.Size(65, 35)
        Me.but10.TabIndex = 134
        Me.but10.Text = "10"
        Me.but10.UseVisualStyleBackColor = False
        '
        'lblCardAmount1
        '
        Me.lblCardAmount1.AutoSize = True
        Me.lblCardAmount1.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCardAmount1.Location = New System.Drawing.Point(BCT, 180)
        Me.lblCardAmount1.Name = "lblCardAmount1"
        Me.lblCardAmount1.Size = New System.Drawing.Size(69, DisAmt)
        Me.lblCardAmount1.TabIndex = DisAmt
        Me.lblCardAmount1.Text = "Card Pay :"
        '
        'txtCardPay
        '
        Me.txtCardPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardPay.Location = New System.Drawing.Point(97, 175)
        Me.txtCardPay.Name = "txtCardPay"
        Me.txtCardPay.Size = New System.Drawing.Size(180, Des)
        Me.txtCardPay.TabIndex = 16
        Me.txtCardPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBalance1
        '
        Me.lblBalance1.AutoSize = True
        Me.lblBalance1.Font = New System.Drawing.Font("Helvetica", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance1.Location = New System.Drawing.Point(BCT, 250)
        Me.lblBalance1.Name = "lblBalance1"
        Me.lblBalance1.Size = New System.Drawing.Size(69, Amt)
        Me.lblBalance1.TabIndex = Ntxbl
        Me.lblBalance1.Text = "Balance :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(TaxAmt, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, DisAmt)
        Me.Label1.TabIndex = groAmt
        Me.Label1.Text = "Cash Pay :"
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Black
        Me.lblBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalance.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.White
        Me.lblBalance.Location = New System.Drawing.Point(97, 245)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(180, SUnt)
        Me.lblBalance.TabIndex = TaxAmt
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCashPay
        '
        Me.txtCashPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashPay.Location = New System.Drawing.Point(97, 140)
        Me.txtCashPay.Name = "txtCashPay"
        Me.txtCashPay.Size = New System.Drawing.Size(180, Des)
        Me.txtCashPay.TabIndex = DisPer
        Me.txtCashPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabSum
        '
        Me.tabSum.Controls.Add(Me.txtQuickReceipt)
        Me.tabSum.Controls.Add(Me.lblPrevBalance)
        Me.tabSum.Controls.Add(Me.lblItemDiscount1)
        Me.tabSum.Controls.Add(Me.lblFree1)
        Me.tabSum.Controls.Add(Me.lblAmount1)
        Me.tabSum.Controls.Add(Me.lblAmount)
        Me.tabSum.Controls.Add(Me.lblItemDiscount)
        Me.tabSum.Controls.Add(Me.lblGrossAmt1)
        Me.tabSum.Controls.Add(Me.lblFree)
        Me.tabSum.Controls.Add(Me.lblGrossAmt)
        Me.tabSum.Location = New System.Drawing.Point(4, taxInc)
        Me.tabSum.Name = "tabSum"
        Me.tabSum.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSum.Size = New System.Drawing.Size(342, 320)
        Me.tabSum.TabIndex = 0
        Me.tabSum.Text = "SUM"
        Me.tabSum.UseVisualStyleBackColor = True
        '
        'txtQuickReceipt
        '
        Me.txtQuickReceipt.Location = New System.Drawing.Point(62, 253)
        Me.txtQuickReceipt.Name = "txtQuickReceipt"
        Me.txtQuickReceipt.Size = New System.Drawing.Size(35, TaxAmt)
        Me.txtQuickReceipt.TabIndex = 46
        Me.txtQuickReceipt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtQuickReceipt.Visible = False
        '
        'lblPrevBalance
        '
        Me.lblPrevBalance.AutoSize = True
        Me.lblPrevBalance.ForeColor = System.Drawing.Color.Black
        Me.lblPrevBalance.Location = New System.Drawing.Point(Des, 253)
        Me.lblPrevBalance.Name = "lblPrevBalance"
        Me.lblPrevBalance.Size = New System.Drawing.Size(groAmt, groAmt)
        Me.lblPrevBalance.TabIndex = 45
        Me.lblPrevBalance.Text = "0"
        Me.lblPrevBalance.Visible = False
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.chkSecondDisplay)
        Me.tabSettings.Controls.Add(Me.chkTax)
        Me.tabSettings.Controls.Add(Me.lblBank)
        Me.tabSettings.Controls.Add(Me.cboBank)
        Me.tabSettings.Controls.Add(Me.GroupBox1)
        Me.tabSettings.Controls.Add(Me.cboCardScheme)
        Me.tabSettings.Controls.Add(Me.Label2)
        Me.tabSettings.Controls.Add(Me.dtpDate)
        Me.tabSettings.Controls.Add(Me.Label6)
        Me.tabSettings.Controls.Add(Me.lblCounter1)
        Me.tabSettings.Controls.Add(Me.lblSalesMan)
        Me.tabSettings.Controls.Add(Me.txtNarration)
        Me.tabSettings.Controls.Add(Me.cboCounter)
        Me.tabSettings.Controls.Add(Me.cboCostCenter)
        Me.tabSettings.Controls.Add(Me.cboMOP)
        Me.tabSettings.Controls.Add(Me.cboSalesMan)
        Me.tabSettings.Location = New System.Drawing.Point(4, taxInc)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(342, 320)
        Me.tabSettings.TabIndex = 1
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'chkSecondDisplay
        '
        Me.chkSecondDisplay.AutoSize = True
        Me.chkSecondDisplay.ForeColor = System.Drawing.Color.Black
        Me.chkSecondDisplay.Location = New System.Drawing.Point(82, 251)
        Me.chkSecondDisplay.Name = "chkSecondDisplay"
        Me.chkSecondDisplay.Size = New System.Drawing.Size(100, Amt)
        Me.chkSecondDisplay.TabIndex = 132
        Me.chkSecondDisplay.Text = "Second Display"
        Me.chkSecondDisplay.UseVisualStyleBackColor = True
        '
        'chkTax
        '
        Me.chkTax.AutoSize = True
        Me.chkTax.Checked = True
        Me.chkTax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTax.ForeColor = System.Drawing.Color.Black
        Me.chkTax.Location = New System.Drawing.Point(82, 97)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(47, Amt)
        Me.chkTax.TabIndex = 131
        Me.chkTax.Text = "VAT"
        Me.chkTax.UseVisualStyleBackColor = True
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBank.ForeColor = System.Drawing.Color.Black
        Me.lblBank.Location = New System.Drawing.Point(PId, 228)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.Size = New System.Drawing.Size(45, DisAmt)
        Me.lblBank.TabIndex = Amt
        Me.lblBank.Text = "Bank :"
        '
        'cboBank
        '
        Me.cboBank.FormattingEnabled = True
        Me.cboBank.Location = New System.Drawing.Point(82, 224)
        Me.cboBank.Name = "cboBank"
        Me.cboBank.Size = New System.Drawing.Size(200, NetAmt)
        Me.cboBank.TabIndex = txbl
        '
        'cboCardScheme
        '
        Me.cboCardScheme.FormattingEnabled = True
        Me.cboCardScheme.Location = New System.Drawing.Point(34, BCT)
        Me.cboCardScheme.Name = "cboCardScheme"
        Me.cboCardScheme.Size = New System.Drawing.Size(200, NetAmt)
        Me.cboCardScheme.TabIndex = 121
        Me.cboCardScheme.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(42, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, groAmt)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Date :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(CRat, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, groAmt)
        Me.Label6.TabIndex = 104
        Me.Label6.Text = "Cost Center :"
        '
        'lblCounter1
        '
        Me.lblCounter1.AutoSize = True
        Me.lblCounter1.ForeColor = System.Drawing.Color.Black
        Me.lblCounter1.Location = New System.Drawing.Point(Rto, 149)
        Me.lblCounter1.Name = "lblCounter1"
        Me.lblCounter1.Size = New System.Drawing.Size(50, groAmt)
        Me.lblCounter1.TabIndex = 107
        Me.lblCounter1.Text = "Counter :"
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(215, 53)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(44, TaxAmt)
        Me.txtNarration.TabIndex = 122
        '
        'cboCounter
        '
        Me.cboCounter.ForeColor = System.Drawing.Color.Black
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(82, 145)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(131, NetAmt)
        Me.cboCounter.TabIndex = 106
        '
        'lblPriceList
        '
        Me.lblPriceList.AutoSize = True
        Me.lblPriceList.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceList.ForeColor = System.Drawing.Color.White
        Me.lblPriceList.Location = New System.Drawing.Point(346, CRat)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(70, DisAmt)
        Me.lblPriceList.TabIndex = 134
        Me.lblPriceList.Text = "Price List :"
        '
        'cboPriceList
        '
        Me.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceList.FormattingEnabled = True
        Me.cboPriceList.Location = New System.Drawing.Point(349, Rto)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(100, NetAmt)
        Me.cboPriceList.TabIndex = 133
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(659, 45)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(300, 40)
        Me.txtAddress.TabIndex = 120
        '
        'plCal
        '
        Me.plCal.BackColor = System.Drawing.Color.DimGray
        Me.plCal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plCal.Controls.Add(Me.btn000)
        Me.plCal.Controls.Add(Me.btn00)
        Me.plCal.Controls.Add(Me.btnC)
        Me.plCal.Controls.Add(Me.btnBack)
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
        Me.plCal.Location = New System.Drawing.Point(688, 480)
        Me.plCal.Name = "plCal"
        Me.plCal.Size = New System.Drawing.Size(317, 193)
        Me.plCal.TabIndex = 86
        '
        'btn000
        '
        Me.btn000.BackColor = System.Drawing.Color.Gray
        Me.btn000.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn000.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn000.ForeColor = System.Drawing.Color.White
        Me.btn000.Location = New System.Drawing.Point(234, 142)
        Me.btn000.Name = "btn000"
        Me.btn000.Size = New System.Drawing.Size(75, 45)
        Me.btn000.TabIndex = 95
        Me.btn000.Text = "000"
        Me.btn000.UseVisualStyleBackColor = False
        '
        'btn00
        '
        Me.btn00.BackColor = System.Drawing.Color.Gray
        Me.btn00.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn00.ForeColor = System.Drawing.Color.White
        Me.btn00.Location = New System.Drawing.Point(157, 142)
        Me.btn00.Name = "btn00"
        Me.btn00.Size = New System.Drawing.Size(75, 45)
        Me.btn00.TabIndex = 94
        Me.btn00.Text = "00"
        Me.btn00.UseVisualStyleBackColor = False
        '
        'btnC
        '
        Me.btnC.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnC.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnC.Font = New System.Drawing.Font("Georgia", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnC.ForeColor = System.Drawing.Color.White
        Me.btnC.Location = New System.Drawing.Point(234, 48)
        Me.btnC.Name = "btnC"
        Me.btnC.Size = New System.Drawing.Size(75, 92)
        Me.btnC.TabIndex = 93
        Me.btnC.Text = "C"
        Me.btnC.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.Color.Gray
        Me.btnBack.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBack.ForeColor = System.Drawing.Color.White
        Me.btnBack.Location = New System.Drawing.Point(234, 1)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 45)
        Me.btnBack.TabIndex = bSU
        Me.btnBack.Text = "<---"
        Me.btnBack.UseVisualStyleBackColor = False
        '
        'btndot
        '
        Me.btndot.BackColor = System.Drawing.Color.Gray
        Me.btndot.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btndot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btndot.ForeColor = System.Drawing.Color.White
        Me.btndot.Location = New System.Drawing.Point(3, 142)
        Me.btndot.Name = "btndot"
        Me.btndot.Size = New System.Drawing.Size(75, 45)
        Me.btndot.TabIndex = TPer
        Me.btndot.Text = "."
        Me.btndot.UseVisualStyleBackColor = False
        '
        'btn0
        '
        Me.btn0.BackColor = System.Drawing.Color.Gray
        Me.btn0.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn0.ForeColor = System.Drawing.Color.White
        Me.btn0.Location = New System.Drawing.Point(80, 142)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(75, 45)
        Me.btn0.TabIndex = Exp
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.Color.Gray
        Me.btn9.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.ForeColor = System.Drawing.Color.White
        Me.btn9.Location = New System.Drawing.Point(157, 95)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(75, 45)
        Me.btn9.TabIndex = BCT
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.Color.Gray
        Me.btn8.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.ForeColor = System.Drawing.Color.White
        Me.btn8.Location = New System.Drawing.Point(80, 95)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(75, 45)
        Me.btn8.TabIndex = taxInc
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.Color.Gray
        Me.btn7.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.ForeColor = System.Drawing.Color.White
        Me.btn7.Location = New System.Drawing.Point(3, 95)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(75, 45)
        Me.btn7.TabIndex = NetAmt
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.Color.Gray
        Me.btn6.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.ForeColor = System.Drawing.Color.White
        Me.btn6.Location = New System.Drawing.Point(157, 48)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(75, 45)
        Me.btn6.TabIndex = TaxAmt
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.Color.Gray
        Me.btn5.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.ForeColor = System.Drawing.Color.White
        Me.btn5.Location = New System.Drawing.Point(80, 48)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(75, 45)
        Me.btn5.TabIndex = Ntxbl
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.Color.Gray
        Me.btn4.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.ForeColor = System.Drawing.Color.White
        Me.btn4.Location = New System.Drawing.Point(3, 48)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(75, 45)
        Me.btn4.TabIndex = txbl
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.Color.Gray
        Me.btn3.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.ForeColor = System.Drawing.Color.White
        Me.btn3.Location = New System.Drawing.Point(157, 1)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(75, 45)
        Me.btn3.TabIndex = Amt
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.Color.Gray
        Me.btn2.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.ForeColor = System.Drawing.Color.White
        Me.btn2.Location = New System.Drawing.Point(80, 1)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(75, 45)
        Me.btn2.TabIndex = 16
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.Color.Gray
        Me.btn1.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.ForeColor = System.Drawing.Color.White
        Me.btn1.Location = New System.Drawing.Point(3, 1)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(75, 45)
        Me.btn1.TabIndex = DisAmt
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Georgia", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(521, 621)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(125, 45)
        Me.btnSave.TabIndex = 92
        Me.btnSave.Text = "SAVE"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnPLUS
        '
        Me.btnPLUS.BackColor = System.Drawing.Color.Gray
        Me.btnPLUS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPLUS.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnPLUS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPLUS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPLUS.ForeColor = System.Drawing.Color.White
        Me.btnPLUS.Location = New System.Drawing.Point(287, 480)
        Me.btnPLUS.Name = "btnPLUS"
        Me.btnPLUS.Size = New System.Drawing.Size(75, bLI)
        Me.btnPLUS.TabIndex = 100
        Me.btnPLUS.Text = "+1"
        Me.btnPLUS.UseVisualStyleBackColor = False
        '
        'btnMinus
        '
        Me.btnMinus.BackColor = System.Drawing.Color.Gray
        Me.btnMinus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMinus.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMinus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinus.ForeColor = System.Drawing.Color.White
        Me.btnMinus.Location = New System.Drawing.Point(364, 480)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(75, bLI)
        Me.btnMinus.TabIndex = 94
        Me.btnMinus.Text = "-1"
        Me.btnMinus.UseVisualStyleBackColor = False
        '
        'btnRemove
        '
        Me.btnRemove.BackColor = System.Drawing.Color.Gray
        Me.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRemove.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemove.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.White
        Me.btnRemove.Location = New System.Drawing.Point(441, 480)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, bLI)
        Me.btnRemove.TabIndex = 95
        Me.btnRemove.Text = "X"
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'txtBatchCode
        '
        Me.txtBatchCode.Location = New System.Drawing.Point(CRat, 480)
        Me.txtBatchCode.Name = "txtBatchCode"
        Me.txtBatchCode.Size = New System.Drawing.Size(271, TaxAmt)
        Me.txtBatchCode.TabIndex = 0
        Me.txtBatchCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(659, 88)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(300, TaxAmt)
        Me.txtMobileNo.TabIndex = 120
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Gray
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrint.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrint.Font = New System.Drawing.Font("Georgia", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.White
        Me.btnPrint.Location = New System.Drawing.Point(521, 574)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(125, 45)
        Me.btnPrint.TabIndex = 122
        Me.btnPrint.Text = "PRINT"
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'btnHold
        '
        Me.btnHold.BackColor = System.Drawing.Color.Gray
        Me.btnHold.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHold.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnHold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHold.Font = New System.Drawing.Font("Georgia", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHold.ForeColor = System.Drawing.Color.White
        Me.btnHold.Location = New System.Drawing.Point(521, 527)
        Me.btnHold.Name = "btnHold"
        Me.btnHold.Size = New System.Drawing.Size(125, 45)
        Me.btnHold.TabIndex = 123
        Me.btnHold.Text = "HOLD"
        Me.btnHold.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Gray
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNew.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Font = New System.Drawing.Font("Georgia", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Location = New System.Drawing.Point(521, 480)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(125, 45)
        Me.btnNew.TabIndex = 124
        Me.btnNew.Text = "NEW"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Firebrick
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.IndianRed
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Georgia", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(521, 70)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(125, 45)
        Me.btnClose.TabIndex = 125
        Me.btnClose.Text = "(X)CLOSE"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'gbTop
        '
        Me.gbTop.Controls.Add(Me.cboPriceList)
        Me.gbTop.Controls.Add(Me.lblPriceList)
        Me.gbTop.Controls.Add(Me.lblDate)
        Me.gbTop.Controls.Add(Me.lblDate1)
        Me.gbTop.Controls.Add(Me.lblCounter)
        Me.gbTop.Controls.Add(Me.lblCounter2)
        Me.gbTop.Controls.Add(Me.txtInvNo)
        Me.gbTop.Controls.Add(Me.lblInvNo1)
        Me.gbTop.Location = New System.Drawing.Point(CRat, 0)
        Me.gbTop.Name = "gbTop"
        Me.gbTop.Size = New System.Drawing.Size(636, 65)
        Me.gbTop.TabIndex = 126
        Me.gbTop.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.White
        Me.lblDate.Location = New System.Drawing.Point(511, SUnt)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(0, Ntxbl)
        Me.lblDate.TabIndex = 121
        '
        'lblDate1
        '
        Me.lblDate1.AutoSize = True
        Me.lblDate1.Font = New System.Drawing.Font("Helvetica", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate1.ForeColor = System.Drawing.Color.White
        Me.lblDate1.Location = New System.Drawing.Point(454, SUnt)
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.Size = New System.Drawing.Size(51, Ntxbl)
        Me.lblDate1.TabIndex = 120
        Me.lblDate1.Text = "Date :"
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounter.ForeColor = System.Drawing.Color.White
        Me.lblCounter.Location = New System.Drawing.Point(254, bLI)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(86, DisAmt)
        Me.lblCounter.TabIndex = 109
        Me.lblCounter.Text = "<COUNTER>"
        '
        'lblCounter2
        '
        Me.lblCounter2.AutoSize = True
        Me.lblCounter2.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounter2.ForeColor = System.Drawing.Color.White
        Me.lblCounter2.Location = New System.Drawing.Point(188, bLI)
        Me.lblCounter2.Name = "lblCounter2"
        Me.lblCounter2.Size = New System.Drawing.Size(60, DisAmt)
        Me.lblCounter2.TabIndex = 108
        Me.lblCounter2.Text = "Counter :"
        '
        'gbMOP
        '
        Me.gbMOP.Controls.Add(Me.rdoCard)
        Me.gbMOP.Controls.Add(Me.rdoMixed)
        Me.gbMOP.Controls.Add(Me.rdoCredit)
        Me.gbMOP.Controls.Add(Me.rdoCash)
        Me.gbMOP.ForeColor = System.Drawing.Color.White
        Me.gbMOP.Location = New System.Drawing.Point(372, 587)
        Me.gbMOP.Name = "gbMOP"
        Me.gbMOP.Size = New System.Drawing.Size(144, 80)
        Me.gbMOP.TabIndex = 131
        Me.gbMOP.TabStop = False
        Me.gbMOP.Text = "MOP"
        '
        'rdoCard
        '
        Me.rdoCard.AutoSize = True
        Me.rdoCard.Location = New System.Drawing.Point(Exp, 49)
        Me.rdoCard.Name = "rdoCard"
        Me.rdoCard.Size = New System.Drawing.Size(47, Amt)
        Me.rdoCard.TabIndex = 3
        Me.rdoCard.Text = "Card"
        Me.rdoCard.UseVisualStyleBackColor = True
        '
        'rdoMixed
        '
        Me.rdoMixed.AutoSize = True
        Me.rdoMixed.Location = New System.Drawing.Point(80, 49)
        Me.rdoMixed.Name = "rdoMixed"
        Me.rdoMixed.Size = New System.Drawing.Size(53, Amt)
        Me.rdoMixed.TabIndex = 2
        Me.rdoMixed.Text = "Mixed"
        Me.rdoMixed.UseVisualStyleBackColor = True
        '
        'rdoCredit
        '
        Me.rdoCredit.AutoSize = True
        Me.rdoCredit.Location = New System.Drawing.Point(80, NetAmt)
        Me.rdoCredit.Name = "rdoCredit"
        Me.rdoCredit.Size = New System.Drawing.Size(52, Amt)
        Me.rdoCredit.TabIndex = 1
        Me.rdoCredit.Text = "Credit"
        Me.rdoCredit.UseVisualStyleBackColor = True
        '
        'rdoCash
        '
        Me.rdoCash.AutoSize = True
        Me.rdoCash.Checked = True
        Me.rdoCash.Location = New System.Drawing.Point(Exp, NetAmt)
        Me.rdoCash.Name = "rdoCash"
        Me.rdoCash.Size = New System.Drawing.Size(49, Amt)
        Me.rdoCash.TabIndex = 0
        Me.rdoCash.TabStop = True
        Me.rdoCash.Text = "Cash"
        Me.rdoCash.UseVisualStyleBackColor = True
        '
        'flp
        '
        Me.flp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flp.Location = New System.Drawing.Point(CRat, 70)
        Me.flp.Name = "flp"
        Me.flp.Size = New System.Drawing.Size(505, 45)
        Me.flp.TabIndex = 132
        '
        'btnADD
        '
        Me.btnADD.BackColor = System.Drawing.Color.Gray
        Me.btnADD.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btnADD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnADD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.White
        Me.btnADD.Location = New System.Drawing.Point(965, NetAmt)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(40, 87)
        Me.btnADD.TabIndex = 141
        Me.btnADD.Text = "+"
        Me.btnADD.UseVisualStyleBackColor = False
        '
        'lblLedgerBalance
        '
        Me.lblLedgerBalance.Location = New System.Drawing.Point(802, 5)
        Me.lblLedgerBalance.Name = "lblLedgerBalance"
        Me.lblLedgerBalance.Size = New System.Drawing.Size(153, groAmt)
        Me.lblLedgerBalance.TabIndex = 142
        Me.lblLedgerBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bwLive
        '
        Me.bwLive.WorkerSupportsCancellation = True
        '
        'txtInvDiscount
        '
        Me.txtInvDiscount.BackColor = System.Drawing.Color.Gray
        Me.txtInvDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvDiscount.ForeColor = System.Drawing.Color.White
        Me.txtInvDiscount.Location = New System.Drawing.Point(420, 541)
        Me.txtInvDiscount.MaxLength = 9
        Me.txtInvDiscount.Name = "txtInvDiscount"
        Me.txtInvDiscount.Size = New System.Drawing.Size(96, taxInc)
        Me.txtInvDiscount.TabIndex = 145
        Me.txtInvDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInvDisPer
        '
        Me.txtInvDisPer.BackColor = System.Drawing.Color.Gray
        Me.txtInvDisPer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvDisPer.ForeColor = System.Drawing.Color.White
        Me.txtInvDisPer.Location = New System.Drawing.Point(372, 541)
        Me.txtInvDisPer.MaxLength = 5
        Me.txtInvDisPer.Name = "txtInvDisPer"
        Me.txtInvDisPer.Size = New System.Drawing.Size(47, taxInc)
        Me.txtInvDisPer.TabIndex = 146
        Me.txtInvDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmBatchPOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1018, 681)
        Me.Controls.Add(Me.txtInvDisPer)
        Me.Controls.Add(Me.txtInvDiscount)
        Me.Controls.Add(Me.lblLedgerBalance)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.lblTaxableAmt1)
        Me.Controls.Add(Me.lblTaxAmt1)
        Me.Controls.Add(Me.lblQty1)
        Me.Controls.Add(Me.lblTaxableAmt)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.lblNonTaxAmt1)
        Me.Controls.Add(Me.lblNetAmt1)
        Me.Controls.Add(Me.lblNonTaxAmt)
        Me.Controls.Add(Me.lblTaxAmt)
        Me.Controls.Add(Me.lblNetAmt)
        Me.Controls.Add(Me.flp)
        Me.Controls.Add(Me.gbMOP)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnHold)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lblSOH1)
        Me.Controls.Add(Me.lblSOH)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.plCal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnMinus)
        Me.Controls.Add(Me.btnPLUS)
        Me.Controls.Add(Me.tabDetails)
        Me.Controls.Add(Me.cboParty)
        Me.Controls.Add(Me.txtDisPer)
        Me.Controls.Add(Me.lblRoundOff)
        Me.Controls.Add(Me.txtRoundOff)
        Me.Controls.Add(Me.lblOtherExpense)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.txtOtherExpense)
        Me.Controls.Add(Me.lblDiscount)
        Me.Controls.Add(Me.txtDiscount)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtBatchCode)
        Me.Controls.Add(Me.gbTop)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.txtEVchID)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmBatchPOS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "POS"
        Me.grdMenu.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabDetails.ResumeLayout(False)
        Me.tabCash.ResumeLayout(False)
        Me.tabCash.PerformLayout()
        Me.tabSum.ResumeLayout(False)
        Me.tabSum.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.plCal.ResumeLayout(False)
        Me.gbTop.ResumeLayout(False)
        Me.gbTop.PerformLayout()
        Me.gbMOP.ResumeLayout(False)
        Me.gbMOP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
