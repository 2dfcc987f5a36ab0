<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSecondDisplay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSecondDisplay))
        Me.grd = New FlexCell.Grid()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblTaxAmt1 = New System.Windows.Forms.Label()
        Me.lblTaxAmt = New System.Windows.Forms.Label()
        Me.lblTaxableAmt1 = New System.Windows.Forms.Label()
        Me.lblTaxableAmt = New System.Windows.Forms.Label()
        Me.lblQty1 = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabBill = New System.Windows.Forms.TabPage()
        Me.tabAdv = New System.Windows.Forms.TabPage()
        Me.pb = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tabMain.SuspendLayout()
        Me.tabBill.SuspendLayout()
        Me.tabAdv.SuspendLayout()
        CType(Me.pb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.BackColorBkg = System.Drawing.Color.White
        Me.grd.BackColorFixed = System.Drawing.Color.Black
        Me.grd.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 14
        Me.grd.DefaultFont = New System.Drawing.Font("Helvetica", 9.75!)
        Me.grd.DefaultRowHeight = CType(25, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.DisplayRowNumber = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grd.Location = New System.Drawing.Point(3, 6)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(964, 486)
        Me.grd.TabIndex = 13
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(431, 550)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(250, 30)
        Me.lblTotal.TabIndex = 97
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTaxAmt1
        '
        Me.lblTaxAmt1.AutoSize = True
        Me.lblTaxAmt1.ForeColor = System.Drawing.Color.Black
        Me.lblTaxAmt1.Location = New System.Drawing.Point(302, 559)
        Me.lblTaxAmt1.Name = "lblTaxAmt1"
        Me.lblTaxAmt1.Size = New System.Drawing.Size(52, 13)
        Me.lblTaxAmt1.TabIndex = 98
        Me.lblTaxAmt1.Text = "Tax Amt :"
        '
        'lblTaxAmt
        '
        Me.lblTaxAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxAmt.ForeColor = System.Drawing.Color.Black
        Me.lblTaxAmt.Location = New System.Drawing.Point(298, 550)
        Me.lblTaxAmt.Name = "lblTaxAmt"
        Me.lblTaxAmt.Size = New System.Drawing.Size(130, 30)
        Me.lblTaxAmt.TabIndex = 99
        Me.lblTaxAmt.Text = "0.00"
        Me.lblTaxAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTaxableAmt1
        '
        Me.lblTaxableAmt1.AutoSize = True
        Me.lblTaxableAmt1.ForeColor = System.Drawing.Color.Black
        Me.lblTaxableAmt1.Location = New System.Drawing.Point(162, 560)
        Me.lblTaxableAmt1.Name = "lblTaxableAmt1"
        Me.lblTaxableAmt1.Size = New System.Drawing.Size(51, 13)
        Me.lblTaxableAmt1.TabIndex = 102
        Me.lblTaxableAmt1.Text = "Taxable :"
        '
        'lblTaxableAmt
        '
        Me.lblTaxableAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTaxableAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxableAmt.ForeColor = System.Drawing.Color.Black
        Me.lblTaxableAmt.Location = New System.Drawing.Point(159, 550)
        Me.lblTaxableAmt.Name = "lblTaxableAmt"
        Me.lblTaxableAmt.Size = New System.Drawing.Size(130, 30)
        Me.lblTaxableAmt.TabIndex = 103
        Me.lblTaxableAmt.Text = "0.00"
        Me.lblTaxableAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty1
        '
        Me.lblQty1.AutoSize = True
        Me.lblQty1.ForeColor = System.Drawing.Color.Black
        Me.lblQty1.Location = New System.Drawing.Point(27, 559)
        Me.lblQty1.Name = "lblQty1"
        Me.lblQty1.Size = New System.Drawing.Size(52, 13)
        Me.lblQty1.TabIndex = 110
        Me.lblQty1.Text = "Quantity :"
        '
        'lblQty
        '
        Me.lblQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.Color.Black
        Me.lblQty.Location = New System.Drawing.Point(23, 550)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(130, 30)
        Me.lblQty.TabIndex = 111
        Me.lblQty.Text = "0.00"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabMain
        '
        Me.tabMain.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabMain.Controls.Add(Me.tabBill)
        Me.tabMain.Controls.Add(Me.tabAdv)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(984, 711)
        Me.tabMain.TabIndex = 112
        '
        'tabBill
        '
        Me.tabBill.BackColor = System.Drawing.Color.White
        Me.tabBill.Controls.Add(Me.lblQty1)
        Me.tabBill.Controls.Add(Me.grd)
        Me.tabBill.Controls.Add(Me.lblTaxAmt1)
        Me.tabBill.Controls.Add(Me.lblTotal)
        Me.tabBill.Controls.Add(Me.lblTaxAmt)
        Me.tabBill.Controls.Add(Me.lblQty)
        Me.tabBill.Controls.Add(Me.lblTaxableAmt1)
        Me.tabBill.Controls.Add(Me.lblTaxableAmt)
        Me.tabBill.Location = New System.Drawing.Point(4, 25)
        Me.tabBill.Name = "tabBill"
        Me.tabBill.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBill.Size = New System.Drawing.Size(976, 682)
        Me.tabBill.TabIndex = 0
        Me.tabBill.Text = "Bill"
        '
        'tabAdv
        '
        Me.tabAdv.Controls.Add(Me.pb)
        Me.tabAdv.Location = New System.Drawing.Point(4, 25)
        Me.tabAdv.Name = "tabAdv"
        Me.tabAdv.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdv.Size = New System.Drawing.Size(976, 682)
        Me.tabAdv.TabIndex = 1
        Me.tabAdv.Text = "Closed"
        Me.tabAdv.UseVisualStyleBackColor = True
        '
        'pb
        '
        Me.pb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pb.Location = New System.Drawing.Point(3, 3)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(970, 676)
        Me.pb.TabIndex = 0
        Me.pb.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'frmSecondDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(984, 711)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSecondDisplay"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PSD"
        Me.tabMain.ResumeLayout(False)
        Me.tabBill.ResumeLayout(False)
        Me.tabBill.PerformLayout()
        Me.tabAdv.ResumeLayout(False)
        CType(Me.pb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grd As FlexCell.Grid
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblTaxAmt1 As System.Windows.Forms.Label
    Public WithEvents lblTaxAmt As System.Windows.Forms.Label
    Friend WithEvents lblTaxableAmt1 As System.Windows.Forms.Label
    Public WithEvents lblTaxableAmt As System.Windows.Forms.Label
    Friend WithEvents lblQty1 As System.Windows.Forms.Label
    Public WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabBill As System.Windows.Forms.TabPage
    Friend WithEvents tabAdv As System.Windows.Forms.TabPage
    Friend WithEvents pb As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
