<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCloseCounter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCloseCounter))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCashBalance = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtUPIAmt = New System.Windows.Forms.TextBox()
        Me.txtCardAmt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCashAmt = New System.Windows.Forms.TextBox()
        Me.lblOpenDateTime1 = New System.Windows.Forms.Label()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.lblOpBalance = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblOpenDateTime = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblOpCashAmt = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(23, 199)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "Cash Balance :"
        '
        'lblCashBalance
        '
        Me.lblCashBalance.BackColor = System.Drawing.Color.Black
        Me.lblCashBalance.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCashBalance.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashBalance.ForeColor = System.Drawing.Color.White
        Me.lblCashBalance.Location = New System.Drawing.Point(107, 195)
        Me.lblCashBalance.Name = "lblCashBalance"
        Me.lblCashBalance.Size = New System.Drawing.Size(183, 22)
        Me.lblCashBalance.TabIndex = 50
        Me.lblCashBalance.Text = "0"
        Me.lblCashBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(65, 279)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "Total :"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(107, 275)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(183, 22)
        Me.lblTotal.TabIndex = 48
        Me.lblTotal.Text = "0"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(43, 251)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Bank Pay :"
        '
        'txtUPIAmt
        '
        Me.txtUPIAmt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtUPIAmt.Location = New System.Drawing.Point(107, 248)
        Me.txtUPIAmt.Name = "txtUPIAmt"
        Me.txtUPIAmt.ReadOnly = True
        Me.txtUPIAmt.Size = New System.Drawing.Size(183, 20)
        Me.txtUPIAmt.TabIndex = 46
        Me.txtUPIAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCardAmt
        '
        Me.txtCardAmt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCardAmt.Location = New System.Drawing.Point(107, 222)
        Me.txtCardAmt.Name = "txtCardAmt"
        Me.txtCardAmt.ReadOnly = True
        Me.txtCardAmt.Size = New System.Drawing.Size(183, 20)
        Me.txtCardAmt.TabIndex = 45
        Me.txtCardAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(46, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Card Pay :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(44, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Cash Pay :"
        '
        'txtCashAmt
        '
        Me.txtCashAmt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCashAmt.Location = New System.Drawing.Point(107, 163)
        Me.txtCashAmt.Name = "txtCashAmt"
        Me.txtCashAmt.ReadOnly = True
        Me.txtCashAmt.Size = New System.Drawing.Size(183, 20)
        Me.txtCashAmt.TabIndex = 42
        Me.txtCashAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOpenDateTime1
        '
        Me.lblOpenDateTime1.AutoSize = True
        Me.lblOpenDateTime1.ForeColor = System.Drawing.Color.White
        Me.lblOpenDateTime1.Location = New System.Drawing.Point(23, 57)
        Me.lblOpenDateTime1.Name = "lblOpenDateTime1"
        Me.lblOpenDateTime1.Size = New System.Drawing.Size(79, 13)
        Me.lblOpenDateTime1.TabIndex = 37
        Me.lblOpenDateTime1.Text = "Opening Date :"
        '
        'btnReport
        '
        Me.btnReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReport.ForeColor = System.Drawing.Color.White
        Me.btnReport.Location = New System.Drawing.Point(215, 339)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(75, 23)
        Me.btnReport.TabIndex = 33
        Me.btnReport.Text = "Report"
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'lblOpBalance
        '
        Me.lblOpBalance.AutoSize = True
        Me.lblOpBalance.ForeColor = System.Drawing.Color.White
        Me.lblOpBalance.Location = New System.Drawing.Point(27, 123)
        Me.lblOpBalance.Name = "lblOpBalance"
        Me.lblOpBalance.Size = New System.Drawing.Size(75, 13)
        Me.lblOpBalance.TabIndex = 30
        Me.lblOpBalance.Text = "Op.Cash Amt :"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(107, 339)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 32
        Me.btnSave.Text = "Close"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblOpenDateTime
        '
        Me.lblOpenDateTime.AutoSize = True
        Me.lblOpenDateTime.ForeColor = System.Drawing.Color.White
        Me.lblOpenDateTime.Location = New System.Drawing.Point(107, 57)
        Me.lblOpenDateTime.Name = "lblOpenDateTime"
        Me.lblOpenDateTime.Size = New System.Drawing.Size(0, 13)
        Me.lblOpenDateTime.TabIndex = 52
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(202, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Opend By :"
        '
        'lblOpCashAmt
        '
        Me.lblOpCashAmt.AutoSize = True
        Me.lblOpCashAmt.ForeColor = System.Drawing.Color.White
        Me.lblOpCashAmt.Location = New System.Drawing.Point(107, 123)
        Me.lblOpCashAmt.Name = "lblOpCashAmt"
        Me.lblOpCashAmt.Size = New System.Drawing.Size(28, 13)
        Me.lblOpCashAmt.TabIndex = 54
        Me.lblOpCashAmt.Text = "0.00"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.ForeColor = System.Drawing.Color.White
        Me.lblUser.Location = New System.Drawing.Point(267, 90)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(35, 13)
        Me.lblUser.TabIndex = 55
        Me.lblUser.Text = "admin"
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.ForeColor = System.Drawing.Color.White
        Me.lblCounter.Location = New System.Drawing.Point(107, 90)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(35, 13)
        Me.lblCounter.TabIndex = 57
        Me.lblCounter.Text = "admin"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(42, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Counter :"
        '
        'frmCloseCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(356, 386)
        Me.Controls.Add(Me.lblCounter)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblOpCashAmt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblOpenDateTime)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCashBalance)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtUPIAmt)
        Me.Controls.Add(Me.txtCardAmt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCashAmt)
        Me.Controls.Add(Me.lblOpenDateTime1)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.lblOpBalance)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCloseCounter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Close Counter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCashBalance As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUPIAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtCardAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCashAmt As System.Windows.Forms.TextBox
    Friend WithEvents lblOpenDateTime1 As System.Windows.Forms.Label
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents lblOpBalance As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblOpenDateTime As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblOpCashAmt As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblCounter As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
