Imports System.Data.SqlClient

''' <summary>
''' Sales analysis: the sales and POS bills (tblSales, not cancelled) of the date range and cost
''' centre, of one voucher type or all, summed per item or per party, biggest first, with their
''' totals, in a frmReports window.
''' </summary>
Public Class frmAnalysisReport

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' The permission check comes first, so without it nothing is queried and no report window
        ' opens.
        If Not CheckPermission("AnalysisReport", 0) Then Exit Sub
        ' The To date runs to 23:59:59 so that BETWEEN takes the whole last day.
        Dim Dt1 As Date = dtpFrom.Value.Date
        Dim Dt2 As Date = dtpTo.Value.Date.AddDays(1).AddSeconds(-1)
        ' The report form is created here but only shown after the query fills, so a failed query
        ' never shows an empty window.
        Dim Rpt As New frmReports
        Try
            ' Condition begins with a space because it is appended straight after "AND" or
            ' "WHERE". @p0 to @p3 line up, in that order, with the four values passed to
            ' clsdbConnect.Command below, and the voucher type is passed even when "<ALL>" leaves
            ' @p3 out of the text.
            Dim Condition As String = " [tblSales].[Cancelled]='False' AND ([tblSales].[ParentVoucher]='Sales' OR [tblSales].[ParentVoucher]='POS') AND [tblSales].[InvDate] BETWEEN @p0 AND @p1 AND [tblSales].[CostCenterId]=@p2"
            ' "<ALL>" is the plain string put first in the list.
            If cboVchType.Text <> "<ALL>" Then Condition &= " AND [tblSales].[VchType]=@p3"
            Dim Query As String
            ' Only the node named "ItemWise" gives the per-item query; any other selected node
            ' gives the per-party query. Load selects the first node, so SelectedNode is set on
            ' first use.
            If trvMain.SelectedNode.Name = "ItemWise" Then
                ' Groups by both code and name, so one item code saved under two names gives two
                ' rows.
                Query = "SELECT [tblSalesDetails].[ItemCode] AS [Item Code],[tblSalesDetails].[ItemName] AS [Item Name],SUM([tblSalesDetails].[Qty]) AS [Qty],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount] " &
                        "FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvId]=[tblSalesDetails].[InvId] AND" & Condition &
                        " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName] ORDER BY SUM([tblSalesDetails].[NetAmt]) DESC"
            Else
                ' COUNT(*) is the number of bills per party, and Qty and Amount come from the bill
                ' headers, not the detail lines.
                Query = "SELECT [tblSales].[Party],COUNT(*) AS [Bills],SUM([tblSales].[Qty]) AS [Qty],SUM([tblSales].[BillAmt]) AS [Bill Amount] " &
                        "FROM [tblSales] WHERE" & Condition & " GROUP BY [tblSales].[Party] ORDER BY SUM([tblSales].[BillAmt]) DESC"
            End If
            Dim ds As New DataSet
            ' If no cost centre is selected, .Value on Nothing throws, and the Catch below shows
            ' the message.
            Using da As New SqlDataAdapter(clsdbConnect.Command(cn, Query, Dt1, Dt2, CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value, cboVchType.Text))
                da.Fill(ds)
            End Using
            Rpt.MdiParent = frmMain
            Rpt.Show()
            Rpt.Activate()
            ' The title repeats the tree node, the voucher type and the picker texts as shown on
            ' screen.
            Rpt.FillData(ds, "Analysis Report - " & trvMain.SelectedNode.Text & " [" & cboVchType.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", "1,2")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmAnalysisReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only active Sales and POS voucher types are listed, which matches the ParentVoucher
        ' filter used in btnShow.
        FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') ORDER BY [VchOrder]", False)
        ' "<ALL>" is inserted after the fill so it sits at index 0 and is the default selection.
        cboVchType.Items.Insert(0, "<ALL>")
        cboVchType.SelectedIndex = 0
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)
        trvMain.SelectedNode = trvMain.Nodes(0)
        ' Both pickers are limited to the financial year and start at the login date.
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = LoginDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    Private Sub frmAnalysisReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
