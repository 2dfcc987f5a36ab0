
' The print layouts, driven from the voucher forms as a user drives them, against the SQL Server
' stand-in (DEMO company, see TestSetup.vb) and the stand-in receipt printer: CUPS queue POS, whose
' output lands in /tmp/printer/POS.out and is read back as text with ghostscript. Each test marks
' its voucher with a token of its own and looks for it in what reached the printer after it started.
<Collection("Database")>
Public Class PrintFormsTests
    Implements IDisposable
    ' In capitals: the printed pages join "ff" and "fi" into one letter.
    ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    ReadOnly obj As clsdbConnect
    ' Shuts each modal window the forms open (message box, print preview) after handing it to Seen.
    ReadOnly Closer As New Timer With {.Interval = 300}
    Dim Seen As System.Action(Of Form)
    ReadOnly Opened As New List(Of Form)
    ReadOnly Main As frmMain = Global.Trader.My.MyProject.Forms.frmMain

    Public Sub New()
        obj = New clsdbConnect("")
        UserGroupId = 1
        FyStartDate = New Date(Today.Year, 1, 1)
        FyEndDate = New Date(Today.Year, 12, 31)
        LoginDate = Today
        AddHandler Closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If Not f.Modal Then Continue For
                                        If Seen IsNot Nothing Then Seen(f)
                                        f.Close()
                                    Next
                                End Sub
        Closer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Dispose()
        FirstRun.Messages(Sub() Opened.ForEach(Sub(f) f.Close()))
    End Sub

    ' A receipt of 1234.50 into CASH, numbered Token, saved in the database and opened in frmAccounts
    ' as the search window opens a saved voucher.
    Private Function SavedReceipt() As frmAccounts
        Dim Id As Integer = obj.GetMaxID("[VchId]", "[tblAccountsVoucher]")
        obj.ExecuteQuery("INSERT INTO [tblAccountsVoucher] ([VchId],[VchNo],[AN],[VchDate],[VchType],[ParentVoucher],[Ledger],[Amount],[Narration]) VALUES (" & Id & ",'" & Token & "',1,'" & Today.ToString("yyyy-MM-dd") & "','Receipt','Receipt','CASH',1234.5,'By " & Token & "')")
        obj.ExecuteQuery("INSERT INTO [tblAccountsVoucherDetails] ([VchId],[DrLedger],[DrCr],[CrLedger],[InvId],[InvNo],[BillAmt],[Amount],[TaxPer],[TaxAmt],[NetAmt]) VALUES (" & Id & ",'CASH','Dr','SUNDRY " & Token & "',0,'',0,1234.5,0,0,1234.5)")
        Dim f As New frmAccounts
        f.LoadWindow("Receipt", "Receipt", True, Id)
        f.Show()
        f.cboPrinter.Items.Add("POS")
        f.cboPrinter.Text = "POS"
        Return f
    End Function

    Private Sub DeleteReceipt()
        obj.ExecuteQuery("DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId] IN (SELECT [VchId] FROM [tblAccountsVoucher] WHERE [VchNo]='" & Token & "')")
        obj.ExecuteQuery("DELETE FROM [tblAccountsVoucher] WHERE [VchNo]='" & Token & "'")
    End Sub

    ' Print on a saved receipt (scheme STANDARD): the page has its number, ledger, amount and the
    ' amount in words.
    <Fact>
    Public Sub ReceiptPrintsInTheStandardLayout()
        Try
            Dim f As frmAccounts = SavedReceipt()
            f.cboPrintScheme.Text = "STANDARD"
            Dim Start As Long = PrinterEnd()
            f.Print()
            f.Close()
            Dim Page As String = Printed(Start, Token)
            Assert.Contains("SUNDRY " & Token, Page)
            Assert.Contains("1234.50", Page)
            Assert.Contains(InWords("1234.50").Trim, Page)
        Finally
            DeleteReceipt()
        End Try
    End Sub

    ' Print preview on a saved receipt (scheme Thermal Print) shows the receipt on roll paper.
    <Fact>
    Public Sub ReceiptPreviewsOnTheRoll()
        Try
            Dim f As frmAccounts = SavedReceipt()
            f.cboPrintScheme.Text = "Thermal Print"
            Dim Start As Long = PrinterEnd()
            Seen = AddressOf PrintPreviewed
            f.PrintPreview()
            f.Close()
            Dim Page As String = Printed(Start, Token)
            Assert.Contains("SUNDRY " & Token, Page)
            Assert.Contains("1234.50", Page)
        Finally
            DeleteReceipt()
        End Try
    End Sub

    ' Print on a saved job card: the page has its number, customer, vehicle, item and total.
    <Fact>
    Public Sub JobCardPrints()
        Dim Id As Integer = obj.GetMaxID("[JCId]", "[tblJobCard]")
        Try
            obj.ExecuteQuery("INSERT INTO [tblJobCard] ([JCId],[JCNo],[AN],[JCDate],[VchType],[ParentVoucher],[Party],[RegistrationNo],[DeliveryDate],[Qty],[Amount],[BillAmt],[Cancelled],[Processed]) VALUES (" & Id & ",'" & Token & "',1,'" & Today.ToString("yyyy-MM-dd") & "','JobCard','JobCard','Customer " & Token & "','KL-7 " & Token & "','" & Today.ToString("yyyy-MM-dd") & "',2,900,900,'False','False')")
            obj.ExecuteQuery("INSERT INTO [tblJobCardDetails] ([JCId],[SlNo],[ItemCode],[ItemName],[Qty],[Rate],[Amount],[Unit]) VALUES (" & Id & ",1,'OIL','Engine oil " & Token & "',2,450,900,'NOS')")
            Dim f As New frmJobCard
            f.LoadWindow("JobCard", "JobCard", True, Id)
            f.Show()
            f.cboPrintScheme.Text = "STANDARD"
            f.cboPrinter.Items.Add("POS")
            f.cboPrinter.Text = "POS"
            Dim Start As Long = PrinterEnd()
            f.Print()
            f.Close()
            Dim Page As String = Printed(Start, Token)
            Assert.Contains("Customer " & Token, Page)
            Assert.Contains("KL-7 " & Token, Page)
            Assert.Contains("Engine oil " & Token, Page)
            Assert.Contains("Net Amount : 900", Page)
        Finally
            obj.ExecuteQuery("DELETE FROM [tblJobCardDetails] WHERE [JCId]=" & Id)
            obj.ExecuteQuery("DELETE FROM [tblJobCard] WHERE [JCId]=" & Id)
        End Try
    End Sub

    ' Each sales layout designer, opened from a sales bill: its preview shows the bill, its date
    ' where the layout was designed (DateX hundredths of an inch from the left) and wholly on the
    ' page (PageWidth hundredths wide), and after the invoice-number caption is changed and the
    ' layout saved, the next print of the bill (a new window, as the sales window prints) carries
    ' the new caption, the date in the same place.
    <Theory>
    <InlineData(GetType(frmSTDPrint), "STANDARD", 426, 827)>
    <InlineData(GetType(frmNewSTDPrint), "STDPrint", 426, 827)>
    <InlineData(GetType(frmPOSPrint), "POSPrint", 178, 300)>
    <InlineData(GetType(frmRollPrint), "ThermalWSPrint", 178, 300)>
    Public Sub DesignerPreviewsAndItsSavedLayoutIsPrinted(Designer As Type, Scheme As String, DateX As Integer, PageWidth As Integer)
        Dim Bill As frmSales = BillToPrint(3)
        Bill.grd.Cell(1, frmSales.INa).Text = "Widget " & Token
        Bill.grd.Cell(1, frmSales.Qty).Text = "2"
        Bill.grd.Cell(1, frmSales.Rat).Text = "10.00"
        Dim d As Object = Activator.CreateInstance(Designer)
        Try
            d.LoadWindow(Bill, Scheme, "")
            d.Show()
            Dim Start As Long = PrinterEnd()
            Seen = AddressOf PrintPreviewed
            d.PrintPreview()
            Seen = Nothing
            Assert.Contains("Widget " & Token, Printed(Start, "Widget " & Token))
            Dim At As Double() = DateAt(Start)
            Assert.Equal(DateX * 0.72, At(0), 0)
            Assert.InRange(At(1), 0, PageWidth * 0.72)
            CType(d, Form).Controls.Find("InvoiceNo", True)(0).Text = "Bill" & Token & " :"
            Dim Save As ToolStripItem = CType(CType(d, Form).Controls.Find("ToolStrip", True)(0), ToolStrip).Items("SaveToolStripButton")
            Save.PerformClick()
            d.Close()
            d = Activator.CreateInstance(Designer)
            d.LoadWindow(Bill, Scheme, "")
            Start = PrinterEnd()
            d.Print()
            Assert.Contains("Bill" & Token, Printed(Start, "Bill" & Token))
            At = DateAt(Start)
            Assert.Equal(DateX * 0.72, At(0), 0)
            Assert.InRange(At(1), 0, PageWidth * 0.72)
        Finally
            IO.File.Delete(Application.StartupPath & "\Resources\" & GCompanyCode & "\" & Token & "_" & Scheme & ".xml")
            obj.ExecuteQuery("DELETE FROM [tblPrintScheme] WHERE [VchType]='" & Token & "'")
        End Try
    End Sub

    ' A sales bill of Rows grid rows, numbered INV and the run's token, for the printer POS.
    Private Function BillToPrint(Rows As Integer) As frmSales
        Dim Bill As New frmSales With {.VchType = Token, .ParentVoucher = "Sales"}
        Bill.txtInvNo.Text = "INV" & Token
        Bill.cboPrinter.Items.Add("POS")
        Bill.cboPrinter.Text = "POS"
        Bill.grd.Rows = Rows
        Return Bill
    End Function

    ' The roll layout with the Taxable column and its total ticked: the totals line carries the
    ' bill's taxable total.
    <Fact>
    Public Sub RollPrintTotalsTheTaxableAmount()
        Dim Bill As frmSales = BillToPrint(3)
        Bill.grd.Cell(1, frmSales.INa).Text = "Widget " & Token
        Bill.lblTaxableAmt.Text = "987.65"
        Using d As New frmRollPrint
            d.LoadWindow(Bill, "ThermalWSPrint", "")
            Dim tv As TreeView = CType(d.Controls.Find("tv", True)(0), TreeView)
            tv.Nodes("Detail").Nodes("Amount").Checked = False
            tv.Nodes("Detail").Nodes("TaxableAmt").Checked = True
            tv.Nodes("Summation").Nodes("TotalTaxableAmt").Checked = True
            Dim Start As Long = PrinterEnd()
            d.Print()
            Assert.Contains("987.65", Printed(Start, "INV" & Token))
        End Using
    End Sub

    ' Where the date's caption ("Date :") starts and the date after it ("Date : dd-MMM-yyyy") ends on the
    ' pages printed from Start on, in points from the left (ghostscript's characters in the order drawn,
    ' as a long caption may overlap the date).
    Private Shared Function DateAt(Start As Long) As Double()
        Dim Chars As List(Of System.Text.RegularExpressions.Match) = System.Text.RegularExpressions.Regex.Matches(Printed(Start, "", "-dTextFormat=0"), "<char bbox=""(\S+) \S+ (\S+) [^>]*c=""(.)""").Cast(Of System.Text.RegularExpressions.Match).ToList
        Dim i As Integer = String.Concat(Chars.Select(Function(c) c.Groups(3).Value)).IndexOf("Date ")
        Return {Val(Chars(i).Groups(1).Value), Val(Chars(i + 17).Groups(2).Value)}
    End Function

    ' The standard sales layout (STDPrint) as designed, 29 item lines a page, printed from a sales bill of
    ' 29 items: one page, whose totals line holds each total under its column and nothing under the
    ' rate, which has no total.
    <Fact>
    Public Sub StandardLayoutPrintsAFullPageBillOnOnePageWithItsTotals()
        Using Bill As frmSales = BillToPrint(31), d As New frmNewSTDPrint
            For i As Integer = 1 To 29
                Bill.grd.Cell(i, frmSales.INa).Text = "Widget " & i
                Bill.grd.Cell(i, frmSales.Qty).Text = "1"
                Bill.grd.Cell(i, frmSales.Rat).Text = "10.00"
            Next
            Bill.lblQty.Text = "29"
            Bill.lblItemDiscount.Text = "1.50"
            Bill.lblTaxableAmt.Text = "288.50"
            Bill.lblTaxAmt.Text = "14.43"
            Bill.lblNetAmt.Text = "302.93"
            d.LoadWindow(Bill, "STDPrint", "")
            Dim Start As Long = PrinterEnd()
            d.Print()
            Dim Pages As String = Printed(Start, "INV" & Token)
            Assert.Equal(1, Count(Pages, "Item Name"))
            Assert.Matches("(?m)^ +29 +1\.50 +288\.50 +14\.43 +302\.93\r?$", Pages)
        End Using
    End Sub

    Private Sub Exec(Sql As String, ParamArray Values() As Object)
        clsdbConnect.Command(cn, Sql, Values).ExecuteNonQuery()
    End Sub

    ''' <summary>The window f shown in the main window as its menu shows it, once Ready holds (its lists filled).</summary>
    Private Function Open(Of T As Form)(f As T, Ready As Func(Of Boolean)) As T
        Opened.Add(f)
        f.MdiParent = Main
        Assert.Equal(0, FirstRun.Messages(Sub() f.Show()))
        Await(Ready)
        Return f
    End Function

    Private Shared Function Count(Text As String, Part As String) As Integer
        Return System.Text.RegularExpressions.Regex.Matches(Text, System.Text.RegularExpressions.Regex.Escape(Part)).Count
    End Function

    ' A sales bill printed in the scheme Line Print on a machine that has no C:\TSDATA\Temp yet (where
    ' Line Print writes the bill before sending it): the bill's lines reach the receipt printer.
    <Fact>
    Public Sub SaleLinePrintReachesThePrinter()
        If IO.Directory.Exists("C:/TSDATA/Temp") Then IO.Directory.Delete("C:/TSDATA/Temp", True)
        Using Bill As New frmSales With {.VchType = Token, .ParentVoucher = "Sales"}
            Bill.cboPrinter.Items.Add("POS")
            Bill.cboPrinter.Text = "POS"
            Bill.cboPrintScheme.Text = "Line Print"
            Bill.grd.Rows = 3
            Bill.grd.Cell(1, frmSales.INa).Text = Token
            Dim Start As Long = PrinterEnd()
            Bill.Print()
            Dim Got As String = Received(Start, Token)
            Assert.Contains(" 01 " & Token, Got)
            Assert.Contains("*** THANK YOU VISIT AGAIN ***", Got)
        End Using
    End Sub

    ' Utilities > Barcode Print, Label tab: Preview shows the label page, one label for each of the
    ' two copies asked for.
    <Fact>
    Public Sub LabelPreviewShowsEachCopy()
        Dim Item As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        Dim Was As Boolean = GLabelPrinting
        Try
            Exec("INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[CategoryID],[Unit],[PLUNo],[Description],[MRP],[SRate],[Cart],[Active]) VALUES (@p0,@p1,@p1,1,'KG','77','',15,12,'True','True')", Item, Token)
            Exec("INSERT INTO [tblBatch] ([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[Active]) VALUES (@p0,'MNF',@p1,@p2,@p3,@p3,8,8,12,15,'True')", obj.GetMaxID("[BatchId]", "[tblBatch]"), Token & "B", Item, Token)
            Main.LoadItem() ' as the main window's timer does after the login
            GLabelPrinting = True
            Dim f As New frmBarcodePrint
            Open(f, Function() Not f.bw.IsBusy)
            f.cboItemCode.SelectedIndex = f.cboItemCode.FindStringExact(Token)
            f.cboBatchCode.SelectedIndex = f.cboBatchCode.FindStringExact(Token & "B")
            Assert.Equal(Token & "B", f.grd.Cell(1, 1).Text)
            f.cboPrinter.Text = "POS"
            f.grd.Cell(1, 5).Text = "2"
            f.tabMain.SelectedTab = f.tabLabel
            Dim Pages As Printing.PreviewPageInfo() = Nothing
            Seen = Sub(d)
                       If Not TypeOf d Is PrintPreviewDialog Then Exit Sub
                       ' The pages as the preview draws them.
                       Dim Preview As New Printing.PreviewPrintController
                       CType(d, PrintPreviewDialog).Document.PrintController = Preview
                       CType(d, PrintPreviewDialog).Document.Print()
                       Pages = Preview.GetPreviewPageInfo()
                   End Sub
            Assert.Equal(0, FirstRun.Messages(AddressOf f.btnLabelPreview.PerformClick))
            Using Page As New Bitmap(Pages.Single.Image)
                ' The page is two labels high: each half holds a label, the same as the other.
                Dim Ink As Func(Of Integer, Integer) = Function(Half) Enumerable.Range(Half * Page.Height \ 2, Page.Height \ 2).Sum(Function(y) Enumerable.Range(0, Page.Width).Count(Function(x) Page.GetPixel(x, y).GetBrightness < 0.5))
                Assert.InRange(Ink(1), Ink(0) * 0.9, Ink(0) * 1.1)
                Assert.True(Ink(0) > 200, Ink(0) & " dark pixels on the first label")
            End Using
        Finally
            GLabelPrinting = Was
            IMRowsRemove(Item)
            Exec("DELETE FROM [tblBatch] WHERE [BatchCode]=@p0", Token & "B")
            Exec("DELETE FROM [tblItemMaster] WHERE [ItemID]=@p0", Item)
        End Try
    End Sub

    ' Utilities > Barcode Print, Label tab, a purchase of RICE 5KG x2 and MILK 1LTR x1 chosen, Label
    ' Print: on the printed page each of the three labels has its name, batch code and price in its
    ' own band (the default label, 94 high with 15 between), beside its own barcode.
    <Fact>
    Public Sub LabelPrintKeepsEachLabelsTextsBesideItsBarcode()
        Dim Vch As Integer = obj.GetMaxID("[VchId]", "[tblPurchase]")
        Dim Was As Boolean = GLabelPrinting
        Try
            Exec("INSERT INTO [tblPurchase] ([VchId],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[LedgerID],[Party],[MOP],[TaxType],[BillAmount],[Cancelled],[CostCenterId]) VALUES (@p0,@p1,1,8,'Purchase','Purchase',@p2,101,'<GENERAL SUPPLIER>','Credit','VAT',50,'False',1)", Vch, Token, Today)
            For Each Line In {(1, "RICE 5KG", 2, 22), (2, "MILK 1LTR", 1, 6)}
                Exec("INSERT INTO [tblPurchaseDetails] ([VchId],[SlNo],[ItemID],[ItemCode],[ItemName],[BatchId],[BatchType],[BatchCode],[Qty],[PRate],[CRate],[SRate],[MRP],[ExpDate]) VALUES (@p0,@p1,@p2,@p3,@p4,0,'MNF',@p5,@p6,8,8,@p7,@p7,'')",
                     Vch, Line.Item1, Line.Item1 + 1, (1001 + Line.Item1).ToString, Line.Item2, Token & Line.Item1, Line.Item3, Line.Item4)
            Next
            GLabelPrinting = True
            Dim f As New frmBarcodePrint
            Open(f, Function() Not f.bw.IsBusy)
            f.cboPrinter.Text = "POS"
            f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("Purchase")
            f.cboInvNo.SelectedIndex = f.cboInvNo.FindStringExact(Token)
            f.tabMain.SelectedTab = f.tabLabel
            Dim Start As Long = PrinterEnd()
            Assert.Equal(0, FirstRun.Messages(AddressOf f.btnLabelPrint.PerformClick))
            Printed(Start, "RICE 5KG")
            ' Each text on the page with its baseline's height from the top, in points.
            Dim Texts As New List(Of (Y As Double, Text As String))
            For Each Span As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(Printed(Start, "", "-dTextFormat=1"), "<span bbox=""\S+ (\S+)[\s\S]*?</span>")
                Texts.Add((Val(Span.Groups(1).Value), String.Concat(From c In System.Text.RegularExpressions.Regex.Matches(Span.Value, " c=""(.)""") Select c.Groups(1).Value)))
            Next
            For Each Label In {(0, "RICE 5KG", 1, 22), (1, "RICE 5KG", 1, 22), (2, "MILK 1LTR", 2, 6)}
                For Each Text As String In {Label.Item2, Token & Label.Item3, Label.Item4.ToString(FixPFormat)}
                    Assert.True(Texts.Any(Function(t) t.Text.Contains(Text) AndAlso t.Y >= Label.Item1 * 109 * 0.72 AndAlso t.Y <= (Label.Item1 * 109 + 94) * 0.72),
                                Text & " is not on label " & (Label.Item1 + 1) & ": " & String.Join(", ", Texts.Select(Function(t) t.Text & " at " & t.Y)))
                Next
            Next
        Finally
            GLabelPrinting = Was
            Exec("DELETE FROM [tblPurchaseDetails] WHERE [VchId]=@p0", Vch)
            Exec("DELETE FROM [tblPurchase] WHERE [VchId]=@p0", Vch)
        End Try
    End Sub

    ' Windows > Analysis Window, the Sales list of 120 bills, toolbar Print: two pages, each with the
    ' column captions, whose lines hold each bill's number and amount.
    <Fact>
    Public Sub AnalysisListPrintsEveryRowOnTwoPages()
        Dim Inv As Integer = obj.GetMaxID("[InvId]", "[tblSales]")
        Try
            For i As Integer = 0 To 119
                Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[InvDate],[VchType],[ParentVoucher],[Party],[Narration],[BillAmt],[Cancelled]) VALUES (@p0,@p1,@p2,'Sales','Sales','CASH',@p3,@p4,'False')", Inv + i, "Q" & i.ToString("000"), Today.AddHours(10), Token, 1000 + i)
                Exec("INSERT INTO [tblSalesDetails] ([InvId],[SlNo],[ItemID],[ItemCode],[ItemName],[SerialNo],[Qty],[Rate]) VALUES (@p0,1,2,'1002','RICE 5KG','',1,22)", Inv + i)
            Next
            Assert.Equal(0, FirstRun.Messages(AddressOf Main.btnAnalysis.PerformClick))
            Dim w As frmEditWindow = Main.MdiChildren.OfType(Of frmEditWindow).Last
            Opened.Add(w)
            w.trvMain.SelectedNode = w.trvMain.Nodes("Transactions").Nodes("Sales")
            w.txtNarration.Text = Token
            Assert.Equal(0, FirstRun.Messages(AddressOf w.btnShow.PerformClick))
            Dim Start As Long = PrinterEnd()
            w.PrintToolStripButton.PerformClick()
            Dim Pages As String = Printed(Start, "Q000")
            Assert.All(Enumerable.Range(0, 120), Sub(i) Assert.Matches("(?m)^ *Q" & i.ToString("000") & "\b.* " & (1000 + i) & "\r?$", Pages))
            Assert.Equal(2, Count(Pages, "Bill Amount"))
        Finally
            Exec("DELETE FROM [tblSalesDetails] WHERE [InvId]>=@p0 AND [InvId]<@p1", Inv, Inv + 120)
            Exec("DELETE FROM [tblSales] WHERE [Narration]=@p0", Token)
        End Try
    End Sub

    ' Transactions > Journal, two lines entered, the toolbar's grid Print: the page holds the column
    ' captions and both lines whole.
    <Fact>
    Public Sub JournalGridPrintHoldsBothLines()
        Dim f As New frmJournal
        f.LoadWindow("Journal", "Journal", False)
        Open(f, Function() f.cboCostCenter.Items.Count > 0)
        f.grd.Rows = 4
        For Each r As Integer In {1, 2}
            f.grd.Cell(r, frmJournal.DLr).Text = "OTHER EXPENSES"
            f.grd.Cell(r, frmJournal.CLr).Text = "CASH"
            f.grd.Cell(r, frmJournal.Amt).Text = (r * 1111.11).ToString("0.00")
            f.grd.Cell(r, frmJournal.ShN).Text = Token & r
        Next
        Dim Start As Long = PrinterEnd()
        f.PrintToolStripButton.PerformClick()
        Dim Page As String = Printed(Start, Token & "2")
        For Each Caption As String In {"Debit Ledger", "Credit Ledger", "Amount", "Short Note"}
            Assert.Contains(Caption, Page)
        Next
        Assert.Matches("OTHER EXPENSES +CASH +1111.11 *" & Token & "1", Page)
        Assert.Matches("OTHER EXPENSES +CASH +2222.22 *" & Token & "2", Page)
    End Sub

    ' Reports > Sales Reports, customer wise, in the report window, toolbar Print: the page holds the
    ' company's name, the report's caption, the column captions and the bills' amounts.
    <Fact>
    Public Sub SalesReportPrintHoldsTitleCaptionAndAmounts()
        Try
            For Each Bill As Double In {4321.5, 8765.25}
                Exec("INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[TaxType],[LedgerID],[Party],[Qty],[NetAmt],[BillAmt],[Cash],[CardAmount],[UPIAmount],[Cancelled],[CostCenterId],[CounterId],[Sync],[Processed]) " &
                     "VALUES (@p0,@p1,1,@p2,3,'Sales','Sales','Cash','VAT',100,@p1,1,@p3,@p3,@p3,0,0,'False',1,1,'False','False')", obj.GetMaxID("[InvId]", "[tblSales]"), Token, Today.AddHours(11), Bill)
            Next
            Dim f As New frmSalesReport
            Open(f, Function() Not f.bw.IsBusy)
            f.cboVchType.SelectedIndex = f.cboVchType.FindStringExact("Sales")
            Dim Was As Form() = Main.MdiChildren
            Assert.Equal(0, FirstRun.Messages(AddressOf f.btnShow.PerformClick))
            Dim r As frmReports = Main.MdiChildren.OfType(Of frmReports).Except(Was.OfType(Of frmReports)).Single
            Opened.Add(r)
            Dim Amount As Integer = Enumerable.Range(1, r.grd.Cols - 1).First(Function(c) r.grd.Cell(0, c).Text = "Bill Amount")
            Dim Lines As List(Of Integer) = Enumerable.Range(1, r.grd.Rows - 1).Where(Function(x) r.grd.Cell(x, 3).Text = Token).ToList
            Assert.Equal(2, Lines.Count)
            Dim Start As Long = PrinterEnd()
            r.PrintToolStripButton.PerformClick()
            Dim Page As String = Printed(Start, Token)
            Assert.Contains(GCompanyName, Page)
            Assert.Contains(r.Text, Page)
            Assert.Contains("Bill Amount", Page)
            Assert.All(Lines, Sub(x) Assert.Contains(r.grd.Cell(x, Amount).Text, Page))
        Finally
            Exec("DELETE FROM [tblSales] WHERE [InvNo]=@p0", Token)
        End Try
    End Sub

    ' Transactions > POS with barcodes: a scanned item's line shows in dark letters on the grid, though
    ' the window itself writes in white.
    <Fact>
    Public Sub BarcodePOSLineIsReadable()
        Dim Code As String = "9" & New Random().Next(1000, 9999).ToString
        Dim Was As Boolean = BarCode
        Exec("INSERT INTO [tblBatch] ([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[Active],[ItemCode],[ItemName]) VALUES (@p0,'MNF',0,@p1,1,8,8,10,12,'','','True','1001','SUGAR 1KG')", obj.GetMaxID("[BatchId]", "[tblBatch]"), Code)
        Try
            BarCode = True
            Dim f As New frmBatchPOS
            f.LoadWindow("POS", "POS", False, 0)
            Opened.Add(f)
            f.Show()
            Loaded(f.cboCounter)
            f.txtBatchCode.Text = Code
            Raise(f.txtBatchCode, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("SUGAR 1KG", f.grd.Cell(1, frmBatchPOS.INa).Text)
            f.grd.Cell(2, frmBatchPOS.INa).SetFocus()
            Using Shot As New Bitmap(f.grd.Width, f.grd.Height)
                f.grd.DrawToBitmap(Shot, New Rectangle(Point.Empty, Shot.Size))
                Dim Top As Integer = f.grd.Row(0).Height, Dark As Integer
                For y As Integer = Top To Top + f.grd.Row(1).Height - 1
                    For x As Integer = f.grd.Column(0).Width To Shot.Width - 1
                        If Shot.GetPixel(x, y).GetBrightness < 0.4 Then Dark += 1
                    Next
                Next
                Assert.True(Dark > 30, Dark & " dark pixels on the line")
            End Using
        Finally
            BarCode = Was
            Exec("DELETE FROM [tblBatch] WHERE [BatchCode]=@p0", Code)
        End Try
    End Sub
End Class
