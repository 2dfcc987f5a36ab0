Partial Class frmJobCard
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobCard))
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpJCDate = New System.Windows.Forms.DateTimePicker()
        Me.txtJCNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblItemDiscount = New System.Windows.Forms.Label()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.cboServiceAdvisor = New System.Windows.Forms.ComboBox()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.lblNarration = New System.Windows.Forms.Label()
        Me.lblSalesMan = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.txtOtherExpense = New System.Windows.Forms.TextBox()
        Me.lblOtherExpense = New System.Windows.Forms.Label()
        Me.lblFree1 = New System.Windows.Forms.Label()
        Me.lblItemDiscount1 = New System.Windows.Forms.Label()
        Me.lblGrossAmt1 = New System.Windows.Forms.Label()
        Me.lblQty1 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtRoundOff = New System.Windows.Forms.TextBox()
        Me.lblRoundOff = New System.Windows.Forms.Label()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.grd = New FlexCell.Grid()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExcelToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PDFToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.txt = New System.Windows.Forms.TextBox()
        Me.tabFooter = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblGrossAmt = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.txtPartyGSTIN = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.lblMobileNo = New System.Windows.Forms.Label()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.bwWA = New System.ComponentModel.BackgroundWorker()
        Me.bwTSL = New System.ComponentModel.BackgroundWorker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtComplaints = New System.Windows.Forms.TextBox()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.txtRegistrationNo = New System.Windows.Forms.TextBox()
        Me.txtServiceItem = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblRemarks = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboJobTitle = New System.Windows.Forms.ComboBox()
        Me.dtpDeliveryDate = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMeterReading = New System.Windows.Forms.TextBox()
        Me.txtFuel = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboTechnician = New System.Windows.Forms.ComboBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.grdMenu.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabFooter.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, ItTp)
        Me.ResetMenuItem.Text = "Reset"
        '
        'dtpJCDate
        '
        Me.dtpJCDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpJCDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpJCDate.Location = New System.Drawing.Point(116, 46)
        Me.dtpJCDate.Name = "dtpJCDate"
        Me.dtpJCDate.Size = New System.Drawing.Size(100, BCT)
        Me.dtpJCDate.TabIndex = 3
        Me.dtpJCDate.Value = New Date(2009, PRat, ItTp, 0, 0, 0, 0)
        '
        'txtJCNo
        '
        Me.txtJCNo.Location = New System.Drawing.Point(Free, 46)
        Me.txtJCNo.Name = "txtJCNo"
        Me.txtJCNo.ReadOnly = True
        Me.txtJCNo.Size = New System.Drawing.Size(100, BCT)
        Me.txtJCNo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(Free, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, Rat)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "JC No :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, Rat)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(455, 30)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(57, Rat)
        Me.lblParty.TabIndex = 6
        Me.lblParty.Text = "Customer :"
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.Location = New System.Drawing.Point(7, Rat)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(110, 25)
        Me.lblQty.TabIndex = 26
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.Location = New System.Drawing.Point(350, Rat)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(120, 25)
        Me.lblItemDiscount.TabIndex = ItTp
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(307, 58)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(367, 43)
        Me.lblTotal1.TabIndex = 31
        '
        'cboServiceAdvisor
        '
        Me.cboServiceAdvisor.FormattingEnabled = True
        Me.cboServiceAdvisor.Location = New System.Drawing.Point(7, 83)
        Me.cboServiceAdvisor.Name = "cboServiceAdvisor"
        Me.cboServiceAdvisor.Size = New System.Drawing.Size(131, Exp)
        Me.cboServiceAdvisor.TabIndex = 30
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(7, 593)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(985, BCT)
        Me.txtNarration.TabIndex = 28
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(461, 576)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, Rat)
        Me.lblNarration.TabIndex = 39
        Me.lblNarration.Text = "<< Narration >>"
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(4, 67)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(87, Rat)
        Me.lblSalesMan.TabIndex = 29
        Me.lblSalesMan.Text = "Service Advisor :"
        '
        'txtDiscount
        '
        Me.txtDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscount.Location = New System.Drawing.Point(881, 63)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(96, BCT)
        Me.txtDiscount.TabIndex = 35
        Me.txtDiscount.Text = "0.00"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(774, 67)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, Rat)
        Me.lblDiscount.TabIndex = 33
        Me.lblDiscount.Text = "Discount :"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherExpense.Location = New System.Drawing.Point(833, 42)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(144, BCT)
        Me.txtOtherExpense.TabIndex = 32
        Me.txtOtherExpense.Text = "0.00"
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.Location = New System.Drawing.Point(746, 45)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, Rat)
        Me.lblOtherExpense.TabIndex = 31
        Me.lblOtherExpense.Text = "Other Expense :"
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.Location = New System.Drawing.Point(158, 6)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(28, Rat)
        Me.lblFree1.TabIndex = DisPer
        Me.lblFree1.Text = "Free"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.Location = New System.Drawing.Point(372, 7)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(72, Rat)
        Me.lblItemDiscount1.TabIndex = Exp
        Me.lblItemDiscount1.Text = "Item Discount"
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(253, 6)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, Rat)
        Me.lblGrossAmt1.TabIndex = SOH
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.Location = New System.Drawing.Point(40, 7)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(46, Rat)
        Me.lblQty1.TabIndex = 25
        Me.lblQty1.Text = "Quantity"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(310, 62)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(360, 36)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoundOff.Location = New System.Drawing.Point(833, 84)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(144, BCT)
        Me.txtRoundOff.TabIndex = 37
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.Location = New System.Drawing.Point(769, 88)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(60, Rat)
        Me.lblRoundOff.TabIndex = 36
        Me.lblRoundOff.Text = "Round off :"
        '
        'txtDisPer
        '
        Me.txtDisPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisPer.Location = New System.Drawing.Point(833, 63)
        Me.txtDisPer.MaxLength = 5
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(47, BCT)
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
        'grd
        '
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grd.BackColor2 = System.Drawing.Color.Transparent
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 24
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(Exp, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(9, 160)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(986, 277)
        Me.grd.TabIndex = 26
        Me.ToolTip.SetToolTip(Me.grd, "NEW [F3],EDIT [F4],DELETE [F8] ITEM")
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'cboCostCenter
        '
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(613, 48)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(120, Exp)
        Me.cboCostCenter.TabIndex = 113
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ExcelToolStripButton, Me.PDFToolStripButton, Me.ToolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, 25)
        Me.ToolStrip.TabIndex = 0
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(SOH, ItTp)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(SOH, ItTp)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save [F2]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(SOH, ItTp)
        Me.PrintToolStripButton.Text = "Print [F6]"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(SOH, ItTp)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(128, ItTp)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ExcelToolStripButton
        '
        Me.ExcelToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExcelToolStripButton.Image = My.Resources.Resources.Excel
        Me.ExcelToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExcelToolStripButton.Name = "ExcelToolStripButton"
        Me.ExcelToolStripButton.Size = New System.Drawing.Size(SOH, ItTp)
        Me.ExcelToolStripButton.Text = "ExcelToolStripButton"
        Me.ExcelToolStripButton.ToolTipText = "Excel"
        '
        'PDFToolStripButton
        '
        Me.PDFToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDFToolStripButton.Image = My.Resources.Resources.PDF
        Me.PDFToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDFToolStripButton.Name = "PDFToolStripButton"
        Me.PDFToolStripButton.Size = New System.Drawing.Size(SOH, ItTp)
        Me.PDFToolStripButton.Text = "PDF"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(SOH, ItTp)
        Me.HelpToolStripButton.Text = "Help"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.Location = New System.Drawing.Point(101, Des)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, EXD)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(173, Des)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, EXD)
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
        Me.GroupBox1.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 95)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print"
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(47, 70)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, Rat)
        Me.lblPrinter.TabIndex = 30
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(98, 66)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, Exp)
        Me.cboPrinter.TabIndex = 2
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"STANDARD"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(98, 38)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, Exp)
        Me.cboPrintScheme.TabIndex = 1
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(Unt, 38)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, SOH)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.Location = New System.Drawing.Point(118, Rat)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(110, 25)
        Me.lblFree.TabIndex = 16
        Me.lblFree.Text = "0.00"
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(471, Rat)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, 25)
        Me.lblAmount.TabIndex = 43
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(511, 6)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, Rat)
        Me.lblAmount1.TabIndex = 44
        Me.lblAmount1.Text = "Amount"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.White
        Me.lblSOH.Location = New System.Drawing.Point(594, Rat)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, 25)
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
        Me.lblSOH1.Location = New System.Drawing.Point(598, Amt)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(41, groAmt)
        Me.lblSOH1.TabIndex = 84
        Me.lblSOH1.Text = "SOH :"
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(138, 2)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(60, BCT)
        Me.txt.TabIndex = 89
        Me.txt.TabStop = False
        Me.txt.Text = "               "
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabFooter
        '
        Me.tabFooter.Controls.Add(Me.tabGeneral)
        Me.tabFooter.Controls.Add(Me.tabSettings)
        Me.tabFooter.Location = New System.Drawing.Point(7, 437)
        Me.tabFooter.Name = "tabFooter"
        Me.tabFooter.SelectedIndex = 0
        Me.tabFooter.Size = New System.Drawing.Size(988, 136)
        Me.tabFooter.TabIndex = 27
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount1)
        Me.tabGeneral.Controls.Add(Me.lblQty1)
        Me.tabGeneral.Controls.Add(Me.lblFree1)
        Me.tabGeneral.Controls.Add(Me.lblQty)
        Me.tabGeneral.Controls.Add(Me.lblFree)
        Me.tabGeneral.Controls.Add(Me.lblSOH1)
        Me.tabGeneral.Controls.Add(Me.lblAmount1)
        Me.tabGeneral.Controls.Add(Me.lblSOH)
        Me.tabGeneral.Controls.Add(Me.txtDisPer)
        Me.tabGeneral.Controls.Add(Me.lblTotal)
        Me.tabGeneral.Controls.Add(Me.txtRoundOff)
        Me.tabGeneral.Controls.Add(Me.lblSalesMan)
        Me.tabGeneral.Controls.Add(Me.lblTotal1)
        Me.tabGeneral.Controls.Add(Me.lblRoundOff)
        Me.tabGeneral.Controls.Add(Me.txtDiscount)
        Me.tabGeneral.Controls.Add(Me.cboServiceAdvisor)
        Me.tabGeneral.Controls.Add(Me.txtOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt1)
        Me.tabGeneral.Controls.Add(Me.lblDiscount)
        Me.tabGeneral.Controls.Add(Me.lblAmount)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt)
        Me.tabGeneral.Location = New System.Drawing.Point(4, ItTp)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(980, 110)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(229, Rat)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, 25)
        Me.lblGrossAmt.TabIndex = 85
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.txtPartyGSTIN)
        Me.tabSettings.Controls.Add(Me.Label6)
        Me.tabSettings.Controls.Add(Me.cboCostCenter)
        Me.tabSettings.Controls.Add(Me.txtAddress)
        Me.tabSettings.Controls.Add(Me.GroupBox1)
        Me.tabSettings.Location = New System.Drawing.Point(4, ItTp)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(980, 110)
        Me.tabSettings.TabIndex = 2
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'txtPartyGSTIN
        '
        Me.txtPartyGSTIN.Location = New System.Drawing.Point(774, 80)
        Me.txtPartyGSTIN.Name = "txtPartyGSTIN"
        Me.txtPartyGSTIN.Size = New System.Drawing.Size(200, BCT)
        Me.txtPartyGSTIN.TabIndex = 118
        Me.txtPartyGSTIN.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(541, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, Rat)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Cost Center :"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(774, 37)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(200, 40)
        Me.txtAddress.TabIndex = 48
        Me.txtAddress.Visible = False
        '
        'bw
        '
        Me.bw.WorkerReportsProgress = True
        '
        'lblMobileNo
        '
        Me.lblMobileNo.AutoSize = True
        Me.lblMobileNo.Location = New System.Drawing.Point(843, 30)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.Size = New System.Drawing.Size(61, Rat)
        Me.lblMobileNo.TabIndex = 8
        Me.lblMobileNo.Text = "Mobile No :"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(844, 46)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(150, BCT)
        Me.txtMobileNo.TabIndex = 9
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Image = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.Location = New System.Drawing.Point(107, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, BCT)
        Me.btnPrev.TabIndex = 88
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
        Me.btnNext.Location = New System.Drawing.Point(199, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, BCT)
        Me.btnNext.TabIndex = 87
        Me.btnNext.TabStop = False
        Me.btnNext.Text = "     "
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'bwWA
        '
        Me.bwWA.WorkerReportsProgress = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(222, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, Rat)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Job Title/Description :"
        '
        'txtComplaints
        '
        Me.txtComplaints.Location = New System.Drawing.Point(455, 94)
        Me.txtComplaints.MaxLength = 200
        Me.txtComplaints.Multiline = True
        Me.txtComplaints.Name = "txtComplaints"
        Me.txtComplaints.Size = New System.Drawing.Size(315, 60)
        Me.txtComplaints.TabIndex = SOH
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(775, 94)
        Me.txtRemarks.MaxLength = 200
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(220, 60)
        Me.txtRemarks.TabIndex = 25
        '
        'txtRegistrationNo
        '
        Me.txtRegistrationNo.Location = New System.Drawing.Point(9, 134)
        Me.txtRegistrationNo.MaxLength = 50
        Me.txtRegistrationNo.Name = "txtRegistrationNo"
        Me.txtRegistrationNo.Size = New System.Drawing.Size(128, BCT)
        Me.txtRegistrationNo.TabIndex = EXD
        '
        'txtServiceItem
        '
        Me.txtServiceItem.Location = New System.Drawing.Point(9, 94)
        Me.txtServiceItem.MaxLength = 50
        Me.txtServiceItem.Name = "txtServiceItem"
        Me.txtServiceItem.Size = New System.Drawing.Size(165, BCT)
        Me.txtServiceItem.TabIndex = Unt
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(456, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, Rat)
        Me.Label4.TabIndex = ItTp
        Me.Label4.Text = "Details of Complaints :"
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.Location = New System.Drawing.Point(773, 78)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(55, Rat)
        Me.lblRemarks.TabIndex = 24
        Me.lblRemarks.Text = "Remarks :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 118)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, Rat)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Registration No  :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, Rat)
        Me.Label8.TabIndex = Free
        Me.Label8.Text = "Service Item  :"
        '
        'cboJobTitle
        '
        Me.cboJobTitle.FormattingEnabled = True
        Me.cboJobTitle.Items.AddRange(New Object() {"General Service", "Periodic Service", "First Service", "Second Service", "Third Service"})
        Me.cboJobTitle.Location = New System.Drawing.Point(225, 46)
        Me.cboJobTitle.Name = "cboJobTitle"
        Me.cboJobTitle.Size = New System.Drawing.Size(224, Exp)
        Me.cboJobTitle.TabIndex = 5
        '
        'dtpDeliveryDate
        '
        Me.dtpDeliveryDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDeliveryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDeliveryDate.Location = New System.Drawing.Point(307, 134)
        Me.dtpDeliveryDate.Name = "dtpDeliveryDate"
        Me.dtpDeliveryDate.Size = New System.Drawing.Size(140, BCT)
        Me.dtpDeliveryDate.TabIndex = Exp
        Me.dtpDeliveryDate.Value = New Date(2009, PRat, ItTp, 0, 0, 0, 0)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(305, 118)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, Rat)
        Me.Label10.TabIndex = BCT
        Me.Label10.Text = "Delivery Date :"
        '
        'txtMeterReading
        '
        Me.txtMeterReading.Location = New System.Drawing.Point(178, 94)
        Me.txtMeterReading.MaxLength = BCT
        Me.txtMeterReading.Name = "txtMeterReading"
        Me.txtMeterReading.Size = New System.Drawing.Size(120, BCT)
        Me.txtMeterReading.TabIndex = Rat
        '
        'txtFuel
        '
        Me.txtFuel.Location = New System.Drawing.Point(178, 134)
        Me.txtFuel.MaxLength = BCT
        Me.txtFuel.Name = "txtFuel"
        Me.txtFuel.Size = New System.Drawing.Size(120, BCT)
        Me.txtFuel.TabIndex = Des
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(175, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, Rat)
        Me.Label9.TabIndex = PRat
        Me.Label9.Text = "Meter Reading :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(178, 118)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, Rat)
        Me.Label11.TabIndex = Amt
        Me.Label11.Text = "Fuel :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(304, 78)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, Rat)
        Me.Label12.TabIndex = groAmt
        Me.Label12.Text = "Technician :"
        '
        'cboTechnician
        '
        Me.cboTechnician.FormattingEnabled = True
        Me.cboTechnician.Location = New System.Drawing.Point(307, 94)
        Me.cboTechnician.Name = "cboTechnician"
        Me.cboTechnician.Size = New System.Drawing.Size(140, Exp)
        Me.cboTechnician.TabIndex = DisPer
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(138, 132)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(36, SOH)
        Me.btnSearch.TabIndex = 91
        Me.btnSearch.Text = "S"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(455, 46)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(385, Exp)
        Me.cboParty.TabIndex = 93
        '
        'frmJobCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cboTechnician)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtFuel)
        Me.Controls.Add(Me.txtMeterReading)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtpDeliveryDate)
        Me.Controls.Add(Me.cboJobTitle)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblRemarks)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtServiceItem)
        Me.Controls.Add(Me.txtRegistrationNo)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.txtComplaints)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblMobileNo)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.tabFooter)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.txtJCNo)
        Me.Controls.Add(Me.dtpJCDate)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.cboParty)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmJobCard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Job Card"
        Me.grdMenu.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabFooter.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
