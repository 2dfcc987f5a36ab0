Imports FlexCell
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccountsDisplay
    Inherits System.Windows.Forms.Form

    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Holds the report key that LoadWindow uses to pick a report and that SetWindow uses to pick
    ''' headers. It is set by LoadWindow(name) or LoadAccWindow, and stays Nothing until one of them
    ''' runs.
    ''' </summary>
    Dim Display As String
    ''' <summary>
    ''' DateFrom and DateTo keep the financial-year bounds, and SetWindow puts them in the titles.
    ''' LoadAccWindow changes only DFrom and DTo.
    ''' </summary>
    Dim DateFrom As DateTime = FyStartDate
    Dim DateTo As DateTime = FyEndDate
    ''' <summary>
    ''' SetWindow builds its titles from DateFrom and DateTo, not from these, so a period passed to
    ''' LoadAccWindow does not show in the Daybook or CashBook caption.
    ''' </summary>
    Dim DFrom As DateTime = FyStartDate
    Dim DTo As DateTime = FyEndDate
    ''' <summary>
    ''' "Summary" stays in effect unless a LoadAccWindow call passes another type.
    ''' </summary>
    Dim Tpe As String = "Summary"
    Dim Report As String
    ''' <summary>
    ''' This is a single string, not a list, so several cost centres would have to be packed into
    ''' one value by the caller.
    ''' </summary>
    Dim CostCenterIds As String = "1"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose, when disposing is True. The
            ' Nothing check covers a designer that created no container.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountsDisplay))
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PDFToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ExcelToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.grd = New FlexCell.Grid()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.PDFToolStripButton, Me.ExcelToolStripButton, Me.ToolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1002, 25)
        Me.ToolStrip.TabIndex = 10
        Me.ToolStrip.Text = "ToolStrip"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "Save"
        Me.SaveToolStripButton.Visible = False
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
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'PDFToolStripButton
        '
        Me.PDFToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PDFToolStripButton.Image = CType(resources.GetObject("PDFToolStripButton.Image"), System.Drawing.Image)
        Me.PDFToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PDFToolStripButton.Name = "PDFToolStripButton"
        Me.PDFToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PDFToolStripButton.Text = "PDF"
        '
        'ExcelToolStripButton
        '
        Me.ExcelToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExcelToolStripButton.Image = CType(resources.GetObject("ExcelToolStripButton.Image"), System.Drawing.Image)
        Me.ExcelToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExcelToolStripButton.Name = "ExcelToolStripButton"
        Me.ExcelToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ExcelToolStripButton.Text = "Excel"
        Me.ExcelToolStripButton.ToolTipText = "Excel"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'grd
        '
        Me.grd.BackColor2 = System.Drawing.Color.WhiteSmoke
        Me.grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.grd.CheckedImage = CType(resources.GetObject("grd.CheckedImage"), System.Drawing.Bitmap)
        Me.grd.Cols = 10
        Me.grd.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.grd.DefaultRowHeight = CType(21, Short)
        Me.grd.DisplayRowArrow = True
        Me.grd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd.GridColor = System.Drawing.Color.LightGray
        Me.grd.Location = New System.Drawing.Point(0, 25)
        Me.grd.Name = "grd"
        Me.grd.NullText = ""
        Me.grd.Rows = 2
        Me.grd.Size = New System.Drawing.Size(1003, 597)
        Me.grd.TabIndex = 9
        Me.grd.UncheckedImage = CType(resources.GetObject("grd.UncheckedImage"), System.Drawing.Bitmap)
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(724, 2)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(150, 20)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.Text = "0/0"
        Me.lblStatus.Visible = False
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(194, 2)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(500, 20)
        Me.pb.Step = 1
        Me.pb.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pb.TabIndex = 11
        Me.pb.Visible = False
        '
        'frmAccountsDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 621)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmAccountsDisplay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAccountsDisplay"
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. InitializeComponent creates the
    ''' grid with 10 columns and 2 rows, and SetWindow later resizes the columns per report.
    ''' </summary>
    Friend WithEvents grd As FlexCell.Grid
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExcelToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PDFToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pb As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' This works even while the grid has focus, because the designer sets KeyPreview to True.
    ''' </summary>
    Private Sub frmAccountsDisplay_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape is the only key handled. Other keys pass on to the focused control unchanged.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Nothing is built when the form loads, so a caller must call LoadWindow after creating the
    ''' form or no report appears.
    ''' </summary>
    Private Sub frmAccountsDisplay_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Only the report key changes here. Dates, type and cost centres keep their values from an
    ''' earlier LoadAccWindow call, or else their field defaults.
    ''' </summary>
    Public Sub LoadWindow(ByVal _Display As String)
        Display = _Display
        LoadWindow()
    End Sub
    ''' <summary>
    ''' Only stores the report settings and draws nothing. Call LoadWindow() afterwards to build the
    ''' report. Callers that omit the cost centres get "1", the same as the field default.
    ''' </summary>
    Public Sub LoadAccWindow(ByVal _Display As String, ByVal _DFrom As DateTime, ByVal _DTo As DateTime, ByVal _Tpe As String, Optional ByVal _CostCenterIds As String = "1")
        ' Values are stored as given, with no check that _DFrom is not after _DTo.
        Display = _Display
        DFrom = _DFrom
        DTo = _DTo
        Tpe = _Tpe
        CostCenterIds = _CostCenterIds
    End Sub

    ''' <summary>
    ''' Runs the report named in Display, so LoadWindow(name) or LoadAccWindow must be called first.
    ''' A value with no branch here, such as "CashBook", builds nothing.
    ''' </summary>
    Public Sub LoadWindow()
        ' Each key calls exactly one report method. A key is matched only if it equals one of
        ' these literals exactly.
        If Display = "TrialBalance" Then
            TrialBalance()
        ElseIf Display = "BalanceSheet" Then
            BalanceSheet()
        ElseIf Display = "Daybook" Then
            Daybook()
        ElseIf Display = "ProfitLoss" Then
            Call ProfitLoss()
        ElseIf Display = "ReceiptPayment" Then
            ReceiptPaymentAccount()
        ElseIf Display = "IncomeExpense" Then
            Call IncomeExpenseAccount()
        End If
    End Sub

    ''' <summary>
    ''' Only Daybook and CashBook get headers here, in row 0. The other reports return without
    ''' changing the grid.
    ''' </summary>
    Public Sub SetWindow()
        ' TrialBalance leaves the caption and the grid as they already were.
        If Display = "TrialBalance" Then
            Exit Sub
        ElseIf Display = "Daybook" Then
            ' The dates use the dd-MMM-yyyy pattern: a two-digit day, the month abbreviation for
            ' the current culture, and a four-digit year.
            Me.Text = "Daybook From [" & DateFrom.ToString("dd-MMM-yyyy") & "] To [" & _
                       DateTo.ToString("dd-MMM-yyyy") & "]"
            ' Nine columns give indices 0 to 8, so Cell(0, 8) below stays in range. Lowering this
            ' count breaks the VchId header.
            grd.Cols = 9
            grd.Cell(0, 1).Text = "Date"
            grd.Cell(0, 2).Text = "Particulars"
            grd.Cell(0, 3).Text = "TrType"
            grd.Cell(0, 4).Text = "VchNo"
            grd.Cell(0, 5).Text = "Debit"
            grd.Cell(0, 6).Text = "Credit"
            grd.Cell(0, 7).Text = "Balance"
            grd.Cell(0, 8).Text = "VchId"
            ' VchId stays in the grid data but is not shown to the user.
            grd.Column(8).Visible = False
            ' Particulars gets the widest column for free text. The three money columns are sized
            ' for amounts and right-aligned so the digits line up.
            grd.Column(2).Width = 250
            grd.Column(5).Width = 100
            grd.Column(6).Width = 100
            grd.Column(7).Width = 110
            grd.Column(5).Alignment = FlexCell.AlignmentEnum.RightCenter
            grd.Column(6).Alignment = FlexCell.AlignmentEnum.RightCenter
            grd.Column(7).Alignment = FlexCell.AlignmentEnum.RightCenter
        ElseIf Display = "CashBook" Then
            Me.Text = "CASH BOOK FROM [" & DateFrom.ToString("dd-MMM-yyyy") & "] TO [" & _
                       DateTo.ToString("dd-MMM-yyyy") & "]"
            ' Eight columns give indices 0 to 7. Columns 1–3 and 4–6 hold two matching Date,
            ' Particulars and Amount groups, while columns 0 and 7 get no header.
            grd.Cols = 8
            grd.Cell(0, 1).Text = "Date"
            grd.Cell(0, 2).Text = "Particulars"
            grd.Cell(0, 3).Text = "Amount"
            grd.Cell(0, 4).Text = "Date"
            grd.Cell(0, 5).Text = "Particulars"
            grd.Cell(0, 6).Text = "Amount"
            grd.Column(2).Width = 250
            grd.Column(3).Width = 100
            grd.Column(5).Width = 250
            grd.Column(6).Width = 100
            grd.Column(3).Alignment = FlexCell.AlignmentEnum.RightCenter
            grd.Column(6).Alignment = FlexCell.AlignmentEnum.RightCenter
        ElseIf Display = "ReceiptPayment" Then
            Exit Sub
        ElseIf Display = "IncomeExpense" Then
            Exit Sub
        ElseIf Display = "ProfitLoss" Then
            Exit Sub
        ElseIf Display = "BalanceSheet" Then

        End If
    End Sub
End Class
