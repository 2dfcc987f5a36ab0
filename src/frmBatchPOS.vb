' Holds only declarations for one designer-generated part of the frmBatchPOS form: its child
' controls, two background workers and a timer, a block of public integer constants, and the
' public and private state fields the form keeps. The controls are declared WithEvents, so any
' method with a matching Handles clause receives their events once a control is assigned.
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Threading
Imports System.Web
Imports System.Deployment.Application
Imports Newtonsoft.Json
Imports Key.SQRTKeys
Imports Trader.JSON_Classes
Imports Microsoft.SqlServer.Server
Imports Microsoft.Win32
Imports System.Media
Imports Microsoft.VisualBasic.ApplicationServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnC As System.Windows.Forms.Button
    Friend WithEvents flp As System.Windows.Forms.FlowLayoutPanel
    ''' <summary>
    ''' A BackgroundWorker runs its DoWork handler on a thread-pool thread, so controls must be
    ''' touched only from ProgressChanged or RunWorkerCompleted.
    ''' </summary>
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' A Windows.Forms.Timer raises Tick on the UI thread, so its handler can update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents chkTax As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkSecondDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents lblPriceList As System.Windows.Forms.Label
    Friend WithEvents lblLedgerBalance As System.Windows.Forms.Label
    Friend WithEvents bwLive As System.ComponentModel.BackgroundWorker
    Friend WithEvents rdoCard As System.Windows.Forms.RadioButton

#Region "Declarations and Constants"

    ''' <summary>
    ''' Each constant has no As clause, so its type is inferred from the literal as Integer. The
    ''' values are not contiguous: no constant here uses 10 to 15, 17 to 22, 25 or 30.
    ''' </summary>
    Public Const SNo = 0
    Public Const BId = 1
    Public Const BCo = 2
    Public Const IId = 3
    Public Const ICo = 4
    Public Const INa = 5
    Public Const Qty = 6
    Public Const Free = 7
    Public Const Unt = 8
    Public Const PRat = 9
    Public Const EXD = 16
    Public Const BCT = 23
    Public Const Exp = 24
    Public Const Des = 26
    Public Const SUnt = 27
    Public Const Rto = 28
    Public Const bSU = 29
    Public Const PId = 31
    Public Const PCs = 32
    Public Const Mnf = 33

    Private RowCount As Integer
    Public VchType As String        'To Open Multiple Invoice Window By Passing This Parameter
    Public ParentVoucher As String
    Public CreditLimit As Double
    Public CreditDays As Integer
    Private EditMode As Boolean
    Private RefId As Integer
    Private PrintScheme As String
    Private VchTypeID As Integer     'To Show All Invoice In Edit Window, Passing VchTypeId
    Private RowIndex As Integer
    Private Savings As Boolean  'To Check The Bill Save After Edit Cash Receipt
    Private Prefix As String
    Private VchName As String
    ''' <summary>
    ''' This flag and the flg fields below start as False until code sets them.
    ''' </summary>
    Private iLoad As Boolean
    Private flgVoucherLoad As Boolean
    Private flgLedgerLoad As Boolean
    Private flgSalesManLoad As Boolean
    Private flgCounterLoad As Boolean
    Private flgCostCenterLoad As Boolean
    Public Authenticate As Boolean
    Private Ctrl As Control
    ''' <summary>
    ''' These start at zero until assigned.
    ''' </summary>
    Private gRow As Integer
    Private gCol As Integer
    Private SignFlag As Boolean

#End Region

End Class
