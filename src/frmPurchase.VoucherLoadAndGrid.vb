' Loads a saved purchase voucher into the form's header controls and FlexCell grid, sets up the
' grid and footer from global settings, and recalculates rows and totals while the user edits.
' LoadData clears through NewEntry, fills header fields from tblPurchase, and appends one grid row
' per tblPurchaseDetails line. Edits flow from grid events through ItemLoad or BatchLoad into
' Calculation, which ends in Summation rewriting the footer labels and lblTotal. Row 0 is always
' the header and the last row an empty entry row, so item loops run from 1 to Rows - 2. SetWindow
' runs SetSum after fixing column visibility, because SetSum copies that visibility onto the
' footer labels.
Imports Trader.mdlMain
Imports Trader.mdlFunctions
Imports System.IO.StringReader

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column indexes, with row 0 as the header row. Columns 1 to 7 are used by number instead
    ''' (1 ItemID, 2 Item Code, 3 Item Name, 4 Serial No, 5 BatchId, 6 Batch Code, 7 Size). Literal
    ''' 9 and 16 mean Free and MRP. Renumbering a constant means updating those literals too.
    ''' </summary>
    ''' <summary>
    ''' BatchLoad writes the PRate, CRate and SRate prices to literal columns 11, 12 and 14. These
    ''' must stay equal to PRat, CRat and Rat.
    ''' </summary>
    ''' <summary>
    ''' BCT holds the batch type. It is filled when a saved voucher is loaded, but its column stays
    ''' hidden.
    ''' </summary>

    Public Sub LoadData(ByVal VchID As Integer)
        ' NewEntry cuts the grid back to the header plus one blank row and zeroes the totals, so
        ' the loaded lines land above a fresh entry row; the invoice number and date it sets
        ' survive only when SOP or DNP is True.
        NewEntry()

        ' VchID is an Integer, so it is joined into the WHERE clause as a bare numeric literal.
        Dim sqlStr As String = "SELECT " _
                            & "[VchID]," _
                            & "[VchNo]," _
                            & "[RefNo]," _
                            & "[VchType]," _
                            & "[VchDate]," _
                            & "[LedgerID]," _
                            & "[Party]," _
                            & "[Qty]," _
                            & "[Free]," _
                            & "[OtherExpense]," _
                            & "[GrossAmt]," _
                            & "[Amount]," _
                            & "[MOP]," _
                            & "[TaxAmt]," _
                            & "[Free]," _
                            & "[TaxType]," _
                            & "[ItemDiscount]," _
                            & "[NetAmt]," _
                            & "[Narration]," _
                            & "[SalesManID]," _
                            & "[SalesMan]," _
                            & "[CostCenterId]," _
                            & "[CostCenter]," _
                            & "[DiscountPer]," _
                            & "[Discount]," _
                            & "[InvDisPer]," _
                            & "[InvDiscount]," _
                            & "[TaxableAmt]," _
                            & "[NonTaxableAmt]," _
                            & "[CustomsDuty]," _
                            & "[FreightCharge]," _
                            & "[Costfactor]," _
                            & "[RoundOff]," _
                            & "[BillAmount]," _
                            & "[LPONo]," _
                            & "[Cancelled] " _
                        & "FROM [tblPurchase] " _
                        & "WHERE [VchID]=" & VchID

        Dim ds As DataSet = obj.ExcuteSelectQuery(sqlStr, False)

        ' Each returned row writes the same controls, so with several rows the last wins, and with
        ' none the form stays as NewEntry left it.
        For Each row As DataRow In ds.Tables(0).Rows
            ' When SOP or DNP is True, the invoice number and date keep the values NewEntry gave
            ' them instead of the saved ones.
            If SOP = False And DNP = False Then
                txtInvNo.Text = row.Item("VchNo").ToString
                ' CDate parses the text form of the stored date with the current culture, the same
                ' culture ToString used.
                dtpDate.Value = CDate(row.Item("VchDate").ToString)
            End If
            txtRefNo.Text = row.Item("RefNo").ToString
            cboMOP.Text = row.Item("MOP").ToString
            cboTaxType.Text = row.Item("TaxType").ToString
            ' Totals are shown as stored, not recomputed; for example with GQtyRound = 2 a stored
            ' 3.456 shows as 3.46 in FixQFormat.
            lblQty.Text = Math.Round(Val(row.Item("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(row.Item("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(row.Item("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The item discount is formatted with a fixed "0.00" and is not passed through
            ' GCurrencyRound, unlike the other amounts.
            lblItemDiscount.Text = Val(row.Item("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(row.Item("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Val(row.Item("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(Val(row.Item("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Val(row.Item("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = Math.Round(Val(row.Item("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            cboSalesMan.Text = row.Item("SalesMan").ToString
            cboCostCenter.Text = row.Item("CostCenter").ToString

            ' Expense, duty and freight boxes use "0.00" so they match the defaults NewEntry
            ' writes.
            txtOtherExpense.Text = Val(row.Item("OtherExpense")).ToString("0.00")

            txtCustomsDuty.Text = Val(row.Item("CustomsDuty")).ToString("0.00")
            txtFreightCharge.Text = Val(row.Item("FreightCharge")).ToString("0.00")

            txtDiscountPer.Text = row.Item("DiscountPer").ToString
            txtDiscount.Text = Val(row.Item("Discount")).ToString("0.00")
            txtRoundOff.Text = row.Item("RoundOff").ToString
            txtNarration.Text = row.Item("Narration").ToString
            ' The bill amount uses its own rounding and format, the same pair Summation applies as
            ' its last step.
            lblTotal.Text = Math.Round(Val(row.Item("BillAmount")), GBillAmountRound).ToString(FixBFormat)
            ' For Credit the party is always shown; for any other mode the "<GENERAL SUPPLIER>"
            ' placeholder is skipped, leaving cboParty blank as NewEntry set it.
            If row.Item("MOP").ToString = "Credit" Then
                cboParty.Text = row.Item("Party").ToString
            Else
                If row.Item("Party").ToString <> "<GENERAL SUPPLIER>" Then
                    cboParty.Text = row.Item("Party").ToString
                End If
            End If
            ' Costfactor and LPONo may be NULL; skipping them keeps the NewEntry defaults "0.00"
            ' and "".
            If IsDBNull(row.Item("Costfactor")) = False Then
                txtCostFactor.Text = Val(row.Item("Costfactor")).ToString("0.00")
            End If
            If IsDBNull(row.Item("LPONo")) = False Then
                txtLPONo.Text = row.Item("LPONo").ToString
            End If

            ' InvDisPer is assigned as a number and converted implicitly, so 5 shows as "5", not
            ' "5.00".
            If IsDBNull(row.Item("InvDisPer")) = False Then txtInvDisPer.Text = Val(row.Item("InvDisPer"))
            If IsDBNull(row.Item("InvDiscount")) = False Then txtInvDiscount.Text = Math.Round(Val(row.Item("InvDiscount")), GCurrencyRound).ToString(FixCFormat)
        Next

        ' Ordering by SlNo puts the lines in the grid in the order they were saved.
        sqlStr = "SELECT " _
                    & "[VchID]," _
                        & "[ItemID]," _
                        & "[ItemCode]," _
                        & "[ItemName]," _
                        & "[SerialNo]," _
                        & "[BatchId]," _
                        & "[BatchType]," _
                        & "[BatchCode]," _
                        & "[ExpDate]," _
                        & "[Size]," _
                        & "[Qty]," _
                        & "[PRate]," _
                        & "[CRate]," _
                        & "[SRate]," _
                        & "[MRP]," _
                        & "[TaxPer]," _
                        & "[TaxAmount]," _
                        & "[Amount]," _
                        & "[Free]," _
                        & "[TaxInclusive]," _
                        & "[blnExp]," _
                        & "[DiscountPer]," _
                        & "[DiscountAmt]," _
                        & "[TaxableAmt]," _
                        & "[NonTaxableAmt]," _
                        & "[NetAmt]," _
                        & "[GrossAmt]," _
                        & "[Unit] " _
                        & "FROM [tblPurchaseDetails] " _
                        & "WHERE [VchID]=" & VchID & " " _
                        & "ORDER BY [SlNo]"

        ds = obj.ExcuteSelectQuery(sqlStr, False)

        ' Row 1 is the first item row, directly under the header.
        Dim i As Integer = 1
        Dim rowCount As Integer = ds.Tables(0).Rows.Count
        ' After NewEntry the grid has 2 rows, so adding N gives N + 2: lines fill rows 1 to N and
        ' row N + 1 stays the blank entry row. For example, 3 lines make Rows 5, with rows 1–3
        ' filled and row 4 empty.
        grd.Rows = grd.Rows + rowCount

        For Each row As DataRow In ds.Tables(0).Rows
            grd.Cell(i, 1).Text = row.Item("ItemID").ToString
            grd.Cell(i, 2).Text = row.Item("ItemCode").ToString
            grd.Cell(i, 3).Text = row.Item("ItemName").ToString
            grd.Cell(i, 4).Text = row.Item("SerialNo").ToString
            grd.Cell(i, 5).Text = row.Item("BatchId").ToString
            ' The batch type goes into BCT, a column SetWindow keeps hidden.
            grd.Cell(i, BCT).Text = row.Item("BatchType").ToString
            grd.Cell(i, 6).Text = row.Item("BatchCode").ToString
            ' Prices are rounded to GPriceRound here, while ItemLoad and BatchLoad write them
            ' unrounded.
            grd.Cell(i, PRat).Text = Math.Round(Val(row.Item("PRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, CRat).Text = Math.Round(Val(row.Item("CRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, Rat).Text = Math.Round(Val(row.Item("SRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(i, 16).Text = Math.Round(Val(row.Item("MRP")), GPriceRound).ToString(FixPFormat)

            ' Calculation is not called while loading, so each row shows its saved amounts, and
            ' the footer keeps the header totals read above.
            grd.Cell(i, Qty).Text = Math.Round(Val(row.Item("Qty")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, Free).Text = Math.Round(Val(row.Item("Free")), GQtyRound).ToString(FixQFormat)
            grd.Cell(i, GroAmt).Text = Math.Round(Val(row.Item("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, DisPer).Text = row.Item("DiscountPer").ToString
            grd.Cell(i, DisAmt).Text = Val(row.Item("DiscountAmt")).ToString("0.00")
            grd.Cell(i, EXD).Text = row.Item("ExpDate").ToString
            grd.Cell(i, 7).Text = row.Item("Size").ToString
            grd.Cell(i, Amt).Text = Math.Round(Val(row.Item("Amount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, txbl).Text = Math.Round(Val(row.Item("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, Ntxbl).Text = Math.Round(Val(row.Item("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, TPer).Text = row.Item("TaxPer").ToString
            grd.Cell(i, TaxAmt).Text = Math.Round(Val(row.Item("TaxAmount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(i, NetAmt).Text = Math.Round(Val(row.Item("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            ' The stored TaxInclusive text goes into PInc, where Calculation tests for exactly
            ' "True" to take tax out of the amount.
            grd.Cell(i, PInc).Text = row.Item("TaxInclusive").ToString
            grd.Cell(i, Exp).Text = row.Item("blnExp").ToString
            ' A NULL unit leaves the Unit cell blank rather than writing an empty string.
            If IsDBNull(row.Item("Unit")) = False Then grd.Cell(i, Unt).Text = row.Item("Unit").ToString

            i = i + 1
        Next
    End Sub
    ''' <summary>
    ''' Sets the title, grid headers, widths, visibility, editors and masks, lays out the footer,
    ''' limits the date, and then starts a fresh entry before GetWindow; any failure in the outer
    ''' block is reported in a message box.
    ''' </summary>
    Public Sub SetWindow()
        Try
            ' VchType is also the key NewEntry uses when it asks for the next voucher number.
            Me.Text = VchType
            With grd
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 6).Text = "Batch Code"
                .Cell(0, 2).Text = "Item Code"
                .Cell(0, 3).Text = "Item Name"
                .Cell(0, 4).Text = "Serial No"

                .Cell(0, 16).Text = "MRP"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, Free).Text = "Free"
                .Cell(0, Unt).Text = "Unit"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, CRat).Text = "C.Rate"
                .Cell(0, Rat).Text = "S.Rate"
                .Cell(0, GroAmt).Text = "GrossAmt"

                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, EXD).Text = "Exp.Date"
                .Cell(0, 7).Text = "Size"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "Non Taxable"
                .Cell(0, TaxAmt).Text = "Tax Amount"
                .Cell(0, NetAmt).Text = "Net Amount"
                .Cell(0, BCT).Text = "BarCode Type"
                .Cell(0, NBc).Text = "New BatchCode"
                .Cell(0, PInc).Text = "PInc"
                .Cell(0, SRP).Text = "%"
                .Cell(0, MEP).Text = "%"
                .Cell(0, SMP).Text = "-%"
            End With
            With grd
                .Column(2).Width = 200
                .Column(3).Width = 150
                .Column(4).Width = 130
                .Column(6).Width = 125
                .Column(TaxAmt).Width = 90
                .Column(NetAmt).Width = 100
                .Column(7).Width = 50

                .Column(SRP).Width = 40
                .Column(MEP).Width = 40
                .Column(SMP).Width = 40

                ' Columns are hidden first and then re-shown below according to the feature flags,
                ' so a flag that is off leaves its column hidden.
                .Column(PInc).Visible = False
                .Column(1).Visible = False
                .Column(BCT).Visible = False
                .Column(NBc).Visible = False
                .Column(5).Visible = False
                .Column(Unt).Visible = False
                .Column(GroAmt).Visible = False
                .Column(SRP).Visible = False
                .Column(MEP).Visible = False
                .Column(SMP).Visible = False
                .Column(Ntxbl).Visible = False
                .Column(6).Visible = False
                .Column(Amt).Visible = False
                .Column(9).Visible = False
                .Column(DisPer).Visible = False
                .Column(DisAmt).Visible = False
                .Column(EXD).Visible = False
                .Column(Exp).Visible = False
                .Column(16).Visible = False
                .Column(TPer).Visible = False

                ' In barcode mode the batch code column becomes an autocomplete combo; a pick in
                ' it reaches BatchLoad through grd_ComboClick.
                If BarCode = True Then
                    .Column(6).Visible = True
                    .Column(6).CellType = FlexCell.CellTypeEnum.ComboBox
                    .ComboBox(6).AutoComplete = True
                End If

                ' The Size column is hidden first, then shown as a combo only when GSize is set.
                .Column(7).Visible = False
                If GSize = True Then
                    .Column(7).Visible = True
                    .Column(7).CellType = FlexCell.CellTypeEnum.ComboBox
                    .ComboBox(7).AutoComplete = True
                End If
                ' Column 9 (Free) and the item discount columns follow their flags; SetSum reads
                ' these states to decide which footer labels show.
                .Column(9).Visible = GFree
                .Column(DisPer).Visible = GItemDiscount
                .Column(DisAmt).Visible = GItemDiscount
                ' Without advanced search the item code column is a combo whose items
                ' grd_ComboClick casts to ValueDescriptionPair; with it, ItemLoad writes the code
                ' text itself.
                If AdvancedSearch = False Then
                    .Column(2).CellType = FlexCell.CellTypeEnum.ComboBox
                    .ComboBox(2).AutoComplete = True
                End If
                ' With expiry tracking the Exp.Date column is shown and edited with a date picker.
                If GExpiry = True Then
                    .Column(EXD).Visible = True
                    .Column(EXD).CellType = FlexCell.CellTypeEnum.DateTimePicker
                End If
                ' These two lines set the final visibility of Serial No and Size from their flags.
                .Column(4).Visible = GSerialNo
                .Column(7).Visible = GSize

                ' Computed columns and C.Rate are locked, so only Calculation, ItemLoad and
                ' BatchLoad write them.
                .Column(3).Locked = True
                .Column(GroAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(txbl).Locked = True
                .Column(Ntxbl).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(NetAmt).Locked = True
                .Column(CRat).Locked = True

                .Column(Qty).MaxLength = Unt
                ' The decimal masks take their decimal places from the same rounding settings used
                ' for display, so typed values fit the shown precision.
                .Column(Qty).Mask = FlexCell.MaskEnum.Decimal
                .Column(Qty).DecimalLength = GQtyRound
                .Column(Free).MaxLength = Unt
                .Column(Free).Mask = FlexCell.MaskEnum.Decimal
                .Column(Free).DecimalLength = GQtyRound
                .Column(PRat).MaxLength = Unt
                .Column(PRat).Mask = FlexCell.MaskEnum.Decimal
                .Column(PRat).DecimalLength = GPriceRound
                .Column(Rat).MaxLength = Unt
                .Column(Rat).Mask = FlexCell.MaskEnum.Decimal
                .Column(Rat).DecimalLength = GPriceRound
                .Column(MRP).MaxLength = Unt
                .Column(MRP).Mask = FlexCell.MaskEnum.Decimal
                .Column(MRP).DecimalLength = GPriceRound
                .Column(DisPer).MaxLength = Unt
                .Column(DisPer).Mask = FlexCell.MaskEnum.Decimal
                .Column(DisPer).DecimalLength = 2
                .Column(DisAmt).MaxLength = Unt
                .Column(DisAmt).Mask = FlexCell.MaskEnum.Decimal
                .Column(DisAmt).DecimalLength = 2

                ' Numeric columns are right-aligned so the figures line up.
                .Column(Qty).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(Free).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(PRat).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(CRat).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(Rat).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(MRP).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(GroAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(TaxAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(Amt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(DisPer).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(DisAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(txbl).Alignment = FlexCell.AlignmentEnum.RightCenter
                .Column(NetAmt).Alignment = FlexCell.AlignmentEnum.RightCenter
            End With
            ' The purchase order and receipt note pickers are enabled only when those features are
            ' on.
            cboPurchaseOrder.Enabled = GOrderProcessing
            cboReceiptNote.Enabled = GNoteProcessing
            ' The cost center starts at the logged-in default and can be changed only by ADMIN
            ' users when GLockCostCenter is off.
            cboCostCenter.Text = CostCenter
            If UserGroup <> "ADMIN" Then
                cboCostCenter.Enabled = False
            End If
            If GLockCostCenter Then
                cboCostCenter.Enabled = False
            End If
            ' The invoice discount boxes follow their feature flag.
            txtInvDisPer.Visible = GInvoiceDiscount
            txtInvDiscount.Visible = GInvoiceDiscount

            ' SetSum must come after the column visibility above, because it copies that
            ' visibility onto the footer labels.
            SetSum()
            Try
                ' DateTimePicker throws when MinDate is above MaxDate or the value falls outside
                ' them; the inner Try lets the rest of the setup run anyway.
                dtpDate.MinDate = FyStartDate
                dtpDate.MaxDate = FyEndDate
                dtpDate.Value = LoginDate

            Catch ex As Exception

            End Try
            ' NewEntry clears the grid and fields and picks the next voucher number before
            ' GetWindow runs.
            NewEntry()
            GetWindow()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors grid column visibility onto the footer label pairs, then lays out the visible value
    ''' labels left to right, each with its caption label centered above it at y = 6.
    ''' </summary>
    Public Sub SetSum()

        lblFree.Visible = grd.Column(9).Visible
        lblFree1.Visible = grd.Column(9).Visible

        lblGrossAmt.Visible = grd.Column(GroAmt).Visible
        lblGrossAmt1.Visible = grd.Column(GroAmt).Visible

        lblItemDiscount.Visible = grd.Column(DisAmt).Visible
        lblItemDiscount1.Visible = grd.Column(DisAmt).Visible

        lblAmount.Visible = grd.Column(Amt).Visible
        lblAmount1.Visible = grd.Column(Amt).Visible

        ' X starts at 7 and moves by the label width plus 1 for each placed label. For example, if
        ' lblQty is 80 wide, the next visible label goes at 88.
        Dim X As Integer = 7
        Dim Y As Integer = SRP
        Dim V As Integer = 6

        ' The quantity label is always placed first, whatever the column settings.
        lblQty.Location = New Point(X, Y)
        X = X + lblQty.Width + 1

        ' Only visible labels advance X, so a hidden one leaves no gap. For example, with lblFree
        ' 80 wide at X = 88 and lblFree1 40 wide, the caption goes at 88 + 40 - 20 = 108; the "/"
        ' is floating division, converted back to Integer for Point.
        If lblFree.Visible = True Then
            lblFree.Location = New Point(X, Y)
            lblFree1.Location = New Point(X + (lblFree.Width / 2) - (lblFree1.Width / 2), V)
            X = X + lblFree.Width + 1
        End If

        If lblGrossAmt.Visible = True Then
            lblGrossAmt.Location = New Point(X, Y)
            lblGrossAmt1.Location = New Point(X + (lblGrossAmt.Width / 2) - (lblGrossAmt1.Width / 2), V)
            X = X + lblGrossAmt.Width + 1
        End If

        If lblItemDiscount.Visible = True Then
            lblItemDiscount.Location = New Point(X, Y)
            lblItemDiscount1.Location = New Point(X + (lblItemDiscount.Width / 2) - (lblItemDiscount1.Width / 2), V)
            X = X + lblItemDiscount.Width + 1
        End If

        If lblAmount.Visible = True Then
            lblAmount.Location = New Point(X, Y)
            lblAmount1.Location = New Point(X + (lblAmount.Width / 2) - (lblAmount1.Width / 2), V)
            X = X + lblAmount.Width + 1
        End If

        ' The visibility of the taxable, non-taxable, tax and net labels is not taken from the
        ' grid here; they are placed only if already visible.
        If lblTaxableAmt.Visible = True Then
            lblTaxableAmt.Location = New Point(X, Y)
            lblTaxableAmt1.Location = New Point(X + (lblTaxableAmt.Width / 2) - (lblTaxableAmt1.Width / 2), V)
            X = X + lblTaxableAmt.Width + 1
        End If

        If lblNonTaxAmt.Visible = True Then
            lblNonTaxAmt.Location = New Point(X, Y)
            lblNonTaxAmt1.Location = New Point(X + (lblNonTaxAmt.Width / 2) - (lblNonTaxAmt1.Width / 2), V)
            X = X + lblNonTaxAmt.Width + 1
        End If

        If lblTaxAmt.Visible = True Then
            lblTaxAmt.Location = New Point(X, Y)
            lblTaxAmt1.Location = New Point(X + (lblTaxAmt.Width / 2) - (lblTaxAmt1.Width / 2), V)
            X = X + lblTaxAmt.Width + 1
        End If

        If lblNetAmt.Visible = True Then
            lblNetAmt.Location = New Point(X, Y)
            lblNetAmt1.Location = New Point(X + (lblNetAmt.Width / 2) - (lblNetAmt1.Width / 2), V)
            X = X + lblNetAmt.Width + 1
        End If

        ' The stock-on-hand label follows the last placed label.
        lblSOH.Location = New Point(X, Y)
        lblSOH1.Location = New Point(X + 5, GroAmt)

        ' These two captions are brought to the front so they draw above any sibling they overlap.
        lblGrossAmt1.BringToFront()
        lblAmount1.BringToFront()

    End Sub

    ''' <summary>
    ''' A pick in the item code combo passes the chosen ValueDescriptionPair's Value as the item id
    ''' to ItemLoad; a pick in the batch combo passes its text to BatchLoad. Any error, such as no
    ''' selection, is swallowed.
    ''' </summary>
    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            If grd.ActiveCell.Col = 2 Then
                Dim id As Integer = CInt(CType(grd.ComboBox(2).Items(grd.ComboBox(2).SelectedIndex), mdlMain.ValueDescriptionPair).Value)
                ItemLoad(id)
            End If
            If grd.ActiveCell.Col = 6 Then
                Dim code As String = grd.ComboBox(6).GetItemText(grd.ComboBox(6).SelectedIndex)
                BatchLoad(code)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub BatchLoad(ByVal BatchCode As String)
        Try
            ' Apostrophes in the code are doubled so the SQL literal stays intact; for example,
            ' AB'1 becomes 'AB''1'.
            Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [BatchId],[BatchCode],[PRate],[CRate],[SRate],[MRP] FROM [tblBatch] WHERE [BatchCode]='" & Replace(BatchCode, "'", "''") & "'", False)
            For Each row As DataRow In ds.Tables(0).Rows
                ' Writes go to the active row; if several batches share the code, the last one's
                ' prices remain, and if none match, nothing changes.
                grd.Cell(grd.ActiveCell.Row, 16).Text = row.Item("MRP").ToString
                grd.Cell(grd.ActiveCell.Row, 11).Text = row.Item("PRate").ToString
                grd.Cell(grd.ActiveCell.Row, 12).Text = row.Item("CRate").ToString
                grd.Cell(grd.ActiveCell.Row, 14).Text = row.Item("SRate").ToString
                ' The row is recomputed right away with the batch's purchase rate.
                Calculation(grd.ActiveCell.Row)

                ' Stock is the sum of QtyIN - QtyOut + FreeQtyIN - FreeQtyOut for this batch and
                ' the selected cost center. For example, 10 in, 4 out and 2 free in give 8.
                lblSOH.Text = (Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [BatchCode]='" & Replace(BatchCode, "'", "''") & "'"), GQtyRound)).ToString(FixQFormat)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the active row from the item master, shows its stock and moves focus to the quantity
    ''' cell. In barcode mode a System item gets a new batch code the way frmOpeningStock makes one.
    ''' </summary>
    Public Sub ItemLoad(ByVal ItemID As Integer)
        Try
            ' ItemID is an Integer, so it goes straight into the query; if no item matches, the
            ' loop body never runs and the row is left as it was.
            Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [ItemCode],[ItemName],[Unit],[MRP],[PRate],[CRate],[SRate],[PVAT],[BarCodeType],[BatchCode],[PIncl],[Expiry] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID, False)
            For Each row As DataRow In ds.Tables(0).Rows
                Dim r As Integer = grd.ActiveCell.Row
                grd.Cell(r, 1).Text = ItemID
                ' Without advanced search the code combo already shows the code, so only advanced
                ' search writes it.
                If AdvancedSearch = True Then grd.Cell(r, 2).Text = row("ItemCode").ToString
                grd.Cell(r, 3).Text = row("ItemName").ToString
                grd.Cell(r, 16).Text = row("MRP").ToString
                grd.Cell(r, PRat).Text = row("PRate").ToString
                grd.Cell(r, CRat).Text = row("CRate").ToString
                grd.Cell(r, Rat).Text = row("SRate").ToString
                grd.Cell(r, PInc).Text = row("PIncl").ToString
                grd.Cell(r, Exp).Text = row("Expiry").ToString
                grd.Cell(r, Unt).Text = row("Unit").ToString
                ' Tax defaults to 0 and takes the item's PVAT only when the tax type is VAT.
                grd.Cell(r, TPer).Text = 0
                If cboTaxType.Text = "VAT" Then grd.Cell(r, TPer).Text = row("PVAT").ToString
                If BarCode = True Then
                    grd.Cell(r, BCT).Text = row("BarCodeType").ToString
                    If row("BarCodeType").ToString = "System" Then
                        Dim Count As Integer = 1
                        ' Count is 1 plus the number of item rows already flagged with a new batch
                        ' code. For example, two such rows give Count 3, and the code becomes
                        ' GPrefixBatch followed by 1000 + GetBatchID(...) + 3.
                        For i As Integer = 1 To grd.Rows - 2
                            If grd.Cell(i, NBc).Text = "True" Then Count = Count + 1
                        Next
                        grd.Cell(r, 6).Text = GPrefixBatch + CStr(1000 + obj.GetBatchID("AN", "tblBatch", "System") + Count)
                        ' The NBc flag marks this row so that the next System item gets the
                        ' following number.
                        grd.Cell(r, NBc).Text = "True"
                        ' The batch combo is refilled with this item's existing batch codes,
                        ' sorted by code.
                        Dim dsBatch As DataSet = obj.ExcuteSelectQuery("SELECT [BatchCode] FROM [tblBatch] WHERE [ItemID]=" & ItemID & " ORDER BY [BatchCode]", False)
                        grd.ComboBox(6).Items.Clear()
                        For Each drBatch As DataRow In dsBatch.Tables(0).Rows
                            grd.ComboBox(6).Items.Add(drBatch("BatchCode").ToString)
                        Next
                    Else
                        ' Items that are not System use the batch code stored on the item master.
                        grd.Cell(r, 6).Text = row("BatchCode").ToString
                    End If
                End If
                ' One empty row always stays at the bottom for the next item.
                If r = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                ' No Calculation here: amounts appear once grd_KeyUp sees an edit in Qty, Free,
                ' P.Rate or a discount cell.
                grd.Cell(r, Qty).SetFocus()
                ' Stock for the whole item in the selected cost center, using the same balance
                ' formula BatchLoad uses per batch.
                lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID), GQtyRound).ToString(FixQFormat)
            Next
        Catch ex As Exception
            ' Unlike the combo and batch handlers, a failure here is shown to the user.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Works out one row from quantity, purchase rate, discount and tax (taken out of the amount
    ''' when PInc is True, added on top otherwise), then the totals.
    ''' </summary>
    Public Sub Calculation(ByVal Row As Integer)
        ' Each step reads the previous cell's formatted text back through Val, so rounding carries
        ' forward. For example, qty 10 at rate 25 gives gross 250, 10% discount gives 25, and the
        ' amount is 225; exclusive 5% tax gives 11.25 and net 236.25, while inclusive tax gives
        ' 225 × 5 / 105 = 10.71, taxable 214.29 and net 225.00.
        grd.Cell(Row, GroAmt).Text = Math.Round(Val(grd.Cell(Row, Qty).Text) * Val(grd.Cell(Row, PRat).Text), GCurrencyRound).ToString(FixCFormat)
        ' A discount amount typed by the user is kept rather than worked out from the percentage.
        If grd.ActiveCell.Col <> DisAmt Then grd.Cell(Row, DisAmt).Text = Math.Round(Val(grd.Cell(Row, GroAmt).Text) * Val(grd.Cell(Row, DisPer).Text) / 100, GCurrencyRound).ToString("0.00")
        grd.Cell(Row, Amt).Text = Math.Round(Val(grd.Cell(Row, GroAmt).Text) - Val(grd.Cell(Row, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
        Dim TaxPer As Double = Val(grd.Cell(Row, TPer).Text)
        If grd.Cell(Row, PInc).Text = "True" Then
            grd.Cell(Row, TaxAmt).Text = Math.Round(Val(grd.Cell(Row, Amt).Text) * TaxPer / (100 + TaxPer), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(Row, txbl).Text = Math.Round(Val(grd.Cell(Row, Amt).Text) - Val(grd.Cell(Row, TaxAmt).Text), GCurrencyRound).ToString(FixCFormat)
        Else
            grd.Cell(Row, TaxAmt).Text = Math.Round(Val(grd.Cell(Row, Amt).Text) * TaxPer / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(Row, txbl).Text = grd.Cell(Row, Amt).Text
        End If
        ' A zero-rated row puts its whole taxable value in Non Taxable; any taxed row writes 0
        ' there.
        If TaxPer = 0 Then grd.Cell(Row, Ntxbl).Text = grd.Cell(Row, txbl).Text Else grd.Cell(Row, Ntxbl).Text = 0
        ' Only this rounding uses AwayFromZero; the other Math.Round calls use the default to-even
        ' rule, so a midpoint such as 0.125 would go to 0.13 here but 0.12 elsewhere.
        grd.Cell(Row, NetAmt).Text = Math.Round(Val(grd.Cell(Row, txbl).Text) + Val(grd.Cell(Row, TaxAmt).Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        ' Every row change refreshes the footer totals at once.
        Summation()
    End Sub
    ''' <summary>
    ''' Totals of the item rows (row 0 is the header, the last row the empty entry row). The bill
    ''' total follows the formula of the discount and expense handlers.
    ''' </summary>
    Public Sub Summation()
        ' All accumulators start at 0, so an empty grid gives zero totals.
        Dim Q, F, G, D, A, T, X, NT, N As Double
        For i As Integer = 1 To grd.Rows - 2
            ' The quantity total includes free units. For example, qty 10 with 2 free shows 12 in
            ' lblQty and 2 in lblFree.
            Q += Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(i, Free).Text)
            F += Val(grd.Cell(i, Free).Text)
            G += Val(grd.Cell(i, GroAmt).Text)
            D += Val(grd.Cell(i, DisAmt).Text)
            A += Val(grd.Cell(i, Amt).Text)
            T += Val(grd.Cell(i, TaxAmt).Text)
            ' Zero-rated rows count in the non-taxable total only.
            If Val(grd.Cell(i, TPer).Text) <> 0 Then X += Val(grd.Cell(i, txbl).Text)
            ' The non-taxable total adds the Ntxbl cells, which Calculation fills only for
            ' zero-rated rows.
            NT += Val(grd.Cell(i, Ntxbl).Text)
            N += Val(grd.Cell(i, NetAmt).Text)
        Next
        lblQty.Text = Math.Round(Q, GQtyRound).ToString(FixQFormat)
        lblFree.Text = Math.Round(F, GQtyRound).ToString(FixQFormat)
        lblGrossAmt.Text = Math.Round(G, GCurrencyRound).ToString(FixCFormat)
        lblItemDiscount.Text = D.ToString("0.00")
        lblAmount.Text = Math.Round(A, GCurrencyRound).ToString(FixCFormat)
        lblTaxAmt.Text = Math.Round(T, GCurrencyRound).ToString(FixCFormat)
        lblTaxableAmt.Text = Math.Round(X, GCurrencyRound).ToString(FixCFormat)
        lblNonTaxAmt.Text = Math.Round(NT, GCurrencyRound).ToString(FixCFormat)
        lblNetAmt.Text = Math.Round(N, GCurrencyRound).ToString(FixCFormat)
        ' Bill total = net − bill discount + round off. For example, 236.25 − 6.25 + 0 = 230.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        ' Other expense and freight are added only when GIncludeExpense is set; continuing the
        ' example, 20 + 10 makes 260. Customs duty is never added here.
        If GIncludeExpense = True Then lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        ' The final bill rounding uses GBillAmountRound and FixBFormat, the same pair LoadData
        ' uses.
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub
    ''' <summary>
    ''' Clears the voucher for a new entry. SOP and DNP are kept, because LoadData clears through
    ''' here while a purchase order or receipt note is being taken over.
    ''' </summary>
    Public Sub NewEntry()
        ' Going down to 1 row drops every item row; going back to 2 adds one new blank entry row
        ' under the header.
        grd.Rows = 1
        grd.Rows = 2
        lblSOH.Text = "0.00"
        txtOtherExpense.Text = "0.00"
        txtCustomsDuty.Text = "0.00"
        txtFreightCharge.Text = "0.00"
        txtCostFactor.Text = "0.00"
        txtDiscountPer.Text = "0.00"
        txtDiscount.Text = "0.00"
        txtInvDisPer.Text = "0.00"
        txtInvDiscount.Text = "0.00"
        txtRoundOff.Text = "0.00"
        ' Summation runs after the boxes are reset, so the footer and lblTotal show zero for the
        ' empty grid.
        Summation()
        txtNarration.Text = ""
        txtLPONo.Text = ""
        ' Both numbers start as the next one of this voucher type, as Bind lists it.
        txtRefNo.Text = obj.GetVchID("AN", "tblPurchase", VchType).ToString
        ' The invoice number starts equal to the reference number.
        txtInvNo.Text = txtRefNo.Text
        cboParty.Text = ""
        lblLedgerBalance.Text = ""
        strSql = ""
        Try
            ' Assigning a LoginDate outside the picker's range throws; the error is ignored and
            ' the previous date stays.
            dtpDate.Value = LoginDate
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        ' F8 deletes the current item row; the header and the entry row stay.
        If e.KeyCode = Keys.F8 Then
            ' Only item rows can be deleted; for example, with Rows = 5 that means rows 1 to 3.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
                ' Deleting a row leaves the other rows' amounts unchanged, so only the totals are
                ' recomputed.
                Summation()
            End If
        End If
    End Sub
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        ' Quantity, free, rate and discount changes recompute the row.
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            ' S.Rate, MRP and the hidden tax cells do not trigger a recompute; Free is listed
            ' because Summation counts it, although Calculation does not read it.
            Select Case grd.ActiveCell.Col
                Case Qty, Free, PRat, DisPer, DisAmt
                    Calculation(grd.ActiveCell.Row)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Looks in dtBatch, the batches SaveBill read for the voucher's batch codes.
    ''' </summary>
    Function CheckBatchExist(ByVal BatchCode As String) As Boolean
        ' The comparison ignores case and keeps scanning after a match; an empty dtBatch returns
        ' the default False.
        For Each dr As DataRow In dtBatch.Rows
            If dr("BatchCode").ToString.ToUpper = BatchCode.ToUpper Then CheckBatchExist = True
        Next
    End Function
    ''' <summary>
    ''' True when dtBatch holds the batch code for another item.
    ''' </summary>
    Function CheckDuplicateExist(ByVal BatchCode As String, ByVal ItemID As Integer) As Boolean
        ' True when the code matches while ignoring case and the row's ItemID differs. For
        ' example, "ab1" for item 5 against a row "AB1" for item 7 gives True, and the same item
        ' gives False.
        For Each dr As DataRow In dtBatch.Rows
            If dr("BatchCode").ToString.ToUpper = BatchCode.ToUpper And Val(dr("ItemID")) <> ItemID Then CheckDuplicateExist = True
        Next
    End Function
End Class
