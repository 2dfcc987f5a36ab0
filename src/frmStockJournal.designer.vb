Partial Class frmStockJournal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockJournal))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.lblRoundOff = New System.Windows.Forms.Label
        Me.txtRoundOff = New System.Windows.Forms.TextBox
        Me.cboParty = New System.Windows.Forms.ComboBox
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblAmount1 = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblQtyIn1 = New System.Windows.Forms.Label
        Me.lblItemDiscount1 = New System.Windows.Forms.Label
        Me.lblTaxableAmt1 = New System.Windows.Forms.Label
        Me.lblTaxAmt1 = New System.Windows.Forms.Label
        Me.lblOtherExpense = New System.Windows.Forms.Label
        Me.txtOtherExpense = New System.Windows.Forms.TextBox
        Me.lblDiscount = New System.Windows.Forms.Label
        Me.txtDiscount = New System.Windows.Forms.TextBox
        Me.lblSalesMan = New System.Windows.Forms.Label
        Me.lblNarration = New System.Windows.Forms.Label
        Me.txtNarration = New System.Windows.Forms.TextBox
        Me.cboSalesMan = New System.Windows.Forms.ComboBox
        Me.lblTotal1 = New System.Windows.Forms.Label
        Me.lblItemDiscount = New System.Windows.Forms.Label
        Me.lblTaxAmt = New System.Windows.Forms.Label
        Me.lblTaxableAmt = New System.Windows.Forms.Label
        Me.lblQtyIn = New System.Windows.Forms.Label
        Me.lblParty = New System.Windows.Forms.Label
        Me.lblMOP = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboMOP = New System.Windows.Forms.ComboBox
        Me.txtInvNo = New System.Windows.Forms.TextBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.grd = New FlexCell.Grid
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtDiscountPer = New System.Windows.Forms.TextBox
        Me.lblGrossAmt1 = New System.Windows.Forms.Label
        Me.lblGrossAmt = New System.Windows.Forms.Label
        Me.lblNonTaxAmt1 = New System.Windows.Forms.Label
        Me.lblNonTaxAmt = New System.Windows.Forms.Label
        Me.lblNetAmt1 = New System.Windows.Forms.Label
        Me.lblNetAmt = New System.Windows.Forms.Label
        Me.lblFreeIn1 = New System.Windows.Forms.Label
        Me.lblFreeIn = New System.Windows.Forms.Label
        Me.lblFreeOut1 = New System.Windows.Forms.Label
        Me.lblFreeOut = New System.Windows.Forms.Label
        Me.lblQtyOut = New System.Windows.Forms.Label
        Me.lblQtyOut1 = New System.Windows.Forms.Label
        Me.lblSOH = New System.Windows.Forms.Label
        Me.lblSOH1 = New System.Windows.Forms.Label
        Me.dsData = New System.Data.DataSet
        Me.tblVoucher = New System.Data.DataTable
        Me.VchId = New System.Data.DataColumn
        Me.VchNo = New System.Data.DataColumn
        Me.txt = New System.Windows.Forms.TextBox
        Me.btnPrev = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.tabFooter = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.txtInvDisPer = New System.Windows.Forms.TextBox
        Me.txtInvDiscount = New System.Windows.Forms.TextBox
        Me.tabSettings = New System.Windows.Forms.TabPage
        Me.lblFree = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.gbxPrintDesign = New System.Windows.Forms.GroupBox
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.cboPrinter = New System.Windows.Forms.ComboBox
        Me.cboPrintScheme = New System.Windows.Forms.ComboBox
        Me.btnPrintDesign = New System.Windows.Forms.Button
        Me.btnRateAutoCal = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboCostCenter = New System.Windows.Forms.ComboBox
        Me.lblTaxType = New System.Windows.Forms.Label
        Me.cboTaxType = New System.Windows.Forms.ComboBox
        Me.bw = New System.ComponentModel.BackgroundWorker
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bwTSL = New System.ComponentModel.BackgroundWorker
        Me.ToolStrip.SuspendLayout()
        Me.grdMenu.SuspendLayout()
        CType(Me.dsData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblVoucher, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFooter.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.gbxPrintDesign.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, Ntxbl)
        Me.ToolStrip.TabIndex = 37
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(Amt, EXD)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(Amt, EXD)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save[F2]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, Ntxbl)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(Amt, EXD)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(Amt, EXD)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, Ntxbl)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(Amt, EXD)
        Me.HelpToolStripButton.Text = "Help"
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.Location = New System.Drawing.Point(766, 90)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(62, CRat)
        Me.lblRoundOff.TabIndex = SUnt
        Me.lblRoundOff.Text = "Round Off :"
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoundOff.Location = New System.Drawing.Point(831, 87)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(153, DisPer)
        Me.txtRoundOff.TabIndex = Rto
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(531, 46)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(458, DisAmt)
        Me.cboParty.TabIndex = Unt
        Me.ToolTip1.SetToolTip(Me.cboParty, "NEW [F3], EDIT [F4] PARTY")
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(332, 52)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(321, TPer)
        Me.lblTotal.TabIndex = txbl
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(484, DisPer)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, CRat)
        Me.lblAmount1.TabIndex = DisAmt
        Me.lblAmount1.Text = "Amount"
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(461, PRat)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, Ntxbl)
        Me.lblAmount.TabIndex = EXD
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQtyIn1
        '
        Me.lblQtyIn1.AutoSize = True
        Me.lblQtyIn1.Location = New System.Drawing.Point(38, 6)
        Me.lblQtyIn1.Name = "lblQtyIn1"
        Me.lblQtyIn1.Size = New System.Drawing.Size(37, CRat)
        Me.lblQtyIn1.TabIndex = GroAmt
        Me.lblQtyIn1.Text = "Qty IN"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.Location = New System.Drawing.Point(369, 5)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(72, CRat)
        Me.lblItemDiscount1.TabIndex = MRP
        Me.lblItemDiscount1.Text = "Item Discount"
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(499, 6)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(45, CRat)
        Me.lblTaxableAmt1.TabIndex = CRat
        Me.lblTaxableAmt1.Text = "Taxable"
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.Location = New System.Drawing.Point(603, 5)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(64, CRat)
        Me.lblTaxAmt1.TabIndex = SRat
        Me.lblTaxAmt1.Text = "Tax Amount"
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.Location = New System.Drawing.Point(745, 46)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, CRat)
        Me.lblOtherExpense.TabIndex = SInc
        Me.lblOtherExpense.Text = "Other Expense :"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherExpense.Location = New System.Drawing.Point(831, 43)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(153, DisPer)
        Me.txtOtherExpense.TabIndex = BCT
        Me.txtOtherExpense.Text = "0.00"
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(773, 68)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, CRat)
        Me.lblDiscount.TabIndex = Exp
        Me.lblDiscount.Text = "Discount :"
        '
        'txtDiscount
        '
        Me.txtDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscount.Location = New System.Drawing.Point(884, 65)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(100, DisPer)
        Me.txtDiscount.TabIndex = SOH
        Me.txtDiscount.Text = "0.00"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(0, 52)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, CRat)
        Me.lblSalesMan.TabIndex = Ntxbl
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(461, 577)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, CRat)
        Me.lblNarration.TabIndex = 68
        Me.lblNarration.Text = "<< Narration >>"
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(7, 594)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(985, DisPer)
        Me.txtNarration.TabIndex = bSU
        Me.txtNarration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Location = New System.Drawing.Point(2, 68)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, DisAmt)
        Me.cboSalesMan.TabIndex = TaxAmt
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(329, 48)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(327, 38)
        Me.lblTotal1.TabIndex = Amt
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.Location = New System.Drawing.Point(349, PRat)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(110, Ntxbl)
        Me.lblItemDiscount.TabIndex = Sze
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.Location = New System.Drawing.Point(583, PRat)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(110, Ntxbl)
        Me.lblTaxAmt.TabIndex = 16
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.Location = New System.Drawing.Point(461, PRat)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(120, Ntxbl)
        Me.lblTaxableAmt.TabIndex = SRP
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQtyIn
        '
        Me.lblQtyIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtyIn.Location = New System.Drawing.Point(2, PRat)
        Me.lblQtyIn.Name = "lblQtyIn"
        Me.lblQtyIn.Size = New System.Drawing.Size(110, Ntxbl)
        Me.lblQtyIn.TabIndex = DisPer
        Me.lblQtyIn.Text = "0"
        Me.lblQtyIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(532, Exp)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(51, CRat)
        Me.lblParty.TabIndex = FreeOut
        Me.lblParty.Text = "Supplier :"
        '
        'lblMOP
        '
        Me.lblMOP.AutoSize = True
        Me.lblMOP.Location = New System.Drawing.Point(217, BCT)
        Me.lblMOP.Name = "lblMOP"
        Me.lblMOP.Size = New System.Drawing.Size(37, CRat)
        Me.lblMOP.TabIndex = 4
        Me.lblMOP.Text = "MOP :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(112, Exp)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(bSU, CRat)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, Exp)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, CRat)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = ""
        Me.Label1.Text = "VchNo :"
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit"})
        Me.cboMOP.Location = New System.Drawing.Point(217, 46)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(100, DisAmt)
        Me.cboMOP.TabIndex = 5
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(7, 47)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(100, DisPer)
        Me.txtInvNo.TabIndex = 1
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(113, 47)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, DisPer)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Value = New Date(2009, PRat, EXD, 0, 0, 0, 0)
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.BorderStyle = FlexCell.BorderStyleEnum.FixedSingleCol
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 37
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(DisAmt, Short)
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(7, 76)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(986, 361)
        Me.grd.TabIndex = PRat
        Me.ToolTip1.SetToolTip(Me.grd, "NEW [F3], EDIT [F4], DELETE [F8] ITEM")
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'grdMenu
        '
        Me.grdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetMenuItem})
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.Size = New System.Drawing.Size(103, TaxAmt)
        '
        'ResetMenuItem
        '
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, EXD)
        Me.ResetMenuItem.Text = "Reset"
        '
        'txtDiscountPer
        '
        Me.txtDiscountPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscountPer.Location = New System.Drawing.Point(831, 65)
        Me.txtDiscountPer.MaxLength = 5
        Me.txtDiscountPer.Name = "txtDiscountPer"
        Me.txtDiscountPer.Size = New System.Drawing.Size(50, DisPer)
        Me.txtDiscountPer.TabIndex = TPer
        Me.txtDiscountPer.Text = "0.00"
        Me.txtDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(251, 6)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, CRat)
        Me.lblGrossAmt1.TabIndex = 69
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(226, PRat)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, Ntxbl)
        Me.lblGrossAmt.TabIndex = 70
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(369, DisPer)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(68, CRat)
        Me.lblNonTaxAmt1.TabIndex = 71
        Me.lblNonTaxAmt1.Text = "Non Taxable"
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(349, PRat)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(110, Ntxbl)
        Me.lblNonTaxAmt.TabIndex = 72
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.Location = New System.Drawing.Point(722, 6)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(63, CRat)
        Me.lblNetAmt1.TabIndex = 73
        Me.lblNetAmt1.Text = "Net Amount"
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmt.Location = New System.Drawing.Point(695, PRat)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(120, Ntxbl)
        Me.lblNetAmt.TabIndex = 74
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFreeIn1
        '
        Me.lblFreeIn1.AutoSize = True
        Me.lblFreeIn1.Location = New System.Drawing.Point(149, 6)
        Me.lblFreeIn1.Name = "lblFreeIn1"
        Me.lblFreeIn1.Size = New System.Drawing.Size(42, CRat)
        Me.lblFreeIn1.TabIndex = 75
        Me.lblFreeIn1.Text = "Free IN"
        '
        'lblFreeIn
        '
        Me.lblFreeIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFreeIn.Location = New System.Drawing.Point(114, PRat)
        Me.lblFreeIn.Name = "lblFreeIn"
        Me.lblFreeIn.Size = New System.Drawing.Size(110, Ntxbl)
        Me.lblFreeIn.TabIndex = 76
        Me.lblFreeIn.Text = "0.00"
        Me.lblFreeIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFreeOut1
        '
        Me.lblFreeOut1.AutoSize = True
        Me.lblFreeOut1.Location = New System.Drawing.Point(146, 6)
        Me.lblFreeOut1.Name = "lblFreeOut1"
        Me.lblFreeOut1.Size = New System.Drawing.Size(48, CRat)
        Me.lblFreeOut1.TabIndex = 77
        Me.lblFreeOut1.Text = "Free Out"
        '
        'lblFreeOut
        '
        Me.lblFreeOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFreeOut.Location = New System.Drawing.Point(114, PRat)
        Me.lblFreeOut.Name = "lblFreeOut"
        Me.lblFreeOut.Size = New System.Drawing.Size(110, Ntxbl)
        Me.lblFreeOut.TabIndex = 78
        Me.lblFreeOut.Text = "0.00"
        Me.lblFreeOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQtyOut
        '
        Me.lblQtyOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtyOut.Location = New System.Drawing.Point(2, PRat)
        Me.lblQtyOut.Name = "lblQtyOut"
        Me.lblQtyOut.Size = New System.Drawing.Size(110, Ntxbl)
        Me.lblQtyOut.TabIndex = 79
        Me.lblQtyOut.Text = "0.00"
        Me.lblQtyOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQtyOut1
        '
        Me.lblQtyOut1.AutoSize = True
        Me.lblQtyOut1.Location = New System.Drawing.Point(Rto, 6)
        Me.lblQtyOut1.Name = "lblQtyOut1"
        Me.lblQtyOut1.Size = New System.Drawing.Size(43, CRat)
        Me.lblQtyOut1.TabIndex = 80
        Me.lblQtyOut1.Text = "Qty Out"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.White
        Me.lblSOH.Location = New System.Drawing.Point(818, PRat)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, Ntxbl)
        Me.lblSOH.TabIndex = 82
        Me.lblSOH.Text = "0.00"
        Me.lblSOH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSOH1
        '
        Me.lblSOH1.AutoSize = True
        Me.lblSOH1.BackColor = System.Drawing.Color.Black
        Me.lblSOH1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH1.ForeColor = System.Drawing.Color.White
        Me.lblSOH1.Location = New System.Drawing.Point(822, MRP)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(41, SRP)
        Me.lblSOH1.TabIndex = 83
        Me.lblSOH1.Text = "SOH :"
        '
        'dsData
        '
        Me.dsData.DataSetName = "dsData"
        Me.dsData.Tables.AddRange(New System.Data.DataTable() {Me.tblVoucher})
        '
        'tblVoucher
        '
        Me.tblVoucher.Columns.AddRange(New System.Data.DataColumn() {Me.VchId, Me.VchNo})
        Me.tblVoucher.TableName = "tblVoucher"
        '
        'VchId
        '
        Me.VchId.ColumnName = "VchId"
        '
        'VchNo
        '
        Me.VchNo.ColumnName = "VchNo"
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(179, 1)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, DisPer)
        Me.txt.TabIndex = 92
        Me.txt.TabStop = False
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Image = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.Location = New System.Drawing.Point(148, 1)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(BCT, DisPer)
        Me.btnPrev.TabIndex = 91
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
        Me.btnNext.Location = New System.Drawing.Point(230, 1)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(BCT, DisPer)
        Me.btnNext.TabIndex = 90
        Me.btnNext.TabStop = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'tabFooter
        '
        Me.tabFooter.Controls.Add(Me.tabGeneral)
        Me.tabFooter.Controls.Add(Me.tabSettings)
        Me.tabFooter.Location = New System.Drawing.Point(5, 439)
        Me.tabFooter.Name = "tabFooter"
        Me.tabFooter.SelectedIndex = 0
        Me.tabFooter.Size = New System.Drawing.Size(995, 136)
        Me.tabFooter.TabIndex = 118
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.txtInvDisPer)
        Me.tabGeneral.Controls.Add(Me.txtInvDiscount)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt1)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount1)
        Me.tabGeneral.Controls.Add(Me.lblQtyIn1)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt1)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblQtyIn)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount)
        Me.tabGeneral.Controls.Add(Me.cboSalesMan)
        Me.tabGeneral.Controls.Add(Me.lblSalesMan)
        Me.tabGeneral.Controls.Add(Me.txtDiscount)
        Me.tabGeneral.Controls.Add(Me.lblDiscount)
        Me.tabGeneral.Controls.Add(Me.txtOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblSOH1)
        Me.tabGeneral.Controls.Add(Me.lblSOH)
        Me.tabGeneral.Controls.Add(Me.lblAmount)
        Me.tabGeneral.Controls.Add(Me.lblAmount1)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt)
        Me.tabGeneral.Controls.Add(Me.lblTotal)
        Me.tabGeneral.Controls.Add(Me.lblQtyOut1)
        Me.tabGeneral.Controls.Add(Me.txtRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblQtyOut)
        Me.tabGeneral.Controls.Add(Me.lblRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblFreeOut1)
        Me.tabGeneral.Controls.Add(Me.txtDiscountPer)
        Me.tabGeneral.Controls.Add(Me.lblFreeOut)
        Me.tabGeneral.Controls.Add(Me.lblFreeIn1)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt)
        Me.tabGeneral.Controls.Add(Me.lblFreeIn)
        Me.tabGeneral.Controls.Add(Me.lblTotal1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, EXD)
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
        Me.txtInvDisPer.Location = New System.Drawing.Point(831, 65)
        Me.txtInvDisPer.MaxLength = 5
        Me.txtInvDisPer.Name = "txtInvDisPer"
        Me.txtInvDisPer.Size = New System.Drawing.Size(50, DisPer)
        Me.txtInvDisPer.TabIndex = 103
        Me.txtInvDisPer.Text = "0.00"
        Me.txtInvDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInvDiscount
        '
        Me.txtInvDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInvDiscount.Location = New System.Drawing.Point(884, 65)
        Me.txtInvDiscount.MaxLength = 9
        Me.txtInvDiscount.Name = "txtInvDiscount"
        Me.txtInvDiscount.Size = New System.Drawing.Size(100, DisPer)
        Me.txtInvDiscount.TabIndex = 102
        Me.txtInvDiscount.Text = "0.00"
        Me.txtInvDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.lblFree)
        Me.tabSettings.Controls.Add(Me.lblQty)
        Me.tabSettings.Controls.Add(Me.gbxPrintDesign)
        Me.tabSettings.Controls.Add(Me.btnRateAutoCal)
        Me.tabSettings.Location = New System.Drawing.Point(4, EXD)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(987, 110)
        Me.tabSettings.TabIndex = 2
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'lblFree
        '
        Me.lblFree.AutoSize = True
        Me.lblFree.Location = New System.Drawing.Point(793, 83)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(PInc, CRat)
        Me.lblFree.TabIndex = 123
        Me.lblFree.Text = "0.00"
        Me.lblFree.Visible = False
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Location = New System.Drawing.Point(743, 83)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(PInc, CRat)
        Me.lblQty.TabIndex = 122
        Me.lblQty.Text = "0.00"
        Me.lblQty.Visible = False
        '
        'gbxPrintDesign
        '
        Me.gbxPrintDesign.Controls.Add(Me.chkPrintPreview)
        Me.gbxPrintDesign.Controls.Add(Me.chkAutoPrint)
        Me.gbxPrintDesign.Controls.Add(Me.lblPrinter)
        Me.gbxPrintDesign.Controls.Add(Me.cboPrinter)
        Me.gbxPrintDesign.Controls.Add(Me.cboPrintScheme)
        Me.gbxPrintDesign.Controls.Add(Me.btnPrintDesign)
        Me.gbxPrintDesign.Location = New System.Drawing.Point(TPer, 6)
        Me.gbxPrintDesign.Name = "gbxPrintDesign"
        Me.gbxPrintDesign.Size = New System.Drawing.Size(287, 98)
        Me.gbxPrintDesign.TabIndex = 121
        Me.gbxPrintDesign.TabStop = False
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(106, SRP)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, MRP)
        Me.chkPrintPreview.TabIndex = 1
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Location = New System.Drawing.Point(179, SRP)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, MRP)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(53, 73)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, CRat)
        Me.lblPrinter.TabIndex = BCT
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(104, 69)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, DisAmt)
        Me.cboPrinter.TabIndex = 2
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"POS Print", "Thermal Print", "STANDARD", "Line Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(104, 40)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, DisAmt)
        Me.cboPrintScheme.TabIndex = 1
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(Sze, 39)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, Amt)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'btnRateAutoCal
        '
        Me.btnRateAutoCal.Location = New System.Drawing.Point(355, 16)
        Me.btnRateAutoCal.Name = "btnRateAutoCal"
        Me.btnRateAutoCal.Size = New System.Drawing.Size(136, Amt)
        Me.btnRateAutoCal.TabIndex = 0
        Me.btnRateAutoCal.Text = "Rate Auto Calculate"
        Me.btnRateAutoCal.UseVisualStyleBackColor = True
        Me.btnRateAutoCal.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(417, SInc)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, CRat)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(417, 46)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(110, DisAmt)
        Me.cboCostCenter.TabIndex = 119
        '
        'lblTaxType
        '
        Me.lblTaxType.AutoSize = True
        Me.lblTaxType.Location = New System.Drawing.Point(322, BCT)
        Me.lblTaxType.Name = "lblTaxType"
        Me.lblTaxType.Size = New System.Drawing.Size(58, CRat)
        Me.lblTaxType.TabIndex = 121
        Me.lblTaxType.Text = "Tax Type :"
        '
        'cboTaxType
        '
        Me.cboTaxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboTaxType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboTaxType.FormattingEnabled = True
        Me.cboTaxType.Items.AddRange(New Object() {"<NONE>", "VAT"})
        Me.cboTaxType.Location = New System.Drawing.Point(322, 46)
        Me.cboTaxType.Name = "cboTaxType"
        Me.cboTaxType.Size = New System.Drawing.Size(90, DisAmt)
        Me.cboTaxType.TabIndex = 122
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'frmStockJournal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.lblTaxType)
        Me.Controls.Add(Me.cboTaxType)
        Me.Controls.Add(Me.tabFooter)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.cboParty)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblMOP)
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
        Me.Name = "frmStockJournal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmStockJournal"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.grdMenu.ResumeLayout(False)
        CType(Me.dsData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblVoucher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFooter.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.gbxPrintDesign.ResumeLayout(False)
        Me.gbxPrintDesign.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
