Partial Class frmCashCounter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCashCounter))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.PDFToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CancelToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.grdList = New FlexCell.Grid
        Me.txtInvNo = New System.Windows.Forms.TextBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblInvNo = New System.Windows.Forms.Label
        Me.lblCounter = New System.Windows.Forms.Label
        Me.cboCounter = New System.Windows.Forms.ComboBox
        Me.lblCostCenter = New System.Windows.Forms.Label
        Me.cboCostCenter = New System.Windows.Forms.ComboBox
        Me.grdSUM = New FlexCell.Grid
        Me.lblSalesMan = New System.Windows.Forms.Label
        Me.cboSalesMan = New System.Windows.Forms.ComboBox
        Me.txtDiscount = New System.Windows.Forms.TextBox
        Me.btnChooseBill = New System.Windows.Forms.Button
        Me.gbSUM = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.txtDisPer = New System.Windows.Forms.TextBox
        Me.txtRoundoff = New System.Windows.Forms.TextBox
        Me.cboMOP = New System.Windows.Forms.ComboBox
        Me.grd = New FlexCell.Grid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblNetAmt1 = New System.Windows.Forms.Label
        Me.lblNetAmt = New System.Windows.Forms.Label
        Me.lblTaxAmt1 = New System.Windows.Forms.Label
        Me.lblTaxAmt = New System.Windows.Forms.Label
        Me.lblTaxableAmt1 = New System.Windows.Forms.Label
        Me.lblTaxableAmt = New System.Windows.Forms.Label
        Me.lblNonTaxAmt1 = New System.Windows.Forms.Label
        Me.lblItemDiscount1 = New System.Windows.Forms.Label
        Me.lblNonTaxAmt = New System.Windows.Forms.Label
        Me.lblFree1 = New System.Windows.Forms.Label
        Me.lblFree = New System.Windows.Forms.Label
        Me.lblQty1 = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.lblAmount1 = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblItemDiscount = New System.Windows.Forms.Label
        Me.lblGrossAmt = New System.Windows.Forms.Label
        Me.lblGrossAmt1 = New System.Windows.Forms.Label
        Me.txtOtherExpense = New System.Windows.Forms.TextBox
        Me.txtNarration = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.txtMobileNo = New System.Windows.Forms.TextBox
        Me.cboParty = New System.Windows.Forms.ComboBox
        Me.txt = New System.Windows.Forms.TextBox
        Me.btnPrev = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblPayMethod = New System.Windows.Forms.Label
        Me.lblBankLedger = New System.Windows.Forms.Label
        Me.lblUPIAmount = New System.Windows.Forms.Label
        Me.lblCardAmount = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.lblCash = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox
        Me.cboPrinter = New System.Windows.Forms.ComboBox
        Me.cboPrintScheme = New System.Windows.Forms.ComboBox
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox
        Me.btnPrintDesign = New System.Windows.Forms.Button
        Me.ToolStrip.SuspendLayout()
        Me.gbSUM.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.PDFToolStripButton, Me.CancelToolStripButton, Me.ToolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, TaxAmt)
        Me.ToolStrip.TabIndex = 41
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save [F2]"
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
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, TaxAmt)
        '
        'PDFToolStripButton
        '
        Me.PDFToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDFToolStripButton.Image = My.Resources.Resources.PDF
        Me.PDFToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDFToolStripButton.Name = "PDFToolStripButton"
        Me.PDFToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PDFToolStripButton.Text = "PDF"
        '
        'CancelToolStripButton
        '
        Me.CancelToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CancelToolStripButton.Image = My.Resources.Resources.Cancel
        Me.CancelToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelToolStripButton.Name = "CancelToolStripButton"
        Me.CancelToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CancelToolStripButton.Text = "Cancel"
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
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "Help"
        '
        'grdList
        '
        Me.grdList.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grdList.BackColor2 = System.Drawing.Color.Transparent
        Me.grdList.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.grdList.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grdList.CheckedImage = CType(resources.GetObject("grdList.CheckedImage"), System.Drawing.Bitmap)
        Me.grdList.Cols = 9
        Me.grdList.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grdList.DefaultRowHeight = CType(21, Short)
        Me.grdList.DisplayRowArrow = True
        Me.grdList.DisplayRowNumber = True
        Me.grdList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdList.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdList.Location = New System.Drawing.Point(7, 87)
        Me.grdList.MultiSelect = False
        Me.grdList.Name = "grdList"
        Me.grdList.NullText = ""
        Me.grdList.Rows = 2
        Me.grdList.Size = New System.Drawing.Size(757, 284)
        Me.grdList.TabIndex = 42
        Me.grdList.UncheckedImage = CType(resources.GetObject("grdList.UncheckedImage"), System.Drawing.Bitmap)
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(8, 52)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.ReadOnly = True
        Me.txtInvNo.Size = New System.Drawing.Size(100, TNet)
        Me.txtInvNo.TabIndex = 44
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(114, 52)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, TNet)
        Me.dtpDate.TabIndex = 46
        Me.dtpDate.Value = New Date(2009, 12, 22, 0, 0, 0, 0)
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(112, 37)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(36, 13)
        Me.lblDate.TabIndex = 45
        Me.lblDate.Text = "Date :"
        '
        'lblInvNo
        '
        Me.lblInvNo.AutoSize = True
        Me.lblInvNo.Location = New System.Drawing.Point(8, 37)
        Me.lblInvNo.Name = "lblInvNo"
        Me.lblInvNo.Size = New System.Drawing.Size(42, 13)
        Me.lblInvNo.TabIndex = 43
        Me.lblInvNo.Text = "InvNo :"
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Location = New System.Drawing.Point(343, 37)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(50, 13)
        Me.lblCounter.TabIndex = 120
        Me.lblCounter.Text = "Counter :"
        '
        'cboCounter
        '
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(346, 52)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(120, 21)
        Me.cboCounter.TabIndex = 119
        '
        'lblCostCenter
        '
        Me.lblCostCenter.AutoSize = True
        Me.lblCostCenter.Location = New System.Drawing.Point(217, 37)
        Me.lblCostCenter.Name = "lblCostCenter"
        Me.lblCostCenter.Size = New System.Drawing.Size(68, 13)
        Me.lblCostCenter.TabIndex = 118
        Me.lblCostCenter.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(220, 52)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(120, 21)
        Me.cboCostCenter.TabIndex = 117
        '
        'grdSUM
        '
        Me.grdSUM.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grdSUM.BackColor2 = System.Drawing.Color.Transparent
        Me.grdSUM.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.grdSUM.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grdSUM.CheckedImage = CType(resources.GetObject("grdSUM.CheckedImage"), System.Drawing.Bitmap)
        Me.grdSUM.Cols = 21
        Me.grdSUM.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grdSUM.DefaultRowHeight = CType(21, Short)
        Me.grdSUM.DisplayRowArrow = True
        Me.grdSUM.DisplayRowNumber = True
        Me.grdSUM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSUM.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdSUM.Location = New System.Drawing.Point(1, 3)
        Me.grdSUM.MultiSelect = False
        Me.grdSUM.Name = "grdSUM"
        Me.grdSUM.NullText = ""
        Me.grdSUM.Rows = 2
        Me.grdSUM.Size = New System.Drawing.Size(745, 162)
        Me.grdSUM.TabIndex = 121
        Me.grdSUM.UncheckedImage = CType(resources.GetObject("grdSUM.UncheckedImage"), System.Drawing.Bitmap)
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(470, 37)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, 13)
        Me.lblSalesMan.TabIndex = 122
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'cboSalesMan
        '
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(472, 52)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, 21)
        Me.cboSalesMan.TabIndex = 123
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(64, 46)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(145, TNet)
        Me.txtDiscount.TabIndex = 125
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnChooseBill
        '
        Me.btnChooseBill.Location = New System.Drawing.Point(664, 378)
        Me.btnChooseBill.Name = "btnChooseBill"
        Me.btnChooseBill.Size = New System.Drawing.Size(100, TaxAmt)
        Me.btnChooseBill.TabIndex = 126
        Me.btnChooseBill.Text = "Choose Bill"
        Me.btnChooseBill.UseVisualStyleBackColor = True
        '
        'gbSUM
        '
        Me.gbSUM.Controls.Add(Me.Label4)
        Me.gbSUM.Controls.Add(Me.Label3)
        Me.gbSUM.Controls.Add(Me.Label2)
        Me.gbSUM.Controls.Add(Me.Label1)
        Me.gbSUM.Controls.Add(Me.lblTotal)
        Me.gbSUM.Controls.Add(Me.txtDisPer)
        Me.gbSUM.Controls.Add(Me.txtRoundoff)
        Me.gbSUM.Controls.Add(Me.txtDiscount)
        Me.gbSUM.Controls.Add(Me.cboMOP)
        Me.gbSUM.Location = New System.Drawing.Point(771, 35)
        Me.gbSUM.Name = "gbSUM"
        Me.gbSUM.Size = New System.Drawing.Size(220, 204)
        Me.gbSUM.TabIndex = 127
        Me.gbSUM.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 165
        Me.Label4.Text = "Dis(%) :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(61, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 164
        Me.Label3.Text = "Discount :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "MOP :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 162
        Me.Label1.Text = "Roundoff :"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(12, 131)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(197, TaxAmt)
        Me.lblTotal.TabIndex = 129
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDisPer
        '
        Me.txtDisPer.Location = New System.Drawing.Point(12, 46)
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(49, TNet)
        Me.txtDisPer.TabIndex = 128
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRoundoff
        '
        Me.txtRoundoff.Location = New System.Drawing.Point(64, 71)
        Me.txtRoundoff.Name = "txtRoundoff"
        Me.txtRoundoff.Size = New System.Drawing.Size(145, TNet)
        Me.txtRoundoff.TabIndex = 127
        Me.txtRoundoff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Mixed"})
        Me.cboMOP.Location = New System.Drawing.Point(64, 97)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(145, 21)
        Me.cboMOP.TabIndex = 161
        '
        'grd
        '
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grd.BackColor2 = System.Drawing.Color.Transparent
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(158, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 28
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(7, 119)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(757, 134)
        Me.grd.TabIndex = 128
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblNetAmt1)
        Me.GroupBox1.Controls.Add(Me.lblNetAmt)
        Me.GroupBox1.Controls.Add(Me.lblTaxAmt1)
        Me.GroupBox1.Controls.Add(Me.lblTaxAmt)
        Me.GroupBox1.Controls.Add(Me.lblTaxableAmt1)
        Me.GroupBox1.Controls.Add(Me.lblTaxableAmt)
        Me.GroupBox1.Controls.Add(Me.lblNonTaxAmt1)
        Me.GroupBox1.Controls.Add(Me.lblItemDiscount1)
        Me.GroupBox1.Controls.Add(Me.lblNonTaxAmt)
        Me.GroupBox1.Controls.Add(Me.lblFree1)
        Me.GroupBox1.Controls.Add(Me.lblFree)
        Me.GroupBox1.Controls.Add(Me.lblQty1)
        Me.GroupBox1.Controls.Add(Me.lblQty)
        Me.GroupBox1.Controls.Add(Me.lblAmount1)
        Me.GroupBox1.Controls.Add(Me.lblAmount)
        Me.GroupBox1.Controls.Add(Me.lblItemDiscount)
        Me.GroupBox1.Controls.Add(Me.lblGrossAmt)
        Me.GroupBox1.Controls.Add(Me.lblGrossAmt1)
        Me.GroupBox1.Location = New System.Drawing.Point(771, 245)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 354)
        Me.GroupBox1.TabIndex = 162
        Me.GroupBox1.TabStop = False
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.ForeColor = System.Drawing.Color.Black
        Me.lblNetAmt1.Location = New System.Drawing.Point(39, 194)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(69, 13)
        Me.lblNetAmt1.TabIndex = 59
        Me.lblNetAmt1.Text = "Net Amount :"
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmt.ForeColor = System.Drawing.Color.Black
        Me.lblNetAmt.Location = New System.Drawing.Point(35, 188)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblNetAmt.TabIndex = 60
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.ForeColor = System.Drawing.Color.Black
        Me.lblTaxAmt1.Location = New System.Drawing.Point(39, 165)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(70, 13)
        Me.lblTaxAmt1.TabIndex = 45
        Me.lblTaxAmt1.Text = "Tax Amount :"
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.ForeColor = System.Drawing.Color.Black
        Me.lblTaxAmt.Location = New System.Drawing.Point(35, 159)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblTaxAmt.TabIndex = 46
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.ForeColor = System.Drawing.Color.Black
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(39, 136)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(51, 13)
        Me.lblTaxableAmt1.TabIndex = 49
        Me.lblTaxableAmt1.Text = "Taxable :"
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.ForeColor = System.Drawing.Color.Black
        Me.lblTaxableAmt.Location = New System.Drawing.Point(35, 130)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblTaxableAmt.TabIndex = 50
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.ForeColor = System.Drawing.Color.Black
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(39, 107)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(74, 13)
        Me.lblNonTaxAmt1.TabIndex = 51
        Me.lblNonTaxAmt1.Text = "Non Taxable :"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.ForeColor = System.Drawing.Color.Black
        Me.lblItemDiscount1.Location = New System.Drawing.Point(39, 78)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(78, 13)
        Me.lblItemDiscount1.TabIndex = 53
        Me.lblItemDiscount1.Text = "Item Discount :"
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonTaxAmt.ForeColor = System.Drawing.Color.Black
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(35, 101)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblNonTaxAmt.TabIndex = 52
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.ForeColor = System.Drawing.Color.Black
        Me.lblFree1.Location = New System.Drawing.Point(39, 49)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(34, 13)
        Me.lblFree1.TabIndex = 47
        Me.lblFree1.Text = "Free :"
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.ForeColor = System.Drawing.Color.Black
        Me.lblFree.Location = New System.Drawing.Point(35, 43)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblFree.TabIndex = 48
        Me.lblFree.Text = "0.00"
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.ForeColor = System.Drawing.Color.Black
        Me.lblQty1.Location = New System.Drawing.Point(39, TNet)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(52, 13)
        Me.lblQty1.TabIndex = 57
        Me.lblQty1.Text = "Quantity :"
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.ForeColor = System.Drawing.Color.Black
        Me.lblQty.Location = New System.Drawing.Point(35, 14)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblQty.TabIndex = 58
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(73, 106)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, 13)
        Me.lblAmount1.TabIndex = 62
        Me.lblAmount1.Text = "Amount"
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(35, 101)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblAmount.TabIndex = 61
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.ForeColor = System.Drawing.Color.Black
        Me.lblItemDiscount.Location = New System.Drawing.Point(35, 72)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(150, TaxAmt)
        Me.lblItemDiscount.TabIndex = 54
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(35, 72)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, TaxAmt)
        Me.lblGrossAmt.TabIndex = 56
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(58, 78)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, 13)
        Me.lblGrossAmt1.TabIndex = 55
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.Location = New System.Drawing.Point(659, 4)
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(50, TNet)
        Me.txtOtherExpense.TabIndex = 163
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(632, 0)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(64, TNet)
        Me.txtNarration.TabIndex = 164
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(389, 0)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(77, TNet)
        Me.txtAddress.TabIndex = 166
        Me.txtAddress.Visible = False
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(499, 0)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(77, TNet)
        Me.txtMobileNo.TabIndex = 167
        Me.txtMobileNo.Visible = False
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(765, 3)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(41, 21)
        Me.cboParty.TabIndex = 171
        Me.cboParty.Visible = False
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(222, 2)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, TNet)
        Me.txt.TabIndex = 132
        Me.txt.TabStop = False
        Me.txt.Text = "               "
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Image = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.Location = New System.Drawing.Point(191, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, TNet)
        Me.btnPrev.TabIndex = 131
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
        Me.btnNext.Location = New System.Drawing.Point(273, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, TNet)
        Me.btnNext.TabIndex = 130
        Me.btnNext.TabStop = False
        Me.btnNext.Text = "     "
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(7, 413)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(759, 194)
        Me.TabControl1.TabIndex = 172
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grdSUM)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(751, 168)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Sum"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblPayMethod)
        Me.TabPage2.Controls.Add(Me.lblBankLedger)
        Me.TabPage2.Controls.Add(Me.lblUPIAmount)
        Me.TabPage2.Controls.Add(Me.lblCardAmount)
        Me.TabPage2.Controls.Add(Me.lblBalance)
        Me.TabPage2.Controls.Add(Me.lblCash)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(751, 168)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Settings"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblPayMethod
        '
        Me.lblPayMethod.AutoSize = True
        Me.lblPayMethod.Location = New System.Drawing.Point(558, 59)
        Me.lblPayMethod.Name = "lblPayMethod"
        Me.lblPayMethod.Size = New System.Drawing.Size(31, 13)
        Me.lblPayMethod.TabIndex = 170
        Me.lblPayMethod.Text = "Cash"
        Me.lblPayMethod.Visible = False
        '
        'lblBankLedger
        '
        Me.lblBankLedger.AutoSize = True
        Me.lblBankLedger.Location = New System.Drawing.Point(592, 59)
        Me.lblBankLedger.Name = "lblBankLedger"
        Me.lblBankLedger.Size = New System.Drawing.Size(36, 13)
        Me.lblBankLedger.TabIndex = 169
        Me.lblBankLedger.Tag = "4"
        Me.lblBankLedger.Text = "BANK"
        Me.lblBankLedger.Visible = False
        '
        'lblUPIAmount
        '
        Me.lblUPIAmount.AutoSize = True
        Me.lblUPIAmount.Location = New System.Drawing.Point(670, 30)
        Me.lblUPIAmount.Name = "lblUPIAmount"
        Me.lblUPIAmount.Size = New System.Drawing.Size(28, 13)
        Me.lblUPIAmount.TabIndex = 163
        Me.lblUPIAmount.Text = "0.00"
        Me.lblUPIAmount.Visible = False
        '
        'lblCardAmount
        '
        Me.lblCardAmount.AutoSize = True
        Me.lblCardAmount.Location = New System.Drawing.Point(602, 30)
        Me.lblCardAmount.Name = "lblCardAmount"
        Me.lblCardAmount.Size = New System.Drawing.Size(28, 13)
        Me.lblCardAmount.TabIndex = 162
        Me.lblCardAmount.Text = "0.00"
        Me.lblCardAmount.Visible = False
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(636, 30)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(28, 13)
        Me.lblBalance.TabIndex = 161
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.Visible = False
        '
        'lblCash
        '
        Me.lblCash.AutoSize = True
        Me.lblCash.Location = New System.Drawing.Point(562, 30)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(28, 13)
        Me.lblCash.TabIndex = 160
        Me.lblCash.Text = "0.00"
        Me.lblCash.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblPrinter)
        Me.GroupBox2.Controls.Add(Me.chkAutoPrint)
        Me.GroupBox2.Controls.Add(Me.cboPrinter)
        Me.GroupBox2.Controls.Add(Me.cboPrintScheme)
        Me.GroupBox2.Controls.Add(Me.chkPrintPreview)
        Me.GroupBox2.Controls.Add(Me.btnPrintDesign)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 37)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(258, 95)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Print"
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(47, 70)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, 13)
        Me.lblPrinter.TabIndex = 30
        Me.lblPrinter.Text = "Printer :"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.Location = New System.Drawing.Point(101, 17)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, 17)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(98, 66)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, 21)
        Me.cboPrinter.TabIndex = 2
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"Thermal Print", "STANDARD", "Line Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(98, 38)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, 21)
        Me.cboPrintScheme.TabIndex = 1
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(173, 16)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, 17)
        Me.chkPrintPreview.TabIndex = 1
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(11, 38)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, 23)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'frmCashCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.cboParty)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnChooseBill)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSalesMan)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.lblCounter)
        Me.Controls.Add(Me.cboCounter)
        Me.Controls.Add(Me.lblCostCenter)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.txtInvNo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblInvNo)
        Me.Controls.Add(Me.grdList)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.gbSUM)
        Me.Controls.Add(Me.txtOtherExpense)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmCashCounter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cash Counter"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.gbSUM.ResumeLayout(False)
        Me.gbSUM.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
