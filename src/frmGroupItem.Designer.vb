<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupItem
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblItemCode = New System.Windows.Forms.Label()
        Me.cboItemCode = New System.Windows.Forms.ComboBox()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.grd = New FlexCell.Grid()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        'lblItemCode
        Me.lblItemCode.AutoSize = True
        Me.lblItemCode.Location = New System.Drawing.Point(10, 38)
        Me.lblItemCode.Text = "Item Code :"
        Me.lblItemCode.Name = "lblItemCode"
        Me.lblItemCode.TabIndex = 0
        'cboItemCode
        Me.cboItemCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemCode.Location = New System.Drawing.Point(75, 34)
        Me.cboItemCode.Size = New System.Drawing.Size(200, 21)
        Me.cboItemCode.Name = "cboItemCode"
        Me.cboItemCode.TabIndex = 1
        'lblItemName
        Me.lblItemName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblItemName.Location = New System.Drawing.Point(280, 34)
        Me.lblItemName.Size = New System.Drawing.Size(200, 21)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.TabIndex = 2
        'chkActive
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(488, 35)
        Me.chkActive.Text = "Active"
        Me.chkActive.Name = "chkActive"
        Me.chkActive.TabIndex = 3
        'grd
        Me.grd.Cols = 5
        Me.grd.Rows = 2
        Me.grd.DisplayRowNumber = True
        Me.grd.Location = New System.Drawing.Point(12, 70)
        Me.grd.Size = New System.Drawing.Size(534, 266)
        Me.grd.Name = "grd"
        Me.grd.TabIndex = 4
        'btnSave
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(390, 348)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 5
        'btnClose
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(471, 348)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 6
        'frmGroupItem
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(555, 385)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.cboItemCode)
        Me.Controls.Add(Me.lblItemCode)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGroupItem"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Group Item"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblItemCode As System.Windows.Forms.Label
    Friend WithEvents cboItemCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents grd As FlexCell.Grid
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
