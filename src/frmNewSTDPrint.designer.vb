Partial Class frmNewSTDPrint
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode121 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyLogo")
        Dim TreeNode122 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyName")
        Dim TreeNode123 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyAddress")
        Dim TreeNode124 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxRegNo")
        Dim TreeNode125 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxDeclaration")
        Dim TreeNode126 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvoiceNo")
        Dim TreeNode127 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvoiceDate")
        Dim TreeNode128 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Time")
        Dim TreeNode129 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MOP")
        Dim TreeNode130 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyHead")
        Dim TreeNode131 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyDetails")
        Dim TreeNode132 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyTaxRegNo")
        Dim TreeNode133 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delivery Address")
        Dim TreeNode134 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Place Of Supply")
        Dim TreeNode135 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Vehicle No")
        Dim TreeNode136 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delivery DateTime")
        Dim TreeNode137 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Transportation Mode")
        Dim TreeNode138 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LPONo")
        Dim TreeNode139 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DONo")
        Dim TreeNode140 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box1")
        Dim TreeNode141 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box2")
        Dim TreeNode142 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box3")
        Dim TreeNode143 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box4")
        Dim TreeNode144 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box8")
        Dim TreeNode145 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box9")
        Dim TreeNode146 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box10")
        Dim TreeNode147 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box11")
        Dim TreeNode148 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box12")
        Dim TreeNode149 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box13")
        Dim TreeNode150 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration5")
        Dim TreeNode151 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration6")
        Dim TreeNode152 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration7")
        Dim TreeNode153 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration8")
        Dim TreeNode154 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration9")
        Dim TreeNode155 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesOrderNo")
        Dim TreeNode156 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DeliveryNoteNo")
        Dim TreeNode157 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Header", New System.Windows.Forms.TreeNode() {TreeNode121, TreeNode122, TreeNode123, TreeNode124, TreeNode125, TreeNode126, TreeNode127, TreeNode128, TreeNode129, TreeNode130, TreeNode131, TreeNode132, TreeNode133, TreeNode134, TreeNode135, TreeNode136, TreeNode137, TreeNode138, TreeNode139, TreeNode140, TreeNode141, TreeNode142, TreeNode143, TreeNode144, TreeNode145, TreeNode146, TreeNode147, TreeNode148, TreeNode149, TreeNode150, TreeNode151, TreeNode152, TreeNode153, TreeNode154, TreeNode155, TreeNode156})
        Dim TreeNode158 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SlNo")
        Dim TreeNode159 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemCode")
        Dim TreeNode160 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemName")
        Dim TreeNode161 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Batch")
        Dim TreeNode162 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SerialNo")
        Dim TreeNode163 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Qty")
        Dim TreeNode164 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Free")
        Dim TreeNode165 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unit")
        Dim TreeNode166 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("P.Rate")
        Dim TreeNode167 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rate")
        Dim TreeNode168 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("A.Rate")
        Dim TreeNode169 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GrossAmt")
        Dim TreeNode170 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisPer")
        Dim TreeNode171 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisAmt")
        Dim TreeNode172 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Description")
        Dim TreeNode173 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode174 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NonTaxable")
        Dim TreeNode175 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode176 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxPer")
        Dim TreeNode177 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode178 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode179 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Mnf")
        Dim TreeNode180 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ExpDate")
        Dim TreeNode181 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Detail", New System.Windows.Forms.TreeNode() {TreeNode158, TreeNode159, TreeNode160, TreeNode161, TreeNode162, TreeNode163, TreeNode164, TreeNode165, TreeNode166, TreeNode167, TreeNode168, TreeNode169, TreeNode170, TreeNode171, TreeNode172, TreeNode173, TreeNode174, TreeNode175, TreeNode176, TreeNode177, TreeNode178, TreeNode179, TreeNode180})
        Dim TreeNode182 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmount")
        Dim TreeNode183 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmountInWords")
        Dim TreeNode184 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmtInArabic")
        Dim TreeNode185 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Declaration")
        Dim TreeNode186 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SalesMan")
        Dim TreeNode187 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("AuthorisedSignatory")
        Dim TreeNode188 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("OtherExpense")
        Dim TreeNode189 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Discount")
        Dim TreeNode190 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("RoundOff")
        Dim TreeNode191 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Gross Amt")
        Dim TreeNode192 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemDiscount")
        Dim TreeNode193 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode194 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode195 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NonTaxable")
        Dim TreeNode196 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode197 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode198 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Outstanding")
        Dim TreeNode199 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration")
        Dim TreeNode200 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration1")
        Dim TreeNode201 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration2")
        Dim TreeNode202 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration3")
        Dim TreeNode203 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Narration4")
        Dim TreeNode204 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("QRCode")
        Dim TreeNode205 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("QRPay")
        Dim TreeNode206 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("FooterLogo")
        Dim TreeNode207 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box5")
        Dim TreeNode208 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box6")
        Dim TreeNode209 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box7")
        Dim TreeNode210 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box14")
        Dim TreeNode211 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Box15")
        Dim TreeNode212 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Footer", New System.Windows.Forms.TreeNode() {TreeNode182, TreeNode183, TreeNode184, TreeNode185, TreeNode186, TreeNode187, TreeNode188, TreeNode189, TreeNode190, TreeNode191, TreeNode192, TreeNode193, TreeNode194, TreeNode195, TreeNode196, TreeNode197, TreeNode198, TreeNode199, TreeNode200, TreeNode201, TreeNode202, TreeNode203, TreeNode204, TreeNode205, TreeNode206, TreeNode207, TreeNode208, TreeNode209, TreeNode210, TreeNode211})
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSTDPrint))
        Me.tv = New System.Windows.Forms.TreeView()
        Me.gbSettings = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtItemSize = New System.Windows.Forms.TextBox()
        Me.cboItemFont = New System.Windows.Forms.ComboBox()
        Me.chkPreprint = New System.Windows.Forms.CheckBox()
        Me.chkHeaderDoubleHeight = New System.Windows.Forms.CheckBox()
        Me.chkBorder = New System.Windows.Forms.CheckBox()
        Me.chkWrap = New System.Windows.Forms.CheckBox()
        Me.chkShowGridLine = New System.Windows.Forms.CheckBox()
        Me.chkDescriptionAsLine2 = New System.Windows.Forms.CheckBox()
        Me.chkSerialNoASLine2 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMarginL = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMarginHeight = New System.Windows.Forms.TextBox()
        Me.txtMarginWidth = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtItemChar = New System.Windows.Forms.TextBox()
        Me.btnPageHeight = New System.Windows.Forms.Button()
        Me.label1 = New System.Windows.Forms.Label()
        Me.txtFooterHeight = New System.Windows.Forms.TextBox()
        Me.rdoVar = New System.Windows.Forms.RadioButton()
        Me.rdoFix = New System.Windows.Forms.RadioButton()
        Me.lblMargin = New System.Windows.Forms.Label()
        Me.lblHeaderHeight = New System.Windows.Forms.Label()
        Me.txtMarginT = New System.Windows.Forms.TextBox()
        Me.txtHeaderHeight = New System.Windows.Forms.TextBox()
        Me.lblNOI = New System.Windows.Forms.Label()
        Me.UD = New System.Windows.Forms.NumericUpDown()
        Me.plMain = New System.Windows.Forms.Panel()
        Me.pl = New System.Windows.Forms.Panel()
        Me.FNonTaxable = New System.Windows.Forms.Label()
        Me.DONo = New System.Windows.Forms.Label()
        Me.LPONo = New System.Windows.Forms.Label()
        Me.QRPay = New System.Windows.Forms.PictureBox()
        Me.FooterLogo = New System.Windows.Forms.PictureBox()
        Me.DeliveryNoteNo = New System.Windows.Forms.Label()
        Me.SalesOrderNo = New System.Windows.Forms.Label()
        Me.Time = New System.Windows.Forms.Label()
        Me.QRCode = New System.Windows.Forms.PictureBox()
        Me.BillAmtInArabic = New System.Windows.Forms.Label()
        Me.Outstanding = New System.Windows.Forms.Label()
        Me.TransportationMode = New System.Windows.Forms.Label()
        Me.DeliveryDateTime = New System.Windows.Forms.Label()
        Me.DeliveryAddress = New System.Windows.Forms.Label()
        Me.VehicleNo = New System.Windows.Forms.Label()
        Me.PlaceOfSupply = New System.Windows.Forms.Label()
        Me.FItemDiscount = New System.Windows.Forms.Label()
        Me.FTaxAmt = New System.Windows.Forms.Label()
        Me.FAmount = New System.Windows.Forms.Label()
        Me.FNetAmt = New System.Windows.Forms.Label()
        Me.FGrossAmt = New System.Windows.Forms.Label()
        Me.FTaxable = New System.Windows.Forms.Label()
        Me.Box15 = New System.Windows.Forms.PictureBox()
        Me.Box9 = New System.Windows.Forms.PictureBox()
        Me.Box10 = New System.Windows.Forms.PictureBox()
        Me.Box11 = New System.Windows.Forms.PictureBox()
        Me.Box13 = New System.Windows.Forms.PictureBox()
        Me.Box12 = New System.Windows.Forms.PictureBox()
        Me.Box8 = New System.Windows.Forms.PictureBox()
        Me.PartyDetails = New System.Windows.Forms.Label()
        Me.Narration = New System.Windows.Forms.Label()
        Me.Discount = New System.Windows.Forms.Label()
        Me.RoundOff = New System.Windows.Forms.Label()
        Me.OtherExpense = New System.Windows.Forms.Label()
        Me.Narration9 = New System.Windows.Forms.Label()
        Me.Narration8 = New System.Windows.Forms.Label()
        Me.Narration7 = New System.Windows.Forms.Label()
        Me.Narration6 = New System.Windows.Forms.Label()
        Me.Narration5 = New System.Windows.Forms.Label()
        Me.PartyHead = New System.Windows.Forms.Label()
        Me.Narration4 = New System.Windows.Forms.Label()
        Me.Narration3 = New System.Windows.Forms.Label()
        Me.Narration2 = New System.Windows.Forms.Label()
        Me.Narration1 = New System.Windows.Forms.Label()
        Me.CompanyLogo = New System.Windows.Forms.PictureBox()
        Me.BillAmountInWords = New System.Windows.Forms.Label()
        Me.SalesMan = New System.Windows.Forms.Label()
        Me.TaxDeclaration = New System.Windows.Forms.Label()
        Me.PartyTaxRegNo = New System.Windows.Forms.Label()
        Me.AuthorisedSignatory = New System.Windows.Forms.Label()
        Me.TaxRegNo = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.SlNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Batch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Free = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Unit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MRP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ARate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrossAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisPer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxableAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NonTaxable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxPer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NetAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mnf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BillAmount = New System.Windows.Forms.Label()
        Me.Declaration = New System.Windows.Forms.Label()
        Me.MOP = New System.Windows.Forms.Label()
        Me.InvoiceDate = New System.Windows.Forms.Label()
        Me.InvoiceNo = New System.Windows.Forms.Label()
        Me.CompanyAddress = New System.Windows.Forms.Label()
        Me.CompanyName = New System.Windows.Forms.Label()
        Me.Box1 = New System.Windows.Forms.PictureBox()
        Me.Box2 = New System.Windows.Forms.PictureBox()
        Me.Box4 = New System.Windows.Forms.PictureBox()
        Me.Box3 = New System.Windows.Forms.PictureBox()
        Me.Box5 = New System.Windows.Forms.PictureBox()
        Me.Box6 = New System.Windows.Forms.PictureBox()
        Me.Box7 = New System.Windows.Forms.PictureBox()
        Me.Box14 = New System.Windows.Forms.PictureBox()
        Me.gbControl = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblBold = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHeight3 = New System.Windows.Forms.TextBox()
        Me.btnUpdate3 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtWidth3 = New System.Windows.Forms.TextBox()
        Me.txtY3 = New System.Windows.Forms.TextBox()
        Me.txtX3 = New System.Windows.Forms.TextBox()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.gbQRCode = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtLink = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtQRHeight = New System.Windows.Forms.TextBox()
        Me.btnUpdateQR = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtQRWidth = New System.Windows.Forms.TextBox()
        Me.txtQRY = New System.Windows.Forms.TextBox()
        Me.txtQRX = New System.Windows.Forms.TextBox()
        Me.gbSettings.SuspendLayout()
        CType(Me.UD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.plMain.SuspendLayout()
        Me.pl.SuspendLayout()
        CType(Me.QRPay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FooterLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Box14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbControl.SuspendLayout()
        Me.gbLogo.SuspendLayout()
        Me.gbDetail.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.gbBox.SuspendLayout()
        Me.gbQRCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'tv
        '
        Me.tv.CheckBoxes = True
        Me.tv.Location = New System.Drawing.Point(5, 29)
        Me.tv.Name = "tv"
        TreeNode121.Name = "CompanyLogo"
        TreeNode121.Text = "CompanyLogo"
        TreeNode122.Checked = True
        TreeNode122.Name = "CompanyName"
        TreeNode122.Text = "CompanyName"
        TreeNode123.Checked = True
        TreeNode123.Name = "CompanyAddress"
        TreeNode123.Text = "CompanyAddress"
        TreeNode124.Name = "TaxRegNo"
        TreeNode124.Text = "TaxRegNo"
        TreeNode125.Name = "TaxDeclaration"
        TreeNode125.Text = "TaxDeclaration"
        TreeNode126.Checked = True
        TreeNode126.Name = "InvoiceNo"
        TreeNode126.Text = "InvoiceNo"
        TreeNode127.Checked = True
        TreeNode127.Name = "InvoiceDate"
        TreeNode127.Text = "InvoiceDate"
        TreeNode128.Name = "Time"
        TreeNode128.Text = "Time"
        TreeNode129.Checked = True
        TreeNode129.Name = "MOP"
        TreeNode129.Text = "MOP"
        TreeNode130.Checked = True
        TreeNode130.Name = "PartyHead"
        TreeNode130.Text = "PartyHead"
        TreeNode131.Checked = True
        TreeNode131.Name = "PartyDetails"
        TreeNode131.Text = "PartyDetails"
        TreeNode132.Name = "PartyTaxRegNo"
        TreeNode132.Text = "PartyTaxRegNo"
        TreeNode133.Name = "DeliveryAddress"
        TreeNode133.Text = "Delivery Address"
        TreeNode134.Name = "PlaceOfSupply"
        TreeNode134.Text = "Place Of Supply"
        TreeNode135.Name = "VehicleNo"
        TreeNode135.Text = "Vehicle No"
        TreeNode136.Name = "DeliveryDateTime"
        TreeNode136.Text = "Delivery DateTime"
        TreeNode137.Name = "TransportationMode"
        TreeNode137.Text = "Transportation Mode"
        TreeNode138.Name = "LPONo"
        TreeNode138.Text = "LPONo"
        TreeNode139.Name = "DONo"
        TreeNode139.Text = "DONo"
        TreeNode140.Checked = True
        TreeNode140.Name = "Box1"
        TreeNode140.Text = "Box1"
        TreeNode141.Checked = True
        TreeNode141.Name = "Box2"
        TreeNode141.Text = "Box2"
        TreeNode142.Name = "Box3"
        TreeNode142.Text = "Box3"
        TreeNode143.Name = "Box4"
        TreeNode143.Text = "Box4"
        TreeNode144.Name = "Box8"
        TreeNode144.Text = "Box8"
        TreeNode145.Name = "Box9"
        TreeNode145.Text = "Box9"
        TreeNode146.Name = "Box10"
        TreeNode146.Text = "Box10"
        TreeNode147.Name = "Box11"
        TreeNode147.Text = "Box11"
        TreeNode148.Name = "Box12"
        TreeNode148.Text = "Box12"
        TreeNode149.Name = "Box13"
        TreeNode149.Text = "Box13"
        TreeNode150.Name = "Narration5"
        TreeNode150.Text = "Narration5"
        TreeNode151.Name = "Narration6"
        TreeNode151.Text = "Narration6"
        TreeNode152.Name = "Narration7"
        TreeNode152.Text = "Narration7"
        TreeNode153.Name = "Narration8"
        TreeNode153.Text = "Narration8"
        TreeNode154.Name = "Narration9"
        TreeNode154.Text = "Narration9"
        TreeNode155.Name = "SalesOrderNo"
        TreeNode155.Text = "SalesOrderNo"
        TreeNode156.Name = "DeliveryNoteNo"
        TreeNode156.Text = "DeliveryNoteNo"
        TreeNode157.Name = "Header"
        TreeNode157.Text = "Header"
        TreeNode158.Checked = True
        TreeNode158.Name = "SlNo"
        TreeNode158.Text = "SlNo"
        TreeNode159.Name = "ItemCode"
        TreeNode159.Text = "ItemCode"
        TreeNode160.Checked = True
        TreeNode160.Name = "ItemName"
        TreeNode160.Text = "ItemName"
        TreeNode161.Name = "Batch"
        TreeNode161.Text = "Batch"
        TreeNode162.Name = "SerialNo"
        TreeNode162.Text = "SerialNo"
        TreeNode163.Checked = True
        TreeNode163.Name = "Qty"
        TreeNode163.Text = "Qty"
        TreeNode164.Name = "Free"
        TreeNode164.Text = "Free"
        TreeNode165.Name = "Unit"
        TreeNode165.Text = "Unit"
        TreeNode166.Name = "PRate"
        TreeNode166.Text = "P.Rate"
        TreeNode167.Checked = True
        TreeNode167.Name = "Rate"
        TreeNode167.Text = "Rate"
        TreeNode168.Name = "ARate"
        TreeNode168.Text = "A.Rate"
        TreeNode169.Name = "GrossAmt"
        TreeNode169.Text = "GrossAmt"
        TreeNode170.Name = "DisPer"
        TreeNode170.Text = "DisPer"
        TreeNode171.Checked = True
        TreeNode171.Name = "DisAmt"
        TreeNode171.Text = "DisAmt"
        TreeNode172.Name = "Description"
        TreeNode172.Text = "Description"
        TreeNode173.Name = "Amount"
        TreeNode173.Text = "Amount"
        TreeNode174.Name = "NonTaxable"
        TreeNode174.Text = "NonTaxable"
        TreeNode175.Checked = True
        TreeNode175.Name = "TaxableAmt"
        TreeNode175.Text = "Taxable"
        TreeNode176.Name = "TaxPer"
        TreeNode176.Text = "TaxPer"
        TreeNode177.Checked = True
        TreeNode177.Name = "TaxAmt"
        TreeNode177.Text = "TaxAmt"
        TreeNode178.Checked = True
        TreeNode178.Name = "NetAmt"
        TreeNode178.Text = "NetAmt"
        TreeNode179.Name = "Mnf"
        TreeNode179.Text = "Mnf"
        TreeNode180.Name = "ExpDate"
        TreeNode180.Text = "ExpDate"
        TreeNode181.Name = "Detail"
        TreeNode181.Text = "Detail"
        TreeNode182.Checked = True
        TreeNode182.Name = "BillAmount"
        TreeNode182.Text = "BillAmount"
        TreeNode183.Checked = True
        TreeNode183.Name = "BillAmountInWords"
        TreeNode183.Text = "BillAmountInWords"
        TreeNode184.Name = "BillAmtInArabic"
        TreeNode184.Text = "BillAmtInArabic"
        TreeNode185.Name = "Declaration"
        TreeNode185.Text = "Declaration"
        TreeNode186.Name = "SalesMan"
        TreeNode186.Text = "SalesMan"
        TreeNode187.Checked = True
        TreeNode187.Name = "AuthorisedSignatory"
        TreeNode187.Text = "AuthorisedSignatory"
        TreeNode188.Name = "OtherExpense"
        TreeNode188.Text = "OtherExpense"
        TreeNode189.Name = "Discount"
        TreeNode189.Text = "Discount"
        TreeNode190.Checked = True
        TreeNode190.Name = "RoundOff"
        TreeNode190.Text = "RoundOff"
        TreeNode191.Name = "FGrossAmt"
        TreeNode191.Text = "Gross Amt"
        TreeNode192.Name = "FItemDiscount"
        TreeNode192.Text = "ItemDiscount"
        TreeNode193.Name = "FAmount"
        TreeNode193.Text = "Amount"
        TreeNode194.Checked = True
        TreeNode194.Name = "FTaxable"
        TreeNode194.Text = "Taxable"
        TreeNode195.Name = "FNonTaxable"
        TreeNode195.Text = "NonTaxable"
        TreeNode196.Checked = True
        TreeNode196.Name = "FTaxAmt"
        TreeNode196.Text = "TaxAmt"
        TreeNode197.Name = "FNetAmt"
        TreeNode197.Text = "NetAmt"
        TreeNode198.Name = "Outstanding"
        TreeNode198.Text = "Outstanding"
        TreeNode199.Name = "Narration"
        TreeNode199.Text = "Narration"
        TreeNode200.Name = "Narration1"
        TreeNode200.Text = "Narration1"
        TreeNode201.Name = "Narration2"
        TreeNode201.Text = "Narration2"
        TreeNode202.Name = "Narration3"
        TreeNode202.Text = "Narration3"
        TreeNode203.Name = "Narration4"
        TreeNode203.Text = "Narration4"
        TreeNode204.Name = "QRCode"
        TreeNode204.Text = "QRCode"
        TreeNode205.Name = "QRPay"
        TreeNode205.Text = "QRPay"
        TreeNode206.Name = "FooterLogo"
        TreeNode206.Text = "FooterLogo"
        TreeNode207.Checked = True
        TreeNode207.Name = "Box5"
        TreeNode207.Text = "Box5"
        TreeNode208.Checked = True
        TreeNode208.Name = "Box6"
        TreeNode208.Text = "Box6"
        TreeNode209.Name = "Box7"
        TreeNode209.Text = "Box7"
        TreeNode210.Name = "Box14"
        TreeNode210.Text = "Box14"
        TreeNode211.Name = "Box15"
        TreeNode211.Text = "Box15"
        TreeNode212.Name = "Footer"
        TreeNode212.Text = "Footer"
        Me.tv.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode157, TreeNode181, TreeNode212})
        Me.tv.Size = New System.Drawing.Size(190, 588)
        Me.tv.TabIndex = 25
        '
        'gbSettings
        '
        Me.gbSettings.Controls.Add(Me.Label11)
        Me.gbSettings.Controls.Add(Me.txtItemSize)
        Me.gbSettings.Controls.Add(Me.cboItemFont)
        Me.gbSettings.Controls.Add(Me.chkPreprint)
        Me.gbSettings.Controls.Add(Me.chkHeaderDoubleHeight)
        Me.gbSettings.Controls.Add(Me.chkBorder)
        Me.gbSettings.Controls.Add(Me.chkWrap)
        Me.gbSettings.Controls.Add(Me.chkShowGridLine)
        Me.gbSettings.Controls.Add(Me.chkDescriptionAsLine2)
        Me.gbSettings.Controls.Add(Me.chkSerialNoASLine2)
        Me.gbSettings.Controls.Add(Me.Label10)
        Me.gbSettings.Controls.Add(Me.txtMarginL)
        Me.gbSettings.Controls.Add(Me.Label9)
        Me.gbSettings.Controls.Add(Me.Label8)
        Me.gbSettings.Controls.Add(Me.txtMarginHeight)
        Me.gbSettings.Controls.Add(Me.txtMarginWidth)
        Me.gbSettings.Controls.Add(Me.Label7)
        Me.gbSettings.Controls.Add(Me.txtItemChar)
        Me.gbSettings.Controls.Add(Me.btnPageHeight)
        Me.gbSettings.Controls.Add(Me.label1)
        Me.gbSettings.Controls.Add(Me.txtFooterHeight)
        Me.gbSettings.Controls.Add(Me.rdoVar)
        Me.gbSettings.Controls.Add(Me.rdoFix)
        Me.gbSettings.Controls.Add(Me.lblMargin)
        Me.gbSettings.Controls.Add(Me.lblHeaderHeight)
        Me.gbSettings.Controls.Add(Me.txtMarginT)
        Me.gbSettings.Controls.Add(Me.txtHeaderHeight)
        Me.gbSettings.Controls.Add(Me.lblNOI)
        Me.gbSettings.Controls.Add(Me.UD)
        Me.gbSettings.Location = New System.Drawing.Point(1056, 25)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(190, 331)
        Me.gbSettings.TabIndex = 28
        Me.gbSettings.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 257)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "Item Font :"
        '
        'txtItemSize
        '
        Me.txtItemSize.Location = New System.Drawing.Point(142, 273)
        Me.txtItemSize.Name = "txtItemSize"
        Me.txtItemSize.Size = New System.Drawing.Size(40, 20)
        Me.txtItemSize.TabIndex = 54
        Me.txtItemSize.Text = "9"
        '
        'cboItemFont
        '
        Me.cboItemFont.FormattingEnabled = True
        Me.cboItemFont.Location = New System.Drawing.Point(12, 273)
        Me.cboItemFont.Name = "cboItemFont"
        Me.cboItemFont.Size = New System.Drawing.Size(127, 21)
        Me.cboItemFont.TabIndex = 53
        Me.cboItemFont.Text = "Tahoma"
        '
        'chkPreprint
        '
        Me.chkPreprint.AutoSize = True
        Me.chkPreprint.Location = New System.Drawing.Point(15, 154)
        Me.chkPreprint.Name = "chkPreprint"
        Me.chkPreprint.Size = New System.Drawing.Size(97, 17)
        Me.chkPreprint.TabIndex = 48
        Me.chkPreprint.Text = "Preprint Format"
        Me.chkPreprint.UseVisualStyleBackColor = True
        '
        'chkHeaderDoubleHeight
        '
        Me.chkHeaderDoubleHeight.AutoSize = True
        Me.chkHeaderDoubleHeight.Location = New System.Drawing.Point(15, 174)
        Me.chkHeaderDoubleHeight.Name = "chkHeaderDoubleHeight"
        Me.chkHeaderDoubleHeight.Size = New System.Drawing.Size(132, 17)
        Me.chkHeaderDoubleHeight.TabIndex = 47
        Me.chkHeaderDoubleHeight.Text = "Header Double Height"
        Me.chkHeaderDoubleHeight.UseVisualStyleBackColor = True
        '
        'chkBorder
        '
        Me.chkBorder.AutoSize = True
        Me.chkBorder.Checked = True
        Me.chkBorder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBorder.Location = New System.Drawing.Point(125, 152)
        Me.chkBorder.Name = "chkBorder"
        Me.chkBorder.Size = New System.Drawing.Size(57, 17)
        Me.chkBorder.TabIndex = 46
        Me.chkBorder.Text = "Border"
        Me.chkBorder.UseVisualStyleBackColor = True
        '
        'chkWrap
        '
        Me.chkWrap.AutoSize = True
        Me.chkWrap.Location = New System.Drawing.Point(125, 130)
        Me.chkWrap.Name = "chkWrap"
        Me.chkWrap.Size = New System.Drawing.Size(52, 17)
        Me.chkWrap.TabIndex = 45
        Me.chkWrap.Text = "Wrap"
        Me.chkWrap.UseVisualStyleBackColor = True
        '
        'chkShowGridLine
        '
        Me.chkShowGridLine.AutoSize = True
        Me.chkShowGridLine.Location = New System.Drawing.Point(15, 194)
        Me.chkShowGridLine.Name = "chkShowGridLine"
        Me.chkShowGridLine.Size = New System.Drawing.Size(98, 17)
        Me.chkShowGridLine.TabIndex = 44
        Me.chkShowGridLine.Text = "Show Grid Line"
        Me.chkShowGridLine.UseVisualStyleBackColor = True
        '
        'chkDescriptionAsLine2
        '
        Me.chkDescriptionAsLine2.AutoSize = True
        Me.chkDescriptionAsLine2.Location = New System.Drawing.Point(15, 237)
        Me.chkDescriptionAsLine2.Name = "chkDescriptionAsLine2"
        Me.chkDescriptionAsLine2.Size = New System.Drawing.Size(123, 17)
        Me.chkDescriptionAsLine2.TabIndex = 43
        Me.chkDescriptionAsLine2.Text = "Description As Line2"
        Me.chkDescriptionAsLine2.UseVisualStyleBackColor = True
        '
        'chkSerialNoASLine2
        '
        Me.chkSerialNoASLine2.AutoSize = True
        Me.chkSerialNoASLine2.Location = New System.Drawing.Point(15, 214)
        Me.chkSerialNoASLine2.Name = "chkSerialNoASLine2"
        Me.chkSerialNoASLine2.Size = New System.Drawing.Size(115, 17)
        Me.chkSerialNoASLine2.TabIndex = 42
        Me.chkSerialNoASLine2.Text = "Serial No AS Line2"
        Me.chkSerialNoASLine2.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Margin L :"
        '
        'txtMarginL
        '
        Me.txtMarginL.Location = New System.Drawing.Point(11, 71)
        Me.txtMarginL.Name = "txtMarginL"
        Me.txtMarginL.Size = New System.Drawing.Size(50, 20)
        Me.txtMarginL.TabIndex = 40
        Me.txtMarginL.Text = "30"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(129, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Height :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(68, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Width :"
        '
        'txtMarginHeight
        '
        Me.txtMarginHeight.Location = New System.Drawing.Point(129, 31)
        Me.txtMarginHeight.Name = "txtMarginHeight"
        Me.txtMarginHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtMarginHeight.TabIndex = 37
        Me.txtMarginHeight.Text = "1109"
        '
        'txtMarginWidth
        '
        Me.txtMarginWidth.Location = New System.Drawing.Point(70, 31)
        Me.txtMarginWidth.Name = "txtMarginWidth"
        Me.txtMarginWidth.Size = New System.Drawing.Size(50, 20)
        Me.txtMarginWidth.TabIndex = 36
        Me.txtMarginWidth.Text = "767"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 129)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Item Length :"
        '
        'txtItemChar
        '
        Me.txtItemChar.Location = New System.Drawing.Point(84, 125)
        Me.txtItemChar.Name = "txtItemChar"
        Me.txtItemChar.Size = New System.Drawing.Size(34, 20)
        Me.txtItemChar.TabIndex = 34
        Me.txtItemChar.Text = "30"
        '
        'btnPageHeight
        '
        Me.btnPageHeight.Location = New System.Drawing.Point(65, 299)
        Me.btnPageHeight.Name = "btnPageHeight"
        Me.btnPageHeight.Size = New System.Drawing.Size(75, 23)
        Me.btnPageHeight.TabIndex = 33
        Me.btnPageHeight.Text = "Update"
        Me.btnPageHeight.UseVisualStyleBackColor = True
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(127, 55)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(43, 13)
        Me.label1.TabIndex = 30
        Me.label1.Text = "Footer :"
        '
        'txtFooterHeight
        '
        Me.txtFooterHeight.Location = New System.Drawing.Point(129, 71)
        Me.txtFooterHeight.Name = "txtFooterHeight"
        Me.txtFooterHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtFooterHeight.TabIndex = 29
        Me.txtFooterHeight.Text = "645"
        '
        'rdoVar
        '
        Me.rdoVar.AutoSize = True
        Me.rdoVar.Location = New System.Drawing.Point(58, 99)
        Me.rdoVar.Name = "rdoVar"
        Me.rdoVar.Size = New System.Drawing.Size(41, 17)
        Me.rdoVar.TabIndex = 28
        Me.rdoVar.Text = "Var"
        Me.rdoVar.UseVisualStyleBackColor = True
        '
        'rdoFix
        '
        Me.rdoFix.AutoSize = True
        Me.rdoFix.Checked = True
        Me.rdoFix.Location = New System.Drawing.Point(13, 99)
        Me.rdoFix.Name = "rdoFix"
        Me.rdoFix.Size = New System.Drawing.Size(38, 17)
        Me.rdoFix.TabIndex = 27
        Me.rdoFix.TabStop = True
        Me.rdoFix.Text = "Fix"
        Me.rdoFix.UseVisualStyleBackColor = True
        '
        'lblMargin
        '
        Me.lblMargin.AutoSize = True
        Me.lblMargin.Location = New System.Drawing.Point(8, 15)
        Me.lblMargin.Name = "lblMargin"
        Me.lblMargin.Size = New System.Drawing.Size(55, 13)
        Me.lblMargin.TabIndex = 17
        Me.lblMargin.Text = "Margin T :"
        '
        'lblHeaderHeight
        '
        Me.lblHeaderHeight.AutoSize = True
        Me.lblHeaderHeight.Location = New System.Drawing.Point(67, 55)
        Me.lblHeaderHeight.Name = "lblHeaderHeight"
        Me.lblHeaderHeight.Size = New System.Drawing.Size(48, 13)
        Me.lblHeaderHeight.TabIndex = 16
        Me.lblHeaderHeight.Text = "Header :"
        '
        'txtMarginT
        '
        Me.txtMarginT.Location = New System.Drawing.Point(10, 31)
        Me.txtMarginT.Name = "txtMarginT"
        Me.txtMarginT.Size = New System.Drawing.Size(50, 20)
        Me.txtMarginT.TabIndex = 15
        Me.txtMarginT.Text = "30"
        '
        'txtHeaderHeight
        '
        Me.txtHeaderHeight.Location = New System.Drawing.Point(69, 71)
        Me.txtHeaderHeight.Name = "txtHeaderHeight"
        Me.txtHeaderHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtHeaderHeight.TabIndex = 14
        Me.txtHeaderHeight.Text = "250"
        '
        'lblNOI
        '
        Me.lblNOI.AutoSize = True
        Me.lblNOI.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNOI.Location = New System.Drawing.Point(102, 100)
        Me.lblNOI.Name = "lblNOI"
        Me.lblNOI.Size = New System.Drawing.Size(35, 15)
        Me.lblNOI.TabIndex = 13
        Me.lblNOI.Text = "NOI :"
        '
        'UD
        '
        Me.UD.Location = New System.Drawing.Point(138, 97)
        Me.UD.Name = "UD"
        Me.UD.Size = New System.Drawing.Size(40, 20)
        Me.UD.TabIndex = 0
        Me.UD.Value = New Decimal(New Integer() {29, 0, 0, 0})
        '
        'plMain
        '
        Me.plMain.AutoScroll = True
        Me.plMain.AutoScrollMargin = New System.Drawing.Size(100, 100)
        Me.plMain.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.plMain.Controls.Add(Me.pl)
        Me.plMain.Location = New System.Drawing.Point(200, 29)
        Me.plMain.Name = "plMain"
        Me.plMain.Size = New System.Drawing.Size(850, 588)
        Me.plMain.TabIndex = 29
        '
        'pl
        '
        Me.pl.BackColor = System.Drawing.Color.White
        Me.pl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pl.Controls.Add(Me.FNonTaxable)
        Me.pl.Controls.Add(Me.DONo)
        Me.pl.Controls.Add(Me.LPONo)
        Me.pl.Controls.Add(Me.QRPay)
        Me.pl.Controls.Add(Me.FooterLogo)
        Me.pl.Controls.Add(Me.DeliveryNoteNo)
        Me.pl.Controls.Add(Me.SalesOrderNo)
        Me.pl.Controls.Add(Me.Time)
        Me.pl.Controls.Add(Me.QRCode)
        Me.pl.Controls.Add(Me.BillAmtInArabic)
        Me.pl.Controls.Add(Me.Outstanding)
        Me.pl.Controls.Add(Me.TransportationMode)
        Me.pl.Controls.Add(Me.DeliveryDateTime)
        Me.pl.Controls.Add(Me.DeliveryAddress)
        Me.pl.Controls.Add(Me.VehicleNo)
        Me.pl.Controls.Add(Me.PlaceOfSupply)
        Me.pl.Controls.Add(Me.FItemDiscount)
        Me.pl.Controls.Add(Me.FTaxAmt)
        Me.pl.Controls.Add(Me.FAmount)
        Me.pl.Controls.Add(Me.FNetAmt)
        Me.pl.Controls.Add(Me.FGrossAmt)
        Me.pl.Controls.Add(Me.FTaxable)
        Me.pl.Controls.Add(Me.Box15)
        Me.pl.Controls.Add(Me.Box9)
        Me.pl.Controls.Add(Me.Box10)
        Me.pl.Controls.Add(Me.Box11)
        Me.pl.Controls.Add(Me.Box13)
        Me.pl.Controls.Add(Me.Box12)
        Me.pl.Controls.Add(Me.Box8)
        Me.pl.Controls.Add(Me.PartyDetails)
        Me.pl.Controls.Add(Me.Narration)
        Me.pl.Controls.Add(Me.Discount)
        Me.pl.Controls.Add(Me.RoundOff)
        Me.pl.Controls.Add(Me.OtherExpense)
        Me.pl.Controls.Add(Me.Narration9)
        Me.pl.Controls.Add(Me.Narration8)
        Me.pl.Controls.Add(Me.Narration7)
        Me.pl.Controls.Add(Me.Narration6)
        Me.pl.Controls.Add(Me.Narration5)
        Me.pl.Controls.Add(Me.PartyHead)
        Me.pl.Controls.Add(Me.Narration4)
        Me.pl.Controls.Add(Me.Narration3)
        Me.pl.Controls.Add(Me.Narration2)
        Me.pl.Controls.Add(Me.Narration1)
        Me.pl.Controls.Add(Me.CompanyLogo)
        Me.pl.Controls.Add(Me.BillAmountInWords)
        Me.pl.Controls.Add(Me.SalesMan)
        Me.pl.Controls.Add(Me.TaxDeclaration)
        Me.pl.Controls.Add(Me.PartyTaxRegNo)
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
        Me.pl.Controls.Add(Me.Box1)
        Me.pl.Controls.Add(Me.Box2)
        Me.pl.Controls.Add(Me.Box4)
        Me.pl.Controls.Add(Me.Box3)
        Me.pl.Controls.Add(Me.Box5)
        Me.pl.Controls.Add(Me.Box6)
        Me.pl.Controls.Add(Me.Box7)
        Me.pl.Controls.Add(Me.Box14)
        Me.pl.Location = New System.Drawing.Point(3, 6)
        Me.pl.Name = "pl"
        Me.pl.Size = New System.Drawing.Size(827, 1169)
        Me.pl.TabIndex = 1
        '
        'FNonTaxable
        '
        Me.FNonTaxable.AutoSize = True
        Me.FNonTaxable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FNonTaxable.Location = New System.Drawing.Point(526, 911)
        Me.FNonTaxable.Name = "FNonTaxable"
        Me.FNonTaxable.Size = New System.Drawing.Size(74, 13)
        Me.FNonTaxable.TabIndex = 4
        Me.FNonTaxable.Tag = "Footer"
        Me.FNonTaxable.Text = "Non Taxable :"
        Me.FNonTaxable.Visible = False
        '
        'DONo
        '
        Me.DONo.AutoSize = True
        Me.DONo.Location = New System.Drawing.Point(505, 114)
        Me.DONo.Name = "DONo"
        Me.DONo.Size = New System.Drawing.Size(46, 13)
        Me.DONo.TabIndex = 0
        Me.DONo.Tag = "Header"
        Me.DONo.Text = "DO No :"
        Me.DONo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DONo.Visible = False
        '
        'LPONo
        '
        Me.LPONo.AutoSize = True
        Me.LPONo.Location = New System.Drawing.Point(479, 92)
        Me.LPONo.Name = "LPONo"
        Me.LPONo.Size = New System.Drawing.Size(51, 13)
        Me.LPONo.TabIndex = 0
        Me.LPONo.Tag = "Header"
        Me.LPONo.Text = "LPO No :"
        Me.LPONo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LPONo.Visible = False
        '
        'QRPay
        '
        Me.QRPay.BackgroundImage = My.Resources.Resources.QRCode
        Me.QRPay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.QRPay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.QRPay.Location = New System.Drawing.Point(168, 1023)
        Me.QRPay.Name = "QRPay"
        Me.QRPay.Size = New System.Drawing.Size(50, 40)
        Me.QRPay.TabIndex = 39
        Me.QRPay.TabStop = False
        Me.QRPay.Visible = False
        '
        'FooterLogo
        '
        Me.FooterLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FooterLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FooterLogo.Location = New System.Drawing.Point(169, 976)
        Me.FooterLogo.Name = "FooterLogo"
        Me.FooterLogo.Size = New System.Drawing.Size(50, 40)
        Me.FooterLogo.TabIndex = 38
        Me.FooterLogo.TabStop = False
        Me.FooterLogo.Visible = False
        '
        'DeliveryNoteNo
        '
        Me.DeliveryNoteNo.AutoSize = True
        Me.DeliveryNoteNo.Location = New System.Drawing.Point(667, 71)
        Me.DeliveryNoteNo.Name = "DeliveryNoteNo"
        Me.DeliveryNoteNo.Size = New System.Drawing.Size(94, 13)
        Me.DeliveryNoteNo.TabIndex = 0
        Me.DeliveryNoteNo.Tag = "Header"
        Me.DeliveryNoteNo.Text = "Delivery Note No :"
        Me.DeliveryNoteNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DeliveryNoteNo.Visible = False
        '
        'SalesOrderNo
        '
        Me.SalesOrderNo.AutoSize = True
        Me.SalesOrderNo.Location = New System.Drawing.Point(196, 120)
        Me.SalesOrderNo.Name = "SalesOrderNo"
        Me.SalesOrderNo.Size = New System.Drawing.Size(85, 13)
        Me.SalesOrderNo.TabIndex = 0
        Me.SalesOrderNo.Tag = "Header"
        Me.SalesOrderNo.Text = "Sales Order No :"
        Me.SalesOrderNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SalesOrderNo.Visible = False
        '
        'Time
        '
        Me.Time.AutoSize = True
        Me.Time.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Time.Location = New System.Drawing.Point(425, 237)
        Me.Time.Name = "Time"
        Me.Time.Size = New System.Drawing.Size(114, 18)
        Me.Time.TabIndex = 0
        Me.Time.Tag = "Header"
        Me.Time.Text = "Time                  :"
        Me.Time.Visible = False
        '
        'QRCode
        '
        Me.QRCode.BackgroundImage = My.Resources.Resources.QRCode
        Me.QRCode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.QRCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.QRCode.Location = New System.Drawing.Point(242, 997)
        Me.QRCode.Name = "QRCode"
        Me.QRCode.Size = New System.Drawing.Size(70, 70)
        Me.QRCode.TabIndex = 37
        Me.QRCode.TabStop = False
        Me.QRCode.Visible = False
        '
        'BillAmtInArabic
        '
        Me.BillAmtInArabic.AutoSize = True
        Me.BillAmtInArabic.Font = New System.Drawing.Font("Helvetica", 10.0!)
        Me.BillAmtInArabic.Location = New System.Drawing.Point(82, 908)
        Me.BillAmtInArabic.Name = "BillAmtInArabic"
        Me.BillAmtInArabic.Size = New System.Drawing.Size(76, 16)
        Me.BillAmtInArabic.TabIndex = 4
        Me.BillAmtInArabic.Tag = "Footer"
        Me.BillAmtInArabic.Text = "Rupees ...."
        Me.BillAmtInArabic.Visible = False
        '
        'Outstanding
        '
        Me.Outstanding.AutoSize = True
        Me.Outstanding.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.Outstanding.Location = New System.Drawing.Point(170, 913)
        Me.Outstanding.Name = "Outstanding"
        Me.Outstanding.Size = New System.Drawing.Size(84, 15)
        Me.Outstanding.TabIndex = 4
        Me.Outstanding.Tag = "Footer"
        Me.Outstanding.Text = "Outstanding"
        Me.Outstanding.Visible = False
        '
        'TransportationMode
        '
        Me.TransportationMode.AutoSize = True
        Me.TransportationMode.Location = New System.Drawing.Point(634, 142)
        Me.TransportationMode.Name = "TransportationMode"
        Me.TransportationMode.Size = New System.Drawing.Size(111, 13)
        Me.TransportationMode.TabIndex = 0
        Me.TransportationMode.Tag = "Header"
        Me.TransportationMode.Text = "Transportation Mode :"
        Me.TransportationMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TransportationMode.Visible = False
        '
        'DeliveryDateTime
        '
        Me.DeliveryDateTime.AutoSize = True
        Me.DeliveryDateTime.Location = New System.Drawing.Point(270, 98)
        Me.DeliveryDateTime.Name = "DeliveryDateTime"
        Me.DeliveryDateTime.Size = New System.Drawing.Size(100, 13)
        Me.DeliveryDateTime.TabIndex = 0
        Me.DeliveryDateTime.Tag = "Header"
        Me.DeliveryDateTime.Text = "Delivery DateTime :"
        Me.DeliveryDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DeliveryDateTime.Visible = False
        '
        'DeliveryAddress
        '
        Me.DeliveryAddress.AutoSize = True
        Me.DeliveryAddress.Location = New System.Drawing.Point(177, 100)
        Me.DeliveryAddress.Name = "DeliveryAddress"
        Me.DeliveryAddress.Size = New System.Drawing.Size(86, 13)
        Me.DeliveryAddress.TabIndex = 0
        Me.DeliveryAddress.Tag = "Header"
        Me.DeliveryAddress.Text = "Delivery Address"
        Me.DeliveryAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DeliveryAddress.Visible = False
        '
        'VehicleNo
        '
        Me.VehicleNo.AutoSize = True
        Me.VehicleNo.Location = New System.Drawing.Point(554, 144)
        Me.VehicleNo.Name = "VehicleNo"
        Me.VehicleNo.Size = New System.Drawing.Size(65, 13)
        Me.VehicleNo.TabIndex = 0
        Me.VehicleNo.Tag = "Header"
        Me.VehicleNo.Text = "Vehicle No :"
        Me.VehicleNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VehicleNo.Visible = False
        '
        'PlaceOfSupply
        '
        Me.PlaceOfSupply.AutoSize = True
        Me.PlaceOfSupply.Location = New System.Drawing.Point(554, 67)
        Me.PlaceOfSupply.Name = "PlaceOfSupply"
        Me.PlaceOfSupply.Size = New System.Drawing.Size(89, 13)
        Me.PlaceOfSupply.TabIndex = 0
        Me.PlaceOfSupply.Tag = "Header"
        Me.PlaceOfSupply.Text = "Place Of Supply :"
        Me.PlaceOfSupply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PlaceOfSupply.Visible = False
        '
        'FItemDiscount
        '
        Me.FItemDiscount.AutoSize = True
        Me.FItemDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FItemDiscount.Location = New System.Drawing.Point(347, 909)
        Me.FItemDiscount.Name = "FItemDiscount"
        Me.FItemDiscount.Size = New System.Drawing.Size(80, 13)
        Me.FItemDiscount.TabIndex = 4
        Me.FItemDiscount.Tag = "Footer"
        Me.FItemDiscount.Text = "Item Discount :"
        Me.FItemDiscount.Visible = False
        '
        'FTaxAmt
        '
        Me.FTaxAmt.AutoSize = True
        Me.FTaxAmt.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTaxAmt.Location = New System.Drawing.Point(551, 962)
        Me.FTaxAmt.Name = "FTaxAmt"
        Me.FTaxAmt.Size = New System.Drawing.Size(64, 16)
        Me.FTaxAmt.TabIndex = 4
        Me.FTaxAmt.Tag = "Footer"
        Me.FTaxAmt.Text = "Tax Amt :"
        '
        'FAmount
        '
        Me.FAmount.AutoSize = True
        Me.FAmount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FAmount.Location = New System.Drawing.Point(439, 909)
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
        Me.FNetAmt.Location = New System.Drawing.Point(636, 909)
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
        Me.FGrossAmt.Location = New System.Drawing.Point(268, 910)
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
        Me.FTaxable.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTaxable.Location = New System.Drawing.Point(554, 938)
        Me.FTaxable.Name = "FTaxable"
        Me.FTaxable.Size = New System.Drawing.Size(61, 16)
        Me.FTaxable.TabIndex = 4
        Me.FTaxable.Tag = "Footer"
        Me.FTaxable.Text = "Taxable :"
        '
        'Box15
        '
        Me.Box15.BackColor = System.Drawing.Color.Transparent
        Me.Box15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box15.Location = New System.Drawing.Point(329, 956)
        Me.Box15.Name = "Box15"
        Me.Box15.Size = New System.Drawing.Size(80, 50)
        Me.Box15.TabIndex = 35
        Me.Box15.TabStop = False
        Me.Box15.Visible = False
        '
        'Box9
        '
        Me.Box9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box9.Location = New System.Drawing.Point(119, 39)
        Me.Box9.Name = "Box9"
        Me.Box9.Size = New System.Drawing.Size(50, 50)
        Me.Box9.TabIndex = 34
        Me.Box9.TabStop = False
        Me.Box9.Visible = False
        '
        'Box10
        '
        Me.Box10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box10.Location = New System.Drawing.Point(63, 39)
        Me.Box10.Name = "Box10"
        Me.Box10.Size = New System.Drawing.Size(50, 50)
        Me.Box10.TabIndex = 33
        Me.Box10.TabStop = False
        Me.Box10.Visible = False
        '
        'Box11
        '
        Me.Box11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box11.Location = New System.Drawing.Point(562, 87)
        Me.Box11.Name = "Box11"
        Me.Box11.Size = New System.Drawing.Size(50, 50)
        Me.Box11.TabIndex = 32
        Me.Box11.TabStop = False
        Me.Box11.Visible = False
        '
        'Box13
        '
        Me.Box13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box13.Location = New System.Drawing.Point(670, 87)
        Me.Box13.Name = "Box13"
        Me.Box13.Size = New System.Drawing.Size(50, 50)
        Me.Box13.TabIndex = 31
        Me.Box13.TabStop = False
        Me.Box13.Visible = False
        '
        'Box12
        '
        Me.Box12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box12.Location = New System.Drawing.Point(616, 87)
        Me.Box12.Name = "Box12"
        Me.Box12.Size = New System.Drawing.Size(50, 50)
        Me.Box12.TabIndex = 30
        Me.Box12.TabStop = False
        Me.Box12.Visible = False
        '
        'Box8
        '
        Me.Box8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box8.Location = New System.Drawing.Point(119, 95)
        Me.Box8.Name = "Box8"
        Me.Box8.Size = New System.Drawing.Size(50, 50)
        Me.Box8.TabIndex = 29
        Me.Box8.TabStop = False
        Me.Box8.Visible = False
        '
        'PartyDetails
        '
        Me.PartyDetails.AutoSize = True
        Me.PartyDetails.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyDetails.Location = New System.Drawing.Point(50, 182)
        Me.PartyDetails.Name = "PartyDetails"
        Me.PartyDetails.Size = New System.Drawing.Size(95, 18)
        Me.PartyDetails.TabIndex = 0
        Me.PartyDetails.Tag = "Header"
        Me.PartyDetails.Text = "<Party Details>"
        '
        'Narration
        '
        Me.Narration.AutoSize = True
        Me.Narration.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Narration.Location = New System.Drawing.Point(248, 970)
        Me.Narration.Name = "Narration"
        Me.Narration.Size = New System.Drawing.Size(56, 14)
        Me.Narration.TabIndex = 4
        Me.Narration.Tag = "Footer"
        Me.Narration.Text = "Narration"
        Me.Narration.Visible = False
        '
        'Discount
        '
        Me.Discount.AutoSize = True
        Me.Discount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Discount.Location = New System.Drawing.Point(76, 947)
        Me.Discount.Name = "Discount"
        Me.Discount.Size = New System.Drawing.Size(62, 14)
        Me.Discount.TabIndex = 4
        Me.Discount.Tag = "Footer"
        Me.Discount.Text = "Discount :"
        Me.Discount.Visible = False
        '
        'RoundOff
        '
        Me.RoundOff.AutoSize = True
        Me.RoundOff.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoundOff.Location = New System.Drawing.Point(543, 988)
        Me.RoundOff.Name = "RoundOff"
        Me.RoundOff.Size = New System.Drawing.Size(71, 14)
        Me.RoundOff.TabIndex = 4
        Me.RoundOff.Tag = "Footer"
        Me.RoundOff.Text = "Round Off :"
        '
        'OtherExpense
        '
        Me.OtherExpense.AutoSize = True
        Me.OtherExpense.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherExpense.Location = New System.Drawing.Point(139, 948)
        Me.OtherExpense.Name = "OtherExpense"
        Me.OtherExpense.Size = New System.Drawing.Size(97, 14)
        Me.OtherExpense.TabIndex = 4
        Me.OtherExpense.Tag = "Footer"
        Me.OtherExpense.Text = "Other Expense :"
        Me.OtherExpense.Visible = False
        '
        'Narration9
        '
        Me.Narration9.AutoSize = True
        Me.Narration9.Location = New System.Drawing.Point(479, 143)
        Me.Narration9.Name = "Narration9"
        Me.Narration9.Size = New System.Drawing.Size(56, 13)
        Me.Narration9.TabIndex = 0
        Me.Narration9.Tag = "Header"
        Me.Narration9.Text = "Narration9"
        Me.Narration9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Narration9.Visible = False
        '
        'Narration8
        '
        Me.Narration8.AutoSize = True
        Me.Narration8.Location = New System.Drawing.Point(411, 143)
        Me.Narration8.Name = "Narration8"
        Me.Narration8.Size = New System.Drawing.Size(56, 13)
        Me.Narration8.TabIndex = 0
        Me.Narration8.Tag = "Header"
        Me.Narration8.Text = "Narration8"
        Me.Narration8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Narration8.Visible = False
        '
        'Narration7
        '
        Me.Narration7.AutoSize = True
        Me.Narration7.Location = New System.Drawing.Point(333, 143)
        Me.Narration7.Name = "Narration7"
        Me.Narration7.Size = New System.Drawing.Size(56, 13)
        Me.Narration7.TabIndex = 0
        Me.Narration7.Tag = "Header"
        Me.Narration7.Text = "Narration7"
        Me.Narration7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Narration7.Visible = False
        '
        'Narration6
        '
        Me.Narration6.AutoSize = True
        Me.Narration6.Location = New System.Drawing.Point(270, 143)
        Me.Narration6.Name = "Narration6"
        Me.Narration6.Size = New System.Drawing.Size(56, 13)
        Me.Narration6.TabIndex = 0
        Me.Narration6.Tag = "Header"
        Me.Narration6.Text = "Narration6"
        Me.Narration6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Narration6.Visible = False
        '
        'Narration5
        '
        Me.Narration5.AutoSize = True
        Me.Narration5.Location = New System.Drawing.Point(196, 143)
        Me.Narration5.Name = "Narration5"
        Me.Narration5.Size = New System.Drawing.Size(56, 13)
        Me.Narration5.TabIndex = 0
        Me.Narration5.Tag = "Header"
        Me.Narration5.Text = "Narration5"
        Me.Narration5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Narration5.Visible = False
        '
        'PartyHead
        '
        Me.PartyHead.AutoSize = True
        Me.PartyHead.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyHead.Location = New System.Drawing.Point(33, 162)
        Me.PartyHead.Name = "PartyHead"
        Me.PartyHead.Size = New System.Drawing.Size(90, 18)
        Me.PartyHead.TabIndex = 0
        Me.PartyHead.Tag = "Header"
        Me.PartyHead.Text = "Party Details :"
        '
        'Narration4
        '
        Me.Narration4.AutoSize = True
        Me.Narration4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Narration4.Location = New System.Drawing.Point(425, 942)
        Me.Narration4.Name = "Narration4"
        Me.Narration4.Size = New System.Drawing.Size(63, 14)
        Me.Narration4.TabIndex = 4
        Me.Narration4.Tag = "Footer"
        Me.Narration4.Text = "Narration4"
        Me.Narration4.Visible = False
        '
        'Narration3
        '
        Me.Narration3.AutoSize = True
        Me.Narration3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Narration3.Location = New System.Drawing.Point(333, 934)
        Me.Narration3.Name = "Narration3"
        Me.Narration3.Size = New System.Drawing.Size(63, 14)
        Me.Narration3.TabIndex = 4
        Me.Narration3.Tag = "Footer"
        Me.Narration3.Text = "Narration3"
        Me.Narration3.Visible = False
        '
        'Narration2
        '
        Me.Narration2.AutoSize = True
        Me.Narration2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Narration2.Location = New System.Drawing.Point(421, 990)
        Me.Narration2.Name = "Narration2"
        Me.Narration2.Size = New System.Drawing.Size(63, 14)
        Me.Narration2.TabIndex = 4
        Me.Narration2.Tag = "Footer"
        Me.Narration2.Text = "Narration2"
        Me.Narration2.Visible = False
        '
        'Narration1
        '
        Me.Narration1.AutoSize = True
        Me.Narration1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Narration1.Location = New System.Drawing.Point(426, 964)
        Me.Narration1.Name = "Narration1"
        Me.Narration1.Size = New System.Drawing.Size(63, 14)
        Me.Narration1.TabIndex = 4
        Me.Narration1.Tag = "Footer"
        Me.Narration1.Text = "Narration1"
        Me.Narration1.Visible = False
        '
        'CompanyLogo
        '
        Me.CompanyLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CompanyLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CompanyLogo.Location = New System.Drawing.Point(210, 56)
        Me.CompanyLogo.Name = "CompanyLogo"
        Me.CompanyLogo.Size = New System.Drawing.Size(50, 40)
        Me.CompanyLogo.TabIndex = 20
        Me.CompanyLogo.TabStop = False
        Me.CompanyLogo.Visible = False
        '
        'BillAmountInWords
        '
        Me.BillAmountInWords.AutoSize = True
        Me.BillAmountInWords.Font = New System.Drawing.Font("Helvetica", 10.0!)
        Me.BillAmountInWords.Location = New System.Drawing.Point(68, 1001)
        Me.BillAmountInWords.Name = "BillAmountInWords"
        Me.BillAmountInWords.Size = New System.Drawing.Size(76, 16)
        Me.BillAmountInWords.TabIndex = 4
        Me.BillAmountInWords.Tag = "Footer"
        Me.BillAmountInWords.Text = "Rupees ...."
        '
        'SalesMan
        '
        Me.SalesMan.AutoSize = True
        Me.SalesMan.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalesMan.Location = New System.Drawing.Point(62, 1054)
        Me.SalesMan.Name = "SalesMan"
        Me.SalesMan.Size = New System.Drawing.Size(64, 14)
        Me.SalesMan.TabIndex = 4
        Me.SalesMan.Tag = "Footer"
        Me.SalesMan.Text = "SalesMan :"
        Me.SalesMan.Visible = False
        '
        'TaxDeclaration
        '
        Me.TaxDeclaration.AutoSize = True
        Me.TaxDeclaration.Location = New System.Drawing.Point(305, 122)
        Me.TaxDeclaration.Name = "TaxDeclaration"
        Me.TaxDeclaration.Size = New System.Drawing.Size(187, 13)
        Me.TaxDeclaration.TabIndex = 0
        Me.TaxDeclaration.Tag = "Header"
        Me.TaxDeclaration.Text = "The Goods and Service Tax Act 2017"
        Me.TaxDeclaration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TaxDeclaration.Visible = False
        '
        'PartyTaxRegNo
        '
        Me.PartyTaxRegNo.AutoSize = True
        Me.PartyTaxRegNo.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartyTaxRegNo.Location = New System.Drawing.Point(33, 257)
        Me.PartyTaxRegNo.Name = "PartyTaxRegNo"
        Me.PartyTaxRegNo.Size = New System.Drawing.Size(97, 18)
        Me.PartyTaxRegNo.TabIndex = 0
        Me.PartyTaxRegNo.Tag = "Header"
        Me.PartyTaxRegNo.Text = "PartyTaxRegNo :"
        '
        'AuthorisedSignatory
        '
        Me.AuthorisedSignatory.AutoSize = True
        Me.AuthorisedSignatory.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AuthorisedSignatory.Location = New System.Drawing.Point(628, 1059)
        Me.AuthorisedSignatory.Name = "AuthorisedSignatory"
        Me.AuthorisedSignatory.Size = New System.Drawing.Size(144, 38)
        Me.AuthorisedSignatory.TabIndex = 4
        Me.AuthorisedSignatory.Tag = "Footer"
        Me.AuthorisedSignatory.Text = "Authorised Signatory" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(With Status and Seal)"
        '
        'TaxRegNo
        '
        Me.TaxRegNo.AutoSize = True
        Me.TaxRegNo.Location = New System.Drawing.Point(643, 56)
        Me.TaxRegNo.Name = "TaxRegNo"
        Me.TaxRegNo.Size = New System.Drawing.Size(65, 13)
        Me.TaxRegNo.TabIndex = 0
        Me.TaxRegNo.Tag = "Header"
        Me.TaxRegNo.Text = "TaxRegNo :"
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToOrderColumns = True
        Me.dgv.BackgroundColor = System.Drawing.Color.White
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgv.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle53.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle53.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle53.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle53
        Me.dgv.ColumnHeadersHeight = 25
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SlNo, Me.ItemCode, Me.ItemName, Me.Batch, Me.SerialNo, Me.Qty, Me.Free, Me.Unit, Me.PRate, Me.Rate, Me.MRP, Me.ARate, Me.GrossAmt, Me.DisPer, Me.DisAmt, Me.Description, Me.Amount, Me.TaxableAmt, Me.NonTaxable, Me.TaxPer, Me.TaxAmt, Me.NetAmt, Me.Mnf, Me.ExpDate})
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle54.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle54.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle54.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle54.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle54.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.DefaultCellStyle = DataGridViewCellStyle54
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.GridColor = System.Drawing.Color.Black
        Me.dgv.Location = New System.Drawing.Point(30, 281)
        Me.dgv.Margin = New System.Windows.Forms.Padding(0)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgv.RowsDefaultCellStyle = DataGridViewCellStyle55
        Me.dgv.RowTemplate.Height = 60
        Me.dgv.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.dgv.Size = New System.Drawing.Size(767, 449)
        Me.dgv.TabIndex = 19
        '
        'SlNo
        '
        Me.SlNo.HeaderText = "SlNo"
        Me.SlNo.Name = "SlNo"
        Me.SlNo.ReadOnly = True
        Me.SlNo.Width = 40
        '
        'ItemCode
        '
        Me.ItemCode.HeaderText = "ItemCode"
        Me.ItemCode.Name = "ItemCode"
        Me.ItemCode.ReadOnly = True
        Me.ItemCode.Visible = False
        Me.ItemCode.Width = 70
        '
        'ItemName
        '
        Me.ItemName.HeaderText = "Item Name"
        Me.ItemName.Name = "ItemName"
        Me.ItemName.ReadOnly = True
        Me.ItemName.Width = 260
        '
        'Batch
        '
        Me.Batch.HeaderText = "Batch"
        Me.Batch.Name = "Batch"
        Me.Batch.ReadOnly = True
        Me.Batch.Visible = False
        Me.Batch.Width = 80
        '
        'SerialNo
        '
        Me.SerialNo.HeaderText = "SerialNo"
        Me.SerialNo.Name = "SerialNo"
        Me.SerialNo.ReadOnly = True
        Me.SerialNo.Visible = False
        '
        'Qty
        '
        Me.Qty.HeaderText = "Qty"
        Me.Qty.Name = "Qty"
        Me.Qty.ReadOnly = True
        Me.Qty.Width = 50
        '
        'Free
        '
        Me.Free.HeaderText = "Free"
        Me.Free.Name = "Free"
        Me.Free.ReadOnly = True
        Me.Free.Visible = False
        Me.Free.Width = 50
        '
        'Unit
        '
        Me.Unit.HeaderText = "Unit"
        Me.Unit.Name = "Unit"
        Me.Unit.ReadOnly = True
        Me.Unit.Visible = False
        Me.Unit.Width = 70
        '
        'PRate
        '
        Me.PRate.HeaderText = "P.Rate"
        Me.PRate.Name = "PRate"
        Me.PRate.ReadOnly = True
        Me.PRate.Visible = False
        Me.PRate.Width = 60
        '
        'Rate
        '
        Me.Rate.HeaderText = "Rate"
        Me.Rate.Name = "Rate"
        Me.Rate.ReadOnly = True
        Me.Rate.Width = 60
        '
        'MRP
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.MRP.DefaultCellStyle = DataGridViewCellStyle56
        Me.MRP.HeaderText = "MRP"
        Me.MRP.Name = "MRP"
        Me.MRP.ReadOnly = True
        Me.MRP.Visible = False
        Me.MRP.Width = 60
        '
        'ARate
        '
        Me.ARate.HeaderText = "A.Rate"
        Me.ARate.Name = "ARate"
        Me.ARate.ReadOnly = True
        Me.ARate.Visible = False
        Me.ARate.Width = 60
        '
        'GrossAmt
        '
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.GrossAmt.DefaultCellStyle = DataGridViewCellStyle57
        Me.GrossAmt.HeaderText = "GrossAmt"
        Me.GrossAmt.Name = "GrossAmt"
        Me.GrossAmt.ReadOnly = True
        Me.GrossAmt.Visible = False
        Me.GrossAmt.Width = 70
        '
        'DisPer
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DisPer.DefaultCellStyle = DataGridViewCellStyle58
        Me.DisPer.HeaderText = "DistPer"
        Me.DisPer.Name = "DisPer"
        Me.DisPer.ReadOnly = True
        Me.DisPer.Visible = False
        Me.DisPer.Width = 50
        '
        'DisAmt
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DisAmt.DefaultCellStyle = DataGridViewCellStyle59
        Me.DisAmt.HeaderText = "Dis Amt"
        Me.DisAmt.Name = "DisAmt"
        Me.DisAmt.ReadOnly = True
        Me.DisAmt.Width = 60
        '
        'Description
        '
        Me.Description.HeaderText = "Description"
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        Me.Description.Visible = False
        '
        'Amount
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Amount.DefaultCellStyle = DataGridViewCellStyle60
        Me.Amount.HeaderText = "Amount"
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        Me.Amount.Visible = False
        Me.Amount.Width = 80
        '
        'TaxableAmt
        '
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.TaxableAmt.DefaultCellStyle = DataGridViewCellStyle61
        Me.TaxableAmt.HeaderText = "Taxable"
        Me.TaxableAmt.Name = "TaxableAmt"
        Me.TaxableAmt.ReadOnly = True
        Me.TaxableAmt.Width = 70
        '
        'NonTaxable
        '
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NonTaxable.DefaultCellStyle = DataGridViewCellStyle62
        Me.NonTaxable.HeaderText = "NonTaxable"
        Me.NonTaxable.Name = "NonTaxable"
        Me.NonTaxable.ReadOnly = True
        Me.NonTaxable.Visible = False
        Me.NonTaxable.Width = 70
        '
        'TaxPer
        '
        Me.TaxPer.HeaderText = "TaxPer"
        Me.TaxPer.Name = "TaxPer"
        Me.TaxPer.ReadOnly = True
        Me.TaxPer.Visible = False
        Me.TaxPer.Width = 50
        '
        'TaxAmt
        '
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TaxAmt.DefaultCellStyle = DataGridViewCellStyle63
        Me.TaxAmt.HeaderText = "Tax Amt"
        Me.TaxAmt.Name = "TaxAmt"
        Me.TaxAmt.ReadOnly = True
        Me.TaxAmt.Width = 60
        '
        'NetAmt
        '
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NetAmt.DefaultCellStyle = DataGridViewCellStyle64
        Me.NetAmt.HeaderText = "Net Amt"
        Me.NetAmt.Name = "NetAmt"
        Me.NetAmt.ReadOnly = True
        Me.NetAmt.Width = 80
        '
        'Mnf
        '
        Me.Mnf.HeaderText = "Mnf"
        Me.Mnf.Name = "Mnf"
        Me.Mnf.ReadOnly = True
        Me.Mnf.Visible = False
        '
        'ExpDate
        '
        Me.ExpDate.HeaderText = "Exp.Date"
        Me.ExpDate.Name = "ExpDate"
        Me.ExpDate.ReadOnly = True
        Me.ExpDate.Visible = False
        '
        'BillAmount
        '
        Me.BillAmount.AutoSize = True
        Me.BillAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BillAmount.Location = New System.Drawing.Point(508, 1021)
        Me.BillAmount.Name = "BillAmount"
        Me.BillAmount.Size = New System.Drawing.Size(110, 20)
        Me.BillAmount.TabIndex = 4
        Me.BillAmount.Tag = "Footer"
        Me.BillAmount.Text = "Bill Amount :"
        '
        'Declaration
        '
        Me.Declaration.AutoSize = True
        Me.Declaration.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Declaration.Location = New System.Drawing.Point(62, 1030)
        Me.Declaration.Name = "Declaration"
        Me.Declaration.Size = New System.Drawing.Size(67, 14)
        Me.Declaration.TabIndex = 4
        Me.Declaration.Tag = "Footer"
        Me.Declaration.Text = "Declaration"
        Me.Declaration.Visible = False
        '
        'MOP
        '
        Me.MOP.AutoSize = True
        Me.MOP.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MOP.Location = New System.Drawing.Point(427, 211)
        Me.MOP.Name = "MOP"
        Me.MOP.Size = New System.Drawing.Size(110, 18)
        Me.MOP.TabIndex = 0
        Me.MOP.Tag = "Header"
        Me.MOP.Text = "MOP                  :"
        '
        'InvoiceDate
        '
        Me.InvoiceDate.AutoSize = True
        Me.InvoiceDate.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvoiceDate.Location = New System.Drawing.Point(426, 188)
        Me.InvoiceDate.Name = "InvoiceDate"
        Me.InvoiceDate.Size = New System.Drawing.Size(112, 18)
        Me.InvoiceDate.TabIndex = 0
        Me.InvoiceDate.Tag = "Header"
        Me.InvoiceDate.Text = "Date                  :"
        '
        'InvoiceNo
        '
        Me.InvoiceNo.AutoSize = True
        Me.InvoiceNo.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InvoiceNo.Location = New System.Drawing.Point(426, 164)
        Me.InvoiceNo.Name = "InvoiceNo"
        Me.InvoiceNo.Size = New System.Drawing.Size(110, 18)
        Me.InvoiceNo.TabIndex = 0
        Me.InvoiceNo.Tag = "Header"
        Me.InvoiceNo.Text = "Invoice No         :"
        '
        'CompanyAddress
        '
        Me.CompanyAddress.AutoSize = True
        Me.CompanyAddress.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyAddress.Location = New System.Drawing.Point(390, 95)
        Me.CompanyAddress.Name = "CompanyAddress"
        Me.CompanyAddress.Size = New System.Drawing.Size(78, 18)
        Me.CompanyAddress.TabIndex = 0
        Me.CompanyAddress.Tag = "Header"
        Me.CompanyAddress.Text = "Kerala,India"
        '
        'CompanyName
        '
        Me.CompanyName.AutoSize = True
        Me.CompanyName.Font = New System.Drawing.Font("Georgia", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyName.Location = New System.Drawing.Point(285, 56)
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.Size = New System.Drawing.Size(264, 31)
        Me.CompanyName.TabIndex = 0
        Me.CompanyName.Tag = "Header"
        Me.CompanyName.Text = "DEMO COMPANY"
        '
        'Box1
        '
        Me.Box1.BackColor = System.Drawing.Color.Transparent
        Me.Box1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box1.Location = New System.Drawing.Point(30, 160)
        Me.Box1.Name = "Box1"
        Me.Box1.Size = New System.Drawing.Size(394, 120)
        Me.Box1.TabIndex = 22
        Me.Box1.TabStop = False
        '
        'Box2
        '
        Me.Box2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box2.Location = New System.Drawing.Point(424, 160)
        Me.Box2.Name = "Box2"
        Me.Box2.Size = New System.Drawing.Size(373, 120)
        Me.Box2.TabIndex = 23
        Me.Box2.TabStop = False
        '
        'Box4
        '
        Me.Box4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box4.Location = New System.Drawing.Point(724, 87)
        Me.Box4.Name = "Box4"
        Me.Box4.Size = New System.Drawing.Size(50, 50)
        Me.Box4.TabIndex = 25
        Me.Box4.TabStop = False
        Me.Box4.Visible = False
        '
        'Box3
        '
        Me.Box3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box3.Location = New System.Drawing.Point(63, 95)
        Me.Box3.Name = "Box3"
        Me.Box3.Size = New System.Drawing.Size(50, 50)
        Me.Box3.TabIndex = 24
        Me.Box3.TabStop = False
        Me.Box3.Visible = False
        '
        'Box5
        '
        Me.Box5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box5.Location = New System.Drawing.Point(501, 928)
        Me.Box5.Name = "Box5"
        Me.Box5.Size = New System.Drawing.Size(280, 81)
        Me.Box5.TabIndex = 26
        Me.Box5.TabStop = False
        '
        'Box6
        '
        Me.Box6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box6.Location = New System.Drawing.Point(501, 1010)
        Me.Box6.Name = "Box6"
        Me.Box6.Size = New System.Drawing.Size(280, 46)
        Me.Box6.TabIndex = 27
        Me.Box6.TabStop = False
        '
        'Box7
        '
        Me.Box7.BackColor = System.Drawing.Color.Transparent
        Me.Box7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box7.Location = New System.Drawing.Point(327, 1012)
        Me.Box7.Name = "Box7"
        Me.Box7.Size = New System.Drawing.Size(80, 50)
        Me.Box7.TabIndex = 28
        Me.Box7.TabStop = False
        Me.Box7.Visible = False
        '
        'Box14
        '
        Me.Box14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Box14.Location = New System.Drawing.Point(417, 1012)
        Me.Box14.Name = "Box14"
        Me.Box14.Size = New System.Drawing.Size(80, 50)
        Me.Box14.TabIndex = 36
        Me.Box14.TabStop = False
        Me.Box14.Visible = False
        '
        'gbControl
        '
        Me.gbControl.Controls.Add(Me.Label6)
        Me.gbControl.Controls.Add(Me.lblBold)
        Me.gbControl.Controls.Add(Me.btnUpdate)
        Me.gbControl.Controls.Add(Me.cboFont)
        Me.gbControl.Controls.Add(Me.chkBold)
        Me.gbControl.Controls.Add(Me.lblWidth)
        Me.gbControl.Controls.Add(Me.lblY)
        Me.gbControl.Controls.Add(Me.lblX)
        Me.gbControl.Controls.Add(Me.txtWidth)
        Me.gbControl.Controls.Add(Me.txtY)
        Me.gbControl.Controls.Add(Me.txtX)
        Me.gbControl.Controls.Add(Me.lblSize)
        Me.gbControl.Controls.Add(Me.txtSize)
        Me.gbControl.Controls.Add(Me.lblFont)
        Me.gbControl.Controls.Add(Me.txtCaption)
        Me.gbControl.Location = New System.Drawing.Point(1056, 362)
        Me.gbControl.Name = "gbControl"
        Me.gbControl.Size = New System.Drawing.Size(190, 209)
        Me.gbControl.TabIndex = 31
        Me.gbControl.TabStop = False
        Me.gbControl.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Caption :"
        '
        'lblBold
        '
        Me.lblBold.AutoSize = True
        Me.lblBold.Location = New System.Drawing.Point(149, 82)
        Me.lblBold.Name = "lblBold"
        Me.lblBold.Size = New System.Drawing.Size(34, 13)
        Me.lblBold.TabIndex = 18
        Me.lblBold.Text = "Bold :"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(58, 175)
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
        Me.cboFont.Location = New System.Drawing.Point(6, 98)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(100, 21)
        Me.cboFont.TabIndex = 16
        '
        'chkBold
        '
        Me.chkBold.AutoSize = True
        Me.chkBold.Location = New System.Drawing.Point(158, 100)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(15, 14)
        Me.chkBold.TabIndex = 13
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(114, 127)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(41, 13)
        Me.lblWidth.TabIndex = 12
        Me.lblWidth.Text = "Width :"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(74, 127)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(20, 13)
        Me.lblY.TabIndex = 11
        Me.lblY.Text = "Y :"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(21, 128)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(20, 13)
        Me.lblX.TabIndex = 10
        Me.lblX.Text = "X :"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(113, 144)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(50, 20)
        Me.txtWidth.TabIndex = 8
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(66, 144)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(40, 20)
        Me.txtY.TabIndex = 7
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(20, 144)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(40, 20)
        Me.txtX.TabIndex = 6
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(107, 82)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(33, 13)
        Me.lblSize.TabIndex = 4
        Me.lblSize.Text = "Size :"
        '
        'txtSize
        '
        Me.txtSize.Location = New System.Drawing.Point(109, 98)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(40, 20)
        Me.txtSize.TabIndex = 3
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.Location = New System.Drawing.Point(7, 82)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(34, 13)
        Me.lblFont.TabIndex = 2
        Me.lblFont.Text = "Font :"
        '
        'txtCaption
        '
        Me.txtCaption.Location = New System.Drawing.Point(6, 29)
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
        Me.gbLogo.Location = New System.Drawing.Point(1056, 368)
        Me.gbLogo.Name = "gbLogo"
        Me.gbLogo.Size = New System.Drawing.Size(190, 170)
        Me.gbLogo.TabIndex = 33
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
        Me.gbDetail.Location = New System.Drawing.Point(1056, 364)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(190, 162)
        Me.gbDetail.TabIndex = 32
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
        Me.ToolStrip.Size = New System.Drawing.Size(1252, 25)
        Me.ToolStrip.TabIndex = 34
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
        Me.gbBox.Controls.Add(Me.Label2)
        Me.gbBox.Controls.Add(Me.txtHeight3)
        Me.gbBox.Controls.Add(Me.btnUpdate3)
        Me.gbBox.Controls.Add(Me.Label3)
        Me.gbBox.Controls.Add(Me.Label4)
        Me.gbBox.Controls.Add(Me.Label5)
        Me.gbBox.Controls.Add(Me.txtWidth3)
        Me.gbBox.Controls.Add(Me.txtY3)
        Me.gbBox.Controls.Add(Me.txtX3)
        Me.gbBox.Location = New System.Drawing.Point(1056, 365)
        Me.gbBox.Name = "gbBox"
        Me.gbBox.Size = New System.Drawing.Size(190, 179)
        Me.gbBox.TabIndex = 35
        Me.gbBox.TabStop = False
        Me.gbBox.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(100, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Height :"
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Width :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(101, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Y :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "X :"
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
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'gbQRCode
        '
        Me.gbQRCode.Controls.Add(Me.Label16)
        Me.gbQRCode.Controls.Add(Me.txtLink)
        Me.gbQRCode.Controls.Add(Me.Label12)
        Me.gbQRCode.Controls.Add(Me.txtQRHeight)
        Me.gbQRCode.Controls.Add(Me.btnUpdateQR)
        Me.gbQRCode.Controls.Add(Me.Label13)
        Me.gbQRCode.Controls.Add(Me.Label14)
        Me.gbQRCode.Controls.Add(Me.Label15)
        Me.gbQRCode.Controls.Add(Me.txtQRWidth)
        Me.gbQRCode.Controls.Add(Me.txtQRY)
        Me.gbQRCode.Controls.Add(Me.txtQRX)
        Me.gbQRCode.Location = New System.Drawing.Point(1056, 374)
        Me.gbQRCode.Name = "gbQRCode"
        Me.gbQRCode.Size = New System.Drawing.Size(190, 179)
        Me.gbQRCode.TabIndex = 37
        Me.gbQRCode.TabStop = False
        Me.gbQRCode.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Link :"
        '
        'txtLink
        '
        Me.txtLink.Location = New System.Drawing.Point(17, 36)
        Me.txtLink.Name = "txtLink"
        Me.txtLink.Size = New System.Drawing.Size(156, 20)
        Me.txtLink.TabIndex = 20
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(97, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Height :"
        '
        'txtQRHeight
        '
        Me.txtQRHeight.Location = New System.Drawing.Point(98, 117)
        Me.txtQRHeight.Name = "txtQRHeight"
        Me.txtQRHeight.Size = New System.Drawing.Size(75, 20)
        Me.txtQRHeight.TabIndex = 18
        '
        'btnUpdateQR
        '
        Me.btnUpdateQR.Location = New System.Drawing.Point(63, 148)
        Me.btnUpdateQR.Name = "btnUpdateQR"
        Me.btnUpdateQR.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdateQR.TabIndex = 17
        Me.btnUpdateQR.Text = "Update"
        Me.btnUpdateQR.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 101)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Width :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(98, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Y :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 59)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "X :"
        '
        'txtQRWidth
        '
        Me.txtQRWidth.Location = New System.Drawing.Point(17, 117)
        Me.txtQRWidth.Name = "txtQRWidth"
        Me.txtQRWidth.Size = New System.Drawing.Size(75, 20)
        Me.txtQRWidth.TabIndex = 8
        '
        'txtQRY
        '
        Me.txtQRY.Location = New System.Drawing.Point(98, 75)
        Me.txtQRY.Name = "txtQRY"
        Me.txtQRY.Size = New System.Drawing.Size(75, 20)
        Me.txtQRY.TabIndex = 7
        '
        'txtQRX
        '
        Me.txtQRX.Location = New System.Drawing.Point(17, 75)
        Me.txtQRX.Name = "txtQRX"
        Me.txtQRX.Size = New System.Drawing.Size(75, 20)
        Me.txtQRX.TabIndex = 6
        '
        'frmSTDPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1252, 624)
        Me.Controls.Add(Me.tv)
        Me.Controls.Add(Me.gbSettings)
        Me.Controls.Add(Me.plMain)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.gbControl)
        Me.Controls.Add(Me.gbQRCode)
        Me.Controls.Add(Me.gbLogo)
        Me.Controls.Add(Me.gbDetail)
        Me.Controls.Add(Me.gbBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSTDPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "STANDARD [A4] Print"
        Me.gbSettings.ResumeLayout(False)
        Me.gbSettings.PerformLayout()
        CType(Me.UD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.plMain.ResumeLayout(False)
        Me.pl.ResumeLayout(False)
        Me.pl.PerformLayout()
        CType(Me.QRPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FooterLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QRCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Box14, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.gbQRCode.ResumeLayout(False)
        Me.gbQRCode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
