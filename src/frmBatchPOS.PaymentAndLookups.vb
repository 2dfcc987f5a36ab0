' Handles the payment, lookup and recalculation side of the batch sale screen. Denomination
' buttons, the sign toggle, numeric-only key filters and the mode-of-payment selector feed the
' payment boxes, and every change to those boxes ends in Balance(). Edits that change price list,
' unit, tax or invoice discount rewrite grid cells and then run Calculation(row) for each affected
' row. Scanned codes are split into batch code and quantity before BachLoad. A background worker
' fills the salesman, ledger, cost centre and counter tables, and these are copied into their
' combos when a combo opens or when the timer fires; flags keep the item lists from being added
' twice.
Imports System.Management
Imports Trader.mdlMain
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports QRCoder

Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A denomination button adds its face value to the cash paid. When SignFlag is set it
    ''' subtracts instead, but only if the result stays at zero or more. For example, with cash at
    ''' 100 in minus mode, pressing 500 leaves 100 unchanged, while pressing 50 gives 50.
    ''' </summary>
    Private Sub but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but1.Click, but5.Click, but10.Click, but50.Click, but100.Click, but200.Click, but500.Click, but2000.Click
        Dim c As Button = CType(sender, Button)
        If SignFlag Then
            If Val(txtCashPay.Text) - Val(c.Text) >= 0 Then
                txtCashPay.Text = Val(txtCashPay.Text) - Val(c.Text)
            End If
        Else
            txtCashPay.Text = Val(txtCashPay.Text) + Val(c.Text)
        End If
    End Sub

    Private Sub btnADD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnADD.Click
        ' Opens the party window in customer mode and passes cboParty to LoadWindow; the window is
        ' disposed once the modal dialog closes.
        Dim FP As New frmParty : FP.LoadWindow("Customer", False, 0, True, cboParty) : FP.ShowDialog() : FP.Dispose()
    End Sub

    Private Sub cboPriceList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPriceList.SelectedIndexChanged
        ' This only acts when price lists are enabled. "<NONE>" restores each row's sale rate from
        ' tblBatch, looked up by the batch code in column 2; any other list reloads the row
        ' through PriceListBatchLoad using the item ID in column 3. The loop runs from row 1 to
        ' Rows-2, so header row 0 and the last grid row are never touched.
        If GPriceList Then
            If cboPriceList.Text = "<NONE>" Then
                For Row As Integer = 1 To grd.Rows - 2
                    ' Single quotes are doubled so the batch code stays inside the SQL string
                    ' literal.
                    Dim dt As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & grd.Cell(Row, 2).Text.Replace("'", "''") & "'", False)
                    For Each dr As DataRow In dt.Rows
                        grd.Cell(Row, Rat).Text = dr("SRate").ToString
                    Next
                    Calculation(Row)
                Next
            Else
                For Row As Integer = 1 To grd.Rows - 2
                    Dim ID As Integer = Val(grd.Cell(Row, 3).Text)
                    PriceListBatchLoad(Row, ID)
                Next
            End If
        End If
    End Sub
    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Dim SQL As String
        Try
            ' Only a combo pick in column 8, the unit column, reprices the row.
            If grd.ActiveCell.Col = 8 Then
                SQL = "SELECT [tblItemMaster].[CRatio],[tblItemMaster].[SaleUnit],[tblItemMaster].[Unit],[tblBatch].[CRate],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP]  FROM [tblItemMaster],[tblBatch] WHERE [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[BatchCode]='" & grd.Cell(grd.ActiveCell.Row, 2).Text.Replace("'", "''") & "'"
                Dim ds As DataSet = obj.ExcuteSelectQuery(SQL, False)
                For Each dr As DataRow In ds.Tables(0).Rows
                    ' When the chosen unit is the item's base Unit, the batch rates are used as
                    ' stored, rounded to GPriceRound places.
                    If dr("Unit").ToString = grd.Cell(grd.ActiveCell.Row, 8).Text Then
                        grd.Cell(grd.ActiveCell.Row, 9).Text = Math.Round(Val(dr("PRate")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(grd.ActiveCell.Row, CRat).Text = Math.Round(Val(dr("CRate")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(grd.ActiveCell.Row, Rat).Text = Math.Round(Val(dr("SRate")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(grd.ActiveCell.Row, MRP).Text = Math.Round(Val(dr("MRP")), GPriceRound).ToString(FixPFormat)
                    End If
                    ' When the chosen unit is the SaleUnit, each rate is divided by CRatio; for
                    ' example, a PRate of 120 with a CRatio of 12 gives 10. If Unit and SaleUnit
                    ' are equal, both blocks run and the divided rates overwrite the stored ones.
                    If dr("SaleUnit").ToString = grd.Cell(grd.ActiveCell.Row, 8).Text Then
                        grd.Cell(grd.ActiveCell.Row, 9).Text = Math.Round(Val(dr("PRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(grd.ActiveCell.Row, CRat).Text = Math.Round(Val(dr("CRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(grd.ActiveCell.Row, Rat).Text = Math.Round(Val(dr("SRate")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                        grd.Cell(grd.ActiveCell.Row, MRP).Text = Math.Round(Val(dr("MRP")) / Val(dr("CRatio")), GPriceRound).ToString(FixPFormat)
                    End If
                    ' The row is recalculated once for each batch row returned by the query.
                    Calculation(grd.ActiveCell.Row)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub bwLive_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwLive.DoWork
        ' TSLAutoSync runs on the worker's thread, not the UI thread.
        TSLAutoSync()
    End Sub

    Private Sub butSign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSign.Click
        ' Flips the mode used by the denomination buttons; the caption "-" means the next presses
        ' subtract.
        If SignFlag Then SignFlag = False Else SignFlag = True
        If SignFlag Then butSign.Text = "-" Else butSign.Text = "+"
    End Sub
    Private Sub txtCash_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCardPay.TextChanged, txtBankPay.TextChanged, txtCashPay.TextChanged
        ' Any edit to the cash, card or bank amount recomputes the balance.
        Balance()
    End Sub
    Private Sub txtCash_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCashPay.KeyPress
        ' A key is accepted only if the current text plus that key is still numeric, or if the key
        ' is backspace (code 8). The key is always tested as if appended at the end, so "12"
        ' followed by "." is allowed but "12." followed by "." is rejected.
        If Not (IsNumeric(txtCashPay.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtInvDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInvDisPer.KeyPress
        If Not (IsNumeric(txtInvDisPer.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtInvDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInvDiscount.KeyPress
        If Not (IsNumeric(txtInvDiscount.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtCardAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCardPay.KeyPress
        If Not (IsNumeric(txtCardPay.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtUPIAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBankPay.KeyPress
        If Not (IsNumeric(txtBankPay.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCashPay.KeyDown, txtCardPay.KeyDown, cboBank.KeyDown
        ' Key handling for these fields is delegated to SetFocus.
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Ctrl holds the control last chosen for clearing; if it is Nothing, the button does nothing.
    ''' </summary>
    Private Sub btnC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnC.Click
        If IsNothing(Ctrl) Then Exit Sub
        ' For the grid, the cell at gRow/gCol is set to 0 and that row is recalculated; any other
        ' control simply has its text cleared.
        If Ctrl.Name = grd.Name Then
            grd.Cell(gRow, gCol).Text = 0
            Calculation(gRow)
        Else
            Ctrl.Text = ""
        End If
    End Sub
    Private Sub cboMOP_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMOP.SelectedIndexChanged
        ' All three amounts are cleared and locked first, and then only the boxes the selected
        ' mode uses are unlocked. "Credit" leaves all of them read-only, so credit bills carry no
        ' paid amount.
        txtCashPay.Text = "" : txtCardPay.Text = "" : txtBankPay.Text = ""
        txtCashPay.ReadOnly = True : txtCardPay.ReadOnly = True : txtBankPay.ReadOnly = True
        txtCashPay.TabStop = False : txtCardPay.TabStop = False : txtBankPay.TabStop = False
        If cboMOP.Text = "Cash" Then rdoCash.Checked = True
        If cboMOP.Text = "Credit" Then rdoCredit.Checked = True
        If cboMOP.Text = "Card" Then rdoCard.Checked = True
        If cboMOP.Text = "Mixed" Then rdoMixed.Checked = True
        If cboMOP.Text = "Cash" Then txtCashPay.ReadOnly = False : txtCashPay.TabStop = True
        If cboMOP.Text = "Card" Then txtCardPay.ReadOnly = False : txtCardPay.TabStop = True
        If cboMOP.Text = "Mixed" Then txtCashPay.ReadOnly = False : txtCashPay.TabStop = True : txtCardPay.ReadOnly = False : txtCardPay.TabStop = True : txtBankPay.ReadOnly = False : txtBankPay.TabStop = True
        ' Totals are refreshed by Summation and then Balance, in that order.
        Summation() : Balance()
    End Sub
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        ' Printing requires both print permission and edit mode.
        If Not CheckPermission(VchType, AccessPermissions.Print) Then Exit Sub
        If EditMode Then
            ' lblTotal.Tag is compared with the displayed total; if they differ, printing is
            ' refused and the user is told to save first.
            If Val(lblTotal.Tag) = Val(lblTotal.Text) Then Call Print() Else MsgBox("Bill Amount Changed;Please Save the Bill")
        End If
    End Sub
    '//////////////////////////// Barcode /////////////////////////////////
    Private Sub txtBatchCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBatchCode.KeyDown
        ' Key code 13 is Enter, which ends a scan or a typed entry. Quantity defaults to "1", and
        ' the raw text is used as the batch code.
        If e.KeyCode = 13 Then    'Enter Key Press
            Dim Str As String = txtBatchCode.Text
            Dim Qty As String = "1"
            Dim BatchCode As String = txtBatchCode.Text
            Dim WBarcode As Boolean
            ' A scale label has exactly GWSBarcodeLength characters, laid out as prefix, batch
            ' code and then quantity digits.
            If Str.Length = GWSBarcodeLength Then
                ' For a weight label the quantity is 2 digits, a dot, and 3 more digits, so
                ' "01250" becomes "01.250".
                If Str.Substring(0, GWSPrefixLength) = GWeightPrefix Then WBarcode = True : BatchCode = Str.Substring(GWSPrefixLength, GWSBatchLength) : Qty = Str.Substring(GWSPrefixLength + GWSBatchLength, 2) & "." & Str.Substring(GWSPrefixLength + GWSBatchLength + 2, 3) : BachLoad(BatchCode, WBarcode, Qty)
                ' For a piece label the 5 quantity digits are taken as they stand.
                If Str.Substring(0, GWSPrefixLength) = GPcsPrefix Then WBarcode = True : BatchCode = Str.Substring(GWSPrefixLength, GWSBatchLength) : Qty = Str.Substring(GWSPrefixLength + GWSBatchLength, 5) : BachLoad(BatchCode, WBarcode, Qty)
            End If
            ' Longer text whose first two characters equal GQRPrefix is treated as a QR code
            ' holding several labels.
            If Str.Length > GWSBarcodeLength Then
                If Str.Substring(0, 2) = GQRPrefix Then    'QR Code
                    WBarcode = True
                    ' Each prefix occurrence becomes a space, and the leading space left by the
                    ' first occurrence is dropped, so a split on spaces yields one label per part.
                    Str = Str.Replace(GQRPrefix, " ")
                    Str = Str.Substring(1, Str.Length - 1)
                    Dim Arr() As String
                    Arr = Str.Split(" ")
                    For Each Part As String In Arr
                        Str = Part
                        ' Parts shorter than 12 characters are skipped. A valid part has a
                        ' 3-character prefix in chars 0–2, a 4-character batch code in chars 3–6
                        ' and a 5-digit quantity in chars 7–11.
                        If Str.Length < 12 Then Continue For
                        If Str.Substring(0, 3) = GWeightPrefix Then BatchCode = Str.Substring(3, 4) : Qty = Str.Substring(7, 2) & "." & Str.Substring(9, 3)
                        If Str.Substring(0, 3) = GPcsPrefix Then BatchCode = Str.Substring(3, 4) : Qty = Str.Substring(7, 5)
                        If Str.Substring(0, 3) = GWeightPrefix Or Str.Substring(0, 3) = GPcsPrefix Then BachLoad(BatchCode, WBarcode, Qty)
                    Next
                End If
            End If
            ' Text not recognised as a scale or QR label is loaded as a plain batch code with
            ' quantity 1. A QR scan with no matching parts loads nothing, because WBarcode is
            ' already set. The box is then cleared and refocused for the next scan.
            If Not WBarcode Then BachLoad(Str, WBarcode, Qty)
            txtBatchCode.Text = ""
            txtBatchCode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread: it fills the four lookup tables used later by the Load routines.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        'Load Sales Man, Ledger etc
        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        dtLedger = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [CS]='True'")
        dtCostCenter = SQL.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]")
        dtCounter = SQL.GetDataTable("SELECT [CounterID],[Counter] FROM [tblCounter]")
        For Each PrinterName As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            ' Printer names are added through Invoke because the combo belongs to the UI thread.
            cboPrinter.Invoke(New MethodInvoker(Sub() cboPrinter.Items.Add(PrinterName)))
        Next
    End Sub
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' Items are added only on the first successful load. Reassigning cboParty.Text afterwards
    ''' makes any name already present match an entry in the now-filled list.
    ''' </summary>
    Sub LedgerLoad()
        If Not flgLedgerLoad Then
            For Each dr As DataRow In dtLedger.Rows
                cboParty.Items.Add(New ValueDescriptionPair(dr("LedgerID").ToString, dr("LedgerName").ToString))
            Next
        End If
        If dtLedger.Rows.Count > 0 Then
            flgLedgerLoad = True
            Dim txt As String = cboParty.Text
            If txt.Trim <> "" Then
                cboParty.Text = txt
            End If
        End If
    End Sub
    Sub SalesManLoad()
        If Not flgSalesManLoad Then
            For Each dr As DataRow In dtSalesMan.Rows
                cboSalesMan.Items.Add(New ValueDescriptionPair(dr("EmpID").ToString, dr("EmpCode").ToString))
            Next
        End If
        ' The selection logic runs only once, when the table first has rows.
        If dtSalesMan.Rows.Count > 0 AndAlso Not flgSalesManLoad Then
            flgSalesManLoad = True
            ' In edit mode the salesman already on the bill is kept. A new bill takes the first
            ' entry, which is then overridden by the salesman saved in the registry under
            ' "BatchPOS", if one exists.
            If EditMode Then
                Dim txt As String = cboSalesMan.Text
                If txt.Trim <> "" Then
                    cboSalesMan.Text = txt
                End If
            Else
                cboSalesMan.SelectedIndex = 0
                Dim Str As String = CStr(GetRegValue("BatchPOS", "SalesMan"))
                If Str <> "" Then
                    cboSalesMan.Text = Str
                End If
            End If
        End If
    End Sub
    Sub CostCenterLoad()
        If Not flgCostCenterLoad Then
            For Each dr As DataRow In dtCostCenter.Rows
                cboCostCenter.Items.Add(New ValueDescriptionPair(dr("CostCenterID").ToString, dr("CostCenter").ToString))
            Next
        End If
        ' Unlike the other loads, this selection runs on every call. The first entry is picked if
        ' the text is empty, and then the text is always reset to CostCenter, so every drop-down
        ' restores that value.
        If dtCostCenter.Rows.Count > 0 Then
            flgCostCenterLoad = True
            If cboCostCenter.Text = "" Then
                cboCostCenter.SelectedIndex = 0
            End If
            cboCostCenter.Text = CostCenter
        End If
    End Sub
    Sub CounterLoad()
        If Not flgCounterLoad Then
            For Each dr As DataRow In dtCounter.Rows
                cboCounter.Items.Add(New ValueDescriptionPair(dr("CounterID").ToString, dr("Counter").ToString))
            Next
        End If
        ' Follows the salesman pattern. For a new bill, GCounter forces GCounterName over both the
        ' first entry and the registry value.
        If dtCounter.Rows.Count > 0 AndAlso Not flgCounterLoad Then
            flgCounterLoad = True
            If EditMode Then
                Dim txt As String = cboCounter.Text
                If txt.Trim <> "" Then
                    cboCounter.Text = txt
                End If
            Else
                cboCounter.SelectedIndex = 0
                Dim Str As String = CStr(GetRegValue("BatchPOS", "Counter"))
                If Str <> "" Then
                    cboCounter.Text = Str
                End If
                If GCounter Then cboCounter.Text = GCounterName
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opening a combo fills it on demand, in case the timer has not yet done so.
    ''' </summary>
    Private Sub cboParty_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cboParty.DropDown
        LedgerLoad()
    End Sub
    Private Sub cboSalesMan_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cboSalesMan.DropDown
        SalesManLoad()
    End Sub
    Private Sub cboCounter_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cboCounter.DropDown
        CounterLoad()
    End Sub
    Private Sub cboCostCenter_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cboCostCenter.DropDown
        CostCenterLoad()
    End Sub
    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        ' The loads are retried at ticks 1, 3, 5, 10, 20, 40 and 55, since the background worker
        ' may still be filling the tables; the timer stops at tick 60.
        interval += 1
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = 10 Or interval = 20 Or interval = 40 Or interval = 55 Then
            If dtLedger.Rows.Count > 0 Then LedgerLoad()
            If dtSalesMan.Rows.Count > 0 Then SalesManLoad()
            If dtCostCenter.Rows.Count > 0 Then CostCenterLoad()
            If dtCounter.Rows.Count > 0 Then CounterLoad()
        End If
        If interval = 60 Then timer.Stop()
    End Sub
    Private Sub chkTax_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTax.CheckedChanged
        For Row As Integer = 1 To grd.Rows - 2
            ' Unticking tax sets every row's tax percent to 0. Ticking it restores the VAT of the
            ' item whose ID is in column 3, and each row is then recalculated.
            If chkTax.Checked = False Then
                grd.Cell(Row, TPer).Text = 0
            Else
                Dim dt As DataTable = obj.GetDataTable("SELECT [VAT] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(Row, 3).Text), False)
                For Each dr As DataRow In dt.Rows
                    grd.Cell(Row, TPer).Text = dr("VAT").ToString
                Next
            End If
            Calculation(Row)
        Next
    End Sub
    Private Sub txtInvDiscount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDiscount.KeyUp
        ' Converts the invoice discount amount to a percent of the gross: 50 on a gross of 400
        ' gives 12.5, shown as "12.50". That percent is then written to every row's discount
        ' column.
        Dim InvDisPer As Double = CDbl(Math.Round(Val(txtInvDiscount.Text) * 100 / Val(lblGrossAmt.Text), 2).ToString("0.00"))
        txtInvDisPer.Text = InvDisPer
        For Row As Integer = 1 To grd.Rows - 2
            grd.Cell(Row, DisPer).Text = InvDisPer
            Calculation(Row)
        Next
    End Sub
    Private Sub txtInvDisPer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDisPer.KeyUp
        ' Converts the percent back to an amount, so 10% of 400 gives "40.00", and copies the same
        ' percent to every row.
        txtInvDiscount.Text = Math.Round(Val(lblGrossAmt.Text) * Val(txtInvDisPer.Text) / 100, 2).ToString("0.00")
        For Row As Integer = 1 To grd.Rows - 2
            grd.Cell(Row, DisPer).Text = Val(txtInvDisPer.Text)
            Calculation(Row)
        Next
    End Sub

    Private Sub frmBatchPOS_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Reapplies the form's resize layout each time the form is activated.
        frmSales_Resize(sender, e)
    End Sub
End Class
