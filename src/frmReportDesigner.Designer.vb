<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportDesigner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportDesigner))
        Me.clbSales = New System.Windows.Forms.CheckedListBox()
        Me.grd = New FlexCell.Grid()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExcelToolStrip = New System.Windows.Forms.ToolStripButton()
        Me.PDFToolStrip = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.clbPurchase = New System.Windows.Forms.CheckedListBox()
        Me.cboVch = New System.Windows.Forms.ComboBox()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.cboVchTypeSales = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboVchTypePurchase = New System.Windows.Forms.ComboBox()
        Me.cbGL = New System.Windows.Forms.ComboBox()
        Me.cboMOP = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'clbSales
        '
        Me.clbSales.CheckOnClick = True
        Me.clbSales.FormattingEnabled = True
        Me.clbSales.Items.AddRange(New Object() {"InvNo", "InvDate", "MOP", "TaxType", "BillType", "State", "Party", "Qty", "Free", "GrossAmt", "ItemDiscount", "Amount", "TaxableAmt", "NonTaxableAmt", "CGSTAmt", "SGSTAmt", "IGSTAmt", "CessAmt", "FloodCessAmt", "TaxAmt", "NetAmt", "Discount", "OtherExpense", "RoundOff", "BillAmt", "SalesMan", "CostCenter", "Counter", "Narration", "Cash", "Balance"})
        Me.clbSales.Location = New System.Drawing.Point(12, 110)
        Me.clbSales.Name = "clbSales"
        Me.clbSales.Size = New System.Drawing.Size(175, 499)
        Me.clbSales.TabIndex = 0
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 37
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(193, 110)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(797, 499)
        Me.grd.TabIndex = 13
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(874, 61)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(80, 23)
        Me.btnShow.TabIndex = 14
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(769, 49)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(26, 13)
        Me.lblTo.TabIndex = 18
        Me.lblTo.Text = "To :"
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(771, 62)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(97, 20)
        Me.dtpTo.TabIndex = 19
        Me.dtpTo.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(587, 62)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpFrom.TabIndex = 17
        Me.dtpFrom.Value = New Date(2010, 1, 18, 0, 0, 0, 0)
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(585, 47)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(36, 13)
        Me.lblFrom.TabIndex = 16
        Me.lblFrom.Text = "From :"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.ToolStripSeparator3, Me.ExcelToolStrip, Me.PDFToolStrip, Me.ToolStripSeparator4, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, 25)
        Me.ToolStrip.TabIndex = 20
        Me.ToolStrip.Text = "ToolStrip"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ExcelToolStrip
        '
        Me.ExcelToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExcelToolStrip.Image = My.Resources.Resources.Excel
        Me.ExcelToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExcelToolStrip.Name = "ExcelToolStrip"
        Me.ExcelToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.ExcelToolStrip.Text = "Excel"
        '
        'PDFToolStrip
        '
        Me.PDFToolStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDFToolStrip.Image = My.Resources.Resources.PDF
        Me.PDFToolStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDFToolStrip.Name = "PDFToolStrip"
        Me.PDFToolStrip.Size = New System.Drawing.Size(23, 22)
        Me.PDFToolStrip.Text = "PDF"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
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
        'clbPurchase
        '
        Me.clbPurchase.CheckOnClick = True
        Me.clbPurchase.FormattingEnabled = True
        Me.clbPurchase.Items.AddRange(New Object() {"VchNo", "VchDate", "TaxType", "MOP", "Party", "Qty", "Free", "GrossAmt", "ItemDiscount", "Amount", "TaxableAmt", "NonTaxableAmt", "SGSTAmt", "CGSTAmt", "IGSTAmt", "CessAmt", "FloodCessAmt", "TaxAmt", "NetAmt", "OtherExpense", "FreightCharge", "Discount", "RoundOff", "BillAmount", "SalesMan", "CostCenter", "Narration"})
        Me.clbPurchase.Location = New System.Drawing.Point(12, 110)
        Me.clbPurchase.Name = "clbPurchase"
        Me.clbPurchase.Size = New System.Drawing.Size(175, 499)
        Me.clbPurchase.TabIndex = 21
        '
        'cboVch
        '
        Me.cboVch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVch.FormattingEnabled = True
        Me.cboVch.Items.AddRange(New Object() {"Sales", "Purchase"})
        Me.cboVch.Location = New System.Drawing.Point(12, 83)
        Me.cboVch.Name = "cboVch"
        Me.cboVch.Size = New System.Drawing.Size(175, 21)
        Me.cboVch.TabIndex = 23
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Items.AddRange(New Object() {"Sales", "Purchase"})
        Me.cboCostCenter.Location = New System.Drawing.Point(424, 62)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(130, 21)
        Me.cboCostCenter.TabIndex = 24
        '
        'cboVchTypeSales
        '
        Me.cboVchTypeSales.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVchTypeSales.FormattingEnabled = True
        Me.cboVchTypeSales.Items.AddRange(New Object() {"Sales", "Purchase"})
        Me.cboVchTypeSales.Location = New System.Drawing.Point(298, 62)
        Me.cboVchTypeSales.Name = "cboVchTypeSales"
        Me.cboVchTypeSales.Size = New System.Drawing.Size(120, 21)
        Me.cboVchTypeSales.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(423, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Cost Center :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(298, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "VchType :"
        '
        'cboVchTypePurchase
        '
        Me.cboVchTypePurchase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVchTypePurchase.FormattingEnabled = True
        Me.cboVchTypePurchase.Items.AddRange(New Object() {"Sales", "Purchase"})
        Me.cboVchTypePurchase.Location = New System.Drawing.Point(298, 62)
        Me.cboVchTypePurchase.Name = "cboVchTypePurchase"
        Me.cboVchTypePurchase.Size = New System.Drawing.Size(120, 21)
        Me.cboVchTypePurchase.TabIndex = 28
        '
        'cbGL
        '
        Me.cbGL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGL.FormattingEnabled = True
        Me.cbGL.Items.AddRange(New Object() {"Between", ">=", "<="})
        Me.cbGL.Location = New System.Drawing.Point(687, 62)
        Me.cbGL.Name = "cbGL"
        Me.cbGL.Size = New System.Drawing.Size(80, 21)
        Me.cbGL.TabIndex = 29
        '
        'cboMOP
        '
        Me.cboMOP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMOP.FormattingEnabled = True
        Me.cboMOP.Items.AddRange(New Object() {"Cash", "Credit", "Mixed"})
        Me.cboMOP.Location = New System.Drawing.Point(200, 62)
        Me.cboMOP.Name = "cboMOP"
        Me.cboMOP.Size = New System.Drawing.Size(90, 21)
        Me.cboMOP.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(199, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "MOP :"
        '
        'frmReportDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 621)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboMOP)
        Me.Controls.Add(Me.cbGL)
        Me.Controls.Add(Me.cboVchTypePurchase)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.cboVch)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.clbSales)
        Me.Controls.Add(Me.clbPurchase)
        Me.Controls.Add(Me.cboVchTypeSales)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmReportDesigner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Report Designer"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents clbSales As System.Windows.Forms.CheckedListBox
    Public WithEvents grd As FlexCell.Grid
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExcelToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDFToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents clbPurchase As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboVch As System.Windows.Forms.ComboBox
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents cboVchTypeSales As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboVchTypePurchase As System.Windows.Forms.ComboBox
    Friend WithEvents cbGL As System.Windows.Forms.ComboBox
    Friend WithEvents cboMOP As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
