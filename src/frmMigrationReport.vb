''' <summary>
''' Migration report: what the end of year (frmEOY.MigrateData) carried into this company, either
''' the stock brought forward (its 'Opening' rows of tblStockHistory) or the ledger balances
''' brought forward (its 'OpeningBalance' rows of tblAccounts).
''' </summary>
Public Class frmMigrationReport
    Dim obj As New clsdbConnect("")

    Private Sub frmMigrationReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        cboReport.SelectedIndex = 0
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Dim SqlStr As String = "SELECT [tblItemMaster].[ItemName] AS [Item],[tblStockHistory].[BatchCode] AS [Batch],[tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut] AS [Qty],[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut] AS [Free],[tblStockHistory].[PRate],[tblStockHistory].[PValue] AS [Value] FROM [tblStockHistory],[tblItemMaster] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblStockHistory].[ParentVoucher]='Opening' ORDER BY [tblItemMaster].[ItemName]"
        ' The year end writes the ledger's id into VchId of both legs of its balance; the ledger's
        ' own leg is the one whose DrLID it is (the other is OPENING BALANCE's).
        If cboReport.Text = "Ledger Balance" Then SqlStr = "SELECT [tblLedger].[LedgerName] AS [Ledger],[tblAccounts].[AmountD] AS [Debit],[tblAccounts].[AmountC] AS [Credit] FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[VchId]=[tblLedger].[LedgerID] AND [tblAccounts].[DrLID]=[tblLedger].[LedgerID] AND [tblAccounts].[TrType]='OpeningBalance' ORDER BY [tblLedger].[LedgerName]"
        grd.DataSource = obj.GetDataTable(SqlStr, False)
        grd.Column(1).Width = 250
    End Sub

    Private Sub frmMigrationReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub
End Class
