<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLinePrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("CompanyName")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvDate")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InvNo")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MOP")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyName")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyAddress")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyMobileNo")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PartyVATNo")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillType")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PlaceOfSale")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("VehicleNo")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PlaceOfSupply")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("LPO No")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DO No")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Header", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14})
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SlNo")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemCode")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ItemName")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Description")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SerialNo")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("HSN")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Qty")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Free")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unit")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rate")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MRP")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ARate")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("GrossAmt")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisPer")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DisAmt")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("ExpDate")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Taxable")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NonTaxable")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Tax(%)")
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("NetAmt")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Mnf")
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Detail", New System.Windows.Forms.TreeNode() {TreeNode16, TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23, TreeNode24, TreeNode25, TreeNode26, TreeNode27, TreeNode28, TreeNode29, TreeNode30, TreeNode31, TreeNode32, TreeNode33, TreeNode34, TreeNode35, TreeNode36, TreeNode37, TreeNode38})
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotQty")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotFreeQty")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotGrosAmt")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotDis")
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotTaxable")
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotNonTaxable")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotTaxAmt")
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TotNetAmt")
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Summation", New System.Windows.Forms.TreeNode() {TreeNode40, TreeNode41, TreeNode42, TreeNode43, TreeNode44, TreeNode45, TreeNode46, TreeNode47})
        Dim TreeNode49 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Amount")
        Dim TreeNode50 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Discount")
        Dim TreeNode51 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("TaxAmt")
        Dim TreeNode52 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("BillAmt")
        Dim TreeNode53 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("InWords")
        Dim TreeNode54 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SM")
        Dim TreeNode55 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Balance")
        Dim TreeNode56 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Cash Paid")
        Dim TreeNode57 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Card Paid")
        Dim TreeNode58 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("UPI Paid")
        Dim TreeNode59 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("User")
        Dim TreeNode60 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Savings")
        Dim TreeNode61 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("PrevBalance")
        Dim TreeNode62 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("OtherExpense")
        Dim TreeNode63 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Roundoff")
        Dim TreeNode64 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Counter")
        Dim TreeNode65 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Outstanding")
        Dim TreeNode66 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Footer", New System.Windows.Forms.TreeNode() {TreeNode49, TreeNode50, TreeNode51, TreeNode52, TreeNode53, TreeNode54, TreeNode55, TreeNode56, TreeNode57, TreeNode58, TreeNode59, TreeNode60, TreeNode61, TreeNode62, TreeNode63, TreeNode64, TreeNode65})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLinePrint))
        Me.txt = New System.Windows.Forms.RichTextBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.tv = New System.Windows.Forms.TreeView()
        Me.txtReverse = New System.Windows.Forms.TextBox()
        Me.txtForward = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabTag = New System.Windows.Forms.TabPage()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtINameLength = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtICodeLength = New System.Windows.Forms.TextBox()
        Me.chkCondense = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLeft = New System.Windows.Forms.TextBox()
        Me.rdoVar = New System.Windows.Forms.RadioButton()
        Me.rdoFix = New System.Windows.Forms.RadioButton()
        Me.lblNOI = New System.Windows.Forms.Label()
        Me.UD = New System.Windows.Forms.NumericUpDown()
        Me.tabMain.SuspendLayout()
        Me.TabTag.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        CType(Me.UD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.BackColor = System.Drawing.SystemColors.Window
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt.Location = New System.Drawing.Point(207, 32)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(700, 500)
        Me.txt.TabIndex = 36
        Me.txt.Text = ""
        Me.txt.WordWrap = False
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(597, 4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 25)
        Me.btnPrint.TabIndex = 35
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(497, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 34
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'tv
        '
        Me.tv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tv.Location = New System.Drawing.Point(4, 6)
        Me.tv.Name = "tv"
        TreeNode1.Name = "CompanyName"
        TreeNode1.Text = "CompanyName"
        TreeNode2.Name = "InvDate"
        TreeNode2.Text = "InvDate"
        TreeNode3.Name = "InvNo"
        TreeNode3.Text = "InvNo"
        TreeNode4.Name = "MOP"
        TreeNode4.Text = "MOP"
        TreeNode5.Name = "PartyName"
        TreeNode5.Text = "PartyName"
        TreeNode6.Name = "PartyAddress"
        TreeNode6.Text = "PartyAddress"
        TreeNode7.Name = "PartyMobileNo"
        TreeNode7.Text = "PartyMobileNo"
        TreeNode8.Name = "PartyVATNo"
        TreeNode8.Text = "PartyVATNo"
        TreeNode9.Name = "BillType"
        TreeNode9.Text = "BillType"
        TreeNode10.Name = "PlaceOfSale"
        TreeNode10.Text = "PlaceOfSale"
        TreeNode11.Name = "VehicleNo"
        TreeNode11.Text = "VehicleNo"
        TreeNode12.Name = "PlaceOfSupply"
        TreeNode12.Text = "PlaceOfSupply"
        TreeNode13.Name = "LPONo"
        TreeNode13.Text = "LPO No"
        TreeNode14.Name = "DONo"
        TreeNode14.Text = "DO No"
        TreeNode15.Name = "Header"
        TreeNode15.Text = "Header"
        TreeNode16.Name = "S"
        TreeNode16.Text = "SlNo"
        TreeNode17.Name = "ICode"
        TreeNode17.Text = "ItemCode"
        TreeNode18.Name = "IName"
        TreeNode18.Text = "ItemName"
        TreeNode19.Name = "Des"
        TreeNode19.Text = "Description"
        TreeNode20.Name = "SNo"
        TreeNode20.Text = "SerialNo"
        TreeNode21.Name = "HC"
        TreeNode21.Text = "HSN"
        TreeNode22.Name = "Qty"
        TreeNode22.Text = "Qty"
        TreeNode23.Name = "Fre"
        TreeNode23.Text = "Free"
        TreeNode24.Name = "Unt"
        TreeNode24.Text = "Unit"
        TreeNode25.Name = "Rat"
        TreeNode25.Text = "Rate"
        TreeNode26.Name = "MRP"
        TreeNode26.Text = "MRP"
        TreeNode27.Name = "ARat"
        TreeNode27.Text = "ARate"
        TreeNode28.Name = "Gros"
        TreeNode28.Text = "GrossAmt"
        TreeNode29.Name = "DPer"
        TreeNode29.Text = "DisPer"
        TreeNode30.Name = "DAmt"
        TreeNode30.Text = "DisAmt"
        TreeNode31.Name = "Exp"
        TreeNode31.Text = "ExpDate"
        TreeNode32.Name = "Amt"
        TreeNode32.Text = "Amount"
        TreeNode33.Name = "Txb"
        TreeNode33.Text = "Taxable"
        TreeNode34.Name = "NTxb"
        TreeNode34.Text = "NonTaxable"
        TreeNode35.Name = "TPer"
        TreeNode35.Text = "Tax(%)"
        TreeNode36.Name = "TAmt"
        TreeNode36.Text = "TaxAmt"
        TreeNode37.Name = "Net"
        TreeNode37.Text = "NetAmt"
        TreeNode38.Name = "Mnf"
        TreeNode38.Text = "Mnf"
        TreeNode39.Name = "Detail"
        TreeNode39.Text = "Detail"
        TreeNode40.Name = "TotQty"
        TreeNode40.Text = "TotQty"
        TreeNode41.Name = "TotFreeQty"
        TreeNode41.Text = "TotFreeQty"
        TreeNode42.Name = "TotGrosAmt"
        TreeNode42.Text = "TotGrosAmt"
        TreeNode43.Name = "TotDis"
        TreeNode43.Text = "TotDis"
        TreeNode44.Name = "TotTaxable"
        TreeNode44.Text = "TotTaxable"
        TreeNode45.Name = "TotNonTax"
        TreeNode45.Text = "TotNonTaxable"
        TreeNode46.Name = "TotTaxAmt"
        TreeNode46.Text = "TotTaxAmt"
        TreeNode47.Name = "TotNetAmt"
        TreeNode47.Text = "TotNetAmt"
        TreeNode48.Name = "Summation"
        TreeNode48.Text = "Summation"
        TreeNode49.Name = "Amount"
        TreeNode49.Text = "Amount"
        TreeNode50.Name = "Discount"
        TreeNode50.Text = "Discount"
        TreeNode51.Name = "TaxAmt"
        TreeNode51.Text = "TaxAmt"
        TreeNode52.Name = "BillAmt"
        TreeNode52.Text = "BillAmt"
        TreeNode53.Name = "InWords"
        TreeNode53.Text = "InWords"
        TreeNode54.Name = "SM"
        TreeNode54.Text = "SM"
        TreeNode55.Name = "Balance"
        TreeNode55.Text = "Balance"
        TreeNode56.Name = "CashPaid"
        TreeNode56.Text = "Cash Paid"
        TreeNode57.Name = "CardPaid"
        TreeNode57.Text = "Card Paid"
        TreeNode58.Name = "UPIPaid"
        TreeNode58.Text = "UPI Paid"
        TreeNode59.Name = "User"
        TreeNode59.Text = "User"
        TreeNode60.Name = "Savings"
        TreeNode60.Text = "Savings"
        TreeNode61.Name = "PBalance"
        TreeNode61.Text = "PrevBalance"
        TreeNode62.Name = "OtherExpense"
        TreeNode62.Text = "OtherExpense"
        TreeNode63.Name = "Roundoff"
        TreeNode63.Text = "Roundoff"
        TreeNode64.Name = "Counter"
        TreeNode64.Text = "Counter"
        TreeNode65.Name = "Outstanding"
        TreeNode65.Text = "Outstanding"
        TreeNode66.Name = "Footer"
        TreeNode66.Text = "Footer"
        Me.tv.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode15, TreeNode39, TreeNode48, TreeNode66})
        Me.tv.Size = New System.Drawing.Size(186, 487)
        Me.tv.TabIndex = 33
        '
        'txtReverse
        '
        Me.txtReverse.Location = New System.Drawing.Point(69, 43)
        Me.txtReverse.Name = "txtReverse"
        Me.txtReverse.Size = New System.Drawing.Size(55, 20)
        Me.txtReverse.TabIndex = 37
        Me.txtReverse.Text = "0"
        Me.txtReverse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtForward
        '
        Me.txtForward.Location = New System.Drawing.Point(128, 43)
        Me.txtForward.Name = "txtForward"
        Me.txtForward.Size = New System.Drawing.Size(55, 20)
        Me.txtForward.TabIndex = 38
        Me.txtForward.Tag = ""
        Me.txtForward.Text = "0"
        Me.txtForward.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Reverse"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(127, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Forward"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabTag)
        Me.tabMain.Controls.Add(Me.tabSettings)
        Me.tabMain.Location = New System.Drawing.Point(5, 12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(202, 523)
        Me.tabMain.TabIndex = 42
        '
        'TabTag
        '
        Me.TabTag.Controls.Add(Me.tv)
        Me.TabTag.Location = New System.Drawing.Point(4, 22)
        Me.TabTag.Name = "TabTag"
        Me.TabTag.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTag.Size = New System.Drawing.Size(194, 497)
        Me.TabTag.TabIndex = 0
        Me.TabTag.Text = "Tag"
        Me.TabTag.UseVisualStyleBackColor = True
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.Label6)
        Me.tabSettings.Controls.Add(Me.txtINameLength)
        Me.tabSettings.Controls.Add(Me.Label5)
        Me.tabSettings.Controls.Add(Me.txtICodeLength)
        Me.tabSettings.Controls.Add(Me.chkCondense)
        Me.tabSettings.Controls.Add(Me.Label4)
        Me.tabSettings.Controls.Add(Me.cboFont)
        Me.tabSettings.Controls.Add(Me.Label3)
        Me.tabSettings.Controls.Add(Me.txtLeft)
        Me.tabSettings.Controls.Add(Me.rdoVar)
        Me.tabSettings.Controls.Add(Me.rdoFix)
        Me.tabSettings.Controls.Add(Me.lblNOI)
        Me.tabSettings.Controls.Add(Me.UD)
        Me.tabSettings.Controls.Add(Me.txtForward)
        Me.tabSettings.Controls.Add(Me.txtReverse)
        Me.tabSettings.Controls.Add(Me.Label1)
        Me.tabSettings.Controls.Add(Me.Label2)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(194, 497)
        Me.tabSettings.TabIndex = 1
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 280)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "IName Length :"
        '
        'txtINameLength
        '
        Me.txtINameLength.Location = New System.Drawing.Point(113, 276)
        Me.txtINameLength.Name = "txtINameLength"
        Me.txtINameLength.Size = New System.Drawing.Size(61, 20)
        Me.txtINameLength.TabIndex = 52
        Me.txtINameLength.Text = "100"
        Me.txtINameLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 254)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "ICode Length :"
        '
        'txtICodeLength
        '
        Me.txtICodeLength.Location = New System.Drawing.Point(113, 250)
        Me.txtICodeLength.Name = "txtICodeLength"
        Me.txtICodeLength.Size = New System.Drawing.Size(61, 20)
        Me.txtICodeLength.TabIndex = 50
        Me.txtICodeLength.Text = "50"
        Me.txtICodeLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkCondense
        '
        Me.chkCondense.AutoSize = True
        Me.chkCondense.Location = New System.Drawing.Point(44, 215)
        Me.chkCondense.Name = "chkCondense"
        Me.chkCondense.Size = New System.Drawing.Size(74, 17)
        Me.chkCondense.TabIndex = 49
        Me.chkCondense.Text = "Condense"
        Me.chkCondense.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 15)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Font :"
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.Items.AddRange(New Object() {"NORMAL", "10 cpi", "12 cpi"})
        Me.cboFont.Location = New System.Drawing.Point(44, 175)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(121, 21)
        Me.cboFont.TabIndex = 47
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Left"
        '
        'txtLeft
        '
        Me.txtLeft.Location = New System.Drawing.Point(10, 43)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(55, 20)
        Me.txtLeft.TabIndex = 45
        Me.txtLeft.Text = "0"
        Me.txtLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rdoVar
        '
        Me.rdoVar.AutoSize = True
        Me.rdoVar.Checked = True
        Me.rdoVar.Location = New System.Drawing.Point(84, 82)
        Me.rdoVar.Name = "rdoVar"
        Me.rdoVar.Size = New System.Drawing.Size(41, 17)
        Me.rdoVar.TabIndex = 44
        Me.rdoVar.TabStop = True
        Me.rdoVar.Text = "Var"
        Me.rdoVar.UseVisualStyleBackColor = True
        '
        'rdoFix
        '
        Me.rdoFix.AutoSize = True
        Me.rdoFix.Location = New System.Drawing.Point(39, 82)
        Me.rdoFix.Name = "rdoFix"
        Me.rdoFix.Size = New System.Drawing.Size(38, 17)
        Me.rdoFix.TabIndex = 43
        Me.rdoFix.Text = "Fix"
        Me.rdoFix.UseVisualStyleBackColor = True
        '
        'lblNOI
        '
        Me.lblNOI.AutoSize = True
        Me.lblNOI.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNOI.Location = New System.Drawing.Point(38, 112)
        Me.lblNOI.Name = "lblNOI"
        Me.lblNOI.Size = New System.Drawing.Size(35, 15)
        Me.lblNOI.TabIndex = 42
        Me.lblNOI.Text = "NOI :"
        '
        'UD
        '
        Me.UD.Location = New System.Drawing.Point(80, 110)
        Me.UD.Name = "UD"
        Me.UD.Size = New System.Drawing.Size(40, 20)
        Me.UD.TabIndex = 41
        Me.UD.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'frmLinePrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(917, 542)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLinePrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Line Print"
        Me.tabMain.ResumeLayout(False)
        Me.TabTag.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        CType(Me.UD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txt As RichTextBox
    Private WithEvents btnPrint As Button
    Private WithEvents btnSave As Button
    Private WithEvents tv As TreeView
    Friend WithEvents txtReverse As TextBox
    Friend WithEvents txtForward As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents tabMain As TabControl
    Friend WithEvents TabTag As TabPage
    Friend WithEvents tabSettings As TabPage
    Private WithEvents rdoVar As RadioButton
    Private WithEvents rdoFix As RadioButton
    Private WithEvents lblNOI As Label
    Private WithEvents UD As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents txtLeft As TextBox
    Friend WithEvents chkCondense As CheckBox
    Private WithEvents Label4 As Label
    Friend WithEvents cboFont As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtINameLength As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtICodeLength As TextBox
End Class
