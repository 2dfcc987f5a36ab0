Imports System.IO

' The sales, purchase, stock, order, transfer and point reports, the report window, the counter
' windows and the utilities (barcodes, board rates, query analyser, TS Live, e-commerce), driven as
' a user drives them against the SQL Server stand-in (DEMO company) and the printer stand-in (CUPS
' queue POS, /tmp/printer/POS.out). Their rows carry a token of their own and are removed again.
<Collection("Database")>
Public Class ReportUtilityJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly Day As Date = #6/15/2029#
    Private ReadOnly obj As New clsdbConnect("")
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly Items As New List(Of Integer)
    Private ReadOnly Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain
    Private ReadOnly Before() As Date = {FyStartDate, FyEndDate, LoginDate}

    Public Sub New()
        UserGroupId = 1
        LoginDate = Day
        FyStartDate = #1/1/2020#
        FyEndDate = #12/31/2030 11:59:59 PM#
        ' The item list as the main window's timer loads it after the login, from the rows there are now.
        Main.LoadItem()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Enumerable.Reverse(Opened)
            f.Close()
        Next
        For Each t As String In {"[tblSales] WHERE [InvNo]", "[tblSalesDetails] WHERE [ItemCode]", "[tblPurchase] WHERE [VchNo]", "[tblStockHistory] WHERE [VchType]",
                                 "[tblItemMaster] WHERE [ItemCode]", "[tblBatch] WHERE [ItemCode]", "[tblStockTransfer] WHERE [VchNo]", "[tblPoints] WHERE [VchNo]",
                                 "[tblLedger] WHERE [LedgerName]", "[tblCounter] WHERE [Counter]", "[tblEOD] WHERE [Counter]", "[tblCategories] WHERE [Category]"}
            Exec("DELETE FROM " & t & " LIKE @p0", Token & "%")
        Next
        Items.ForEach(AddressOf IMRowsRemove)
        FyStartDate = Before(0)
        FyEndDate = Before(1)
        LoginDate = Before(2)
    End Sub

    Private Sub Exec(Sql As String, ParamArray Values() As Object)
        clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery()
    End Sub

    ''' <summary>The window f shown in the main window as its menu shows it, once its worker (if any) has filled its lists.</summary>
    Private Function Open(Of T As Form)(f As T, Optional bw As ComponentModel.BackgroundWorker = Nothing) As T
        Opened.Add(f)
        f.MdiParent = Main
        Assert.Equal(0, FirstRun.Messages(Sub() f.Show()))
        Do While bw IsNot Nothing AndAlso bw.IsBusy
            Application.DoEvents()
        Loop
        Return f
    End Function

    ''' <summary>Runs Click, failing on any message box, and answers the report window it opened.</summary>
    Private Function Report(Click As System.Action) As frmReports
        Dim Was As Form() = Main.MdiChildren
        Assert.Equal(0, FirstRun.Messages(Click))
        Return Added(Of frmReports)(Was)
    End Function

    ''' <summary>The window of type T that the main window holds now and did not hold in Was (closed again after the test).</summary>
    Private Function Added(Of T As Form)(Was As Form()) As T
        Dim w As T = Main.MdiChildren.OfType(Of T).Except(Was.OfType(Of T)).Single
        Opened.Add(w)
        Return w
    End Function

    ''' <summary>The grid rows whose text in column Col is Text.</summary>
    Private Shared Function RowsOf(g As FlexCell.Grid, Col As Integer, Text As String) As List(Of Integer)
        Return Enumerable.Range(1, g.Rows - 1).Where(Function(r) g.Cell(r, Col).Text = Text).ToList
    End Function

    ''' <summary>The grid column captioned Caption.</summary>
    Private Shared Function ColOf(g As FlexCell.Grid, Caption As String) As Integer
        Return Enumerable.Range(1, g.Cols - 1).First(Function(c) g.Cell(0, c).Text = Caption)
    End Function

    ''' <summary>A bill numbered Token of type VchType; answers its id.</summary>
    Private Function Sale(Bill As Double, Optional Cancelled As Boolean = False, Optional VchType As String = "Sales", Optional InvDate As Date = Nothing,
                          Optional Counter As Integer = 1, Optional Processed As Boolean = False) As Integer
        If InvDate = Nothing Then InvDate = Day.AddHours(11)
        Dim Id As Integer = obj.GetMaxID("[InvId]", "[tblSales]")
        Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[TaxType],[LedgerID],[Party],[Qty],[NetAmt],[BillAmt],[Cash],[CardAmount],[UPIAmount],[Cancelled],[CostCenterId],[CounterId],[Sync],[Processed]) " &
             "VALUES (@p0,@p1,1,@p2,3,@p3,@p3,'Cash','VAT',100,@p1,1,@p4,@p4,@p4,0,0,@p5,1,@p6,'False',@p7)", Id, Token, InvDate, VchType, Bill, Cancelled.ToString, Counter, Processed.ToString)
        Return Id
    End Function

    ''' <summary>A new item coded Token &amp; Suffix, put in the item list as the item window puts it; answers its id.</summary>
    Private Function NewItem(Optional Suffix As String = "", Optional Category As Integer = 1) As Integer
        Dim Id As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        Exec("INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[CategoryID],[Unit],[PLUNo],[Description],[MRP],[SRate],[Cart],[Active]) VALUES (@p0,@p1,@p1,@p2,'KG','77','',15,12,'True','True')", Id, Token & Suffix, Category)
        IMRowsAdd(Id, Token & Suffix, Token & Suffix, 8, 12, 0, "")
        Items.Add(Id)
        Return Id
    End Function

    ''' <summary>A batch of the item; answers its id.</summary>
    Private Function NewBatch(ItemID As Integer, BatchType As String, Code As String) As Integer
        Dim Id As Integer = obj.GetMaxID("[BatchId]", "[tblBatch]")
        Exec("INSERT INTO [tblBatch] ([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[Active]) VALUES (@p0,@p1,@p2,@p3,@p4,@p4,8,8,12,15,'True')",
             Id, BatchType, Code, ItemID, Token)
        Return Id
    End Function

    ''' <summary>A stock movement of the item as the vouchers write it.</summary>
    Private Sub Stock(ItemID As Integer, Parent As String, QtyIN As Double, QtyOut As Double, VchDate As Date, Optional BatchCode As String = "")
        Exec("INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIN],[QtyOut],[FreeQtyIN],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId]) " &
             "VALUES (@p0,0,@p1,@p2,@p3,1,@p4,0,'MNF',@p5,@p6,@p7,0,0,8,12,8,15,1)", obj.GetMaxID("[StockHisId]", "[tblStockHistory]"), Token, Parent, VchDate, ItemID, BatchCode, QtyIN, QtyOut)
    End Sub

    ' Reports > Sales Reports, customer wise: the day's bills of type Sales (the cancelled one left
    ' out); a double-click on a line opens that bill in the sales window.
    <Fact>
    Public Sub SalesReportListsTheBillsAndOpensOneOnDoubleClick()
        Dim Id As Integer = Sale(100)
        Sale(50)
        Sale(999, True)
        Dim f As New frmSalesReport
        Open(f, f.bw)
        f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("Sales")
        Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
        Dim Lines As List(Of Integer) = RowsOf(g, 3, Token)
        Assert.Equal(150.0, Lines.Sum(Function(r) Val(g.Cell(r, ColOf(g, "Bill Amount")).Text)))
        g.Cell(Lines.Single(Function(r) Val(g.Cell(r, 1).Text) = Id), 3).SetFocus()
        Dim Was As Form() = Main.MdiChildren
        Raise(g, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Assert.Equal(Token, Added(Of frmSales)(Was).txtInvNo.Text)
    End Sub

    ' Reports > Purchase Reports, supplier wise with the default supplier <ALL>: the day's purchases
    ' of two suppliers and their total.
    <Fact>
    Public Sub PurchaseReportListsThePurchases()
        Dim Supplier As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[CS],[Active]) VALUES (@p0,@p1,@p1,'SUPPLIER',11,'False','True')", Supplier, Token & "S")
        For Each Bill In {(60, 101, "<GENERAL SUPPLIER>"), (40, Supplier, Token & "S")}
            Exec("INSERT INTO [tblPurchase] ([VchId],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[LedgerID],[Party],[MOP],[TaxType],[BillAmount],[Cancelled],[CostCenterId]) VALUES (@p0,@p1,1,8,'Purchase','Purchase',@p2,@p4,@p5,'Credit','VAT',@p3,'False',1)",
                 obj.GetMaxID("[VchId]", "[tblPurchase]"), Token, Day, Bill.Item1, Bill.Item2, Bill.Item3)
        Next
        Dim f As New frmPurchaseReport
        Open(f, f.bw)
        Dim r As frmReports = Report(Sub() f.btnShow.PerformClick())
        Dim Lines As List(Of Integer) = RowsOf(r.grd, 3, Token)
        Assert.Equal({"<GENERAL SUPPLIER>", Token & "S"}, Lines.Select(Function(x) r.grd.Cell(x, ColOf(r.grd, "Supplier")).Text).OrderBy(Function(x) x))
        Assert.Equal(100.0, Lines.Sum(Function(x) Val(r.grd.Cell(x, ColOf(r.grd, "Bill Amount")).Text)))
    End Sub

    ' Reports > Stock Reports, item wise (the CROSS APPLY query): opening 5 before the period, a
    ' purchase of 10, a sale of 4 and a delivery note of 1 (Other Out) in it.
    <Fact>
    Public Sub StockReportItemWiseSumsTheMovements()
        Dim Item As Integer = NewItem()
        Stock(Item, "Opening", 5, 0, #1/1/2020#)
        Stock(Item, "Purchase", 10, 0, Day)
        Stock(Item, "Sales", 0, 4, Day)
        Stock(Item, "DeliveryNote", 0, 1, Day)
        Dim f As New frmStockReports
        Open(f, f.bw)
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("StockItem", True)(0)
        f.dtpFrom.Value = Day
        Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
        Dim Line As Integer = RowsOf(g, 1, Token).Single
        Assert.Equal({5.0, 5, 4, 10, 1}, {"Balance", "Opening", "Sales", "Purchase", "Other Out"}.Select(Function(c) Val(g.Cell(Line, ColOf(g, c)).Text)))
    End Sub

    ' Reports > Stock Reports, item wise and category wise: opening 5 and a sale of 2 before the
    ' period open it at 3.
    <Fact>
    Public Sub StockReportOpeningNetsWhatWentOutBeforeThePeriod()
        Dim Category As Integer = obj.GetMaxID("[CategoryID]", "[tblCategories]")
        Exec("INSERT INTO [tblCategories] ([CategoryID],[Category],[ParentID],[Active]) VALUES (@p0,@p1,0,'True')", Category, Token)
        Dim Item As Integer = NewItem(Category:=Category)
        Stock(Item, "Opening", 5, 0, #1/1/2020#)
        Stock(Item, "Sales", 0, 2, Day.AddDays(-10))
        Stock(Item, "Purchase", 10, 0, Day)
        Dim f As New frmStockReports
        Open(f, f.bw)
        f.dtpFrom.Value = Day
        For Each Node In {"StockItem", "StockCategory"}
            f.trvMain.SelectedNode = f.trvMain.Nodes.Find(Node, True)(0)
            f.cboCategory.SelectedIndex = f.cboCategory.FindStringExact(Token)
            Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
            Assert.Equal(3.0, Val(g.Cell(RowsOf(g, ColOf(g, "Item Name"), Token).Single, ColOf(g, "Opening")).Text))
        Next
    End Sub

    ' Reports > Stock Reports, item wise and manufacturer wise, on a machine that writes the day
    ' first (15/06/2029): the period's purchase of 10 and sale of 4 still show.
    <Fact>
    Public Sub StockReportsTakeTheirPeriodUnderADayFirstCulture()
        Dim Item As Integer = NewItem()
        Exec("UPDATE [tblItemMaster] SET [MnfID]=@p0,[Mnf]=@p1 WHERE [ItemID]=@p2", obj.GetMaxID("[MnfID]", "[tblItemMaster]"), Token, Item)
        Stock(Item, "Purchase", 10, 0, Day)
        Stock(Item, "Sales", 0, 4, Day)
        Dim f As New frmStockReports
        Open(f, f.bw)
        f.dtpFrom.Value = Day
        For Each Node In {"StockItem", "StockMnf"}
            f.trvMain.SelectedNode = f.trvMain.Nodes.Find(Node, True)(0)
            Dim g As FlexCell.Grid = Nothing
            InCulture("en-GB", Sub() g = Report(Sub() f.btnShow.PerformClick()).grd)
            Assert.Equal(6.0, Val(g.Cell(RowsOf(g, If(Node = "StockItem", 1, ColOf(g, "Manufacturer")), Token).Single, ColOf(g, "Balance")).Text))
        Next
    End Sub

    ' Reports > Stock Reports, manufacturer wise: a purchase of 10 with 2 free, a sale of 4, leave
    ' a balance of 8, as item wise shows it.
    <Fact>
    Public Sub StockReportManufacturerBalanceCountsTheFreeQuantity()
        Dim Item As Integer = NewItem()
        Exec("UPDATE [tblItemMaster] SET [MnfID]=@p0,[Mnf]=@p1 WHERE [ItemID]=@p2", obj.GetMaxID("[MnfID]", "[tblItemMaster]"), Token, Item)
        Stock(Item, "Purchase", 10, 0, Day)
        Stock(Item, "Sales", 0, 4, Day)
        Exec("UPDATE [tblStockHistory] SET [FreeQtyIN]=2 WHERE [VchType]=@p0 AND [ParentVoucher]='Purchase'", Token)
        Dim f As New frmStockReports
        Open(f, f.bw)
        f.dtpFrom.Value = Day
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("StockMnf", True)(0)
        Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal(8.0, Val(g.Cell(RowsOf(g, ColOf(g, "Manufacturer"), Token).Single, ColOf(g, "Balance")).Text))
    End Sub

    ' Reports > Stock Reports, stock value supplier wise (with batches): the supplier box goes
    ' again for another report, and the supplier picked in it reports its own batch.
    <Fact>
    Public Sub StockReportSupplierWiseTakesTheSupplierPicked()
        Dim Supplier As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[CS],[Active]) VALUES (@p0,@p1,@p1,'SUPPLIER',11,'False','True')", Supplier, Token & "S")
        Dim Item As Integer = NewItem()
        Exec("UPDATE [tblBatch] SET [LID]=@p0 WHERE [BatchId]=@p1", Supplier, NewBatch(Item, "MNF", Token & "B"))
        Stock(Item, "Purchase", 10, 0, Day, Token & "B")
        Dim Was As Boolean = BarCode
        BarCode = True
        LMRowsAdd(Supplier, Token & "S", Token & "S", 11, "SUPPLIER", False)
        Try
            Dim f As New frmStockReports
            Open(f, f.bw)
            f.dtpFrom.Value = Day
            f.trvMain.SelectedNode = f.trvMain.Nodes.Find("StockValueSupplier", True)(0)
            f.trvMain.SelectedNode = f.trvMain.Nodes.Find("StockValueItem", True)(0)
            Assert.Equal({False, True}, {f.cboSupplier.Visible, f.cboItem.Visible})
            f.trvMain.SelectedNode = f.trvMain.Nodes.Find("StockValueSupplier", True)(0)
            f.cboSupplier.SelectedIndex = f.cboSupplier.FindStringExact(Token & "S")
            Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
            Assert.Equal(10.0, Val(g.Cell(RowsOf(g, ColOf(g, "Batch Code"), Token & "B").Single, ColOf(g, "Qty")).Text))
        Finally
            BarCode = Was
            LMRowsRemove(Supplier)
        End Try
    End Sub

    ' Reports > Stock Reports, stock value by serial number: 10 bought in MAIN, 5 in a cost
    ' centre not chosen, show 10.
    <Fact>
    Public Sub StockReportSerialNoTakesTheCostCentresChosen()
        Dim Item As Integer = NewItem()
        Stock(Item, "Purchase", 10, 0, Day)
        Stock(Item, "Purchase", 5, 0, Day)
        Exec("UPDATE [tblStockHistory] SET [CostCenterId]=@p0 WHERE [VchType]=@p1 AND [QtyIN]=5", obj.GetMaxID("[CostCenterId]", "[tblCostCenter]"), Token)
        Dim Was As Boolean = GSerialNo
        GSerialNo = True
        Try
            Dim f As New frmStockReports
            Open(f, f.bw)
            f.dtpFrom.Value = Day
            f.trvMain.SelectedNode = f.trvMain.Nodes.Find("StockValueSerialNo", True)(0)
            Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
            Assert.Equal(10.0, Val(g.Cell(RowsOf(g, 1, Token).Single, ColOf(g, "Qty")).Text))
        Finally
            GSerialNo = Was
        End Try
    End Sub

    ' Reports > Order Reports, party wise: the pending sales orders only, when Pending is chosen.
    <Fact>
    Public Sub OrderReportListsThePendingOrders()
        Sale(70, VchType:="SalesOrder")
        Sale(30, VchType:="SalesOrder", Processed:=True)
        Dim f As New frmOrderReport
        Open(f, f.bw)
        f.cboOrderType.SelectedIndex = f.cboOrderType.FindStringExact("Sales Order")
        f.cboParty.Text = "<ALL>"
        f.cboStatus.Text = "Pending"
        Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal({"70"}, RowsOf(g, 3, Token).Select(Function(r) Val(g.Cell(r, ColOf(g, "Bill Amount")).Text).ToString))
    End Sub

    ' Reports > Stock Transfer Reports: the day's transfer from MAIN to MAIN.
    <Fact>
    Public Sub StockTransferReportListsTheTransfers()
        Exec("INSERT INTO [tblStockTransfer] ([VchId],[VchNo],[AN],[VchDate],[VchType],[ParentVoucher],[Qty],[Amount],[FromCostCenterId],[FromCostCenter],[ToCostCenterId],[ToCostCenter]) VALUES (@p0,@p1,1,@p2,'StockTransfer','StockTransfer',3,45,1,'MAIN',1,'MAIN')",
             obj.GetMaxID("[VchId]", "[tblStockTransfer]"), Token, Day)
        Dim f As New frmStockTransferReport
        Open(f, f.bw)
        f.dtpFrom.Value = Day
        Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal(45.0, Val(g.Cell(RowsOf(g, 2, Token).Single, ColOf(g, "Amount")).Text))
    End Sub

    ' Reports > Loyalty Point: the customer's points per voucher (credit 50, debit 20), printed.
    <Fact>
    Public Sub PointReportShowsTheBalanceAndPrints()
        Dim Customer As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER','True')", Customer, Token)
        Exec("INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[CustomerId],[Credit],[Debit]) VALUES (1,1,@p0,@p1,@p2,50,0)", Day, Token, Customer)
        Exec("INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[CustomerId],[Credit],[Debit]) VALUES (2,1,@p0,@p1,@p2,0,20)", Day, Token, Customer)
        Dim f = Open(New frmPointReport)
        f.cboCustomer.SelectedIndex = f.cboCustomer.FindStringExact(Token)
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Assert.Equal({Token, "50", "20", "30"}, Enumerable.Range(3, 4).Select(Function(c) f.grd.Cell(1, c).Text))
        Dim Start As Long = PrinterEnd()
        Assert.Equal(0, FirstRun.Messages(Sub() f.PrintToolStripButton.PerformClick()))
        Assert.Contains("Credit Point", Printed(Start, "Credit Point"))
    End Sub

    ' Utilities > Open Counter with 500, the day's takings (cash 120) at Close Counter, and the
    ' counter cash report of Close Counter > Report with the counter's balance.
    <Fact>
    Public Sub CounterOpensClosesAndReportsItsCash()
        Dim Counter As Integer = obj.GetMaxID("[CounterId]", "[tblCounter]")
        Exec("INSERT INTO [tblCounter] VALUES (@p0,@p1,1,'MAIN',0,'True')", Counter, Token)
        Sale(120, InvDate:=Now, Counter:=Counter)
        Dim Was() As Object = {GCounterID, GCounterName, GetRegValue("OpenCounter", "Counter")}
        Try
            Dim o = Open(New frmOpenCounter)
            o.cboCounter.SelectedIndex = o.cboCounter.FindStringExact(Token)
            o.txtOpCashAmt.Text = "500"
            Assert.Equal(1, FirstRun.Messages(Sub() o.btnSave.PerformClick()))
            Dim c = Open(New frmCloseCounter)
            Assert.Equal("120", c.txtCashAmt.Text)
            Assert.Equal(1, FirstRun.Messages(Sub() c.btnSave.PerformClick()))
            Dim Row As DataRow = obj.GetDataTable("SELECT [EID],[EOD],[OpCashAmt],[CashAmt] FROM [tblEOD] WHERE [Counter]='" & Token & "'", False).Rows.Cast(Of DataRow).Single
            Assert.Equal({"True", "500", "120"}, {Row("EOD").ToString, Row("OpCashAmt").ToString, Row("CashAmt").ToString})
            Dim g As FlexCell.Grid = Report(Sub() c.btnReport.PerformClick()).grd
            Assert.Equal(620.0, Val(g.Cell(RowsOf(g, 1, Row("EID").ToString).Single, ColOf(g, "Counter Balance")).Text))
        Finally
            GCounterID = Was(0) : GCounterName = Was(1) : SetRegValue("OpenCounter", "Counter", Was(2))
        End Try
    End Sub

    ' The report designer (Reports > Report Designer): the chosen columns of the day's cash sales.
    <Fact>
    Public Sub ReportDesignerShowsTheChosenColumns()
        Sale(80)
        Dim f = Open(New frmReportDesigner)
        f.clbSales.SetItemChecked(f.clbSales.Items.IndexOf("InvNo"), True)
        f.clbSales.SetItemChecked(f.clbSales.Items.IndexOf("BillAmt"), True)
        f.dtpFrom.Value = Day
        f.dtpTo.Value = Day.AddDays(1)
        f.cboCostCenter.SelectedIndex = 0
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Assert.Equal({Token, "80"}, {f.grd.Cell(1, 1).Text, f.grd.Cell(1, 2).Text})
    End Sub

    Private Function Value(Sql As String) As String
        Return obj.GetDataTable(Sql, False).Rows(0)(0).ToString
    End Function

    ' Utilities > Barcode Manager: an MNF batch renamed (its stock rows follow), its rates updated,
    ' and on the Delete tab the batch in stock kept while the other one goes.
    <Fact>
    Public Sub BarcodeManagerRenamesUpdatesAndDeletesBatches()
        Dim Item As Integer = NewItem()
        NewBatch(Item, "MNF", Token & "A")
        NewBatch(Item, "System", Token & "B")
        Stock(Item, "Purchase", 5, 0, Day, Token & "A")
        Dim f As New frmBarcodeManager
        Open(f, f.bw)
        f.cboItemCode1.SelectedIndex = f.cboItemCode1.FindStringExact(Token)
        f.cboBatchCode1.SelectedIndex = f.cboBatchCode1.FindStringExact(Token & "A")
        f.txtNewBatchCode1.Text = Token & "C"
        Assert.Equal(1, FirstRun.Messages(Sub() f.btnChange.PerformClick()))
        f.cboBatchCode1.SelectedIndex = f.cboBatchCode1.FindStringExact(Token & "C")
        f.txtPRate1.Text = "9"
        f.txtSRate1.Text = "14"
        Assert.Equal(1, FirstRun.Messages(Sub() f.btnUpdate.PerformClick()))
        Assert.Equal({"14", Token & "C", "14"}, {Value("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Token & "C'"), Value("SELECT [BatchCode] FROM [tblStockHistory] WHERE [ItemID]=" & Item), Value("SELECT [SRate] FROM [tblItemMaster] WHERE [ItemID]=" & Item)})
        f.tabMain.SelectedTab = f.tabDelete
        f.cboItemCode2.SelectedIndex = f.cboItemCode2.FindStringExact(Token)
        For Each it As ListViewItem In f.lv.Items
            it.Checked = True
        Next
        Assert.Equal(2, FirstRun.Messages(Sub() f.btnDelete.PerformClick()))
        Assert.Equal({Token & "C"}, f.lv.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text))
    End Sub

    ''' <summary>Runs Work with label printing set to Label, and the label files of the Resources folder removed afterwards.</summary>
    Private Sub WithLabelPrinting(Label As Boolean, Work As System.Action)
        Dim Was As Boolean = GLabelPrinting
        GLabelPrinting = Label
        Try
            Work()
        Finally
            GLabelPrinting = Was
            For Each n As String In {"BarcodeTemplate.ini", "LabelPrint.xml"}
                File.Delete(Path.Combine(Application.StartupPath, "Resources", n))
            Next
        End Try
    End Sub

    ''' <summary>The barcode print window with the item's batch Code in its grid and the stand-in printer chosen.</summary>
    Private Function BarcodeWindow(Code As String) As frmBarcodePrint
        Dim f As New frmBarcodePrint
        Open(f, f.bw)
        f.cboItemCode.SelectedIndex = f.cboItemCode.FindStringExact(Token)
        f.cboBatchCode.SelectedIndex = f.cboBatchCode.FindStringExact(Code)
        f.cboPrinter.Text = "POS"
        Return f
    End Function

    ' Utilities > Barcode Print with a text template: the System batch's label reaches the printer
    ' as the template lays it out.
    <Fact>
    Public Sub BarcodePrintSendsTheTemplateLabel()
        NewBatch(NewItem(), "System", Token & "S")
        WithLabelPrinting(False, Sub()
                                     Dim f As frmBarcodePrint = BarcodeWindow(Token & "S")
                                     f.tabMain.SelectedTab = f.tabTemplate
                                     f.txtTemplate.Text = "<ItemName>" & vbCrLf & "<BCODE>" & vbCrLf & "<PRICE>"
                                     Assert.Equal(1, FirstRun.Messages(Sub() f.btnSaveTemplate.PerformClick()))
                                     f.tabMain.SelectedTab = f.tabGeneral
                                     Dim Start As Long = PrinterEnd()
                                     Assert.Equal(0, FirstRun.Messages(Sub() f.btnPrint.PerformClick()))
                                     Dim Expected As String = String.Join(Environment.NewLine, {Token & " ", Token & "S", (12).ToString(FixPFormat) & " "})
                                     Dim Got As String = Received(Start, Expected)
                                     Assert.Contains(Expected, Got)
                                 End Sub)
    End Sub

    ' Barcode Print, Label tab: a field moved on the label layout is kept by Save Label, and the
    ' printed label's Code 39 reads back as the batch code.
    <Fact>
    Public Sub LabelLayoutIsKeptAndItsCode39ReadsBack()
        Dim Code As String = Token.Substring(1, 6)
        NewBatch(NewItem(), "MNF", Code)
        WithLabelPrinting(True, Sub()
                                    Dim f As frmBarcodePrint = BarcodeWindow(Code)
                                    f.tabMain.SelectedTab = f.tabLabel
                                    Raise(f.Controls.Find("ItemName", True)(0), "OnClick", EventArgs.Empty)
                                    f.Controls.Find("txtX", True)(0).Text = "20"
                                    Assert.Equal(0, FirstRun.Messages(Sub() CType(f.Controls.Find("btnUpdate", True)(0), Button).PerformClick()))
                                    ' Under Mono the printed barcode comes out some 7% wider than its box: a wider label keeps it whole.
                                    f.Controls.Find("txtLabelWidth", True)(0).Text = "200"
                                    Assert.Equal(1, FirstRun.Messages(Sub() f.btnSaveLabel.PerformClick()))
                                    f = BarcodeWindow(Code)
                                    Assert.Equal({20, 200}, {f.Controls.Find("ItemName", True)(0).Left, f.Controls.Find("pl", True)(0).Width})
                                    Dim Start As Long = PrinterEnd()
                                    Assert.Equal(0, FirstRun.Messages(Sub() f.btnPrint.PerformClick()))
                                    Printed(Start, Token)
                                    Dim Reader As New ZXing.BarcodeReader
                                    Reader.Options.PossibleFormats = {ZXing.BarcodeFormat.CODE_39}
                                    Reader.Options.TryHarder = True
                                    Dim Read As New List(Of String)
                                    For Each Ps As String In Jobs(Start)
                                        Dim Png As String = Path.GetTempFileName()
                                        Run("gs", "-q -sDEVICE=png16m -r600 -o " & Png & " " & Ps)
                                        Using Page As New Bitmap(Png)
                                            Read.Add(Reader.Decode(Page)?.Text)
                                        End Using
                                    Next
                                    Assert.Contains(Code, Read)
                                End Sub)
    End Sub

    ' Windows > Board Rate Update: the weighing-scale batch's new rate is saved and, with WS Sync
    ' ticked, written to the scale's PLU file.
    <Fact>
    Public Sub BoardRateIsSavedAndWrittenToTheScaleFile()
        Dim Item As Integer = NewItem()
        NewBatch(Item, "WS", Token & "W")
        Dim Was() As String = {GetRegValue("WS", "Path"), GetRegValue("WS", "ExportFile")}
        Try
            Dim f = Open(New frmBoardRateUpdate)
            Dim Plu As String = Path.GetTempFileName()
            f.grd.Cell(RowsOf(f.grd, frmBoardRateUpdate.BCo, Token & "W").Single, frmBoardRateUpdate.SRat).Text = "13.5"
            f.txtPath.Text = Plu
            f.chkFileExport.Checked = True
            Assert.Equal(1, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
            Assert.Equal({"13.5", "13.5"}, {Value("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Token & "W'"), Value("SELECT [SRate] FROM [tblItemMaster] WHERE [ItemID]=" & Item)})
            Assert.Contains(Token & "," & Token & ",2,13.5,77," & Token & "W", File.ReadAllLines(Plu))
        Finally
            SetRegValue("WS", "Path", Was(0))
            SetRegValue("WS", "ExportFile", Was(1))
        End Try
    End Sub

    ' Utilities > Query Analyser: a SELECT fills the list; any other statement tells the rows it changed;
    ' a statement the server refuses shows the server's message, run either way.
    <Fact>
    Public Sub QueryAnalyserListsRowsAndCountsChanges()
        Dim Item As Integer = NewItem()
        Dim f = Open(New frmControlPanel)
        f.chkSelect.Checked = True
        f.txtQuery.Text = "SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=" & Item
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnExecute.PerformClick()))
        Assert.Equal(Token, f.dgv.Rows(0).Cells(0).Value.ToString)
        f.chkSelect.Checked = False
        f.txtQuery.Text = "UPDATE [tblItemMaster] SET [Rack]='R1' WHERE [ItemID]=" & Item
        Assert.Equal(1, FirstRun.Messages(Sub() f.btnExecute.PerformClick()))
        Assert.Equal("R1", Value("SELECT [Rack] FROM [tblItemMaster] WHERE [ItemID]=" & Item))
        f.txtQuery.Text = "SELEC * FRM tblBatch"
        For Each Selected In {False, True}
            f.chkSelect.Checked = Selected
            Assert.Equal(1, FirstRun.Messages(Sub() f.btnExecute.PerformClick()))
            Assert.Contains("Incorrect syntax near", FirstRun.Said.Single)
        Next
    End Sub

    ' Utilities > TS Live: with the live server's settings saved, Sync copies the unsynced bill to
    ' VATLive for the TS Live user and marks it synced.
    <Fact>
    Public Sub TSLiveSyncCopiesTheBillToTheLiveServer()
        Dim Id As Integer = Sale(75)
        Dim Was() As String = {GTSLServerName, GTSLUserName, GTSLPassword, GTSLAutoSync.ToString}
        Try
            Dim f = Open(New frmTSLive)
            f.txtServerName.Text = DataSource
            f.txtUserName.Text = "demo"
            f.txtPassword.Text = "demo"
            f.chkAutoSync.Checked = False
            Assert.Equal(1, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
            Assert.Equal(1, FirstRun.Messages(Sub() f.btnSync.PerformClick()))
            Dim Live As New clsLive
            Assert.Equal("75", Live.GetDataTable("SELECT [BillAmt] FROM [tblSales] WHERE [UserID]=1 AND [InvId]=" & Id).Rows(0)(0).ToString)
            Live.ExecuteQuery("DELETE FROM [tblSales] WHERE [InvId]=" & Id)
            Live.CloseConnection()
            Assert.Equal("True", Value("SELECT [Sync] FROM [tblSales] WHERE [InvId]=" & Id))
        Finally
            For Each k In {"TSLServerName", "TSLUserName", "TSLPassword", "TSLAutoSync"}.Zip(Was, Function(a, b) (a, b))
                SetSettings(k.a, k.b)
            Next
            GTSLServerName = Was(0) : GTSLUserName = Was(1) : GTSLPassword = Was(2) : GTSLAutoSync = CBool(Was(3))
        End Try
    End Sub

    ' The e-commerce window (Utilities > E-Commerce): Sync uploads the category's cart items as
    ' products.json to the FTP folder of its settings (Debian's pyftpdlib on this machine).
    <Fact>
    Public Sub ECommerceSyncUploadsTheCartItems()
        Dim Category As Integer = obj.GetMaxID("[CategoryID]", "[tblCategories]")
        Exec("INSERT INTO [tblCategories] ([CategoryID],[Category],[ParentID],[Active]) VALUES (@p0,@p1,0,'True')", Category, Token)
        Dim Item As Integer = NewItem(Category:=Category)
        Dim Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Token)).FullName
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        Dim Was() As String = {GFTPUrl, GFTPUser, GFTPPassword}
        Using Ftp As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Port & " -d " & Folder & " -w -u demo -P demo") With {.UseShellExecute = False, .RedirectStandardError = True})
            Try
                For i As Integer = 1 To 200
                    Try
                        Using c As New Net.Sockets.TcpClient("127.0.0.1", Port)
                        End Using
                        Exit For
                    Catch ex As Net.Sockets.SocketException
                        Threading.Thread.Sleep(200)
                    End Try
                Next
                Dim f = Open(Global.Trader.My.MyProject.Forms.frmECommerce)
                f.cboCategory.SelectedIndex = f.cboCategory.FindStringExact(Token)
                f.txtFTPUrl.Text = "ftp://127.0.0.1:" & Port & "/"
                f.txtFTPUser.Text = "demo"
                f.txtFTPPassword.Text = "demo"
                Assert.Equal(1, FirstRun.Messages(Sub() f.btnFTPSave.PerformClick()))
                Assert.Equal(1, FirstRun.Messages(Sub() f.btnSync.PerformClick()))
                Dim Products As Newtonsoft.Json.Linq.JArray = Newtonsoft.Json.Linq.JArray.Parse(File.ReadAllText(Path.Combine(Folder, "products.json")))
                Assert.Equal({Item.ToString, "12"}, {Products(0)("id").ToString, Products(0)("sale_price").ToString})
            Finally
                Ftp.Kill()
                For Each k In {"FTPUrl", "FTPUser", "FTPPassword"}.Zip(Was, Function(a, b) (a, b))
                    SetSettings(k.a, k.b)
                Next
                GFTPUrl = Was(0) : GFTPUser = Was(1) : GFTPPassword = Was(2)
                Directory.Delete(Folder, True)
            End Try
        End Using
    End Sub

    ' Reports > Order Reports, party wise with the default party <ALL>: the sales orders of two
    ' parties; salesman wise with its default <ALL>, the same two.
    <Fact>
    Public Sub OrderReportListsTheOrdersOfEveryParty()
        Dim Customer As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[CS],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'False','True')", Customer, Token & "C")
        Sale(70, VchType:="SalesOrder")
        Exec("UPDATE [tblSales] SET [LedgerID]=@p0,[Party]=@p1 WHERE [InvId]=@p2", Customer, Token & "C", Sale(30, VchType:="SalesOrder"))
        Dim f As New frmOrderReport
        Open(f, f.bw)
        f.cboOrderType.SelectedIndex = f.cboOrderType.FindStringExact("Sales Order")
        Dim g As FlexCell.Grid = Report(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal({Token, Token & "C"}, RowsOf(g, 3, Token).Select(Function(r) g.Cell(r, ColOf(g, "Customer")).Text).OrderBy(Function(x) x))
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("SalesMan", True)(0) ' its default salesman <ALL> too
        g = Report(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal(2, RowsOf(g, 3, Token).Count)
    End Sub
End Class
