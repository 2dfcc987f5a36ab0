<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceList
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblEdit = New System.Windows.Forms.Label()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.lblPriceList = New System.Windows.Forms.Label()
        Me.txtPriceList = New System.Windows.Forms.TextBox()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.cboBase = New System.Windows.Forms.ComboBox()
        Me.lblRatePer = New System.Windows.Forms.Label()
        Me.txtRatePer = New System.Windows.Forms.TextBox()
        Me.chkFixedRate = New System.Windows.Forms.CheckBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.grd = New FlexCell.Grid()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        'lblEdit
        Me.lblEdit.AutoSize = True
        Me.lblEdit.Location = New System.Drawing.Point(52, 15)
        Me.lblEdit.Text = "Edit :"
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.TabIndex = 0
        'cboPriceList
        Me.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceList.Location = New System.Drawing.Point(90, 12)
        Me.cboPriceList.Size = New System.Drawing.Size(214, 21)
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.TabIndex = 1
        'lblPriceList
        Me.lblPriceList.AutoSize = True
        Me.lblPriceList.Location = New System.Drawing.Point(25, 42)
        Me.lblPriceList.Text = "Price List :"
        Me.lblPriceList.Name = "lblPriceList"
        Me.lblPriceList.TabIndex = 2
        'txtPriceList
        Me.txtPriceList.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPriceList.MaxLength = 50
        Me.txtPriceList.Location = New System.Drawing.Point(90, 39)
        Me.txtPriceList.Size = New System.Drawing.Size(214, 20)
        Me.txtPriceList.Name = "txtPriceList"
        Me.txtPriceList.TabIndex = 3
        'lblBase
        Me.lblBase.AutoSize = True
        Me.lblBase.Location = New System.Drawing.Point(50, 69)
        Me.lblBase.Text = "Base :"
        Me.lblBase.Name = "lblBase"
        Me.lblBase.TabIndex = 4
        'cboBase
        Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBase.Items.AddRange(New Object() {"Based on S.Rate", "Based on P.Rate"})
        Me.cboBase.Location = New System.Drawing.Point(90, 66)
        Me.cboBase.Size = New System.Drawing.Size(214, 21)
        Me.cboBase.Name = "cboBase"
        Me.cboBase.TabIndex = 5
        'lblRatePer
        Me.lblRatePer.AutoSize = True
        Me.lblRatePer.Location = New System.Drawing.Point(40, 96)
        Me.lblRatePer.Text = "Rate % :"
        Me.lblRatePer.Name = "lblRatePer"
        Me.lblRatePer.TabIndex = 6
        'txtRatePer
        Me.txtRatePer.Location = New System.Drawing.Point(90, 93)
        Me.txtRatePer.Size = New System.Drawing.Size(100, 20)
        Me.txtRatePer.Name = "txtRatePer"
        Me.txtRatePer.TabIndex = 7
        'chkFixedRate
        Me.chkFixedRate.AutoSize = True
        Me.chkFixedRate.Location = New System.Drawing.Point(320, 41)
        Me.chkFixedRate.Text = "Fixed Rate (item rates below)"
        Me.chkFixedRate.Name = "chkFixedRate"
        Me.chkFixedRate.TabIndex = 8
        'chkActive
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(320, 68)
        Me.chkActive.Text = "Active"
        Me.chkActive.Name = "chkActive"
        Me.chkActive.TabIndex = 9
        'grd
        Me.grd.Cols = 5
        Me.grd.Rows = 2
        Me.grd.DisplayRowNumber = True
        Me.grd.Location = New System.Drawing.Point(12, 125)
        Me.grd.Size = New System.Drawing.Size(534, 250)
        Me.grd.Name = "grd"
        Me.grd.TabIndex = 10
        'btnSave
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Location = New System.Drawing.Point(390, 385)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 11
        'btnClose
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(471, 385)
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.Text = "Close"
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 12
        'frmPriceList
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(555, 420)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.chkFixedRate)
        Me.Controls.Add(Me.txtRatePer)
        Me.Controls.Add(Me.lblRatePer)
        Me.Controls.Add(Me.cboBase)
        Me.Controls.Add(Me.lblBase)
        Me.Controls.Add(Me.txtPriceList)
        Me.Controls.Add(Me.lblPriceList)
        Me.Controls.Add(Me.cboPriceList)
        Me.Controls.Add(Me.lblEdit)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPriceList"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Price List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblEdit As System.Windows.Forms.Label
    Friend WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Friend WithEvents lblPriceList As System.Windows.Forms.Label
    Friend WithEvents txtPriceList As System.Windows.Forms.TextBox
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents cboBase As System.Windows.Forms.ComboBox
    Friend WithEvents lblRatePer As System.Windows.Forms.Label
    Friend WithEvents txtRatePer As System.Windows.Forms.TextBox
    Friend WithEvents chkFixedRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents grd As FlexCell.Grid
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
