<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEOY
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEOY))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.dtpFyStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtpFyEndDate = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.txtNewCompanyCode = New System.Windows.Forms.TextBox()
        Me.txtCompanyCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtFySDate = New System.Windows.Forms.TextBox()
        Me.txtFyEDate = New System.Windows.Forms.TextBox()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkSplitData = New System.Windows.Forms.CheckBox()
        Me.dtpSplitDate = New System.Windows.Forms.DateTimePicker()
        Me.pb2 = New System.Windows.Forms.ProgressBar()
        Me.pbar = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkAvoidNegativeBatch = New System.Windows.Forms.CheckBox()
        Me.chkLedgerBalance = New System.Windows.Forms.CheckBox()
        Me.chkStockBalance = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(342, 476)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(112, 42)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(184, 476)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(128, 42)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Text = "Year End"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'dtpFyStartDate
        '
        Me.dtpFyStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyStartDate.Location = New System.Drawing.Point(124, 215)
        Me.dtpFyStartDate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpFyStartDate.Name = "dtpFyStartDate"
        Me.dtpFyStartDate.Size = New System.Drawing.Size(148, 26)
        Me.dtpFyStartDate.TabIndex = 6
        Me.dtpFyStartDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(304, 191)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 20)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Ending :"
        '
        'dtpFyEndDate
        '
        Me.dtpFyEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyEndDate.Location = New System.Drawing.Point(303, 215)
        Me.dtpFyEndDate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpFyEndDate.Name = "dtpFyEndDate"
        Me.dtpFyEndDate.Size = New System.Drawing.Size(148, 26)
        Me.dtpFyEndDate.TabIndex = 8
        Me.dtpFyEndDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(124, 191)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(73, 20)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Starting :"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(34, 52)
        Me.txtCompanyName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.ReadOnly = True
        Me.txtCompanyName.Size = New System.Drawing.Size(328, 26)
        Me.txtCompanyName.TabIndex = 0
        '
        'txtNewCompanyCode
        '
        Me.txtNewCompanyCode.Location = New System.Drawing.Point(124, 260)
        Me.txtNewCompanyCode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNewCompanyCode.Name = "txtNewCompanyCode"
        Me.txtNewCompanyCode.Size = New System.Drawing.Size(328, 26)
        Me.txtNewCompanyCode.TabIndex = 9
        '
        'txtCompanyCode
        '
        Me.txtCompanyCode.Location = New System.Drawing.Point(34, 92)
        Me.txtCompanyCode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCompanyCode.Name = "txtCompanyCode"
        Me.txtCompanyCode.ReadOnly = True
        Me.txtCompanyCode.Size = New System.Drawing.Size(328, 26)
        Me.txtCompanyCode.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(36, 155)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(488, 163)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "New Company"
        '
        'txtFySDate
        '
        Me.txtFySDate.Location = New System.Drawing.Point(370, 52)
        Me.txtFySDate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFySDate.Name = "txtFySDate"
        Me.txtFySDate.ReadOnly = True
        Me.txtFySDate.Size = New System.Drawing.Size(148, 26)
        Me.txtFySDate.TabIndex = 2
        '
        'txtFyEDate
        '
        Me.txtFyEDate.Location = New System.Drawing.Point(370, 92)
        Me.txtFyEDate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFyEDate.Name = "txtFyEDate"
        Me.txtFyEDate.ReadOnly = True
        Me.txtFyEDate.Size = New System.Drawing.Size(148, 26)
        Me.txtFyEDate.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(122, 323)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblStatus.TabIndex = 13
        '
        'chkSplitData
        '
        Me.chkSplitData.AutoSize = True
        Me.chkSplitData.Location = New System.Drawing.Point(66, 330)
        Me.chkSplitData.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkSplitData.Name = "chkSplitData"
        Me.chkSplitData.Size = New System.Drawing.Size(98, 24)
        Me.chkSplitData.TabIndex = 18
        Me.chkSplitData.Text = "Split Data"
        Me.chkSplitData.UseVisualStyleBackColor = True
        '
        'dtpSplitDate
        '
        Me.dtpSplitDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpSplitDate.Enabled = False
        Me.dtpSplitDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSplitDate.Location = New System.Drawing.Point(177, 328)
        Me.dtpSplitDate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtpSplitDate.Name = "dtpSplitDate"
        Me.dtpSplitDate.Size = New System.Drawing.Size(130, 26)
        Me.dtpSplitDate.TabIndex = 17
        Me.dtpSplitDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'pb2
        '
        Me.pb2.Location = New System.Drawing.Point(82, 406)
        Me.pb2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(390, 22)
        Me.pb2.Step = 1
        Me.pb2.TabIndex = 23
        Me.pb2.Visible = False
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(82, 438)
        Me.pbar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pbar.Maximum = 18
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(390, 22)
        Me.pbar.Step = 1
        Me.pbar.TabIndex = 22
        Me.pbar.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(100, 456)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 20)
        Me.Label1.TabIndex = 21
        '
        'chkAvoidNegativeBatch
        '
        Me.chkAvoidNegativeBatch.AutoSize = True
        Me.chkAvoidNegativeBatch.Location = New System.Drawing.Point(318, 330)
        Me.chkAvoidNegativeBatch.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkAvoidNegativeBatch.Name = "chkAvoidNegativeBatch"
        Me.chkAvoidNegativeBatch.Size = New System.Drawing.Size(179, 24)
        Me.chkAvoidNegativeBatch.TabIndex = 24
        Me.chkAvoidNegativeBatch.Text = "Avoid Negative Batch"
        Me.chkAvoidNegativeBatch.UseVisualStyleBackColor = True
        '
        'chkLedgerBalance
        '
        Me.chkLedgerBalance.AutoSize = True
        Me.chkLedgerBalance.Checked = True
        Me.chkLedgerBalance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLedgerBalance.Location = New System.Drawing.Point(303, 374)
        Me.chkLedgerBalance.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkLedgerBalance.Name = "chkLedgerBalance"
        Me.chkLedgerBalance.Size = New System.Drawing.Size(140, 24)
        Me.chkLedgerBalance.TabIndex = 25
        Me.chkLedgerBalance.Text = "Ledger Balance"
        Me.chkLedgerBalance.UseVisualStyleBackColor = True
        '
        'chkStockBalance
        '
        Me.chkStockBalance.AutoSize = True
        Me.chkStockBalance.Checked = True
        Me.chkStockBalance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStockBalance.Location = New System.Drawing.Point(124, 374)
        Me.chkStockBalance.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkStockBalance.Name = "chkStockBalance"
        Me.chkStockBalance.Size = New System.Drawing.Size(131, 24)
        Me.chkStockBalance.TabIndex = 26
        Me.chkStockBalance.Text = "Stock Balance"
        Me.chkStockBalance.UseVisualStyleBackColor = True
        '
        'frmEOY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(555, 553)
        Me.Controls.Add(Me.chkStockBalance)
        Me.Controls.Add(Me.chkLedgerBalance)
        Me.Controls.Add(Me.chkAvoidNegativeBatch)
        Me.Controls.Add(Me.pb2)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkSplitData)
        Me.Controls.Add(Me.dtpSplitDate)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtFyEDate)
        Me.Controls.Add(Me.txtFySDate)
        Me.Controls.Add(Me.txtCompanyCode)
        Me.Controls.Add(Me.txtNewCompanyCode)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.dtpFyStartDate)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.dtpFyEndDate)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEOY"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "END OF YEAR"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents dtpFyStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dtpFyEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents txtNewCompanyCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFySDate As System.Windows.Forms.TextBox
    Friend WithEvents txtFyEDate As System.Windows.Forms.TextBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkSplitData As System.Windows.Forms.CheckBox
    Friend WithEvents dtpSplitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pb2 As System.Windows.Forms.ProgressBar
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAvoidNegativeBatch As CheckBox
    Friend WithEvents chkLedgerBalance As CheckBox
    Friend WithEvents chkStockBalance As CheckBox
End Class
