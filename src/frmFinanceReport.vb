''' <summary>
''' Finance report: the period, Summary or Detail, and the cost centres for one of the Accounts
''' menu's statements, which Show then draws in a frmAccountsDisplay window of the main window.
''' The menu makes a new one for each click and names the statement with LoadWindow.
''' </summary>
Public Class frmFinanceReport
    Dim Display As String

    ''' <summary>Keeps the statement's name, as frmAccountsDisplay.LoadWindow knows it, and titles the window.</summary>
    Public Sub LoadWindow(ByVal _Display As String)
        Display = _Display
        Select Case Display
            Case "Daybook" : Me.Text = "Daybook"
            Case "TrialBalance" : Me.Text = "Trial Balance"
            Case "ReceiptPayment" : Me.Text = "Receipt & Payment Account"
            Case "IncomeExpense" : Me.Text = "Income & Expenditure Account"
            Case "ProfitLoss" : Me.Text = "Profit & Loss Account"
            Case "BalanceSheet" : Me.Text = "Balance Sheet"
        End Select
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' The checked cost centre IDs joined by commas, as the statements put them in IN ( ).
        Dim CostCenterIds As String = ""
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            If clbCostCenter.GetItemChecked(i) Then CostCenterIds &= If(CostCenterIds = "", "", ",") & CType(clbCostCenter.Items(i), ValueDescriptionPair).Value
        Next
        ' With nothing checked, the IN list would be empty, so the report stops here.
        If CostCenterIds = "" Then
            MsgBox("Please choose atleast one CostCenter")
            Exit Sub
        End If
        Dim Rpt As New frmAccountsDisplay
        Rpt.MdiParent = frmMain
        Rpt.Show()
        Rpt.Activate()
        ' The To date runs to 23:59:59 so that BETWEEN takes the whole last day.
        Rpt.LoadAccWindow(Display, dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1), If(rdoDetail.Checked, "Detail", "Summary"), CostCenterIds)
        Rpt.LoadWindow()
    End Sub

    Private Sub frmFinanceReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objData As New clsdbConnect("")
        ' Only active cost centres are listed, in ID order, all checked as chkSelectAll is. Group 1
        ' sees every one, other users only the IDs in GCostCenterIds.
        Dim dtCostCenter As DataTable = objData.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
        For Each drRow As DataRow In dtCostCenter.Rows
            If UserGroupId = 1 OrElse GCostCenterIds.Split(","c).Contains(drRow.Item("CostCenterId").ToString) Then
                clbCostCenter.Items.Add(New ValueDescriptionPair(drRow.Item("CostCenterId"), drRow.Item("CostCenter").ToString), True)
            End If
        Next
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = FyStartDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            clbCostCenter.SetItemChecked(i, chkSelectAll.Checked)
        Next
    End Sub

    Private Sub frmFinanceReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
