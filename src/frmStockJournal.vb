' Part of a Windows form class: the constructor builds the controls, Dispose frees the component
' container before the base form, and the fields hold 37 consecutive integer constants plus the
' form's working state, all set to their defaults when the form is created.
Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the controls that the WithEvents
    ''' fields refer to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit Dispose call, where disposing is True, and
            ' only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base form is still disposed even if freeing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' These values run 0 to 36 with no gaps or repeats, so adding a constant in the middle means
    ''' shifting every later value.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const BId As Integer = 1
    Public Const BCo As Integer = 2
    Public Const IId As Integer = 3
    Public Const ICo As Integer = 4
    Public Const INa As Integer = 5
    Public Const SNr As Integer = 6
    Public Const QtyIn As Integer = 7
    Public Const QtyOut As Integer = 8
    Public Const FreeIn As Integer = 9
    Public Const FreeOut As Integer = 10
    Public Const Unt As Integer = 11
    Public Const PRat As Integer = 12
    Public Const CRat As Integer = 13
    Public Const SRP As Integer = 14
    Public Const SRat As Integer = 15
    Public Const MEP As Integer = 16
    Public Const MRP As Integer = 17
    Public Const Sze As Integer = 18
    Public Const GroAmt As Integer = 19
    Public Const DisPer As Integer = 20
    Public Const DisAmt As Integer = 21
    Public Const EXD As Integer = 22
    Public Const Amt As Integer = 23
    Public Const txbl As Integer = 24
    Public Const Ntxbl As Integer = 25
    Public Const TaxAmt As Integer = 26
    Public Const NetAmt As Integer = 27
    Public Const PInc As Integer = 28
    Public Const SInc As Integer = 29
    Public Const BCT As Integer = 30
    Public Const Exp As Integer = 31
    Public Const TPer As Integer = 32
    Public Const SOH As Integer = 33
    Public Const SUnt As Integer = 34
    Public Const Rto As Integer = 35
    Public Const bSU As Integer = 36

    ''' <summary>
    ''' The connection object is built with an empty string as soon as the form is constructed.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim RowCount As Integer
    ''' <summary>
    ''' One Dim declares all four of these public Integer fields, and each starts at 0.
    ''' </summary>
    Public Qty, Free, Rat, TaxInc As Integer
    Public VchType As String
    Public ParentVoucher As String
    Dim EditMode As Boolean
    Dim RefID As Integer
    Dim RatePerCal As Boolean
    Dim flgLoad As Boolean
    Dim bs As New BindingSource
    Dim dt As New DataTable
    Dim RowIndex As Integer
    ''' <summary>
    ''' Starts as "ADMIN" until other code assigns a new value.
    ''' </summary>
    Dim CostCenter As String = "ADMIN"
    Dim PartyGSTIN As String = ""
    Dim VchName As String
    Dim VchTypeID As Integer
    Dim Savings As Boolean
    Dim strSql As String
    Dim dtVoucher As New DataTable
    Dim dtLedger As New DataTable
    Dim dtSalesMan As New DataTable
    Dim dtCounter As New DataTable
    Dim dtCostCenter As New DataTable
    ''' <summary>
    ''' These five Boolean flags all start False.
    ''' </summary>
    Dim flgVoucherLoad As Boolean
    Dim flgLedgerLoad As Boolean
    Dim flgSalesManLoad As Boolean
    Dim flgCounterLoad As Boolean
    Dim flgCostCenterLoad As Boolean
    Private interval As Integer = 0
End Class
