' Drives the POS sales screen's startup and invoice loading. On load it fills the lookup combos,
' reads the voucher settings for the current VchType and builds one button per POS category. A
' category button rebuilds the item buttons, and an item button passes its ItemID to ItemLoad.
' Bind, NewEntry, an optional LoadData (when EditMode is set, using RefId) and then ErrorCheck run
' in that order. They share obj, dt, VchType, EditMode and the grd column constants.
Imports FlexCell
Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column indexes into grd used when filling invoice lines; columns 1–5, 9 and 16 are addressed
    ''' by literal number in LoadData instead of by a constant.
    ''' </summary>
    Public Const MRP As Integer = 6
    Public Const Qty As Integer = 7
    Public Const Free As Integer = 8
    Public Const CRat As Integer = 10
    Public Const Rat As Integer = 11
    Public Const groAmt As Integer = 12
    Public Const DisPer As Integer = 13
    Public Const DisAmt As Integer = 14
    Public Const Amt As Integer = 15
    Public Const Ntxbl As Integer = 17
    Public Const TaxAmt As Integer = 18
    Public Const NetAmt As Integer = 19
    Public Const taxInc As Integer = 20
    Public Const BCT As Integer = 21
    Public Const TPer As Integer = 22
    Public Const Des As Integer = 23
    Public Const ROL As Integer = 25

    Private Sub frmSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboMOP.SelectedIndex = 0
        cboTaxType.SelectedIndex = 1
        cboPriceList.Items.Add(New ValueDescriptionPair(0, "<NONE>"))
        cboPriceList.SelectedIndex = 0
        ' Starts the background worker, which then runs at the same time as the remaining load
        ' steps below.
        bw.RunWorkerAsync()
        FillItemData(cboCounter, "SELECT [CounterID],[Counter] FROM [tblCounter]", True)
        SetWindow()
        FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
        FillItemData(cboParty, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [CS]='True'", False)
        FillItemData(cboCostCenter, "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]", True)
        FillItemData(cboCardScheme, "SELECT [CardId],[CardScheme] FROM [tblLoyaltyCard]", False)
        ' The "<NONE>" entry goes in after the fill so that index 0 always means no card scheme,
        ' as the id-0 pair does for cboPriceList.
        cboCardScheme.Items.Insert(0, "<NONE>")
        cboCardScheme.SelectedIndex = 0
        ' Quotes in VchType are doubled before concatenation; if several rows match, the last
        ' one's name, prefix and id win, and if none match these fields keep their previous
        ' values.
        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each r As DataRow In dt.Rows
            VchName = r("VoucherName").ToString
            Prefix = r("Prefix").ToString
            VchTypeID = r("VchTypeId").ToString
        Next
        ' CategoryID 1 is excluded; each remaining POS category becomes a button whose Tag carries
        ' the CategoryID that btn_Click reads back.
        dt = obj.GetDataTable("SELECT [CategoryID],[Category],[Description],[Active] FROM [tblCategories] WHERE [POS]='True' AND [CategoryID]<>1", False)
        For Each r As DataRow In dt.Rows
            Dim btn As New Button
            btn.Text = r("Category").ToString
            btn.Tag = r("CategoryID").ToString
            btn.Width = 100
            btn.Height = 40
            btn.BackgroundImage = My.Resources.LightBlueBtn
            btn.BackgroundImageLayout = ImageLayout.Stretch
            btn.ForeColor = Color.White
            btn.FlatStyle = FlatStyle.Flat
            btn.FlatAppearance.BorderSize = 0
            btn.Margin = New Padding(1)
            AddHandler btn.Click, AddressOf btn_Click
            flpCategory.Controls.Add(btn)
        Next
        ' Bind must come first so txt and RowIndex point at the next invoice; NewEntry then resets
        ' the form, and LoadData replaces that blank state only in edit mode.
        Bind()
        NewEntry()
        If EditMode Then LoadData(RefId)
        cboPrintScheme.SelectedIndex = 0
        PrintScheme = cboPrintScheme.Text
        ErrorCheck()
        Dim scheme As String
        ' A saved scheme is applied only if it is one of the three known names; any other stored
        ' text leaves the combo at index 0.
        scheme = GetSettings(VchType & "_CURRENT PRINTSCHEME")
        If scheme <> "" Then
            If scheme = "Thermal Print" Or scheme = "Line Print" Or scheme = "POS Print" Then
                PrintScheme = scheme
                cboPrintScheme.Text = scheme
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each click clears the item panel first, so only the clicked category's items are shown; the
    ''' Tag text is concatenated straight into the query as a numeric id.
    ''' </summary>
    Private Sub btn_Click(sender As System.Object, e As System.EventArgs)
        flpItem.Controls.Clear()
        Dim b As Button
        b = CType(sender, Button)
        Dim dt As DataTable = obj.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName] FROM [tblItemMaster] WHERE [CategoryID]=" & b.Tag, False)
        For Each r As DataRow In dt.Rows
            Dim btn As New Button
            btn.Text = r("ItemName").ToString
            btn.Tag = r("ItemID").ToString
            btn.Width = 120
            btn.Height = 40
            btn.BackgroundImage = My.Resources.Greybtn
            btn.BackgroundImageLayout = ImageLayout.Stretch
            btn.ForeColor = Color.White
            btn.FlatStyle = FlatStyle.Flat
            btn.FlatAppearance.BorderSize = 0
            btn.Margin = New Padding(1)
            AddHandler btn.Click, AddressOf btnItem_Click
            flpItem.Controls.Add(btn)
        Next
    End Sub

    Private Sub btnItem_Click(sender As Object, e As System.EventArgs)
        Dim b As Button
        b = CType(sender, Button)
        ' The ItemID string stored in the button's Tag is handed to ItemLoad.
        ItemLoad(b.Tag)
    End Sub

