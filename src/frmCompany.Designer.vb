<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompany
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompany))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabProfile = New System.Windows.Forms.TabPage()
        Me.txtState1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtTaxRegNo1 = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo1 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dtpFyStartDate1 = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtpFyEndDate1 = New System.Windows.Forms.DateTimePicker()
        Me.txtAddress1 = New System.Windows.Forms.TextBox()
        Me.txtCompanyCode1 = New System.Windows.Forms.TextBox()
        Me.txtCompanyName1 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tabNew = New System.Windows.Forms.TabPage()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTaxRegNo = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpFyStartDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFyEndDate = New System.Windows.Forms.DateTimePicker()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.txtCompanyCode = New System.Windows.Forms.TextBox()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabDelete = New System.Windows.Forms.TabPage()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lv = New System.Windows.Forms.ListView()
        Me.clnComapnyID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clnCompanyCode = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clnCompanyName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tabLock = New System.Windows.Forms.TabPage()
        Me.btnLock = New System.Windows.Forms.Button()
        Me.lvLock = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tabCopy = New System.Windows.Forms.TabPage()
        Me.btnBackupPath = New System.Windows.Forms.Button()
        Me.lblBackupPath = New System.Windows.Forms.Label()
        Me.txtBackupPath = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtCompanyCodeSave = New System.Windows.Forms.TextBox()
        Me.txtCompanyNameSave = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pbar = New System.Windows.Forms.ProgressBar()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.cboCountry1 = New System.Windows.Forms.ComboBox()
        Me.tabMain.SuspendLayout()
        Me.tabProfile.SuspendLayout()
        Me.tabNew.SuspendLayout()
        Me.tabDelete.SuspendLayout()
        Me.tabLock.SuspendLayout()
        Me.tabCopy.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabProfile)
        Me.tabMain.Controls.Add(Me.tabNew)
        Me.tabMain.Controls.Add(Me.tabDelete)
        Me.tabMain.Controls.Add(Me.tabLock)
        Me.tabMain.Controls.Add(Me.tabCopy)
        Me.tabMain.Location = New System.Drawing.Point(5, 5)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(407, 295)
        Me.tabMain.TabIndex = 0
        '
        'tabProfile
        '
        Me.tabProfile.Controls.Add(Me.cboCountry1)
        Me.tabProfile.Controls.Add(Me.txtState1)
        Me.tabProfile.Controls.Add(Me.Label14)
        Me.tabProfile.Controls.Add(Me.Label15)
        Me.tabProfile.Controls.Add(Me.Label16)
        Me.tabProfile.Controls.Add(Me.txtTaxRegNo1)
        Me.tabProfile.Controls.Add(Me.txtPhoneNo1)
        Me.tabProfile.Controls.Add(Me.Label17)
        Me.tabProfile.Controls.Add(Me.Label18)
        Me.tabProfile.Controls.Add(Me.dtpFyStartDate1)
        Me.tabProfile.Controls.Add(Me.Label21)
        Me.tabProfile.Controls.Add(Me.Label22)
        Me.tabProfile.Controls.Add(Me.Label24)
        Me.tabProfile.Controls.Add(Me.dtpFyEndDate1)
        Me.tabProfile.Controls.Add(Me.txtAddress1)
        Me.tabProfile.Controls.Add(Me.txtCompanyCode1)
        Me.tabProfile.Controls.Add(Me.txtCompanyName1)
        Me.tabProfile.Controls.Add(Me.Label27)
        Me.tabProfile.Location = New System.Drawing.Point(4, 22)
        Me.tabProfile.Name = "tabProfile"
        Me.tabProfile.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProfile.Size = New System.Drawing.Size(399, 269)
        Me.tabProfile.TabIndex = 1
        Me.tabProfile.Text = "Profile"
        Me.tabProfile.UseVisualStyleBackColor = True
        '
        'txtState1
        '
        Me.txtState1.Location = New System.Drawing.Point(150, 189)
        Me.txtState1.Name = "txtState1"
        Me.txtState1.Size = New System.Drawing.Size(130, 20)
        Me.txtState1.TabIndex = 26
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 215)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Tax Reg.No :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 173)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Country :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(152, 173)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "State :"
        '
        'txtTaxRegNo1
        '
        Me.txtTaxRegNo1.Location = New System.Drawing.Point(10, 231)
        Me.txtTaxRegNo1.Name = "txtTaxRegNo1"
        Me.txtTaxRegNo1.Size = New System.Drawing.Size(135, 20)
        Me.txtTaxRegNo1.TabIndex = 11
        '
        'txtPhoneNo1
        '
        Me.txtPhoneNo1.Location = New System.Drawing.Point(150, 231)
        Me.txtPhoneNo1.Name = "txtPhoneNo1"
        Me.txtPhoneNo1.Size = New System.Drawing.Size(130, 20)
        Me.txtPhoneNo1.TabIndex = 23
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(152, 215)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 13)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Phone No :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 96)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(51, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Address :"
        '
        'dtpFyStartDate1
        '
        Me.dtpFyStartDate1.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyStartDate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyStartDate1.Location = New System.Drawing.Point(287, 28)
        Me.dtpFyStartDate1.Name = "dtpFyStartDate1"
        Me.dtpFyStartDate1.Size = New System.Drawing.Size(100, 20)
        Me.dtpFyStartDate1.TabIndex = 3
        Me.dtpFyStartDate1.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 55)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(88, 13)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Company Name :"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 12)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(85, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Company Code :"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(287, 55)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Year Ending :"
        '
        'dtpFyEndDate1
        '
        Me.dtpFyEndDate1.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyEndDate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyEndDate1.Location = New System.Drawing.Point(287, 71)
        Me.dtpFyEndDate1.Name = "dtpFyEndDate1"
        Me.dtpFyEndDate1.Size = New System.Drawing.Size(100, 20)
        Me.dtpFyEndDate1.TabIndex = 5
        Me.dtpFyEndDate1.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'txtAddress1
        '
        Me.txtAddress1.Location = New System.Drawing.Point(10, 112)
        Me.txtAddress1.Multiline = True
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.Size = New System.Drawing.Size(270, 55)
        Me.txtAddress1.TabIndex = 9
        '
        'txtCompanyCode1
        '
        Me.txtCompanyCode1.BackColor = System.Drawing.Color.White
        Me.txtCompanyCode1.Location = New System.Drawing.Point(10, 28)
        Me.txtCompanyCode1.Name = "txtCompanyCode1"
        Me.txtCompanyCode1.ReadOnly = True
        Me.txtCompanyCode1.Size = New System.Drawing.Size(270, 20)
        Me.txtCompanyCode1.TabIndex = 1
        '
        'txtCompanyName1
        '
        Me.txtCompanyName1.Location = New System.Drawing.Point(10, 71)
        Me.txtCompanyName1.Name = "txtCompanyName1"
        Me.txtCompanyName1.Size = New System.Drawing.Size(270, 20)
        Me.txtCompanyName1.TabIndex = 7
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(286, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 13)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Financial Year :"
        '
        'tabNew
        '
        Me.tabNew.Controls.Add(Me.cboCountry)
        Me.tabNew.Controls.Add(Me.txtState)
        Me.tabNew.Controls.Add(Me.Label12)
        Me.tabNew.Controls.Add(Me.Label11)
        Me.tabNew.Controls.Add(Me.Label10)
        Me.tabNew.Controls.Add(Me.txtTaxRegNo)
        Me.tabNew.Controls.Add(Me.txtPhoneNo)
        Me.tabNew.Controls.Add(Me.Label9)
        Me.tabNew.Controls.Add(Me.Label8)
        Me.tabNew.Controls.Add(Me.dtpFyStartDate)
        Me.tabNew.Controls.Add(Me.Label5)
        Me.tabNew.Controls.Add(Me.Label4)
        Me.tabNew.Controls.Add(Me.Label2)
        Me.tabNew.Controls.Add(Me.dtpFyEndDate)
        Me.tabNew.Controls.Add(Me.txtAddress)
        Me.tabNew.Controls.Add(Me.txtCompanyCode)
        Me.tabNew.Controls.Add(Me.txtCompanyName)
        Me.tabNew.Controls.Add(Me.Label1)
        Me.tabNew.Location = New System.Drawing.Point(4, 22)
        Me.tabNew.Name = "tabNew"
        Me.tabNew.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNew.Size = New System.Drawing.Size(399, 269)
        Me.tabNew.TabIndex = 0
        Me.tabNew.Text = "New"
        Me.tabNew.UseVisualStyleBackColor = True
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(150, 187)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(130, 20)
        Me.txtState.TabIndex = 29
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 216)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Tax Reg No :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 171)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Country :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(149, 172)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "State :"
        '
        'txtTaxRegNo
        '
        Me.txtTaxRegNo.Location = New System.Drawing.Point(10, 232)
        Me.txtTaxRegNo.Name = "txtTaxRegNo"
        Me.txtTaxRegNo.Size = New System.Drawing.Size(135, 20)
        Me.txtTaxRegNo.TabIndex = 11
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(150, 232)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(130, 20)
        Me.txtPhoneNo.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(152, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Phone No :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Address :"
        '
        'dtpFyStartDate
        '
        Me.dtpFyStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyStartDate.Location = New System.Drawing.Point(287, 28)
        Me.dtpFyStartDate.Name = "dtpFyStartDate"
        Me.dtpFyStartDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpFyStartDate.TabIndex = 3
        Me.dtpFyStartDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Company Name :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Company Code :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(287, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Year Ending :"
        '
        'dtpFyEndDate
        '
        Me.dtpFyEndDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFyEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFyEndDate.Location = New System.Drawing.Point(287, 71)
        Me.dtpFyEndDate.Name = "dtpFyEndDate"
        Me.dtpFyEndDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpFyEndDate.TabIndex = 5
        Me.dtpFyEndDate.Value = New Date(2010, 1, 26, 0, 0, 0, 0)
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(10, 112)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(270, 55)
        Me.txtAddress.TabIndex = 9
        '
        'txtCompanyCode
        '
        Me.txtCompanyCode.Location = New System.Drawing.Point(10, 28)
        Me.txtCompanyCode.MaxLength = 20
        Me.txtCompanyCode.Name = "txtCompanyCode"
        Me.txtCompanyCode.Size = New System.Drawing.Size(270, 20)
        Me.txtCompanyCode.TabIndex = 1
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(10, 71)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(270, 20)
        Me.txtCompanyName.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(288, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Financial Year :"
        '
        'tabDelete
        '
        Me.tabDelete.Controls.Add(Me.btnDelete)
        Me.tabDelete.Controls.Add(Me.lv)
        Me.tabDelete.Location = New System.Drawing.Point(4, 22)
        Me.tabDelete.Name = "tabDelete"
        Me.tabDelete.Size = New System.Drawing.Size(399, 269)
        Me.tabDelete.TabIndex = 2
        Me.tabDelete.Text = "Delete"
        Me.tabDelete.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(312, 240)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lv
        '
        Me.lv.CheckBoxes = True
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnComapnyID, Me.clnCompanyCode, Me.clnCompanyName})
        Me.lv.FullRowSelect = True
        Me.lv.GridLines = True
        Me.lv.HideSelection = False
        Me.lv.Location = New System.Drawing.Point(5, 14)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(387, 223)
        Me.lv.TabIndex = 1
        Me.lv.UseCompatibleStateImageBehavior = False
        Me.lv.View = System.Windows.Forms.View.Details
        '
        'clnComapnyID
        '
        Me.clnComapnyID.Text = ""
        Me.clnComapnyID.Width = 24
        '
        'clnCompanyCode
        '
        Me.clnCompanyCode.Text = "Company Code"
        Me.clnCompanyCode.Width = 1
        '
        'clnCompanyName
        '
        Me.clnCompanyName.Text = "Company Name"
        Me.clnCompanyName.Width = 330
        '
        'tabLock
        '
        Me.tabLock.Controls.Add(Me.btnLock)
        Me.tabLock.Controls.Add(Me.lvLock)
        Me.tabLock.Location = New System.Drawing.Point(4, 22)
        Me.tabLock.Name = "tabLock"
        Me.tabLock.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLock.Size = New System.Drawing.Size(399, 269)
        Me.tabLock.TabIndex = 3
        Me.tabLock.Text = "Lock"
        Me.tabLock.UseVisualStyleBackColor = True
        '
        'btnLock
        '
        Me.btnLock.Location = New System.Drawing.Point(312, 243)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(75, 23)
        Me.btnLock.TabIndex = 5
        Me.btnLock.Text = "Lock"
        Me.btnLock.UseVisualStyleBackColor = True
        '
        'lvLock
        '
        Me.lvLock.CheckBoxes = True
        Me.lvLock.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvLock.FullRowSelect = True
        Me.lvLock.GridLines = True
        Me.lvLock.HideSelection = False
        Me.lvLock.Location = New System.Drawing.Point(6, 10)
        Me.lvLock.MultiSelect = False
        Me.lvLock.Name = "lvLock"
        Me.lvLock.Size = New System.Drawing.Size(386, 230)
        Me.lvLock.TabIndex = 4
        Me.lvLock.UseCompatibleStateImageBehavior = False
        Me.lvLock.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 24
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Company Code"
        Me.ColumnHeader2.Width = 1
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Company Name"
        Me.ColumnHeader3.Width = 330
        '
        'tabCopy
        '
        Me.tabCopy.Controls.Add(Me.btnBackupPath)
        Me.tabCopy.Controls.Add(Me.lblBackupPath)
        Me.tabCopy.Controls.Add(Me.txtBackupPath)
        Me.tabCopy.Controls.Add(Me.Label28)
        Me.tabCopy.Controls.Add(Me.Label26)
        Me.tabCopy.Controls.Add(Me.txtCompanyCodeSave)
        Me.tabCopy.Controls.Add(Me.txtCompanyNameSave)
        Me.tabCopy.Location = New System.Drawing.Point(4, 22)
        Me.tabCopy.Name = "tabCopy"
        Me.tabCopy.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCopy.Size = New System.Drawing.Size(399, 269)
        Me.tabCopy.TabIndex = 4
        Me.tabCopy.Text = "Copy"
        Me.tabCopy.UseVisualStyleBackColor = True
        '
        'btnBackupPath
        '
        Me.btnBackupPath.Location = New System.Drawing.Point(287, 146)
        Me.btnBackupPath.Name = "btnBackupPath"
        Me.btnBackupPath.Size = New System.Drawing.Size(49, 23)
        Me.btnBackupPath.TabIndex = 21
        Me.btnBackupPath.Text = ">"
        Me.btnBackupPath.UseVisualStyleBackColor = True
        '
        'lblBackupPath
        '
        Me.lblBackupPath.AutoSize = True
        Me.lblBackupPath.Location = New System.Drawing.Point(62, 156)
        Me.lblBackupPath.Name = "lblBackupPath"
        Me.lblBackupPath.Size = New System.Drawing.Size(75, 13)
        Me.lblBackupPath.TabIndex = 20
        Me.lblBackupPath.Text = "Backup Path :"
        '
        'txtBackupPath
        '
        Me.txtBackupPath.BackColor = System.Drawing.Color.White
        Me.txtBackupPath.Location = New System.Drawing.Point(62, 172)
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.ReadOnly = True
        Me.txtBackupPath.Size = New System.Drawing.Size(274, 20)
        Me.txtBackupPath.TabIndex = 19
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(62, 49)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(85, 13)
        Me.Label28.TabIndex = 18
        Me.Label28.Text = "Company Code :"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(62, 99)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 13)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "Company Name :"
        '
        'txtCompanyCodeSave
        '
        Me.txtCompanyCodeSave.Location = New System.Drawing.Point(62, 65)
        Me.txtCompanyCodeSave.MaxLength = 20
        Me.txtCompanyCodeSave.Name = "txtCompanyCodeSave"
        Me.txtCompanyCodeSave.Size = New System.Drawing.Size(274, 20)
        Me.txtCompanyCodeSave.TabIndex = 15
        '
        'txtCompanyNameSave
        '
        Me.txtCompanyNameSave.Location = New System.Drawing.Point(62, 115)
        Me.txtCompanyNameSave.Name = "txtCompanyNameSave"
        Me.txtCompanyNameSave.Size = New System.Drawing.Size(274, 20)
        Me.txtCompanyNameSave.TabIndex = 17
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(204, 302)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 25)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.ToolTip.SetToolTip(Me.btnSave, "F2 To Save")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(321, 302)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.ToolTip.SetToolTip(Me.btnClose, "Esc To Close")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.IsBalloon = True
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(14, 306)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(178, 14)
        Me.pbar.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.pbar, "Prgressing ......")
        Me.pbar.Visible = False
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Items.AddRange(New Object() {"UAE", "Saudi Arabia", "Bahrain", "Oman", "Qatar", "Kuwait", "Other"})
        Me.cboCountry.Location = New System.Drawing.Point(10, 187)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(135, 21)
        Me.cboCountry.TabIndex = 30
        '
        'cboCountry1
        '
        Me.cboCountry1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry1.FormattingEnabled = True
        Me.cboCountry1.Items.AddRange(New Object() {"UAE", "Saudi Arabia", "Bahrain", "Oman", "Qatar", "Kuwait", "Other"})
        Me.cboCountry1.Location = New System.Drawing.Point(10, 189)
        Me.cboCountry1.Name = "cboCountry1"
        Me.cboCountry1.Size = New System.Drawing.Size(135, 21)
        Me.cboCountry1.TabIndex = 31
        '
        'frmCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 330)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmCompany"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Company"
        Me.tabMain.ResumeLayout(False)
        Me.tabProfile.ResumeLayout(False)
        Me.tabProfile.PerformLayout()
        Me.tabNew.ResumeLayout(False)
        Me.tabNew.PerformLayout()
        Me.tabDelete.ResumeLayout(False)
        Me.tabLock.ResumeLayout(False)
        Me.tabCopy.ResumeLayout(False)
        Me.tabCopy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabNew As System.Windows.Forms.TabPage
    Friend WithEvents tabProfile As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dtpFyEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tabDelete As System.Windows.Forms.TabPage
    Friend WithEvents dtpFyStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTaxRegNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents clnCompanyCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnCompanyName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTaxRegNo1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dtpFyStartDate1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dtpFyEndDate1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyName1 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents clnComapnyID As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents tabLock As System.Windows.Forms.TabPage
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents lvLock As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tabCopy As System.Windows.Forms.TabPage
    Friend WithEvents btnBackupPath As System.Windows.Forms.Button
    Friend WithEvents lblBackupPath As System.Windows.Forms.Label
    Friend WithEvents txtBackupPath As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyCodeSave As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyNameSave As System.Windows.Forms.TextBox
    Friend WithEvents txtState1 As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry1 As System.Windows.Forms.ComboBox
End Class
