
' The program's own master forms (Masters menu) and the Analysis window that lists, reopens and
' deletes their records, driven as a user drives them against the SQL Server stand-in (the DEMO
' company after the admin login). Records carry a token of their own and are removed again.
<Collection("Database")>
Public Class MasterJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly obj As New clsdbConnect("")
    Private ReadOnly Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain
    Private ReadOnly Forms As Global.Trader.My.MyProject.MyForms = Global.Trader.My.MyProject.Forms

    Public Sub Dispose() Implements IDisposable.Dispose
        FirstRun.Messages(Sub() Main.MdiChildren.Where(Function(f) f IsNot Forms.frmLogin).ToList.ForEach(Sub(f) f.Close()))
        For Each t As String In {"[tblCategories] WHERE [Category]", "[tblItemMaster] WHERE [ItemCode]", "[tblEmployeeMaster] WHERE [EmpCode]", "[tblLedger] WHERE [LedgerName]",
                                 "[tblCostCenter] WHERE [CostCenter]", "[tblCounter] WHERE [Counter]", "[tblSize] WHERE [Size]", "[tblUnit] WHERE [Unit]",
                                 "[tblMnf] WHERE [Mnf]", "[tblAccountGroup] WHERE [AccountGroup]"}
            clsdbConnect.Command(cn, "DELETE FROM " & t & " LIKE @p0", "%" & Token & "%").ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>Opens the Analysis window from the side bar and picks the list Node of Group.</summary>
    Private Function Analysis(Node As String, Optional Group As String = "Masters") As frmEditWindow
        Quiet(AddressOf Main.btnAnalysis.PerformClick)
        Dim w As frmEditWindow = Main.MdiChildren.OfType(Of frmEditWindow).Last
        w.trvMain.SelectedNode = w.trvMain.Nodes(Group).Nodes(Node)
        Return w
    End Function

    ''' <summary>Makes the list row of record Id the active one; answers its cells.</summary>
    Private Shared Function Pick(w As frmEditWindow, Id As Integer) As String()
        For r As Integer = 1 To w.grd.Rows - 1
            If w.grd.Cell(r, 1).Text = Id.ToString Then
                w.grd.Cell(r, 2).SetFocus()
                Return Enumerable.Range(1, w.grd.Cols - 1).Select(Function(c) w.grd.Cell(r, c).Text).ToArray
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Runs Work, which shows a T modally, and does Act on that T once it shows.</summary>
    Private Shared Sub Modal(Of T As Form)(Work As System.Action, Act As System.Action(Of T))
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Modal)
                                    If f Is Nothing Then Return
                                    tm.Stop()
                                    Act(f)
                                End Sub
            tm.Start()
            Work()
        End Using
    End Sub

    ''' <summary>Runs Work, which must show no message box.</summary>
    Private Shared Sub Quiet(Work As System.Action)
        Assert.Equal(0, FirstRun.Messages(Work))
    End Sub

    Private Function Id(Sql As String) As Integer
        Return obj.GetID(Sql.Replace("@", "'" & Token))
    End Function

    ' Masters > Category adds a category (refusing it a second time); the Analysis window lists it, reopens
    ' it to rename it (the items of the category follow), refuses to delete it while an item uses
    ' it, and deletes it once none does.
    <Fact>
    Public Sub CategoryAddRenameDelete()
        Quiet(AddressOf Main.CategoryToolStripMenuItem.PerformClick)
        Dim f As frmCategory = Forms.frmCategory
        For Each Shown In {0, 1}
            f.txtCategory.Text = Token
            Assert.Equal(Shown, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
        Next
        f.txtCategory.Text = Token & "B"
        Quiet(AddressOf f.btnSave.PerformClick)
        f.Close()
        Dim Cat As Integer = Id("SELECT [CategoryID] FROM [tblCategories] WHERE [Category]=@'")
        obj.ExecuteQuery("INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[CategoryID],[Category],[Active]) VALUES (" & obj.GetMaxID("[ItemID]", "[tblItemMaster]") & ",'" & Token & "','" & Token & "'," & Cat & ",'" & Token & "','True')")
        Dim w As frmEditWindow = Analysis("Category")
        Assert.Equal(Token, Pick(w, Cat)(1))
        Quiet(Sub() Modal(Of frmCategory)(AddressOf w.OpenToolStripButton.PerformClick,
                                          Sub(c)
                                              c.txtCategory.Text = Token & "X"
                                              c.btnSave.PerformClick()
                                          End Sub))
        Assert.Equal(Token & "X", Pick(w, Cat)(1))
        Assert.Equal(Token & "X", obj.GetValue("SELECT [Category] FROM [tblItemMaster] WHERE [ItemCode]='" & Token & "'"))
        Assert.Equal(2, FirstRun.Messages(Sub() w.DeleteToolStripButton.PerformClick()))
        obj.ExecuteQuery("DELETE FROM [tblItemMaster] WHERE [ItemCode]='" & Token & "'")
        Assert.Equal(1, FirstRun.Messages(Sub() w.DeleteToolStripButton.PerformClick()))
        Assert.Null(Pick(w, Cat))
        Assert.Equal(0, Id("SELECT COUNT(*) FROM [tblCategories] WHERE [CategoryID]=" & Cat))
    End Sub

    ' Masters > Category, Manufacturer and Account Group, and the Analysis window's New, open each
    ' window again, in the main one, after the Analysis window has shown a record of it as a dialog;
    ' each saves a new record.
    <Fact>
    Public Sub MastersOpenAgainAfterTheAnalysisWindowShowedOne()
        Dim n As Integer
        For Each m In {(Main.CategoryToolStripMenuItem, "Category", "tblCategories", "Category"), (Main.ManufacturerToolStripMenuItem, "Manufacturer", "tblMnf", "Mnf"),
                       (Main.AccountGroupToolStripMenuItem, "AccountGroup", "tblAccountGroup", "AccountGroup")}
            For Each Opens As System.Action In {AddressOf m.Item1.PerformClick, AddressOf m.Item1.PerformClick, Sub() Analysis(m.Item2).NewToolStripButton.PerformClick()}
                Quiet(Opens)
                Dim f As Form = CallByName(Forms, "frm" & m.Item2, CallType.Get)
                Assert.Same(Main, f.MdiParent)
                f.Controls.Find("txt" & m.Item4, True)(0).Text = Token & n
                n += 1
                Quiet(Sub() CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick())
                f.Close()
                Dim w As frmEditWindow = Analysis(m.Item2)
                Assert.NotNull(Pick(w, Id("SELECT MAX([" & m.Item4 & "ID]) FROM [" & m.Item3 & "] WHERE [" & m.Item4 & "] LIKE @%'")))
                Quiet(Sub() Modal(Of Form)(AddressOf w.OpenToolStripButton.PerformClick, Sub(d) d.Close()))
                w.Close()
            Next
            Assert.Equal(3, Id("SELECT COUNT(*) FROM [" & m.Item3 & "] WHERE [" & m.Item4 & "] LIKE @%'"))
        Next
    End Sub

    ' Masters > Salesman and Employee add a row each (the employee with its EMP_ ledger); the
    ' Analysis window reopens them and saves a new name.
    <Fact>
    Public Sub SalesmanAndEmployeeAddAndEdit()
        Quiet(AddressOf Main.SalesmanToolStripMenuItem.PerformClick)
        Dim s As frmSalesMan = Forms.frmSalesMan
        s.txtEmpCode.Text = Token & "S"
        s.txtEmpName.Text = "Seller"
        s.txtCommissionPer.Text = "2.5"
        Quiet(Sub() s.btnSave.PerformClick())
        s.Close()
        Quiet(AddressOf Main.EmployeeToolStripMenuItem.PerformClick)
        Dim e As frmEmployee = Forms.frmEmployee
        e.txtEmpCode.Text = Token & "E"
        e.txtEmpName.Text = "Clerk"
        e.txtSalary.Text = "900"
        e.chkCreateLedger.Checked = True
        Quiet(Sub() e.btnSave.PerformClick())
        e.Close()
        Assert.Equal(1, Id("SELECT COUNT(*) FROM [tblLedger] WHERE [LedgerName]='EMP_" & Token & "E' AND [AccountGroup]='EMPLOYEE'"))
        Dim SId As Integer = Id("SELECT [EmpID] FROM [tblEmployeeMaster] WHERE [EmpCode]=@S' AND [Designation]='SALES MAN' AND [CommissionPer]=2.5")
        Dim EId As Integer = Id("SELECT [EmpID] FROM [tblEmployeeMaster] WHERE [EmpCode]=@E' AND [Salary]=900")
        Dim w As frmEditWindow = Analysis("Salesman")
        Assert.Equal("Seller", Pick(w, SId)(2))
        Quiet(AddressOf w.OpenToolStripButton.PerformClick)
        Forms.frmSalesMan.txtEmpName.Text = "Seller2"
        Quiet(Sub() Forms.frmSalesMan.btnSave.PerformClick())
        w.trvMain.SelectedNode = w.trvMain.Nodes("Masters").Nodes("Employee")
        Assert.Equal("Clerk", Pick(w, EId)(2))
        Quiet(AddressOf w.OpenToolStripButton.PerformClick)
        Forms.frmEmployee.txtEmpName.Text = "Clerk2"
        Quiet(Sub() Forms.frmEmployee.btnSave.PerformClick())
        Assert.Equal(1, Id("SELECT COUNT(*) FROM [tblEmployeeMaster] WHERE [EmpID]=" & SId & " AND [EmpName]='Seller2' AND [CommissionPer]=2.5"))
        Assert.Equal(1, Id("SELECT COUNT(*) FROM [tblEmployeeMaster] WHERE [EmpID]=" & EId & " AND [EmpName]='Clerk2' AND [Salary]=900"))
    End Sub

    ' Masters > Cost Center, Counter, Size and Unit each add a code (and refuse it again); the
    ' Analysis window reopens each, saves a new name and deletes it.
    <Fact>
    Public Sub CodeMastersAddEditDelete()
        For Each m In {(Main.CostCenterToolStripMenuItem, "CostCenter", "tblCostCenter", "CostCenter"), (Main.CounterToolStripMenuItem, "Counter", "tblCounter", "Counter"),
                       (Main.SizeToolStripMenuItem, "Size", "tblSize", "Size"), (Main.UnitToolStripMenuItem, "Unit", "tblUnit", "Unit")}
            Quiet(AddressOf m.Item1.PerformClick)
            Dim f As Form = CallByName(Forms, "frm" & m.Item2, CallType.Get)
            Dim Box As Control = f.Controls.Find("txt" & m.Item4, True)(0)
            For Each Entry In {(Token, 0), (Token, 1), (Token & "B", 0)}
                Box.Text = Entry.Item1
                Assert.Equal(Entry.Item2, FirstRun.Messages(Sub() CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()))
            Next
            f.Close()
            Dim Key As Integer = Id("SELECT [" & m.Item4 & "ID] FROM [" & m.Item3 & "] WHERE [" & m.Item4 & "]=@'")
            Dim w As frmEditWindow = Analysis(m.Item2)
            Assert.Equal(Token, Pick(w, Key)(1))
            Quiet(AddressOf w.OpenToolStripButton.PerformClick)
            f = CallByName(Forms, "frm" & m.Item2, CallType.Get)
            f.Controls.Find("txt" & m.Item4, True)(0).Text = Token & "X"
            Quiet(Sub() CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick())
            Assert.True(f.IsDisposed)
            Quiet(AddressOf w.btnShow.PerformClick)
            Assert.Equal(Token & "X", Pick(w, Key)(1))
            Assert.Equal(1, FirstRun.Messages(Sub() w.DeleteToolStripButton.PerformClick()))
            Assert.Equal(0, Id("SELECT COUNT(*) FROM [" & m.Item3 & "] WHERE [" & m.Item4 & "] =@X'"))
            w.Close()
        Next
    End Sub

    ''' <summary>Raises a key on Box as the keyboard would (KeyDown or KeyUp).</summary>
    Private Shared Sub Key(Box As Control, Kind As String, k As Keys)
        Raise(Box, "On" & Kind, New KeyEventArgs(k))
    End Sub

    ' Windows > Item Search, F3: a new item with a new category and 12 in opening stock (no
    ' barcodes); once saved its code is in the search box, and the list shows it with its stock.
    <Fact>
    Public Sub ItemSearchAddsAnItemAndListsItsStock()
        Dim Before As Boolean = BarCode
        BarCode = False
        Quiet(AddressOf Main.ItemSearchToolStripMenuItem.PerformClick)
        Dim s As frmItemSearch = Forms.frmItemSearch
        Key(s.txtItem, "KeyDown", Keys.F3)
        Dim f As frmItem = Main.MdiChildren.OfType(Of frmItem).Last
        Await(Function() f.cboUnit.Items.Count > 1)
        f.txtItemName.Text = Token & " NAME"
        f.txtItemCode.Text = Token
        f.cboCategory.Text = Token & "C"
        f.txtPRate.Text = "8"
        f.txtSRate.Text = "10"
        f.txtOpStock.Text = "12"
        Try
            Quiet(Sub() f.btnSave.PerformClick())
            Assert.True(f.IsDisposed)
            Assert.Equal(Token, s.txtItem.Text)
            Key(s.txtItem, "KeyUp", Keys.D0)
            Await(Function() s.dgv.Rows.Count > 0)
            Dim Row As DataGridViewRow = s.dgv.Rows.Cast(Of DataGridViewRow).Single
            Assert.Equal({Token, Token & " NAME", "12"}, {Row.Cells("ItemCode").Value.ToString, Row.Cells("ItemName").Value.ToString, Val(Row.Cells("SOH").Value).ToString})
            Assert.Equal(1, Id("SELECT COUNT(*) FROM [tblItemMaster] WHERE [ItemCode]=@' AND [Category]=@C' AND [SRate]=10"))
        Finally
            BarCode = Before
            obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='Opening' AND [ItemID]=" & Id("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]=@'"))
        End Try
    End Sub

    ' An item saved with 12 in opening stock (no barcodes) is reopened and saved at a purchase
    ' rate of 8.5 under a comma-decimal culture (de-DE), whose SQL the server refuses: the
    ' opening stock of 12 stays.
    <Fact>
    Public Sub RefusedItemEditKeepsItsOpeningStock()
        Dim Before As Boolean = BarCode
        BarCode = False
        Dim Item As Integer = 0
        Try
            Quiet(AddressOf Main.ItemMasterToolStripMenuItem.PerformClick)
            Dim f As frmItem = Forms.frmItem
            Await(Function() f.cboUnit.Items.Count > 1)
            f.txtItemName.Text = Token
            f.txtItemCode.Text = Token
            f.txtPRate.Text = "8"
            f.txtSRate.Text = "10"
            f.txtOpStock.Text = "12"
            Quiet(Sub() f.btnSave.PerformClick())
            f.Close()
            Item = Id("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]=@'")
            Dim Opening As String = "SELECT SUM([QtyIN]) FROM [tblStockHistory] WHERE [VchType]='Opening' AND [RefId]=" & Item
            Assert.Equal(12.0, obj.QOH(Opening))
            f = New frmItem With {.MdiParent = Main}
            f.LoadWindow(True, Item)
            f.Show()
            Await(Function() f.cboUnit.Items.Count > 1)
            f.txtPRate.Text = "8.5"
            InCulture("de-DE", Sub() Quiet(Sub() f.btnSave.PerformClick()))
            Assert.Equal(12.0, obj.QOH(Opening))
        Finally
            BarCode = Before
            obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='Opening' AND [RefId]=" & Item)
        End Try
    End Sub

    ' Masters > Item Master in barcode mode: an MNF item makes its batch (a batch code already in
    ' use is refused); Windows > Batch Code Search finds the batch by its code; the Analysis
    ' window reopens the item and a new rate reaches the batch.
    <Fact>
    Public Sub ItemMakesItsBatchAndBatchSearchFindsIt()
        Dim Before As Boolean = BarCode
        BarCode = True
        Try
            Quiet(AddressOf Main.ItemMasterToolStripMenuItem.PerformClick)
            Dim f As frmItem = Forms.frmItem
            Await(Function() f.cboUnit.Items.Count > 1)
            For Each Entry In {(Token, 0), (Token & "X", 1)}
                f.txtItemName.Text = Entry.Item1
                f.txtItemCode.Text = Entry.Item1
                f.cboBarcodeType.Text = "MNF"
                f.txtBatchCode.Text = Token & "B"
                f.txtPRate.Text = "8"
                f.txtSRate.Text = "10"
                Assert.Equal(Entry.Item2, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
            Next
            f.Close()
            Dim Item As Integer = Id("SELECT [ItemID] FROM [tblBatch] WHERE [BatchCode]=@B' AND [BatchType]='MNF' AND [SRate]=10")
            Assert.NotEqual(0, Item)
            Quiet(AddressOf Main.BatchCodeSearchToolStripMenuItem.PerformClick)
            Dim s As frmBatchSearch = Forms.frmBatchSearch
            s.txtItem.Text = Token & "B"
            Key(s.txtItem, "KeyUp", Keys.B)
            Await(Function() s.dgv.Rows.Count > 0)
            Dim Row As DataGridViewRow = s.dgv.Rows.Cast(Of DataGridViewRow).Single
            Assert.Equal({Token, Token & "B", "10"}, {Row.Cells("ItemCode").Value.ToString, Row.Cells("BatchCode").Value.ToString, Val(Row.Cells("SRate").Value).ToString})
            Dim w As frmEditWindow = Analysis("Item")
            w.txtItem.Text = Token
            Quiet(AddressOf w.btnShow.PerformClick)
            Pick(w, Item)
            Quiet(AddressOf w.OpenToolStripButton.PerformClick)
            f = Forms.frmItem
            f.txtSRate.Text = "11"
            Quiet(Sub() f.btnSave.PerformClick())
            Assert.Equal(11.0, obj.GetAmount("SELECT [SRate] FROM [tblBatch] WHERE [ItemID]=" & Item))
        Finally
            BarCode = Before
            obj.ExecuteQuery("DELETE FROM [tblBatch] WHERE [BatchCode]='" & Token & "B'")
        End Try
    End Sub

    ' Masters > Customer with an opening balance of 150 Dr (a second save of the code is refused);
    ' reopened from the Analysis window with 200 the balance is replaced, not added. A supplier
    ' with its opening balance by cost centre (grid) posts its row's 80 Cr and shows it again.
    <Fact>
    Public Sub PartiesCarryTheirOpeningBalances()
        Quiet(AddressOf Main.CustomerToolStripMenuItem.PerformClick)
        Dim f As frmParty = Forms.frmParty
        Await(Function() Not f.bw.IsBusy) ' its lists are filled
        For Each Shown In {0, 1}
            f.txtName.Text = Token
            f.txtCode.Text = Token
            f.cboArea.SelectedIndex = 0
            f.txtOpBalance.Text = "150"
            Assert.Equal(Shown, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
        Next
        f.Close()
        Dim Ledger As Integer = Id("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]=@' AND [AccountGroup]='CUSTOMER'")
        Dim Balance As String = "SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [DrLID]="
        Try
            Assert.Equal(150.0, obj.GetAmount(Balance & Ledger))
            Dim w As frmEditWindow = Analysis("Customer")
            Pick(w, Ledger)
            Quiet(AddressOf w.OpenToolStripButton.PerformClick)
            f = Forms.frmParty
            Await(Function() Not f.bw.IsBusy)
            Assert.Equal("150", f.txtOpBalance.Text)
            f.txtOpBalance.Text = "200"
            Quiet(Sub() f.btnSave.PerformClick())
            Assert.Equal(200.0, obj.GetAmount(Balance & Ledger))

            Quiet(AddressOf Main.SupplierToolStripMenuItem.PerformClick)
            f = Forms.frmParty
            Await(Function() Not f.bw.IsBusy)
            f.txtName.Text = Token & "S"
            f.txtCode.Text = Token & "S"
            f.cboArea.SelectedIndex = 0
            f.chkCOP.Checked = True
            f.grd.Cell(1, frmParty.Cr).Text = "80"
            f.grd.Rows = 3
            Quiet(Sub() f.btnSave.PerformClick())
            f.Close()
            Dim Supplier As Integer = Id("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]=@S' AND [AccountGroup]='SUPPLIER'")
            Assert.Equal(-80.0, obj.GetAmount(Balance & Supplier))
            f = Forms.frmParty
            f.LoadWindow("Supplier", True, Supplier)
            Quiet(AddressOf f.Show)
            Assert.Equal({"MAIN", FyStartDate.ToString("dd-MM-yyyy"), "80.00"}, {f.grd.Cell(1, frmParty.CC).Text, f.grd.Cell(1, frmParty.VD).Text, f.grd.Cell(1, frmParty.Cr).Text})
        Finally
            obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [Particulars1] LIKE '" & Token & "%'")
            obj.ExecuteQuery("DELETE FROM [tblLedgerDetails] WHERE [LedgerID] IN (SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName] LIKE '" & Token & "%')")
        End Try
    End Sub

    ' Masters > Supplier: 50 typed as the single opening balance, then the opening balance by cost
    ' centre chosen with a row of 80 Cr: only the row is posted.
    <Fact>
    Public Sub SupplierByCostCentrePostsOnlyItsRows()
        Quiet(AddressOf Main.SupplierToolStripMenuItem.PerformClick)
        Dim f As frmParty = Forms.frmParty
        Await(Function() Not f.bw.IsBusy)
        f.txtName.Text = Token
        f.txtCode.Text = Token
        f.cboArea.SelectedIndex = 0
        f.txtOpBalance.Text = "50"
        f.chkCOP.Checked = True
        f.grd.Cell(1, frmParty.Cr).Text = "80"
        f.grd.Rows = 3
        Try
            Quiet(Sub() f.btnSave.PerformClick())
            Assert.Equal(-80.0, obj.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [DrLID]=" & Id("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]=@'")))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [Particulars1]='" & Token & "'")
            obj.ExecuteQuery("DELETE FROM [tblLedgerDetails] WHERE [LedgerID] IN (SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Token & "')")
        End Try
    End Sub

    ' Masters > Packing (empty, it is refused): SUGAR 1KG packed from 3 RICE 5KG, and another from
    ' 4; the Analysis window reopens the first with its component and deletes it.
    <Fact>
    Public Sub PackingSavedReopenedDeleted()
        Quiet(AddressOf Main.PackingToolStripMenuItem.PerformClick)
        Dim f As frmPacking = Forms.frmPacking
        Assert.Equal(1, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
        For Each Qty In {"3", "4"}
            f.cboItemCode.SelectedIndex = f.cboItemCode.FindStringExact("1001")
            f.grd.Cell(1, frmPacking.IId).Text = "2"
            f.grd.Cell(1, frmPacking.ICo).Text = "1002"
            f.grd.Cell(1, frmPacking.INa).Text = Token
            f.grd.Cell(1, frmPacking.Qty).Text = Qty
            f.grd.Rows = 3
            Quiet(Sub() f.btnSave.PerformClick())
        Next
        f.Close()
        Dim Pack As Integer = Id("SELECT [PackId] FROM [tblPackDetails] WHERE [ItemName]=@' AND [ItemID]=2 AND [Qty]=3")
        Try
            Assert.Equal("SUGAR 1KG", obj.GetValue("SELECT [ItemName] FROM [tblPack] WHERE [PackId]=" & Pack))
            Dim w As frmEditWindow = Analysis("Packing")
            Pick(w, Pack)
            Quiet(AddressOf w.OpenToolStripButton.PerformClick)
            f = Forms.frmPacking
            Assert.Equal({"1001", "1002", "3"}, {f.cboItemCode.Text, f.grd.Cell(1, frmPacking.ICo).Text, f.grd.Cell(1, frmPacking.Qty).Text})
            f.Close()
            Assert.Equal(1, FirstRun.Messages(Sub() w.DeleteToolStripButton.PerformClick()))
            Assert.Equal(0, obj.GetCount("SELECT COUNT(*) FROM [tblPack] WHERE [PackId]=" & Pack))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblPack] WHERE [PackId] IN (SELECT [PackId] FROM [tblPackDetails] WHERE [ItemName]='" & Token & "')")
            obj.ExecuteQuery("DELETE FROM [tblPackDetails] WHERE [ItemName]='" & Token & "'")
        End Try
    End Sub

    Private Sub Exec(Sql As String, ParamArray Values() As Object)
        clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery()
    End Sub

    ' Two sales invoices of the day (numbers Token, TokenB) as the sales window saves them; the
    ' Analysis window cancels the first (its stock and postings go, it stays listed) and then
    ' deletes it; both are logged.
    <Fact>
    Public Sub SalesInvoiceCancelledThenDeleted()
        Dim Inv As Integer = obj.GetMaxID("[InvId]", "[tblSales]")
        For i As Integer = 0 To 1
            Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[InvDate],[VchType],[ParentVoucher],[Party],[Narration],[BillAmt],[Cancelled]) VALUES (@p0,@p1,@p2,'Sales','Sales','CASH','',22,'False')", Inv + i, Token & If(i = 0, "", "B"), LoginDate.Date.AddHours(10))
            Exec("INSERT INTO [tblSalesDetails] ([InvId],[SlNo],[ItemID],[ItemCode],[ItemName],[SerialNo],[Qty],[Rate]) VALUES (@p0,1,2,'1002','RICE 5KG','',1,22)", Inv + i)
            Exec("INSERT INTO [tblStockHistory] ([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[QtyOut],[CostCenterId]) VALUES (@p0,'Sales','Sales',@p1,@p2,2,1,1)", obj.GetMaxID("[StockHisId]", "[tblStockHistory]"), LoginDate.Date, Inv + i)
            Exec("INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[AmountD],[AmountC]) VALUES (@p0,@p1,@p2,'Sales','Sales',@p3,3,5,22,0)", obj.GetMaxID("[AccountID]", "[tblAccounts]"), Inv + i, Token, LoginDate.Date)
        Next
        Dim Left As String = "SELECT (SELECT COUNT(*) FROM [tblStockHistory] WHERE [VchType]='Sales' AND [RefId]=" & Inv & ")+(SELECT COUNT(*) FROM [tblAccounts] WHERE [TrType]='Sales' AND [VchId]=" & Inv & ")"
        Try
            Dim w As frmEditWindow = Analysis("Sales", "Transactions")
            w.txtItem.Text = Token
            Quiet(AddressOf w.btnShow.PerformClick)
            Assert.Equal(Token, Pick(w, Inv)(1))
            Assert.Equal(2, FirstRun.Messages(Sub() w.CancelToolStripButton.PerformClick()))
            Assert.Equal("True", obj.GetValue("SELECT [Cancelled] FROM [tblSales] WHERE [InvId]=" & Inv).ToString)
            Assert.Equal(0, obj.GetCount(Left))
            Assert.Equal(1, FirstRun.Messages(Sub() w.DeleteToolStripButton.PerformClick()))
            Assert.Null(Pick(w, Inv))
            Assert.Equal(0, obj.GetCount("SELECT COUNT(*) FROM [tblSalesDetails] WHERE [InvId]=" & Inv))
            Assert.Equal({"CANCEL", "DELETE"}, obj.GetDataTable("SELECT [Action] FROM [tblLog] WHERE [Description]='Sales  VchNo: " & Token & "' ORDER BY [LogId]").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Finally
            For Each t As String In {"[tblSales] WHERE [InvId]", "[tblSalesDetails] WHERE [InvId]", "[tblStockHistory] WHERE [VchType]='Sales' AND [RefId]", "[tblAccounts] WHERE [TrType]='Sales' AND [VchId]"}
                Exec("DELETE FROM " & t & " IN (@p0,@p1)", Inv, Inv + 1)
            Next
            Exec("DELETE FROM [tblLog] WHERE [Description]=@p0", "Sales  VchNo: " & Token)
        End Try
    End Sub

    ' On a machine whose dates read day first (en-GB), the Analysis window's sales list for a day
    ' above 12 shows the invoice of 10 o'clock that day.
    <Fact>
    Public Sub SalesListTakesItsDayUnderADayFirstCulture()
        Dim Inv As Integer = obj.GetMaxID("[InvId]", "[tblSales]")
        Dim Day As Date = FyStartDate.Date
        While Day.Day <= 12
            Day = Day.AddDays(1)
        End While
        Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[InvDate],[VchType],[ParentVoucher],[Party],[Narration],[BillAmt],[Cancelled]) VALUES (@p0,@p1,@p2,'Sales','Sales','CASH','',22,'False')", Inv, Token, Day.AddHours(10))
        Exec("INSERT INTO [tblSalesDetails] ([InvId],[SlNo],[ItemID],[ItemCode],[ItemName],[SerialNo],[Qty],[Rate]) VALUES (@p0,1,2,'1002','RICE 5KG','',1,22)", Inv)
        Try
            Dim w As frmEditWindow = Analysis("Sales", "Transactions")
            w.txtItem.Text = Token
            w.dtpFrom.Value = Day
            w.dtpTo.Value = Day
            InCulture("en-GB", Sub() Quiet(AddressOf w.btnShow.PerformClick))
            Assert.Equal(Token, Pick(w, Inv)(1))
        Finally
            Exec("DELETE FROM [tblSales] WHERE [InvId]=@p0", Inv)
            Exec("DELETE FROM [tblSalesDetails] WHERE [InvId]=@p0", Inv)
        End Try
    End Sub

    ' New on each list of the Analysis window opens a blank window of its kind: a purchase opens the
    ' purchase window.
    <Fact>
    Public Sub NewOpensABlankWindowOfTheListedKind()
        Dim w As frmEditWindow = Analysis("CostCenter")
        Quiet(Sub() w.NewToolStripButton.PerformClick())
        Assert.Contains(Forms.frmCostCenter, Main.MdiChildren)
        For Each Kind In {("Purchase", GetType(frmPurchase)), ("Receipt", GetType(frmAccounts)), ("SalesReturn", GetType(frmStockJournal))}
            w.trvMain.SelectedNode = w.trvMain.Nodes("Transactions").Nodes(Kind.Item1)
            Quiet(Sub() w.NewToolStripButton.PerformClick())
            Assert.IsType(Kind.Item2, Main.MdiChildren.Last)
        Next
    End Sub

    ' The list is previewed and printed (the job reaches the printer), and goes out as an Excel
    ' workbook and as a PDF under the name given in the save dialog.
    <Fact>
    Public Sub ListPrintsAndExportsToExcelAndPdf()
        Dim w As frmEditWindow = Analysis("Unit")
        Quiet(Sub() Modal(Of PrintPreviewDialog)(AddressOf w.PrintPreviewToolStripButton.PerformClick, Sub(d) d.Close()))
        Dim Start As Long = PrinterEnd()
        Quiet(AddressOf w.PrintToolStripButton.PerformClick)
        Await(Function() PrinterEnd() > Start)
        Assert.True(PrinterEnd() > Start)
        For Each Export In {(w.ExcelToolStrip, ".xls", New Byte() {&HD0, &HCF, &H11, &HE0}), (w.PDFToolStrip, ".pdf", Text.Encoding.ASCII.GetBytes("%PDF"))}
            Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath, Token & Export.Item2)
            Try
                Quiet(Sub() Modal(Of Form)(AddressOf Export.Item1.PerformClick, Sub(d) SaveAs(d, Path)))
                Assert.Equal(Export.Item3, IO.File.ReadAllBytes(Path).Take(4))
            Finally
                IO.File.Delete(Path)
            End Try
        Next
    End Sub

    ''' <summary>Types Path as the file name into the save dialog d and clicks its Save button.</summary>
    Private Shared Sub SaveAs(d As Form, Path As String)
        Dim All As New List(Of Control)
        Dim Walk As Action(Of Control) = Sub(c)
                                             All.Add(c)
                                             For Each k As Control In c.Controls
                                                 Walk(k)
                                             Next
                                         End Sub
        Walk(d)
        All.OfType(Of ComboBox).First(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
        All.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
    End Sub

    ' Windows > Cheque Register: a cheque received into the bank is listed by its number and
    ' status; a double click opens its receipt.
    <Fact>
    Public Sub ChequeRegisterListsAChequeAndOpensItsVoucher()
        Dim Vch As Integer = obj.GetMaxID("[VchId]", "[tblAccountsVoucher]")
        Exec("INSERT INTO [tblAccountsVoucher] ([VchId],[VchNo],[AN],[VchDate],[VchType],[ParentVoucher],[LID],[Ledger],[Amount],[Narration],[ChequeNo],[BankName],[ChequeStatus],[ChequeDate]) VALUES (@p0,@p1,1,@p2,'Receipt','Receipt',4,'BANK',500,'',@p1,'ADCB','HOLDING',@p2)", Vch, Token, LoginDate.Date)
        Try
            Quiet(AddressOf Main.ChequeRegisterToolStripMenuItem.PerformClick)
            Dim f As frmChequeRegister = Forms.frmChequeRegister
            f.txtSearch.Text = Token
            f.cboStatus.SelectedIndex = f.cboStatus.FindStringExact("HOLDING")
            Quiet(Sub() f.btnShow.PerformClick())
            Assert.Equal(2, f.grd.Rows)
            Assert.Equal({Token, "500"}, {f.grd.Cell(1, 2).Text, f.grd.Cell(1, 8).Text})
            f.grd.Cell(1, 2).SetFocus()
            Raise(f.grd, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
            Dim a As frmAccounts = Main.MdiChildren.OfType(Of frmAccounts).Last
            Assert.Equal(Token, a.txtVchNo.Text)
        Finally
            Exec("DELETE FROM [tblAccountsVoucher] WHERE [VchId]=@p0", Vch)
        End Try
    End Sub

    ' Masters > Supplier with price lists in use and one active: saved with the default price list
    ' <NONE>, the supplier is stored with none.
    <Fact>
    Public Sub SupplierSavesWithNoPriceList()
        Dim Was As Boolean = GPriceList
        Dim PriceList As Integer = obj.GetMaxID("[PriceListID]", "[tblPriceList]")
        obj.ExecuteQuery("INSERT INTO [tblPriceList] ([PriceListID],[PriceList],[Base],[FixedRate],[Active]) VALUES (" & PriceList & ",'" & Token & "','Based on S.Rate','False','True')")
        GPriceList = True
        Try
            Quiet(AddressOf Main.SupplierToolStripMenuItem.PerformClick)
            Dim f As frmParty = Forms.frmParty
            Await(Function() f.cboPriceList.Items.Count > 1)
            f.txtName.Text = Token
            f.txtCode.Text = Token
            Quiet(Sub() f.btnSave.PerformClick())
            Assert.Equal({"0", "<NONE>"}, obj.GetDataTable("SELECT [PriceListID],[PriceList] FROM [tblLedger] WHERE [LedgerName]='" & Token & "'", False).Rows(0).ItemArray.Select(Function(x) x.ToString))
        Finally
            GPriceList = Was
            obj.ExecuteQuery("DELETE FROM [tblPriceList] WHERE [PriceListID]=" & PriceList)
        End Try
    End Sub

    ' Masters > Category with the parent left at the form's first entry: a top-level category.
    <Fact>
    Public Sub TopLevelCategoryKeepsTheFirstEntryAsParent()
        Quiet(AddressOf Main.CategoryToolStripMenuItem.PerformClick)
        Dim f As frmCategory = Forms.frmCategory
        f.txtCategory.Text = Token
        Quiet(AddressOf f.btnSave.PerformClick)
        Assert.Equal({"0", "<PARENT>", "0"}, obj.GetDataTable("SELECT [ParentID],[Parent],[lvl] FROM [tblCategories] WHERE [Category]='" & Token & "'", False).Rows(0).ItemArray.Select(Function(x) x.ToString))
    End Sub
End Class
