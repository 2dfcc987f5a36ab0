Imports BarcodeLib
Imports System.Data.SqlClient
Imports System.Management
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Math
Imports System.Globalization.CultureInfo


Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the bill on screen, runs the payment dialogs, then builds one batch of SQL in
    ''' strSql (bill header, detail rows, stock history, account entries) and sends it in a single
    ''' SP_ExecBulkQuery call. Only after that call succeeds does it link source documents, post
    ''' loyalty points, log, print and reset the form. Every check before the batch returns early,
    ''' so nothing is written unless all checks pass. Editing replaces the bill's rows: the old
    ''' detail, stock and account rows are deleted in the same batch, ahead of the new inserts.
    ''' </summary>
    Public Sub SaveBill()
        Dim SerialNo As Integer
        Dim flgBarCodeBlank As Boolean
        Dim flgQtyZero As Boolean
        Dim flgStkOutZero As Boolean
        Dim flgExpiry As Boolean

        Dim PartyLedgerId As Integer
        Dim PartyLedgerName As String
        Dim VchID As Integer
        Dim objCT As CT
        Dim blnSave As Boolean
        Dim InvDat As DateTime
        Dim strTmp As String
        Dim bsze As String
        Dim frmCash As frmCashDesk
        Dim AccId As Integer
        Dim PRate As Single
        Dim CRate As Single
        Dim SRate As Single
        Dim MRP As Single
        Dim QtyOut As Double
        Dim StockHisID As Integer
        Dim dtLoose As DataTable
        Dim drLoose As DataRow
        Dim frmCreditDeskObj As frmCreditDesk
        Dim PoleDisp As String
        Dim blnAllowNegative As Boolean
        Dim NewId As Integer
        Dim Value As Integer
        ' In client mode the network and then the server are checked before anything else. These
        ' two exits come before Savings is set, so they leave it untouched.
        If ServerModel.ToUpper = "CLIENT" Then
            If Not My.Computer.Network.IsAvailable Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            objCT = New CT
            If Not objCT.ServerTest Then
                MsgBox("Server is not Responding !!!" & vbNewLine & "1.Check your Network (Cable or Wi-Fi)" & vbNewLine & "2.Check your Server Computer is Active" & _
                       vbNewLine & "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        ' Savings stays True while a save is in progress. Each early return below sets it back to
        ' False, and the method's last line clears it on both the success path and the error path.
        Savings = True
        If EditMode Then
            If Not CheckPermission(VchType, 2) Then
                Savings = False ' = { 1: View , 2: Edit,3 :Delete,4:New}
                Exit Sub
            End If
        Else
            If Not CheckPermission(VchType, 1) Then
                Savings = False '= { 1: View , 2: Edit,3 :Delete,4:New}
                Exit Sub
            End If
        End If

        ' Only a blank box is rejected here. For new bills the text is later overwritten with
        ' Prefix plus the next serial, so the typed value matters only when editing.
        If txtInvNo.Text = "" Then
            MsgBox("Please enter a valid Invoice No", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If
        ' Sales orders always need a party. Other vouchers need one only when the payment mode is
        ' Credit, because non-credit sales may fall back to the general customer ledger further
        ' down.
        If ParentVoucher = "SalesOrder" Then
            If cboParty.Text = "" Then
                MsgBox("You must select a Party for Sales Order", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        Else
            If cboMOP.Text = "Credit" And cboParty.Text = "" Then
                MsgBox("You must select a Party for Credit Sales", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        End If

        ' Every grid loop runs from row 1 to Rows - 2, so row 0 and the last row hold no items.
        ' Fewer than three rows therefore means there is no item row at all.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' The total is read through Val, so a blank or non-numeric label also counts as zero. It
        ' is blocked unless GAllowZeroBill is set.
        If Val(lblTotal.Text) = 0 And Not GAllowZeroBill Then
            MsgBox("Zero Bill Amount is not allowed", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' A blank salesman is replaced by "<DEFAULT>" before the existence check. That name must
        ' therefore exist for a bill without a salesman to save.
        If cboSalesMan.Text.Trim = "" Then cboSalesMan.Text = "<DEFAULT>"
        If Not CheckSM(cboSalesMan.Text) Then
            MsgBox("This SalesMan does not exist", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' This single pass over all item rows only raises flags. The messages follow in a fixed
        ' order (batch code, quantity, item, expiry), so the first message shown depends on the
        ' kind of problem, not on which row has it.
        For i As Integer = 1 To grd.Rows - 2
            If BarCode Then
                ' Column 2 is saved as BatchCode in the detail insert. When BarCode is set, a
                ' blank value on any row blocks the save.
                If grd.Cell(i, 2).Text = "" Then
                    flgBarCodeBlank = True
                End If
            End If
            ' Columns 8 and 9 are saved as Qty and Free, so a row passes if either is non-zero.
            ' For example, qty 0 with free 1 is accepted.
            If Val(grd.Cell(i, 8).Text) + Val(grd.Cell(i, 9).Text) = 0 Then
                flgQtyZero = True
            End If
            ' Column 3 is the ItemId saved with the row. Zero means the row was never tied to an
            ' item.
            If Val(grd.Cell(i, 3).Text) = 0 Then
                flgStkOutZero = True
            End If
            ' The Exp cell must read exactly "True" for this rule to apply. A blank or
            ' whitespace-only EXD cell then raises the flag.
            If grd.Cell(i, Exp).Text = "True" And Trim(grd.Cell(i, EXD).Text) = "" Then
                flgExpiry = True
            End If
        Next

        If flgBarCodeBlank Then
            MsgBox("You should enter Batch Code", MsgBoxStyle.OkOnly)
            Savings = False
            Exit Sub
        End If

        If flgQtyZero Then
            MsgBox("Qty should be greater than zero", MsgBoxStyle.OkOnly)
            Savings = False
            Exit Sub
        End If

        If flgStkOutZero Then
            MsgBox("Select Items Propertly", MsgBoxStyle.OkOnly)
            Savings = False
            Exit Sub
        End If

        ' The expiry rule is enforced only for Sales and DeliveryNote vouchers, and only when
        ' GExpiry is on. Other voucher types save without it.
        If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
            If GExpiry Then
                If flgExpiry Then
                    MsgBox("You should enter Expiry Date for Expiry Item", MsgBoxStyle.OkOnly)
                    Savings = False
                    Exit Sub
                End If
            End If
        End If


        ' blnAllowNegative is set False here and not changed anywhere in this method, so the
        ' shortage warning below always runs.
        blnAllowNegative = False

        ' This applies to new bills only. A row whose SOH is zero or below stops the save at that
        ' row. A row whose quantity exceeds a positive SOH only shows a warning and the loop goes
        ' on: SOH 5 and qty 8 give 5 - 8 = -3, a warning, but the save continues.
        If GBlockNegativeStock And Not EditMode Then
            For i As Integer = 1 To grd.Rows - 2
                If Val(grd.Cell(i, SOH).Text) <= 0 Then
                    MsgBox("Negative Stock is not allowed;Item Name ='" & grd.Cell(i, 5).Text & "' Serial No:" & i.ToString, _
                     MsgBoxStyle.OkOnly)
                    Savings = False
                    Exit Sub
                Else
                    If Not blnAllowNegative Then
                        If Val(grd.Cell(i, SOH).Text) - Val(grd.Cell(i, 8).Text) < 0 Then
                            MsgBox("Stock is not enough;Item Name ='" & grd.Cell(i, 5).Text & "' Serial No:" & i.ToString, _
                                 MsgBoxStyle.OkOnly)
                        End If
                    End If
                End If
            Next
        End If

        ' Reorder reminder for new bills: with SOH 10, qty 4 and ROL 8, stock after the sale is 6,
        ' which is below 8, so the message appears. It never stops the save, and rows with ROL 0
        ' or less are skipped.
        If GROLReminder And Not EditMode Then
            For i As Integer = 1 To grd.Rows - 2
                If Val(grd.Cell(i, ROL).Text) > 0 Then
                    If Val(grd.Cell(i, SOH).Text) - Val(grd.Cell(i, 8).Text) < Val(grd.Cell(i, ROL).Text) Then
                        MsgBox("Stock is not enough;Item Name ='" & grd.Cell(i, 5).Text & "' Serial No:" & i.ToString, _
                             MsgBoxStyle.OkOnly)
                    End If
                End If
            Next
        End If

        ' Summarize, Offer and Scheme run before any totals or grid cells are read below, so
        ' whatever they change in the grid or labels is what gets saved. Offer and Scheme are
        ' skipped when editing.
        If GSummarizeInvoice Then
            Summarize()
        End If

        If Not EditMode Then
            If GOffer Then
                Offer()
            End If
            If GScheme Then
                Scheme()
            End If
        End If

        ' Only credit bills keep a quick receipt. For any other payment mode it is forced to 0
        ' before it can reach the credit desk or the saved row.
        If cboMOP.Text <> "Credit" Then
            txtQuickReceipt.Text = "0"
        End If

        Try
            ' With the price list left at "<NONE>", id 0 and the name "<NONE>" are saved.
            ' Otherwise the selected item must be a ValueDescriptionPair whose Value is the id.
            Dim p As Integer = 0
            Dim pn As String = "<NONE>"
            If cboPriceList.Text <> "<NONE>" Then
                p = CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value
                pn = cboPriceList.Text
            End If
            ' The tax type saved is just "VAT" or "<NONE>", depending on the checkbox.
            Dim tx As String = "<NONE>"
            If chkTax.Checked Then
                tx = "VAT"
            End If

            ' A blank party is saved as ledger 100, "<GENERAL CUSTOMER>". A name found in
            ' tblLedger takes its id from the combo's selected item, not from the query. An
            ' unknown name stops credit bills and sales orders; for other bills the typed name is
            ' kept but booked to ledger 100.
            If cboParty.Text = "" Then
                PartyLedgerId = 100
                PartyLedgerName = "<GENERAL CUSTOMER>"
            Else
                If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(cboParty.Text, "'", "''") & "'") Then
                    PartyLedgerId = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    PartyLedgerName = cboParty.Text
                Else
                    If cboMOP.Text = "Credit" Or ParentVoucher = "SalesOrder" Then
                        MsgBox("Customer does not exist;Create new customer Press F3", MsgBoxStyle.OkOnly)
                        Savings = False
                        Exit Sub
                    End If
                    PartyLedgerId = 100
                    PartyLedgerName = cboParty.Text
                End If
            End If

            ' When CreditManager returns True, a new bill for this ledger is blocked. Edits skip
            ' the check.
            If Not EditMode Then
                If GCreditManager Then
                    If CreditManager(PartyLedgerId) Then
                        Savings = False
                        Exit Sub
                    End If
                End If
            End If

            ' Credit bills take no payment now, so every payment label is zeroed. Cash bills blank
            ' the card and UPI labels, which Val reads as 0 when they are saved.
            If cboMOP.Text = "Credit" Then
                lblCash.Text = "0"
                lblCardAmount.Text = "0"
                lblUPIAmount.Text = "0"
                lblBalance.Text = "0.00"
                lblPayMethod.Text = "Cash"
            End If
            If cboMOP.Text = "Cash" Then
                lblCardAmount.Text = ""
                lblUPIAmount.Text = ""
                lblPayMethod.Text = "Cash"
            End If

            ' Loyalty points are handled only for new Sales bills with a named ledger, never for
            ' ledger 100.
            If ParentVoucher = "Sales" And GLoyaltyCard And PartyLedgerId <> 100 Then
                If Not EditMode Then
                    LoyaltyPoint()
                End If
            End If

            ' The pole display line is built from fixed-width pieces. The padded label is cut to
            ' Amt characters, followed by five spaces and the total. Trailing spaces let the
            ' result always be cut to exactly 40 characters. DoEvents lets the display update
            ' before any dialog below opens.
            If GPoleDisplay Then
                PoleDisp = "Grand Total                         "
                PoleDisp = PoleDisp.Substring(0, Amt)
                PoleDisp = PoleDisp & "     " & lblTotal.Text & "                         "
                PoleDisp = PoleDisp.Substring(0, 40)
                PoleDisplay(PoleDisp)
                Application.DoEvents()
            End If

            ' Payment dialogs apply to Sales only. Card and Mixed always open the cash desk; Cash
            ' opens it only when GCashDesk is set. isCashDesk is read after the dialog closes, and
            ' a False value stops the save.
            If ParentVoucher = "Sales" Then
                If cboMOP.Text = "Mixed" Or cboMOP.Text = "Card" Then
                    frmCash = New frmCashDesk
                    ' The dialog receives the total, the edit state, the payment mode, this form
                    ' and the current payment labels, so it starts from the amounts already on
                    ' screen.
                    frmCash.LoadWindow(Val(lblTotal.Text), EditMode, cboMOP.Text, Me, Val(lblCash.Text), Val(lblCardAmount.Text), Val(lblBalance.Text), Val(lblUPIAmount.Text))
                    frmCash.ShowDialog()
                    frmCash.Dispose()
                    If Not isCashDesk Then
                        Savings = False
                        Exit Sub
                    End If
                End If
                If GCashDesk = True And cboMOP.Text = "Cash" Then
                    frmCash = New frmCashDesk
                    ' The cash-only desk gets the cash and balance labels, with card and UPI
                    ' passed as 0.
                    frmCash.LoadWindow(Val(lblTotal.Text), EditMode, "Cash", Me, Val(lblCash.Text), 0, Val(lblBalance.Text), 0)
                    frmCash.ShowDialog()
                    frmCash.Dispose()
                    If Not isCashDesk Then
                        Savings = False
                        Exit Sub
                    End If
                End If
                ' The credit desk opens for credit bills when GCashDesk is on and SOP is not set.
                ' Its outcome is not checked, so closing it does not stop the save.
                If GCashDesk = True And cboMOP.Text = "Credit" Then
                    If Not SOP Then
                        frmCreditDeskObj = New frmCreditDesk
                        frmCreditDeskObj.LoadWindow(Me, Val(lblTotal.Text), Val(lblPrevBalance.Text), Val(txtQuickReceipt.Text))
                        frmCreditDeskObj.ShowDialog()
                        frmCreditDeskObj.Dispose()
                    End If
                End If
                ' And binds tighter than Or, so this reads (GCashDesk And Cash) Or Card Or Mixed.
                ' Card and mixed bills always enter here; cash bills only when GCashDesk is set. A
                ' settled desk updates the pole display, and an unsettled one stops the save.
                If GCashDesk = True And cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                    If isCashDesk Then
                        If GPoleDisplay Then
                            ' The amount shown is cash plus card plus UPI: 500 + 200 + 0 displays
                            ' "Cash/Card 700", followed by the balance, with the same width cuts
                            ' as the grand total line.
                            PoleDisp = "Cash/Card " & (Val(lblCash.Text) + Val(lblCardAmount.Text) + Val(lblUPIAmount.Text)).ToString & "                         "
                            PoleDisp = PoleDisp.Substring(0, Amt)
                            PoleDisp = PoleDisp & "Balance  " & lblBalance.Text & "                         "
                            PoleDisp = PoleDisp.Substring(0, 40)
                            PoleDisplay(PoleDisp)
                            Application.DoEvents()
                        End If
                    Else '' payment not settled in cash desk
                        Savings = False
                        Exit Sub
                    End If
                End If
            End If
            ' From here on, every early return restores the default cursor as well as clearing
            ' Savings.
            Me.Cursor = Cursors.WaitCursor
            blnSave = True
            ' The bill keeps the day chosen in the date picker but takes the current hour, minute
            ' and second, so a back-dated bill still carries the time of saving. When concatenated
            ' into the SQL below, the DateTime is formatted by the current culture.
            InvDat = dtpDate.Value.Date
            InvDat = InvDat.AddHours(Now.Hour)
            InvDat = InvDat.AddMinutes(Now.Minute)
            InvDat = InvDat.AddSeconds(Now.Second)

            ' Editing reuses RefId as the invoice id and appends one UPDATE to strSql, a
            ' form-level buffer. This method only appends to that buffer, and all its contents are
            ' sent together later. Columns set only at creation, such as InvNo, AN, VchType,
            ' RefId, UserId, Date and Processed, keep their stored values.
            If EditMode Then
                VchID = RefId
                strTmp = "UPDATE [tblSales] SET " & _
                    "[InvDate] ='" & InvDat & "'," & _
                               "[MOP] ='" & Replace(cboMOP.Text, "'", "''") & "'," & _
                                "[TaxType] ='" & tx & "'," & _
                                "[TaxMode]='" & Replace(cboTaxMode.Text, "'", "''") & "'," & _
                                "[LedgerId] =" & PartyLedgerId & "," & _
                                "[Party] =N'" & Replace(PartyLedgerName, "'", "''") & "'," & _
                                "[PriceListID]=" & p & "," & _
                                "[PriceList]='" & Replace(pn, "'", "''") & "'," & _
                                "[Qty]=" & Val(lblQty.Text) & "," & _
                                "[Free]=" & Val(lblFree.Text) & "," & _
                                "[DiscountPer]=" & Val(txtDisPer.Text) & "," & _
                                "[Discount] =" & Val(txtDiscount.Text) & "," & _
                                "[InvDisPer]=" & Val(txtInvDisPer.Text) & "," & _
                                "[InvDiscount] =" & Val(txtInvDiscount.Text) & "," & _
                                "[TaxAmt] =" & Val(lblTaxAmt.Text) & "," & _
                                "[GrossAmt] =" & Val(lblGrossAmt.Text) & "," & _
                                "[NetAmt] =" & Val(lblNetAmt.Text) & "," & _
                                "[BillAmt] =" & Val(lblTotal.Text) & "," & _
                                "[Cancelled] ='False' ," & _
                                "[OtherExpense] =" & Val(txtOtherExpense.Text) & "," & _
                                "[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "'," & _
                                "[SalesManId] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "" & _
                                ",[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "" & _
                                ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "'" & _
                                ",[CounterId]=" & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value & "" & _
                                ",[Counter]='" & Replace(cboCounter.Text, "'", "''") & "'" & _
                                ",[TaxableAmt] =" & Val(lblTaxableAmt.Text) & " " & _
                                ",[NonTaxableAmt] = " & Val(lblNonTaxAmt.Text) & "" & _
                                ",[ItemDiscount] =" & Val(lblItemDiscount.Text) & "" & _
                                ",[Narration] =N'" & Replace(txtNarration.Text, "'", "''") & "'" & _
                                ",[Address]='" & Replace(txtAddress.Text, "'", "''") & "'" & _
                                ",[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "'" & _
                                ",[PartyGSTIN]='" & Replace(txtPartyGSTIN.Text, "'", "''") & "'" & _
                                ",[RoundOff] =" & Val(txtRoundOff.Text) & "" & _
                                ",[Amount] =" & Val(lblAmount.Text) & "" & _
                                ",[Cash]=" & Val(lblCash.Text) & "" & _
                                ",[CardAmount]=" & Val(lblCardAmount.Text) & "" & _
                                ",[Balance]=" & Val(lblBalance.Text) & "" & _
                                ",[BankLedgerId]=" & Val(lblBankLedger.Tag) & "" & _
                                ",[BankLedger]='" & Replace(lblBankLedger.Text, "'", "''") & "'" & _
                                ",[UPIAmount]=" & Val(lblUPIAmount.Text) & "" & _
                                ",[PayMethod]='" & Replace(lblPayMethod.Text, "'", "''") & "'" & _
                                ",[CardScheme]='" & Replace(cboCardScheme.Text, "'", "''") & "'" & _
                                ",[DeliveryAddress]='" & Replace(txtDeliveryAddress.Text, "'", "''") & "'" & _
                                ",[PlaceOfSupply]='" & Replace(txtPlaceOfSupply.Text, "'", "''") & "'" & _
                                ",[VehicleNo]='" & Replace(txtVehicleNo.Text, "'", "''") & "'" & _
                                ",[DeliveryDateTime]='" & Replace(txtDeliveryDateTime.Text, "'", "''") & "'" & _
                                ",[TransportationMode]='" & Replace(cboTransportationMode.Text, "'", "''") & "'" & _
                                ",[QuickReceipt]=" & Val(txtQuickReceipt.Text) & "" & _
                                ",[LPONo]='" & Replace(txtLPONo.Text, "'", "''") & "'" & _
                                ",[DONo]='" & Replace(txtDONo.Text, "'", "''") & "'" & _
                                ",[Sync]='False' WHERE [InvId]=" & VchID
                strSql = strSql & strTmp & vbNewLine
            Else
                ' New bills get their id from GetMaxID before anything is written, and a result of
                ' 0 is treated as failure. The id must be known now because the header, detail and
                ' stock rows of the same batch all carry it.
                VchID = obj.GetMaxID("InvId", "tblSales")
                If VchID = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                End If
                ' A serial of 0 stops the save. A serial of 1 prompts for a starting number. If
                ' the typed text cannot be converted, the exception is swallowed and 1 is kept.
                ' Prefix plus the serial becomes the invoice number shown and saved.
                SerialNo = obj.GetVchID("AN", "tblSales", VchType)
                If SerialNo = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                ElseIf SerialNo = 1 Then
                    Try
                        SerialNo = CType(InputBox("Enter Starting Invoice No", "Invoice", "1"), Integer)
                    Catch ex As Exception

                    End Try
                End If
                txtInvNo.Text = Prefix & SerialNo.ToString
                ' Without registration, more than 99 stored bills of this voucher type stop new
                ' saves. With a registration that has an expiry, a RegExpiryDate in the past does
                ' the same. Both checks run only for new bills, so edits are unaffected.
                If Not IsRegistered Then
                    Dim cnt As Integer = obj.GetCount("SELECT COUNT(*) FROM [tblSales] WHERE [VchType]='" & VchType & "'")
                    If cnt > 99 Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Product expired")
                        Savings = False
                        Exit Sub
                    End If
                End If
                If IsRegistered And RegExpiry Then
                    If RegExpiryDate < Now Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Product expired")
                        Savings = False
                        Exit Sub
                    End If
                End If
                ' The header is inserted with RefId 0, RefVch 'None', ReceiptId and ReceiptAmt 0,
                ' and Cancelled and Processed 'False'. Links to a source document are set by
                ' separate updates after the batch succeeds. The sales order and delivery note
                ' numbers are read through CType to ListItem3, so both combos need a selected
                ' item.
                strTmp = "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[TaxType],[TaxMode],[LedgerId],[Party],[RefId],[RefVch],[PriceListId]," & _
                    "[PriceList],[Qty],[Free],[DiscountPer],[Discount],[InvDiscount],[InvDisPer],[TaxAmt],[GrossAmt],[ItemDiscount],[NetAmt],[BillAmt],[RoundOff]," & _
                    "[Amount],[Cancelled],[OtherExpense],[SalesMan],[SalesManId],[CostCenterId],[CostCenter],[CounterId],[Counter],[TaxableAmt]," & _
                    "[NonTaxableAmt],[ReceiptId],[ReceiptAmt],[Narration],[Address],[MobileNo],[PartyGSTIN],[Cash],[CardAmount],[Balance],[BankLedgerId],[BankLedger],[UPIAmount],[PayMethod],[CardScheme],[DeliveryAddress],[PlaceOfSupply]," & _
                    "[VehicleNo],[DeliveryDateTime],[TransportationMode],[PrevBalance],[QuickReceipt],[SalesOrderNo],[DeliveryNoteNo],[LPONo],[DONo],[Sync],[UserId],[Date],[Processed]) " & _
                    "VALUES (" & VchID & ",'" & txtInvNo.Text & "'," & SerialNo & ",'" & InvDat & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & _
                    Replace(cboMOP.Text, "'", "''") & "','" & tx & "','" & Replace(cboTaxMode.Text, "'", "''") & "'," & PartyLedgerId & ",N'" & Replace(PartyLedgerName, "'", "''") & "',0,'None'," & p & ",'" & Replace(pn, "'", "''") & "'," & Val(lblQty.Text) & "," & Val(lblFree.Text) _
                    & "," & Val(txtDisPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(txtInvDiscount.Text) & "," & Val(txtInvDisPer.Text) & "," & Val(lblTaxAmt.Text) & "," & Val(lblGrossAmt.Text) _
                    & "," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(lblTotal.Text) & "," & Val(txtRoundOff.Text) & "," & Val(lblAmount.Text) & ",'" _
                    & "False'," & Val(txtOtherExpense.Text) & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCostCenter.Text, "'", "''") & "'," & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCounter.Text, "'", "''") & "'," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "" & ",0,0,N'" & Replace(txtNarration.Text, "'", "''") & "','" _
                    & Replace(txtAddress.Text, "'", "''") & "','" & Replace(txtMobileNo.Text, "'", "''") & "','" & Replace(txtPartyGSTIN.Text, "'", "''") & "'" & "," & Val(lblCash.Text) & "," & Val(lblCardAmount.Text) & "," & Val(lblBalance.Text) & "," & Val(lblBankLedger.Tag) & ",'" & Replace(lblBankLedger.Text, "'", "''") & "'," & Val(lblUPIAmount.Text) & ",'" & Replace(lblPayMethod.Text, "'", "''") & "','" & Replace(cboCardScheme.Text, "'", "''") & "'" & ",'" & Replace(txtDeliveryAddress.Text, "'", "''") & "','" & Replace(txtPlaceOfSupply.Text, "'", "''") & "','" & Replace(txtVehicleNo.Text, "'", "''") & "','" & Replace(txtDeliveryDateTime.Text, "'", "''") & "','" & Replace(cboTransportationMode.Text, "'", "''") & "'," & Val(lblPrevBalance.Text) & "," & Val(txtQuickReceipt.Text) & ",'" & Replace(CType(cboSalesOrder.SelectedItem, ListItem3).VchNo, "'", "''") & "','" & Replace(CType(cboDeliveryNote.SelectedItem, ListItem3).VchNo, "'", "''") & "','" & Replace(txtLPONo.Text, "'", "''") & "','" & Replace(txtDONo.Text, "'", "''") & "','False'," & UserID & ",'" & DateTime.Now & "','False')"
                If strSql = "" Then
                    strSql = strSql & strTmp & vbNewLine
                End If
            End If
            ' Editing clears the bill's old rows in the same batch, ahead of the new inserts.
            ' Detail rows are always deleted. Stock history is deleted for Sales and DeliveryNote
            ' unless DNP is set, and account rows for Sales. RefId equals VchID here, so these
            ' deletes target the rows written for this bill.
            If EditMode Then
                strTmp = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & VchID
                strSql = strSql & strTmp & vbNewLine
                If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
                    If Not DNP Then
                        strTmp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefId]=" & RefId
                        strSql = strSql & strTmp & vbNewLine
                    End If
                End If
                If ParentVoucher = "Sales" Then
                    strTmp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchId]=" & RefId
                    strSql = strSql & strTmp & vbNewLine
                End If
            End If

            ' bsze carries the size text: "<NA>" for a blank cell, otherwise the cell with single
            ' quotes doubled. It is recomputed for every row and again in the stock history loop.
            bsze = "<NA>"
            For i As Integer = 1 To grd.Rows - 2
                If grd.Cell(i, Sze).Text = "" Then
                    bsze = "<NA>"
                Else
                    bsze = Replace(grd.Cell(i, Sze).Text, "'", "''")
                End If
                ' SlNo is the grid row number, so detail rows keep the grid order. Each value
                ' comes from the grid cell of the matching column: numbers through Val, so a blank
                ' gives 0, and text with single quotes doubled.
                strTmp = "INSERT INTO [tblSalesDetails]([InvId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[SerialNo]" & _
                    ",[Description],[Qty],[Free],[Rate],[PRate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Size],[TaxPer]" & _
                    ",[TaxAmount],[NetAmt],[Amount],[TaxableAmt],[NonTaxable],[blnTaxInc],[blnExp],[ItemType],[Unit],[SUnit],[CRatio]" & _
                    ",[blnSU],[LooseItem],[ParentID],[PCS],[Mnf]) " & _
                    "VALUES(" & VchID & "," & i & "," & Val(grd.Cell(i, 1).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "'" & _
                    ",'" & Replace(grd.Cell(i, 2).Text, "'", "''") & "'," & Val(grd.Cell(i, 3).Text) & ",N'" & Replace(grd.Cell(i, 4).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, 5).Text, "'", "''") & "','" _
                    & Replace(grd.Cell(i, 6).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, Des).Text, "'", "''") & "'" & "," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, 7).Text) & "," & Val(grd.Cell(i, groAmt).Text) & "," & Val(grd.Cell(i, 16).Text) & "," & Val(grd.Cell(i, DisAmt).Text) & ",'" & Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & bsze & "'," & Val(grd.Cell(i, TPer).Text) & "," & Val(grd.Cell(i, TaxAmt).Text) & "," & Val(grd.Cell(i, NetAmt).Text) & "," & Val(grd.Cell(i, Amt).Text) & "," & Val(grd.Cell(i, txbl).Text) & "," & Val(grd.Cell(i, Ntxbl).Text) & ",'" & Replace(grd.Cell(i, taxInc).Text, "'", "''") & "','" & Replace(grd.Cell(i, Exp).Text, "'", "''") & "','" & Replace(grd.Cell(i, ItTp).Text, "'", "''") & "','" & Replace(grd.Cell(i, Unt).Text, "'", "''") & "','" & _
                    Replace(grd.Cell(i, SUnt).Text, "'", "''") & "'," & Val(grd.Cell(i, Rto).Text) & ",'" & Replace(grd.Cell(i, bSU).Text, "'", "''") & "','" & Replace(grd.Cell(i, bLI).Text, "'", "''") & "'," & Val(grd.Cell(i, PId).Text) & "," & Val(grd.Cell(i, PCs).Text) & ",'" & Replace(grd.Cell(i, Mnf).Text, "'", "''") & "')"
                strSql = strSql & strTmp & vbNewLine

                ' With GUpdateItemRate, the sale rate is written back to the item master. For a
                ' row sold in its sales unit (GSalesUnit on, bSU "True", and Unt equal to SUnt),
                ' the statement is replaced so the rate goes to SRate1 instead of SRate.
                If GUpdateItemRate Then
                    strTmp = "UPDATE [tblItemMaster] SET [SRate] =" & Val(grd.Cell(i, Rat).Text) & " WHERE  [ItemID] = " & Val(grd.Cell(i, 3).Text)
                    If GSalesUnit Then
                        If grd.Cell(i, bSU).Text = "True" Then
                            If grd.Cell(i, Unt).Text = grd.Cell(i, SUnt).Text Then
                                strTmp = "UPDATE [tblItemMaster] SET [SRate1] =" & Val(grd.Cell(i, Rat).Text) & " WHERE  [ItemID] = " & Val(grd.Cell(i, 3).Text)
                            End If
                        End If
                    End If
                    strSql = strSql & strTmp & vbNewLine
                End If

            Next
            ' Stock history is written for Sales and DeliveryNote unless DNP is set. StockHisID
            ' starts from GetMaxID and is incremented locally after each inserted row, so ids are
            ' assigned in order before the batch runs.
            If ParentVoucher = "Sales" Or ParentVoucher = "DeliveryNote" Then
                If Not DNP Then
                    StockHisID = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                    If StockHisID = 0 Then
                        Me.Cursor = Cursors.Default
                        Savings = False
                        Exit Sub
                    End If
                    For i As Integer = 1 To grd.Rows - 2
                        ' Rows of item type "SERVICE" move no stock and are skipped.
                        If grd.Cell(i, ItTp).Text <> "SERVICE" Then
                            QtyOut = Val(grd.Cell(i, 8).Text)
                            PRate = Val(grd.Cell(i, PRat).Text)
                            CRate = Val(grd.Cell(i, CRat).Text)
                            SRate = Val(grd.Cell(i, Rat).Text)
                            MRP = Val(grd.Cell(i, 7).Text)

                            ' A row sold in its sales unit is converted to the stock unit: the
                            ' quantity is divided by the ratio and every rate is multiplied by it.
                            ' For example, qty 6 with ratio 12 gives QtyOut 0.5, and a rate of 10
                            ' becomes 120.
                            If GSalesUnit Then
                                If grd.Cell(i, bSU).Text = "True" Then
                                    If grd.Cell(i, Unt).Text = grd.Cell(i, SUnt).Text Then
                                        QtyOut = Val(grd.Cell(i, 8).Text) / Val(grd.Cell(i, Rto).Text)
                                        PRate = Val(grd.Cell(i, PRat).Text) * Val(grd.Cell(i, Rto).Text)
                                        CRate = Val(grd.Cell(i, CRat).Text) * Val(grd.Cell(i, Rto).Text)
                                        SRate = Val(grd.Cell(i, Rat).Text) * Val(grd.Cell(i, Rto).Text)
                                        MRP = Val(grd.Cell(i, 7).Text) * Val(grd.Cell(i, Rto).Text)
                                    End If
                                End If
                            End If

                            If grd.Cell(i, Sze).Text = "" Then
                                bsze = "<NA>"
                            Else
                                bsze = Replace(grd.Cell(i, Sze).Text, "'", "''")
                            End If

                            ' With GLooseItem, a loose item row writes three stock rows instead of
                            ' one: out of the parent's batch, then in and out of the loose item
                            ' itself. With PCs 10 and 4 pieces sold, the parent loses 4 / 10 = 0.4
                            ' and the loose item gains and loses 4, a net change of zero. If the
                            ' parent has no batch, the query returns no row and nothing is written
                            ' for this line.
                            If grd.Cell(i, bLI).Text = "True" And GLooseItem Then
                                ' A loose item's pieces come out of one batch of its parent, the first.
                                dtLoose = obj.GetDataTable("SELECT TOP 1 [BatchId],[BatchType],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size] FROM [tblBatch] WHERE [ItemID]=" & Val(grd.Cell(i, PId).Text) & " ORDER BY [BatchId]", False)
                                For Each drLoose In dtLoose.Rows
                                    ''outwards
                                    strTmp = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher]" & _
                                        ",[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyOut],[FreeQtyOut],[PRate]" & _
                                         ",[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue])" & _
                                       "VALUES (" & _
                                        StockHisID & "," & _
                                        VchTypeID & ",'" & _
                                        VchType & "','" & _
                                        ParentVoucher & "','" & _
                                        dtpDate.Value.Date & "'," & _
                                        VchID & "," & _
                                        Val(drLoose.Item("ItemID")) & "," & _
                                        Val(drLoose.Item("BatchId")) & ",'" & _
                                        Replace(drLoose.Item("BatchType").ToString, "'", "''") & "','" & _
                                        Replace(drLoose.Item("BatchCode").ToString, "'", "''") & "','" & _
                                        Replace(drLoose.Item("ExpDate").ToString, "'", "''") & "','" & _
                                        Replace(drLoose.Item("Size").ToString, "'", "''") & "'," & _
                                        QtyOut / Val(grd.Cell(i, PCs).Text) & "," & _
                                         "0" & "," & _
                                        Val(drLoose.Item("PRate")) & "," & _
                                         Val(drLoose.Item("SRate")) & "," & _
                                          Val(drLoose.Item("CRate")) & "," & _
                                          Val(drLoose.Item("MRP")) & "," & _
                                        CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                                        "'','False'," & _
                                        QtyOut / Val(grd.Cell(i, PCs).Text) * Val(drLoose.Item("PRate")) & ")"
                                    ' The parent row's PValue is that same fraction times the
                                    ' parent batch's PRate: 0.4 × 50 = 20. Its rates, batch,
                                    ' expiry and size come from the parent batch, not from the
                                    ' grid.
                                    strSql = strSql + strTmp & vbNewLine
                                    StockHisID += 1
                                    ''inwards
                                    strTmp = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher]" & _
                                       ",[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[FreeQtyIN],[PRate]" & _
                                       ",[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue])" & _
                                          "VALUES (" & _
                                          StockHisID & "," & _
                                          VchTypeID & ",'" & _
                                          VchType & "','" & _
                                          ParentVoucher & "','" & _
                                          dtpDate.Value.Date & "'," & _
                                          VchID & "," & _
                                            Val(grd.Cell(i, 3).Text) & "," & _
                                          Val(grd.Cell(i, 1).Text) & ",'" & _
                                          Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & _
                                          Replace(grd.Cell(i, 2).Text, "'", "''") & "','" & _
                                          Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & _
                                          bsze & "'," & _
                                         QtyOut & "," & _
                                         "0" & "," & _
                                           Val(grd.Cell(i, PRat).Text) & "," & _
                                            Val(grd.Cell(i, Rat).Text) & "," & _
                                              Val(grd.Cell(i, CRat).Text) & "," & _
                                              Val(grd.Cell(i, 7).Text) & "," & _
                                              CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                                              "'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "','False'," & _
                                               QtyOut * Val(grd.Cell(i, PRat).Text) & ")"
                                    strSql = strSql + strTmp & vbNewLine
                                    StockHisID += 1
                                    ''outwards
                                    strTmp = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher]" & _
                                       ",[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyOut],[FreeQtyOut],[PRate]" & _
                                       ",[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue])" & _
                                          "VALUES (" & _
                                          StockHisID & "," & _
                                          VchTypeID & ",'" & _
                                          VchType & "','" & _
                                          ParentVoucher & "','" & _
                                          dtpDate.Value.Date & "'," & _
                                          VchID & "," & _
                                            Val(grd.Cell(i, 3).Text) & "," & _
                                          Val(grd.Cell(i, 1).Text) & ",'" & _
                                          Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & _
                                          Replace(grd.Cell(i, 2).Text, "'", "''") & "','" & _
                                          Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & _
                                          bsze & "'," & _
                                         QtyOut & "," & _
                                         "0" & "," & _
                                           Val(grd.Cell(i, PRat).Text) & "," & _
                                            Val(grd.Cell(i, Rat).Text) & "," & _
                                              Val(grd.Cell(i, CRat).Text) & "," & _
                                              Val(grd.Cell(i, 7).Text) & "," & _
                                              CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                                              "'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "','False'," & _
                                               QtyOut * Val(grd.Cell(i, PRat).Text) & ")"
                                    strSql = strSql + strTmp & vbNewLine
                                    StockHisID += 1
                                Next ''loose item
                            Else
                                ' Ordinary rows use QtyOut and the rates after any sales-unit
                                ' conversion, the free quantity from column 9, and a PValue of
                                ' QtyOut times the grid's PRat cell.
                                strTmp = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher]" & _
                                    ",[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyOut],[FreeQtyOut],[PRate]" & _
                                     ",[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue])" & _
                                   "VALUES (" & _
                                    StockHisID & "," & _
                                    VchTypeID & ",'" & _
                                    VchType & "','" & _
                                    ParentVoucher & "','" & _
                                    dtpDate.Value.Date & "'," & _
                                    VchID & "," & _
                                     Val(grd.Cell(i, 3).Text) & "," & _
                                    Val(grd.Cell(i, 1).Text) & ",'" & _
                                    Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & _
                                    Replace(grd.Cell(i, 2).Text, "'", "''") & "','" & _
                                    Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & _
                                     bsze & "'," & _
                                    QtyOut & "," & _
                                    Val(grd.Cell(i, 9).Text) & "," & _
                                     PRate & "," & _
                                    SRate & "," & _
                                    CRate & "," & _
                                     MRP & "," & _
                                  CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                                  "'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "','False'," & _
                                   QtyOut * Val(grd.Cell(i, PRat).Text) & ")"
                                strSql = strSql + strTmp & vbNewLine
                                StockHisID += 1
                            End If
                        End If
                    Next
                End If
            End If
            ' Sales bills get account entries unless the payment mode is "Counter". AccId starts
            ' from GetMaxID, where 0 stops the save, and is passed to VoucherInsert before the
            ' batch runs.
            If ParentVoucher = "Sales" Then
                If Not cboMOP.Text = "Counter" Then
                    AccId = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                    If AccId = 0 Then
                        Me.Cursor = Cursors.Default
                        Savings = False
                        Exit Sub
                    End If
                    VoucherInsert(VchID, VchTypeID, AccId)
                End If
            End If

            ' The whole buffer runs in one call. If the call reports failure, the save stops and
            ' nothing after this point happens: no linking, points, log, print or reset, so the
            ' bill stays on the form for another attempt.
            blnSave = obj.SP_ExecBulkQuery(strSql)
            If Not blnSave Then
                Me.Cursor = Cursors.Default
                Savings = False
                Exit Sub
            End If
            ' This block runs for new bills only, after the batch has succeeded. The chosen
            ' delivery note, sales order or job card is marked Processed, and the new bill's RefId
            ' and RefVch are pointed at it. These are separate statements outside the batch. Each
            ' combo is then reset to a single "<NONE>" entry and its flag cleared.
            If Not EditMode Then
                If DNP Then
                    strTmp = "UPDATE [tblSales] SET [Processed] = 'True' WHERE [InvId]=" & CType(cboDeliveryNote.SelectedItem, ListItem3).VchId
                    obj.ExecuteQuery(strTmp)
                    strTmp = "UPDATE [tblSales] SET [RefId] =" & CType(cboDeliveryNote.SelectedItem, ListItem3).VchId & ",[RefVch] = '" & RefVch & "' WHERE [InvId]=" & VchID
                    obj.ExecuteQuery(strTmp)
                    cboDeliveryNote.Items.Clear()
                    cboDeliveryNote.Items.Add(New ListItem3(0, "<NONE>", "<NONE>"))
                    cboDeliveryNote.SelectedIndex = 0
                    DNP = False
                End If
                If SOP Then
                    strTmp = "UPDATE [tblSales] SET [Processed] = 'True' WHERE [InvId]=" & CType(cboSalesOrder.SelectedItem, ListItem3).VchId
                    obj.ExecuteQuery(strTmp)
                    strTmp = "UPDATE [tblSales] SET [RefId] =" & CType(cboSalesOrder.SelectedItem, ListItem3).VchId & ",[RefVch] = '" & RefVch & "' WHERE [InvId]=" & VchID
                    obj.ExecuteQuery(strTmp)
                    cboSalesOrder.Items.Clear()
                    cboSalesOrder.Items.Add(New ListItem3(0, "<NONE>", "<NONE>"))
                    cboSalesOrder.SelectedIndex = 0
                    SOP = False
                End If
                If JC Then
                    strTmp = "UPDATE [tblJobCard] SET [Processed] = 'True' WHERE [JCId]=" & _
                        CType(cboJobCard.SelectedItem, ValueDescriptionPair).Value
                    obj.ExecuteQuery(strTmp)
                    strTmp = "UPDATE [tblSales] SET [RefId] =" & CType(cboJobCard.SelectedItem, ValueDescriptionPair).Value & ",[RefVch] = '" & RefVch & "' WHERE [InvId]=" & VchID
                    obj.ExecuteQuery(strTmp)
                    cboJobCard.Items.Clear()
                    cboJobCard.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                    cboJobCard.SelectedIndex = 0
                    JC = False
                End If

            End If
            ' Points are written after the batch and outside it. They apply only to new Sales
            ' bills for a named ledger whose card scheme is not "<NONE>".
            If ParentVoucher = "Sales" And GLoyaltyCard And PartyLedgerId <> 100 And cboCardScheme.Text <> "<NONE>" Then
                If Not EditMode Then
                    ' Points are the bill total divided by SalesValue with the fraction dropped: a
                    ' total of 1234 with SalesValue 100 gives 12.
                    Value = CInt(Truncate(Val(lblTotal.Text) / SalesValue))
                    NewId = obj.GetMaxID("[PointId]", "[tblPoints]")
                    strTmp = "INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[VchType],[CustomerId],[CustomerName],[Credit],[Debit]) " & _
                                "VALUES (" & NewId & "," & VchID & ",'" & dtpDate.Value & "','" & txtInvNo.Text & "','" & VchType & "'," & PartyLedgerId & ",'" & Replace(PartyLedgerName, "'", "''") & "'," & Value & "," & 0 & ")"
                    obj.Execute(strTmp, True)
                    ' When Redeem is set, a debit row for the same Value follows the credit row,
                    ' using the next id after the one just written.
                    If Redeem Then
                        NewId += 1
                        strTmp = "INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[VchType],[CustomerId],[CustomerName],[Credit],[Debit]) " & _
                                    "VALUES (" & NewId & "," & VchID & ",'" & dtpDate.Value & "','" & txtInvNo.Text & "','" & VchType & "'," & PartyLedgerId & ",'" & Replace(PartyLedgerName, "'", "''") & "'," & 0 & "," & Value & ")"
                        obj.Execute(strTmp, True)
                    End If

                End If
            End If
            ' The log entry records the invoice number, the date text and the total, marked EDIT
            ' or CREATE.
            If EditMode Then
                obj.Log("EDIT", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            Else
                obj.Log("CREATE", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            End If

            ' Printing errors are caught and ignored. The bill is already saved by this point, so
            ' a failed print never blocks the reset that follows.
            Try
                Application.DoEvents()
                Dim blnPrint As Boolean = True
                If chkPrintPreview.Checked = True Then
                    PrintPreview()
                End If
                ' Printing happens when auto print is ticked or GPrintMessage is set. With
                ' GPrintMessage the user is asked first, and answering No skips printing even if
                ' auto print is ticked.
                If chkAutoPrint.Checked = True Or GPrintMessage Then
                    If GPrintMessage Then
                        If MsgBox("do you want to print this Bill", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            blnPrint = True
                        Else
                            blnPrint = False
                        End If
                    End If
                    If blnPrint Then
                        ' The copy count is Val of the combo text, so a blank or 0 prints nothing
                        ' and 2 prints twice.
                        Dim n As Integer = Val(cboCopy.Text)
                        For i As Integer = 1 To n
                            Print()
                        Next
                    End If
                End If
            Catch ex As Exception
            End Try
            ' The linking flags are cleared again, for edits and new bills alike, before NewEntry
            ' and Bind prepare the form for the next bill.
            EditMode = False
            DNP = False
            SOP = False
            JC = False
            NewEntry()
            Bind()
            ' The background worker starts only when GTSLive is on and the worker is not already
            ' running, because RunWorkerAsync on a busy BackgroundWorker throws.
            If GTSLive AndAlso Not bwLive.IsBusy Then
                bwLive.RunWorkerAsync()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any error while building or running the save lands here. The cursor is restored, the
            ' message is shown, and Savings is cleared on the line after the Try block.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ' This line is reached both after success and after a caught error, so Savings is False
        ' whenever the method ends this way.
        Savings = False
    End Sub

End Class
