' Loads a saved sale into the batch POS form and sets up the item grid that the form uses.
' LoadData fills the header controls from one tblSales row, then fills grid rows from
' tblSalesDetails starting at row 1, using the columns that SetWindow labels, sizes, hides, locks
' and masks. ItemLoad1 writes a picked item from tblItemMaster into the active grid row and shows
' its stock on hand for the selected cost center. Outside edit mode, ErrorCheck deletes detail,
' stock and account rows whose voucher id is above the last tblSales id. All database work goes
' through obj, and grid columns are addressed both by fixed numbers and by shared index names such
' as Rat, Amt and NetAmt.
Imports FlexCell
Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    Public Sub LoadData(ByVal ID As Integer)
        ' NewEntry runs before any control is set, so whatever it does to the form happens first
        ' and the loaded values then overwrite it; if no tblSales row matches ID, the form keeps
        ' the state NewEntry left.
        NewEntry()
        Dim sql As String
        sql = "SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[MOP],[TaxType],[TaxMode],[PriceList],[LedgerId],[Party],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[TaxAmt],[NetAmt],[DiscountPer],[Discount],[InvDisPer],[InvDiscount],[OtherExpense],[RoundOff],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[Counter],[TaxableAmt],[NonTaxableAmt],[BillAmt],[Narration],[Cancelled],[Cash],[CardAmount],[UPIAmount],[Balance],[BankLedgerId],[BankLedger],[PayMethod],[CardScheme],[Address],[MobileNo],[UserId],[Date],[Processed] FROM [tblSales] WHERE [InvId]=" & ID
        Dim dsShow As DataSet = obj.ExcuteSelectQuery(sql, False)
        For Each row As DataRow In dsShow.Tables(0).Rows
            ' The InvDate text is assigned straight to the picker's Date value through implicit
            ' conversion, and lblDate is then formatted from the converted value rather than from
            ' the raw column.
            dtpDate.Value = row.Item("InvDate").ToString
            lblDate.Text = dtpDate.Value.ToString("dd-MMM-yyyy")
            txtInvNo.Text = row.Item("InvNo").ToString
            cboMOP.Text = row.Item("MOP").ToString
            ' Only the four listed MOP texts tick a radio button; any other value leaves the radio
            ' buttons as they were.
            Select Case cboMOP.Text
                Case "Cash"
                    rdoCash.Checked = True
                Case "Credit"
                    rdoCredit.Checked = True
                Case "Card"
                    rdoCard.Checked = True
                Case "Mixed"
                    rdoMixed.Checked = True
            End Select
            Dim tax As String
            tax = row.Item("TaxType").ToString
            ' chkTax is ticked only on an exact "VAT" match, so any other TaxType text, including
            ' an empty one, clears it.
            If tax = "VAT" Then
                chkTax.Checked = True
            Else
                chkTax.Checked = False
            End If
            lblQty.Text = Val(row("Qty")).ToString(FixQFormat)
            lblFree.Text = Val(row("Free")).ToString(FixQFormat)
            lblGrossAmt.Text = Val(row("GrossAmt")).ToString(FixCFormat)
            lblItemDiscount.Text = Val(row("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Val(row("Amount")).ToString(FixCFormat)
            lblTaxAmt.Text = Val(row("TaxAmt")).ToString(FixCFormat)
            lblTaxableAmt.Text = Val(row("TaxableAmt")).ToString(FixCFormat)
            lblNonTaxAmt.Text = Val(row("NonTaxableAmt")).ToString(FixCFormat)
            lblNetAmt.Text = Val(row("NetAmt")).ToString(FixCFormat)
            ' DiscountPer and RoundOff get no format string, so they show Val's plain Double text,
            ' e.g. a stored 5 displays as "5" while Discount displays as "5.00".
            txtDisPer.Text = Val(row.Item("DiscountPer"))
            txtDiscount.Text = Val(row.Item("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(row.Item("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = Val(row.Item("RoundOff"))
            txtNarration.Text = row.Item("Narration").ToString
            cboSalesMan.Text = row.Item("SalesMan").ToString
            cboCostCenter.Text = row.Item("CostCenter").ToString
            cboCounter.Text = row.Item("Counter").ToString
            lblCounter.Text = cboCounter.Text
            lblTotal.Text = Val(row("BillAmt")).ToString(FixBFormat)
            ' Tag keeps the unformatted bill amount next to the formatted Text, e.g. BillAmt
            ' 1234.5 gives Tag "1234.5" whatever FixBFormat does to the display.
            lblTotal.Tag = Val(row("BillAmt")).ToString
            ' A credit sale always shows its party; for other payment modes the "<GENERAL
            ' CUSTOMER>" party is skipped, leaving cboParty as NewEntry set it.
            If row.Item("MOP").ToString = "Credit" Then
                cboParty.Text = row.Item("Party").ToString
            Else
                If row.Item("Party").ToString <> "<GENERAL CUSTOMER>" Then
                    cboParty.Text = row.Item("Party").ToString
                End If
            End If
            txtCashPay.Text = Val(row("Cash")).ToString(FixBFormat)
            txtCardPay.Text = Val(row("CardAmount")).ToString(FixBFormat)
            lblBalance.Text = Val(row("Balance")).ToString(FixBFormat)
            cboBank.Text = row.Item("BankLedger").ToString
            txtAddress.Text = row.Item("Address").ToString
            txtMobileNo.Text = row.Item("MobileNo").ToString()
            cboCardScheme.Text = row.Item("CardScheme").ToString()
            cboPriceList.Text = row.Item("PriceList").ToString
            ' Any exception while reading UPIAmount is swallowed, leaving txtBankPay unchanged.
            Try
                txtBankPay.Text = Val(row("UPIAmount")).ToString(FixBFormat)
            Catch ex As Exception
            End Try
            ' Null invoice discount values are skipped, so the text boxes keep their earlier
            ' contents instead of being cleared.
            If Not IsDBNull(row.Item("InvDisPer")) Then txtInvDisPer.Text = row.Item("InvDisPer").ToString
            If Not IsDBNull(row.Item("InvDiscount")) Then txtInvDiscount.Text = row.Item("InvDiscount").ToString
        Next
        ' Ordering by SlNo makes grid rows follow the saved line order.
        sql = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[Qty],[Free],[PRate],[Rate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Amount],[TaxableAmt],[NonTaxable],[TaxPer],[TaxAmount],[NetAmt],[blnTaxInc],[blnExp],[Description],[Unit],[SUnit],[CRatio],[blnSU],[LooseItem],[ParentID],[PCS],[Mnf] FROM [tblSalesDetails] WHERE [InvId]=" & ID & " ORDER BY [SlNo]"
        dsShow = obj.ExcuteSelectQuery(sql, False)
        Dim i As Integer
        ' Row 0 of grd holds the column headers written by SetWindow, so detail lines start at row
        ' 1.
        i = 1
        For Each row1 As DataRow In dsShow.Tables(0).Rows
            With grd
                .Cell(i, 1).Text = row1("BatchId").ToString
                .Cell(i, BCT).Text = row1("BatchType").ToString
                .Cell(i, 2).Text = row1("BatchCode").ToString
                .Cell(i, 3).Text = row1("ItemId").ToString
                .Cell(i, 4).Text = row1("ItemCode").ToString
                .Cell(i, 5).Text = row1("ItemName").ToString
                .Cell(i, 5).Text = row1("ItemName").ToString
                ' Quantities are rounded to GQtyRound decimals before formatting, e.g. 2.3456 with
                ' GQtyRound 3 becomes 2.346 and is then passed to FixQFormat.
                .Cell(i, 6).Text = Math.Round(Val(row1("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell(i, 7).Text = Math.Round(Val(row1("Free")), GQtyRound).ToString(FixQFormat)
                .Cell(i, 9).Text = Math.Round(Val(row1("PRate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, Rat).Text = Math.Round(Val(row1("Rate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, MRP).Text = Math.Round(Val(row1("MRP")), GPriceRound).ToString(FixPFormat)
                .Cell(i, CRat).Text = Math.Round(Val(row1("CRate")), GPriceRound).ToString(FixPFormat)
                .Cell(i, groAmt).Text = Math.Round(Val(row1("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, DisPer).Text = Val(row1("ItemDiscountPer")).ToString("0.00")
                ' The item discount is rounded but not formatted, so it shows the Double's default
                ' text, unlike the formatted amount columns around it.
                .Cell(i, DisAmt).Text = Math.Round(Val(row1("ItemDiscount")), GCurrencyRound)
                .Cell(i, 16).Text = row1("ExpDate").ToString
                .Cell(i, Amt).Text = Math.Round(Val(row1("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, txbl).Text = Math.Round(Val(row1("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, Ntxbl).Text = Math.Round(Val(row1("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, TPer).Text = row1("TaxPer").ToString
                .Cell(i, TaxAmt).Text = Math.Round(Val(row1("TaxAmount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, NetAmt).Text = Math.Round(Val(row1("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(i, taxInc).Text = row1("blnTaxInc").ToString
                .Cell(i, Exp).Text = row1("blnExp").ToString
                ' These detail columns are written only when not null, so a null value leaves
                ' whatever text the cell already had.
                If Not IsDBNull(row1("Description")) Then .Cell(i, Des).Text = row1("Description").ToString
                If Not IsDBNull(row1("Unit")) Then .Cell(i, 8).Text = row1("Unit").ToString
                If Not IsDBNull(row1("CRatio")) Then .Cell(i, Rto).Text = row1("CRatio").ToString
                If Not IsDBNull(row1("SUnit")) Then .Cell(i, SUnt).Text = row1("SUnit").ToString
                If Not IsDBNull(row1("blnSU")) Then .Cell(i, bSU).Text = row1("blnSU").ToString
                If Not IsDBNull(row1("LooseItem")) Then .Cell(i, bLI).Text = row1("LooseItem").ToString
                If Not IsDBNull(row1("ParentID")) Then .Cell(i, PId).Text = row1("ParentID").ToString
                If Not IsDBNull(row1("PCS")) Then .Cell(i, PCs).Text = row1("PCS").ToString
                If Not IsDBNull(row1("Mnf")) Then .Cell(i, Mnf).Text = row1("Mnf").ToString
                ' The grid gains one row for each loaded detail line as it is written.
                grd.Rows = grd.Rows + 1
                i = i + 1
            End With
        Next
    End Sub
    ''' <summary>
    ''' Runs only when EditMode is False; every delete and any failure inside the Try is silently
    ''' ignored.
    ''' </summary>
    Public Sub ErrorCheck()
        If EditMode = False Then
            Try
                Dim LastID As Integer
                ' Rows in the three tables whose voucher id is greater than this value have no
                ' matching tblSales header at or below it, and are removed below.
                LastID = obj.GetLastID("InvId", "tblSales")
                obj.Execute("DELETE FROM [tblSalesDetails] WHERE [InvId]>" & LastID, True)
                ' Stock history is filtered to Sales, POS and DeliveryNote parents, while accounts
                ' are filtered to Sales and POS only.
                obj.Execute("DELETE FROM [tblStockHistory] WHERE [RefId]>" & LastID & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='DeliveryNote')", True)
                obj.Execute("DELETE FROM [tblAccounts] WHERE [VchId]>" & LastID & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS')", True)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The form caption comes from VchType; the rest of this method configures the grid and header
    ''' controls from global settings.
    ''' </summary>
    Public Sub SetWindow()
        Try
            Me.Text = VchType
            With grd
                ' Header texts go into row 0, which LoadData never overwrites because its data
                ' rows start at 1.
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 2).Text = "Batch Code"
                .Cell(0, 4).Text = "Item Code"
                .Cell(0, 5).Text = "Item Name"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, 6).Text = "Qty"
                .Cell(0, 7).Text = "Free"
                .Cell(0, 8).Text = "Unit"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, groAmt).Text = "Gross Amt"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "NonTaxable"
                .Cell(0, TaxAmt).Text = "Tax Amt"
                .Cell(0, NetAmt).Text = "Net Amount"
                .Cell(0, Rto).Text = "C.Ratio"
                .Cell(0, SUnt).Text = "S.Unit"
                .Cell(0, bSU).Text = "bSU"
                .Cell(0, Mnf).Text = "Mnf"
                .Cell(0, 9).Text = "P.Rate"
            End With

            With grd
                .Column(4).Width = 200
                .Column(5).Width = 200
                .Column(2).Width = 150
                .Column(TaxAmt).Width = 80
                .Column(NetAmt).Width = 100
                ' Internal id, code, flag and computed columns are hidden; Free, item discount,
                ' unit and purchase rate columns show only when their matching global flag is set.
                .Column(1).Visible = False
                .Column(2).Visible = False : .Column(3).Visible = False : .Column(4).Visible = False
                .Column(taxInc).Visible = False : .Column(9).Visible = False
                .Column(BCT).Visible = False
                .Column(Amt).Visible = False
                .Column(7).Visible = GFree
                .Column(DisPer).Visible = GItemDiscount
                .Column(DisAmt).Visible = GItemDiscount
                .Column(Ntxbl).Visible = False
                .Column(groAmt).Visible = False
                .Column(CRat).Visible = False
                .Column(MRP).Visible = False
                .Column(txbl).Visible = False
                .Column(TPer).Visible = False
                .Column(16).Visible = False
                .Column(Exp).Visible = False
                .Column(Des).Visible = False

                .Column(8).Visible = GSalesUnit
                .Column(Rto).Visible = False
                .Column(SUnt).Visible = False
                .Column(bSU).Visible = False
                .Column(bLI).Visible = False
                .Column(PId).Visible = False
                .Column(PCs).Visible = False
                .Column(Mnf).Visible = False
                .Column(9).Visible = GShowPRate

                ' The unit column becomes an auto-completing combo box only when sales units are
                ' enabled; otherwise it keeps its default cell type.
                If GSalesUnit Then
                    .Column(8).CellType = CellTypeEnum.ComboBox
                    .ComboBox(8).AutoComplete = True
                End If

                ' Item name, MRP, purchase rate and all computed amount columns are locked against
                ' editing, while the sale rate lock follows GLockSaleRate.
                .Column(5).Locked = True
                .Column(MRP).Locked = True
                .Column(Rat).Locked = GLockSaleRate
                .Column(groAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(txbl).Locked = True
                .Column(Ntxbl).Locked = True
                .Column(9).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(NetAmt).Locked = True
                .Column(6).MaxLength = Crat
                .Column(6).Mask = MaskEnum.DecimalNumber
                ' Entry decimals match the rounding LoadData uses for display, e.g. Qty and Free
                ' use GQtyRound while Rate and P.Rate use GPriceRound, and both discount columns
                ' are fixed at 2.
                .Column(6).DecimalLength = GQtyRound
                .Column(7).MaxLength = Crat
                .Column(7).Mask = MaskEnum.DecimalNumber
                .Column(7).DecimalLength = GQtyRound

                .Column(Rat).MaxLength = Crat
                .Column(Rat).Mask = MaskEnum.DecimalNumber
                .Column(Rat).DecimalLength = GPriceRound

                .Column(DisPer).MaxLength = Crat
                .Column(DisPer).Mask = MaskEnum.DecimalNumber
                .Column(DisPer).DecimalLength = 2

                .Column(DisAmt).MaxLength = Crat
                .Column(DisAmt).Mask = MaskEnum.DecimalNumber
                .Column(DisAmt).DecimalLength = 2

                .Column(9).MaxLength = Crat
                .Column(9).Mask = MaskEnum.DecimalNumber
                .Column(9).DecimalLength = GPriceRound

                .Column(6).Alignment = CRat
                .Column(7).Alignment = CRat
                .Column(Rat).Alignment = CRat
                .Column(MRP).Alignment = CRat
                .Column(groAmt).Alignment = CRat
                .Column(9).Alignment = CRat
                .Column(TaxAmt).Alignment = CRat
                .Column(Amt).Alignment = CRat
                .Column(DisPer).Alignment = CRat
                .Column(DisAmt).Alignment = CRat
                .Column(txbl).Alignment = CRat
                .Column(Ntxbl).Alignment = CRat
                .Column(NetAmt).Alignment = CRat
                ' Only the header cells listed here get white text.
                .Cell(0, 0).ForeColor = Color.White
                .Cell(0, 5).ForeColor = Color.White
                .Cell(0, 6).ForeColor = Color.White
                .Cell(0, 7).ForeColor = Color.White
                .Cell(0, Rat).ForeColor = Color.White
                .Cell(0, MRP).ForeColor = Color.White
                .Cell(0, DisPer).ForeColor = Color.White
                .Cell(0, DisAmt).ForeColor = Color.White
                .Cell(0, TaxAmt).ForeColor = Color.White
                .Cell(0, NetAmt).ForeColor = Color.White
                .Cell(0, 8).ForeColor = Color.White
                .Cell(0, 9).ForeColor = Color.White
            End With
            lblPriceList.Visible = GPriceList
            cboPriceList.Visible = GPriceList
            txtInvDisPer.Visible = GInvoiceDiscount
            txtInvDiscount.Visible = GInvoiceDiscount
            cboCounter.Visible = GCounter
            lblCounter1.Visible = GCounter
            cboCostCenter.Text = CostCenter
            ' The cost center box is disabled for any user group other than "ADMIN", and also for
            ' any user when GLockCostCenter is set.
            If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
            If GLockDate Then dtpDate.Enabled = False
            If GLockCostCenter Then cboCostCenter.Enabled = False
            If GDisableCashDiscount Then
                txtDisPer.Enabled = False
                txtDiscount.Enabled = False
            End If
            ' On screens wider than 1024 pixels the total label is widened by 100 each time this
            ' method runs.
            If My.Computer.Screen.Bounds.Width > 1024 Then lblTotal.Width = lblTotal.Width + 100
            ' LoginDate must fall between FyStartDate and FyEndDate; otherwise the picker throws,
            ' the message is shown, and the date keeps its previous value, which lblDate then
            ' displays.
            Try
                dtpDate.MinDate = FyStartDate
                dtpDate.MaxDate = FyEndDate
                dtpDate.Value = LoginDate
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            lblDate.Text = dtpDate.Value.ToString("dd-MMM-yyyy")
            ' GetWindow is called after all grid and control setup, so anything it changes takes
            ' effect last.
            GetWindow()
            ' The icon is loaded only when an icon.ico file exists in the application's startup
            ' folder; without it the form keeps its current icon.
            Dim F As String = Application.StartupPath & "\icon.ico"
            If IO.File.Exists(F) Then Me.Icon = New Icon(F)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the item's code-independent master fields into the grid's active row, so the caller
    ''' must have the target row active before calling.
    ''' </summary>
    Public Sub ItemLoad1(ByVal ItemID As Integer)
        Try
            Dim sql As String
            sql = "SELECT [ItemCode],[ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
            Dim dt As DataTable = obj.GetDataTable(sql, False)
            For Each row As DataRow In dt.Rows
                ' Only one item row is expected per ItemID; if none matches, the active row is
                ' left untouched and no stock is shown.
                grd.Cell(grd.ActiveCell.Row, 3).Text = ItemID.ToString
                grd.Cell(grd.ActiveCell.Row, 5).Text = row("ItemName").ToString
                grd.Cell(grd.ActiveCell.Row, MRP).Text = row("MRP").ToString
                grd.Cell(grd.ActiveCell.Row, 9).Text = row("PRate").ToString
                grd.Cell(grd.ActiveCell.Row, Rat).Text = row("SRate").ToString
                grd.Cell(grd.ActiveCell.Row, CRat).Text = row("CRate").ToString
                grd.Cell(grd.ActiveCell.Row, taxInc).Text = row("SIncl").ToString
                ' When the active row is the last grid row, a new row is appended so another item
                ' can be entered below it.
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                ' Focus moves to the Qty column of the same row so quantity can be typed right
                ' after the item is picked.
                grd.Cell(grd.ActiveCell.Row, 6).SetFocus()
                ' Stock on hand is inward minus outward quantity, counting free quantities both
                ' ways, for the selected cost center, e.g. 10 in, 4 out, 2 free in and 0 free out
                ' gives 8; if no cost center item is selected, the cast fails and the outer Catch
                ' silently ends the method.
                lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID), GQtyRound).ToString(FixQFormat)
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
