''' <summary>
''' Sales report selection form: the tree picks a report kind, the combos and date pickers pick its
''' filters, and btnShow_Click turns them into one SQL query string that it passes with a caption to
''' a new frmReports window shown inside frmMain. On Load a BackgroundWorker runs AccessControl,
''' which hands itself back to the UI thread to fill the cost-centre checklist, the filter combos
''' and comboSource; bw_RunWorkerCompleted then binds comboSource to cboItem. trvMain_AfterSelect
''' sets which filter controls are visible for each report kind, and the same node names drive both
''' that method and btnShow_Click. Across the combos the text "&lt;ALL&gt;" means no filter, and any
''' other choice is cast back to its stored key.
''' </summary>
Public Class frmSalesReport
    Dim dtItem As DataTable
    Dim itemLoad As Boolean
    ''' <summary>
    ''' Builds and opens the report for the selected tree node. The cost-centre and date filters are
    ''' worked out first, and every query uses them; then each Case adds its own filters, its query
    ''' and its grid setup. The Try covers only the per-report part, so a failed query or cast shows
    ''' its message in a box instead of going further up. A node name with no Case here leaves the
    ''' new frmReports unshown.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Each Case sets up the fragments it needs. MOPCondition and VchTypeCondition start empty,
        ' so a branch that skips them adds nothing to its WHERE clause.
        Dim Query, Caption, Condition2, LedgerCondition, MOPCondition, VchTypeCondition, strCC As String
        Dim Dt1, Dt2 As Date
        Dim Rpt As frmReports
        Dim i As Integer

        ' Stops before any validation when CheckPermission returns False for this report. Its
        ' second argument is passed as 0.
        If Not CheckPermission("SalesReport", 0) Then Exit Sub

        MOPCondition = ""
        VchTypeCondition = ""
        strCC = ""
        Dim itemchkd As Boolean = False
        ' Joins the Value of every checked cost centre into a comma list. For example, checked
        ' values 1 and 3 give "1,3". The first value is written without a comma, so the list never
        ' starts with one.
        For i = 0 To clbCostCenter.Items.Count - 1
            If clbCostCenter.GetItemChecked(i) Then
                If strCC = "" Then
                    strCC = CType(clbCostCenter.Items.Item(i), ValueDescriptionPair).Value
                Else
                    strCC = strCC & "," & CType(clbCostCenter.Items.Item(i), ValueDescriptionPair).Value
                End If
                itemchkd = True
            End If
        Next
        ' With nothing checked, the IN list below would be empty, so the report is refused here.
        If itemchkd = False Then
            MsgBox("Please choose atleast one CostCenter")
            Exit Sub
        End If

        ' Condition2 is added to every query below, so each report covers only the chosen cost
        ' centres. With "1,3" it reads AND [CostCenterId] IN (1,3).
        Condition2 = " AND [CostCenterId] IN (" & strCC & ") "
        ' .Date drops the picked time, so the range starts at midnight of the From day.
        Dt1 = dtpFrom.Value.Date
        Dt2 = dtpTo.Value.Date
        ' These three steps move the To date to 23:59:59 so that BETWEEN takes in bills from the
        ' whole last day. For example, To = 5 March becomes 5 March 23:59:59; a bare date would
        ' stop at 5 March 00:00:00.
        Dt2 = Dt2.AddHours(23)
        Dt2 = Dt2.AddMinutes(59)
        Dt2 = Dt2.AddSeconds(59)
        ' One report window is created here, before the Select. Each Case then configures it,
        ' shows it and loads it.
        Rpt = New frmReports

        Try
            ' Of all the branches, only DayBookCategory uses this connection directly, to look up
            ' child categories.
            Dim Db As New clsdbConnect("")
            ' These node names must match the Case names in trvMain_AfterSelect, which decides
            ' which of the combos read below are visible.
            Select Case trvMain.SelectedNode.Name
                ' Bill-by-bill listing of sales that are not cancelled, one row per tblSales
                ' record. It can be narrowed by customer, mode of payment and voucher type.
                Case "DayBookCustomer"
                    ' "<ALL>" adds no ledger filter. Any other choice is cast to a
                    ' ValueDescriptionPair whose Value is used as the LedgerID.
                    If cboCustomer.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        LedgerCondition = " AND LedgerID=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        ' Doubling single quotes keeps a quote inside the chosen text from ending
                        ' the SQL string literal early.
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' Every filter fragment begins with AND, so the fragments can be joined in any
                    ' order after the fixed WHERE clause, and empty ones drop out. The two dates
                    ' are put into the text in the Date's default string form.
                    Query = "SELECT [InvId],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] " & _
                            " FROM [tblSales] WHERE [Cancelled]='False'" & _
                            " AND [InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " ORDER BY " & _
                            " [InvId]"
                    ' Grid column 1 is hidden, and SetWindow gets the voucher type text, before
                    ' the window is shown. Every branch whose query starts with InvId follows the
                    ' same steps.
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    ' Setting MdiParent before Show opens the report as a child window inside
                    ' frmMain.
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    ' LoadWindow receives the query, the caption and two comma-separated lists of
                    ' column numbers. The numbers change from branch to branch along with each
                    ' SELECT list.
                    Rpt.LoadWindow(Query, Caption, "5", "8,9,10,11,12,14,15,16")
                    ' FrozenCols is set only after LoadWindow has run. This report keeps three
                    ' columns fixed.
                    Rpt.grd.FrozenCols = 3
                ' Same listing as DayBookCustomer with an extra Time column. Its LoadWindow call
                ' passes "6" and an empty second list.
                Case "DayBookCustomerDetail"

                    If cboCustomer.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        LedgerCondition = " AND LedgerID=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' CONVERT style 108 renders InvDate as hh:mi:ss, which puts the bill time
                    ' beside the date column.
                    Query = "SELECT [InvId],[InvDate] AS [Date],CONVERT(VARCHAR(8),[InvDate],108) AS [Time],[InvNo],[MOP],[Party] AS [Customer],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] " & _
                            " FROM [tblSales] WHERE [Cancelled]='False'" & _
                            " AND [InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " ORDER BY " & _
                            " [InvId]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "6", "")
                    Rpt.grd.FrozenCols = 3
                ' Item-level listing: each tblSalesDetails line is joined to its bill header, so a
                ' bill appears once for each of its item rows.
                Case "DaybookCustomerItem"
                    If cboCustomer.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - Customer Wise Item Detail [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' The ledger filter is on the header table's LedgerID, the same as in the
                        ' bill-level branches.
                        LedgerCondition = " AND [LedgerID] =" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - Customer Wise Item Detail " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    ' Unlike the bill-level branches, "<ALL>" here still limits rows to the four
                    ' parent voucher kinds that AccessControl uses to fill cboVchType.
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote') "
                    Else
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' Taxable is the line's TaxableAmt minus its NonTaxable part. For example,
                    ' 1000 and 200 give 800 taxable beside 200 non-taxable.
                    Query = "SELECT [tblSales].[InvID],[tblSales].[VchType],[tblSales].[InvNo],[tblSales].[InvDate] AS [Date],[tblSales].[MOP],[tblSales].[Party] AS [Customer],[tblSales].[OtherExpense] AS [Other Expense],[tblSales].[Discount] AS [Cash Discount],[tblSales].[RoundOff],[tblSales].[BillAmt] AS [Bill Amount],[tblSalesDetails].[ItemCode] AS [Item Code],[tblSalesDetails].[ItemName] AS [Item Name],[tblSalesDetails].[Qty],[tblSalesDetails].[Rate],([tblSalesDetails].[TaxableAmt]-[tblSalesDetails].[NonTaxable]) AS [Taxable],[tblSalesDetails].[NonTaxable] AS [NonTaxable],[tblSalesDetails].[TaxPer] AS [Tax(%)],[tblSalesDetails].[TaxAmount] AS [Tax Amount],[tblSalesDetails].[NetAmt] AS [Net Amount]" & _
                           " FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False'" & _
                           " AND [tblSales].[InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "'" & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                           " ORDER BY [tblSales].[InvID]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    ' Three numbers go into the first list here because this SELECT has more
                    ' columns than the bill listings.
                    Rpt.LoadWindow(Query, Caption, "6,11,12", "")
                    Rpt.grd.FrozenCols = 4
                    ' Only this branch hides a second grid column, index 2, and it does so after
                    ' LoadWindow.
                    Rpt.grd.Column(2).Visible = False

                ' Daily totals: bills are grouped by calendar day, and the result has no per-bill
                ' columns, so no grid column is hidden.
                Case "SummaryCustomer"
                    If cboCustomer.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        LedgerCondition = " AND LedgerID=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' CONVERT style 101 turns InvDate into mm/dd/yyyy text, which drops the time,
                    ' and converting that back gives midnight of the same day. Grouping on it puts
                    ' bills at 09:10 and 18:45 on one day into a single row.
                    Query = "SELECT CONVERT(DATETIME, CONVERT(VARCHAR(10),[InvDate],101),101) AS [Date],SUM([GrossAmt]) AS [Gross Amount],SUM([ItemDiscount]) AS [Item Discount],SUM([TaxableAmt]) AS [Taxable Amount],SUM([NonTaxableAmt]) AS [Non Taxable],SUM([TaxAmt])AS [Tax Amount],SUM([NetAmt])AS [Net Amount],SUM([BillAmt]) AS [Bill Amount] " & _
                            " FROM  [tblSales] WHERE [Cancelled]='False'" & _
                            " AND [InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " GROUP BY CONVERT(DATETIME, CONVERT(VARCHAR(10),[InvDate],101),101) ORDER BY " & _
                            " CONVERT(DATETIME, CONVERT(VARCHAR(10),[InvDate],101),101)"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "", "")
                    Rpt.grd.FrozenCols = 1
                ' Same bill listing as DayBookCustomer, but the person filter is SalesManID, taken
                ' from cboSalesMan.
                Case "DayBookSalesMan"
                    If cboSalesMan.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - SalesMan Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' The Value of the chosen ValueDescriptionPair is the EmpID that
                        ' AccessControl loaded from tblEmployeeMaster.
                        LedgerCondition = " and SalesManID=" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - SalesMan Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    Query = "SELECT [InvId],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] " & _
                            " FROM [tblSales] WHERE [Cancelled]='False'" & _
                            " AND InvDate between '" & Dt1 & "' and '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " ORDER BY" & _
                            " [InvId]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "5", "8,9,10,11,12,14,15,16")
                    Rpt.grd.FrozenCols = 3
                ' Totals by InvDate for the chosen salesman, or for all salesmen.
                Case "SummarySalesMan"
                    If cboSalesMan.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - SalesMan Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        LedgerCondition = " and SalesManID=" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - SalesMan Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' Grouping is on the full InvDate value, not on the day, so bills stored with
                    ' different times land in separate rows.
                    Query = "SELECT [InvDate] AS [Date],SUM([GrossAmt]) AS [Gross Amount],SUM([ItemDiscount]) AS [Item Discount],SUM([TaxableAmt]) AS [Taxable],SUM([NonTaxableAmt]) AS [Non Taxable],SUM([TaxAmt])AS [Tax Amount],SUM([NetAmt])AS [Net Amount],SUM([BillAmt]) AS [Bill Amount] " & _
                            " FROM [tblSales] WHERE [Cancelled]='False'" & _
                            " AND [InvDate] between '" & Dt1 & "' and '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " GROUP BY [InvDate] ORDER BY " & _
                            " [InvDate]"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "", "")
                    Rpt.grd.FrozenCols = 1
                ' Bill listing filtered by the user who entered the bill. When one user is chosen,
                ' that user's name goes into the caption.
                Case "DayBookUserWise"
                    If cboUser.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - User Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' This report reads cboUser. trvMain_AfterSelect also shows cboSalesMan
                        ' for this node, but that combo does not change this query.
                        LedgerCondition = " and [UserID] = " & CType(cboUser.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - User Wise [" & cboUser.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' Discount comes before Other Expense here, the reverse of the other bill
                    ' listings, yet the LoadWindow lists passed are the same.
                    Query = "SELECT [InvId],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[Discount],[OtherExpense] AS [Other Expense],[RoundOff],[BillAmt] AS [Bill Amount] " & _
                            " FROM [tblSales] WHERE [tblSales].[Cancelled]='False'" & _
                            " AND [tblSales].[InvDate] between '" & Dt1 & "' and '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " ORDER BY " & _
                            " [InvId]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "5", "8,9,10,11,12,14,15,16")
                    Rpt.grd.FrozenCols = 3
                ' Payment split per bill: a cash column beside the card amount, the UPI amount and
                ' the bill total.
                Case "CashBookSplit"
                    If cboCustomer.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Cash Book Split - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        LedgerCondition = " AND LedgerID=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Cash Book Split - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' The cash column is Cash plus Balance; for example, Cash 500 and Balance 20
                    ' give 520.
                    Query = "SELECT [InvId],[InvDate] AS [Date],[InvNo],[MOP],([Cash]+[Balance]) AS [Cash Pay],[CardAmount] AS [Card Pay],[UPIAmount] AS [UPI Pay],[BillAmt] AS [Bill Amount]" & _
                            " FROM [tblSales] WHERE [Cancelled]='False'" & _
                            " AND [InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " ORDER BY " & _
                            " [InvId]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "", "")
                    Rpt.grd.FrozenCols = 3
                ' Item totals over the period, one row per ItemCode and ItemName pair.
                Case "DayBookItem"
                    ' An empty item box is refused. "<ALL>" passes and adds no item filter.
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [tblSales].[VchType]='" & cboVchType.Text.Replace("'", "''") & "' "
                    End If
                    Dim Condition As String = ""
                    If cboItem.Text <> "<ALL>" Then
                        ' cboItem is bound to comboSource, so SelectedItem is a KeyValuePair whose
                        ' Key is the ItemID text stored by AccessControl.
                        Condition = " AND [tblSalesDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    End If
                    Caption = "Sales Report - Item " & "[" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' Rate is the plain average of the line rates, not amount divided by quantity.
                    ' For example, one line of 1 at 10 and one of 9 at 20 give Rate 15, although
                    ' the amount per unit is 19.
                    Query = "SELECT [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[ItemDiscount]) AS [Item Discount],SUM([tblSalesDetails].[TaxableAmt]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmount]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount]" & _
                            " FROM [tblSales],[tblSalesDetails]" & _
                            " WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID]" & _
                            " AND [tblSales].[Cancelled]='False'" & _
                            " AND [tblSales].[InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & Condition & VchTypeCondition & Condition2 & _
                            " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]" & _
                            " ORDER BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "1,2", "")

                ' Item totals for one customer and mode of payment. Both filters go into Condition
                ' rather than into separate fragments.
                Case "SummaryCustomerItem"
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [tblSales].[VchType]='" & cboVchType.Text.Replace("'", "''") & "' "
                    End If
                    Dim Condition As String = ""
                    If cboCustomer.Text <> "<ALL>" Then
                        ' The header table is named in these fragments because the join makes bare
                        ' names like LedgerID or MOP ambiguous between the two tables.
                        Condition = " AND [tblSales].[LedgerID]=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        Condition &= " AND [tblSales].[MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    ' The caption shows the customer text as it stands, including "<ALL>".
                    Caption = "Sales Report - Customer [" & cboCustomer.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Query = "SELECT [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[ItemDiscount]) AS [Item Discount],SUM([tblSalesDetails].[TaxableAmt]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmount]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount]" & _
                            " FROM [tblSales],[tblSalesDetails]" & _
                            " WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID]" & _
                            " AND [tblSales].[Cancelled]='False'" & _
                            " AND [tblSales].[InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & Condition & VchTypeCondition & Condition2 & _
                            " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]" & _
                            " ORDER BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "1,2", "")

                ' Bills that contain the chosen item, one row per bill. Each row shows the item's
                ' own total quantity on that bill beside the bill's header amounts.
                Case "DayBookItemBill"
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [tblSales].[VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' This item check runs after the voucher filter is built, but before anything
                    ' is shown.
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    Dim Condition As String = ""
                    If cboItem.Text <> "<ALL>" Then
                        Condition = " AND [tblSalesDetails].[ItemID]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    End If

                    ' The header fields are listed in GROUP BY so that each bill gives one row.
                    ' Qty is summed and PRate averaged over the matching detail lines only.
                    Query = "SELECT [tblSales].[InvId],[tblSales].[InvDate] AS [Date],[tblSales].[InvNo],[tblSales].[Party] AS [Customer],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[PRate]) AS [Rate],[tblSales].[GrossAmt] AS [Gross Amount],[tblSales].[ItemDiscount] AS [Item Discount],[tblSales].[TaxAmt] AS [Tax Amount],[tblSales].[NetAmt] AS [Net Amount],[tblSales].[BillAmt] As [Bill Amount]" & _
                            " FROM [tblSales],[tblSalesDetails]" & _
                            " WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] " & _
                            " AND [tblSales].[Cancelled]='False'" & _
                            " AND [tblSales].[InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & Condition & VchTypeCondition & Condition2 & _
                            " GROUP BY  [tblSales].[InvID],[tblSales].[InvNo],[tblSales].[InvDate],[tblSales].[Party],[tblSales].[GrossAmt],[tblSales].[ItemDiscount],[tblSales].[TaxAmt],[tblSales].[NetAmt],[tblSales].[BillAmt]" & _
                            " ORDER BY [tblSales].[InvDate]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    ' The caption is built after the query, but before LoadWindow, which is the
                    ' only place it is read.
                    Caption = "Sales Report - Item " & "[" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "4", "")

                ' Totals per category, found through the item master. The chosen category also
                ' counts its direct child categories.
                Case "DayBookCategory"
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [tblSales].[VchType]='" & cboVchType.Text.Replace("'", "''") & "' "
                    End If
                    If cboCategory.Text = "" Then
                        MsgBox("Please enter Category", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    Dim Condition As String = ""
                    If cboCategory.Text <> "<ALL>" Then
                        ' Starts as a plain equality test. It is widened below when the chosen
                        ' category has children.
                        Condition = " AND [tblCategories].[CategoryID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value

                        ' Looks up categories whose ParentID is the chosen one. Only one level is
                        ' read, so grandchildren are not added.
                        Query = "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [ParentID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value

                        Dim dt As DataTable = Db.GetDataTable(Query, False)
                        Dim strTemp As String = ""
                        Dim blnTemp As Boolean = False
                        ' strTemp collects ",id" for each child; for example, children 7 and 9
                        ' give ",7,9".
                        For Each DR As DataRow In dt.Rows
                            strTemp &= "," & DR.Item("CategoryID").ToString
                            blnTemp = True
                        Next
                        ' When there are children, the equality test is replaced by IN with the
                        ' chosen id first, so chosen 4 gives IN (4,7,9). With no children, the
                        ' equality condition from above stays.
                        If blnTemp Then
                            Condition = " AND [tblCategories].[CategoryID] IN (" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value & strTemp & ")"
                        End If
                    End If
                    Caption = "Sales Report - Category " & "[" & cboCategory.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' Each line is joined to tblItemMaster and tblCategories. A detail line whose
                    ' item or category has no matching row is therefore left out of the totals.
                    Query = "SELECT [tblCategories].[Category],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[ItemDiscount]) AS [Item Discount],SUM([tblSalesDetails].[TaxableAmt]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmount]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount]" & _
                    " FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblCategories]" & _
                    " WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].CategoryId=tblCategories.CategoryId AND [tblSales].[Cancelled]='False' " & _
                    " AND [tblSales].[InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "'" & Condition & VchTypeCondition & Condition2 & _
                    " group by tblCategories.Category"

                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "1", "")

                ' Totals per manufacturer, found through tblItemMaster.MnfId. An empty box is
                ' refused and "<ALL>" means every manufacturer.
                Case "DayBookMnf"
                    If cboMnf.Text = "" Then
                        MsgBox("Please enter Manufacturer", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [tblSales].[VchType]='" & cboVchType.Text.Replace("'", "''") & "' "
                    End If
                    Dim Condition As String = ""
                    If cboMnf.Text <> "<ALL>" Then
                        Condition = " AND [tblMnf].[MnfID]=" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    End If
                    Caption = "Sales Report - Manufacturer " & "[" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' One row per manufacturer name. There is no ORDER BY, so rows come back in
                    ' the database's own order.
                    Query = "SELECT [tblMnf].[Mnf] as Manufacturer,sum([tblSalesDetails].[Qty]) as Qty,avg([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[ItemDiscount]) AS [Item Discount],SUM([tblSalesDetails].[TaxableAmt]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmount]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount]" & _
                            " FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblMnf]" & _
                            " WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] AND [tblItemMaster].[MnfId]=[tblMnf].[MnfId] AND [tblSales].[Cancelled]='False' " & _
                            " AND [tblSales].[InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "'" & Condition & VchTypeCondition & Condition2 & _
                            "  GROUP BY [tblMnf].[Mnf]"

                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "1", "")

                ' This branch has no MOP filter. Only bills that are not cancelled are read, limited
                ' by voucher type, cost centre and dates.
                Case "BillWiseProfit"
                    ' The caption names only the voucher type and the dates.
                    Caption = "Sales Report - VchType [" & cboVchType.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [tblSales].[VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' cboRate.Text names the tblSalesDetails column whose per-unit value is
                    ' subtracted from Rate. Per line, the value is Qty*Rate − that column*Qty −
                    ' ItemDiscount, summed per bill; the percentage multiplies the sum by 100 and
                    ' divides by BillAmt. For example, Qty 2, Rate 50, column value 40 and
                    ' discount 5 give 15, which is 10% of a 150 bill.
                    Query = "SELECT [tblSales].[InvID],[tblSales].[InvDate] AS [Date],[tblSales].[InvNo],[tblSales].[VchType],[tblSales].[BillAmt] AS [Bill Amount],SUM(([tblSalesDetails].[Qty]*[tblSalesDetails].[Rate]) - ([tblSalesDetails].[" & cboRate.Text & "]*[tblSalesDetails].[Qty])-[tblSalesDetails].[ItemDiscount])  AS [Gross Profit],(SUM(([tblSalesDetails].[Qty]*[tblSalesDetails].[Rate]) - ([tblSalesDetails].[" & cboRate.Text & "]*[tblSalesDetails].[Qty])-[tblSalesDetails].[ItemDiscount])*100)/([tblSales].[BillAmt])  AS [Gross Profit(%)] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvId]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' " & VchTypeCondition & Condition2 & " AND [tblSales].[InvDate] between '" & Dt1 & "' and '" & Dt2 & "'" & " GROUP BY [tblSales].[InvID],[tblSales].[InvNo],[tblSales].[InvDate],[tblSales].[VchType],[tblSales].[BillAmt] ORDER BY [InvId]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "", "4,5")

                ' Lists only bills marked as cancelled. Only the voucher type, cost centre and
                ' date filters apply.
                Case "CancelledBills"
                    ' This caption uses ToShortDateString of the picker values, where the other
                    ' branches use the picker text.
                    Caption = "Sales Report - Cancelled Bills [" & cboVchType.Text & "] From [" & dtpFrom.Value.Date.ToShortDateString & "] To [" & dtpTo.Value.Date.ToShortDateString & "]"
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' Ordered by date and then InvId; the other bill listings order by InvId
                    ' alone.
                    Query = "SELECT [InvId],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]" & _
                            " FROM [tblSales] WHERE [Cancelled]='True'" & _
                            " AND InvDate between '" & Dt1 & "' and '" & Dt2 & "' " & VchTypeCondition & Condition2 & _
                            " ORDER BY [InvDate],[InvId]"
                    Rpt.grd.Column(1).Visible = False
                    Rpt.SetWindow("Sales", cboVchType.Text)
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "5", "7,8,9,10,11,13,14,15")
                ' Daily totals for one counter or for all counters. The CounterID comes from
                ' cboCounter.
                Case "CounterWise"
                    If cboCounter.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - Counter Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' Only cboCounter feeds this filter, although trvMain_AfterSelect shows
                        ' cboCustomer for this node as well.
                        LedgerCondition = " AND [CounterID]=" & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - Counter Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    Query = "SELECT [InvDate] AS [Date],SUM([GrossAmt]) AS [Gross Amount],SUM([ItemDiscount]) AS [Item Discount],SUM([TaxableAmt]) AS [Taxable Amount],SUM([NonTaxableAmt]) AS [Non Taxable],SUM([TaxAmt])AS [Tax Amount],SUM([NetAmt])AS [Net Amount],SUM([BillAmt]) AS [Bill Amount] " & _
                            " FROM  [tblSales] WHERE [Cancelled]='False'" & _
                            " AND [InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " GROUP BY [InvDate] ORDER BY " & _
                            " [InvDate]"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "", "")
                ' Customers ranked by total bill amount, largest first.
                Case "TopCustomer"
                    If cboCustomer.Text = "<ALL>" Then
                        LedgerCondition = ""
                        Caption = "Sales Report - Customer Wise [<ALL>] " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        LedgerCondition = " AND LedgerID=" & CType(cboCustomer.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Sales Report - Customer Wise " & "From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboMOP.Text <> "<ALL>" Then
                        MOPCondition = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text <> "<ALL>" Then
                        VchTypeCondition = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    ' Grouping is on the Party text, so the same customer stored under two
                    ' spellings gives two rows.
                    Query = "SELECT [Party] AS [Customer],SUM([Qty]) AS [Qty],SUM([BillAmt]) AS [Bill Amount] " & _
                            " FROM  [tblSales] WHERE [Cancelled]='False'" & _
                            " AND [InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & MOPCondition & LedgerCondition & VchTypeCondition & Condition2 & _
                            " GROUP BY [Party] ORDER BY SUM([BillAmt]) DESC"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "1", "")
                ' Items ranked by quantity sold. Its amount column is the sum of the detail Amount
                ' field.
                Case "TopItem"
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        VchTypeCondition = ""
                    Else
                        VchTypeCondition = " AND [tblSales].[VchType]='" & cboVchType.Text.Replace("'", "''") & "' "
                    End If
                    Dim Condition As String = ""
                    If cboItem.Text <> "<ALL>" Then
                        Condition = " AND [tblSalesDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    End If
                    Caption = "Sales Report - Item " & "[" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' The same item filter and voucher filter as DayBookItem, but it selects
                    ' Amount and orders by total quantity, highest first.
                    Query = "SELECT [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName],SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[Amount]) AS [Amount]" & _
                            " FROM [tblSales],[tblSalesDetails]" & _
                            " WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID]" & _
                            " AND [tblSales].[Cancelled]='False'" & _
                            " AND [tblSales].[InvDate] BETWEEN '" & Dt1 & "' AND '" & Dt2 & "' " & Condition & VchTypeCondition & Condition2 & _
                            " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]" & _
                            " ORDER BY SUM([tblSalesDetails].[Qty]) DESC"
                    Rpt.MdiParent = frmMain
                    Rpt.Show()
                    Rpt.Activate()
                    Rpt.LoadWindow(Query, Caption, "1,2", "")
            End Select
        Catch ex As Exception
            ' Shows the error text. If the failure happens inside LoadWindow, the report window is
            ' already open.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form. F5 reruns the report with the current filters through the same
    ''' handler the Show button uses.
    ''' </summary>
    Private Sub frmSalesReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F5 Then
            btnShow_Click(sender, e)
        End If
    End Sub

    Private Sub frmSalesReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' AccessControl hands itself to the UI thread with Invoke, and the UI thread is busy in
        ' this handler, so the combos it fills get their entries only after the code below has
        ' run.
        bw.RunWorkerAsync()

        ' Four fixed modes are added, then "<ALL>" is inserted at index 0 so that SelectedIndex 0
        ' is the no-filter choice.
        cboMOP.Items.Add("Cash")
        cboMOP.Items.Add("Credit")
        cboMOP.Items.Add("Card")
        cboMOP.Items.Add("Mixed")
        cboMOP.Items.Insert(0, "<ALL>")
        cboMOP.SelectedIndex = 0

        ' Fixed tax-type choices with "<ALL>" first and selected.
        cboTaxType.Items.Add("<ALL>")
        cboTaxType.Items.Add("VAT")
        cboTaxType.Items.Add("<NONE>")
        cboTaxType.SelectedIndex = 0

        ' Selects the first entry of cboRate, which BillWiseProfit uses as a column name.
        cboRate.SelectedIndex = 0

        trvMain.ExpandAll()
        ' Selecting the first child of the first root raises AfterSelect, which sets the visible
        ' filters for that report.
        trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)

        ' Both pickers are limited to the FyStartDate to FyEndDate range and start at LoginDate.
        ' Because MinDate is set before Value, LoginDate is checked against the year start.
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = LoginDate
        dtpFrom.MaxDate = FyEndDate

        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    ''' <summary>
    ''' Each Case sets the whole group of filter controls, so switching reports does not leave the
    ''' previous report's combo showing. A new filter control needs a line in every Case.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        Select Case trvMain.SelectedNode.Name
            Case "DayBookCustomer"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "DayBookCustomerDetail"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "DaybookCustomerItem"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "SummaryCustomer"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "DayBookSalesMan"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False

            Case "SummarySalesMan"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            ' Shows both cboSalesMan and cboUser under the label "User Wise". btnShow_Click reads
            ' cboUser for this report.
            Case "DayBookUserWise"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "User Wise :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = True
            Case "CashBookSplit"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "DayBookItem"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "DayBookItemBill"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "SummaryCustomerItem"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "DayBookCategory"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = True
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Category :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "DayBookMnf"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = True
                lblWise.Visible = True
                lblWise.Text = "Manufacturer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            ' Only the rate chooser is shown here, and lblWise is hidden, because this report's
            ' query reads cboRate and no party filter.
            Case "BillWiseProfit"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = False
                lblRate.Visible = True
                cboRate.Visible = True
                cboCounter.Visible = False
                cboUser.Visible = False
            ' Every filter control is hidden; only the voucher type, cost centres and dates apply
            ' to this report.
            Case "CancelledBills"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = False
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            ' This is the only node that shows cboTaxType. It appears under lblMode, renamed "Tax
            ' Type :".
            Case "DayBookTaxType"
                cboMOP.Visible = False
                lblMode.Visible = True
                lblMode.Text = "Tax Type :"
                cboTaxType.Visible = True
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = False
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            ' Shows cboCounter under the "Counter :" label. btnShow_Click filters this report by
            ' cboCounter.
            Case "CounterWise"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Counter :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = True
                cboUser.Visible = False
            Case "TopCustomer"
                cboMOP.Visible = True
                lblMode.Visible = True
                lblMode.Text = "MOP :"
                cboTaxType.Visible = False
                cboCustomer.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Customer :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
            Case "TopItem"
                cboMOP.Visible = False
                lblMode.Visible = False
                cboTaxType.Visible = False
                cboCustomer.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
                cboCounter.Visible = False
                cboUser.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Closes the form, the same as pressing Escape.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSalesReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form against frmMain's size, minus fixed offsets of 7 and 42. For example, a
        ' main width of 1000 and a form width of 600 give Left 193. The Double result is rounded
        ' to an Integer when assigned.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' Key presses in these combos are passed to SetFocus.
    ''' </summary>
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCustomer.KeyDown, cboItem.KeyDown, cboCategory.KeyDown, cboMnf.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' The remaining combos pass their key presses to SetFocus in the same way.
    ''' </summary>
    Private Sub cboMOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboTaxType.KeyDown, cboVchType.KeyDown, cboMOP.KeyDown, cboSalesMan.KeyDown
        SetFocus(e)
    End Sub

    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        SetFocus(e)
    End Sub

    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' The tree passes its keys to SetFocus too, so moving between controls works from the report
    ''' list as well.
    ''' </summary>
    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. AccessControl at once re-invokes itself on the UI thread, so the
    ''' database reads and the control fills happen there.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub

    ''' <summary>
    ''' Checks or clears every cost centre to match the box.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        For i = 0 To clbCostCenter.Items.Count - 1
            clbCostCenter.SetItemChecked(i, chkSelectAll.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Fills the filter lists from the database. Because it touches controls, a call from another
    ''' thread is forwarded with Invoke; that call blocks until the UI thread has run the method.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            Dim Db As New clsdbConnect("")
            Dim dt1 As DataTable
            ' Clearing first means a repeat call does not add the same cost centres twice.
            clbCostCenter.Items.Clear()
            dt1 = Db.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
            For Each DR As DataRow In dt1.Rows
                ' User group 1 gets every active cost centre. Other users get only the centres
                ' whose id appears in the comma list GCostCenterIds; for example, "2,5" adds
                ' centres 2 and 5. Each entry is added checked, so a report covers every allowed
                ' centre unless the user unticks some.
                If UserGroupId = 1 Then
                    clbCostCenter.Items.Add(New ValueDescriptionPair(DR.Item("CostCenterId"), DR.Item("CostCenter").ToString), True)
                Else
                    Dim Str As String = GCostCenterIds
                    Dim spStr() As String = Str.Split(",")
                    For Each I As String In spStr
                        If DR.Item("CostCenterId").ToString = I Then
                            clbCostCenter.Items.Add(New ValueDescriptionPair(DR.Item("CostCenterId"), DR.Item("CostCenter").ToString), True)
                        End If
                    Next
                End If
            Next
            ' Voucher types are limited to the four sale parent vouchers and sorted by VchOrder.
            ' This matches the ParentVoucher list used by DaybookCustomerItem.
            FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Service' OR [ParentVoucher]='DeliveryNote')  ORDER BY [VchOrder]", True)
            FillItemData(cboCustomer, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [CS]='True'", False)
            ' "<ALL>" is inserted after the fill so it sits at index 0 and is the default.
            ' btnShow_Click compares Text with "<ALL>" before it casts SelectedItem.
            cboCustomer.Items.Insert(0, "<ALL>")
            cboCustomer.SelectedIndex = 0
            FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", False)
            cboSalesMan.Items.Insert(0, "<ALL>")
            cboSalesMan.SelectedIndex = 0
            FillItemData(cboCounter, "SELECT [CounterID],[Counter] FROM [tblCounter]", False)
            cboCounter.Items.Insert(0, "<ALL>")
            cboCounter.SelectedIndex = 0
            FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories]", False)
            cboCategory.Items.Insert(0, "<ALL>")
            cboCategory.SelectedIndex = 0
            FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", False)
            cboMnf.Items.Insert(0, "<ALL>")
            cboMnf.SelectedIndex = 0

            ' Inactive users and the two named accounts are left out of the user filter.
            FillItemData(cboUser, "SELECT [UserId],[DisplayName] FROM [tblUser] WHERE [Active]='True' AND [UserName]<>'trader' AND [UserName]<>'dealer'", False)
            cboUser.Items.Insert(0, "<ALL>")
            cboUser.SelectedIndex = 0

            ' Key "0" stands for "<ALL>", and each dtIM row adds its ItemID with its ItemCode.
            ' Dictionary.Add throws on a repeated key, so each ItemID must appear only once in
            ' dtIM and none may be "0".
            comboSource.Add("0", "<ALL>")
            For Each DR As DataRow In dtIM.Rows
                comboSource.Add(DR.Item("ItemID"), DR.Item("ItemCode"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after AccessControl. A worker error is shown, but the binding still
    ''' goes ahead.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            If e.Error IsNot Nothing Then
                MsgBox(e.Error.Message, MsgBoxStyle.Information)
            End If
            ' Binding through a BindingSource makes each combo entry a KeyValuePair. The ItemCode
            ' (Value) is displayed, and the ItemID (Key) is what btnShow_Click reads.
            ' SelectedIndex 0 picks the first entry enumerated, normally the "<ALL>" one added
            ' first.
            cboItem.DataSource = New BindingSource(comboSource, Nothing)
            cboItem.DisplayMember = "Value"
            cboItem.ValueMember = "Key"
            cboItem.SelectedIndex = 0

        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Item list shared by AccessControl, which fills it, and bw_RunWorkerCompleted, which binds it
    ''' to cboItem. Its keys are ItemIDs as text and its values are ItemCodes.
    ''' </summary>
    Dim comboSource As New Dictionary(Of String, String)
End Class
