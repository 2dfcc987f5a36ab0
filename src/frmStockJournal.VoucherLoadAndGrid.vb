' Loads a saved stock journal voucher into the form and sets up the item grid for the kind of
' voucher the form is serving. LoadData reads one voucher's header row and then its detail rows
' through obj.ExcuteSelectQuery. It rounds and formats each number with the global rounding
' settings, then writes it to labels, text boxes and grid cells. SetWindow titles the form and
' captions and hides grid columns. It then branches on ParentVoucher (SalesReturn, PurchaseReturn,
' OpeningStock, PhysicalStock) to pick the active quantity, free, rate and tax-inclusive columns
' and the visible total controls. Both methods call NewEntry: LoadData at its start, SetWindow
' after its column mapping is in place.
Imports System.Data.SqlClient
Imports System.Math
Imports BarcodeLib

Partial Public Class frmStockJournal
    Inherits Form

#Region "Form Level Variable Declaration"

#End Region

    ''' <summary>
    ''' Resets the form through NewEntry, then fills it from tblStockJournal and
    ''' tblStockJournalDetails for VchID. The id is an Integer, so it is concatenated directly into
    ''' both queries.
    ''' </summary>
    Public Sub LoadData(VchID As Integer)
        NewEntry()
        Dim strSQL As String = "SELECT [VchNo],[VchType],[VchDate],[StockDate],[TaxType],[MOP],[TaxMode],[LedgerId],[Party],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[GrossAmt],[ItemDiscount],[Amount],[TaxableAmt],[NonTaxableAmt],[TaxAmt],[NetAmt],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[OtherExpense],[RoundOff],[InvDisPer],[InvDiscount],[BillAmount],[Narration],[Cancelled],[UserId],[Date],[Processed] FROM [tblStockJournal] WHERE [VchID]=" & VchID
        Dim ds As DataSet = obj.ExcuteSelectQuery(strSQL, False)
        Dim dR As DataRow
        Dim intRow As Integer
        ' One header row is expected per VchID. With no row, every header control keeps what
        ' NewEntry left. With several rows, the last one read overwrites the earlier ones.
        For Each dR In ds.Tables(0).Rows
            txtInvNo.Text = dR("VchNo").ToString
            ' The date goes through its string form, so CDate parses it with the current culture's
            ' date format.
            dtpDate.Value = CDate(dR("VchDate").ToString)
            cboTaxType.Text = dR("TaxType").ToString
            cboMOP.Text = dR("MOP").ToString
            ' Quantities are rounded to GQtyRound places before FixQFormat formats them: with
            ' GQtyRound = 2, a stored 12.3456 becomes 12.35.
            lblQtyIn.Text = Round(Val(dR("QtyIN")), GQtyRound).ToString(FixQFormat)
            lblQtyOut.Text = Round(Val(dR("QtyOut")), GQtyRound).ToString(FixQFormat)
            lblFreeIn.Text = Round(Val(dR("FreeIN")), GQtyRound).ToString(FixQFormat)
            lblFreeOut.Text = Round(Val(dR("FreeOut")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Round(Val(dR("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            ' ItemDiscount, Discount and OtherExpense skip GCurrencyRound and always show two
            ' decimals through the fixed "0.00" pattern.
            lblItemDiscount.Text = Val(dR("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Round(Val(dR("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Round(Val(dR("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Round(Val(dR("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Round(Val(dR("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = Round(Val(dR("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            cboSalesMan.Text = dR("SalesMan").ToString
            cboCostCenter.Text = dR("CostCenter").ToString
            ' DiscountPer and RoundOff are copied as stored, with no rounding or formatting.
            txtDiscountPer.Text = dR("DiscountPer").ToString
            txtDiscount.Text = Val(dR("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(dR("OtherExpense")).ToString("0.00")
            txtRoundOff.Text = dR("RoundOff").ToString()
            txtNarration.Text = dR("Narration").ToString()
            ' The bill total has its own rounding and format settings, GBillAmountRound and
            ' FixBFormat, separate from the other currency fields.
            lblTotal.Text = Round(Val(dR("BillAmount")), GBillAmountRound).ToString(FixBFormat)
            ' A credit voucher always shows its party. Otherwise the placeholder party, "<GENERAL
            ' CUSTOMER>" for SalesReturn and "<GENERAL SUPPLIER>" for every other ParentVoucher,
            ' is not copied, so cboParty keeps its prior text. Example: a cash PurchaseReturn
            ' saved with "<GENERAL SUPPLIER>" leaves cboParty untouched.
            If ParentVoucher = "SalesReturn" Then
                If dR("MOP").ToString = "Credit" Then
                    cboParty.Text = dR("Party").ToString
                Else
                    If dR("Party").ToString <> "<GENERAL CUSTOMER>" Then
                        cboParty.Text = dR("Party").ToString
                    End If
                End If
            Else
                If dR("MOP").ToString = "Credit" Then
                    cboParty.Text = dR("Party").ToString
                Else
                    If dR("Party").ToString <> "<GENERAL SUPPLIER>" Then
                        cboParty.Text = dR("Party").ToString
                    End If
                End If
            End If
            ' These two header fields are the only ones checked for DBNull; when a value is null,
            ' the box keeps its previous text.
            If IsDBNull(dR("InvDiscount")) = False Then txtInvDiscount.Text = Round(Val(dR("InvDiscount")), GCurrencyRound).ToString(FixCFormat)
            If IsDBNull(dR("InvDisPer")) = False Then txtInvDisPer.Text = CStr(Val(dR("InvDisPer")))
        Next
        ' Ordering by SlNo keeps the grid rows in the saved line order.
        strSQL = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[SerialNo],[QtyIN],[QtyOut],[FreeOut],[FreeIn],[PRate],[CRate],[SRate],[MRP],[Size],[GrossAmt],[DiscountPer],[DiscountAmt],[ExpDate],[Amount],[TaxableAmt],[NonTaxableAmt],[TaxPer],[TaxAmount],[NetAmt],[TaxInclusive],[PIncl],[SIncl],[blnExp],[Unit],[SUnit],[CRatio],[blnSU] FROM [tblStockJournalDetails] WHERE [VchID]=" & VchID & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(strSQL, False)
        ' Grid row 0 holds the captions that SetWindow writes, so detail lines start at row 1.
        intRow = 1
        For Each dR In ds.Tables(0).Rows
            ' flgLoad stays True for the whole grid fill and is cleared only after the loop ends.
            flgLoad = True
            ' The literal column numbers match SetWindow's captions: 2 BatchCode, 4 Item Code, 5
            ' Item Name, 6 Serial No, 7 Qty IN, 8 Qty Out, 9 Free In. Columns 1 and 3 receive the
            ' batch and item ids, and SetWindow hides both.
            grd.Cell(intRow, 1).Text = dR("BatchId").ToString
            grd.Cell(intRow, BCT).Text = dR("BatchType").ToString
            grd.Cell(intRow, 2).Text = dR("BatchCode").ToString
            grd.Cell(intRow, 3).Text = dR("ItemId").ToString
            grd.Cell(intRow, 4).Text = dR("ItemCode").ToString
            grd.Cell(intRow, 5).Text = dR("ItemName").ToString
            grd.Cell(intRow, 6).Text = dR("SerialNo").ToString
            grd.Cell(intRow, 7).Text = Round(Val(dR("QtyIN")), GQtyRound).ToString(FixQFormat)
            grd.Cell(intRow, 8).Text = Round(Val(dR("QtyOut")), GQtyRound).ToString(FixQFormat)
            grd.Cell(intRow, 9).Text = Round(Val(dR("FreeIn")), GQtyRound).ToString(FixQFormat)
            grd.Cell(intRow, FreeOut).Text = Round(Val(dR("FreeOut")), GQtyRound).ToString(FixQFormat)
            ' Rates use GPriceRound and FixPFormat, while amounts below use GCurrencyRound and
            ' FixCFormat, mirroring the split in the header.
            grd.Cell(intRow, PRat).Text = Round(Val(dR("PRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(intRow, CRat).Text = Round(Val(dR("CRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(intRow, SRat).Text = Round(Val(dR("SRate")), GPriceRound).ToString(FixPFormat)
            grd.Cell(intRow, MRP).Text = Round(Val(dR("MRP")), GPriceRound).ToString(FixPFormat)
            grd.Cell(intRow, Sze).Text = dR("Size").ToString
            grd.Cell(intRow, GroAmt).Text = Round(Val(dR("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(intRow, DisPer).Text = dR("DiscountPer").ToString
            grd.Cell(intRow, DisAmt).Text = Val(dR("DiscountAmt")).ToString("0.00")
            grd.Cell(intRow, EXD).Text = dR("ExpDate").ToString
            grd.Cell(intRow, Amt).Text = Round(Val(dR("Amount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(intRow, txbl).Text = Round(Val(dR("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(intRow, Ntxbl).Text = Round(Val(dR("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(intRow, TPer).Text = dR("TaxPer").ToString
            grd.Cell(intRow, TaxAmt).Text = Round(Val(dR("TaxAmount")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(intRow, NetAmt).Text = Round(Val(dR("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(intRow, TaxInc).Text = dR("TaxInclusive").ToString
            grd.Cell(intRow, PInc).Text = dR("PIncl").ToString
            grd.Cell(intRow, SInc).Text = dR("SIncl").ToString
            grd.Cell(intRow, Exp).Text = dR("blnExp").ToString
            ' The unit columns accept nulls; a null leaves that cell unwritten.
            If IsDBNull(dR("Unit")) = False Then grd.Cell(intRow, Unt).Text = dR("Unit").ToString
            If IsDBNull(dR("CRatio")) = False Then grd.Cell(intRow, Rto).Text = dR("CRatio").ToString
            If IsDBNull(dR("SUnit")) = False Then grd.Cell(intRow, SUnt).Text = dR("SUnit").ToString
            If IsDBNull(dR("blnSU")) = False Then grd.Cell(intRow, bSU).Text = dR("blnSU").ToString
            intRow += 1
            ' Each line is written into row intRow before the row count grows, so the grid ends
            ' with one more row per loaded line than it started with.
            grd.Rows += 1
        Next
        flgLoad = False
    End Sub

    ''' <summary>
    ''' Sets the form title to VchName and lays out the grid and the totals panel for ParentVoucher.
    ''' Everything runs inside one Try, so any exception shows its message and skips the remaining
    ''' steps, including NewEntry and GetWindow.
    ''' </summary>
    Public Sub SetWindow()
        Me.Text = VchName
        Try
            With grd
                ' Captions go in row 0, the header row that LoadData never overwrites. Columns SRP
                ' and 16 both show "%".
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 2).Text = "BatchCode"
                .Cell(0, 4).Text = "Item Code"
                .Cell(0, 5).Text = "Item Name"
                .Cell(0, 6).Text = "Serial No"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, 7).Text = "Qty IN"
                .Cell(0, 8).Text = "Qty Out"
                .Cell(0, 9).Text = "Free In"
                .Cell(0, FreeOut).Text = "Free Out"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, SRP).Text = "%"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, 16).Text = "%"
                .Cell(0, Sze).Text = "Size"
                .Cell(0, GroAmt).Text = "Gross Amount"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, EXD).Text = "Exp.Date"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, txbl).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "Non Taxable"
                .Cell(0, TaxAmt).Text = "Tax Amount"
                .Cell(0, NetAmt).Text = "Net Amount"
                .Cell(0, SOH).Text = "SOH"
                .Cell(0, Unt).Text = "Unit"
                .Cell(0, Rto).Text = "C.Ratio"
                .Cell(0, SUnt).Text = "S.Unit"
                .Cell(0, bSU).Text = "bSU"
            End With
            With grd
                ' Every optional column starts hidden here, and the ParentVoucher branch below
                ' reveals the ones that voucher needs.
                .Column(7).Visible = False
                .Column(8).Visible = False
                .Column(9).Visible = False
                .Column(FreeOut).Visible = False
                .Column(PInc).Visible = False
                .Column(SInc).Visible = False
                .Column(3).Visible = False
                .Column(1).Visible = False
                .Column(BCT).Visible = False
                .Column(2).Visible = False
                .Column(Amt).Visible = False
                .Column(GroAmt).Visible = False
                .Column(Ntxbl).Visible = False
                .Column(CRat).Visible = False
                .Column(MRP).Visible = False
                .Column(SRP).Visible = False
                .Column(16).Visible = False
                .Column(EXD).Visible = False
                .Column(Exp).Visible = False
                .Column(TPer).Visible = False
                ' Size, Serial No and Unit visibility follow the global switches GSize, GSerialNo
                ' and GSalesUnit.
                .Column(Sze).Visible = GSize
                .Column(SOH).Visible = False
                .Column(6).Visible = GSerialNo
                .Column(Unt).Visible = GSalesUnit
                .Column(SUnt).Visible = False
                .Column(Rto).Visible = False
                .Column(bSU).Visible = False
                ' PurchaseReturn shows the outward quantity and free columns and hides the sale
                ' rate. SalesReturn shows the inward columns and hides the purchase rate.
                If ParentVoucher = "PurchaseReturn" Then
                    .Column(8).Visible = True
                    .Column(FreeOut).Visible = True
                    .Column(SRat).Visible = False
                ElseIf ParentVoucher = "SalesReturn" Then
                    .Column(7).Visible = True
                    .Column(9).Visible = True
                    .Column(PRat).Visible = False
				ElseIf ParentVoucher = "OpeningStock" Then
					.Column(7).Visible = True
					.Column(8).Visible = True
					.Column(9).Visible = True
					.Column(FreeOut).Visible = True
					.Column(GroAmt).Visible = True

					.Column(DisPer).Visible = False
					.Column(DisAmt).Visible = False
					.Column(Amt).Visible = False
					.Column(txbl).Visible = False
					.Column(Ntxbl).Visible = False
					.Column(NetAmt).Visible = False
					.Column(GroAmt).Width = 100
					lblMOP.Visible = False
					cboMOP.Visible = False
					lblTaxType.Visible = False
					cboTaxType.Visible = False
					lblParty.Visible = False
					cboParty.Visible = False

					cboTaxType.SelectedIndex = 0

					btnRateAutoCal.Visible = True
				ElseIf ParentVoucher = "PhysicalStock" Then
					.Column(7).Visible = True
					.Column(8).Visible = True
					.Column(9).Visible = True
					.Column(FreeOut).Visible = True
					.Column(GroAmt).Visible = True

					.Column(DisPer).Visible = False
					.Column(DisAmt).Visible = False
					.Column(Amt).Visible = False
					.Column(txbl).Visible = False
					.Column(Ntxbl).Visible = False
					.Column(NetAmt).Visible = False
					.Column(TaxAmt).Visible = False
					.Column(GroAmt).Visible = False
					.Column(Amt).Visible = True
					.Column(Amt).Width = 100
					lblMOP.Visible = False
					cboMOP.Visible = False
					lblTaxType.Visible = False
					cboTaxType.Visible = False
					lblParty.Visible = False
					cboParty.Visible = False

					cboTaxType.SelectedIndex = 0

					.Column(SOH).Visible = True
				Else
				End If
                .Column(4).Width = 200
                .Column(5).Width = 150
                .Column(2).Width = 150
                .Column(TaxAmt).Width = 90
                .Column(NetAmt).Width = 100
                .Column(SRP).Width = 40
                .Column(16).Width = 40
                .Column(Sze).Width = 50
                .Column(6).Width = 130
                ' In barcode mode the BatchCode column appears and Item Code is locked. Otherwise
                ' Item Code becomes an autocomplete combobox, unless AdvancedSearch is on, which
                ' leaves it a plain cell.
                If BarCode = True Then
                    .Column(2).Visible = True
                    .Column(4).Locked = True
                Else
                    If AdvancedSearch Then
                    Else
                        .Column(4).CellType = FlexCell.CellTypeEnum.ComboBox
                        .ComboBox(4).AutoComplete = True
                    End If
                End If
                ' This runs after the ParentVoucher branch, so GFree = False hides the free
                ' columns even when OpeningStock or PhysicalStock has just shown them.
                ' GItemDiscount overrides the discount columns in the same way.
                If GFree = False Then
                    .Column(9).Visible = False
                    .Column(FreeOut).Visible = False
                End If
                If GItemDiscount = False Then
                    .Column(DisPer).Visible = False
                    .Column(DisAmt).Visible = False
                End If
                ' Only return vouchers get the expiry date picker and the serial number combobox.
                If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                    If GExpiry = True Then
                        .Column(EXD).Visible = True
                        .Column(EXD).CellType = FlexCell.CellTypeEnum.DateTimePicker
                    End If
                    If GSerialNo = True Then
                        .Column(6).CellType = FlexCell.CellTypeEnum.ComboBox
                        .ComboBox(6).AutoComplete = True
                    End If
                End If
                ' Computed columns are locked against editing. Unit is unlocked only for
                ' SalesReturn with GSalesUnit on.
                .Column(5).Locked = True
                .Column(GroAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(txbl).Locked = True
                .Column(Ntxbl).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(NetAmt).Locked = True
                .Column(Unt).Locked = True
                If ParentVoucher = "SalesReturn" Then
                    If GSalesUnit = True Then
                        .Column(Unt).CellType = FlexCell.CellTypeEnum.ComboBox
                        .ComboBox(Unt).AutoComplete = True
                        .Column(Unt).Locked = False
                    End If
                End If
                .Column(7).MaxLength = FreeOut
                ' Each numeric mask's DecimalLength matches the rounding LoadData uses for that
                ' kind of value: GQtyRound for quantities, GPriceRound for rates and 2 for
                ' percentages and discounts.
                .Column(7).Mask = FlexCell.MaskEnum.Numeric
                .Column(7).DecimalLength = GQtyRound
                .Column(8).MaxLength = FreeOut
                .Column(8).Mask = FlexCell.MaskEnum.Numeric
                .Column(8).DecimalLength = GQtyRound
                .Column(DisPer).MaxLength = FreeOut
                .Column(DisPer).Mask = FlexCell.MaskEnum.Numeric
                .Column(DisPer).DecimalLength = 2
                .Column(DisAmt).MaxLength = FreeOut
                .Column(DisAmt).Mask = FlexCell.MaskEnum.Numeric
                .Column(DisAmt).DecimalLength = 2
                .Column(9).MaxLength = FreeOut
                .Column(9).Mask = FlexCell.MaskEnum.Numeric
                .Column(9).DecimalLength = GQtyRound
                .Column(FreeOut).MaxLength = FreeOut
                .Column(FreeOut).Mask = FlexCell.MaskEnum.Numeric
                .Column(FreeOut).DecimalLength = GQtyRound
                .Column(PRat).MaxLength = FreeOut
                .Column(PRat).Mask = FlexCell.MaskEnum.Numeric
                .Column(PRat).DecimalLength = GPriceRound
                .Column(SRat).MaxLength = FreeOut
                .Column(SRat).Mask = FlexCell.MaskEnum.Numeric
                .Column(SRat).DecimalLength = GPriceRound
                .Column(SRP).MaxLength = FreeOut
                .Column(SRP).Mask = FlexCell.MaskEnum.Numeric
                .Column(SRP).DecimalLength = 2
                .Column(16).MaxLength = FreeOut
                .Column(16).Mask = FlexCell.MaskEnum.Numeric
                .Column(16).DecimalLength = 2
                .Column(7).Alignment = FreeOut
                .Column(8).Alignment = FreeOut
                .Column(9).Alignment = FreeOut
                .Column(FreeOut).Alignment = FreeOut
                .Column(PRat).Alignment = FreeOut
                .Column(SRat).Alignment = FreeOut
                .Column(MRP).Alignment = FreeOut
                .Column(GroAmt).Alignment = FreeOut
                .Column(txbl).Alignment = FreeOut
                .Column(Ntxbl).Alignment = FreeOut
                .Column(TaxAmt).Alignment = FreeOut
                .Column(Amt).Alignment = FreeOut
                .Column(DisPer).Alignment = FreeOut
                .Column(DisAmt).Alignment = FreeOut
                .Column(SRP).Alignment = FreeOut
                .Column(16).Alignment = FreeOut
                .Column(SOH).Alignment = FreeOut
                .Column(NetAmt).Alignment = FreeOut
                ' Free, Qty, Rat and TaxInc tell the form which grid columns act as the quantity,
                ' free, rate and tax-inclusive flag for this voucher. SalesReturn uses 7, 9, SRat
                ' and SInc; PurchaseReturn uses 8, FreeOut, PRat and PInc. Any other ParentVoucher
                ' not handled below leaves the existing values in place.
                If ParentVoucher = "SalesReturn" Then
                    Free = 9 : Qty = 7 : Rat = SRat : lblParty.Text = "Customer :" : TaxInc = SInc
                    lblQtyOut.Visible = False : lblQtyOut1.Visible = False
                    lblFreeOut.Visible = False : lblFreeOut1.Visible = False
                End If
                If ParentVoucher = "PurchaseReturn" Then
                    Qty = 8 : Free = FreeOut : Rat = PRat : lblParty.Text = "Supplier :" : TaxInc = PInc
                    lblQtyIn.Visible = False : lblQtyIn1.Visible = False
                    lblFreeIn.Visible = False : lblFreeIn1.Visible = False
                End If
                ' Invoice discount visibility follows GInvoiceDiscount, but the OpeningStock and
                ' PhysicalStock blocks below always hide it.
                txtInvDiscount.Visible = GInvoiceDiscount
                txtInvDisPer.Visible = GInvoiceDiscount
				' OpeningStock and PhysicalStock share Qty 7, Free 9 and the purchase rate.
				' PhysicalStock, unlike OpeningStock, keeps the Qty Out and Free Out labels
				' visible.
				If ParentVoucher = "OpeningStock" Then
					Qty = 7 : Free = 9 : Rat = PRat : TaxInc = PInc
					lblQtyOut.Visible = False : lblQtyOut1.Visible = False
					lblFreeOut.Visible = False : lblFreeOut1.Visible = False
					lblOtherExpense.Visible = False : txtOtherExpense.Visible = False
					lblDiscount.Visible = False : txtDiscountPer.Visible = False : txtDiscount.Visible = False
					txtInvDisPer.Visible = False : txtInvDiscount.Visible = False
					lblRoundOff.Visible = False : txtRoundOff.Visible = False
					lblNetAmt.Visible = False : lblNetAmt1.Visible = False
					lblItemDiscount.Visible = False : lblItemDiscount1.Visible = False
					lblTaxAmt1.Visible = False : lblTaxAmt.Visible = False
					lblTaxableAmt1.Visible = False : lblTaxableAmt.Visible = False
					lblNonTaxAmt1.Visible = False : lblNonTaxAmt.Visible = False
					lblAmount1.Visible = False : lblAmount.Visible = False
				End If
				If ParentVoucher = "PhysicalStock" Then
					Qty = 7 : Free = 9 : Rat = PRat : TaxInc = PInc
					lblOtherExpense.Visible = False : txtOtherExpense.Visible = False
					lblDiscount.Visible = False : txtDiscountPer.Visible = False : txtDiscount.Visible = False
					txtInvDisPer.Visible = False : txtInvDiscount.Visible = False
					lblRoundOff.Visible = False : txtRoundOff.Visible = False
					lblNetAmt.Visible = False : lblNetAmt1.Visible = False
					lblItemDiscount.Visible = False : lblItemDiscount1.Visible = False
					lblTaxAmt1.Visible = False : lblTaxAmt.Visible = False
					lblTaxableAmt1.Visible = False : lblTaxableAmt.Visible = False
					lblNonTaxAmt1.Visible = False : lblNonTaxAmt.Visible = False
					lblAmount1.Visible = False : lblAmount.Visible = False
				End If
				' The cost center starts at CostCenter. Either a non-ADMIN user group or
				' GLockCostCenter alone is enough to disable changing it.
				cboCostCenter.Text = CostCenter
                If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
                If GLockCostCenter = True Then cboCostCenter.Enabled = False
                SetSum()
                Try
                    ' DateTimePicker throws ArgumentOutOfRangeException when a bound or value
                    ' falls outside the allowed range. The empty Catch swallows it, skipping the
                    ' remaining date assignments but still letting NewEntry and GetWindow run.
                    dtpDate.MinDate = FyStartDate
                    dtpDate.MaxDate = FyEndDate
                    dtpDate.Value = LoginDate
                Catch ex As Exception
                End Try
                ' NewEntry and GetWindow run only after Qty, Free, Rat and TaxInc have been set
                ' for this voucher.
                NewEntry()
                GetWindow()
            End With
        Catch ex As Exception
            ' Any other failure above only shows its message; the layout stays as far as it got.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

End Class
