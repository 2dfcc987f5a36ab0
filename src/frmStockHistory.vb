Imports System.Data.SqlClient

''' <summary>
''' Stock history: every stock movement of one item (tblStockHistory), in date order, as the
''' vouchers wrote them: quantities and free quantities in and out with the rates.
''' </summary>
Public Class frmStockHistory
    Dim obj As New clsdbConnect("")

    Private Sub frmStockHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FillItemData(cboItem, "SELECT [ItemID],[ItemName] FROM [tblItemMaster] ORDER BY [ItemName]", False)
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' With no item chosen, SelectedItem is Nothing, so reading Value throws and the Catch shows
        ' the message.
        Try
            Dim dt As New DataTable
            Using da As New SqlDataAdapter(clsdbConnect.Command(cn, "SELECT [VchDate] AS [Date],[VchType] AS [Voucher],[RefId] AS [Vch Id],[BatchCode] AS [Batch],[QtyIN] AS [Qty In],[QtyOut] AS [Qty Out],[FreeQtyIN] AS [Free In],[FreeQtyOut] AS [Free Out],[PRate],[SRate],[MRP] FROM [tblStockHistory] WHERE [ItemID]=@p0 ORDER BY [VchDate],[StockHisId]", CType(cboItem.SelectedItem, ValueDescriptionPair).Value))
                da.Fill(dt)
            End Using
            grd.DataSource = dt
            grd.Column(1).Width = 140
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmStockHistory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub
End Class
