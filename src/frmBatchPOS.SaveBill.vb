Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.IO
Imports Newtonsoft.Json

Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the bill on screen, then builds every SQL statement for it into the shared strSql
    ''' text and runs them together in one bulk call through obj.SP_ExecBulkQuery. A new bill takes
    ''' fresh ids from GetMaxID and GetVchID and inserts a tblSales header. An edit updates the
    ''' header for RefId and deletes its old details, stock history and account rows before the same
    ''' inserts are built again. Each grid row adds a detail row and one or more tblStockHistory
    ''' rows, and VoucherInsert then appends the ledger pairs. Savings is True while a save runs and
    ''' is set back to False on each exit. After a successful run the bill is logged, may be
    ''' printed, and the form is cleared for the next entry.
    ''' </summary>
    Sub SaveBill()
        Dim PartyLedgerID As Integer
        Dim strName As String
        Dim blnSave As Boolean
        Dim blnCode As Boolean
        Dim blnQty As Boolean
        Dim blnItem As Boolean

        ' In client mode the network and the server are checked first, so nothing is validated or
        ' built when the database cannot be reached.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                ' A False from ServerTest ends the save here, before Savings is set.
                Dim p As New CT : If p.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" & vbCrLf &
                              "1.Check your Network (Cable or Wi-Fi)" & vbCrLf &
                              "2.Check your Server Computer is Active" & vbCrLf &
                              "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If

        End If

        ' Savings stays True for the whole save. Each early exit below sets it back to False, and
        ' the end of the method clears it after a finish or a caught exception.
        Savings = True
        blnSave = True

        If EditMode = True Then
            ' Editing and creating need different permissions for the same voucher type.
            If CheckPermission(VchType, ActionType.Edit) = False Then Savings = False : Exit Sub
        Else
            If CheckPermission(VchType, ActionType.Create) = False Then Savings = False : Exit Sub
        End If


        'Check Invoice No
        If txtInvNo.Text = "" Then
            MsgBox("Please enter a valid Invoice No", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        'Check Party
        If ParentVoucher = "SalesOrder" Then
            ' A Sales Order always needs a party. Other vouchers need one only when the mode of
            ' payment is Credit.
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
        ' The item rows are 1 to Rows - 2, so at least one item needs Rows of 3 or more.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        ' A zero total is refused unless GAllowZeroBill is set. Val reads empty text as 0, so an
        ' empty total counts as zero.
        If Val(lblTotal.Text) = 0 And GAllowZeroBill = False Then
            MsgBox("Zero Bill Amount is not allowed", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If
        ' An empty salesman is replaced by <DEFAULT> before it is checked, so the check below
        ' never sees a blank name.
        If cboSalesMan.Text.Trim = "" Then cboSalesMan.Text = "<DEFAULT>"
        If CheckSM(cboSalesMan.Text) = False Then
            MsgBox("This SalesMan does not exist", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        'Check Item Properly
        Dim q1 As Integer
        Dim I As Integer
        ' Same row range as above. For example, Rows = 5 gives q1 = 3, so rows 1, 2 and 3 are
        ' checked.
        q1 = grd.Rows - 2

        ' The loop only raises flags. The messages come after it, so one message covers every
        ' faulty row, and the batch code check comes first.
        For I = 1 To q1
            ' The batch code column is required only when BarCode is on.
            If BarCode = True Then
                If grd.Cell(I, 2).Text = "" Then
                    blnCode = True
                End If
            End If
            ' A row with paid quantity and free quantity that add up to zero is refused. A
            ' free-only row passes.
            If Val(grd.Cell(I, 6).Text) + Val(grd.Cell(I, 7).Text) = 0 Then
                blnQty = True
            End If
            ' Column 3 holds the item id, and a zero or non-numeric id means no item was picked.
            If Val(grd.Cell(I, 3).Text) = 0 Then
                blnItem = True
            End If
        Next I
        If blnCode = True Then
            MsgBox("You should enter Batch Code")
            Savings = False
            Exit Sub
        End If

        If blnQty = True Then
            MsgBox("Qty should be greater than zero")
            Savings = False
            Exit Sub
        End If

        If blnItem = True Then
            MsgBox("Select Items Propertly")
            Savings = False
            Exit Sub
        End If

        If cboMOP.Text = "Mixed" Then
            ' For Mixed, cash, card and bank together must reach the total. For example, total 100
            ' with cash 40 and card 50 gives 90, which is refused. Decimal avoids rounding errors
            ' in the comparison.
            If (CDec(Val(txtCashPay.Text)) + CDec(Val(txtCardPay.Text)) + CDec(Val(txtBankPay.Text))) < CDec(Val(lblTotal.Text)) Then
                MsgBox("Please enter Amount greater than Bill Amt", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        End If

        ' Credit clears every payment box and the balance, so the saved header and the account
        ' rows carry no receipts.
        If cboMOP.Text = "Credit" Then
            txtCashPay.Text = ""
            txtCardPay.Text = ""
            txtBankPay.Text = ""
            lblBalance.Text = "0.00"
        End If
        ' Cash clears the card and bank boxes, so only the cash amount is saved and VoucherInsert
        ' posts no card pair.
        If cboMOP.Text = "Cash" Then
            txtCardPay.Text = ""
            txtBankPay.Text = ""
        End If

        ' Offers and schemes run only for new bills, so editing a saved bill leaves its lines as
        ' they were.
        If Not EditMode Then
            'Apply Offer
            If GOffer Then
                Offer()
            End If
            'Apply Scheme
            If GScheme Then
                Scheme()
            End If
        End If

        Try

            Dim PriceListId As Integer = 0
            Dim PriceLists As String = "<NONE>"
            ' <NONE> stores price list id 0. Any other text needs a selected item, or the cast
            ' throws into the Catch below.
            If cboPriceList.Text <> "<NONE>" Then
                PriceListId = DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value
                PriceLists = cboPriceList.Text
            End If
            Dim TaxType As String = "<NONE>"
            If chkTax.Checked = True Then
                TaxType = "VAT"
            End If

            ' With no party, the bill goes to ledger id 100 under the name <GENERAL CUSTOMER>.
            If cboParty.Text = "" Then
                PartyLedgerID = 100
                strName = "<GENERAL CUSTOMER>"
            Else
                Dim PartyIndex As Integer = cboParty.FindStringExact(cboParty.Text)
                ' The party counts as known only when the name is in tblLedger and also in the
                ' combo list. The id is taken from the list item.
                If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(cboParty.Text, "'", "''") & "'") AndAlso PartyIndex >= 0 Then
                    PartyLedgerID = DirectCast(cboParty.Items(PartyIndex), ValueDescriptionPair).Value
                    strName = cboParty.Text
                Else
                    ' An unknown name stops a Credit bill. Any other mode keeps the typed name
                    ' against ledger 100.
                    If cboMOP.Text = "Credit" Then
                        MsgBox("Customer does not exist;Create new customer Press F3")
                        Savings = False
                        Exit Sub
                    Else
                        PartyLedgerID = 100
                        strName = cboParty.Text
                    End If
                End If
            End If

            ' The credit check is made on the customer's ledger, so it follows the look-up above.
            If Not EditMode Then
                If GCreditManager Then
                    ' A True result from CreditManager stops the save, and it is asked only for
                    ' new bills.
                    If CreditManager(PartyLedgerID) Then
                        Savings = False
                        Exit Sub
                    End If
                End If
            End If

            If GPoleDisplay Then
                Dim strTotal As String
                strTotal = "Grand Total                         "
                ' The label is cut to TaxAmt characters, then the total and trailing spaces are
                ' added before the result is cut to 40 characters for the pole display.
                strTotal = strTotal.Substring(0, TaxAmt)
                strTotal = strTotal & "     " & lblTotal.Text & "                         "
                strTotal = strTotal.Substring(0, 40)
                PoleDisplay(strTotal)
                ' Lets the display update before the database work starts.
                Application.DoEvents()
            End If
            Me.Cursor = Cursors.WaitCursor

            Dim dtDate As Date

            Dim intId As Integer
            Dim strQuery As String

            ' Keeps the picked day and adds the current hour, minute and second, so bills saved on
            ' the same day keep their order.
            dtDate = dtpDate.Value.Date
            dtDate = dtDate.AddHours(Now.Hour)
            dtDate = dtDate.AddMinutes(Now.Minute)
            dtDate = dtDate.AddSeconds(Now.Second)
            ' The dates go into the SQL as dd-MMM-yyyy with English month names, which the server
            ' reads alike on any machine; the machine's own format put day and month the wrong way
            ' round, or failed, where dates are written day first.
            Dim InvDate As String = dtDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            ' The stock rows get the date only, without the time.
            Dim StockDate As String = dtpDate.Value.ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture)

            If EditMode Then
                ' An edit keeps the existing InvId from RefId, so the old rows can be deleted by
                ' that id and the new ones reuse it.
                intId = RefId
                ' The invoice number is not in this update, so an edited bill keeps its number.
                ' PayMethod is always written as Cash and Sync as False.
                strQuery = "UPDATE [tblSales] SET [InvDate] ='" & InvDate & "',[MOP] ='" & Replace(cboMOP.Text, "'", "''") & "',[TaxType] ='" & TaxType & "',[LedgerId] =" & PartyLedgerID & ",[Party] ='" & Replace(strName, "'", "''") & "',[PriceListID]=" & PriceListId & ",[PriceList]='" & Replace(PriceLists, "'", "''") & "',[Qty]=" & Val(lblQty.Text) & ",[Free]=" & Val(lblFree.Text) & ",[DiscountPer]=" & Val(txtDisPer.Text) & ",[Discount] =" & Val(txtDiscount.Text) & ",[InvDisPer]=" & Val(txtInvDisPer.Text) & ",[InvDiscount] =" & Val(txtInvDiscount.Text) & ",[TaxAmt] =" & Val(lblTaxAmt.Text) & ",[GrossAmt] =" & Val(lblGrossAmt.Text) & ",[NetAmt] =" & Val(lblNetAmt.Text) & ",[BillAmt] =" & Val(lblTotal.Text) & ",[Cancelled] ='" & False & "' ,[OtherExpense] =" & Val(txtOtherExpense.Text) & ",[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "',[SalesManId] =" & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "',[CounterId]=" & DirectCast(cboCounter.SelectedItem, ValueDescriptionPair).Value & ",[Counter]='" & Replace(cboCounter.Text, "'", "''") & "'" & ",[TaxableAmt] =" & Val(lblTaxableAmt.Text) & " ,[NonTaxableAmt] = " & Val(lblNonTaxAmt.Text) & ",[ItemDiscount] =" & Val(lblItemDiscount.Text) & ",[Narration] =N'" & Replace(txtNarration.Text, "'", "''") & "'" & ",[RoundOff] =" & Val(txtRoundOff.Text) & ",[Amount] =" & Val(lblAmount.Text) & ",[Address]='" & Replace(txtAddress.Text, "'", "''") & "',[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "',[CardScheme]='" & Replace(cboCardScheme.Text, "'", "''") & "'" & ",[Cash]=" & Val(txtCashPay.Text) & ",[CardAmount]=" & Val(txtCardPay.Text) & ",[Balance]=" & Val(lblBalance.Text) & ",[BankLedgerId]=" & DirectCast(cboBank.SelectedItem, ValueDescriptionPair).Value & ",[BankLedger]='" & Replace(cboBank.Text, "'", "''") & "',[UPIAmount]=" & Val(txtBankPay.Text) & ",[PayMethod]='Cash',[Sync]='False' WHERE [InvId]=" & intId
                strSql = strSql & strQuery & vbCrLf
            Else

                ' A result of 0 is treated as a failure and ends the save before anything is
                ' written.
                intId = obj.GetMaxID("InvId", "tblSales")
                If intId = 0 Then
                    Savings = False
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                'Invoice No
                Dim vchNo As Integer
                ' The next number for this voucher type. A result of 0 ends the save.
                vchNo = obj.GetVchID("AN", "tblSales", VchType)
                If vchNo = 0 Then
                    Savings = False
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' A new bill's number is always Prefix followed by vchNo, and it replaces whatever
                ' was typed in the box.
                txtInvNo.Text = Prefix + vchNo.ToString

                If IsRegistered = False Then
                    ' Without registration, a voucher type that already has more than 99 bills,
                    ' that is 100 or more, takes no new ones.
                    Dim Count As Integer = obj.GetCount("SELECT COUNT(*) FROM [tblSales] WHERE [VchType]='" & VchType & "'")
                    If Count > 99 Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Product expired")
                        Savings = False
                        Exit Sub
                    End If
                End If
                If IsRegistered And RegExpiry Then
                    ' A registered copy with an expiry date refuses new bills once that date has
                    ' passed. Edits are not checked.
                    If RegExpiryDate < Now Then
                        Me.Cursor = Cursors.Default
                        MessageBox.Show("Product expired")
                        Savings = False
                        Exit Sub
                    End If
                End If

                'Insert StrSql
                strQuery = "INSERT INTO [tblSales] ([InvId],[InvNo],[AN],[InvDate],[VchTypeID],[VchType],[ParentVoucher],[MOP],[TaxType],[TaxMode],[LedgerId],[Party],[RefId],[RefVch],[PriceListID],[PriceList],[Qty],[Free],[DiscountPer],[Discount],[InvDiscount],[InvDisPer],[TaxAmt],[GrossAmt],[ItemDiscount],[NetAmt],[BillAmt],[RoundOff],[Amount],[Cancelled],[OtherExpense],[SalesMan],[SalesManId],[CostCenterId],[CostCenter],[CounterId],[Counter],[TaxableAmt],[NonTaxableAmt],[ReceiptId],[ReceiptAmt],[Narration],[Cash],[CardAmount],[Balance],[BankLedgerId],[BankLedger],[UPIAmount],[PayMethod],[Address],[MobileNo],[CardScheme],[PrevBalance],[Sync],[UserId],[Date],[Processed]) VALUES (" & intId & ",'" & txtInvNo.Text & "'," & vchNo & ",'" & InvDate & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & Replace(cboMOP.Text, "'", "''") & "','" & TaxType & "','<NA>'," & PartyLedgerID & ",'" & Replace(strName, "'", "''") & "',0,'None'," & PriceListId & ",'" & Replace(PriceLists, "'", "''") & "'," & Val(lblQty.Text) & "," & Val(lblFree.Text) & "," & Val(txtDisPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(txtInvDiscount.Text) & "," & Val(txtInvDisPer.Text) & "," & Val(lblTaxAmt.Text) & "," & Val(lblGrossAmt.Text) & "," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(lblTotal.Text) & "," & Val(txtRoundOff.Text) & "," & Val(lblAmount.Text) & ",'" & False & "'," & Val(txtOtherExpense.Text) & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCostCenter.Text, "'", "''") & "'," & DirectCast(cboCounter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCounter.Text, "'", "''") & "'," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "" & ",0,0,N'" & Replace(txtNarration.Text, "'", "''") & "'" & "," & Val(txtCashPay.Text) & "," & Val(txtCardPay.Text) & "," & Val(lblBalance.Text) & "," & DirectCast(cboBank.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboBank.Text, "'", "''") & "'," & Val(txtBankPay.Text) & ",'Cash','" & Replace(txtAddress.Text, "'", "''") & "','" & Replace(txtMobileNo.Text, "'", "''") & "','" & Replace(cboCardScheme.Text, "'", "''") & "'," & Val(lblPrevBalance.Text) & ",'False'," & UserID & ",'" & Now.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "','False')"
                ' The header insert is appended only while strSql is still empty.
                If strSql = "" Then
                    strSql = strSql & strQuery & vbCrLf
                End If

            End If
            'Delete Details
            If EditMode = True Then
                ' These deletes come before the inserts in strSql, so the edited bill's old
                ' details, stock rows and ledger rows are gone before the new ones are added. The
                ' keys match how they are written: stock RefId and account VchId both carry the
                ' InvId.
                strQuery = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & intId
                strSql = strSql & strQuery & vbCrLf
                strQuery = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefId]=" & RefId
                strSql = strSql & strQuery & vbCrLf
                strQuery = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchId]=" & RefId
                strSql = strSql & strQuery & vbCrLf
            End If
            Dim r As Integer
            Dim ActID As Integer
            Dim crateQty As Double

            ' One detail row per grid row, with SlNo taken from the grid row number starting at 1.
            Dim q As Integer : q = grd.Rows - 2
            For r = 1 To q

                'Insert Details
                strQuery = "INSERT INTO [tblSalesDetails]([InvId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[Qty],[Free],[Rate],[PRate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Size],[TaxPer],[TaxAmount],[NetAmt],[Amount],[TaxableAmt],[NonTaxable],[blnTaxInc],[blnExp],[ItemType],[Unit],[SUnit],[CRatio],[blnSU],[Description],[LooseItem],[ParentID],[PCS],[Mnf])" & " VALUES(" & intId & "," & r & "," & Val(grd.Cell(r, 1).Text) & ",'" & grd.Cell(r, BCT).Text & "','" & Replace(grd.Cell(r, 2).Text, "'", "''") & "'" & "," & Val(grd.Cell(r, 3).Text) & ",N'" & Replace(grd.Cell(r, 4).Text, "'", "''") & "',N'" & Replace(grd.Cell(r, 5).Text, "'", "''") & "'," & Val(grd.Cell(r, 6).Text) & "," & Val(grd.Cell(r, 7).Text) & "" _
                & "," & Val(grd.Cell(r, Rat).Text) _
                & "," & Val(grd.Cell(r, 9).Text) _
                & "," & Val(grd.Cell(r, CRat).Text) _
                 & "," & Val(grd.Cell(r, MRP).Text) _
                & "," & Val(grd.Cell(r, groAmt).Text) _
                & "," & Val(grd.Cell(r, DisPer).Text) & "" _
                & "," & Val(grd.Cell(r, DisAmt).Text) _
                & ",'" & grd.Cell(r, 16).Text & "'" & ",'<NA>'" _
                & "," & Val(grd.Cell(r, TPer).Text) _
                & "," & Val(grd.Cell(r, TaxAmt).Text) _
                & "," & Val(grd.Cell(r, NetAmt).Text) _
                & "," & Val(grd.Cell(r, Amt).Text) _
                & "," & Val(grd.Cell(r, txbl).Text) _
                & "," & Val(grd.Cell(r, Ntxbl).Text) _
                & ",'" & grd.Cell(r, taxInc).Text _
                & "','" & grd.Cell(r, Exp).Text _
                & "','" & "STOCK ITEM" _
                & "','" & grd.Cell(r, 8).Text _
                & "','" & grd.Cell(r, SUnt).Text _
                & "'," & Val(grd.Cell(r, Rto).Text) _
                & ",'" & grd.Cell(r, bSU).Text _
                & "',N'" & Replace(grd.Cell(r, Des).Text, "'", "''") _
                & "','" & grd.Cell(r, bLI).Text _
                & "'," & Val(grd.Cell(r, PId).Text) _
                & "," & Val(grd.Cell(r, PCs).Text) _
                & ",'" & Replace(grd.Cell(r, Mnf).Text, "'", "''") & "')"

                strSql = strSql & strQuery & vbCrLf

                ' With GUpdateItemRate on, the MRP and rate used on the bill become the item's
                ' stored MRP and selling rate. When an item appears on several rows, the last
                ' row's values win.
                If GUpdateItemRate Then
                    strQuery = "UPDATE [tblItemMaster] SET [MRP] =" & Val(grd.Cell(r, MRP).Text) & ",[SRate] =" & Val(grd.Cell(r, Rat).Text) & " WHERE  [ItemID] = " & Val(grd.Cell(r, 3).Text)
                    strSql = strSql & strQuery & vbCrLf
                End If

            Next r

            'Insert Stock History
            Dim histId As Integer
            ' Stock history ids are taken once and then counted up by one for each row appended,
            ' so the rows of a bill get consecutive ids.
            histId = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
            If histId = 0 Then
                Savings = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            Dim q2 As Integer
            Dim p2 As Integer
            q2 = grd.Rows - 2

            For p2 = 1 To q2
                ' The stock quantity starts as the paid quantity from column 6. Free quantity is
                ' added only as its own column on normal rows.
                crateQty = Val(grd.Cell(p2, 6).Text)

                If GSalesUnit Then
                    If grd.Cell(p2, bSU).Text = "True" Then
                        If grd.Cell(p2, 8).Text = grd.Cell(p2, SUnt).Text Then
                            ' When the row is sold in the sales unit, the quantity is turned back
                            ' into stock units. For example, 24 with a ratio of 12 gives 2.
                            crateQty = Val(grd.Cell(p2, 6).Text) / Val(grd.Cell(p2, Rto).Text)
                        End If
                    End If
                End If
                'Stock Outward

                If grd.Cell(p2, bLI).Text = "True" Then
                    ' A loose item's pieces come out of one batch of its parent, the first.
                    Dim dtbBatch As DataTable = obj.GetDataTable("SELECT TOP 1 [BatchId],[BatchType],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size] FROM [tblBatch] WHERE [ItemID]=" & Val(grd.Cell(p2, PId).Text) & " ORDER BY [BatchId]", False)

                    ' A loose item gives three rows. The parent batch goes out by crateQty / PCs,
                    ' the loose item comes in by crateQty and then goes out by crateQty, so the
                    ' loose item nets to zero and only the parent stock falls. For example, 6
                    ' pieces with PCs of 12 take 0.5 from the parent. If the parent has no batch,
                    ' the row posts no stock at all.
                    For Each drw As DataRow In dtbBatch.Rows
                        ' PValue is the parent's outward quantity times the batch purchase rate
                        ' taken from tblBatch, not from the grid.
                        strQuery = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyOut],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue])VALUES " _
                        & "(" & histId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & StockDate & "'," & intId _
                        & "," & Val(drw("ItemID")) _
                        & "," & Val(drw("BatchId")) _
                        & ",'" & drw("BatchType").ToString _
                        & "','" & Replace(drw("BatchCode").ToString, "'", "''") _
                        & "','" & drw("ExpDate").ToString _
                        & "','" & "<NA>'," & crateQty / Val(grd.Cell(p2, PCs).Text) _
                        & "," & 0 & "," & Val(drw("PRate")) & "," & Val(drw("SRate")) & "," & Val(drw("CRate")) _
                        & "," & Val(drw("MRP")) _
                        & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value _
                        & ",'" & "" _
                        & "','" & "False" _
                        & "'," & crateQty / Val(grd.Cell(p2, PCs).Text) * Val(drw("PRate")) & ")"

                        strSql = strSql & strQuery & vbCrLf
                        histId = histId + 1
                        ' The inward row uses the grid's batch, and its value is crateQty times
                        ' the purchase rate in column 9.
                        strQuery = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[FreeQtyIN],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue])VALUES " _
                        & "(" & histId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & StockDate & "'," & intId _
                        & "," & Val(grd.Cell(p2, 3).Text) _
                        & "," & Val(grd.Cell(p2, 1).Text) _
                        & ",'" & grd.Cell(p2, BCT).Text _
                        & "','" & Replace(grd.Cell(p2, 2).Text, "'", "''") _
                        & "','" & grd.Cell(p2, 16).Text _
                        & "','" & "<NA>'," & crateQty _
                        & "," & 0 & "," & Val(grd.Cell(p2, 9).Text) & "," & Val(grd.Cell(p2, Rat).Text) & "," & Val(grd.Cell(p2, CRat).Text) _
                        & "," & Val(grd.Cell(p2, MRP).Text) _
                        & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value _
                        & ",'" & "" _
                        & "','" & "False" _
                        & "'," & crateQty * Val(grd.Cell(p2, 9).Text) & ")"

                        strSql = strSql & strQuery & vbCrLf
                        histId = histId + 1

                        'OutWard
                        strQuery = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyOut],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue])VALUES " _
                        & "(" & histId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & StockDate & "'," & intId _
                        & "," & Val(grd.Cell(p2, 3).Text) _
                        & "," & Val(grd.Cell(p2, 1).Text) _
                        & ",'" & grd.Cell(p2, BCT).Text _
                        & "','" & Replace(grd.Cell(p2, 2).Text, "'", "''") _
                        & "','" & grd.Cell(p2, 16).Text _
                        & "','" & "<NA>'," & crateQty _
                        & "," & 0 & "," & Val(grd.Cell(p2, 9).Text) & "," & Val(grd.Cell(p2, Rat).Text) & "," & Val(grd.Cell(p2, CRat).Text) _
                        & "," & Val(grd.Cell(p2, MRP).Text) _
                        & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value _
                        & ",'" & "" _
                        & "','" & "False" _
                        & "'," & crateQty * Val(grd.Cell(p2, 9).Text) & ")"

                        strSql = strSql & strQuery & vbCrLf
                        histId = histId + 1
                    Next
                Else
                    ' A normal item gives a single outward row, with free quantity from column 7.
                    ' PValue is the paid quantity times the purchase rate in column 9.
                    strQuery = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyOut],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[Sync],[PValue])" _
                                & "VALUES " _
                                & "(" & histId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & StockDate & "'," & intId _
                                & "," & Val(grd.Cell(p2, 3).Text) _
                                & "," & Val(grd.Cell(p2, 1).Text) _
                                & ",'" & grd.Cell(p2, BCT).Text _
                                & "','" & Replace(grd.Cell(p2, 2).Text, "'", "''") _
                                & "','" & grd.Cell(p2, 16).Text _
                                & "','" & "<NA>'," & crateQty _
                                & "," & Val(grd.Cell(p2, 7).Text) _
                                & "," & Val(grd.Cell(p2, 9).Text) & "," & Val(grd.Cell(p2, Rat).Text) & "," & Val(grd.Cell(p2, CRat).Text) _
                                & "," & Val(grd.Cell(p2, MRP).Text) _
                                & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value _
                                & ",'" & "False" _
                                & "'," & crateQty * Val(grd.Cell(p2, 9).Text) _
                                & ")"
                    strSql = strSql & strQuery & vbCrLf
                    histId = histId + 1
                End If

            Next p2

            'Account Head Insert
            ActID = obj.GetMaxID("[AccountID]", "[tblAccounts]")
            If ActID = 0 Then
                Savings = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Adds the ledger pairs to strSql after the stock rows, using intId as the voucher id.
            VoucherInsert(intId, VchTypeID, ActID)
            ' Execute the query
            blnSave = obj.SP_ExecBulkQuery(strSql)
            If blnSave = False Then
                Savings = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If EditMode Then
                ' The log records the invoice number, the date label and the total, after a
                ' successful run only.
                obj.Log("EDIT", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & lblDate.Text & " Amount : " & lblTotal.Text)
            Else
                obj.Log("CREATE", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & lblDate.Text & " Amount : " & lblTotal.Text)
            End If

            ' A print failure is caught here, so the bill still counts as saved and the form is
            ' still cleared below.
            Try
                Application.DoEvents()
                Dim dlgresult As Boolean = True

                ' With GPrintMessage on, the user's answer decides. With only AutoPrint on,
                ' dlgresult stays True and the bill prints without asking.
                If chkAutoPrint.Checked = True Or GPrintMessage = True Then
                    If GPrintMessage = True Then
                        If MsgBox("do you want to print this Bill", CType(MsgBoxStyle.Information + MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                            dlgresult = True
                        Else
                            dlgresult = False
                        End If
                    End If

                    If dlgresult = True Then
                        Print()
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Edit mode ends before NewEntry clears the form and Bind reloads it, so the next save
            ' creates a new bill.
            EditMode = False
            NewEntry()
            Bind()
            ' The background worker starts only when it is not already running.
            If GTSLive AndAlso Not bwLive.IsBusy Then bwLive.RunWorkerAsync()
        Catch ex As Exception
            ' Any exception while building or running the statements ends up here. Savings is
            ' cleared by the lines after the Try.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

        Me.Cursor = Cursors.Default
        Savings = False
    End Sub
End Class
