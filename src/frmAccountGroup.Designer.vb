<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountGroup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtAccountGroup = New System.Windows.Forms.TextBox()
        Me.cboBaseGroup = New System.Windows.Forms.ComboBox()
        Me.lblAccountGroup = New System.Windows.Forms.Label()
        Me.lblBaseGroup = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        'txtAccountGroup
        Me.txtAccountGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAccountGroup.Location = New System.Drawing.Point(100, 17)
        Me.txtAccountGroup.MaxLength = 50
        Me.txtAccountGroup.Name = "txtAccountGroup"
        Me.txtAccountGroup.Size = New System.Drawing.Size(209, 20)
        Me.txtAccountGroup.TabIndex = 1
        'cboBaseGroup
        Me.cboBaseGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaseGroup.Items.AddRange(New Object() {"Capital", "Current Asset", "Current Liability", "Longterm Liability", "Fixed Asset", "Direct Expense", "Direct Income", "Indirect Expense", "Indirect Income"})
        Me.cboBaseGroup.Location = New System.Drawing.Point(100, 44)
        Me.cboBaseGroup.Name = "cboBaseGroup"
        Me.cboBaseGroup.Size = New System.Drawing.Size(209, 21)
        Me.cboBaseGroup.TabIndex = 3
        'lblAccountGroup
        Me.lblAccountGroup.AutoSize = True
        Me.lblAccountGroup.Location = New System.Drawing.Point(10, 20)
        Me.lblAccountGroup.Name = "lblAccountGroup"
        Me.lblAccountGroup.TabIndex = 0
        Me.lblAccountGroup.Text = "Account Group :"
        'lblBaseGroup
        Me.lblBaseGroup.AutoSize = True
        Me.lblBaseGroup.Location = New System.Drawing.Point(24, 47)
        Me.lblBaseGroup.Name = "lblBaseGroup"
        Me.lblBaseGroup.TabIndex = 2
        Me.lblBaseGroup.Text = "Base Group :"
        'btnSave
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(153, 72)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        'btnClose
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(234, 72)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        'frmAccountGroup
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(334, 107)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblBaseGroup)
        Me.Controls.Add(Me.lblAccountGroup)
        Me.Controls.Add(Me.cboBaseGroup)
        Me.Controls.Add(Me.txtAccountGroup)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountGroup"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account Group"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtAccountGroup As System.Windows.Forms.TextBox
    Friend WithEvents cboBaseGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccountGroup As System.Windows.Forms.Label
    Friend WithEvents lblBaseGroup As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
