<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParty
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParty))
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cboAccountGroup = New System.Windows.Forms.ComboBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.txtCreditDays = New System.Windows.Forms.TextBox()
        Me.txtTaxRegNo = New System.Windows.Forms.TextBox()
        Me.gbOPB = New System.Windows.Forms.GroupBox()
        Me.rdoDr = New System.Windows.Forms.RadioButton()
        Me.rdoCr = New System.Windows.Forms.RadioButton()
        Me.txtOpBalance = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCreditLimit = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMobileNo = New System.Windows.Forms.TextBox()
        Me.txtEmailId = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cboPriceList = New System.Windows.Forms.ComboBox()
        Me.cboArea = New System.Windows.Forms.ComboBox()
        Me.txtDisPer = New System.Windows.Forms.TextBox()
        Me.lblDisPer = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.chkCS = New System.Windows.Forms.CheckBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnExpand = New System.Windows.Forms.Button()
        Me.grd = New FlexCell.Grid()
        Me.chkCOP = New System.Windows.Forms.CheckBox()
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.gbOPB.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(121, 394)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 25)
        Me.btnSave.TabIndex = 21
        Me.btnSave.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save[F2]")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(13, 63)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(76, 15)
        Me.lblDescription.TabIndex = 2
        Me.lblDescription.Text = "Party Code  :"
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.BackColor = System.Drawing.Color.Transparent
        Me.lblSupplier.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(12, 32)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(77, 15)
        Me.lblSupplier.TabIndex = 0
        Me.lblSupplier.Text = "Party Name :"
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode.Location = New System.Drawing.Point(94, 60)
        Me.txtCode.MaxLength = 100
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(240, 21)
        Me.txtCode.TabIndex = 3
        '
        'txtName
        '
        Me.txtName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(94, 30)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(240, 21)
        Me.txtName.TabIndex = 1
        '
        'cboAccountGroup
        '
        Me.cboAccountGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountGroup.FormattingEnabled = True
        Me.cboAccountGroup.Location = New System.Drawing.Point(94, 94)
        Me.cboAccountGroup.Name = "cboAccountGroup"
        Me.cboAccountGroup.Size = New System.Drawing.Size(240, 21)
        Me.cboAccountGroup.TabIndex = 5
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(94, 90)
        Me.txtAddress.MaxLength = 200
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(240, 50)
        Me.txtAddress.TabIndex = 7
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Location = New System.Drawing.Point(93, 252)
        Me.txtPhoneNo.MaxLength = 20
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(115, 21)
        Me.txtPhoneNo.TabIndex = 15
        '
        'txtCreditDays
        '
        Me.txtCreditDays.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditDays.Location = New System.Drawing.Point(175, 164)
        Me.txtCreditDays.Name = "txtCreditDays"
        Me.txtCreditDays.Size = New System.Drawing.Size(75, 21)
        Me.txtCreditDays.TabIndex = 11
        Me.txtCreditDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTaxRegNo
        '
        Me.txtTaxRegNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxRegNo.Location = New System.Drawing.Point(93, 208)
        Me.txtTaxRegNo.MaxLength = 20
        Me.txtTaxRegNo.Name = "txtTaxRegNo"
        Me.txtTaxRegNo.Size = New System.Drawing.Size(240, 21)
        Me.txtTaxRegNo.TabIndex = 13
        '
        'gbOPB
        '
        Me.gbOPB.BackColor = System.Drawing.Color.Transparent
        Me.gbOPB.Controls.Add(Me.rdoDr)
        Me.gbOPB.Controls.Add(Me.rdoCr)
        Me.gbOPB.Controls.Add(Me.txtOpBalance)
        Me.gbOPB.ForeColor = System.Drawing.Color.White
        Me.gbOPB.Location = New System.Drawing.Point(85, 331)
        Me.gbOPB.Name = "gbOPB"
        Me.gbOPB.Size = New System.Drawing.Size(249, 50)
        Me.gbOPB.TabIndex = 20
        Me.gbOPB.TabStop = False
        Me.gbOPB.Text = "Opening Balance "
        '
        'rdoDr
        '
        Me.rdoDr.AutoSize = True
        Me.rdoDr.Location = New System.Drawing.Point(62, 22)
        Me.rdoDr.Name = "rdoDr"
        Me.rdoDr.Size = New System.Drawing.Size(36, 17)
        Me.rdoDr.TabIndex = 1
        Me.rdoDr.Text = "Dr"
        Me.rdoDr.UseVisualStyleBackColor = True
        '
        'rdoCr
        '
        Me.rdoCr.AutoSize = True
        Me.rdoCr.Checked = True
        Me.rdoCr.Location = New System.Drawing.Point(17, 22)
        Me.rdoCr.Name = "rdoCr"
        Me.rdoCr.Size = New System.Drawing.Size(35, 17)
        Me.rdoCr.TabIndex = 0
        Me.rdoCr.TabStop = True
        Me.rdoCr.Text = "Cr"
        Me.rdoCr.UseVisualStyleBackColor = True
        '
        'txtOpBalance
        '
        Me.txtOpBalance.Location = New System.Drawing.Point(109, 19)
        Me.txtOpBalance.Name = "txtOpBalance"
        Me.txtOpBalance.Size = New System.Drawing.Size(110, 20)
        Me.txtOpBalance.TabIndex = 2
        Me.txtOpBalance.Text = "0.00"
        Me.txtOpBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(30, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Address :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(93, 236)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Phone No :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Helvetica", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(51, 212)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "TRN :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(178, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Credit Days :"
        '
        'txtCreditLimit
        '
        Me.txtCreditLimit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditLimit.Location = New System.Drawing.Point(94, 164)
        Me.txtCreditLimit.Name = "txtCreditLimit"
        Me.txtCreditLimit.Size = New System.Drawing.Size(75, 21)
        Me.txtCreditLimit.TabIndex = 9
        Me.txtCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(95, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Credit Limit :"
        '
        'txtMobileNo
        '
        Me.txtMobileNo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobileNo.Location = New System.Drawing.Point(219, 252)
        Me.txtMobileNo.MaxLength = 20
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(115, 21)
        Me.txtMobileNo.TabIndex = 17
        '
        'txtEmailId
        '
        Me.txtEmailId.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailId.Location = New System.Drawing.Point(93, 283)
        Me.txtEmailId.MaxLength = 30
        Me.txtEmailId.Name = "txtEmailId"
        Me.txtEmailId.Size = New System.Drawing.Size(241, 21)
        Me.txtEmailId.TabIndex = 19
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(219, 236)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Mobile No :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 286)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Email ID :"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(220, 394)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 22
        Me.btnClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.btnClose, "ESC")
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cboPriceList
        '
        Me.cboPriceList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPriceList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPriceList.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPriceList.FormattingEnabled = True
        Me.cboPriceList.Location = New System.Drawing.Point(384, 54)
        Me.cboPriceList.MaxLength = 50
        Me.cboPriceList.Name = "cboPriceList"
        Me.cboPriceList.Size = New System.Drawing.Size(240, 23)
        Me.cboPriceList.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.cboPriceList, "CREATE [F3] ")
        '
        'cboArea
        '
        Me.cboArea.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboArea.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboArea.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboArea.FormattingEnabled = True
        Me.cboArea.Location = New System.Drawing.Point(384, 54)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(241, 23)
        Me.cboArea.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cboArea, "CREATE [F3] ")
        '
        'txtDisPer
        '
        Me.txtDisPer.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisPer.Location = New System.Drawing.Point(259, 164)
        Me.txtDisPer.Name = "txtDisPer"
        Me.txtDisPer.Size = New System.Drawing.Size(75, 21)
        Me.txtDisPer.TabIndex = 29
        Me.txtDisPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDisPer
        '
        Me.lblDisPer.AutoSize = True
        Me.lblDisPer.BackColor = System.Drawing.Color.Transparent
        Me.lblDisPer.Location = New System.Drawing.Point(261, 146)
        Me.lblDisPer.Name = "lblDisPer"
        Me.lblDisPer.Size = New System.Drawing.Size(69, 13)
        Me.lblDisPer.TabIndex = 30
        Me.lblDisPer.Text = "Discount(%) :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(47, 286)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Area :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(382, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 15)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Price List :"
        '
        'chkCS
        '
        Me.chkCS.AutoSize = True
        Me.chkCS.Location = New System.Drawing.Point(96, 189)
        Me.chkCS.Name = "chkCS"
        Me.chkCS.Size = New System.Drawing.Size(104, 17)
        Me.chkCS.TabIndex = 34
        Me.chkCS.Text = "Act As Customer"
        Me.chkCS.UseVisualStyleBackColor = True
        '
        'txtCountry
        '
        Me.txtCountry.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.Location = New System.Drawing.Point(93, 208)
        Me.txtCountry.MaxLength = 20
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(241, 21)
        Me.txtCountry.TabIndex = 35
        Me.txtCountry.Visible = False
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.Location = New System.Drawing.Point(93, 208)
        Me.txtState.MaxLength = 20
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(241, 21)
        Me.txtState.TabIndex = 36
        Me.txtState.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(31, 211)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 15)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Country :"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Helvetica", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(45, 211)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 15)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "State :"
        Me.Label12.Visible = False
        '
        'btnExpand
        '
        Me.btnExpand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExpand.Location = New System.Drawing.Point(305, 394)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(29, 25)
        Me.btnExpand.TabIndex = 39
        Me.btnExpand.Text = ">"
        Me.btnExpand.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grd.BackColor2 = System.Drawing.Color.Transparent
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.BorderStyle = CType(3, FlexCell.BorderStyleEnum)
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 8
        Me.grd.DateFormat = CType(2, FlexCell.DateFormatEnum)
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grd.DefaultRowHeight = CType(20, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Enabled = False
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(384, 87)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(348, 176)
        Me.grd.TabIndex = 40
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'chkCOP
        '
        Me.chkCOP.AutoSize = True
        Me.chkCOP.Location = New System.Drawing.Point(279, 314)
        Me.chkCOP.Name = "chkCOP"
        Me.chkCOP.Size = New System.Drawing.Size(54, 17)
        Me.chkCOP.TabIndex = 41
        Me.chkCOP.Text = "C.O.P"
        Me.chkCOP.UseVisualStyleBackColor = True
        '
        'bw
        '
        '
        'frmParty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(744, 446)
        Me.Controls.Add(Me.chkCOP)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.btnExpand)
        Me.Controls.Add(Me.txtTaxRegNo)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.chkCS)
        Me.Controls.Add(Me.lblDisPer)
        Me.Controls.Add(Me.txtDisPer)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboPriceList)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtEmailId)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCreditLimit)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblSupplier)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gbOPB)
        Me.Controls.Add(Me.txtCreditDays)
        Me.Controls.Add(Me.txtPhoneNo)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cboAccountGroup)
        Me.Controls.Add(Me.cboArea)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmParty"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Party"
        Me.gbOPB.ResumeLayout(False)
        Me.gbOPB.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cboAccountGroup As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditDays As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxRegNo As System.Windows.Forms.TextBox
    Friend WithEvents gbOPB As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDr As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCr As System.Windows.Forms.RadioButton
    Friend WithEvents txtOpBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCreditLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMobileNo As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailId As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtDisPer As System.Windows.Forms.TextBox
    Friend WithEvents lblDisPer As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents cboPriceList As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents chkCS As System.Windows.Forms.CheckBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnExpand As System.Windows.Forms.Button
    Public WithEvents grd As FlexCell.Grid
    Friend WithEvents chkCOP As System.Windows.Forms.CheckBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
End Class
