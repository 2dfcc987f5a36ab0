<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemSearch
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemSearch))
        Me.dgv = New System.Windows.Forms.DataGridView
        Me.SlNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ItemId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ItemName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SRate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MRP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rack = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SOH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grdMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtItem = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.bw = New System.ComponentModel.BackgroundWorker
        Me.rdoItemCode = New System.Windows.Forms.RadioButton
        Me.rdoItemName = New System.Windows.Forms.RadioButton
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grdMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.BackgroundColor = System.Drawing.Color.White
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgv.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(87, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgv.ColumnHeadersHeight = 25
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SlNo, Me.ItemId, Me.ItemCode, Me.ItemName, Me.PRate, Me.CRate, Me.SRate, Me.MRP, Me.Rack, Me.SOH, Me.LC})
        Me.dgv.ContextMenuStrip = Me.grdMenu
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.Location = New System.Drawing.Point(0, 40)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        Me.dgv.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(811, 248)
        Me.dgv.TabIndex = 2
        '
        'SlNo
        '
        Me.SlNo.HeaderText = ""
        Me.SlNo.Name = "SlNo"
        Me.SlNo.ReadOnly = True
        Me.SlNo.Width = 20
        '
        'ItemId
        '
        Me.ItemId.DataPropertyName = "ItemId"
        Me.ItemId.HeaderText = "ItemId"
        Me.ItemId.Name = "ItemId"
        Me.ItemId.ReadOnly = True
        Me.ItemId.Visible = False
        '
        'ItemCode
        '
        Me.ItemCode.DataPropertyName = "ItemCode"
        Me.ItemCode.HeaderText = "     Item Code"
        Me.ItemCode.Name = "ItemCode"
        Me.ItemCode.ReadOnly = True
        Me.ItemCode.Width = 200
        '
        'ItemName
        '
        Me.ItemName.DataPropertyName = "ItemName"
        Me.ItemName.HeaderText = "     Item Name"
        Me.ItemName.Name = "ItemName"
        Me.ItemName.ReadOnly = True
        Me.ItemName.Width = 150
        '
        'PRate
        '
        Me.PRate.DataPropertyName = "PRate"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.NullValue = "$$.$$"
        Me.PRate.DefaultCellStyle = DataGridViewCellStyle9
        Me.PRate.HeaderText = "    P.Rate"
        Me.PRate.Name = "PRate"
        Me.PRate.ReadOnly = True
        Me.PRate.Width = 70
        '
        'CRate
        '
        Me.CRate.DataPropertyName = "CRate"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.NullValue = "$$.$$"
        Me.CRate.DefaultCellStyle = DataGridViewCellStyle10
        Me.CRate.HeaderText = "    C.Rate"
        Me.CRate.Name = "CRate"
        Me.CRate.ReadOnly = True
        Me.CRate.Width = 70
        '
        'SRate
        '
        Me.SRate.DataPropertyName = "SRate"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SRate.DefaultCellStyle = DataGridViewCellStyle11
        Me.SRate.HeaderText = "    S.Rate"
        Me.SRate.Name = "SRate"
        Me.SRate.ReadOnly = True
        Me.SRate.Width = 70
        '
        'MRP
        '
        Me.MRP.DataPropertyName = "MRP"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.MRP.DefaultCellStyle = DataGridViewCellStyle12
        Me.MRP.HeaderText = "     MRP"
        Me.MRP.Name = "MRP"
        Me.MRP.ReadOnly = True
        Me.MRP.Width = 70
        '
        'Rack
        '
        Me.Rack.DataPropertyName = "Rack"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Rack.DefaultCellStyle = DataGridViewCellStyle14
        Me.Rack.HeaderText = "     Rack"
        Me.Rack.Name = "Rack"
        Me.Rack.ReadOnly = True
        Me.Rack.Width = 70
        '
        'SOH
        '
        Me.SOH.DataPropertyName = "SOH"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = "0"
        Me.SOH.DefaultCellStyle = DataGridViewCellStyle13
        Me.SOH.HeaderText = "     SOH"
        Me.SOH.Name = "SOH"
        Me.SOH.ReadOnly = True
        Me.SOH.Width = 70
        '
        'LC
        '
        Me.LC.HeaderText = ""
        Me.LC.Name = "LC"
        Me.LC.ReadOnly = True
        Me.LC.Width = 20
        '
        'grdMenu
        '
        Me.grdMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetMenuItem})
        Me.grdMenu.Name = "grdMenu"
        Me.grdMenu.Size = New System.Drawing.Size(103, 26)
        '
        'ResetMenuItem
        '
        Me.ResetMenuItem.Name = "ResetMenuItem"
        Me.ResetMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.ResetMenuItem.Text = "Reset"
        '
        'txtItem
        '
        Me.txtItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItem.Location = New System.Drawing.Point(144, 9)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(450, 22)
        Me.txtItem.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtItem, "Item Code")
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.White
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Location = New System.Drawing.Point(593, 9)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 22)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(811, 40)
        Me.Label1.TabIndex = 4
        '
        'bw
        '
        Me.bw.WorkerReportsProgress = True
        '
        'rdoItemCode
        '
        Me.rdoItemCode.AutoSize = True
        Me.rdoItemCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.rdoItemCode.Checked = True
        Me.rdoItemCode.ForeColor = System.Drawing.Color.White
        Me.rdoItemCode.Location = New System.Drawing.Point(23, 46)
        Me.rdoItemCode.Name = "rdoItemCode"
        Me.rdoItemCode.Size = New System.Drawing.Size(14, 13)
        Me.rdoItemCode.TabIndex = 6
        Me.rdoItemCode.TabStop = True
        Me.rdoItemCode.UseVisualStyleBackColor = False
        '
        'rdoItemName
        '
        Me.rdoItemName.AutoSize = True
        Me.rdoItemName.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(87, Byte), Integer))
        Me.rdoItemName.ForeColor = System.Drawing.Color.White
        Me.rdoItemName.Location = New System.Drawing.Point(223, 46)
        Me.rdoItemName.Name = "rdoItemName"
        Me.rdoItemName.Size = New System.Drawing.Size(14, 13)
        Me.rdoItemName.TabIndex = 7
        Me.rdoItemName.UseVisualStyleBackColor = False
        '
        'frmItemSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(812, 289)
        Me.Controls.Add(Me.rdoItemName)
        Me.Controls.Add(Me.rdoItemCode)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItemSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Item Search"
        Me.TopMost = True
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grdMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents rdoItemCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdoItemName As System.Windows.Forms.RadioButton
    Friend WithEvents SlNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MRP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SOH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
