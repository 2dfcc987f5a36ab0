' Runs the purchase reports: the tree node chosen in trvMain sets which report btnShow_Click
' builds, and trvMain_AfterSelect shows only the filter combos that report reads. On load the
' fixed combos are filled on the UI thread, and the background worker calls AccessControl, which
' marshals back to the UI thread to fill the supplier, salesman, voucher type, category,
' manufacturer, cost center and item lists from the database. btnShow_Click joins the chosen
' filters into one SQL string, opens a new frmReports as an MDI child of frmMain and passes it the
' query and a caption through LoadWindow. Every report adds a cost center condition taken from
' cboCostCenter. The lookup combos therefore have to be filled before Show is clicked.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.ComponentModel

Public Class frmPurchaseReport

    Dim dtItem As DataTable
    Dim itemLoad As Boolean

    ''' <summary>
    ''' Builds and opens one report per click. It checks permission first, then turns the From/To
    ''' pickers into a date range and branches on the selected node's Name. Each branch sets each
    ''' filter fragment either to an empty string or to a string that starts with " AND ", so the
    ''' fragments can be joined in any order after the fixed WHERE text. Any exception in a branch
    ''' ends in the message box in the Catch.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShow.Click
        ' CheckPermission gets the report key "PurchaseReport"; a False result leaves before any
        ' query or window is created.
        If Not CheckPermission("PurchaseReport", 0) Then
            Return
        End If
        Dim sqlstr As String, Supplier As String, frsstr As String, secstr As String, thirdstr As String, Caption As String, hdnCaption As String
        Dim SelString As String, HdnString As String, d1 As Date, d2 As Date
        ' d1 is midnight of the From day and d2 is moved to 23:59:59 of the To day. This lets
        ' BETWEEN include vouchers stamped at any time on the last day; a To value at 00:00
        ' becomes 23:59:59 of the same day.
        d1 = dtpFrom.Value.Date : d2 = dtpTo.Value.Date : d2 = d2.AddHours(23) : d2 = d2.AddMinutes(59) : d2 = d2.AddSeconds(59)
        ' The report window is created before the branch runs, so each branch configures and shows
        ' the same instance. A branch that exits early, or a node name with no Case, leaves it
        ' unshown.
        Dim frmPRpt As New frmReports
        Try
            ' This connection is used only by the category branch, to read child categories before
            ' the main query is built.
            Dim mobjclsCon As New clsdbConnect
            '*****************************Daybook**************Supplier Wise
            Select Case trvMain.SelectedNode.Name
                ' Supplier day book: one row per purchase voucher from tblPurchase header totals,
                ' filtered by supplier, mode of payment, voucher type and cost center.
                Case "DayBookSupplier"
                    ' "<ALL>" is the entry AccessControl inserts at index 0. Choosing it leaves
                    ' the fragment empty, so no supplier condition is added.
                    If cboSupplier.Text = "<ALL>" Then
                        Supplier = "" : Caption = "Purchase Report - Supplier Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' The selected item is a ValueDescriptionPair and its Value is joined in
                        ' without quotes, so the id is compared as a number against LedgerID.
                        Supplier = " AND [LedgerID]=" & DirectCast(cboSupplier.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Purchase Report - Supplier [" & cboSupplier.Text & "] From [" & d1 & "] To [" & dtpTo.Value.Date.ToShortDateString & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                        SelString = ""
                    Else
                        ' Single quotes in the text are doubled so the value stays one SQL string
                        ' literal; for example Don't becomes 'Don''t'.
                        SelString = " and [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If

                    ' No "<ALL>" entry is added to cboCostCenter, so this condition is always
                    ' applied. An empty selection makes the cast return Nothing, and .Value then
                    ' throws into the Catch.
                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    ' Ordering by VchDate and then VchId keeps vouchers from the same day in id
                    ' order.
                    sqlstr = "SELECT [VchId],[VchDate],[VchNo],[Party] AS [Supplier],[MOP],[TaxType] AS [Tax Type],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblPurchase] WHERE [VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "'" & HdnString & Supplier & SelString & CostCenter & " ORDER BY [VchDate],[VchId]"

                    ' The grid column is hidden and SetWindow is given the voucher type before the
                    ' window is shown and loaded; FrozenCols is set only after LoadWindow.
                    frmPRpt.grd.Column(1).Visible = False 'VchNo
                    frmPRpt.SetWindow("Purchase", cboVchType.Text)
                    frmPRpt.MdiParent = frmMain
                    frmPRpt.Show()
                    frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "4", "6,7,8,9,10,11")
                    frmPRpt.grd.FrozenCols = 2

                ' Uses the same filters as DayBookSupplier. Its select list adds the FreightCharge
                ' and Costfactor columns before OtherExpense, while it passes LoadWindow the same
                ' column lists.
                Case "DaybookSupplierDetail"

                    If cboSupplier.Text = "<ALL>" Then
                        Supplier = "" : Caption = "Purchase Report - Supplier Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        Supplier = " AND [LedgerID]=" & DirectCast(cboSupplier.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Purchase Report - Supplier [" & cboSupplier.Text & "] From [" & d1 & "] To [" & dtpTo.Value.Date.ToShortDateString & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                        SelString = ""
                    Else
                        SelString = " and [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If

                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    sqlstr = "SELECT [VchId],[VchDate],[VchNo],[Party] AS [Supplier],[MOP],[TaxType] AS [Tax Type],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[FreightCharge] AS [Freight Charge],[Costfactor] AS [Cost factor],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblPurchase] WHERE [VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "'" & HdnString & Supplier & SelString & CostCenter & " ORDER BY [VchDate],[VchId]"
                    frmPRpt.grd.Column(1).Visible = False 'VchNo
                    frmPRpt.SetWindow("Purchase", cboVchType.Text)
                    frmPRpt.MdiParent = frmMain
                    frmPRpt.Show()
                    frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "4", "6,7,8,9,10,11")
                    frmPRpt.grd.FrozenCols = 2

                ' Item detail per supplier: the comma join with the VchID equality in WHERE gives
                ' one row per detail line, with the header fields repeated on each line.
                Case "DaybookSupplierItem"
                    If cboSupplier.Text = "<ALL>" Then
                        Supplier = "" : Caption = "Purchase Report - Supplier Wise Item Detail [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' LedgerID is left unqualified. This works only while tblPurchaseDetails
                        ' has no column of that name, because both tables are in the FROM list.
                        Supplier = " AND [LedgerID] =" & DirectCast(cboSupplier.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Purchase Report - Supplier Wise Item Detail From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If

                    If cboMOP.Text <> "<ALL>" Then
                        SelString = " AND [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If

                    Dim CostCenter As String = " AND [CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
                    ' Taxable is computed per line as TaxableAmt minus NonTaxableAmt; a line with
                    ' 1000 and 200 shows Taxable 800 and NonTaxable 200.
                    sqlstr = "SELECT [tblPurchase].[VchID],[tblPurchase].[VchType],[tblPurchase].[VchNo],[tblPurchase].[VchDate] AS [Date],[tblPurchase].[MOP],[tblPurchase].[Party] AS [Supplier],[tblPurchase].[OtherExpense] AS [Other Expense],[tblPurchase].[Discount] AS [Cash Discount],[tblPurchase].[RoundOff],[tblPurchase].[BillAmount] AS [Bill Amount],[tblPurchaseDetails].[ItemCode] AS [Item Code],[tblPurchaseDetails].[ItemName] AS [Item Name],[tblPurchaseDetails].[Qty],[tblPurchaseDetails].[PRate],([tblPurchaseDetails].[TaxableAmt]-[tblPurchaseDetails].[NonTaxableAmt]) AS [Taxable],[tblPurchaseDetails].[NonTaxableAmt] AS [NonTaxable],[tblPurchaseDetails].[TaxPer] AS [Tax(%)],[tblPurchaseDetails].[TaxAmount] AS [Tax Amount],[tblPurchaseDetails].[NetAmt] AS [Net Amount] FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] AND [tblPurchase].[VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "'" & Supplier & HdnString & CostCenter & " ORDER BY [tblPurchase].[VchID]"
                    frmPRpt.grd.Column(1).Visible = False 'VchNo
                    frmPRpt.SetWindow("Purchase", cboVchType.Text)
                    frmPRpt.MdiParent = frmMain
                    frmPRpt.Show()
                    frmPRpt.Activate()
                    ' This branch passes three column positions and an empty second list, unlike
                    ' the header-level reports.
                    frmPRpt.LoadWindow(sqlstr, Caption, "6,11,12", "")
                    ' Four columns are frozen and column 2 is hidden after the load, so the
                    ' voucher id, date and supplier stay in view while scrolling.
                    frmPRpt.grd.FrozenCols = 4
                    frmPRpt.grd.Column(2).Visible = False

                    '*****************************Daybook**************SalesMan Wise
                Case "DayBookSalesMan"
                    ' Salesman day book: the same header query as the supplier report, but
                    ' filtered on SalesManID. The Supplier variable is reused to hold that
                    ' condition.
                    If cboSalesMan.Text = "<ALL>" Then
                        Supplier = "" : Caption = "Purchase Report - SalesMan Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        ' cboSalesMan is filled from EmpID/EmpCode, so the condition compares
                        ' SalesManID with the employee id.
                        Supplier = " AND [SalesManID]=" & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        Caption = "Purchase Report - SalesMan [" & cboSalesMan.Text & "] From [" & d1 & "] To [" & dtpTo.Value.Date.ToShortDateString & "]"
                    End If
                    If cboMOP.Text = "<ALL>" Then
                        SelString = ""
                    Else
                        SelString = " and [MOP]='" & cboMOP.Text.Replace("'", "''") & "' "
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    sqlstr = "SELECT [VchId],[VchDate],[VchNo],[Party] AS [Supplier],[MOP],[TaxType] as [Tax Type],[Qty],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[NonTaxableAmt] AS [Non Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblPurchase]  WHERE [VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "'" & HdnString & Supplier & SelString & CostCenter & " ORDER BY [VchDate],[VchId]"
                    frmPRpt.grd.Column(1).Visible = False 'VchNo
                    frmPRpt.SetWindow("Purchase", cboVchType.Text)
                    frmPRpt.MdiParent = frmMain
                    frmPRpt.Show()
                    frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "4", "6,7,8,9,10,11")
                    frmPRpt.grd.FrozenCols = 2
                ' Item summary: detail lines are grouped per item code and name, with quantity and
                ' amounts summed over every voucher in range.
                Case "DayBookItem"


                    '*****************************Daybook**************Item Wise
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        ' Any voucher type other than "<ALL>" narrows to the literal 'Purchase',
                        ' not to the text chosen in cboVchType.
                        HdnString = " AND [tblPurchase].[VchType]='Purchase'"
                    End If
                    ' An empty item text stops with a message. This check runs after HdnString is
                    ' set, and Exit Sub leaves the report window unshown.
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    Dim ItemStr As String = ""
                    If cboItem.Text <> "<ALL>" Then
                        ' cboItem is bound to a Dictionary through a BindingSource, so
                        ' SelectedItem is a KeyValuePair whose Key is the ItemID, joined in
                        ' unquoted.
                        ItemStr = " AND [tblPurchaseDetails].[ItemID]=" & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    ' Rate is a plain AVG of PRate over lines, not weighted by quantity: lines at
                    ' rate 10 for qty 1 and rate 20 for qty 9 show Rate 15, while the cost per
                    ' unit is 19.
                    sqlstr = "SELECT [tblPurchaseDetails].[ItemCode] AS [Item Code],[tblPurchaseDetails].[ItemName] AS [Item Name],SUM([tblPurchaseDetails].[Qty]) AS Qty,AVG([tblPurchaseDetails].[PRate]) AS Rate,SUM([tblPurchaseDetails].[GrossAmt]) AS [Gross Amount],SUM([tblPurchaseDetails].[DiscountAmt]) AS [Item Discount],SUM([tblPurchaseDetails].[TaxableAmt]) AS [Taxable],SUM([tblPurchaseDetails].[NonTaxableAmt]) AS [Non Taxable],SUM([tblPurchaseDetails].[TaxAmount]) AS [Tax Amount],SUM([tblPurchaseDetails].[NetAmt]) AS [Net Amount] FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID]  AND [tblPurchase].[VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "' " & ItemStr & HdnString & CostCenter & " GROUP BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName] ORDER BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName]"
                    Caption = "Purchase Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' This summary calls neither SetWindow nor any column hiding, so frmReports
                    ' shows every selected column.
                    frmPRpt.MdiParent = frmMain : frmPRpt.Show() : frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "1,2", "")
                ' The same per-item aggregate as DayBookItem, narrowed by the supplier on the
                ' purchase header instead of by item.
                Case "SummarySupplierItem"

                    '*****************************Daybook**************Supplier Wise Item
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [tblPurchase].[VchType]='Purchase'"
                    End If
                    ' SuppWnS stays empty for "<ALL>", so all suppliers' lines are grouped
                    ' together per item.
                    Dim SuppWnS As String = ""
                    If cboSupplier.Text <> "<ALL>" Then
                        SuppWnS = " AND [tblPurchase].[LedgerID]=" & DirectCast(cboSupplier.SelectedItem, ValueDescriptionPair).Value
                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    sqlstr = "SELECT [tblPurchaseDetails].[ItemCode] AS [Item Code],[tblPurchaseDetails].[ItemName] AS [Item Name],SUM([tblPurchaseDetails].[Qty]) AS Qty,AVG([tblPurchaseDetails].[PRate]) AS Rate,SUM([tblPurchaseDetails].[GrossAmt]) AS [Gross Amount],SUM([tblPurchaseDetails].[DiscountAmt]) AS [Item Discount],SUM([tblPurchaseDetails].[TaxableAmt]) AS [Taxable],SUM([tblPurchaseDetails].[NonTaxableAmt]) AS [Non Taxable],SUM([tblPurchaseDetails].[TaxAmount]) AS [Tax Amount],SUM([tblPurchaseDetails].[NetAmt]) AS [Net Amount] FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID]  AND [tblPurchase].[VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "' " & SuppWnS & HdnString & CostCenter & " GROUP BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName] ORDER BY [tblPurchaseDetails].[ItemCode],[tblPurchaseDetails].[ItemName]"
                    ' The caption shows the supplier text as it stands, including "<ALL>".
                    Caption = "Purchase Report - Supplier [" & cboSupplier.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmPRpt.MdiParent = frmMain : frmPRpt.Show() : frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "1,2", "")
                ' Bill list for an item: one row per voucher that has at least one matching detail
                ' line. Header columns are in GROUP BY so each appears once per voucher.
                Case "DaybookItemBill"
                    '*****************************Daybook**************Item Wise
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        ' Unlike DayBookItem, this branch filters on the voucher type text
                        ' actually chosen, with quotes doubled.
                        HdnString = " AND [tblPurchase].[VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    Dim ItemStr As String = ""
                    If cboItem.Text <> "<ALL>" Then
                        ItemStr = " AND [tblPurchaseDetails].[ItemID]=" & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    ' Qty and Rate come only from the detail lines that pass the item filter,
                    ' while Gross, Discount, Tax, Net and Bill amounts are whole-voucher header
                    ' totals. A bill with two items shows one item's quantity next to the full
                    ' bill amount.
                    sqlstr = "SELECT [tblPurchase].[VchID],[tblPurchase].[VchDate],[tblPurchase].[VchNo],[tblPurchase].[Party] AS [Supplier],SUM([tblPurchaseDetails].[Qty]) AS Qty,AVG([tblPurchaseDetails].[PRate]) AS [Rate],[tblPurchase].[GrossAmt] AS [Gross Amount],[tblPurchase].[ItemDiscount] AS [Item Discount],[tblPurchase].[TaxAmt] AS [Tax Amount],[tblPurchase].[NetAmt] AS [Net Amount],[tblPurchase].[BillAmount] As [Bill Amount] FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID]  AND [tblPurchase].[VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "' " & ItemStr & HdnString & CostCenter & " GROUP BY [tblPurchase].[VchID],[tblPurchase].[VchNo],[tblPurchase].[Party],[tblPurchase].[VchDate],[tblPurchase].[GrossAmt],[tblPurchase].[ItemDiscount],[tblPurchase].[TaxAmt],[tblPurchase].[NetAmt],[tblPurchase].[BillAmount] ORDER BY [tblPurchase].[VchDate]"
                    frmPRpt.grd.Column(1).Visible = False 'VchNo
                    frmPRpt.SetWindow("Purchase", cboVchType.Text)
                    Caption = "Purchase Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmPRpt.MdiParent = frmMain : frmPRpt.Show() : frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "4", "")

                ' Category summary: detail lines are joined to tblItemMaster and tblCategories and
                ' grouped per category name.
                Case "DayBookCategory"
                    If cboCategory.Text = "" Then
                        MsgBox("Please enter Category", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [tblPurchase].[VchType]='Purchase'"
                    End If
                    Dim SuppWnS As String = ""
                    ' A specific category is widened to include its direct children; grandchildren
                    ' are not looked up.
                    If cboCategory.Text <> "<ALL>" Then
                        SuppWnS = " AND [tblCategories].[CategoryID]=" & DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value

                        ' Child categories are those whose ParentID equals the selected id.
                        sqlstr = "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [ParentID]=" & _
                                DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value
                        Dim dt As DataTable = mobjclsCon.GetDataTable(sqlstr, False)
                        Dim SqlstrCategory As String = ""
                        Dim boolcategory As Boolean = False
                        ' Each child id is added as ",id". For example, selecting 5 with children
                        ' 8 and 9 gives ",8,9", so the condition becomes IN (5,8,9).
                        For Each dr As DataRow In dt.Rows
                            SqlstrCategory = SqlstrCategory & "," & dr.Item("CategoryID").ToString
                            boolcategory = True
                        Next
                        ' With no children the loop never sets boolcategory, and the plain
                        ' equality from above is kept.
                        If boolcategory Then
                            SuppWnS = " AND [tblCategories].[CategoryID] IN (" & DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value & SqlstrCategory & ")"
                        End If

                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    ' The comma joins act as inner joins, so lines whose item has no matching
                    ' master row or category row are left out of the totals.
                    sqlstr = "SELECT [tblCategories].[Category],SUM([tblPurchaseDetails].[Qty]) AS Qty,AVG([tblPurchaseDetails].[PRate]) AS Rate,SUM([tblPurchaseDetails].[GrossAmt]) AS [Gross Amount],SUM([tblPurchaseDetails].[DiscountAmt]) AS [Item Discount],SUM([tblPurchaseDetails].[TaxableAmt]-[tblPurchaseDetails].[NonTaxableAmt]) AS [Taxable],SUM([tblPurchaseDetails].[NonTaxableAmt]) AS [Non Taxable],SUM([tblPurchaseDetails].[TaxAmount]) as [Tax Amount],SUM([tblPurchaseDetails].[NetAmt]) as [Net Amount] FROM [tblPurchase],[tblPurchaseDetails],[tblItemMaster],[tblCategories] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] and [tblPurchaseDetails].[ItemId]=[tblItemMaster].[ItemId] and [tblItemMaster].CategoryId=tblCategories.CategoryId  and [tblPurchase].[VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "'" & HdnString & CostCenter & SuppWnS & " group by tblCategories.Category ORDER BY tblCategories.Category"
                    Caption = "Purchase Report - Category [" & cboCategory.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmPRpt.MdiParent = frmMain : frmPRpt.Show() : frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "1", "")
                ' Manufacturer summary: the same shape as the category report, joined through
                ' tblItemMaster.MnfId to tblMnf and grouped per manufacturer name.
                Case "DayBookMnf"
                    If cboMnf.Text = "" Then
                        MsgBox("Please enter Manufacturer", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [tblPurchase].[VchType]='Purchase'"
                    End If
                    Dim SuppWnS As String = ""
                    ' Only one manufacturer is matched; manufacturers have no parent or child
                    ' expansion.
                    If cboMnf.Text <> "<ALL>" Then
                        SuppWnS = " AND [tblMnf].[MnfID]=" & DirectCast(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    sqlstr = "SELECT [tblMnf].[Mnf] as Manufacturer,SUM([tblPurchaseDetails].[Qty]) AS Qty,AVG([tblPurchaseDetails].[PRate]) AS Rate,SUM([tblPurchaseDetails].[GrossAmt]) AS [Gross Amount],SUM([tblPurchaseDetails].[DiscountAmt]) AS [Item Discount],SUM([tblPurchaseDetails].[TaxableAmt]-[tblPurchaseDetails].[NonTaxableAmt]) AS [Taxable],SUM([tblPurchaseDetails].[NonTaxableAmt]) AS [Non Taxable],SUM([tblPurchaseDetails].[TaxAmount]) as [Tax Amount],SUM([tblPurchaseDetails].[NetAmt]) as [Net Amount]  FROM [tblPurchase],[tblPurchaseDetails],[tblItemMaster],[tblMnf] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] and [tblPurchaseDetails].[ItemId]=[tblItemMaster].[ItemId] AND [tblItemMaster].[MnfId]=[tblMnf].[MnfId]  AND [tblPurchase].[VchDate] BETWEEN '" & d1 & "' AND '" & d2 & "'" & HdnString & CostCenter & SuppWnS & " GROUP BY [tblMnf].[Mnf] ORDER BY [tblMnf].[Mnf]"
                    Caption = "Purchase Report - Manufacturer [" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmPRpt.MdiParent = frmMain : frmPRpt.Show() : frmPRpt.Activate()
                    frmPRpt.LoadWindow(sqlstr, Caption, "1", "")
                ' Bill-wise profit: one row per voucher, with profit counted as MRP value minus
                ' the value at a rate column chosen in cboRate.
                Case "BillWiseProfit"
                    '**************Daybook Bill Wise Profit
                    If cboSupplier.Text = "<ALL>" Then
                        Supplier = "" : Caption = "Purchase Report - Supplier Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        Supplier = " AND [LedgerID]=" & DirectCast(cboSupplier.SelectedItem, ValueDescriptionPair).Value
                        ' This caption uses d1 for the From part, so it shows the DateTime's
                        ' default text rather than the picker text.
                        Caption = "Purchase Report - Supplier [" & cboSupplier.Text & "] From [" & d1 & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        HdnString = ""
                    Else
                        HdnString = " AND [tblPurchase].[VchType]='" & cboVchType.Text.Replace("'", "''") & "'"
                    End If

                    Dim CostCenter As String = " AND [tblPurchase].[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value

                    ' cboRate's text is placed in brackets as a column name of tblPurchaseDetails,
                    ' so its items must be column names there. Gross Profit(%) divides by
                    ' BillAmount; with qty 10, MRP 12 and rate 10 the profit is 20, which is 20 on
                    ' a bill of 100.
                    sqlstr = "SELECT [tblPurchase].[VchID],[tblPurchase].[VchDate],[tblPurchase].[VchNo],[tblPurchase].[VchType],[tblPurchase].[Party] AS [Supplier],[tblPurchase].[BillAmount] AS [Bill Amount],SUM(([tblPurchaseDetails].[Qty]*[tblPurchaseDetails].[MRP]) - ([tblPurchaseDetails].[" & cboRate.Text & "]*[tblPurchaseDetails].[Qty]))  AS [Gross Profit],(SUM(([tblPurchaseDetails].[Qty]*[tblPurchaseDetails].[MRP]) - ([tblPurchaseDetails].[" & cboRate.Text & "]*[tblPurchaseDetails].[Qty]))*100)/([tblPurchase].[BillAmount])  AS [Gross Profit(%)] FROM [tblPurchase],[tblPurchaseDetails] WHERE [tblPurchase].[VchId]=[tblPurchaseDetails].[VchID] " & HdnString & CostCenter & Supplier & " AND [tblPurchase].[VchDate] between '" & d1 & "' and '" & d2 & "' GROUP BY [tblPurchase].[VchID],[tblPurchase].[VchNo],[tblPurchase].[VchDate],[tblPurchase].[VchType],[tblPurchase].[Party],[tblPurchase].[BillAmount] ORDER BY [VchId]"

                    frmPRpt.grd.Column(1).Visible = False 'VchNo
                    frmPRpt.SetWindow("Purchase", cboVchType.Text)
                    frmPRpt.MdiParent = frmMain
                    frmPRpt.Show()
                    frmPRpt.Activate()
                    ' Here the second list names columns 4 and 5, and no FrozenCols is set for
                    ' this report.
                    frmPRpt.LoadWindow(sqlstr, Caption, "5", "4,5")
            End Select
        Catch ex As Exception
            ' Errors from any branch, such as a failed query or a null selected item, are shown
            ' only as a message, and the window may already be visible.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form. F5 calls the Show handler directly, passing the KeyEventArgs as its
    ''' EventArgs.
    ''' </summary>
    Private Sub frmPurchaseReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The worker starts first. AccessControl marshals onto the UI thread, which is busy running
    ''' this handler, so the database fills take place only after Load returns. Meanwhile the fixed
    ''' combos and the pickers are set here.
    ''' </summary>
    Private Sub frmPurchaseReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bw.RunWorkerAsync()
        Dim slctStr As String

        ' Mode-of-payment choices are fixed here; btnShow_Click tests for the "<ALL>" entry at
        ' index 0.
        cboMOP.Items.Add("<ALL>")
        cboMOP.Items.Add("Cash")
        cboMOP.Items.Add("Credit")
        cboMOP.SelectedIndex = 0
        cboTaxType.Items.Add("<ALL>")
        cboTaxType.Items.Add("VAT")
        cboTaxType.Items.Add("<NONE>")
        cboTaxType.SelectedIndex = 0
        ' cboRate has no items added here, so index 0 must already exist in its designer list, or
        ' this line throws.
        cboRate.SelectedIndex = 0
        trvMain.ExpandAll()
        ' Selecting the first child of the first root node raises AfterSelect, which sets which
        ' filter controls start visible.
        trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)

        Try
            ' MinDate is set before Value and MaxDate after it. Any exception from a value outside
            ' the range is swallowed, and the pickers keep what was set up to that point.
            dtpFrom.MinDate = FyStartDate
            dtpFrom.Value = LoginDate
            dtpFrom.MaxDate = FyEndDate

            dtpTo.MinDate = FyStartDate
            dtpTo.Value = LoginDate
            dtpTo.MaxDate = FyEndDate
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles filter controls to match the report each node builds. A name with no Case, such as a
    ''' parent node, leaves the previous visibility as it was.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        Select Case trvMain.SelectedNode.Name
            Case "DayBookSupplier"
                cboMOP.Visible = True : lblMOP.Visible = True : lblMOP.Text = "MOP :"
                cboTaxType.Visible = False
                cboSupplier.Visible = True
                ' cboTaxType is hidden in every report case; the Show queries never read it.
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Supplier :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "DaybookSupplierDetail"
                cboMOP.Visible = True : lblMOP.Visible = True : lblMOP.Text = "MOP :"
                cboTaxType.Visible = False
                cboSupplier.Visible = True
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Supplier :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "DaybookSupplierItem"
                cboMOP.Visible = True : lblMOP.Visible = True : lblMOP.Text = "MOP :"
                cboTaxType.Visible = False
                cboSupplier.Visible = True
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Supplier :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "DayBookSalesMan"
                cboMOP.Visible = True : lblMOP.Visible = True : lblMOP.Text = "MOP :"
                cboTaxType.Visible = False
                cboSupplier.Visible = False
                cboSalesMan.Visible = True : cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "SalesMan :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "DayBookItem"
                cboMOP.Visible = False : lblMOP.Visible = False
                cboTaxType.Visible = False
                cboSupplier.Visible = False
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "DaybookItemBill"
                cboMOP.Visible = False : lblMOP.Visible = False
                cboTaxType.Visible = False
                cboSupplier.Visible = False
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = True : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Item :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "SummarySupplierItem"
                cboMOP.Visible = True : lblMOP.Visible = True : lblMOP.Text = "MOP :"
                cboTaxType.Visible = False
                cboSupplier.Visible = True
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Supplier :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "DayBookCategory"
                cboMOP.Visible = False : lblMOP.Visible = False
                cboTaxType.Visible = False
                cboSupplier.Visible = False
                cboSalesMan.Visible = False : cboCategory.Visible = True : cboItem.Visible = False : cboMnf.Visible = False : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Category :"
                lblRate.Visible = False
                cboRate.Visible = False
            Case "DayBookMnf"
                cboMOP.Visible = False : lblMOP.Visible = False
                cboTaxType.Visible = False
                cboSupplier.Visible = False
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = True : cboTaxType.Visible = False
                lblWise.Visible = True : lblWise.Text = "Manufacturer :"
                lblRate.Visible = False
                cboRate.Visible = False
            ' Only this report shows lblRate and cboRate, because the profit query uses cboRate's
            ' text as the rate column.
            Case "BillWiseProfit"
                cboMOP.Visible = False : lblMOP.Visible = False
                cboTaxType.Visible = False
                cboSupplier.Visible = True
                cboSalesMan.Visible = False : cboCategory.Visible = False : cboItem.Visible = False : cboMnf.Visible = False
                lblWise.Visible = True : lblWise.Text = "Supplier :"
                lblRate.Visible = True
                cboRate.Visible = True
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Re-centres the form within frmMain whenever it is resized. The Double results are rounded
    ''' when assigned to Left and Top.
    ''' </summary>
    Private Sub frmPurchaseReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub

    ''' <summary>
    ''' This handler, like the other KeyDown handlers below, passes the key event to the shared
    ''' SetFocus helper.
    ''' </summary>
    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboItem.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboMnf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMnf.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboMOP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMOP.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboSupplier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSupplier.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboTaxMode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboTaxType.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        Call SetFocus(e)
    End Sub

    Private Sub cboVchType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboVchType.KeyDown
        Call SetFocus(e)
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. AccessControl sends itself back to the UI thread, so the worker
    ''' only waits for the fills to finish.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub
    ''' <summary>
    ''' Fills every lookup combo that btnShow_Click casts from. The SELECTs read id then text,
    ''' matching the ValueDescriptionPair casts, and "&lt;ALL&gt;" is inserted at index 0 where a
    ''' report can skip that filter.
    ''' </summary>
    Private Sub AccessControl()
        ' Called from the worker this is True, and Invoke runs the method again on the UI thread.
        ' There the Else part does the control work.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            ' The supplier list takes ledgers in the SUPPLIER account group, plus any ledger whose
            ' CS flag is 'True'.
            Call FillItemData(cboSupplier, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='SUPPLIER' OR [CS]='True'", False)
            ' "<ALL>" is inserted after the fill so it sits above every database row at index 0.
            cboSupplier.Items.Insert(0, "<ALL>") : cboSupplier.SelectedIndex = 0
            Call FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", False)
            cboSalesMan.Items.Insert(0, "<ALL>") : cboSalesMan.SelectedIndex = 0
            ' Voucher types are limited to active ones under Purchase or ReceiptNote, in VchOrder
            ' order. No "<ALL>" is inserted, so index 0 is the first type returned.
            Call FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='Purchase' OR [ParentVoucher]='ReceiptNote') ORDER BY [VchOrder]", False)
            cboVchType.SelectedIndex = 0
            Call FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories]", False)
            cboCategory.Items.Insert(0, "<ALL>") : cboCategory.SelectedIndex = 0
            Call FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", False)
            cboMnf.Items.Insert(0, "<ALL>") : cboMnf.SelectedIndex = 0
            ' Cost centers get True as FillItemData's last argument and no "<ALL>" entry, matching
            ' the unconditional cost center condition in every report.
            Call FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)

            ' The "0" key stands for "<ALL>". btnShow_Click tests the displayed text, not this
            ' key, before building the item condition.
            Dim dict As New Dictionary(Of String, String)
            dict.Add("0", "<ALL>")
            ' dtIM is a table held outside this form. Dictionary.Add throws on a repeated ItemID,
            ' and the id and code values are converted to String for the keys and values.
            For Each drIM As DataRow In dtIM.Rows
                dict.Add(drIM.Item("ItemID"), drIM.Item("ItemCode"))
            Next
            ' Binding through a BindingSource makes each item a KeyValuePair(Of String, String),
            ' the type btnShow_Click casts SelectedItem to. The list shows the item code and keeps
            ' the id as the value.
            cboItem.DataSource = New BindingSource(dict, Nothing)
            cboItem.DisplayMember = "Value"
            cboItem.ValueMember = "Key"
            cboItem.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Reads the worker's error message into a local that is not used. With no error, e.Error is
    ''' Nothing, and the exception raised is caught and ignored.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim Str As String = e.Error.Message
        Catch ex As Exception
        End Try
    End Sub
End Class
