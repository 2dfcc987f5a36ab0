''' <summary>
''' VAT report: the VAT collected on sales and paid on purchases and expense journals in the
''' date range, with the net VAT, through the report window's LoadVATSum. Only VAT bills of the
''' Sales, POS and Purchase vouchers that are not cancelled count.
''' </summary>
Public Class frmVATReport

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If Not CheckPermission("VATReport", 0) Then Exit Sub
        ' The To date runs to 23:59:59 so that BETWEEN takes the whole last day.
        Dim Dt1 As Date = dtpFrom.Value.Date
        Dim Dt2 As Date = dtpTo.Value.Date.AddDays(1).AddSeconds(-1)
        Dim Rpt As New frmReports
        Rpt.MdiParent = frmMain
        Rpt.Show()
        Rpt.Activate()
        Rpt.LoadVATSum(Dt1, Dt2, "VAT Report From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", " AND [TaxType]='VAT'",
                       " AND [Cancelled]='False' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Purchase')", "", "4")
    End Sub

    Private Sub frmVATReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = LoginDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    Private Sub frmVATReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
