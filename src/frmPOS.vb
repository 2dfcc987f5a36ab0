' Declares the form's designer-managed controls, a set of public constants and the fields that
' hold the form's working state, such as voucher type, credit limits and edit mode, shared by
' every part of this partial class.
Imports FlexCell
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that other parts of this partial class can attach event handlers
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents ResetMenuItem As ToolStripMenuItem
    Friend WithEvents lblSOH As Label
    Friend WithEvents lblSOH1 As Label
    Friend WithEvents txtEVchID As TextBox
    Friend WithEvents btnNext As Button
    Friend WithEvents btnPrev As Button
    Friend WithEvents txt As TextBox
    Friend WithEvents tabDetails As TabControl
    Friend WithEvents tabGeneral As TabPage
    Friend WithEvents lblTotal1 As Label
    Friend WithEvents tabSettings As TabPage
    Friend WithEvents btnSave As Button
    Friend WithEvents tabMenu As TabPage
    Friend WithEvents flpItem As FlowLayoutPanel
    Friend WithEvents flpCategory As FlowLayoutPanel
    Friend WithEvents btnPLUS As Button
    Friend WithEvents btnMinus As Button
    Friend WithEvents btnRemove As Button
    Friend WithEvents txtBatchCode As TextBox
    Friend WithEvents plCal As Panel
    Friend WithEvents lblCostCenter As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblMobileNo As Label
    Friend WithEvents lblPriceList As Label
    ''' <summary>
    ''' Two separate BackgroundWorker fields let two background jobs run side by side, since one
    ''' worker cannot start again while it is busy.
    ''' </summary>
    Friend WithEvents bw As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker

#Region "Constants"
    ''' <summary>
    ''' The values are not consecutive: they jump from 5 to 9, 16 and 24, so other positions are
    ''' left unnamed.
    ''' </summary>
    Public Const SNo = 0
    Public Const BId = 1
    Public Const BCo = 2
    Public Const IId = 3
    Public Const ICo = 4
    Public Const INa = 5
    Public Const PRat = 9
    Public Const txbl = 16
    Public Const SOH = 24

#End Region
#Region "Variables"
    ''' <summary>
    ''' Dim at class level makes these fields Private, the same as the fields declared Private
    ''' below.
    ''' </summary>
    Dim obj As clsdbConnect
    Dim RowCount As Integer
    Public VchType As String, ParentVoucher As String
    Public CreditLimit As Double
    Public CreditDays As Integer
    Public isCashDesk As Boolean
    Private EditMode As Boolean, RefId As Integer
    Private PrintScheme As String
    Private strSql As String
    Private VchTypeID As Integer
    Private bs As BindingSource
    Private dt As DataTable
    Private RowIndex As Integer
    Private Savings As Boolean
    Private PartyGSTIN As String
    Private Prefix As String
    Private VchName As String
    Private Ctrl As Control
#End Region

End Class
