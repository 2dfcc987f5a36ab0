<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBarcodeManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBarcodeManager))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtExpDate = New System.Windows.Forms.TextBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtSRate1 = New System.Windows.Forms.TextBox()
        Me.txtPRate1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNewBatchCode1 = New System.Windows.Forms.TextBox()
        Me.btnChange = New System.Windows.Forms.Button()
        Me.cboItemCode1 = New System.Windows.Forms.ComboBox()
        Me.txtItemName1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboBatchCode1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabDelete = New System.Windows.Forms.TabPage()
        Me.cboItemCode2 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lv = New System.Windows.Forms.ListView()
        Me.BatchId = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BatchCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.tabSerialNo = New System.Windows.Forms.TabPage()
        Me.cboItemCodeSN = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnDeleteSN = New System.Windows.Forms.Button()
        Me.lvSN = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnRefresh2 = New System.Windows.Forms.Button()
        Me.btnRefreshN = New System.Windows.Forms.Button()
        Me.tabMain.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabDelete.SuspendLayout()
        Me.tabSerialNo.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabGeneral)
        Me.tabMain.Controls.Add(Me.tabDelete)
        Me.tabMain.Controls.Add(Me.tabSerialNo)
        Me.tabMain.Location = New System.Drawing.Point(3, 13)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(362, 327)
        Me.tabMain.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.btnRefresh)
        Me.tabGeneral.Controls.Add(Me.GroupBox2)
        Me.tabGeneral.Controls.Add(Me.Label2)
        Me.tabGeneral.Controls.Add(Me.txtNewBatchCode1)
        Me.tabGeneral.Controls.Add(Me.btnChange)
        Me.tabGeneral.Controls.Add(Me.cboItemCode1)
        Me.tabGeneral.Controls.Add(Me.txtItemName1)
        Me.tabGeneral.Controls.Add(Me.Label8)
        Me.tabGeneral.Controls.Add(Me.cboBatchCode1)
        Me.tabGeneral.Controls.Add(Me.Label9)
        Me.tabGeneral.Controls.Add(Me.Label10)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(354, 301)
        Me.tabGeneral.TabIndex = 1
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtExpDate)
        Me.GroupBox2.Controls.Add(Me.chkActive)
        Me.GroupBox2.Controls.Add(Me.btnUpdate)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtSRate1)
        Me.GroupBox2.Controls.Add(Me.txtPRate1)
        Me.GroupBox2.Location = New System.Drawing.Point(33, 191)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(289, 100)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Update"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(186, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "Exp Date :"
        '
        'txtExpDate
        '
        Me.txtExpDate.Location = New System.Drawing.Point(186, 35)
        Me.txtExpDate.Name = "txtExpDate"
        Me.txtExpDate.Size = New System.Drawing.Size(80, 20)
        Me.txtExpDate.TabIndex = 42
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(43, 70)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 26
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(102, 66)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(85, 23)
        Me.btnUpdate.TabIndex = 24
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(110, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "S.Rate :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(33, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "P.Rate :"
        '
        'txtSRate1
        '
        Me.txtSRate1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSRate1.Location = New System.Drawing.Point(110, 35)
        Me.txtSRate1.Name = "txtSRate1"
        Me.txtSRate1.Size = New System.Drawing.Size(70, 20)
        Me.txtSRate1.TabIndex = 5
        Me.txtSRate1.Text = "0.00"
        Me.txtSRate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPRate1
        '
        Me.txtPRate1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPRate1.Location = New System.Drawing.Point(34, 35)
        Me.txtPRate1.Name = "txtPRate1"
        Me.txtPRate1.Size = New System.Drawing.Size(70, 20)
        Me.txtPRate1.TabIndex = 3
        Me.txtPRate1.Text = "0.00"
        Me.txtPRate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "New Batch :"
        '
        'txtNewBatchCode1
        '
        Me.txtNewBatchCode1.AutoCompleteCustomSource.AddRange(New String() {"CHEAP"})
        Me.txtNewBatchCode1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtNewBatchCode1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtNewBatchCode1.Location = New System.Drawing.Point(93, 132)
        Me.txtNewBatchCode1.MaxLength = 30
        Me.txtNewBatchCode1.Name = "txtNewBatchCode1"
        Me.txtNewBatchCode1.Size = New System.Drawing.Size(220, 20)
        Me.txtNewBatchCode1.TabIndex = 9
        '
        'btnChange
        '
        Me.btnChange.Location = New System.Drawing.Point(135, 158)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(85, 23)
        Me.btnChange.TabIndex = 23
        Me.btnChange.Text = "Change"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'cboItemCode1
        '
        Me.cboItemCode1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItemCode1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItemCode1.FormattingEnabled = True
        Me.cboItemCode1.Location = New System.Drawing.Point(93, 39)
        Me.cboItemCode1.Name = "cboItemCode1"
        Me.cboItemCode1.Size = New System.Drawing.Size(220, 21)
        Me.cboItemCode1.TabIndex = 18
        '
        'txtItemName1
        '
        Me.txtItemName1.AutoCompleteCustomSource.AddRange(New String() {"CHEAP"})
        Me.txtItemName1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtItemName1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtItemName1.Location = New System.Drawing.Point(93, 68)
        Me.txtItemName1.Name = "txtItemName1"
        Me.txtItemName1.ReadOnly = True
        Me.txtItemName1.Size = New System.Drawing.Size(220, 20)
        Me.txtItemName1.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Item Name :"
        '
        'cboBatchCode1
        '
        Me.cboBatchCode1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchCode1.FormattingEnabled = True
        Me.cboBatchCode1.Location = New System.Drawing.Point(93, 98)
        Me.cboBatchCode1.Name = "cboBatchCode1"
        Me.cboBatchCode1.Size = New System.Drawing.Size(220, 21)
        Me.cboBatchCode1.TabIndex = 22
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Batch Code :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Item Code :"
        '
        'tabDelete
        '
        Me.tabDelete.Controls.Add(Me.btnRefresh2)
        Me.tabDelete.Controls.Add(Me.cboItemCode2)
        Me.tabDelete.Controls.Add(Me.Label6)
        Me.tabDelete.Controls.Add(Me.btnDelete)
        Me.tabDelete.Controls.Add(Me.lv)
        Me.tabDelete.Controls.Add(Me.btnRemove)
        Me.tabDelete.Location = New System.Drawing.Point(4, 22)
        Me.tabDelete.Name = "tabDelete"
        Me.tabDelete.Size = New System.Drawing.Size(354, 301)
        Me.tabDelete.TabIndex = 2
        Me.tabDelete.Text = "Delete"
        Me.tabDelete.UseVisualStyleBackColor = True
        '
        'cboItemCode2
        '
        Me.cboItemCode2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItemCode2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItemCode2.FormattingEnabled = True
        Me.cboItemCode2.Location = New System.Drawing.Point(46, 52)
        Me.cboItemCode2.Name = "cboItemCode2"
        Me.cboItemCode2.Size = New System.Drawing.Size(252, 21)
        Me.cboItemCode2.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(45, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Item Code :"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(223, 244)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.CheckBoxes = True
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.BatchId, Me.BatchCode})
        Me.lv.FullRowSelect = True
        Me.lv.GridLines = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(46, 87)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(252, 151)
        Me.lv.TabIndex = 9
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'BatchId
        '
        Me.BatchId.Text = ""
        Me.BatchId.Width = 25
        '
        'BatchCode
        '
        Me.BatchCode.Text = "Batch Code"
        Me.BatchCode.Width = 200
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(141, 139)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(59, 23)
        Me.btnRemove.TabIndex = 8
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'tabSerialNo
        '
        Me.tabSerialNo.Controls.Add(Me.btnRefreshN)
        Me.tabSerialNo.Controls.Add(Me.cboItemCodeSN)
        Me.tabSerialNo.Controls.Add(Me.Label21)
        Me.tabSerialNo.Controls.Add(Me.btnDeleteSN)
        Me.tabSerialNo.Controls.Add(Me.lvSN)
        Me.tabSerialNo.Location = New System.Drawing.Point(4, 22)
        Me.tabSerialNo.Name = "tabSerialNo"
        Me.tabSerialNo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSerialNo.Size = New System.Drawing.Size(354, 301)
        Me.tabSerialNo.TabIndex = 5
        Me.tabSerialNo.Text = "Serial No"
        Me.tabSerialNo.UseVisualStyleBackColor = True
        '
        'cboItemCodeSN
        '
        Me.cboItemCodeSN.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItemCodeSN.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItemCodeSN.FormattingEnabled = True
        Me.cboItemCodeSN.Location = New System.Drawing.Point(51, 48)
        Me.cboItemCodeSN.Name = "cboItemCodeSN"
        Me.cboItemCodeSN.Size = New System.Drawing.Size(252, 21)
        Me.cboItemCodeSN.TabIndex = 28
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(51, 32)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 13)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "Item Code :"
        '
        'btnDeleteSN
        '
        Me.btnDeleteSN.Location = New System.Drawing.Point(228, 242)
        Me.btnDeleteSN.Name = "btnDeleteSN"
        Me.btnDeleteSN.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteSN.TabIndex = 26
        Me.btnDeleteSN.Text = "Delete"
        Me.btnDeleteSN.UseVisualStyleBackColor = True
        '
        'lvSN
        '
        Me.lvSN.CheckBoxes = True
        Me.lvSN.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvSN.FullRowSelect = True
        Me.lvSN.GridLines = True
        Me.lvSN.HideSelection = False
        Me.lvSN.Location = New System.Drawing.Point(51, 85)
        Me.lvSN.MultiSelect = False
        Me.lvSN.Name = "lvSN"
        Me.lvSN.Size = New System.Drawing.Size(252, 151)
        Me.lvSN.TabIndex = 25
        Me.lvSN.UseCompatibleStateImageBehavior = False
        Me.lvSN.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 25
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Batch Code"
        Me.ColumnHeader2.Width = 200
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(269, 342)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 24
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'bw
        '
        Me.bw.WorkerSupportsCancellation = True
        '
        'btnRefresh
        '
        Me.btnRefresh.BackgroundImage = My.Resources.Resources.Refresh
        Me.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRefresh.FlatAppearance.BorderSize = 0
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Location = New System.Drawing.Point(316, 37)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(22, 27)
        Me.btnRefresh.TabIndex = 38
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnRefresh2
        '
        Me.btnRefresh2.BackgroundImage = My.Resources.Resources.Refresh
        Me.btnRefresh2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRefresh2.FlatAppearance.BorderSize = 0
        Me.btnRefresh2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh2.Location = New System.Drawing.Point(301, 51)
        Me.btnRefresh2.Name = "btnRefresh2"
        Me.btnRefresh2.Size = New System.Drawing.Size(25, 23)
        Me.btnRefresh2.TabIndex = 40
        Me.btnRefresh2.UseVisualStyleBackColor = True
        '
        'btnRefreshN
        '
        Me.btnRefreshN.BackgroundImage = My.Resources.Resources.Refresh
        Me.btnRefreshN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRefreshN.FlatAppearance.BorderSize = 0
        Me.btnRefreshN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefreshN.Location = New System.Drawing.Point(307, 46)
        Me.btnRefreshN.Name = "btnRefreshN"
        Me.btnRefreshN.Size = New System.Drawing.Size(23, 27)
        Me.btnRefreshN.TabIndex = 41
        Me.btnRefreshN.UseVisualStyleBackColor = True
        '
        'frmBarcodeManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 370)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmBarcodeManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = " "
        Me.Text = "BARCODE MANAGER"
        Me.tabMain.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabDelete.ResumeLayout(False)
        Me.tabDelete.PerformLayout()
        Me.tabSerialNo.ResumeLayout(False)
        Me.tabSerialNo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabDelete As System.Windows.Forms.TabPage
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents cboItemCode1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtNewBatchCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtItemName1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboBatchCode1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents BatchId As System.Windows.Forms.ColumnHeader
    Friend WithEvents BatchCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboItemCode2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSRate1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPRate1 As System.Windows.Forms.TextBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents tabSerialNo As System.Windows.Forms.TabPage
    Friend WithEvents cboItemCodeSN As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteSN As System.Windows.Forms.Button
    Friend WithEvents lvSN As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label15 As Label
    Friend WithEvents txtExpDate As TextBox
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnRefresh2 As Button
    Friend WithEvents btnRefreshN As Button
End Class
