
' The sales jobs driven through the program's own windows as a user drives them, against the SQL
' Server stand-in (the DEMO company, item codes without barcodes). Each bill carries a token of its
' own in its narration and is removed again.
<Collection("Database")>
Public Class SalesJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly obj As clsdbConnect
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly Before() As Object = {BarCode, GNoteProcessing, GOrderProcessing}
    Private Category As Integer

    Public Sub New()
        mdlStartUp.SetDataSource(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "ServerName.ini"))
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserGroupId = 1 : UserGroup = "ADMIN"
        LoginDate = Date.Today
        BarCode = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FirstRun.Answered(Sub() Opened.ForEach(Sub(f) f.Close()))
        For Each Id As Integer In Bills()
            For Each t As String In {"[tblSalesDetails] WHERE [InvId]=@p0", "[tblSales] WHERE [InvId]=@p0", "[tblStockHistory] WHERE [RefId]=@p0 AND [ParentVoucher] IN ('Sales','POS','DeliveryNote')", "[tblAccounts] WHERE [VchId]=@p0 AND [ParentVoucher] IN ('Sales','POS')"}
                clsdbConnect.Command(cn, "DELETE FROM " & t, Id).ExecuteNonQuery()
            Next
        Next
        If Category > 0 Then
            clsdbConnect.Command(cn, "UPDATE [tblItemMaster] SET [CategoryID]=1 WHERE [CategoryID]=@p0", Category).ExecuteNonQuery()
            clsdbConnect.Command(cn, "DELETE FROM [tblCategories] WHERE [CategoryID]=@p0", Category).ExecuteNonQuery()
        End If
        BarCode = Before(0) : GNoteProcessing = Before(1) : GOrderProcessing = Before(2)
    End Sub

    ''' <summary>The ids of the bills carrying the token, oldest first.</summary>
    Private Function Bills() As List(Of Integer)
        Return obj.GetDataTable("SELECT [InvId] FROM [tblSales] WHERE [Narration] LIKE '" & Token & "%' ORDER BY [InvId]", False).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList
    End Function

    ''' <summary>Shows the form and waits until its background load has filled Lists.</summary>
    Private Function Open(Of T As Form)(f As T, ParamArray Lists() As ComboBox) As T
        Opened.Add(f)
        f.Show()
        Loaded(Lists)
        Return f
    End Function

    ''' <summary>A sales window of VchType as the Transactions menu opens it, lists loaded.</summary>
    Private Function SalesWindow(VchType As String) As frmSales
        Dim f As New frmSales
        f.LoadWindow(VchType, VchType, False, 0)
        Return Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
    End Function

    ''' <summary>Picks ItemID in the item-code column of the last row and keys Qty.</summary>
    Private Shared Sub Key(f As frmSales, ItemID As Integer, Qty As String)
        Dim r As Integer = f.grd.Rows - 1
        f.grd.Cell(r, frmSales.ICo).SetFocus()
        f.ItemLoad(ItemID)
        Typed(f.grd, r, frmSales.Qty, Qty)
    End Sub

    Private Function Stock(Where As String) As Double
        Return obj.QOH("SELECT SUM([QtyIN]-[QtyOut]) FROM [tblStockHistory] WHERE " & Where)
    End Function

    ' A cash sales invoice of 2 SUGAR 1KG at 4.50 and 1 RICE 5KG at 22.00 with 5% VAT: the bill of
    ' 32.55 is saved with its rows, the stock goes out, and cash is debited with it.
    <Fact>
    Public Sub CashInvoiceSavesStockAndAccounts()
        Dim f As frmSales = SalesWindow("Sales")
        Key(f, 1, "2")
        Key(f, 2, "1")
        f.txtNarration.Text = Token
        Assert.Equal("32.55", f.lblTotal.Text)
        Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
        Dim Id As Integer = Bills.Single
        Assert.Equal(32.55, obj.GetAmount("SELECT [BillAmt] FROM [tblSales] WHERE [InvId]=" & Id))
        Assert.Equal(2, obj.GetCount("SELECT COUNT(*) FROM [tblSalesDetails] WHERE [InvId]=" & Id))
        Assert.Equal(-2.0, Stock("[RefId]=" & Id & " AND [VchType]='Sales' AND [ItemID]=1"))
        Assert.Equal(32.55, obj.GetAmount("SELECT SUM([AmountD]) FROM [tblAccounts] WHERE [VchId]=" & Id & " AND [TrType]='Sales' AND [DrLID]=3"), 2)
        Assert.Equal(2, f.grd.Rows)
    End Sub

    ''' <summary>A customer named by the token, made before the window that lists it opens.</summary>
    Private Function Customer() As Integer
        Dim Id As Integer = obj.GetMaxID("LedgerID", "tblLedger")
        clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[CS],[Active],[COP]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'Dr',0,0,0,0,'False','True','False')", Id, Token).ExecuteNonQuery()
        Return Id
    End Function

    ' A sales order is refused without a party; with one it is saved, moving no stock and posting
    ' no accounts.
    <Fact>
    Public Sub SalesOrderNeedsAPartyAndMovesNothing()
        Dim Party As Integer = Customer()
        Try
            Dim f As frmSales = SalesWindow("SalesOrder")
            Key(f, 1, "4")
            f.txtNarration.Text = Token
            Assert.Equal(1, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
            Assert.Empty(Bills)
            f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
            Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
            Dim Id As Integer = Bills.Single
            Assert.Equal(Party, obj.GetID("SELECT [LedgerId] FROM [tblSales] WHERE [InvId]=" & Id))
            Assert.Equal(0, obj.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE [RefId]=" & Id & " AND [VchType]='SalesOrder'") + obj.GetCount("SELECT COUNT(*) FROM [tblAccounts] WHERE [VchId]=" & Id & " AND [TrType]='SalesOrder'"))
        Finally
            clsdbConnect.Command(cn, "DELETE FROM [tblLedger] WHERE [LedgerID]=@p0", Party).ExecuteNonQuery()
        End Try
    End Sub

    ' A credit invoice of 2 SUGAR 1KG to a customer with a quick receipt of 5: the receipt debits
    ' cash and credits the customer.
    <Fact>
    Public Sub CreditInvoiceQuickReceiptDebitsCash()
        Dim Party As Integer = Customer()
        Try
            Dim f As frmSales = SalesWindow("Sales")
            Key(f, 1, "2")
            f.cboMOP.Text = "Credit"
            f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
            f.txtQuickReceipt.Text = "5"
            f.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
            Dim Id As Integer = Bills.Single
            Assert.Equal(5.0, obj.GetAmount("SELECT SUM([AmountD]) FROM [tblAccounts] WHERE [VchId]=" & Id & " AND [Particulars]='Quick Receipt' AND [DrLID]=3 AND [CrLID]=" & Party), 2)
        Finally
            For Each Id As Integer In Bills()
                clsdbConnect.Command(cn, "DELETE FROM [tblAccounts] WHERE [VchId]=@p0 AND [Particulars]='Quick Receipt'", Id).ExecuteNonQuery()
            Next
            clsdbConnect.Command(cn, "DELETE FROM [tblLedger] WHERE [LedgerID]=@p0", Party).ExecuteNonQuery()
        End Try
    End Sub

    ' A delivery note of 3 SUGAR 1KG takes the stock out; picked on the customer's invoice it fills
    ' the lines, and the invoice is posted to the accounts without taking the stock out again,
    ' and the note is marked processed.
    <Fact>
    Public Sub DeliveryNoteTurnsIntoInvoice()
        Dim Party As Integer = Customer()
        GNoteProcessing = True
        Try
            Dim n As frmSales = SalesWindow("DeliveryNote")
            Key(n, 1, "3")
            n.cboParty.SelectedIndex = n.cboParty.FindStringExact(Token)
            n.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() n.SaveToolStripButton.PerformClick()))
            Dim Note As Integer = Bills.Single
            Assert.Equal(-3.0, Stock("[RefId]=" & Note & " AND [VchType]='DeliveryNote'"))

            Dim f As frmSales = SalesWindow("Sales")
            f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
            Assert.Equal(2, f.cboDeliveryNote.Items.Count)
            f.cboDeliveryNote.SelectedIndex = 1
            Assert.Equal("SUGAR 1KG", f.grd.Cell(1, frmSales.INa).Text)
            Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
            Dim Inv As Integer = Bills.Last
            Assert.Equal("True", obj.GetValue("SELECT [Processed] FROM [tblSales] WHERE [InvId]=" & Note).ToString)
            Assert.Equal(0, obj.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE [RefId]=" & Inv & " AND [VchType]='Sales'"))
            Assert.Equal(14.18, obj.GetAmount("SELECT SUM([AmountD]) FROM [tblAccounts] WHERE [VchId]=" & Inv & " AND [TrType]='Sales' AND [DrLID]=3"), 2)
        Finally
            clsdbConnect.Command(cn, "DELETE FROM [tblLedger] WHERE [LedgerID]=@p0", Party).ExecuteNonQuery()
        End Try
    End Sub

    ''' <summary>Saves a cash bill of Qty SUGAR 1KG in a new sales window; answers the window.</summary>
    Private Function SavedBill(Qty As String) As frmSales
        Dim f As frmSales = SalesWindow("Sales")
        Key(f, 1, Qty)
        f.txtNarration.Text = Token
        Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
        Return f
    End Function

    ' The < button of a sales window goes back to the last bill; it opens in edit mode, and a
    ' changed quantity saved replaces its rows, stock and amount.
    <Fact>
    Public Sub BrowsedBillIsEdited()
        Dim f As frmSales = SavedBill("2")
        Dim Id As Integer = Bills.Single
        f.btnPrev.PerformClick()
        Assert.Equal(2.0, Val(f.grd.Cell(1, frmSales.Qty).Text))
        Typed(f.grd, 1, frmSales.Qty, "5")
        Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
        Assert.Equal(Id, Bills.Single)
        Assert.Equal(-5.0, Stock("[RefId]=" & Id & " AND [VchType]='Sales'"))
        Assert.Equal(23.62, obj.GetAmount("SELECT [BillAmt] FROM [tblSales] WHERE [InvId]=" & Id), 2)
    End Sub

    ' A bill found by its number (typed in the number box, Enter) is cancelled: it stays, marked
    ' cancelled, and its stock and account rows go.
    <Fact>
    Public Sub BillFoundByNumberIsCancelled()
        Dim f As frmSales = SavedBill("1")
        Dim Id As Integer = Bills.Single
        f.txt.Text = obj.GetValue("SELECT [InvNo] FROM [tblSales] WHERE [InvId]=" & Id).ToString
        Raise(f.txt, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        Assert.Equal(Token, f.txtNarration.Text)
        Assert.Equal(2, FirstRun.Answered(Sub() f.CancelToolStripButton.PerformClick()))
        Assert.Equal("True", obj.GetValue("SELECT [Cancelled] FROM [tblSales] WHERE [InvId]=" & Id).ToString)
        Assert.Equal(0, obj.GetCount("SELECT COUNT(*) FROM [tblStockHistory] WHERE [RefId]=" & Id & " AND [VchType]='Sales'") + obj.GetCount("SELECT COUNT(*) FROM [tblAccounts] WHERE [VchId]=" & Id & " AND [TrType]='Sales'"))
    End Sub

    ' Touch POS: the category button (a touch category named by the token, holding MILK 1LTR) shows
    ' its items; two touches of MILK make one line of 2, and the bill paid Mixed is split in the
    ' cash desk into 5.00 cash and the rest by card, which goes to the bank ledger.
    <Fact>
    Public Sub TouchPOSBillPaidByCashAndCard()
        Category = obj.GetMaxID("CategoryID", "tblCategories")
        clsdbConnect.Command(cn, "INSERT INTO [tblCategories] VALUES (@p0,@p1,0,'<PARENT>',0,'','True','True')", Category, Token).ExecuteNonQuery()
        clsdbConnect.Command(cn, "UPDATE [tblItemMaster] SET [CategoryID]=@p0 WHERE [ItemID]=3", Category).ExecuteNonQuery()
        Global.Trader.My.MyProject.Forms.frmMain.LoadLedger() ' as the main window's timer does after login
        Dim f As New frmPOS
        f.LoadWindow("POS", "POS", False, 0)
        Open(f, f.cboSalesMan, f.cboCostCenter, f.cboCounter)
        f.flpCategory.Controls.Cast(Of Button).Single(Function(b) b.Text = Token).PerformClick()
        Dim Milk As Button = f.flpItem.Controls.Cast(Of Button).Single(Function(b) b.Text = "MILK 1LTR")
        Milk.PerformClick()
        Milk.PerformClick()
        Assert.Equal(3, f.grd.Rows)
        Assert.Equal("12.60", f.lblTotal.Text)
        f.cboMOP.Text = "Mixed"
        f.txtNarration.Text = Token
        Assert.Equal(0, FirstRun.Answered(Sub() f.btnSave.PerformClick(),
                                 Sub(d)
                                     Dim Desk As frmCashDesk = d
                                     Desk.txtCashPay.Text = "5"
                                     Desk.txtCardPay.Text = "7.60"
                                     Desk.btnOK.PerformClick()
                                 End Sub))
        Dim Id As Integer = Bills.Single
        Assert.Equal({"Mixed", "5", "7.6"}, {obj.GetValue("SELECT [MOP] FROM [tblSales] WHERE [InvId]=" & Id).ToString, obj.GetAmount("SELECT [Cash] FROM [tblSales] WHERE [InvId]=" & Id).ToString, obj.GetAmount("SELECT [CardAmount] FROM [tblSales] WHERE [InvId]=" & Id).ToString})
        Assert.Equal(-2.0, Stock("[RefId]=" & Id & " AND [VchType]='POS' AND [ItemID]=3"))
        Assert.Equal(7.6, obj.GetAmount("SELECT SUM([AmountD]) FROM [tblAccounts] WHERE [VchId]=" & Id & " AND [TrType]='POS' AND [DrLID]=4"), 2)
    End Sub

    ''' <summary>The window that the Transactions item of VchType opens in the main window.</summary>
    Private Function Transaction(Of T As Form)(VchType As String) As T
        Dim Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain
        Dim Was As Form() = Main.MdiChildren
        Main.TransactionsToolStripMenuItem.DropDownItems(VchType).PerformClick()
        Return Main.MdiChildren.OfType(Of T).Except(Was.OfType(Of T)).Single
    End Function

    ' Transactions > Job Card (the company template's voucher type, whose loading also turns on the
    ' sales window's job-card list): a job card for the customer with 2 RICE 5KG is saved; picked on
    ' the customer's invoice it fills the lines, and saving the invoice takes the stock out and
    ' marks the job card processed.
    <Fact>
    Public Sub JobCardSavedAndInvoiced()
        Dim Party As Integer = Customer()
        Try
            Dim j As frmJobCard = Transaction(Of frmJobCard)("JobCard")
            Open(j, j.cboParty, j.cboServiceAdvisor, j.cboTechnician, j.cboCostCenter)
            j.cboParty.SelectedIndex = j.cboParty.FindStringExact(Token)
            j.cboJobTitle.SelectedIndex = 0
            j.grd.Cell(1, frmJobCard.ICo).SetFocus()
            j.ItemLoad(2)
            Typed(j.grd, 1, frmJobCard.Qty, "2")
            j.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() j.SaveToolStripButton.PerformClick()))
            Dim Card As Integer = obj.GetID("SELECT [JCId] FROM [tblJobCard] WHERE [Narration]='" & Token & "'")
            Assert.Equal(2.0, obj.GetAmount("SELECT [Qty] FROM [tblJobCardDetails] WHERE [JCId]=" & Card & " AND [ItemId]=2"))

            Dim f As frmSales = SalesWindow("Sales")
            f.cboParty.SelectedIndex = f.cboParty.FindStringExact(Token)
            f.cboJobCard.SelectedIndex = 1
            Assert.Equal("RICE 5KG", f.grd.Cell(1, frmSales.INa).Text)
            f.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick()))
            Dim Inv As Integer = Bills.Single
            Assert.Equal(-2.0, Stock("[RefId]=" & Inv & " AND [VchType]='Sales' AND [ItemID]=2"))
            Assert.Equal("True", obj.GetValue("SELECT [Processed] FROM [tblJobCard] WHERE [JCId]=" & Card).ToString)
        Finally
            Dim Card As Integer = obj.GetID("SELECT [JCId] FROM [tblJobCard] WHERE [Narration]='" & Token & "'")
            For Each t As String In {"[tblJobCardDetails] WHERE [JCId]=@p2", "[tblJobCard] WHERE [Narration]=@p1", "[tblLedger] WHERE [LedgerID]=@p0"}
                clsdbConnect.Command(cn, "DELETE FROM " & t, Party, Token, Card).ExecuteNonQuery()
            Next
        End Try
    End Sub

    ' Sales > Print Design with the scheme "STD Print" opens the layout designer for the bill: with
    ' the company logo and the narration ticked, Browse picks a picture and Update places it, and
    ' the bill prints with that layout (its narration, and the red picture on the page). Saved, the
    ' layout is the one the sales window prints the bill with under that scheme when it is saved:
    ' in its preview (printed from the preview window) and on the printer.
    <Fact>
    Public Sub STDPrintDesignerPlacesAPictureAndPrintsTheBill()
        Dim Was As String = GetSettings("Sales_CURRENT PRINTSCHEME")
        Dim Logo As String = Application.StartupPath & "/Resources/" & GCompanyCode & "/Logo.jpg"
        Dim Picture As String = IO.Path.Combine(IO.Path.GetTempPath, Token & ".jpg")
        Using b As New Bitmap(40, 40), g As Graphics = Graphics.FromImage(b)
            g.Clear(Color.Red)
            b.Save(Picture, Imaging.ImageFormat.Jpeg)
        End Using
        Dim f As frmSales = SavedBill("3")
        Try
            f.btnPrev.PerformClick()
            f.cboPrinter.Items.Add("POS") : f.cboPrinter.Text = "POS"
            f.cboPrintScheme.SelectedIndex = f.cboPrintScheme.FindStringExact("STD Print")
            f.tabFooter.SelectedTab = f.tabSettings
            f.btnPrintDesign.PerformClick()
            Dim d As frmNewSTDPrint = Global.Trader.My.MyProject.Forms.frmNewSTDPrint
            Opened.Add(d)
            Assert.True(d.Visible)
            Dim Find As Func(Of String, Control) = Function(Name) d.Controls.Find(Name, True)(0)
            Dim Tree As TreeView = Find("tv")
            Tree.Nodes("Footer").Nodes("Narration").Checked = True
            Tree.Nodes("Header").Nodes("CompanyLogo").Checked = True
            FirstRun.Answered(Sub() CType(Find("btnBrowse"), Button).PerformClick(),
                     Sub(Dialog)
                         Dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Picture
                         CType(Dialog.AcceptButton, Button).PerformClick()
                     End Sub)
            Find("txtLX").Text = "300"
            Find("txtLY").Text = "40"
            Assert.Equal(0, FirstRun.Answered(Sub() CType(Find("btnUpdate2"), Button).PerformClick()))
            Assert.Equal(New Point(300, 40), Find("CompanyLogo").Location)
            Assert.True(IO.File.Exists(Logo))

            Dim Start As Long = PrinterEnd()
            Assert.Equal(0, FirstRun.Answered(Sub() d.PrintToolStripButton.PerformClick()))
            Assert.Equal(1, FirstRun.Answered(Sub() d.SaveToolStripButton.PerformClick()))
            d.Close()
            f.chkPrintPreview.Checked = True : f.chkAutoPrint.Checked = True : f.cboCopy.Text = "1"
            Assert.Equal(0, FirstRun.Answered(Sub() f.SaveToolStripButton.PerformClick(),
                     Sub(Preview)
                         PrintPreviewed(Preview)
                         Preview.Close()
                     End Sub))
            ' The printer's jobs from Start on that hold the bill's narration: the designer's, the preview's and the bill's.
            Await(Function() Received(Start, "").Split({"%!PS"}, StringSplitOptions.None).Length > 3)
            Dim Bill As List(Of String) = Jobs(Start).Where(Function(Job) Run("gs", "-q -sDEVICE=txtwrite -o - " & Job).Contains(Token)).ToList
            Assert.Equal(3, Bill.Count)
            For Each Ps As String In Bill
                Dim Png As String = IO.Path.GetTempFileName()
                Run("gs", "-q -sDEVICE=png16m -r30 -o " & Png & " " & Ps)
                Using Page As New Bitmap(Png)
                    Assert.Contains(True, From x In Enumerable.Range(0, Page.Width) From y In Enumerable.Range(0, Page.Height) Let c = Page.GetPixel(x, y) Select c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80)
                    ' Nothing runs off the page's right edge (the right-hand boxes, Tax Reg No, Authorised Signatory).
                    Assert.DoesNotContain(True, From x In Enumerable.Range(Page.Width - 3, 3) From y In Enumerable.Range(0, Page.Height) Select Page.GetPixel(x, y).GetBrightness < 0.5)
                End Using
            Next
        Finally
            f.chkPrintPreview.Checked = False : f.chkAutoPrint.Checked = False
            SetSettings("Sales_CURRENT PRINTSCHEME", Was)
            IO.File.Delete(Logo)
            IO.File.Delete(Picture)
            IO.File.Delete(Application.StartupPath & "\Resources\" & GCompanyCode & "\Sales_STDPrint.xml")
            clsdbConnect.Command(cn, "DELETE FROM [tblPrintScheme] WHERE [VchType]='Sales' AND [Scheme]='STDPrint'").ExecuteNonQuery()
        End Try
    End Sub
End Class
