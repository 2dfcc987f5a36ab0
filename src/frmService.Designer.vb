<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmService
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblVchNo = New System.Windows.Forms.Label()
        Me.txtVchNo = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblServiceTax = New System.Windows.Forms.Label()
        Me.txtServiceTax = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblNarration = New System.Windows.Forms.Label()
        Me.txtNarration = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        'lblVchNo
        Me.lblVchNo.AutoSize = True
        Me.lblVchNo.Location = New System.Drawing.Point(40, 20)
        Me.lblVchNo.Text = "Vch No :"
        Me.lblVchNo.Name = "lblVchNo"
        Me.lblVchNo.TabIndex = 0
        'txtVchNo
        Me.txtVchNo.Location = New System.Drawing.Point(95, 17)
        Me.txtVchNo.Size = New System.Drawing.Size(100, 20)
        Me.txtVchNo.Name = "txtVchNo"
        Me.txtVchNo.TabIndex = 1
        'lblDate
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(53, 47)
        Me.lblDate.Text = "Date :"
        Me.lblDate.Name = "lblDate"
        Me.lblDate.TabIndex = 2
        'dtpDate
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDate.Location = New System.Drawing.Point(95, 44)
        Me.dtpDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.TabIndex = 3
        'lblServiceTax
        Me.lblServiceTax.AutoSize = True
        Me.lblServiceTax.Location = New System.Drawing.Point(20, 74)
        Me.lblServiceTax.Text = "Service Tax :"
        Me.lblServiceTax.Name = "lblServiceTax"
        Me.lblServiceTax.TabIndex = 4
        'txtServiceTax
        Me.txtServiceTax.Location = New System.Drawing.Point(95, 71)
        Me.txtServiceTax.Size = New System.Drawing.Size(100, 20)
        Me.txtServiceTax.Name = "txtServiceTax"
        Me.txtServiceTax.TabIndex = 5
        'lblAmount
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(40, 101)
        Me.lblAmount.Text = "Amount :"
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.TabIndex = 6
        'txtAmount
        Me.txtAmount.Location = New System.Drawing.Point(95, 98)
        Me.txtAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.TabIndex = 7
        'lblNarration
        Me.lblNarration.AutoSize = True
        Me.lblNarration.Location = New System.Drawing.Point(30, 128)
        Me.lblNarration.Text = "Narration :"
        Me.lblNarration.Name = "lblNarration"
        Me.lblNarration.TabIndex = 8
        'txtNarration
        Me.txtNarration.Location = New System.Drawing.Point(95, 125)
        Me.txtNarration.Size = New System.Drawing.Size(214, 20)
        Me.txtNarration.Name = "txtNarration"
        Me.txtNarration.TabIndex = 9
        'btnSave
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(153, 170)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 10
        'btnClose
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(234, 170)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 11
        'frmService
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(334, 205)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtNarration)
        Me.Controls.Add(Me.lblNarration)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.txtServiceTax)
        Me.Controls.Add(Me.lblServiceTax)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtVchNo)
        Me.Controls.Add(Me.lblVchNo)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmService"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service Receipt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblVchNo As System.Windows.Forms.Label
    Friend WithEvents txtVchNo As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblServiceTax As System.Windows.Forms.Label
    Friend WithEvents txtServiceTax As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblNarration As System.Windows.Forms.Label
    Friend WithEvents txtNarration As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
