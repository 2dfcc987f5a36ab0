Imports System.Data.SqlClient

''' <summary>
''' Return report: the sales or purchase return vouchers of one voucher type (tblStockJournal) in
''' the date range and cost centre, for one party or all, with their totals, in a frmReports
''' window. A double-click on a row there opens the voucher.
''' </summary>
Public Class frmReturnReport

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If Not CheckPermission("ReturnReport", 0) Then Exit Sub
        ' The To date runs to 23:59:59 so that BETWEEN takes the whole last day.
        Dim Dt1 As Date = dtpFrom.Value.Date
        Dim Dt2 As Date = dtpTo.Value.Date.AddDays(1).AddSeconds(-1)
        Dim Rpt As New frmReports
        Try
            Dim Query As String = "SELECT [VchId],[VchDate] AS [Date],[VchNo],[Party],[MOP],[GrossAmt] AS [Gross Amount],[Discount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[RoundOff],[BillAmount] AS [Bill Amount] " &
                                  "FROM [tblStockJournal] WHERE [VchDate] BETWEEN @p0 AND @p1 AND [CostCenterId]=@p2 AND [VchType]=@p3"
            Dim Party As Object = 0
            ' "<ALL>" is the plain string put first in the list, the other items are ledgers.
            If cboParty.Text <> "<ALL>" Then
                Party = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                Query &= " AND [LedgerID]=@p4"
            End If
            Dim ds As New DataSet
            Using da As New SqlDataAdapter(clsdbConnect.Command(cn, Query & " ORDER BY [VchDate],[VchId]", Dt1, Dt2, CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value, cboVchType.Text, Party))
                da.Fill(ds)
            End Using
            Rpt.grd.Column(1).Visible = False 'VchId
            Rpt.SetWindow("Return", cboVchType.Text)
            Rpt.MdiParent = frmMain
            Rpt.Show()
            Rpt.Activate()
            Rpt.FillData(ds, "Return Report - " & cboVchType.Text & " [" & cboParty.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", "4")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmReturnReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='SalesReturn' OR [ParentVoucher]='PurchaseReturn') ORDER BY [VchOrder]", True)
        FillItemData(cboParty, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [AccountGroup]='SUPPLIER' OR [CS]='True'", False)
        cboParty.Items.Insert(0, "<ALL>")
        cboParty.SelectedIndex = 0
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = LoginDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    Private Sub frmReturnReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
