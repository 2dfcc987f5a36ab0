' Declares one partial part of the frmJobCard form: the WithEvents controls and two background
' workers it can handle events for, a run of public integer constants from 0 to 23, and fields
' holding voucher, party and cost center state. The constructor calls InitializeComponent, and
' Dispose releases the component container before the base form cleans up. Every field here is
' shared by all methods of the class across its partial declarations.
Imports FlexCell
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports QRCoder
Imports Newtonsoft.Json
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJobCard

    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents timer As Timer
    Friend WithEvents PDFToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ExcelToolStripButton As ToolStripButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents bwWA As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblRemarks As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents btnSearch As Button

    Dim obj As clsdbConnect
    ''' <summary>
    ''' The constants run from 0 to 23 with no gaps or repeats, so each name maps to a distinct
    ''' index. Adding one in the middle means renumbering all those after it. Being Public Const,
    ''' they can be read as frmJobCard.SNo and so on without an instance.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const BId As Integer = 1
    Public Const BCo As Integer = 2
    Public Const IId As Integer = 3
    Public Const ICo As Integer = 4
    Public Const INa As Integer = 5
    Public Const SNr As Integer = 6
    Public Const MRP As Integer = 7
    Public Const CRat As Integer = 8
    Public Const Qty As Integer = 9
    Public Const Free As Integer = 10
    Public Const Unt As Integer = 11
    Public Const PRat As Integer = 12
    Public Const Rat As Integer = 13
    Public Const groAmt As Integer = 14
    Public Const DisPer As Integer = 15
    Public Const DisAmt As Integer = 16
    Public Const EXD As Integer = 17
    Public Const Amt As Integer = 18
    Public Const Des As Integer = 19
    Public Const BCT As Integer = 20
    Public Const Exp As Integer = 21
    Public Const ItTp As Integer = 22
    Public Const SOH As Integer = 23
    Private RowCount As Integer
    Public VchType, ParentVoucher As String
    Public iLoad As Boolean
    Public EditMode, Savings As Boolean
    Dim RefId As Integer
    Dim PrintScheme As String
    Dim RowIndex As Integer
    ''' <summary>
    ''' Cost center starts as id 1, named "MAIN", until other code changes it.
    ''' </summary>
    Dim CostCenterId As Integer = 1
    Dim CostCenter As String = "MAIN"
    Dim strSql As String
    Dim VchTypeID As Integer
    Dim PartyId As Integer
    Dim Party As String
    ''' <summary>
    ''' PartyGSTIN and _Unit start as empty strings rather than Nothing, so reading their Length
    ''' before a value is set does not throw.
    ''' </summary>
    Dim PartyGSTIN As String = ""
    Dim Prefix, VchName As String
    ''' <summary>
    ''' Both DataTables are created with the form, so they are never Nothing, only empty until
    ''' filled.
    ''' </summary>
    Dim dtVoucher As New DataTable
    Dim dtSalesMan As New DataTable
    Dim ccc As Integer = 0
    Private _Unit As String = ""
    Private flgVoucherLoad, flgSalesManLoad As Boolean
    Dim VchAutoRoundoff As Boolean
    Dim WAMobileNo, WAInvNo As String
    Dim WABillAmt As Double
    Private interval As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees MyBase.Dispose runs even if disposing the container throws, so the
        ' form itself is still released.
        Try
            ' When disposing is False, managed components are left alone. The Nothing check covers
            ' a form with no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
