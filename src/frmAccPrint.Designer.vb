<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAccPrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.tv = New System.Windows.Forms.TreeView()
        Me.pg = New System.Windows.Forms.PropertyGrid()
        Me.plMain = New System.Windows.Forms.Panel()
        Me.pl = New System.Windows.Forms.Panel()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.ToolStrip.SuspendLayout()
        Me.plMain.SuspendLayout()
        Me.pl.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripButton, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1184, 25)
        Me.ToolStrip.TabIndex = 0
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Text = "&Save"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Text = "&Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Text = "Print Pre&view"
        '
        'tv
        '
        Me.tv.CheckBoxes = True
        Me.tv.Dock = System.Windows.Forms.DockStyle.Left
        Me.tv.Location = New System.Drawing.Point(0, 25)
        Me.tv.Name = "tv"
        Me.tv.Size = New System.Drawing.Size(200, 636)
        Me.tv.TabIndex = 1
        '
        'pg
        '
        Me.pg.Dock = System.Windows.Forms.DockStyle.Right
        Me.pg.Location = New System.Drawing.Point(904, 25)
        Me.pg.Name = "pg"
        Me.pg.Size = New System.Drawing.Size(280, 636)
        Me.pg.TabIndex = 3
        '
        'plMain
        '
        Me.plMain.AutoScroll = True
        Me.plMain.BackColor = System.Drawing.Color.DarkGray
        Me.plMain.Controls.Add(Me.pl)
        Me.plMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.plMain.Location = New System.Drawing.Point(200, 25)
        Me.plMain.Name = "plMain"
        Me.plMain.Size = New System.Drawing.Size(704, 636)
        Me.plMain.TabIndex = 2
        '
        'pl
        '
        Me.pl.BackColor = System.Drawing.Color.White
        Me.pl.Controls.Add(Me.dgv)
        Me.pl.Location = New System.Drawing.Point(10, 10)
        Me.pl.Name = "pl"
        Me.pl.Size = New System.Drawing.Size(827, 584)
        Me.pl.TabIndex = 0
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToOrderColumns = True
        Me.dgv.BackgroundColor = System.Drawing.Color.White
        Me.dgv.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dgv.Location = New System.Drawing.Point(50, 180)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.RowHeadersVisible = False
        Me.dgv.Size = New System.Drawing.Size(727, 220)
        Me.dgv.TabIndex = 0
        Me.dgv.Tag = "Detail"
        '
        'frmAccPrint
        '
        Me.ClientSize = New System.Drawing.Size(1184, 661)
        Me.Controls.Add(Me.plMain)
        Me.Controls.Add(Me.pg)
        Me.Controls.Add(Me.tv)
        Me.Controls.Add(Me.ToolStrip)
        Me.Name = "frmAccPrint"
        Me.Text = "Print Design"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.plMain.ResumeLayout(False)
        Me.pl.ResumeLayout(False)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents tv As System.Windows.Forms.TreeView
    Friend WithEvents pg As System.Windows.Forms.PropertyGrid
    Friend WithEvents plMain As System.Windows.Forms.Panel
    Friend WithEvents pl As System.Windows.Forms.Panel
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
End Class
