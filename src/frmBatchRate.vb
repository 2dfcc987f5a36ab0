Imports System.Data.SqlClient

''' <summary>
''' Rate picker for a manufacturer batch that came in at more than one MRP or expiry
''' (MultiBatchRate / GExpiry). Search names the bill form and its grid row, LoadWindow lists the
''' rates the batch came in at with the stock of each in the caller's cost centre, and the chosen
''' one goes back through the caller's BatchRateLoad (frmSales, frmBatchPOS, frmJobCard).
''' </summary>
Public Class frmBatchRate
    Dim obj As New clsdbConnect("")
    Dim frm As Object
    Dim Row As Integer

    Public Sub Search(ByVal _frm As Object, ByVal _Row As Integer)
        frm = _frm
        Row = _Row
    End Sub

    Public Sub LoadWindow(ByVal BatchCode As String)
        lblBatchCode.Text = "  Batch : " & BatchCode
        Dim CostCenterId As Object = CType(frm.cboCostCenter.SelectedItem, ValueDescriptionPair).Value
        Dim dt As New DataTable
        Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT DISTINCT [MRP],[SRate],[ExpDate],[Size] FROM [tblStockHistory] WHERE [BatchCode]=@p0 AND [BatchType]='MNF' AND [QtyIN]>0 AND ([deActMBR] IS NULL OR [deActMBR]='False')", BatchCode).ExecuteReader()
            dt.Load(dr)
        End Using
        ' Stock is counted per MRP, as the bill forms count it under MultiBatchRate.
        dt.Columns.Add("SOH", GetType(Double))
        For Each r As DataRow In dt.Rows
            Dim SOH As Object = clsdbConnect.Command(cn, "SELECT SUM([QtyIN]-[QtyOut]+[FreeQtyIN]-[FreeQtyOut]) FROM [tblStockHistory] WHERE [BatchCode]=@p0 AND [MRP]=@p1 AND [CostCenterId]=@p2", BatchCode, r("MRP"), CostCenterId).ExecuteScalar()
            r("SOH") = If(IsDBNull(SOH), 0, Math.Round(CDbl(SOH), GQtyRound))
        Next
        dgv.DataSource = dt
    End Sub

    ''' <summary>
    ''' frmJobCard's BatchRateLoad also takes the size. A failure, such as RowIndex -1 from a
    ''' header click, is swallowed and the form stays open.
    ''' </summary>
    Public Sub Submit(ByVal index As Integer)
        Try
            With dgv.Rows(index)
                If TypeOf frm Is frmJobCard Then
                    frm.BatchRateLoad(Val(.Cells("SRate").Value), Val(.Cells("MRP").Value), Val(.Cells("SOH").Value), Row, .Cells("ExpDate").Value.ToString, .Cells("Size").Value.ToString)
                Else
                    frm.BatchRateLoad(Val(.Cells("SRate").Value), Val(.Cells("MRP").Value), Val(.Cells("SOH").Value), Row, .Cells("ExpDate").Value.ToString)
                End If
            End With
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmBatchRate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter And dgv.CurrentRow IsNot Nothing Then
            e.Handled = True
            Submit(dgv.CurrentRow.Index)
        End If
    End Sub

    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        Submit(e.RowIndex)
    End Sub
End Class
