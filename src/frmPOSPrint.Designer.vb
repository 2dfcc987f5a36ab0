Partial Class frmPOSPrint
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyLogo")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyName")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyAddress")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxRegNo")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxDeclaration")
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvoiceNo")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvNoArab")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvoiceDate")
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvDateArab")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Time")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TimeArab")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MOP")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyName")
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyAddress")
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyMobileNo")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyTaxRegNo")
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note1")
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note2")
        Dim TreeNode49 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box1")
        Dim TreeNode50 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box2")
        Dim TreeNode51 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Header", New System.Windows.Forms.TreeNode() {TreeNode31, TreeNode32, TreeNode33, TreeNode34, TreeNode35, TreeNode36, TreeNode37, TreeNode38, TreeNode39, TreeNode40, TreeNode41, TreeNode42, TreeNode43, TreeNode44, TreeNode45, TreeNode46, TreeNode47, TreeNode48, TreeNode49, TreeNode50})
        Dim TreeNode52 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SlNo")
        Dim TreeNode53 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemCode")
        Dim TreeNode54 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemName")
        Dim TreeNode55 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Qty")
        Dim TreeNode56 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Free")
        Dim TreeNode57 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rate")
        Dim TreeNode58 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GrossAmt")
        Dim TreeNode59 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisPer")
        Dim TreeNode60 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisAmt")
        Dim TreeNode61 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode62 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode63 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NonTaxable")
        Dim TreeNode64 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxPer")
        Dim TreeNode65 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode66 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode67 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Detail", New System.Windows.Forms.TreeNode() {TreeNode52, TreeNode53, TreeNode54, TreeNode55, TreeNode56, TreeNode57, TreeNode58, TreeNode59, TreeNode60, TreeNode61, TreeNode62, TreeNode63, TreeNode64, TreeNode65, TreeNode66})
        Dim TreeNode68 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Qty")
        Dim TreeNode69 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Free")
        Dim TreeNode70 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GrossAmt")
        Dim TreeNode71 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisAmt")
        Dim TreeNode72 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode73 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode74 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NonTaxable")
        Dim TreeNode75 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode76 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode77 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summation", New System.Windows.Forms.TreeNode() {TreeNode68, TreeNode69, TreeNode70, TreeNode71, TreeNode72, TreeNode73, TreeNode74, TreeNode75, TreeNode76})
        Dim TreeNode78 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmount")
        Dim TreeNode79 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmountInWords")
        Dim TreeNode80 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmtInArabic")
        Dim TreeNode81 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Declaration")
        Dim TreeNode82 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan")
        Dim TreeNode83 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("User")
        Dim TreeNode84 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("AuthorisedSignatory")
        Dim TreeNode85 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cash PAID")
        Dim TreeNode86 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Card PAID")
        Dim TreeNode87 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("UPI PAID")
        Dim TreeNode88 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Balance")
        Dim TreeNode89 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Savings")
        Dim TreeNode90 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("OtherExpense")
        Dim TreeNode91 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Discount")
        Dim TreeNode92 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Roundoff")
        Dim TreeNode93 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Outstanding")
        Dim TreeNode94 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Gross Amt")
        Dim TreeNode95 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemDiscount")
        Dim TreeNode96 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode97 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode98 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode99 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode100 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note3")
        Dim TreeNode101 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Note4")
        Dim TreeNode102 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box3")
        Dim TreeNode103 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box4")
        Dim TreeNode104 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("QRCode")
        Dim TreeNode105 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Footer", New System.Windows.Forms.TreeNode() {TreeNode78, TreeNode79, TreeNode80, TreeNode81, TreeNode82, TreeNode83, TreeNode84, TreeNode85, TreeNode86, TreeNode87, TreeNode88, TreeNode89, TreeNode90, TreeNode91, TreeNode92, TreeNode93, TreeNode94, TreeNode95, TreeNode96, TreeNode97, TreeNode98, TreeNode99, TreeNode100, TreeNode101, TreeNode102, TreeNode103, TreeNode104})
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOSPrint))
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
        Me.lblHeaderHeight = New System.Windows.Forms.Label()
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
        Me.TimeArab = New System.Windows.Forms.Label()
        Me.InvDateArab = New System.Windows.Forms.Label()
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
        TreeNode31.Name = "CompanyLogo"
        TreeNode31.Text = "CompanyLogo"
        TreeNode32.Checked = True
        TreeNode32.Name = "CompanyName"
        TreeNode32.Text = "CompanyName"
        TreeNode33.Checked = True
        TreeNode33.Name = "CompanyAddress"
        TreeNode33.Text = "CompanyAddress"
        TreeNode34.Name = "TaxRegNo"
        TreeNode34.Text = "TaxRegNo"
        TreeNode35.Name = "TaxDeclaration"
        TreeNode35.Text = "TaxDeclaration"
        TreeNode36.Checked = True
        TreeNode36.Name = "InvoiceNo"
        TreeNode36.Text = "InvoiceNo"
        TreeNode37.Name = "InvNoArab"
        TreeNode37.Text = "InvNoArab"
        TreeNode38.Checked = True
        TreeNode38.Name = "InvoiceDate"
        TreeNode38.Text = "InvoiceDate"
        TreeNode39.Name = "InvDateArab"
        TreeNode39.Text = "InvDateArab"
        TreeNode40.Name = "Time"
        TreeNode40.Text = "Time"
        TreeNode41.Name = "TimeArab"
        TreeNode41.Text = "TimeArab"
        TreeNode42.Checked = True
        TreeNode42.Name = "MOP"
        TreeNode42.Text = "MOP"
        TreeNode43.Name = "PartyName"
        TreeNode43.Text = "PartyName"
        TreeNode44.Name = "PartyAddress"
        TreeNode44.Text = "PartyAddress"
        TreeNode45.Name = "PartyMobileNo"
        TreeNode45.Text = "PartyMobileNo"
        TreeNode46.Name = "PartyTaxRegNo"
        TreeNode46.Text = "PartyTaxRegNo"
        TreeNode47.Name = "Note1"
        TreeNode47.Text = "Note1"
        TreeNode48.Name = "Note2"
        TreeNode48.Text = "Note2"
        TreeNode49.Name = "Box1"
        TreeNode49.Text = "Box1"
        TreeNode50.Name = "Box2"
        TreeNode50.Text = "Box2"
        TreeNode51.Name = "Header"
        TreeNode51.Text = "Header"
        TreeNode52.Name = "SlNo"
        TreeNode52.Text = "SlNo"
        TreeNode53.Name = "ItemCode"
        TreeNode53.Text = "ItemCode"
        TreeNode54.Checked = True
        TreeNode54.Name = "ItemName"
        TreeNode54.Text = "ItemName"
        TreeNode55.Checked = True
        TreeNode55.Name = "Qty"
        TreeNode55.Text = "Qty"
        TreeNode56.Name = "Free"
        TreeNode56.Text = "Free"
        TreeNode57.Checked = True
        TreeNode57.Name = "Rate"
        TreeNode57.Text = "Rate"
        TreeNode58.Name = "GrossAmt"
        TreeNode58.Text = "GrossAmt"
        TreeNode59.Name = "DisPer"
        TreeNode59.Text = "DisPer"
        TreeNode60.Name = "DisAmt"
        TreeNode60.Text = "DisAmt"
        TreeNode61.Checked = True
        TreeNode61.Name = "Amount"
        TreeNode61.Text = "Amount"
        TreeNode62.Name = "TaxableAmt"
        TreeNode62.Text = "Taxable"
        TreeNode63.Name = "NonTaxable"
        TreeNode63.Text = "NonTaxable"
        TreeNode64.Name = "TaxPer"
        TreeNode64.Text = "TaxPer"
        TreeNode65.Name = "TaxAmt"
        TreeNode65.Text = "TaxAmt"
        TreeNode66.Name = "NetAmt"
        TreeNode66.Text = "NetAmt"
        TreeNode67.Name = "Detail"
        TreeNode67.Text = "Detail"
        TreeNode68.Checked = True
        TreeNode68.Name = "TotalQty"
        TreeNode68.Text = "Qty"
        TreeNode69.Name = "TotalFree"
        TreeNode69.Text = "Free"
        TreeNode70.Name = "TotalGrossAmt"
        TreeNode70.Text = "GrossAmt"
        TreeNode71.Name = "TotalDisAmt"
        TreeNode71.Text = "DisAmt"
        TreeNode72.Checked = True
        TreeNode72.Name = "TotalAmount"
        TreeNode72.Text = "Amount"
        TreeNode73.Name = "TotalTaxableAmt"
        TreeNode73.Text = "Taxable"
        TreeNode74.Name = "TotalNonTaxableAmt"
        TreeNode74.Text = "NonTaxable"
        TreeNode75.Name = "TotalTaxAmt"
        TreeNode75.Text = "TaxAmt"
        TreeNode76.Name = "TotalNetAmt"
        TreeNode76.Text = "NetAmt"
        TreeNode77.Name = "Summation"
        TreeNode77.Text = "Summation"
        TreeNode78.Checked = True
        TreeNode78.Name = "BillAmount"
        TreeNode78.Text = "BillAmount"
        TreeNode79.Checked = True
        TreeNode79.Name = "BillAmountInWords"
        TreeNode79.Text = "BillAmountInWords"
        TreeNode80.Name = "BillAmtInArabic"
        TreeNode80.Text = "BillAmtInArabic"
        TreeNode81.Checked = True
        TreeNode81.Name = "Declaration"
        TreeNode81.Text = "Declaration"
        TreeNode82.Name = "SalesMan"
        TreeNode82.Text = "SalesMan"
        TreeNode83.Name = "User"
        TreeNode83.Text = "User"
        TreeNode84.Name = "AuthorisedSignatory"
        TreeNode84.Text = "AuthorisedSignatory"
        TreeNode85.Name = "Cash"
        TreeNode85.Text = "Cash PAID"
        TreeNode86.Name = "CardAmt"
        TreeNode86.Text = "Card PAID"
        TreeNode87.Name = "UPIAmt"
        TreeNode87.Text = "UPI PAID"
        TreeNode88.Name = "Balance"
        TreeNode88.Text = "Balance"
        TreeNode89.Name = "Savings"
        TreeNode89.Text = "Savings"
        TreeNode90.Name = "OtherExpense"
        TreeNode90.Text = "OtherExpense"
        TreeNode91.Name = "Discount"
        TreeNode91.Text = "Discount"
        TreeNode92.Name = "Roundoff"
        TreeNode92.Text = "Roundoff"
        TreeNode93.Name = "Outstanding"
        TreeNode93.Text = "Outstanding"
        TreeNode94.Name = "FGrossAmt"
        TreeNode94.Text = "Gross Amt"
        TreeNode95.Checked = True
        TreeNode95.Name = "ItemDiscount"
        TreeNode95.Text = "ItemDiscount"
        TreeNode96.Name = "FAmount"
        TreeNode96.Text = "Amount"
        TreeNode97.Name = "FTaxable"
        TreeNode97.Text = "Taxable"
        TreeNode98.Name = "FTaxAmt"
        TreeNode98.Text = "TaxAmt"
        TreeNode99.Name = "FNetAmt"
        TreeNode99.Text = "NetAmt"
        TreeNode100.Name = "Note3"
        TreeNode100.Text = "Note3"
        TreeNode101.Name = "Note4"
        TreeNode101.Text = "Note4"
        TreeNode102.Name = "Box3"
        TreeNode102.Text = "Box3"
        TreeNode103.Name = "Box4"
        TreeNode103.Text = "Box4"
        TreeNode104.Name = "QRCode"
        TreeNode104.Text = "QRCode"
        TreeNode105.Name = "Footer"
        TreeNode105.Text = "Footer"
        Me.tv.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode51, TreeNode67, TreeNode77, TreeNode105})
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
        Me.gbSettings.Controls.Add(Me.lblHeaderHeight)
        Me.gbSettings.Controls.Add(Me.txtHeaderHeight)
        Me.gbSettings.Location = New System.Drawing.Point(843, 19)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(190, 252)
        Me.gbSettings.TabIndex = 41
        Me.gbSettings.TabStop = False
        '
        'chkDoubleHeaderHeight
        '
        Me.chkDoubleHeaderHeight.AutoSize = True
        Me.chkDoubleHeaderHeight.Location = New System.Drawing.Point(11, 188)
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
        Me.chkDescriptionASLine2.Location = New System.Drawing.Point(11, 142)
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
        Me.txtItemWidth.Location = New System.Drawing.Point(111, 75)
        Me.txtItemWidth.Name = "txtItemWidth"
        Me.txtItemWidth.Size = New System.Drawing.Size(70, 20)
        Me.txtItemWidth.TabIndex = 55
        Me.txtItemWidth.Text = "30"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Item Font :"
        '
        'chkItemLine2
        '
        Me.chkItemLine2.AutoSize = True
        Me.chkItemLine2.Location = New System.Drawing.Point(105, 166)
        Me.chkItemLine2.Name = "chkItemLine2"
        Me.chkItemLine2.Size = New System.Drawing.Size(78, 17)
        Me.chkItemLine2.TabIndex = 51
        Me.chkItemLine2.Text = "Item Line 2"
        Me.chkItemLine2.UseVisualStyleBackColor = True
        '
        'txtItemSize
        '
        Me.txtItemSize.Location = New System.Drawing.Point(141, 115)
        Me.txtItemSize.Name = "txtItemSize"
        Me.txtItemSize.Size = New System.Drawing.Size(40, 20)
        Me.txtItemSize.TabIndex = 53
        Me.txtItemSize.Text = "9"
        '
        'cboItemFont
        '
        Me.cboItemFont.FormattingEnabled = True
        Me.cboItemFont.Location = New System.Drawing.Point(11, 115)
        Me.cboItemFont.Name = "cboItemFont"
        Me.cboItemFont.Size = New System.Drawing.Size(127, 21)
        Me.cboItemFont.TabIndex = 52
        Me.cboItemFont.Text = "Tahoma"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 116)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox1.TabIndex = 50
        Me.CheckBox1.Text = "Vertical Line"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btnPageUpdate
        '
        Me.btnPageUpdate.Location = New System.Drawing.Point(58, 213)
        Me.btnPageUpdate.Name = "btnPageUpdate"
        Me.btnPageUpdate.Size = New System.Drawing.Size(75, 24)
        Me.btnPageUpdate.TabIndex = 34
        Me.btnPageUpdate.Text = "Update"
        Me.btnPageUpdate.UseVisualStyleBackColor = True
        '
        'chkVerticalLine
        '
        Me.chkVerticalLine.AutoSize = True
        Me.chkVerticalLine.Location = New System.Drawing.Point(11, 116)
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
        Me.txtPaperWidth.Location = New System.Drawing.Point(11, 75)
        Me.txtPaperWidth.Name = "txtPaperWidth"
        Me.txtPaperWidth.Size = New System.Drawing.Size(70, 20)
        Me.txtPaperWidth.TabIndex = 31
        Me.txtPaperWidth.Text = "300"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(110, 17)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(43, 13)
        Me.label1.TabIndex = 30
        Me.label1.Text = "Footer :"
        '
        'txtFooterHeight
        '
        Me.txtFooterHeight.Location = New System.Drawing.Point(111, 32)
        Me.txtFooterHeight.Name = "txtFooterHeight"
        Me.txtFooterHeight.Size = New System.Drawing.Size(70, 20)
        Me.txtFooterHeight.TabIndex = 29
        Me.txtFooterHeight.Text = "250"
        '
        'lblHeaderHeight
        '
        Me.lblHeaderHeight.AutoSize = True
        Me.lblHeaderHeight.Location = New System.Drawing.Point(11, 18)
        Me.lblHeaderHeight.Name = "lblHeaderHeight"
        Me.lblHeaderHeight.Size = New System.Drawing.Size(48, 13)
        Me.lblHeaderHeight.TabIndex = 16
        Me.lblHeaderHeight.Text = "Header :"
        '
        'txtHeaderHeight
        '
        Me.txtHeaderHeight.Location = New System.Drawing.Point(11, 34)
        Me.txtHeaderHeight.Name = "txtHeaderHeight"
        Me.txtHeaderHeight.Size = New System.Drawing.Size(70, 20)
        Me.txtHeaderHeight.TabIndex = 14
        Me.txtHeaderHeight.Text = "200"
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
        Me.pl.Controls.Add(Me.InvDateArab)
        Me.pl.Controls.Add(Me.TimeArab)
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
        Me.pl.Size = New System.Drawing.Size(300, 550)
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
        Me.Box3.Location = New System.Drawing.Point(102, 446)
        Me.Box3.Name = "Box3"
        Me.Box3.Size = New System.Drawing.Size(30, 30)
        Me.Box3.TabIndex = 49
        Me.Box3.TabStop = False
        Me.Box3.Visible = False
        '
        'Box4
        '
        Me.Box4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box4.Location = New System.Drawing.Point(242, 407)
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
        Me.QRCode.Location = New System.Drawing.Point(151, 443)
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
        Me.ItemDiscount.Location = New System.Drawing.Point(206, 479)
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
        Me.BillAmtInArabic.Location = New System.Drawing.Point(6, 440)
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
        Me.Outstanding.Location = New System.Drawing.Point(7, 479)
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
        Me.PartyTaxRegNo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyTaxRegNo.Location = New System.Drawing.Point(198, 117)
        Me.PartyTaxRegNo.Name = "PartyTaxRegNo"
        Me.PartyTaxRegNo.Size = New System.Drawing.Size(70, 14)
        Me.PartyTaxRegNo.TabIndex = 0
        Me.PartyTaxRegNo.Tag = "Header"
        Me.PartyTaxRegNo.Text = "Party TRN :"
        Me.PartyTaxRegNo.Visible = False
        '
        'PartyAddress
        '
        Me.PartyAddress.AutoSize = True
        Me.PartyAddress.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyAddress.Location = New System.Drawing.Point(101, 117)
        Me.PartyAddress.Name = "PartyAddress"
        Me.PartyAddress.Size = New System.Drawing.Size(90, 14)
        Me.PartyAddress.TabIndex = 0
        Me.PartyAddress.Tag = "Header"
        Me.PartyAddress.Text = "Party Address :"
        Me.PartyAddress.Visible = False
        '
        'PartyMobileNo
        '
        Me.PartyMobileNo.AutoSize = True
        Me.PartyMobileNo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyMobileNo.Location = New System.Drawing.Point(2, 117)
        Me.PartyMobileNo.Name = "PartyMobileNo"
        Me.PartyMobileNo.Size = New System.Drawing.Size(96, 14)
        Me.PartyMobileNo.TabIndex = 0
        Me.PartyMobileNo.Tag = "Header"
        Me.PartyMobileNo.Text = "Party MobileNo :"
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
        Me.Note4.Location = New System.Drawing.Point(50, 333)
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
        Me.Note3.Location = New System.Drawing.Point(8, 333)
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
        Me.FTaxAmt.Location = New System.Drawing.Point(180, 312)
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
        Me.FAmount.Location = New System.Drawing.Point(70, 312)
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
        Me.FNetAmt.Location = New System.Drawing.Point(239, 312)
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
        Me.FGrossAmt.Location = New System.Drawing.Point(3, 312)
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
        Me.FTaxable.Location = New System.Drawing.Point(125, 312)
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
        Me.UPIAmt.Location = New System.Drawing.Point(85, 400)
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
        Me.User.Location = New System.Drawing.Point(171, 360)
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
        Me.Time.Location = New System.Drawing.Point(176, 170)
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
        Me.CardAmt.Location = New System.Drawing.Point(226, 363)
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
        Me.Savings.Location = New System.Drawing.Point(4, 398)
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
        Me.Roundoff.Location = New System.Drawing.Point(227, 460)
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
        Me.Discount.Location = New System.Drawing.Point(99, 360)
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
        Me.OtherExpense.Location = New System.Drawing.Point(6, 460)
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
        Me.Balance.Location = New System.Drawing.Point(236, 440)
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
        Me.Cash.Location = New System.Drawing.Point(87, 379)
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
        Me.BillAmountInWords.Location = New System.Drawing.Point(4, 355)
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
        Me.SalesMan.Location = New System.Drawing.Point(4, 378)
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
        Me.PartyName.Location = New System.Drawing.Point(3, 172)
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
        Me.AuthorisedSignatory.Location = New System.Drawing.Point(158, 381)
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
        Me.TaxRegNo.Size = New System.Drawing.Size(36, 13)
        Me.TaxRegNo.TabIndex = 0
        Me.TaxRegNo.Tag = "Header"
        Me.TaxRegNo.Text = "TRN :"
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.ColumnHeadersHeight = 25
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SlNo, Me.ItemCode, Me.ItemName, Me.HSNCode, Me.Qty, Me.Free, Me.Rate, Me.MRP, Me.GrossAmt, Me.DisPer, Me.DisAmt, Me.Amount, Me.TaxableAmt, Me.NonTaxable, Me.TaxPer, Me.TaxAmt, Me.NetAmt})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.Black
        Me.dgv.Location = New System.Drawing.Point(3, 200)
        Me.dgv.Name = "dgv"
        Me.dgv.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv.RowHeadersVisible = False
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.dgv.RowTemplate.Height = 40
        Me.dgv.Size = New System.Drawing.Size(292, 100)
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
        Me.ItemName.HeaderText = "Item Name"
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GrossAmt.DefaultCellStyle = DataGridViewCellStyle4
        Me.GrossAmt.HeaderText = "GrossAmt"
        Me.GrossAmt.Name = "GrossAmt"
        Me.GrossAmt.Visible = False
        Me.GrossAmt.Width = 70
        '
        'DisPer
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DisPer.DefaultCellStyle = DataGridViewCellStyle5
        Me.DisPer.HeaderText = "DistPer"
        Me.DisPer.Name = "DisPer"
        Me.DisPer.Visible = False
        Me.DisPer.Width = 50
        '
        'DisAmt
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DisAmt.DefaultCellStyle = DataGridViewCellStyle6
        Me.DisAmt.HeaderText = "DisAmt"
        Me.DisAmt.Name = "DisAmt"
        Me.DisAmt.Visible = False
        Me.DisAmt.Width = 60
        '
        'Amount
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Amount.DefaultCellStyle = DataGridViewCellStyle7
        Me.Amount.HeaderText = "Amount"
        Me.Amount.Name = "Amount"
        Me.Amount.Width = 60
        '
        'TaxableAmt
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.TaxableAmt.DefaultCellStyle = DataGridViewCellStyle8
        Me.TaxableAmt.HeaderText = "Taxable"
        Me.TaxableAmt.Name = "TaxableAmt"
        Me.TaxableAmt.ReadOnly = True
        Me.TaxableAmt.Visible = False
        Me.TaxableAmt.Width = 70
        '
        'NonTaxable
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NonTaxable.DefaultCellStyle = DataGridViewCellStyle9
        Me.NonTaxable.HeaderText = "NonTaxable"
        Me.NonTaxable.Name = "NonTaxable"
        Me.NonTaxable.ReadOnly = True
        Me.NonTaxable.Visible = False
        Me.NonTaxable.Width = 70
        '
        'TaxPer
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TaxPer.DefaultCellStyle = DataGridViewCellStyle10
        Me.TaxPer.HeaderText = "TaxPer"
        Me.TaxPer.Name = "TaxPer"
        Me.TaxPer.Visible = False
        Me.TaxPer.Width = 50
        '
        'TaxAmt
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TaxAmt.DefaultCellStyle = DataGridViewCellStyle11
        Me.TaxAmt.HeaderText = "TaxAmt"
        Me.TaxAmt.Name = "TaxAmt"
        Me.TaxAmt.Visible = False
        Me.TaxAmt.Width = 60
        '
        'NetAmt
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NetAmt.DefaultCellStyle = DataGridViewCellStyle12
        Me.NetAmt.HeaderText = "NetAmt"
        Me.NetAmt.Name = "NetAmt"
        Me.NetAmt.Visible = False
        Me.NetAmt.Width = 80
        '
        'BillAmount
        '
        Me.BillAmount.AutoSize = True
        Me.BillAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BillAmount.Location = New System.Drawing.Point(118, 337)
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
        Me.Declaration.Location = New System.Drawing.Point(12, 420)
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
        Me.MOP.Location = New System.Drawing.Point(118, 146)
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
        Me.InvoiceDate.Location = New System.Drawing.Point(178, 146)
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
        Me.InvoiceNo.Location = New System.Drawing.Point(3, 146)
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
        Me.CompanyAddress.Location = New System.Drawing.Point(112, 67)
        Me.CompanyAddress.Name = "CompanyAddress"
        Me.CompanyAddress.Size = New System.Drawing.Size(69, 18)
        Me.CompanyAddress.TabIndex = 0
        Me.CompanyAddress.Tag = "Header"
        Me.CompanyAddress.Text = "Dubai,UAE"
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
        Me.gbControl.Location = New System.Drawing.Point(843, 275)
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
        Me.gbLogo.Location = New System.Drawing.Point(843, 273)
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
        Me.gbDetail.Location = New System.Drawing.Point(843, 270)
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
        Me.gbBox.Location = New System.Drawing.Point(843, 278)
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
        Me.btnUpdate3.Location = New System.Drawing.Point(58, 139)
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
        Me.InvNoArab.Location = New System.Drawing.Point(91, 173)
        Me.InvNoArab.Name = "InvNoArab"
        Me.InvNoArab.Size = New System.Drawing.Size(66, 16)
        Me.InvNoArab.TabIndex = 0
        Me.InvNoArab.Tag = "Header"
        Me.InvNoArab.Text = "InvNoArab :"
        Me.InvNoArab.Visible = False
        '
        'TimeArab
        '
        Me.TimeArab.AutoSize = True
        Me.TimeArab.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeArab.Location = New System.Drawing.Point(226, 173)
        Me.TimeArab.Name = "TimeArab"
        Me.TimeArab.Size = New System.Drawing.Size(60, 16)
        Me.TimeArab.TabIndex = 0
        Me.TimeArab.Tag = "Header"
        Me.TimeArab.Text = "TimeArab :"
        Me.TimeArab.Visible = False
        '
        'InvDateArab
        '
        Me.InvDateArab.AutoSize = True
        Me.InvDateArab.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvDateArab.Location = New System.Drawing.Point(225, 148)
        Me.InvDateArab.Name = "InvDateArab"
        Me.InvDateArab.Size = New System.Drawing.Size(61, 16)
        Me.InvDateArab.TabIndex = 0
        Me.InvDateArab.Tag = "Header"
        Me.InvDateArab.Text = "DateArab :"
        Me.InvDateArab.Visible = False
        '
        'frmPOSPrint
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
        Me.Name = "frmPOSPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "POS Print"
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
