<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLedger
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLedgerName = New System.Windows.Forms.Label()
        Me.txtLedgerName = New System.Windows.Forms.TextBox()
        Me.lblAliasName = New System.Windows.Forms.Label()
        Me.txtAliasName = New System.Windows.Forms.TextBox()
        Me.lblAccountGroup = New System.Windows.Forms.Label()
        Me.cboAccountGroup = New System.Windows.Forms.ComboBox()
        Me.rdoDr = New System.Windows.Forms.RadioButton()
        Me.rdoCr = New System.Windows.Forms.RadioButton()
        Me.lblOpBalance = New System.Windows.Forms.Label()
        Me.txtOpBalance = New System.Windows.Forms.TextBox()
        Me.chkCS = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        'lblLedgerName
        Me.lblLedgerName.AutoSize = True
        Me.lblLedgerName.Location = New System.Drawing.Point(10, 20)
        Me.lblLedgerName.Text = "Ledger Name :"
        Me.lblLedgerName.Name = "lblLedgerName"
        Me.lblLedgerName.TabIndex = 0
        'txtLedgerName
        Me.txtLedgerName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLedgerName.MaxLength = 50
        Me.txtLedgerName.Location = New System.Drawing.Point(100, 17)
        Me.txtLedgerName.Size = New System.Drawing.Size(209, 20)
        Me.txtLedgerName.Name = "txtLedgerName"
        Me.txtLedgerName.TabIndex = 1
        'lblAliasName
        Me.lblAliasName.AutoSize = True
        Me.lblAliasName.Location = New System.Drawing.Point(18, 47)
        Me.lblAliasName.Text = "Alias Name :"
        Me.lblAliasName.Name = "lblAliasName"
        Me.lblAliasName.TabIndex = 2
        'txtAliasName
        Me.txtAliasName.Location = New System.Drawing.Point(100, 44)
        Me.txtAliasName.Size = New System.Drawing.Size(209, 20)
        Me.txtAliasName.Name = "txtAliasName"
        Me.txtAliasName.TabIndex = 3
        'lblAccountGroup
        Me.lblAccountGroup.AutoSize = True
        Me.lblAccountGroup.Location = New System.Drawing.Point(45, 74)
        Me.lblAccountGroup.Text = "Group :"
        Me.lblAccountGroup.Name = "lblAccountGroup"
        Me.lblAccountGroup.TabIndex = 4
        'cboAccountGroup
        Me.cboAccountGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountGroup.Location = New System.Drawing.Point(100, 71)
        Me.cboAccountGroup.Size = New System.Drawing.Size(209, 21)
        Me.cboAccountGroup.Name = "cboAccountGroup"
        Me.cboAccountGroup.TabIndex = 5
        'rdoDr
        Me.rdoDr.AutoSize = True
        Me.rdoDr.Location = New System.Drawing.Point(100, 100)
        Me.rdoDr.Text = "Dr"
        Me.rdoDr.Name = "rdoDr"
        Me.rdoDr.TabIndex = 6
        'rdoCr
        Me.rdoCr.AutoSize = True
        Me.rdoCr.Location = New System.Drawing.Point(150, 100)
        Me.rdoCr.Text = "Cr"
        Me.rdoCr.Name = "rdoCr"
        Me.rdoCr.TabIndex = 7
        'lblOpBalance
        Me.lblOpBalance.AutoSize = True
        Me.lblOpBalance.Location = New System.Drawing.Point(18, 128)
        Me.lblOpBalance.Text = "Op.Balance :"
        Me.lblOpBalance.Name = "lblOpBalance"
        Me.lblOpBalance.TabIndex = 8
        'txtOpBalance
        Me.txtOpBalance.Location = New System.Drawing.Point(100, 125)
        Me.txtOpBalance.Size = New System.Drawing.Size(100, 20)
        Me.txtOpBalance.Name = "txtOpBalance"
        Me.txtOpBalance.TabIndex = 9
        'chkCS
        Me.chkCS.AutoSize = True
        Me.chkCS.Location = New System.Drawing.Point(100, 152)
        Me.chkCS.Text = "Customer / Supplier"
        Me.chkCS.Name = "chkCS"
        Me.chkCS.TabIndex = 10
        'btnSave
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(153, 172)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 11
        'btnClose
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(234, 172)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 12
        'frmLedger
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(334, 205)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkCS)
        Me.Controls.Add(Me.txtOpBalance)
        Me.Controls.Add(Me.lblOpBalance)
        Me.Controls.Add(Me.rdoCr)
        Me.Controls.Add(Me.rdoDr)
        Me.Controls.Add(Me.cboAccountGroup)
        Me.Controls.Add(Me.lblAccountGroup)
        Me.Controls.Add(Me.txtAliasName)
        Me.Controls.Add(Me.lblAliasName)
        Me.Controls.Add(Me.txtLedgerName)
        Me.Controls.Add(Me.lblLedgerName)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLedger"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ledger"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblLedgerName As System.Windows.Forms.Label
    Friend WithEvents txtLedgerName As System.Windows.Forms.TextBox
    Friend WithEvents lblAliasName As System.Windows.Forms.Label
    Friend WithEvents txtAliasName As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountGroup As System.Windows.Forms.Label
    Friend WithEvents cboAccountGroup As System.Windows.Forms.ComboBox
    Friend WithEvents rdoDr As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCr As System.Windows.Forms.RadioButton
    Friend WithEvents lblOpBalance As System.Windows.Forms.Label
    Friend WithEvents txtOpBalance As System.Windows.Forms.TextBox
    Friend WithEvents chkCS As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
