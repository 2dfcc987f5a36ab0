<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVchType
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVchType))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.txtVoucherName = New System.Windows.Forms.TextBox()
        Me.cboParentVoucher = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVchType = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPrefix = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(207, 171)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(126, 171)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.Location = New System.Drawing.Point(15, 26)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(84, 13)
        Me.lblCategory.TabIndex = 0
        Me.lblCategory.Text = "Voucher Name :"
        '
        'txtVoucherName
        '
        Me.txtVoucherName.AutoCompleteCustomSource.AddRange(New String() {"CHEAP"})
        Me.txtVoucherName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtVoucherName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVoucherName.Location = New System.Drawing.Point(103, 23)
        Me.txtVoucherName.MaxLength = 50
        Me.txtVoucherName.Name = "txtVoucherName"
        Me.txtVoucherName.Size = New System.Drawing.Size(214, 20)
        Me.txtVoucherName.TabIndex = 1
        '
        'cboParentVoucher
        '
        Me.cboParentVoucher.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParentVoucher.FormattingEnabled = True
        Me.cboParentVoucher.Items.AddRange(New Object() {"OpeningStock", "SalesOrder", "Sales", "POS", "Quotation", "SalesReturn", "PurchaseOrder", "Purchase", "PurchaseReturn", "StockTransfer", "DeliveryNote", "ReceiptNote", "Receipt", "Payment", "Journal", "Contra", "CreditNote", "DebitNote", "PhysicalStock", "Production", "Service"})
        Me.cboParentVoucher.Location = New System.Drawing.Point(103, 81)
        Me.cboParentVoucher.Name = "cboParentVoucher"
        Me.cboParentVoucher.Size = New System.Drawing.Size(214, 21)
        Me.cboParentVoucher.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Parent Voucher :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(103, 113)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(214, 21)
        Me.cboCostCenter.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Cost Center :"
        '
        'txtVchType
        '
        Me.txtVchType.AutoCompleteCustomSource.AddRange(New String() {"CHEAP"})
        Me.txtVchType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtVchType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtVchType.Location = New System.Drawing.Point(103, 52)
        Me.txtVchType.MaxLength = 50
        Me.txtVchType.Name = "txtVchType"
        Me.txtVchType.ReadOnly = True
        Me.txtVchType.Size = New System.Drawing.Size(214, 20)
        Me.txtVchType.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Voucher Type :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(61, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Prefix :"
        '
        'txtPrefix
        '
        Me.txtPrefix.Location = New System.Drawing.Point(103, 143)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(100, 20)
        Me.txtPrefix.TabIndex = 12
        '
        'frmVchType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(332, 203)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtVchType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboParentVoucher)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.txtVoucherName)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVchType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Voucher Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents txtVoucherName As System.Windows.Forms.TextBox
    Friend WithEvents cboParentVoucher As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVchType As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As System.Windows.Forms.TextBox
End Class
