Imports System.Text

' The tool and information windows of the main window's menus, against the SQL Server stand-in
' (the DEMO company). Their rows are written as the program writes them, marked with a token of
' their own, and removed again.
<Collection("Database")>
Public Class ToolWindowsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly obj As clsdbConnect
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly FyBefore() As Date = {FyStartDate, FyEndDate}

    Public Sub New()
        mdlStartUp.SetDataSource(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "ServerName.ini"))
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserName = "admin"
        LoginDate = Date.Today
        FyStartDate = #1/1/2020#
        FyEndDate = #12/31/2030 11:59:59 PM#
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Opened
            f.Close()
        Next
        For Each t As String In {"[tblStockHistory] WHERE [BatchCode]", "[tblItemMaster] WHERE [ItemName]", "[tblLedger] WHERE [LedgerName]", "[tblAccounts] WHERE [VchNo]", "[tblPayroll] WHERE [EmpName]", "[tblPayrollVoucher] WHERE [VchNo]", "[tblPrintScheme] WHERE [VchType]", "[tblLog] WHERE [Description]"}
            Exec("DELETE FROM " & t & " LIKE @p0", Token & "%")
        Next
        FyStartDate = FyBefore(0)
        FyEndDate = FyBefore(1)
    End Sub

    Private Sub Exec(Sql As String, ParamArray Values() As Object)
        clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery()
    End Sub

    ''' <summary>The window T, shown (and loaded) on its own.</summary>
    Private Function Shown(Of T As {Form, New})() As T
        Dim f As New T
        Opened.Add(f)
        Assert.Equal(0, FirstRun.Messages(Sub() f.Show()))
        Return f
    End Function

    ''' <summary>The grid rows, each as its cells' texts from column 1 on.</summary>
    Private Shared Function Lines(g As FlexCell.Grid) As List(Of String())
        Return Enumerable.Range(1, g.Rows - 1).Select(Function(r) Enumerable.Range(1, g.Cols - 1).Select(Function(c) g.Cell(r, c).Text).ToArray).ToList
    End Function

    ''' <summary>A new item named Token; answers its id.</summary>
    Private Function NewItem() As Integer
        Dim Id As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        Exec("INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[Active]) VALUES (@p0,@p1,@p1,'True')", Id, Token)
        Return Id
    End Function

    ''' <summary>A stock row of batch Token as the vouchers write them.</summary>
    Private Sub Stock(ItemID As Integer, Parent As String, QtyIN As Double, QtyOut As Double, MRP As Double, SRate As Double, Optional PValue As Double = 0)
        Exec("INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIN],[QtyOut],[FreeQtyIN],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[PValue]) " &
             "VALUES (@p0,0,@p1,@p1,@p2,1,@p3,0,'MNF',@p4,@p5,@p6,0,0,8,@p7,8,@p8,1,@p9)",
             obj.GetMaxID("[StockHisId]", "[tblStockHistory]"), Parent, Date.Today.AddHours(10), ItemID, Token, QtyIN, QtyOut, SRate, MRP, PValue)
    End Sub

    ' Each menu item opens its window inside the main window (Test once the dealer is logged in;
    ' Payroll opens the payroll voucher).
    <Fact>
    Public Sub EachMenuItemOpensItsWindow()
        Dim m As frmMain = Global.Trader.My.MyProject.Forms.frmMain
        m.TestToolStripMenuItem.Visible = True
        For Each Item In {(m.LogWindowToolStripMenuItem, GetType(frmLogWindow)), (m.StockHistoryToolStripMenuItem, GetType(frmStockHistory)),
                          (m.MigrationReportToolStripMenuItem, GetType(frmMigrationReport)), (m.PayrollToolStripMenuItem, GetType(frmPayroll)),
                          (m.TestToolStripMenuItem, GetType(Test)), (m.MBRManagerToolStripMenuItem, GetType(frmMBR)),
                          (m.PrintManagerToolStripMenuItem, GetType(frmPrintManager)), (m.MessageToolStripMenuItem, GetType(frmMsg)),
                          (m.ProductInfoToolStripMenuItem, GetType(frmProductInfo))}
            Assert.Equal(0, FirstRun.Messages(Sub() Item.Item1.PerformClick()))
            Dim w As Form = m.MdiChildren.Single(Function(f) f.GetType Is Item.Item2)
            Opened.Add(w)
            Assert.StartsWith(Item.Item1.Text, w.Text)
        Next
    End Sub

    ' Windows > Log Window lists the line clsdbConnect.Log has just written.
    <Fact>
    Public Sub LogWindowListsTheLineJustLogged()
        clsdbConnect.Log("CREATE", Token)
        Dim Line As String() = Lines(Shown(Of frmLogWindow)().grd).Single(Function(l) l(3) = Token)
        Assert.Equal({"admin", "CREATE"}, Line.Skip(1).Take(2))
    End Sub

    ' Windows > Stock History: the item's purchase of 10 and sale of 4, in date order.
    <Fact>
    Public Sub StockHistoryListsTheItemsMovements()
        Dim Item As Integer = NewItem()
        Stock(Item, "Purchase", 10, 0, 12, 11)
        Stock(Item, "Sales", 0, 4, 12, 11)
        Dim f As frmStockHistory = Shown(Of frmStockHistory)()
        f.cboItem.SelectedIndex = f.cboItem.FindStringExact(Token)
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Dim l As List(Of String()) = Lines(f.grd)
        Assert.Equal({"Purchase", "Sales"}, l.Select(Function(x) x(1)))
        Assert.Equal({"10", "0", "0", "4"}, {l(0)(4), l(0)(5), l(1)(4), l(1)(5)})
    End Sub

    ' Windows > Migration Report: the stock and the ledger balance the year end brought forward.
    <Fact>
    Public Sub MigrationReportListsWhatTheYearEndCarried()
        Stock(NewItem(), "Opening", 7, 0, 12, 11, 56)
        Dim Ledger As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER','True')", Ledger, Token)
        Exec("INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[AmountD],[VchId],[CostCenterId]) VALUES (@p0,@p1,'OpeningBalance','OpeningBalance',@p2,@p3,'Dr',0,'Opening Balance',50,@p3,1)",
             obj.GetMaxID("[AccountID]", "[tblAccounts]"), Token, FyStartDate, Ledger)
        Dim f As frmMigrationReport = Shown(Of frmMigrationReport)()
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Assert.Equal({Token, Token, "7", "0", "8", "56"}, Lines(f.grd).Single(Function(l) l(0) = Token))
        f.cboReport.Text = "Ledger Balance"
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Assert.Equal({Token, "50", "0"}, Lines(f.grd).Single(Function(l) l(0) = Token))
    End Sub

    ' Windows > Payroll: the salary statement of the year lists the employee's salary.
    <Fact>
    Public Sub PayrollShowsTheSalaryStatement()
        Dim VchId As Integer = obj.GetMaxID("[VchId]", "[tblPayrollVoucher]")
        Exec("INSERT INTO [tblPayrollVoucher] ([VchId],[VchNo],[VchDate]) VALUES (@p0,@p1,@p2)", VchId, Token, Date.Today)
        Exec("INSERT INTO [tblPayroll] ([VchId],[SlNo],[EmpID],[EmpName],[Salary],[WorkingDays],[SalaryAdvance],[BalanceSalary]) VALUES (@p0,1,1,@p1,1000,26,100,900)", VchId, Token)
        Dim f As frmPayrollStatement = Shown(Of frmPayrollStatement)()
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnShow.PerformClick()))
        Dim l As String() = Lines(f.grd).Single(Function(x) x(1) = Token)
        Assert.Equal({"1000", "26", "100", "900"}, {l(2), l(3), l(7), l(9)})
    End Sub

    ' Utilities > MBR Manager: a deactivated MRP and rate of a batch leaves the bills' pickers,
    ' and comes back when activated again.
    <Fact>
    Public Sub MBRManagerTakesARateOutOfThePickers()
        Stock(0, "Purchase", 5, 0, 10, 9)
        Stock(0, "Purchase", 5, 0, 12, 11)
        Dim Offered As Func(Of String, Double()) = Function(Cond) obj.GetDataTable("SELECT DISTINCT [MRP] FROM [tblStockHistory] WHERE [BatchCode]='" & Token & "' AND [BatchType]='MNF' AND " & Cond & " ORDER BY [MRP]").Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))).ToArray
        Dim f As frmMBR = Shown(Of frmMBR)()
        f.txtBatchCode.Text = Token
        f.btnShow.PerformClick()
        Assert.Equal(2, f.grd.Rows - 1)
        f.grd.Cell(2, 1).SetFocus()
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnActivate.PerformClick()))
        Assert.Equal("True", f.grd.Cell(2, 3).Text)
        Assert.Equal({10.0}, Offered("[deActMBR] IS NULL"))
        Assert.Equal({10.0}, Offered("([deActMBR] IS NULL OR [deActMBR]='False')"))
        f.grd.Cell(2, 1).SetFocus()
        Assert.Equal(0, FirstRun.Messages(Sub() f.btnActivate.PerformClick()))
        Assert.Equal({10.0, 12.0}, Offered("[deActMBR] IS NULL"))
    End Sub

    ' Utilities > Print Manager lists the layout a print designer has saved.
    <Fact>
    Public Sub PrintManagerListsTheSavedLayouts()
        obj.SP_PrintScheme(Token, "STANDARD", CompressString("<Bill>", Encoding.UTF8))
        Assert.Contains({Token, "STANDARD"}, Lines(Shown(Of frmPrintManager)().grd))
    End Sub

    ' Utilities > Message offers the parties that have a mobile number, with that number.
    <Fact>
    Public Sub MessageOffersThePartiesWithAMobileNumber()
        For Each Party In {(Token, "9876543210"), (Token & "X", "")}
            Exec("INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[MobileNo],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',@p2,'True')", obj.GetMaxID("[LedgerID]", "[tblLedger]"), Party.Item1, Party.Item2)
        Next
        Dim Parties = Shown(Of frmMsg)().cboParty.Items.Cast(Of ValueDescriptionPair).Where(Function(p) p.Description.StartsWith(Token))
        Assert.Equal({Token & " 9876543210"}, Parties.Select(Function(p) p.Description & " " & p.Value.ToString))
    End Sub

    ' Help > Product Info shows the licence the main window found: a trial, or the registered key.
    <Fact>
    Public Sub ProductInfoShowsTheLicence()
        Try
            IsRegistered = False
            Assert.Equal("Trial", Shown(Of frmProductInfo)().lblLicence.Text)
            IsRegistered = True
            LicenseKey = "TPV1-2345"
            Assert.Equal("Registered : TPV1-2345", Shown(Of frmProductInfo)().lblLicence.Text)
        Finally
            IsRegistered = False
            LicenseKey = Nothing
        End Try
    End Sub
End Class
