' Keeps the party, salesman and cost-center lookup lists current: opening a combo reloads its
' list, and a timer reloads every non-empty table at set tick counts until it stops itself.
Imports System.Data.SqlClient
Imports BarcodeLib
Imports System.Management
Imports FlexCell
Imports Newtonsoft.Json
Partial Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form

    Private Sub cboParty_DropDown(sender As Object, e As System.EventArgs) Handles cboParty.DropDown
        LedgerLoad()
    End Sub

    Private Sub cboSalesMan_DropDown(sender As Object, e As System.EventArgs) Handles cboSalesMan.DropDown
        SalesManLoad()
    End Sub

    Private Sub timer_Tick(sender As System.Object, e As System.EventArgs) Handles timer.Tick
        interval += 1
        ' Only these tick counts trigger a reload; every other tick just advances the counter.
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = PRate Or interval = Ntxbl Or interval = 40 Or interval = 55 Then
            ' An empty table is skipped, so the timer refreshes only lists that already hold rows.
            If dtLedger.Rows.Count > 0 Then
                LedgerLoad()
            End If
            If dtSalesMan.Rows.Count > 0 Then
                SalesManLoad()
            End If
            If dtCostCenter.Rows.Count > 0 Then
                CostCenterLoad()
            End If
        ElseIf interval = 60 Then
            ' Tick 60 ends the periodic refreshing.
            timer.Stop()
        End If
    End Sub

End Class
