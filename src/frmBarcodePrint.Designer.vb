<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBarcodePrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBarcodePrint))
        Me.bw = New System.ComponentModel.BackgroundWorker()
        Me.cboInvNo = New System.Windows.Forms.ComboBox()
        Me.cboVchType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboItemCode = New System.Windows.Forms.ComboBox()
        Me.cboBatchCode = New System.Windows.Forms.ComboBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtEncryptKey = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnENCSave = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.grd = New FlexCell.Grid()
        Me.tabTemplate = New System.Windows.Forms.TabPage()
        Me.lblTag = New System.Windows.Forms.Label()
        Me.btnSaveTemplate = New System.Windows.Forms.Button()
        Me.txtTemplate = New System.Windows.Forms.TextBox()
        Me.tabLabel = New System.Windows.Forms.TabPage()
        Me.btnLabelPreview = New System.Windows.Forms.Button()
        Me.btnLabelPrint = New System.Windows.Forms.Button()
        Me.btnSaveLabel = New System.Windows.Forms.Button()
        Me.gbSettings = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLabelWidth = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLabelHeight = New System.Windows.Forms.TextBox()
        Me.btnLabelUpdate = New System.Windows.Forms.Button()
        Me.txtSpace = New System.Windows.Forms.TextBox()
        Me.txtCols = New System.Windows.Forms.TextBox()
        Me.gbControl = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblBold = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.txtSize = New System.Windows.Forms.TextBox()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.txtCaption = New System.Windows.Forms.TextBox()
        Me.plMain = New System.Windows.Forms.Panel()
        Me.pl = New System.Windows.Forms.Panel()
        Me.PRateENC = New System.Windows.Forms.Label()
        Me.RateInArab = New System.Windows.Forms.Label()
        Me.Description = New System.Windows.Forms.Label()
        Me.BatchCode = New System.Windows.Forms.Label()
        Me.Rate = New System.Windows.Forms.Label()
        Me.ItemName = New System.Windows.Forms.Label()
        Me.CompanyName = New System.Windows.Forms.Label()
        Me.BarCode = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkPRateENC = New System.Windows.Forms.CheckBox()
        Me.btnItemsUpdate = New System.Windows.Forms.Button()
        Me.chkRateInArab = New System.Windows.Forms.CheckBox()
        Me.chkBatchCode = New System.Windows.Forms.CheckBox()
        Me.chkDescription = New System.Windows.Forms.CheckBox()
        Me.chkCompany = New System.Windows.Forms.CheckBox()
        Me.chkItemName = New System.Windows.Forms.CheckBox()
        Me.chkRate = New System.Windows.Forms.CheckBox()
        Me.ToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabTemplate.SuspendLayout()
        Me.tabLabel.SuspendLayout()
        Me.gbSettings.SuspendLayout()
        Me.gbControl.SuspendLayout()
        Me.plMain.SuspendLayout()
        Me.pl.SuspendLayout()
        CType(Me.BarCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'bw
        '
        Me.bw.WorkerSupportsCancellation = True
        '
        'cboInvNo
        '
        Me.cboInvNo.FormattingEnabled = True
        Me.cboInvNo.Location = New System.Drawing.Point(88, 58)
        Me.cboInvNo.Name = "cboInvNo"
        Me.cboInvNo.Size = New System.Drawing.Size(125, 21)
        Me.cboInvNo.TabIndex = 10
        '
        'cboVchType
        '
        Me.cboVchType.FormattingEnabled = True
        Me.cboVchType.Location = New System.Drawing.Point(88, 24)
        Me.cboVchType.Name = "cboVchType"
        Me.cboVchType.Size = New System.Drawing.Size(125, 21)
        Me.cboVchType.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "VchType :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(41, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "InvNo :"
        '
        'cboItemCode
        '
        Me.cboItemCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboItemCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItemCode.FormattingEnabled = True
        Me.cboItemCode.Location = New System.Drawing.Point(90, 24)
        Me.cboItemCode.Name = "cboItemCode"
        Me.cboItemCode.Size = New System.Drawing.Size(240, 21)
        Me.cboItemCode.TabIndex = 15
        '
        'cboBatchCode
        '
        Me.cboBatchCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchCode.FormattingEnabled = True
        Me.cboBatchCode.Location = New System.Drawing.Point(90, 57)
        Me.cboBatchCode.Name = "cboBatchCode"
        Me.cboBatchCode.Size = New System.Drawing.Size(240, 21)
        Me.cboBatchCode.TabIndex = 19
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(16, 61)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(69, 13)
        Me.lblDescription.TabIndex = 18
        Me.lblDescription.Text = "Batch Code :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Item Code :"
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(940, 103)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(32, 13)
        Me.lblDesc.TabIndex = 46
        Me.lblDesc.Text = "Desc"
        Me.lblDesc.Visible = False
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(984, 25)
        Me.ToolStrip.TabIndex = 48
        Me.ToolStrip.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "Print"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "Help"
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Location = New System.Drawing.Point(42, 62)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(43, 13)
        Me.lblPrinter.TabIndex = 50
        Me.lblPrinter.Text = "Printer :"
        '
        'cboPrinter
        '
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(89, 58)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(146, 21)
        Me.cboPrinter.TabIndex = 49
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.cboBatchCode)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblDescription)
        Me.GroupBox1.Controls.Add(Me.cboItemCode)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 95)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Batch Search"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackgroundImage = My.Resources.Resources.Refresh
        Me.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRefresh.FlatAppearance.BorderSize = 0
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Location = New System.Drawing.Point(333, 22)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(22, 27)
        Me.btnRefresh.TabIndex = 39
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboInvNo)
        Me.GroupBox2.Controls.Add(Me.cboVchType)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(374, 37)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(247, 95)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Invoice Search"
        '
        'txtEncryptKey
        '
        Me.txtEncryptKey.Location = New System.Drawing.Point(89, 24)
        Me.txtEncryptKey.Name = "txtEncryptKey"
        Me.txtEncryptKey.Size = New System.Drawing.Size(146, 20)
        Me.txtEncryptKey.TabIndex = 54
        Me.txtEncryptKey.Text = "ABCDEFGHIJ"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(15, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 13)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "Encrypt Key :"
        '
        'btnENCSave
        '
        Me.btnENCSave.Location = New System.Drawing.Point(242, 23)
        Me.btnENCSave.Name = "btnENCSave"
        Me.btnENCSave.Size = New System.Drawing.Size(85, 23)
        Me.btnENCSave.TabIndex = 55
        Me.btnENCSave.Text = "Save"
        Me.btnENCSave.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnPrint)
        Me.GroupBox3.Controls.Add(Me.cboPrinter)
        Me.GroupBox3.Controls.Add(Me.btnENCSave)
        Me.GroupBox3.Controls.Add(Me.lblPrinter)
        Me.GroupBox3.Controls.Add(Me.txtEncryptKey)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Location = New System.Drawing.Point(628, 37)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(340, 95)
        Me.GroupBox3.TabIndex = 56
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Settings"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(242, 57)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(85, 23)
        Me.btnPrint.TabIndex = 56
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabGeneral)
        Me.tabMain.Controls.Add(Me.tabTemplate)
        Me.tabMain.Controls.Add(Me.tabLabel)
        Me.tabMain.Location = New System.Drawing.Point(8, 141)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(964, 475)
        Me.tabMain.TabIndex = 57
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.grd)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(956, 449)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.BackColor2 = System.Drawing.Color.WhiteSmoke
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 14
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.LightGray
        Me.grd.Location = New System.Drawing.Point(3, 3)
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(950, 443)
        Me.grd.TabIndex = 11
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'tabTemplate
        '
        Me.tabTemplate.Controls.Add(Me.lblTag)
        Me.tabTemplate.Controls.Add(Me.btnSaveTemplate)
        Me.tabTemplate.Controls.Add(Me.txtTemplate)
        Me.tabTemplate.Location = New System.Drawing.Point(4, 22)
        Me.tabTemplate.Name = "tabTemplate"
        Me.tabTemplate.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTemplate.Size = New System.Drawing.Size(956, 449)
        Me.tabTemplate.TabIndex = 1
        Me.tabTemplate.Text = "Template"
        Me.tabTemplate.UseVisualStyleBackColor = True
        '
        'lblTag
        '
        Me.lblTag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTag.Location = New System.Drawing.Point(4, 5)
        Me.lblTag.Name = "lblTag"
        Me.lblTag.Size = New System.Drawing.Size(436, 42)
        Me.lblTag.TabIndex = 29
        Me.lblTag.Text = "<ItemCode>,<ItemName>,<BCODE>,<PRICE>,<MRP>,<PKD>,<Exp>,<N>,<Split>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ",<Desc>,<PRateENC>,<CRateENC>,<RateInArab>"
        '
        'btnSaveTemplate
        '
        Me.btnSaveTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveTemplate.Location = New System.Drawing.Point(443, 5)
        Me.btnSaveTemplate.Name = "btnSaveTemplate"
        Me.btnSaveTemplate.Size = New System.Drawing.Size(78, 42)
        Me.btnSaveTemplate.TabIndex = 28
        Me.btnSaveTemplate.Text = "Save"
        Me.btnSaveTemplate.UseVisualStyleBackColor = True
        '
        'txtTemplate
        '
        Me.txtTemplate.Location = New System.Drawing.Point(4, 50)
        Me.txtTemplate.Multiline = True
        Me.txtTemplate.Name = "txtTemplate"
        Me.txtTemplate.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTemplate.Size = New System.Drawing.Size(926, 395)
        Me.txtTemplate.TabIndex = 27
        Me.txtTemplate.Text = resources.GetString("txtTemplate.Text")
        Me.txtTemplate.WordWrap = False
        '
        'tabLabel
        '
        Me.tabLabel.Controls.Add(Me.btnLabelPreview)
        Me.tabLabel.Controls.Add(Me.btnLabelPrint)
        Me.tabLabel.Controls.Add(Me.btnSaveLabel)
        Me.tabLabel.Controls.Add(Me.gbSettings)
        Me.tabLabel.Controls.Add(Me.gbControl)
        Me.tabLabel.Controls.Add(Me.plMain)
        Me.tabLabel.Controls.Add(Me.GroupBox4)
        Me.tabLabel.Location = New System.Drawing.Point(4, 22)
        Me.tabLabel.Name = "tabLabel"
        Me.tabLabel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLabel.Size = New System.Drawing.Size(956, 449)
        Me.tabLabel.TabIndex = 2
        Me.tabLabel.Text = "Label"
        Me.tabLabel.UseVisualStyleBackColor = True
        '
        'btnLabelPreview
        '
        Me.btnLabelPreview.Location = New System.Drawing.Point(39, 353)
        Me.btnLabelPreview.Name = "btnLabelPreview"
        Me.btnLabelPreview.Size = New System.Drawing.Size(100, 30)
        Me.btnLabelPreview.TabIndex = 58
        Me.btnLabelPreview.Text = "Preview"
        Me.btnLabelPreview.UseVisualStyleBackColor = True
        '
        'btnLabelPrint
        '
        Me.btnLabelPrint.Location = New System.Drawing.Point(39, 306)
        Me.btnLabelPrint.Name = "btnLabelPrint"
        Me.btnLabelPrint.Size = New System.Drawing.Size(100, 30)
        Me.btnLabelPrint.TabIndex = 57
        Me.btnLabelPrint.Text = "Print"
        Me.btnLabelPrint.UseVisualStyleBackColor = True
        '
        'btnSaveLabel
        '
        Me.btnSaveLabel.Location = New System.Drawing.Point(372, 409)
        Me.btnSaveLabel.Name = "btnSaveLabel"
        Me.btnSaveLabel.Size = New System.Drawing.Size(100, 30)
        Me.btnSaveLabel.TabIndex = 56
        Me.btnSaveLabel.Text = "Save"
        Me.btnSaveLabel.UseVisualStyleBackColor = True
        '
        'gbSettings
        '
        Me.gbSettings.Controls.Add(Me.Label10)
        Me.gbSettings.Controls.Add(Me.Label8)
        Me.gbSettings.Controls.Add(Me.Label5)
        Me.gbSettings.Controls.Add(Me.Label4)
        Me.gbSettings.Controls.Add(Me.Label6)
        Me.gbSettings.Controls.Add(Me.txtLabelWidth)
        Me.gbSettings.Controls.Add(Me.Label7)
        Me.gbSettings.Controls.Add(Me.txtLabelHeight)
        Me.gbSettings.Controls.Add(Me.btnLabelUpdate)
        Me.gbSettings.Controls.Add(Me.txtSpace)
        Me.gbSettings.Controls.Add(Me.txtCols)
        Me.gbSettings.Location = New System.Drawing.Point(710, 13)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(190, 159)
        Me.gbSettings.TabIndex = 50
        Me.gbSettings.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(121, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "Pixel"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(121, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Pixel"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(121, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Pixel"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Space :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "Width :"
        '
        'txtLabelWidth
        '
        Me.txtLabelWidth.Location = New System.Drawing.Point(68, 28)
        Me.txtLabelWidth.Name = "txtLabelWidth"
        Me.txtLabelWidth.Size = New System.Drawing.Size(51, 20)
        Me.txtLabelWidth.TabIndex = 46
        Me.txtLabelWidth.Text = "144"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "Height :"
        '
        'txtLabelHeight
        '
        Me.txtLabelHeight.Location = New System.Drawing.Point(68, 55)
        Me.txtLabelHeight.Name = "txtLabelHeight"
        Me.txtLabelHeight.Size = New System.Drawing.Size(50, 20)
        Me.txtLabelHeight.TabIndex = 43
        Me.txtLabelHeight.Text = "94"
        '
        'btnLabelUpdate
        '
        Me.btnLabelUpdate.Location = New System.Drawing.Point(58, 120)
        Me.btnLabelUpdate.Name = "btnLabelUpdate"
        Me.btnLabelUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnLabelUpdate.TabIndex = 33
        Me.btnLabelUpdate.Text = "Update"
        Me.btnLabelUpdate.UseVisualStyleBackColor = True
        '
        'txtSpace
        '
        Me.txtSpace.Location = New System.Drawing.Point(69, 82)
        Me.txtSpace.Name = "txtSpace"
        Me.txtSpace.Size = New System.Drawing.Size(50, 20)
        Me.txtSpace.TabIndex = 52
        Me.txtSpace.Text = "15"
        '
        'txtCols
        '
        Me.txtCols.Location = New System.Drawing.Point(69, 82)
        Me.txtCols.Name = "txtCols"
        Me.txtCols.Size = New System.Drawing.Size(50, 20)
        Me.txtCols.TabIndex = 48
        Me.txtCols.Text = "1"
        '
        'gbControl
        '
        Me.gbControl.Controls.Add(Me.Label9)
        Me.gbControl.Controls.Add(Me.lblBold)
        Me.gbControl.Controls.Add(Me.btnUpdate)
        Me.gbControl.Controls.Add(Me.cboFont)
        Me.gbControl.Controls.Add(Me.chkBold)
        Me.gbControl.Controls.Add(Me.lblWidth)
        Me.gbControl.Controls.Add(Me.lblY)
        Me.gbControl.Controls.Add(Me.lblX)
        Me.gbControl.Controls.Add(Me.txtWidth)
        Me.gbControl.Controls.Add(Me.txtY)
        Me.gbControl.Controls.Add(Me.txtX)
        Me.gbControl.Controls.Add(Me.lblSize)
        Me.gbControl.Controls.Add(Me.txtSize)
        Me.gbControl.Controls.Add(Me.lblFont)
        Me.gbControl.Controls.Add(Me.txtCaption)
        Me.gbControl.Location = New System.Drawing.Point(710, 178)
        Me.gbControl.Name = "gbControl"
        Me.gbControl.Size = New System.Drawing.Size(190, 220)
        Me.gbControl.TabIndex = 51
        Me.gbControl.TabStop = False
        Me.gbControl.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Caption :"
        '
        'lblBold
        '
        Me.lblBold.AutoSize = True
        Me.lblBold.Location = New System.Drawing.Point(149, 82)
        Me.lblBold.Name = "lblBold"
        Me.lblBold.Size = New System.Drawing.Size(34, 13)
        Me.lblBold.TabIndex = 18
        Me.lblBold.Text = "Bold :"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(58, 178)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 17
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.Location = New System.Drawing.Point(6, 98)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(100, 21)
        Me.cboFont.TabIndex = 16
        '
        'chkBold
        '
        Me.chkBold.AutoSize = True
        Me.chkBold.Location = New System.Drawing.Point(158, 100)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(15, 14)
        Me.chkBold.TabIndex = 13
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(114, 127)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(41, 13)
        Me.lblWidth.TabIndex = 12
        Me.lblWidth.Text = "Width :"
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Location = New System.Drawing.Point(74, 127)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(20, 13)
        Me.lblY.TabIndex = 11
        Me.lblY.Text = "Y :"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Location = New System.Drawing.Point(21, 128)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(20, 13)
        Me.lblX.TabIndex = 10
        Me.lblX.Text = "X :"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(113, 144)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(50, 20)
        Me.txtWidth.TabIndex = 8
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(66, 144)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(40, 20)
        Me.txtY.TabIndex = 7
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(20, 144)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(40, 20)
        Me.txtX.TabIndex = 6
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(107, 82)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(33, 13)
        Me.lblSize.TabIndex = 4
        Me.lblSize.Text = "Size :"
        '
        'txtSize
        '
        Me.txtSize.Location = New System.Drawing.Point(109, 98)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(40, 20)
        Me.txtSize.TabIndex = 3
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.Location = New System.Drawing.Point(7, 82)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(34, 13)
        Me.lblFont.TabIndex = 2
        Me.lblFont.Text = "Font :"
        '
        'txtCaption
        '
        Me.txtCaption.Location = New System.Drawing.Point(6, 29)
        Me.txtCaption.Multiline = True
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(175, 48)
        Me.txtCaption.TabIndex = 0
        '
        'plMain
        '
        Me.plMain.AutoScroll = True
        Me.plMain.AutoScrollMargin = New System.Drawing.Size(100, 100)
        Me.plMain.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.plMain.Controls.Add(Me.pl)
        Me.plMain.Location = New System.Drawing.Point(208, 20)
        Me.plMain.Name = "plMain"
        Me.plMain.Size = New System.Drawing.Size(486, 382)
        Me.plMain.TabIndex = 49
        '
        'pl
        '
        Me.pl.BackColor = System.Drawing.Color.White
        Me.pl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pl.Controls.Add(Me.PRateENC)
        Me.pl.Controls.Add(Me.RateInArab)
        Me.pl.Controls.Add(Me.Description)
        Me.pl.Controls.Add(Me.BatchCode)
        Me.pl.Controls.Add(Me.Rate)
        Me.pl.Controls.Add(Me.ItemName)
        Me.pl.Controls.Add(Me.CompanyName)
        Me.pl.Controls.Add(Me.BarCode)
        Me.pl.Location = New System.Drawing.Point(3, 6)
        Me.pl.Name = "pl"
        Me.pl.Size = New System.Drawing.Size(144, 94)
        Me.pl.TabIndex = 1
        '
        'PRateENC
        '
        Me.PRateENC.AutoSize = True
        Me.PRateENC.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PRateENC.Location = New System.Drawing.Point(3, 75)
        Me.PRateENC.Name = "PRateENC"
        Me.PRateENC.Size = New System.Drawing.Size(56, 16)
        Me.PRateENC.TabIndex = 0
        Me.PRateENC.Tag = "Header"
        Me.PRateENC.Text = "PRateENC"
        Me.PRateENC.Visible = False
        '
        'RateInArab
        '
        Me.RateInArab.AutoSize = True
        Me.RateInArab.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RateInArab.Location = New System.Drawing.Point(68, 75)
        Me.RateInArab.Name = "RateInArab"
        Me.RateInArab.Size = New System.Drawing.Size(37, 16)
        Me.RateInArab.TabIndex = 0
        Me.RateInArab.Tag = "Header"
        Me.RateInArab.Text = "Riyal :"
        Me.RateInArab.Visible = False
        '
        'Description
        '
        Me.Description.AutoSize = True
        Me.Description.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Description.Location = New System.Drawing.Point(69, 18)
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(31, 16)
        Me.Description.TabIndex = 0
        Me.Description.Tag = "Header"
        Me.Description.Text = "Desc"
        Me.Description.Visible = False
        '
        'BatchCode
        '
        Me.BatchCode.AutoSize = True
        Me.BatchCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BatchCode.Location = New System.Drawing.Point(6, 63)
        Me.BatchCode.Name = "BatchCode"
        Me.BatchCode.Size = New System.Drawing.Size(66, 13)
        Me.BatchCode.TabIndex = 0
        Me.BatchCode.Tag = "Header"
        Me.BatchCode.Text = "Batch Code"
        Me.BatchCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Rate
        '
        Me.Rate.AutoSize = True
        Me.Rate.Location = New System.Drawing.Point(78, 64)
        Me.Rate.Name = "Rate"
        Me.Rate.Size = New System.Drawing.Size(26, 13)
        Me.Rate.TabIndex = 0
        Me.Rate.Tag = "Header"
        Me.Rate.Text = "Rs :"
        Me.Rate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ItemName
        '
        Me.ItemName.AutoSize = True
        Me.ItemName.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItemName.Location = New System.Drawing.Point(3, 18)
        Me.ItemName.Name = "ItemName"
        Me.ItemName.Size = New System.Drawing.Size(60, 16)
        Me.ItemName.TabIndex = 0
        Me.ItemName.Tag = "Header"
        Me.ItemName.Text = "Item Name"
        '
        'CompanyName
        '
        Me.CompanyName.AutoSize = True
        Me.CompanyName.Font = New System.Drawing.Font("Georgia", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyName.Location = New System.Drawing.Point(14, 4)
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.Size = New System.Drawing.Size(104, 14)
        Me.CompanyName.TabIndex = 0
        Me.CompanyName.Tag = "Header"
        Me.CompanyName.Text = "DEMO COMPANY"
        '
        'BarCode
        '
        Me.BarCode.BackgroundImage = My.Resources.Resources.barcode
        Me.BarCode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BarCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BarCode.Location = New System.Drawing.Point(9, 35)
        Me.BarCode.Name = "BarCode"
        Me.BarCode.Size = New System.Drawing.Size(130, 25)
        Me.BarCode.TabIndex = 21
        Me.BarCode.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkPRateENC)
        Me.GroupBox4.Controls.Add(Me.btnItemsUpdate)
        Me.GroupBox4.Controls.Add(Me.chkRateInArab)
        Me.GroupBox4.Controls.Add(Me.chkBatchCode)
        Me.GroupBox4.Controls.Add(Me.chkDescription)
        Me.GroupBox4.Controls.Add(Me.chkCompany)
        Me.GroupBox4.Controls.Add(Me.chkItemName)
        Me.GroupBox4.Controls.Add(Me.chkRate)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 13)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(190, 271)
        Me.GroupBox4.TabIndex = 61
        Me.GroupBox4.TabStop = False
        '
        'chkPRateENC
        '
        Me.chkPRateENC.AutoSize = True
        Me.chkPRateENC.Location = New System.Drawing.Point(33, 196)
        Me.chkPRateENC.Name = "chkPRateENC"
        Me.chkPRateENC.Size = New System.Drawing.Size(84, 17)
        Me.chkPRateENC.TabIndex = 63
        Me.chkPRateENC.Text = "P.Rate ENC"
        Me.chkPRateENC.UseVisualStyleBackColor = True
        '
        'btnItemsUpdate
        '
        Me.btnItemsUpdate.Location = New System.Drawing.Point(44, 231)
        Me.btnItemsUpdate.Name = "btnItemsUpdate"
        Me.btnItemsUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnItemsUpdate.TabIndex = 62
        Me.btnItemsUpdate.Text = "Update"
        Me.btnItemsUpdate.UseVisualStyleBackColor = True
        '
        'chkRateInArab
        '
        Me.chkRateInArab.AutoSize = True
        Me.chkRateInArab.Location = New System.Drawing.Point(33, 167)
        Me.chkRateInArab.Name = "chkRateInArab"
        Me.chkRateInArab.Size = New System.Drawing.Size(86, 17)
        Me.chkRateInArab.TabIndex = 60
        Me.chkRateInArab.Text = "Rate In Arab"
        Me.chkRateInArab.UseVisualStyleBackColor = True
        '
        'chkBatchCode
        '
        Me.chkBatchCode.AutoSize = True
        Me.chkBatchCode.Checked = True
        Me.chkBatchCode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBatchCode.Location = New System.Drawing.Point(33, 111)
        Me.chkBatchCode.Name = "chkBatchCode"
        Me.chkBatchCode.Size = New System.Drawing.Size(82, 17)
        Me.chkBatchCode.TabIndex = 47
        Me.chkBatchCode.Text = "Batch Code"
        Me.chkBatchCode.UseVisualStyleBackColor = True
        '
        'chkDescription
        '
        Me.chkDescription.AutoSize = True
        Me.chkDescription.Location = New System.Drawing.Point(33, 139)
        Me.chkDescription.Name = "chkDescription"
        Me.chkDescription.Size = New System.Drawing.Size(79, 17)
        Me.chkDescription.TabIndex = 59
        Me.chkDescription.Text = "Description"
        Me.chkDescription.UseVisualStyleBackColor = True
        '
        'chkCompany
        '
        Me.chkCompany.AutoSize = True
        Me.chkCompany.Checked = True
        Me.chkCompany.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCompany.Location = New System.Drawing.Point(33, 27)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(70, 17)
        Me.chkCompany.TabIndex = 42
        Me.chkCompany.Text = "Company"
        Me.chkCompany.UseVisualStyleBackColor = True
        '
        'chkItemName
        '
        Me.chkItemName.AutoSize = True
        Me.chkItemName.Checked = True
        Me.chkItemName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkItemName.Location = New System.Drawing.Point(33, 55)
        Me.chkItemName.Name = "chkItemName"
        Me.chkItemName.Size = New System.Drawing.Size(77, 17)
        Me.chkItemName.TabIndex = 43
        Me.chkItemName.Text = "Item Name"
        Me.chkItemName.UseVisualStyleBackColor = True
        '
        'chkRate
        '
        Me.chkRate.AutoSize = True
        Me.chkRate.Checked = True
        Me.chkRate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRate.Location = New System.Drawing.Point(33, 83)
        Me.chkRate.Name = "chkRate"
        Me.chkRate.Size = New System.Drawing.Size(49, 17)
        Me.chkRate.TabIndex = 46
        Me.chkRate.Text = "Rate"
        Me.chkRate.UseVisualStyleBackColor = True
        '
        'frmBarcodePrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 620)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmBarcodePrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Barcode Print"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabTemplate.ResumeLayout(False)
        Me.tabTemplate.PerformLayout()
        Me.tabLabel.ResumeLayout(False)
        Me.gbSettings.ResumeLayout(False)
        Me.gbSettings.PerformLayout()
        Me.gbControl.ResumeLayout(False)
        Me.gbControl.PerformLayout()
        Me.plMain.ResumeLayout(False)
        Me.pl.ResumeLayout(False)
        Me.pl.PerformLayout()
        CType(Me.BarCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboVchType As System.Windows.Forms.ComboBox
    Friend WithEvents cboInvNo As System.Windows.Forms.ComboBox
    Public WithEvents grd As FlexCell.Grid
    Friend WithEvents cboItemCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboBatchCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Public WithEvents lblPrinter As System.Windows.Forms.Label
    Public WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEncryptKey As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnENCSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabTemplate As System.Windows.Forms.TabPage
    Friend WithEvents btnSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents txtTemplate As System.Windows.Forms.TextBox
    Friend WithEvents lblTag As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents tabLabel As System.Windows.Forms.TabPage
    Friend WithEvents chkBatchCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkItemName As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompany As System.Windows.Forms.CheckBox
    Private WithEvents plMain As System.Windows.Forms.Panel
    Private WithEvents pl As Panel
    Private WithEvents BarCode As PictureBox
    Private WithEvents BatchCode As Label
    Private WithEvents Rate As Label
    Private WithEvents ItemName As Label
    Private WithEvents CompanyName As Label
    Private WithEvents gbSettings As GroupBox
    Private WithEvents Label4 As Label
    Private WithEvents txtSpace As TextBox
    Private WithEvents txtCols As TextBox
    Private WithEvents Label6 As Label
    Private WithEvents txtLabelWidth As TextBox
    Private WithEvents Label7 As Label
    Private WithEvents txtLabelHeight As TextBox
    Private WithEvents btnLabelUpdate As Button
    Private WithEvents gbControl As GroupBox
    Private WithEvents Label9 As Label
    Private WithEvents lblBold As Label
    Private WithEvents btnUpdate As Button
    Private WithEvents cboFont As ComboBox
    Private WithEvents chkBold As CheckBox
    Private WithEvents lblWidth As Label
    Private WithEvents lblY As Label
    Private WithEvents lblX As Label
    Private WithEvents txtWidth As TextBox
    Private WithEvents txtY As TextBox
    Private WithEvents txtX As TextBox
    Private WithEvents lblSize As Label
    Private WithEvents txtSize As TextBox
    Private WithEvents lblFont As Label
    Private WithEvents txtCaption As TextBox
    Friend WithEvents btnSaveLabel As Button
    Friend WithEvents btnLabelPreview As Button
    Friend WithEvents btnLabelPrint As Button
    Friend WithEvents chkDescription As CheckBox
    Friend WithEvents chkRateInArab As CheckBox
    Private WithEvents Description As Label
    Private WithEvents RateInArab As Label
    Friend WithEvents GroupBox4 As GroupBox
    Private WithEvents btnItemsUpdate As Button
    Private WithEvents Label5 As Label
    Private WithEvents Label10 As Label
    Private WithEvents Label8 As Label
    Friend WithEvents chkPRateENC As CheckBox
    Private WithEvents PRateENC As Label
End Class
