' Loads, totals and prints a cash-counter voucher. A saved voucher's header comes from tblSales,
' its linked invoices from tblCashCounterDetail into grdSUM, and each linked invoice's item lines
' from tblSalesDetails into grd. NewEntry resets both grids to a header row plus one blank row,
' and must run before loading, because LoadData and LoadDetails write relative to that trailing
' blank row. Summation adds up grdSUM's data rows into the total labels, and the discount,
' percentage and round-off handlers recompute lblTotal as the user types. The navigation buttons
' step through dtVoucher, whose last row stands for a new entry.
Imports BarcodeLib.Barcode.ISO_IEC_18004
Imports FlexCell
Imports Microsoft.VisualBasic.Devices
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports QRCoder
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class frmCashCounter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every total label from the rows of grdSUM. Each label is zeroed first and then
    ''' accumulated through Val, so empty or non-numeric cells count as 0.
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
        ' Row 0 is the header and the last row is the blank row kept at the end of the grid, so
        ' only rows 1 to Rows-2 hold data. For example, with Rows = 5 the loop reads rows 1, 2 and
        ' 3.
        For i As Integer = 1 To grdSUM.Rows - 2
            ' The quantity total adds the free quantity (column 9) on top of the billed quantity
            ' (column 8), while lblFree also totals column 9 on its own.
            lblQty.Text = Val(lblQty.Text) + Val(grdSUM.Cell(i, 8).Text) + Val(grdSUM.Cell(i, 9).Text)
            lblFree.Text = Val(lblFree.Text) + Val(grdSUM.Cell(i, 9).Text)
            lblGrossAmt.Text = Val(lblGrossAmt.Text) + Val(grdSUM.Cell(i, 10).Text)
            lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grdSUM.Cell(i, 11).Text)
            lblAmount.Text = Val(lblAmount.Text) + Val(grdSUM.Cell(i, 12).Text)
            lblTaxAmt.Text = Val(lblTaxAmt.Text) + Val(grdSUM.Cell(i, TTax).Text)
            lblTaxableAmt.Text = Val(lblTaxableAmt.Text) + Val(grdSUM.Cell(i, 13).Text)
            lblNonTaxAmt.Text = Val(lblNonTaxAmt.Text) + Val(grdSUM.Cell(i, 14).Text)
            lblNetAmt.Text = Val(lblNetAmt.Text) + Val(grdSUM.Cell(i, TNet).Text)
        Next
        ' The bill total is the net amount less the bill discount plus the round-off. Other
        ' expense is not included here, unlike the TextChanged handlers below.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundoff.Text)
        ' The total is rounded away from zero to GBillAmountRound places. With 2 places, 10.125
        ' becomes 10.13 rather than the banker's 10.12.
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)

    End Sub
    ''' <summary>
    ''' Appends the item lines of sales invoice ID to grd in SlNo order. It is called once per
    ''' linked invoice, so grd collects the items of every invoice on the voucher. When the query
    ''' returns no rows, grd is left unchanged.
    ''' </summary>
    Public Sub LoadDetails(ID As Integer)
        Dim strSQ As String = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[SerialNo],[Description],[Qty],[Free],[PRate],[Rate],[CRate],[MRP],[Size],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Amount],[TaxableAmt],[NonTaxable],[TaxPer],[TaxAmount],[NetAmt],[blnTaxInc],[blnExp],[ItemType],[Unit],[SUnit],[CRatio],[blnSU] FROM [tblSalesDetails] WHERE [InvId]=" & ID & " ORDER BY [SlNo]"
        Dim dt As DataSet
        dt = obj.ExcuteSelectQuery(strSQ, False)
        Dim k As Integer = 1
        For Each RW As DataRow In dt.Tables(0).Rows
            With grd
                ' Each line is written into the current last row, which is the blank row, and a
                ' new blank row is added afterwards. This keeps the one-empty-row-at-the-end
                ' layout that NewEntry sets up.
                .Cell((grd.Rows - 1), 1).Text = RW("ItemCode").ToString
                .Cell((grd.Rows - 1), 2).Text = RW("ItemName").ToString
                .Cell((grd.Rows - 1), 4).Text = Math.Round(Val(RW("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell((grd.Rows - 1), 5).Text = Math.Round(Val(RW("Free")), GQtyRound).ToString(FixQFormat)
                .Cell((grd.Rows - 1), 7).Text = Math.Round(Val(RW("PRate")), GPriceRound).ToString(FixPFormat)
                .Cell((grd.Rows - 1), 9).Text = Math.Round(Val(RW("Rate")), GPriceRound).ToString(FixPFormat)
                .Cell((grd.Rows - 1), 3).Text = Math.Round(Val(RW("MRP")), GPriceRound).ToString(FixPFormat)
                .Cell((grd.Rows - 1), 8).Text = Math.Round(Val(RW("CRate")), GPriceRound).ToString(FixPFormat)
                .Cell((grd.Rows - 1), 10).Text = RW("Size").ToString
                .Cell((grd.Rows - 1), 11).Text = Math.Round(Val(RW("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell((grd.Rows - 1), 12).Text = RW("ItemDiscountPer").ToString
                .Cell((grd.Rows - 1), 13).Text = Math.Round(Val(RW("ItemDiscount")), GCurrencyRound).ToString(FixCFormat)
                .Cell((grd.Rows - 1), 14).Text = Math.Round(Val(RW("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell((grd.Rows - 1), txbl).Text = Math.Round(Val(RW("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell((grd.Rows - 1), 16).Text = Math.Round(Val(RW("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell((grd.Rows - 1), TaxAmt).Text = Math.Round(Val(RW("TaxAmount")), GCurrencyRound).ToString(FixCFormat)
                .Cell((grd.Rows - 1), NetAmt).Text = Math.Round(Val(RW("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell((grd.Rows - 1), 6).Text = RW("Unit").ToString
                ' Growing the grid here moves the target of the next iteration's grd.Rows - 1 down
                ' by one row.
                .Rows = .Rows + 1
                k = k + 1
            End With
        Next
    End Sub
    ''' <summary>
    ''' Clears the form for a new voucher and gives it the next voucher number. LoadData also calls
    ''' it first to reset state before filling in a saved voucher.
    ''' </summary>
    Public Sub NewEntry()
        ' Setting Rows to 1 drops every data row but keeps the header. Setting it back to 2 adds
        ' one fresh empty row for input.
        grd.Rows = 1
        grd.Rows = 2
        grdSUM.Rows = 1
        grdSUM.Rows = 2
        lblQty.Text = Val("0").ToString(FixQFormat)
        lblFree.Text = Val("0").ToString(FixQFormat)
        lblGrossAmt.Text = Val("0").ToString(FixCFormat)
        lblItemDiscount.Text = "0.00"
        lblAmount.Text = Val("0").ToString(FixCFormat)
        lblTaxAmt.Text = Val("0").ToString(FixCFormat)
        lblTaxableAmt.Text = Val("0").ToString(FixCFormat)
        lblNonTaxAmt.Text = Val("0").ToString(FixCFormat)
        lblNetAmt.Text = Val("0").ToString(FixCFormat)
        ' Setting txtDisPer below fires its TextChanged handler, which rewrites txtDiscount from
        ' lblNetAmt. lblNetAmt is already zeroed at this point, so the discount comes out as 0.00.
        txtOtherExpense.Text = "0.00"

        txtDisPer.Text = "0.00"
        txtDiscount.Text = "0.00"

        txtRoundoff.Text = "0.00"
        lblTotal.Text = Val("0").ToString(FixBFormat)
        txtNarration.Text = ""
        ' The number comes from the "AN" column of tblSales for the current VchType and is shown
        ' with Prefix in front. LoadData overwrites it when a saved voucher is loaded.
        Dim vchid As Integer = obj.GetVchID("AN", "tblSales", VchType)
        txtInvNo.Text = Prefix + vchid.ToString
        dtpDate.Focus()
        lblCash.Text = "0.00"
        lblBalance.Text = "0.00"
        lblCardAmount.Text = "0.00"
        lblBankLedger.Text = "BANK"
        lblBankLedger.Tag = "4"
        cboParty.Text = ""
        txtAddress.Text = ""
        txtMobileNo.Text = ""
        ' With GLockMixedMode the second payment mode is preselected, otherwise the first one.
        If GLockMixedMode Then
            cboMOP.SelectedIndex = 1
        Else
            cboMOP.SelectedIndex = 0
        End If
        ' lblTotal.Tag holds the unrounded bill amount; LoadData stores the saved BillAmt here.
        lblTotal.Tag = "0"
        isCashDesk = False
        strSql = ""
        ' If LoginDate cannot be assigned to the picker, the exception is swallowed and the date
        ' is left as it was.
        Try
            dtpDate.Value = LoginDate
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The move only happens while a later row exists. On the new-entry position nothing
        ' happens, so an unsaved entry is kept.
        If RowIndex = dtVoucher.Rows.Count - 1 Then Exit Sub
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dtVoucher.Rows(RowIndex)(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex)(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        ' Arriving on the last row switches to new-entry mode and clears whatever LoadData has
        ' just filled in. Any other row is opened for editing.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            NewEntry()
        Else
            EditMode = True
        End If

    End Sub

    ''' <summary>
    ''' Moves to the previous voucher in dtVoucher. On the first row (RowIndex 0) nothing is loaded.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dtVoucher.Rows(RowIndex)(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex)(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        ' EditMode is set again after the move, so only the final position decides it: false on
        ' the last row, true anywhere else.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub
    ''' <summary>
    ''' Shows saved voucher ID. NewEntry runs first so the grids hold just the header and one blank
    ''' row, which the grdSUM row arithmetic below depends on.
    ''' </summary>
    Public Sub LoadData(ID As Integer)
        NewEntry()
        Dim strSQ As String = "SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[MOP],[TaxType],[TaxMode],[LedgerId],[Party],[PriceList],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[TaxAmt],[NetAmt],[DiscountPer],[Discount],[OtherExpense],[RoundOff],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[Counter],[TaxableAmt],[NonTaxableAmt],[BillAmt],[Narration],[Address],[MobileNo],[Cancelled],[Cash],[CardAmount],[UPIAmount],[Balance],[BankLedgerId],[BankLedger],[PayMethod],[CardScheme],[UserId],[Date],[Processed] FROM [tblSales] WHERE [InvId]=" & ID & ""
        Dim dt As DataSet
        dt = obj.ExcuteSelectQuery(strSQ, False)
        For Each RW As DataRow In dt.Tables(0).Rows
            dtpDate.Value = RW("InvDate").ToString
            txtInvNo.Text = RW("InvNo").ToString
            cboMOP.Text = RW("MOP").ToString
            Dim TaxType As String = RW("TaxType").ToString
            '''SUM
            lblQty.Text = Math.Round(Val(RW("Qty")), GQtyRound).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(RW("Free")), GQtyRound).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(RW("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
            lblItemDiscount.Text = Val(RW("ItemDiscount")).ToString("0.00")
            lblAmount.Text = Math.Round(Val(RW("Amount")), GCurrencyRound).ToString(FixCFormat)
            lblTaxAmt.Text = Math.Round(Val(RW("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
            lblTaxableAmt.Text = Math.Round(Val(RW("TaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNonTaxAmt.Text = Math.Round(Val(RW("NonTaxableAmt")), GCurrencyRound).ToString(FixCFormat)
            lblNetAmt.Text = Math.Round(Val(RW("NetAmt")), GCurrencyRound).ToString(FixCFormat)
            txtDisPer.Text = Val(RW("DiscountPer"))
            txtDiscount.Text = Val(RW("Discount")).ToString("0.00")
            txtOtherExpense.Text = Val(RW("OtherExpense")).ToString("0.00")
            txtRoundoff.Text = Val(RW("RoundOff"))
            txtNarration.Text = RW("Narration").ToString
            cboSalesMan.Text = RW("SalesMan").ToString
            cboCostCenter.Text = RW("CostCenter").ToString
            cboCounter.Text = RW("Counter").ToString
            ' The label shows BillAmt rounded to GBillAmountRound places, while the Tag keeps the
            ' raw value.
            lblTotal.Text = Math.Round(Val(RW("BillAmt")), GBillAmountRound).ToString(FixBFormat)
            lblTotal.Tag = Val(RW("BillAmt")).ToString
            ' Credit vouchers always show the stored party. Other modes show it unless it is the
            ' "<GENERAL CUSTOMER>" placeholder, in which case cboParty stays empty.
            If RW("MOP").ToString = "Credit" Then
                cboParty.Text = RW("Party").ToString
            Else
                If Not (RW("Party").ToString = "<GENERAL CUSTOMER>") Then
                    cboParty.Text = RW("Party").ToString
                End If

            End If
            LID = Val(RW("LedgerId"))
            LName = RW("Party").ToString
            lblCash.Text = Val(RW("Cash")).ToString("0.00")
            lblCardAmount.Text = Val(RW("CardAmount")).ToString("0.00")
            lblBalance.Text = Val(RW("Balance")).ToString("0.00")
            lblBankLedger.Text = RW("BankLedger").ToString
            lblBankLedger.Tag = RW("BankLedgerId").ToString
            txtAddress.Text = RW("Address").ToString
            txtMobileNo.Text = RW("MobileNo").ToString
            ' If reading PayMethod or UPIAmount throws, the error is ignored and these labels keep
            ' their earlier text, because NewEntry does not reset them.
            Try
                lblPayMethod.Text = RW("PayMethod").ToString
                lblUPIAmount.Text = Val(RW("UPIAmount")).ToString("0.00")
            Catch ex As Exception

            End Try


        Next
        strSQ = "SELECT [InvID],[RefID],[InvNo],[InvDate],[Party],[BillAmt],[SalesMan],[Counter],[CostCenter],[Narration],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[Taxable],[NonTaxable],[TaxAmt],[NetAmt]  FROM [tblCashCounterDetail] WHERE [InvID]=" & ID
        dt = obj.ExcuteSelectQuery(strSQ, False)
        Dim K As Integer = 1
        Dim cnt As Integer = dt.Tables(0).Rows.Count
        ' After NewEntry grdSUM has 2 rows. Adding cnt gives data rows 1 to cnt plus a blank last
        ' row. For example, 3 linked invoices give Rows = 5, which matches Summation's 1 to Rows-2
        ' range.
        grdSUM.Rows = grdSUM.Rows + cnt
        For Each RW As DataRow In dt.Tables(0).Rows
            With grdSUM
                .Cell(K, 0).Text = RW("RefID").ToString
                .Cell(K, 2).Text = RW("InvNo").ToString
                .Cell(K, 3).Text = RW("InvDate").ToString
                .Cell(K, 4).Text = RW("Party").ToString
                .Cell(K, 5).Text = RW("BillAmt").ToString
                .Cell(K, 6).Text = RW("Counter").ToString
                .Cell(K, 7).Text = RW("Narration").ToString
                .Cell(K, 8).Text = Math.Round(Val(RW("Qty")), GQtyRound).ToString(FixQFormat)
                .Cell(K, 9).Text = Math.Round(Val(RW("Free")), GQtyRound).ToString(FixQFormat)
                .Cell(K, 10).Text = Math.Round(Val(RW("GrossAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(K, 11).Text = Math.Round(Val(RW("ItemDiscount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(K, 12).Text = Math.Round(Val(RW("Amount")), GCurrencyRound).ToString(FixCFormat)
                .Cell(K, 13).Text = Math.Round(Val(RW("Taxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(K, 14).Text = Math.Round(Val(RW("NonTaxable")), GCurrencyRound).ToString(FixCFormat)
                .Cell(K, TTax).Text = Math.Round(Val(RW("TaxAmt")), GCurrencyRound).ToString(FixCFormat)
                .Cell(K, TNet).Text = Math.Round(Val(RW("NetAmt")), GCurrencyRound).ToString(FixCFormat)
                ' Each linked invoice's RefID also pulls that invoice's item lines into grd.
                LoadDetails(Val(RW("RefID").ToString))
                K = K + 1
            End With
        Next



    End Sub

    Private Sub grdList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdList.MouseClick
        If grdList.ActiveCell.Col = 1 Then
        End If
    End Sub


    ''' <summary>
    ''' Recalculates lblTotal as net amount plus other expense less discount plus round-off, rounded
    ''' to 2 places. For example, 100 + 5 - 10 + 0.4 gives 95.40.
    ''' </summary>
    Private Sub txtRoundoff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoundoff.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundoff.Text), 2).ToString("0.00")
    End Sub
    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundoff.Text), 2).ToString("0.00")
    End Sub

    ''' <summary>
    ''' A key is accepted only if the text with the key added at the end is still numeric, or if it
    ''' is Backspace (code 8). For example, "12" plus "a" is rejected.
    ''' </summary>
    Private Sub txtDiscount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not (IsNumeric(txtDiscount.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtRoundoff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundoff.KeyPress
        If Not (IsNumeric(txtRoundoff.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The discount is this percentage of the net amount, rounded to 2 places; for example, 10 on
    ''' 250.00 gives 25.00. Writing txtDiscount fires its TextChanged handler, which then updates
    ''' lblTotal.
    ''' </summary>
    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.TextChanged
        txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(txtDisPer.Text) / 100, 2).ToString("0.00")
    End Sub
    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress
        If Not (IsNumeric(txtDisPer.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Saves the chosen print scheme under a setting keyed by VchType, then opens the matching
    ''' print form as an MDI child with this form as its source. Any scheme name other than the
    ''' three listed opens nothing.
    ''' </summary>
    Private Sub btnPrintDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDesign.Click
        SetSettings(VchType + "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        If cboPrintScheme.Text = "Thermal Print" Then
            frmRollPrint.MdiParent = frmMain
            frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
            frmRollPrint.Show()
            frmRollPrint.Activate()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            frmLinePrint.MdiParent = frmMain
            frmLinePrint.LoadWindow(Me)
            frmLinePrint.Show()
            frmLinePrint.Activate()
        End If
        If cboPrintScheme.Text = "STANDARD" Then
            frmSTDPrint.MdiParent = frmMain
            frmSTDPrint.LoadWindow(Me, "STANDARD", "")
            frmSTDPrint.Show()
            frmSTDPrint.Activate()
        End If
    End Sub


End Class
