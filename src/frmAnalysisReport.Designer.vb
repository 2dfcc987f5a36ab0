<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalysisReport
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
        Me.lblVchType = New System.Windows.Forms.Label
        Me.cboVchType = New System.Windows.Forms.ComboBox
        Me.lblCostCenter = New System.Windows.Forms.Label
        Me.cboCostCenter = New System.Windows.Forms.ComboBox
        Me.lblFrom = New System.Windows.Forms.Label
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.lblTo = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.btnShow = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Item Wise")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Party Wise")
        Me.trvMain = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'trvMain
        '
        Me.trvMain.FullRowSelect = True
        Me.trvMain.HideSelection = False
        Me.trvMain.Location = New System.Drawing.Point(12, 12)
        Me.trvMain.Name = "trvMain"
        TreeNode1.Name = "ItemWise"
        TreeNode1.Text = "Item Wise"
        TreeNode2.Name = "PartyWise"
        TreeNode2.Text = "Party Wise"
        Me.trvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.trvMain.Size = New System.Drawing.Size(150, 111)
        Me.trvMain.TabIndex = 12
        '
        'lblVchType
        '
        Me.lblVchType.AutoSize = True
        Me.lblVchType.Location = New System.Drawing.Point(172, 15)
        Me.lblVchType.Name = "lblVchType"
        Me.lblVchType.TabIndex = 0
        Me.lblVchType.Text = "VchType :"
        '
        'cboVchType
        '
        Me.cboVchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVchType.Location = New System.Drawing.Point(260, 12)
        Me.cboVchType.Name = "cboVchType"
        Me.cboVchType.Size = New System.Drawing.Size(230, 21)
        Me.cboVchType.TabIndex = 1
        '
        'lblCostCenter
        '
        Me.lblCostCenter.AutoSize = True
        Me.lblCostCenter.Location = New System.Drawing.Point(172, 42)
        Me.lblCostCenter.Name = "lblCostCenter"
        Me.lblCostCenter.TabIndex = 4
        Me.lblCostCenter.Text = "Cost Center :"
        '
        'cboCostCenter
        '
        Me.cboCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCostCenter.Location = New System.Drawing.Point(260, 39)
        Me.cboCostCenter.Name = "cboCostCenter"
        Me.cboCostCenter.Size = New System.Drawing.Size(230, 21)
        Me.cboCostCenter.TabIndex = 5
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(172, 69)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.TabIndex = 6
        Me.lblFrom.Text = "From :"
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(260, 66)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(97, 20)
        Me.dtpFrom.TabIndex = 7
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(365, 69)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.TabIndex = 8
        Me.lblTo.Text = "To :"
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(393, 66)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(97, 20)
        Me.dtpTo.TabIndex = 9
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(334, 98)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 25)
        Me.btnShow.TabIndex = 10
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(415, 98)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmAnalysisReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 135)
        Me.Controls.Add(Me.trvMain)
        Me.Controls.Add(Me.lblVchType)
        Me.Controls.Add(Me.cboVchType)
        Me.Controls.Add(Me.lblCostCenter)
        Me.Controls.Add(Me.cboCostCenter)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnalysisReport"
        Me.Text = "Analysis Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvMain As System.Windows.Forms.TreeView
    Friend WithEvents lblVchType As System.Windows.Forms.Label
    Friend WithEvents cboVchType As System.Windows.Forms.ComboBox
    Friend WithEvents lblCostCenter As System.Windows.Forms.Label
    Friend WithEvents cboCostCenter As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
