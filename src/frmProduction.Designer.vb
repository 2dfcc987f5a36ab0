<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduction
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduction))
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtVchNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblQtyIn = New System.Windows.Forms.Label()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.cboSalesMan = New System.Windows.Forms.ComboBox()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.lblNarration = New System.Windows.Forms.Label()
        Me.lblSalesMan = New System.Windows.Forms.Label()
        Me.lblQtyIn1 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdRM = New FlexCell.Grid()
        Me.grdFG = New FlexCell.Grid()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.lblQtyOut1 = New System.Windows.Forms.Label()
        Me.lblQtyOut = New System.Windows.Forms.Label()
        Me.gbPurchase = New System.Windows.Forms.GroupBox()
        Me.gbSales = New System.Windows.Forms.GroupBox()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.gbPrint = New System.Windows.Forms.GroupBox()
        Me.grdMenu.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.gbPurchase.SuspendLayout()
        Me.gbSales.SuspendLayout()
        Me.gbPrint.SuspendLayout()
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
        'txtVchNo
        '
        Me.txtVchNo.Location = New System.Drawing.Point(76, 37)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.ReadOnly = True
        Me.txtVchNo.Size = New System.Drawing.Size(100, 20)
        Me.txtVchNo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "VchNo :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(181, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Date :"
        '
        'lblQtyIn
        '
        Me.lblQtyIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtyIn.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtyIn.Location = New System.Drawing.Point(764, 549)
        Me.lblQtyIn.Name = "lblQtyIn"
        Me.lblQtyIn.Size = New System.Drawing.Size(110, 25)
        Me.lblQtyIn.TabIndex = 26
        Me.lblQtyIn.Text = "0.00"
        Me.lblQtyIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.White
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal1.ForeColor = System.Drawing.Color.White
        Me.lblTotal1.Location = New System.Drawing.Point(355, 533)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(306, 36)
        Me.lblTotal1.TabIndex = 31
        '
        'cboSalesMan
        '
        Me.cboSalesMan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesMan.FormattingEnabled = True
        Me.cboSalesMan.Location = New System.Drawing.Point(15, 561)
        Me.cboSalesMan.Name = "cboSalesMan"
        Me.cboSalesMan.Size = New System.Drawing.Size(131, 21)
        Me.cboSalesMan.TabIndex = 30
        '
        'txtNarration
        '
        Me.txtNarration.Location = New System.Drawing.Point(15, 593)
        Me.txtNarration.MaxLength = 150
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.Size = New System.Drawing.Size(977, 20)
        Me.txtNarration.TabIndex = 38
        '
        'lblNarration
        '
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(461, 575)
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.Size = New System.Drawing.Size(80, 13)
        Me.lblNarration.TabIndex = 39
        Me.lblNarration.Text = "<< Narration >>"
        '
        'lblSalesMan
        '
        Me.lblSalesMan.AutoSize = True
        Me.lblSalesMan.Location = New System.Drawing.Point(14, 545)
        Me.lblSalesMan.Name = "lblSalesMan"
        Me.lblSalesMan.Size = New System.Drawing.Size(60, 13)
        Me.lblSalesMan.TabIndex = 29
        Me.lblSalesMan.Text = "SalesMan :"
        '
        'lblQtyIn1
        '
        Me.lblQtyIn1.AutoSize = True
        Me.lblQtyIn1.Location = New System.Drawing.Point(795, 542)
        Me.lblQtyIn1.Name = "lblQtyIn1"
        Me.lblQtyIn1.Size = New System.Drawing.Size(37, 13)
        Me.lblQtyIn1.TabIndex = 25
        Me.lblQtyIn1.Text = "Qty IN"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(359, 537)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(297, 30)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblTotal, "Bill Amount [Grand Total]")
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 0
        Me.ToolTip.AutoPopDelay = 0
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.ReshowDelay = 100
        '
        'grdRM
        '
        Me.grdRM.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grdRM.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grdRM.CheckedImage = CType(resources.GetObject("grdRM.CheckedImage"), System.Drawing.Bitmap)
        Me.grdRM.Cols = 16
        Me.grdRM.ContextMenuStrip = Me.grdMenu
        Me.grdRM.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grdRM.DefaultRowHeight = CType(21, Short)
        Me.grdRM.DisplayRowArrow = True
        Me.grdRM.DisplayRowNumber = True
        Me.grdRM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRM.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdRM.Location = New System.Drawing.Point(10, 21)
        Me.grdRM.MultiSelect = False
        Me.grdRM.Name = "grdRM"
        Me.grdRM.NullText = ""
        Me.grdRM.Rows = 2
        Me.grdRM.Size = New System.Drawing.Size(972, 200)
        Me.grdRM.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.grdRM, "NEW ITEM [F3],ROW DELETE [F8]")
        Me.grdRM.UncheckedImage = CType(resources.GetObject("grdRM.UncheckedImage"), System.Drawing.Bitmap)
        '
        'grdFG
        '
        Me.grdFG.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grdFG.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grdFG.CheckedImage = CType(resources.GetObject("grdFG.CheckedImage"), System.Drawing.Bitmap)
        Me.grdFG.Cols = 15
        Me.grdFG.ContextMenuStrip = Me.grdMenu
        Me.grdFG.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grdFG.DefaultRowHeight = CType(21, Short)
        Me.grdFG.DisplayRowArrow = True
        Me.grdFG.DisplayRowNumber = True
        Me.grdFG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdFG.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdFG.Location = New System.Drawing.Point(10, 22)
        Me.grdFG.MultiSelect = False
        Me.grdFG.Name = "grdFG"
        Me.grdFG.NullText = ""
        Me.grdFG.Rows = 2
        Me.grdFG.Size = New System.Drawing.Size(972, 200)
        Me.grdFG.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.grdFG, "NEW ITEM [F3],ROW DELETE [F8]")
        Me.grdFG.UncheckedImage = CType(resources.GetObject("grdFG.UncheckedImage"), System.Drawing.Bitmap)
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(220, 37)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(92, 20)
        Me.dtpDate.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.dtpDate, "Invoice Date [Bill Date]")
        Me.dtpDate.Value = New Date(2009, 12, 22, 0, 0, 0, 0)
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, 25)
        Me.ToolStrip.TabIndex = 40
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
        'lblQtyOut1
        '
        Me.lblQtyOut1.AutoSize = True
        Me.lblQtyOut1.Location = New System.Drawing.Point(911, 542)
        Me.lblQtyOut1.Name = "lblQtyOut1"
        Me.lblQtyOut1.Size = New System.Drawing.Size(43, 13)
        Me.lblQtyOut1.TabIndex = 84
        Me.lblQtyOut1.Text = "Qty Out"
        '
        'lblQtyOut
        '
        Me.lblQtyOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtyOut.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtyOut.Location = New System.Drawing.Point(877, 549)
        Me.lblQtyOut.Name = "lblQtyOut"
        Me.lblQtyOut.Size = New System.Drawing.Size(110, 25)
        Me.lblQtyOut.TabIndex = 85
        Me.lblQtyOut.Text = "0.00"
        Me.lblQtyOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'gbPurchase
        '
        Me.gbPurchase.Controls.Add(Me.grdRM)
        Me.gbPurchase.Location = New System.Drawing.Point(5, 64)
        Me.gbPurchase.Name = "gbPurchase"
        Me.gbPurchase.Size = New System.Drawing.Size(992, 227)
        Me.gbPurchase.TabIndex = 86
        Me.gbPurchase.TabStop = False
        Me.gbPurchase.Text = "RAW MATERIAL"
        '
        'gbSales
        '
        Me.gbSales.Controls.Add(Me.grdFG)
        Me.gbSales.Location = New System.Drawing.Point(5, 298)
        Me.gbSales.Name = "gbSales"
        Me.gbSales.Size = New System.Drawing.Size(992, 227)
        Me.gbSales.TabIndex = 87
        Me.gbSales.TabStop = False
        Me.gbSales.Text = "FINISHED GOODS"
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(187, 2)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(50, 20)
        Me.txt.TabIndex = 92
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
        Me.btnPrev.Location = New System.Drawing.Point(156, 2)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 20)
        Me.btnPrev.TabIndex = 91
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
        Me.btnNext.Location = New System.Drawing.Point(238, 2)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 20)
        Me.btnNext.TabIndex = 90
        Me.btnNext.TabStop = False
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.Location = New System.Drawing.Point(165, 530)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, 17)
        Me.chkAutoPrint.TabIndex = 93
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(7, 27)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, 13)
        Me.lblPrinter.TabIndex = 95
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(52, 23)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(140, 21)
        Me.cboPrinter.TabIndex = 94
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(315, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 122
        Me.Label4.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.Enabled = False
        Me.cboCostCenter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(386, 37)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(120, 22)
        Me.cboCostCenter.TabIndex = 121
        '
        'bw
        '
        '
        'gbPrint
        '
        Me.gbPrint.Controls.Add(Me.cboPrinter)
        Me.gbPrint.Controls.Add(Me.lblPrinter)
        Me.gbPrint.Location = New System.Drawing.Point(149, 531)
        Me.gbPrint.Name = "gbPrint"
        Me.gbPrint.Size = New System.Drawing.Size(200, 58)
        Me.gbPrint.TabIndex = 124
        Me.gbPrint.TabStop = False
        '
        'frmProduction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 619)
        Me.Controls.Add(Me.chkAutoPrint)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.gbSales)
        Me.Controls.Add(Me.lblQtyOut1)
        Me.Controls.Add(Me.lblQtyOut)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblQtyIn1)
        Me.Controls.Add(Me.lblSalesMan)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.cboSalesMan)
        Me.Controls.Add(Me.lblTotal1)
        Me.Controls.Add(Me.lblQtyIn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.gbPurchase)
        Me.Controls.Add(Me.gbPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmProduction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Production"
        Me.grdMenu.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.gbPurchase.ResumeLayout(False)
        Me.gbSales.ResumeLayout(False)
        Me.gbPrint.ResumeLayout(False)
        Me.gbPrint.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtVchNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblQtyIn As System.Windows.Forms.Label
    Friend WithEvents lblTotal1 As System.Windows.Forms.Label
    Public WithEvents cboSalesMan As System.Windows.Forms.ComboBox
    Public WithEvents txtNarration As System.Windows.Forms.TextBox
    Friend WithEvents lblNarration As System.Windows.Forms.Label
    Public WithEvents lblSalesMan As System.Windows.Forms.Label
    Friend WithEvents lblQtyIn1 As System.Windows.Forms.Label
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents grdMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents grdRM As FlexCell.Grid
    Friend WithEvents lblQtyOut1 As System.Windows.Forms.Label
    Public WithEvents lblQtyOut As System.Windows.Forms.Label
    Public WithEvents grdFG As FlexCell.Grid
    Friend WithEvents gbPurchase As System.Windows.Forms.GroupBox
    Friend WithEvents gbSales As System.Windows.Forms.GroupBox
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Public WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Public WithEvents lblPrinter As System.Windows.Forms.Label
    Public WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents gbPrint As System.Windows.Forms.GroupBox
End Class
