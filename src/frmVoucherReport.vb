Imports System.Data.SqlClient

''' <summary>
''' Voucher report: the receipts, payments, credit and debit notes (tblAccountsVoucher) or the
''' journals and contras (tblJournal) of one voucher type in the date range and cost centre,
''' with their total, in a frmReports window.
''' </summary>
Public Class frmVoucherReport

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If Not CheckPermission("VoucherReport", 0) Then Exit Sub
        ' The To date runs to 23:59:59 so that BETWEEN takes the whole last day.
        Dim Dt1 As Date = dtpFrom.Value.Date
        Dim Dt2 As Date = dtpTo.Value.Date.AddDays(1).AddSeconds(-1)
        Dim Rpt As New frmReports
        Try
            ' Each item's Value is the parent voucher of its type, which picks the table.
            Dim Parent As String = CType(cboVchType.SelectedItem, ValueDescriptionPair).Value
            Dim Table As String = If(Parent = "Journal" Or Parent = "Contra", "[tblJournal]", "[tblAccountsVoucher]")
            Dim ds As New DataSet
            Using da As New SqlDataAdapter(clsdbConnect.Command(cn, "SELECT [VchId],[VchDate] AS [Date],[VchNo],[SalesMan],[Amount],[Narration] FROM " & Table & " WHERE [VchDate] BETWEEN @p0 AND @p1 AND [CostCenterId]=@p2 AND [VchType]=@p3 ORDER BY [VchDate],[VchId]",
                                                                Dt1, Dt2, CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value, cboVchType.Text))
                da.Fill(ds)
            End Using
            Rpt.grd.Column(1).Visible = False 'VchId
            Rpt.MdiParent = frmMain
            Rpt.Show()
            Rpt.Activate()
            Rpt.FillData(ds, "Voucher Report - " & cboVchType.Text & " From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", "6")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmVoucherReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FillItemData(cboVchType, "SELECT [ParentVoucher],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='Receipt' OR [ParentVoucher]='Payment' OR [ParentVoucher]='CreditNote' OR [ParentVoucher]='DebitNote' OR [ParentVoucher]='Journal' OR [ParentVoucher]='Contra') ORDER BY [VchOrder]", True)
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = LoginDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    Private Sub frmVoucherReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
