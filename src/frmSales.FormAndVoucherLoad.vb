' Sets up the sales voucher form and loads an existing invoice into it. On load it reads the
' voucher type's settings and fills the lookup combos. Bind builds the navigation table with a new
' next-number row, then a blank entry is prepared, or LoadData copies a saved invoice's header
' into the controls and its lines into the grid. For new entries, ErrorCheck deletes detail, stock
' and account rows numbered past the last saved invoice. Load also writes the print template to
' disk from the stored compressed scheme when the file is missing. F2 saves and Escape closes.
Imports System.Xml
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.IO
Imports DGVPrinterHelper
Imports System.Text
Imports FlexCell
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public WithEvents labels that LoadData fills from the saved invoice's linked order and note
    ''' numbers and payment split; lblBankLedger also keeps the ledger id in its Tag.
    ''' </summary>
    Public WithEvents lblDeliveryNoteNo As System.Windows.Forms.Label
    Public WithEvents lblSalesOrderNo As System.Windows.Forms.Label
    Public WithEvents lblPrevBalance As System.Windows.Forms.Label
    Public WithEvents lblPayMethod As System.Windows.Forms.Label
    Public WithEvents lblUPIAmount As System.Windows.Forms.Label
    Public WithEvents lblCardAmount As System.Windows.Forms.Label
    Public WithEvents lblBalance As System.Windows.Forms.Label
    Public WithEvents lblCash As System.Windows.Forms.Label
    Public WithEvents lblBankLedger As System.Windows.Forms.Label

    ''' <summary>
    ''' In barcode mode, each reactivation puts focus on column 2 (batch code, as LoadData maps it)
    ''' of the last grid row, so scanning resumes there.
    ''' </summary>
    Private Sub frmSales_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If BarCode = True Then
            grd.Cell(grd.Rows - 1, 2).SetFocus()
        End If
    End Sub

    Private Sub frmSales_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Confirmation is asked only for a new entry whose grid has more than two rows; data
        ' starts at row 1, so row 0 is the header. Answering No cancels the close and skips
        ' SaveWindow.
        If grd.Rows > 2 And EditMode = False Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Runs on every close that isn't cancelled, pairing with the SetWindow call made during
        ' Load.
        SaveWindow()
    End Sub

    Private Sub frmSales_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            Save(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub frmSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboMOP.SelectedIndex = 0
        cboTaxMode.SelectedIndex = 0
        cboCopy.SelectedIndex = 0
        bw.RunWorkerAsync()
        timer.Start()
        ' Quotes in VchType are doubled for the SQL literal. If several rows match, the last one's
        ' values win; if none match, VchName, Prefix, CostCenter and VchTypeID keep whatever they
        ' held before.
        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each dr As DataRow In dt.Rows
            VchName = dr("VoucherName").ToString()
            Prefix = dr("Prefix").ToString()
            CostCenter = dr("CostCenter").ToString()
            VchTypeID = CInt(dr("VchTypeId").ToString())
        Next
        ' The "<NONE>" entry is inserted at index 0 whether or not schemes were loaded, so
        ' SelectedIndex 0 is always valid.
        If GLoyaltyCard = True Then
            FillItemData(cboCardScheme, "SELECT [CardID],[CardScheme] FROM [tblLoyaltyCard]", False)
        End If
        cboCardScheme.Items.Insert(0, "<NONE>")
        cboCardScheme.SelectedIndex = 0
        SetWindow()
        ' The item-code dropdown on grid column 4 is filled only when neither barcode nor advanced
        ' search mode is on.
        If BarCode = False Then
            If AdvancedSearch = False Then FillItemData(grd.ComboBox(4), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
        End If
        If GPriceList = True Then FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True'", False)
        cboPriceList.Items.Insert(0, "<NONE>")
        cboPriceList.SelectedIndex = 0
        ' These combos hold ListItem3 entries, and the placeholder uses id 0 so "nothing linked"
        ' has a numeric key.
        cboDeliveryNote.Items.Add(New ListItem3(0, "<NONE>", "<NONE>"))
        cboDeliveryNote.SelectedIndex = 0
        cboSalesOrder.Items.Add(New ListItem3(0, "<NONE>", "<NONE>"))
        cboSalesOrder.SelectedIndex = 0
        ' Bind must come before NewEntry so txt and RowIndex point at the new-number row. LoadData
        ' calls NewEntry again itself before filling.
        Bind()
        NewEntry()
        If EditMode = True Then
            LoadData(RefId)
        End If
        ' The scheme defaults to index 0 and is replaced by the saved setting when that is
        ' non-empty. For example, VchType "Sales" reads the key "Sales_CURRENT PRINTSCHEME".
        cboPrintScheme.SelectedIndex = 0
        PrintScheme = cboPrintScheme.Text
        ' Runs after any edit load, and only acts for new entries.
        ErrorCheck()
        Dim getValue As String
        getValue = GetSettings(VchType & "_CURRENT PRINTSCHEME")
        If getValue <> "" Then
            cboPrintScheme.Text = getValue
            PrintScheme = getValue
        End If
        ' Each company code gets its own folder under Resources, created on first use.
        Dim sAppPath As String = Application.StartupPath & "\Resources\" & GCompanyCode
        If Directory.Exists(sAppPath) = False Then
            Directory.CreateDirectory(sAppPath)
        End If
        ' The file name follows the scheme text. For example, VchType "Sales" with "POS Print"
        ' gives Sales_POSPrint.xml, "Line Print" gives a .txt file, and any other text keeps
        ' Sales_STANDARD.xml.
        Dim xmlfile As String = sAppPath & "\" & VchType & "_STANDARD.xml"
        If cboPrintScheme.Text = "POS Print" Then
            xmlfile = sAppPath & "\" & VchType & "_POSPrint.xml"
        End If
        If cboPrintScheme.Text = "STD Print" Then
            xmlfile = sAppPath & "\" & VchType & "_STDPrint.xml"
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            xmlfile = sAppPath & "\" & VchType & "_ThermalWSPrint.xml"
        End If
        If cboPrintScheme.Text = "Line Print" Then
            xmlfile = sAppPath & "\" & VchType & "_LinePrint.txt"
        End If
        ' An existing file is never overwritten. When it is missing, the stored scheme is cast to
        ' a byte array, decompressed as UTF-8 text and written out. If GetPrintScheme returns
        ' Nothing, no file is created.
        If File.Exists(xmlfile) = False Then
            Dim prnscm As Object = GetPrintScheme(VchType, cboPrintScheme.Text)
            If prnscm IsNot Nothing Then
                Dim cString As Byte() = DirectCast(prnscm, Byte())
                Dim ostring As String = DecompressString(New MemoryStream(cString), Encoding.UTF8)
                Dim writer As New StreamWriter(xmlfile)
                writer.Write(ostring)
                writer.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads this voucher type's invoices in InvId order and appends one row for the entry being
    ''' created, taking its id from GetMaxID and its number from GetVchID. With three saved
    ''' invoices, rows 0 to 2 are saved ones, row 3 is new, and RowIndex becomes 3.
    ''' </summary>
    Sub Bind()
        Dim sql As String = "SELECT [InvId],[InvNo] FROM [tblSales] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [InvId]"
        dtVoucher = obj.GetDataTable(sql, False)
        Dim NewROW As DataRow = dtVoucher.NewRow()
        NewROW("InvId") = obj.GetMaxID("InvId", "tblSales")
        NewROW("InvNo") = obj.GetVchID("AN", "tblSales", VchType)
        dtVoucher.Rows.Add(NewROW)
        ' Item(1) is InvNo and Item(0) is InvId, following the SELECT column order; the number is
        ' shown in txt and the id kept in its Tag.
        txt.Text = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(1).ToString()
        txt.Tag = dtVoucher.Rows(dtVoucher.Rows.Count - 1).Item(0).ToString()
        Me.RowIndex = dtVoucher.Rows.Count - 1
    End Sub

    ''' <summary>
    ''' For new entries only, this removes child rows whose ids exceed the highest saved invoice id,
    ''' that is, rows with no saved header. With LastId 120, details, stock history and account rows
    ''' for id 121 and up are deleted.
    ''' </summary>
    Sub ErrorCheck()
        If EditMode = False Then
            Try
                Dim LastId As Integer = obj.GetLastID("InvId", "tblSales")
                obj.Execute("DELETE FROM [tblSalesDetails] WHERE [InvId]>" & LastId, True)
                ' Stock history is pruned for Sales, POS and DeliveryNote parents, but accounts
                ' only for Sales and POS.
                obj.Execute("DELETE FROM [tblStockHistory] WHERE [RefId]>" & LastId & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='DeliveryNote')", True)
                ' An exception in any delete ends the block, so later deletes are skipped and
                ' nothing is reported.
                obj.Execute("DELETE FROM [tblAccounts] WHERE [VchId]>" & LastId & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS')", True)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the form with NewEntry, copies the header row of invoice ID into the controls, then
    ''' appends its detail lines to the grid.
    ''' </summary>
    Sub LoadData(ByVal ID As Integer)
        NewEntry()
        Dim sql As String
        Dim ds As DataSet
        sql = "SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[MOP],[TaxType],[TaxMode],[LedgerId],[Party],[PriceList],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[TaxAmt],[NetAmt],[DiscountPer],[Discount],[InvDisPer],[InvDiscount],[OtherExpense],[RoundOff],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[Counter],[TaxableAmt],[NonTaxableAmt],[BillAmt],[Narration],[Address],[MobileNo],[PartyGSTIN],[Cancelled],[Cash],[CardAmount],[UPIAmount],[Balance],[BankLedgerId],[BankLedger],[PayMethod],[CardScheme],[DeliveryAddress],[PlaceOfSupply],[VehicleNo],[DeliveryDateTime],[TransportationMode],[QuickReceipt],[SalesOrderNo],[DeliveryNoteNo],[LPONo],[DONo],[UserId],[Date],[Processed] FROM [tblSales] WHERE [InvId]=" & ID
        ds = obj.ExcuteSelectQuery(sql, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            ' iLoad stays True while controls are being filled and is reset after the grid is
            ' loaded.
            iLoad = True
            ' When SOP or DNP is True, the form's current date and invoice number are kept and
            ' only the remaining fields are copied.
            If SOP = False And DNP = False Then
                dtpDate.Value = CDate(dr("InvDate").ToString())
                txtInvNo.Text = dr("InvNo").ToString()
            End If
            cboMOP.Text = dr("MOP").ToString()
            ' Only the exact value "VAT" checks chkTax; any other tax type unchecks it.
            Dim T As String = dr("TaxType").ToString()
            If T = "VAT" Then
                chkTax.Checked = True
            Else
                chkTax.Checked = False
            End If
            cboTaxMode.Text = dr("TaxMode").ToString()
            cboPriceList.Text = dr("PriceList").ToString()
            ' Quantities use GQtyRound and FixQFormat, money uses GCurrencyRound and FixCFormat,
            ' and the bill total uses GBillAmountRound and FixBFormat.
            lblQty.Text = System.Math.Round(Val(dr("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = System.Math.Round(Val(dr("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = System.Math.Round(Val(dr("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The item discount gets a fixed two-decimal format instead of the currency rounding
            ' setting.
            lblItemDiscount.Text = Val(dr("ItemDiscount")).ToString("0.00")
            lblAmount.Text = System.Math.Round(Val(dr("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = System.Math.Round(Val(dr("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = System.Math.Round(Val(dr("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = System.Math.Round(Val(dr("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = System.Math.Round(Val(dr("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            txtDisPer.Text = Val(dr("DiscountPer"))
            txtDiscount.Text = Val(dr("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(dr("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = Val(dr("RoundOff"))
            txtNarration.Text = dr("Narration").ToString()
            cboSalesMan.Text = dr("SalesMan").ToString()
            cboCostCenter.Text = dr("CostCenter").ToString()
            cboCounter.Text = dr("Counter").ToString()
            ' The Text shows the rounded total, while the Tag keeps the unrounded value. For
            ' BillAmt 105.456 with GBillAmountRound 2, the text is rounded to 105.46 and the Tag
            ' holds "105.456".
            lblTotal.Text = System.Math.Round(Val(dr("BillAmt")), GBillAmountRound).ToString(FixBFormat)
            lblTotal.Tag = Val(dr("BillAmt")).ToString()
            ' Credit sales always show the party. Otherwise "<GENERAL CUSTOMER>" is not copied,
            ' and the party stays as NewEntry left it.
            If dr("MOP").ToString() = "Credit" Then
                cboParty.Text = dr("Party").ToString()
            Else
                If Not dr("Party").ToString() = "<GENERAL CUSTOMER>" Then cboParty.Text = dr("Party").ToString()
            End If
            lblCash.Text = Val(dr("Cash")).ToString(FixBFormat)
            lblCardAmount.Text = Val(dr("CardAmount")).ToString(FixBFormat)
            lblBalance.Text = Val(dr("Balance")).ToString(FixBFormat)
            lblBankLedger.Text = dr("BankLedger").ToString()
            lblBankLedger.Tag = dr("BankLedgerId").ToString()
            txtAddress.Text = dr("Address").ToString()
            txtMobileNo.Text = dr("MobileNo").ToString()
            cboCardScheme.Text = dr("CardScheme").ToString()
            txtPartyGSTIN.Text = dr("PartyGSTIN").ToString()
            ' Any exception while reading these two columns is ignored, so the remaining fields
            ' still load.
            Try
                lblPayMethod.Text = dr("PayMethod").ToString()
                lblUPIAmount.Text = Val(dr("UPIAmount")).ToString(FixBFormat)
            Catch ex As Exception
            End Try
            txtDeliveryAddress.Text = dr("DeliveryAddress").ToString()
            txtPlaceOfSupply.Text = dr("PlaceOfSupply").ToString()
            txtVehicleNo.Text = dr("VehicleNo").ToString()
            txtDeliveryDateTime.Text = dr("DeliveryDateTime").ToString()
            cboTransportationMode.Text = dr("TransportationMode").ToString()
            txtQuickReceipt.Text = System.Math.Round(Val(dr("QuickReceipt")), GCurrencyRound).ToString(FixCFormat)
            ' Nullable columns are copied only when they hold a value; otherwise the controls keep
            ' the values set by NewEntry.
            If IsDBNull(dr("SalesOrderNo")) = False Then
                lblSalesOrderNo.Text = dr("SalesOrderNo").ToString()
            End If
            If IsDBNull(dr("DeliveryNoteNo")) = False Then
                lblDeliveryNoteNo.Text = dr("DeliveryNoteNo").ToString()
            End If
            If IsDBNull(dr("LPONo")) = False Then
                txtLPONo.Text = dr("LPONo").ToString()
            End If
            If IsDBNull(dr("DONo")) = False Then
                txtDONo.Text = dr("DONo").ToString()
            End If
            If IsDBNull(dr("InvDisPer")) = False Then
                ' The invoice discount percent and amount use currency rounding with default
                ' formatting.
                txtInvDisPer.Text = System.Math.Round(Val(dr("InvDisPer")), GCurrencyRound).ToString
            End If
            If IsDBNull(dr("InvDiscount")) = False Then
                txtInvDiscount.Text = System.Math.Round(Val(dr("InvDiscount")), GCurrencyRound).ToString
            End If
        Next
        ' Ordering by SlNo keeps grid rows in the saved line order.
        sql = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[SerialNo],[Description],[Qty],[Free],[PRate],[Rate],[CRate],[MRP],[Size],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Amount],[TaxableAmt],[NonTaxable],[TaxPer],[TaxAmount],[NetAmt],[blnTaxInc],[blnExp],[ItemType],[Unit],[SUnit],[CRatio],[blnSU],[LooseItem],[ParentID],[PCS],[Mnf],[ROL] FROM [tblSalesDetails] WHERE [InvId]=" & ID & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(sql, False)
        Dim i As Integer = 1, lnT As Integer = ds.Tables(0).Rows.Count
        ' The grid grows by the number of detail lines, and lines are written from row 1. If
        ' NewEntry leaves 2 rows and 3 lines load, the grid has 5 rows with the lines in rows 1 to
        ' 3.
        grd.Rows = grd.Rows + lnT
        For Each dr As DataRow In ds.Tables(0).Rows
            With grd
                ' Columns mix literal indexes (1 to 9 and 16) with named column variables such as
                ' BCT, Des and PRat. MRP goes into column 7.
                .Cell(i, 1).Text = dr("BatchId").ToString()
                .Cell(i, BCT).Text = dr("BatchType").ToString()
                .Cell(i, 2).Text = dr("BatchCode").ToString()
                .Cell(i, 3).Text = dr("ItemId").ToString()
                .Cell(i, 4).Text = dr("ItemCode").ToString()
                .Cell(i, 5).Text = dr("ItemName").ToString()
                .Cell(i, 6).Text = dr("SerialNo").ToString()
                .Cell(i, Des).Text = dr("Description").ToString()
                .Cell(i, 8).Text = System.Math.Round(Val(dr("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell(i, 9).Text = System.Math.Round(Val(dr("Free")), GQtyRound).ToString(FixQFormat)
                .Cell(i, PRat).Text = System.Math.Round(Val(dr("PRate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, Rat).Text = System.Math.Round(Val(dr("Rate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, 7).Text = System.Math.Round(Val(dr("MRP")), GPriceRound).ToString(FixPFormat)
                .Cell(i, CRat).Text = System.Math.Round(Val(dr("CRate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, Sze).Text = dr("Size").ToString()
                .Cell(i, groAmt).Text = System.Math.Round(Val(dr("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, 16).Text = dr("ItemDiscountPer").ToString()
                .Cell(i, DisAmt).Text = System.Math.Round(Val(dr("ItemDiscount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, EXD).Text = dr("ExpDate").ToString()
                .Cell(i, Amt).Text = System.Math.Round(Val(dr("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, txbl).Text = System.Math.Round(Val(dr("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, Ntxbl).Text = System.Math.Round(Val(dr("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, TPer).Text = dr("TaxPer").ToString()
                .Cell(i, TaxAmt).Text = System.Math.Round(Val(dr("TaxAmount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, NetAmt).Text = System.Math.Round(Val(dr("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, taxInc).Text = dr("blnTaxInc").ToString()
                .Cell(i, Exp).Text = dr("blnExp").ToString()
                .Cell(i, Unt).Text = dr("Unit").ToString()
                .Cell(i, Rto).Text = dr("CRatio").ToString()
                .Cell(i, SUnt).Text = dr("SUnit").ToString()
                .Cell(i, bSU).Text = dr("blnSU").ToString()
                ' These five columns are written only when not null, so null values leave the
                ' cells unchanged.
                If IsDBNull(dr("LooseItem")) = False Then .Cell(i, bLI).Text = dr("LooseItem").ToString()
                If IsDBNull(dr("ParentID")) = False Then .Cell(i, PId).Text = dr("ParentID").ToString()
                If IsDBNull(dr("PCS")) = False Then .Cell(i, PCs).Text = dr("PCS").ToString()
                If IsDBNull(dr("Mnf")) = False Then .Cell(i, Mnf).Text = dr("Mnf").ToString()
                If IsDBNull(dr("ROL")) = False Then .Cell(i, ROL).Text = dr("ROL").ToString()
                i = i + 1
            End With
        Next
        ' Cleared only after both header and lines are in place.
        iLoad = False
    End Sub
End Class
