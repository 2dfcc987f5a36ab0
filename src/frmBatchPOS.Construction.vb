Imports System.ComponentModel
Imports BarcodeLib
Imports FlexCell
Imports Newtonsoft.Json
Imports QRCoder
Imports System.Security.Cryptography


Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim obj As New clsdbConnect("")
    Dim Hold As Boolean = False
    Dim CostCenter As String = "MAIN"
    Private PartyGSTIN As String = ""
    Dim strSql As String = ""
    ''' <summary>
    ''' Each name gets its own new DataTable, so filling one table never changes the others.
    ''' </summary>
    Dim dtVoucher, dtLedger, dtSalesMan, dtCounter, dtCostCenter As New DataTable
    Dim interval As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is still disposed even when disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
