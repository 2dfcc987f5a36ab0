Imports System.Data.SqlClient

''' <summary>
''' MBR manager: the MRP and sales rate combinations a manufacturer batch came in at, and which of
''' them the bills' batch-rate pickers leave out (those whose tblStockHistory rows carry
''' [deActMBR], src/frmSales.BatchLookupAndNavigation.vb, src/frmBatchPOS.ButtonsAndBatchLookup.vb, frmBatchRate, frmJobCard).
''' Activate / Deactivate turns the chosen combination off, or on again.
''' </summary>
Public Class frmMBR
    Dim obj As New clsdbConnect("")

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(clsdbConnect.Command(cn, "SELECT DISTINCT [MRP],[SRate],[deActMBR] AS [Deactivated] FROM [tblStockHistory] WHERE [BatchCode]=@p0 AND [BatchType]='MNF' AND [QtyIN]>0 ORDER BY [MRP],[SRate]", txtBatchCode.Text))
            da.Fill(dt)
        End Using
        grd.DataSource = dt
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        If grd.Rows < 2 Then Exit Sub
        Dim r As DataRow = CType(grd.DataSource, DataTable).Rows(grd.ActiveCell.Row - 1)
        ' Active again is NULL, which every picker takes (some test IS NULL only).
        Dim Value As Object = DBNull.Value
        If r("Deactivated").ToString <> "True" Then Value = True
        clsdbConnect.Command(cn, "UPDATE [tblStockHistory] SET [deActMBR]=@p0 WHERE [BatchCode]=@p1 AND [BatchType]='MNF' AND [MRP]=@p2 AND [SRate]=@p3", Value, txtBatchCode.Text, r("MRP"), r("SRate")).ExecuteNonQuery()
        btnShow_Click(sender, e)
    End Sub

    Private Sub frmMBR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub
End Class
