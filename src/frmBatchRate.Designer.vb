<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchRate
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
        Me.lblBatchCode = New System.Windows.Forms.Label()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.colMRP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExpDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSOH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBatchCode
        '
        Me.lblBatchCode.Location = New System.Drawing.Point(0, 0)
        Me.lblBatchCode.Name = "lblBatchCode"
        Me.lblBatchCode.Size = New System.Drawing.Size(420, 25)
        Me.lblBatchCode.TabIndex = 0
        Me.lblBatchCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AutoGenerateColumns = False
        Me.dgv.BackgroundColor = System.Drawing.Color.White
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colMRP, Me.colSRate, Me.colExpDate, Me.colSize, Me.colSOH})
        Me.dgv.Location = New System.Drawing.Point(0, 25)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv.Size = New System.Drawing.Size(420, 180)
        Me.dgv.TabIndex = 1
        '
        'colMRP
        '
        Me.colMRP.DataPropertyName = "MRP"
        Me.colMRP.HeaderText = "MRP"
        Me.colMRP.Name = "MRP"
        Me.colMRP.Width = 80
        '
        'colSRate
        '
        Me.colSRate.DataPropertyName = "SRate"
        Me.colSRate.HeaderText = "S.Rate"
        Me.colSRate.Name = "SRate"
        Me.colSRate.Width = 80
        '
        'colExpDate
        '
        Me.colExpDate.DataPropertyName = "ExpDate"
        Me.colExpDate.HeaderText = "Exp.Date"
        Me.colExpDate.Name = "ExpDate"
        Me.colExpDate.Width = 90
        '
        'colSize
        '
        Me.colSize.DataPropertyName = "Size"
        Me.colSize.HeaderText = "Size"
        Me.colSize.Name = "Size"
        Me.colSize.Width = 80
        '
        'colSOH
        '
        Me.colSOH.DataPropertyName = "SOH"
        Me.colSOH.HeaderText = "SOH"
        Me.colSOH.Name = "SOH"
        Me.colSOH.Width = 70
        '
        'frmBatchRate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 205)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.lblBatchCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBatchRate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Batch Rate"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblBatchCode As Label
    Friend WithEvents dgv As DataGridView
    Friend WithEvents colMRP As DataGridViewTextBoxColumn
    Friend WithEvents colSRate As DataGridViewTextBoxColumn
    Friend WithEvents colExpDate As DataGridViewTextBoxColumn
    Friend WithEvents colSize As DataGridViewTextBoxColumn
    Friend WithEvents colSOH As DataGridViewTextBoxColumn
End Class
