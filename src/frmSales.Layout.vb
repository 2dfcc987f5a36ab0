Imports System.ComponentModel
Imports FlexCell
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Strings
Imports System.Math
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports QRCoder.QRCodeGenerator
Imports System.Web.HttpUtility
Imports Trader.frmSales

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Designer"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmSales))
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblTaxAmt = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblTaxableAmt = New System.Windows.Forms.Label()
        Me.lblNonTaxAmt = New System.Windows.Forms.Label()
        Me.lblItemDiscount = New System.Windows.Forms.Label()
        Me.lblGrossAmt = New System.Windows.Forms.Label()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.lblNarration = New System.Windows.Forms.Label()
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
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.txtRoundOff = New System.Windows.Forms.TextBox()
        Me.lblRoundOff = New System.Windows.Forms.Label()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.grd = New FlexCell.Grid()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PDFToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CancelToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cboCopy = New System.Windows.Forms.ComboBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.cboPrintScheme = New System.Windows.Forms.ComboBox()
        Me.btnPrintDesign = New System.Windows.Forms.Button()
        Me.cboTaxMode = New System.Windows.Forms.ComboBox()
        Me.lblFree = New System.Windows.Forms.Label()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.lblAmount1 = New System.Windows.Forms.Label()
        Me.lblSOH = New System.Windows.Forms.Label()
        Me.lblSOH1 = New System.Windows.Forms.Label()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.tabFooter = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.txtInvDisPer = New System.Windows.Forms.TextBox()
        Me.txtInvDiscount = New System.Windows.Forms.TextBox()
        Me.lblQuickReceipt = New System.Windows.Forms.Label()
        Me.txtQuickReceipt = New System.Windows.Forms.TextBox()
        Me.tabAdvanced = New System.Windows.Forms.TabPage()
        Me.cboJobCard = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblDeliveryNoteNo = New System.Windows.Forms.Label()
        Me.lblSalesOrderNo = New System.Windows.Forms.Label()
        Me.lblPrevBalance = New System.Windows.Forms.Label()
        Me.lblPayMethod = New System.Windows.Forms.Label()
        Me.lblUPIAmount = New System.Windows.Forms.Label()
        Me.lblCardAmount = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.lblCash = New System.Windows.Forms.Label()
        Me.lblBankLedger = New System.Windows.Forms.Label()
        Me.cboSalesOrder = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboDeliveryNote = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabNote = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDONo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLPONo = New System.Windows.Forms.TextBox()
        Me.cboTransportationMode = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDeliveryDateTime = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtVehicleNo = New System.Windows.Forms.TextBox()
        Me.txtPlaceOfSupply = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.lblCardScheme = New System.Windows.Forms.Label()
        Me.txtPartyGSTIN = New System.Windows.Forms.TextBox()
        Me.chkTax = New System.Windows.Forms.CheckBox()
        Me.gbMode = New System.Windows.Forms.GroupBox()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.cboCounter = New System.Windows.Forms.ComboBox()
        Me.cboCardScheme = New System.Windows.Forms.ComboBox()
        Me.lblPoint = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.tabCustomerRate = New System.Windows.Forms.TabPage()
        Me.grdCustomerRate = New FlexCell.Grid()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.lblMobileNo = New System.Windows.Forms.Label()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.lblLedgerBalance = New System.Windows.Forms.Label()
        Me.bwLive = New System.ComponentModel.BackgroundWorker()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.grdMenu.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabFooter.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.tabNote.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.tabCustomerRate.SuspendLayout()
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
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.ResetMenuItem.Text = "Reset"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(116, 46)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Value = New Date(2009, 12, 22, 0, 0, 0, 0)
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(10, 46)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.ReadOnly = True
        Me.txtInvNo.Size = New System.Drawing.Size(100, 20)
        Me.txtInvNo.TabIndex = 1
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit", "Card", "Mixed"})
        Me.cboMOP.Location = New System.Drawing.Point(223, 46)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(110, 21)
        Me.cboMOP.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "InvNo :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(223, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "MOP :"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(454, 30)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(57, 13)
        Me.lblParty.TabIndex = 10
        Me.lblParty.Text = "Customer :"
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.Location = New System.Drawing.Point(593, 13)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(110, 23)
        Me.lblTaxAmt.TabIndex = 14
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.Location = New System.Drawing.Point(7, 13)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(110, 23)
        Me.lblQty.TabIndex = 26
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.Location = New System.Drawing.Point(471, 13)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(120, 23)
        Me.lblTaxableAmt.TabIndex = 15
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNonTaxAmt
        '
        Me.lblNonTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonTaxAmt.Location = New System.Drawing.Point(350, 13)
        Me.lblNonTaxAmt.Name = "lblNonTaxAmt"
        Me.lblNonTaxAmt.Size = New System.Drawing.Size(120, 23)
        Me.lblNonTaxAmt.TabIndex = 20
        Me.lblNonTaxAmt.Text = "0.00"
        Me.lblNonTaxAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblItemDiscount
        '
        Me.lblItemDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemDiscount.Location = New System.Drawing.Point(229, 13)
        Me.lblItemDiscount.Name = "lblItemDiscount"
        Me.lblItemDiscount.Size = New System.Drawing.Size(120, 23)
        Me.lblItemDiscount.TabIndex = 22
        Me.lblItemDiscount.Text = "0.00"
        Me.lblItemDiscount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGrossAmt.Location = New System.Drawing.Point(229, 13)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(120, 23)
        Me.lblGrossAmt.TabIndex = 24
        Me.lblGrossAmt.Text = "0.00"
        Me.lblGrossAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(299, 58)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(386, 43)
        Me.lblTotal1.TabIndex = 31
        '
        'cboSalesMan
        '
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(7, 80)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, 21)
        Me.cboSalesMan.TabIndex = 30
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(7, 593)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(985, 20)
        Me.txtNarration.TabIndex = 38
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(461, 576)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, 13)
        Me.lblNarration.TabIndex = 39
        Me.lblNarration.Text = "<< Narration >>"
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(5, 64)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, 13)
        Me.lblSalesMan.TabIndex = 29
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'txtDiscount
        '
        Me.txtDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiscount.Location = New System.Drawing.Point(881, 63)
        Me.txtDiscount.MaxLength = 9
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(96, 20)
        Me.txtDiscount.TabIndex = 35
        Me.txtDiscount.Text = "0.00"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(774, 67)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(55, 13)
        Me.lblDiscount.TabIndex = 33
        Me.lblDiscount.Text = "Discount :"
        '
        'txtOtherExpense
        '
        Me.txtOtherExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherExpense.Location = New System.Drawing.Point(833, 42)
        Me.txtOtherExpense.MaxLength = 9
        Me.txtOtherExpense.Name = "txtOtherExpense"
        Me.txtOtherExpense.Size = New System.Drawing.Size(144, 20)
        Me.txtOtherExpense.TabIndex = 32
        Me.txtOtherExpense.Text = "0.00"
        Me.txtOtherExpense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOtherExpense
        '
        Me.lblOtherExpense.AutoSize = True
        Me.lblOtherExpense.Location = New System.Drawing.Point(746, 45)
        Me.lblOtherExpense.Name = "lblOtherExpense"
        Me.lblOtherExpense.Size = New System.Drawing.Size(83, 13)
        Me.lblOtherExpense.TabIndex = 31
        Me.lblOtherExpense.Text = "Other Expense :"
        '
        'lblFree1
        '
        Me.lblFree1.AutoSize = True
        Me.lblFree1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblFree1.Location = New System.Drawing.Point(158, 6)
        Me.lblFree1.Name = "lblFree1"
        Me.lblFree1.Size = New System.Drawing.Size(29, 13)
        Me.lblFree1.TabIndex = 18
        Me.lblFree1.Text = "Free"
        '
        'lblNonTaxAmt1
        '
        Me.lblNonTaxAmt1.AutoSize = True
        Me.lblNonTaxAmt1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonTaxAmt1.Location = New System.Drawing.Point(377, 7)
        Me.lblNonTaxAmt1.Name = "lblNonTaxAmt1"
        Me.lblNonTaxAmt1.Size = New System.Drawing.Size(69, 13)
        Me.lblNonTaxAmt1.TabIndex = 19
        Me.lblNonTaxAmt1.Text = "Non Taxable"
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(509, 7)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(44, 13)
        Me.lblTaxableAmt1.TabIndex = 17
        Me.lblTaxableAmt1.Text = "Taxable"
        '
        'lblItemDiscount1
        '
        Me.lblItemDiscount1.AutoSize = True
        Me.lblItemDiscount1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemDiscount1.Location = New System.Drawing.Point(252, 6)
        Me.lblItemDiscount1.Name = "lblItemDiscount1"
        Me.lblItemDiscount1.Size = New System.Drawing.Size(78, 13)
        Me.lblItemDiscount1.TabIndex = 21
        Me.lblItemDiscount1.Text = "Item Discount"
        '
        'lblGrossAmt1
        '
        Me.lblGrossAmt1.AutoSize = True
        Me.lblGrossAmt1.Location = New System.Drawing.Point(252, 6)
        Me.lblGrossAmt1.Name = "lblGrossAmt1"
        Me.lblGrossAmt1.Size = New System.Drawing.Size(73, 13)
        Me.lblGrossAmt1.TabIndex = 25
        Me.lblGrossAmt1.Text = "Gross Amount"
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblTaxAmt1.Location = New System.Drawing.Point(617, 6)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(66, 13)
        Me.lblTaxAmt1.TabIndex = 13
        Me.lblTaxAmt1.Text = "Tax Amount"
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblQty1.Location = New System.Drawing.Point(40, 7)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(51, 13)
        Me.lblQty1.TabIndex = 23
        Me.lblQty1.Text = "Quantity"
        '
        'lblNetAmt
        '
        Me.lblNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmt.Location = New System.Drawing.Point(704, 13)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(120, 23)
        Me.lblNetAmt.TabIndex = 28
        Me.lblNetAmt.Text = "0.00"
        Me.lblNetAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNetAmt1
        '
        Me.lblNetAmt1.AutoSize = True
        Me.lblNetAmt1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblNetAmt1.Location = New System.Drawing.Point(730, 6)
        Me.lblNetAmt1.Name = "lblNetAmt1"
        Me.lblNetAmt1.Size = New System.Drawing.Size(69, 13)
        Me.lblNetAmt1.TabIndex = 27
        Me.lblNetAmt1.Text = "Net Amount"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(303, 62)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(379, 36)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(455, 46)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(385, 21)
        Me.cboParty.TabIndex = 11
        '
        'txtRoundOff
        '
        Me.txtRoundOff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoundOff.Location = New System.Drawing.Point(833, 84)
        Me.txtRoundOff.MaxLength = 9
        Me.txtRoundOff.Name = "txtRoundOff"
        Me.txtRoundOff.Size = New System.Drawing.Size(144, 20)
        Me.txtRoundOff.TabIndex = 37
        Me.txtRoundOff.Text = "0.00"
        Me.txtRoundOff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRoundOff
        '
        Me.lblRoundOff.AutoSize = True
        Me.lblRoundOff.Location = New System.Drawing.Point(769, 88)
        Me.lblRoundOff.Name = "lblRoundOff"
        Me.lblRoundOff.Size = New System.Drawing.Size(60, 13)
        Me.lblRoundOff.TabIndex = 36
        Me.lblRoundOff.Text = "Round off :"
        '
        'txtDisPer
        '
        Me.txtDisPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDisPer.Location = New System.Drawing.Point(833, 63)
        Me.txtDisPer.MaxLength = 5
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(47, 20)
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
        Me.grd.Cols = 39
        Me.grd.ContextMenuStrip = Me.grdMenu
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(9, 76)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(986, 361)
        Me.grd.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.grd, "NEW [F3],EDIT [F4],DELETE [F8] ITEM")
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'ToolStrip
        '
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.PDFToolStripButton, Me.CancelToolStripButton, Me.ToolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, 23)
        Me.ToolStrip.TabIndex = 40
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(25, 22)
        Me.NewToolStripButton.Text = "New"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(25, 22)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.ToolTipText = "Save [F2]"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(25, 22)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(25, 22)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'PDFToolStripButton
        '
        Me.PDFToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDFToolStripButton.Image = My.Resources.Resources.PDF
        Me.PDFToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDFToolStripButton.Name = "PDFToolStripButton"
        Me.PDFToolStripButton.Size = New System.Drawing.Size(25, 22)
        Me.PDFToolStripButton.Text = "PDF"
        '
        'CancelToolStripButton
        '
        Me.CancelToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CancelToolStripButton.Image = My.Resources.Resources.Cancel
        Me.CancelToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CancelToolStripButton.Name = "CancelToolStripButton"
        Me.CancelToolStripButton.Size = New System.Drawing.Size(25, 22)
        Me.CancelToolStripButton.Text = "Cancel"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(25, 22)
        Me.HelpToolStripButton.Text = "Help"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.Location = New System.Drawing.Point(101, 19)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, 17)
        Me.chkAutoPrint.TabIndex = 2
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(173, 19)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, 17)
        Me.chkPrintPreview.TabIndex = 1
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cboCopy)
        Me.GroupBox1.Controls.Add(Me.lblPrinter)
        Me.GroupBox1.Controls.Add(Me.chkAutoPrint)
        Me.GroupBox1.Controls.Add(Me.cboPrinter)
        Me.GroupBox1.Controls.Add(Me.cboPrintScheme)
        Me.GroupBox1.Controls.Add(Me.chkPrintPreview)
        Me.GroupBox1.Controls.Add(Me.btnPrintDesign)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(314, 95)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(248, 21)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 125
        Me.Label19.Text = "Copy :"
        '
        'cboCopy
        '
        Me.cboCopy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCopy.FormattingEnabled = True
        Me.cboCopy.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.cboCopy.Location = New System.Drawing.Point(249, 38)
        Me.cboCopy.Name = "cboCopy"
        Me.cboCopy.Size = New System.Drawing.Size(50, 21)
        Me.cboCopy.TabIndex = 124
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
        Me.cboPrintScheme.Items.AddRange(New Object() {"POS Print", "STANDARD", "RETAIL", "Thermal Print", "Line Print", "STD Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(98, 38)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, 21)
        Me.cboPrintScheme.TabIndex = 1
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(11, 38)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, 25)
        Me.btnPrintDesign.TabIndex = 0
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'cboTaxMode
        '
        Me.cboTaxMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxMode.FormattingEnabled = True
        Me.cboTaxMode.Items.AddRange(New Object() {"<NA>", "INCL", "EXCL"})
        Me.cboTaxMode.Location = New System.Drawing.Point(36, 23)
        Me.cboTaxMode.Name = "cboTaxMode"
        Me.cboTaxMode.Size = New System.Drawing.Size(100, 21)
        Me.cboTaxMode.TabIndex = 9
        '
        'lblFree
        '
        Me.lblFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFree.Location = New System.Drawing.Point(118, 13)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(110, 23)
        Me.lblFree.TabIndex = 16
        Me.lblFree.Text = "0.00"
        Me.lblFree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAmount
        '
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmount.Location = New System.Drawing.Point(350, 13)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, 23)
        Me.lblAmount.TabIndex = 43
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Location = New System.Drawing.Point(388, 6)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(43, 13)
        Me.lblAmount1.TabIndex = 44
        Me.lblAmount1.Text = "Amount"
        '
        'lblSOH
        '
        Me.lblSOH.BackColor = System.Drawing.Color.Black
        Me.lblSOH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSOH.ForeColor = System.Drawing.Color.White
        Me.lblSOH.Location = New System.Drawing.Point(826, 13)
        Me.lblSOH.Name = "lblSOH"
        Me.lblSOH.Size = New System.Drawing.Size(150, 23)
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
        Me.lblSOH1.Location = New System.Drawing.Point(830, 15)
        Me.lblSOH1.Name = "lblSOH1"
        Me.lblSOH1.Size = New System.Drawing.Size(41, 14)
        Me.lblSOH1.TabIndex = 84
        Me.lblSOH1.Text = "SOH :"
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(216, 3)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, 20)
        Me.txt.TabIndex = 89
        Me.txt.TabStop = False
        Me.txt.Text = "               "
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tabFooter
        '
        Me.tabFooter.Controls.Add(Me.tabGeneral)
        Me.tabFooter.Controls.Add(Me.tabAdvanced)
        Me.tabFooter.Controls.Add(Me.tabNote)
        Me.tabFooter.Controls.Add(Me.tabSettings)
        Me.tabFooter.Controls.Add(Me.tabCustomerRate)
        Me.tabFooter.Location = New System.Drawing.Point(7, 439)
        Me.tabFooter.Name = "tabFooter"
        Me.tabFooter.SelectedIndex = 0
        Me.tabFooter.Size = New System.Drawing.Size(988, 136)
        Me.tabFooter.TabIndex = 101
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.txtInvDisPer)
        Me.tabGeneral.Controls.Add(Me.txtInvDiscount)
        Me.tabGeneral.Controls.Add(Me.lblQuickReceipt)
        Me.tabGeneral.Controls.Add(Me.txtQuickReceipt)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount1)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt1)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt1)
        Me.tabGeneral.Controls.Add(Me.lblQty1)
        Me.tabGeneral.Controls.Add(Me.lblFree1)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt)
        Me.tabGeneral.Controls.Add(Me.lblAmount)
        Me.tabGeneral.Controls.Add(Me.lblTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblQty)
        Me.tabGeneral.Controls.Add(Me.lblFree)
        Me.tabGeneral.Controls.Add(Me.lblTaxableAmt)
        Me.tabGeneral.Controls.Add(Me.lblNonTaxAmt)
        Me.tabGeneral.Controls.Add(Me.lblItemDiscount)
        Me.tabGeneral.Controls.Add(Me.lblNetAmt)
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
        Me.tabGeneral.Controls.Add(Me.lblDiscount)
        Me.tabGeneral.Controls.Add(Me.cboSalesMan)
        Me.tabGeneral.Controls.Add(Me.txtOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblOtherExpense)
        Me.tabGeneral.Controls.Add(Me.lblGrossAmt1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(980, 110)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'txtInvDisPer
        '
        Me.txtInvDisPer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInvDisPer.Location = New System.Drawing.Point(833, 63)
        Me.txtInvDisPer.MaxLength = 9
        Me.txtInvDisPer.Name = "txtInvDisPer"
        Me.txtInvDisPer.Size = New System.Drawing.Size(47, 20)
        Me.txtInvDisPer.TabIndex = 94
        Me.txtInvDisPer.Text = "0.00"
        Me.txtInvDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtInvDisPer.Visible = False
        '
        'txtInvDiscount
        '
        Me.txtInvDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInvDiscount.Location = New System.Drawing.Point(881, 63)
        Me.txtInvDiscount.MaxLength = 9
        Me.txtInvDiscount.Name = "txtInvDiscount"
        Me.txtInvDiscount.Size = New System.Drawing.Size(96, 20)
        Me.txtInvDiscount.TabIndex = 93
        Me.txtInvDiscount.Text = "0.00"
        Me.txtInvDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtInvDiscount.Visible = False
        '
        'lblQuickReceipt
        '
        Me.lblQuickReceipt.AutoSize = True
        Me.lblQuickReceipt.Location = New System.Drawing.Point(141, 64)
        Me.lblQuickReceipt.Name = "lblQuickReceipt"
        Me.lblQuickReceipt.Size = New System.Drawing.Size(81, 13)
        Me.lblQuickReceipt.TabIndex = 87
        Me.lblQuickReceipt.Text = "Quick Receipt :"
        Me.lblQuickReceipt.Visible = False
        '
        'txtQuickReceipt
        '
        Me.txtQuickReceipt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuickReceipt.Location = New System.Drawing.Point(144, 80)
        Me.txtQuickReceipt.MaxLength = 9
        Me.txtQuickReceipt.Name = "txtQuickReceipt"
        Me.txtQuickReceipt.Size = New System.Drawing.Size(100, 20)
        Me.txtQuickReceipt.TabIndex = 86
        Me.txtQuickReceipt.Text = "0.00"
        Me.txtQuickReceipt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtQuickReceipt.Visible = False
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.cboJobCard)
        Me.tabAdvanced.Controls.Add(Me.Label20)
        Me.tabAdvanced.Controls.Add(Me.lblDeliveryNoteNo)
        Me.tabAdvanced.Controls.Add(Me.lblSalesOrderNo)
        Me.tabAdvanced.Controls.Add(Me.lblPrevBalance)
        Me.tabAdvanced.Controls.Add(Me.lblPayMethod)
        Me.tabAdvanced.Controls.Add(Me.lblUPIAmount)
        Me.tabAdvanced.Controls.Add(Me.lblCardAmount)
        Me.tabAdvanced.Controls.Add(Me.lblBalance)
        Me.tabAdvanced.Controls.Add(Me.lblCash)
        Me.tabAdvanced.Controls.Add(Me.lblBankLedger)
        Me.tabAdvanced.Controls.Add(Me.cboSalesOrder)
        Me.tabAdvanced.Controls.Add(Me.Label12)
        Me.tabAdvanced.Controls.Add(Me.cboDeliveryNote)
        Me.tabAdvanced.Controls.Add(Me.Label5)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(980, 110)
        Me.tabAdvanced.TabIndex = 3
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'cboJobCard
        '
        Me.cboJobCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobCard.Enabled = False
        Me.cboJobCard.FormattingEnabled = True
        Me.cboJobCard.Items.AddRange(New Object() {"<NONE>"})
        Me.cboJobCard.Location = New System.Drawing.Point(400, 20)
        Me.cboJobCard.Name = "cboJobCard"
        Me.cboJobCard.Size = New System.Drawing.Size(200, 21)
        Me.cboJobCard.TabIndex = 124
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(341, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 13)
        Me.Label20.TabIndex = 123
        Me.Label20.Text = "Job Card :"
        '
        'lblDeliveryNoteNo
        '
        Me.lblDeliveryNoteNo.AutoSize = True
        Me.lblDeliveryNoteNo.Location = New System.Drawing.Point(495, 87)
        Me.lblDeliveryNoteNo.Name = "lblDeliveryNoteNo"
        Me.lblDeliveryNoteNo.Size = New System.Drawing.Size(50, 13)
        Me.lblDeliveryNoteNo.TabIndex = 122
        Me.lblDeliveryNoteNo.Text = "<NONE>"
        Me.lblDeliveryNoteNo.Visible = False
        '
        'lblSalesOrderNo
        '
        Me.lblSalesOrderNo.AutoSize = True
        Me.lblSalesOrderNo.Location = New System.Drawing.Point(441, 87)
        Me.lblSalesOrderNo.Name = "lblSalesOrderNo"
        Me.lblSalesOrderNo.Size = New System.Drawing.Size(50, 13)
        Me.lblSalesOrderNo.TabIndex = 121
        Me.lblSalesOrderNo.Text = "<NONE>"
        Me.lblSalesOrderNo.Visible = False
        '
        'lblPrevBalance
        '
        Me.lblPrevBalance.AutoSize = True
        Me.lblPrevBalance.Location = New System.Drawing.Point(335, 87)
        Me.lblPrevBalance.Name = "lblPrevBalance"
        Me.lblPrevBalance.Size = New System.Drawing.Size(28, 13)
        Me.lblPrevBalance.TabIndex = 120
        Me.lblPrevBalance.Text = "0.00"
        Me.lblPrevBalance.Visible = False
        '
        'lblPayMethod
        '
        Me.lblPayMethod.AutoSize = True
        Me.lblPayMethod.Location = New System.Drawing.Point(246, 87)
        Me.lblPayMethod.Name = "lblPayMethod"
        Me.lblPayMethod.Size = New System.Drawing.Size(31, 13)
        Me.lblPayMethod.TabIndex = 119
        Me.lblPayMethod.Text = "Cash"
        Me.lblPayMethod.Visible = False
        '
        'lblUPIAmount
        '
        Me.lblUPIAmount.AutoSize = True
        Me.lblUPIAmount.Location = New System.Drawing.Point(200, 87)
        Me.lblUPIAmount.Name = "lblUPIAmount"
        Me.lblUPIAmount.Size = New System.Drawing.Size(28, 13)
        Me.lblUPIAmount.TabIndex = 118
        Me.lblUPIAmount.Text = "0.00"
        Me.lblUPIAmount.Visible = False
        '
        'lblCardAmount
        '
        Me.lblCardAmount.AutoSize = True
        Me.lblCardAmount.Location = New System.Drawing.Point(90, 87)
        Me.lblCardAmount.Name = "lblCardAmount"
        Me.lblCardAmount.Size = New System.Drawing.Size(28, 13)
        Me.lblCardAmount.TabIndex = 117
        Me.lblCardAmount.Text = "0.00"
        Me.lblCardAmount.Visible = False
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(147, 87)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(28, 13)
        Me.lblBalance.TabIndex = 116
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.Visible = False
        '
        'lblCash
        '
        Me.lblCash.AutoSize = True
        Me.lblCash.Location = New System.Drawing.Point(28, 87)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(28, 13)
        Me.lblCash.TabIndex = 115
        Me.lblCash.Text = "0.00"
        Me.lblCash.Visible = False
        '
        'lblBankLedger
        '
        Me.lblBankLedger.AutoSize = True
        Me.lblBankLedger.Location = New System.Drawing.Point(287, 87)
        Me.lblBankLedger.Name = "lblBankLedger"
        Me.lblBankLedger.Size = New System.Drawing.Size(36, 13)
        Me.lblBankLedger.TabIndex = 114
        Me.lblBankLedger.Tag = "4"
        Me.lblBankLedger.Text = "BANK"
        Me.lblBankLedger.Visible = False
        '
        'cboSalesOrder
        '
        Me.cboSalesOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesOrder.Enabled = False
        Me.cboSalesOrder.FormattingEnabled = True
        Me.cboSalesOrder.Location = New System.Drawing.Point(114, 20)
        Me.cboSalesOrder.Name = "cboSalesOrder"
        Me.cboSalesOrder.Size = New System.Drawing.Size(200, 21)
        Me.cboSalesOrder.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(42, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Sales Order :"
        '
        'cboDeliveryNote
        '
        Me.cboDeliveryNote.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeliveryNote.Enabled = False
        Me.cboDeliveryNote.FormattingEnabled = True
        Me.cboDeliveryNote.Location = New System.Drawing.Point(114, 54)
        Me.cboDeliveryNote.Name = "cboDeliveryNote"
        Me.cboDeliveryNote.Size = New System.Drawing.Size(200, 21)
        Me.cboDeliveryNote.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Delivery Note :"
        '
        'tabNote
        '
        Me.tabNote.Controls.Add(Me.Label7)
        Me.tabNote.Controls.Add(Me.txtDONo)
        Me.tabNote.Controls.Add(Me.Label3)
        Me.tabNote.Controls.Add(Me.txtLPONo)
        Me.tabNote.Controls.Add(Me.cboTransportationMode)
        Me.tabNote.Controls.Add(Me.Label9)
        Me.tabNote.Controls.Add(Me.Label14)
        Me.tabNote.Controls.Add(Me.txtDeliveryDateTime)
        Me.tabNote.Controls.Add(Me.Label17)
        Me.tabNote.Controls.Add(Me.Label16)
        Me.tabNote.Controls.Add(Me.txtVehicleNo)
        Me.tabNote.Controls.Add(Me.txtPlaceOfSupply)
        Me.tabNote.Controls.Add(Me.Label15)
        Me.tabNote.Controls.Add(Me.txtDeliveryAddress)
        Me.tabNote.Location = New System.Drawing.Point(4, 22)
        Me.tabNote.Name = "tabNote"
        Me.tabNote.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNote.Size = New System.Drawing.Size(980, 110)
        Me.tabNote.TabIndex = 4
        Me.tabNote.Text = "Note"
        Me.tabNote.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(677, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 71
        Me.Label7.Text = "DO No :"
        '
        'txtDONo
        '
        Me.txtDONo.Location = New System.Drawing.Point(679, 75)
        Me.txtDONo.MaxLength = 50
        Me.txtDONo.Name = "txtDONo"
        Me.txtDONo.Size = New System.Drawing.Size(100, 20)
        Me.txtDONo.TabIndex = 70
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(676, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "LPO No :"
        '
        'txtLPONo
        '
        Me.txtLPONo.Location = New System.Drawing.Point(679, 30)
        Me.txtLPONo.MaxLength = 50
        Me.txtLPONo.Name = "txtLPONo"
        Me.txtLPONo.Size = New System.Drawing.Size(100, 20)
        Me.txtLPONo.TabIndex = 68
        '
        'cboTransportationMode
        '
        Me.cboTransportationMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTransportationMode.FormattingEnabled = True
        Me.cboTransportationMode.Items.AddRange(New Object() {"Road", "Rail", "Air", "Ship"})
        Me.cboTransportationMode.Location = New System.Drawing.Point(519, 75)
        Me.cboTransportationMode.Name = "cboTransportationMode"
        Me.cboTransportationMode.Size = New System.Drawing.Size(150, 21)
        Me.cboTransportationMode.TabIndex = 67
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(516, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(111, 13)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "Transportation Mode :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(516, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 13)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "Delivery Date && Time :"
        '
        'txtDeliveryDateTime
        '
        Me.txtDeliveryDateTime.Location = New System.Drawing.Point(519, 30)
        Me.txtDeliveryDateTime.MaxLength = 50
        Me.txtDeliveryDateTime.Name = "txtDeliveryDateTime"
        Me.txtDeliveryDateTime.Size = New System.Drawing.Size(150, 20)
        Me.txtDeliveryDateTime.TabIndex = 63
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(292, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 13)
        Me.Label17.TabIndex = 62
        Me.Label17.Text = "Vehicle No :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(290, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 13)
        Me.Label16.TabIndex = 61
        Me.Label16.Text = "Place Of Supply :"
        '
        'txtVehicleNo
        '
        Me.txtVehicleNo.Location = New System.Drawing.Point(293, 75)
        Me.txtVehicleNo.MaxLength = 20
        Me.txtVehicleNo.Name = "txtVehicleNo"
        Me.txtVehicleNo.Size = New System.Drawing.Size(200, 20)
        Me.txtVehicleNo.TabIndex = 60
        '
        'txtPlaceOfSupply
        '
        Me.txtPlaceOfSupply.Location = New System.Drawing.Point(293, 30)
        Me.txtPlaceOfSupply.MaxLength = 50
        Me.txtPlaceOfSupply.Name = "txtPlaceOfSupply"
        Me.txtPlaceOfSupply.Size = New System.Drawing.Size(200, 20)
        Me.txtPlaceOfSupply.TabIndex = 59
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(92, 13)
        Me.Label15.TabIndex = 58
        Me.Label15.Text = "Delivery Address :"
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(16, 30)
        Me.txtDeliveryAddress.MaxLength = 200
        Me.txtDeliveryAddress.Multiline = True
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(250, 65)
        Me.txtDeliveryAddress.TabIndex = 57
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.lblCardScheme)
        Me.tabSettings.Controls.Add(Me.txtPartyGSTIN)
        Me.tabSettings.Controls.Add(Me.chkTax)
        Me.tabSettings.Controls.Add(Me.gbMode)
        Me.tabSettings.Controls.Add(Me.lblCounter)
        Me.tabSettings.Controls.Add(Me.cboCounter)
        Me.tabSettings.Controls.Add(Me.cboCardScheme)
        Me.tabSettings.Controls.Add(Me.lblPoint)
        Me.tabSettings.Controls.Add(Me.txtAddress)
        Me.tabSettings.Controls.Add(Me.GroupBox1)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(980, 110)
        Me.tabSettings.TabIndex = 2
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'lblCardScheme
        '
        Me.lblCardScheme.AutoSize = True
        Me.lblCardScheme.Location = New System.Drawing.Point(518, 35)
        Me.lblCardScheme.Name = "lblCardScheme"
        Me.lblCardScheme.Size = New System.Drawing.Size(77, 13)
        Me.lblCardScheme.TabIndex = 119
        Me.lblCardScheme.Text = "Card Scheme :"
        Me.lblCardScheme.Visible = False
        '
        'txtPartyGSTIN
        '
        Me.txtPartyGSTIN.Location = New System.Drawing.Point(757, 80)
        Me.txtPartyGSTIN.Name = "txtPartyGSTIN"
        Me.txtPartyGSTIN.Size = New System.Drawing.Size(200, 20)
        Me.txtPartyGSTIN.TabIndex = 118
        Me.txtPartyGSTIN.Visible = False
        '
        'chkTax
        '
        Me.chkTax.AutoSize = True
        Me.chkTax.Checked = True
        Me.chkTax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTax.Location = New System.Drawing.Point(356, 22)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(47, 17)
        Me.chkTax.TabIndex = 114
        Me.chkTax.Text = "VAT"
        Me.chkTax.UseVisualStyleBackColor = True
        '
        'gbMode
        '
        Me.gbMode.Controls.Add(Me.cboTaxMode)
        Me.gbMode.Location = New System.Drawing.Point(345, 24)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(156, 64)
        Me.gbMode.TabIndex = 117
        Me.gbMode.TabStop = False
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.Location = New System.Drawing.Point(545, 66)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(50, 13)
        Me.lblCounter.TabIndex = 116
        Me.lblCounter.Text = "Counter :"
        '
        'cboCounter
        '
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(599, 62)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(120, 21)
        Me.cboCounter.TabIndex = 115
        '
        'cboCardScheme
        '
        Me.cboCardScheme.FormattingEnabled = True
        Me.cboCardScheme.Location = New System.Drawing.Point(599, 31)
        Me.cboCardScheme.Name = "cboCardScheme"
        Me.cboCardScheme.Size = New System.Drawing.Size(120, 21)
        Me.cboCardScheme.TabIndex = 50
        Me.cboCardScheme.Visible = False
        '
        'lblPoint
        '
        Me.lblPoint.AutoSize = True
        Me.lblPoint.Location = New System.Drawing.Point(768, 13)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(13, 13)
        Me.lblPoint.TabIndex = 49
        Me.lblPoint.Text = "0"
        Me.lblPoint.Visible = False
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(757, 37)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(200, 40)
        Me.txtAddress.TabIndex = 48
        Me.txtAddress.Visible = False
        '
        'tabCustomerRate
        '
        Me.tabCustomerRate.Controls.Add(Me.grdCustomerRate)
        Me.tabCustomerRate.Location = New System.Drawing.Point(4, 22)
        Me.tabCustomerRate.Name = "tabCustomerRate"
        Me.tabCustomerRate.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCustomerRate.Size = New System.Drawing.Size(980, 110)
        Me.tabCustomerRate.TabIndex = 5
        Me.tabCustomerRate.Text = "Customer Rate"
        Me.tabCustomerRate.UseVisualStyleBackColor = True
        '
        'grdCustomerRate
        '
        Me.grdCustomerRate.BackColorBkg = System.Drawing.Color.Transparent
        Me.grdCustomerRate.BorderStyle = CType(0, FlexCell.BorderStyleEnum)
        Me.grdCustomerRate.CheckedImage = CType(resources.GetObject("grdCustomerRate.CheckedImage"), System.Drawing.Bitmap)
        Me.grdCustomerRate.Cols = 4
        Me.grdCustomerRate.DisplayRowArrow = True
        Me.grdCustomerRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCustomerRate.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdCustomerRate.Location = New System.Drawing.Point(3, 3)
        Me.grdCustomerRate.Name = "grdCustomerRate"
        Me.grdCustomerRate.NullText = ""
        Me.grdCustomerRate.Rows = 1
        Me.grdCustomerRate.Size = New System.Drawing.Size(351, 105)
        Me.grdCustomerRate.TabIndex = 3
        Me.grdCustomerRate.UncheckedImage = CType(resources.GetObject("grdCustomerRate.UncheckedImage"), System.Drawing.Bitmap)
        '
        'cboPriceList
        '
        Me.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboPriceList.FormattingEnabled = True
        Me.cboPriceList.Location = New System.Drawing.Point(455, 46)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(100, 21)
        Me.cboPriceList.TabIndex = 105
        '
        'lblPriceList
        '
        Me.lblPriceList.AutoSize = True
        Me.lblPriceList.Location = New System.Drawing.Point(453, 30)
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.Size = New System.Drawing.Size(56, 13)
        Me.lblPriceList.TabIndex = 106
        Me.lblPriceList.Text = "Price List :"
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
        Me.lblMobileNo.Size = New System.Drawing.Size(61, 13)
        Me.lblMobileNo.TabIndex = 112
        Me.lblMobileNo.Text = "Mobile No :"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Location = New System.Drawing.Point(844, 46)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(150, 20)
        Me.txtMobileNo.TabIndex = 111
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(336, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 116
        Me.Label6.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(338, 46)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(110, 21)
        Me.cboCostCenter.TabIndex = 115
        '
        'lblLedgerBalance
        '
        Me.lblLedgerBalance.Location = New System.Drawing.Point(684, 30)
        Me.lblLedgerBalance.Name = "lblLedgerBalance"
        Me.lblLedgerBalance.Size = New System.Drawing.Size(153, 13)
        Me.lblLedgerBalance.TabIndex = 117
        Me.lblLedgerBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bwLive
        '
        Me.bwLive.WorkerSupportsCancellation = True
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Image = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.Location = New System.Drawing.Point(185, 3)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 20)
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
        Me.btnNext.Location = New System.Drawing.Point(267, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 20)
        Me.btnNext.TabIndex = 87
        Me.btnNext.TabStop = False
        Me.btnNext.Text = "     "
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'frmSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.lblMobileNo)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.tabFooter)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.cboMOP)
        Me.Controls.Add(Me.txtInvNo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblParty)
        Me.Controls.Add(Me.lblPriceList)
        Me.Controls.Add(Me.cboPriceList)
        Me.Controls.Add(Me.cboParty)
        Me.Controls.Add(Me.lblLedgerBalance)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sales"
        Me.grdMenu.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabFooter.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.tabAdvanced.PerformLayout()
        Me.tabNote.ResumeLayout(False)
        Me.tabNote.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.gbMode.ResumeLayout(False)
        Me.tabCustomerRate.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
