
' The barcode POS, the offer pick and discount password, the item/batch look-ups and the cash
' counter, driven through the program's own windows against the SQL Server stand-in (the DEMO
' company). Rows carry a token of their own and are removed again.
<Collection("Database")>
Public Class CounterJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly Code As String = "9" & New Random().Next(1000, 9999).ToString ' a 5-digit batch code
    Private ReadOnly obj As clsdbConnect
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly Before() As Object = {BarCode, GOffer, GDiscountPermission, AdvancedSearch, GWSBarcodeLength, GWSPrefixLength, GWSBatchLength, GWeightPrefix}

    Public Sub New()
        mdlStartUp.SetDataSource(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "ServerName.ini"))
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserGroupId = 1 : UserGroup = "ADMIN"
        LoginDate = Date.Today
        Global.Trader.My.MyProject.Forms.frmMain.LoadLedger() ' as the main window's timer does after login
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FirstRun.Messages(Sub() Opened.Concat(Application.OpenForms.OfType(Of frmBatchPOS)).ToList.ForEach(Sub(f) f.Close()))
        For Each Id As Integer In obj.GetDataTable("SELECT [InvId] FROM [tblSales] WHERE [Narration] LIKE '" & Token & "%'", False).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0)))
            For Each t As String In {"[tblSalesDetails] WHERE [InvId]=@p0", "[tblSales] WHERE [InvId]=@p0", "[tblStockHistory] WHERE [RefId]=@p0 AND [ParentVoucher] IN ('Sales','POS','CashCounter')", "[tblAccounts] WHERE [VchId]=@p0 AND [ParentVoucher] IN ('Sales','POS','CashCounter')", "[tblCashCounterDetail] WHERE [InvId]=@p0"}
                clsdbConnect.Command(cn, "DELETE FROM " & t, Id).ExecuteNonQuery()
            Next
        Next
        For Each t As String In {"[tblBatch] WHERE [BatchCode]=@p0", "[tblItemOfferDetails] WHERE [BatchCode]=@p1", "[tblItemOffer] WHERE [OfferName]=@p1"}
            clsdbConnect.Command(cn, "DELETE FROM " & t, Code, Token).ExecuteNonQuery()
        Next
        BarCode = Before(0) : GOffer = Before(1) : GDiscountPermission = Before(2) : AdvancedSearch = Before(3)
        GWSBarcodeLength = Before(4) : GWSPrefixLength = Before(5) : GWSBatchLength = Before(6) : GWeightPrefix = Before(7)
    End Sub

    Private Function Open(Of T As Form)(f As T, ParamArray Lists() As ComboBox) As T
        Opened.Add(f)
        f.Show()
        Loaded(Lists)
        Return f
    End Function

    ''' <summary>A batch Code (or BatchCode) of SUGAR 1KG (item 1, or ItemID) selling at 10.</summary>
    Private Sub SugarBatch(Optional BatchCode As String = Nothing, Optional ItemID As Integer = 1)
        clsdbConnect.Command(cn, "INSERT INTO [tblBatch] ([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[Active],[ItemCode],[ItemName]) VALUES (@p0,'MNF',0,@p1,@p2,8,8,10,12,'','','True','1001','SUGAR 1KG')", obj.GetMaxID("[BatchId]", "[tblBatch]"), If(BatchCode, Code), ItemID).ExecuteNonQuery()
    End Sub

    Private Function Sales(Where As String) As DataRow
        Return obj.GetDataTable("SELECT * FROM [tblSales] WHERE " & Where, False).Rows.Cast(Of DataRow).Single
    End Function

    ' Barcode POS (BATCHCODE on): the batch scanned once, and a weighed label of 1.250 of it; with
    ' the bill held, New opens a second window and the held bill stays; saved in cash, the bill
    ' holds 2.25, the stock goes out and the bill is printed (Thermal Print, auto print) with its date.
    <Fact>
    Public Sub BarcodePOSBillWithWeighedLabelIsHeldAndSaved()
        SugarBatch()
        BarCode = True
        GWSBarcodeLength = 12 : GWSPrefixLength = 2 : GWSBatchLength = 5 : GWeightPrefix = "21"
        Dim f As New frmBatchPOS
        f.LoadWindow("POS", "POS", False, 0)
        Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
        For Each Scan As String In {Code, "21" & Code & "01250"}
            f.txtBatchCode.Text = Scan
            Raise(f.txtBatchCode, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Next
        Assert.Equal(4, f.grd.Rows)
        Assert.Equal({"1", "1.25"}, {Val(f.grd.Cell(1, frmBatchPOS.Qty).Text).ToString, Val(f.grd.Cell(2, frmBatchPOS.Qty).Text).ToString})
        f.btnHold.PerformClick()
        f.btnNew.PerformClick()
        Assert.Equal(2, Application.OpenForms.OfType(Of frmBatchPOS).Count)
        Assert.Equal(4, f.grd.Rows)
        f.btnHold.PerformClick()
        f.cboMOP.Text = "Cash"
        f.txtNarration.Text = Token
        f.chkAutoPrint.Checked = True : f.cboPrintScheme.Text = "Thermal Print"
        f.cboPrinter.Items.Add("POS") : f.cboPrinter.Text = "POS"
        Dim Shown As String = Format(f.dtpDate.Value, "dd-MMM-yyyy") ' as the bill's date picker shows it
        Dim Start As Long = PrinterEnd()
        Assert.Equal(0, FirstRun.Answered(Sub() f.btnSave.PerformClick()))
        Assert.Matches("Date *: *" & Shown, Printed(Start, "Date"))
        Dim Bill As DataRow = Sales("[Narration]='" & Token & "'")
        Assert.Equal({"POS", "2.25", "22.5"}, {Bill("VchType").ToString, Bill("Qty").ToString, Bill("GrossAmt").ToString})
        Assert.Equal(-2.25, obj.QOH("SELECT SUM([QtyIN]-[QtyOut]) FROM [tblStockHistory] WHERE [RefId]=" & Bill("InvId").ToString & " AND [BatchCode]='" & Code & "'"))
        Assert.Equal(2, f.grd.Rows)
    End Sub

    ' Offers on: 2 SUGAR 1KG on a sales bill earn 1 RICE 5KG free; at save the offer pick lists it,
    ' OK adds the free line and the bill is saved with it. With the discount password on, a wrong
    ' password drops the keyed discount, the right one lets it through.
    <Fact>
    Public Sub OfferPickAddsTheFreeLineAndDiscountNeedsThePassword()
        Dim Id As Integer = obj.GetMaxID("[VchId]", "[tblItemOffer]")
        clsdbConnect.Command(cn, "INSERT INTO [tblItemOffer] ([VchId],[VchNo],[AN],[OfferName],[AppItemId],[AppItemCode],[AppItemName],[OfferStartDate],[OfferEndDate],[OfferType],[Qty],[Free],[UserId],[Active]) VALUES (@p0,@p1,@p0,@p1,1,'1001','SUGAR 1KG',@p2,@p3,'Other Item',2,0,1,'True')", Id, Token, Date.Today.AddDays(-1), Date.Today.AddDays(1)).ExecuteNonQuery()
        clsdbConnect.Command(cn, "INSERT INTO [tblItemOfferDetails] VALUES (@p0,1,2,'1002','RICE 5KG',1,@p1)", Id, Token).ExecuteNonQuery()
        BarCode = False : GOffer = True : GDiscountPermission = True
        Dim f As New frmSales
        f.LoadWindow("Sales", "Sales", False, 0)
        Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
        f.grd.Cell(1, frmSales.ICo).SetFocus()
        f.ItemLoad(1)
        f.grd.Cell(1, frmSales.Qty).SetFocus()
        f.grd.Cell(1, frmSales.Qty).Text = "2"
        Raise(f.grd, "OnKeyUp", New KeyEventArgs(Keys.D2))
        For Each Pwd As String In {"x" & Token, obj.GetValue("SELECT [Password] FROM [tblUser] WHERE [UserName]='admin'").ToString}
            Dim k As New KeyPressEventArgs("5"c)
            FirstRun.Answered(Sub() Raise(f.txtDisPer, "OnKeyPress", k),
                     Sub(d)
                         DirectCast(d, frmPassword).txtPassword.Text = Pwd
                         DirectCast(d, frmPassword).btnOK.PerformClick()
                     End Sub)
            Assert.Equal(Pwd.StartsWith("x" & Token), k.Handled)
        Next
        f.txtNarration.Text = Token
        Dim Listed As Integer
        Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick(),
                                 Sub(d)
                                     Dim o As frmShowOffer = d
                                     Listed = o.dgv.Rows.Count
                                     o.btnOK.PerformClick()
                                 End Sub))
        Assert.Equal(1, Listed)
        Dim Bill As DataRow = Sales("[Narration]='" & Token & "'")
        Assert.Equal(1.0, obj.GetAmount("SELECT [Free] FROM [tblSalesDetails] WHERE [InvId]=" & Bill("InvId").ToString & " AND [ItemId]=2"))
        Assert.Equal(9.45, CDbl(Bill("BillAmt")), 2)
    End Sub

    ' Advanced search: a digit keyed in the item-code column of a sales bill opens the item
    ' search, and the item picked fills the line; in barcode mode a space in the batch column opens
    ' the batch search, and the batch picked fills the line with its rate.
    <Fact>
    Public Sub ItemAndBatchLookUpsFillTheLine()
        SugarBatch()
        AdvancedSearch = True : BarCode = False
        Dim f As New frmSales
        f.LoadWindow("Sales", "Sales", False, 0)
        Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
        f.grd.Cell(1, frmSales.ICo).SetFocus()
        Raise(f.grd, "OnKeyPress", New KeyPressEventArgs("1"c))
        Dim s As frmItemSearch = Global.Trader.My.MyProject.Forms.frmItemSearch
        Opened.Add(s)
        Await(Function() s.dgv.Rows.Count > 0)
        s.Submit(s.dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) Val(r.Cells("ItemId").Value) = 2).Index)
        Assert.Equal("RICE 5KG", f.grd.Cell(1, frmSales.INa).Text)

        BarCode = True
        f.grd.Cell(f.grd.Rows - 1, frmSales.BCo).SetFocus()
        Raise(f.grd, "OnKeyPress", New KeyPressEventArgs(" "c))
        Dim b As frmBatchSearch = Global.Trader.My.MyProject.Forms.frmBatchSearch
        Opened.Add(b)
        b.txtItem.Text = Code
        Raise(b.txtItem, "OnKeyUp", New KeyEventArgs(Keys.D9))
        Await(Function() b.dgv.Rows.Count > 0)
        b.Submit(0)
        Dim r2 As Integer = f.grd.Rows - 2
        Assert.Equal({"SUGAR 1KG", Code, "10"}, {f.grd.Cell(r2, frmSales.INa).Text, f.grd.Cell(r2, frmSales.BCo).Text, Val(f.grd.Cell(r2, frmSales.Rat).Text).ToString})
    End Sub

    ''' <summary>A bill left at another till with MOP "Counter": 2 SUGAR 1KG, 9.00; answers its id.</summary>
    Private Function CounterBill() As Integer
        Dim Id As Integer = obj.GetMaxID("InvId", "tblSales")
        clsdbConnect.Command(cn, "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[LedgerId],[Party],[Qty],[GrossAmt],[Amount],[TaxableAmt],[NetAmt],[BillAmt],[Cancelled],[Narration],[Counter],[CostCenterId],[Processed]) VALUES (@p0,@p1,@p0,@p2,4,'POS','POS','Counter',1,'CASH',2,9,9,9,9,9,'False',@p1,'COUNTER 1',1,'False')", Id, Token, Date.Today).ExecuteNonQuery()
        clsdbConnect.Command(cn, "INSERT INTO [tblSalesDetails] ([InvId],[SlNo],[ItemId],[ItemCode],[ItemName],[Qty],[Rate],[GrossAmt],[Amount],[NetAmt]) VALUES (@p0,1,1,'1001','SUGAR 1KG',2,4.5,9,9,9)", Id).ExecuteNonQuery()
        Return Id
    End Function

    ' Transactions > Cash Counter (the company template's voucher type) lists the two bills left
    ' with MOP "Counter"; one ticked and chosen shows its lines, and the settlement saved in cash
    ' marks it processed and records it, while the other stays listed.
    <Fact>
    Public Sub CashCounterSettlesACounterBill()
        Dim Ids() As Integer = {CounterBill(), CounterBill()}
        Dim Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain
        Dim Was As Form() = Main.MdiChildren
        FirstRun.Answered(Sub() Main.TransactionsToolStripMenuItem.DropDownItems("CashCounter").PerformClick())
        Dim f As frmCashCounter = Main.MdiChildren.OfType(Of frmCashCounter).Except(Was.OfType(Of frmCashCounter)).Single
        FirstRun.Answered(Sub() Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter))
        Dim Listed = Function() Enumerable.Range(1, f.grdList.Rows - 1).Where(Function(i) Ids.Contains(CInt(Val(f.grdList.Cell(i, 0).Text)))).ToList
        Assert.Equal(2, Listed().Count)
        f.grdList.Cell(Listed().First, 1).Text = "1"
        f.btnChooseBill.PerformClick()
        Assert.Equal("SUGAR 1KG", f.grd.Cell(1, frmCashCounter.INa).Text)
        Assert.Equal(9.0, Val(f.lblTotal.Text))
        f.cboMOP.Text = "Cash"
        f.txtNarration.Text = Token
        Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
        Assert.Equal("True", Sales("[InvId]=" & Ids(0))("Processed").ToString)
        Dim Settled As DataRow = Sales("[InvId]=" & obj.GetID("SELECT [InvId] FROM [tblCashCounterDetail] WHERE [RefId]=" & Ids(0)))
        Assert.Equal({"CashCounter", "9"}, {Settled("VchType").ToString, Settled("BillAmt").ToString})
        Assert.Equal(1, Listed().Count)
    End Sub

    ' Barcode POS: a batch whose code holds a quote is scanned and a card scheme with a quote is
    ' typed; the cash bill saves with both as they were typed, in the bill, its line and its stock
    ' (they went into the saved SQL as they stood, and the save failed).
    <Fact>
    Public Sub BarcodePOSBillWithQuotesInBatchCodeAndCardSchemeIsSaved()
        Dim Quoted As String = Code & "'Q"
        SugarBatch(Quoted)
        BarCode = True
        Try
            Dim f As New frmBatchPOS
            f.LoadWindow("POS", "POS", False, 0)
            Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
            f.txtBatchCode.Text = Quoted
            Raise(f.txtBatchCode, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal(Quoted, f.grd.Cell(1, 2).Text)
            f.cboMOP.Text = "Cash"
            f.cboCardScheme.Text = "Gold's"
            f.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() f.btnSave.PerformClick()))
            Dim Bill As DataRow = Sales("[Narration]='" & Token & "'")
            Assert.Equal("Gold's", Bill("CardScheme").ToString)
            Assert.Equal(Quoted, obj.GetValue("SELECT [BatchCode] FROM [tblSalesDetails] WHERE [InvId]=" & Bill("InvId").ToString).ToString)
            Assert.Equal(-1, obj.QOH("SELECT SUM([QtyIN]-[QtyOut]) FROM [tblStockHistory] WHERE [RefId]=" & Bill("InvId").ToString & " AND [ParentVoucher]='POS' AND [BatchCode]='" & Quoted.Replace("'", "''") & "'"))
        Finally
            clsdbConnect.Command(cn, "DELETE FROM [tblBatch] WHERE [BatchCode]=@p0", Quoted).ExecuteNonQuery()
        End Try
    End Sub

    ' Barcode POS with the credit manager on: a customer allowed 30 days of credit, with a credit
    ' bill unpaid for 40 days, is refused a new credit bill (the check was made for ledger 0, before
    ' the customer was looked up, and the bill was saved).
    <Fact>
    Public Sub BarcodePOSCreditBillPastTheCustomersCreditDaysIsRefused()
        SugarBatch()
        BarCode = True
        Dim Before As Boolean = GCreditManager
        Dim Party As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[CS],[Active],[COP]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'Dr',0,0,30,0,'False','True','False')", Party, Token).ExecuteNonQuery()
        clsdbConnect.Command(cn, "INSERT INTO [tblSales] ([InvId],[InvNo],[InvDate],[VchType],[ParentVoucher],[MOP],[LedgerID],[Party],[BillAmt],[ReceiptAmt],[Narration],[Cancelled]) VALUES (@p0,@p1,@p2,'POS','POS','Credit',@p3,@p1,100,0,@p1,'False')", obj.GetMaxID("[InvId]", "[tblSales]"), Token, Date.Today.AddDays(-40), Party).ExecuteNonQuery()
        GCreditManager = True
        Try
            Dim f As New frmBatchPOS
            f.LoadWindow("POS", "POS", False, 0)
            Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter, f.cboParty)
            f.txtBatchCode.Text = Code
            Raise(f.txtBatchCode, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
            f.cboMOP.Text = "Credit"
            f.txtNarration.Text = Token
            Assert.Equal(1, FirstRun.Answered(Sub() f.btnSave.PerformClick()))
            Assert.Equal("Credit Days Exceeded !!!", FirstRun.Said.Single)
            Assert.Equal(1, obj.GetCount("SELECT COUNT(*) FROM [tblSales] WHERE [Narration]='" & Token & "'"))
        Finally
            GCreditManager = Before
            clsdbConnect.Command(cn, "DELETE FROM [tblLedger] WHERE [LedgerID]=@p0", Party).ExecuteNonQuery()
        End Try
    End Sub

    ' Barcode POS and a barcode sales bill (loose items on): a loose piece of an item sold 10
    ' pieces to its parent SUGAR 1KG, which has two batches; each bill takes the parent out by a
    ' tenth once, and the piece in and out once (both were written for every batch of the parent).
    <Fact>
    Public Sub LoosePieceTakesItsParentOutOnce()
        SugarBatch()
        BarCode = True
        Dim WasLoose As Boolean = GLooseItem
        GLooseItem = True
        Dim Loose As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        clsdbConnect.Command(cn, "INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[CategoryID],[Unit],[SaleUnit],[CRatio],[blnSU],[SIncl],[Expiry],[ItemType],[Description],[DiscountPer],[LooseItem],[ParentID],[PCS],[Active]) VALUES (@p0,@p1,@p1,1,'PCS','PCS',1,'False','False','False','STOCK ITEM','',0,'True',1,10,'True')", Loose, Token).ExecuteNonQuery()
        SugarBatch(Code & "P")
        SugarBatch(Code & "L", Loose)
        Try
            Dim f As New frmBatchPOS
            f.LoadWindow("POS", "POS", False, 0)
            Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
            f.txtBatchCode.Text = Code & "L"
            Raise(f.txtBatchCode, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            f.cboMOP.Text = "Cash"
            f.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() f.btnSave.PerformClick()))
            Dim s As New frmSales
            s.LoadWindow("Sales", "Sales", False, 0)
            Open(s, s.cboSalesMan, s.cboCostCenter, s.cboCounter)
            s.grd.Cell(1, frmSales.BCo).SetFocus()
            s.grd.Cell(1, frmSales.BCo).Text = Code & "L"
            s.txtNarration.Text = Token & "S"
            Assert.Equal(0, FirstRun.Answered(Sub() s.SaveToolStripButton.PerformClick()))
            For Each Bill In {(Token, "POS"), (Token & "S", "Sales")}
                Dim Stock As String = "FROM [tblStockHistory] WHERE [ParentVoucher]='" & Bill.Item2 & "' AND [RefId]=" & Sales("[Narration]='" & Bill.Item1 & "'")("InvId").ToString & " AND [ItemID]="
                Assert.Equal(-0.1, obj.QOH("SELECT SUM([QtyIN]-[QtyOut]) " & Stock & "1"), 6)
                Assert.Equal(2, obj.GetCount("SELECT COUNT(*) " & Stock & Loose))
            Next
        Finally
            GLooseItem = WasLoose
            clsdbConnect.Command(cn, "DELETE FROM [tblBatch] WHERE [BatchCode] IN (@p0,@p1)", Code & "P", Code & "L").ExecuteNonQuery()
            clsdbConnect.Command(cn, "DELETE FROM [tblItemMaster] WHERE [ItemID]=@p0", Loose).ExecuteNonQuery()
        End Try
    End Sub

    ' Barcode POS on a machine whose dates are written day first (en-GB): a bill dated the 25th
    ' keeps that date in the bill, its stock and its accounts, and the entry time is today (the
    ' dates went into the SQL in the machine's own format, which the server read month first).
    <Fact>
    Public Sub BarcodePOSBillDatedAfterThe12thOnADayFirstMachineKeepsItsDate()
        SugarBatch()
        BarCode = True
        Dim Day As Date = New Date(Date.Today.Year, Date.Today.Month, 25).AddMonths(-1)
        InCulture("en-GB", Sub()
                               Dim f As New frmBatchPOS
                               f.LoadWindow("POS", "POS", False, 0)
                               Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
                               f.dtpDate.Value = Day
                               f.txtBatchCode.Text = Code
                               Raise(f.txtBatchCode, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                               f.cboMOP.Text = "Cash"
                               f.txtNarration.Text = Token
                               Assert.Equal(0, FirstRun.Answered(Sub() f.btnSave.PerformClick()))
                           End Sub)
        Dim Bill As DataRow = Sales("[Narration]='" & Token & "'")
        Assert.Equal({Day, Date.Today}, {CDate(Bill("InvDate")).Date, CDate(Bill("Date")).Date})
        For Each Query As String In {"SELECT [VchDate] FROM [tblStockHistory] WHERE [ParentVoucher]='POS' AND [RefId]=", "SELECT [TrDate] FROM [tblAccounts] WHERE [ParentVoucher]='POS' AND [VchId]="}
            Assert.Equal({Day}, obj.GetDataTable(Query & Bill("InvId").ToString, False).Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0)).Date).Distinct)
        Next
    End Sub
End Class
