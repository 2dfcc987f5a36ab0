Imports System.IO

' The session's jobs the other test files leave out: the first run's server choice, the look-up
' cache and the hourly live sync of the main window, the login's locked companies, users, the
' ledger and bill-wise statements with their drill-down, and the About box; against the SQL Server
' stand-in (DEMO company) after the program's own start and login (TestSetup.vb). Their rows carry
' a token of their own and are removed again.
<Collection("Database")>
Public Class SessionJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly Day As Date = #6/16/2029#
    Private ReadOnly obj As New clsdbConnect("")
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain
    Private ReadOnly Before() As Date = {FyStartDate, FyEndDate, LoginDate}

    Public Sub New()
        UserGroupId = 1
        LoginDate = Day
        FyStartDate = #1/1/2020#
        FyEndDate = #12/31/2030 11:59:59 PM#
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FirstRun.Messages(Sub() Opened.ForEach(Sub(f) f.Close()))
        Exec("DELETE FROM [tblAccountsVoucherDetails] WHERE [InvNo]=@p0", Token)
        For Each t As String In {"[tblAccounts] WHERE [VchNo]", "[tblAccountsVoucher] WHERE [VchNo]", "[tblSales] WHERE [InvNo]", "[tblLedger] WHERE [LedgerName]",
                                 "[tblItemMaster] WHERE [ItemCode]", "[tblUser] WHERE [UserName]", "[TPVSETUP].[dbo].[tblCompany] WHERE [CompanyCode]"}
            Exec("DELETE FROM " & t & "=@p0", Token)
        Next
        FyStartDate = Before(0)
        FyEndDate = Before(1)
        LoginDate = Before(2)
    End Sub

    Private Sub Exec(Sql As String, ParamArray Values() As Object)
        clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery()
    End Sub

    ''' <summary>Runs Click, failing on any message box it shows, and answers the window of type T it opened in the main window.</summary>
    Private Function Shown(Of T As Form)(Click As System.Action) As T
        Dim Was As Form() = Main.MdiChildren
        Assert.Equal(0, FirstRun.Messages(Click))
        Dim w As T = Main.MdiChildren.OfType(Of T).Except(Was.OfType(Of T)).Single
        Opened.Add(w)
        Return w
    End Function

    ' First run: with no Resources\ServerName.ini, the start asks for the SQL Server in frmServer
    ' and keeps it (server, then model) in the file and in DataSource.
    <Fact>
    Public Sub StartAsksForTheServerWhenServerNameIsMissing()
        Dim Ini As String = Application.StartupPath & "\Resources\ServerName.ini"
        Dim Kept As String = File.ReadAllText(Ini)
        Dim Server As String = DataSource
        File.Delete(Ini)
        DataSource = ""
        Try
            Using t As New Timer With {.Interval = 100}
                AddHandler t.Tick, Sub()
                                       For Each f As frmServer In Application.OpenForms.OfType(Of frmServer).ToList
                                           f.txtServer.Text = Server
                                           f.btnSave.PerformClick()
                                       Next
                                   End Sub
                t.Start()
                mdlStartUp.StartUp()
            End Using
            Assert.Equal({Server, "SERVER"}, File.ReadAllLines(Ini))
            Assert.Equal(Server, DataSource)
        Finally
            File.WriteAllText(Ini, Kept)
            mdlStartUp.SetDataSource(Ini)
        End Try
    End Sub

    ' After a login (its flag cleared again) the main window's timer caches the active items and
    ' ledgers in the background, once: items by id, customers apart from suppliers.
    <Fact>
    Public Sub LoginCachesTheItemsAndLedgers()
        Dim Item As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        Exec("INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[Active]) VALUES (@p0,@p1,@p1,'True')", Item, Token)
        Dim Customer As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[CS],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'False','True')", Customer, Token)
        Dim Loaded As Reflection.FieldInfo = GetType(frmMain).GetField("IL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Loaded.SetValue(Main, False)
        Try
            Await(Function() CBool(Loaded.GetValue(Main)))
            Assert.Equal(Token, dictIM(Item.ToString))
            Assert.True(acsItem.Contains(Token))
            Assert.Contains(New KeyValuePair(Of String, String)(Customer.ToString, Token), lstCUST)
            Assert.DoesNotContain(lstSUPP, Function(p) p.Key = Customer.ToString)
        Finally
            IMRowsRemove(Item)
            LMRowsRemove(Customer)
        End Try
    End Sub

    ' The look-up cache loaded again (its flag cleared) lists each supplier once, as it lists each
    ' customer once.
    <Fact>
    Public Sub ReloadedCacheListsEachSupplierOnce()
        Dim Loaded As Reflection.FieldInfo = GetType(frmMain).GetField("IL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each Run As Integer In {1, 2}
            Loaded.SetValue(Main, False)
            Await(Function() CBool(Loaded.GetValue(Main)))
        Next
        Assert.NotEmpty(lstSUPP)
        Assert.Equal(lstSUPP.Count, lstSUPP.Select(Function(p) p.Key).Distinct.Count)
        Assert.Equal(lstCUST.Count, lstCUST.Select(Function(p) p.Key).Distinct.Count)
    End Sub

    ' With auto sync on, the main window's hourly timer pushes the unsynced bills to the live
    ' server (VATLive, for the TS Live user) in the background and marks them synced.
    <Fact>
    Public Sub HourlyTimerPushesUnsyncedBillsToTheLiveServer()
        Dim Id As Integer = obj.GetMaxID("[InvId]", "[tblSales]")
        Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchType],[ParentVoucher],[Party],[Qty],[BillAmt],[Cancelled],[CostCenterId],[Sync]) VALUES (@p0,@p1,1,@p2,'Sales','Sales',@p1,1,45,'False',1,'False')", Id, Token, Day)
        Dim Was() As Object = {GTSLServerName, GTSLUserName, GTSLPassword, GTSLAutoSync}
        GTSLServerName = DataSource : GTSLUserName = "demo" : GTSLPassword = "demo" : GTSLAutoSync = True
        Dim Live As New clsLive
        Try
            GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.tmTSL, {EventArgs.Empty})
            Await(Function() Not Main.bwTSL.IsBusy)
            Assert.Equal("45", Live.GetDataTable("SELECT [BillAmt] FROM [tblSales] WHERE [UserID]=1 AND [InvId]=" & Id).Rows(0)(0).ToString)
            Assert.Equal("True", obj.GetDataTable("SELECT [Sync] FROM [tblSales] WHERE [InvId]=" & Id, False).Rows(0)(0).ToString)
        Finally
            Live.ExecuteQuery("DELETE FROM [tblSales] WHERE [InvId]=" & Id)
            Live.CloseConnection()
            GTSLServerName = Was(0) : GTSLUserName = Was(1) : GTSLPassword = Was(2) : GTSLAutoSync = Was(3)
        End Try
    End Sub

    ' Two TS Live users may hold bills with the same invoice id: a sync of the one user's bill
    ' leaves the other user's bill lines on the live server.
    <Fact>
    Public Sub LiveSyncKeepsTheLinesOfAnotherUsersBill()
        Dim Id As Integer = obj.GetMaxID("[InvId]", "[tblSales]")
        Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchType],[ParentVoucher],[Party],[Qty],[BillAmt],[Cancelled],[CostCenterId],[Sync]) VALUES (@p0,@p1,1,@p2,'Sales','Sales',@p1,1,45,'False',1,'False')", Id, Token, Day)
        Dim Was() As Object = {GTSLServerName, GTSLUserName, GTSLPassword}
        GTSLServerName = DataSource : GTSLUserName = "demo" : GTSLPassword = "demo"
        Dim Live As New clsLive
        Try
            Live.ExecuteQuery("INSERT INTO [tblSalesItem] ([InvID],[ItemName],[Qty],[UserID]) VALUES (" & Id & ",'" & Token & "',1,2)")
            TSLAutoSync()
            Assert.Equal(1, Live.GetDataTable("SELECT [ItemName] FROM [tblSalesItem] WHERE [UserID]=2 AND [InvID]=" & Id).Rows.Count)
        Finally
            Live.ExecuteQuery("DELETE FROM [tblSales] WHERE [InvId]=" & Id)
            Live.ExecuteQuery("DELETE FROM [tblSalesItem] WHERE [InvID]=" & Id)
            Live.CloseConnection()
            GTSLServerName = Was(0) : GTSLUserName = Was(1) : GTSLPassword = Was(2)
        End Try
    End Sub

    ' The login lists the unlocked companies; Ctrl+U lists the locked ones too.
    <Fact>
    Public Sub CtrlUListsTheLockedCompanies()
        Exec("INSERT INTO [TPVSETUP].[dbo].[tblCompany] ([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES (@p0,@p0,'True','True','00000000000')", Token)
        Dim Listed As Func(Of frmLogin, Boolean) = Function(f) f.cboCompany.Items.Cast(Of ValueDescriptionPair).Any(Function(p) p.Value = Token)
        Try
            Using f As New frmLogin
                GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
                Assert.False(Listed(f))
                Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.U))
                Assert.True(Listed(f))
            End Using
        Finally
            ' The login window reads TPVSETUP: the company's database is taken up again.
            Dim Company As New clsdbConnect("")
        End Try
    End Sub

    ' Settings > User > User: a user saved there logs in to the company with the password given.
    <Fact>
    Public Sub UserSavedInTheUserWindowCanLogIn()
        Dim f As New frmUser
        Opened.Add(f)
        f.Show()
        f.txtDisplayName.Text = "Test"
        f.txtUserName.Text = Token
        f.txtPassword.Text = "pw"
        f.txtConPassword.Text = "pw"
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
        Dim Login As New frmLogin
        Login.cboCompany.Items.Add(New ValueDescriptionPair("DEMO", "DEMO"))
        Login.cboCompany.SelectedIndex = 0
        Login.txtUserName.Text = Token
        Login.txtPassword.Text = "pw"
        Assert.True(Login.LoginCheck())
    End Sub

    ' Reports > Accounts Reports: CASH's ledger statement lists a receipt of 30 against a bill of
    ' 100, and a double-click on it opens the receipt; Bill Wise shows 70 left of the bill; Supplier
    ' Wise opens for all suppliers, as first offered.
    <Fact>
    Public Sub LedgerStatementOpensTheReceiptAndBillWiseShowsWhatIsLeft()
        Dim Customer As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[CS],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'False','True')", Customer, Token)
        Dim VchId As Integer = obj.GetMaxID("[VchId]", "[tblAccountsVoucher]")
        Exec("INSERT INTO [tblAccountsVoucher] ([VchId],[VchNo],[AN],[VchDate],[VchTypeID],[VchType],[ParentVoucher],[LID],[Ledger],[Amount],[Narration],[CostCenterId]) VALUES (@p0,@p1,1,@p2,13,'Receipt','Receipt',3,'CASH',30,'',1)", VchId, Token, Day)
        Exec("INSERT INTO [tblAccountsVoucherDetails] ([VchId],[DrLID],[DrLedger],[DrCr],[CrLID],[CrLedger],[InvId],[InvNo],[BillAmt],[Amount],[NetAmt]) VALUES (@p0,3,'CASH','Cr',@p1,@p2,0,@p2,100,30,30)", VchId, Customer, Token)
        For Each Side In {({3, Customer, 30, 0}), ({Customer, 3, 0, 30})}
            Exec("INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[Particulars],[AmountD],[AmountC],[Narration],[CostCenterId]) VALUES (@p0,@p1,@p2,13,'Receipt','Receipt',@p3,@p4,@p5,'Receipt',@p6,@p7,'',1)",
                 obj.GetMaxID("[AccountID]", "[tblAccounts]"), VchId, Token, Day, Side(0), Side(1), Side(2), Side(3))
        Next
        Dim f As New frmAccountsReports
        Opened.Add(f)
        f.Show()
        f.dtpFrom.Value = Day
        f.dtpTo.Value = Day
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("Ledger", True)(0)
        f.cboLedger.SelectedIndex = f.cboLedger.FindStringExact("CASH")
        Dim g As FlexCell.Grid = Shown(Of frmAccountsDisplay)(Sub() f.btnShow.PerformClick()).grd
        Dim r As Integer = Enumerable.Range(1, g.Rows - 1).Single(Function(i) g.Cell(i, 4).Text = Token)
        Assert.Equal(30.0, Val(g.Cell(r, 5).Text))
        g.Cell(r, 1).SetFocus()
        Dim Receipt As frmAccounts = Shown(Of frmAccounts)(Sub() Raise(g, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)))
        Assert.Equal(Token, Receipt.txtVchNo.Text)
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("OutstandCustBillWise", True)(0)
        f.cboCustomer.SelectedIndex = f.cboCustomer.FindStringExact(Token)
        g = Shown(Of frmAccountsDisplay)(Sub() f.btnShow.PerformClick()).grd
        Assert.Equal({Token, "100", "30", "70"}, Enumerable.Range(1, 4).Select(Function(c) If(c = 1, g.Cell(1, c).Text, Val(g.Cell(1, c).Text).ToString)))
        f.trvMain.SelectedNode = f.trvMain.Nodes.Find("OutstandSuppWise", True)(0)
        Assert.Equal("<ALL>", f.cboSupplier.Text)
        Shown(Of frmAccountsDisplay)(Sub() f.btnShow.PerformClick())
    End Sub

    ' Help > About Us shows the About box, with the version, in the main window.
    <Fact>
    Public Sub AboutUsShowsTheVersion()
        Dim About As frmAboutBox = Shown(Of frmAboutBox)(AddressOf Main.AboutUsToolStripMenuItem.PerformClick)
        Assert.StartsWith("Version ", About.lblVersion.Text)
    End Sub
End Class
