
' The pop-ups a bill opens while it is keyed, each joined to the sales form as the program joins
' them, and the customer search of the Windows menu, against the SQL Server stand-in (the DEMO
' company). Rows carry a token of their own and are removed again.
<Collection("Database")>
Public Class BillingPopupsTests
    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly obj As clsdbConnect

    Public Sub New()
        mdlStartUp.SetDataSource(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "ServerName.ini"))
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserGroupId = 1
        LoginDate = Date.Today
    End Sub

    Private Function NewBill() As frmSales
        Dim Bill As New frmSales With {.VchType = "Sales", .ParentVoucher = "Sales"}
        Bill.cboCostCenter.Items.Add(New ValueDescriptionPair(1, "MAIN"))
        Bill.cboCostCenter.SelectedIndex = 0
        Return Bill
    End Function

    ' A batch bought at MRP 10 and at MRP 12 opens the rate picker when keyed on a sales bill;
    ' the rate picked lands in the row with its stock.
    <Fact>
    Public Sub MultiRateBatchPickedRateLandsInTheRow()
        Dim BatchId As Integer = obj.GetMaxID("[BatchId]", "[tblBatch]")
        Dim HisId As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
        obj.ExecuteQuery("INSERT INTO [tblBatch] ([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[Active],[ItemCode],[ItemName]) VALUES (" & BatchId & ",'MNF',0,'" & Token & "',1,8,8,9,10,'','','True','1001','SUGAR 1KG')")
        obj.ExecuteQuery("INSERT INTO [tblStockHistory] ([StockHisId],[VchType],[ParentVoucher],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[QtyOut],[FreeQtyIn],[FreeQtyOut],[SRate],[MRP],[CostCenterID]) VALUES (" & HisId & ",'Purchase','Purchase',1," & BatchId & ",'MNF','" & Token & "','','',5,0,0,0,9,10,1)")
        obj.ExecuteQuery("INSERT INTO [tblStockHistory] ([StockHisId],[VchType],[ParentVoucher],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[QtyOut],[FreeQtyIn],[FreeQtyOut],[SRate],[MRP],[CostCenterID]) VALUES (" & HisId + 1 & ",'Purchase','Purchase',1," & BatchId & ",'MNF','" & Token & "','','',3,0,0,0,11,12,1)")
        MultiBatchRate = True
        Dim Bill As frmSales = NewBill()
        Try
            Assert.Equal(0, FirstRun.Messages(Sub() Bill.BatchDetailLoad(Token, 1)))
            Dim Picker As frmBatchRate = Application.OpenForms.OfType(Of frmBatchRate).Single
            Assert.Equal(2, Picker.dgv.Rows.Count)
            Picker.Submit(Picker.dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) Val(r.Cells("MRP").Value) = 12).Index)
            Assert.True(Picker.IsDisposed)
            Assert.Equal(12, Val(Bill.grd.Cell(1, frmSales.MRP).Text))
            Assert.Equal(11, Val(Bill.grd.Cell(1, frmSales.Rat).Text))
            Assert.Equal(3, Val(Bill.lblSOH.Text))
        Finally
            MultiBatchRate = False
            For Each f As frmBatchRate In Application.OpenForms.OfType(Of frmBatchRate).ToList
                f.Close()
            Next
            obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [BatchCode]='" & Token & "'")
            obj.ExecuteQuery("DELETE FROM [tblBatch] WHERE [BatchCode]='" & Token & "'")
        End Try
    End Sub

    ' A credit sale to a customer owing 250: the credit desk shows the bill on top of that
    ' balance, and the receipt taken there becomes the bill's quick receipt (as SaveBill opens it).
    <Fact>
    Public Sub CreditDeskShowsThePartysBalanceAndTakesTheReceipt()
        Dim Id As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        obj.ExecuteQuery("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[CS],[Active],[COP]) VALUES (" & Id & ",'" & Token & "','" & Token & "','CUSTOMER',10,'Dr',0,0,0,0,'False','True','False')")
        obj.ExecuteQuery("INSERT INTO [tblAccounts] ([AccountID],[TrDate],[DrLID],[CrLID],[AmountD],[AmountC],[TrType]) VALUES (" & obj.GetMaxID("[AccountID]", "[tblAccounts]") & ",'" & Date.Today.ToString("yyyy-MM-dd") & "'," & Id & ",1,250,0,'" & Token & "')")
        Dim Bill As frmSales = NewBill()
        Try
            Bill.cboParty.Items.Add(New ValueDescriptionPair(Id, Token))
            Bill.cboParty.SelectedIndex = 0
            Bill.lblTotal.Text = "100"
            Dim Desk As New frmCreditDesk
            Desk.LoadWindow(Bill, Val(Bill.lblTotal.Text), Val(Bill.lblPrevBalance.Text), Val(Bill.txtQuickReceipt.Text))
            Desk.Show()
            Assert.Equal(Token, Desk.lblParty.Text)
            Assert.Equal(250, Val(Desk.lblPrevBalance.Text))
            Assert.Equal(350, Val(Desk.lblTotal.Text))
            Desk.txtReceipt.Text = "120"
            Assert.Equal(230, Val(Desk.lblBalance.Text))
            Desk.btnOK.PerformClick()
            Assert.True(Desk.IsDisposed)
            Assert.Equal(120, Val(Bill.txtQuickReceipt.Text))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='" & Token & "'")
            obj.ExecuteQuery("DELETE FROM [tblLedger] WHERE [LedgerID]=" & Id)
        End Try
    End Sub

    ' F4 on a row's description: the pop-up shows it, and OK writes the edited text back.
    <Fact>
    Public Sub DescriptionOfARowIsEdited()
        Dim Bill As frmSales = NewBill()
        Bill.grd.Cell(1, frmSales.Des).Text = "Old " & Token
        Dim d As New frmDescription
        d.LoadWindow(Bill, 1)
        d.Show()
        Assert.Equal("Old " & Token, d.txtDescription.Text)
        d.txtDescription.Text = "New " & Token
        d.btnOK.PerformClick()
        Assert.True(d.IsDisposed)
        Assert.Equal("New " & Token, Bill.grd.Cell(1, frmSales.Des).Text)
    End Sub

    ' Customer Search finds a customer by part of its name (not a supplier of the same name) and
    ' opens it in the party window.
    <Fact>
    Public Sub CustomerSearchFindsByPartOfTheNameAndOpensIt()
        Dim Id As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Dim Groups() As String = {"CUSTOMER", "SUPPLIER"}
        For i As Integer = 0 To 1
            obj.ExecuteQuery("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[CS],[Active],[COP]) VALUES (" & Id + i & ",'C" & i & Token & "','" & Token & " TRADERS','" & Groups(i) & "'," & 10 + i & ",'Dr',0,0,0,0,'False','True','False')")
        Next
        Dim f As New frmPartySearch
        Try
            f.LoadWindow("Customer")
            f.Show()
            f.txtName.Text = Token.Substring(3, 5).ToLower
            Assert.Equal(1, f.dgv.Rows.Count)
            Assert.Equal(0, FirstRun.Messages(Sub() f.Submit(0)))
            Dim p As frmParty = Application.OpenForms.OfType(Of frmParty).Single
            Assert.Equal(Token & " TRADERS", p.txtName.Text)
            Assert.Equal("C0" & Token, p.txtCode.Text)
            p.Close()
        Finally
            f.Close()
            obj.ExecuteQuery("DELETE FROM [tblLedger] WHERE [LedgerID]=" & Id & " OR [LedgerID]=" & Id + 1)
        End Try
    End Sub

    ''' <summary>A bill window opened as the Transactions menu opens it, its lists loaded.</summary>
    Private Shared Function Opened(Of T As Form)(f As T, ParamArray Lists() As ComboBox) As T
        f.Show()
        Loaded(Lists)
        Return f
    End Function

    ''' <summary>A customer named by the token, as the party lists of the bills load it.</summary>
    Private Function Customer() As Integer
        Dim Id As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[CS],[Active],[COP]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'Dr',0,0,0,0,'False','True','False')", Id, Token).ExecuteNonQuery()
        Global.Trader.My.MyProject.Forms.frmMain.LoadLedger() ' as the main window's timer does after login
        Return Id
    End Function

    ''' <summary>Closes the windows and removes the token's bills and customer.</summary>
    Private Sub CleanUp(Party As Integer, ParamArray Windows() As Form)
        FirstRun.Messages(Sub() Windows.ToList.ForEach(Sub(f) f.Close()))
        For Each Id As Integer In Bills()
            For Each t As String In {"[tblSalesDetails] WHERE [InvId]=@p0", "[tblSales] WHERE [InvId]=@p0", "[tblStockHistory] WHERE [RefId]=@p0 AND [ParentVoucher] IN ('Sales','POS')", "[tblAccounts] WHERE [VchId]=@p0 AND [ParentVoucher] IN ('Sales','POS')"}
                clsdbConnect.Command(cn, "DELETE FROM " & t, Id).ExecuteNonQuery()
            Next
        Next
        clsdbConnect.Command(cn, "DELETE FROM [tblLedger] WHERE [LedgerID]=@p0", Party).ExecuteNonQuery()
    End Sub

    ''' <summary>The ids of the bills carrying the token, oldest first.</summary>
    Private Function Bills() As List(Of Integer)
        Return obj.GetDataTable("SELECT [InvId] FROM [tblSales] WHERE [Narration]='" & Token & "' ORDER BY [InvId]", False).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList
    End Function

    ' With the cash desk on: a cash sale (cash desk), a credit sale (credit desk) and a cash POS bill
    ' (cash desk). Each pop-up is disposed once the bill has read it, and a forced collection then
    ' leaves the program running (the finalizer of an undisposed desk lays out the bill on the
    ' finalizer thread under Mono, which ended the program).
    <Fact>
    Public Sub DesksAreDisposedAfterTheBillsAndACollectionLeavesThemRunning()
        Dim Party As Integer = Customer()
        Dim Before As Boolean = GCashDesk
        Dim Desks As New List(Of Form)
        Dim Pay As Action(Of Form) = Sub(d)
                                         If Desks.Contains(d) Then Exit Sub
                                         Desks.Add(d)
                                         If TypeOf d Is frmCashDesk Then CType(d, frmCashDesk).txtCashPay.Text = CType(d, frmCashDesk).lblAmount.Text
                                         d.Controls.Find("btnOK", True).Cast(Of Button).Single.PerformClick()
                                     End Sub
        Dim s As New frmSales, p As New frmPOS
        GCashDesk = True
        Try
            s.MdiParent = Global.Trader.My.MyProject.Forms.frmMain
            s.LoadWindow("Sales", "Sales", False, 0)
            Opened(s, s.cboSalesMan, s.cboCostCenter, s.cboCounter, s.cboParty)
            For Each MOP As String In {"Cash", "Credit"}
                s.grd.Cell(s.grd.Rows - 1, frmSales.ICo).SetFocus()
                s.ItemLoad(1)
                s.grd.Cell(1, frmSales.Qty).SetFocus()
                s.grd.Cell(1, frmSales.Qty).Text = "1"
                Raise(s.grd, "OnKeyUp", New KeyEventArgs(Keys.D1))
                s.cboMOP.Text = MOP
                If MOP = "Credit" Then s.cboParty.SelectedIndex = s.cboParty.FindStringExact(Token)
                s.txtNarration.Text = Token
                Assert.Equal(0, FirstRun.Answered(Sub() s.SaveToolStripButton.PerformClick(), Pay))
            Next
            p.MdiParent = Global.Trader.My.MyProject.Forms.frmMain
            p.LoadWindow("POS", "POS", False, 0)
            Opened(p, p.cboSalesMan, p.cboCostCenter, p.cboCounter)
            p.ItemLoad(3)
            p.cboMOP.Text = "Cash"
            p.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() p.btnSave.PerformClick(), Pay))
            Assert.Equal(3, Bills.Count)
            Assert.Equal({"frmCashDesk", "frmCreditDesk", "frmCashDesk"}, Desks.Select(Function(d) d.GetType.Name))
            Assert.All(Desks, Sub(d) Assert.True(d.IsDisposed))
            Desks.Clear()
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Application.DoEvents()
            Assert.True(s.Visible And p.Visible)
        Finally
            GCashDesk = Before
            CleanUp(Party, s, p)
        End Try
    End Sub

    ' A POS bill on credit with no customer is refused; once the customer is chosen, SAVE saves it
    ' on that customer (the refusal left the window's save guard set, so SAVE did nothing).
    <Fact>
    Public Sub POSCreditBillRefusedWithoutACustomerSavesOnceOneIsChosen()
        Dim Party As Integer = Customer()
        Dim p As New frmPOS With {.MdiParent = Global.Trader.My.MyProject.Forms.frmMain}
        Try
            p.LoadWindow("POS", "POS", False, 0)
            Opened(p, p.cboSalesMan, p.cboCostCenter, p.cboCounter, p.cboParty)
            p.ItemLoad(3)
            p.cboMOP.Text = "Credit"
            p.txtNarration.Text = Token
            Assert.Equal(1, FirstRun.Answered(Sub() p.btnSave.PerformClick()))
            Assert.Empty(Bills)
            p.cboParty.SelectedIndex = p.cboParty.FindStringExact(Token)
            Assert.Equal(0, FirstRun.Answered(Sub() p.btnSave.PerformClick()))
            Assert.Equal(Party, CInt(obj.GetValue("SELECT [LedgerId] FROM [tblSales] WHERE [InvId]=" & Bills.Single)))
        Finally
            CleanUp(Party, p)
        End Try
    End Sub

    ' A POS bill with VAT posts its tax as a pair: the row that debits the tax is marked Dr, the
    ' row that credits it Cr.
    <Fact>
    Public Sub POSBillPostsItsVATAsADebitAndACredit()
        Dim p As New frmPOS With {.MdiParent = Global.Trader.My.MyProject.Forms.frmMain}
        Try
            p.LoadWindow("POS", "POS", False, 0)
            Opened(p, p.cboSalesMan, p.cboCostCenter, p.cboCounter)
            p.cboTaxType.Text = "VAT"
            p.ItemLoad(3)
            p.cboMOP.Text = "Cash"
            p.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() p.btnSave.PerformClick()))
            Dim VAT As DataTable = obj.GetDataTable("SELECT [DrCr] FROM [tblAccounts] WHERE [ParentVoucher]='POS' AND [VchId]=" & Bills.Single & " AND " & frmPOS.TPer & " IN ([DrLID],[CrLID]) ORDER BY [AccountID]", False)
            Assert.Equal({"Dr", "Cr"}, VAT.Rows.Cast(Of DataRow).Select(Function(r) r("DrCr").ToString))
        Finally
            CleanUp(0, p)
        End Try
    End Sub

    ' A touch POS bill on a machine whose dates are written day first (en-GB), dated the 25th, keeps
    ' that date in the bill, its stock and its accounts, and the entry time is today (the dates went
    ' into the SQL in the machine's own format, which the server read month first).
    <Fact>
    Public Sub POSBillDatedAfterThe12thOnADayFirstMachineKeepsItsDate()
        Dim Day As Date = New Date(Date.Today.Year, Date.Today.Month, 25).AddMonths(-1)
        Dim p As frmPOS = Nothing
        Try
            InCulture("en-GB", Sub()
                                   p = New frmPOS With {.MdiParent = Global.Trader.My.MyProject.Forms.frmMain}
                                   p.LoadWindow("POS", "POS", False, 0)
                                   Opened(p, p.cboSalesMan, p.cboCostCenter, p.cboCounter)
                                   p.dtpDate.Value = Day
                                   p.ItemLoad(3)
                                   p.cboMOP.Text = "Cash"
                                   p.txtNarration.Text = Token
                                   Assert.Equal(0, FirstRun.Answered(Sub() p.btnSave.PerformClick()))
                               End Sub)
            Dim Bill As DataRow = obj.GetDataTable("SELECT [InvDate],[Date] FROM [tblSales] WHERE [InvId]=" & Bills.Single, False).Rows(0)
            Assert.Equal({Day, Date.Today}, {CDate(Bill("InvDate")).Date, CDate(Bill("Date")).Date})
            For Each Query As String In {"SELECT [VchDate] FROM [tblStockHistory] WHERE [ParentVoucher]='POS' AND [RefId]=", "SELECT [TrDate] FROM [tblAccounts] WHERE [ParentVoucher]='POS' AND [VchId]="}
                Assert.Equal({Day}, obj.GetDataTable(Query & Bills.Single, False).Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0)).Date).Distinct)
            Next
        Finally
            CleanUp(0, p)
        End Try
    End Sub

    ' Transactions > POS with barcodes and the second display on: the POS window and the second
    ' display both open (the display lists the user's Pictures folder, which tests/run makes when
    ' missing, as start.sh does).
    <Fact>
    Public Sub POSWithSecondDisplayOpensBothWindows()
        Dim Before() As Boolean = {BarCode, GSecondDisplay}
        Dim Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain
        BarCode = True : GSecondDisplay = True
        Try
            Main.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Name = "POS").PerformClick()
            Assert.True(Application.OpenForms.OfType(Of frmBatchPOS).Single.Visible)
            Assert.True(Application.OpenForms.OfType(Of frmSecondDisplay).Single.Visible)
        Finally
            BarCode = Before(0) : GSecondDisplay = Before(1)
            FirstRun.Messages(Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is frmBatchPOS Or TypeOf f Is frmSecondDisplay).ToList.ForEach(Sub(f) f.Close()))
        End Try
    End Sub
End Class
