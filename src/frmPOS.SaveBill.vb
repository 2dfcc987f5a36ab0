' Saves the bill on frmPOS, either as a new sales invoice or as an edit of the invoice held in
' RefId. SaveBill runs a fixed chain of gates: server reach, permission, party, grid rows, then
' optional stock, reorder, offer, credit and payment-dialog steps. Any gate can end the save. It
' then adds header, detail, stock history and accounts statements to the shared strSql text and
' sends them in a single SQLBulkQuery call, so nothing is written before that call. On success it
' logs the action, may preview and print, resets the form with NewEntry and Bind, and may start
' the bwTSL worker.
Imports System.Drawing.Printing
Imports FlexCell
Imports System.Math
Imports System.ComponentModel

Partial Public Class frmPOS
    'Save Function and validation
    Public Sub SaveBill()
        ' LedgerId and Party are stored with the bill. Ledger 100 is used both for a blank party
        ' and for a typed name that has no matching ledger.
        Dim LedgerId As Integer
        Dim Party As String
        ' These flags gather problems across all item rows. After the loop only one message is
        ' shown, checked in the order batch code, quantity, item.
        Dim blnEmptyBatchCode As Boolean, blnEmptyQty As Boolean, blnemptyRate As Boolean
        Dim i As Integer
        ' blnStockWarning stays False in this method, so the shortage check below runs on every
        ' row.
        Dim blnStockWarning As Boolean

        ' Only the client setup reaches the server over the network. The save stops here, before
        ' any state is touched, when the network is down or the server test fails.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                Dim ctTest As New CT
                If ctTest.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" & vbCrLf & "1.Check your Network (Cable or Wi-Fi)" & vbCrLf & "2.Check your Server Computer is Active" & vbCrLf & "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If
        End If

        ' Savings is True while the save is in progress. The abort paths that set it, and the
        ' final step, put it back to False.
        Savings = True
        If EditMode = True Then
            ' Permission code 2 is checked when editing an existing bill and code 1 when creating
            ' one. A refusal ends the save here.
            If CheckPermission(VchType, 2) = False Then Exit Sub
        Else
            If CheckPermission(VchType, 1) = False Then Exit Sub
        End If
        'Check Invoice no
        If txtInvNo.Text = "" Then
            ' An empty invoice number ends the save after this message.
            MsgBox("Please enter a valid Invoice No", MsgBoxStyle.Information)
        Else
            ' A sales order always needs a party. Other vouchers need one only when the mode of
            ' payment is Credit.
            If ParentVoucher = "SalesOrder" Then
                If cboParty.Text = "" Then
                    MsgBox("You must select a Party for Sales Order", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Else
                If cboMOP.Text = "Credit" And cboParty.Text = "" Then
                    MsgBox("You must select a Party for Credit Sales", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If

            'Check grid contain atleast one row to save
            If grd.Rows < 3 Then
                ' Items sit in grid rows 1 to Rows - 2, which is the range every loop here uses.
                ' Fewer than three rows therefore means no item has been entered.
                MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
            Else
                'Check grid contain valid data to save
                For i = 1 To grd.Rows - 2
                    ' A batch code (column 2) is required only when BarCode is on. Column 3 holds
                    ' the item id, and a zero there means no item was picked.
                    If BarCode = True Then
                        If grd.Cell(i, 2).Text = "" Then blnEmptyBatchCode = True
                    End If
                    ' Quantity (column 7) plus free (column 8) must not be zero. For example, qty
                    ' 0 with free 2 passes, because the sum is 2.
                    If Val(grd.Cell(i, 7).Text) + Val(grd.Cell(i, 8).Text) = 0 Then blnEmptyQty = True
                    If Val(grd.Cell(i, 3).Text) = 0 Then blnemptyRate = True
                Next

                If blnEmptyBatchCode = True Then
                    MsgBox("You should enter Batch Code")
                ElseIf blnEmptyQty = True Then
                    MsgBox("Qty should be greater than zero")
                ElseIf blnemptyRate = True Then
                    MsgBox("Select Items Propertly")
                Else
                    'Check criteria for zero stock
                    If GBlockNegativeStock = True And EditMode = False Then
                        ' This runs only for new bills with negative-stock blocking on. A row
                        ' whose stock on hand is zero or less stops the save. A row that sells
                        ' more than its stock only warns: SOH 5 and qty 8 gives -3, so a message
                        ' appears and the save goes on.
                        For i = 1 To grd.Rows - 2
                            If Val(grd.Cell(i, SOH).Text) <= 0 Then
                                MsgBox("Negative Stock is not allowed;Item Name ='" & grd.Cell(i, 5).Text & "' Serial No:" & i.ToString)
                                Savings = False
                                Exit Sub
                            Else
                                If blnStockWarning = False Then
                                    If Val(grd.Cell(i, SOH).Text) - Val(grd.Cell(i, 7).Text) < 0 Then
                                        MsgBox("Stock is not enough;Item Name ='" & grd.Cell(i, 5).Text & "' Serial No:" & i.ToString)
                                    End If
                                End If
                            End If
                        Next
                    End If
                    'Check ReOrder Level
                    If GROLReminder = True And EditMode = False Then
                        ' For new bills with a positive reorder level, a warning appears when
                        ' stock after the sale drops below that level. For example, SOH 20, qty 8
                        ' and ROL 15 gives 12, which is below 15. Free quantity is not subtracted.
                        For i = 1 To grd.Rows - 2
                            If Val(grd.Cell(i, ROL).Text) > 0 Then
                                If Val(grd.Cell(i, SOH).Text) - Val(grd.Cell(i, 7).Text) < Val(grd.Cell(i, ROL).Text) Then
                                    MsgBox("Stock is not enough;Item Name ='" & grd.Cell(i, 5).Text & "' Serial No:" & i.ToString)
                                End If
                            End If
                        Next
                    End If
                    'Check Offer Availability
                    If EditMode = False Then If GOffer = True Then Offer()

                    ' Offer is called before this block for new bills with GOffer on, so whatever
                    ' it changes on the form is what gets saved.
                    Try
                        ' With "<NONE>" selected, the bill stores price list id 0 and the text
                        ' "<NONE>".
                        Dim PriceListId As Integer = 0
                        Dim PriceList As String = "<NONE>"
                        If cboPriceList.Text <> "<NONE>" Then
                            PriceListId = CType(cboPriceList.SelectedItem, ValueDescriptionPair).Value
                            PriceList = cboPriceList.Text
                        End If
                        'Set Existing Customer
                        If cboParty.Text = "" Then
                            ' A blank party is saved as ledger 100 under the name "<GENERAL
                            ' CUSTOMER>".
                            LedgerId = 100
                            Party = "<GENERAL CUSTOMER>"
                        Else
                            ' The name is looked up in the ledger table, and the id is taken from
                            ' the combo item whose text matches that name.
                            Dim PartyIndex As Integer = cboParty.FindStringExact(cboParty.Text)
                            ' Both tests must pass: the name must exist in tblLedger and also
                            ' appear exactly in the combo list.
                            If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(cboParty.Text, "'", "''") & "'") = True AndAlso PartyIndex >= 0 Then
                                LedgerId = CType(cboParty.Items(PartyIndex), ValueDescriptionPair).Value
                                Party = cboParty.Text
                            Else
                                ' A name that fails either test blocks a credit bill. Otherwise it
                                ' is kept as typed but booked to ledger 100.
                                If cboMOP.Text = "Credit" Then
                                    MsgBox("Customer does not exist;Create new customer Press F3")
                                    Exit Sub
                                End If

                                LedgerId = 100
                                Party = cboParty.Text
                            End If
                        End If
                        'Credit Manager
                        If EditMode = False Then
                            If GCreditManager = True Then
                                ' This applies only to new bills with GCreditManager on. If
                                ' CreditManager returns True for the chosen ledger, the save ends.
                                If CreditManager(LedgerId) = True Then Exit Sub
                            End If
                        End If

                        If cboMOP.Text = "Credit" Then
                            ' A credit bill takes no payment now. Cash, card, UPI and balance are
                            ' zeroed, and the pay method label reads Cash.
                            lblCash.Text = "0"
                            lblCardAmount.Text = "0"
                            lblUPIAmount.Text = "0"
                            lblBalance.Text = "0.00"
                            lblPayMethod.Text = "Cash"
                        End If

                        If cboMOP.Text = "Cash" Then
                            ' A cash bill blanks the card and UPI labels. Val turns those blanks
                            ' into 0 when the SQL is built.
                            lblCardAmount.Text = ""
                            lblUPIAmount.Text = ""
                            lblPayMethod.Text = "Cash"
                        End If

                        'get Cash,CardAmount to seperate amount and balance
                        If cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                            ' Card and Mixed bills always open frmCashDesk with the total, the
                            ' mode, this form and the current amounts. isCashDesk is read after
                            ' the dialog closes, and False abandons the save.
                            Using dlg As New frmCashDesk
                                dlg.LoadWindow(Val(lblTotal.Text), EditMode, cboMOP.Text, Me, Val(lblCash.Text), Val(lblCardAmount.Text), Val(lblBalance.Text), Val(lblUPIAmount.Text))
                                dlg.ShowDialog()
                            End Using
                            If isCashDesk = False Then
                                Savings = False
                                Exit Sub
                            End If
                        End If

                        'Cash Desk
                        If GCashDesk = True And cboMOP.Text = "Cash" Then
                            ' The same dialog opens for cash bills only when GCashDesk is on, with
                            ' card and UPI passed as 0.
                            Using dlg As New frmCashDesk
                                dlg.LoadWindow(Val(lblTotal.Text), EditMode, "Cash", Me, Val(lblCash.Text), 0, Val(lblBalance.Text), 0)
                                dlg.ShowDialog()
                            End Using
                            If isCashDesk = False Then
                                Savings = False
                                Exit Sub
                            End If

                        End If
                        ' Every exit path below sets the cursor back to Default.
                        Me.Cursor = Cursors.WaitCursor

                        Dim blnStatus As Boolean = True
                        Dim RefId As Integer
                        Dim detail As String
                        Dim vchDate As Date
                        ' The stored invoice time is the picked date plus the current time of day;
                        ' for example, a picked date at 00:00 saved at 14:25:07 becomes that date
                        ' at 14:25:07. Stock history uses the date alone. The dates go into the SQL
                        ' as dd-MMM-yyyy with English month names, which the server reads alike on
                        ' any machine; the machine's own format put day and month the wrong way
                        ' round, or failed, where dates are written day first.
                        vchDate = dtpDate.Value.Date
                        vchDate = vchDate.AddHours(Now.Hour)
                        vchDate = vchDate.AddMinutes(Now.Minute)
                        vchDate = vchDate.AddSeconds(Now.Second)
                        Dim InvDate As String = vchDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)

                        If EditMode = True Then
                            ' An edit reuses the invoice id and overwrites the header columns
                            ' listed here, setting Cancelled and Sync to False. InvNo, AN, VchType
                            ' and price list are not in the update, so they keep their stored
                            ' values.
                            RefId = Me.RefId
                            ' Amounts pass through Val, so they are written with a "." decimal
                            ' separator.
                            detail = "UPDATE [tblSales] SET [InvDate] ='" & InvDate & "',[MOP] ='" & Replace(cboMOP.Text, "'", "''") & "',[TaxType] ='" & Replace(cboTaxType.Text, "'", "''") & "',[LedgerId] =" & LedgerId & ",[Party] ='" & Replace(Party, "'", "''") &
                        "',[Qty]=" & Val(lblQty.Text) & ",[Free]=" & Val(lblFree.Text) & ",[DiscountPer]=" & Val(txtDisPer.Text) &
                        ",[Discount] =" & Val(txtDiscount.Text) & ",[TaxAmt] =" & Val(lblTaxAmt.Text) & ",[GrossAmt] =" & Val(lblGrossAmt.Text) &
                        ",[NetAmt] =" & Val(lblNetAmt.Text) & ",[BillAmt] =" & Val(lblTotal.Text) &
                        ",[Cancelled] ='False' ,[OtherExpense] =" & Val(txtOtherExpense.Text) & ",[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") &
                        "',[SalesManId] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "',[CounterId]=" & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value & ",[Counter]='" & Replace(cboCounter.Text, "'", "''") &
                        "',[TaxableAmt] =" & Val(lblTaxableAmt.Text) & " ,[NonTaxableAmt] = " & Val(lblNonTaxAmt.Text) & _
                        ",[ItemDiscount] =" & Val(lblItemDiscount.Text) & ",[Narration] ='" & Replace(txtNarration.Text, "'", "''") & "'" & _
                        ",[RoundOff] =" & Val(txtRoundOff.Text) & ",[Amount] =" & Val(lblAmount.Text) & ",[Cash]=" & Val(lblCash.Text) &
                        ",[CardAmount]=" & Val(lblCardAmount.Text) & ",[UPIAmount]=" & Val(lblUPIAmount.Text) & ",[Balance]=" & Val(lblBalance.Text) &
                        ",[BankLedgerId]=" & Val(lblBankLedger.Tag) & ",[BankLedger]='" & Replace(lblBankLedger.Text, "'", "''") &
                        "',[PayMethod]='" & Replace(lblPayMethod.Text, "'", "''") & "'" & ",[Address]='" & Replace(txtAddress.Text, "'", "''") & "',[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "',[CardScheme]='" & Replace(cboCardScheme.Text, "'", "''") & "',[Sync]='False' WHERE [InvId]=" & RefId
                            ' This only collects the statement in strSql. Nothing runs until
                            ' SQLBulkQuery.
                            strSql = strSql & detail & vbCrLf
                        Else
                            ' GetMaxID supplies the new invoice id. For an Integer, comparing to
                            ' Nothing is comparing to 0, so a result of 0 ends the save.
                            RefId = obj.GetMaxID("InvId", "tblSales")
                            If RefId = Nothing Then
                                Savings = False
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If

                            Dim Vchno As Integer
                            ' GetVchID gives the next AN number for this VchType, and it is
                            ' checked against 0 the same way. The saved invoice number is Prefix
                            ' followed by that number: prefix "S" and number 57 give "S57".
                            Vchno = obj.GetVchID("AN", "tblSales", VchType)
                            If Vchno = Nothing Then
                                Savings = False
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            Else
                                txtInvNo.Text = Prefix & Vchno.ToString
                            End If

                            Dim TotalRec As Integer
                            If IsRegistered = False Then
                                ' On an unregistered copy, new bills are refused once 100 bills of
                                ' this VchType already exist, since the count is then above 99.
                                ' Edits skip this count.
                                TotalRec = obj.GetCount("SELECT COUNT(*) FROM [tblSales] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'")
                                If TotalRec > 99 Then
                                    Me.Cursor = Cursors.Default
                                    MessageBox.Show("Product expired")
                                    Savings = False
                                    Exit Sub
                                End If
                            End If

                            If IsRegistered = True And RegExpiry = True Then
                                ' On a registered copy with an expiry, new bills are refused once
                                ' RegExpiryDate is earlier than now. Edits are not checked.
                                If CDate(RegExpiryDate) < Now() Then
                                    Me.Cursor = Cursors.Default
                                    MessageBox.Show("Product expired")
                                    Savings = False
                                    Exit Sub
                                End If
                            End If

                            ' The new header stores TaxMode '<NA>', RefId 0, RefVch 'None',
                            ' receipt id and amount 0, and Processed False. UserId and Date record
                            ' who saved it and when. Date is the current time, not the bill date.
                            detail = "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[TaxType],[TaxMode],[LedgerId],[Party]," &
                        "[RefId],[RefVch],[PriceListID],[PriceList],[Qty],[Free],[DiscountPer],[Discount],[TaxAmt],[GrossAmt]," &
                        "[ItemDiscount],[NetAmt],[BillAmt],[RoundOff],[Amount],[Cancelled],[OtherExpense],[SalesMan],[SalesManId]," &
                        "[CostCenterId],[CostCenter],[CounterId],[Counter],[TaxableAmt],[NonTaxableAmt],[ReceiptId],[ReceiptAmt],[Narration]," &
                        "[Cash],[CardAmount],[Balance],[BankLedgerId],[BankLedger],[UPIAmount],[PayMethod],[Address],[MobileNo],[CardScheme],[Sync],[UserId],[Date],[Processed])" &
                        " VALUES (" & RefId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & Vchno & ",'" & InvDate & "'," & VchTypeID & ",'" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "','" & Replace(cboMOP.Text, "'", "''") & "','" & Replace(cboTaxType.Text, "'", "''") & "','<NA>'," & LedgerId & ",'" & Replace(Party, "'", "''") & "'," &
                        "0,'None'," & PriceListId & ",'" & Replace(PriceList, "'", "''") & "'," & Val(lblQty.Text) & "," & Val(lblFree.Text) & "," & Val(txtDisPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(lblTaxAmt.Text) & "," & Val(lblGrossAmt.Text) & "," &
                        Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(lblTotal.Text) & "," & Val(txtRoundOff.Text) & "," & Val(lblAmount.Text) & ",'False'," & Val(txtOtherExpense.Text) & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," &
                        CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCostCenter.Text, "'", "''") & "'," & CType(cboCounter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCounter.Text, "'", "''") & "'," &
                        Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & ",0,0,'" & Replace(txtNarration.Text, "'", "''") & "'," & Val(lblCash.Text) & "," & Val(lblCardAmount.Text) & "," & Val(lblBalance.Text) &
                        "," & Val(lblBankLedger.Tag) & ",'" & Replace(lblBankLedger.Text, "'", "''") & "'," & Val(lblUPIAmount.Text) & ",'" & Replace(lblPayMethod.Text, "'", "''") & "','" & Replace(txtAddress.Text, "'", "''") & "','" & Replace(txtMobileNo.Text, "'", "''") & "','" & Replace(cboCardScheme.Text, "'", "''") & "','False'," & UserID & ",'" & Now.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','False')"
                            strSql = strSql & detail & vbCrLf
                        End If

                        'Insert detail
                        Dim BatchType As String = ""
                        If EditMode = True Then
                            'Delete existing detail records 
                            detail = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & RefId
                            strSql = strSql & detail & vbCrLf

                            'REMOVE EXISTING RECORDS FROM THE STOCK VALUATION
                            detail = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' AND [RefId]=" & Me.RefId
                            strSql = strSql & detail & vbCrLf

                            'REMOVE EXISTING RECORDS FROM Accounts
                            detail = "DELETE FROM [tblAccounts] WHERE [TrType]='" & Replace(VchType, "'", "''") & "' AND [VchId]=" & Me.RefId
                            strSql = strSql & detail & vbCrLf
                        End If
                        For i = 1 To grd.Rows - 2
                            ' The grid columns are written as follows: 1 batch id, BCT batch type,
                            ' 2 batch code, 3 item id, 4 item code, 5 item name, 6 MRP, 7 qty, 8
                            ' free, 9 purchase rate, Rat sale rate, CRat CRate. SlNo is the grid
                            ' row number. Item code, item name and description are sent as N'...'
                            ' Unicode literals.
                            detail = "INSERT INTO [tblSalesDetails]([InvId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName]," &
                            "[Qty],[Free],[Rate],[PRate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Size],[TaxPer],[TaxAmount],[NetAmt],[Amount]," &
                            "[TaxableAmt],[NonTaxable],[blnTaxInc],[blnExp],[Description]) VALUES(" & RefId & "," & i & "," & Val(grd.Cell(i, 1).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 2).Text, "'", "''") & "'," &
                            Val(grd.Cell(i, 3).Text) & ",N'" & Replace(grd.Cell(i, 4).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, 5).Text, "'", "''") & "'," & Val(grd.Cell(i, 7).Text) & "," & Val(grd.Cell(i, 8).Text) &
                            "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, 6).Text) & "," & Val(grd.Cell(i, groAmt).Text) &
                            "," & Val(grd.Cell(i, DisPer).Text) & "," & Val(grd.Cell(i, DisAmt).Text) & ",'" & BatchType & "','<NA>'," & Val(grd.Cell(i, TPer).Text) &
                            "," & Val(grd.Cell(i, TaxAmt).Text) & "," & Val(grd.Cell(i, NetAmt).Text) & "," & Val(grd.Cell(i, Amt).Text) &
                            "," & Val(grd.Cell(i, 16).Text) & "," & Val(grd.Cell(i, Ntxbl).Text) & ",'" & Replace(grd.Cell(i, taxInc).Text, "'", "''") & "','False',N'" & Replace(grd.Cell(i, Des).Text, "'", "''") & "')"

                            strSql = strSql & detail & vbCrLf

                            'Update Item Rate
                            If GUpdateItemRate = True Then
                                ' With GUpdateItemRate on, each sold item's master MRP and sale
                                ' rate take the values from its row. If one item appears on
                                ' several rows, the last row's values stay.
                                detail = "UPDATE [tblItemMaster] SET [MRP] =" & Val(grd.Cell(i, 6).Text) & ",[SRate] =" & Val(grd.Cell(i, Rat).Text) & " WHERE  [ItemID] = " & Val(grd.Cell(i, 3).Text)
                                strSql = strSql & detail & vbCrLf
                            End If
                        Next

                        Dim StockHisId As Integer
                        ' StockHisId starts at the value from GetMaxID and rises by one per row,
                        ' so each stock row in this batch gets its own id.
                        StockHisId = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                        For i = 1 To grd.Rows - 2
                            ' Each row records QtyOut and FreeQtyOut under the bill date alone.
                            ' PValue is qty × purchase rate, for example 3 × 40 = 120, and free
                            ' quantity adds nothing to it.
                            detail = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyOut],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[Sync],[PValue])" &
                        "VALUES (" & StockHisId & "," & VchTypeID & ",'" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "','" & dtpDate.Value.ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & "'," & RefId & "," & Val(grd.Cell(i, 3).Text) & "," & Val(grd.Cell(i, 1).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 2).Text, "'", "''") & "','" & BatchType & "','<NA>'," &
                        Val(grd.Cell(i, 7).Text) & "," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, 6).Text) & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'False'," & Val(grd.Cell(i, 7).Text) * Val(grd.Cell(i, 9).Text) & ")"

                            strSql = strSql & detail & vbCrLf
                            StockHisId = StockHisId + 1
                        Next

                        'Insert into Accounts 
                        Dim VoucherId As Integer
                        ' VoucherInsert receives the invoice id, the voucher type id and the next
                        ' account id. An id of 0 ends the save before VoucherInsert runs.
                        VoucherId = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                        If VoucherId = Nothing Then
                            Me.Cursor = Cursors.Default
                            Savings = False
                            Exit Sub
                        Else
                            VoucherInsert(RefId, VchTypeID, VoucherId)
                        End If

                        ' This one call runs every collected statement. If it returns False, the
                        ' save ends with the bill still on screen and Savings False.
                        blnStatus = obj.SQLBulkQuery(strSql)

                        If blnStatus = False Then
                            Me.Cursor = Cursors.Default
                            Savings = False
                            Exit Sub
                        End If

                        If EditMode = True Then
                            ' The log entry uses the invoice number. For a new bill, that is the
                            ' number set from GetVchID above.
                            obj.Log("EDIT", VchType & " VchNo : " & txtInvNo.Text)
                        Else
                            obj.Log("CREATE", VchType & " VchNo : " & txtInvNo.Text)
                        End If

                        Try
                            ' Printing has its own Try, so a preview or print error only shows a
                            ' message. The bill is already saved, and the form still resets
                            ' afterwards.
                            Dim blnPrint As Boolean = True
                            'Print Preview
                            If chkPrintPreview.Checked = True Then
                                PrintPreview()
                            End If
                            'Print
                            If chkAutoPrint.Checked = True Or GPrintMessage = True Then
                                'Show Print Message if Option Checked on Settings
                                If GPrintMessage = True Then
                                    ' With GPrintMessage on, the user's answer decides whether to
                                    ' print, even when auto print is checked. Without it, a
                                    ' checked auto print always prints.
                                    If MsgBox("do you want to print this Bill", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        blnPrint = True
                                    Else
                                        blnPrint = False
                                    End If
                                End If

                                If blnPrint = True Then
                                    Print()
                                End If

                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Information)

                        End Try

                        'Set to False after update
                        EditMode = False
                        'Now Reset using NewEntry
                        NewEntry()
                        ' Bind runs after EditMode is cleared and NewEntry has reset the form for
                        ' the next bill.
                        Bind()

                        'Update TSL
                        If GTSLive = True AndAlso Not bwTSL.IsBusy Then
                            ' The worker starts only when it is idle, because RunWorkerAsync
                            ' throws while a BackgroundWorker is busy.
                            bwTSL.RunWorkerAsync()
                        End If
                        Me.Cursor = Cursors.Default
                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        ' Any error from the price list step onward, including building the SQL,
                        ' shows its message here, and the bill stays on screen.
                        MsgBox(ex.Message, MsgBoxStyle.Information)
                    End Try
                    ' Savings is cleared both after a successful save and after a caught error.
                    Savings = False
                End If
            End If
        End If
    End Sub

End Class
