' The program's start: StartUp, the main window's Load and the login window inside it.
<Collection("Database")>
Public Class StartTests
    Private ReadOnly Forms As Global.Trader.My.MyProject.MyForms = Global.Trader.My.MyProject.Forms

    <Fact>
    Public Sub StartShowsLoginInMainWindowAndLoginOpensDemo()
        Assert.True(Forms.frmMain.Visible)
        Assert.Same(Forms.frmMain, Forms.frmLogin.MdiParent)
        Assert.True(IO.File.Exists(Application.StartupPath & "\Resources\dbLog.txt"))
        Assert.Equal("TPVDEMO", DataBaseName)
        Assert.True(Forms.frmMain.mnuMain.Enabled)
        Assert.Equal(23, Forms.frmMain.TransactionsToolStripMenuItem.DropDownItems.Count)
        Assert.True(Forms.frmMain.lblTrial.Visible)
    End Sub

    ''' <summary>The windows the main window holds now and did not hold in Was.</summary>
    Private Function Added(Was As Form()) As Form()
        Return Forms.frmMain.MdiChildren.Except(Was).ToArray
    End Function

    ''' <summary>Runs Work, answering each message box it shows with the button captioned Answer.</summary>
    Private Shared Sub Answered(Work As System.Action, Answer As String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If f.GetType.Name = "MessageBoxForm" Then f.Controls.OfType(Of Button).Single(Function(b) b.Text = Answer).PerformClick()
                                   Next
                               End Sub
            t.Start()
            Work()
        End Using
    End Sub

    ' After the login the side panel and its "Menu >>" button sit at the main window's right edge,
    ' where its Resize places them (the font scaling had moved them off screen); the panel's Sales
    ' opens the sales window, and "Menu >>" hides the panel and shows it again.
    <Fact>
    Public Sub SidePanelSitsAtTheRightEdgeAndWorks()
        Dim m As frmMain = Forms.frmMain
        Assert.Equal({m.Width - m.plMenu.Width - 15, m.Width - m.plMenu.Width - 12}, {m.plMenu.Left, m.btnMenu.Left})
        Dim Was As Form() = m.MdiChildren
        m.btnSales.PerformClick()
        Dim Sales As frmSales = Added(Was).OfType(Of frmSales).Single
        FirstRun.Messages(Sub() Sales.Close())
        m.btnMenu.PerformClick()
        Assert.False(m.plMenu.Visible)
        m.btnMenu.PerformClick()
        Assert.True(m.plMenu.Visible)
    End Sub

    ' Windows > Close All Forms with Category and Ledger open: No keeps them; Yes closes them but
    ' not the hidden login window (closing it quits), so the program goes on.
    <Fact>
    Public Sub CloseAllFormsClosesTheWindowsAndTheProgramStays()
        Dim m As frmMain = Forms.frmMain
        ' Fresh default windows: one shown modally before (as the Analysis window's Open shows
        ' Category) can't be made a child again under Mono.
        Forms.frmCategory = Nothing
        Forms.frmLedger = Nothing
        Dim Was As Form() = m.MdiChildren
        m.CategoryToolStripMenuItem.PerformClick()
        m.LedgerToolStripMenuItem.PerformClick()
        Dim Opened As Form() = Added(Was)
        Assert.Equal(2, Opened.Length)
        Answered(Sub() m.CloseAllFormsToolStripMenuItem.PerformClick(), "No")
        Assert.Equal(Opened, m.MdiChildren.Intersect(Opened))
        Answered(Sub() m.CloseAllFormsToolStripMenuItem.PerformClick(), "Yes")
        Assert.Empty(m.MdiChildren.Intersect(Opened))
        Assert.Single(m.MdiChildren.OfType(Of frmLogin))
        Assert.Contains(m, Application.OpenForms.Cast(Of Form))
    End Sub

    ' The five menu items added for windows that had none open them in the main window; the
    ' Search Window lists the sales bills of the period.
    <Fact>
    Public Sub NewMenuItemsOpenTheirWindows()
        Dim m As frmMain = Forms.frmMain
        Dim Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
        Dim Id As Integer = clsdbConnect.GetMaxID("[InvId]", "[tblSales]")
        clsdbConnect.Command(cn, "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[Party],[BillAmt],[Cancelled]) VALUES (@p0,@p1,@p0,@p2,3,'Sales','Sales','Cash','CASH',7,'False')", Id, Token, LoginDate.Date).ExecuteNonQuery()
        Try
            For Each Item In {(m.AreaToolStripMenuItem, GetType(frmArea)), (m.ToolStripMenuItem2, GetType(frmSearchWindow)), (m.ReportDesignerToolStripMenuItem, GetType(frmReportDesigner)),
                              (m.ECommerceToolStripMenuItem, GetType(frmECommerce)), (m.LabelPrintToolStripMenuItem, GetType(frmBarcodePrint))}
                Dim Was As Form() = m.MdiChildren
                Assert.Equal(0, FirstRun.Messages(Sub() Item.Item1.PerformClick()))
                Dim w As Form = Added(Was).Single
                Assert.IsType(Item.Item2, w)
                If TypeOf w Is frmSearchWindow Then
                    Dim s As frmSearchWindow = w
                    s.trvMain.SelectedNode = s.trvMain.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Sales")
                    Assert.Contains(Token, Enumerable.Range(1, s.grd.Rows - 1).Select(Function(r) s.grd.Cell(r, 2).Text))
                End If
                FirstRun.Messages(Sub() w.Close())
            Next
        Finally
            clsdbConnect.Command(cn, "DELETE FROM [tblSales] WHERE [InvId]=@p0", Id).ExecuteNonQuery()
        End Try
    End Sub

    ''' <summary>Runs Work, which must show no message box; answers the window of type T it opened in the main window.</summary>
    Private Function Opens(Of T As Form)(Work As System.Action) As T
        Dim Was As Form() = Forms.frmMain.MdiChildren
        Assert.Equal(0, FirstRun.Messages(Work))
        Return Added(Was).OfType(Of T).Single
    End Function

    ''' <summary>In the Search Window w, picks the node Node and the row of voucher Id (column 1), then
    ''' opens it by Open; answers the voucher's window.</summary>
    Private Function Opened(Of T As Form)(w As frmSearchWindow, Node As String, Id As Integer, Open As System.Action) As T
        w.trvMain.SelectedNode = w.trvMain.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = Node)
        w.grd.Cell(Enumerable.Range(1, w.grd.Rows - 1).Single(Function(r) w.grd.Cell(r, 1).Text = Id.ToString), 2).SetFocus()
        Return Opens(Of T)(Open)
    End Function

    ' Windows > Search Window opens the voucher of the row picked in its own window, with its
    ' number, party and lines: a sales bill (double-click), a purchase (Enter) and a receipt (Open),
    ' each saved first through the window the Transactions menu opens. Save on the opened bill edits
    ' it and makes no new bill; the header row opens nothing. A number in "Vch No" lists only the
    ' vouchers of that number (none for a number no voucher has); an empty box lists them all.
    <Fact>
    Public Sub SearchWindowOpensThePickedVoucher()
        Dim m As frmMain = Forms.frmMain
        Dim obj As New clsdbConnect("")
        Dim Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
        Dim Before As Form() = m.MdiChildren, WasBarCode As Boolean = BarCode
        BarCode = False ' items keyed by code
        Dim Customer As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
        For Each Party In {(Customer, Token, "CUSTOMER", 10), (Customer + 1, Token & "S", "SUPPLIER", 11)}
            clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[CS],[Active],[COP]) VALUES (@p0,@p1,@p1,@p2,@p3,'Dr',0,0,0,0,'False','True','False')",
                                 Party.Item1, Party.Item2, Party.Item3, Party.Item4).ExecuteNonQuery()
        Next
        Dim Menu As Func(Of String, System.Action) = Function(VchType) AddressOf m.TransactionsToolStripMenuItem.DropDownItems(VchType).PerformClick
        Try
            ' A cash bill of 2 SUGAR 1KG to the customer, a credit purchase Token of 3 RICE 5KG from
            ' the supplier, and a receipt Token of 40 from the customer.
            Dim s As frmSales = Opens(Of frmSales)(Menu("Sales"))
            Loaded(s.cboSalesMan, s.cboCostCenter, s.cboCounter, s.cboParty)
            s.cboParty.SelectedIndex = s.cboParty.FindStringExact(Token)
            s.grd.Cell(1, frmSales.ICo).SetFocus()
            s.ItemLoad(1)
            Typed(s.grd, 1, frmSales.Qty, "2")
            s.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Messages(Sub() s.SaveToolStripButton.PerformClick()))
            Dim p As frmPurchase = Opens(Of frmPurchase)(Menu("Purchase"))
            Loaded(p.cboParty, p.cboSalesMan, p.cboCostCenter)
            p.chkBarcodePrint.Checked = False
            p.cboMOP.Text = "Credit"
            p.cboParty.SelectedIndex = p.cboParty.FindStringExact(Token & "S")
            p.txtInvNo.Text = Token
            p.grd.Cell(1, frmPurchase.ICo).SetFocus()
            p.ItemLoad(2)
            Typed(p.grd, 1, frmPurchase.Qty, "3")
            Assert.Equal(0, FirstRun.Messages(Sub() p.SaveToolStripButton.PerformClick()))
            Dim a As frmAccounts = Opens(Of frmAccounts)(Menu("Receipt"))
            Loaded(a.cboCostCenter)
            a.chkAutoPrint.Checked = False : a.chkPrintPreview.Checked = False
            a.txtVchNo.Text = Token
            a.grd.Cell(1, frmAccounts.Lr).SetFocus() ' the ledger picked in the cell's list
            Raise(a.grd, "OnKeyPress", New KeyPressEventArgs(Token(0)))
            a.grd.ComboBox(frmAccounts.Lr).Text = Token
            Typed(a.grd, 1, frmAccounts.Amt, "40")
            Assert.Equal(0, FirstRun.Messages(Sub() a.SaveToolStripButton.PerformClick()))
            Dim Bill As Integer = obj.GetID("SELECT [InvId] FROM [tblSales] WHERE [Narration]='" & Token & "'"), No As String = obj.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=" & Bill).ToString
            clsdbConnect.Command(cn, "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[Party],[BillAmt],[Cancelled],[Narration]) VALUES (@p0,@p1,@p0,@p2,3,'Sales','Sales','Cash','CASH',7,'False',@p1)",
                                 clsdbConnect.GetMaxID("[InvId]", "[tblSales]"), Token, LoginDate.Date).ExecuteNonQuery() ' a second bill, numbered Token
            Dim Bills As Func(Of Integer) = Function() obj.GetCount("SELECT COUNT(*) FROM [tblSales] WHERE [VchType]='Sales'")
            Dim Count As Integer = Bills()

            Dim w As frmSearchWindow = Opens(Of frmSearchWindow)(AddressOf m.ToolStripMenuItem2.PerformClick)
            Dim DoubleClick As System.Action = Sub() Raise(w.grd, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
            w.txtVchNo.Text = No
            s = Opened(Of frmSales)(w, "Sales", Bill, DoubleClick)
            Assert.Equal(2, w.grd.Rows) ' the bill of that number alone
            Loaded(s.cboSalesMan, s.cboCostCenter, s.cboCounter, s.cboParty)
            Assert.Equal({No, Token, "SUGAR 1KG", "2", "3"},
                         {s.txtInvNo.Text, s.cboParty.Text, s.grd.Cell(1, frmSales.INa).Text, Val(s.grd.Cell(1, frmSales.Qty).Text).ToString, s.grd.Rows.ToString})
            Typed(s.grd, 1, frmSales.Qty, "5")
            Assert.Equal(0, FirstRun.Messages(Sub() s.SaveToolStripButton.PerformClick()))
            Assert.Equal(Count, Bills())
            Assert.Equal(5.0, obj.GetAmount("SELECT SUM([Qty]) FROM [tblSalesDetails] WHERE [InvId]=" & Bill))
            w.txtVchNo.Text = ""
            p = Opened(Of frmPurchase)(w, "Purchase", obj.GetID("SELECT [VchId] FROM [tblPurchase] WHERE [VchNo]='" & Token & "'"), Sub() Raise(w.grd, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
            Loaded(p.cboParty, p.cboSalesMan, p.cboCostCenter)
            Assert.Equal({Token, Token & "S", "RICE 5KG", "3", "3"}, {p.txtInvNo.Text, p.cboParty.Text, p.grd.Cell(1, frmPurchase.INa).Text, Val(p.grd.Cell(1, frmPurchase.Qty).Text).ToString, p.grd.Rows.ToString})
            a = Opened(Of frmAccounts)(w, "Receipt", obj.GetID("SELECT [VchId] FROM [tblAccountsVoucher] WHERE [VchNo]='" & Token & "'"), AddressOf w.OpenToolStripButton.PerformClick)
            Loaded(a.cboCostCenter)
            Assert.Equal({Token, Token, "40"}, {a.txtVchNo.Text, a.grd.Cell(1, frmAccounts.Lr).Text, Val(a.grd.Cell(1, frmAccounts.Amt).Text).ToString})
            w.grd.Cell(0, 2).SetFocus() ' the header row
            Dim Was As Form() = m.MdiChildren
            Assert.Equal(0, FirstRun.Messages(DoubleClick))
            Assert.Empty(Added(Was))
            w.txtVchNo.Text = Token & "X" ' a number no voucher has lists nothing
            Assert.Equal(0, FirstRun.Messages(AddressOf w.btnShow.PerformClick))
            Assert.Equal(1, w.grd.Rows)
        Finally
            FirstRun.Messages(Sub() Added(Before).ToList.ForEach(Sub(f) f.Close()))
            BarCode = WasBarCode
            For Each t As String In {"[tblSalesDetails] WHERE [InvId] IN (SELECT [InvId] FROM [tblSales] WHERE [Narration]=@p0)", "[tblStockHistory] WHERE [VchType]='Sales' AND [RefId] IN (SELECT [InvId] FROM [tblSales] WHERE [Narration]=@p0)",
                                     "[tblAccounts] WHERE [TrType]='Sales' AND [VchId] IN (SELECT [InvId] FROM [tblSales] WHERE [Narration]=@p0)", "[tblSales] WHERE [Narration]=@p0",
                                     "[tblPurchaseDetails] WHERE [VchId] IN (SELECT [VchId] FROM [tblPurchase] WHERE [VchNo]=@p0)", "[tblStockHistory] WHERE [VchType]='Purchase' AND [RefId] IN (SELECT [VchId] FROM [tblPurchase] WHERE [VchNo]=@p0)", "[tblPurchase] WHERE [VchNo]=@p0",
                                     "[tblAccountsVoucherDetails] WHERE [VchId] IN (SELECT [VchId] FROM [tblAccountsVoucher] WHERE [VchNo]=@p0)", "[tblAccountsVoucher] WHERE [VchNo]=@p0", "[tblAccounts] WHERE [VchNo]=@p0", "[tblLedger] WHERE [LedgerName] LIKE @p1"}
                clsdbConnect.Command(cn, "DELETE FROM " & t, Token, Token & "%").ExecuteNonQuery()
            Next
        End Try
    End Sub
End Class
