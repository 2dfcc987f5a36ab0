' Sets up the point-of-sale line grid and fills its rows with item data. SetWindow labels, sizes,
' hides, locks and masks the grid columns. It also adapts the form to the barcode, counter,
' price-list and discount settings, calls GetWindow, and limits the date picker to the financial
' year. ItemLoad reads an item from tblItemMaster and either adds one to an existing row's
' quantity or writes the item into the last grid row. ThirdParty turns an item code into an ID
' before calling ItemLoad, and PriceListLoad replaces a row's rate from the chosen price list.
' Each routine that changes a row runs Calculation on it, which derives the row's amounts from
' cell text and then calls Summation; SetSum lays out the footer totals to match the visible
' columns.
Imports BarcodeLib
Imports Newtonsoft.Json
Imports QRCoder
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports System.Drawing.Printing
Imports System.Management
Imports System.Windows.Forms.LinkLabel

Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    Public Sub SetWindow()
        Try
            Me.Text = VchType
            ' Row 0 is the header row. Some columns are addressed by named constants and others by
            ' literal indices, so the two must stay consistent.
            With grd
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 2).Text = "Batch Code"
                .Cell(0, 4).Text = "Item Code"
                .Cell(0, 5).Text = "Item Name"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, Free).Text = "Free"
                .Cell(0, Rat).Text = "Rate"
                .Cell(0, groAmt).Text = "Gross Amt"
                .Cell(0, DisPer).Text = "Dis(%)"
                .Cell(0, DisAmt).Text = "Discount"
                .Cell(0, Amt).Text = "Amount"
                .Cell(0, 16).Text = "Taxable"
                .Cell(0, Ntxbl).Text = "NonTaxable"
                .Cell(0, TaxAmt).Text = "Tax Amt"
                .Cell(0, NetAmt).Text = "Net Amt"
                .Cell(0, SOH).Text = "SOH"
                .Cell(0, ROL).Text = "ROL"
            End With
            With grd
                .Column(4).Width = 200
                .Column(5).Width = 200
                .Column(2).Width = 150
                .Column(Qty).Width = 65
                .Column(Rat).Width = 70
                .Column(TaxAmt).Width = 70
                .Column(NetAmt).Width = 80
                .Column(DisPer).Width = 60
                .Column(DisAmt).Width = 65
                ' Hidden columns still hold data. ItemLoad writes them and Calculation reads them
                ' from cell text, so hiding a column here never removes it from the arithmetic.
                .Column(1).Visible = False
                .Column(2).Visible = False
                .Column(3).Visible = False
                .Column(4).Visible = False
                .Column(taxInc).Visible = False
                .Column(9).Visible = False
                .Column(BCT).Visible = False
                .Column(Amt).Visible = False
                .Column(Free).Visible = False
                .Column(DisPer).Visible = False
                ' The discount column is shown only when GItemDiscount is set. SetSum later copies
                ' this visibility onto the footer discount labels.
                .Column(DisAmt).Visible = GItemDiscount
                .Column(Ntxbl).Visible = False
                .Column(groAmt).Visible = False
                .Column(CRat).Visible = False
                .Column(MRP).Visible = False
                .Column(16).Visible = False
                .Column(TPer).Visible = False
                .Column(Des).Visible = False
                .Column(SOH).Visible = False
                .Column(ROL).Visible = False
                .Column(5).Locked = True
                .Column(MRP).Locked = True
                ' Rate stays editable unless GLockSaleRate is set. The derived amount columns are
                ' always locked because Calculation overwrites them.
                .Column(Rat).Locked = GLockSaleRate
                .Column(groAmt).Locked = True
                .Column(Amt).Locked = True
                .Column(16).Locked = True
                .Column(Ntxbl).Locked = True
                .Column(TaxAmt).Locked = True
                .Column(NetAmt).Locked = True
                .Column(Qty).MaxLength = CRat
                ' Quantity and free quantity accept only positive decimals, with as many decimal
                ' places as GQtyRound. Rate uses GPriceRound, and both discount columns allow two
                ' decimal places.
                .Column(Qty).Mask = FlexCell.MaskEnum.PositiveFloat
                .Column(Qty).DecimalLength = GQtyRound
                .Column(Free).MaxLength = CRat
                .Column(Free).Mask = FlexCell.MaskEnum.PositiveFloat
                .Column(Free).DecimalLength = GQtyRound
                .Column(Rat).MaxLength = CRat
                .Column(Rat).Mask = FlexCell.MaskEnum.PositiveFloat
                .Column(Rat).DecimalLength = GPriceRound
                .Column(DisPer).MaxLength = CRat
                .Column(DisPer).Mask = FlexCell.MaskEnum.PositiveFloat
                .Column(DisPer).DecimalLength = 2
                .Column(DisAmt).MaxLength = CRat
                .Column(DisAmt).Mask = FlexCell.MaskEnum.PositiveFloat
                .Column(DisAmt).DecimalLength = 2
                .Column(Qty).Alignment = CRat
                .Column(Free).Alignment = CRat
                .Column(Rat).Alignment = CRat
                .Column(MRP).Alignment = CRat
                .Column(groAmt).Alignment = CRat
                .Column(TaxAmt).Alignment = CRat
                .Column(Amt).Alignment = CRat
                .Column(DisPer).Alignment = CRat
                .Column(DisAmt).Alignment = CRat
                .Column(16).Alignment = CRat
                .Column(Ntxbl).Alignment = CRat
                .Column(NetAmt).Alignment = CRat
            End With
            ' In barcode mode the batch-code box replaces the item-code box and the first tab page
            ' is removed. The category panel is hidden, and the buttons and grid move up relative
            ' to its top. The grid then grows by 100 pixels to fill the freed space.
            If BarCode = True Then
                txtBatchCode.Visible = True
                txtItemCode.Visible = False
                flpCategory.Enabled = False
                tabDetails.TabPages.RemoveAt(0)
                flpCategory.Visible = False
                btnPLUS.Top = flpCategory.Top + 10
                btnMinus.Top = flpCategory.Top + 10
                btnRemove.Top = flpCategory.Top + 10
                grd.Top = flpCategory.Top + 50
                grd.Height = grd.Height + 100
            Else
                txtBatchCode.Visible = False
                txtItemCode.Visible = True
                flpCategory.Enabled = True
            End If

            cboCounter.Visible = GCounter
            lblCounter.Visible = GCounter
            If GDisableCashDiscount = True Then
                txtDisPer.Enabled = False
                txtDiscount.Enabled = False
            End If

            ' With price lists enabled, the price-list selector takes the place of the cost-center
            ' selector on screen.
            If GPriceList = True Then
                Me.lblPriceList.Visible = True
                cboPriceList.Visible = True
                lblCostCenter.Visible = False
                cboCostCenter.Visible = False
            End If
            ' GetWindow runs after all the column and layout settings above. The counter name is
            ' set only afterwards.
            Call GetWindow()
            If GCounter = True Then
                Me.cboCounter.Text = GCounterName
            End If
            ' DateTimePicker throws if LoginDate falls outside FyStartDate..FyEndDate, or if the
            ' range itself is invalid. The inner Try reports that error separately.
            Try
                Me.dtpDate.MinDate = FyStartDate
                Me.dtpDate.MaxDate = FyEndDate
                Me.dtpDate.Value = LoginDate
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out the footer total labels from left to right, starting at X = 9 on row 485. For each
    ''' visible pair, the plain label sits at X, and its "1" partner is centred over it at row 479.
    ''' X then moves on by the label width plus 1. Example: lblQty is 80 wide, so X becomes 90. If
    ''' lblFree is 60 wide and lblFree1 is 30 wide, lblFree1 sits at 90 + 30 − 15 = 105.
    ''' </summary>
    Public Sub SetSum()

        ' Only the free, gross, item-discount and amount pairs copy the grid column visibility, so
        ' SetSum must run after SetWindow. The taxable, non-taxable, tax and net pairs keep
        ' whatever visibility they already have.
        lblFree.Visible = grd.Column(Free).Visible
        lblFree1.Visible = grd.Column(Free).Visible
        lblGrossAmt.Visible = grd.Column(groAmt).Visible
        lblGrossAmt1.Visible = grd.Column(groAmt).Visible
        lblItemDiscount.Visible = grd.Column(DisAmt).Visible
        lblItemDiscount1.Visible = grd.Column(DisAmt).Visible
        lblAmount.Visible = grd.Column(Amt).Visible
        lblAmount1.Visible = grd.Column(Amt).Visible
        Dim X As Integer = 9
        lblQty.Location = New Point(X, 485)
        X = X + lblQty.Width + 1
        If lblFree.Visible = True Then
            lblFree.Location = New Point(X, 485)
            lblFree1.Location = New Point((X + (lblFree.Width / 2)) - (lblFree1.Width / 2), 479)
            X = X + lblFree.Width + 1
        End If
        If lblGrossAmt.Visible = True Then
            lblGrossAmt.Location = New Point(X, 485)
            lblGrossAmt1.Location = New Point((X + (lblGrossAmt.Width / 2)) - (lblGrossAmt1.Width / 2), 479)
            X = X + lblGrossAmt.Width + 1
        End If
        If lblItemDiscount.Visible = True Then
            lblItemDiscount.Location = New Point(X, 485)
            lblItemDiscount1.Location = New Point((X + (lblItemDiscount.Width / 2)) - (lblItemDiscount1.Width / 2), 479)
            X = X + lblItemDiscount.Width + 1
        End If
        If lblAmount.Visible = True Then
            lblAmount.Location = New Point(X, 485)
            lblAmount1.Location = New Point((X + (lblAmount.Width / 2)) - (lblAmount1.Width / 2), 479)
            X = X + lblAmount.Width + 1
        End If
        If lblTaxableAmt.Visible = True Then
            lblTaxableAmt.Location = New Point(X, 485)
            lblTaxableAmt1.Location = New Point((X + (lblTaxableAmt.Width / 2)) - (lblTaxableAmt1.Width / 2), 479)
            X = X + lblTaxableAmt.Width + 1
        End If
        If lblNonTaxAmt.Visible = True Then
            lblNonTaxAmt.Location = New Point(X, 485)
            lblNonTaxAmt1.Location = New Point((X + (lblNonTaxAmt.Width / 2)) - (lblNonTaxAmt1.Width / 2), 479)
            X = X + lblNonTaxAmt.Width + 1
        End If
        If lblTaxAmt.Visible = True Then
            lblTaxAmt.Location = New Point(X, 485)
            lblTaxAmt1.Location = New Point((X + (lblTaxAmt.Width / 2)) - (lblTaxAmt1.Width / 2), 479)
            X = X + lblTaxAmt.Width + 1
        End If
        If lblNetAmt.Visible = True Then
            lblNetAmt.Location = New Point(X, 485)
            lblNetAmt1.Location = New Point((X + (lblNetAmt.Width / 2)) - (lblNetAmt1.Width / 2), 479)
            X = X + lblNetAmt.Width + 1
        End If
        ' The stock-on-hand labels always follow the last visible pair, with lblSOH1 offset by 5
        ' pixels each way.
        lblSOH.Location = New Point(X, 485)
        lblSOH1.Location = New Point(X + 5, 490)
        ' These two labels are raised so they are drawn on top wherever they overlap a neighbour.
        lblGrossAmt1.BringToFront()
        lblAmount1.BringToFront()
    End Sub

    Public Sub grd_ComboClick(Sender As System.Object,
    e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
    End Sub
    Public Sub ItemLoad(ItemID As Integer)
        Try
            ' ItemID is an Integer, so the concatenated filter is always numeric. If no row
            ' matches, the loop body never runs and the grid is left unchanged.
            Dim Str As String = "SELECT [ItemCode],[ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate],[VAT],[Description],[ROL] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
            Dim dt As DataTable = obj.GetDataTable(Str, False)
            For Each dw As DataRow In dt.Rows
                Dim bExist As Boolean = False
                Dim iRow As Integer
                ' Scans only rows 1 to Rows − 2. This skips the header and the last row, which is
                ' kept as the blank entry row. Column 3 holds the item ID, and the first match
                ' wins.
                For i As Integer = 1 To grd.Rows - 2
                    If Val(grd.Cell(i, 3).Text) = ItemID Then
                        bExist = True
                        iRow = i
                        Exit For
                    End If
                Next

                If bExist Then
                    ' A repeated item only gets its quantity increased by one. Its rate, tax and
                    ' other fields are not re-read from the master.
                    grd.Cell(iRow, Qty).Text = Val(grd.Cell(iRow, Qty).Text) + 1
                    Calculation(iRow)
                Else
                    ' A new item is written into the current last row. The row index is captured
                    ' first because DoEvents below can change the row count.
                    Dim ir As Integer = grd.Rows - 1
                    grd.Cell(grd.Rows - 1, 3).Text = ItemID.ToString
                    grd.Cell(grd.Rows - 1, 4).Text = dw.Item("ItemCode").ToString
                    grd.Cell(grd.Rows - 1, 5).Text = dw.Item("ItemName").ToString
                    grd.Cell(grd.Rows - 1, 6).Text = dw.Item("MRP").ToString
                    grd.Cell(grd.Rows - 1, 9).Text = dw.Item("PRate").ToString
                    grd.Cell(grd.Rows - 1, CRat).Text = dw.Item("CRate").ToString
                    grd.Cell(grd.Rows - 1, Rat).Text = dw.Item("SRate").ToString
                    grd.Cell(grd.Rows - 1, taxInc).Text = dw.Item("SIncl").ToString
                    grd.Cell(grd.Rows - 1, Des).Text = dw.Item("Description").ToString
                    ' ROL is written only when the master value is not null; otherwise the cell
                    ' keeps its previous text.
                    If Not IsDBNull(dw.Item("ROL")) Then grd.Cell(ir, ROL).Text = dw.Item("ROL").ToString
                    ' The tax percent defaults to 0 and takes the item's VAT rate only when the
                    ' tax type is "VAT". Any other tax type therefore produces no tax in
                    ' Calculation.
                    grd.Cell(grd.Rows - 1, TPer).Text = 0
                    If cboTaxType.Text = "VAT" Then
                        grd.Cell(grd.Rows - 1, TPer).Text = dw.Item("VAT").ToString
                    End If
                    grd.Cell(grd.Rows - 1, Qty).Text = "1"
                    ' Focusing the quantity cell and then pumping messages lets any handlers
                    ' triggered by the focus change run before the row count is checked.
                    grd.Cell(grd.Rows - 1, Qty).SetFocus()
                    Windows.Forms.Application.DoEvents()
                    ' A new blank entry row is appended if the item's row is still the last row
                    ' after pending events have run.
                    If ir = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                    ' Runs before the stock and purchase-rate lookups below. Calculation reads
                    ' quantity, rate, discount and the tax columns, not column 9 or CRat, so its
                    ' result does not depend on those lookups.
                    Calculation(ir)
                    ' Stock on hand is the sum of quantities in minus out, including free
                    ' quantities, for the selected cost center. It is rounded to GQtyRound. If no
                    ' cost center is selected, the member access fails and the outer Catch shows
                    ' the message.
                    lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID), GQtyRound).ToString(FixQFormat)
                    grd.Cell(ir, SOH).Text = lblSOH.Text

                    ' When the master purchase rate is zero, the average purchase and cost rates
                    ' from purchase stock-history rows are used. AVG over no rows returns NULL, so
                    ' the master values then stay in place.
                    If Val(dw.Item("PRate")) = 0 Then

                        Dim dtP As DataTable = obj.GetDataTable("SELECT AVG([PRate]) AS [PRate],AVG([CRate]) AS [CRate] FROM [tblStockHistory] WHERE [ItemID]=" & ItemID & " AND [ParentVoucher]='" & "Purchase" & "'", False)
                        For Each dwP As DataRow In dtP.Rows
                            If Not IsDBNull(dwP.Item("PRate")) Then
                                grd.Cell(ir, 9).Text = Math.Round(Val(dwP.Item("PRate")), GPriceRound).ToString(FixPFormat)
                            End If
                            If Not IsDBNull(dwP.Item("CRate")) Then
                                grd.Cell(ir, CRat).Text = Math.Round(Val(dwP.Item("CRate")), GPriceRound).ToString(FixPFormat)
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when the selected list is "&lt;NONE&gt;". There is no Try here, so errors go to
    ''' the caller. The header loop keeps the last row's values; with no rows, FixRate is False, the
    ''' base is empty and the percent is 0.
    ''' </summary>
    Public Sub PriceListLoad(index As Integer, ItemID As Integer)
        Dim Str As String = ""
        If cboPriceList.Text <> "<NONE>" Then
            Dim FixRate As Boolean
            Dim _Base As String = ""
            Dim _RatePer As Double
            Str = "SELECT [PriceList],[FixedRate],[RatePercent],[RatePer],[Base] FROM [tblPriceList] WHERE [PriceListId]=" & CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            Dim dw1 As DataTable = obj.GetDataTable(Str, False)
            For Each dw As DataRow In dw1.Rows
                FixRate = dw.Item("FixedRate")
                _Base = dw.Item("Base").ToString
                _RatePer = dw.Item("RatePer").ToString
            Next
            If FixRate = True Then
                Str = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dw1 = obj.GetDataTable(Str, False)
                For Each dw As DataRow In dw1.Rows
                    ' For a fixed-rate list, a zero or missing rate leaves the cell unchanged.
                    If Val(dw.Item("Rate")) <> 0 Then grd.Cell(index, 11).Text = Math.Round(Val(dw.Item("Rate")), GPriceRound).ToString
                Next
            Else
                ' The percentage is applied to the item master sale rate. Example: SRate 100 with
                ' RatePer 10 gives 100 + 10 = 110.
                If _Base = "Based on S.Rate" Then
                    dw1 = obj.GetDataTable("Select [SRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID, False)
                    For Each dw As DataRow In dw1.Rows
                        grd.Cell(index, Rat).Text = Math.Round(Val(dw.Item("SRate")), GPriceRound).ToString
                    Next
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (_RatePer / 100))
                Else
                    ' Any other base applies the percentage to the column 9 value set by ItemLoad.
                    ' Example: 80 with RatePer 25 gives 100. With no header row this sets the rate
                    ' to the column 9 value unchanged.
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, 9).Text) + (Val(grd.Cell(index, 9).Text) * (_RatePer / 100))
                End If
            End If
            Calculation(index)
        End If
    End Sub
    ''' <summary>
    ''' Single quotes in the code are doubled before the lookup. The resolved pair is added to the
    ''' column 4 combo list. ItemLoad then places the item by its own rule, either the matching row
    ''' or the last row, whatever row is active.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim _ID As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            grd.ComboBox(4).Items.Add(New ValueDescriptionPair(_ID, DisplayMember))
            grd.Cell(grd.ActiveCell.Row, 4).Text = DisplayMember
            ItemLoad(_ID)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    Public Sub Calculation(ByVal r As Integer)
        ' Gross is quantity × rate rounded to GCurrencyRound. Example: 2 × 59 = 118.
        grd.Cell(r, groAmt).Text = Math.Round(Val(grd.Cell(r, Qty).Text) * Val(grd.Cell(r, Rat).Text), GCurrencyRound).ToString(FixCFormat)
        ' For tax-inclusive prices, tax is taken out of the amount after discount. Example: amount
        ' 118 at 18% gives tax 118 × 18 / 118 = 18 and taxable 100.
        If grd.Cell(r, taxInc).Text = "True" Then
            Dim intTax As Double = Val(grd.Cell(r, TPer).Text)
            grd.Cell(r, Amt).Text = Math.Round(Val(grd.Cell(r, groAmt).Text) - Val(grd.Cell(r, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(r, TaxAmt).Text = Math.Round(Val(grd.Cell(r, Amt).Text) * intTax / (100 + intTax), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(r, 16).Text = Math.Round(Val(grd.Cell(r, Amt).Text) - Val(grd.Cell(r, TaxAmt).Text), GCurrencyRound).ToString(FixCFormat)
            ' The non-taxable column repeats the taxable value only when the tax percent is 0;
            ' otherwise it is 0.
            If intTax = 0 Then
                grd.Cell(r, Ntxbl).Text = Math.Round(Val(grd.Cell(r, 16).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(r, Ntxbl).Text = 0
            End If
        End If
        ' For tax-exclusive prices, tax is added on top. Example: amount 100 at 18% gives tax 18
        ' and taxable 100. If the flag is neither "True" nor "False", amount, tax and taxable keep
        ' their old cell values.
        If grd.Cell(r, taxInc).Text = "False" Then
            Dim intTax As Double = Val(grd.Cell(r, TPer).Text)
            grd.Cell(r, Amt).Text = Math.Round(Val(grd.Cell(r, groAmt).Text) - Val(grd.Cell(r, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(r, TaxAmt).Text = Math.Round(Val(grd.Cell(r, Amt).Text) * intTax / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(r, 16).Text = Math.Round(Val(grd.Cell(r, Amt).Text), GCurrencyRound).ToString(FixCFormat)
            If intTax = 0 Then
                grd.Cell(r, Ntxbl).Text = Math.Round(Val(grd.Cell(r, 16).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(r, Ntxbl).Text = 0
            End If
        End If
        ' Net is taxable plus tax: 100 + 18 = 118 in both examples. Only this step rounds halves
        ' away from zero; the others use Math.Round's default half-to-even. Summation then
        ' refreshes the totals after every row change.
        grd.Cell(r, NetAmt).Text = Math.Round(Val(grd.Cell(r, 16).Text) + Val(grd.Cell(r, TaxAmt).Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        Summation()
    End Sub
End Class
