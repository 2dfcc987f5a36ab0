Partial Class frmRollPrint
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyLogo")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyName")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyAddress")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxRegNo")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxDeclaration")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvoiceNo")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvNoArab")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvoiceDate")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvDateArab")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Time")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TimeArab")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MOP")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyName")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyAddress")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyMobileNo")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyTaxRegNo")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note1")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note2")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box1")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box2")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Header", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20})
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SlNo")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemCode")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemName")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Qty")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Free")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rate")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GrossAmt")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisPer")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisAmt")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NonTaxable")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxPer")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Detail", New System.Windows.Forms.TreeNode() {TreeNode22, TreeNode23, TreeNode24, TreeNode25, TreeNode26, TreeNode27, TreeNode28, TreeNode29, TreeNode30, TreeNode31, TreeNode32, TreeNode33, TreeNode34, TreeNode35, TreeNode36})
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Qty")
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Free")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GrossAmt")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisAmt")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NonTaxable")
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summation", New System.Windows.Forms.TreeNode() {TreeNode38, TreeNode39, TreeNode40, TreeNode41, TreeNode42, TreeNode43, TreeNode44, TreeNode45, TreeNode46})
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmount")
        Dim TreeNode49 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmountInWords")
        Dim TreeNode50 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmtInArabic")
        Dim TreeNode51 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Declaration")
        Dim TreeNode52 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan")
        Dim TreeNode53 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("User")
        Dim TreeNode54 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("AuthorisedSignatory")
        Dim TreeNode55 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cash PAID")
        Dim TreeNode56 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Card PAID")
        Dim TreeNode57 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("UPI PAID")
        Dim TreeNode58 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Balance")
        Dim TreeNode59 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Savings")
        Dim TreeNode60 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("OtherExpense")
        Dim TreeNode61 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Discount")
        Dim TreeNode62 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Roundoff")
        Dim TreeNode63 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Outstanding")
        Dim TreeNode64 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Gross Amt")
        Dim TreeNode65 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemDiscount")
        Dim TreeNode66 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode67 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode68 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode69 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode70 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note3")
        Dim TreeNode71 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note4")
        Dim TreeNode72 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box3")
        Dim TreeNode73 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box4")
        Dim TreeNode74 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("QRCode")
        Dim TreeNode75 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Footer", New System.Windows.Forms.TreeNode() {TreeNode48, TreeNode49, TreeNode50, TreeNode51, TreeNode52, TreeNode53, TreeNode54, TreeNode55, TreeNode56, TreeNode57, TreeNode58, TreeNode59, TreeNode60, TreeNode61, TreeNode62, TreeNode63, TreeNode64, TreeNode65, TreeNode66, TreeNode67, TreeNode68, TreeNode69, TreeNode70, TreeNode71, TreeNode72, TreeNode73, TreeNode74})
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRollPrint))
        Me.tv = New System.Windows.Forms.TreeView()
        Me.gbSettings = New System.Windows.Forms.GroupBox()
        Me.chkDoubleHeaderHeight = New System.Windows.Forms.CheckBox()
        Me.chkCashDrawer = New System.Windows.Forms.CheckBox()
        Me.chkDescriptionASLine2 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtItemWidth = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkItemLine2 = New System.Windows.Forms.CheckBox()
        Me.txtItemSize = New System.Windows.Forms.TextBox()
        Me.cboItemFont = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btnPageUpdate = New System.Windows.Forms.Button()
        Me.chkVerticalLine = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPaperWidth = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.txtFooterHeight = New System.Windows.Forms.TextBox()
        Me.lblMargin = New System.Windows.Forms.Label()
        Me.lblHeaderHeight = New System.Windows.Forms.Label()
        Me.txtMargin = New System.Windows.Forms.TextBox()
        Me.txtHeaderHeight = New System.Windows.Forms.TextBox()
        Me.plMain = New System.Windows.Forms.Panel()
        Me.pl = New System.Windows.Forms.Panel()
        Me.Box2 = New System.Windows.Forms.PictureBox()
        Me.Box1 = New System.Windows.Forms.PictureBox()
        Me.Box3 = New System.Windows.Forms.PictureBox()
        Me.Box4 = New System.Windows.Forms.PictureBox()
        Me.QRCode = New System.Windows.Forms.PictureBox()
        Me.ItemDiscount = New System.Windows.Forms.Label()
        Me.BillAmtInArabic = New System.Windows.Forms.Label()
        Me.Outstanding = New System.Windows.Forms.Label()
        Me.PartyTaxRegNo = New System.Windows.Forms.Label()
        Me.PartyAddress = New System.Windows.Forms.Label()
        Me.PartyMobileNo = New System.Windows.Forms.Label()
        Me.Note2 = New System.Windows.Forms.Label()
        Me.Note1 = New System.Windows.Forms.Label()
        Me.Note4 = New System.Windows.Forms.Label()
        Me.Note3 = New System.Windows.Forms.Label()
        Me.FTaxAmt = New System.Windows.Forms.Label()
        Me.FAmount = New System.Windows.Forms.Label()
        Me.FNetAmt = New System.Windows.Forms.Label()
        Me.FGrossAmt = New System.Windows.Forms.Label()
        Me.FTaxable = New System.Windows.Forms.Label()
        Me.UPIAmt = New System.Windows.Forms.Label()
        Me.User = New System.Windows.Forms.Label()
        Me.Time = New System.Windows.Forms.Label()
        Me.CardAmt = New System.Windows.Forms.Label()
        Me.Savings = New System.Windows.Forms.Label()
        Me.Roundoff = New System.Windows.Forms.Label()
        Me.Discount = New System.Windows.Forms.Label()
        Me.OtherExpense = New System.Windows.Forms.Label()
        Me.Balance = New System.Windows.Forms.Label()
        Me.Cash = New System.Windows.Forms.Label()
        Me.CompanyLogo = New System.Windows.Forms.PictureBox()
        Me.BillAmountInWords = New System.Windows.Forms.Label()
        Me.SalesMan = New System.Windows.Forms.Label()
        Me.TaxDeclaration = New System.Windows.Forms.Label()
        Me.PartyName = New System.Windows.Forms.Label()
        Me.AuthorisedSignatory = New System.Windows.Forms.Label()
        Me.TaxRegNo = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.SlNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HSNCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Free = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MRP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrossAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisPer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxableAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NonTaxable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxPer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NetAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BillAmount = New System.Windows.Forms.Label()
        Me.Declaration = New System.Windows.Forms.Label()
        Me.MOP = New System.Windows.Forms.Label()
        Me.InvoiceDate = New System.Windows.Forms.Label()
        Me.InvoiceNo = New System.Windows.Forms.Label()
        Me.CompanyAddress = New System.Windows.Forms.Label()
        Me.CompanyName = New System.Windows.Forms.Label()
        Me.gbControl = New System.Windows.Forms.GroupBox()
        Me.lblBold = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.txtSize = New System.Windows.Forms.TextBox()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.txtCaption = New System.Windows.Forms.TextBox()
        Me.gbLogo = New System.Windows.Forms.GroupBox()
        Me.lblLY = New System.Windows.Forms.Label()
        Me.lblLWidth = New System.Windows.Forms.Label()
        Me.lblLHeight = New System.Windows.Forms.Label()
        Me.txtLWidth = New System.Windows.Forms.TextBox()
        Me.txtLHeight = New System.Windows.Forms.TextBox()
        Me.txtLX = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnUpdate2 = New System.Windows.Forms.Button()
        Me.lblLX = New System.Windows.Forms.Label()
        Me.lblBrowseLogo = New System.Windows.Forms.Label()
        Me.txtLY = New System.Windows.Forms.TextBox()
        Me.gbDetail = New System.Windows.Forms.GroupBox()
        Me.cboAlignment = New System.Windows.Forms.ComboBox()
        Me.btnUpdate1 = New System.Windows.Forms.Button()
        Me.lblWidth1 = New System.Windows.Forms.Label()
        Me.lblCaption1 = New System.Windows.Forms.Label()
        Me.txtWidth1 = New System.Windows.Forms.TextBox()
        Me.txtCaption1 = New System.Windows.Forms.TextBox()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.gbBox = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtHeight3 = New System.Windows.Forms.TextBox()
        Me.btnUpdate3 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtWidth3 = New System.Windows.Forms.TextBox()
        Me.txtY3 = New System.Windows.Forms.TextBox()
        Me.txtX3 = New System.Windows.Forms.TextBox()
        Me.InvNoArab = New System.Windows.Forms.Label()
        Me.InvDateArab = New System.Windows.Forms.Label()
        Me.TimeArab = New System.Windows.Forms.Label()
        Me.gbSettings.SuspendLayout()
        Me.plMain.SuspendLayout()
        Me.pl.SuspendLayout()
        CType(Me.Box2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbControl.SuspendLayout()
        Me.gbLogo.SuspendLayout()
        Me.gbDetail.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.gbBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'tv
        '
        Me.tv.CheckBoxes = True
        Me.tv.Location = New System.Drawing.Point(10, 28)
        Me.tv.Name = "tv"
        TreeNode1.Name = "CompanyLogo"
        TreeNode1.Text = "CompanyLogo"
        TreeNode2.Checked = True
        TreeNode2.Name = "CompanyName"
        TreeNode2.Text = "CompanyName"
        TreeNode3.Checked = True
        TreeNode3.Name = "CompanyAddress"
        TreeNode3.Text = "CompanyAddress"
        TreeNode4.Name = "TaxRegNo"
        TreeNode4.Text = "TaxRegNo"
        TreeNode5.Name = "TaxDeclaration"
        TreeNode5.Text = "TaxDeclaration"
        TreeNode6.Checked = True
        TreeNode6.Name = "InvoiceNo"
        TreeNode6.Text = "InvoiceNo"
        TreeNode7.Name = "InvNoArab"
        TreeNode7.Text = "InvNoArab"
        TreeNode8.Checked = True
        TreeNode8.Name = "InvoiceDate"
        TreeNode8.Text = "InvoiceDate"
        TreeNode9.Name = "InvDateArab"
        TreeNode9.Text = "InvDateArab"
        TreeNode10.Name = "Time"
        TreeNode10.Text = "Time"
        TreeNode11.Name = "TimeArab"
        TreeNode11.Text = "TimeArab"
        TreeNode12.Checked = True
        TreeNode12.Name = "MOP"
        TreeNode12.Text = "MOP"
        TreeNode13.Name = "PartyName"
        TreeNode13.Text = "PartyName"
        TreeNode14.Name = "PartyAddress"
        TreeNode14.Text = "PartyAddress"
        TreeNode15.Name = "PartyMobileNo"
        TreeNode15.Text = "PartyMobileNo"
        TreeNode16.Name = "PartyTaxRegNo"
        TreeNode16.Text = "PartyTaxRegNo"
        TreeNode17.Name = "Note1"
        TreeNode17.Text = "Note1"
        TreeNode18.Name = "Note2"
        TreeNode18.Text = "Note2"
        TreeNode19.Name = "Box1"
        TreeNode19.Text = "Box1"
        TreeNode20.Name = "Box2"
        TreeNode20.Text = "Box2"
        TreeNode21.Name = "Header"
        TreeNode21.Text = "Header"
        TreeNode22.Name = "SlNo"
        TreeNode22.Text = "SlNo"
        TreeNode23.Name = "ItemCode"
        TreeNode23.Text = "ItemCode"
        TreeNode24.Checked = True
        TreeNode24.Name = "ItemName"
        TreeNode24.Text = "ItemName"
        TreeNode25.Checked = True
        TreeNode25.Name = "Qty"
        TreeNode25.Text = "Qty"
        TreeNode26.Name = "Free"
        TreeNode26.Text = "Free"
        TreeNode27.Checked = True
        TreeNode27.Name = "Rate"
        TreeNode27.Text = "Rate"
        TreeNode28.Name = "GrossAmt"
        TreeNode28.Text = "GrossAmt"
        TreeNode29.Name = "DisPer"
        TreeNode29.Text = "DisPer"
        TreeNode30.Name = "DisAmt"
        TreeNode30.Text = "DisAmt"
        TreeNode31.Checked = True
        TreeNode31.Name = "Amount"
        TreeNode31.Text = "Amount"
        TreeNode32.Name = "TaxableAmt"
        TreeNode32.Text = "Taxable"
        TreeNode33.Name = "NonTaxable"
        TreeNode33.Text = "NonTaxable"
        TreeNode34.Name = "TaxPer"
        TreeNode34.Text = "TaxPer"
        TreeNode35.Name = "TaxAmt"
        TreeNode35.Text = "TaxAmt"
        TreeNode36.Name = "NetAmt"
        TreeNode36.Text = "NetAmt"
        TreeNode37.Name = "Detail"
        TreeNode37.Text = "Detail"
        TreeNode38.Checked = True
        TreeNode38.Name = "TotalQty"
        TreeNode38.Text = "Qty"
        TreeNode39.Name = "TotalFree"
        TreeNode39.Text = "Free"
        TreeNode40.Name = "TotalGrossAmt"
        TreeNode40.Text = "GrossAmt"
        TreeNode41.Name = "TotalDisAmt"
        TreeNode41.Text = "DisAmt"
        TreeNode42.Checked = True
        TreeNode42.Name = "TotalAmount"
        TreeNode42.Text = "Amount"
        TreeNode43.Name = "TotalTaxableAmt"
        TreeNode43.Text = "Taxable"
        TreeNode44.Name = "TotalNonTaxableAmt"
        TreeNode44.Text = "NonTaxable"
        TreeNode45.Name = "TotalTaxAmt"
        TreeNode45.Text = "TaxAmt"
        TreeNode46.Name = "TotalNetAmt"
        TreeNode46.Text = "NetAmt"
        TreeNode47.Name = "Summation"
        TreeNode47.Text = "Summation"
        TreeNode48.Checked = True
        TreeNode48.Name = "BillAmount"
        TreeNode48.Text = "BillAmount"
        TreeNode49.Checked = True
        TreeNode49.Name = "BillAmountInWords"
        TreeNode49.Text = "BillAmountInWords"
        TreeNode50.Name = "BillAmtInArabic"
        TreeNode50.Text = "BillAmtInArabic"
        TreeNode51.Checked = True
        TreeNode51.Name = "Declaration"
        TreeNode51.Text = "Declaration"
        TreeNode52.Name = "SalesMan"
        TreeNode52.Text = "SalesMan"
        TreeNode53.Name = "User"
        TreeNode53.Text = "User"
        TreeNode54.Name = "AuthorisedSignatory"
        TreeNode54.Text = "AuthorisedSignatory"
        TreeNode55.Name = "Cash"
        TreeNode55.Text = "Cash PAID"
        TreeNode56.Name = "CardAmt"
        TreeNode56.Text = "Card PAID"
        TreeNode57.Name = "UPIAmt"
        TreeNode57.Text = "UPI PAID"
        TreeNode58.Name = "Balance"
        TreeNode58.Text = "Balance"
        TreeNode59.Name = "Savings"
        TreeNode59.Text = "Savings"
        TreeNode60.Name = "OtherExpense"
        TreeNode60.Text = "OtherExpense"
        TreeNode61.Name = "Discount"
        TreeNode61.Text = "Discount"
        TreeNode62.Name = "Roundoff"
        TreeNode62.Text = "Roundoff"
        TreeNode63.Name = "Outstanding"
        TreeNode63.Text = "Outstanding"
        TreeNode64.Name = "FGrossAmt"
        TreeNode64.Text = "Gross Amt"
        TreeNode65.Checked = True
        TreeNode65.Name = "ItemDiscount"
        TreeNode65.Text = "ItemDiscount"
        TreeNode66.Name = "FAmount"
        TreeNode66.Text = "Amount"
        TreeNode67.Name = "FTaxable"
        TreeNode67.Text = "Taxable"
        TreeNode68.Name = "FTaxAmt"
        TreeNode68.Text = "TaxAmt"
        TreeNode69.Name = "FNetAmt"
        TreeNode69.Text = "NetAmt"
        TreeNode70.Name = "Note3"
        TreeNode70.Text = "Note3"
        TreeNode71.Name = "Note4"
        TreeNode71.Text = "Note4"
        TreeNode72.Name = "Box3"
        TreeNode72.Text = "Box3"
        TreeNode73.Name = "Box4"
        TreeNode73.Text = "Box4"
        TreeNode74.Name = "QRCode"
        TreeNode74.Text = "QRCode"
        TreeNode75.Name = "Footer"
        TreeNode75.Text = "Footer"
        Me.tv.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode21, TreeNode37, TreeNode47, TreeNode75})
        Me.tv.Size = New System.Drawing.Size(190, 580)
        Me.tv.TabIndex = 40
        '
        'gbSettings
        '
        Me.gbSettings.Controls.Add(Me.chkDoubleHeaderHeight)
        Me.gbSettings.Controls.Add(Me.chkCashDrawer)
        Me.gbSettings.Controls.Add(Me.chkDescriptionASLine2)
        Me.gbSettings.Controls.Add(Me.Label4)
        Me.gbSettings.Controls.Add(Me.txtItemWidth)
        Me.gbSettings.Controls.Add(Me.Label3)
        Me.gbSettings.Controls.Add(Me.chkItemLine2)
        Me.gbSettings.Controls.Add(Me.txtItemSize)
        Me.gbSettings.Controls.Add(Me.cboItemFont)
        Me.gbSettings.Controls.Add(Me.CheckBox1)
        Me.gbSettings.Controls.Add(Me.btnPageUpdate)
        Me.gbSettings.Controls.Add(Me.chkVerticalLine)
        Me.gbSettings.Controls.Add(Me.Label2)
        Me.gbSettings.Controls.Add(Me.txtPaperWidth)
        Me.gbSettings.Controls.Add(Me.label1)
        Me.gbSettings.Controls.Add(Me.txtFooterHeight)
        Me.gbSettings.Controls.Add(Me.lblMargin)
        Me.gbSettings.Controls.Add(Me.lblHeaderHeight)
        Me.gbSettings.Controls.Add(Me.txtMargin)
        Me.gbSettings.Controls.Add(Me.txtHeaderHeight)
        Me.gbSettings.Location = New System.Drawing.Point(843, 19)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(190, 240)
        Me.gbSettings.TabIndex = 41
        Me.gbSettings.TabStop = False
        '
        'chkDoubleHeaderHeight
        '
        Me.chkDoubleHeaderHeight.AutoSize = True
        Me.chkDoubleHeaderHeight.Location = New System.Drawing.Point(11, 185)
        Me.chkDoubleHeaderHeight.Name = "chkDoubleHeaderHeight"
        Me.chkDoubleHeaderHeight.Size = New System.Drawing.Size(132, 17)
        Me.chkDoubleHeaderHeight.TabIndex = 59
        Me.chkDoubleHeaderHeight.Text = "Double Header Height"
        Me.chkDoubleHeaderHeight.UseVisualStyleBackColor = True
        '
        'chkCashDrawer
        '
        Me.chkCashDrawer.AutoSize = True
        Me.chkCashDrawer.Location = New System.Drawing.Point(11, 166)
        Me.chkCashDrawer.Name = "chkCashDrawer"
        Me.chkCashDrawer.Size = New System.Drawing.Size(87, 17)
        Me.chkCashDrawer.TabIndex = 58
        Me.chkCashDrawer.Text = "Cash Drawer"
        Me.chkCashDrawer.UseVisualStyleBackColor = True
        '
        'chkDescriptionASLine2
        '
        Me.chkDescriptionASLine2.AutoSize = True
        Me.chkDescriptionASLine2.Location = New System.Drawing.Point(11, 147)
        Me.chkDescriptionASLine2.Name = "chkDescriptionASLine2"
        Me.chkDescriptionASLine2.Size = New System.Drawing.Size(100, 17)
        Me.chkDescriptionASLine2.TabIndex = 57
        Me.chkDescriptionASLine2.Text = "Desc AS Line 2"
        Me.chkDescriptionASLine2.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(108, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Item Width :"
        '
        'txtItemWidth
        '
        Me.txtItemWidth.Location = New System.Drawing.Point(109, 75)
        Me.txtItemWidth.Name = "txtItemWidth"
        Me.txtItemWidth.Size = New System.Drawing.Size(73, 20)
        Me.txtItemWidth.TabIndex = 55
        Me.txtItemWidth.Text = "30"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Item Font :"
        '
        'chkItemLine2
        '
        Me.chkItemLine2.AutoSize = True
        Me.chkItemLine2.Location = New System.Drawing.Point(103, 99)
        Me.chkItemLine2.Name = "chkItemLine2"
        Me.chkItemLine2.Size = New System.Drawing.Size(78, 17)
        Me.chkItemLine2.TabIndex = 51
        Me.chkItemLine2.Text = "Item Line 2"
        Me.chkItemLine2.UseVisualStyleBackColor = True
        '
        'txtItemSize
        '
        Me.txtItemSize.Location = New System.Drawing.Point(141, 122)
        Me.txtItemSize.Name = "txtItemSize"
        Me.txtItemSize.Size = New System.Drawing.Size(40, 20)
        Me.txtItemSize.TabIndex = 53
        Me.txtItemSize.Text = "9"
        '
        'cboItemFont
        '
        Me.cboItemFont.FormattingEnabled = True
        Me.cboItemFont.Location = New System.Drawing.Point(11, 122)
        Me.cboItemFont.Name = "cboItemFont"
        Me.cboItemFont.Size = New System.Drawing.Size(127, 21)
        Me.cboItemFont.TabIndex = 52
        Me.cboItemFont.Text = "Tahoma"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(16, 123)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox1.TabIndex = 50
        Me.CheckBox1.Text = "Vertical Line"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btnPageUpdate
        '
        Me.btnPageUpdate.Location = New System.Drawing.Point(61, 206)
        Me.btnPageUpdate.Name = "btnPageUpdate"
        Me.btnPageUpdate.Size = New System.Drawing.Size(75, 24)
        Me.btnPageUpdate.TabIndex = 34
        Me.btnPageUpdate.Text = "Update"
        Me.btnPageUpdate.UseVisualStyleBackColor = True
        '
        'chkVerticalLine
        '
        Me.chkVerticalLine.AutoSize = True
        Me.chkVerticalLine.Location = New System.Drawing.Point(14, 123)
        Me.chkVerticalLine.Name = "chkVerticalLine"
        Me.chkVerticalLine.Size = New System.Drawing.Size(84, 17)
        Me.chkVerticalLine.TabIndex = 33
        Me.chkVerticalLine.Text = "Vertical Line"
        Me.chkVerticalLine.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Paper Width :"
        '
        'txtPaperWidth
        '
        Me.txtPaperWidth.Location = New System.Drawing.Point(13, 75)
        Me.txtPaperWidth.Name = "txtPaperWidth"
        Me.txtPaperWidth.Size = New System.Drawing.Size(73, 20)
        Me.txtPaperWidth.TabIndex = 31
        Me.txtPaperWidth.Text = "300"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(69, 18)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(43, 13)
        Me.label1.TabIndex = 30
        Me.label1.Text = "Footer :"
        '
        'txtFooterHeight
        '
        Me.txtFooterHeight.Location = New System.Drawing.Point(72, 34)
        Me.txtFooterHeight.Name = "txtFooterHeight"
        Me.txtFooterHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtFooterHeight.TabIndex = 29
        Me.txtFooterHeight.Text = "200"
        '
        'lblMargin
        '
        Me.lblMargin.AutoSize = True
        Me.lblMargin.Location = New System.Drawing.Point(131, 18)
        Me.lblMargin.Name = "lblMargin"
        Me.lblMargin.Size = New System.Drawing.Size(45, 13)
        Me.lblMargin.TabIndex = 17
        Me.lblMargin.Text = "Margin :"
        '
        'lblHeaderHeight
        '
        Me.lblHeaderHeight.AutoSize = True
        Me.lblHeaderHeight.Location = New System.Drawing.Point(12, 18)
        Me.lblHeaderHeight.Name = "lblHeaderHeight"
        Me.lblHeaderHeight.Size = New System.Drawing.Size(48, 13)
        Me.lblHeaderHeight.TabIndex = 16
        Me.lblHeaderHeight.Text = "Header :"
        '
        'txtMargin
        '
        Me.txtMargin.Location = New System.Drawing.Point(133, 34)
        Me.txtMargin.Name = "txtMargin"
        Me.txtMargin.Size = New System.Drawing.Size(50, 20)
        Me.txtMargin.TabIndex = 15
        Me.txtMargin.Text = "5"
        '
        'txtHeaderHeight
        '
        Me.txtHeaderHeight.Location = New System.Drawing.Point(14, 34)
        Me.txtHeaderHeight.Name = "txtHeaderHeight"
        Me.txtHeaderHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtHeaderHeight.TabIndex = 14
        Me.txtHeaderHeight.Text = "180"
        '
        'plMain
        '
        Me.plMain.AutoScroll = True
        Me.plMain.AutoScrollMargin = New System.Drawing.Size(100, 100)
        Me.plMain.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.plMain.Controls.Add(Me.pl)
        Me.plMain.Location = New System.Drawing.Point(205, 28)
        Me.plMain.Name = "plMain"
        Me.plMain.Size = New System.Drawing.Size(632, 580)
        Me.plMain.TabIndex = 42
        '
        'pl
        '
        Me.pl.BackColor = System.Drawing.Color.White
        Me.pl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pl.Controls.Add(Me.TimeArab)
        Me.pl.Controls.Add(Me.InvDateArab)
        Me.pl.Controls.Add(Me.InvNoArab)
        Me.pl.Controls.Add(Me.Box2)
        Me.pl.Controls.Add(Me.Box1)
        Me.pl.Controls.Add(Me.Box3)
        Me.pl.Controls.Add(Me.Box4)
        Me.pl.Controls.Add(Me.QRCode)
        Me.pl.Controls.Add(Me.ItemDiscount)
        Me.pl.Controls.Add(Me.BillAmtInArabic)
        Me.pl.Controls.Add(Me.Outstanding)
        Me.pl.Controls.Add(Me.PartyTaxRegNo)
        Me.pl.Controls.Add(Me.PartyAddress)
        Me.pl.Controls.Add(Me.PartyMobileNo)
        Me.pl.Controls.Add(Me.Note2)
        Me.pl.Controls.Add(Me.Note1)
        Me.pl.Controls.Add(Me.Note4)
        Me.pl.Controls.Add(Me.Note3)
        Me.pl.Controls.Add(Me.FTaxAmt)
        Me.pl.Controls.Add(Me.FAmount)
        Me.pl.Controls.Add(Me.FNetAmt)
        Me.pl.Controls.Add(Me.FGrossAmt)
        Me.pl.Controls.Add(Me.FTaxable)
        Me.pl.Controls.Add(Me.UPIAmt)
        Me.pl.Controls.Add(Me.User)
        Me.pl.Controls.Add(Me.Time)
        Me.pl.Controls.Add(Me.CardAmt)
        Me.pl.Controls.Add(Me.Savings)
        Me.pl.Controls.Add(Me.Roundoff)
        Me.pl.Controls.Add(Me.Discount)
        Me.pl.Controls.Add(Me.OtherExpense)
        Me.pl.Controls.Add(Me.Balance)
        Me.pl.Controls.Add(Me.Cash)
        Me.pl.Controls.Add(Me.CompanyLogo)
        Me.pl.Controls.Add(Me.BillAmountInWords)
        Me.pl.Controls.Add(Me.SalesMan)
        Me.pl.Controls.Add(Me.TaxDeclaration)
        Me.pl.Controls.Add(Me.PartyName)
        Me.pl.Controls.Add(Me.AuthorisedSignatory)
        Me.pl.Controls.Add(Me.TaxRegNo)
        Me.pl.Controls.Add(Me.dgv)
        Me.pl.Controls.Add(Me.BillAmount)
        Me.pl.Controls.Add(Me.Declaration)
        Me.pl.Controls.Add(Me.MOP)
        Me.pl.Controls.Add(Me.InvoiceDate)
        Me.pl.Controls.Add(Me.InvoiceNo)
        Me.pl.Controls.Add(Me.CompanyAddress)
        Me.pl.Controls.Add(Me.CompanyName)
        Me.pl.Location = New System.Drawing.Point(3, 13)
        Me.pl.Name = "pl"
        Me.pl.Size = New System.Drawing.Size(300, 580)
        Me.pl.TabIndex = 1
        '
        'Box2
        '
        Me.Box2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box2.Location = New System.Drawing.Point(243, 64)
        Me.Box2.Name = "Box2"
        Me.Box2.Size = New System.Drawing.Size(30, 30)
        Me.Box2.TabIndex = 51
        Me.Box2.TabStop = False
        Me.Box2.Visible = False
        '
        'Box1
        '
        Me.Box1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box1.Location = New System.Drawing.Point(62, 58)
        Me.Box1.Name = "Box1"
        Me.Box1.Size = New System.Drawing.Size(30, 30)
        Me.Box1.TabIndex = 50
        Me.Box1.TabStop = False
        Me.Box1.Visible = False
        '
        'Box3
        '
        Me.Box3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box3.Location = New System.Drawing.Point(102, 518)
        Me.Box3.Name = "Box3"
        Me.Box3.Size = New System.Drawing.Size(30, 30)
        Me.Box3.TabIndex = 49
        Me.Box3.TabStop = False
        Me.Box3.Visible = False
        '
        'Box4
        '
        Me.Box4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box4.Location = New System.Drawing.Point(242, 479)
        Me.Box4.Name = "Box4"
        Me.Box4.Size = New System.Drawing.Size(30, 30)
        Me.Box4.TabIndex = 48
        Me.Box4.TabStop = False
        Me.Box4.Visible = False
        '
        'QRCode
        '
        Me.QRCode.BackgroundImage = My.Resources.Resources.QRCode
        Me.QRCode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.QRCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.QRCode.Location = New System.Drawing.Point(151, 515)
        Me.QRCode.Name = "QRCode"
        Me.QRCode.Size = New System.Drawing.Size(45, 45)
        Me.QRCode.TabIndex = 38
        Me.QRCode.TabStop = False
        Me.QRCode.Visible = False
        '
        'ItemDiscount
        '
        Me.ItemDiscount.AutoSize = True
        Me.ItemDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemDiscount.Location = New System.Drawing.Point(206, 551)
        Me.ItemDiscount.Name = "ItemDiscount"
        Me.ItemDiscount.Size = New System.Drawing.Size(80, 13)
        Me.ItemDiscount.TabIndex = 4
        Me.ItemDiscount.Tag = "Footer"
        Me.ItemDiscount.Text = "Item Discount :"
        Me.ItemDiscount.Visible = False
        '
        'BillAmtInArabic
        '
        Me.BillAmtInArabic.AutoSize = True
        Me.BillAmtInArabic.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BillAmtInArabic.Location = New System.Drawing.Point(6, 512)
        Me.BillAmtInArabic.Name = "BillAmtInArabic"
        Me.BillAmtInArabic.Size = New System.Drawing.Size(65, 14)
        Me.BillAmtInArabic.TabIndex = 4
        Me.BillAmtInArabic.Tag = "Footer"
        Me.BillAmtInArabic.Text = "Rupees ...."
        Me.BillAmtInArabic.Visible = False
        '
        'Outstanding
        '
        Me.Outstanding.AutoSize = True
        Me.Outstanding.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Outstanding.Location = New System.Drawing.Point(7, 551)
        Me.Outstanding.Name = "Outstanding"
        Me.Outstanding.Size = New System.Drawing.Size(98, 14)
        Me.Outstanding.TabIndex = 4
        Me.Outstanding.Tag = "Footer"
        Me.Outstanding.Text = "Outstanding :"
        Me.Outstanding.Visible = False
        '
        'PartyTaxRegNo
        '
        Me.PartyTaxRegNo.AutoSize = True
        Me.PartyTaxRegNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyTaxRegNo.Location = New System.Drawing.Point(191, 117)
        Me.PartyTaxRegNo.Name = "PartyTaxRegNo"
        Me.PartyTaxRegNo.Size = New System.Drawing.Size(90, 13)
        Me.PartyTaxRegNo.TabIndex = 0
        Me.PartyTaxRegNo.Tag = "Header"
        Me.PartyTaxRegNo.Text = "PartyTaxRegNo :"
        Me.PartyTaxRegNo.Visible = False
        '
        'PartyAddress
        '
        Me.PartyAddress.AutoSize = True
        Me.PartyAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyAddress.Location = New System.Drawing.Point(95, 117)
        Me.PartyAddress.Name = "PartyAddress"
        Me.PartyAddress.Size = New System.Drawing.Size(79, 13)
        Me.PartyAddress.TabIndex = 0
        Me.PartyAddress.Tag = "Header"
        Me.PartyAddress.Text = "PartyAddress :"
        Me.PartyAddress.Visible = False
        '
        'PartyMobileNo
        '
        Me.PartyMobileNo.AutoSize = True
        Me.PartyMobileNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyMobileNo.Location = New System.Drawing.Point(2, 117)
        Me.PartyMobileNo.Name = "PartyMobileNo"
        Me.PartyMobileNo.Size = New System.Drawing.Size(83, 13)
        Me.PartyMobileNo.TabIndex = 0
        Me.PartyMobileNo.Tag = "Header"
        Me.PartyMobileNo.Text = "PartyMobileNo :"
        Me.PartyMobileNo.Visible = False
        '
        'Note2
        '
        Me.Note2.AutoSize = True
        Me.Note2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Note2.Location = New System.Drawing.Point(6, 88)
        Me.Note2.Name = "Note2"
        Me.Note2.Size = New System.Drawing.Size(36, 13)
        Me.Note2.TabIndex = 0
        Me.Note2.Tag = "Header"
        Me.Note2.Text = "Note2"
        Me.Note2.Visible = False
        '
        'Note1
        '
        Me.Note1.AutoSize = True
        Me.Note1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Note1.Location = New System.Drawing.Point(6, 67)
        Me.Note1.Name = "Note1"
        Me.Note1.Size = New System.Drawing.Size(36, 13)
        Me.Note1.TabIndex = 0
        Me.Note1.Tag = "Header"
        Me.Note1.Text = "Note1"
        Me.Note1.Visible = False
        '
        'Note4
        '
        Me.Note4.AutoSize = True
        Me.Note4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Note4.Location = New System.Drawing.Point(50, 405)
        Me.Note4.Name = "Note4"
        Me.Note4.Size = New System.Drawing.Size(36, 13)
        Me.Note4.TabIndex = 4
        Me.Note4.Tag = "Footer"
        Me.Note4.Text = "Note4"
        Me.Note4.Visible = False
        '
        'Note3
        '
        Me.Note3.AutoSize = True
        Me.Note3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Note3.Location = New System.Drawing.Point(8, 405)
        Me.Note3.Name = "Note3"
        Me.Note3.Size = New System.Drawing.Size(36, 13)
        Me.Note3.TabIndex = 4
        Me.Note3.Tag = "Footer"
        Me.Note3.Text = "Note3"
        Me.Note3.Visible = False
        '
        'FTaxAmt
        '
        Me.FTaxAmt.AutoSize = True
        Me.FTaxAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTaxAmt.Location = New System.Drawing.Point(180, 384)
        Me.FTaxAmt.Name = "FTaxAmt"
        Me.FTaxAmt.Size = New System.Drawing.Size(54, 13)
        Me.FTaxAmt.TabIndex = 4
        Me.FTaxAmt.Tag = "Footer"
        Me.FTaxAmt.Text = "Tax Amt :"
        Me.FTaxAmt.Visible = False
        '
        'FAmount
        '
        Me.FAmount.AutoSize = True
        Me.FAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FAmount.Location = New System.Drawing.Point(70, 384)
        Me.FAmount.Name = "FAmount"
        Me.FAmount.Size = New System.Drawing.Size(51, 13)
        Me.FAmount.TabIndex = 4
        Me.FAmount.Tag = "Footer"
        Me.FAmount.Text = "Amount :"
        Me.FAmount.Visible = False
        '
        'FNetAmt
        '
        Me.FNetAmt.AutoSize = True
        Me.FNetAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FNetAmt.Location = New System.Drawing.Point(239, 384)
        Me.FNetAmt.Name = "FNetAmt"
        Me.FNetAmt.Size = New System.Drawing.Size(53, 13)
        Me.FNetAmt.TabIndex = 4
        Me.FNetAmt.Tag = "Footer"
        Me.FNetAmt.Text = "Net Amt :"
        Me.FNetAmt.Visible = False
        '
        'FGrossAmt
        '
        Me.FGrossAmt.AutoSize = True
        Me.FGrossAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FGrossAmt.Location = New System.Drawing.Point(3, 384)
        Me.FGrossAmt.Name = "FGrossAmt"
        Me.FGrossAmt.Size = New System.Drawing.Size(63, 13)
        Me.FGrossAmt.TabIndex = 4
        Me.FGrossAmt.Tag = "Footer"
        Me.FGrossAmt.Text = "Gross Amt :"
        Me.FGrossAmt.Visible = False
        '
        'FTaxable
        '
        Me.FTaxable.AutoSize = True
        Me.FTaxable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTaxable.Location = New System.Drawing.Point(125, 384)
        Me.FTaxable.Name = "FTaxable"
        Me.FTaxable.Size = New System.Drawing.Size(52, 13)
        Me.FTaxable.TabIndex = 4
        Me.FTaxable.Tag = "Footer"
        Me.FTaxable.Text = "Taxable :"
        Me.FTaxable.Visible = False
        '
        'UPIAmt
        '
        Me.UPIAmt.AutoSize = True
        Me.UPIAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UPIAmt.Location = New System.Drawing.Point(85, 472)
        Me.UPIAmt.Name = "UPIAmt"
        Me.UPIAmt.Size = New System.Drawing.Size(58, 13)
        Me.UPIAmt.TabIndex = 4
        Me.UPIAmt.Tag = "Footer"
        Me.UPIAmt.Text = "UPI PAID :"
        Me.UPIAmt.Visible = False
        '
        'User
        '
        Me.User.AutoSize = True
        Me.User.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.User.Location = New System.Drawing.Point(171, 432)
        Me.User.Name = "User"
        Me.User.Size = New System.Drawing.Size(41, 18)
        Me.User.TabIndex = 4
        Me.User.Tag = "Footer"
        Me.User.Text = "User :"
        Me.User.Visible = False
        '
        'Time
        '
        Me.Time.AutoSize = True
        Me.Time.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Time.Location = New System.Drawing.Point(176, 158)
        Me.Time.Name = "Time"
        Me.Time.Size = New System.Drawing.Size(46, 18)
        Me.Time.TabIndex = 0
        Me.Time.Tag = "Header"
        Me.Time.Text = "Time :"
        '
        'CardAmt
        '
        Me.CardAmt.AutoSize = True
        Me.CardAmt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CardAmt.Location = New System.Drawing.Point(226, 435)
        Me.CardAmt.Name = "CardAmt"
        Me.CardAmt.Size = New System.Drawing.Size(64, 13)
        Me.CardAmt.TabIndex = 4
        Me.CardAmt.Tag = "Footer"
        Me.CardAmt.Text = "Card PAID :"
        Me.CardAmt.Visible = False
        '
        'Savings
        '
        Me.Savings.AutoSize = True
        Me.Savings.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Savings.Location = New System.Drawing.Point(4, 470)
        Me.Savings.Name = "Savings"
        Me.Savings.Size = New System.Drawing.Size(55, 14)
        Me.Savings.TabIndex = 4
        Me.Savings.Tag = "Footer"
        Me.Savings.Text = "Savings :"
        Me.Savings.Visible = False
        '
        'Roundoff
        '
        Me.Roundoff.AutoSize = True
        Me.Roundoff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Roundoff.Location = New System.Drawing.Point(227, 532)
        Me.Roundoff.Name = "Roundoff"
        Me.Roundoff.Size = New System.Drawing.Size(59, 13)
        Me.Roundoff.TabIndex = 4
        Me.Roundoff.Tag = "Footer"
        Me.Roundoff.Text = "Roundoff :"
        Me.Roundoff.Visible = False
        '
        'Discount
        '
        Me.Discount.AutoSize = True
        Me.Discount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Discount.Location = New System.Drawing.Point(99, 432)
        Me.Discount.Name = "Discount"
        Me.Discount.Size = New System.Drawing.Size(55, 13)
        Me.Discount.TabIndex = 4
        Me.Discount.Tag = "Footer"
        Me.Discount.Text = "Discount :"
        Me.Discount.Visible = False
        '
        'OtherExpense
        '
        Me.OtherExpense.AutoSize = True
        Me.OtherExpense.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherExpense.Location = New System.Drawing.Point(6, 532)
        Me.OtherExpense.Name = "OtherExpense"
        Me.OtherExpense.Size = New System.Drawing.Size(86, 13)
        Me.OtherExpense.TabIndex = 4
        Me.OtherExpense.Tag = "Footer"
        Me.OtherExpense.Text = "Other Expense :"
        Me.OtherExpense.Visible = False
        '
        'Balance
        '
        Me.Balance.AutoSize = True
        Me.Balance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Balance.Location = New System.Drawing.Point(236, 512)
        Me.Balance.Name = "Balance"
        Me.Balance.Size = New System.Drawing.Size(51, 13)
        Me.Balance.TabIndex = 4
        Me.Balance.Tag = "Footer"
        Me.Balance.Text = "Balance :"
        Me.Balance.Visible = False
        '
        'Cash
        '
        Me.Cash.AutoSize = True
        Me.Cash.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cash.Location = New System.Drawing.Point(87, 451)
        Me.Cash.Name = "Cash"
        Me.Cash.Size = New System.Drawing.Size(65, 13)
        Me.Cash.TabIndex = 4
        Me.Cash.Tag = "Footer"
        Me.Cash.Text = "Cash PAID :"
        Me.Cash.Visible = False
        '
        'CompanyLogo
        '
        Me.CompanyLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CompanyLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CompanyLogo.Location = New System.Drawing.Point(1, 22)
        Me.CompanyLogo.Name = "CompanyLogo"
        Me.CompanyLogo.Size = New System.Drawing.Size(45, 40)
        Me.CompanyLogo.TabIndex = 20
        Me.CompanyLogo.TabStop = False
        Me.CompanyLogo.Visible = False
        '
        'BillAmountInWords
        '
        Me.BillAmountInWords.AutoSize = True
        Me.BillAmountInWords.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BillAmountInWords.Location = New System.Drawing.Point(4, 427)
        Me.BillAmountInWords.Name = "BillAmountInWords"
        Me.BillAmountInWords.Size = New System.Drawing.Size(70, 16)
        Me.BillAmountInWords.TabIndex = 4
        Me.BillAmountInWords.Tag = "Footer"
        Me.BillAmountInWords.Text = "Rupees ...."
        '
        'SalesMan
        '
        Me.SalesMan.AutoSize = True
        Me.SalesMan.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalesMan.Location = New System.Drawing.Point(4, 450)
        Me.SalesMan.Name = "SalesMan"
        Me.SalesMan.Size = New System.Drawing.Size(66, 18)
        Me.SalesMan.TabIndex = 4
        Me.SalesMan.Tag = "Footer"
        Me.SalesMan.Text = "SalesMan :"
        Me.SalesMan.Visible = False
        '
        'TaxDeclaration
        '
        Me.TaxDeclaration.AutoSize = True
        Me.TaxDeclaration.Location = New System.Drawing.Point(61, 99)
        Me.TaxDeclaration.Name = "TaxDeclaration"
        Me.TaxDeclaration.Size = New System.Drawing.Size(187, 13)
        Me.TaxDeclaration.TabIndex = 0
        Me.TaxDeclaration.Tag = "Header"
        Me.TaxDeclaration.Text = "The Goods and Service Tax Act 2017"
        Me.TaxDeclaration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TaxDeclaration.Visible = False
        '
        'PartyName
        '
        Me.PartyName.AutoSize = True
        Me.PartyName.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.PartyName.Location = New System.Drawing.Point(3, 160)
        Me.PartyName.Name = "PartyName"
        Me.PartyName.Size = New System.Drawing.Size(82, 16)
        Me.PartyName.TabIndex = 0
        Me.PartyName.Tag = "Header"
        Me.PartyName.Text = "Party Name :"
        Me.PartyName.Visible = False
        '
        'AuthorisedSignatory
        '
        Me.AuthorisedSignatory.AutoSize = True
        Me.AuthorisedSignatory.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AuthorisedSignatory.Location = New System.Drawing.Point(158, 453)
        Me.AuthorisedSignatory.Name = "AuthorisedSignatory"
        Me.AuthorisedSignatory.Size = New System.Drawing.Size(123, 15)
        Me.AuthorisedSignatory.TabIndex = 4
        Me.AuthorisedSignatory.Tag = "Footer"
        Me.AuthorisedSignatory.Text = "Authorised Signatory"
        Me.AuthorisedSignatory.Visible = False
        '
        'TaxRegNo
        '
        Me.TaxRegNo.AutoSize = True
        Me.TaxRegNo.Location = New System.Drawing.Point(208, 12)
        Me.TaxRegNo.Name = "TaxRegNo"
        Me.TaxRegNo.Size = New System.Drawing.Size(65, 13)
        Me.TaxRegNo.TabIndex = 0
        Me.TaxRegNo.Tag = "Header"
        Me.TaxRegNo.Text = "TaxRegNo :"
        Me.TaxRegNo.Visible = False
        '
        'dgv
        '
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToOrderColumns = True
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.White
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgv.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgv.ColumnHeadersHeight = 25
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SlNo, Me.ItemCode, Me.ItemName, Me.HSNCode, Me.Qty, Me.Free, Me.Rate, Me.MRP, Me.GrossAmt, Me.DisPer, Me.DisAmt, Me.Amount, Me.TaxableAmt, Me.NonTaxable, Me.TaxPer, Me.TaxAmt, Me.NetAmt})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.Black
        Me.dgv.Location = New System.Drawing.Point(3, 180)
        Me.dgv.Name = "dgv"
        Me.dgv.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgv.RowHeadersVisible = False
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.dgv.RowTemplate.Height = 40
        Me.dgv.Size = New System.Drawing.Size(292, 200)
        Me.dgv.TabIndex = 19
        '
        'SlNo
        '
        Me.SlNo.HeaderText = "SlNo"
        Me.SlNo.Name = "SlNo"
        Me.SlNo.Visible = False
        Me.SlNo.Width = 40
        '
        'ItemCode
        '
        Me.ItemCode.HeaderText = "ItemCode"
        Me.ItemCode.Name = "ItemCode"
        Me.ItemCode.Visible = False
        Me.ItemCode.Width = 70
        '
        'ItemName
        '
        Me.ItemName.HeaderText = "ItemName"
        Me.ItemName.Name = "ItemName"
        Me.ItemName.Width = 140
        '
        'HSNCode
        '
        Me.HSNCode.HeaderText = "HSNCode"
        Me.HSNCode.Name = "HSNCode"
        Me.HSNCode.ReadOnly = True
        Me.HSNCode.Visible = False
        Me.HSNCode.Width = 50
        '
        'Qty
        '
        Me.Qty.HeaderText = "Qty"
        Me.Qty.Name = "Qty"
        Me.Qty.Width = 40
        '
        'Free
        '
        Me.Free.HeaderText = "Free"
        Me.Free.Name = "Free"
        Me.Free.Visible = False
        Me.Free.Width = 50
        '
        'Rate
        '
        Me.Rate.HeaderText = "Rate"
        Me.Rate.Name = "Rate"
        Me.Rate.Width = 45
        '
        'MRP
        '
        Me.MRP.HeaderText = "MRP"
        Me.MRP.Name = "MRP"
        Me.MRP.ReadOnly = True
        Me.MRP.Visible = False
        Me.MRP.Width = 45
        '
        'GrossAmt
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GrossAmt.DefaultCellStyle = DataGridViewCellStyle19
        Me.GrossAmt.HeaderText = "GrossAmt"
        Me.GrossAmt.Name = "GrossAmt"
        Me.GrossAmt.Visible = False
        Me.GrossAmt.Width = 70
        '
        'DisPer
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DisPer.DefaultCellStyle = DataGridViewCellStyle20
        Me.DisPer.HeaderText = "DistPer"
        Me.DisPer.Name = "DisPer"
        Me.DisPer.Visible = False
        Me.DisPer.Width = 50
        '
        'DisAmt
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DisAmt.DefaultCellStyle = DataGridViewCellStyle21
        Me.DisAmt.HeaderText = "DisAmt"
        Me.DisAmt.Name = "DisAmt"
        Me.DisAmt.Visible = False
        Me.DisAmt.Width = 60
        '
        'Amount
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Amount.DefaultCellStyle = DataGridViewCellStyle22
        Me.Amount.HeaderText = "Amount"
        Me.Amount.Name = "Amount"
        Me.Amount.Width = 60
        '
        'TaxableAmt
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.TaxableAmt.DefaultCellStyle = DataGridViewCellStyle23
        Me.TaxableAmt.HeaderText = "Taxable"
        Me.TaxableAmt.Name = "TaxableAmt"
        Me.TaxableAmt.ReadOnly = True
        Me.TaxableAmt.Visible = False
        Me.TaxableAmt.Width = 70
        '
        'NonTaxable
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NonTaxable.DefaultCellStyle = DataGridViewCellStyle24
        Me.NonTaxable.HeaderText = "NonTaxable"
        Me.NonTaxable.Name = "NonTaxable"
        Me.NonTaxable.ReadOnly = True
        Me.NonTaxable.Visible = False
        Me.NonTaxable.Width = 70
        '
        'TaxPer
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TaxPer.DefaultCellStyle = DataGridViewCellStyle25
        Me.TaxPer.HeaderText = "TaxPer"
        Me.TaxPer.Name = "TaxPer"
        Me.TaxPer.Visible = False
        Me.TaxPer.Width = 50
        '
        'TaxAmt
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TaxAmt.DefaultCellStyle = DataGridViewCellStyle26
        Me.TaxAmt.HeaderText = "TaxAmt"
        Me.TaxAmt.Name = "TaxAmt"
        Me.TaxAmt.Visible = False
        Me.TaxAmt.Width = 60
        '
        'NetAmt
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NetAmt.DefaultCellStyle = DataGridViewCellStyle27
        Me.NetAmt.HeaderText = "NetAmt"
        Me.NetAmt.Name = "NetAmt"
        Me.NetAmt.Visible = False
        Me.NetAmt.Width = 80
        '
        'BillAmount
        '
        Me.BillAmount.AutoSize = True
        Me.BillAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BillAmount.Location = New System.Drawing.Point(118, 409)
        Me.BillAmount.Name = "BillAmount"
        Me.BillAmount.Size = New System.Drawing.Size(97, 16)
        Me.BillAmount.TabIndex = 4
        Me.BillAmount.Tag = "Footer"
        Me.BillAmount.Text = "Grand Total :"
        '
        'Declaration
        '
        Me.Declaration.AutoSize = True
        Me.Declaration.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Declaration.Location = New System.Drawing.Point(12, 492)
        Me.Declaration.Name = "Declaration"
        Me.Declaration.Size = New System.Drawing.Size(200, 14)
        Me.Declaration.TabIndex = 4
        Me.Declaration.Tag = "Footer"
        Me.Declaration.Text = "*** THANK YOU VISIT AGAIN ***"
        '
        'MOP
        '
        Me.MOP.AutoSize = True
        Me.MOP.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MOP.Location = New System.Drawing.Point(118, 134)
        Me.MOP.Name = "MOP"
        Me.MOP.Size = New System.Drawing.Size(36, 18)
        Me.MOP.TabIndex = 0
        Me.MOP.Tag = "Header"
        Me.MOP.Text = "Cash"
        '
        'InvoiceDate
        '
        Me.InvoiceDate.AutoSize = True
        Me.InvoiceDate.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvoiceDate.Location = New System.Drawing.Point(178, 134)
        Me.InvoiceDate.Name = "InvoiceDate"
        Me.InvoiceDate.Size = New System.Drawing.Size(44, 18)
        Me.InvoiceDate.TabIndex = 0
        Me.InvoiceDate.Tag = "Header"
        Me.InvoiceDate.Text = "Date :"
        '
        'InvoiceNo
        '
        Me.InvoiceNo.AutoSize = True
        Me.InvoiceNo.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvoiceNo.Location = New System.Drawing.Point(3, 134)
        Me.InvoiceNo.Name = "InvoiceNo"
        Me.InvoiceNo.Size = New System.Drawing.Size(78, 18)
        Me.InvoiceNo.TabIndex = 0
        Me.InvoiceNo.Tag = "Header"
        Me.InvoiceNo.Text = "Invoice No :"
        '
        'CompanyAddress
        '
        Me.CompanyAddress.AutoSize = True
        Me.CompanyAddress.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyAddress.Location = New System.Drawing.Point(109, 70)
        Me.CompanyAddress.Name = "CompanyAddress"
        Me.CompanyAddress.Size = New System.Drawing.Size(88, 18)
        Me.CompanyAddress.TabIndex = 0
        Me.CompanyAddress.Tag = "Header"
        Me.CompanyAddress.Text = "Cochin,Kerala"
        '
        'CompanyName
        '
        Me.CompanyName.AutoSize = True
        Me.CompanyName.Font = New System.Drawing.Font("Georgia", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyName.Location = New System.Drawing.Point(46, 30)
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.Size = New System.Drawing.Size(207, 25)
        Me.CompanyName.TabIndex = 0
        Me.CompanyName.Tag = "Header"
        Me.CompanyName.Text = "DEMO COMPANY"
        '
        'gbControl
        '
        Me.gbControl.Controls.Add(Me.lblBold)
        Me.gbControl.Controls.Add(Me.btnUpdate)
        Me.gbControl.Controls.Add(Me.cboFont)
        Me.gbControl.Controls.Add(Me.chkBold)
        Me.gbControl.Controls.Add(Me.lblWidth)
        Me.gbControl.Controls.Add(Me.lblY)
        Me.gbControl.Controls.Add(Me.lblX)
        Me.gbControl.Controls.Add(Me.lblCaption)
        Me.gbControl.Controls.Add(Me.txtWidth)
        Me.gbControl.Controls.Add(Me.txtY)
        Me.gbControl.Controls.Add(Me.txtX)
        Me.gbControl.Controls.Add(Me.lblSize)
        Me.gbControl.Controls.Add(Me.txtSize)
        Me.gbControl.Controls.Add(Me.lblFont)
        Me.gbControl.Controls.Add(Me.txtCaption)
        Me.gbControl.Location = New System.Drawing.Point(843, 259)
        Me.gbControl.Name = "gbControl"
        Me.gbControl.Size = New System.Drawing.Size(190, 220)
        Me.gbControl.TabIndex = 43
        Me.gbControl.TabStop = False
        '
        'lblBold
        '
        Me.lblBold.AutoSize = True
        Me.lblBold.Location = New System.Drawing.Point(149, 88)
        Me.lblBold.Name = "lblBold"
        Me.lblBold.Size = New System.Drawing.Size(34, 13)
        Me.lblBold.TabIndex = 18
        Me.lblBold.Text = "Bold :"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(58, 188)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 17
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.Location = New System.Drawing.Point(6, 103)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(100, 21)
        Me.cboFont.TabIndex = 16
        '
        'chkBold
        '
        Me.chkBold.AutoSize = True
        Me.chkBold.Location = New System.Drawing.Point(158, 105)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(15, 14)
        Me.chkBold.TabIndex = 13
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(110, 134)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(41, 13)
        Me.lblWidth.TabIndex = 12
        Me.lblWidth.Text = "Width :"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(54, 134)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(20, 13)
        Me.lblY.TabIndex = 11
        Me.lblY.Text = "Y :"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(9, 134)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(20, 13)
        Me.lblX.TabIndex = 10
        Me.lblX.Text = "X :"
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.Location = New System.Drawing.Point(8, 18)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(49, 13)
        Me.lblCaption.TabIndex = 9
        Me.lblCaption.Text = "Caption :"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(111, 150)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(70, 20)
        Me.txtWidth.TabIndex = 8
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(53, 150)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(40, 20)
        Me.txtY.TabIndex = 7
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(6, 150)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(40, 20)
        Me.txtX.TabIndex = 6
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(107, 87)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(33, 13)
        Me.lblSize.TabIndex = 4
        Me.lblSize.Text = "Size :"
        '
        'txtSize
        '
        Me.txtSize.Location = New System.Drawing.Point(109, 103)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(40, 20)
        Me.txtSize.TabIndex = 3
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.Location = New System.Drawing.Point(7, 87)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(34, 13)
        Me.lblFont.TabIndex = 2
        Me.lblFont.Text = "Font :"
        '
        'txtCaption
        '
        Me.txtCaption.Location = New System.Drawing.Point(6, 34)
        Me.txtCaption.Multiline = True
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(175, 48)
        Me.txtCaption.TabIndex = 0
        '
        'gbLogo
        '
        Me.gbLogo.Controls.Add(Me.lblLY)
        Me.gbLogo.Controls.Add(Me.lblLWidth)
        Me.gbLogo.Controls.Add(Me.lblLHeight)
        Me.gbLogo.Controls.Add(Me.txtLWidth)
        Me.gbLogo.Controls.Add(Me.txtLHeight)
        Me.gbLogo.Controls.Add(Me.txtLX)
        Me.gbLogo.Controls.Add(Me.btnBrowse)
        Me.gbLogo.Controls.Add(Me.txtPath)
        Me.gbLogo.Controls.Add(Me.btnUpdate2)
        Me.gbLogo.Controls.Add(Me.lblLX)
        Me.gbLogo.Controls.Add(Me.lblBrowseLogo)
        Me.gbLogo.Controls.Add(Me.txtLY)
        Me.gbLogo.Location = New System.Drawing.Point(843, 257)
        Me.gbLogo.Name = "gbLogo"
        Me.gbLogo.Size = New System.Drawing.Size(190, 170)
        Me.gbLogo.TabIndex = 45
        Me.gbLogo.TabStop = False
        Me.gbLogo.Visible = False
        '
        'lblLY
        '
        Me.lblLY.AutoSize = True
        Me.lblLY.Location = New System.Drawing.Point(91, 115)
        Me.lblLY.Name = "lblLY"
        Me.lblLY.Size = New System.Drawing.Size(20, 13)
        Me.lblLY.TabIndex = 40
        Me.lblLY.Text = "Y :"
        '
        'lblLWidth
        '
        Me.lblLWidth.AutoSize = True
        Me.lblLWidth.Location = New System.Drawing.Point(25, 64)
        Me.lblLWidth.Name = "lblLWidth"
        Me.lblLWidth.Size = New System.Drawing.Size(41, 13)
        Me.lblLWidth.TabIndex = 39
        Me.lblLWidth.Text = "Width :"
        '
        'lblLHeight
        '
        Me.lblLHeight.AutoSize = True
        Me.lblLHeight.Location = New System.Drawing.Point(113, 67)
        Me.lblLHeight.Name = "lblLHeight"
        Me.lblLHeight.Size = New System.Drawing.Size(44, 13)
        Me.lblLHeight.TabIndex = 37
        Me.lblLHeight.Text = "Height :"
        '
        'txtLWidth
        '
        Me.txtLWidth.Location = New System.Drawing.Point(27, 80)
        Me.txtLWidth.Name = "txtLWidth"
        Me.txtLWidth.Size = New System.Drawing.Size(50, 20)
        Me.txtLWidth.TabIndex = 36
        '
        'txtLHeight
        '
        Me.txtLHeight.Location = New System.Drawing.Point(115, 83)
        Me.txtLHeight.Name = "txtLHeight"
        Me.txtLHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtLHeight.TabIndex = 35
        '
        'txtLX
        '
        Me.txtLX.Location = New System.Drawing.Point(27, 112)
        Me.txtLX.Name = "txtLX"
        Me.txtLX.Size = New System.Drawing.Size(50, 20)
        Me.txtLX.TabIndex = 34
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(152, 29)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(30, 23)
        Me.btnBrowse.TabIndex = 33
        Me.btnBrowse.Text = ">"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(9, 31)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(140, 20)
        Me.txtPath.TabIndex = 32
        '
        'btnUpdate2
        '
        Me.btnUpdate2.Location = New System.Drawing.Point(58, 141)
        Me.btnUpdate2.Name = "btnUpdate2"
        Me.btnUpdate2.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate2.TabIndex = 30
        Me.btnUpdate2.Text = "Update"
        Me.btnUpdate2.UseVisualStyleBackColor = True
        '
        'lblLX
        '
        Me.lblLX.AutoSize = True
        Me.lblLX.Location = New System.Drawing.Point(5, 115)
        Me.lblLX.Name = "lblLX"
        Me.lblLX.Size = New System.Drawing.Size(20, 13)
        Me.lblLX.TabIndex = 29
        Me.lblLX.Text = "X :"
        '
        'lblBrowseLogo
        '
        Me.lblBrowseLogo.AutoSize = True
        Me.lblBrowseLogo.Location = New System.Drawing.Point(10, 14)
        Me.lblBrowseLogo.Name = "lblBrowseLogo"
        Me.lblBrowseLogo.Size = New System.Drawing.Size(75, 13)
        Me.lblBrowseLogo.TabIndex = 26
        Me.lblBrowseLogo.Text = "Browse Logo :"
        '
        'txtLY
        '
        Me.txtLY.Location = New System.Drawing.Point(115, 112)
        Me.txtLY.Name = "txtLY"
        Me.txtLY.Size = New System.Drawing.Size(50, 20)
        Me.txtLY.TabIndex = 25
        '
        'gbDetail
        '
        Me.gbDetail.Controls.Add(Me.cboAlignment)
        Me.gbDetail.Controls.Add(Me.btnUpdate1)
        Me.gbDetail.Controls.Add(Me.lblWidth1)
        Me.gbDetail.Controls.Add(Me.lblCaption1)
        Me.gbDetail.Controls.Add(Me.txtWidth1)
        Me.gbDetail.Controls.Add(Me.txtCaption1)
        Me.gbDetail.Location = New System.Drawing.Point(843, 254)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(190, 162)
        Me.gbDetail.TabIndex = 44
        Me.gbDetail.TabStop = False
        Me.gbDetail.Visible = False
        '
        'cboAlignment
        '
        Me.cboAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlignment.FormattingEnabled = True
        Me.cboAlignment.Items.AddRange(New Object() {"Alignment", "Left", "Center", "Right"})
        Me.cboAlignment.Location = New System.Drawing.Point(100, 94)
        Me.cboAlignment.Name = "cboAlignment"
        Me.cboAlignment.Size = New System.Drawing.Size(80, 21)
        Me.cboAlignment.TabIndex = 31
        '
        'btnUpdate1
        '
        Me.btnUpdate1.Location = New System.Drawing.Point(58, 132)
        Me.btnUpdate1.Name = "btnUpdate1"
        Me.btnUpdate1.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate1.TabIndex = 30
        Me.btnUpdate1.Text = "Update"
        Me.btnUpdate1.UseVisualStyleBackColor = True
        '
        'lblWidth1
        '
        Me.lblWidth1.AutoSize = True
        Me.lblWidth1.Location = New System.Drawing.Point(9, 98)
        Me.lblWidth1.Name = "lblWidth1"
        Me.lblWidth1.Size = New System.Drawing.Size(41, 13)
        Me.lblWidth1.TabIndex = 29
        Me.lblWidth1.Text = "Width :"
        '
        'lblCaption1
        '
        Me.lblCaption1.AutoSize = True
        Me.lblCaption1.Location = New System.Drawing.Point(9, 16)
        Me.lblCaption1.Name = "lblCaption1"
        Me.lblCaption1.Size = New System.Drawing.Size(49, 13)
        Me.lblCaption1.TabIndex = 26
        Me.lblCaption1.Text = "Caption :"
        '
        'txtWidth1
        '
        Me.txtWidth1.Location = New System.Drawing.Point(53, 95)
        Me.txtWidth1.Name = "txtWidth1"
        Me.txtWidth1.Size = New System.Drawing.Size(40, 20)
        Me.txtWidth1.TabIndex = 25
        '
        'txtCaption1
        '
        Me.txtCaption1.Location = New System.Drawing.Point(8, 32)
        Me.txtCaption1.Multiline = True
        Me.txtCaption1.Name = "txtCaption1"
        Me.txtCaption1.Size = New System.Drawing.Size(175, 48)
        Me.txtCaption1.TabIndex = 19
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1043, 25)
        Me.ToolStrip.TabIndex = 46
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
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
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
        'gbBox
        '
        Me.gbBox.Controls.Add(Me.Label6)
        Me.gbBox.Controls.Add(Me.txtHeight3)
        Me.gbBox.Controls.Add(Me.btnUpdate3)
        Me.gbBox.Controls.Add(Me.Label7)
        Me.gbBox.Controls.Add(Me.Label8)
        Me.gbBox.Controls.Add(Me.Label9)
        Me.gbBox.Controls.Add(Me.txtWidth3)
        Me.gbBox.Controls.Add(Me.txtY3)
        Me.gbBox.Controls.Add(Me.txtX3)
        Me.gbBox.Location = New System.Drawing.Point(843, 262)
        Me.gbBox.Name = "gbBox"
        Me.gbBox.Size = New System.Drawing.Size(190, 179)
        Me.gbBox.TabIndex = 51
        Me.gbBox.TabStop = False
        Me.gbBox.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(97, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Height :"
        '
        'txtHeight3
        '
        Me.txtHeight3.Location = New System.Drawing.Point(98, 88)
        Me.txtHeight3.Name = "txtHeight3"
        Me.txtHeight3.Size = New System.Drawing.Size(75, 20)
        Me.txtHeight3.TabIndex = 18
        '
        'btnUpdate3
        '
        Me.btnUpdate3.Location = New System.Drawing.Point(61, 139)
        Me.btnUpdate3.Name = "btnUpdate3"
        Me.btnUpdate3.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate3.TabIndex = 17
        Me.btnUpdate3.Text = "Update"
        Me.btnUpdate3.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Width :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(99, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Y :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "X :"
        '
        'txtWidth3
        '
        Me.txtWidth3.Location = New System.Drawing.Point(17, 88)
        Me.txtWidth3.Name = "txtWidth3"
        Me.txtWidth3.Size = New System.Drawing.Size(75, 20)
        Me.txtWidth3.TabIndex = 8
        '
        'txtY3
        '
        Me.txtY3.Location = New System.Drawing.Point(98, 46)
        Me.txtY3.Name = "txtY3"
        Me.txtY3.Size = New System.Drawing.Size(40, 20)
        Me.txtY3.TabIndex = 7
        '
        'txtX3
        '
        Me.txtX3.Location = New System.Drawing.Point(18, 46)
        Me.txtX3.Name = "txtX3"
        Me.txtX3.Size = New System.Drawing.Size(40, 20)
        Me.txtX3.TabIndex = 6
        '
        'InvNoArab
        '
        Me.InvNoArab.AutoSize = True
        Me.InvNoArab.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvNoArab.Location = New System.Drawing.Point(95, 161)
        Me.InvNoArab.Name = "InvNoArab"
        Me.InvNoArab.Size = New System.Drawing.Size(66, 16)
        Me.InvNoArab.TabIndex = 0
        Me.InvNoArab.Tag = "Header"
        Me.InvNoArab.Text = "InvNoArab :"
        Me.InvNoArab.Visible = False
        '
        'InvDateArab
        '
        Me.InvDateArab.AutoSize = True
        Me.InvDateArab.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvDateArab.Location = New System.Drawing.Point(224, 136)
        Me.InvDateArab.Name = "InvDateArab"
        Me.InvDateArab.Size = New System.Drawing.Size(61, 16)
        Me.InvDateArab.TabIndex = 0
        Me.InvDateArab.Tag = "Header"
        Me.InvDateArab.Text = "DateArab :"
        Me.InvDateArab.Visible = False
        '
        'TimeArab
        '
        Me.TimeArab.AutoSize = True
        Me.TimeArab.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeArab.Location = New System.Drawing.Point(225, 160)
        Me.TimeArab.Name = "TimeArab"
        Me.TimeArab.Size = New System.Drawing.Size(60, 16)
        Me.TimeArab.TabIndex = 0
        Me.TimeArab.Tag = "Header"
        Me.TimeArab.Text = "TimeArab :"
        Me.TimeArab.Visible = False
        '
        'frmRollPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1043, 615)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.tv)
        Me.Controls.Add(Me.gbSettings)
        Me.Controls.Add(Me.plMain)
        Me.Controls.Add(Me.gbBox)
        Me.Controls.Add(Me.gbControl)
        Me.Controls.Add(Me.gbLogo)
        Me.Controls.Add(Me.gbDetail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRollPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Thermal (Windows) Print"
        Me.gbSettings.ResumeLayout(False)
        Me.gbSettings.PerformLayout()
        Me.plMain.ResumeLayout(False)
        Me.pl.ResumeLayout(False)
        Me.pl.PerformLayout()
        CType(Me.Box2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QRCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbControl.ResumeLayout(False)
        Me.gbControl.PerformLayout()
        Me.gbLogo.ResumeLayout(False)
        Me.gbLogo.PerformLayout()
        Me.gbDetail.ResumeLayout(False)
        Me.gbDetail.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.gbBox.ResumeLayout(False)
        Me.gbBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
