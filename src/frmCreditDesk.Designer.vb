<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditDesk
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
        Me.lblParty = New System.Windows.Forms.Label()
        Me.lblBillAmount1 = New System.Windows.Forms.Label()
        Me.lblBillAmount = New System.Windows.Forms.Label()
        Me.lblPrevBalance1 = New System.Windows.Forms.Label()
        Me.lblPrevBalance = New System.Windows.Forms.Label()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblReceipt = New System.Windows.Forms.Label()
        Me.txtReceipt = New System.Windows.Forms.TextBox()
        Me.lblBalance1 = New System.Windows.Forms.Label()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblParty
        '
        Me.lblParty.Location = New System.Drawing.Point(20, 12)
        Me.lblParty.Name = "lblParty"
        Me.lblParty.Size = New System.Drawing.Size(260, 18)
        Me.lblParty.TabIndex = 0
        '
        'lblBillAmount1
        '
        Me.lblBillAmount1.AutoSize = True
        Me.lblBillAmount1.Location = New System.Drawing.Point(20, 40)
        Me.lblBillAmount1.Name = "lblBillAmount1"
        Me.lblBillAmount1.TabIndex = 1
        Me.lblBillAmount1.Text = "Bill Amount :"
        '
        'lblBillAmount
        '
        Me.lblBillAmount.Location = New System.Drawing.Point(150, 40)
        Me.lblBillAmount.Name = "lblBillAmount"
        Me.lblBillAmount.Size = New System.Drawing.Size(130, 18)
        Me.lblBillAmount.TabIndex = 2
        Me.lblBillAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPrevBalance1
        '
        Me.lblPrevBalance1.AutoSize = True
        Me.lblPrevBalance1.Location = New System.Drawing.Point(20, 65)
        Me.lblPrevBalance1.Name = "lblPrevBalance1"
        Me.lblPrevBalance1.TabIndex = 3
        Me.lblPrevBalance1.Text = "Previous Balance :"
        '
        'lblPrevBalance
        '
        Me.lblPrevBalance.Location = New System.Drawing.Point(150, 65)
        Me.lblPrevBalance.Name = "lblPrevBalance"
        Me.lblPrevBalance.Size = New System.Drawing.Size(130, 18)
        Me.lblPrevBalance.TabIndex = 4
        Me.lblPrevBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal1
        '
        Me.lblTotal1.AutoSize = True
        Me.lblTotal1.Location = New System.Drawing.Point(20, 90)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.TabIndex = 5
        Me.lblTotal1.Text = "Total :"
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(150, 90)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(130, 18)
        Me.lblTotal.TabIndex = 6
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblReceipt
        '
        Me.lblReceipt.AutoSize = True
        Me.lblReceipt.Location = New System.Drawing.Point(20, 117)
        Me.lblReceipt.Name = "lblReceipt"
        Me.lblReceipt.TabIndex = 7
        Me.lblReceipt.Text = "Receipt :"
        '
        'txtReceipt
        '
        Me.txtReceipt.Location = New System.Drawing.Point(150, 114)
        Me.txtReceipt.Name = "txtReceipt"
        Me.txtReceipt.Size = New System.Drawing.Size(130, 20)
        Me.txtReceipt.TabIndex = 8
        Me.txtReceipt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBalance1
        '
        Me.lblBalance1.AutoSize = True
        Me.lblBalance1.Location = New System.Drawing.Point(20, 145)
        Me.lblBalance1.Name = "lblBalance1"
        Me.lblBalance1.TabIndex = 9
        Me.lblBalance1.Text = "Balance :"
        '
        'lblBalance
        '
        Me.lblBalance.Location = New System.Drawing.Point(150, 145)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(130, 18)
        Me.lblBalance.TabIndex = 10
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(124, 175)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(205, 175)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCreditDesk
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(300, 212)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.lblBalance1)
        Me.Controls.Add(Me.txtReceipt)
        Me.Controls.Add(Me.lblReceipt)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.lblTotal1)
        Me.Controls.Add(Me.lblPrevBalance)
        Me.Controls.Add(Me.lblPrevBalance1)
        Me.Controls.Add(Me.lblBillAmount)
        Me.Controls.Add(Me.lblBillAmount1)
        Me.Controls.Add(Me.lblParty)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreditDesk"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Credit Desk"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblParty As Label
    Friend WithEvents lblBillAmount1 As Label
    Friend WithEvents lblBillAmount As Label
    Friend WithEvents lblPrevBalance1 As Label
    Friend WithEvents lblPrevBalance As Label
    Friend WithEvents lblTotal1 As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents lblReceipt As Label
    Friend WithEvents txtReceipt As TextBox
    Friend WithEvents lblBalance1 As Label
    Friend WithEvents lblBalance As Label
    Friend WithEvents btnOK As Button
    Friend WithEvents btnClose As Button
End Class
