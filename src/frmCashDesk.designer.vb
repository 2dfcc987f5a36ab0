<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmCashDesk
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCashDesk))
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtCashPay = New System.Windows.Forms.TextBox()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblAmount1 = New System.Windows.Forms.Label()
        Me.lblCash = New System.Windows.Forms.Label()
        Me.lblBalance1 = New System.Windows.Forms.Label()
        Me.txtCardPay = New System.Windows.Forms.TextBox()
        Me.lblPayMethod = New System.Windows.Forms.Label()
        Me.lblBank = New System.Windows.Forms.Label()
        Me.cboBank = New System.Windows.Forms.ComboBox()
        Me.txtBankPay = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Black
        Me.lblAmount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmount.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.ForeColor = System.Drawing.Color.White
        Me.lblAmount.Location = New System.Drawing.Point(130, 23)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(200, 31)
        Me.lblAmount.TabIndex = 1
        Me.lblAmount.Text = "0.00"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCashPay
        '
        Me.txtCashPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCashPay.Location = New System.Drawing.Point(130, 68)
        Me.txtCashPay.Name = "txtCashPay"
        Me.txtCashPay.Size = New System.Drawing.Size(200, 20)
        Me.txtCashPay.TabIndex = 3
        Me.txtCashPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.Color.Black
        Me.lblBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBalance.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.White
        Me.lblBalance.Location = New System.Drawing.Point(130, 192)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(200, 31)
        Me.lblBalance.TabIndex = 11
        Me.lblBalance.Text = "0.00"
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(183, 235)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(95, 30)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblAmount1
        '
        Me.lblAmount1.AutoSize = True
        Me.lblAmount1.Font = New System.Drawing.Font("Helvetica", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount1.Location = New System.Drawing.Point(59, 28)
        Me.lblAmount1.Name = "lblAmount1"
        Me.lblAmount1.Size = New System.Drawing.Size(67, 17)
        Me.lblAmount1.TabIndex = 0
        Me.lblAmount1.Text = "Amount :"
        '
        'lblCash
        '
        Me.lblCash.AutoSize = True
        Me.lblCash.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCash.Location = New System.Drawing.Point(54, 70)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Size = New System.Drawing.Size(72, 15)
        Me.lblCash.TabIndex = 2
        Me.lblCash.Text = "Cash Pay :"
        '
        'lblBalance1
        '
        Me.lblBalance1.AutoSize = True
        Me.lblBalance1.Font = New System.Drawing.Font("Helvetica", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance1.Location = New System.Drawing.Point(57, 199)
        Me.lblBalance1.Name = "lblBalance1"
        Me.lblBalance1.Size = New System.Drawing.Size(69, 17)
        Me.lblBalance1.TabIndex = 10
        Me.lblBalance1.Text = "Balance :"
        '
        'txtCardPay
        '
        Me.txtCardPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtCardPay.Location = New System.Drawing.Point(130, 100)
        Me.txtCardPay.Name = "txtCardPay"
        Me.txtCardPay.Size = New System.Drawing.Size(200, 20)
        Me.txtCardPay.TabIndex = 5
        Me.txtCardPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPayMethod
        '
        Me.lblPayMethod.AutoSize = True
        Me.lblPayMethod.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayMethod.Location = New System.Drawing.Point(57, 102)
        Me.lblPayMethod.Name = "lblPayMethod"
        Me.lblPayMethod.Size = New System.Drawing.Size(69, 15)
        Me.lblPayMethod.TabIndex = 4
        Me.lblPayMethod.Text = "Card Pay :"
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBank.Location = New System.Drawing.Point(81, 165)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.Size = New System.Drawing.Size(45, 15)
        Me.lblBank.TabIndex = 8
        Me.lblBank.Text = "Bank :"
        '
        'cboBank
        '
        Me.cboBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBank.FormattingEnabled = True
        Me.cboBank.Location = New System.Drawing.Point(130, 162)
        Me.cboBank.Name = "cboBank"
        Me.cboBank.Size = New System.Drawing.Size(200, 21)
        Me.cboBank.TabIndex = 9
        '
        'txtBankPay
        '
        Me.txtBankPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtBankPay.Location = New System.Drawing.Point(130, 133)
        Me.txtBankPay.Name = "txtBankPay"
        Me.txtBankPay.Size = New System.Drawing.Size(200, 20)
        Me.txtBankPay.TabIndex = 7
        Me.txtBankPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(54, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Bank Pay :"
        '
        'frmCashDesk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 277)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboBank)
        Me.Controls.Add(Me.lblBank)
        Me.Controls.Add(Me.lblPayMethod)
        Me.Controls.Add(Me.lblBalance1)
        Me.Controls.Add(Me.lblCash)
        Me.Controls.Add(Me.lblAmount1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.txtCashPay)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.txtCardPay)
        Me.Controls.Add(Me.txtBankPay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCashDesk"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CASH DESK"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtCashPay As System.Windows.Forms.TextBox
    Public WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblAmount1 As System.Windows.Forms.Label
    Friend WithEvents lblCash As System.Windows.Forms.Label
    Friend WithEvents lblBalance1 As System.Windows.Forms.Label
    Friend WithEvents txtCardPay As System.Windows.Forms.TextBox
    Friend WithEvents lblPayMethod As System.Windows.Forms.Label
    Friend WithEvents lblBank As System.Windows.Forms.Label
    Friend WithEvents cboBank As System.Windows.Forms.ComboBox
    Friend WithEvents txtBankPay As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
