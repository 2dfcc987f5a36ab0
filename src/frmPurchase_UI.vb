Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchase))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExcelToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PDFToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.lblRoundOff = New System.Windows.Forms.Label()
        Me.txtRoundOff = New System.Windows.Forms.TextBox()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblAmount1 = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblQty1 = New System.Windows.Forms.Label()
        Me.lblItemDiscount1 = New System.Windows.Forms.Label()
        Me.lblTaxableAmt1 = New System.Windows.Forms.Label()
        Me.lblTaxAmt1 = New System.Windows.Forms.Label()
        Me.lblOtherExpense = New System.Windows.Forms.Label()
        Me.txtOtherExpense = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.lblSalesMan = New System.Windows.Forms.Label()
        Me.lblNarration = New System.Windows.Forms.Label()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.lblItemDiscount = New System.Windows.Forms.Label()
        Me.lblTaxAmt = New System.Windows.Forms.Label()
        Me.lblTaxableAmt = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.grd = New FlexCell.Grid()
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDiscountPer = New System.Windows.Forms.TextBox()
        Me.lblGrossAmt1 = New System.Windows.Forms.Label()
        Me.lblGrossAmt = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt1 = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt = New System.Windows.Forms.Label()
        Me.lblNetAmt1 = New System.Windows.Forms.Label()
        Me.lblNetAmt = New System.Windows.Forms.Label()
        Me.lblFree1 = New System.Windows.Forms.Label()
        Me.lblFree = New System.Windows.Forms.Label()
        Me.lblSOH1 = New System.Windows.Forms.Label()
        Me.lblSOH = New System.Windows.Forms.Label()
        Me.txtCustomsDuty = New System.Windows.Forms.TextBox()
        Me.txtFreightCharge = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabFooter = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.txtInvDisPer = New System.Windows.Forms.TextBox()
        Me.txtInvDiscount = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCostFactor = New System.Windows.Forms.TextBox()
        Me.tabNote = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtLPONo = New System.Windows.Forms.TextBox()
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.cboReceiptNote = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboPurchaseOrder = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.gbxPrintDesign = New System.Windows.Forms.GroupBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.cboPrintScheme = New System.Windows.Forms.ComboBox()
        Me.btnPrintDesign = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBCodePrint = New System.Windows.Forms.Button()
        Me.cboBarcodePrinter = New System.Windows.Forms.ComboBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.chkBarcodePrint = New System.Windows.Forms.CheckBox()
        Me.chkRatePerCal = New System.Windows.Forms.CheckBox()
        Me.cboTaxType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.lblLedgerBalance = New System.Windows.Forms.Label()
        Me.lblRefNo = New System.Windows.Forms.Label()
        Me.txtRefNo = New System.Windows.Forms.TextBox()
        Me.bwTSL = New System.ComponentModel.BackgroundWorker()
        Me.ToolStrip.SuspendLayout()
        Me.grdMenu.SuspendLayout()
        Me.tabFooter.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabNote.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.gbxPrintDesign.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.ExcelToolStripButton, Me.PDFToolStripButton, Me.ToolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, TaxAmt)
        Me.ToolStrip.TabIndex = 37
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(txbl, Amt)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(txbl, Amt)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save[F2]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, TaxAmt)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(txbl, Amt)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(txbl, Amt)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, TaxAmt)
        '
        'ExcelToolStripButton
        '
        Me.ExcelToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExcelToolStripButton.Image = My.Resources.Resources.Excel
        Me.ExcelToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExcelToolStripButton.Name = "ExcelToolStripButton"
        Me.ExcelToolStripButton.Size = New System.Drawing.Size(txbl, Amt)
        Me.ExcelToolStripButton.Text = "ExcelToolStripButton"
        Me.ExcelToolStripButton.ToolTipText = "Excel"
        '
        'PDFToolStripButton
        '
        Me.PDFToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDFToolStripButton.Image = My.Resources.Resources.PDF
        Me.PDFToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDFToolStripButton.Name = "PDFToolStripButton"
        Me.PDFToolStripButton.Size = New System.Drawing.Size(txbl, Amt)
        Me.PDFToolStripButton.Text = "PDF"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, TaxAmt)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(txbl, Amt)
        Me.HelpToolStripButton.Text = "Help"
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.Location = New System.Drawing.Point(764, 91)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(62, SRP)
        Me.lblRoundOff.TabIndex = 34
        Me.lblRoundOff.Text = "Round Off :"
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoundOff.Location = New System.Drawing.Point(829, 88)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(153, DisAmt)
        Me.txtRoundOff.TabIndex = 35
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(508, 47)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(487, EXD)
        Me.cboParty.TabIndex = PRat
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(335, 53)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(321, 32)
        Me.lblTotal.TabIndex = Ntxbl
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(380, 7)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, SRP)
        Me.lblAmount1.TabIndex = EXD
        Me.lblAmount1.Text = "Amount"
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(344, SRP)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblAmount.TabIndex = Amt
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.Location = New System.Drawing.Point(35, 7)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(46, SRP)
        Me.lblQty1.TabIndex = DisPer
        Me.lblQty1.Text = "Quantity"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.Location = New System.Drawing.Point(247, 7)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(72, SRP)
        Me.lblItemDiscount1.TabIndex = SMP
        Me.lblItemDiscount1.Text = "Item Discount"
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(504, 7)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(45, SRP)
        Me.lblTaxableAmt1.TabIndex = SRP
        Me.lblTaxableAmt1.Text = "Taxable"
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.Location = New System.Drawing.Point(613, 7)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(64, SRP)
        Me.lblTaxAmt1.TabIndex = MEP
        Me.lblTaxAmt1.Text = "Tax Amount"
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.Location = New System.Drawing.Point(743, 47)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, SRP)
        Me.lblOtherExpense.TabIndex = NBc
        Me.lblOtherExpense.Text = "Other Expense :"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherExpense.Location = New System.Drawing.Point(829, 44)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(153, DisAmt)
        Me.txtOtherExpense.TabIndex = Exp
        Me.txtOtherExpense.Text = "0.00"
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(771, 69)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, SRP)
        Me.lblDiscount.TabIndex = TPer
        Me.lblDiscount.Text = "Discount :"
        '
        'txtDiscount
        '
        Me.txtDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscount.Location = New System.Drawing.Point(882, 66)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(100, DisAmt)
        Me.txtDiscount.TabIndex = 33
        Me.txtDiscount.Text = "0.00"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(-1, 49)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, SRP)
        Me.lblSalesMan.TabIndex = TaxAmt
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(461, 577)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, SRP)
        Me.lblNarration.TabIndex = 68
        Me.lblNarration.Text = "<< Narration >>"
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(7, 594)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(985, DisAmt)
        Me.txtNarration.TabIndex = 36
        Me.txtNarration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Location = New System.Drawing.Point(1, 65)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, EXD)
        Me.cboSalesMan.TabIndex = NetAmt
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(332, 49)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(327, 38)
        Me.lblTotal1.TabIndex = txbl
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.Location = New System.Drawing.Point(223, SRP)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblItemDiscount.TabIndex = GroAmt
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.Location = New System.Drawing.Point(586, SRP)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblTaxAmt.TabIndex = 16
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.Location = New System.Drawing.Point(465, SRP)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblTaxableAmt.TabIndex = Rat
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.Location = New System.Drawing.Point(1, SRP)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(110, TaxAmt)
        Me.lblQty.TabIndex = DisAmt
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(506, TPer)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(51, SRP)
        Me.lblParty.TabIndex = Unt
        Me.lblParty.Text = "Supplier :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(295, TPer)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, SRP)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "MOP :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(196, TPer)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, SRP)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, SRP)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "InvNo :"
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit"})
        Me.cboMOP.Location = New System.Drawing.Point(296, 47)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(100, EXD)
        Me.cboMOP.TabIndex = 5
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(7, 47)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(100, DisAmt)
        Me.txtInvNo.TabIndex = 1
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(198, 47)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(92, DisAmt)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Value = New Date(2009, CRat, Amt, 0, 0, 0, 0)
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 32
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(EXD, Short)
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(7, 76)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(986, 361)
        Me.grd.TabIndex = CRat
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'grdMenu
        '
        Me.grdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetMenuItem})
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.Size = New System.Drawing.Size(103, NetAmt)
        '
        'ResetMenuItem
        '
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, Amt)
        Me.ResetMenuItem.Text = "Reset"
        '
        'txtDiscountPer
        '
        Me.txtDiscountPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscountPer.Location = New System.Drawing.Point(829, 66)
        Me.txtDiscountPer.MaxLength = 5
        Me.txtDiscountPer.Name = "txtDiscountPer"
        Me.txtDiscountPer.Size = New System.Drawing.Size(50, DisAmt)
        Me.txtDiscountPer.TabIndex = 32
        Me.txtDiscountPer.Text = "0.00"
        Me.txtDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(247, 7)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, SRP)
        Me.lblGrossAmt1.TabIndex = 69
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(223, SRP)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblGrossAmt.TabIndex = 70
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(370, 6)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(68, SRP)
        Me.lblNonTaxAmt1.TabIndex = 71
        Me.lblNonTaxAmt1.Text = "Non Taxable"
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(344, SRP)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblNonTaxAmt.TabIndex = 72
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.Location = New System.Drawing.Point(736, 6)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(63, SRP)
        Me.lblNetAmt1.TabIndex = 73
        Me.lblNetAmt1.Text = "Net Amount"
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmt.Location = New System.Drawing.Point(707, SRP)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblNetAmt.TabIndex = 74
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.Location = New System.Drawing.Point(152, 7)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(BCT, SRP)
        Me.lblFree1.TabIndex = 75
        Me.lblFree1.Text = "Free"
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.Location = New System.Drawing.Point(112, SRP)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(110, TaxAmt)
        Me.lblFree.TabIndex = 76
        Me.lblFree.Text = "0.00"
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSOH1
        '
        Me.lblSOH1.AutoSize = True
        Me.lblSOH1.BackColor = System.Drawing.Color.Black
        Me.lblSOH1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH1.ForeColor = System.Drawing.Color.White
        Me.lblSOH1.Location = New System.Drawing.Point(834, GroAmt)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(41, Rat)
        Me.lblSOH1.TabIndex = 86
        Me.lblSOH1.Text = "SOH :"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.White
        Me.lblSOH.Location = New System.Drawing.Point(829, SRP)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblSOH.TabIndex = 85
        Me.lblSOH.Text = "0.00"
        Me.lblSOH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCustomsDuty
        '
        Me.txtCustomsDuty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomsDuty.Location = New System.Drawing.Point(141, 65)
        Me.txtCustomsDuty.MaxLength = 9
        Me.txtCustomsDuty.Name = "txtCustomsDuty"
        Me.txtCustomsDuty.Size = New System.Drawing.Size(100, DisAmt)
        Me.txtCustomsDuty.TabIndex = 91
        Me.txtCustomsDuty.Text = "0.00"
        Me.txtCustomsDuty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFreightCharge
        '
        Me.txtFreightCharge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFreightCharge.Location = New System.Drawing.Point(141, 65)
        Me.txtFreightCharge.MaxLength = 9
        Me.txtFreightCharge.Name = "txtFreightCharge"
        Me.txtFreightCharge.Size = New System.Drawing.Size(100, DisAmt)
        Me.txtFreightCharge.TabIndex = 92
        Me.txtFreightCharge.Text = "0.00"
        Me.txtFreightCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(139, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, SRP)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "Freight Charge :"
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(233, 3)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, DisAmt)
        Me.txt.TabIndex = 96
        Me.txt.TabStop = False
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Image = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.Location = New System.Drawing.Point(202, 3)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(Exp, DisAmt)
        Me.btnPrev.TabIndex = 95
        Me.btnPrev.TabStop = False
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.ForeColor = System.Drawing.Color.DimGray
        Me.btnNext.Image = My.Resources.Resources.GotoLastRow
        Me.btnNext.Location = New System.Drawing.Point(284, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(Exp, DisAmt)
        Me.btnNext.TabIndex = 94
        Me.btnNext.TabStop = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(141, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, SRP)
        Me.Label9.TabIndex = 97
        Me.Label9.Text = "Customs Duty :"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 50
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'tabFooter
        '
        Me.tabFooter.Controls.Add(Me.tabGeneral)
        Me.tabFooter.Controls.Add(Me.tabNote)
        Me.tabFooter.Controls.Add(Me.tabAdvanced)
        Me.tabFooter.Controls.Add(Me.tabSettings)
        Me.tabFooter.Location = New System.Drawing.Point(6, 440)
        Me.tabFooter.Name = "tabFooter"
        Me.tabFooter.SelectedIndex = 0
        Me.tabFooter.Size = New System.Drawing.Size(995, 136)
        Me.tabFooter.TabIndex = 109
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.txtInvDisPer)
        Me.tabGeneral.Controls.Add(Me.txtInvDiscount)
        Me.tabGeneral.Controls.Add(Me.Label7)
        Me.tabGeneral.Controls.Add(Me.txtCostFactor)
        Me.tabGeneral.Controls.Add(Me.txtFreightCharge)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount1)
        Me.tabGeneral.Controls.Add(Me.lblQty1)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt1)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt)
        Me.tabGeneral.Controls.Add(Me.lblAmount)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblQty)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount)
        Me.tabGeneral.Controls.Add(Me.cboSalesMan)
        Me.tabGeneral.Controls.Add(Me.lblSalesMan)
        Me.tabGeneral.Controls.Add(Me.Label9)
        Me.tabGeneral.Controls.Add(Me.txtDiscount)
        Me.tabGeneral.Controls.Add(Me.lblDiscount)
        Me.tabGeneral.Controls.Add(Me.txtOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblOtherExpense)
        Me.tabGeneral.Controls.Add(Me.Label6)
        Me.tabGeneral.Controls.Add(Me.lblSOH1)
        Me.tabGeneral.Controls.Add(Me.lblTotal)
        Me.tabGeneral.Controls.Add(Me.lblSOH)
        Me.tabGeneral.Controls.Add(Me.txtRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblFree1)
        Me.tabGeneral.Controls.Add(Me.txtDiscountPer)
        Me.tabGeneral.Controls.Add(Me.lblFree)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt)
        Me.tabGeneral.Controls.Add(Me.lblTotal1)
        Me.tabGeneral.Controls.Add(Me.lblAmount1)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt1)
        Me.tabGeneral.Controls.Add(Me.txtCustomsDuty)
        Me.tabGeneral.Location = New System.Drawing.Point(4, Amt)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(987, 110)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'txtInvDisPer
        '
        Me.txtInvDisPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInvDisPer.Location = New System.Drawing.Point(829, 66)
        Me.txtInvDisPer.MaxLength = 9
        Me.txtInvDisPer.Name = "txtInvDisPer"
        Me.txtInvDisPer.Size = New System.Drawing.Size(50, DisAmt)
        Me.txtInvDisPer.TabIndex = 101
        Me.txtInvDisPer.Text = "0.00"
        Me.txtInvDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtInvDisPer.Visible = False
        '
        'txtInvDiscount
        '
        Me.txtInvDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInvDiscount.Location = New System.Drawing.Point(882, 66)
        Me.txtInvDiscount.MaxLength = 9
        Me.txtInvDiscount.Name = "txtInvDiscount"
        Me.txtInvDiscount.Size = New System.Drawing.Size(100, DisAmt)
        Me.txtInvDiscount.TabIndex = 100
        Me.txtInvDiscount.Text = "0.00"
        Me.txtInvDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtInvDiscount.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(71, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, SRP)
        Me.Label7.TabIndex = 99
        Me.Label7.Text = "Cost Factor :"
        '
        'txtCostFactor
        '
        Me.txtCostFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCostFactor.Location = New System.Drawing.Point(141, 89)
        Me.txtCostFactor.MaxLength = 9
        Me.txtCostFactor.Name = "txtCostFactor"
        Me.txtCostFactor.Size = New System.Drawing.Size(100, DisAmt)
        Me.txtCostFactor.TabIndex = 98
        Me.txtCostFactor.Text = "0.00"
        Me.txtCostFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabNote
        '
        Me.tabNote.Controls.Add(Me.Label8)
        Me.tabNote.Controls.Add(Me.txtLPONo)
        Me.tabNote.Location = New System.Drawing.Point(4, Amt)
        Me.tabNote.Name = "tabNote"
        Me.tabNote.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNote.Size = New System.Drawing.Size(987, 110)
        Me.tabNote.TabIndex = 4
        Me.tabNote.Text = "Note"
        Me.tabNote.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(36, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, SRP)
        Me.Label8.TabIndex = 94
        Me.Label8.Text = "LPO No :"
        '
        'txtLPONo
        '
        Me.txtLPONo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLPONo.Location = New System.Drawing.Point(38, 53)
        Me.txtLPONo.MaxLength = 9
        Me.txtLPONo.Name = "txtLPONo"
        Me.txtLPONo.Size = New System.Drawing.Size(100, DisAmt)
        Me.txtLPONo.TabIndex = 34
        Me.txtLPONo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.cboReceiptNote)
        Me.tabAdvanced.Controls.Add(Me.Label15)
        Me.tabAdvanced.Controls.Add(Me.cboPurchaseOrder)
        Me.tabAdvanced.Controls.Add(Me.Label12)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, Amt)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(987, 110)
        Me.tabAdvanced.TabIndex = 3
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'cboReceiptNote
        '
        Me.cboReceiptNote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReceiptNote.FormattingEnabled = True
        Me.cboReceiptNote.Items.AddRange(New Object() {"<NONE>"})
        Me.cboReceiptNote.Location = New System.Drawing.Point(449, 38)
        Me.cboReceiptNote.Name = "cboReceiptNote"
        Me.cboReceiptNote.Size = New System.Drawing.Size(200, EXD)
        Me.cboReceiptNote.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(369, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, SRP)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Receipt Note :"
        '
        'cboPurchaseOrder
        '
        Me.cboPurchaseOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPurchaseOrder.FormattingEnabled = True
        Me.cboPurchaseOrder.Items.AddRange(New Object() {"<NONE>"})
        Me.cboPurchaseOrder.Location = New System.Drawing.Point(117, 38)
        Me.cboPurchaseOrder.Name = "cboPurchaseOrder"
        Me.cboPurchaseOrder.Size = New System.Drawing.Size(200, EXD)
        Me.cboPurchaseOrder.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(TaxAmt, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, SRP)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Purchase Order :"
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.Label3)
        Me.tabSettings.Controls.Add(Me.cboCostCenter)
        Me.tabSettings.Controls.Add(Me.gbxPrintDesign)
        Me.tabSettings.Controls.Add(Me.GroupBox1)
        Me.tabSettings.Controls.Add(Me.chkRatePerCal)
        Me.tabSettings.Location = New System.Drawing.Point(4, Amt)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(987, 110)
        Me.tabSettings.TabIndex = 2
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(569, NetAmt)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, SRP)
        Me.Label3.TabIndex = 127
        Me.Label3.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(572, 42)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(110, EXD)
        Me.cboCostCenter.TabIndex = 126
        '
        'gbxPrintDesign
        '
        Me.gbxPrintDesign.Controls.Add(Me.chkPrintPreview)
        Me.gbxPrintDesign.Controls.Add(Me.chkAutoPrint)
        Me.gbxPrintDesign.Controls.Add(Me.Label17)
        Me.gbxPrintDesign.Controls.Add(Me.cboPrinter)
        Me.gbxPrintDesign.Controls.Add(Me.cboPrintScheme)
        Me.gbxPrintDesign.Controls.Add(Me.btnPrintDesign)
        Me.gbxPrintDesign.Location = New System.Drawing.Point(263, 6)
        Me.gbxPrintDesign.Name = "gbxPrintDesign"
        Me.gbxPrintDesign.Size = New System.Drawing.Size(287, 98)
        Me.gbxPrintDesign.TabIndex = 125
        Me.gbxPrintDesign.TabStop = False
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(106, 16)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, SMP)
        Me.chkPrintPreview.TabIndex = 1
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Location = New System.Drawing.Point(179, 16)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, SMP)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(53, 70)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, SRP)
        Me.Label17.TabIndex = Exp
        Me.Label17.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(104, 66)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, EXD)
        Me.cboPrinter.TabIndex = 2
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"STANDARD", "POS Print", "Thermal Print", "Line Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(104, 37)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, EXD)
        Me.cboPrintScheme.TabIndex = 1
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(GroAmt, 36)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, txbl)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnBCodePrint)
        Me.GroupBox1.Controls.Add(Me.cboBarcodePrinter)
        Me.GroupBox1.Controls.Add(Me.lblPrinter)
        Me.GroupBox1.Controls.Add(Me.chkBarcodePrint)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(249, 98)
        Me.GroupBox1.TabIndex = 124
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "BARCODE"
        '
        'btnBCodePrint
        '
        Me.btnBCodePrint.Location = New System.Drawing.Point(129, 64)
        Me.btnBCodePrint.Name = "btnBCodePrint"
        Me.btnBCodePrint.Size = New System.Drawing.Size(77, txbl)
        Me.btnBCodePrint.TabIndex = 90
        Me.btnBCodePrint.Text = "Print"
        Me.btnBCodePrint.UseVisualStyleBackColor = True
        '
        'cboBarcodePrinter
        '
        Me.cboBarcodePrinter.FormattingEnabled = True
        Me.cboBarcodePrinter.Location = New System.Drawing.Point(56, 39)
        Me.cboBarcodePrinter.Name = "cboBarcodePrinter"
        Me.cboBarcodePrinter.Size = New System.Drawing.Size(150, EXD)
        Me.cboBarcodePrinter.TabIndex = 3
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(54, Amt)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(86, SRP)
        Me.lblPrinter.TabIndex = TPer
        Me.lblPrinter.Text = "Barcode Printer :"
        '
        'chkBarcodePrint
        '
        Me.chkBarcodePrint.AutoSize = True
        Me.chkBarcodePrint.Location = New System.Drawing.Point(57, 68)
        Me.chkBarcodePrint.Name = "chkBarcodePrint"
        Me.chkBarcodePrint.Size = New System.Drawing.Size(72, SMP)
        Me.chkBarcodePrint.TabIndex = 91
        Me.chkBarcodePrint.Text = "Auto Print"
        Me.chkBarcodePrint.UseVisualStyleBackColor = True
        '
        'chkRatePerCal
        '
        Me.chkRatePerCal.AutoSize = True
        Me.chkRatePerCal.Location = New System.Drawing.Point(572, 70)
        Me.chkRatePerCal.Name = "chkRatePerCal"
        Me.chkRatePerCal.Size = New System.Drawing.Size(100, SMP)
        Me.chkRatePerCal.TabIndex = 112
        Me.chkRatePerCal.Text = "Price Calculator"
        Me.chkRatePerCal.UseVisualStyleBackColor = True
        '
        'cboTaxType
        '
        Me.cboTaxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxType.FormattingEnabled = True
        Me.cboTaxType.Items.AddRange(New Object() {"<NONE>", "VAT"})
        Me.cboTaxType.Location = New System.Drawing.Point(402, 47)
        Me.cboTaxType.Name = "cboTaxType"
        Me.cboTaxType.Size = New System.Drawing.Size(100, EXD)
        Me.cboTaxType.TabIndex = 112
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(398, TPer)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, SRP)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "Tax Type :"
        '
        'lblLedgerBalance
        '
        Me.lblLedgerBalance.Location = New System.Drawing.Point(840, Exp)
        Me.lblLedgerBalance.Name = "lblLedgerBalance"
        Me.lblLedgerBalance.Size = New System.Drawing.Size(153, SRP)
        Me.lblLedgerBalance.TabIndex = 116
        Me.lblLedgerBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRefNo
        '
        Me.lblRefNo.AutoSize = True
        Me.lblRefNo.Location = New System.Drawing.Point(112, TPer)
        Me.lblRefNo.Name = "lblRefNo"
        Me.lblRefNo.Size = New System.Drawing.Size(47, SRP)
        Me.lblRefNo.TabIndex = 122
        Me.lblRefNo.Text = "Ref.No :"
        '
        'txtRefNo
        '
        Me.txtRefNo.Location = New System.Drawing.Point(113, 47)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.ReadOnly = True
        Me.txtRefNo.Size = New System.Drawing.Size(80, DisAmt)
        Me.txtRefNo.TabIndex = 121
        Me.txtRefNo.TabStop = False
        Me.txtRefNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmPurchase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.lblRefNo)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.lblLedgerBalance)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboTaxType)
        Me.Controls.Add(Me.tabFooter)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.cboParty)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboMOP)
        Me.Controls.Add(Me.txtInvNo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.ToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmPurchase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Purchase"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.grdMenu.ResumeLayout(False)
        Me.tabFooter.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabNote.ResumeLayout(False)
        Me.tabNote.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.tabAdvanced.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.gbxPrintDesign.ResumeLayout(False)
        Me.gbxPrintDesign.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
