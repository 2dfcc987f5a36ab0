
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
End Class
