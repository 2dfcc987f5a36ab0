<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBoardRateUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBoardRateUpdate))
        Me.grd = New FlexCell.Grid()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.chkFileExport = New System.Windows.Forms.CheckBox()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.btnExporttoExcel = New System.Windows.Forms.Button()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gb = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtQRPrefix = New System.Windows.Forms.TextBox()
        Me.txtPcsPrefix = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtWeightPrefix = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnSaveSettings = New System.Windows.Forms.Button()
        Me.chkBatchCode = New System.Windows.Forms.CheckBox()
        Me.chkSRate = New System.Windows.Forms.CheckBox()
        Me.chkUnit = New System.Windows.Forms.CheckBox()
        Me.chkItemName = New System.Windows.Forms.CheckBox()
        Me.chkPLUNo = New System.Windows.Forms.CheckBox()
        Me.chkItemCode = New System.Windows.Forms.CheckBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.ItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Unit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MRP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PLUNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BatchCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudWSBarcodeLength = New System.Windows.Forms.NumericUpDown()
        Me.nudWSPrefixLength = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudWSBatchLength = New System.Windows.Forms.NumericUpDown()
        Me.tabMain.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gb.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWSBarcodeLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWSPrefixLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWSBatchLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 12
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(6, 44)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 1
        Me.grd.Size = New System.Drawing.Size(880, 445)
        Me.grd.TabIndex = 13
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(303, 12)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 14
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(48, 13)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(250, 20)
        Me.txtPath.TabIndex = 15
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Location = New System.Drawing.Point(9, 17)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(35, 13)
        Me.lblPath.TabIndex = 16
        Me.lblPath.Text = "Path :"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(423, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(91, 23)
        Me.btnSave.TabIndex = 17
        Me.btnSave.Text = "Update"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'chkFileExport
        '
        Me.chkFileExport.AutoSize = True
        Me.chkFileExport.Location = New System.Drawing.Point(521, 15)
        Me.chkFileExport.Name = "chkFileExport"
        Me.chkFileExport.Size = New System.Drawing.Size(71, 17)
        Me.chkFileExport.TabIndex = 19
        Me.chkFileExport.Text = "WS Sync"
        Me.chkFileExport.UseVisualStyleBackColor = True
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabGeneral)
        Me.tabMain.Controls.Add(Me.tabSettings)
        Me.tabMain.Location = New System.Drawing.Point(2, 3)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(900, 517)
        Me.tabMain.TabIndex = 20
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.btnExporttoExcel)
        Me.tabGeneral.Controls.Add(Me.grd)
        Me.tabGeneral.Controls.Add(Me.chkFileExport)
        Me.tabGeneral.Controls.Add(Me.btnSave)
        Me.tabGeneral.Controls.Add(Me.btnExport)
        Me.btnExport.Location = New System.Drawing.Point(520, 12)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(91, 23)
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        Me.tabGeneral.Controls.Add(Me.btnBrowse)
        Me.tabGeneral.Controls.Add(Me.txtPath)
        Me.tabGeneral.Controls.Add(Me.lblPath)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(892, 491)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'btnExporttoExcel
        '
        Me.btnExporttoExcel.Location = New System.Drawing.Point(775, 12)
        Me.btnExporttoExcel.Name = "btnExporttoExcel"
        Me.btnExporttoExcel.Size = New System.Drawing.Size(110, 23)
        Me.btnExporttoExcel.TabIndex = 21
        Me.btnExporttoExcel.Text = "Export to Excel"
        Me.btnExporttoExcel.UseVisualStyleBackColor = True
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.Label5)
        Me.tabSettings.Controls.Add(Me.nudWSBatchLength)
        Me.tabSettings.Controls.Add(Me.Label4)
        Me.tabSettings.Controls.Add(Me.Label3)
        Me.tabSettings.Controls.Add(Me.nudWSPrefixLength)
        Me.tabSettings.Controls.Add(Me.nudWSBarcodeLength)
        Me.tabSettings.Controls.Add(Me.GroupBox2)
        Me.tabSettings.Controls.Add(Me.gb)
        Me.tabSettings.Controls.Add(Me.btnSaveSettings)
        Me.tabSettings.Controls.Add(Me.chkBatchCode)
        Me.tabSettings.Controls.Add(Me.chkSRate)
        Me.tabSettings.Controls.Add(Me.chkUnit)
        Me.tabSettings.Controls.Add(Me.chkItemName)
        Me.tabSettings.Controls.Add(Me.chkPLUNo)
        Me.tabSettings.Controls.Add(Me.chkItemCode)
        Me.tabSettings.Controls.Add(Me.dgv)
        Me.tabSettings.Controls.Add(Me.GroupBox1)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSettings.Size = New System.Drawing.Size(892, 491)
        Me.tabSettings.TabIndex = 1
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(575, 225)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(214, 124)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Note :"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(203, 98)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Weight : 3 Digit Prefix (222) + 4 Digit Batch Code + 5 Digit Weight (00.000)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pcs : 3 Digit Prefix " & _
            "(221) + 4 Digit Batch Code + 5 Digit Weight (00010)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "QR : 2 Digit ($$) (" & _
            "Single Line)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'gb
        '
        Me.gb.Controls.Add(Me.Label1)
        Me.gb.Controls.Add(Me.txtQRPrefix)
        Me.gb.Controls.Add(Me.txtPcsPrefix)
        Me.gb.Controls.Add(Me.Label17)
        Me.gb.Controls.Add(Me.txtWeightPrefix)
        Me.gb.Controls.Add(Me.Label16)
        Me.gb.Location = New System.Drawing.Point(273, 228)
        Me.gb.Name = "gb"
        Me.gb.Size = New System.Drawing.Size(265, 121)
        Me.gb.TabIndex = 38
        Me.gb.TabStop = False
        Me.gb.Text = "Prefix"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "QR Prefix :"
        '
        'txtQRPrefix
        '
        Me.txtQRPrefix.Location = New System.Drawing.Point(114, 82)
        Me.txtQRPrefix.MaxLength = 2
        Me.txtQRPrefix.Name = "txtQRPrefix"
        Me.txtQRPrefix.Size = New System.Drawing.Size(100, 20)
        Me.txtQRPrefix.TabIndex = 42
        Me.txtQRPrefix.Text = "$$"
        '
        'txtPcsPrefix
        '
        Me.txtPcsPrefix.Location = New System.Drawing.Point(114, 56)
        Me.txtPcsPrefix.MaxLength = 3
        Me.txtPcsPrefix.Name = "txtPcsPrefix"
        Me.txtPcsPrefix.Size = New System.Drawing.Size(100, 20)
        Me.txtPcsPrefix.TabIndex = 41
        Me.txtPcsPrefix.Text = "221"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(49, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Pcs Prefix :"
        '
        'txtWeightPrefix
        '
        Me.txtWeightPrefix.Location = New System.Drawing.Point(114, 28)
        Me.txtWeightPrefix.MaxLength = 3
        Me.txtWeightPrefix.Name = "txtWeightPrefix"
        Me.txtWeightPrefix.Size = New System.Drawing.Size(100, 20)
        Me.txtWeightPrefix.TabIndex = 40
        Me.txtWeightPrefix.Text = "222"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(33, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Weight Prefix :"
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Location = New System.Drawing.Point(359, 367)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(109, 25)
        Me.btnSaveSettings.TabIndex = 10
        Me.btnSaveSettings.Text = "Save"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'chkBatchCode
        '
        Me.chkBatchCode.AutoSize = True
        Me.chkBatchCode.Checked = True
        Me.chkBatchCode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBatchCode.Location = New System.Drawing.Point(567, 96)
        Me.chkBatchCode.Name = "chkBatchCode"
        Me.chkBatchCode.Size = New System.Drawing.Size(82, 17)
        Me.chkBatchCode.TabIndex = 9
        Me.chkBatchCode.Text = "Batch Code"
        Me.chkBatchCode.UseVisualStyleBackColor = True
        '
        'chkSRate
        '
        Me.chkSRate.AutoSize = True
        Me.chkSRate.Checked = True
        Me.chkSRate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSRate.Location = New System.Drawing.Point(402, 96)
        Me.chkSRate.Name = "chkSRate"
        Me.chkSRate.Size = New System.Drawing.Size(56, 17)
        Me.chkSRate.TabIndex = 7
        Me.chkSRate.Text = "SRate"
        Me.chkSRate.UseVisualStyleBackColor = True
        '
        'chkUnit
        '
        Me.chkUnit.AutoSize = True
        Me.chkUnit.Checked = True
        Me.chkUnit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnit.Location = New System.Drawing.Point(334, 96)
        Me.chkUnit.Name = "chkUnit"
        Me.chkUnit.Size = New System.Drawing.Size(45, 17)
        Me.chkUnit.TabIndex = 6
        Me.chkUnit.Text = "Unit"
        Me.chkUnit.UseVisualStyleBackColor = True
        '
        'chkItemName
        '
        Me.chkItemName.AutoSize = True
        Me.chkItemName.Checked = True
        Me.chkItemName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkItemName.Location = New System.Drawing.Point(231, 96)
        Me.chkItemName.Name = "chkItemName"
        Me.chkItemName.Size = New System.Drawing.Size(77, 17)
        Me.chkItemName.TabIndex = 5
        Me.chkItemName.Text = "Item Name"
        Me.chkItemName.UseVisualStyleBackColor = True
        '
        'chkPLUNo
        '
        Me.chkPLUNo.AutoSize = True
        Me.chkPLUNo.Checked = True
        Me.chkPLUNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPLUNo.Location = New System.Drawing.Point(476, 96)
        Me.chkPLUNo.Name = "chkPLUNo"
        Me.chkPLUNo.Size = New System.Drawing.Size(64, 17)
        Me.chkPLUNo.TabIndex = 3
        Me.chkPLUNo.Text = "PLU No"
        Me.chkPLUNo.UseVisualStyleBackColor = True
        '
        'chkItemCode
        '
        Me.chkItemCode.AutoSize = True
        Me.chkItemCode.Checked = True
        Me.chkItemCode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkItemCode.Location = New System.Drawing.Point(130, 96)
        Me.chkItemCode.Name = "chkItemCode"
        Me.chkItemCode.Size = New System.Drawing.Size(74, 17)
        Me.chkItemCode.TabIndex = 2
        Me.chkItemCode.Text = "Item Code"
        Me.chkItemCode.UseVisualStyleBackColor = True
        '
        'dgv
        '
        Me.dgv.AllowUserToOrderColumns = True
        Me.dgv.BackgroundColor = System.Drawing.Color.White
        Me.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgv.ColumnHeadersHeight = 25
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ItemCode, Me.ItemName, Me.Unit, Me.SRate, Me.MRP, Me.PLUNo, Me.BatchCode})
        Me.dgv.EnableHeadersVisualStyles = False
        Me.dgv.Location = New System.Drawing.Point(124, 126)
        Me.dgv.Name = "dgv"
        Me.dgv.RowHeadersVisible = False
        Me.dgv.Size = New System.Drawing.Size(640, 67)
        Me.dgv.TabIndex = 1
        '
        'ItemCode
        '
        Me.ItemCode.HeaderText = "Item Code"
        Me.ItemCode.Name = "ItemCode"
        '
        'ItemName
        '
        Me.ItemName.HeaderText = "Item Name"
        Me.ItemName.Name = "ItemName"
        Me.ItemName.ReadOnly = True
        '
        'Unit
        '
        Me.Unit.HeaderText = "Unit"
        Me.Unit.Name = "Unit"
        Me.Unit.ReadOnly = True
        Me.Unit.Width = 70
        '
        'SRate
        '
        Me.SRate.HeaderText = "SRate"
        Me.SRate.Name = "SRate"
        Me.SRate.ReadOnly = True
        Me.SRate.Width = 70
        '
        'MRP
        '
        Me.MRP.HeaderText = "MRP"
        Me.MRP.Name = "MRP"
        Me.MRP.ReadOnly = True
        Me.MRP.Visible = False
        Me.MRP.Width = 70
        '
        'PLUNo
        '
        Me.PLUNo.HeaderText = "PLU No"
        Me.PLUNo.Name = "PLUNo"
        '
        'BatchCode
        '
        Me.BatchCode.HeaderText = "Batch Code"
        Me.BatchCode.Name = "BatchCode"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(80, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(709, 135)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        '
        'nudWSBarcodeLength
        '
        Me.nudWSBarcodeLength.Location = New System.Drawing.Point(169, 257)
        Me.nudWSBarcodeLength.Name = "nudWSBarcodeLength"
        Me.nudWSBarcodeLength.Size = New System.Drawing.Size(50, 20)
        Me.nudWSBarcodeLength.TabIndex = 42
        Me.nudWSBarcodeLength.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'nudWSPrefixLength
        '
        Me.nudWSPrefixLength.Location = New System.Drawing.Point(169, 285)
        Me.nudWSPrefixLength.Name = "nudWSPrefixLength"
        Me.nudWSPrefixLength.Size = New System.Drawing.Size(50, 20)
        Me.nudWSPrefixLength.TabIndex = 43
        Me.nudWSPrefixLength.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(76, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Barcode Length :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(90, 288)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Prefix Length :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(88, 314)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Batch Length :"
        '
        'nudWSBatchLength
        '
        Me.nudWSBatchLength.Location = New System.Drawing.Point(169, 310)
        Me.nudWSBatchLength.Name = "nudWSBatchLength"
        Me.nudWSBatchLength.Size = New System.Drawing.Size(50, 20)
        Me.nudWSBatchLength.TabIndex = 47
        Me.nudWSBatchLength.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'frmBoardRateUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(903, 520)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmBoardRateUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Board Rate Update"
        Me.tabMain.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.gb.ResumeLayout(False)
        Me.gb.PerformLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWSBarcodeLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWSPrefixLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWSBatchLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grd As FlexCell.Grid
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents chkFileExport As System.Windows.Forms.CheckBox
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents chkBatchCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkSRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnit As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemName As System.Windows.Forms.CheckBox
    Friend WithEvents chkPLUNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemCode As System.Windows.Forms.CheckBox
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents gb As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPcsPrefix As System.Windows.Forms.TextBox
    Friend WithEvents txtWeightPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtQRPrefix As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnExporttoExcel As System.Windows.Forms.Button
    Friend WithEvents ItemCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MRP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PLUNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BatchCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudWSPrefixLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWSBarcodeLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudWSBatchLength As System.Windows.Forms.NumericUpDown
End Class
