
' Stock transfer, production, receipt/payment and journal/contra vouchers entered and saved through
' their forms as a user does (DEMO company, item codes without barcodes): ledgers and items picked
' in the grid, amounts typed (a key coming up after each), the toolbar's Save clicked. Each
' voucher is numbered with a token of its own and removed again.
<Collection("Database")>
Public Class AccountVoucherJobsTests
    Implements IDisposable

    Private ReadOnly Token As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly obj As clsdbConnect
    Private ReadOnly Opened As New List(Of Form)
    Private ReadOnly Before As Boolean = BarCode

    Public Sub New()
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserGroupId = 1 : UserGroup = "ADMIN"
        LoginDate = #3/10/2029# : FyStartDate = #1/1/2020# : FyEndDate = #12/31/2030 11:59:59 PM#
        GQtyRound = 2 : GPriceRound = 2 : GCurrencyRound = 2 : GBillAmountRound = 2 : GVATPer = 5
        FixQFormat = "F2" : FixPFormat = "F2" : FixCFormat = "F2" : FixBFormat = "F2"
        BarCode = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FirstRun.Messages(Sub() Opened.ForEach(Sub(f) f.Close()))
        For Each t As String In {"tblAccountsVoucherDetails", "tblJournalDetails", "tblStockTransferDetails"}
            clsdbConnect.Command(cn, "DELETE FROM [" & t & "] WHERE [VchId] IN (SELECT [VchId] FROM [" & t.Replace("Details", "") & "] WHERE [VchNo]=@p0)", Token).ExecuteNonQuery()
        Next
        For Each t As String In {"tblPurchaseItem", "tblSalesItem"}
            clsdbConnect.Command(cn, "DELETE FROM [" & t & "] WHERE [VchId] IN (SELECT [VchId] FROM [tblProduction] WHERE [VchNo]=@p0)", Token).ExecuteNonQuery()
        Next
        For Each t As String In {"tblStockTransfer", "tblProduction"}
            clsdbConnect.Command(cn, "DELETE FROM [tblStockHistory] WHERE [VchType]=@p1 AND [RefId] IN (SELECT [VchId] FROM [" & t & "] WHERE [VchNo]=@p0)", Token, t.Substring(3)).ExecuteNonQuery()
        Next
        For Each t As String In {"[tblAccounts] WHERE [VchNo]=@p0", "[tblAccountsVoucher] WHERE [VchNo]=@p0", "[tblJournal] WHERE [VchNo]=@p0", "[tblStockTransfer] WHERE [VchNo]=@p0",
                                 "[tblProduction] WHERE [VchNo]=@p0", "[tblCostCenter] WHERE [CostCenter]=@p0", "[tblLedger] WHERE [LedgerName]=@p0"}
            clsdbConnect.Command(cn, "DELETE FROM " & t, Token).ExecuteNonQuery()
        Next
        BarCode = Before
    End Sub

    ''' <summary>Shows the voucher form and waits until its load has filled Lists.</summary>
    Private Function Open(Of T As Form)(f As T, ParamArray Lists() As ComboBox) As T
        Opened.Add(f)
        f.Show()
        Loaded(Lists)
        Return f
    End Function

    ''' <summary>Picks Text in a combo column: typed into the cell's list, then the next cell is entered.</summary>
    Private Shared Sub Picked(g As FlexCell.Grid, Row As Integer, Col As Integer, Text As String)
        g.Cell(Row, Col).SetFocus()
        Raise(g, "OnKeyPress", New KeyPressEventArgs(Text(0)))
        g.ComboBox(Col).Text = Text
        g.Cell(Row, Col + 1).SetFocus()
    End Sub

    ''' <summary>SUM(Column) of the token's postings that match Where.</summary>
    Private Function Posted(Column As String, Where As String) As Double
        Return obj.GetAmount("SELECT SUM([" & Column & "]) FROM [tblAccounts] WHERE [VchNo]='" & Token & "' AND " & Where)
    End Function

    Private Function Stock(Where As String) As Double
        Return obj.QOH("SELECT SUM([QtyIN]-[QtyOut]) FROM [tblStockHistory] WHERE " & Where)
    End Function

    ' A receipt of 250.00 from a customer into CASH, then a payment of 100.00 to OTHER EXPENSES
    ' with 5% VAT out of CASH: 105.00 credited to cash, 5.00 to VAT PAID. The payment comes back
    ' with the Prev button.
    <Fact>
    Public Sub ReceiptAndPaymentPostToTheirLedgers()
        Dim Customer As Integer = obj.GetMaxID("LedgerID", "tblLedger")
        clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[AccountGroupID],[Type],[CS],[Active]) VALUES (@p0,@p1,@p1,'CUSTOMER',10,'Dr','False','True')", Customer, Token).ExecuteNonQuery()
        For Each v As String() In {New String() {"Receipt", Token, "250", ""}, New String() {"Payment", "OTHER EXPENSES", "100", "VAT"}}
            Dim f As New frmAccounts
            f.LoadWindow(v(0), v(0), False)
            Open(f, f.cboCostCenter)
            f.chkAutoPrint.Checked = False : f.chkPrintPreview.Checked = False
            f.txtVchNo.Text = Token
            If v(3) <> "" Then f.cboTax.Text = v(3)
            Picked(f.grd, 1, frmAccounts.Lr, v(1))
            Typed(f.grd, 1, frmAccounts.Amt, v(2))
            Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))
            If v(0) = "Payment" Then
                f.btnPrev.PerformClick()
                Assert.Equal({Token, "OTHER EXPENSES", "105.00"}, {f.txtVchNo.Text, f.grd.Cell(1, frmAccounts.Lr).Text, f.lblAmount.Text})
            End If
        Next
        Assert.Equal({250.0, 250.0}, {Posted("AmountD", "[TrType]='Receipt' AND [DrLID]=3"), Posted("AmountC", "[DrLID]=" & Customer)})
        Assert.Equal({105.0, 5.0, 100.0}, {Posted("AmountC", "[TrType]='Payment' AND [DrLID]=3"), Posted("AmountD", "[DrLID]=23"), Posted("AmountD", "[DrLID]=25")})
    End Sub

    ' A journal of 75.00 from CASH to OTHER EXPENSES and a contra of 40.00 from CASH into BANK,
    ' each posted on both sides.
    <Fact>
    Public Sub JournalAndContraPostBothSides()
        For Each v As String() In {New String() {"Journal", "OTHER EXPENSES", "75"}, New String() {"Contra", "BANK", "40"}}
            Dim f As New frmJournal
            f.LoadWindow(v(0), v(0), False)
            Open(f, f.cboCostCenter)
            f.txtVchNo.Text = Token
            Picked(f.grd, 1, frmJournal.DLr, v(1))
            Picked(f.grd, 1, frmJournal.CLr, "CASH")
            Typed(f.grd, 1, frmJournal.Amt, v(2))
            Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))
        Next
        Assert.Equal({75.0, 40.0, 115.0}, {Posted("AmountD", "[TrType]='Journal' AND [DrLID]=25"), Posted("AmountD", "[TrType]='Contra' AND [DrLID]=4"), Posted("AmountC", "[DrLID]=3")})
        ' The journal browsed back with Prev, then New: a journal of 20.00 saves beside it.
        Dim j As New frmJournal
        j.LoadWindow("Journal", "Journal", False)
        Open(j, j.cboCostCenter)
        j.btnPrev.PerformClick()
        j.NewToolStripButton.PerformClick()
        j.txtVchNo.Text = Token
        Picked(j.grd, 1, frmJournal.DLr, "OTHER EXPENSES")
        Picked(j.grd, 1, frmJournal.CLr, "CASH")
        Typed(j.grd, 1, frmJournal.Amt, "20")
        Assert.Equal(0, FirstRun.Messages(Sub() j.SaveToolStripButton.PerformClick()))
        Assert.Equal({2.0, 95.0}, {obj.GetAmount("SELECT COUNT(*) FROM [tblJournal] WHERE [VchType]='Journal' AND [VchNo]='" & Token & "'"), Posted("AmountD", "[TrType]='Journal' AND [DrLID]=25")})
    End Sub

    ' 4 RICE 5KG moved from MAIN to a cost centre of its own: out of one, into the other.
    <Fact>
    Public Sub StockTransferMovesStockBetweenCostCentres()
        Dim Centre As Integer = obj.GetMaxID("CostCenterId", "tblCostCenter")
        clsdbConnect.Command(cn, "INSERT INTO [tblCostCenter] ([CostCenterId],[CostCenter],[Description],[Active]) VALUES (@p0,@p1,'','True')", Centre, Token).ExecuteNonQuery()
        Dim f As New frmStockTransfer
        f.LoadWindow("StockTransfer", "StockTransfer")
        Open(f, f.cboFromCostCenter, f.cboToCostCenter)
        f.txtVchNo.Text = Token
        f.cboFromCostCenter.Text = "MAIN"
        f.cboToCostCenter.SelectedIndex = f.cboToCostCenter.FindStringExact(Token)
        f.grd.Cell(1, frmStockTransfer.ICo).SetFocus()
        f.ItemLoad(2)
        Typed(f.grd, 1, frmStockTransfer.Qty, "4")
        Assert.Equal("74.00", f.lblTotal.Text)
        Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))
        Dim Ref As String = "[VchType]='StockTransfer' AND [ItemID]=2 AND [RefId]=" & obj.GetID("SELECT [VchId] FROM [tblStockTransfer] WHERE [VchNo]='" & Token & "'")
        Assert.Equal({-4.0, 4.0}, {Stock(Ref & " AND [CostCenterId]=1"), Stock(Ref & " AND [CostCenterId]=" & Centre)})
    End Sub

    ' 3 SUGAR 1KG made into 2 MILK 1LTR: the sugar goes out, the milk comes in, and with Print
    ' ticked the milk's label is written from the template for the label printer.
    <Fact>
    Public Sub ProductionConsumesRawMaterialAndPrintsLabels()
        Dim Template As String = IO.Path.Combine(Application.StartupPath, "Resources", "BarcodeTemplate.ini")
        IO.File.WriteAllText(Template, "<ItemName>")
        Dim f As New frmProduction
        Try
            f.LoadWindow("Production", "Production")
            Open(f, f.cboCostCenter, f.cboPrinter)
            f.txtVchNo.Text = Token
            f.cboPrinter.Text = "POS"
            f.chkAutoPrint.Checked = True
            f.grdRM.Cell(1, frmProduction.ICo).SetFocus()
            f.ItemLoadP(1)
            Typed(f.grdRM, 1, frmProduction.Qty, "3")
            f.grdFG.Cell(1, frmProduction.fICo).SetFocus()
            f.ItemLoad(3)
            Typed(f.grdFG, 1, frmProduction.Qty, "2")
            Assert.Equal(0, FirstRun.Messages(Sub() f.SaveToolStripButton.PerformClick()))
        Finally
            f.chkAutoPrint.Checked = False
            IO.File.Delete(Template)
        End Try
        Dim Ref As String = "[VchType]='Production' AND [RefId]=" & obj.GetID("SELECT [VchId] FROM [tblProduction] WHERE [VchNo]='" & Token & "'")
        Assert.Equal({-3.0, 2.0}, {Stock(Ref & " AND [ItemID]=1"), Stock(Ref & " AND [ItemID]=3")})
        Assert.Contains("MILK 1LTR", IO.File.ReadAllText("C:\TSDATA\Data\BarcodePrint.txt"))
    End Sub
End Class
