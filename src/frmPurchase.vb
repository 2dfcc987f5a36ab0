' Declares the form-level fields of a partial Windows Forms class: designer controls, a background
' worker, shared integer constants and private state with no logic of its own. The constants and
' state fields are read and set by the class's other partial files.
Imports BarcodeLib
Imports FlexCell
Imports System.Drawing.Printing
Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, Handles clauses bind to them, so assigning a
    ''' new control to a field moves its handlers to that control.
    ''' </summary>
    Friend WithEvents PDFToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExcelToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCostFactor As System.Windows.Forms.TextBox
    Friend WithEvents tabNote As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblRefNo As System.Windows.Forms.Label
    Friend WithEvents grdMenu As ContextMenuStrip
    Friend WithEvents ResetMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a pool thread, so that handler must not touch controls
    ''' directly; use ReportProgress or RunWorkerCompleted instead.
    ''' </summary>
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' These are the consecutive integers 0 to 31, one distinct value per name, and they are
    ''' Public. Inserting a position means renumbering every later constant and every caller that
    ''' depends on them.
    ''' </summary>
    Public Const SNo As Integer = 0, IId As Integer = 1, ICo As Integer = 2, INa As Integer = 3, SNr As Integer = 4, BId As Integer = 5, BCo As Integer = 6, Sze As Integer = 7, Qty As Integer = 8, Free As Integer = 9, Unt As Integer = 10, PRat As Integer = 11, CRat As Integer = 12, SRP As Integer = 13, Rat As Integer = 14, MEP As Integer = 15, MRP As Integer = 16, SMP As Integer = 17, GroAmt As Integer = 18, DisPer As Integer = 19, DisAmt As Integer = 20, EXD As Integer = 21, Amt As Integer = 22, txbl As Integer = 23, Ntxbl As Integer = 24, TaxAmt As Integer = 25, NetAmt As Integer = 26, PInc As Integer = 27, BCT As Integer = 28, NBc As Integer = 29, Exp As Integer = 30, TPer As Integer = 31
    Private obj As clsdbConnect
    Private RowCount As Integer
    Private EditMode As Boolean
    Public VchType As String
    Private RefID As Integer
    Private blnBind As Boolean
    Private SOP As Boolean
    Private DNP As Boolean
    Private RefVch As String
    Private RowIndex As Integer
    Private CostCenter As String
    Private strSql As String
    Private VchTypeID As Integer
    Private Savings As Boolean
    Private PartyGSTIN As String
    Private CreditLimit As Double
    Private CreditDays As Integer
    ''' <summary>
    ''' Each DataTable here pairs by name with one of the Boolean flags declared below.
    ''' </summary>
    Dim dtVoucher As DataTable
    Dim dtLedger As DataTable
    Dim dtSalesMan As DataTable
    Dim dtCounter As DataTable
    Dim dtCostCenter As DataTable
    Dim flgVoucherLoad As Boolean
    Dim flgLedgerLoad As Boolean
    Dim flgSalesManLoad As Boolean
    Dim flgCounterLoad As Boolean
    Dim flgCostCenterLoad As Boolean
    Dim dtBatch As DataTable
    Public ParentVoucher As String
    Dim interval As Integer
End Class
