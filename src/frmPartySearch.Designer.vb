<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartySearch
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
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.colLedgerID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLedgerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAliasName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMobileNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name :"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(60, 9)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(400, 20)
        Me.txtName.TabIndex = 1
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AutoGenerateColumns = False
        Me.dgv.BackgroundColor = System.Drawing.Color.White
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLedgerID, Me.colLedgerName, Me.colAliasName, Me.colMobileNo, Me.colAddress})
        Me.dgv.Location = New System.Drawing.Point(0, 38)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(640, 300)
        Me.dgv.TabIndex = 2
        '
        'colLedgerID
        '
        Me.colLedgerID.DataPropertyName = "LedgerID"
        Me.colLedgerID.Name = "LedgerID"
        Me.colLedgerID.Visible = False
        '
        'colLedgerName
        '
        Me.colLedgerName.DataPropertyName = "LedgerName"
        Me.colLedgerName.HeaderText = "Code"
        Me.colLedgerName.Name = "LedgerName"
        Me.colLedgerName.Width = 120
        '
        'colAliasName
        '
        Me.colAliasName.DataPropertyName = "AliasName"
        Me.colAliasName.HeaderText = "Name"
        Me.colAliasName.Name = "AliasName"
        Me.colAliasName.Width = 200
        '
        'colMobileNo
        '
        Me.colMobileNo.DataPropertyName = "MobileNo"
        Me.colMobileNo.HeaderText = "Mobile No"
        Me.colMobileNo.Name = "MobileNo"
        '
        'colAddress
        '
        Me.colAddress.DataPropertyName = "Address"
        Me.colAddress.HeaderText = "Address"
        Me.colAddress.Name = "Address"
        Me.colAddress.Width = 217
        '
        'frmPartySearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 338)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmPartySearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Party Search"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblName As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents dgv As DataGridView
    Friend WithEvents colLedgerID As DataGridViewTextBoxColumn
    Friend WithEvents colLedgerName As DataGridViewTextBoxColumn
    Friend WithEvents colAliasName As DataGridViewTextBoxColumn
    Friend WithEvents colMobileNo As DataGridViewTextBoxColumn
    Friend WithEvents colAddress As DataGridViewTextBoxColumn
End Class
