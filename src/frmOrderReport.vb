''' <summary>
''' Lets the user choose an order report from a tree (party, salesman, item, category or
''' manufacturer), filter it by date range, order voucher type, cost center and status, and opens a
''' frmReports child window loaded with the SQL that the form builds. On load, a BackgroundWorker
''' runs AccessControl, which moves onto the UI thread to fill the combo boxes from the database.
''' btnShow_Click later casts those combos' selected items (ValueDescriptionPair, VTListItem3,
''' KeyValuePair) to build its filters, so it needs that fill to have completed. trvMain_AfterSelect
''' shows only the inputs the selected report reads. The chosen VTListItem3's ParentVoucher decides
''' whether the sales tables or the purchase tables are queried.
''' </summary>
Public Class frmOrderReport
    ''' <summary>
    ''' Database helper that AccessControl uses to read the active order voucher types into
    ''' cboOrderType.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Returns silently when CheckPermission refuses the OrderReport right. Otherwise the branch
    ''' for the selected tree node builds the SQL and subtitle, calls LoadWindow on a new
    ''' frmReports, and falls through to show it as an MDI child. A branch that exits early or
    ''' throws leaves the window unshown, so the Finally block disposes it.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If Not CheckPermission("OrderReport", 0) Then Exit Sub
        ' processedFilter starts empty, so a status other than Processed or Pending adds no
        ' condition. In the Item branch with <ALL> selected, contraFilter stays Nothing, and VB
        ' string concatenation treats Nothing as an empty string.
        Dim StrSql As String, subTitle As String, contraFilter As String, vchtypeFilter As String, processedFilter As String = ""
        Dim dtFrom As Date = dtpFrom.Value.Date
        ' Moves the end bound to 23:59:59 of the chosen day so BETWEEN includes vouchers stamped
        ' at any time that day. dtFrom stays at midnight, so a day picked as both From and To
        ' covers 00:00:00 through 23:59:59.
        Dim dtTo As Date = dtpTo.Value.Date : dtTo = dtTo.AddHours(23) : dtTo = dtTo.AddMinutes(59) : dtTo = dtTo.AddSeconds(59)
        ' Created before the Try block so the Finally block can always reach it and dispose it
        ' when no report gets shown.
        Dim rptWindow As New frmReports
        Try
            ' Node names act as report keys. Any other node, such as a parent group node, ends the
            ' handler through Case Else without opening a window.
            Select Case trvMain.SelectedNode.Name
                Case "PartyWise"
                    ' <ALL> is a plain string that AccessControl inserts at index 0, so it has no
                    ' ValueDescriptionPair. The text must be checked before casting SelectedItem.
                    If cboParty.Text = "<ALL>" Then
                        contraFilter = ""
                        subTitle = "Order Report - Party Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' The party's LedgerID is added as a numeric condition. The same filter
                        ' applies to both sales and purchase orders because the column name is
                        ' shared.
                        contraFilter = " AND [LedgerID] =" & CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                        subTitle = "Order Report - Party Wise [" & cboParty.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    ' Only these two exact status texts add a Processed condition. Any other
                    ' selection lists both processed and pending orders.
                    If cboStatus.Text = "Processed" Then processedFilter = " AND [Processed]='True' "
                    If cboStatus.Text = "Pending" Then processedFilter = " AND [Processed]='False' "
                    ' ParentVoucher picks the tables. SalesOrder reads tblSales with InvId, InvNo
                    ' and InvDate. Any other value, which from AccessControl's query can only be
                    ' PurchaseOrder, reads tblPurchase with VchId, VchNo and VchDate.
                    If CType(cboOrderType.SelectedItem, VTListItem3).ParentVoucher = "SalesOrder" Then
                        ' The cost center condition is added in every sales and purchase branch.
                        ' If the combo's selected item is not a ValueDescriptionPair, the cast
                        ' throws and the Catch block shows the message.
                        Dim costCenterFilter As String = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        ' dtFrom and dtTo go into the SQL text as dd-MMM-yyyy HH:mm:ss
                        ' text, which does not depend on the machine's day/month order.
                        StrSql = "SELECT [InvId],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] " & _
                                  " FROM  [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & dtFrom.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND '" & dtTo.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & contraFilter & vchtypeFilter & costCenterFilter & processedFilter & " ORDER BY  [InvDate] DESC,[InvNo] DESC"
                    Else
                        Dim costCenterFilter As String = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        StrSql = "SELECT [VchId],[VchDate] AS [Date],[VchNo],[MOP],[Party] AS [Supplier],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] " & _
                                  " FROM [tblPurchase] WHERE [VchDate] BETWEEN '" & dtFrom & "' AND '" & dtTo & "'" & vchtypeFilter & contraFilter & costCenterFilter & processedFilter & " ORDER BY [VchDate],[VchId]"
                    End If
                    ' Grid column 1 is hidden before the report loads. Both voucher-listing
                    ' queries select the internal InvId or VchId as their first column.
                    rptWindow.grd.Column(1).Visible = False
                    ' SetWindow receives the chosen VchType before LoadWindow runs. The Party and
                    ' SalesMan branches pass identical LoadWindow arguments apart from the SQL and
                    ' subtitle.
                    rptWindow.SetWindow("Order", CType(cboOrderType.SelectedItem, VTListItem3).VchType)
                    rptWindow.LoadWindow(StrSql, subTitle, "5", "")
                ' Same structure as PartyWise, but the contra filter is on SalesManID. Its sales
                ' query sorts by InvDate ascending and then InvNo descending.
                Case "SalesMan"
                    If cboSalesMan.Text = "<ALL>" Then
                        contraFilter = ""
                        subTitle = "Order Report - SalesMan Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        contraFilter = " AND [SalesManID] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        subTitle = "Order Report - SalesMan Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboStatus.Text = "Processed" Then processedFilter = " AND [Processed]='True' "
                    If cboStatus.Text = "Pending" Then processedFilter = " AND [Processed]='False' "
                    ' The sales/purchase choice and the cost center and voucher type filters
                    ' repeat the PartyWise logic, so a change to one branch usually needs the same
                    ' change here.
                    If CType(cboOrderType.SelectedItem, VTListItem3).ParentVoucher = "SalesOrder" Then
                        Dim costCenterFilter As String = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        StrSql = "SELECT [InvId],[InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]  FROM [tblSales] WHERE [Cancelled]='False' AND [InvDate] BETWEEN '" & dtFrom & "' AND '" & dtTo & "' " & contraFilter & vchtypeFilter & costCenterFilter & processedFilter & " ORDER BY [InvDate],[InvNo] DESC"
                    Else
                        Dim costCenterFilter As String = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        StrSql = "SELECT [VchId],[VchDate] AS [Date],[VchNo],[MOP],[Party] AS [Supplier],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount]  FROM [tblPurchase] WHERE [VchDate] BETWEEN '" & dtFrom & "' AND '" & dtTo & "'" & vchtypeFilter & contraFilter & costCenterFilter & processedFilter & " ORDER BY [VchDate],[VchId]"
                    End If
                    rptWindow.grd.Column(1).Visible = False
                    rptWindow.SetWindow("Order", CType(cboOrderType.SelectedItem, VTListItem3).VchType)
                    rptWindow.LoadWindow(StrSql, subTitle, "5", "")
                ' Aggregates detail lines per item across all matching vouchers instead of listing
                ' vouchers, so no status filter or hidden column applies here.
                Case "Item"
                    ' Empty typed text stops with a message. Because Exit Sub is inside the Try
                    ' block, the Finally block still runs and disposes the unused window.
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    Else
                        subTitle = "Order Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                        If CType(cboOrderType.SelectedItem, VTListItem3).ParentVoucher = "SalesOrder" Then
                            Dim costCenterFilter As String = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                            vchtypeFilter = " AND [tblSales].[VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                            ' The <ALL> entry is the dictionary key "0" added in AccessControl.
                            ' Any other selection casts to KeyValuePair and filters detail lines
                            ' by its ItemID key.
                            If cboItem.Text <> "<ALL>" Then
                                contraFilter = " AND [tblSalesDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                            End If
                            ' BatchFilter is spliced into both the SELECT list and the GROUP BY,
                            ' so the two always stay in step.
                            Dim BatchFilter As String = ""
                            ' With MultiBatchRate on, MRP becomes part of the grouping. One item
                            ' sold at two different MRPs then appears as two rows, each with its
                            ' own sums.
                            If MultiBatchRate Then
                                BatchFilter = ",[tblSalesDetails].[MRP]"
                            End If
                            ' Taxable subtracts the line's NonTaxable from TaxableAmt. A line with
                            ' TaxableAmt 100 and NonTaxable 30 adds 70 to Taxable and 30 to Non
                            ' Taxable. Rate is a plain average of line rates.
                            StrSql = "SELECT [tblSalesDetails].[ItemCode] AS [Item Code],[tblSalesDetails].[ItemName] AS [Item Name]" & BatchFilter & ",SUM([tblSalesDetails].[Qty]) AS Qty,AVG([tblSalesDetails].[Rate]) AS Rate,SUM([tblSalesDetails].[GrossAmt]) AS [Gross Amount],SUM([tblSalesDetails].[ItemDiscount]) AS [Item Discount],SUM([tblSalesDetails].[TaxableAmt]-[tblSalesDetails].[NonTaxable]) AS [Taxable],SUM([tblSalesDetails].[NonTaxable]) AS [Non Taxable],SUM([tblSalesDetails].[TaxAmount]) AS [Tax Amount],SUM([tblSalesDetails].[NetAmt]) AS [Net Amount] " & _
                                  "FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] AND [tblSales].[Cancelled]='False' AND [tblSales].[InvDate] BETWEEN '" & dtFrom & "' AND '" & dtTo & "' " & contraFilter & vchtypeFilter & costCenterFilter & " GROUP BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]" & BatchFilter & " ORDER BY [tblSalesDetails].[ItemCode],[tblSalesDetails].[ItemName]"
                            rptWindow.LoadWindow(StrSql, subTitle, "1,2", "")
                        Else
                            ' The purchase side joins tblPurchase to tblPurchaseDetails on VchID,
                            ' and every column is qualified with its table because both tables are
                            ' in the FROM clause.
                            Dim costCenterFilter As String = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                            vchtypeFilter = " AND [tblPurchase].[VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                            If cboItem.Text = "" Then
                                MsgBox("Please enter Item", MsgBoxStyle.Information)
                                Exit Sub
                            End If
                            ' The purchase item filter has its own variable and uses the detail
                            ' table's ItemID column. It stays empty for <ALL>.
                            Dim ItemFilter As String = ""
                            If cboItem.Text <> "<ALL>" Then
                                ItemFilter = " AND [tblPurchaseDetails].[ItemID]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                            End If
                            ' Purchase rates come from PRate and item discount from DiscountAmt.
                            ' No batch MRP grouping is applied on this side.
                            StrSql = "SELECT [tblPurchaseDetails].[ItemCode] AS [Item Code],[tblPurchaseDetails].[ItemName] AS [Item Name],SUM([tblPurchaseDetails].[Qty]) AS Qty,AVG([tblPurchaseDetails].[PRate]) AS Rate,SUM([tblPurchaseDetails].[GrossAmt]) AS [Gross Amount],SUM([tblPurchaseDetails].[DiscountAmt]) AS [Item Discount],SUM([tblPurchaseDetails].[TaxableAmt]) AS [Taxable],SUM([tblPurchaseDetails].[NonTaxableAmt]) AS [Non Taxable],SUM([tblPurchaseDetails].[TaxAmount]) AS [Tax Amount],SUM([tblPurchaseDetails].[NetAmt]) AS [Net Amount] " & _
                                  "FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID]  And [tblPurchase].[VchDate] BETWEEN '" & dtFrom & "' AND '" & dtTo & "' " & ItemFilter & vchtypeFilter & costCenterFilter & " GROUP BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName] ORDER BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName]"
                            rptWindow.LoadWindow(StrSql, subTitle, "1,2", "")
                        End If

                    End If
                ' Returns one grouped row for the chosen category with total Qty, averaged Rate
                ' and an Amount summed from Qty times Rate per line.
                Case "Category"
                    ' Empty text stops with a message. Otherwise the selected item's Value becomes
                    ' the CategoryID condition, so a typed name that matches no list entry fails
                    ' at the cast.
                    If cboCategory.Text = "" Then
                        MsgBox("Please enter Category", MsgBoxStyle.Information)
                        Exit Sub
                    Else
                        ' The subtitle prints ToShortDateString of the picker values, while the
                        ' other reports print the pickers' display text.
                        subTitle = "Order Report - Category [" & cboCategory.Text & "] From [" & dtpFrom.Value.Date.ToShortDateString & "] To [" & dtpTo.Value.Date.ToShortDateString & "]"
                    End If
                    ' Items reach their category through tblItemMaster, so detail lines whose
                    ' ItemId has no master row, or whose master has no category, drop out of the
                    ' totals.
                    If CType(cboOrderType.SelectedItem, VTListItem3).ParentVoucher = "SalesOrder" Then
                        Dim costCenterFilter As String = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [tblSales].[VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        ' Rate is an unweighted AVG over lines, and Amount is the sum of Qty times
                        ' Rate per line. For example, lines of 10 at 5 and 1 at 20 give Rate 12.5
                        ' and Amount 70.
                        StrSql = "SELECT [tblCategories].[Category],sum([tblSalesDetails].[Qty]) as Qty,avg([tblSalesDetails].[Rate]) as Rate,sum([tblSalesDetails].[Qty] * [tblSalesDetails].[Rate]) as Amount" & _
                                    " FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblCategories] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSales].[Cancelled]='False' and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].CategoryId=tblCategories.CategoryId and [tblSales].[InvDate] between '" & dtFrom & "' and '" & dtTo & "' and  [tblCategories].[CategoryID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value & vchtypeFilter & costCenterFilter & " group by tblCategories.Category"
                    Else
                        ' The purchase category query joins the same way through tblItemMaster,
                        ' using PRate in place of Rate.
                        Dim costCenterFilter As String = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [tblPurchase].[VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        StrSql = "SELECT [tblCategories].[Category],sum([tblPurchaseDetails].[Qty]) as Qty,avg([tblPurchaseDetails].[PRate]) as Rate,sum([tblPurchaseDetails].[Qty] * [tblPurchaseDetails].[PRate]) as Amount" & _
                                    " FROM [tblPurchase],[tblPurchaseDetails],[tblItemMaster],[tblCategories] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] and [tblPurchaseDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].CategoryId=tblCategories.CategoryId and [tblPurchase].[VchDate] BETWEEN '" & dtFrom & "' AND '" & dtTo & "'" & vchtypeFilter & costCenterFilter & " AND [tblCategories].[CategoryID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value & " group by tblCategories.Category"
                    End If
                    rptWindow.LoadWindow(StrSql, subTitle, "1", "")
                ' Same as the category report, except items are joined to tblMnf through MnfId and
                ' rows are grouped by manufacturer name.
                Case "Mnf"
                    If cboMnf.Text = "" Then
                        MsgBox("Please enter Manufacturer", MsgBoxStyle.Information)
                        Exit Sub
                    Else
                        subTitle = "Order Report - Manufacturer [" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    ' The manufacturer ID comes from the selected ValueDescriptionPair, just as
                    ' the category ID does in the Category branch.
                    If CType(cboOrderType.SelectedItem, VTListItem3).ParentVoucher = "SalesOrder" Then
                        Dim costCenterFilter As String = " AND [tblSales].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [tblSales].[VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        StrSql = "SELECT [tblMnf].[Mnf] as Manufacturer,sum([tblSalesDetails].[Qty]) as Qty,avg([tblSalesDetails].[Rate]) as Rate,sum([tblSalesDetails].[Qty] * [tblSalesDetails].[Rate]) as Amount FROM [tblSales],[tblSalesDetails],[tblItemMaster],[tblMnf] WHERE [tblSales].[InvID]=[tblSalesDetails].[InvID] and [tblSales].[Cancelled]='False' and [tblSalesDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].MnfId=tblMnf.MnfId and [tblSales].[InvDate] between '" & dtFrom & "' and '" & dtTo & "' and  [tblMnf].[MnfID]=" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value & vchtypeFilter & costCenterFilter & " group by tblMnf.Mnf"
                    Else
                        Dim costCenterFilter As String = " AND [tblPurchase].[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                        vchtypeFilter = " AND [tblPurchase].[VchType]='" & CType(cboOrderType.SelectedItem, VTListItem3).VchType & "' "
                        StrSql = "SELECT [tblMnf].[Mnf] as Manufacturer,sum([tblPurchaseDetails].[Qty]) as Qty,avg([tblPurchaseDetails].[PRate]) as Rate,sum([tblPurchaseDetails].[Qty] * [tblPurchaseDetails].[PRate]) as Amount FROM [tblPurchase],[tblPurchaseDetails],[tblItemMaster],[tblMnf] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] and [tblPurchaseDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].MnfId=tblMnf.MnfId and [tblPurchase].[VchDate] BETWEEN '" & dtFrom & "' AND '" & dtTo & "'" & vchtypeFilter & costCenterFilter & " AND [tblMnf].[MnfID]=" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value & " group by tblMnf.Mnf"
                    End If
                    ' Both single-group reports pass "1" where the item report passes "1,2".
                    rptWindow.LoadWindow(StrSql, subTitle, "1", "")
                Case Else
                    Exit Sub
            End Select

            ' Reached only after a branch has built and loaded a report. Showing it as an MDI
            ' child of frmMain makes it visible, so the Finally block keeps it.
            rptWindow.MdiParent = frmMain
            rptWindow.Show()
            rptWindow.Activate()
        Catch ex As Exception
            ' Errors from the casts, the database or the report window appear as a message, and
            ' the handler then ends.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        Finally
            ' Disposes the report window whenever it was never shown, which covers every early
            ' Exit Sub and every exception path.
            If Not rptWindow.Visible Then rptWindow.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form. F5 reruns the report with the current selections, passing the key
    ''' event arguments on as the EventArgs.
    ''' </summary>
    Private Sub frmSalesReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then Me.btnShow_Click(sender, e)
    End Sub

    Private Sub frmOrderReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' RunWorkerAsync returns at once. Because AccessControl calls Invoke, the combo fill waits
        ' until this Load handler returns and the UI thread processes messages again.
        bw.RunWorkerAsync()
        cboTaxType.Items.Add("<ALL>")
        cboTaxType.Items.Add("VAT")
        cboTaxType.Items.Add("<NONE>")
        cboTaxType.SelectedIndex = 0
        cboStatus.SelectedIndex = 0
        ' Expands the tree and selects the first child of the first root node. This raises
        ' AfterSelect, which sets the visible inputs for that report.
        trvMain.ExpandAll()
        trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)
        ' Both pickers are limited to the financial year from FyStartDate to FyEndDate and start
        ' at LoginDate.
        dtpFrom.MinDate = FyStartDate
        dtpFrom.Value = LoginDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.Value = LoginDate
        dtpTo.MaxDate = FyEndDate
    End Sub

    ''' <summary>
    ''' Shows only the combo that the selected report reads and relabels lblWise. Status and tax
    ''' type are shown only for the Party and SalesMan reports, which list vouchers. Any other node
    ''' name leaves the controls unchanged.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        Select Case trvMain.SelectedNode.Name
            Case "PartyWise"
                lblTaxType.Visible = True
                cboTaxType.Visible = True
                cboParty.Visible = True
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Party :"
                lblStatus.Visible = True
                cboStatus.Visible = True
            Case "SalesMan"
                lblTaxType.Visible = True
                cboTaxType.Visible = True
                cboParty.Visible = False
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"
                lblStatus.Visible = True
                cboStatus.Visible = True
            Case "Item"
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                cboParty.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"
                lblStatus.Visible = False
                cboStatus.Visible = False
            Case "Category"
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                cboParty.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = True
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Category :"
                lblStatus.Visible = False
                cboStatus.Visible = False
            Case "Mnf"
                lblTaxType.Visible = False
                cboTaxType.Visible = False
                cboParty.Visible = False
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = True
                lblWise.Visible = True
                lblWise.Text = "Manufacturer :"
                lblStatus.Visible = False
                cboStatus.Visible = False
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the form centred on frmMain's size at each resize, shifted 7 left and 42 up. For
    ''' example, a 1000-wide main form and a 400-wide form give Left = 500 − 200 − 7 = 293.
    ''' </summary>
    Private Sub frmSalesReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - Me.Size.Width / 2 - 7
        Me.Top = (frmMain.Size.Height / 2) - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' Each input's KeyDown hands the key event to the shared SetFocus helper.
    ''' </summary>
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboCustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboItem.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboMnf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMnf.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboMOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        SetFocus(e)
    End Sub

    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboTaxMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboTaxType.KeyDown
        SetFocus(e)
    End Sub

    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        SetFocus(e)
    End Sub

    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        SetFocus(e)
    End Sub

    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboVchType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboOrderType.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' Fills each lookup combo from the database. When called from bw_DoWork, it re-enters itself
    ''' through Invoke, and the worker blocks until the fill finishes or throws.
    ''' </summary>
    Private Sub AccessControl()
        'Run the control filling on the UI thread
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True'", True)
            ' Lists only active voucher types whose parent is SalesOrder or PurchaseOrder, so
            ' btnShow_Click's ParentVoucher test sees one of these two values.
            Dim dtOrder As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VchType],[ParentVoucher],[VoucherName] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='SalesOrder' OR [ParentVoucher]='PurchaseOrder')", False)
            For Each dRow As DataRow In dtOrder.Rows
                cboOrderType.Items.Add(New VTListItem3(dRow.Item("VchType").ToString, dRow.Item("VoucherName").ToString, dRow.Item("ParentVoucher").ToString))
            Next
            ' Selecting index 0 needs at least one order type row. With none, this throws, Invoke
            ' passes the exception back to the worker, and bw_RunWorkerCompleted reports it.
            cboOrderType.SelectedIndex = 0
            FillItemData(cboParty, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [AccountGroup]='SUPPLIER'", False)
            ' <ALL> is inserted as a plain string ahead of the loaded ledgers, which is why
            ' btnShow_Click compares the text before casting.
            cboParty.Items.Insert(0, "<ALL>")
            cboParty.SelectedIndex = 0
            ' Salesmen come from employees designated SALES MAN and show their EmpCode. <ALL> is
            ' placed first, as for parties.
            FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", False)
            cboSalesMan.Items.Insert(0, "<ALL>") : cboSalesMan.SelectedIndex = 0
            FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories]", True)
            FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", True)
            ' Items are bound through a dictionary keyed by ItemID text, with key "0" for <ALL>. A
            ' repeated ItemID in dtIM would make Add throw and stop the fill.
            Dim dict As New Dictionary(Of String, String)
            dict.Add("0", "<ALL>")
            For Each dRow As DataRow In dtIM.Rows
                dict.Add(CStr(dRow("ItemID")), CStr(dRow("ItemName")))
            Next
            ' A BindingSource over the dictionary exposes KeyValuePair entries, which is the type
            ' btnShow_Click casts cboItem.SelectedItem to.
            cboItem.DataSource = New BindingSource(dict, Nothing)
            cboItem.DisplayMember = "Value"
            cboItem.ValueMember = "Key"
            cboItem.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and only hands off to AccessControl, which moves the real work
    ''' onto the UI thread.
    ''' </summary>
    Private Sub bw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub

    ''' <summary>
    ''' Shows any exception raised during the fill. The surrounding Try block ignores errors that
    ''' occur while showing that message.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            If e.Error IsNot Nothing Then MsgBox(e.Error.Message, MsgBoxStyle.Information)
        Catch ex As Exception
        End Try

    End Sub
End Class
