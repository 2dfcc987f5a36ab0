<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApplicationSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmApplicationSettings))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.chkInvoiceDiscount = New System.Windows.Forms.CheckBox()
        Me.chkIncludeExpense = New System.Windows.Forms.CheckBox()
        Me.chkPrintMNFBarcode = New System.Windows.Forms.CheckBox()
        Me.chkLockMixedMode = New System.Windows.Forms.CheckBox()
        Me.chkLockCostCenter = New System.Windows.Forms.CheckBox()
        Me.chkPrintMessage = New System.Windows.Forms.CheckBox()
        Me.chkPriceRangeLimit = New System.Windows.Forms.CheckBox()
        Me.chkBlockNegativeStock = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtVATPer = New System.Windows.Forms.TextBox()
        Me.chkOrderProcessing = New System.Windows.Forms.CheckBox()
        Me.chkUpdateItemRate = New System.Windows.Forms.CheckBox()
        Me.chkAdvancedSearch = New System.Windows.Forms.CheckBox()
        Me.chkItemDiscount = New System.Windows.Forms.CheckBox()
        Me.chkFree = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.upBillAmountRound = New System.Windows.Forms.NumericUpDown()
        Me.upPriceRound = New System.Windows.Forms.NumericUpDown()
        Me.upQtyRound = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.upCurrencyRound = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkNoteProcessing = New System.Windows.Forms.CheckBox()
        Me.tabSales = New System.Windows.Forms.TabPage()
        Me.chkLooseItem = New System.Windows.Forms.CheckBox()
        Me.chkShowPRate = New System.Windows.Forms.CheckBox()
        Me.chkROLReminder = New System.Windows.Forms.CheckBox()
        Me.chkCustomerRate = New System.Windows.Forms.CheckBox()
        Me.chkAllowZeroBill = New System.Windows.Forms.CheckBox()
        Me.chkDiscountPermission = New System.Windows.Forms.CheckBox()
        Me.chkDisableCashDiscount = New System.Windows.Forms.CheckBox()
        Me.chkLockDate = New System.Windows.Forms.CheckBox()
        Me.chkHidePRate = New System.Windows.Forms.CheckBox()
        Me.chkSummarizeInvoice = New System.Windows.Forms.CheckBox()
        Me.chkCounter = New System.Windows.Forms.CheckBox()
        Me.chkItemDescription = New System.Windows.Forms.CheckBox()
        Me.chkAutoRoundoff = New System.Windows.Forms.CheckBox()
        Me.chkEditSaleRate = New System.Windows.Forms.CheckBox()
        Me.chkCashDesk = New System.Windows.Forms.CheckBox()
        Me.tabVoucher = New System.Windows.Forms.TabPage()
        Me.clbVch = New System.Windows.Forms.CheckedListBox()
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.chkTSLive = New System.Windows.Forms.CheckBox()
        Me.chkGroupItem = New System.Windows.Forms.CheckBox()
        Me.gbPoleDisplay = New System.Windows.Forms.GroupBox()
        Me.chkPoleDisplay = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPoleDisplayPort = New System.Windows.Forms.TextBox()
        Me.chkSecondDisplay = New System.Windows.Forms.CheckBox()
        Me.chkSerialNo = New System.Windows.Forms.CheckBox()
        Me.chkCreditManager = New System.Windows.Forms.CheckBox()
        Me.chkSalesUnit = New System.Windows.Forms.CheckBox()
        Me.chkPriceList = New System.Windows.Forms.CheckBox()
        Me.chkLabelPrinting = New System.Windows.Forms.CheckBox()
        Me.chkPayroll = New System.Windows.Forms.CheckBox()
        Me.chkScheme = New System.Windows.Forms.CheckBox()
        Me.chkPacking = New System.Windows.Forms.CheckBox()
        Me.chkLoyaltyCard = New System.Windows.Forms.CheckBox()
        Me.chkOffer = New System.Windows.Forms.CheckBox()
        Me.chkBarcode = New System.Windows.Forms.CheckBox()
        Me.gbBatchCode = New System.Windows.Forms.GroupBox()
        Me.chkAutoWSBatch = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkMultipleBatchRate = New System.Windows.Forms.CheckBox()
        Me.chkSize = New System.Windows.Forms.CheckBox()
        Me.txtBatchPrefix = New System.Windows.Forms.TextBox()
        Me.chkExpiryDate = New System.Windows.Forms.CheckBox()
        Me.chkBillWise = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtPaise = New System.Windows.Forms.TextBox()
        Me.txtRupees = New System.Windows.Forms.TextBox()
        Me.tabBackup = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBackupPath = New System.Windows.Forms.Button()
        Me.chkAutoBackup = New System.Windows.Forms.CheckBox()
        Me.lblBackupPath = New System.Windows.Forms.Label()
        Me.txtBackupPath = New System.Windows.Forms.TextBox()
        Me.tabCtrlPanel = New System.Windows.Forms.TabPage()
        Me.dtpRegExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.chkRegExpiry = New System.Windows.Forms.CheckBox()
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.btnClearSales = New System.Windows.Forms.Button()
        Me.btnClearTransWithBatch = New System.Windows.Forms.Button()
        Me.btnSalesIncl = New System.Windows.Forms.Button()
        Me.btnSalesExcl = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboVchType = New System.Windows.Forms.ComboBox()
        Me.btnReindex = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnClearMasters = New System.Windows.Forms.Button()
        Me.btnClearTransactions = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.bwTSL = New System.ComponentModel.BackgroundWorker()
        Me.tabMain.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.upBillAmountRound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.upPriceRound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.upQtyRound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.upCurrencyRound, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSales.SuspendLayout()
        Me.tabVoucher.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.gbPoleDisplay.SuspendLayout()
        Me.gbBatchCode.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabBackup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabCtrlPanel.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabGeneral)
        Me.tabMain.Controls.Add(Me.tabSales)
        Me.tabMain.Controls.Add(Me.tabVoucher)
        Me.tabMain.Controls.Add(Me.tabAdvanced)
        Me.tabMain.Controls.Add(Me.tabBackup)
        Me.tabMain.Controls.Add(Me.tabCtrlPanel)
        Me.tabMain.Location = New System.Drawing.Point(5, 5)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(507, 289)
        Me.tabMain.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.chkInvoiceDiscount)
        Me.tabGeneral.Controls.Add(Me.chkIncludeExpense)
        Me.tabGeneral.Controls.Add(Me.chkPrintMNFBarcode)
        Me.tabGeneral.Controls.Add(Me.chkLockMixedMode)
        Me.tabGeneral.Controls.Add(Me.chkLockCostCenter)
        Me.tabGeneral.Controls.Add(Me.chkPrintMessage)
        Me.tabGeneral.Controls.Add(Me.chkPriceRangeLimit)
        Me.tabGeneral.Controls.Add(Me.chkBlockNegativeStock)
        Me.tabGeneral.Controls.Add(Me.Label8)
        Me.tabGeneral.Controls.Add(Me.txtVATPer)
        Me.tabGeneral.Controls.Add(Me.chkOrderProcessing)
        Me.tabGeneral.Controls.Add(Me.chkUpdateItemRate)
        Me.tabGeneral.Controls.Add(Me.chkAdvancedSearch)
        Me.tabGeneral.Controls.Add(Me.chkItemDiscount)
        Me.tabGeneral.Controls.Add(Me.chkFree)
        Me.tabGeneral.Controls.Add(Me.GroupBox2)
        Me.tabGeneral.Controls.Add(Me.chkNoteProcessing)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(499, 263)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'chkInvoiceDiscount
        '
        Me.chkInvoiceDiscount.AutoSize = True
        Me.chkInvoiceDiscount.Location = New System.Drawing.Point(370, 53)
        Me.chkInvoiceDiscount.Name = "chkInvoiceDiscount"
        Me.chkInvoiceDiscount.Size = New System.Drawing.Size(106, 17)
        Me.chkInvoiceDiscount.TabIndex = 52
        Me.chkInvoiceDiscount.Text = "Invoice Discount"
        Me.chkInvoiceDiscount.UseVisualStyleBackColor = True
        '
        'chkIncludeExpense
        '
        Me.chkIncludeExpense.AutoSize = True
        Me.chkIncludeExpense.Location = New System.Drawing.Point(370, 28)
        Me.chkIncludeExpense.Name = "chkIncludeExpense"
        Me.chkIncludeExpense.Size = New System.Drawing.Size(105, 17)
        Me.chkIncludeExpense.TabIndex = 51
        Me.chkIncludeExpense.Text = "Include Expense"
        Me.chkIncludeExpense.UseVisualStyleBackColor = True
        '
        'chkPrintMNFBarcode
        '
        Me.chkPrintMNFBarcode.AutoSize = True
        Me.chkPrintMNFBarcode.Location = New System.Drawing.Point(200, 226)
        Me.chkPrintMNFBarcode.Name = "chkPrintMNFBarcode"
        Me.chkPrintMNFBarcode.Size = New System.Drawing.Size(116, 17)
        Me.chkPrintMNFBarcode.TabIndex = 48
        Me.chkPrintMNFBarcode.TabStop = False
        Me.chkPrintMNFBarcode.Text = "Print MNF Barcode"
        Me.chkPrintMNFBarcode.UseVisualStyleBackColor = True
        '
        'chkLockMixedMode
        '
        Me.chkLockMixedMode.AutoSize = True
        Me.chkLockMixedMode.Location = New System.Drawing.Point(200, 153)
        Me.chkLockMixedMode.Name = "chkLockMixedMode"
        Me.chkLockMixedMode.Size = New System.Drawing.Size(111, 17)
        Me.chkLockMixedMode.TabIndex = 45
        Me.chkLockMixedMode.TabStop = False
        Me.chkLockMixedMode.Text = "Lock Mixed Mode"
        Me.chkLockMixedMode.UseVisualStyleBackColor = True
        '
        'chkLockCostCenter
        '
        Me.chkLockCostCenter.AutoSize = True
        Me.chkLockCostCenter.Location = New System.Drawing.Point(200, 128)
        Me.chkLockCostCenter.Name = "chkLockCostCenter"
        Me.chkLockCostCenter.Size = New System.Drawing.Size(108, 17)
        Me.chkLockCostCenter.TabIndex = 44
        Me.chkLockCostCenter.Text = "Lock Cost Center"
        Me.chkLockCostCenter.UseVisualStyleBackColor = True
        '
        'chkPrintMessage
        '
        Me.chkPrintMessage.AutoSize = True
        Me.chkPrintMessage.Location = New System.Drawing.Point(200, 103)
        Me.chkPrintMessage.Name = "chkPrintMessage"
        Me.chkPrintMessage.Size = New System.Drawing.Size(93, 17)
        Me.chkPrintMessage.TabIndex = 42
        Me.chkPrintMessage.Text = "Print Message"
        Me.chkPrintMessage.UseVisualStyleBackColor = True
        '
        'chkPriceRangeLimit
        '
        Me.chkPriceRangeLimit.AutoSize = True
        Me.chkPriceRangeLimit.Location = New System.Drawing.Point(200, 78)
        Me.chkPriceRangeLimit.Name = "chkPriceRangeLimit"
        Me.chkPriceRangeLimit.Size = New System.Drawing.Size(109, 17)
        Me.chkPriceRangeLimit.TabIndex = 41
        Me.chkPriceRangeLimit.Text = "Limit Price Range"
        Me.chkPriceRangeLimit.UseVisualStyleBackColor = True
        '
        'chkBlockNegativeStock
        '
        Me.chkBlockNegativeStock.AutoSize = True
        Me.chkBlockNegativeStock.Location = New System.Drawing.Point(200, 53)
        Me.chkBlockNegativeStock.Name = "chkBlockNegativeStock"
        Me.chkBlockNegativeStock.Size = New System.Drawing.Size(130, 17)
        Me.chkBlockNegativeStock.TabIndex = 40
        Me.chkBlockNegativeStock.Text = "Block Negative Stock"
        Me.chkBlockNegativeStock.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(58, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "VAT (%) :"
        '
        'txtVATPer
        '
        Me.txtVATPer.Location = New System.Drawing.Point(114, 137)
        Me.txtVATPer.Name = "txtVATPer"
        Me.txtVATPer.Size = New System.Drawing.Size(50, 20)
        Me.txtVATPer.TabIndex = 37
        '
        'chkOrderProcessing
        '
        Me.chkOrderProcessing.AutoSize = True
        Me.chkOrderProcessing.Location = New System.Drawing.Point(200, 28)
        Me.chkOrderProcessing.Name = "chkOrderProcessing"
        Me.chkOrderProcessing.Size = New System.Drawing.Size(107, 17)
        Me.chkOrderProcessing.TabIndex = 33
        Me.chkOrderProcessing.Text = "Order Processing"
        Me.chkOrderProcessing.UseVisualStyleBackColor = True
        '
        'chkUpdateItemRate
        '
        Me.chkUpdateItemRate.AutoSize = True
        Me.chkUpdateItemRate.Location = New System.Drawing.Point(53, 178)
        Me.chkUpdateItemRate.Name = "chkUpdateItemRate"
        Me.chkUpdateItemRate.Size = New System.Drawing.Size(110, 17)
        Me.chkUpdateItemRate.TabIndex = 5
        Me.chkUpdateItemRate.Text = "Update Item Rate"
        Me.chkUpdateItemRate.UseVisualStyleBackColor = True
        '
        'chkAdvancedSearch
        '
        Me.chkAdvancedSearch.AutoSize = True
        Me.chkAdvancedSearch.Location = New System.Drawing.Point(53, 201)
        Me.chkAdvancedSearch.Name = "chkAdvancedSearch"
        Me.chkAdvancedSearch.Size = New System.Drawing.Size(112, 17)
        Me.chkAdvancedSearch.TabIndex = 25
        Me.chkAdvancedSearch.Text = "Advanced Search"
        Me.chkAdvancedSearch.UseVisualStyleBackColor = True
        '
        'chkItemDiscount
        '
        Me.chkItemDiscount.AutoSize = True
        Me.chkItemDiscount.Location = New System.Drawing.Point(200, 178)
        Me.chkItemDiscount.Name = "chkItemDiscount"
        Me.chkItemDiscount.Size = New System.Drawing.Size(91, 17)
        Me.chkItemDiscount.TabIndex = 7
        Me.chkItemDiscount.Text = "Item Discount"
        Me.chkItemDiscount.UseVisualStyleBackColor = True
        '
        'chkFree
        '
        Me.chkFree.AutoSize = True
        Me.chkFree.Location = New System.Drawing.Point(53, 224)
        Me.chkFree.Name = "chkFree"
        Me.chkFree.Size = New System.Drawing.Size(47, 17)
        Me.chkFree.TabIndex = 6
        Me.chkFree.Text = "Free"
        Me.chkFree.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.upBillAmountRound)
        Me.GroupBox2.Controls.Add(Me.upPriceRound)
        Me.GroupBox2.Controls.Add(Me.upQtyRound)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.upCurrencyRound)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(163, 110)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Rounding"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Bill Amount :"
        '
        'upBillAmountRound
        '
        Me.upBillAmountRound.Location = New System.Drawing.Point(86, 81)
        Me.upBillAmountRound.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.upBillAmountRound.Name = "upBillAmountRound"
        Me.upBillAmountRound.Size = New System.Drawing.Size(50, 20)
        Me.upBillAmountRound.TabIndex = 24
        Me.upBillAmountRound.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'upPriceRound
        '
        Me.upPriceRound.Location = New System.Drawing.Point(86, 37)
        Me.upPriceRound.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.upPriceRound.Name = "upPriceRound"
        Me.upPriceRound.Size = New System.Drawing.Size(50, 20)
        Me.upPriceRound.TabIndex = 21
        Me.upPriceRound.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'upQtyRound
        '
        Me.upQtyRound.Location = New System.Drawing.Point(86, 15)
        Me.upQtyRound.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.upQtyRound.Name = "upQtyRound"
        Me.upQtyRound.Size = New System.Drawing.Size(50, 20)
        Me.upQtyRound.TabIndex = 19
        Me.upQtyRound.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(53, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Qty :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Price :"
        '
        'upCurrencyRound
        '
        Me.upCurrencyRound.Location = New System.Drawing.Point(86, 59)
        Me.upCurrencyRound.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.upCurrencyRound.Name = "upCurrencyRound"
        Me.upCurrencyRound.Size = New System.Drawing.Size(50, 20)
        Me.upCurrencyRound.TabIndex = 23
        Me.upCurrencyRound.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Currency :"
        '
        'chkNoteProcessing
        '
        Me.chkNoteProcessing.AutoSize = True
        Me.chkNoteProcessing.Location = New System.Drawing.Point(200, 203)
        Me.chkNoteProcessing.Name = "chkNoteProcessing"
        Me.chkNoteProcessing.Size = New System.Drawing.Size(161, 17)
        Me.chkNoteProcessing.TabIndex = 34
        Me.chkNoteProcessing.Text = "Receipt/Delivery Processing"
        Me.chkNoteProcessing.UseVisualStyleBackColor = True
        '
        'tabSales
        '
        Me.tabSales.Controls.Add(Me.chkLooseItem)
        Me.tabSales.Controls.Add(Me.chkShowPRate)
        Me.tabSales.Controls.Add(Me.chkROLReminder)
        Me.tabSales.Controls.Add(Me.chkCustomerRate)
        Me.tabSales.Controls.Add(Me.chkAllowZeroBill)
        Me.tabSales.Controls.Add(Me.chkDiscountPermission)
        Me.tabSales.Controls.Add(Me.chkDisableCashDiscount)
        Me.tabSales.Controls.Add(Me.chkLockDate)
        Me.tabSales.Controls.Add(Me.chkHidePRate)
        Me.tabSales.Controls.Add(Me.chkSummarizeInvoice)
        Me.tabSales.Controls.Add(Me.chkCounter)
        Me.tabSales.Controls.Add(Me.chkItemDescription)
        Me.tabSales.Controls.Add(Me.chkAutoRoundoff)
        Me.tabSales.Controls.Add(Me.chkEditSaleRate)
        Me.tabSales.Controls.Add(Me.chkCashDesk)
        Me.tabSales.Location = New System.Drawing.Point(4, 22)
        Me.tabSales.Name = "tabSales"
        Me.tabSales.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSales.Size = New System.Drawing.Size(499, 263)
        Me.tabSales.TabIndex = 6
        Me.tabSales.Text = "Sales"
        Me.tabSales.UseVisualStyleBackColor = True
        '
        'chkLooseItem
        '
        Me.chkLooseItem.AutoSize = True
        Me.chkLooseItem.Location = New System.Drawing.Point(225, 151)
        Me.chkLooseItem.Name = "chkLooseItem"
        Me.chkLooseItem.Size = New System.Drawing.Size(78, 17)
        Me.chkLooseItem.TabIndex = 67
        Me.chkLooseItem.TabStop = False
        Me.chkLooseItem.Text = "Loose Item"
        Me.chkLooseItem.UseVisualStyleBackColor = True
        '
        'chkShowPRate
        '
        Me.chkShowPRate.AutoSize = True
        Me.chkShowPRate.Location = New System.Drawing.Point(225, 127)
        Me.chkShowPRate.Name = "chkShowPRate"
        Me.chkShowPRate.Size = New System.Drawing.Size(89, 17)
        Me.chkShowPRate.TabIndex = 53
        Me.chkShowPRate.Text = "Show P.Rate"
        Me.chkShowPRate.UseVisualStyleBackColor = True
        '
        'chkROLReminder
        '
        Me.chkROLReminder.AutoSize = True
        Me.chkROLReminder.Location = New System.Drawing.Point(225, 103)
        Me.chkROLReminder.Name = "chkROLReminder"
        Me.chkROLReminder.Size = New System.Drawing.Size(96, 17)
        Me.chkROLReminder.TabIndex = 52
        Me.chkROLReminder.Text = "ROL Reminder"
        Me.chkROLReminder.UseVisualStyleBackColor = True
        '
        'chkCustomerRate
        '
        Me.chkCustomerRate.AutoSize = True
        Me.chkCustomerRate.Location = New System.Drawing.Point(225, 79)
        Me.chkCustomerRate.Name = "chkCustomerRate"
        Me.chkCustomerRate.Size = New System.Drawing.Size(96, 17)
        Me.chkCustomerRate.TabIndex = 51
        Me.chkCustomerRate.Text = "Customer Rate"
        Me.chkCustomerRate.UseVisualStyleBackColor = True
        '
        'chkAllowZeroBill
        '
        Me.chkAllowZeroBill.AutoSize = True
        Me.chkAllowZeroBill.Location = New System.Drawing.Point(225, 55)
        Me.chkAllowZeroBill.Name = "chkAllowZeroBill"
        Me.chkAllowZeroBill.Size = New System.Drawing.Size(92, 17)
        Me.chkAllowZeroBill.TabIndex = 50
        Me.chkAllowZeroBill.TabStop = False
        Me.chkAllowZeroBill.Text = "Allow Zero Bill"
        Me.chkAllowZeroBill.UseVisualStyleBackColor = True
        '
        'chkDiscountPermission
        '
        Me.chkDiscountPermission.AutoSize = True
        Me.chkDiscountPermission.Location = New System.Drawing.Point(225, 31)
        Me.chkDiscountPermission.Name = "chkDiscountPermission"
        Me.chkDiscountPermission.Size = New System.Drawing.Size(121, 17)
        Me.chkDiscountPermission.TabIndex = 43
        Me.chkDiscountPermission.Text = "Discount Permission"
        Me.chkDiscountPermission.UseVisualStyleBackColor = True
        '
        'chkDisableCashDiscount
        '
        Me.chkDisableCashDiscount.AutoSize = True
        Me.chkDisableCashDiscount.Location = New System.Drawing.Point(33, 223)
        Me.chkDisableCashDiscount.Name = "chkDisableCashDiscount"
        Me.chkDisableCashDiscount.Size = New System.Drawing.Size(133, 17)
        Me.chkDisableCashDiscount.TabIndex = 42
        Me.chkDisableCashDiscount.Text = "Disable Cash Discount"
        Me.chkDisableCashDiscount.UseVisualStyleBackColor = True
        '
        'chkLockDate
        '
        Me.chkLockDate.AutoSize = True
        Me.chkLockDate.Location = New System.Drawing.Point(33, 199)
        Me.chkLockDate.Name = "chkLockDate"
        Me.chkLockDate.Size = New System.Drawing.Size(76, 17)
        Me.chkLockDate.TabIndex = 41
        Me.chkLockDate.Text = "Lock Date"
        Me.chkLockDate.UseVisualStyleBackColor = True
        '
        'chkHidePRate
        '
        Me.chkHidePRate.AutoSize = True
        Me.chkHidePRate.Location = New System.Drawing.Point(33, 175)
        Me.chkHidePRate.Name = "chkHidePRate"
        Me.chkHidePRate.Size = New System.Drawing.Size(84, 17)
        Me.chkHidePRate.TabIndex = 33
        Me.chkHidePRate.Text = "Hide P.Rate"
        Me.chkHidePRate.UseVisualStyleBackColor = True
        '
        'chkSummarizeInvoice
        '
        Me.chkSummarizeInvoice.AutoSize = True
        Me.chkSummarizeInvoice.Location = New System.Drawing.Point(33, 55)
        Me.chkSummarizeInvoice.Name = "chkSummarizeInvoice"
        Me.chkSummarizeInvoice.Size = New System.Drawing.Size(115, 17)
        Me.chkSummarizeInvoice.TabIndex = 31
        Me.chkSummarizeInvoice.Text = "Summarize Invoice"
        Me.chkSummarizeInvoice.UseVisualStyleBackColor = True
        '
        'chkCounter
        '
        Me.chkCounter.AutoSize = True
        Me.chkCounter.Location = New System.Drawing.Point(33, 103)
        Me.chkCounter.Name = "chkCounter"
        Me.chkCounter.Size = New System.Drawing.Size(63, 17)
        Me.chkCounter.TabIndex = 32
        Me.chkCounter.Text = "Counter"
        Me.chkCounter.UseVisualStyleBackColor = True
        '
        'chkItemDescription
        '
        Me.chkItemDescription.AutoSize = True
        Me.chkItemDescription.Location = New System.Drawing.Point(33, 151)
        Me.chkItemDescription.Name = "chkItemDescription"
        Me.chkItemDescription.Size = New System.Drawing.Size(102, 17)
        Me.chkItemDescription.TabIndex = 27
        Me.chkItemDescription.Text = "Item Description"
        Me.chkItemDescription.UseVisualStyleBackColor = True
        '
        'chkAutoRoundoff
        '
        Me.chkAutoRoundoff.AutoSize = True
        Me.chkAutoRoundoff.Location = New System.Drawing.Point(33, 127)
        Me.chkAutoRoundoff.Name = "chkAutoRoundoff"
        Me.chkAutoRoundoff.Size = New System.Drawing.Size(95, 17)
        Me.chkAutoRoundoff.TabIndex = 30
        Me.chkAutoRoundoff.Text = "Auto Roundoff"
        Me.chkAutoRoundoff.UseVisualStyleBackColor = True
        '
        'chkEditSaleRate
        '
        Me.chkEditSaleRate.AutoSize = True
        Me.chkEditSaleRate.Checked = True
        Me.chkEditSaleRate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEditSaleRate.Location = New System.Drawing.Point(33, 31)
        Me.chkEditSaleRate.Name = "chkEditSaleRate"
        Me.chkEditSaleRate.Size = New System.Drawing.Size(100, 17)
        Me.chkEditSaleRate.TabIndex = 4
        Me.chkEditSaleRate.Text = "Lock Sale Rate"
        Me.chkEditSaleRate.UseVisualStyleBackColor = True
        '
        'chkCashDesk
        '
        Me.chkCashDesk.AutoSize = True
        Me.chkCashDesk.Location = New System.Drawing.Point(33, 79)
        Me.chkCashDesk.Name = "chkCashDesk"
        Me.chkCashDesk.Size = New System.Drawing.Size(78, 17)
        Me.chkCashDesk.TabIndex = 28
        Me.chkCashDesk.Text = "Cash Desk"
        Me.chkCashDesk.UseVisualStyleBackColor = True
        '
        'tabVoucher
        '
        Me.tabVoucher.Controls.Add(Me.clbVch)
        Me.tabVoucher.Location = New System.Drawing.Point(4, 22)
        Me.tabVoucher.Name = "tabVoucher"
        Me.tabVoucher.Size = New System.Drawing.Size(499, 263)
        Me.tabVoucher.TabIndex = 2
        Me.tabVoucher.Text = "Voucher"
        Me.tabVoucher.UseVisualStyleBackColor = True
        '
        'clbVch
        '
        Me.clbVch.ColumnWidth = 200
        Me.clbVch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbVch.FormattingEnabled = True
        Me.clbVch.Location = New System.Drawing.Point(3, 21)
        Me.clbVch.MultiColumn = True
        Me.clbVch.Name = "clbVch"
        Me.clbVch.Size = New System.Drawing.Size(493, 228)
        Me.clbVch.TabIndex = 110
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.chkTSLive)
        Me.tabAdvanced.Controls.Add(Me.chkGroupItem)
        Me.tabAdvanced.Controls.Add(Me.gbPoleDisplay)
        Me.tabAdvanced.Controls.Add(Me.chkSecondDisplay)
        Me.tabAdvanced.Controls.Add(Me.chkSerialNo)
        Me.tabAdvanced.Controls.Add(Me.chkCreditManager)
        Me.tabAdvanced.Controls.Add(Me.chkSalesUnit)
        Me.tabAdvanced.Controls.Add(Me.chkPriceList)
        Me.tabAdvanced.Controls.Add(Me.chkLabelPrinting)
        Me.tabAdvanced.Controls.Add(Me.chkPayroll)
        Me.tabAdvanced.Controls.Add(Me.chkScheme)
        Me.tabAdvanced.Controls.Add(Me.chkPacking)
        Me.tabAdvanced.Controls.Add(Me.chkLoyaltyCard)
        Me.tabAdvanced.Controls.Add(Me.chkOffer)
        Me.tabAdvanced.Controls.Add(Me.chkBarcode)
        Me.tabAdvanced.Controls.Add(Me.gbBatchCode)
        Me.tabAdvanced.Controls.Add(Me.chkBillWise)
        Me.tabAdvanced.Controls.Add(Me.GroupBox4)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Size = New System.Drawing.Size(499, 263)
        Me.tabAdvanced.TabIndex = 4
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'chkTSLive
        '
        Me.chkTSLive.AutoSize = True
        Me.chkTSLive.Location = New System.Drawing.Point(255, 174)
        Me.chkTSLive.Name = "chkTSLive"
        Me.chkTSLive.Size = New System.Drawing.Size(63, 17)
        Me.chkTSLive.TabIndex = 54
        Me.chkTSLive.Text = "TS Live"
        Me.chkTSLive.UseVisualStyleBackColor = True
        '
        'chkGroupItem
        '
        Me.chkGroupItem.AutoSize = True
        Me.chkGroupItem.Location = New System.Drawing.Point(380, 149)
        Me.chkGroupItem.Name = "chkGroupItem"
        Me.chkGroupItem.Size = New System.Drawing.Size(78, 17)
        Me.chkGroupItem.TabIndex = 53
        Me.chkGroupItem.Text = "Group Item"
        Me.chkGroupItem.UseVisualStyleBackColor = True
        '
        'gbPoleDisplay
        '
        Me.gbPoleDisplay.Controls.Add(Me.chkPoleDisplay)
        Me.gbPoleDisplay.Controls.Add(Me.Label12)
        Me.gbPoleDisplay.Controls.Add(Me.txtPoleDisplayPort)
        Me.gbPoleDisplay.Location = New System.Drawing.Point(28, 199)
        Me.gbPoleDisplay.Name = "gbPoleDisplay"
        Me.gbPoleDisplay.Size = New System.Drawing.Size(200, 55)
        Me.gbPoleDisplay.TabIndex = 52
        Me.gbPoleDisplay.TabStop = False
        Me.gbPoleDisplay.Text = "Pole Display"
        '
        'chkPoleDisplay
        '
        Me.chkPoleDisplay.AutoSize = True
        Me.chkPoleDisplay.Location = New System.Drawing.Point(74, 0)
        Me.chkPoleDisplay.Name = "chkPoleDisplay"
        Me.chkPoleDisplay.Size = New System.Drawing.Size(15, 14)
        Me.chkPoleDisplay.TabIndex = 42
        Me.chkPoleDisplay.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(26, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "PORT :"
        '
        'txtPoleDisplayPort
        '
        Me.txtPoleDisplayPort.Location = New System.Drawing.Point(74, 23)
        Me.txtPoleDisplayPort.Name = "txtPoleDisplayPort"
        Me.txtPoleDisplayPort.Size = New System.Drawing.Size(70, 20)
        Me.txtPoleDisplayPort.TabIndex = 31
        '
        'chkSecondDisplay
        '
        Me.chkSecondDisplay.AutoSize = True
        Me.chkSecondDisplay.Location = New System.Drawing.Point(380, 124)
        Me.chkSecondDisplay.Name = "chkSecondDisplay"
        Me.chkSecondDisplay.Size = New System.Drawing.Size(100, 17)
        Me.chkSecondDisplay.TabIndex = 48
        Me.chkSecondDisplay.Text = "Second Display"
        Me.chkSecondDisplay.UseVisualStyleBackColor = True
        '
        'chkSerialNo
        '
        Me.chkSerialNo.AutoSize = True
        Me.chkSerialNo.Location = New System.Drawing.Point(380, 101)
        Me.chkSerialNo.Name = "chkSerialNo"
        Me.chkSerialNo.Size = New System.Drawing.Size(92, 17)
        Me.chkSerialNo.TabIndex = 47
        Me.chkSerialNo.Text = "Serial Number"
        Me.chkSerialNo.UseVisualStyleBackColor = True
        '
        'chkCreditManager
        '
        Me.chkCreditManager.AutoSize = True
        Me.chkCreditManager.Location = New System.Drawing.Point(380, 76)
        Me.chkCreditManager.Name = "chkCreditManager"
        Me.chkCreditManager.Size = New System.Drawing.Size(98, 17)
        Me.chkCreditManager.TabIndex = 46
        Me.chkCreditManager.TabStop = False
        Me.chkCreditManager.Text = "Credit Manager"
        Me.chkCreditManager.UseVisualStyleBackColor = True
        '
        'chkSalesUnit
        '
        Me.chkSalesUnit.AutoSize = True
        Me.chkSalesUnit.Location = New System.Drawing.Point(381, 50)
        Me.chkSalesUnit.Name = "chkSalesUnit"
        Me.chkSalesUnit.Size = New System.Drawing.Size(74, 17)
        Me.chkSalesUnit.TabIndex = 45
        Me.chkSalesUnit.Text = "Sales Unit"
        Me.chkSalesUnit.UseVisualStyleBackColor = True
        '
        'chkPriceList
        '
        Me.chkPriceList.AutoSize = True
        Me.chkPriceList.Location = New System.Drawing.Point(380, 23)
        Me.chkPriceList.Name = "chkPriceList"
        Me.chkPriceList.Size = New System.Drawing.Size(69, 17)
        Me.chkPriceList.TabIndex = 44
        Me.chkPriceList.Text = "Price List"
        Me.chkPriceList.UseVisualStyleBackColor = True
        '
        'chkLabelPrinting
        '
        Me.chkLabelPrinting.AutoSize = True
        Me.chkLabelPrinting.Location = New System.Drawing.Point(255, 149)
        Me.chkLabelPrinting.Name = "chkLabelPrinting"
        Me.chkLabelPrinting.Size = New System.Drawing.Size(76, 17)
        Me.chkLabelPrinting.TabIndex = 37
        Me.chkLabelPrinting.Text = "Label Print"
        Me.chkLabelPrinting.UseVisualStyleBackColor = True
        '
        'chkPayroll
        '
        Me.chkPayroll.AutoSize = True
        Me.chkPayroll.Location = New System.Drawing.Point(255, 125)
        Me.chkPayroll.Name = "chkPayroll"
        Me.chkPayroll.Size = New System.Drawing.Size(57, 17)
        Me.chkPayroll.TabIndex = 36
        Me.chkPayroll.Text = "Payroll"
        Me.chkPayroll.UseVisualStyleBackColor = True
        '
        'chkScheme
        '
        Me.chkScheme.AutoSize = True
        Me.chkScheme.Location = New System.Drawing.Point(255, 50)
        Me.chkScheme.Name = "chkScheme"
        Me.chkScheme.Size = New System.Drawing.Size(65, 17)
        Me.chkScheme.TabIndex = 35
        Me.chkScheme.Text = "Scheme"
        Me.chkScheme.UseVisualStyleBackColor = True
        '
        'chkPacking
        '
        Me.chkPacking.AutoSize = True
        Me.chkPacking.Location = New System.Drawing.Point(255, 101)
        Me.chkPacking.Name = "chkPacking"
        Me.chkPacking.Size = New System.Drawing.Size(65, 17)
        Me.chkPacking.TabIndex = 34
        Me.chkPacking.Text = "Packing"
        Me.chkPacking.UseVisualStyleBackColor = True
        '
        'chkLoyaltyCard
        '
        Me.chkLoyaltyCard.AutoSize = True
        Me.chkLoyaltyCard.Location = New System.Drawing.Point(255, 76)
        Me.chkLoyaltyCard.Name = "chkLoyaltyCard"
        Me.chkLoyaltyCard.Size = New System.Drawing.Size(84, 17)
        Me.chkLoyaltyCard.TabIndex = 33
        Me.chkLoyaltyCard.Text = "Loyalty Card"
        Me.chkLoyaltyCard.UseVisualStyleBackColor = True
        '
        'chkOffer
        '
        Me.chkOffer.AutoSize = True
        Me.chkOffer.Location = New System.Drawing.Point(255, 23)
        Me.chkOffer.Name = "chkOffer"
        Me.chkOffer.Size = New System.Drawing.Size(49, 17)
        Me.chkOffer.TabIndex = 32
        Me.chkOffer.Text = "Offer"
        Me.chkOffer.UseVisualStyleBackColor = True
        '
        'chkBarcode
        '
        Me.chkBarcode.AutoSize = True
        Me.chkBarcode.Location = New System.Drawing.Point(54, 16)
        Me.chkBarcode.Name = "chkBarcode"
        Me.chkBarcode.Size = New System.Drawing.Size(102, 17)
        Me.chkBarcode.TabIndex = 7
        Me.chkBarcode.Text = "Enable Barcode"
        Me.chkBarcode.UseVisualStyleBackColor = True
        '
        'gbBatchCode
        '
        Me.gbBatchCode.Controls.Add(Me.chkAutoWSBatch)
        Me.gbBatchCode.Controls.Add(Me.Label11)
        Me.gbBatchCode.Controls.Add(Me.chkMultipleBatchRate)
        Me.gbBatchCode.Controls.Add(Me.chkSize)
        Me.gbBatchCode.Controls.Add(Me.txtBatchPrefix)
        Me.gbBatchCode.Controls.Add(Me.chkExpiryDate)
        Me.gbBatchCode.Location = New System.Drawing.Point(28, 18)
        Me.gbBatchCode.Name = "gbBatchCode"
        Me.gbBatchCode.Size = New System.Drawing.Size(200, 147)
        Me.gbBatchCode.TabIndex = 31
        Me.gbBatchCode.TabStop = False
        '
        'chkAutoWSBatch
        '
        Me.chkAutoWSBatch.AutoSize = True
        Me.chkAutoWSBatch.Location = New System.Drawing.Point(26, 121)
        Me.chkAutoWSBatch.Name = "chkAutoWSBatch"
        Me.chkAutoWSBatch.Size = New System.Drawing.Size(100, 17)
        Me.chkAutoWSBatch.TabIndex = 40
        Me.chkAutoWSBatch.Text = "Auto WS Batch"
        Me.chkAutoWSBatch.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 97)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Batch Prefix :"
        '
        'chkMultipleBatchRate
        '
        Me.chkMultipleBatchRate.AutoSize = True
        Me.chkMultipleBatchRate.Location = New System.Drawing.Point(26, 24)
        Me.chkMultipleBatchRate.Name = "chkMultipleBatchRate"
        Me.chkMultipleBatchRate.Size = New System.Drawing.Size(119, 17)
        Me.chkMultipleBatchRate.TabIndex = 28
        Me.chkMultipleBatchRate.Text = "Multiple Batch Rate"
        Me.chkMultipleBatchRate.UseVisualStyleBackColor = True
        '
        'chkSize
        '
        Me.chkSize.AutoSize = True
        Me.chkSize.Location = New System.Drawing.Point(26, 70)
        Me.chkSize.Name = "chkSize"
        Me.chkSize.Size = New System.Drawing.Size(119, 17)
        Me.chkSize.TabIndex = 30
        Me.chkSize.Text = "Batch Size Property"
        Me.chkSize.UseVisualStyleBackColor = True
        '
        'txtBatchPrefix
        '
        Me.txtBatchPrefix.Location = New System.Drawing.Point(88, 93)
        Me.txtBatchPrefix.Name = "txtBatchPrefix"
        Me.txtBatchPrefix.Size = New System.Drawing.Size(70, 20)
        Me.txtBatchPrefix.TabIndex = 32
        '
        'chkExpiryDate
        '
        Me.chkExpiryDate.AutoSize = True
        Me.chkExpiryDate.Location = New System.Drawing.Point(26, 47)
        Me.chkExpiryDate.Name = "chkExpiryDate"
        Me.chkExpiryDate.Size = New System.Drawing.Size(111, 17)
        Me.chkExpiryDate.TabIndex = 29
        Me.chkExpiryDate.Text = "Batch Expiry Date"
        Me.chkExpiryDate.UseVisualStyleBackColor = True
        '
        'chkBillWise
        '
        Me.chkBillWise.AutoSize = True
        Me.chkBillWise.Location = New System.Drawing.Point(47, 174)
        Me.chkBillWise.Name = "chkBillWise"
        Me.chkBillWise.Size = New System.Drawing.Size(123, 17)
        Me.chkBillWise.TabIndex = 27
        Me.chkBillWise.Text = "Bill Wise Accounting"
        Me.chkBillWise.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPaise)
        Me.GroupBox4.Controls.Add(Me.txtRupees)
        Me.GroupBox4.Location = New System.Drawing.Point(250, 199)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(235, 51)
        Me.GroupBox4.TabIndex = 51
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Currency "
        '
        'txtPaise
        '
        Me.txtPaise.Location = New System.Drawing.Point(122, 19)
        Me.txtPaise.Name = "txtPaise"
        Me.txtPaise.Size = New System.Drawing.Size(100, 20)
        Me.txtPaise.TabIndex = 50
        Me.txtPaise.Text = "Fils"
        '
        'txtRupees
        '
        Me.txtRupees.Location = New System.Drawing.Point(16, 19)
        Me.txtRupees.Name = "txtRupees"
        Me.txtRupees.Size = New System.Drawing.Size(100, 20)
        Me.txtRupees.TabIndex = 49
        Me.txtRupees.Text = "Dirham"
        '
        'tabBackup
        '
        Me.tabBackup.Controls.Add(Me.GroupBox1)
        Me.tabBackup.Location = New System.Drawing.Point(4, 22)
        Me.tabBackup.Name = "tabBackup"
        Me.tabBackup.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBackup.Size = New System.Drawing.Size(499, 263)
        Me.tabBackup.TabIndex = 5
        Me.tabBackup.Text = "Backup"
        Me.tabBackup.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnBackupPath)
        Me.GroupBox1.Controls.Add(Me.chkAutoBackup)
        Me.GroupBox1.Controls.Add(Me.lblBackupPath)
        Me.GroupBox1.Controls.Add(Me.txtBackupPath)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(358, 78)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto Backup"
        '
        'btnBackupPath
        '
        Me.btnBackupPath.Location = New System.Drawing.Point(299, 41)
        Me.btnBackupPath.Name = "btnBackupPath"
        Me.btnBackupPath.Size = New System.Drawing.Size(49, 23)
        Me.btnBackupPath.TabIndex = 3
        Me.btnBackupPath.Text = ">"
        Me.btnBackupPath.UseVisualStyleBackColor = True
        '
        'chkAutoBackup
        '
        Me.chkAutoBackup.AutoSize = True
        Me.chkAutoBackup.Checked = True
        Me.chkAutoBackup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoBackup.Location = New System.Drawing.Point(207, 21)
        Me.chkAutoBackup.Name = "chkAutoBackup"
        Me.chkAutoBackup.Size = New System.Drawing.Size(88, 17)
        Me.chkAutoBackup.TabIndex = 2
        Me.chkAutoBackup.Text = "Auto Backup"
        Me.chkAutoBackup.UseVisualStyleBackColor = True
        '
        'lblBackupPath
        '
        Me.lblBackupPath.AutoSize = True
        Me.lblBackupPath.Location = New System.Drawing.Point(16, 25)
        Me.lblBackupPath.Name = "lblBackupPath"
        Me.lblBackupPath.Size = New System.Drawing.Size(75, 13)
        Me.lblBackupPath.TabIndex = 1
        Me.lblBackupPath.Text = "Backup Path :"
        '
        'txtBackupPath
        '
        Me.txtBackupPath.BackColor = System.Drawing.Color.White
        Me.txtBackupPath.Location = New System.Drawing.Point(19, 42)
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.ReadOnly = True
        Me.txtBackupPath.Size = New System.Drawing.Size(276, 20)
        Me.txtBackupPath.TabIndex = 0
        Me.txtBackupPath.Text = "C:\TSDATA\TPV\Backup"
        '
        'tabCtrlPanel
        '
        Me.tabCtrlPanel.Controls.Add(Me.dtpRegExpiryDate)
        Me.tabCtrlPanel.Controls.Add(Me.chkRegExpiry)
        Me.tabCtrlPanel.Controls.Add(Me.btnSetup)
        Me.tabCtrlPanel.Controls.Add(Me.btnClearSales)
        Me.tabCtrlPanel.Controls.Add(Me.btnClearTransWithBatch)
        Me.tabCtrlPanel.Controls.Add(Me.btnSalesIncl)
        Me.tabCtrlPanel.Controls.Add(Me.btnSalesExcl)
        Me.tabCtrlPanel.Controls.Add(Me.GroupBox5)
        Me.tabCtrlPanel.Controls.Add(Me.btnUpdate)
        Me.tabCtrlPanel.Controls.Add(Me.btnClearMasters)
        Me.tabCtrlPanel.Controls.Add(Me.btnClearTransactions)
        Me.tabCtrlPanel.Location = New System.Drawing.Point(4, 22)
        Me.tabCtrlPanel.Name = "tabCtrlPanel"
        Me.tabCtrlPanel.Size = New System.Drawing.Size(499, 263)
        Me.tabCtrlPanel.TabIndex = 3
        Me.tabCtrlPanel.Text = "Control Panel"
        Me.tabCtrlPanel.UseVisualStyleBackColor = True
        '
        'dtpRegExpiryDate
        '
        Me.dtpRegExpiryDate.Enabled = False
        Me.dtpRegExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRegExpiryDate.Location = New System.Drawing.Point(298, 216)
        Me.dtpRegExpiryDate.Name = "dtpRegExpiryDate"
        Me.dtpRegExpiryDate.Size = New System.Drawing.Size(128, 20)
        Me.dtpRegExpiryDate.TabIndex = 13
        '
        'chkRegExpiry
        '
        Me.chkRegExpiry.AutoSize = True
        Me.chkRegExpiry.Enabled = False
        Me.chkRegExpiry.Location = New System.Drawing.Point(300, 195)
        Me.chkRegExpiry.Name = "chkRegExpiry"
        Me.chkRegExpiry.Size = New System.Drawing.Size(77, 17)
        Me.chkRegExpiry.TabIndex = 12
        Me.chkRegExpiry.Text = "Reg.Expiry"
        Me.chkRegExpiry.UseVisualStyleBackColor = True
        '
        'btnSetup
        '
        Me.btnSetup.Location = New System.Drawing.Point(36, 177)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(117, 23)
        Me.btnSetup.TabIndex = 11
        Me.btnSetup.Text = "Setup"
        Me.btnSetup.UseVisualStyleBackColor = True
        Me.btnSetup.Visible = False
        '
        'btnClearSales
        '
        Me.btnClearSales.Location = New System.Drawing.Point(36, 135)
        Me.btnClearSales.Name = "btnClearSales"
        Me.btnClearSales.Size = New System.Drawing.Size(200, 27)
        Me.btnClearSales.TabIndex = 10
        Me.btnClearSales.Text = "Clear All Sales"
        Me.btnClearSales.UseVisualStyleBackColor = True
        '
        'btnClearTransWithBatch
        '
        Me.btnClearTransWithBatch.Location = New System.Drawing.Point(36, 63)
        Me.btnClearTransWithBatch.Name = "btnClearTransWithBatch"
        Me.btnClearTransWithBatch.Size = New System.Drawing.Size(200, 28)
        Me.btnClearTransWithBatch.TabIndex = 9
        Me.btnClearTransWithBatch.Text = "Clear  Transactions With Batch"
        Me.btnClearTransWithBatch.UseVisualStyleBackColor = True
        '
        'btnSalesIncl
        '
        Me.btnSalesIncl.Location = New System.Drawing.Point(298, 144)
        Me.btnSalesIncl.Name = "btnSalesIncl"
        Me.btnSalesIncl.Size = New System.Drawing.Size(130, 25)
        Me.btnSalesIncl.TabIndex = 8
        Me.btnSalesIncl.Text = "Set Items to Sales Incl"
        Me.btnSalesIncl.UseVisualStyleBackColor = True
        '
        'btnSalesExcl
        '
        Me.btnSalesExcl.Location = New System.Drawing.Point(298, 113)
        Me.btnSalesExcl.Name = "btnSalesExcl"
        Me.btnSalesExcl.Size = New System.Drawing.Size(130, 25)
        Me.btnSalesExcl.TabIndex = 7
        Me.btnSalesExcl.Text = "Set Items to Sales Excl"
        Me.btnSalesExcl.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.cboVchType)
        Me.GroupBox5.Controls.Add(Me.btnReindex)
        Me.GroupBox5.Location = New System.Drawing.Point(263, 20)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(200, 86)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(34, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "VchType :"
        '
        'cboVchType
        '
        Me.cboVchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVchType.FormattingEnabled = True
        Me.cboVchType.Location = New System.Drawing.Point(35, 27)
        Me.cboVchType.Name = "cboVchType"
        Me.cboVchType.Size = New System.Drawing.Size(130, 21)
        Me.cboVchType.TabIndex = 2
        '
        'btnReindex
        '
        Me.btnReindex.Location = New System.Drawing.Point(35, 53)
        Me.btnReindex.Name = "btnReindex"
        Me.btnReindex.Size = New System.Drawing.Size(130, 23)
        Me.btnReindex.TabIndex = 1
        Me.btnReindex.Text = "Reindex"
        Me.btnReindex.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(36, 209)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(198, 27)
        Me.btnUpdate.TabIndex = 2
        Me.btnUpdate.Text = "System Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnClearMasters
        '
        Me.btnClearMasters.Location = New System.Drawing.Point(36, 99)
        Me.btnClearMasters.Name = "btnClearMasters"
        Me.btnClearMasters.Size = New System.Drawing.Size(200, 28)
        Me.btnClearMasters.TabIndex = 1
        Me.btnClearMasters.Text = "Clear All Data"
        Me.btnClearMasters.UseVisualStyleBackColor = True
        '
        'btnClearTransactions
        '
        Me.btnClearTransactions.Location = New System.Drawing.Point(36, 27)
        Me.btnClearTransactions.Name = "btnClearTransactions"
        Me.btnClearTransactions.Size = New System.Drawing.Size(200, 28)
        Me.btnClearTransactions.TabIndex = 0
        Me.btnClearTransactions.Text = "Clear All Transactions"
        Me.btnClearTransactions.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(324, 296)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(409, 296)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'bwTSL
        '
        '
        'frmApplicationSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 323)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmApplicationSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Application Settings"
        Me.tabMain.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.upBillAmountRound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.upPriceRound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.upQtyRound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.upCurrencyRound, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSales.ResumeLayout(False)
        Me.tabSales.PerformLayout()
        Me.tabVoucher.ResumeLayout(False)
        Me.tabAdvanced.ResumeLayout(False)
        Me.tabAdvanced.PerformLayout()
        Me.gbPoleDisplay.ResumeLayout(False)
        Me.gbPoleDisplay.PerformLayout()
        Me.gbBatchCode.ResumeLayout(False)
        Me.gbBatchCode.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tabBackup.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabCtrlPanel.ResumeLayout(False)
        Me.tabCtrlPanel.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tabVoucher As System.Windows.Forms.TabPage
    Friend WithEvents tabCtrlPanel As System.Windows.Forms.TabPage
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnClearMasters As System.Windows.Forms.Button
    Friend WithEvents btnClearTransactions As System.Windows.Forms.Button
    Friend WithEvents chkUpdateItemRate As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents chkItemDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkFree As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents upCurrencyRound As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents upPriceRound As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents upQtyRound As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkBarcode As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedSearch As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillWise As System.Windows.Forms.CheckBox
    Friend WithEvents chkMultipleBatchRate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents upBillAmountRound As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkNoteProcessing As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrderProcessing As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpiryDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize As System.Windows.Forms.CheckBox
    Friend WithEvents gbBatchCode As System.Windows.Forms.GroupBox
    Friend WithEvents clbVch As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkOffer As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoyaltyCard As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVATPer As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBatchPrefix As System.Windows.Forms.TextBox
    Friend WithEvents btnSalesIncl As System.Windows.Forms.Button
    Friend WithEvents btnSalesExcl As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboVchType As System.Windows.Forms.ComboBox
    Friend WithEvents btnReindex As System.Windows.Forms.Button
    Friend WithEvents chkPacking As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearTransWithBatch As System.Windows.Forms.Button
    Friend WithEvents btnClearSales As System.Windows.Forms.Button
    Friend WithEvents chkScheme As System.Windows.Forms.CheckBox
    Friend WithEvents chkPayroll As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabelPrinting As System.Windows.Forms.CheckBox
    Friend WithEvents chkBlockNegativeStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoWSBatch As System.Windows.Forms.CheckBox
    Friend WithEvents chkPriceRangeLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintMessage As System.Windows.Forms.CheckBox
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents tabBackup As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBackupPath As System.Windows.Forms.Button
    Friend WithEvents chkAutoBackup As System.Windows.Forms.CheckBox
    Friend WithEvents lblBackupPath As System.Windows.Forms.Label
    Friend WithEvents txtBackupPath As System.Windows.Forms.TextBox
    Friend WithEvents chkLockCostCenter As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockMixedMode As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreditManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesUnit As System.Windows.Forms.CheckBox
    Friend WithEvents chkPriceList As System.Windows.Forms.CheckBox
    Friend WithEvents chkSerialNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSecondDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPaise As System.Windows.Forms.TextBox
    Friend WithEvents txtRupees As System.Windows.Forms.TextBox
    Friend WithEvents gbPoleDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents chkPoleDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPoleDisplayPort As System.Windows.Forms.TextBox
    Friend WithEvents tabSales As System.Windows.Forms.TabPage
    Friend WithEvents chkDisableCashDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkHidePRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkSummarizeInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkCounter As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemDescription As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRoundoff As System.Windows.Forms.CheckBox
    Friend WithEvents chkEditSaleRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkCashDesk As System.Windows.Forms.CheckBox
    Friend WithEvents chkDiscountPermission As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowZeroBill As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupItem As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintMNFBarcode As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeExpense As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomerRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkTSLive As System.Windows.Forms.CheckBox
    Friend WithEvents chkROLReminder As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegExpiry As System.Windows.Forms.CheckBox
    Friend WithEvents dtpRegExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkShowPRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoiceDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkLooseItem As System.Windows.Forms.CheckBox
End Class
