<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoyaltyCard
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEdit = New System.Windows.Forms.Label()
        Me.cboCard = New System.Windows.Forms.ComboBox()
        Me.lblCardScheme = New System.Windows.Forms.Label()
        Me.txtCardScheme = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblSalesValue = New System.Windows.Forms.Label()
        Me.txtSalesValue = New System.Windows.Forms.TextBox()
        Me.lblTargetPoint = New System.Windows.Forms.Label()
        Me.txtTargetPoint = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        'lblEdit
        Me.lblEdit.AutoSize = True
        Me.lblEdit.Location = New System.Drawing.Point(57, 15)
        Me.lblEdit.Text = "Edit :"
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.TabIndex = 0
        'cboCard
        Me.cboCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCard.Location = New System.Drawing.Point(95, 12)
        Me.cboCard.Size = New System.Drawing.Size(214, 21)
        Me.cboCard.Name = "cboCard"
        Me.cboCard.TabIndex = 1
        'lblCardScheme
        Me.lblCardScheme.AutoSize = True
        Me.lblCardScheme.Location = New System.Drawing.Point(14, 42)
        Me.lblCardScheme.Text = "Card Scheme :"
        Me.lblCardScheme.Name = "lblCardScheme"
        Me.lblCardScheme.TabIndex = 2
        'txtCardScheme
        Me.txtCardScheme.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCardScheme.MaxLength = 50
        Me.txtCardScheme.Location = New System.Drawing.Point(95, 39)
        Me.txtCardScheme.Size = New System.Drawing.Size(214, 20)
        Me.txtCardScheme.Name = "txtCardScheme"
        Me.txtCardScheme.TabIndex = 3
        'lblStartDate
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(27, 69)
        Me.lblStartDate.Text = "Start Date :"
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.TabIndex = 4
        'dtpStartDate
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStartDate.Location = New System.Drawing.Point(95, 66)
        Me.dtpStartDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.TabIndex = 5
        'lblEndDate
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(32, 96)
        Me.lblEndDate.Text = "End Date :"
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.TabIndex = 6
        'dtpEndDate
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEndDate.Location = New System.Drawing.Point(95, 93)
        Me.dtpEndDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.TabIndex = 7
        'lblSalesValue
        Me.lblSalesValue.AutoSize = True
        Me.lblSalesValue.Location = New System.Drawing.Point(22, 123)
        Me.lblSalesValue.Text = "Sales Value :"
        Me.lblSalesValue.Name = "lblSalesValue"
        Me.lblSalesValue.TabIndex = 8
        'txtSalesValue
        Me.txtSalesValue.Location = New System.Drawing.Point(95, 120)
        Me.txtSalesValue.Size = New System.Drawing.Size(100, 20)
        Me.txtSalesValue.Name = "txtSalesValue"
        Me.txtSalesValue.TabIndex = 9
        'lblTargetPoint
        Me.lblTargetPoint.AutoSize = True
        Me.lblTargetPoint.Location = New System.Drawing.Point(18, 150)
        Me.lblTargetPoint.Text = "Target Point :"
        Me.lblTargetPoint.Name = "lblTargetPoint"
        Me.lblTargetPoint.TabIndex = 10
        'txtTargetPoint
        Me.txtTargetPoint.Location = New System.Drawing.Point(95, 147)
        Me.txtTargetPoint.Size = New System.Drawing.Size(100, 20)
        Me.txtTargetPoint.Name = "txtTargetPoint"
        Me.txtTargetPoint.TabIndex = 11
        'lblDiscount
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Location = New System.Drawing.Point(36, 177)
        Me.lblDiscount.Text = "Discount :"
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.TabIndex = 12
        'txtDiscount
        Me.txtDiscount.Location = New System.Drawing.Point(95, 174)
        Me.txtDiscount.Size = New System.Drawing.Size(100, 20)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.TabIndex = 13
        'btnSave
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(153, 210)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 14
        'btnClose
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(234, 210)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 15
        'frmLoyaltyCard
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(334, 245)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtDiscount)
        Me.Controls.Add(Me.lblDiscount)
        Me.Controls.Add(Me.txtTargetPoint)
        Me.Controls.Add(Me.lblTargetPoint)
        Me.Controls.Add(Me.txtSalesValue)
        Me.Controls.Add(Me.lblSalesValue)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.txtCardScheme)
        Me.Controls.Add(Me.lblCardScheme)
        Me.Controls.Add(Me.cboCard)
        Me.Controls.Add(Me.lblEdit)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoyaltyCard"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Loyalty Card"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblEdit As System.Windows.Forms.Label
    Friend WithEvents cboCard As System.Windows.Forms.ComboBox
    Friend WithEvents lblCardScheme As System.Windows.Forms.Label
    Friend WithEvents txtCardScheme As System.Windows.Forms.TextBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSalesValue As System.Windows.Forms.Label
    Friend WithEvents txtSalesValue As System.Windows.Forms.TextBox
    Friend WithEvents lblTargetPoint As System.Windows.Forms.Label
    Friend WithEvents txtTargetPoint As System.Windows.Forms.TextBox
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
