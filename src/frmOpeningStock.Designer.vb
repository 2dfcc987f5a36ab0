Partial Class frmOpeningStock
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpeningStock))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.chkAutoBatch = New System.Windows.Forms.CheckBox()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboTaxType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.bwTSL = New System.ComponentModel.BackgroundWorker()
        Me.ToolStrip.SuspendLayout()
        Me.grdMenu.SuspendLayout()
        Me.tabFooter.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, NBc)
        Me.ToolStrip.TabIndex = 37
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(PInc, NetAmt)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(PInc, NetAmt)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save[F2]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, NBc)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(PInc, NetAmt)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(PInc, NetAmt)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, NBc)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(PInc, NetAmt)
        Me.HelpToolStripButton.Text = "Help"
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.Location = New System.Drawing.Point(764, 91)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(62, MRP)
        Me.lblRoundOff.TabIndex = 34
        Me.lblRoundOff.Text = "Round Off :"
        Me.lblRoundOff.Visible = False
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoundOff.Location = New System.Drawing.Point(829, 88)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(153, Ntxbl)
        Me.txtRoundOff.TabIndex = 35
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRoundOff.Visible = False
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(527, 46)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(466, TaxAmt)
        Me.cboParty.TabIndex = CRat
        Me.ToolTip1.SetToolTip(Me.cboParty, "NEW PARTY [F3]")
        Me.cboParty.Visible = False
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
        Me.lblTotal.TabIndex = BCT
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(513, 6)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, MRP)
        Me.lblAmount1.TabIndex = TaxAmt
        Me.lblAmount1.Text = "Amount"
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(474, MRP)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, NBc)
        Me.lblAmount.TabIndex = NetAmt
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.Location = New System.Drawing.Point(35, 7)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(46, MRP)
        Me.lblQty1.TabIndex = txbl
        Me.lblQty1.Text = "Quantity"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.Location = New System.Drawing.Point(371, 6)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(72, MRP)
        Me.lblItemDiscount1.TabIndex = EXD
        Me.lblItemDiscount1.Text = "Item Discount"
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(630, CRat)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(45, MRP)
        Me.lblTaxableAmt1.TabIndex = MRP
        Me.lblTaxableAmt1.Text = "Taxable"
        Me.lblTaxableAmt1.Visible = False
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.Location = New System.Drawing.Point(623, 7)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(64, MRP)
        Me.lblTaxAmt1.TabIndex = DisPer
        Me.lblTaxAmt1.Text = "Tax Amount"
        Me.lblTaxAmt1.Visible = False
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.Location = New System.Drawing.Point(743, 47)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, MRP)
        Me.lblOtherExpense.TabIndex = Rto
        Me.lblOtherExpense.Text = "Other Expense :"
        Me.lblOtherExpense.Visible = False
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherExpense.Location = New System.Drawing.Point(829, 44)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(153, Ntxbl)
        Me.txtOtherExpense.TabIndex = bSU
        Me.txtOtherExpense.Text = "0.00"
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtOtherExpense.Visible = False
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(771, 69)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, MRP)
        Me.lblDiscount.TabIndex = 31
        Me.lblDiscount.Text = "Discount :"
        Me.lblDiscount.Visible = False
        '
        'txtDiscount
        '
        Me.txtDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscount.Location = New System.Drawing.Point(882, 66)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(100, Ntxbl)
        Me.txtDiscount.TabIndex = 33
        Me.txtDiscount.Text = "0.00"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDiscount.Visible = False
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(-1, 49)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, MRP)
        Me.lblSalesMan.TabIndex = NBc
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(461, 577)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, MRP)
        Me.lblNarration.TabIndex = 68
        Me.lblNarration.Text = "<< Narration >>"
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(7, 594)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(985, Ntxbl)
        Me.txtNarration.TabIndex = 36
        Me.txtNarration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboSalesMan
        '
        Me.cboSalesMan.Location = New System.Drawing.Point(1, 65)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, TaxAmt)
        Me.cboSalesMan.TabIndex = Exp
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(332, 49)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(327, 38)
        Me.lblTotal1.TabIndex = PInc
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.Location = New System.Drawing.Point(351, MRP)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(120, NBc)
        Me.lblItemDiscount.TabIndex = Amt
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.Location = New System.Drawing.Point(594, MRP)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(120, NBc)
        Me.lblTaxAmt.TabIndex = 16
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblTaxAmt.Visible = False
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.Location = New System.Drawing.Point(599, GroAmt)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(120, NBc)
        Me.lblTaxableAmt.TabIndex = GroAmt
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblTaxableAmt.Visible = False
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.Location = New System.Drawing.Point(1, MRP)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(110, NBc)
        Me.lblQty.TabIndex = Ntxbl
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(525, 31)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(51, MRP)
        Me.lblParty.TabIndex = PRate
        Me.lblParty.Text = "Supplier :"
        Me.lblParty.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(456, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, MRP)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "MOP :"
        Me.Label4.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(112, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, MRP)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, MRP)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "VchNo :"
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit"})
        Me.cboMOP.Location = New System.Drawing.Point(424, 45)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(100, TaxAmt)
        Me.cboMOP.TabIndex = 5
        Me.cboMOP.Visible = False
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(8, 46)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(100, Ntxbl)
        Me.txtInvNo.TabIndex = 1
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(114, 46)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, Ntxbl)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Value = New Date(2009, SRate, NetAmt, 0, 0, 0, 0)
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 31
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CShort(TaxAmt)
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(7, 76)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(986, 361)
        Me.grd.TabIndex = SRate
        Me.ToolTip1.SetToolTip(Me.grd, "NEW [F3], EDIT [F4], DELETE [F8] ITEM")
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'grdMenu
        '
        Me.grdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetMenuItem})
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.Size = New System.Drawing.Size(103, Exp)
        '
        'ResetMenuItem
        '
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, NetAmt)
        Me.ResetMenuItem.Text = "Reset"
        '
        'txtDiscountPer
        '
        Me.txtDiscountPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscountPer.Location = New System.Drawing.Point(829, 66)
        Me.txtDiscountPer.MaxLength = 5
        Me.txtDiscountPer.Name = "txtDiscountPer"
        Me.txtDiscountPer.Size = New System.Drawing.Size(50, Ntxbl)
        Me.txtDiscountPer.TabIndex = 32
        Me.txtDiscountPer.Text = "0.00"
        Me.txtDiscountPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDiscountPer.Visible = False
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(247, 7)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, MRP)
        Me.lblGrossAmt1.TabIndex = 69
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(228, MRP)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, NBc)
        Me.lblGrossAmt.TabIndex = 70
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(669, 63)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(68, MRP)
        Me.lblNonTaxAmt1.TabIndex = 71
        Me.lblNonTaxAmt1.Text = "Non Taxable"
        Me.lblNonTaxAmt1.Visible = False
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(599, GroAmt)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(120, NBc)
        Me.lblNonTaxAmt.TabIndex = 72
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblNonTaxAmt.Visible = False
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.Location = New System.Drawing.Point(736, 6)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(63, MRP)
        Me.lblNetAmt1.TabIndex = 73
        Me.lblNetAmt1.Text = "Net Amount"
        Me.lblNetAmt1.Visible = False
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmt.Location = New System.Drawing.Point(707, MRP)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(120, NBc)
        Me.lblNetAmt.TabIndex = 74
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblNetAmt.Visible = False
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.Location = New System.Drawing.Point(152, 7)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(SUnt, MRP)
        Me.lblFree1.TabIndex = 75
        Me.lblFree1.Text = "Free"
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.Location = New System.Drawing.Point(114, MRP)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(110, NBc)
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
        Me.lblSOH1.Location = New System.Drawing.Point(601, Amt)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(41, GroAmt)
        Me.lblSOH1.TabIndex = 86
        Me.lblSOH1.Text = "SOH :"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.White
        Me.lblSOH.Location = New System.Drawing.Point(596, MRP)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, NBc)
        Me.lblSOH.TabIndex = 85
        Me.lblSOH.Text = "0.00"
        Me.lblSOH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCustomsDuty
        '
        Me.txtCustomsDuty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomsDuty.Location = New System.Drawing.Point(140, 64)
        Me.txtCustomsDuty.MaxLength = 9
        Me.txtCustomsDuty.Name = "txtCustomsDuty"
        Me.txtCustomsDuty.Size = New System.Drawing.Size(100, Ntxbl)
        Me.txtCustomsDuty.TabIndex = 91
        Me.txtCustomsDuty.Text = "0.00"
        Me.txtCustomsDuty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCustomsDuty.Visible = False
        '
        'txtFreightCharge
        '
        Me.txtFreightCharge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFreightCharge.Location = New System.Drawing.Point(140, 64)
        Me.txtFreightCharge.MaxLength = 9
        Me.txtFreightCharge.Name = "txtFreightCharge"
        Me.txtFreightCharge.Size = New System.Drawing.Size(100, Ntxbl)
        Me.txtFreightCharge.TabIndex = 92
        Me.txtFreightCharge.Text = "0.00"
        Me.txtFreightCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFreightCharge.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(138, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, MRP)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "Freight Charge :"
        Me.Label6.Visible = False
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(182, 3)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, Ntxbl)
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
        Me.btnPrev.Location = New System.Drawing.Point(151, 3)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(bSU, Ntxbl)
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
        Me.btnNext.Location = New System.Drawing.Point(233, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(bSU, Ntxbl)
        Me.btnNext.TabIndex = 94
        Me.btnNext.TabStop = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(140, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, MRP)
        Me.Label9.TabIndex = 97
        Me.Label9.Text = "Customs Duty :"
        Me.Label9.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'tabFooter
        '
        Me.tabFooter.Controls.Add(Me.tabGeneral)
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
        Me.tabGeneral.Controls.Add(Me.txtFreightCharge)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount1)
        Me.tabGeneral.Controls.Add(Me.lblQty1)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt1)
        Me.tabGeneral.Controls.Add(Me.lblQty)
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
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt)
        Me.tabGeneral.Controls.Add(Me.lblAmount)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, NetAmt)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(987, 110)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Location = New System.Drawing.Point(4, NetAmt)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(987, 110)
        Me.tabAdvanced.TabIndex = 3
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.chkAutoBatch)
        Me.tabSettings.Controls.Add(Me.chkAutoPrint)
        Me.tabSettings.Controls.Add(Me.lblPrinter)
        Me.tabSettings.Controls.Add(Me.cboPrinter)
        Me.tabSettings.Location = New System.Drawing.Point(4, NetAmt)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(987, 110)
        Me.tabSettings.TabIndex = 2
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'chkAutoBatch
        '
        Me.chkAutoBatch.AutoSize = True
        Me.chkAutoBatch.Checked = True
        Me.chkAutoBatch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoBatch.Location = New System.Drawing.Point(284, 44)
        Me.chkAutoBatch.Name = "chkAutoBatch"
        Me.chkAutoBatch.Size = New System.Drawing.Size(79, EXD)
        Me.chkAutoBatch.TabIndex = 97
        Me.chkAutoBatch.Text = "Auto Batch"
        Me.chkAutoBatch.UseVisualStyleBackColor = True
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Location = New System.Drawing.Point(107, 71)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, EXD)
        Me.chkAutoPrint.TabIndex = 91
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(59, 48)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, MRP)
        Me.lblPrinter.TabIndex = 31
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(107, 44)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, TaxAmt)
        Me.cboPrinter.TabIndex = 3
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(219, 46)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(120, TaxAmt)
        Me.cboCostCenter.TabIndex = 110
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(218, bSU)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, MRP)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "Cost Center :"
        '
        'cboTaxType
        '
        Me.cboTaxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxType.FormattingEnabled = True
        Me.cboTaxType.Items.AddRange(New Object() {"<NONE>", "VAT"})
        Me.cboTaxType.Location = New System.Drawing.Point(424, 45)
        Me.cboTaxType.Name = "cboTaxType"
        Me.cboTaxType.Size = New System.Drawing.Size(100, TaxAmt)
        Me.cboTaxType.TabIndex = 112
        Me.cboTaxType.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(421, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, MRP)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "Tax Type :"
        Me.Label5.Visible = False
        '
        'frmOpeningStock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboTaxType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboCostCenter)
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
        Me.Name = "frmOpeningStock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Opening Stock"
        Me.ToolTip1.SetToolTip(Me, "NEW [F3], EDIT [F4], DELETE [F8] ITEM                        ")
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.grdMenu.ResumeLayout(False)
        Me.tabFooter.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
