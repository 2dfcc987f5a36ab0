<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserGroups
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
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.cboGroup = New System.Windows.Forms.ComboBox()
        Me.lblCostCenter = New System.Windows.Forms.Label()
        Me.cboCostCenter = New System.Windows.Forms.ComboBox()
        Me.dgvPermissions = New System.Windows.Forms.DataGridView()
        Me.colModule = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colView = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colAdd = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colEdit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colDelete = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colCancel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colPrint = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvPermissions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Location = New System.Drawing.Point(25, 21)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(67, 13)
        Me.lblGroup.TabIndex = 0
        Me.lblGroup.Text = "User Group :"
        '
        'cboGroup
        '
        Me.cboGroup.FormattingEnabled = True
        Me.cboGroup.Location = New System.Drawing.Point(96, 17)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(211, 21)
        Me.cboGroup.TabIndex = 1
        '
        'lblCostCenter
        '
        Me.lblCostCenter.AutoSize = True
        Me.lblCostCenter.Location = New System.Drawing.Point(21, 46)
        Me.lblCostCenter.Name = "lblCostCenter"
        Me.lblCostCenter.Size = New System.Drawing.Size(71, 13)
        Me.lblCostCenter.TabIndex = 2
        Me.lblCostCenter.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.FormattingEnabled = True
        Me.cboCostCenter.Location = New System.Drawing.Point(96, 42)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(211, 21)
        Me.cboCostCenter.TabIndex = 3
        '
        'dgvPermissions
        '
        Me.dgvPermissions.AllowUserToAddRows = False
        Me.dgvPermissions.AllowUserToDeleteRows = False
        Me.dgvPermissions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPermissions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colModule, Me.colView, Me.colAdd, Me.colEdit, Me.colDelete, Me.colCancel, Me.colPrint})
        Me.dgvPermissions.ForeColor = System.Drawing.Color.Black
        Me.dgvPermissions.Location = New System.Drawing.Point(12, 72)
        Me.dgvPermissions.Name = "dgvPermissions"
        Me.dgvPermissions.RowHeadersVisible = False
        Me.dgvPermissions.Size = New System.Drawing.Size(460, 330)
        Me.dgvPermissions.TabIndex = 4
        '
        'colModule
        '
        Me.colModule.HeaderText = "Module"
        Me.colModule.Name = "colModule"
        Me.colModule.ReadOnly = True
        Me.colModule.Width = 160
        '
        'colView
        '
        Me.colView.HeaderText = "View"
        Me.colView.Name = "colView"
        Me.colView.Width = 48
        '
        'colAdd
        '
        Me.colAdd.HeaderText = "Add"
        Me.colAdd.Name = "colAdd"
        Me.colAdd.Width = 48
        '
        'colEdit
        '
        Me.colEdit.HeaderText = "Edit"
        Me.colEdit.Name = "colEdit"
        Me.colEdit.Width = 48
        '
        'colDelete
        '
        Me.colDelete.HeaderText = "Delete"
        Me.colDelete.Name = "colDelete"
        Me.colDelete.Width = 48
        '
        'colCancel
        '
        Me.colCancel.HeaderText = "Cancel"
        Me.colCancel.Name = "colCancel"
        Me.colCancel.Width = 48
        '
        'colPrint
        '
        Me.colPrint.HeaderText = "Print"
        Me.colPrint.Name = "colPrint"
        Me.colPrint.Width = 48
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(316, 412)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(397, 412)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmUserGroups
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(484, 447)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dgvPermissions)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.lblCostCenter)
        Me.Controls.Add(Me.cboGroup)
        Me.Controls.Add(Me.lblGroup)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmUserGroups"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Group"
        CType(Me.dgvPermissions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblGroup As Label
    Friend WithEvents cboGroup As ComboBox
    Friend WithEvents lblCostCenter As Label
    Friend WithEvents cboCostCenter As ComboBox
    Friend WithEvents dgvPermissions As DataGridView
    Friend WithEvents colModule As DataGridViewTextBoxColumn
    Friend WithEvents colView As DataGridViewCheckBoxColumn
    Friend WithEvents colAdd As DataGridViewCheckBoxColumn
    Friend WithEvents colEdit As DataGridViewCheckBoxColumn
    Friend WithEvents colDelete As DataGridViewCheckBoxColumn
    Friend WithEvents colCancel As DataGridViewCheckBoxColumn
    Friend WithEvents colPrint As DataGridViewCheckBoxColumn
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClose As Button
End Class
