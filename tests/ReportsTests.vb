
' The account statements and the reports of the Reports menu, opened as a user opens them, against
' the SQL Server stand-in (the DEMO company). The vouchers they report on are written as the
' voucher forms write them, on a day of their own (15-Jun-2029, the finance reports take June 2029
' as their year) and marked with a token of their own; they are removed again.
<Collection("Database")>
Public Class ReportsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly Day As Date = #6/15/2029#
    Private ReadOnly obj As clsdbConnect
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly FyBefore() As Date = {FyStartDate, FyEndDate, LoginDate}
    Private ReadOnly Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain

    ' After the admin login to DEMO (FirstRun), with the dates of the reports' own days.
    Public Sub New()
        obj = New clsdbConnect("")
        LoginDate = Day
        FyStartDate = #1/1/2020#
        FyEndDate = #12/31/2030 11:59:59 PM#
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Opened
            f.Close()
        Next
        For Each t As String In {"[tblAccounts] WHERE [VchNo]", "[tblStockJournal] WHERE [VchNo]", "[tblAccountsVoucher] WHERE [VchNo]", "[tblSales] WHERE [InvNo]", "[tblPurchase] WHERE [VchNo]", "[tblLedger] WHERE [LedgerName]",
                                 "[tblStockHistory] WHERE [BatchCode]", "[tblItemMaster] WHERE [ItemName]", "[tblCostCenter] WHERE [CostCenter]"}
            Exec("DELETE FROM " & t & "=@p0", Token)
        Next
        FyStartDate = FyBefore(0)
        FyEndDate = FyBefore(1)
        LoginDate = FyBefore(2)
    End Sub

    Private Sub Exec(Sql As String, ParamArray Values() As Object)
        clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery()
    End Sub

    ''' <summary>Posts Amount from Cr to Dr on TrDate as both lines of a credit voucher (Set 1).</summary>
    Private Sub Post(VchType As String, DrLID As Integer, CrLID As Integer, Amount As Double, Optional TrDate As Date = Nothing)
        If TrDate = Nothing Then TrDate = Day.AddHours(10)
        Dim VchId As Integer = obj.GetMaxID("[VchId]", "[tblAccounts]")
        For Each Side In {({DrLID, CrLID, Amount, 0}), ({CrLID, DrLID, 0, Amount})}
            Exec("INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[Particulars2],[AmountD],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Sync]) " &
                 "VALUES (@p0,@p1,@p2,0,@p3,@p3,@p4,@p5,@p6,@p7,@p3,@p3,@p3,@p8,@p9,0,'',1,1,@p1,'False')",
                 obj.GetMaxID("[AccountID]", "[tblAccounts]"), VchId, Token, VchType, TrDate, Side(0), If(Side(2) > 0, "Dr", "Cr"), Side(1), Side(2), Side(3))
        Next
    End Sub

    ''' <summary>
    ''' A credit sale of 100 and a return of 10 from it, a credit purchase of 60, a receipt of 25
    ''' and a payment of 40, on Day, for the finance reports of June 2029.
    ''' </summary>
    Private Sub PostJune()
        Post("Sales", 100, 5, 100)
        Post("SalesReturn", 7, 100, 10)
        Post("Purchase", 6, 101, 60)
        Post("Receipt", 3, 100, 25)
        Post("Payment", 101, 3, 40)
        FyStartDate = #6/1/2029#
        FyEndDate = #6/30/2029 11:59:59 PM#
    End Sub

    ''' <summary>Runs Click, failing on any message box it shows, and answers the window of type T it opened in the main window.</summary>
    Private Function Shown(Of T As Form)(Click As System.Action) As T
        Dim Before As Form() = Main.MdiChildren
        Assert.Equal(0, FirstRun.Messages(Click))
        Dim w As T = Main.MdiChildren.OfType(Of T).Except(Before.OfType(Of T)).Single
        Opened.Add(w)
        Return w
    End Function

    ''' <summary>The finance report that the main window's menu Item opens: its window, as Pick sets it (else the year to the login day, Summary, every cost centre), shows it.</summary>
    Private Function Finance(Item As ToolStripMenuItem, Optional Pick As System.Action(Of frmFinanceReport) = Nothing) As FlexCell.Grid
        Dim f As frmFinanceReport = Shown(Of frmFinanceReport)(AddressOf Item.PerformClick)
        If Pick IsNot Nothing Then Pick(f)
        Return Shown(Of frmAccountsDisplay)(Sub() f.btnShow.PerformClick()).grd
    End Function

    Private Shared Function Amount(g As FlexCell.Grid, Row As Integer, Col As Integer) As Double
        Return Val(g.Cell(Row, Col).Text)
    End Function

    ''' <summary>The first row whose text in Col is Text.</summary>
    Private Shared Function RowOf(g As FlexCell.Grid, Col As Integer, Text As String) As Integer
        Return Enumerable.Range(1, g.Rows - 1).First(Function(r) g.Cell(r, Col).Text = Text)
    End Function

    ''' <summary>Sum of column Col over the rows whose text in column KeyCol is Text.</summary>
    Private Shared Function SumOf(g As FlexCell.Grid, KeyCol As Integer, Text As String, Col As Integer) As Double
        Return Enumerable.Range(1, g.Rows - 1).Where(Function(r) g.Cell(r, KeyCol).Text = Text).Sum(Function(r) Amount(g, r, Col))
    End Function

    ' Accounts > Trial Balance: groups in debit 65 (customer) + 60 (purchase) and in credit
    ' 90 (sales less the return) + 20 (supplier) + 15 (cash paid out over cash in).
    <Fact>
    Public Sub TrialBalanceDebitAndCreditTotalsAgree()
        PostJune()
        Dim g As FlexCell.Grid = Finance(Main.TrialBalanceToolStripMenuItem)
        Assert.Equal(125.0, Amount(g, g.Rows - 2, 3))
        Assert.Equal(125.0, Amount(g, g.Rows - 2, 4))
        Assert.Equal(90.0, Amount(g, RowOf(g, 2, "SALES ACCOUNT"), 4))
    End Sub

    ' On a machine whose dates read day first (en-GB), the trial balance and the daybook of June
    ' 2029 to the 15th still take that period, the vouchers of 10 o'clock on the 15th included.
    <Fact>
    Public Sub TrialBalanceAndDaybookTakeTheirPeriodUnderADayFirstCulture()
        PostJune()
        Dim g As FlexCell.Grid = Nothing
        InCulture("en-GB", Sub() g = Finance(Main.TrialBalanceToolStripMenuItem))
        Assert.Equal(125.0, Amount(g, g.Rows - 2, 3))
        Assert.Equal(125.0, Amount(g, g.Rows - 2, 4))
        InCulture("en-GB", Sub() g = Finance(Main.DaybookToolStripMenuItem))
        Assert.Equal(5, Enumerable.Range(1, g.Rows - 1).Count(Function(r) g.Cell(r, 4).Text = Token))
    End Sub

    ' Accounts > Daybook: one line per voucher, each debit and credit in full.
    <Fact>
    Public Sub DaybookListsEachVoucherBalanced()
        PostJune()
        Dim g As FlexCell.Grid = Finance(Main.DaybookToolStripMenuItem)
        Assert.Equal(5, Enumerable.Range(1, g.Rows - 1).Count(Function(r) g.Cell(r, 4).Text = Token))
        Assert.Equal(235.0, SumOf(g, 4, Token, 5))
        Assert.Equal(235.0, SumOf(g, 4, Token, 6))
    End Sub

    ' Receipt & Payment, Income & Expenditure, P&L and Balance Sheet: both sides total alike, with
    ' the balancing line the vouchers call for (gross profit 90 - 60 = 30).
    <Fact>
    Public Sub FinalStatementsBalance()
        PostJune()
        Dim g As FlexCell.Grid = Finance(Main.ReceiptPaymentToolStripMenuItem)
        Assert.Equal(15.0, Amount(g, RowOf(g, 1, "Balance c/d"), 2))
        Assert.Equal(40.0, Amount(g, g.Rows - 2, 2))
        Assert.Equal(40.0, Amount(g, g.Rows - 2, 4))
        g = Finance(Main.IncomeExpenseToolStripMenuItem)
        Assert.Equal(30.0, Amount(g, RowOf(g, 1, "(Excess of Income over Expenditure)"), 2))
        Assert.Equal(90.0, Amount(g, g.Rows - 2, 2))
        Assert.Equal(90.0, Amount(g, g.Rows - 2, 4))
        g = Finance(Main.ProfitLossToolStripMenuItem)
        Assert.Equal(30.0, Amount(g, RowOf(g, 1, "To Gross Profit"), 2))
        Assert.Equal(Amount(g, g.Rows - 2, 4), Amount(g, g.Rows - 2, 2))
        g = Finance(Main.BalanceSheetToolStripMenuItem)
        Assert.Equal(30.0, Amount(g, RowOf(g, 1, "PROFIT"), 2))
        Assert.Equal(Amount(g, g.Rows - 2, 4), Amount(g, g.Rows - 2, 2))
    End Sub

    ' Reports > Accounts Reports: a customer billed 70 twenty days ago who paid 20 five days ago
    ' owes 50 now and 70 past 15 days, in the all-customer and the one-customer ageing alike, and
    ' the statement shows the same balance.
    <Fact>
    Public Sub CustomerAgeingAndStatementOpenFromAccountsReports()
        Dim Customer As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[CS],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'False','True')", Customer, Token)
        Post("Sales", Customer, 5, 70, Date.Today.AddDays(-20))
        Post("Receipt", 3, Customer, 20, Date.Today.AddDays(-5))
        Dim f As New frmAccountsReports
        Opened.Add(f)
        f.Show()
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("CustomerWiseAgeing", True)(0)
        ' Under Mono the combo keeps showing the first customer after "<ALL>" is put before it.
        f.cboCustomer.Text = "<ALL>"
        Dim g As FlexCell.Grid = Shown(Of frmAccountsDisplay)(Sub() f.btnShow.PerformClick()).grd
        Dim r As Integer = RowOf(g, 1, Token)
        Assert.Equal({50.0, 70.0, 0, 0, 0}, Enumerable.Range(2, 5).Select(Function(c) Amount(g, r, c)))
        f.cboCustomer.SelectedIndex = f.cboCustomer.FindStringExact(Token)
        g = Shown(Of frmAccountsDisplay)(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal(Token, g.Cell(1, 1).Text)
        Assert.Equal({50.0, 70.0, 0, 0, 0}, Enumerable.Range(2, 5).Select(Function(c) Amount(g, 1, c)))
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("OutstandCustWise", True)(0)
        f.dtpFrom.Value = Date.Today.AddDays(-30)
        f.dtpTo.Value = Date.Today
        g = Shown(Of frmAccountsDisplay)(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal(50.0, Amount(g, g.Rows - 2, 6))
    End Sub

    ''' <summary>Opens the report form T, sets its period to Day, lets Pick choose, and answers the report window Show opens.</summary>
    Private Function Report(Of T As {Form, New})(Optional Pick As System.Action(Of T) = Nothing) As FlexCell.Grid
        Dim f As New T
        Opened.Add(f)
        f.Show()
        CType(f.Controls("dtpFrom"), DateTimePicker).Value = Day
        CType(f.Controls("dtpTo"), DateTimePicker).Value = Day
        If Pick IsNot Nothing Then Pick(f)
        Return Shown(Of frmReports)(Sub() CType(f.Controls("btnShow"), Button).PerformClick()).grd
    End Function

    ' Reports > Graphical Report: the window opens with the first voucher kind chosen and the
    ' financial year as its range.
    <Fact>
    Public Sub GraphicalReportOpensOnTheFinancialYear()
        Dim f As New frmGraphicalReport
        Opened.Add(f)
        Assert.Equal(0, FirstRun.Messages(Sub() f.Show()))
        Assert.Equal(0, f.cboVch.SelectedIndex)
        Assert.Equal(FyStartDate, f.dtpFrom.Value)
        Assert.Equal(FyEndDate, f.dtpTo.Value)
    End Sub

    ''' <summary>The report lists the two vouchers numbered Token (column 3) and totals column Caption to Total.</summary>
    Private Sub ListsBoth(g As FlexCell.Grid, Caption As String, Total As Double)
        Assert.Equal(2, Enumerable.Range(1, g.Rows - 1).Count(Function(r) g.Cell(r, 3).Text = Token))
        Assert.Equal(Total, Amount(g, g.Rows - 2, Enumerable.Range(1, g.Cols - 1).First(Function(c) g.Cell(0, c).Text = Caption)))
    End Sub

    ' Reports > Return Reports: the sales returns of the day, and their total.
    <Fact>
    Public Sub ReturnReportListsTheReturnsOfThePeriod()
        For Each Bill As Double In {10.5, 4.25}
            Exec("INSERT INTO [tblStockJournal] ([VchId],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[LedgerID],[Party],[MOP],[BillAmount],[CostCenterId],[Cancelled]) VALUES (@p0,@p1,1,6,'SalesReturn','SalesReturn',@p2,100,'<GENERAL CUSTOMER>','Credit',@p3,1,'False')",
                 obj.GetMaxID("[VchId]", "[tblStockJournal]"), Token, Day, Bill)
        Next
        Dim g As FlexCell.Grid = Report(Of frmReturnReport)(Sub(f) f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("SalesReturn"))
        ListsBoth(g, "Bill Amount", 14.75)
    End Sub

    ' Reports > Voucher Reports: the receipts of the day, and their total.
    <Fact>
    Public Sub VoucherReportListsTheVouchersOfThePeriod()
        For Each Paid As Double In {25, 30}
            Exec("INSERT INTO [tblAccountsVoucher] ([VchId],[VchNo],[AN],[VchDate],[VchTypeID],[VchType],[ParentVoucher],[LID],[Ledger],[Amount],[SalesMan],[Narration],[CostCenterId]) VALUES (@p0,@p1,1,@p2,13,'Receipt','Receipt',3,'CASH',@p3,'',@p1,1)",
                 obj.GetMaxID("[VchId]", "[tblAccountsVoucher]"), Token, Day, Paid)
        Next
        Dim g As FlexCell.Grid = Report(Of frmVoucherReport)(Sub(f) f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("Receipt"))
        ListsBoth(g, "Amount", 55)
    End Sub

    ' A report's lines stop at one with no date, and the report says why (it stopped silently).
    <Fact>
    Public Sub ReportSaysWhyItsLinesStopped()
        Dim ds As New DataSet
        ds.Tables.Add().Columns.Add("Date", GetType(Date))
        ds.Tables(0).Rows.Add(Day)
        ds.Tables(0).Rows.Add(DBNull.Value)
        Dim Rpt As New frmReports
        Opened.Add(Rpt)
        Rpt.MdiParent = Main
        Rpt.Show()
        Assert.Equal(1, FirstRun.Answered(Sub() Rpt.FillData(ds, Token)))
    End Sub

    ''' <summary>A bill of the day from the general customer to party Token.</summary>
    Private Sub Sale(Bill As Double, Tax As Double, Optional Cancelled As Boolean = False, Optional VchType As String = "Sales")
        Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[TaxType],[LedgerID],[Party],[Qty],[TaxableAmt],[TaxAmt],[BillAmt],[Cancelled],[CostCenterId]) VALUES (@p0,@p1,1,@p2,3,@p7,@p7,'Credit','VAT',100,@p1,1,@p3,@p4,@p5,@p6,1)",
             obj.GetMaxID("[InvId]", "[tblSales]"), Token, Day.AddHours(11), Bill - Tax, Tax, Bill, Cancelled.ToString, VchType)
    End Sub

    ' Reports > Analysis Reports, party wise: the party's bills of the day, the cancelled one left out.
    <Fact>
    Public Sub AnalysisReportSumsThePartysBills()
        Sale(100, 0)
        Sale(50, 0)
        Sale(999, 0, True)
        Dim g As FlexCell.Grid = Report(Of frmAnalysisReport)(Sub(f) f.trvMain.SelectedNode = f.trvMain.Nodes.Find("PartyWise", True)(0))
        Dim r As Integer = RowOf(g, 1, Token)
        Assert.Equal("2", g.Cell(r, 2).Text)
        Assert.Equal(150.0, Amount(g, r, 4))
        Assert.Equal(150.0, Amount(g, g.Rows - 2, 4))
    End Sub

    ' Reports > VAT Reports: VAT collected 5 on the day's sale less 3 paid on its purchase.
    <Fact>
    Public Sub VATReportNetsCollectedAgainstPaid()
        Sale(105, 5)
        Exec("INSERT INTO [tblPurchase] ([VchId],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[LedgerID],[Party],[MOP],[TaxType],[TaxableAmt],[TaxAmt],[BillAmount],[Cancelled],[CostCenterId]) VALUES (@p0,@p1,1,8,'Purchase','Purchase',@p2,101,'<GENERAL SUPPLIER>','Credit','VAT',60,3,63,'False',1)",
             obj.GetMaxID("[VchId]", "[tblPurchase]"), Token, Day)
        Dim g As FlexCell.Grid = Report(Of frmVATReport)()
        Assert.Equal(2.0, Amount(g, RowOf(g, 4, "Net VAT"), 7))
    End Sub

    ' Reports > VAT Reports on a machine that writes the day first (15/06/2029): the same net VAT.
    <Fact>
    Public Sub VATReportTakesItsPeriodUnderADayFirstCulture()
        Sale(105, 5)
        Dim g As FlexCell.Grid = Nothing
        InCulture("en-GB", Sub() g = Report(Of frmVATReport)())
        Assert.Equal(5.0, Amount(g, RowOf(g, 4, "Net VAT"), 7))
    End Sub

    ''' <summary>A movement of ItemID in cost centre Centre on Day at rate 8, its PValue quantity x rate (out too) as the vouchers store it.</summary>
    Private Sub Stock(ItemID As Integer, Parent As String, Centre As Integer, QtyIN As Double, QtyOut As Double)
        Exec("INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchCode],[QtyIN],[QtyOut],[PRate],[CostCenterId],[PValue]) VALUES (@p0,0,@p1,@p1,@p2,1,@p3,@p4,@p5,@p6,8,@p7,@p8)",
             obj.GetMaxID("[StockHisId]", "[tblStockHistory]"), Parent, Day.AddHours(10), ItemID, Token, QtyIN, QtyOut, Centre, (QtyIN + QtyOut) * 8)
    End Sub

    ''' <summary>Closing less opening stock on the Profit &amp; Loss, and its net loss (0 without one).</summary>
    Private Shared Function StockAndLoss(g As FlexCell.Grid) As Double()
        Dim Loss As Integer = Enumerable.Range(1, g.Rows - 1).FirstOrDefault(Function(r) g.Cell(r, 3).Text = "Net Loss")
        Return {Math.Round(Amount(g, RowOf(g, 3, "By Closing Stock"), 4) - Amount(g, RowOf(g, 1, "To Opening Stock"), 2), 2), If(Loss = 0, 0, Amount(g, Loss, 4))}
    End Function

    ' Accounts > Profit & Loss and Balance Sheet through the finance report window, for a new item
    ' bought 10 at 8 (80) and sold 3 for 36 in MAIN, 4 of it moved on to a cost centre of its own,
    ' and 25 of other expenses: over the year (June 2029) and both centres the stock grows by
    ' 7 x 8 = 56 (in less out; the stored values would add 168) and the net loss is
    ' 80 + 25 - 36 - 56 = 13, the Balance Sheet's PROFIT, whose stock in hand is the closing
    ' stock. MAIN alone keeps 3 x 8 = 24 (loss 45); up to the 14th nothing has moved yet.
    <Fact>
    Public Sub ProfitLossAndBalanceSheetTakeThePeriodAndCostCentresChosen()
        Dim Item As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        Exec("INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[Active]) VALUES (@p0,@p1,@p1,'True')", Item, Token)
        Dim Centre As Integer = obj.GetMaxID("[CostCenterId]", "[tblCostCenter]")
        Exec("INSERT INTO [tblCostCenter] ([CostCenterId],[CostCenter],[Description],[Active]) VALUES (@p0,@p1,'','True')", Centre, Token)
        Stock(Item, "Purchase", 1, 10, 0)
        Stock(Item, "Sales", 1, 0, 3)
        Stock(Item, "StockTransfer", 1, 0, 4)
        Stock(Item, "StockTransfer", Centre, 4, 0)
        Post("Purchase", 6, 101, 80)
        Post("Sales", 100, 5, 36)
        Post("Payment", 25, 3, 25)
        FyStartDate = #6/1/2029#
        FyEndDate = #6/30/2029 11:59:59 PM#
        Dim Year As System.Action(Of frmFinanceReport) = Sub(f) f.dtpTo.Value = FyEndDate
        Dim g As FlexCell.Grid = Finance(Main.ProfitLossToolStripMenuItem, Year)
        Assert.Equal({56.0, 13}, StockAndLoss(g))
        Dim b As FlexCell.Grid = Finance(Main.BalanceSheetToolStripMenuItem, Year)
        Assert.Equal(-13.0, Amount(b, RowOf(b, 1, "PROFIT"), 2))
        Assert.Equal(Amount(g, RowOf(g, 3, "By Closing Stock"), 4), Amount(b, RowOf(b, 3, "Stock In Hand"), 4))
        g = Finance(Main.ProfitLossToolStripMenuItem, Sub(f) f.clbCostCenter.SetItemChecked(f.clbCostCenter.FindStringExact(Token), False))
        Assert.Equal({24.0, 45}, StockAndLoss(g))
        g = Finance(Main.ProfitLossToolStripMenuItem, Sub(f) f.dtpTo.Value = Day.AddDays(-1))
        Assert.Equal({0.0, 0}, StockAndLoss(g))
    End Sub

    ' The finance report window shows no statement for no cost centre.
    <Fact>
    Public Sub FinanceReportAsksForACostCentre()
        Dim f As frmFinanceReport = Shown(Of frmFinanceReport)(AddressOf Main.TrialBalanceToolStripMenuItem.PerformClick)
        f.chkSelectAll.Checked = False
        Dim Before As Integer = Main.MdiChildren.Length
        Assert.Equal(1, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Assert.Equal(Before, Main.MdiChildren.Length)
    End Sub

    ' Windows > Migration Report, Ledger Balance: a debit balance of 50 that the year end carried in
    ' as its two legs (the ledger's, and OPENING BALANCE's, both under the ledger's id) shows once,
    ' as a debit.
    <Fact>
    Public Sub MigrationReportShowsEachLedgerBalanceOnce()
        Dim Ledger As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'True')", Ledger, Token)
        For Each Leg As Object() In {New Object() {Ledger, "Dr", 1, 50, 0}, New Object() {1, "Cr", Ledger, 0, 50}}
            Exec("INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[AmountD],[AmountC],[VchId],[Set],[CostCenterId]) VALUES (@p0,@p1,'OpeningBalance','OpeningBalance',@p2,@p3,@p4,@p5,'Opening Balance',@p6,@p7,@p8,1,1)",
                 obj.GetMaxID("[AccountID]", "[tblAccounts]"), Token, FyStartDate, Leg(0), Leg(1), Leg(2), Leg(3), Leg(4), Ledger)
        Next
        Dim f As frmMigrationReport = Shown(Of frmMigrationReport)(AddressOf Main.MigrationReportToolStripMenuItem.PerformClick)
        f.cboReport.Text = "Ledger Balance"
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Dim r As Integer = Enumerable.Range(1, f.grd.Rows - 1).Single(Function(i) f.grd.Cell(i, 1).Text = Token)
        Assert.Equal({50.0, 0}, {Amount(f.grd, r, 2), Amount(f.grd, r, 3)})
    End Sub

    ' Reports > Order Reports, party wise: a double-click on the day's sales order opens it in the
    ' sales window.
    <Fact>
    Public Sub OrderReportOpensTheOrderOnDoubleClick()
        Sale(70, 0, VchType:="SalesOrder")
        Dim f As frmOrderReport = Shown(Of frmOrderReport)(AddressOf Main.OrderReportsToolStripMenuItem.PerformClick)
        Do While f.bw.IsBusy
            Application.DoEvents()
        Loop
        f.cboOrderType.SelectedIndex = f.cboOrderType.FindStringExact("Sales Order")
        ' Under Mono the box keeps showing the first party after "<ALL>" is put before it.
        f.cboParty.Text = "<ALL>"
        Dim g As FlexCell.Grid = Shown(Of frmReports)(Sub() f.btnShow.PerformClick()).grd
        g.Cell(RowOf(g, 3, Token), 3).SetFocus()
        Dim Order As frmSales = Shown(Of frmSales)(Sub() Raise(g, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)))
        Assert.Equal(Token, Order.txtInvNo.Text)
    End Sub
End Class
