Imports System.Reflection

' The company, settings, licence, offer and year-end jobs, driven through the program's own forms
' against the SQL Server stand-in. Jobs that empty or move a company's data run on companies of
' their own (restored from the DEMO backup, code "T" + a token), which are dropped again.
<Collection("Database")>
Public Class CompanyJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    Private ReadOnly Forms As Global.Trader.My.MyProject.MyForms = Global.Trader.My.MyProject.Forms
    Private ReadOnly Codes As New List(Of String)
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly Before() As Object = {GCompanyCode, GCompanyName, FyStartDate, FyEndDate, ServerModel, BarCode, GAutoBackupPath, UserName}
    Private obj As clsdbConnect

    Public Sub New()
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserGroupId = 1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answered(Sub() Opened.ForEach(Sub(f) f.Close()))
        GCompanyCode = Before(0) : GCompanyName = Before(1) : FyStartDate = Before(2) : FyEndDate = Before(3)
        ServerModel = Before(4) : BarCode = Before(5) : GAutoBackupPath = Before(6) : UserName = Before(7)
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        Dim s As New clsServerConnect
        For Each c As String In Codes
            s.ExecuteQuery("DROP DATABASE [TPV" & c & "]")
            clsdbConnect.Command(cn, "DELETE FROM [TPVSETUP].[dbo].[tblCompany] WHERE [CompanyCode]=@p0", c).ExecuteNonQuery()
        Next
        s.CloseConnection()
    End Sub

    ''' <summary>
    ''' Runs Work and answers what it asks: the password dialog gets the admin's password, a
    ''' message box its Yes/OK, an InputBox Typed with OK if given, any other dialog is closed.
    ''' Answers how many messages.
    ''' </summary>
    Private Shared Function Answered(Work As System.Action, Optional Typed As String = Nothing) As Integer
        Dim n As Integer
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If TypeOf f Is frmPassword Then
                                           DirectCast(f, frmPassword).txtPassword.Text = "admin"
                                           DirectCast(f, frmPassword).btnOK.PerformClick()
                                       ElseIf f.GetType.Name = "MessageBoxForm" Then
                                           n += 1
                                           Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text = "Yes" OrElse x.Text = "OK")
                                           If b Is Nothing Then f.Close() Else b.PerformClick()
                                       ElseIf Typed IsNot Nothing AndAlso f.Modal AndAlso f.GetType Is GetType(Form) Then
                                           f.Controls.OfType(Of TextBox).Single.Text = Typed ' Mono's InputBox
                                           f.AcceptButton.PerformClick()
                                       ElseIf f.Modal AndAlso f.GetType.Assembly IsNot GetType(frmMain).Assembly Then
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            Work()
        End Using
        Return n
    End Function

    ''' <summary>The window, shown (and loaded) on its own: inside the main window, not shown here, it would not load.</summary>
    Private Function Open(Of T As {Form, New})() As T
        Dim f As New T
        Opened.Add(f)
        Answered(Sub() f.Show())
        Return f
    End Function

    ''' <summary>A company of its own, restored from the DEMO backup and listed in TPVSETUP; answers its code.</summary>
    Private Function Company() As String
        Dim Code As String = Token & Codes.Count
        Dim s As New clsServerConnect
        s.ExecuteQuery("RESTORE DATABASE [TPV" & Code & "] FROM DISK = '" & Application.StartupPath & "\Resources\TPVDEMO.BAK' WITH RECOVERY, MOVE 'TPVDEMO' TO 'C:\TSDATA\SQLData\TPV" & Code & ".mdf', MOVE 'TPVDEMO_log' TO 'C:\TSDATA\SQLData\TPV" & Code & "_log.ldf', REPLACE")
        s.CloseConnection()
        Codes.Add(Code)
        Exec("INSERT INTO [TPVSETUP].[dbo].[tblCompany] ([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES (@p0,@p0,'False','True',@p1)", Code, ClientID & "")
        Exec("UPDATE [TPV" & Code & "].[dbo].[tblCompanyMaster] SET [CompanyCode]=@p0,[CompanyName]=@p0", Code)
        Return Code
    End Function

    ''' <summary>What a login to the company Code sets.</summary>
    Private Sub LoggedIn(Code As String)
        GCompanyCode = Code : GCompanyName = Code : DataBaseName = "TPV" & Code
        obj = New clsdbConnect("")
    End Sub

    Private Sub Exec(Sql As String, ParamArray Values() As Object)
        clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery()
    End Sub

    Private Function Value(Sql As String, ParamArray Values() As Object) As Object
        Return clsdbConnect.Command(cn, Sql, Values).ExecuteScalar()
    End Function

    ''' <summary>The login window as it loads: is Code listed, and does admin/admin log in to it (the connection then stays on it)?</summary>
    Private Function LogsIn(Code As String) As Boolean
        Dim f As New frmLogin
        GetType(Form).GetMethod("OnLoad", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
        Dim i As Integer = f.cboCompany.Items.Cast(Of ValueDescriptionPair).ToList.FindIndex(Function(p) p.Value.ToString = Code)
        If i < 0 Then f.Dispose() : Return False
        f.cboCompany.SelectedIndex = i
        f.txtUserName.Text = "admin"
        f.txtPassword.Text = "admin"
        Dim ok As Boolean = f.LoginCheck() AndAlso Value("SELECT [CompanyCode] FROM [tblCompanyMaster]").ToString = Code
        f.Dispose()
        Return ok
    End Function

    ' Settings > Company, New tab: the company is made from TPVTEMP.BAK under its own name and
    ' admin/admin logs in to it.
    <Fact>
    Public Sub CreatedCompanyLogsIn()
        Dim f As frmCompany = Open(Of frmCompany)()
        f.tabMain.SelectedIndex = 1
        f.txtCompanyCode.Text = Token
        f.txtCompanyName.Text = "New " & Token
        Codes.Add(Token)
        Assert.Equal(1, Answered(Sub() f.btnSave.PerformClick()))
        Assert.Equal("", f.txtCompanyCode.Text)
        Assert.True(LogsIn(Token))
        Assert.Equal(New Date(Now.Year, 1, 1), CDate(Value("SELECT [FyStartDate] FROM [TPV" & Token & "].[dbo].[tblCompanyMaster]")))
    End Sub

    ' Settings > Company, Profile tab: the name reaches the company master and the company list.
    <Fact>
    Public Sub ProfileUpdatesTheCompany()
        LoggedIn(Company())
        Dim f As frmCompany = Open(Of frmCompany)()
        Assert.Equal(GCompanyCode, f.txtCompanyCode1.Text)
        f.txtCompanyName1.Text = "Renamed " & Token
        Assert.Equal(1, Answered(Sub() f.btnSave.PerformClick()))
        Assert.Equal("Renamed " & Token, GCompanyName)
        Assert.Equal(GCompanyName, Value("SELECT [CompanyName] FROM [tblCompanyMaster]"))
        Assert.Equal(GCompanyName, Value("SELECT [CompanyName] FROM [TPVSETUP].[dbo].[tblCompany] WHERE [CompanyCode]=@p0", GCompanyCode))
    End Sub

    ' Settings > Company, Copy tab: a company's backup becomes a new company with its items.
    <Fact>
    Public Sub CompanyCopiedFromABackupLogsIn()
        Dim Bak As String = IO.Path.Combine(IO.Path.GetTempPath, Token & ".bak")
        Dim s As New clsServerConnect
        s.ExecuteQuery("BACKUP DATABASE [TPVDEMO] TO DISK = '" & Bak & "'")
        s.CloseConnection()
        Dim f As frmCompany = Open(Of frmCompany)()
        f.tabMain.SelectedIndex = 3
        f.txtCompanyCodeSave.Text = Token
        f.txtCompanyNameSave.Text = "Copy " & Token
        f.txtBackupPath.Text = Bak
        Codes.Add(Token)
        Assert.Equal(1, Answered(Sub() f.btnSave.PerformClick()))
        Assert.Equal("", f.txtBackupPath.Text)
        Assert.True(LogsIn(Token))
        Assert.Equal("SUGAR 1KG", Value("SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=1"))
    End Sub

    ' Settings > Company: a locked company (Ctrl+U, Lock tab) leaves the login list; a deleted
    ' one (Delete tab, admin password) is dropped.
    <Fact>
    Public Sub LockedCompanyHidesAndDeletedCompanyGoes()
        Dim Locked As String = Company(), Deleted As String = Company()
        Assert.True(LogsIn(Locked))
        Dim f As frmCompany = Open(Of frmCompany)()
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.U))
        f.tabMain.SelectedTab = f.tabLock
        f.lvLock.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = Locked).Checked = True
        Assert.Equal(1, Answered(Sub() f.btnLock.PerformClick()))
        Assert.False(LogsIn(Locked))

        f.tabMain.SelectedTab = f.tabDelete
        f.lv.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = Deleted).Checked = True
        Assert.Equal(1, Answered(Sub() f.btnDelete.PerformClick()))
        Assert.False(LogsIn(Deleted))
        Dim s As New clsServerConnect
        Assert.DoesNotContain("TPV" & Deleted, s.GetDataTable("SELECT DB_NAME(database_id) AS [Database] FROM sys.databases").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        s.CloseConnection()
    End Sub

    ' The exit's auto backup lands in AutoBackupPath\company\MMM-yyyy, here the default path
    ' C:\TSDATA\TPV\Backup, as a backup that restores.
    <Fact>
    Public Sub AutoBackupWritesTheMonthsBackup()
        LoggedIn(Company())
        ServerModel = "SERVER"
        GAutoBackupPath = "C:\TSDATA\TPV\Backup"
        AutoBackup()
        Dim Dir As String = IO.Path.Combine("C:", "TSDATA", "TPV", "Backup", GCompanyCode, Now.ToString("MMM-yyyy"))
        Dim Bak As String = IO.Directory.GetFiles(Dir, GCompanyCode & "_*.BAK").Single
        Dim Code As String = Token & "R"
        Codes.Add(Code)
        Dim s As New clsServerConnect
        s.ExecuteQuery("RESTORE DATABASE [TPV" & Code & "] FROM DISK = '" & IO.Path.GetFullPath(Bak) & "' WITH RECOVERY, MOVE 'DATA' TO 'C:\TSDATA\SQLData\TPV" & Code & ".mdf', MOVE 'LOG' TO 'C:\TSDATA\SQLData\TPV" & Code & "_log.ldf'")
        s.CloseConnection()
        Assert.Equal("SUGAR 1KG", Value("SELECT [ItemName] FROM [TPV" & Code & "].[dbo].[tblItemMaster] WHERE [ItemID]=1"))
    End Sub

    ' Settings > Application, Sales tab: the counter setting is saved and shows the counter menus.
    <Fact>
    Public Sub SettingSavedShowsItsMenus()
        LoggedIn(Company())
        Dim f As frmApplicationSettings = Open(Of frmApplicationSettings)()
        f.tabMain.SelectedIndex = 1
        f.chkCounter.Checked = True
        Try
            Assert.Equal(1, Answered(Sub() f.btnSave.PerformClick()))
            Assert.Equal("True", Value("SELECT [KeyValue] FROM [tblSettings] WHERE [KeyName]='Counter'"))
            Assert.True(GCounter)
            Assert.True(Forms.frmMain.OpenCounterToolStripMenuItem.Available)
        Finally
            GCounter = False
            Forms.frmMain.CounterToolStripMenuItem.Visible = False
            Forms.frmMain.OpenCounterToolStripMenuItem.Visible = False
            Forms.frmMain.CloseCounterToolStripMenuItem.Visible = False
        End Try
    End Sub

    ' Control Panel > Clear Transactions (admin password, Yes): vouchers and stock go, items and
    ' batches stay.
    <Fact>
    Public Sub ClearTransactionsKeepsMastersAndBatches()
        LoggedIn(Company())
        Exec("INSERT INTO [tblBatch] ([BatchId],[BatchType],[BatchCode],[ItemID]) VALUES (1,'MNF',@p0,1)", Token)
        Dim f As frmApplicationSettings = Open(Of frmApplicationSettings)()
        f.tabMain.SelectedTab = f.tabCtrlPanel
        Assert.Equal(2, Answered(Sub() f.btnClearTransactions.PerformClick()))
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM [tblStockHistory]")))
        Assert.Equal(3, CInt(Value("SELECT COUNT(*) FROM [tblItemMaster]")))
        Assert.Equal(1, CInt(Value("SELECT COUNT(*) FROM [tblBatch]")))
    End Sub

    ' Control Panel > Clear Sales: the sales, their lines, stock and postings go; a purchase stays.
    <Fact>
    Public Sub ClearSalesLeavesOtherVouchers()
        LoggedIn(Company())
        Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[ParentVoucher],[VchType]) VALUES (1,'S1','Sales','Sales')")
        Exec("INSERT INTO [tblSalesDetails] ([InvId],[SlNo],[ItemID]) VALUES (1,1,1)")
        Exec("INSERT INTO [tblAccounts] ([AccountID],[VchNo],[ParentVoucher],[VchId]) VALUES (1,'S1','Sales',1)")
        Exec("INSERT INTO [tblAccounts] ([AccountID],[VchNo],[ParentVoucher],[VchId]) VALUES (2,'P1','Purchase',1)")
        Dim f As frmApplicationSettings = Open(Of frmApplicationSettings)()
        f.tabMain.SelectedTab = f.tabCtrlPanel
        Assert.Equal(2, Answered(Sub() f.btnClearSales.PerformClick()))
        Assert.Equal({0, 0, 1}, {CInt(Value("SELECT COUNT(*) FROM [tblSales]")), CInt(Value("SELECT COUNT(*) FROM [tblSalesDetails]")), CInt(Value("SELECT COUNT(*) FROM [tblAccounts]"))})
    End Sub

    ' Control Panel > Reindex of the Sales type: with the InputBox cancelled nothing is renumbered;
    ' answered 1, invoices are numbered from 1 in InvId order with the type's prefix, and their
    ' postings follow.
    <Fact>
    Public Sub ReindexRenumbersInvoicesAndTheirPostings()
        LoggedIn(Company())
        Exec("UPDATE [tblVchType] SET [Prefix]='INV' WHERE [VchType]='Sales'")
        For Each Id As Integer In {7, 3}
            Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[ParentVoucher],[VchType]) VALUES (@p0,@p1,@p0,'Sales','Sales')", Id, "X" & Id)
            Exec("INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchId]) VALUES (@p0,@p1,'Sales','Sales',@p0)", Id, "X" & Id)
        Next
        Dim f As frmApplicationSettings = Open(Of frmApplicationSettings)()
        f.tabMain.SelectedTab = f.tabCtrlPanel
        f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("Sales")
        Assert.Equal(0, Answered(Sub() f.btnReindex.PerformClick()))
        Assert.Equal("X3", Value("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=3"))
        Assert.Equal(1, Answered(Sub() f.btnReindex.PerformClick(), "1"))
        Assert.Equal({"INV1", "INV2"}, {Value("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=3"), Value("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=7")})
        Assert.Equal("INV2", Value("SELECT [VchNo] FROM [tblAccounts] WHERE [VchId]=7"))
    End Sub

    ' Control Panel > Setup (dealer): the stock table is rebuilt from the stock history.
    <Fact>
    Public Sub SetupRebuildsStockFromHistory()
        LoggedIn(Company())
        Exec("INSERT INTO [tblStockHistory] ([StockHisId],[VchType],[ParentVoucher],[ItemID],[QtyIN],[QtyOut],[FreeQtyIn],[FreeQtyOut],[PRate],[CRate],[SRate],[CostCenterId]) VALUES (9,'Sales','Sales',1,0,20,0,0,3.75,3.75,4.5,1)")
        UserName = "dealer"
        Dim f As frmApplicationSettings = Open(Of frmApplicationSettings)()
        f.tabMain.SelectedTab = f.tabCtrlPanel
        Assert.Equal(1, Answered(Sub() f.btnSetup.PerformClick()))
        Assert.Equal(30.0, CDbl(Value("SELECT [Qty] FROM [tblStock] WHERE [ItemID]=1")))
        Assert.Equal(3, CInt(Value("SELECT COUNT(*) FROM [tblStock]")))
    End Sub

    ' Settings > Register: the screen shows this machine's code and refuses a made-up key.
    <Fact>
    Public Sub RegisterShowsTheMachineCodeAndRefusesAMadeUpKey()
        Dim f As frmRegister = Open(Of frmRegister)()
        f.tabMain.SelectedTab = f.tabOffline
        Dim Box As Func(Of String, Control) = Function(Name) f.Controls.Find(Name, True).Single
        Assert.Equal(Key.Register.GetAuthenticationCode, Box("txtAuthentication").Text)
        Box("txtPKey").Text = "TPV1234S"
        Box("txtSKey").Text = "ABCD"
        Box("txtActivation").Text = "0000-0000"
        Dim Rows As Integer = CInt(Value("SELECT COUNT(*) FROM [TPVSETUP].[dbo].[tblRegister]"))
        Assert.Equal(1, Answered(Sub() f.btnActivate.PerformClick()))
        Assert.False(IsRegistered)
        Assert.Equal(Rows, CInt(Value("SELECT COUNT(*) FROM [TPVSETUP].[dbo].[tblRegister]")))
    End Sub

    ' Masters > Voucher Type: a new Sales type is saved and appears in the Transactions menu.
    <Fact>
    Public Sub NewVoucherTypeJoinsTheMenu()
        Dim f As frmVchType = Open(Of frmVchType)()
        f.txtVoucherName.Text = Token & " Sales"
        Try
            Assert.Equal(0, Answered(Sub() f.btnSave.PerformClick()))
            Assert.Equal({Token & "Sales", "Sales"}, obj.GetDataTable("SELECT [VchType],[ParentVoucher] FROM [tblVchType] WHERE [VoucherName]='" & Token & " Sales'").Rows(0).ItemArray)
            Assert.Contains(Forms.frmMain.TransactionsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem), Function(i) i.Text = "--> " & Token & " Sales")
        Finally
            Exec("DELETE FROM [tblVchType] WHERE [VoucherName]=@p0", Token & " Sales")
            Forms.frmMain.MenuLoad()
        End Try
    End Sub

    ' Settings > Offers > Item Offer: a buy-2-get-1 offer is saved (F2), comes back with Prev and is edited.
    <Fact>
    Public Sub ItemOfferSavesAndReopens()
        Dim f As frmOffer = Open(Of frmOffer)()
        f.txtOfferName.Text = Token
        f.cboItem.SelectedIndex = f.cboItem.FindStringExact("1002")
        f.txtQty.Text = "2"
        f.txtFree.Text = "1"
        Try
            Assert.Equal(0, Answered(Sub() f.SaveToolStripButton.PerformClick()))
            Assert.Equal({"1002", "RICE 5KG", "Same Item"}, obj.GetDataTable("SELECT [AppItemCode],[AppItemName],[OfferType] FROM [tblItemOffer] WHERE [OfferName]='" & Token & "'").Rows(0).ItemArray)
            Assert.Equal("", f.txtOfferName.Text)
            f.btnPrev.PerformClick()
            Assert.Equal({Token, "RICE 5KG", "2", "1"}, {f.txtOfferName.Text, f.txtItemName.Text, f.txtQty.Text, f.txtFree.Text})
            f.txtFree.Text = "2"
            Assert.Equal(0, Answered(Sub() f.SaveToolStripButton.PerformClick()))
            Assert.Equal(2.0, CDbl(Value("SELECT [Free] FROM [tblItemOffer] WHERE [OfferName]=@p0", Token)))
        Finally
            Exec("DELETE FROM [tblItemOffer] WHERE [OfferName]=@p0", Token)
        End Try
    End Sub

    ' Settings > Offers > Scheme: a bill discount scheme is saved, reopened with Prev and edited.
    <Fact>
    Public Sub SchemeSavesAndIsEdited()
        Dim f As frmScheme = Open(Of frmScheme)()
        f.txtScheme.Text = Token
        f.txtBillAmt.Text = "100"
        f.txtDiscountPer.Text = "5"
        Try
            Assert.Equal(0, Answered(Sub() f.btnSave.PerformClick()))
            f.btnPrev.PerformClick()
            Assert.Equal({Token, "100", "5"}, {f.txtScheme.Text, f.txtBillAmt.Text, f.txtDiscountPer.Text})
            f.txtDiscountPer.Text = "7.5"
            Assert.Equal(0, Answered(Sub() f.btnSave.PerformClick()))
            Assert.Equal(7.5, CDbl(Value("SELECT [DiscountPer] FROM [tblScheme] WHERE [Scheme]=@p0", Token)))
        Finally
            Exec("DELETE FROM [tblScheme] WHERE [Scheme]=@p0", Token)
        End Try
    End Sub

    ' A scheme saved on a machine whose dates read day first (en-GB) keeps the day it starts on,
    ' a day above 12.
    <Fact>
    Public Sub SchemeKeepsItsStartDayUnderADayFirstCulture()
        Dim f As frmScheme = Open(Of frmScheme)()
        Dim Day As Date = FyStartDate.Date
        While Day.Day <= 12
            Day = Day.AddDays(1)
        End While
        f.txtScheme.Text = Token
        f.txtBillAmt.Text = "100"
        f.txtDiscountPer.Text = "5"
        f.dtpStartDate.Value = Day
        Try
            InCulture("en-GB", Sub() Assert.Equal(0, Answered(Sub() f.btnSave.PerformClick())))
            Assert.Equal(Day, CDate(Value("SELECT [FromDate] FROM [tblScheme] WHERE [Scheme]=@p0", Token)))
        Finally
            Exec("DELETE FROM [tblScheme] WHERE [Scheme]=@p0", Token)
        End Try
    End Sub

    ' Accounts > End of Year: the next year's company is made, its stock and ledger balances are
    ' carried as openings, and admin logs in to it.
    <Fact>
    Public Sub EndOfYearCarriesBalancesIntoTheNextYearsCompany()
        LoggedIn(Company())
        ServerModel = "SERVER" : BarCode = False
        FyStartDate = #1/1/2020# : FyEndDate = #12/31/2030 11:59:59 PM#
        Exec("INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[AmountD],[AmountC],[VchId],[CostCenterId]) VALUES (1,'1','Sales','Sales',@p0,1,'Dr',0,120,0,1,1)", #3/1/2025#)
        Dim f As frmEOY = Open(Of frmEOY)()
        Dim NewCode As String = f.txtNewCompanyCode.Text
        Codes.Add(NewCode)
        Assert.Equal(GCompanyCode & "_" & (Now.Year + 1), NewCode)
        Assert.Equal(1, Answered(Sub() f.btnApply.PerformClick()))
        Assert.True(LogsIn(NewCode))
        Assert.Equal(50.0, CDbl(Value("SELECT [QtyIN] FROM [tblStockHistory] WHERE [ItemID]=1 AND [VchType]='Opening'")))
        Assert.Equal(120.0, CDbl(Value("SELECT SUM([AmountD]) FROM [tblAccounts] WHERE [DrLID]=1 AND [TrType]='OpeningBalance'")))
        Assert.Equal(GCompanyCode, Value("SELECT [EOFCompanyCode] FROM [tblCompanyMaster]"))
    End Sub

    ' Accounts > End of Year after a cash sale of 45 (10 of the 50 SUGAR 1KG at 3.75, its stock row
    ' valued as the vouchers value it) and a credit purchase of 30 from <GENERAL SUPPLIER> booked to
    ' an expense ledger made in the Ledger window: only the balance-sheet ledgers carry their
    ' balances, and the stock carries at its cost.
    <Fact>
    Public Sub EndOfYearCarriesBalanceSheetLedgersAndStockAtCost()
        LoggedIn(Company())
        ServerModel = "SERVER" : BarCode = False
        FyStartDate = #1/1/2020# : FyEndDate = #12/31/2030 11:59:59 PM#
        Dim l As frmLedger = Open(Of frmLedger)()
        l.txtLedgerName.Text = Token
        l.cboAccountGroup.SelectedIndex = l.cboAccountGroup.FindStringExact("DIRECT EXPENSE")
        Assert.Equal(0, Answered(Sub() l.btnSave.PerformClick()))
        Dim Expense As Integer = CInt(Value("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]=@p0", Token))
        Dim Sold As Double = 10, Rate As Double = 3.75
        Exec("INSERT INTO [tblStockHistory] ([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[QtyIN],[QtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[VchTypeID],[PValue]) VALUES (9,'Sales','Sales',@p0,1,1,0,@p1,@p2,4.5,@p2,0,1,3,@p3)", #3/1/2025#, Sold, Rate, Sold * Rate)
        For Each Row In {(3, 45, 0), (5, 0, 45), (Expense, 30, 0), (101, 0, 30)}
            Exec("INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[AmountD],[AmountC],[VchId],[CostCenterId]) VALUES (@p0,'1','Sales','Sales',@p1,@p2,0,@p3,@p4,1,1)", Row.Item1, #3/1/2025#, Row.Item1, Row.Item2, Row.Item3)
        Next
        Dim Opening As Double = CDbl(Value("SELECT [QtyIN] FROM [tblStockHistory] WHERE [ItemID]=1 AND [VchType]='Opening'"))
        Dim f As frmEOY = Open(Of frmEOY)()
        Codes.Add(f.txtNewCompanyCode.Text)
        Assert.Equal(1, Answered(Sub() f.btnApply.PerformClick()))
        Assert.True(LogsIn(Codes.Last))
        Dim Balance As String = "SELECT SUM([AmountD])-SUM([AmountC]) FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [DrLID]="
        Assert.Equal({45.0, -30.0}, {CDbl(Value(Balance & 3)), CDbl(Value(Balance & 101))})
        Assert.Equal(0, CInt(Value("SELECT COUNT(*) FROM [tblAccounts] WHERE [DrLID]=5 OR [DrLID]=@p0", Expense)))
        Assert.Equal((Opening - Sold) * Rate, CDbl(Value("SELECT [PValue] FROM [tblStockHistory] WHERE [ItemID]=1 AND [VchType]='Opening'")))
    End Sub

    ' Accounts > End of Year after a cash sale of 60 SUGAR 1KG with only 50 in stock: the new
    ' year opens with the 10 short, not with 10 more.
    <Fact>
    Public Sub EndOfYearCarriesNegativeStockAsNegative()
        LoggedIn(Company())
        ServerModel = "SERVER" : BarCode = False
        FyStartDate = #1/1/2020# : FyEndDate = #12/31/2030 11:59:59 PM#
        Exec("INSERT INTO [tblStockHistory] ([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[QtyIN],[QtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[VchTypeID],[PValue]) VALUES (4,'Sales','Sales',@p0,1,1,0,60,3.75,4.5,3.75,0,1,3,225)", #3/1/2025#)
        Assert.Equal(-10.0, CDbl(Value("SELECT SUM([QtyIN]-[QtyOut]) FROM " & YearEndStock() & " WHERE [ItemID]=1")))
    End Sub

    ' Accounts > End of Year split on 1-Jan-2025, after a cash sale of 10 SUGAR 1KG in 2025 and a
    ' purchase of 20 MILK 1LTR for a second cost center entered after it but dated 2024: the
    ' openings and the copied 2025 rows each keep an id of their own.
    <Fact>
    Public Sub EndOfYearSplitKeepsStockIdsApart()
        LoggedIn(Company())
        ServerModel = "SERVER" : BarCode = False
        FyStartDate = #1/1/2020# : FyEndDate = #12/31/2030 11:59:59 PM#
        Exec("INSERT INTO [tblCostCenter] ([CostCenterId],[CostCenter],[Description],[Active]) VALUES (2,'BRANCH','','True')")
        Dim Sql As String = "INSERT INTO [tblStockHistory] ([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[QtyIN],[QtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[VchTypeID],[PValue]) VALUES (@p0,@p1,@p1,@p2,1,@p3,@p4,@p5,3.75,4.5,3.75,0,@p6,3,0)"
        Exec(Sql, 4, "Sales", #3/1/2025#, 1, 0, 10, 1)
        Exec(Sql, 5, "Purchase", #6/1/2024#, 3, 20, 0, 2)
        Dim Stock As String = YearEndStock(Sub(f)
                                               f.chkSplitData.Checked = True
                                               f.dtpSplitDate.Value = #1/1/2025#
                                           End Sub)
        Assert.Equal(40.0, CDbl(Value("SELECT SUM([QtyIN]-[QtyOut]) FROM " & Stock & " WHERE [ItemID]=1")))
        Assert.Equal(CInt(Value("SELECT COUNT(*) FROM " & Stock)), CInt(Value("SELECT COUNT(DISTINCT [StockHisId]) FROM " & Stock)))
    End Sub

    ''' <summary>Applies Accounts > End of Year, its options set by Choose, and returns the new
    ''' company's stock table by its three-part name.</summary>
    Private Function YearEndStock(Optional Choose As Action(Of frmEOY) = Nothing) As String
        Dim f As frmEOY = Open(Of frmEOY)()
        Codes.Add(f.txtNewCompanyCode.Text)
        If Choose IsNot Nothing Then Choose(f)
        Assert.Equal(1, Answered(Sub() f.btnApply.PerformClick()))
        LoggedIn(GCompanyCode) : Forms.frmMain.LoadLedger() ' the main window's list of ledgers, read while the year end had the connection on TPVSETUP
        Return "[TPV" & Codes.Last & "].[dbo].[tblStockHistory]"
    End Function
End Class
