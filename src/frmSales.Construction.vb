' Sets up the sales form: it builds the designer controls on construction, releases them on
' disposal, and holds per-form fields (a connection object, five lookup DataTables, and defaults
' such as cost center "MAIN") for the rest of the partial class.
Imports FlexCell

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim obj As New clsdbConnect("")
    Dim CostCenter As String = "MAIN"
    Dim PartyGSTIN As String = ""
    Dim SalesValue As Double = 0.0
    Dim dtVoucher As New DataTable
    Dim dtLedger As New DataTable
    Dim dtSalesMan As New DataTable
    Dim dtCounter As New DataTable
    Dim dtCostCenter As New DataTable
    Dim interval As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally means the base form still releases its resources even if
            ' disposing the component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
