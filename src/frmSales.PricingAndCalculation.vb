' Prices, totals and keyboard handling for the sales form's item grid. A row's rate comes from the
' selected price list, from a typed entry or from the batch sales rate. Calculation then derives
' that row's gross, discount, tax, taxable and net amounts from quantity, rate and discount
' percent, and always ends by calling Summation. Summation rebuilds every footer label from the
' grid rows and applies the bill-level expense, discount and round-off. Key handlers on the grid
' re-run these steps as cells change, and NewEntry resets the grid, labels and party fields for a
' fresh invoice.
Imports System.Data.SqlClient
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    '' ---------------------------------------------------------------------------------
    '' Place           : Modular\frmSales.vb
    '' Procedure       : PriceListLoad           
    '' Project         : TPV
    '' Description     : Price list preference check
    '' Created         : 19-Mar-2014
    '' ---------------------------------------------------------------------------------
    Public Sub PriceListLoad(ByVal index As Integer, ByVal ItemID As Integer)
        '19-Mar-2014 Price list preference check
        Dim sql As String = ""
        ' With no price list chosen, the rate in the grid is left as it is and Calculation is not
        ' called.
        If cboPriceList.Text <> "<NONE>" Then
            Dim FixRate As Boolean
            Dim PriceBase As String = ""
            Dim Per As Double
            sql = "SELECT [PriceList],[FixedRate],[RatePercent],[RatePer],[Base]  FROM [tblPriceList] WHERE [PriceListId]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            Dim dt As DataTable = obj.GetDataTable(sql, False)
            ' If several header rows come back, the last one wins. If none come back, FixRate
            ' stays False and Per stays 0, so the final branch copies the PRat cell into Rat
            ' unchanged.
            For Each dr As DataRow In dt.Rows
                FixRate = dr("FixedRate")
                PriceBase = dr("Base").ToString
                Per = CDbl(dr("RatePer").ToString)
            Next
            ' A fixed-rate list takes the item's rate straight from the detail table. The other
            ' kinds add Per percent to a base rate.
            If FixRate = True Then

                sql = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dt = obj.GetDataTable(sql, False)
                For Each dr As DataRow In dt.Rows
                    ' A missing or zero detail rate leaves the row's current rate in place.
                    If Not Val(dr("Rate")) = 0 Then
                        grd.Cell(index, Rat).Text = dr("Rate").ToString
                    End If
                Next
            Else
                If PriceBase = "Based on S.Rate" Then
                    ' The batch code comes from grid column 2, with single quotes doubled for the
                    ' SQL literal. If no batch matches, the markup below is applied to whatever
                    ' rate the row already holds.
                    dt = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grd.Cell(index, 2).Text, "'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(index, Rat).Text = dr("SRate").ToString
                    Next
                    ' For example, an SRate of 100 with Per 10 gives 100 + 100 * 0.1 = 110.
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (Per / 100))
                Else
                    ' The markup is applied to the PRat column. For example, a PRat of 80 with Per
                    ' 25 gives a rate of 100.
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, PRat).Text) + (Val(grd.Cell(index, PRat).Text) * (Per / 100))
                End If

            End If
            ' Recomputes the row's amounts and, through Summation, the bill totals for the new
            ' rate.
            Calculation(index)
        End If

    End Sub
    '' ---------------------------------------------------------------------------------
    '' Place           : Modular\frmSales.vb
    '' Procedure       : PriceListBatchLoad           
    '' Project         : TPV
    '' Description     : Price list preference check
    '' Created         : 19-Mar-2014
    '' ---------------------------------------------------------------------------------
    Public Sub PriceListBatchLoad(ByVal index As Integer, ByVal ItemID As Integer)
        '19-Mar-2014 Price list preference check
        Dim sql As String = ""
        ' Follows the same steps and branches as PriceListLoad. With no price list chosen, nothing
        ' changes.
        If cboPriceList.Text <> "<NONE>" Then
            Dim FixRate As Boolean
            Dim PriceBase As String = ""
            Dim Per As Double
            sql = "SELECT [PriceList],[FixedRate],[RatePercent],[RatePer],[Base]  FROM [tblPriceList] WHERE [PriceListId]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
            Dim dt As DataTable = obj.GetDataTable(sql, False)
            For Each dr As DataRow In dt.Rows
                FixRate = dr("FixedRate")
                PriceBase = dr("Base").ToString
                Per = CDbl(dr("RatePer").ToString)
            Next
            ' Fixed lists read the per-item detail rate. The other kinds add Per percent to either
            ' the batch SRate or the PRat column.
            If FixRate = True Then

                sql = "SELECT [Rate] FROM [tblPriceListDetail] WHERE [PriceListID]=" & DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemID
                dt = obj.GetDataTable(sql, False)
                For Each dr As DataRow In dt.Rows
                    If Not Val(dr("Rate")) = 0 Then
                        grd.Cell(index, Rat).Text = dr("Rate").ToString
                    End If
                Next
            Else
                If PriceBase = "Based on S.Rate" Then
                    ' This lookup keys on the batch code held in grid column 2 of the same row.
                    dt = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grd.Cell(index, 2).Text, "'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(index, Rat).Text = dr("SRate").ToString
                    Next
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, Rat).Text) + (Val(grd.Cell(index, Rat).Text) * (Per / 100))
                Else
                    grd.Cell(index, Rat).Text = Val(grd.Cell(index, PRat).Text) + (Val(grd.Cell(index, PRat).Text) * (Per / 100))
                End If

            End If
            Calculation(index)
        End If

    End Sub
    ''' <summary>
    ''' Handles an item code picked elsewhere. It resolves the code to an ItemID, writes the code
    ''' into column 4 of the active row and loads the item.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            ' Single quotes in the item code are doubled for the SQL literal. Any exception stops
            ' the remaining steps and its message is shown.
            Dim id As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            ' The pair is added to the column 4 list only when AdvancedSearch is False.
            If AdvancedSearch = False Then
                grd.ComboBox(4).Items.Add(New ValueDescriptionPair(id, DisplayMember))
            End If
            grd.Cell(grd.ActiveCell.Row, 4).Text = DisplayMember
            ItemLoad(id)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Public Sub CalculateDisPer(ByVal e As Integer)
        ' Turns the discount percent in column 16 into an amount. For example, a gross of 200 at 5
        ' gives 10.00.
        grd.Cell(e, DisAmt).Text = Math.Round((Val(grd.Cell(e, groAmt).Text) * (Val(grd.Cell(e, 16).Text) / 100)), GCurrencyRound).ToString("0.00")
        Call Calculation(e)
    End Sub
    Public Sub CalculateRevDis(ByVal e As Integer)
        ' A zero gross amount gives 0.00. For example, a discount of 5 on a gross of 200
        ' gives 2.50%.
        grd.Cell(e, 16).Text = If(Val(grd.Cell(e, groAmt).Text) = 0, "0.00", Math.Round(((Val(grd.Cell(e, DisAmt).Text) * 100) / Val(grd.Cell(e, groAmt).Text)), GCurrencyRound).ToString("0.00"))
    End Sub
    ''' <summary>
    ''' Rebuilds one row's amounts in a fixed order, gross, discount, amount, tax, taxable,
    ''' non-taxable and net, because each step reads cells written by the one before.
    ''' </summary>
    Public Sub Calculation(ByVal e As Integer)
        grd.Cell(e, groAmt).Text = Math.Round((Val(grd.Cell(e, 8).Text) * Val(grd.Cell(e, Rat).Text)), GCurrencyRound).ToString(FixCFormat)
        ' While the user is editing the discount amount itself, that typed amount is kept.
        ' Otherwise it is recomputed from the percent in column 16.
        If Not grd.ActiveCell.Col = DisAmt Then
            grd.Cell(e, DisAmt).Text = Math.Round((Val(grd.Cell(e, groAmt).Text) * (Val(grd.Cell(e, 16).Text) / 100)), GCurrencyRound).ToString("0.00")

        End If
        ' Tax-inclusive path: tax is taken out of the amount. For example, an amount of 118 at 18%
        ' gives a tax of 118 * 18 / 118 = 18 and a taxable value of 100.
        If grd.Cell(e, taxInc).Text = "True" Or cboTaxMode.Text = "INCL" Then
            Dim taxPer As Double = Val(grd.Cell(e, TPer).Text)
            grd.Cell(e, Amt).Text = Math.Round(Val(grd.Cell(e, groAmt).Text) - Val(grd.Cell(e, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, TaxAmt).Text = Math.Round(Val(grd.Cell(e, Amt).Text) * taxPer / (100 + taxPer), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, txbl).Text = Math.Round(Val(grd.Cell(e, Amt).Text) - Val(grd.Cell(e, TaxAmt).Text), GCurrencyRound).ToString(FixCFormat)
            If taxPer = 0 Then
                grd.Cell(e, Ntxbl).Text = Math.Round(Val(grd.Cell(e, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                ' A row that carries tax has no non-taxable part.
                grd.Cell(e, Ntxbl).Text = 0
            End If
        End If
        ' Tax-exclusive path: tax is added on top. For example, 100 at 5% gives a tax of 5, a
        ' taxable value of 100 and a net of 105. When both this condition and the inclusive one
        ' hold, this block runs second and its values stand.
        If grd.Cell(e, taxInc).Text = "False" Or cboTaxMode.Text = "EXCL" Then
            Dim taxPer As Double = Val(grd.Cell(e, TPer).Text)
            grd.Cell(e, Amt).Text = Math.Round(Val(grd.Cell(e, groAmt).Text) - Val(grd.Cell(e, DisAmt).Text), GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, TaxAmt).Text = Math.Round(Val(grd.Cell(e, Amt).Text) * taxPer / 100, GCurrencyRound).ToString(FixCFormat)
            grd.Cell(e, txbl).Text = Math.Round(Val(grd.Cell(e, Amt).Text), GCurrencyRound).ToString(FixCFormat)
            If taxPer = 0 Then
                grd.Cell(e, Ntxbl).Text = Math.Round(Val(grd.Cell(e, txbl).Text), GCurrencyRound).ToString(FixCFormat)
            Else
                grd.Cell(e, Ntxbl).Text = 0
            End If
        End If
        ' The net is the taxable value plus tax, rounded with midpoint values going away from
        ' zero.
        grd.Cell(e, NetAmt).Text = Math.Round(Val(grd.Cell(e, txbl).Text) + Val(grd.Cell(e, TaxAmt).Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        Summation()
    End Sub
    ''' <summary>
    ''' Every total is reset to 0 and summed again from scratch, so calling this repeatedly never
    ''' double-counts.
    ''' </summary>
    Public Sub Summation()
        lblQty.Text = 0
        lblFree.Text = 0
        lblGrossAmt.Text = 0
        lblTaxAmt.Text = 0
        lblItemDiscount.Text = 0
        lblAmount.Text = 0
        lblNetAmt.Text = 0
        lblTotal.Text = 0
        lblTaxableAmt.Text = 0
        lblNonTaxAmt.Text = 0

        ' Row 0 and the last row are left out. The last row is the blank entry row that focus is
        ' sent to for new items.
        For i As Integer = 1 To grd.Rows - 2
            ' The quantity total includes the free quantity from column 9, which is also summed
            ' separately into lblFree.
            lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(i, 8).Text) + Val(grd.Cell(i, 9).Text)
            lblFree.Text = Val(lblFree.Text) + Val(grd.Cell(i, 9).Text)
            lblGrossAmt.Text = Val(lblGrossAmt.Text) + Val(grd.Cell(i, groAmt).Text)
            lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grd.Cell(i, DisAmt).Text)
            lblAmount.Text = Val(lblAmount.Text) + Val(grd.Cell(i, Amt).Text)
            lblTaxAmt.Text = Val(lblTaxAmt.Text) + Val(grd.Cell(i, TaxAmt).Text)
            ' Only rows with a non-zero tax percent count toward the taxable total.
            If Not Val(grd.Cell(i, TPer).Text) = 0 Then
                lblTaxableAmt.Text = Val(lblTaxableAmt.Text) + Val(grd.Cell(i, txbl).Text)
            End If
            lblNonTaxAmt.Text = Val(lblNonTaxAmt.Text) + Val(grd.Cell(i, Ntxbl).Text)
            lblNetAmt.Text = Val(lblNetAmt.Text) + Val(grd.Cell(i, NetAmt).Text)
        Next
        ' This is the total when rounding is manual: the net plus other expense, minus the bill
        ' discount, plus the round-off typed by the user.
        lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
        ' With auto round-off on, the previous round-off is dropped and the total is recomputed
        ' before rounding. This keeps an old round-off from being added a second time.
        If GAutoRoundoff = True Then
            lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text)
            Dim RoundedAmount As Double = 0
            If GCountry = "Kuwait" Then
                ' For Kuwait the total goes to RoundKuwaitCashAmount with a step of 0.005.
                RoundedAmount = CDbl(RoundKuwaitCashAmount(CDec(Val(lblTotal.Text)), 0.005D))

            Else
                ' For other countries the total is rounded to a whole number. For example, 101.40
                ' becomes 101, and the round-off becomes -0.40.
                RoundedAmount = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text)), 0, MidpointRounding.AwayFromZero)

            End If
            txtRoundOff.Text = (RoundedAmount - Val(lblTotal.Text)).ToString(FixBFormat)
            lblTotal.Text = RoundedAmount.ToString(FixBFormat)
        End If
        ' The running sums were held as raw numbers, so each label is rounded and formatted only
        ' at the end.
        lblQty.Text = Math.Round(Val(lblQty.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        lblFree.Text = Math.Round(Val(lblFree.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
        lblGrossAmt.Text = Math.Round(Val(lblGrossAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblItemDiscount.Text = Math.Round(Val(lblItemDiscount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString("0.00")
        lblAmount.Text = Math.Round(Val(lblAmount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblTaxAmt.Text = Math.Round(Val(lblTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblTaxableAmt.Text = Math.Round(Val(lblTaxableAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblNonTaxAmt.Text = Math.Round(Val(lblNonTaxAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        lblNetAmt.Text = Math.Round(Val(lblNetAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
    End Sub
    ''' <summary>
    ''' Does nothing when no card scheme is chosen. Otherwise it may turn accumulated points into a
    ''' bill discount.
    ''' </summary>
    Private Sub LoyaltyPoint()
        If cboCardScheme.Text = "<NONE>" Then Exit Sub
        ' Points are the bill total divided by SalesValue with the fraction dropped. They are then
        ' added to the points already shown in lblPoint.
        Dim achievedPoints As Integer = CInt(Fix(Val(lblTotal.Text) / SalesValue))
        achievedPoints = Math.Round(achievedPoints + Val(lblPoint.Text))
        If TargetPoint <= achievedPoints Then
            If MsgBox("You are achived " & achievedPoints & " Points; Are you sure want to Redeem Now", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Redeem = True
                ' The discount is the number of whole TargetPoint blocks times PointDiscount. For
                ' example, 23 points with a target of 10 gives 2 * PointDiscount.
                Dim Nos As Integer = CInt(Fix(achievedPoints / TargetPoint))
                Me.txtDiscount.Text = Nos * PointDiscount
            End If
        End If

    End Sub
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        ' F3 in the item column opens an empty item form as an MDI child, with this form passed to
        ' it.
        If grd.ActiveCell.Col = 4 Then
            If e.KeyCode = Keys.F3 Then
                Dim FrmSearch As New frmItem
                FrmSearch.MdiParent = frmMain
                FrmSearch.LoadWindow(False, 0, True, Me)
                FrmSearch.Show()
                FrmSearch.Activate()
            End If
        End If
        If grd.ActiveCell.Col = 4 Or grd.ActiveCell.Col = 5 Then
            ' Row 0 and the blank last row are excluded, so F4, F8 and the description lookup act
            ' only on filled item rows.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                If e.KeyCode = Keys.F4 Then
                    ' Column 3 holds the row's item ID. A blank or zero ID opens nothing.
                    Dim id As Integer = Val(grd.Cell(grd.ActiveCell.Row, 3).Text)
                    If Not id = 0 Then
                        Dim FrmSearch As New frmItem
                        FrmSearch.MdiParent = frmMain
                        FrmSearch.LoadWindow(True, id, True, Me)
                        FrmSearch.Show()
                        FrmSearch.Activate()
                    End If
                End If
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                ' After a row is deleted, Summation is called on its own, since the remaining
                ' rows' amounts do not change.
                grd.Row(grd.ActiveCell.Row).Delete()
                Call Summation()
            End If
        End If
        If grd.ActiveCell.Col = Des Then
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                If e.KeyCode = Keys.F4 Then
                    Dim FrmSearch As New frmDescription
                    FrmSearch.MdiParent = frmMain
                    FrmSearch.LoadWindow(Me, grd.ActiveCell.Row)
                    FrmSearch.Show()
                    FrmSearch.Activate()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs after the key is released, so the cell text read here already holds the user's edit.
    ''' </summary>
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in the taxable column ends the row. Focus goes to the entry row's column 2
            ' when BarCode is True, and to column 4 otherwise.
            If grd.ActiveCell.Col = txbl Then
                If BarCode = True Then
                    grd.Cell(grd.Rows - 1, 2).SetFocus()
                Else
                    grd.Cell(grd.Rows - 1, 4).SetFocus()
                End If
            End If
        End If
        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            If grd.ActiveCell.Col = 8 Or grd.ActiveCell.Col = Rat Or grd.ActiveCell.Col = 16 Then
                Calculation(grd.ActiveCell.Row)
            End If
            ' A typed discount amount first back-fills the percent. Calculation then keeps that
            ' amount because the active column is DisAmt.
            If grd.ActiveCell.Col = DisAmt Then
                Call CalculateRevDis(grd.ActiveCell.Row)
                Calculation(grd.ActiveCell.Row)
            End If
            ' A change in free quantity affects only the totals, so only Summation runs.
            If grd.ActiveCell.Col = 9 Then
                Summation()
            End If
        End If
    End Sub
    Public Sub NewEntry()
        ' Setting Rows to 1 clears every item row. Setting it to 2 adds back the single blank
        ' entry row that Summation and the key handlers rely on.
        grd.Rows = 1
        grd.Rows = 2
        lblQty.Text = Val("0").ToString(FixQFormat)
        lblFree.Text = Val("0").ToString(FixQFormat)
        lblGrossAmt.Text = Val("0").ToString(FixCFormat)
        lblItemDiscount.Text = "0.00"
        lblAmount.Text = Val("0").ToString(FixCFormat)
        lblTaxAmt.Text = Val("0").ToString(FixCFormat)
        lblTaxableAmt.Text = Val("0").ToString(FixCFormat)
        lblNonTaxAmt.Text = Val("0").ToString(FixCFormat)
        lblNetAmt.Text = Val("0").ToString(FixCFormat)
        lblSOH.Text = "0.00"
        txtOtherExpense.Text = "0.00"
        txtDisPer.Text = "0.00"
        txtDiscount.Text = "0.00"
        txtRoundOff.Text = "0.00"
        txtInvDisPer.Text = "0.00"
        txtInvDiscount.Text = "0.00"
        lblTotal.Text = Val("0").ToString(FixBFormat)
        txtNarration.Text = ""
        ' The next voucher number for this voucher type is fetched and shown with Prefix in front.
        Dim vchNo As Integer = obj.GetVchID("AN", "tblSales", VchType)
        txtInvNo.Text = Prefix & vchNo.ToString
        dtpDate.Focus()
        If BarCode = True Then
            grd.Cell(grd.Rows - 1, 2).SetFocus()
        End If
        lblCash.Text = "0.00"
        lblBalance.Text = "0.00"
        lblCardAmount.Text = "0.00"
        lblBankLedger.Text = "BANK"
        lblBankLedger.Tag = "4"
        cboParty.Text = ""
        txtAddress.Text = ""
        txtMobileNo.Text = ""
        txtPartyGSTIN.Text = ""
        lblPoint.Text = "0"
        txtDeliveryAddress.Text = ""
        txtDeliveryDateTime.Text = ""
        txtVehicleNo.Text = ""
        txtPlaceOfSupply.Text = ""
        cboTransportationMode.SelectedIndex = 0
        lblPrevBalance.Text = "0"
        lblLedgerBalance.Text = ""
        ' The payment mode starts at index 2 when GLockMixedMode is True, and at index 0
        ' otherwise.
        If GLockMixedMode = True Then
            cboMOP.SelectedIndex = 2
        Else
            cboMOP.SelectedIndex = 0
        End If
        lblTotal.Tag = "0"
        isCashDesk = False
        strSql = ""
        lblPoint.Text = "0"
        txtQuickReceipt.Text = "0.00"
        Authenticate = False

        lblDeliveryNoteNo.Text = "<NONE>"
        lblSalesOrderNo.Text = "<NONE>"
        grdCustomerRate.Rows = 1
        txtLPONo.Text = ""
        txtDONo.Text = ""
        ' Any exception from setting the date to LoginDate is ignored, and the picker keeps its
        ' previous value.
        Try
            dtpDate.Value = LoginDate
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SF_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDate.KeyDown, txtInvNo.KeyDown, cboMOP.KeyDown, cboTaxMode.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' F3 opens a modal form for a new customer, F4 opens the selected customer, and Enter or Tab
    ''' moves into the grid.
    ''' </summary>
    Private Sub cboParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown

        If e.KeyCode = Keys.F3 Then
            Using frmD As New frmParty
                frmD.LoadWindow("Customer", False, 0, True, cboParty)
                frmD.ShowDialog()
            End Using
        End If
        If e.KeyCode = Keys.F4 Then
            cboParty.DroppedDown = False
            Dim ID As Integer = 0
            ' If the selected item cannot be read as a ValueDescriptionPair, ID stays 0 and no
            ' form opens.
            Try
                If Not cboParty.Text = "" Then
                    ID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                End If
            Catch ex As Exception
            End Try
            If Not ID = 0 Then
                Using FrmSearch As New frmParty
                    FrmSearch.LoadWindow("Customer", True, ID, True, cboParty)
                    FrmSearch.ShowDialog()
                End Using
            End If
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If BarCode = True Then
                grd.Cell(grd.Rows - 1, 2).SetFocus()
            Else
                grd.Cell(grd.Rows - 1, 4).SetFocus()
            End If
        End If
    End Sub
    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' SaveBill is skipped while Savings is True.
        If Not Savings = True Then
            Call SaveBill()
        End If
    End Sub
End Class