#Region "New Bind"

    ''' <summary>
    ''' Loads every saved invoice of this voucher type ordered by InvId and appends an in-memory row
    ''' holding the next InvId and next invoice number. For example, with 3 saved invoices the new
    ''' row sits at index 3, so txt shows its InvNo, txt.Tag its InvId, and RowIndex becomes 3.
    ''' </summary>
    Sub Bind()
        Dim str As String
        str = "SELECT [InvId],[InvNo] FROM [tblSales] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [InvId]"
        dt = obj.GetDataTable(str, False)
        Dim dr As DataRow = dt.NewRow
        dr.Item("InvId") = obj.GetMaxID("InvId", "tblSales")
        dr.Item("InvNo") = obj.GetVchID("AN", "tblSales", VchType)
        dt.Rows.Add(dr)
        txt.Text = dt.Rows.Item(dt.Rows.Count - 1).Item(1).ToString
        txt.Tag = dt.Rows.Item(dt.Rows.Count - 1).Item(0).ToString
        RowIndex = dt.Rows.Count - 1
    End Sub
#End Region

    ''' <summary>
    ''' Only for a new entry: removes detail, stock-history and account rows that reference an id
    ''' above the highest saved tblSales InvId. For example, with LastId 120 any rows for 121 upward
    ''' go, leaving details and ledger consistent with saved headers. Stock history also covers
    ''' DeliveryNote; accounts cover only Sales and POS. Any exception is swallowed.
    ''' </summary>
    Sub ErrorCheck()
        If EditMode = False Then
            Try
                Dim LastId As Integer = obj.GetLastID("InvId", "tblSales")
                obj.Execute("DELETE FROM [tblSalesDetails] WHERE [InvId]>" & LastId, True)
                obj.Execute("DELETE FROM [tblStockHistory] WHERE [RefId]>" & LastId & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='DeliveryNote')", True)
                obj.Execute("DELETE FROM [tblAccounts] WHERE [VchId]>" & LastId & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS')", True)
            Catch ex As Exception
            End Try
        End If
    End Sub

#Region "Load Data"
    ''' <summary>
    ''' NewEntry clears the form first, so fields the saved header leaves empty do not keep values
    ''' from a previous invoice; the header then fills the controls and the detail rows fill grd.
    ''' </summary>
    Sub LoadData(ID As Integer)
        NewEntry()
        Dim sQry As String
        sQry = "SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[MOP],[TaxType],[TaxMode],[LedgerId]," _
              & "[Party],[Qty],[Free],[PriceList],[GrossAmt],[ItemDiscount],[Amount],[TaxAmt],[NetAmt]," _
              & "[DiscountPer],[Discount],[OtherExpense],[RoundOff],[SalesManId],[SalesMan],[CostCenterId]," _
              & "[CostCenter],[Counter],[TaxableAmt],[NonTaxableAmt],[BillAmt],[Narration],[Cancelled]," _
              & "[Cash],[CardAmount],[UPIAmount],[Balance],[BankLedgerId],[BankLedger],[PayMethod]," _
              & "[CardScheme],[Address],[MobileNo],[UserId],[Date],[Processed] " _
              & "FROM [tblSales] WHERE [InvId]=" & ID
        Dim ds As DataSet = obj.ExcuteSelectQuery(sQry, False)


        For Each row As DataRow In ds.Tables(0).Rows
            ' The stored date goes through its string form, so CDate parses it using the current
            ' culture.
            dtpDate.Value = CDate(row.Item("InvDate").ToString)
            txtInvNo.Text = row.Item("InvNo").ToString
            cboMOP.Text = row("MOP").ToString
            cboTaxType.Text = row("TaxType").ToString
            cboPriceList.Text = row("PriceList").ToString
            ' Val turns a numeric field into a Double before formatting to two decimals; txtDisPer
            ' and txtRoundOff below are written without that fixed format.
            lblQty.Text = Val(row("Qty")).ToString("0.00")
            lblFree.Text = Val(row("Free")).ToString("0.00")
            lblGrossAmt.Text = Val(row("GrossAmt")).ToString("0.00")
            lblItemDiscount.Text = Val(row("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Val(row("Amount")).ToString("0.00")
            lblTaxAmt.Text = Val(row("TaxAmt")).ToString("0.00")
            lblTaxableAmt.Text = Val(row("TaxableAmt")).ToString("0.00")
            lblNonTaxAmt.Text = Val(row("NonTaxableAmt")).ToString("0.00")
            lblNetAmt.Text = Val(row("NetAmt")).ToString("0.00")
            txtDisPer.Text = Val(row("DiscountPer"))
            txtDiscount.Text = Val(row("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(row("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = Val(row("RoundOff"))
            txtNarration.Text = row("Narration").ToString
            cboSalesMan.Text = row("SalesMan").ToString
            cboCostCenter.Text = row("CostCenter").ToString
            cboCounter.Text = row("Counter").ToString
            lblTotal.Text = Val(row("BillAmt")).ToString("0.00")
            ' For credit sales the party is always shown; otherwise the "<GENERAL CUSTOMER>"
            ' placeholder is skipped and cboParty keeps what NewEntry set.
            If row("MOP").ToString = "Credit" Then
                cboParty.Text = row("Party").ToString
            Else
                If row("Party").ToString <> "<GENERAL CUSTOMER>" Then cboParty.Text = row("Party").ToString
            End If
            lblCash.Text = Val(row("Cash")).ToString("0.00")
            lblCardAmount.Text = Val(row("CardAmount")).ToString("0.00")
            lblBalance.Text = Val(row("Balance")).ToString("0.00")
            lblBankLedger.Text = row("BankLedger").ToString
            lblBankLedger.Tag = row("BankLedgerId").ToString
            txtAddress.Text = row("Address").ToString
            txtMobileNo.Text = row("MobileNo").ToString
            cboCardScheme.Text = row("CardScheme").ToString
            ' Any exception while reading these two fields is ignored, leaving both labels as
            ' NewEntry left them.
            Try
                lblPayMethod.Text = row("PayMethod").ToString
                lblUPIAmount.Text = Val(row("UPIAmount")).ToString("0.00")
            Catch ex As Exception

            End Try

        Next

        sQry = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[Qty]," _
            & "[Free],[PRate],[Rate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount]," _
            & "[Amount],[TaxableAmt],[NonTaxable],[TaxPer],[TaxAmount],[NetAmt],[blnTaxInc]," _
            & "[Description],[ROL]" _
            & " FROM [tblSalesDetails] WHERE [InvId]=" & ID & " ORDER BY [SlNo]"

        ds = obj.ExcuteSelectQuery(sQry, False)
        ' Grid rows are filled from index 1; after each line grd.Rows is increased by one, so the
        ' grid always holds one more row than the lines written so far.
        Dim i As Integer = 1
        For Each row As DataRow In ds.Tables(0).Rows
            With grd
                .Cell(i, 1).Text = row("BatchId").ToString
                .Cell(i, BCT).Text = row("BatchType").ToString
                .Cell(i, 2).Text = row("BatchCode").ToString
                .Cell(i, 3).Text = row("ItemId").ToString
                .Cell(i, 4).Text = row("ItemCode").ToString
                .Cell(i, 5).Text = row("ItemName").ToString
                .Cell(i, 5).Text = row("ItemName").ToString
                .Cell(i, Qty).Text = row("Qty").ToString
                .Cell(i, Free).Text = row("Free").ToString
                .Cell(i, 9).Text = row("PRate").ToString
                .Cell(i, Rat).Text = row("Rate").ToString
                .Cell(i, 6).Text = row("MRP").ToString
                .Cell(i, CRat).Text = row("CRate").ToString
                ' Money columns are rounded to GCurrencyRound decimals; with GCurrencyRound = 2, a
                ' stored 10.456 shows as 10.46.
                .Cell(i, groAmt).Text = Math.Round(row("GrossAmt"), GCurrencyRound)
                .Cell(i, DisPer).Text = Val(row("ItemDiscountPer")).ToString("0.00")
                .Cell(i, DisAmt).Text = Math.Round(row("ItemDiscount"), GCurrencyRound)
                .Cell(i, Amt).Text = Math.Round(row("Amount"), GCurrencyRound)
                .Cell(i, 16).Text = Math.Round(row("TaxableAmt"), GCurrencyRound)
                .Cell(i, Ntxbl).Text = Math.Round(row("NonTaxable"), GCurrencyRound)
                .Cell(i, TPer).Text = row("TaxPer").ToString
                .Cell(i, TaxAmt).Text = Math.Round(row("TaxAmount"), GCurrencyRound)
                .Cell(i, NetAmt).Text = Math.Round(row("NetAmt"), GCurrencyRound)
                .Cell(i, taxInc).Text = row("blnTaxInc").ToString
                ' Description and ROL are written only when not null; otherwise those cells keep
                ' whatever they already held.
                If Not IsDBNull(row("Description")) Then .Cell(i, Des).Text = row("Description").ToString
                If Not IsDBNull(row("ROL")) Then .Cell(i, ROL).Text = row("ROL").ToString
                grd.Rows += 1
                i += 1
            End With
        Next


    End Sub

#End Region
End Class
