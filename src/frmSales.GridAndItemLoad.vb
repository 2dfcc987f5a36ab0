' Sets up the sales entry grid and fills grid rows when an item is picked. SetWindow captions the
' columns, then shows, hides, locks and masks them according to the feature flags, and only then
' calls SetSum, which lays out the footer total labels to match the columns now visible.
' grd_ComboClick handles picks in the item, unit and serial combo columns. An item pick goes
' through ItemLoad, which may expand a pack into several rows and calls ItemDetailLoad once per
' row. Each column's combo box is shared by every row, so ItemDetailLoad refills the unit and
' serial lists for each item it loads.
Imports System.Data.SqlClient
Imports FlexCell
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Mail
Imports System.Globalization
Imports System.Management

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds the whole grid layout and the header controls for the current voucher. Column
    ''' visibility must be final before SetSum runs, because SetSum reads it to place the footer
    ''' labels.
    ''' </summary>
    Public Sub SetWindow()
        Try
            With grd
                ' Row 0 is the caption row. Columns 1 and 3 get no caption because they are hidden
                ' below, and column 3 holds the item ID that later lookups read.
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 2).Text = "Batch Code"
                .Cell(0, 4).Text = "Item Code"
                .Cell(0, 5).Text = "Item Name"
                .Cell(0, 6).Text = "Serial No"
                .Cell(0, 7).Text = "MRP"
                .Cell(0, Unt).Text = "Unit"
                .Cell(0, 8).Text = "Qty"
                .Cell(0, 9).Text = "Free"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, Sze).Text = "Size"
                .Cell(0, groAmt).Text = "Gross Amt"
                .Cell(0, 16).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, EXD).Text = "Exp.Date"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "NonTaxable"
                .Cell(0, TaxAmt).Text = "Tax Amount"
                .Cell(0, NetAmt).Text = "Net Amount"
                .Cell(0, Des).Text = "Description"
                .Cell(0, ItTp).Text = "ItemType"
                .Cell(0, SOH).Text = "SOH"
                .Cell(0, Rto).Text = "C.Ratio"
                .Cell(0, SUnt).Text = "S.Unit"
                .Cell(0, bSU).Text = "bSU"
                .Cell(0, Mnf).Text = "Mnf"
                .Cell(0, ROL).Text = "ROL"
            End With
            Me.Text = VchName
            With grd
                .Column(4).Width = 200
                .Column(5).Width = 150
                .Column(6).Width = 130
                .Column(2).Width = 150
                .Column(TaxAmt).Width = 90
                .Column(NetAmt).Width = 100
                .Column(Des).Width = 150
                .Column(Sze).Width = 50
                ' Starts by hiding every optional column. The feature-flag blocks below then
                ' switch back on only the columns the enabled features need.
                .Column(1).Visible = False
                .Column(2).Visible = False
                .Column(3).Visible = False
                .Column(taxInc).Visible = False
                .Column(PRat).Visible = False
                .Column(BCT).Visible = False
                .Column(Amt).Visible = False
                .Column(9).Visible = False
                .Column(16).Visible = False
                .Column(DisAmt).Visible = False
                .Column(Ntxbl).Visible = False
                .Column(groAmt).Visible = False
                .Column(CRat).Visible = False
                .Column(7).Visible = False
                .Column(Des).Visible = False
                .Column(EXD).Visible = False
                .Column(Exp).Visible = False
                .Column(TPer).Visible = False
                .Column(ItTp).Visible = False
                .Column(SOH).Visible = False
                .Column(Unt).Visible = False
                .Column(Rto).Visible = False
                .Column(SUnt).Visible = False
                .Column(bSU).Visible = False
                .Column(6).Visible = False
                .Column(bLI).Visible = False
                .Column(PId).Visible = False
                .Column(PCs).Visible = False
                .Column(Mnf).Visible = False
                .Column(ROL).Visible = False
                ' In barcode mode the batch column is shown and the item code is locked against
                ' typing. Otherwise the item code becomes an autocomplete combo, unless
                ' AdvancedSearch fills it some other way; ItemDetailLoad writes the code itself
                ' only in that case.
                If BarCode Then
                    .Column(2).Visible = True
                    .Column(4).Locked = True
                Else
                    If AdvancedSearch = False Then
                        .Column(4).CellType = CellTypeEnum.ComboBox
                        .ComboBox(4).AutoComplete = True
                    End If
                End If
                .Column(9).Visible = GFree
                If GItemDiscount Then
                    .Column(16).Visible = True
                    .Column(DisAmt).Visible = True
                End If
                ' Expiry dates are entered only for Sales and DeliveryNote parents, and only when
                ' GExpiry is on. The column then uses a calendar editor.
                If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
                    If GExpiry Then
                        .Column(EXD).Visible = True
                        .Column(EXD).CellType = CellTypeEnum.Calendar
                    End If
                End If
                ' The serial column becomes a combo whose items ItemDetailLoad fills per item from
                ' tblSerialNo.
                If GSerialNo Then
                    .Column(6).Visible = True
                    .Column(6).CellType = CellTypeEnum.ComboBox
                    .ComboBox(6).AutoComplete = True
                End If
                .Column(Sze).Visible = GSize
                .Column(Des).Visible = GItemDescription
                If GSalesUnit Then
                    .Column(Unt).CellType = CellTypeEnum.ComboBox
                    .ComboBox(Unt).AutoComplete = True
                    .Column(Unt).Visible = True
                End If
                ' Name, MRP and every computed amount column are locked, so only quantities, rate
                ' (unless GLockSaleRate), discounts and the combo columns can be edited.
                .Column(5).Locked = True
                .Column(7).Locked = True
                .Column(Rat).Locked = GLockSaleRate
                .Column(groAmt).Locked = True
                .Column(txbl).Locked = True
                .Column(Ntxbl).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(NetAmt).Locked = True
                .Column(8).MaxLength = Unt
                ' Quantity and free columns round to GQtyRound decimals, and rate to GPriceRound.
                ' Discount percent and amount are fixed at 2 decimals.
                .Column(8).Mask = MaskEnum.DecimalNumber
                .Column(8).DecimalLength = GQtyRound
                .Column(9).MaxLength = Unt
                .Column(9).Mask = MaskEnum.DecimalNumber
                .Column(9).DecimalLength = GQtyRound
                .Column(Rat).MaxLength = Unt
                .Column(Rat).Mask = MaskEnum.DecimalNumber
                .Column(Rat).DecimalLength = GPriceRound
                .Column(16).MaxLength = Unt
                .Column(16).Mask = MaskEnum.DecimalNumber
                .Column(16).DecimalLength = 2
                .Column(DisAmt).MaxLength = Unt
                .Column(DisAmt).Mask = MaskEnum.DecimalNumber
                .Column(DisAmt).DecimalLength = 2
                .Column(8).Alignment = Unt
                .Column(9).Alignment = Unt
                .Column(Rat).Alignment = Unt
                .Column(7).Alignment = Unt
                .Column(groAmt).Alignment = Unt
                .Column(TaxAmt).Alignment = Unt
                .Column(Amt).Alignment = Unt
                .Column(16).Alignment = Unt
                .Column(DisAmt).Alignment = Unt
                .Column(txbl).Alignment = Unt
                .Column(Ntxbl).Alignment = Unt
                .Column(NetAmt).Alignment = Unt
                .Column(NetAmt).Alignment = Unt
                ' The customer rate history grid is read-only. ItemDetailLoad fills it with past
                ' invoice number, date and rate for the chosen party and item.
                With grdCustomerRate
                    .Cell(0, 1).Text = "InvNo"
                    .Cell(0, 2).Text = "InvDate"
                    .Cell(0, 3).Text = "Rate"
                    .Column(1).Locked = True
                    .Column(2).Locked = True
                    .Column(3).Locked = True
                    .Column(3).Alignment = Unt
                End With
                ' Freezing four columns keeps the leading columns, including the item code in
                ' column 4, in view while the grid scrolls sideways.
                grd.FrozenCols = 4
                lblPriceList.Visible = GPriceList
                cboPriceList.Visible = GPriceList
                txtInvDisPer.Visible = GInvoiceDiscount
                txtInvDiscount.Visible = GInvoiceDiscount
                ' When the price list combo is shown, the party combo and its label move 105
                ' pixels to the right of it so the two do not overlap.
                If GPriceList = True Then cboParty.Location = New Point(cboPriceList.Location.X + 105, cboPriceList.Location.Y)
                If GPriceList = True Then lblParty.Location = New Point(lblPriceList.Location.X + 105, lblPriceList.Location.Y)
                cboCounter.Visible = GCounter
                lblCounter.Visible = GCounter
                cboSalesOrder.Enabled = GOrderProcessing
                cboDeliveryNote.Enabled = GNoteProcessing
                cboJobCard.Enabled = GJobCard
                cboCostCenter.Text = CostCenter
                ' Only the ADMIN group may change cost center, and the lock flags can disable it
                ' even for admins. Cost center matters later because the stock balance query
                ' filters on it.
                If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
                If GLockDate Then dtpDate.Enabled = False
                If GLockCostCenter Then cboCostCenter.Enabled = False
                If GLockMixedMode Then cboMOP.Enabled = False
                cboCardScheme.Visible = GLoyaltyCard
                lblCardScheme.Visible = GLoyaltyCard
                If GDisableCashDiscount = True Then
                    txtDisPer.Enabled = False
                    txtDiscount.Enabled = False
                End If
                ' Called here, after all column visibility is settled, because it copies that
                ' visibility onto the footer labels.
                SetSum()
                ' Without the customer-rate feature the tab is removed entirely, not just hidden.
                If GCustomerRate = False Then tabFooter.TabPages.Remove(tabCustomerRate)
                ' MinDate and MaxDate are set before Value so the login date is checked against
                ' the financial year. If it falls outside, only this inner block fails: the
                ' message is shown and setup still goes on to GetWindow and the counter.
                Try
                    dtpDate.MinDate = FyStartDate
                    dtpDate.MaxDate = FyEndDate
                    dtpDate.Value = LoginDate
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                GetWindow()
                If GCounter Then cboCounter.Text = GCounterName
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out the footer caption/value label pairs left to right, skipping pairs whose grid
    ''' column is hidden. Free, gross, item discount and amount labels follow their columns.
    ''' Taxable, non-taxable, tax and net labels keep whatever visibility they already have, which
    ''' this method does not change.
    ''' </summary>
    Sub SetSum()
        lblFree.Visible = grd.Column(9).Visible
        lblFree1.Visible = grd.Column(9).Visible
        lblGrossAmt.Visible = grd.Column(groAmt).Visible
        lblGrossAmt1.Visible = grd.Column(groAmt).Visible
        lblItemDiscount.Visible = grd.Column(DisAmt).Visible
        lblItemDiscount1.Visible = grd.Column(DisAmt).Visible
        lblAmount.Visible = grd.Column(Amt).Visible
        lblAmount1.Visible = grd.Column(Amt).Visible
        ' x starts at 9 and advances by each placed label's width plus a 1-pixel gap. Each value
        ' label (the "1" suffix) is centred on its caption's horizontal midpoint.
        Dim x As Integer = 9, y As Integer = Rat, y1 As Integer = 6
        lblQty.Location = New Point(x, y)
        x += lblQty.Width + 1
        ' Worked example: if lblQty is 80 wide, x becomes 90. With lblFree 60 wide and lblFree1 40
        ' wide, lblFree1 goes to x = 90 + 30 − 20 = 100, and x moves on to 151.
        If lblFree.Visible = True Then
            lblFree.Location = New Point(x, y)
            lblFree1.Location = New Point(x + lblFree.Width / 2 - lblFree1.Width / 2, y1)
            x += lblFree.Width + 1
        End If
        If lblGrossAmt.Visible = True Then
            lblGrossAmt.Location = New Point(x, y)
            lblGrossAmt1.Location = New Point(x + lblGrossAmt.Width / 2 - lblGrossAmt1.Width / 2, y1)
            x += lblGrossAmt.Width + 1
        End If
        If lblItemDiscount.Visible = True Then
            lblItemDiscount.Location = New Point(x, y)
            lblItemDiscount1.Location = New Point(x + lblItemDiscount.Width / 2 - lblItemDiscount1.Width / 2, y1)
            x += lblItemDiscount.Width + 1
        End If
        If lblAmount.Visible = True Then
            lblAmount.Location = New Point(x, y)
            lblAmount1.Location = New Point(x + lblAmount.Width / 2 - lblAmount1.Width / 2, y1)
            x += lblAmount.Width + 1
        End If
        If lblTaxableAmt.Visible = True Then
            lblTaxableAmt.Location = New Point(x, y)
            lblTaxableAmt1.Location = New Point(x + lblTaxableAmt.Width / 2 - lblTaxableAmt1.Width / 2, y1)
            x += lblTaxableAmt.Width + 1
        End If
        If lblNonTaxAmt.Visible = True Then
            lblNonTaxAmt.Location = New Point(x, y)
            lblNonTaxAmt1.Location = New Point(x + lblNonTaxAmt.Width / 2 - lblNonTaxAmt1.Width / 2, y1)
            x += lblNonTaxAmt.Width + 1
        End If
        If lblTaxAmt.Visible = True Then
            lblTaxAmt.Location = New Point(x, y)
            lblTaxAmt1.Location = New Point(x + lblTaxAmt.Width / 2 - lblTaxAmt1.Width / 2, y1)
            x += lblTaxAmt.Width + 1
        End If
        If lblNetAmt.Visible = True Then
            lblNetAmt.Location = New Point(x, y)
            lblNetAmt1.Location = New Point(x + lblNetAmt.Width / 2 - lblNetAmt1.Width / 2, y1)
            x += lblNetAmt.Width + 1
        End If
        ' The stock-on-hand labels always come last, after whichever total pairs are visible.
        lblSOH.Location = New Point(x, y)
        lblSOH1.Location = New Point(x + 5, Des)
        ' Brought to the front so these value labels are drawn above any neighbouring label that
        ' overlaps them after the re-layout.
        lblGrossAmt1.BringToFront()
        lblAmount1.BringToFront()
    End Sub
    ''' <summary>
    ''' Dispatches on the active column: 4 loads the chosen item, Unt re-prices the row for the
    ''' chosen unit, and 6 (serial) sets quantity to 1.
    ''' </summary>
    Sub grd_ComboClick(ByVal Sender As Object, ByVal e As Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            If grd.ActiveCell.Col = 4 Then
                ' Item combo entries are ValueDescriptionPair objects, and their Value is the item
                ' ID passed to ItemLoad.
                Dim ItemID As Integer = CType(grd.ComboBox(4).Items(grd.ComboBox(4).SelectedIndex), ValueDescriptionPair).Value
                ItemLoad(ItemID)
            End If
            If grd.ActiveCell.Col = Unt Then
                ' The item ID comes from hidden column 3, which ItemDetailLoad filled when the
                ' item was loaded.
                Dim StrSql As String = "SELECT [Unit],[SRate],[MRP],[SaleUnit],[CRate],[PRate],[SRate1],[MRP1],[CRatio] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(grd.ActiveCell.Row, 3).Text) & ""
                Dim dsData As DataSet = obj.ExcuteSelectQuery(StrSql, False)
                For Each drow As DataRow In dsData.Tables(0).Rows
                    ' A base-unit match takes SRate and MRP as stored. A sale-unit match takes
                    ' SRate1 and MRP1, and divides the purchase and cost rates by CRatio to get a
                    ' per-sale-unit figure.
                    If drow("Unit").ToString = grd.Cell(grd.ActiveCell.Row, Unt).Text Then
                        grd.Cell(grd.ActiveCell.Row, Rat).Text = drow("SRate").ToString
                        grd.Cell(grd.ActiveCell.Row, 7).Text = drow("MRP").ToString
                        grd.Cell(grd.ActiveCell.Row, PRat).Text = drow("PRate").ToString
                        grd.Cell(grd.ActiveCell.Row, CRat).Text = drow("CRate").ToString
                    End If
                    If drow("SaleUnit").ToString = grd.Cell(grd.ActiveCell.Row, Unt).Text Then
                        grd.Cell(grd.ActiveCell.Row, Rat).Text = drow("SRate1").ToString
                        grd.Cell(grd.ActiveCell.Row, 7).Text = drow("MRP1").ToString
                        ' Example: PRate 120 with CRatio 12 and GPriceRound 2 gives 10, formatted
                        ' with FixPFormat.
                        grd.Cell(grd.ActiveCell.Row, PRat).Text = Math.Round(Val(drow("PRate")) / Val(drow("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(grd.ActiveCell.Row, CRat).Text = Math.Round(Val(drow("CRate")) / Val(drow("CRatio")), GPriceRound).ToString(FixPFormat)
                    End If
                    Calculation(grd.ActiveCell.Row)
                Next
            End If
            If grd.ActiveCell.Col = 6 Then
                ' One serial number identifies one piece, so picking a serial sets the row
                ' quantity to 1 and moves focus to quantity.
                grd.Cell(grd.ActiveCell.Row, 8).Text = 1
                grd.Cell(grd.ActiveCell.Row, 8).SetFocus()
                Calculation(grd.ActiveCell.Row)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Loads an item into the active row. With GPacking on and an active pack for the item, the
    ''' pack's component items fill consecutive rows starting at the active row, each with the
    ''' quantity stored for the pack.
    ''' </summary>
    Sub ItemLoad(ByVal ItemID As Integer)
        Dim rowIndex As Integer = grd.ActiveCell.Row
        If GPacking Then
            Dim dt As DataTable = obj.GetDataTable("SELECT [PackId] FROM [tblPack] WHERE [Active]='True' AND [ItemId]=" & ItemID, False)
            Dim PackId As Integer = 0, HasPack As Boolean
            ' If several active packs exist, the loop leaves the last PackId read. HasPack records
            ' that at least one was found.
            For Each dr As DataRow In dt.Rows
                PackId = dr("PackId").ToString
                HasPack = True
            Next
            If HasPack Then
                dt = obj.GetDataTable("SELECT [ItemId],[ItemCode],[ItemName],[Qty] FROM [tblGroupItemDetails] WHERE [PackId]=" & PackId & " ORDER BY [SlNo]", False)
                ' Components are placed in SlNo order. Each one overwrites the ItemID parameter
                ' and moves to the next row. This works because ItemDetailLoad adds a grid row
                ' whenever it fills the current last row.
                For Each dr As DataRow In dt.Rows
                    ItemID = dr("ItemId").ToString
                    ItemDetailLoad(ItemID, rowIndex)
                    ' The pack quantity is written after ItemDetailLoad has already recalculated,
                    ' so Calculation runs again here to use it.
                    grd.Cell(rowIndex, 8).Text = dr("Qty").ToString
                    Calculation(rowIndex)
                    rowIndex += 1
                Next
            Else
                ItemDetailLoad(ItemID, rowIndex)
            End If
        Else
            ItemDetailLoad(ItemID, rowIndex)
        End If

    End Sub
    ''' <summary>
    ''' Fills row index from tblItemMaster for one item ID. It then recalculates, refreshes stock on
    ''' hand, serials, pole display, fallback cost rates and customer rate history. An unknown ID
    ''' returns no rows and leaves the row untouched.
    ''' </summary>
    Sub ItemDetailLoad(ByVal ItemID As Integer, ByVal index As Integer)
        Try
            Dim strsql As String = "SELECT [ItemCode],[ItemName],[Unit],[MRP],[SRate],[PRate],[CRate],[VAT],[SIncl],[PIncl],[Description],[Expiry],[ItemType],[SaleUnit],[CRatio],[SRate1],[MRP1],[blnSU],[DiscountPer],[Mnf],[ROL] FROM [tblItemMaster] WHERE [tblItemMaster].[ItemID]=" & ItemID & ""
            Dim dt As DataTable = obj.GetDataTable(strsql, False)
            For Each dr As DataRow In dt.Rows
                ' Column 3 keeps the item ID for later lookups, such as the unit change in
                ' grd_ComboClick and the customer rate query below.
                grd.Cell(index, 3).Text = ItemID.ToString
                If AdvancedSearch Then grd.Cell(index, 4).Text = dr("ItemCode").ToString
                grd.Cell(index, 5).Text = dr("ItemName").ToString
                grd.Cell(index, PRat).Text = dr("PRate").ToString
                grd.Cell(index, CRat).Text = dr("CRate").ToString
                grd.Cell(index, Rat).Text = dr("SRate").ToString
                grd.Cell(index, 7).Text = dr("MRP").ToString
                grd.Cell(index, taxInc).Text = dr("SIncl").ToString
                grd.Cell(index, Des).Text = dr("Description").ToString
                grd.Cell(index, Exp).Text = dr("Expiry").ToString
                grd.Cell(index, ItTp).Text = dr("ItemType").ToString
                grd.Cell(index, Unt).Text = dr("Unit").ToString
                grd.Cell(index, Rto).Text = dr("CRatio").ToString
                grd.Cell(index, SUnt).Text = dr("SaleUnit").ToString
                grd.Cell(index, bSU).Text = dr("blnSU").ToString
                grd.Cell(index, 16).Text = dr("DiscountPer").ToString
                grd.Cell(index, Mnf).Text = dr("Mnf").ToString
                If Not IsDBNull(dr("ROL")) Then grd.Cell(index, ROL).Text = dr("ROL").ToString
                CalculateDisPer(index)
                ' Tax percent defaults to 0 and takes the item's VAT only when chkTax is checked.
                grd.Cell(index, TPer).Text = 0
                If chkTax.Checked Then grd.Cell(index, TPer).Text = dr("VAT").ToString
                ' The unit combo is shared by the whole column, so it is cleared and rebuilt for
                ' this item. If blnSU is false it stays empty. If blnSU is true it lists base and
                ' sale unit, and the row defaults to the sale unit with the rates converted as in
                ' grd_ComboClick.
                If GSalesUnit Then
                    grd.ComboBox(Unt).Items.Clear()
                    If CBool(dr("blnSU")) = True Then
                        grd.ComboBox(Unt).Items.Add(dr("Unit").ToString)
                        grd.ComboBox(Unt).Items.Add(dr("SaleUnit").ToString)
                        grd.Cell(index, Unt).Text = dr("SaleUnit").ToString
                        grd.Cell(index, Rat).Text = dr("SRate1").ToString
                        grd.Cell(index, PRat).Text = Math.Round(Val(dr("PRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(index, CRat).Text = Math.Round(Val(dr("CRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                    End If
                End If
                ' Focus and Calculation use the active row, not index. For pack components after
                ' the first these can differ from the row just filled.
                If GSerialNo Then
                    grd.Cell(grd.ActiveCell.Row, 6).SetFocus()
                Else
                    grd.Cell(grd.ActiveCell.Row, 8).SetFocus()
                End If
                Calculation(grd.ActiveCell.Row)
                ' Keeps a blank row after the last filled row, so the next entry or pack component
                ' always has a row to go to.
                If index = grd.Rows - 1 Then grd.Rows += 1

                ' Stock on hand is the sum of in minus out, including free quantities, from stock
                ' history for the selected cost center and this item. The result is rounded to
                ' GQtyRound and also stored in the hidden SOH column.
                lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID & ""), GQtyRound).ToString(FixQFormat)
                grd.Cell(index, SOH).Text = lblSOH.Text
                If GPriceList Then PriceListLoad(index, ItemID)
                If GSerialNo Then
                    ' The serial combo is also column-wide, so it is refilled with this item's
                    ' serial numbers, sorted.
                    Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [SID],[SerialNo] FROM [tblSerialNo] WHERE [ItemID]=" & ItemID & " ORDER BY [SerialNo]", False)
                    grd.ComboBox(6).Items.Clear()
                    For Each dr1 As DataRow In ds.Tables(0).Rows
                        grd.ComboBox(6).Items.Add(dr1("SerialNo").ToString)
                    Next
                End If
                If GPoleDisplay Then
                    ' Builds a fixed-width pole display line. The name is padded with spaces and
                    ' cut to length, then rate and running total are appended, padded again and
                    ' cut to 40 characters. The padding lets Substring take the fixed width even
                    ' when the text is short.
                    Dim str As String = grd.Cell(grd.ActiveCell.Row, 5).Text & "                         "
                    str = str.Substring(0, Amt)
                    str += Val(grd.Cell(grd.ActiveCell.Row, Rat).Text).ToString & "   Total " & Val(lblTotal.Text).ToString & "                         "
                    str = str.Substring(0, 40)
                    PoleDisplay(str)
                    ' DoEvents lets the form process pending messages after writing to the
                    ' display.
                    Application.DoEvents()
                End If
                ' When the item master has no purchase rate, the purchase and cost rates fall back
                ' to averages over Purchase entries in stock history. With no purchases the
                ' averages come back NULL, and the IsDBNull checks then keep the master values.
                If Val(dr("PRate")) = 0 Then
                    Dim dtAvg As DataTable = obj.GetDataTable("SELECT AVG([PRate]) AS [PRate],AVG([CRate]) AS [CRate] FROM [tblStockHistory] WHERE [ItemID]=" & ItemID & " AND [ParentVoucher]='Purchase'", False)
                    For Each drAvg As DataRow In dtAvg.Rows
                        If Not IsDBNull(drAvg("PRate")) Then grd.Cell(index, PRat).Text = Math.Round(Val(drAvg("PRate")), GPriceRound).ToString(FixPFormat)
                        If Not IsDBNull(drAvg("CRate")) Then grd.Cell(index, CRat).Text = Math.Round(Val(drAvg("CRate")), GPriceRound).ToString(FixPFormat)
                    Next
                End If
                ' Runs only when a party is chosen. The history grid is reset to its caption row,
                ' then gets one row per past sale of this item to that party, with the date
                ' formatted as dd-MMM-yyyy.
                If GCustomerRate And Not cboParty.Text.Trim = "" Then
                    strsql = "SELECT [tblSales].[InvNo],[tblSales].[InvDate],[tblSalesDetails].[Rate] FROM [tblSales],[tblSalesDetails] WHERE [tblSales].[InvId]=[tblSalesDetails].[InvId] AND [tblSalesDetails].[ItemID]=" & Val(grd.Cell(index, 3).Text) & " AND [tblSales].[LedgerId]=" & CType(cboParty.SelectedItem, ValueDescriptionPair).Value & ""
                    Dim dts As DataTable = obj.GetDataTable(strsql, False)
                    grdCustomerRate.Rows = 1
                    For Each dr1 As DataRow In dts.Rows
                        With grdCustomerRate
                            .Rows += 1
                            .Cell(.Rows - 1, 1).Text = dr1("InvNo").ToString
                            .Cell(.Rows - 1, 2).Text = Convert.ToDateTime(dr1("InvDate")).ToString("dd-MMM-yyyy")
                            .Cell(.Rows - 1, 3).Text = dr1("Rate").ToString
                        End With
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

End Class
