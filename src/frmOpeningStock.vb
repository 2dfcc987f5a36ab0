' A Windows Forms form holding designer-made controls (tabs, buttons, a grid context menu, two
' background workers and a timer), a set of public column-position constants, and per-instance
' state fields. The constructor builds the controls, and Dispose releases the designer component
' container before the base form cleans up.
Imports Key
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tabFooter As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboTaxType As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents tabAdvanced As TabPage
    Friend WithEvents chkAutoBatch As CheckBox
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents grdMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResetMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' The public constants run from 0 to 30 without gaps, one integer per name. Inserting a value
    ''' in the middle means renumbering every later one.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const IId As Integer = 1
    Public Const ICo As Integer = 2
    Public Const INa As Integer = 3


    Public Const BId As Integer = 4
    Public Const BCo As Integer = 5
    Public Const Sze As Integer = 6
    Public Const Qty As Integer = 7
    Public Const Free As Integer = 8
    Public Const Unt As Integer = 9

    Public Const PRate As Integer = 10
    Public Const CRat As Integer = 11
    Public Const SRate As Integer = 12
    Public Const MRP As Integer = 13
    Public Const GroAmt As Integer = 14

    Public Const DisPer As Integer = 15
    Public Const DisAmt As Integer = 16
    Public Const EXD As Integer = 17
    Public Const Amt As Integer = 18
    Public Const txbl As Integer = 19

    Public Const Ntxbl As Integer = 20
    Public Const TaxAmt As Integer = 21
    Public Const NetAmt As Integer = 22
    Public Const PInc As Integer = 23
    Public Const BCT As Integer = 24
    Public Const NBc As Integer = 25
    Public Const Exp As Integer = 26
    Public Const TPer As Integer = 27
    Public Const SUnt As Integer = 28
    Public Const Rto As Integer = 29
    Public Const bSU As Integer = 30



    ''' <summary>
    ''' Field initializers run when the form is created, before the constructor body calls
    ''' InitializeComponent. So this object and the tables below exist even before any control does.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim RowCount As Integer
    Dim EditMode As Boolean
    Dim RefID As Integer
    Dim blnBind As Boolean
    Dim SOP, DNP As Boolean
    Dim RefVch As String
    Dim bs As New BindingSource
    Dim dt As New DataTable
    Dim RowIndex As Integer
    ''' <summary>
    ''' Default cost center until something assigns another value.
    ''' </summary>
    Dim CostCenter As String = "MAIN"
    Dim PartyGSTIN As String = ""
    Dim CreditLimit As Double
    Dim CreditDays As Integer

    Public VchType As String
    Public ParentVoucher As String

    Dim dtVoucher As New DataTable
    Dim dtLedger As New DataTable
    Dim dtSalesMan As New DataTable
    Dim dtCounter As New DataTable
    Dim dtCostCenter As New DataTable

    ''' <summary>
    ''' These load flags start as False, the Boolean default.
    ''' </summary>
    Dim flgVoucherLoad As Boolean
    Dim flgLedgerLoad As Boolean
    Dim flgSalesManLoad As Boolean
    Dim flgCounterLoad As Boolean
    Dim flgCostCenterLoad As Boolean

    Dim interval As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run first. Until it does, every WithEvents control field is Nothing
    ''' and its event handlers are not wired.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call (disposing True). The check
            ' skips forms whose designer container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally means the base form still disposes if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
