
' The purchase, stock journal and opening stock vouchers entered and saved through their forms as
' a user does, against the SQL Server stand-in (the DEMO company in barcode mode). Rows are typed
' into the grid (a key coming up after each entry), and the toolbar's Save is clicked. The
' vouchers carry a token of their own as number and batch prefix and are removed again.
<Collection("Database")>
Public Class VoucherFormsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly Day As Date = #3/10/2029#
    Private ReadOnly obj As clsdbConnect
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly Before() As Object = {BarCode, GPrefixBatch, FyStartDate, FyEndDate}

    ' What a login to the DEMO company sets, with barcodes on.
    Public Sub New()
        mdlStartUp.SetDataSource(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "ServerName.ini"))
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserGroupId = 1 : UserGroup = "ADMIN"
        LoginDate = Day : FyStartDate = #1/1/2020# : FyEndDate = #12/31/2030 11:59:59 PM#
        GQtyRound = 2 : GPriceRound = 2 : GCurrencyRound = 2 : GBillAmountRound = 2
        FixQFormat = "F2" : FixPFormat = "F2" : FixCFormat = "F2" : FixBFormat = "F2"
        BarCode = True : GPrefixBatch = Token
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FirstRun.Messages(Sub() Opened.ForEach(Sub(f) f.Close()))
        For Each t As String In {"[tblStockHistory] WHERE [BatchCode] LIKE @p1", "[tblPurchaseDetails] WHERE [BatchCode] LIKE @p1", "[tblStockJournalDetails] WHERE [BatchCode] LIKE @p1", "[tblBatch] WHERE [BatchCode] LIKE @p1",
                                 "[tblAccounts] WHERE [VchNo]=@p0", "[tblPurchase] WHERE [VchNo]=@p0", "[tblStockJournal] WHERE [VchNo]=@p0", "[tblLedger] WHERE [LedgerName]=@p0"}
            clsdbConnect.Command(cn, "DELETE FROM " & t, Token, Token & "%").ExecuteNonQuery()
        Next
        BarCode = Before(0) : GPrefixBatch = Before(1) : FyStartDate = Before(2) : FyEndDate = Before(3)
    End Sub

    ''' <summary>Shows the voucher form and waits until its background load has filled Lists.</summary>
    Private Function Open(Of T As Form)(f As T, ParamArray Lists() As ComboBox) As T
        Opened.Add(f)
        f.Show()
        Loaded(Lists)
        Return f
    End Function

    ''' <summary>A batch of its own (the token) for RICE 5KG, as the item master makes one.</summary>
    Private Sub RiceBatch()
        clsdbConnect.Command(cn, "INSERT INTO [tblBatch] ([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[Active],[ItemCode],[ItemName],[Rack]) VALUES (@p0,'MNF',0,@p1,2,18.5,18.5,22,0,'','<NA>','True','1002','RICE 5KG','0')",
                             obj.GetMaxID("BatchId", "tblBatch"), Token).ExecuteNonQuery()
    End Sub

    ''' <summary>A stock journal voucher numbered Token, its first line on the RiceBatch batch.</summary>
    Private Function RiceJournal(VchType As String, ParentVoucher As String) As frmStockJournal
        Dim f As New frmStockJournal
        f.LoadWindow(VchType, ParentVoucher)
        Open(f, f.cboSalesMan, f.cboCostCenter)
        f.txtInvNo.Text = Token
        f.grd.Cell(1, 2).SetFocus()
        f.grd.Cell(1, 2).Text = Token
        Return f
    End Function

    Private Function Stock(Where As String) As Double
        Return obj.QOH("SELECT SUM([QtyIN]-[QtyOut]) FROM [tblStockHistory] WHERE " & Where)
    End Function

    ' A credit purchase of two items, SUGAR 1KG on a new batch and RICE 5KG on its batch, with 5%
    ' VAT: 37.50 + 92.50 + 6.50 = 136.50 credited to the supplier; it reopens from the Analysis
    ' window with its two rows.
    <Fact>
    Public Sub PurchaseSavesMovesStockAndPostsToTheSupplier()
        Dim Supplier As Integer = obj.GetMaxID("LedgerID", "tblLedger")
        clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[CreditDays],[CS],[Active]) VALUES (@p0,@p1,@p1,'SUPPLIER',11,'Cr',0,'False','True')", Supplier, Token).ExecuteNonQuery()
        RiceBatch()
        Dim f As New frmPurchase
        f.LoadWindow("Purchase", "Purchase")
        Open(f, f.cboParty, f.cboSalesMan, f.cboCostCenter)
        f.chkBarcodePrint.Checked = False
        f.cboMOP.Text = "Credit"
        f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
        f.txtInvNo.Text = Token
        f.grd.Cell(1, 2).SetFocus()
        f.ItemLoad(1)
        Typed(f.grd, 1, frmPurchase.Qty, "10")
        f.grd.Cell(2, 2).SetFocus()
        f.BatchSearchLoad(Token)
        Typed(f.grd, 2, frmPurchase.Qty, "5")
        Assert.Equal("136.50", f.lblTotal.Text)
        Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))

        Dim VchID As Integer = obj.GetID("SELECT [VchId] FROM [tblPurchase] WHERE [VchNo]='" & Token & "'")
        Dim NewBatch As String = obj.GetValue("SELECT [BatchCode] FROM [tblBatch] WHERE [ItemID]=1 AND [LID]=" & Supplier).ToString
        Assert.Equal(10.0, Stock("[RefId]=" & VchID & " AND [BatchCode]='" & NewBatch & "'"))
        Assert.Equal(5.0, Stock("[BatchCode]='" & Token & "'"))
        Assert.Equal(136.5, obj.GetAmount("SELECT SUM([AmountC])-SUM([AmountD]) FROM [tblAccounts] WHERE [DrLID]=" & Supplier))

        ' The Analysis window lists it; it opens it inside the main window, which is not shown here
        ' (its children would never load), so it is opened with the same arguments on its own.
        Dim w As frmEditWindow = Open(New frmEditWindow)
        w.txtItem.Text = Token
        w.trvMain.SelectedNode = w.trvMain.Nodes("Transactions").Nodes("Purchase")
        Assert.Equal(VchID.ToString, w.grd.Cell(1, 1).Text)
        Dim p As New frmPurchase
        p.LoadWindow(w.trvMain.SelectedNode.Name, w.trvMain.SelectedNode.Tag.ToString, True, VchID)
        Open(p)
        Assert.Equal(Token, p.txtInvNo.Text)
        Assert.Equal(4, p.grd.Rows)
        Assert.Equal({"SUGAR 1KG", "10.00", "RICE 5KG", "5.00", Token}, {p.grd.Cell(1, 3).Text, p.grd.Cell(1, frmPurchase.Qty).Text, p.grd.Cell(2, 3).Text, p.grd.Cell(2, frmPurchase.Qty).Text, p.grd.Cell(2, 6).Text})
    End Sub

    ' A supplier with a credit limit of 100, paid 500 in advance, buys 5 RICE 5KG on credit: the
    ' advance is no debt, so it is saved. With a credit purchase of 1000 on its books it owes more
    ' than 100, and the same purchase is refused.
    <Fact>
    Public Sub CreditLimitTakesAnAdvanceAsPaid()
        Dim Supplier As Integer = obj.GetMaxID("LedgerID", "tblLedger")
        clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[CreditLimit],[CreditDays],[CS],[Active]) VALUES (@p0,@p1,@p1,'SUPPLIER',11,'Cr',100,0,'False','True')", Supplier, Token).ExecuteNonQuery()
        RiceBatch()
        ' The supplier's row and its contra row, as a voucher posts them.
        Dim Post = Sub(Contra As Integer, Debit As Double, Credit As Double)
                       For Each r In {New Object() {Supplier, Contra, Debit, Credit}, New Object() {Contra, Supplier, Credit, Debit}}
                           clsdbConnect.Command(cn, "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrDate],[DrLID],[CrLID],[AmountD],[AmountC]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6)",
                                                obj.GetMaxID("AccountID", "tblAccounts"), Token, Day, r(0), r(1), r(2), r(3)).ExecuteNonQuery()
                       Next
                   End Sub
        Dim Buy = Function()
                      Dim f As New frmPurchase
                      f.LoadWindow("Purchase", "Purchase")
                      Open(f, f.cboParty, f.cboSalesMan, f.cboCostCenter)
                      f.chkBarcodePrint.Checked = False
                      f.cboMOP.Text = "Credit"
                      f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
                      f.txtInvNo.Text = Token
                      f.grd.Cell(1, 2).SetFocus()
                      f.BatchSearchLoad(Token)
                      Typed(f.grd, 1, frmPurchase.Qty, "5")
                      Return FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick())
                  End Function
        Dim Manager As Boolean = GCreditManager
        GCreditManager = True
        Try
            Post(3, 500, 0)
            Assert.Equal(0, Buy())
            Post(6, 0, 1000)
            Assert.Equal(1, Buy())
            Assert.Equal({"Credit Limit Exceeded !!!"}, FirstRun.Said)
            Assert.Equal(1, obj.GetCount("SELECT COUNT(*) FROM [tblPurchase] WHERE [VchNo]='" & Token & "'"))
        Finally
            GCreditManager = Manager
        End Try
    End Sub

    ' 5 RICE 5KG with an other expense and a customs duty typed in, the other expense kept out of
    ' the bill (as set): the total stays that of the goods.
    <Fact>
    Public Sub CustomsDutyKeepsTheTotal()
        RiceBatch()
        Dim f As New frmPurchase
        f.LoadWindow("Purchase", "Purchase")
        Open(f, f.cboSalesMan, f.cboCostCenter)
        f.grd.Cell(1, 2).SetFocus()
        f.BatchSearchLoad(Token)
        Typed(f.grd, 1, frmPurchase.Qty, "5")
        Dim Total As String = f.lblTotal.Text
        Dim Include As Boolean = GIncludeExpense
        GIncludeExpense = False
        Try
            f.txtOtherExpense.Text = "10"
            f.txtCustomsDuty.Text = "5"
            Assert.Equal(Total, f.lblTotal.Text)
        Finally
            GIncludeExpense = Include
        End Try
    End Sub

    ' A cash sales return of 3 RICE 5KG on its batch at 22.00 with 5% VAT brings 3 in and pays
    ' 69.30 out of cash; a physical stock voucher then takes 1 out of the same batch.
    <Fact>
    Public Sub SalesReturnAndPhysicalStockMoveStock()
        RiceBatch()
        For Each v As String() In {New String() {"SalesReturn", "3", "0"}, New String() {"PhysicalStock", "0", "1"}}
            Dim f As frmStockJournal = RiceJournal(v(0), v(0))
            Typed(f.grd, 1, 7, v(1))
            Typed(f.grd, 1, 8, v(2))
            Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))
        Next
        Assert.Equal(3.0, Stock("[BatchCode]='" & Token & "' AND [VchType]='SalesReturn'"))
        Assert.Equal(2.0, Stock("[BatchCode]='" & Token & "'"))
        Assert.Equal(69.3, obj.GetAmount("SELECT SUM([AmountC]) FROM [tblAccounts] WHERE [VchNo]='" & Token & "' AND [DrLID]=3"), 2)
    End Sub

    ' A cash purchase return of a voucher type with a name of its own takes 1 RICE 5KG out of its
    ' batch and posts its accounts, the cash side debited.
    <Fact>
    Public Sub NamedPurchaseReturnPostsItsAccounts()
        RiceBatch()
        Dim f As frmStockJournal = RiceJournal("Debit Note", "PurchaseReturn")
        Typed(f.grd, 1, 8, "1")
        Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))
        Assert.Equal(-1.0, Stock("[BatchCode]='" & Token & "'"))
        Assert.True(obj.GetAmount("SELECT SUM([AmountD]) FROM [tblAccounts] WHERE [VchNo]='" & Token & "' AND [DrLID]=3") > 0)
    End Sub

    ' A sales return of a voucher type with a name of its own: F4 on its customer opens the
    ' customer window, not the supplier one.
    <Fact>
    Public Sub SalesReturnF4EditsItsCustomer()
        Dim Customer As Integer = obj.GetMaxID("LedgerID", "tblLedger")
        clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[CreditDays],[CS],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'Dr',0,'False','True')", Customer, Token).ExecuteNonQuery()
        Dim f As New frmStockJournal
        f.LoadWindow("Credit Note", "SalesReturn")
        Open(f, f.cboParty, f.cboSalesMan, f.cboCostCenter)
        f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
        Dim Shown As String = Nothing
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    Dim p As frmParty = Application.OpenForms.OfType(Of frmParty).FirstOrDefault(Function(x) x.Modal)
                                    If p Is Nothing Then Return
                                    tm.Stop()
                                    Await(Function() Not p.bw.IsBusy)
                                    Shown = p.Text
                                    p.Close()
                                End Sub
            tm.Start()
            Assert.Equal(0, FirstRun.Messages(Sub() Raise(f.cboParty, "OnKeyDown", New KeyEventArgs(Keys.F4))))
        End Using
        Assert.Equal("Customer", Shown)
    End Sub

    ' Opening stock of 7 MILK 1LTR on a new batch of its own.
    <Fact>
    Public Sub OpeningStockSavesIntoStock()
        Dim f As New frmOpeningStock
        f.LoadWindow("OpeningStock", "OpeningStock")
        Open(f, f.cboSalesMan, f.cboCostCenter)
        f.txtInvNo.Text = Token
        f.grd.Cell(1, 2).SetFocus()
        f.ItemLoad(3)
        Typed(f.grd, 1, frmOpeningStock.Qty, "7")
        Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))
        Dim NewBatch As String = obj.GetValue("SELECT [BatchCode] FROM [tblBatch] WHERE [ItemID]=3 AND [BatchCode] LIKE '" & Token & "%'").ToString
        Assert.Equal(7.0, Stock("[ItemID]=3 AND [VchType]='OpeningStock' AND [BatchCode]='" & NewBatch & "'"))
    End Sub

    ' Save with no item rows: each form says so and writes nothing.
    <Fact>
    Public Sub EmptyVoucherIsRefused()
        Dim p As New frmPurchase
        p.LoadWindow("Purchase", "Purchase")
        Open(p, p.cboSalesMan, p.cboCostCenter).txtInvNo.Text = Token
        Dim s As New frmStockJournal
        s.LoadWindow("SalesReturn", "SalesReturn")
        Open(s, s.cboSalesMan, s.cboCostCenter).txtInvNo.Text = Token
        Dim o As New frmOpeningStock
        o.LoadWindow("OpeningStock", "OpeningStock")
        Open(o, o.cboSalesMan, o.cboCostCenter).txtInvNo.Text = Token
        For Each b As ToolStripButton In {p.SaveToolStripButton, s.SaveToolStripButton, o.SaveToolStripButton}
            Assert.Equal(1, FirstRun.Messages(Sub() b.PerformClick()))
        Next
        Assert.Equal(0, obj.GetCount("SELECT COUNT(*) FROM [tblPurchase] WHERE [VchNo]='" & Token & "'") + obj.GetCount("SELECT COUNT(*) FROM [tblStockJournal] WHERE [VchNo]='" & Token & "'"))
    End Sub
End Class
