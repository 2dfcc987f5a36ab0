' Loads a saved job card and its item lines into the form, prepares the item grid, and
' recalculates line amounts as items are picked and values edited. LoadData runs NewEntry, then
' fills the header controls from the first result table and the grid rows from the second.
' SetWindow sets grid headers, widths, visibility, locks and input masks, then calls SetSum so the
' footer total labels line up with the visible columns. Picking an item (grd_ComboClick or
' ThirdParty) goes through ItemLoad to ItemDetailLoad, which fills the row, shows stock on hand
' and calls Calculation, which ends in Summation.
Partial Public Class frmJobCard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the form for one saved job card by ID; the Import flag is accepted but not read
    ''' here.
    ''' </summary>
    Public Sub LoadData(ByVal ID As Integer, Optional ByVal Import As Boolean = False)
        ' Runs before any value is read, so every field set below overwrites whatever NewEntry
        ' leaves behind.
        NewEntry()
        Dim sSql As String
        ' Both SELECTs go in one batch, so the returned DataSet holds the header in Tables(0) and
        ' the lines in Tables(1), sorted by SlNo.
        sSql = "SELECT [JCId],[JCNo],[AN],[JCDate],[VchType],[JobTitle],[LedgerId],[Party],[ServiceItem],[RegistrationNo],[MeterReading],[Fuel]," _
            & "[DeliveryDate],[Complaints],[Remarks],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[DiscountPer],[Discount],[OtherExpense],[RoundOff],[ServiceAdvisorId]," _
            & "[ServiceAdvisor],[TechnicianId],[Technician],[CostCenterId],[CostCenter],[BillAmt],[Narration],[Address],[MobileNo],[PartyGSTIN],[Cancelled],[UserId],[Date],[Processed] FROM [tblJobCard] WHERE [JCId]=" & ID & " " _
            & "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[SerialNo],[Description],[Qty],[Free],[PRate]," _
            & "[Rate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Amount],[blnExp],[ItemType],[Unit] FROM [tblJobCardDetails] WHERE [JCId]=" & ID & " ORDER BY [SlNo]"
        Dim dsJCard As DataSet
        dsJCard = obj.ExcuteSelectQuery(sSql, False)
        Dim n As Integer
        ' JCId picks at most one header row in practice; with no match, the header controls keep
        ' what NewEntry left and the loop body never runs.
        For Each drJCard As DataRow In dsJCard.Tables(0).Rows
            ' Stays True while controls and grid are filled, and is cleared only at the end of the
            ' method.
            iLoad = True
            txtJCNo.Tag = drJCard.Item("JCId").ToString
            dtpJCDate.Value = drJCard.Item("JCDate").ToString
            txtJCNo.Text = drJCard.Item("JCNo").ToString
            cboJobTitle.Text = drJCard.Item("JobTitle").ToString
            txtServiceItem.Text = drJCard.Item("ServiceItem").ToString
            txtRegistrationNo.Text = drJCard.Item("RegistrationNo").ToString
            txtMeterReading.Text = drJCard.Item("MeterReading").ToString
            txtFuel.Text = drJCard.Item("Fuel").ToString
            ' DeliveryDate is assigned as the raw field value, unlike JCDate, which goes through
            ' ToString first.
            dtpDeliveryDate.Value = drJCard.Item("DeliveryDate")
            txtComplaints.Text = drJCard.Item("Complaints").ToString
            txtRemarks.Text = drJCard.Item("Remarks").ToString
            ' Totals are rounded to the configured decimals before formatting, e.g. 12.346 with
            ' GCurrencyRound 2 becomes 12.35 before FixCFormat is applied.
            lblQty.Text = Math.Round(Val(drJCard.Item("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(drJCard.Item("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(drJCard.Item("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            lblItemDiscount.Text = Val(drJCard.Item("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(drJCard.Item("Amount")), GCurrencyRound).ToString(FixCFormat)
            ' DiscountPer and RoundOff go through Val only, with no rounding or fixed format.
            txtDisPer.Text = Val(drJCard.Item("DiscountPer"))
            txtDiscount.Text = Val(drJCard.Item("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(drJCard.Item("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = Val(drJCard.Item("RoundOff"))
            txtNarration.Text = drJCard.Item("Narration").ToString
            cboServiceAdvisor.Text = drJCard.Item("ServiceAdvisor").ToString
            cboTechnician.Text = drJCard.Item("Technician").ToString
            cboCostCenter.Text = drJCard.Item("CostCenter").ToString
            lblTotal.Text = Math.Round(Val(drJCard.Item("BillAmt")), GBillAmountRound).ToString(FixBFormat)
            ' The label shows the rounded bill amount, while its Tag keeps the unrounded value as
            ' text.
            lblTotal.Tag = Val(drJCard.Item("BillAmt")).ToString
            ' The general-customer placeholder is not copied into the party combo, but its ledger
            ' ID is still kept in the Tag.
            If drJCard.Item("Party").ToString <> "<GENERAL CUSTOMER>" Then cboParty.Text = drJCard.Item("Party").ToString
            cboParty.Tag = drJCard.Item("LedgerID").ToString
            txtAddress.Text = drJCard.Item("Address").ToString
            txtMobileNo.Text = drJCard.Item("MobileNo").ToString
            txtPartyGSTIN.Text = drJCard.Item("PartyGSTIN").ToString
        Next
        ' Row 0 holds the column headers written by SetWindow, so item lines start at row 1.
        n = 1
        Dim Tot As Integer = dsJCard.Tables(1).Rows.Count
        ' The grid grows by the number of stored lines; existing rows are kept and overwritten
        ' from row 1 down.
        grd.Rows = grd.Rows + Tot
        For Each drjcItems As DataRow In dsJCard.Tables(1).Rows
            With grd
                ' Cell positions mix fixed numbers with named column indices; they must match the
                ' headers and column settings in SetWindow.
                .Cell(n, 1).Text = drjcItems.Item("BatchId").ToString
                .Cell(n, BCT).Text = drjcItems.Item("BatchType").ToString
                .Cell(n, 2).Text = drjcItems.Item("BatchCode").ToString
                .Cell(n, 3).Text = drjcItems.Item("ItemId").ToString
                .Cell(n, 4).Text = drjcItems.Item("ItemCode").ToString
                .Cell(n, 5).Text = drjcItems.Item("ItemName").ToString
                .Cell(n, 6).Text = drjcItems.Item("SerialNo").ToString
                .Cell(n, Des).Text = drjcItems.Item("Description").ToString
                .Cell(n, 9).Text = Math.Round(Val(drjcItems.Item("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell(n, Free).Text = Math.Round(Val(drjcItems.Item("Free")), GQtyRound).ToString(FixQFormat)
                .Cell(n, PRat).Text = Math.Round(Val(drjcItems.Item("PRate")), GPriceRound).ToString(FixPFormat)
                .Cell(n, Rat).Text = Math.Round(Val(drjcItems.Item("Rate")), GPriceRound).ToString(FixPFormat)
                .Cell(n, 7).Text = Math.Round(Val(drjcItems.Item("MRP")), GPriceRound).ToString(FixPFormat)
                .Cell(n, 8).Text = Math.Round(Val(drjcItems.Item("CRate")), GPriceRound).ToString(FixPFormat)
                .Cell(n, groAmt).Text = Math.Round(Val(drjcItems.Item("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(n, DisPer).Text = drjcItems.Item("ItemDiscountPer").ToString
                .Cell(n, 16).Text = Math.Round(Val(drjcItems.Item("ItemDiscount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(n, EXD).Text = drjcItems.Item("ExpDate").ToString
                .Cell(n, Amt).Text = Math.Round(Val(drjcItems.Item("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(n, Exp).Text = drjcItems.Item("blnExp").ToString
                .Cell(n, Unt).Text = drjcItems.Item("Unit").ToString
                .Cell(n, ItTp).Text = drjcItems.Item("ItemType").ToString
                n = n + 1
            End With
        Next
        iLoad = False
    End Sub
    ''' <summary>
    ''' Sets the caption and configures the item grid and date/cost-centre controls; any failure is
    ''' shown in a message box.
    ''' </summary>
    Public Sub SetWindow()
        Text = VchName
        Try

            With grd
                ' Header texts go in row 0; columns without a header here, such as 1 and 3, are
                ' hidden below.
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 2).Text = "Batch Code"
                .Cell(0, 4).Text = "Spares/Labour Code"
                .Cell(0, 5).Text = "Spares/Labour Name"
                .Cell(0, 6).Text = "Serial No"
                .Cell(0, 7).Text = "MRP"
                .Cell(0, 8).Text = "C.Rate"
                .Cell(0, Unt).Text = "Unit"
                .Cell(0, 9).Text = "Qty"
                .Cell(0, Free).Text = "Free"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, groAmt).Text = "Gross Amt"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, 16).Text = "Discount"
                .Cell(0, EXD).Text = "Exp.Date"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, Des).Text = "Description"
                .Cell(0, ItTp).Text = "ItemType"
                .Cell(0, SOH).Text = "SOH"

            End With

            With grd
                .Column(4).Width = 200
                .Column(5).Width = 150
                .Column(6).Width = 130
                .Column(2).Width = 150
                .Column(Des).Width = 200
                .Column(Amt).Width = 110
                ' Hidden columns still carry data that other methods read, such as the item ID in
                ' column 3 and the purchase rate.
                .Column(1).Visible = False
                .Column(2).Visible = False
                .Column(3).Visible = False
                .Column(PRat).Visible = False
                .Column(BCT).Visible = False
                .Column(Free).Visible = False
                .Column(DisPer).Visible = False
                .Column(16).Visible = False
                .Column(groAmt).Visible = False
                .Column(7).Visible = False
                .Column(8).Visible = False
                .Column(EXD).Visible = False
                .Column(Exp).Visible = False
                .Column(ItTp).Visible = False
                .Column(SOH).Visible = False
                .Column(Unt).Visible = False
                .Column(6).Visible = False
                ' In barcode mode the batch code column is shown and the code column is locked;
                ' otherwise, unless AdvancedSearch is on, the code column becomes an auto-complete
                ' combo whose ValueDescriptionPair items grd_ComboClick reads.
                If BarCode Then
                    .Column(2).Visible = True
                    .Column(4).Locked = True
                Else
                    If AdvancedSearch = False Then
                        .Column(4).CellType = FlexCell.CellTypeEnum.ComboBox
                        .ComboBox(4).AutoComplete = True
                    End If
                End If
                ' Name, MRP, C.Rate, gross and amount are computed or loaded, so users cannot type
                ' into them; the sale rate lock follows GLockSaleRate.
                .Column(5).Locked = True
                .Column(7).Locked = True
                .Column(Rat).Locked = GLockSaleRate
                .Column(8).Locked = True
                .Column(groAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(9).MaxLength = Free
                ' The numeric entry columns share one Mask value, and DecimalLength ties each to
                ' its rounding setting, with 2 decimals for both discount columns.
                .Column(9).Mask = 6
                .Column(9).DecimalLength = GQtyRound
                .Column(Free).MaxLength = Free
                .Column(Free).Mask = 6
                .Column(Free).DecimalLength = GQtyRound
                .Column(Rat).MaxLength = Free
                .Column(Rat).Mask = 6
                .Column(Rat).DecimalLength = GPriceRound
                .Column(DisPer).MaxLength = Free
                .Column(DisPer).Mask = 6
                .Column(DisPer).DecimalLength = 2
                .Column(16).MaxLength = Free
                .Column(16).Mask = 6
                .Column(16).DecimalLength = 2
                .Column(9).Alignment = Free
                .Column(Free).Alignment = Free
                .Column(Rat).Alignment = Free
                .Column(7).Alignment = Free
                .Column(groAmt).Alignment = Free
                .Column(8).Alignment = Free
                .Column(Amt).Alignment = Free
                .Column(DisPer).Alignment = Free
                .Column(16).Alignment = Free
                ' Keeps the first four columns in view while scrolling.
                grd.FrozenCols = 4
                ' Only the ADMIN group may change the cost centre, and GLockCostCenter can disable
                ' it for everyone.
                If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
                If GLockDate Then dtpJCDate.Enabled = False : dtpJCDate.TabStop = False
                If GLockCostCenter Then cboCostCenter.Enabled = False
                ' Must follow the visibility settings above, because SetSum shows or hides the
                ' footer labels from column visibility.
                SetSum()
                ' MinDate is set before MaxDate; if a bound or LoginDate falls outside the allowed
                ' range, the DateTimePicker throws, the message is shown, and GetWindow still
                ' runs.
                Try
                    dtpJCDate.MinDate = FyStartDate
                    dtpJCDate.MaxDate = FyEndDate
                    dtpJCDate.Value = LoginDate
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                GetWindow()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Each footer total label follows the visibility of its grid column, and the visible ones are
    ''' packed left to right.
    ''' </summary>
    Public Sub SetSum()
        lblFree.Visible = grd.Column(Free).Visible
        lblFree1.Visible = grd.Column(Free).Visible
        lblGrossAmt.Visible = grd.Column(groAmt).Visible
        lblGrossAmt1.Visible = grd.Column(groAmt).Visible
        lblItemDiscount.Visible = grd.Column(16).Visible
        lblItemDiscount1.Visible = grd.Column(16).Visible
        lblAmount.Visible = grd.Column(Amt).Visible
        lblAmount1.Visible = grd.Column(Amt).Visible
        ' X starts at 9 and advances by each visible label's width plus 1. Example: lblQty width
        ' 80 moves X to 90; lblFree width 60 with caption width 30 puts the caption at 90 + 30 -
        ' 15 = 105, centred over the value.
        Dim X As Integer = 9
        Dim Y As Integer = Rat
        Dim Y1 As Integer = 6
        lblQty.Location = New System.Drawing.Point(X, Y)
        X = X + lblQty.Width + 1
        If lblFree.Visible Then
            lblFree.Location = New System.Drawing.Point(X, Y)
            lblFree1.Location = New System.Drawing.Point(X + (lblFree.Width / 2) - (lblFree1.Width / 2), Y1)
            X = X + lblFree.Width + 1
        End If
        If lblGrossAmt.Visible Then
            lblGrossAmt.Location = New System.Drawing.Point(X, Y)
            lblGrossAmt1.Location = New System.Drawing.Point(X + (lblGrossAmt.Width / 2) - (lblGrossAmt1.Width / 2), Y1)
            X = X + lblGrossAmt.Width + 1
        End If
        If lblItemDiscount.Visible Then
            lblItemDiscount.Location = New System.Drawing.Point(X, Y)
            lblItemDiscount1.Location = New System.Drawing.Point(X + (lblItemDiscount.Width / 2) - (lblItemDiscount1.Width / 2), Y1)
            X = X + lblItemDiscount.Width + 1
        End If
        If lblAmount.Visible Then
            lblAmount.Location = New System.Drawing.Point(X, Y)
            lblAmount1.Location = New System.Drawing.Point(X + (lblAmount.Width / 2) - (lblAmount1.Width / 2), Y1)
            X = X + lblAmount.Width + 1
        End If
        ' The stock-on-hand labels come after the last visible total, so hiding a column shifts
        ' them left.
        lblSOH.Location = New System.Drawing.Point(X, Y)
        lblSOH1.Location = New System.Drawing.Point(X + 5, Amt)
    End Sub
    ''' <summary>
    ''' The code column combo yields an item ID to load into the active row. A pick in the serial
    ''' number column sets quantity 1, moves focus to Qty and recalculates. Errors such as no
    ''' selected index are swallowed.
    ''' </summary>
    Public Sub grd_ComboClick(ByVal Sender As System.Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            If grd.ActiveCell.Col = 4 Then
                Dim ItmID As Integer = CType(grd.ComboBox(4).Items(grd.ComboBox(4).SelectedIndex), ValueDescriptionPair).Value
                ItemLoad(ItmID)
            End If
            If grd.ActiveCell.Col = 6 Then
                grd.Cell(grd.ActiveCell.Row, 9).Text = 1
                grd.Cell(grd.ActiveCell.Row, 9).SetFocus()
                Calculation(grd.ActiveCell.Row)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads into whichever row is active, so callers must set the active cell first.
    ''' </summary>
    Sub ItemLoad(ByVal ItemID As Integer)
        Dim I As Integer = grd.ActiveCell.Row
        ItemDetailLoad(ItemID, I)
    End Sub
    ''' <summary>
    ''' Fills one grid row from the item master; an unknown ID returns no rows and leaves the row
    ''' untouched.
    ''' </summary>
    Public Sub ItemDetailLoad(ByVal ItemID As Integer, ByVal index As Integer)
        Try
            Dim sSql As String
            sSql = "SELECT [ItemID],[ItemCode],[ItemName],[CategoryID]," _
                & "[Category],[Description],[MRP],[SRate],[PRate],[CRate],[ItemType]," _
                & "[RawMaterial],[ROL],[MnfID],[Mnf],[BarCodeType],[BatchCode],[PLUNo],[SIncl],[PIncl]," _
                & "[Active],[Rack],[Unit],[Expiry],[Cart],[SaleUnit],[CRatio],[SRate1],[MRP1],[blnSU]," _
                & "[VAT],[PVAT],[DiscountPer],[Sync],[LooseItem],[ParentID],[ParentItem],[PCS] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
            Dim dt As DataTable = obj.GetDataTable(sSql, False)
            For Each dr As DataRow In dt.Rows
                grd.Cell(index, 3).Text = ItemID.ToString
                ' The code is written only in AdvancedSearch mode; otherwise the combo or
                ' ThirdParty has already put it in the cell.
                If AdvancedSearch Then grd.Cell(index, 4).Text = dr.Item("ItemCode").ToString
                grd.Cell(index, 5).Text = dr.Item("ItemName").ToString
                grd.Cell(index, PRat).Text = dr.Item("PRate").ToString
                grd.Cell(index, 8).Text = dr.Item("CRate").ToString
                grd.Cell(index, Rat).Text = dr.Item("SRate").ToString
                grd.Cell(index, 7).Text = dr.Item("MRP").ToString
                grd.Cell(index, Des).Text = dr.Item("Description").ToString
                grd.Cell(index, Exp).Text = dr.Item("Expiry").ToString
                grd.Cell(index, ItTp).Text = dr.Item("ItemType").ToString
                grd.Cell(index, Unt).Text = dr.Item("Unit").ToString
                ' Focus goes to the serial number column when serials are tracked, otherwise
                ' straight to quantity.
                If GSerialNo Then
                    grd.Cell(grd.ActiveCell.Row, 6).SetFocus()
                Else
                    grd.Cell(grd.ActiveCell.Row, 9).SetFocus()
                End If
                ' Focus and Calculation use the active row, which equals index when reached
                ' through ItemLoad.
                Calculation(grd.ActiveCell.Row)
                ' Adds a blank row when the last row is filled, so there is always an empty line
                ' for the next item.
                If index = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                ' Stock on hand sums in minus out, free quantities included, for the selected cost
                ' centre, e.g. in 10, out 3, free in 2, free out 1 gives 8. With no cost centre
                ' selected, the cast throws and the outer Catch skips the rest.
                lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " And [ItemId]=" & ItemID), GQtyRound).ToString(FixQFormat)
                grd.Cell(index, SOH).Text = lblSOH.Text
                ' A zero master purchase rate is replaced by the average purchase and cost rates
                ' from purchase stock history; when no purchase rows exist, AVG is DBNull and the
                ' master values stay.
                If Val(dr.Item("PRate")) = 0 Then
                    Dim dtAvg As DataTable = obj.GetDataTable("SELECT AVG([PRate]) AS [PRate],AVG([CRate]) AS [CRate] FROM [tblStockHistory] WHERE [ItemID]=" & ItemID & " And [ParentVoucher]='Purchase'", False)
                    For Each drAvg As DataRow In dtAvg.Rows
                        If IsDBNull(drAvg.Item("PRate")) = False Then grd.Cell(index, PRat).Text = Math.Round(Val(drAvg.Item("PRate")), GPriceRound).ToString(FixPFormat)
                        If IsDBNull(drAvg.Item("CRate")) = False Then grd.Cell(index, 8).Text = Math.Round(Val(drAvg.Item("CRate")), GPriceRound).ToString(FixPFormat)
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads an item chosen by code from outside the grid. Quotes in the code are doubled for the
    ''' query, and the pair is added to the combo list so the cell text has a matching entry.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim ItemID As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            If AdvancedSearch = False Then grd.ComboBox(4).Items.Add(New ValueDescriptionPair(ItemID, DisplayMember))
            grd.Cell(grd.ActiveCell.Row, 4).Text = DisplayMember
            ItemLoad(ItemID)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Item discount amount is gross times percent over 100, e.g. 250.00 at 10 gives 25.00, always
    ''' shown with two decimals.
    ''' </summary>
    Public Sub CalculateDisPer(ByVal i As Integer)
        grd.Cell(i, 16).Text = Math.Round(Val(grd.Cell(i, groAmt).Text) * (Val(grd.Cell(i, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
    End Sub
    Public Sub CalculateRevDis(ByVal i As Integer)
        ' This is the inverse of CalculateDisPer: 25.00 * 100 / 250.00 gives 10.00. With a zero
        ' gross amount no percent can be worked out, so the percent cell is left as it is.
        If Val(grd.Cell(i, groAmt).Text) <> 0 Then grd.Cell(i, DisPer).Text = Math.Round(Val(grd.Cell(i, 16).Text) * 100 / Val(grd.Cell(i, groAmt).Text), GCurrencyRound).ToString("0.00")
    End Sub
    ''' <summary>
    ''' Gross is quantity times rate, e.g. 2 × 125.00 = 250.00; at 10% the discount is 25.00 and the
    ''' amount is 225.00.
    ''' </summary>
    Public Sub Calculation(ByVal i As Integer)
        Try
            grd.Cell(i, groAmt).Text = Math.Round(Val(grd.Cell(i, 9).Text) * Val(grd.Cell(i, Rat).Text), GCurrencyRound).ToString(FixCFormat)
            ' While the discount amount column is being edited, the typed amount is kept instead
            ' of being recomputed from the percent.
            If grd.ActiveCell.Col <> 16 Then grd.Cell(i, 16).Text = Math.Round(Val(grd.Cell(i, groAmt).Text) * (Val(grd.Cell(i, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
            Dim UnDi As Double = 0
            If Val(grd.Cell(i, 9).Text) <> 0 Then UnDi = Val(grd.Cell(i, 16).Text) / Val(grd.Cell(i, 9).Text)
            grd.Cell(i, Amt).Text = Math.Round(Val(grd.Cell(i, groAmt).Text) - Val(grd.Cell(i, 16).Text), GCurrencyRound).ToString(FixCFormat)
        Catch ex As Exception
        End Try
        ' Sits outside the Try, so the totals refresh even when a line calculation fails.
        Summation()
    End Sub
End Class
