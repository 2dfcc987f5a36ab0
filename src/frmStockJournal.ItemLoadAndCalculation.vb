' Fills the stock journal grid's active row from the item master, works out each row's amounts,
' and keeps the footer totals and their layout in step with the grid. An item is chosen by a combo
' click in column 4 or through ThirdParty by item code; either way ItemLoad writes the row's cells
' and calls Calculation. Keystrokes in the quantity, rate, percentage and discount columns call
' Calculation directly or through AutoPerCal, CalculateDisPer or CalculateRevDis. Calculation
' rewrites the row's derived cells and ends with Summation, which rebuilds every footer label from
' all rows. All shared state is cell text read back with Val, so each step relies on earlier cells
' already being written.
Imports FlexCell.Grid.Utility
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports FlexCell
Imports System.Runtime.CompilerServices.RuntimeHelpers
Imports System.Reflection.Assembly

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ties each footer label and its caption label to the visibility of the grid column it totals,
    ''' then places the visible ones side by side from the left.
    ''' </summary>
    Public Sub SetSum()
        lblQtyIn.Visible = grd.Column(7).Visible
        lblQtyIn1.Visible = grd.Column(7).Visible
        lblQtyOut.Visible = grd.Column(8).Visible
        lblQtyOut1.Visible = grd.Column(8).Visible
        lblFreeIn.Visible = grd.Column(9).Visible
        lblFreeIn1.Visible = grd.Column(9).Visible
        lblFreeOut.Visible = grd.Column(FreeOut).Visible
        lblFreeOut1.Visible = grd.Column(FreeOut).Visible
        lblGrossAmt.Visible = grd.Column(GroAmt).Visible
        lblGrossAmt1.Visible = grd.Column(GroAmt).Visible
        lblItemDiscount.Visible = grd.Column(DisAmt).Visible
        lblItemDiscount1.Visible = grd.Column(DisAmt).Visible
        lblAmount.Visible = grd.Column(Amt).Visible
        lblAmount1.Visible = grd.Column(Amt).Visible
        lblNonTaxAmt1.BringToFront()


        ' X is the running left edge: each placed label moves it right by the label's width plus a
        ' one-pixel gap, so with lblQtyIn 80 wide at X=7, lblQtyOut lands at 88. Y is the row for
        ' totals and Z the row for captions.
        Dim X As Integer = 7
        Dim Y As Integer = CRat
        Dim Z As Integer = 6
        If lblQtyIn.Visible Then
            lblQtyIn.Location = New Point(X, Y)
            ' Centres the caption over its total. With X=7, total width 80 and caption width 40,
            ' the caption goes at 7+40-20=27. Halves are rounded by CInt to even, so 26.5 becomes
            ' 26.
            lblQtyIn1.Location = New Point(CInt(X + lblQtyIn.Width / 2 - lblQtyIn1.Width / 2), Z)
            X = X + lblQtyIn.Width + 1
        End If
        If lblQtyOut.Visible Then
            lblQtyOut.Location = New Point(X, Y)
            lblQtyOut1.Location = New Point(CInt(X + lblQtyOut.Width / 2 - lblQtyOut1.Width / 2), Z)
            X = X + lblQtyOut.Width + 1
        End If
        If lblFreeIn.Visible Then
            lblFreeIn.Location = New Point(X, Y)
            lblFreeIn1.Location = New Point(CInt(X + lblFreeIn.Width / 2 - lblFreeIn1.Width / 2), Z)
            X = X + lblFreeIn.Width + 1
        End If
        If lblFreeOut.Visible Then
            lblFreeOut.Location = New Point(X, Y)
            lblFreeOut1.Location = New Point(CInt(X + lblFreeOut.Width / 2 - lblFreeOut1.Width / 2), Z)
            X = X + lblFreeOut.Width + 1
        End If
        If lblGrossAmt.Visible Then
            lblGrossAmt.Location = New Point(X, Y)
            lblGrossAmt1.Location = New Point(CInt(X + lblGrossAmt.Width / 2 - lblGrossAmt1.Width / 2), Z)
            X = X + lblGrossAmt.Width + 1
        End If
        If lblItemDiscount.Visible Then
            lblItemDiscount.Location = New Point(X, Y)
            lblItemDiscount1.Location = New Point(CInt(X + lblItemDiscount.Width / 2 - lblItemDiscount1.Width / 2), Z)
            X = X + lblItemDiscount.Width + 1
        End If
        If lblAmount.Visible Then
            lblAmount.Location = New Point(X, Y)
            lblAmount1.Location = New Point(CInt(X + lblAmount.Width / 2 - lblAmount1.Width / 2), Z)
            X = X + lblAmount.Width + 1
        End If
        ' The taxable, non-taxable, tax and net labels are not tied to a grid column here. Their
        ' current Visible value decides whether they take a slot.
        If lblTaxableAmt.Visible Then
            lblTaxableAmt.Location = New Point(X, Y)
            lblTaxableAmt1.Location = New Point(CInt(X + lblTaxableAmt.Width / 2 - lblTaxableAmt1.Width / 2), Z)
            X = X + lblTaxableAmt.Width + 1
        End If
        If lblNonTaxAmt.Visible Then
            lblNonTaxAmt.Location = New Point(X, Y)
            lblNonTaxAmt1.Location = New Point(CInt(X + lblNonTaxAmt.Width / 2 - lblNonTaxAmt1.Width / 2), Z)
            X = X + lblNonTaxAmt.Width + 1
        End If
        If lblTaxAmt.Visible Then
            lblTaxAmt.Location = New Point(X, Y)
            lblTaxAmt1.Location = New Point(CInt(X + lblTaxAmt.Width / 2 - lblTaxAmt1.Width / 2), Z)
            X = X + lblTaxAmt.Width + 1
        End If
        If lblNetAmt.Visible Then
            lblNetAmt.Location = New Point(X, Y)
            lblNetAmt1.Location = New Point(CInt(X + lblNetAmt.Width / 2 - lblNetAmt1.Width / 2), Z)
            X = X + lblNetAmt.Width + 1
        End If
        ' Stock on hand always follows the last label placed, so it moves left as columns are
        ' hidden.
        lblSOH.Location = New Point(X, Y)
        lblSOH1.Location = New Point(X + 5, Sze)

        lblGrossAmt1.BringToFront()
        lblAmount1.BringToFront()

    End Sub

    ''' <summary>
    ''' Acts on the combo column just used: item (4), unit, or serial number (6).
    ''' </summary>
    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Dim ItemID As Integer
        If grd.ActiveCell.Col = 4 Then
            Try
                ' The selected entry's Value is the item ID. Any failure, such as no selection
                ' (index -1), is swallowed and leaves the row unchanged.
                ItemID = CInt(CType(grd.ComboBox(4).Items(grd.ComboBox(4).SelectedIndex), ValueDescriptionPair).Value)
                ItemLoad(ItemID)
            Catch ex As Exception
            End Try
        End If
        If grd.ActiveCell.Col = Unt Then
            ' Re-reads the prices for the item ID held in column 3 so that rate and MRP match the
            ' chosen unit.
            Dim SQL As String = "SELECT [Unit],[SRate],[MRP],[SaleUnit],[SRate1],[MRP1] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(grd.ActiveCell.Row, 3).Text)
            Dim ds = obj.ExcuteSelectQuery(SQL, False)
            For Each dr As DataRow In ds.Tables(0).Rows
                If dr("Unit").ToString = grd.Cell(grd.ActiveCell.Row, Unt).Text Then
                    grd.Cell(grd.ActiveCell.Row, Rat).Text = dr("SRate").ToString
                    grd.Cell(grd.ActiveCell.Row, MRP).Text = dr("MRP").ToString
                End If
                ' Checked after the base unit, so when both unit names are equal the sale-unit
                ' prices win.
                If dr("SaleUnit").ToString = grd.Cell(grd.ActiveCell.Row, Unt).Text Then
                    grd.Cell(grd.ActiveCell.Row, Rat).Text = dr("SRate1").ToString
                    grd.Cell(grd.ActiveCell.Row, MRP).Text = dr("MRP1").ToString
                End If
                Calculation(grd.ActiveCell.Row)
            Next
        End If

        ' Picking a serial number means one piece, so quantity becomes 1 and focus moves there to
        ' confirm.
        If grd.ActiveCell.Col = 6 Then
            grd.Cell(grd.ActiveCell.Row, Qty).Text = 1
            grd.Cell(grd.ActiveCell.Row, Qty).SetFocus()
            Calculation(grd.ActiveCell.Row)
        End If
    End Sub
    Public Sub ItemLoad(ByVal ItemID As Integer)
        ' Any exception is reported, but a failure can leave the row partly filled.
        Try

            ' The row is captured before focus changes, so every cell written from the item master
            ' goes to the row that was active on entry.
            Dim R As Integer = grd.ActiveCell.Row
            Dim SQL As String = "SELECT [ItemCode],[ItemName],[MRP],[PRate],[CRate],[SRate],[VAT],[PVAT],[PIncl],[SIncl],[Expiry],[Unit],[SaleUnit],[CRatio],[SRate1],[blnSU] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID

            Dim ds = obj.ExcuteSelectQuery(SQL, False)
            For Each dr As DataRow In ds.Tables(0).Rows
                ' One row is expected per ID. If no row matches, nothing is written and no message
                ' appears.
                grd.Cell(R, 3).Text = ItemID
                If AdvancedSearch Then grd.Cell(R, 4).Text = dr("ItemCode").ToString
                grd.Cell(R, 5).Text = dr("ItemName").ToString
                grd.Cell(R, MRP).Text = dr("MRP").ToString
                grd.Cell(R, PRat).Text = dr("PRate").ToString
                grd.Cell(R, CRat).Text = dr("CRate").ToString
                grd.Cell(R, SRat).Text = dr("SRate").ToString
                grd.Cell(R, PInc).Text = dr("PIncl").ToString
                grd.Cell(R, SInc).Text = dr("SIncl").ToString
                grd.Cell(R, Exp).Text = dr("Expiry").ToString
                grd.Cell(R, Unt).Text = dr("Unit").ToString
                grd.Cell(R, Rto).Text = dr("CRatio").ToString
                grd.Cell(R, SUnt).Text = dr("SaleUnit").ToString
                grd.Cell(R, bSU).Text = dr("blnSU").ToString
                ' Tax percentage starts at 0 and is taken from the item only when the tax type
                ' reads "VAT": PVAT for purchase returns, VAT otherwise.
                grd.Cell(R, TPer).Text = 0
                If cboTaxType.Text = "VAT" Then
                    If ParentVoucher = "PurchaseReturn" Then
                        grd.Cell(R, TPer).Text = dr("PVAT").ToString
                    Else
                        grd.Cell(R, TPer).Text = dr("VAT").ToString
                    End If
                End If
                ' For sales returns with sale units enabled, the unit list is rebuilt per item.
                ' When blnSU is set, it offers both units and defaults to the sale unit at SRate1.
                ' Otherwise the list is left empty.
                If ParentVoucher = "SalesReturn" And GSalesUnit Then
                    grd.ComboBox(Unt).Items.Clear()
                    If dr("blnSU") Then
                        grd.ComboBox(Unt).Items.Add(dr("Unit").ToString)
                        grd.ComboBox(Unt).Items.Add(dr("SaleUnit").ToString)
                        grd.Cell(R, Unt).Text = dr("SaleUnit").ToString
                        grd.Cell(R, Rat).Text = dr("SRate1").ToString
                    End If
                End If
                ' Adds a row whenever the last row is used, keeping a blank row at the end. The
                ' key handlers exclude that row from edits.
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows += 1
                If GSerialNo Then
                    grd.Cell(grd.ActiveCell.Row, 6).SetFocus()
                Else
                    grd.Cell(grd.ActiveCell.Row, Qty).SetFocus()
                End If
                ' Runs before the stock lookup, so totals are already current if the lookup fails.
                Calculation(grd.ActiveCell.Row)

                ' Stock on hand is all inward minus outward quantity, free quantities included,
                ' for this item in the selected cost centre. It is rounded to GQtyRound and also
                ' copied into the row's SOH cell.
                lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]-[QtyOut] + [FreeQtyIN]-[FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID), GQtyRound).ToString(FixQFormat)
                grd.Cell(grd.ActiveCell.Row, SOH).Text = lblSOH.Text

                If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                    If GSerialNo Then
                        ' Return vouchers with serial tracking list every serial number of the
                        ' item, sorted, in column 6's combo.
                        Dim ds1 As DataSet = obj.ExcuteSelectQuery("SELECT [SID],[SerialNo] FROM [tblSerialNo] WHERE [ItemID]=" & ItemID & " ORDER BY [SerialNo]", False)
                        grd.ComboBox(6).Items.Clear()
                        For Each dr1 As DataRow In ds1.Tables(0).Rows
                            grd.ComboBox(6).Items.Add(dr1("SerialNo").ToString)
                        Next
                    End If
                End If
                ' For a sales return with no purchase rate on the item, purchase and cost rates
                ' fall back to averages over past purchases.
                If ParentVoucher = "SalesReturn" And Val(dr("PRate")) = 0 Then
                    Dim DT As DataTable = obj.GetDataTable("SELECT AVG([PRate]) AS [PRate],AVG([CRate]) AS [CRate] FROM [tblStockHistory] WHERE [ItemID]=" & ItemID & " And [ParentVoucher]='Purchase'", False)
                    For Each dr1 As DataRow In DT.Rows
                        ' AVG without grouping returns one row even with no purchases, holding
                        ' NULLs; the DBNull checks then keep the item master rates.
                        If Not IsDBNull(dr1("PRate")) Then grd.Cell(R, PRat).Text = Math.Round(Val(dr1("PRate")), GPriceRound).ToString(FixPFormat)
                        If Not IsDBNull(dr1("CRate")) Then grd.Cell(R, CRat).Text = Math.Round(Val(dr1("CRate")), GPriceRound).ToString(FixPFormat)
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the item by its code, doubling single quotes so that codes containing one still match.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim ID As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            ' Without advanced search, the code is added to the item combo so the typed text
            ' matches a list entry before the row is loaded.
            If AdvancedSearch = False Then
                grd.ComboBox(4).Items.Add(New ValueDescriptionPair(ID, DisplayMember))
            End If
            grd.Cell(grd.ActiveCell.Row, 4).Text = DisplayMember
            ItemLoad(ID)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Derives selling rate as a markup on purchase rate, then MRP as a markup on that new selling
    ''' rate. PRat 100 with SRP 20 gives SRat 120, and column 16 at 10 then gives MRP 132. A zero
    ''' percentage leaves the existing value, and results are not rounded.
    ''' </summary>
    Public Sub AutoPerCal(ByVal R As Integer)
        If Val(grd.Cell(R, SRP).Text) <> 0 Then grd.Cell(R, SRat).Text = Val(grd.Cell(R, PRat).Text) + Val(grd.Cell(R, PRat).Text) * (Val(grd.Cell(R, SRP).Text) / 100)

        If Val(grd.Cell(R, 16).Text) <> 0 Then grd.Cell(R, MRP).Text = Val(grd.Cell(R, SRat).Text) + Val(grd.Cell(R, SRat).Text) * (Val(grd.Cell(R, 16).Text) / 100)
        Calculation(R)
    End Sub
    ''' <summary>
    ''' Discount amount from percentage: gross 250 at 4 gives 10.00. Calculation then recomputes it
    ''' from the same percentage, since the active column is not DisAmt.
    ''' </summary>
    Public Sub CalculateDisPer(ByVal R As Integer)
        grd.Cell(R, DisAmt).Text = Math.Round(Val(grd.Cell(R, GroAmt).Text) * (Val(grd.Cell(R, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
        Calculation(R)
    End Sub
    ''' <summary>
    ''' Percentage from the typed amount: 10 off 250 gives 4.00. With zero gross the old percentage
    ''' stays, avoiding a division by zero.
    ''' </summary>
    Public Sub CalculateRevDis(ByVal R As Integer)
        If Val(grd.Cell(R, GroAmt).Text) <> 0 Then
            grd.Cell(R, DisPer).Text = Math.Round((Val(grd.Cell(R, DisAmt).Text) * 100) / Val(grd.Cell(R, GroAmt).Text), GCurrencyRound).ToString("0.00")
        End If
    End Sub
    ''' <summary>
    ''' Derives, in order, gross, discount, amount, tax, taxable, non-taxable and net for row R.
    ''' Each cell is rounded to GCurrencyRound as written and read back by the next step.
    ''' </summary>
    Public Sub Calculation(ByVal R As Integer)
        grd.Cell(R, GroAmt).Text = Math.Round(Val(grd.Cell(R, Qty).Text) * Val(grd.Cell(R, Rat).Text), GCurrencyRound).ToString(FixCFormat)

        ' When the user is typing in the discount amount column, their amount is kept rather than
        ' replaced by the percentage result.
        If grd.ActiveCell.Col <> DisAmt Then grd.Cell(R, DisAmt).Text = Math.Round(Val(grd.Cell(R, GroAmt).Text) * (Val(grd.Cell(R, DisPer).Text) / 100), GCurrencyRound).ToString("0.00")
        ' A TaxInc cell of "True" means the rate already includes tax, so tax is taken out of the
        ' amount: 112 at 12% gives tax 112×12/112=12 and taxable 100.
        If grd.Cell(R, TaxInc).Text = "True" Then
            Dim TaxPer As Double = Val(grd.Cell(R, TPer).Text)
            grd.Cell(R, Amt).Text = Math.Round(Val(grd.Cell(R, GroAmt).Text) - Val(grd.Cell(R, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(R, TaxAmt).Text = Math.Round((Val(grd.Cell(R, Amt).Text) * TaxPer) / (100 + TaxPer), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(R, txbl).Text = Math.Round(Val(grd.Cell(R, Amt).Text) - Val(grd.Cell(R, TaxAmt).Text), GCurrencyRound).ToString(FixCFormat)

            ' A zero-rate row counts its whole taxable value as non-taxable. Any taxed row has
            ' non-taxable 0.
            If TaxPer = 0 Then
                grd.Cell(R, Ntxbl).Text = Math.Round(Val(grd.Cell(R, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(R, Ntxbl).Text = 0
            End If
        Else
            Dim TaxPer As Double = Val(grd.Cell(R, TPer).Text)
            grd.Cell(R, Amt).Text = Math.Round(Val(grd.Cell(R, GroAmt).Text) - Val(grd.Cell(R, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            ' Here tax is added on top: amount 100 at 12% gives tax 12, taxable 100 and net 112.
            grd.Cell(R, TaxAmt).Text = Math.Round(Val(grd.Cell(R, Amt).Text) * TaxPer / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(R, txbl).Text = Math.Round(Val(grd.Cell(R, Amt).Text), GCurrencyRound).ToString(FixCFormat)

            If TaxPer = 0 Then
                grd.Cell(R, Ntxbl).Text = Math.Round(Val(grd.Cell(R, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(R, Ntxbl).Text = 0
            End If
        End If
        ' Net is rounded half away from zero, unlike the earlier steps, which use Math.Round's
        ' default.
        grd.Cell(R, NetAmt).Text = Math.Round(Val(grd.Cell(R, txbl).Text) + Val(grd.Cell(R, TaxAmt).Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)

        Summation()
    End Sub
    ''' <summary>
    ''' Rebuilds every footer total from scratch, so deleted or edited rows need no separate
    ''' adjustment.
    ''' </summary>
    Public Sub Summation()
        lblQtyIn.Text = 0
        lblQtyOut.Text = 0
        lblFreeIn.Text = 0
        lblFreeOut.Text = 0
        lblQty.Text = 0
        lblFree.Text = 0
        lblGrossAmt.Text = 0.0
        lblItemDiscount.Text = 0
        lblAmount.Text = 0
        lblTaxableAmt.Text = 0
        lblNonTaxAmt.Text = 0
        lblTaxAmt.Text = 0
        lblNetAmt.Text = 0
        lblTotal.Text = 0

        ' Row 0 is the header. The trailing blank row is included but adds zero, since Val of
        ' empty text is 0.
        For i As Integer = 1 To grd.Rows - 1
            ' Inward totals include free inward (column 9), and outward totals include free
            ' outward.
            lblQtyIn.Text = Val(lblQtyIn.Text) + Val(grd.Cell(i, 7).Text) + Val(grd.Cell(i, 9).Text)
            lblQtyOut.Text = Val(lblQtyOut.Text) + Val(grd.Cell(i, 8).Text) + Val(grd.Cell(i, FreeOut).Text)
            lblFreeIn.Text = Val(lblFreeIn.Text) + Val(grd.Cell(i, 9).Text)
            lblFreeOut.Text = Val(lblFreeOut.Text) + Val(grd.Cell(i, FreeOut).Text)
            ' Quantity and free totals are accumulated only for return vouchers; otherwise they
            ' stay 0.
            If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(i, Qty).Text) + Val(grd.Cell(i, Free).Text)
                lblFree.Text = Val(lblFree.Text) + Val(grd.Cell(i, Free).Text)
            End If
            lblGrossAmt.Text = Val(lblGrossAmt.Text) + Val(grd.Cell(i, GroAmt).Text)
            lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grd.Cell(i, DisAmt).Text)
            lblAmount.Text = Val(lblAmount.Text) + Val(grd.Cell(i, Amt).Text)
            ' Only rows with a nonzero tax percentage count as taxable. Zero-rate rows reach the
            ' non-taxable total through Ntxbl.
            If Val(grd.Cell(i, TPer).Text) <> 0 Then
                lblTaxableAmt.Text = Val(lblTaxableAmt.Text) + Val(grd.Cell(i, txbl).Text)
            End If
            lblNonTaxAmt.Text = Val(lblNonTaxAmt.Text) + Val(grd.Cell(i, Ntxbl).Text)
            lblTaxAmt.Text = Val(lblTaxAmt.Text) + Val(grd.Cell(i, TaxAmt).Text)
            lblNetAmt.Text = Val(lblNetAmt.Text) + Val(grd.Cell(i, NetAmt).Text)
        Next
        ' Sums run unrounded and are rounded once here, so per-row rounding differences are not
        ' compounded.
        lblQtyIn.Text = Math.Round(Val(lblQtyIn.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        lblQtyOut.Text = Math.Round(Val(lblQtyOut.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        lblFreeIn.Text = Math.Round(Val(lblFreeIn.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        lblFreeOut.Text = Math.Round(Val(lblFreeOut.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        ' Bill total is net minus the discount field plus other expenses and round-off, rounded to
        ' GBillAmountRound.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtOtherExpense.Text) + Val(txtRoundOff.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
        lblAmount.Text = Math.Round(Val(lblAmount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblTaxableAmt.Text = Math.Round(Val(lblTaxableAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblNonTaxAmt.Text = Math.Round(Val(lblNonTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblTaxAmt.Text = Math.Round(Val(lblTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblTaxAmt.Text = Math.Round(Val(lblTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblNetAmt.Text = Math.Round(Val(lblNetAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)

    End Sub
    ''' <summary>
    ''' Clears the voucher for a new entry and takes the next voucher number of this type.
    ''' </summary>
    Public Sub NewEntry()
        ' Dropping to the header row and back to two clears every data row and leaves one blank
        ' row for entry.
        grd.Rows = 1
        grd.Rows = 2
        lblSOH.Text = "0.00"
        txtOtherExpense.Text = "0.00"
        txtDiscountPer.Text = "0.00"
        txtDiscount.Text = "0.00"
        txtInvDisPer.Text = "0.00"
        txtInvDiscount.Text = "0.00"
        txtRoundOff.Text = "0.00"
        ' Runs after the amount fields are reset, so the footer shows zeros and the total is 0.
        Summation()
        txtNarration.Text = ""
        txtInvNo.Text = obj.GetVchID("AN", "tblStockJournal", VchType).ToString
        cboParty.Text = ""
        strSql = ""
        Try
            ' Setting the date can fail, for example with a value outside the picker's range. The
            ' failure is ignored and the previous date stays.
            dtpDate.Value = LoginDate
        Catch ex As Exception
        End Try
    End Sub
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        ' NEW [F3], EDIT [F4], DELETE [F8] ITEM, as the grid's tooltip says.
        If e.KeyCode = Keys.F3 And grd.ActiveCell.Col = 4 Then
            ' F3 in the item column opens the item form as a child of the main window, passing
            ' this form.
            Dim frm As New frmItem
            frm.MdiParent = frmMain
            frm.LoadWindow(False, 0, True, Me)
            frm.Show()
            frm.Activate()
        End If
        ' F4 and F8 act only on data rows, never the header or the trailing blank row.
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            ' Editing needs an item ID in column 3, so a row with no item loaded is ignored.
            If e.KeyCode = Keys.F4 And Val(grd.Cell(grd.ActiveCell.Row, 3).Text) <> 0 Then
                Dim frm As New frmItem
                frm.MdiParent = frmMain
                frm.LoadWindow(True, Val(grd.Cell(grd.ActiveCell.Row, 3).Text), True, Me)
                frm.Show()
                frm.Activate()
            End If
            If e.KeyCode = Keys.F8 Then
                ' Totals are rebuilt after the delete so the removed row drops out of the footer.
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes on every key release, so totals follow each character typed.
    ''' </summary>
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            Select Case grd.ActiveCell.Col
                ' Quantity, free quantity and rate edits change gross, which drives the whole row.
                Case 7, 8, 9, FreeOut, Rat
                    Calculation(grd.ActiveCell.Row)
                Case SRP, 16
                    AutoPerCal(grd.ActiveCell.Row)
                Case DisPer
                    CalculateDisPer(grd.ActiveCell.Row)
                Case DisAmt
                    ' The percentage follows the typed amount, which Calculation then keeps.
                    CalculateRevDis(grd.ActiveCell.Row)
                    Calculation(grd.ActiveCell.Row)
            End Select
        End If
    End Sub
End Class
