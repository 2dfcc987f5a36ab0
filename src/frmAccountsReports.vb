''' <summary>
''' Builds and opens accounting reports from three inputs: a tree of report kinds, a checklist of
''' cost centers and a From/To date range. On load the form fills the checklist and the selector
''' combos, limits both date pickers to the FyStartDate–FyEndDate range, and restores the
''' Summary/Detail choice that FormClosing saves. Selecting a tree node shows only the combo that
''' report needs. Show, or F5, turns the checked cost centers into an SQL IN filter, composes query
''' text for the selected node, and hands it to a new frmAccountsDisplay child of frmMain. A few
''' report kinds pass only ids and dates and let the display form build its own queries.
''' </summary>
Public Class frmAccountsReports

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Declared before the Try so the Catch block can close a display window that was already
        ' shown when a later step throws.
        Dim frmAccountsDisplay As frmAccountsDisplay = Nothing
        Try
            ' The permission check runs before any window opens, so a False result leaves the form
            ' exactly as it was.
            If Not CheckPermission("AccountsReport", 0) Then Exit Sub
            Dim CostCenterFilter As String = ""
            Dim IsItemChecked As Boolean = False
            ' Joins the values of the checked items in list order. For example, checked centers
            ' with values 1 and 3 give "1,3", which becomes the body of the IN list below.
            For i As Integer = 0 To clbCostCenter.Items.Count - 1
                If clbCostCenter.GetItemChecked(i) Then
                    If CostCenterFilter = "" Then
                        CostCenterFilter = CType(clbCostCenter.Items(i), ValueDescriptionPair).Value
                    Else
                        CostCenterFilter = CostCenterFilter & "," & CType(clbCostCenter.Items(i), ValueDescriptionPair).Value
                    End If
                    IsItemChecked = True
                End If
            Next
            ' Without at least one checked center the IN list would be empty, so the handler stops
            ' here before opening any display window.
            If Not IsItemChecked Then
                MsgBox("Please choose atleast one CostCenter")
                Exit Sub
            End If
            ' The clause starts with AND so it can follow any WHERE condition. Centers 1 and 3
            ' give " AND [tblAccounts].[CostCenterId] IN (1,3) ". The bill-wise cases rebuild it
            ' against [tblAccountsVoucher] because those queries do not read [tblAccounts].
            Dim InClause = " AND [tblAccounts].[CostCenterId] IN (" & CostCenterFilter & ") "
            ' Only the date part is kept, so FromDate is midnight at the start of the first day.
            Dim FromDate As Date = dtpFrom.Value.Date
            Dim ToDate As Date = dtpTo.Value.Date
            ' These three steps move ToDate to the last second of the chosen day, so BETWEEN also
            ' covers entries made later that day. For example, 31-Mar 00:00:00 becomes 31-Mar
            ' 23:59:59.
            ToDate = ToDate.AddHours(23)
            ToDate = ToDate.AddMinutes(59)
            ToDate = ToDate.AddSeconds(59)
            ' The display window is created and shown before the report kind is known. Case Else
            ' and the Catch block close it again when no report is produced.
            frmAccountsDisplay = New frmAccountsDisplay
            frmAccountsDisplay.MdiParent = frmMain
            frmAccountsDisplay.Show()
            frmAccountsDisplay.Activate()
            Dim SubTitle As String
            Dim HeaderString As String = ""
            ' The node names here match the ones in trvMain_AfterSelect, which has already shown
            ' the combo that each case reads.
            Select Case trvMain.SelectedNode.Name
                Case "Ledger"
                    SubTitle = "Accounts Report - Ledger [" + cboLedger.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                    ' The opening balance covers all of this ledger's entries before FromDate.
                    ' Balance is debit minus credit, so debits of 500 and credits of 200 give 300.
                    ' This case formats its dates explicitly as dd-MMM-yyyy.
                    HeaderString = "SELECT SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & CType(cboLedger.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [TrDate]<'" & FromDate.ToString("dd-MMM-yyyy") & "'"
                    ' The detail query returns one row per voucher and particulars within the
                    ' period. It spans FromDate midnight to ToDate 23:59:59 and is ordered by
                    ' transaction date.
                    Dim StrAccount As String = "SELECT [TrDate] AS Date,[Particulars],[TrType] AS [VchType],[VchNo] AS [VchNo],SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts] WHERE [DrLID]=" & CType(cboLedger.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [TrDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [TrDate],[TrType],[VchNo],[Particulars],[VchID],[Narration] ORDER BY [TrDate]"
                    ' The summary query drops Particulars from both SELECT and GROUP BY, so lines
                    ' of one voucher that differ only in particulars collapse into a single row.
                    If rdoSummary.Checked Then StrAccount = "SELECT [TrDate] AS Date,[TrType] AS [VchType],[VchNo] AS [VchNo],SUM([AmountD]) AS Debit,SUM([AmountC]) AS Credit,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts] WHERE [DrLID]=" & CType(cboLedger.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [TrDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [TrDate],[TrType],[VchNo],[VchID],[Narration] ORDER BY [TrDate]"

                    ' Passes the opening balance query, the period query, the summary flag and the
                    ' raw cost center list together to the display form.
                    frmAccountsDisplay.LoadAccounts(StrAccount, HeaderString, SubTitle, "Ledger", FromDate, ToDate, "2", rdoSummary.Checked, CostCenterFilter)
                Case "Group"
                    SubTitle = "Accounts Reports - Group [" + cboGroup.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                    ' Only the account group id is passed. The group queries themselves are built
                    ' by LoadAccountsGroup from this id, the dates and CostCenterFilter.
                    Dim Group As Integer = CType(cboGroup.SelectedItem, ValueDescriptionPair).Value
                    frmAccountsDisplay.LoadAccountsGroup(Group, SubTitle, FromDate, ToDate, rdoSummary.Checked, CostCenterFilter)
                Case "OutstandCustWise"
                    ' "<ALL>" is the text of the item that Load inserts at index 0. For all
                    ' customers, only the ledger kind, the dates and the filter are passed on.
                    If cboCustomer.Text = "<ALL>" Then
                        SubTitle = "Accounts Report - Customer [ALL] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                        frmAccountsDisplay.LoadAccountsAll("Customer", FromDate, ToDate, SubTitle, CostCenterFilter, True)
                    Else
                        SubTitle = "Accounts Report - Customer [" + cboCustomer.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                        ' The customer ledger is matched on CrLID, and purchase-type entries are
                        ' left out. Amount sums credits, Paid sums debits, and Balance is Paid
                        ' minus Amount. The dates here go through VB's default Date-to-String
                        ' conversion rather than the explicit format used by Ledger.
                        HeaderString = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [TrType]<>'Purchase' AND [TrType]<>'PurchaseReturn' AND [TrDate]<'" & FromDate & "'"
                        ' Covers the same ledger and exclusions as the header query, restricted to
                        ' the period and grouped per voucher.
                        Dim StrAccount As String = "SELECT [TrDate] AS [Date],[TrType] AS [VchType],[VchNo] AS [VchNo],SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts] WHERE [CrLID]=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [TrType]<>'Purchase' AND [TrType]<>'PurchaseReturn' AND [TrDate] BETWEEN '" & FromDate & "' AND '" & ToDate & "' GROUP BY [TrDate],[TrType],[VchNo],[VchID],[Narration] ORDER BY [TrDate]"
                        frmAccountsDisplay.LoadAccounts(StrAccount, HeaderString, SubTitle, "Customer", FromDate, ToDate, "", False, CostCenterFilter)
                    End If

                Case "OutstandSalesManWise"
                    SubTitle = "Accounts Report - SalesMan [" + cboSalesMan.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                    ' Joins each entry's credit ledger to [tblLedger] and keeps ledgers whose
                    ' AccountGroupID is 10 and whose SalesManID matches the chosen salesman. The
                    ' opening balance is everything before FromDate.
                    HeaderString = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[CrLID]=[tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]=10 AND [SalesManID]=" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & InClause & " AND  [TrDate]<'" & FromDate & "'"
                    ' Uses the same join and filters as the header query, limited to the
                    ' FromDate–ToDate period.
                    Dim StrAccount As String = "SELECT [TrDate] AS [Date],[TrType] as [VchType],[VchNo] AS [VchNo],SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[CrLID]=[tblLedger].[LedgerID] AND [tblLedger].[AccountGroupID]=10 AND [SalesManID]=" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & InClause & " AND  [TrDate] BETWEEN '" & FromDate & "' AND '" & ToDate & "' GROUP BY [TrDate],[TrType],[VchNo],[VchID],[Narration] ORDER BY [TrDate]"
                    SubTitle = "Accounts Report - SalesMan [" + cboSalesMan.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                    frmAccountsDisplay.LoadAccounts(StrAccount, HeaderString, SubTitle, "SalesMan", FromDate, ToDate, "", False, CostCenterFilter)
                Case "OutstandCustBillWise"
                    ' The bill-wise queries read [tblAccountsVoucher] instead of [tblAccounts], so
                    ' the cost center filter is rebuilt against that table's column.
                    InClause = " AND [tblAccountsVoucher].[CostCenterId] IN (" & CostCenterFilter & ") "
                    If cboCustomer.Text = "<ALL>" Then
                        SubTitle = "Accounts Report - Bill Wise Customer [ALL] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                    Else
                        ' Joins Receipt vouchers to their detail lines for the chosen customer,
                        ' one row per invoice number and bill amount. Paid is the sum of receipt
                        ' amounts and Balance is BillAmt minus Paid: a 1000 bill with receipts of
                        ' 400 and 250 shows Paid 650 and Balance 350. Lines with an empty InvNo
                        ' are skipped. Invoices with the most joined receipt rows come first.
                        Dim StrAccount As String = "SELECT [tblAccountsVoucherDetails].[InvNo],[tblAccountsVoucherDetails].[BillAmt],SUM([tblAccountsVoucherDetails].[Amount]) AS [Paid],([tblAccountsVoucherDetails].[BillAmt]-SUM([tblAccountsVoucherDetails].[Amount])) AS Balance " _
                            & " FROM [tblAccountsVoucher],[tblAccountsVoucherDetails] WHERE [tblAccountsVoucher].[VchId]=[tblAccountsVoucherDetails].[VchId] AND [tblAccountsVoucher].[VchType]='Receipt' AND [tblAccountsVoucherDetails].[CrLID]=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [tblAccountsVoucher].[Vchdate] BETWEEN '" & FromDate & "' AND '" & ToDate & "'" _
                            & " AND [tblAccountsVoucherDetails].[InvNo]<>'' GROUP BY [tblAccountsVoucherDetails].[InvNo],[tblAccountsVoucherDetails].[BillAmt] ORDER BY COUNT([tblAccountsVoucher].[VchId]) DESC"
                        SubTitle = "Accounts Report - Bill Wise Customer [" + cboCustomer.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                        frmAccountsDisplay.LoadBillWiseAccounts(StrAccount, SubTitle, "Customer")
                    End If

                Case "CustomerWiseAgeing"
                    If cboCustomer.Text = "<ALL>" Then
                        ' Ageing ignores dtpTo and ends at 23:59:59 today. The subtitle shows this
                        ' date instead of the picker text.
                        ToDate = Now.Date
                        ToDate = ToDate.AddHours(23)
                        ToDate = ToDate.AddMinutes(59)
                        ToDate = ToDate.AddSeconds(59)
                        SubTitle = "Accounts Report - Customer Wise [ALL] Ageing From [" + dtpFrom.Text + "] To [" + ToDate.ToString("dd-MMM-yyyy") + "]"
                        ' Lists each CUSTOMER ledger once if it has any debit entry within the
                        ' checked cost centers. The display form works out the ageing per ledger
                        ' from this list and the dates.
                        Dim StrAccount As String = "SELECT DISTINCT [LedgerID],[LedgerName] FROM [tblLedger],[tblAccounts] WHERE [tblLedger].[LedgerID]=[tblAccounts].[DrLId] AND [tblLedger].[AccountGroup]='CUSTOMER' " & InClause & " ORDER BY [LedgerName]"
                        frmAccountsDisplay.LoadAgeingAccounts(StrAccount, SubTitle, "Customer", FromDate, ToDate, CostCenterFilter)
                    Else
                        ToDate = Now.Date
                        ToDate = ToDate.AddHours(23)
                        ToDate = ToDate.AddMinutes(59)
                        ToDate = ToDate.AddSeconds(59)
                        SubTitle = "Accounts Report -  Customer Wise Ageing From [" + dtpFrom.Text + "] To [" + ToDate.ToString("dd-MMM-yyyy") + "]"
                        Dim LedgerId As Integer = CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                        ' Each column is a running balance (debit minus credit) up to a cut-off:
                        ' today, then 15, 30, 45 and 60 days back. With today 30-Jun, the cut-offs
                        ' are 30-Jun, 15-Jun, 31-May, 16-May and 1-May. The columns overlap rather
                        ' than split into buckets, so a 40-day-old debit counts in CURRENT, 15+
                        ' and 30+. FromDate is not used in this query.
                        Dim StrAccount As String = "SELECT [LedgerName] AS [CUSTOMER NAME]," & _
                                                    "(SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate & "') AS [CURRENT] ," & _
                                                    "(SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-15) & "') AS [PAST DUE 15+ DAYS] ," & _
                                                    "(SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-30) & "') AS [PAST DUE 30+ DAYS]," & _
                                                    "(SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-45) & "') AS [PAST DUE 45+ DAYS]," & _
                                                    "(SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-60) & "') AS [PAST DUE 60+ DAYS] " & _
                                                     "FROM [tblLedger] WHERE [LedgerID]=" & LedgerId

                        frmAccountsDisplay.LoadWindow(StrAccount, SubTitle, "1", "")
                    End If
                Case "OutstandSuppWise"
                    ' Same split as the customer case. "<ALL>" hands the work to LoadAccountsAll,
                    ' and a single supplier gets its own header and period queries.
                    If cboSupplier.Text = "<ALL>" Then
                        SubTitle = "Accounts Report - Supplier [ALL] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                        frmAccountsDisplay.LoadAccountsAll("Supplier", FromDate, ToDate, SubTitle, CostCenterFilter, True)
                    Else
                        ' The supplier ledger is matched on CrLID, and the four sales-type entry
                        ' kinds are left out. The opening balance covers entries before FromDate.
                        HeaderString = "SELECT SUM([AmountC]) AS [Amount],SUM([AmountD]) AS Paid,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & CType(cboSupplier.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [TrType]<>'Sales' AND [TrType]<>'PettySales' AND [TrType]<>'POS' AND [TrType]<>'SalesReturn' AND [TrDate]<'" & FromDate & "'"
                        ' Uses the same ledger and exclusions as the header query, for the period,
                        ' grouped per voucher and ordered by date.
                        Dim StrAccount As String = "SELECT [TrDate] AS [Date],[TrType] AS [VchType],[VchNo] AS [VchNo],SUM([AmountC]) AS [Amount],SUM([AmountD]) AS PAID,SUM([AmountD])- SUM([AmountC]) AS Balance,[VchID],[Narration] FROM [tblAccounts] WHERE [CrLID]=" & CType(cboSupplier.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [TrType]<>'Sales' AND [TrType]<>'PettySales' AND [TrType]<>'POS' AND [TrType]<>'SalesReturn' AND [TrDate] BETWEEN '" & FromDate & "' AND '" & ToDate & "' GROUP BY [TrDate],[TrType],[VchNo],[VchID],[Narration] ORDER BY [TrDate]"
                        SubTitle = "Accounts Report - Supplier [" + cboSupplier.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                        frmAccountsDisplay.LoadAccounts(StrAccount, HeaderString, SubTitle, "Supplier", FromDate, ToDate, "", False, CostCenterFilter)
                    End If

                Case "OutstandSuppBillWise"
                    ' As in the customer bill-wise case, the filter moves to [tblAccountsVoucher]
                    ' because [tblAccounts] is not in this query.
                    InClause = " AND [tblAccountsVoucher].[CostCenterId] IN (" & CostCenterFilter & ") "
                    If cboSupplier.Text = "<ALL>" Then
                        SubTitle = "Accounts Report - Bill Wise Supplier [ALL] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                    Else
                        ' Mirrors the customer bill-wise query but joins Payment vouchers and
                        ' matches the supplier on DrLID. Balance is still the bill amount minus
                        ' the sum of paid amounts per invoice.
                        Dim StrAccount As String = "SELECT [tblAccountsVoucherDetails].[InvNo],[tblAccountsVoucherDetails].[BillAmt],SUM([tblAccountsVoucherDetails].[Amount]) AS [Paid],([tblAccountsVoucherDetails].[BillAmt]-SUM([tblAccountsVoucherDetails].[Amount])) AS Balance " _
                            & " FROM [tblAccountsVoucher],[tblAccountsVoucherDetails] WHERE [tblAccountsVoucher].[VchId]=[tblAccountsVoucherDetails].[VchId] AND [tblAccountsVoucher].[VchType]='Payment' AND [tblAccountsVoucherDetails].[DrLID]=" & CType(cboSupplier.SelectedItem, ValueDescriptionPair).Value & InClause & " AND [tblAccountsVoucher].[Vchdate] BETWEEN '" & FromDate & "' AND '" & ToDate & "'" _
                            & " AND [tblAccountsVoucherDetails].[InvNo]<>'' GROUP BY [tblAccountsVoucherDetails].[InvNo],[tblAccountsVoucherDetails].[BillAmt] ORDER BY COUNT([tblAccountsVoucher].[VchId]) DESC"
                        SubTitle = "Accounts Report - Bill Wise Supplier [" + cboSupplier.Text + "] From [" + dtpFrom.Text + "] To [" + dtpTo.Text + "]"
                        frmAccountsDisplay.LoadBillWiseAccounts(StrAccount, SubTitle, "Supplier")
                    End If
                Case "SupplierWiseAgeing"
                    If cboSupplier.Text = "<ALL>" Then
                        ' Like customer ageing, the period ends at 23:59:59 today whatever dtpTo
                        ' shows.
                        ToDate = Now.Date
                        ToDate = ToDate.AddHours(23)
                        ToDate = ToDate.AddMinutes(59)
                        ToDate = ToDate.AddSeconds(59)

                        SubTitle = "Accounts Report - Supplier Wise [ALL] Ageing From [" + dtpFrom.Text + "] To [" + ToDate.ToString("dd-MMM-yyyy") + "]"
                        ' Lists SUPPLIER ledgers that have debit entries within the checked cost
                        ' centers, each once and ordered by name.
                        Dim StrAccount As String = "SELECT DISTINCT [LedgerID],[LedgerName] FROM [tblLedger],[tblAccounts] WHERE [tblLedger].[LedgerID]=[tblAccounts].[DrLId] AND [tblLedger].[AccountGroup]='SUPPLIER' " & InClause & " ORDER BY [LedgerName]"
                        frmAccountsDisplay.LoadAgeingAccounts(StrAccount, SubTitle, "Supplier", FromDate, ToDate, CostCenterFilter)
                    Else
                        ToDate = Now.Date
                        ToDate = ToDate.AddHours(23)
                        ToDate = ToDate.AddMinutes(59)
                        ToDate = ToDate.AddSeconds(59)
                        SubTitle = "Accounts Report -  Supplier Wise Ageing From [" + dtpFrom.Text + "] To [" + ToDate.ToString("dd-MMM-yyyy") + "]"

                        Dim LedgerId As Integer = CType(cboSupplier.SelectedItem, ValueDescriptionPair).Value
                        ' The supplier columns use credit minus debit, the opposite sign of the
                        ' customer version, so an amount owed to the supplier shows as positive.
                        ' The cut-offs are the same: today, then 15, 30, 45 and 60 days back, each
                        ' cumulative.
                        Dim StrAccount As String = "SELECT [LedgerName] AS [SUPPLIER NAME]," & _
                                                    "(SELECT SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate & "') AS [CURRENT] ," & _
                                                    "(SELECT SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-15) & "') AS [PAST DUE 15+ DAYS]," & _
                                                    "(SELECT SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-30) & "') AS [PAST DUE 30+ DAYS]," & _
                                                    "(SELECT SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-45) & "') AS [PAST DUE 45+ DAYS]," & _
                                                    "(SELECT SUM([AmountC])-SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LedgerId & InClause & " AND [TrDate] <= '" & ToDate.AddDays(-60) & "') AS [PAST DUE 60+ DAYS] " & _
                                                     "FROM [tblLedger] WHERE [LedgerID]=" & LedgerId
                        frmAccountsDisplay.LoadWindow(StrAccount, SubTitle, "1", "")
                    End If
                Case Else
                    ' Any node name not listed above produces no report, so the window opened for
                    ' it is closed again.
                    frmAccountsDisplay.Close()
                    Exit Sub
            End Select
        Catch ex As Exception
            ' Any failure, including a bad combo selection, ends here as an information box. A
            ' display window already opened for it is closed.
            If frmAccountsDisplay IsNot Nothing Then frmAccountsDisplay.Close()
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
 
    ''' <summary>
    ''' Escape closes the form. F5 calls the Show handler directly, so it goes through the same
    ''' permission and cost center checks.
    ''' </summary>
    Private Sub frmAccountsReports_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub
 
    ''' <summary>
    ''' Everything is loaded here, before the first tree selection and before the saved radio button
    ''' state is applied.
    ''' </summary>
    Private Sub frmAccountsReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objData As New clsdbConnect("")
        Dim dtCostCenter As DataTable = objData.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
        For Each drRow As DataRow In dtCostCenter.Rows
            ' User group 1 gets every active cost center. Other users get only the ids in the
            ' comma-separated GCostCenterIds, compared as text. For example, "2,5" adds only
            ' centers 2 and 5. A repeated id adds the same center twice. Each added item starts
            ' checked.
            If UserGroupId = 1 Then
                clbCostCenter.Items.Add(New ValueDescriptionPair(drRow.Item("CostCenterId"), drRow.Item("CostCenter").ToString), True)
            Else
                Dim GCostCenterArr = GCostCenterIds.Split(","c)
                For Each costcenter As String In GCostCenterArr
                    If drRow.Item("CostCenterId").ToString = costcenter Then
                        clbCostCenter.Items.Add(New ValueDescriptionPair(drRow.Item("CostCenterId"), drRow.Item("CostCenter").ToString), True)
                    End If
                Next
            End If
            
        Next
        ' The supplier and customer combos are filled without a selection, so "<ALL>" can be put
        ' in front below.
        FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
        FillItemData(cboSupplier, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='SUPPLIER'", False)
        ' Filled with nothing chosen (Mono's Insert keeps the index), so "<ALL>" at 0 is the default.
        cboSupplier.Items.Insert(0, "<ALL>")
        cboSupplier.SelectedIndex = 0
        FillItemData(cboCustomer, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER'", False)
        cboCustomer.Items.Insert(0, "<ALL>")
        cboCustomer.SelectedIndex = 0
        FillItemData(cboLedger, "SELECT [LedgerID],[LedgerName] FROM [tblLedger]", True)
        FillItemData(cboGroup, "SELECT [AccountGroupID],[AccountGroup] FROM [tblAccountGroup]", True)
        ' Setting SelectedNode to the first child of the first root raises AfterSelect, which
        ' shows that report's combo.
        trvMain.ExpandAll()
        ' A tree without nodes, or a date outside the financial year, throws here. The message is
        ' shown and loading goes on, so the saved Summary/Detail choice is still applied.
        Try
            trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)
            dtpFrom.MinDate = FyStartDate
            dtpFrom.MaxDate = FyEndDate
            dtpTo.MinDate = FyStartDate
            dtpTo.MaxDate = FyEndDate
            ' Only the To date starts at LoginDate. The From picker keeps its own value within the
            ' MinDate/MaxDate limits.
            dtpTo.Value = LoginDate
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ' An empty string means no value has been saved yet. A stored "True" or "False" converts
        ' to Boolean through CType.
        Dim IsSummary As String = GetRegValue("AccountsReports", "Summary")
        If Not IsSummary = "" Then rdoSummary.Checked = CType(IsSummary, Boolean)
        Dim IsDetail As String = GetRegValue("AccountsReports", "Detail")
        If Not IsDetail = "" Then rdoDetail.Checked = CType(IsDetail, Boolean)
    End Sub
 
    Private Sub frmAccountsReports_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Re-centers the form on frmMain each time it is resized, with fixed offsets of 7 and 42.
        ' For example, a 1024-wide main form and a 600-wide report form give Left = 512 − 300 − 7
        ' = 205.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub
 
    Private Sub trvMain_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        ' Each report kind shows only its own selector combo. Node names not listed leave the
        ' visibility as it was.
        Select Case trvMain.SelectedNode.Name
            Case "Ledger"
                cboCustomer.Visible = False
                cboLedger.Visible = True
                cboSalesMan.Visible = False
                cboSupplier.Visible = False
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Ledger :"

            ' Group is the only case that uses lblGroup instead of lblWise, so lblWise is hidden.
            Case "Group"
                cboCustomer.Visible = False
                cboLedger.Visible = False
                cboSalesMan.Visible = False
                cboSupplier.Visible = False
                lblWise.Visible = False
                cboGroup.Visible = True
                lblGroup.Visible = True
            Case "OutstandCustWise"
                cboCustomer.Visible = True
                cboLedger.Visible = False
                cboSalesMan.Visible = False
                cboSupplier.Visible = False
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
            Case "OutstandSalesManWise"
                cboCustomer.Visible = False
                cboLedger.Visible = False
                cboSalesMan.Visible = True
                cboSupplier.Visible = False
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"
            Case "OutstandCustBillWise"
                cboCustomer.Visible = True
                cboLedger.Visible = False
                cboSalesMan.Visible = False
                cboSupplier.Visible = False
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
            Case "CustomerWiseAgeing"
                cboCustomer.Visible = True
                cboLedger.Visible = False
                cboSalesMan.Visible = False
                cboSupplier.Visible = False
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
            Case "OutstandSuppWise"
                cboCustomer.Visible = False
                cboLedger.Visible = False
                cboSalesMan.Visible = False
                cboSupplier.Visible = True
                lblWise.Visible = True
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Text = "Supplier :"
            Case "OutstandSuppBillWise"
                cboCustomer.Visible = False
                cboLedger.Visible = False
                cboSalesMan.Visible = False
                cboSupplier.Visible = True
                lblWise.Visible = True
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Text = "Supplier :"
            Case "SupplierWiseAgeing"
                cboCustomer.Visible = False
                cboLedger.Visible = False
                cboSalesMan.Visible = False
                cboSupplier.Visible = True
                lblWise.Visible = True
                cboGroup.Visible = False
                lblGroup.Visible = False
                lblWise.Text = "Supplier :"
        End Select
    End Sub
 
    ''' <summary>
    ''' The tree, every selector combo and both date pickers pass their KeyDown events to the shared
    ''' SetFocus call.
    ''' </summary>
    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub
 
    Private Sub cboCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCustomer.KeyDown
        SetFocus(e)
    End Sub
 
    Private Sub cboGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboGroup.KeyDown
        SetFocus(e)
    End Sub
 
    Private Sub cboLedger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLedger.KeyDown
        SetFocus(e)
    End Sub
 
    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub
 
    Private Sub cboSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSupplier.KeyDown
        SetFocus(e)
    End Sub
 
    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        SetFocus(e)
    End Sub
 
    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        SetFocus(e)
    End Sub
 
    ''' <summary>
    ''' Both radio button states are saved so that Load can restore them next time through
    ''' GetRegValue.
    ''' </summary>
    Private Sub frmAccountsReports_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SetRegValue("AccountsReports", "Summary", rdoSummary.Checked)
        SetRegValue("AccountsReports", "Detail", rdoDetail.Checked)

    End Sub

    ''' <summary>
    ''' Applies the checkbox state to every cost center, so unchecking it clears the whole list.
    ''' Show then refuses to run until a center is checked again.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            clbCostCenter.SetItemChecked(i, chkSelectAll.Checked)
        Next
    End Sub
End Class
