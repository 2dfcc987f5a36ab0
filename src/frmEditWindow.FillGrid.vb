' Fills the grid grd with the list chosen in the tree trvMain, narrowed by the dtpFrom–dtpTo dates
' and by the search text boxes. FillGrid runs two Select Case blocks in turn. The first matches
' the selected node's Text against master lists such as Category or Ledger. The second matches its
' Tag against voucher kinds and uses the node's Name as the VchType filter. Each branch runs a
' SELECT through obj.ExcuteSelectQuery, keeps the DataSet in the form field ds, binds its first
' table to grd, sizes and hides columns, and shows the filter boxes that the branch reads; columns
' from 2 onward are then locked.
Imports Newtonsoft.Json.Linq
Imports FlexCell.Grid
Imports System.Data.SqlClient
Partial Public Class frmEditWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires trvMain.SelectedNode to be set. The text boxes are read on each call, so calling
    ''' this again after the user types re-runs the query with the new filter. Neither Select Case
    ''' has a Case Else: a node that matches nothing leaves the grid's current contents in place,
    ''' and the locking loop at the end still runs.
    ''' </summary>
    Public Sub FillGrid()
        ' dt1 is the From date with its time cut to midnight. It is later written without a time,
        ' so the database reads it as the start of that day.
        Dim dt1 As Date = dtpFrom.Value.Date
        Dim dt2 As Date = dtpTo.Value.Date
        ' These three steps move dt2 to 23:59:59 on the To date, so BETWEEN takes in the whole
        ' last day. With From and To both 5 Mar, the range is 05-Mar 00:00:00 to 05-Mar 23:59:59.
        dt2 = dt2.AddHours(23)
        dt2 = dt2.AddMinutes(59)
        dt2 = dt2.AddSeconds(59)
        ' Holds the SQL text for the branches that build their query before running it (Users and
        ' Sales). It stays empty elsewhere.
        Dim Value As String = ""
        Try
            ' First block, keyed on the node's visible Text. Every branch follows the same order:
            ' query, bind, set widths, hide column 1. Column indexes count the query's fields from
            ' 1, so Column(1) is always the ID field.
            Select Case trvMain.SelectedNode.Text
                Case "Category"
                    ' The row whose Category equals '<NONE>' is left out. The ID DESC ordering
                    ' lists the newest rows first, as most lists here do.
                    ds = obj.ExcuteSelectQuery("SELECT [CategoryID],[Category],[Description] FROM [tblCategories] WHERE [Category]<>'<NONE>' ORDER BY [CategoryID] DESC", False)
                    ' Binding ds.Tables(0) replaces both the grid's rows and its columns. The
                    ' width and visibility calls must therefore come after this line, and they
                    ' throw if the query returned fewer columns than they index.
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 200
                    ' The ID stays in the bound table but is not shown. Here Column(2) is Category
                    ' and Column(3) is Description.
                    grd.Column(1).Visible = False
                Case "Manufacturer"
                    ' The alias Manufacturer becomes the grid header. The '<NONE>' row is
                    ' excluded, as in the Category list.
                    ds = obj.ExcuteSelectQuery("SELECT [MnfID],[Mnf] AS Manufacturer,[Description] FROM [tblMnf] WHERE [Mnf]<>'<NONE>' ORDER BY [MnfID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 200
                    grd.Column(1).Visible = False
                Case "Item"
                    ' Both LIKE tests must match. The Replace calls double each apostrophe so it
                    ' stays literal inside the quoted text. An empty box gives '%%', which matches
                    ' any non-NULL value. A % or _ typed by the user acts as a LIKE wildcard.
                    ds = obj.ExcuteSelectQuery("SELECT [ItemID],[ItemCode] AS [Item Code],[ItemName] AS [Item Name],[Category],[SRate] AS [S.Rate],[VAT],[Mnf],[Active] FROM [tblItemMaster] WHERE [ItemName] LIKE '%" & Replace(txtItemName.Text, "'", "''") & "%' AND [ItemCode] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' " & " ORDER BY [ItemID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 150
                    grd.Column(1).Visible = False
                    ' Shows the item code and item name boxes and hides the narration box used by
                    ' the voucher lists. This branch relabels lblItem because other branches reuse
                    ' the same box for different fields.
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "Item Code :"
                    txtItemName.Visible = True
                    lblItemName.Visible = True
                    lblNote.Visible = False
                    txtNarration.Visible = False
                Case "Account Group"
                    ' Only groups with AccountGroupID above 100 are listed.
                    ds = obj.ExcuteSelectQuery("SELECT [AccountGroupID],[AccountGroup] as [Account Group],[BaseGroup] as [Base Group] FROM [tblAccountGroup] WHERE [AccountGroupID]>100 ORDER BY [AccountGroupID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 200
                    grd.Column(1).Visible = False
                Case "Ledger"
                    ' Ledgers are listed in ascending ID order, unlike the other master lists, and
                    ' only from LedgerID 2 upward. No text filter applies here.
                    ds = obj.ExcuteSelectQuery("SELECT [LedgerID],[LedgerName] AS [Ledger Name],[AliasName] as [Alias Name],[AccountGroup] AS [Account Group],[Type],[OpBalance] AS [Op.Balance] FROM [tblLedger] WHERE [LedgerID]>1 ORDER BY [LedgerID]", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 150
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                Case "Customer"
                    ' The name filter comes from txtItem, which this branch relabels "Customer :".
                    ' Rows must have AccountGroup exactly 'CUSTOMER' and LedgerId above 101.
                    ' Column 5 is Tax Reg.No.
                    ds = obj.ExcuteSelectQuery("SELECT [LedgerID],[LedgerName] AS [Customer Name],[AliasName] as [Alias Name],[MobileNo] AS [Mobile No],[TaxRegNo] AS [Tax Reg.No],[OpBalance] as [Op.Balance],[CreditLimit] as [Credit Limit] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' AND [LedgerId]>101 AND [LedgerName] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' ORDER BY [LedgerID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 150
                    grd.Column(5).Width = 150
                    grd.Column(1).Visible = False

                    ' Only txtItem is shown here. txtItemName keeps whatever visibility it had
                    ' before, and this query does not read it.
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "Customer :"

                Case "Supplier"
                    ' The same query as Customer with 'SUPPLIER' as the group. The name filter is
                    ' again read from txtItem, relabelled "Supplier :".
                    ds = obj.ExcuteSelectQuery("SELECT [LedgerID],[LedgerName] AS [Supplier Name],[AliasName] as [Alias Name],[MobileNo] AS [Mobile No],[TaxRegNo] AS [Tax Reg.No],[OpBalance] as [Op.Balance],[CreditLimit] as [Credit Limit] FROM [tblLedger] WHERE [AccountGroup]='SUPPLIER' AND [LedgerId]>101 AND [LedgerName] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' ORDER BY [LedgerID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 150
                    grd.Column(5).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "Supplier :"
                Case "Area"
                    ' There is no ORDER BY, so rows come in whatever order the database returns
                    ' them.
                    ds = obj.ExcuteSelectQuery("SELECT [AreaID],[Area],[Description] FROM [tblArea] WHERE [Area]<>'<NONE>'", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 200
                    grd.Column(1).Visible = False
                Case "Salesman"
                    ' Only rows whose Designation is exactly 'SALES MAN' are listed, and the
                    ' '<DEFAULT>' employee code is excluded.
                    ds = obj.ExcuteSelectQuery("SELECT [EmpID],[EmpCode] AS [SalesMan Code],[EmpName] AS [SalesMan Name],[Active]  FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN' AND [EmpCode]<>'<DEFAULT>'", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 150
                    grd.Column(1).Visible = False
                Case "Voucher Type"
                    ' Ordered by VchOrder instead of by ID, and inactive types are listed too.
                    ' Columns 2 to 4 are the voucher name, type and parent.
                    ds = obj.ExcuteSelectQuery("SELECT [VchTypeId],[VoucherName] AS [Voucher Name],[VchType],[ParentVoucher] AS [Parent Voucher],[CostCenter],[Active] FROM [tblVchType]  ORDER BY [VchOrder]", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 180
                    grd.Column(3).Width = 180
                    grd.Column(4).Width = 180
                    grd.Column(1).Visible = False
                Case "Employee"
                    ' The same table as Salesman, but with every designation.
                    ds = obj.ExcuteSelectQuery("SELECT [EmpID],[EmpCode] AS [Employee Code],[EmpName] AS [Employee Name],[MobileNo],[Designation],[Salary],[CommissionPer] AS [Comm(%)],[Target],[Active] FROM [tblEmployeeMaster] WHERE [EmpCode]<>'<DEFAULT>'", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 150
                    grd.Column(5).Width = 120
                    grd.Column(1).Visible = False
                Case "Cost Center"
                    ' Leaves out the 'MAIN' cost center. Only the name column is widened.
                    ds = obj.ExcuteSelectQuery("SELECT [CostCenterId],[CostCenter],[Description],[Active] FROM [tblCostCenter] WHERE [CostCenter]<>'MAIN'", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(1).Visible = False
                Case "Size"
                    ' Keeps the grid's default widths. Only the ID is hidden.
                    ds = obj.ExcuteSelectQuery("SELECT [SizeId],[Size],[Active] FROM [tblSize] WHERE [Size]<>'<NA>' ORDER BY [SizeId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(1).Visible = False
                Case "Counter"
                    ' Leaves out the '<COUNTER>' row.
                    ds = obj.ExcuteSelectQuery("SELECT [CounterId],[Counter],[Active] FROM [tblCounter] WHERE [Counter]<>'<COUNTER>' ORDER BY [CounterId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(1).Visible = False
                Case "Unit"
                    ' Leaves out the 'BASIC' unit.
                    ds = obj.ExcuteSelectQuery("SELECT [UnitID],[Unit] FROM [tblUnit] WHERE [Unit]<>'BASIC' ORDER BY [UnitID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 120
                    grd.Column(1).Visible = False
                Case "Packing"
                    ' Lists every pack, with no filter.
                    ds = obj.ExcuteSelectQuery("SELECT [PackId],[ItemCode],[ItemName],[Active] FROM [tblPack] ORDER BY [PackId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 200
                    grd.Column(1).Visible = False
                Case "Offer"
                    ' Column 3 is Offer Name. The start and end dates show in the grid's default
                    ' date format, since no FormatString is set here.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[OfferName] AS [Offer Name],[OfferType],[OfferStartDate] AS [Start Date],[OfferEndDate] AS [End Date],[Active] FROM [tblItemOffer]  ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(3).Width = 200
                    grd.Column(1).Visible = False
                Case "Group Item"
                    ' Lists every group item, with no filter.
                    ds = obj.ExcuteSelectQuery("SELECT [GroupItemId],[ItemCode],[ItemName] FROM [tblGroupItem] ORDER BY [GroupItemId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 200
                    grd.Column(1).Visible = False
                Case "Users"
                    ' The comma join with the UserGroupID test in WHERE is an inner join, so a
                    ' user whose group ID has no tblUserGroup row is not listed. By default the
                    ' users dealer, trader and admin are hidden.
                    Value = "SELECT [UserId],[DisplayName] AS [Display Name],[UserName] AS [User Name],[tblUserGroup].[UserGroup] AS [User Group],[tblUser].[Active] FROM [tblUser],[tblUserGroup] WHERE [tblUser].[UserGroupID]=[tblUserGroup].[UserGroupID] AND [UserName]<>'dealer' AND [UserName]<>'trader' AND [UserName]<>'admin' ORDER BY [UserId] DESC"
                    ' When the logged-in UserName is dealer or trader, the admin row is listed as
                    ' well. The dealer and trader rows are left out in both versions.
                    If UserName = "dealer" Or UserName = "trader" Then Value = "SELECT [UserId],[DisplayName] AS [Display Name],[UserName] AS [User Name],[tblUserGroup].[UserGroup] AS [User Group],[tblUser].[Active] FROM [tblUser],[tblUserGroup] WHERE [tblUser].[UserGroupID]=[tblUserGroup].[UserGroupID] AND [UserName]<>'dealer' AND [UserName]<>'trader' ORDER BY [UserId] DESC"
                    ds = obj.ExcuteSelectQuery(Value, False)
                    grd.DataSource = ds.Tables(0)
                    ' Column 4 is User Group and column 5 is the Active flag.
                    grd.Column(2).Width = 200
                    grd.Column(3).Width = 180
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
            End Select
            ' Second block, keyed on the node's Tag. It runs even when the first block matched, so
            ' a node matching both ends with this block's grid. A node whose Tag is Nothing makes
            ' ToString throw, and control jumps to the Catch after the first block has already
            ' bound its list.
            Select Case trvMain.SelectedNode.Tag.ToString
                Case "SalesOrder"
                    ' The node's Name is inlined as the VchType value without quote doubling, so a
                    ' node Name must not contain an apostrophe. dt1 and dt2 are written as
                    ' dd-MMM-yyyy text (dt2 with its time), which the database reads the same
                    ' whatever the machine's date format.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [InvDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [InvNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%' " & " ORDER BY [InvId] DESC", False)
                    ' Column 3 is Date and column 4 is Customer. Column 3 gets a date-only format
                    ' below.
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    ' The leading spaces line this label up with "  Narration :" beside it.
                    lblItem.Text = "     InvNo :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                    lblNote.Text = "  Narration :"
                    ' Shows only the date part of InvDate. Refresh redraws the grid so the new
                    ' format appears at once.
                    grd.Column(3).FormatString = "dd-MMM-yyyy"
                    grd.Refresh()
                Case "Sales"
                    ' The join to tblSalesDetails lets the SerialNo filter test the invoice lines.
                    ' DISTINCT folds an invoice with several matching lines into one row. An
                    ' invoice with no detail lines never appears. Columns found in both tables
                    ' carry the tblSales prefix so the names are not ambiguous. The SerialNo test
                    ' is always in the SQL, even while its box is hidden.
                    Value = "SELECT DISTINCT [tblSales].[InvId],[InvNo],[InvDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[tblSales].[GrossAmt] AS [Gross Amount],[tblSales].[ItemDiscount] AS [Item Discount],[tblSales].[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[tblSales].[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount]  FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvId]=[tblSalesDetails].[InvId] AND [VchType]='" & trvMain.SelectedNode.Name & "' AND [InvDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [InvNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%' AND [SerialNo] LIKE '%" & Replace(txtSerialNo.Text, "'", "''") & "%'" & " ORDER BY [tblSales].[InvId] DESC"
                    ds = obj.ExcuteSelectQuery(Value, False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "     InvNo :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                    lblNote.Text = "  Narration :"
                    ' The serial number box is shown only when GSerialNo is True. This branch
                    ' never hides it, and its text filters the query either way.
                    If GSerialNo = True Then
                        lblSerialNo.Visible = True
                        txtSerialNo.Visible = True
                    End If
                    grd.Column(3).FormatString = "dd-MMM-yyyy"
                    grd.Refresh()
                Case "POS"
                    ' Same shape as SalesOrder, filtered by InvNo and Narration, with the node
                    ' Name as VchType.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] as [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [InvDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [InvNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%' " & " ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "     InvNo :"
                    lblNote.Text = "  Narration :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                    grd.Column(3).FormatString = "dd-MMM-yyyy"
                    grd.Refresh()
                Case "Quotation"
                    ' OtherExpense has no alias here, so its header reads differently from the
                    ' other sales lists.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] as [Item Discount],[TaxableAmt] as [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [InvDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [InvNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%'" & " ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "     InvNo :"
                    lblNote.Text = "  Narration :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                    grd.Column(3).FormatString = "dd-MMM-yyyy"
                    grd.Refresh()
                Case "SalesReturn"
                    ' Reads returns from tblStockJournal, whose key, number and date are VchID,
                    ' VchNo and VchDate. No FormatString is set, so the date shows in the grid's
                    ' default format.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[GrossAmt] AS [Gross Amount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblStockJournal] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [VchNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%' " & " ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    ' The number filter applies to VchNo in the stock journal and purchase lists.
                    lblItem.Text = "     VchNo :"
                    lblNote.Text = "  Narration :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                Case "PurchaseOrder"
                    ' The same columns and filters as Purchase below, from tblPurchase.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[Party] AS [Supplier],[MOP],[TaxType],[GrossAmt] AS [Gross Amount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblPurchase] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [VchNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%' " & " ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "     VchNo :"
                    lblNote.Text = "  Narration :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                Case "Purchase"
                    ' Column 4 is Supplier. Filters are VchNo from txtItem and Narration from
                    ' txtNarration.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[Party] AS [Supplier],[MOP],[TaxType],[GrossAmt] AS [Gross Amount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblPurchase] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [VchNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%' " & " ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "     VchNo :"
                    lblNote.Text = "  Narration :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                Case "PurchaseReturn"
                    ' The same as SalesReturn in structure, from tblStockJournal, with Supplier as
                    ' the party heading.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[Party] AS [Supplier],[MOP],[TaxType],[GrossAmt] AS [Gross Amount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblStockJournal] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [VchNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Narration] LIKE '%" & Replace(txtNarration.Text, "'", "''") & "%' " & " ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "     VchNo :"
                    lblNote.Text = "  Narration :"
                    lblNote.Visible = True
                    txtNarration.Visible = True
                Case "OpeningStock"
                    ' Only the VchType and date range filter this list. The search boxes are not
                    ' read and their visibility is left as it was.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[Qty],[Free],[Amount] FROM [tblPurchase] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(1).Visible = False
                Case "DeliveryNote"
                    ' The date range is the only filter besides VchType. Any text typed in the
                    ' search boxes is not read.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [InvDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                Case "ReceiptNote"
                    ' A purchase-side list from tblPurchase, filtered like DeliveryNote by VchType
                    ' and date only.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[Party] AS [Supplier],[MOP],[TaxType],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmount] AS [Bill Amount] FROM [tblPurchase] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                Case "Receipt"
                    ' Column 4 is Ledger, column 6 is SalesMan and column 7 is Narration. The same
                    ' query serves Payment, CreditNote and DebitNote, and only the node Name
                    ' differs.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate] AS [Date],[Ledger],[Amount],[SalesMan],[Narration] FROM [tblAccountsVoucher] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                    grd.Column(1).Visible = False
                Case "Payment"
                    ' Payment rows share tblAccountsVoucher with Receipt. They are told apart by
                    ' VchType alone.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate] AS [Date],[Ledger],[Amount],[SalesMan],[Narration]  FROM [tblAccountsVoucher] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                    grd.Column(1).Visible = False
                Case "Journal"
                    ' Column 4 shows VchType, and column 6, Narration, is widened.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate] AS [Date],[VchType],[Amount],[Narration] FROM [tblJournal] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(6).Width = 250
                    grd.Column(1).Visible = False
                Case "Contra"
                    ' Contra uses the same table and query as Journal. Only the node Name passed
                    ' as VchType differs.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate] AS [Date],[VchType],[Amount],[Narration] FROM [tblJournal] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(6).Width = 250
                    grd.Column(1).Visible = False
                Case "CreditNote"
                    ' Same query as Receipt with this node's VchType.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate] AS [Date],[Ledger],[Amount],[SalesMan],[Narration] FROM [tblAccountsVoucher] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                    grd.Column(1).Visible = False
                Case "DebitNote"
                    ' Same query as Receipt with this node's VchType.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate] AS [Date],[Ledger],[Amount],[SalesMan],[Narration]  FROM [tblAccountsVoucher] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                    grd.Column(1).Visible = False
                Case "PhysicalStock"
                    ' Column 8 is SalesMan and column 10 is Narration. The quantity and free
                    ' columns keep default widths.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[SalesMan],[GrossAmt] AS [Gross Amount],[Narration] FROM [tblStockJournal] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(8).Width = 150
                    grd.Column(10).Width = 200
                    grd.Column(1).Visible = False
                Case "Production"
                    ' There is no VchType test here, so every production voucher in the date range
                    ' is listed, whatever the node's Name.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate] AS [Date],[QtyIN],[QtyOut],[SalesMan],[Amount],[Narration]  FROM [tblProduction] WHERE [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(6).Width = 150
                    grd.Column(8).Width = 200
                    grd.Column(1).Visible = False
                Case "StockTransfer"
                    ' Columns 4 and 5 are the source and destination cost centers, and column 9 is
                    ' Narration.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate] AS [Date],[FromCostCenter] AS [Source CostCenter],[ToCostCenter] AS [Destination CostCenter],[Qty],[Amount],[SalesMan],[Narration] FROM [tblStockTransfer] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [VchDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(5).Width = 150
                    grd.Column(9).Width = 200
                    grd.Column(1).Visible = False
                Case "Service"
                    ' Gets the date-only format like the sales lists, but has no text filters.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [InvDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                    grd.Column(3).FormatString = "dd-MMM-yyyy"
                    grd.Refresh()
                Case "CashCounter"
                    ' Like Service, without the date format.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate] AS [Date],[Party] AS [Customer],[MOP],[TaxType],[GrossAmt] AS [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] AS [Taxable],[TaxAmt] AS [Tax Amount],[NetAmt] AS [Net Amount],[SalesMan],[OtherExpense] AS [Other Expense],[Discount],[RoundOff],[BillAmt] AS [Bill Amount] FROM [tblSales] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [InvDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(1).Visible = False
                Case "JobCard"
                    ' Three text filters apply: RegistrationNo from txtItem, Party from
                    ' txtItemName and MobileNo from txtSerialNo. MobileNo is filtered on but not
                    ' selected, so it does not appear in the grid. Column 3 is JC Date, and
                    ' columns 4 and 5 are Job Title and Service Item.
                    ds = obj.ExcuteSelectQuery("SELECT [JCId],[JCNo] AS [JC No],[JCDate] AS [JC Date],[JobTitle] AS [Job Title],[ServiceItem] AS [Service Item],[RegistrationNo],[Party] AS [Customer],[Qty],[Amount],[Discount],[ServiceAdvisor] AS [Service Advisor] FROM [tblJobCard] WHERE [VchType]='" & trvMain.SelectedNode.Name & "' AND [JCDate] BETWEEN '" & dt1.ToString("dd-MMM-yyyy") & "' AND '" & dt2.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND [RegistrationNo] LIKE '%" & Replace(txtItem.Text, "'", "''") & "%' AND [Party] LIKE '%" & Replace(txtItemName.Text, "'", "''") & "%' AND [MobileNo] LIKE '%" & Replace(txtSerialNo.Text, "'", "''") & "%' ORDER BY [JCId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 200
                    grd.Column(5).Width = 150
                    grd.Column(1).Visible = False
                    grd.Column(3).FormatString = "dd-MMM-yyyy"
                    grd.Refresh()
                    txtItemName.Visible = True
                    lblItemName.Visible = True
                    lblItemName.Text = "Customer :"
                    txtItem.Visible = True
                    lblItem.Visible = True
                    lblItem.Text = "Registration No :"
                    ' The narration box is hidden and emptied. A later list that reads
                    ' txtNarration therefore starts with '%%', which matches any non-NULL
                    ' narration, until the user types again.
                    lblNote.Visible = False
                    txtNarration.Visible = False
                    txtNarration.Text = ""
                    ' Reuses the serial number box as the mobile filter and shows it regardless of
                    ' GSerialNo. A later Sales list will read this text as a SerialNo filter.
                    txtSerialNo.Visible = True
                    lblSerialNo.Visible = True
                    lblSerialNo.Text = "Mobile No :"
            End Select

            ' Runs after either block, or after neither. With column 1 hidden, this locks every
            ' visible field column, up to Cols - 1. When Cols is 2 or less, the loop does not run.
            For t = 2 To grd.Cols - 1
                grd.Column(t).Locked = True
            Next
        Catch ex As Exception
            ' Any exception stops the branch where it happened and is only reported. The grid may
            ' then be bound but with its widths, hiding or locking left unfinished. The method
            ' returns normally to its caller.
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub
End Class
