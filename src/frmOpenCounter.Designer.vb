<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenCounter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenCounter))
        Me.txtOpCashAmt = New System.Windows.Forms.TextBox()
        Me.lblOpBalance = New System.Windows.Forms.Label()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.cboCounter = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtOpCashAmt
        '
        Me.txtOpCashAmt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtOpCashAmt.Location = New System.Drawing.Point(106, 100)
        Me.txtOpCashAmt.Name = "txtOpCashAmt"
        Me.txtOpCashAmt.Size = New System.Drawing.Size(150, 20)
        Me.txtOpCashAmt.TabIndex = 33
        Me.txtOpCashAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOpBalance
        '
        Me.lblOpBalance.AutoSize = True
        Me.lblOpBalance.ForeColor = System.Drawing.Color.White
        Me.lblOpBalance.Location = New System.Drawing.Point(27, 103)
        Me.lblOpBalance.Name = "lblOpBalance"
        Me.lblOpBalance.Size = New System.Drawing.Size(75, 13)
        Me.lblOpBalance.TabIndex = 32
        Me.lblOpBalance.Text = "Op.Cash Amt :"
        '
        'lblCounter
        '
        Me.lblCounter.AutoSize = True
        Me.lblCounter.ForeColor = System.Drawing.Color.White
        Me.lblCounter.Location = New System.Drawing.Point(52, 67)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(50, 13)
        Me.lblCounter.TabIndex = 37
        Me.lblCounter.Text = "Counter :"
        '
        'cboCounter
        '
        Me.cboCounter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCounter.FormattingEnabled = True
        Me.cboCounter.Location = New System.Drawing.Point(106, 63)
        Me.cboCounter.Name = "cboCounter"
        Me.cboCounter.Size = New System.Drawing.Size(150, 21)
        Me.cboCounter.TabIndex = 36
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(147, 145)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 38
        Me.btnSave.Text = "Open"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmOpenCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(340, 205)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblCounter)
        Me.Controls.Add(Me.cboCounter)
        Me.Controls.Add(Me.txtOpCashAmt)
        Me.Controls.Add(Me.lblOpBalance)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpenCounter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Open Counter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtOpCashAmt As System.Windows.Forms.TextBox
    Friend WithEvents lblOpBalance As System.Windows.Forms.Label
    Friend WithEvents lblCounter As System.Windows.Forms.Label
    Friend WithEvents cboCounter As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
