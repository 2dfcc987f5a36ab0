' Windows form partial class that holds the designer's component container and its disposal, two
' groups of named integer constants, and per-instance form state, with the constructor building
' the designer controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashCounter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal, and are skipped when the designer
            ' added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These constants have no As clause, so they take Integer from their literals; this group runs
    ''' 0 to 14 and then jumps to 19.
    ''' </summary>
    Public Const VId = 0
    Public Const Tik = 1
    Public Const VNo = 2
    Public Const Dat = 3
    Public Const Cus = 4
    Public Const BAt = 5
    Public Const Cou = 6
    Public Const Nar = 7
    Public Const TQty = 8
    Public Const TFre = 9
    Public Const TGro = 10
    Public Const TDis = 11
    Public Const TAmt = 12
    Public Const TTxb = 13
    Public Const TNTxb = 14
    Public Const TTax = 19

    ''' <summary>
    ''' This group restarts at 0, so its values overlap the first group's.
    ''' </summary>
    Public Const SNo = 0
    Public Const ICo = 1
    Public Const INa = 2
    Public Const Unt = 6
    Public Const prt = 7
    Public Const CRat = 8
    Public Const Rat = 9
    Public Const Sze = 10
    Public Const groAmt = 11
    Public Const Ntxbl = 16


    ''' <summary>
    ''' Created with each form instance, before the constructor body runs.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim RowCount As Integer
    Dim dtVoucher As New DataTable
    Dim EditMode As Boolean
    Dim RefID As Integer
    Dim Savings As Boolean
    Dim VchName As String
    Dim Prefix As String
    Dim RowIndex As Integer
    ''' <summary>
    ''' Every new form starts with "MAIN" here.
    ''' </summary>
    Dim CostCenter As String = "MAIN"
    Dim strSql As String
    Dim VchTypeID As Integer
    Dim LID As Integer, LName As String
    ''' <summary>
    ''' Public, so other code can set these fields on the instance.
    ''' </summary>
    Public VchType As String
    Public ParentVoucher As String
    Public isCashDesk As Boolean

    ''' <summary>
    ''' InitializeComponent must run before any designer control is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
