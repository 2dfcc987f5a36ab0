' Holds the state of a sales form as class-level fields: a fixed set of integer index constants
' plus voucher, party, credit, points and load-flag settings.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to this combo box's events through Handles clauses.
    ''' </summary>
    Friend WithEvents cboJobCard As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' The constants run consecutively from SNo = 0 to ROL = 38 with no gaps or repeats, so a new
    ''' name inserted between them means shifting every later value by one.
    ''' </summary>
    Public Const SNo As Integer = 0, BId As Integer = 1, BCo As Integer = 2, IId As Integer = 3, ICo As Integer = 4, INa As Integer = 5, SNr As Integer = 6, MRP As Integer = 7, Qty As Integer = 8,
        Free As Integer = 9, Unt As Integer = 10, PRat As Integer = 11, CRat As Integer = 12, Rat As Integer = 13, Sze As Integer = 14, groAmt As Integer = 15, DisPer As Integer = 16, DisAmt As Integer = 17, Des As Integer = 18,
        EXD As Integer = 19, Amt As Integer = 20, txbl As Integer = 21, Ntxbl As Integer = 22,
        TaxAmt As Integer = 23, NetAmt As Integer = 24, taxInc As Integer = 25, BCT As Integer = 26, Exp As Integer = 27, TPer As Integer = 28, ItTp As Integer = 29, SOH As Integer = 30, SUnt As Integer = 31, Rto As Integer = 32, bSU As Integer = 33, bLI As Integer = 34, PId As Integer = 35, PCs As Integer = 36, Mnf As Integer = 37, ROL As Integer = 38

    ''' <summary>
    ''' Dim at class level makes RowCount private to the form, like the fields declared Private.
    ''' </summary>
    Dim RowCount As Integer
    Public VchType As String
    Public ParentVoucher As String
    Public iLoad As Boolean
    Public isCashDesk As Boolean
    Public dtBankList As DataTable
    Private EditMode As Boolean
    Private RefId As Integer
    Private PrintScheme As String
    ''' <summary>
    ''' In VB.NET the single As clause types both DNP and SOP as Boolean.
    ''' </summary>
    Private DNP, SOP As Boolean
    Private CreditLimit As Double
    Private CreditDays As Integer
    Private JC As Boolean
    Private RowIndex As Integer
    Private Savings As Boolean
    Dim strSql As String
    Private VchTypeID As Integer
    Private PartyId As Integer
    Private Party As String
    Private Prefix As String
    Private VchName As String
    Private RefVch As String
    Private TargetPoint As Integer
    Private PointDiscount As Double
    Private Redeem As Boolean

    ''' <summary>
    ''' These flags start False, as Boolean fields default to False until assigned.
    ''' </summary>
    Private flgVoucherLoad As Boolean
    Private flgLedgerLoad As Boolean
    Private flgSalesManLoad As Boolean
    Private flgCounterLoad As Boolean
    Private flgCostCenterLoad As Boolean

    Public Authenticate As Boolean
End Class
