<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccounts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccounts))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PDFToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.cboLedger = New System.Windows.Forms.ComboBox()
        Me.txtVchNo = New System.Windows.Forms.TextBox()
        Me.cboDrCr = New System.Windows.Forms.ComboBox()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.lblVchNo = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.lblLedger = New System.Windows.Forms.Label()
        Me.lblNarration = New System.Windows.Forms.Label()
        Me.tabAccounts = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.lblLedgerBal = New System.Windows.Forms.Label()
        Me.lblLedgerBalance = New System.Windows.Forms.Label()
        Me.grd = New FlexCell.Grid()
        Me.cboTax = New System.Windows.Forms.ComboBox()
        Me.tabCheque = New System.Windows.Forms.TabPage()
        Me.lblChequeStatus = New System.Windows.Forms.Label()
        Me.cboChequeStatus = New System.Windows.Forms.ComboBox()
        Me.dtpChequeDate = New System.Windows.Forms.DateTimePicker()
        Me.cboBank = New System.Windows.Forms.ComboBox()
        Me.lblBank = New System.Windows.Forms.Label()
        Me.lblChequeDate = New System.Windows.Forms.Label()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblChequeNo = New System.Windows.Forms.Label()
        Me.txtChequeNo = New System.Windows.Forms.TextBox()
        Me.tabSum = New System.Windows.Forms.TabControl()
        Me.tabGen = New System.Windows.Forms.TabPage()
        Me.lblTRN = New System.Windows.Forms.Label()
        Me.lblParty = New System.Windows.Forms.Label()
        Me.txtTRN = New System.Windows.Forms.TextBox()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tabBillWise = New System.Windows.Forms.TabPage()
        Me.txtBillAmt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBillWiseNarration = New System.Windows.Forms.Label()
        Me.gbBillWise = New System.Windows.Forms.GroupBox()
        Me.txtPaid = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.lblPrevBalance = New System.Windows.Forms.Label()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.cboPrintScheme = New System.Windows.Forms.ComboBox()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.btnPrintDesign = New System.Windows.Forms.Button()
        Me.chkPrintPreview = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.chkPartyDetails = New System.Windows.Forms.CheckBox()
        Me.pd = New System.Drawing.Printing.PrintDocument()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.ToolStrip.SuspendLayout()
        Me.tabAccounts.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabCheque.SuspendLayout()
        Me.tabSum.SuspendLayout()
        Me.tabGen.SuspendLayout()
        Me.tabBillWise.SuspendLayout()
        Me.gbBillWise.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.PDFToolStripButton, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(604, 25)
        Me.ToolStrip.TabIndex = 7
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
        Me.SaveToolStripButton.ToolTipText = "Save[F2]"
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
        Me.PrintPreviewToolStripButton.Text = "+"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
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
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "Help"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(92, 23)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(90, 20)
        Me.dtpDate.TabIndex = 3
        '
        'cboLedger
        '
        Me.cboLedger.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLedger.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLedger.FormattingEnabled = True
        Me.cboLedger.Location = New System.Drawing.Point(259, 23)
        Me.cboLedger.Name = "cboLedger"
        Me.cboLedger.Size = New System.Drawing.Size(325, 21)
        Me.cboLedger.TabIndex = 7
        '
        'txtVchNo
        '
        Me.txtVchNo.BackColor = System.Drawing.Color.White
        Me.txtVchNo.Location = New System.Drawing.Point(2, 23)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.ReadOnly = True
        Me.txtVchNo.Size = New System.Drawing.Size(85, 20)
        Me.txtVchNo.TabIndex = 1
        '
        'cboDrCr
        '
        Me.cboDrCr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDrCr.Enabled = False
        Me.cboDrCr.FormattingEnabled = True
        Me.cboDrCr.Items.AddRange(New Object() {"Cr", "Dr"})
        Me.cboDrCr.Location = New System.Drawing.Point(187, 23)
        Me.cboDrCr.Name = "cboDrCr"
        Me.cboDrCr.Size = New System.Drawing.Size(68, 21)
        Me.cboDrCr.TabIndex = 5
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(4, 462)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(593, 20)
        Me.txtNarration.TabIndex = 6
        '
        'lblVchNo
        '
        Me.lblVchNo.AutoSize = True
        Me.lblVchNo.Location = New System.Drawing.Point(2, 7)
        Me.lblVchNo.Name = "lblVchNo"
        Me.lblVchNo.Size = New System.Drawing.Size(46, 13)
        Me.lblVchNo.TabIndex = 0
        Me.lblVchNo.Text = "VchNo :"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(91, 7)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(36, 13)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date :"
        '
        'lblTax
        '
        Me.lblTax.AutoSize = True
        Me.lblTax.Location = New System.Drawing.Point(188, 7)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(33, 13)
        Me.lblTax.TabIndex = 4
        Me.lblTax.Text = "Dr/Cr"
        '
        'lblLedger
        '
        Me.lblLedger.AutoSize = True
        Me.lblLedger.Location = New System.Drawing.Point(258, 7)
        Me.lblLedger.Name = "lblLedger"
        Me.lblLedger.Size = New System.Drawing.Size(40, 13)
        Me.lblLedger.TabIndex = 6
        Me.lblLedger.Text = "Ledger"
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(262, 446)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, 13)
        Me.lblNarration.TabIndex = 5
        Me.lblNarration.Text = "<< Narration >>"
        '
        'tabAccounts
        '
        Me.tabAccounts.Controls.Add(Me.tabGeneral)
        Me.tabAccounts.Controls.Add(Me.tabCheque)
        Me.tabAccounts.Location = New System.Drawing.Point(4, 29)
        Me.tabAccounts.Name = "tabAccounts"
        Me.tabAccounts.SelectedIndex = 0
        Me.tabAccounts.Size = New System.Drawing.Size(597, 297)
        Me.tabAccounts.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.lblLedgerBal)
        Me.tabGeneral.Controls.Add(Me.lblLedgerBalance)
        Me.tabGeneral.Controls.Add(Me.grd)
        Me.tabGeneral.Controls.Add(Me.lblLedger)
        Me.tabGeneral.Controls.Add(Me.txtVchNo)
        Me.tabGeneral.Controls.Add(Me.lblTax)
        Me.tabGeneral.Controls.Add(Me.lblDate)
        Me.tabGeneral.Controls.Add(Me.cboLedger)
        Me.tabGeneral.Controls.Add(Me.lblVchNo)
        Me.tabGeneral.Controls.Add(Me.dtpDate)
        Me.tabGeneral.Controls.Add(Me.cboTax)
        Me.tabGeneral.Controls.Add(Me.cboDrCr)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(589, 271)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'lblLedgerBal
        '
        Me.lblLedgerBal.Location = New System.Drawing.Point(176, 251)
        Me.lblLedgerBal.Name = "lblLedgerBal"
        Me.lblLedgerBal.Size = New System.Drawing.Size(404, 13)
        Me.lblLedgerBal.TabIndex = 100
        Me.lblLedgerBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLedgerBalance
        '
        Me.lblLedgerBalance.Location = New System.Drawing.Point(355, 7)
        Me.lblLedgerBalance.Name = "lblLedgerBalance"
        Me.lblLedgerBalance.Size = New System.Drawing.Size(225, 13)
        Me.lblLedgerBalance.TabIndex = 99
        Me.lblLedgerBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 9
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(3, 51)
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(581, 194)
        Me.grd.TabIndex = 8
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'cboTax
        '
        Me.cboTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTax.FormattingEnabled = True
        Me.cboTax.Items.AddRange(New Object() {"<NA>", "VAT"})
        Me.cboTax.Location = New System.Drawing.Point(187, 23)
        Me.cboTax.Name = "cboTax"
        Me.cboTax.Size = New System.Drawing.Size(68, 21)
        Me.cboTax.TabIndex = 99
        Me.cboTax.Visible = False
        '
        'tabCheque
        '
        Me.tabCheque.Controls.Add(Me.lblChequeStatus)
        Me.tabCheque.Controls.Add(Me.cboChequeStatus)
        Me.tabCheque.Controls.Add(Me.dtpChequeDate)
        Me.tabCheque.Controls.Add(Me.cboBank)
        Me.tabCheque.Controls.Add(Me.lblBank)
        Me.tabCheque.Controls.Add(Me.lblChequeDate)
        Me.tabCheque.Controls.Add(Me.lblNotes)
        Me.tabCheque.Controls.Add(Me.txtNotes)
        Me.tabCheque.Controls.Add(Me.lblChequeNo)
        Me.tabCheque.Controls.Add(Me.txtChequeNo)
        Me.tabCheque.Location = New System.Drawing.Point(4, 22)
        Me.tabCheque.Name = "tabCheque"
        Me.tabCheque.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCheque.Size = New System.Drawing.Size(589, 271)
        Me.tabCheque.TabIndex = 1
        Me.tabCheque.Text = "Cheque"
        Me.tabCheque.UseVisualStyleBackColor = True
        '
        'lblChequeStatus
        '
        Me.lblChequeStatus.AutoSize = True
        Me.lblChequeStatus.Location = New System.Drawing.Point(39, 122)
        Me.lblChequeStatus.Name = "lblChequeStatus"
        Me.lblChequeStatus.Size = New System.Drawing.Size(80, 13)
        Me.lblChequeStatus.TabIndex = 11
        Me.lblChequeStatus.Text = "Cheque Staus :"
        '
        'cboChequeStatus
        '
        Me.cboChequeStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChequeStatus.FormattingEnabled = True
        Me.cboChequeStatus.Items.AddRange(New Object() {"PRESENTED TO BANK", "HOLDING", "RESUBMITTED", "DISCOUNTED", "BOUNCED", "CANCELLED", "<UNKNOWN>"})
        Me.cboChequeStatus.Location = New System.Drawing.Point(125, 119)
        Me.cboChequeStatus.Name = "cboChequeStatus"
        Me.cboChequeStatus.Size = New System.Drawing.Size(336, 21)
        Me.cboChequeStatus.TabIndex = 4
        '
        'dtpChequeDate
        '
        Me.dtpChequeDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpChequeDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChequeDate.Location = New System.Drawing.Point(125, 66)
        Me.dtpChequeDate.Name = "dtpChequeDate"
        Me.dtpChequeDate.Size = New System.Drawing.Size(99, 20)
        Me.dtpChequeDate.TabIndex = 1
        '
        'cboBank
        '
        Me.cboBank.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBank.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBank.FormattingEnabled = True
        Me.cboBank.Location = New System.Drawing.Point(125, 92)
        Me.cboBank.Name = "cboBank"
        Me.cboBank.Size = New System.Drawing.Size(336, 21)
        Me.cboBank.TabIndex = 3
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.Location = New System.Drawing.Point(81, 95)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.Size = New System.Drawing.Size(38, 13)
        Me.lblBank.TabIndex = 7
        Me.lblBank.Text = "Bank :"
        '
        'lblChequeDate
        '
        Me.lblChequeDate.AutoSize = True
        Me.lblChequeDate.Location = New System.Drawing.Point(43, 70)
        Me.lblChequeDate.Name = "lblChequeDate"
        Me.lblChequeDate.Size = New System.Drawing.Size(76, 13)
        Me.lblChequeDate.TabIndex = 6
        Me.lblChequeDate.Text = "Cheque Date :"
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(78, 149)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(41, 13)
        Me.lblNotes.TabIndex = 5
        Me.lblNotes.Text = "Notes :"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(125, 146)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(336, 75)
        Me.txtNotes.TabIndex = 5
        '
        'lblChequeNo
        '
        Me.lblChequeNo.AutoSize = True
        Me.lblChequeNo.Location = New System.Drawing.Point(49, 43)
        Me.lblChequeNo.Name = "lblChequeNo"
        Me.lblChequeNo.Size = New System.Drawing.Size(70, 13)
        Me.lblChequeNo.TabIndex = 1
        Me.lblChequeNo.Text = "Cheque No  :"
        '
        'txtChequeNo
        '
        Me.txtChequeNo.Location = New System.Drawing.Point(125, 40)
        Me.txtChequeNo.Name = "txtChequeNo"
        Me.txtChequeNo.Size = New System.Drawing.Size(336, 20)
        Me.txtChequeNo.TabIndex = 0
        '
        'tabSum
        '
        Me.tabSum.Controls.Add(Me.tabGen)
        Me.tabSum.Controls.Add(Me.tabBillWise)
        Me.tabSum.Controls.Add(Me.tabSettings)
        Me.tabSum.Location = New System.Drawing.Point(4, 332)
        Me.tabSum.Name = "tabSum"
        Me.tabSum.SelectedIndex = 0
        Me.tabSum.Size = New System.Drawing.Size(597, 111)
        Me.tabSum.TabIndex = 10
        '
        'tabGen
        '
        Me.tabGen.Controls.Add(Me.lblTRN)
        Me.tabGen.Controls.Add(Me.lblParty)
        Me.tabGen.Controls.Add(Me.txtTRN)
        Me.tabGen.Controls.Add(Me.cboParty)
        Me.tabGen.Controls.Add(Me.lblAmount)
        Me.tabGen.Controls.Add(Me.Label1)
        Me.tabGen.Controls.Add(Me.cboSalesMan)
        Me.tabGen.Controls.Add(Me.Label6)
        Me.tabGen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tabGen.Location = New System.Drawing.Point(4, 22)
        Me.tabGen.Name = "tabGen"
        Me.tabGen.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGen.Size = New System.Drawing.Size(589, 85)
        Me.tabGen.TabIndex = 1
        Me.tabGen.Text = "General"
        Me.tabGen.UseVisualStyleBackColor = True
        '
        'lblTRN
        '
        Me.lblTRN.AutoSize = True
        Me.lblTRN.Location = New System.Drawing.Point(388, 5)
        Me.lblTRN.Name = "lblTRN"
        Me.lblTRN.Size = New System.Drawing.Size(36, 13)
        Me.lblTRN.TabIndex = 12
        Me.lblTRN.Text = "TRN :"
        '
        'lblParty
        '
        Me.lblParty.AutoSize = True
        Me.lblParty.Location = New System.Drawing.Point(130, 5)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(72, 13)
        Me.lblParty.TabIndex = 11
        Me.lblParty.Text = "Party Details :"
        '
        'txtTRN
        '
        Me.txtTRN.BackColor = System.Drawing.Color.White
        Me.txtTRN.Location = New System.Drawing.Point(390, 21)
        Me.txtTRN.Name = "txtTRN"
        Me.txtTRN.ReadOnly = True
        Me.txtTRN.Size = New System.Drawing.Size(121, 20)
        Me.txtTRN.TabIndex = 10
        '
        'cboParty
        '
        Me.cboParty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboParty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboParty.FormattingEnabled = True
        Me.cboParty.Location = New System.Drawing.Point(131, 21)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(252, 21)
        Me.cboParty.TabIndex = 9
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Black
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmount.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.White
        Me.lblAmount.Location = New System.Drawing.Point(173, 49)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(271, 30)
        Me.lblAmount.TabIndex = 6
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(171, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(275, 35)
        Me.Label1.TabIndex = 5
        '
        'cboSalesMan
        '
        Me.cboSalesMan.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSalesMan.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalesMan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(7, 54)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(121, 21)
        Me.cboSalesMan.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Sales Man :"
        '
        'tabBillWise
        '
        Me.tabBillWise.Controls.Add(Me.txtBillAmt)
        Me.tabBillWise.Controls.Add(Me.Label3)
        Me.tabBillWise.Controls.Add(Me.lblBillWiseNarration)
        Me.tabBillWise.Controls.Add(Me.gbBillWise)
        Me.tabBillWise.Location = New System.Drawing.Point(4, 22)
        Me.tabBillWise.Name = "tabBillWise"
        Me.tabBillWise.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBillWise.Size = New System.Drawing.Size(589, 85)
        Me.tabBillWise.TabIndex = 0
        Me.tabBillWise.Text = "Bill Wise"
        Me.tabBillWise.UseVisualStyleBackColor = True
        '
        'txtBillAmt
        '
        Me.txtBillAmt.Location = New System.Drawing.Point(192, 20)
        Me.txtBillAmt.Name = "txtBillAmt"
        Me.txtBillAmt.ReadOnly = True
        Me.txtBillAmt.Size = New System.Drawing.Size(100, 20)
        Me.txtBillAmt.TabIndex = 14
        Me.txtBillAmt.Text = "0.00"
        Me.txtBillAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(89, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Bill Wise Narration :"
        '
        'lblBillWiseNarration
        '
        Me.lblBillWiseNarration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBillWiseNarration.Location = New System.Drawing.Point(192, 53)
        Me.lblBillWiseNarration.Name = "lblBillWiseNarration"
        Me.lblBillWiseNarration.Size = New System.Drawing.Size(300, 21)
        Me.lblBillWiseNarration.TabIndex = 11
        '
        'gbBillWise
        '
        Me.gbBillWise.Controls.Add(Me.txtPaid)
        Me.gbBillWise.Controls.Add(Me.Label5)
        Me.gbBillWise.Controls.Add(Me.Label4)
        Me.gbBillWise.Location = New System.Drawing.Point(7, 4)
        Me.gbBillWise.Name = "gbBillWise"
        Me.gbBillWise.Size = New System.Drawing.Size(504, 75)
        Me.gbBillWise.TabIndex = 18
        Me.gbBillWise.TabStop = False
        '
        'txtPaid
        '
        Me.txtPaid.Location = New System.Drawing.Point(350, 15)
        Me.txtPaid.Name = "txtPaid"
        Me.txtPaid.ReadOnly = True
        Me.txtPaid.Size = New System.Drawing.Size(100, 20)
        Me.txtPaid.TabIndex = 16
        Me.txtPaid.Text = "0.00"
        Me.txtPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(310, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Paid :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(116, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Bill Amount :"
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.lblPrevBalance)
        Me.tabSettings.Controls.Add(Me.lblPrinter)
        Me.tabSettings.Controls.Add(Me.cboPrinter)
        Me.tabSettings.Controls.Add(Me.cboPrintScheme)
        Me.tabSettings.Controls.Add(Me.chkAutoPrint)
        Me.tabSettings.Controls.Add(Me.btnPrintDesign)
        Me.tabSettings.Controls.Add(Me.chkPrintPreview)
        Me.tabSettings.Controls.Add(Me.Label2)
        Me.tabSettings.Controls.Add(Me.cboCostCenter)
        Me.tabSettings.Controls.Add(Me.chkPartyDetails)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(589, 85)
        Me.tabSettings.TabIndex = 2
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'lblPrevBalance
        '
        Me.lblPrevBalance.AutoSize = True
        Me.lblPrevBalance.Location = New System.Drawing.Point(523, 31)
        Me.lblPrevBalance.Name = "lblPrevBalance"
        Me.lblPrevBalance.Size = New System.Drawing.Size(28, 13)
        Me.lblPrevBalance.TabIndex = 39
        Me.lblPrevBalance.Text = "0.00"
        Me.lblPrevBalance.Visible = False
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(49, 51)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, 13)
        Me.lblPrinter.TabIndex = 36
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(97, 46)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, 21)
        Me.cboPrinter.TabIndex = 34
        '
        'cboPrintScheme
        '
        Me.cboPrintScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrintScheme.FormattingEnabled = True
        Me.cboPrintScheme.Items.AddRange(New Object() {"STANDARD", "Thermal Print"})
        Me.cboPrintScheme.Location = New System.Drawing.Point(97, 21)
        Me.cboPrintScheme.Name = "cboPrintScheme"
        Me.cboPrintScheme.Size = New System.Drawing.Size(146, 21)
        Me.cboPrintScheme.TabIndex = 32
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Location = New System.Drawing.Point(255, 23)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, 17)
        Me.chkAutoPrint.TabIndex = 35
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'btnPrintDesign
        '
        Me.btnPrintDesign.Location = New System.Drawing.Point(13, 21)
        Me.btnPrintDesign.Name = "btnPrintDesign"
        Me.btnPrintDesign.Size = New System.Drawing.Size(81, 23)
        Me.btnPrintDesign.TabIndex = 31
        Me.btnPrintDesign.Text = "Print Design"
        Me.btnPrintDesign.UseVisualStyleBackColor = True
        '
        'chkPrintPreview
        '
        Me.chkPrintPreview.AutoSize = True
        Me.chkPrintPreview.Location = New System.Drawing.Point(255, 48)
        Me.chkPrintPreview.Name = "chkPrintPreview"
        Me.chkPrintPreview.Size = New System.Drawing.Size(64, 17)
        Me.chkPrintPreview.TabIndex = 33
        Me.chkPrintPreview.Text = "Preview"
        Me.chkPrintPreview.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(349, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCostCenter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(350, 23)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(121, 21)
        Me.cboCostCenter.TabIndex = 15
        '
        'chkPartyDetails
        '
        Me.chkPartyDetails.AutoSize = True
        Me.chkPartyDetails.Location = New System.Drawing.Point(352, 51)
        Me.chkPartyDetails.Name = "chkPartyDetails"
        Me.chkPartyDetails.Size = New System.Drawing.Size(85, 17)
        Me.chkPartyDetails.TabIndex = 14
        Me.chkPartyDetails.Text = "Party Details"
        Me.chkPartyDetails.UseVisualStyleBackColor = True
        '
        'pd
        '
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(199, 2)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, 20)
        Me.txt.TabIndex = 98
        Me.txt.TabStop = False
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnPrev.BackgroundImage = My.Resources.Resources.GotoFirstRow
        Me.btnPrev.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrev.ForeColor = System.Drawing.Color.DimGray
        Me.btnPrev.Location = New System.Drawing.Point(168, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 20)
        Me.btnPrev.TabIndex = 97
        Me.btnPrev.TabStop = False
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.btnNext.BackgroundImage = My.Resources.Resources.GotoLastRow
        Me.btnNext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNext.ForeColor = System.Drawing.Color.DimGray
        Me.btnNext.Location = New System.Drawing.Point(250, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 20)
        Me.btnNext.TabIndex = 96
        Me.btnNext.TabStop = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'bw
        '
        Me.bw.WorkerReportsProgress = True
        '
        'frmAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 487)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.tabSum)
        Me.Controls.Add(Me.tabAccounts)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.ToolStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccounts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAccounts"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.tabAccounts.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabCheque.ResumeLayout(False)
        Me.tabCheque.PerformLayout()
        Me.tabSum.ResumeLayout(False)
        Me.tabGen.ResumeLayout(False)
        Me.tabGen.PerformLayout()
        Me.tabBillWise.ResumeLayout(False)
        Me.tabBillWise.PerformLayout()
        Me.gbBillWise.ResumeLayout(False)
        Me.gbBillWise.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboDrCr As System.Windows.Forms.ComboBox
    Friend WithEvents lblLedger As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblVchNo As System.Windows.Forms.Label
    Friend WithEvents lblNarration As System.Windows.Forms.Label
    Friend WithEvents tabAccounts As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabCheque As System.Windows.Forms.TabPage
    Friend WithEvents lblBank As System.Windows.Forms.Label
    Friend WithEvents lblChequeDate As System.Windows.Forms.Label
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblChequeNo As System.Windows.Forms.Label
    Friend WithEvents lblChequeStatus As System.Windows.Forms.Label
    Friend WithEvents tabSum As System.Windows.Forms.TabControl
    Friend WithEvents tabGen As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tabBillWise As System.Windows.Forms.TabPage
    Friend WithEvents lblBillWiseNarration As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBillAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPaid As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gbBillWise As System.Windows.Forms.GroupBox
    Friend WithEvents pd As System.Drawing.Printing.PrintDocument
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents cboTax As System.Windows.Forms.ComboBox
    Friend WithEvents lblTRN As System.Windows.Forms.Label
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents chkPartyDetails As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblPrinter As System.Windows.Forms.Label
    Public WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Public WithEvents cboPrintScheme As System.Windows.Forms.ComboBox
    Public WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Public WithEvents btnPrintDesign As System.Windows.Forms.Button
    Public WithEvents chkPrintPreview As System.Windows.Forms.CheckBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Public WithEvents grd As FlexCell.Grid
    Public WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Public WithEvents cboLedger As System.Windows.Forms.ComboBox
    Public WithEvents txtVchNo As System.Windows.Forms.TextBox
    Public WithEvents txtNarration As System.Windows.Forms.TextBox
    Public WithEvents txtNotes As System.Windows.Forms.TextBox
    Public WithEvents txtChequeNo As System.Windows.Forms.TextBox
    Public WithEvents cboBank As System.Windows.Forms.ComboBox
    Public WithEvents dtpChequeDate As System.Windows.Forms.DateTimePicker
    Public WithEvents cboChequeStatus As System.Windows.Forms.ComboBox
    Public WithEvents lblAmount As System.Windows.Forms.Label
    Public WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Public WithEvents txtTRN As System.Windows.Forms.TextBox
    Public WithEvents cboParty As System.Windows.Forms.ComboBox
    Public WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents lblLedgerBalance As System.Windows.Forms.Label
    Friend WithEvents lblLedgerBal As System.Windows.Forms.Label
    Public WithEvents lblPrevBalance As System.Windows.Forms.Label
    Friend WithEvents PDFToolStripButton As System.Windows.Forms.ToolStripButton
End Class
