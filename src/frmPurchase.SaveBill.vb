Imports System.Data.SqlClient
Imports System.Data.Sql
Imports BarcodeLib
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Newtonsoft.Json

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

#Region "Vouchers Save"
    ''' <summary>
    ''' Savings works as a busy flag: while a save is in progress it is True and further clicks do
    ''' nothing. SaveBill sets it just after the connectivity checks and clears it on each later
    ''' exit.
    ''' </summary>
    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        If Not Savings = True Then
            Call SaveBill()
        End If
    End Sub
    ''' <summary>
    ''' Validates the form, then builds one SQL script in the class-level strSql, one statement per
    ''' line: header, detail rows, stock history, accounts, batches and serial numbers. The script
    ''' is submitted once through SQLBulkQuery. Links to a receipt note or purchase order are
    ''' written afterwards as separate statements, and then the form is reset for a new entry.
    ''' strSql is appended to as it stands; this method never assigns it directly.
    ''' </summary>
    Public Sub SaveBill()
        Dim strQry As String
        Dim lPartyID As Integer
        Dim strParty As String
        Dim blnBatchUpdate As Boolean
        Dim blnBarcodeEmpty As Boolean
        Dim blnQtyEmpty As Boolean
        Dim blnProductEmpty As Boolean
        Dim blnExpEmpty As Boolean

        ' Only client installations run these two checks. Both exits happen before Savings is set,
        ' so there is nothing to reset here.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf (New CT).ServerTest = False Then
                MsgBox("Server is not Responding !!!" + vbCrLf + "1.Check your Network (Cable or Wi-Fi)" + vbCrLf + "2.Check your Server Computer is Active" + vbCrLf + "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

        ' From here on, every early exit must put Savings back to False, or later Save clicks
        ' would be ignored.
        Savings = True

        ' The second argument to CheckPermission depends on the action: 2 when an existing voucher
        ' is being edited, 1 when a new one is created.
        If EditMode Then
            If CheckPermission(VchType, 2) = False Then
                Savings = False
                Exit Sub
            End If
        Else
            If CheckPermission(VchType, 1) = False Then
                Savings = False
                Exit Sub
            End If
        End If

        ' A purchase order always needs a party. Any other voucher needs one only when the mode of
        ' payment is Credit. A blank party is otherwise accepted and later saved as the general
        ' supplier.
        If ParentVoucher = "PurchaseOrder" Then
            If cboParty.Text = "" Then
                MsgBox("You must select a Party for Purchase Order", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        Else
            If cboMOP.Text = "Credit" And cboParty.Text = "" Then
                MsgBox("You must select a Party for Credit Purchase", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        End If


        ' Item rows run from 1 to Rows - 2 in every loop below, so at least 3 grid rows are needed
        ' for one item row. Val returns 0 for non-numeric text, so a blank or non-numeric total is
        ' also rejected as a zero invoice.
        If grd.Rows < 3 Then
            MsgBox("Please enter items to save", MsgBoxStyle.Information)
            Savings = False
        ElseIf txtInvNo.Text.Trim = "" Then
            MsgBox("Please enter Invoice No", MsgBoxStyle.Information)
            Savings = False
        ElseIf Val(lblTotal.Text) = 0 Then
            MsgBox("Zero invoice is not allowed", MsgBoxStyle.Information)
            Savings = False
        Else

            ' A blank salesman becomes "<DEFAULT>" before CheckSM validates it. That name must
            ' therefore exist for such vouchers to save.
            If cboSalesMan.Text.Trim = "" Then cboSalesMan.Text = "<DEFAULT>"
            If CheckSM(cboSalesMan.Text) = False Then
                MsgBox("This SalesMan does not exist", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If

            'Masters Check 


            For i As Integer = 1 To grd.Rows - 2
                'Barcode Check
                If BarCode = True Then
                    ' All rows are scanned once and only flags are raised, so the messages below
                    ' do not say which row failed. Column 6 holds the batch code, column 8 the
                    ' quantity, column 9 the free quantity and column 1 the item ID.
                    If grd.Cell(i, 6).Text = "" Then blnBarcodeEmpty = True
                End If

                'Qty Check
                If Val(grd.Cell(i, 8).Text) + Val(grd.Cell(i, 9).Text) = 0 Then blnQtyEmpty = True

                'ProductEmpty
                If Val(grd.Cell(i, 1).Text) = 0 Then blnProductEmpty = True

                'Expiry Empty
                If grd.Cell(i, Exp).Text = "True" And Trim(grd.Cell(i, EXD).Text) = "" Then blnExpEmpty = True
            Next

            ' Flags are reported in a fixed order: batch code, quantity, then product. Only the
            ' first one raised is shown. The expiry flag is checked later, and only for purchases
            ' with GExpiry on.
            If blnBarcodeEmpty Then
                MsgBox("You should enter Batch Code", MsgBoxStyle.OkOnly)
                Savings = False
                Exit Sub
            End If

            ' A row fails only when quantity plus free quantity is zero. For example, quantity 0
            ' with free 5 passes.
            If blnQtyEmpty Then
                MsgBox("Qty should be greater than zero", MsgBoxStyle.OkOnly)
                Savings = False
                Exit Sub
            End If

            ' Column 1 holds the item ID. A value of 0, or text that is not numeric, means no item
            ' was chosen for that row.
            If blnProductEmpty Then
                MsgBox("Select Items Propertly", MsgBoxStyle.OkOnly)
                Savings = False
                Exit Sub
            End If

            ' The first row whose CRat column is greater than its Rat column stops the save, and
            ' the message names the item from column 3. For example, CRat 12 with Rat 10 is
            ' rejected, while 10 and 10 passes.
            If GPriceRangeLimit Then
                For i As Integer = 1 To grd.Rows - 2
                    If Val(grd.Cell(i, CRat).Text) > Val(grd.Cell(i, Rat).Text) Then
                        MsgBox("Item Name : " + grd.Cell(i, 3).Text + "; S.Rate should be greater than or equal to C.Rate", MsgBoxStyle.OkOnly)
                        Savings = False
                        Exit Sub
                    End If
                Next
            End If


            ' The user is asked only when editing. The answer decides whether UPDATEs for batches
            ' that already exist go into the script. New vouchers always update existing batches.
            If BarCode = True Then
                If EditMode = True Then
                    If MessageBox.Show("Do you want to update Batch Rate ?", "Batch Update", MessageBoxButtons.YesNo) = DialogResult.Yes Then blnBatchUpdate = True
                End If
            End If

            'Check Duplicate BatchCode
            If BarCode = True Then
                'Get Existing SystemBatch
                Dim stBatch As String = ""
                ' iBatchAN is the current counter for "System" batches. iBatchNo is the offset
                ' added to it for each new code.
                Dim iBatchAN As Integer
                Dim iBatchNo As Integer
                ' Builds a comma-separated list of distinct, quoted batch codes with embedded
                ' quotes doubled. Rows "A1", "B'2", "A1" give 'A1','B''2'. Matching on the quoted
                ' form means 'A1' is not found inside 'A12'.
                For j As Integer = 1 To grd.Rows - 2
                    If stBatch = "" Then
                        stBatch = "'" + Replace(grd.Cell(j, 6).Text, "'", "''") + "'"
                    Else
                        If Not stBatch.Contains("'" + Replace(grd.Cell(j, 6).Text, "'", "''") + "'") Then stBatch = stBatch + ",'" + Replace(grd.Cell(j, 6).Text, "'", "''") + "'"
                    End If
                Next
                ' The existing ItemID/BatchCode pairs for these codes are stored in the form-level
                ' dtBatch before the existence and duplicate checks below run.
                strQry = "SELECT [ItemID],[BatchCode] FROM [tblBatch] WHERE [BatchCode] IN (" + stBatch + ")"
                dtBatch = obj.GetDataTable(strQry, False)

                iBatchAN = obj.GetBatchID("AN", "tblBatch", "System")
                ' iBatchNo starts at 999 and is raised before each use, so the first new code is
                ' GPrefixBatch followed by iBatchAN + 1000. With iBatchAN = 5, two new rows get
                ' prefix + "1005" and prefix + "1006".
                iBatchNo = 999
                For subI As Integer = 1 To grd.Rows - 2
                    ' Only rows whose batch type column reads "System" are renumbered. A row whose
                    ' current code already exists keeps it and has its NBc cell set to "False".
                    ' Every other System row is given a fresh code.
                    If grd.Cell(subI, BCT).Text = "System" Then
                        'Check Availability
                        Dim blnBatchExist As Boolean = CheckBatchExist(grd.Cell(subI, 6).Text)
                        If blnBatchExist Then
                            grd.Cell(subI, NBc).Text = "False"
                        Else
                            iBatchNo = iBatchNo + 1
                            grd.Cell(subI, 6).Text = GPrefixBatch + (iBatchAN + iBatchNo).ToString
                        End If
                    End If
                Next


                For i As Integer = 1 To grd.Rows - 2
                    ' CheckDuplicateExist receives the row's code and item ID. The first row for
                    ' which it returns True stops the save, and the message gives the 1-based row
                    ' number as two digits, so row 3 shows as "03".
                    Dim blnBatchDuplicate As Boolean = CheckDuplicateExist(grd.Cell(i, 6).Text, CInt(Val(grd.Cell(i, 1).Text)))
                    If blnBatchDuplicate Then
                        MsgBox("This Batch Code (" + grd.Cell(i, 6).Text + ") assigned for another Item(SlNo:" + i.ToString("00") + ")", MsgBoxStyle.OkOnly)
                        Savings = False
                        Exit Sub
                    End If
                Next
            End If


            ' blnExpEmpty was raised for any row whose Exp cell is "True" and whose EXD cell is
            ' blank. It blocks the save only for Purchase vouchers with GExpiry on.
            If ParentVoucher = "Purchase" Then
                If GExpiry = True Then
                    If blnExpEmpty = True Then
                        MsgBox("You should enter Expiry Date for Expiry Item", MsgBoxStyle.OkOnly)
                        Savings = False
                        Exit Sub
                    End If
                End If
            End If

            ' Any exception from here on is shown as a message and the cursor is restored. Control
            ' then falls through to the Savings reset at the end.
            Try

                ' A blank party is saved as ledger 101 "<GENERAL SUPPLIER>". That ID is also the
                ' one passed to CreditManager below.
                If cboParty.Text = "" Then  'If Supplier Name Empty Using General Supplier
                    lPartyID = 101
                    strParty = "<GENERAL SUPPLIER>"
                Else
                    Dim blnSCheck As Boolean

                    ' The typed name must exist in tblLedger. The ledger ID is then taken from the
                    ' combo's selected ValueDescriptionPair, not from this query.
                    blnSCheck = obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" + Replace(cboParty.Text, "'", "''") + "'")
                    If blnSCheck = True Then
                        lPartyID = DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value
                        strParty = cboParty.Text
                    Else
                        MsgBox("Supplier does not exist;Create new supplier Press F3", MsgBoxStyle.OkOnly)
                        Savings = False
                        Exit Sub
                    End If
                End If

                ' The credit check runs only for new vouchers with GCreditManager on. A True
                ' result from CreditManager blocks the save.
                If EditMode = False Then
                    If GCreditManager = True Then
                        If CreditManager(lPartyID) Then
                            Savings = False
                            Exit Sub
                        End If
                    End If
                End If

                ' A repeated invoice number for the same supplier only raises a warning. The Yes
                ' case is left empty, so the save simply continues.
                If ParentVoucher = "Purchase" And EditMode = False Then
                    Dim blnAlreadyExist As Boolean = obj.isExist("SELECT [VchId] FROM [tblPurchase] WHERE [VchNo]='" + Replace(txtInvNo.Text, "'", "''") + "' AND [LedgerId]=" & lPartyID)
                    If blnAlreadyExist = True Then
                        Select Case MsgBox("This Invoice no already exist;do you want proceed?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
                            Case MsgBoxResult.No
                                Savings = False
                                Exit Sub
                            Case MsgBoxResult.Yes
                        End Select
                    End If
                End If

                ' From here on, each early exit restores the default cursor as well as Savings.
                Cursor = Cursors.WaitCursor


                Dim RefID As Integer
                Dim blnResult As Boolean = True
                ' When editing, the header row keeps its VchID (Me.RefID) and is overwritten in
                ' place. VchDate gets the date part of the picker and StockDate its full value.
                ' Cancelled and Sync are reset to 'False'.
                If EditMode = True Then
                    RefID = Me.RefID
                    strQry = "UPDATE [tblPurchase] SET [VchNo] ='" + Replace(txtInvNo.Text, "'", "''") + "',[VchType] ='" & VchType & "',[VchDate] ='" & dtpDate.Value.Date & "',[StockDate]='" & dtpDate.Value & "',[LedgerID] =" & lPartyID & ",[Qty]=" & lblQty.Text & ",[Free]=" & lblFree.Text & ",[Party] ='" + Replace(strParty, "'", "''") + "',[GrossAmt]=" & lblGrossAmt.Text & ",[OtherExpense] =" & Val(txtOtherExpense.Text) & ",[Amount] =" & Val(lblAmount.Text) & ",[MOP] ='" + Replace(cboMOP.Text, "'", "''") + "',[TaxAmt] =" & Val(lblTaxAmt.Text) & ",[TaxType] = '" + Replace(cboTaxType.Text, "'", "''") + "',[TaxMode]='<NA>',[Narration] =N'" + Replace(txtNarration.Text, "'", "''") + "',[SalesManID] =" & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",[SalesMan] ='" + Replace(cboSalesMan.Text, "'", "''") + "',[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",[CostCenter]='" + Replace(cboCostCenter.Text, "'", "''") + "',[DiscountPer]=" & Val(txtDiscountPer.Text) & ",[Discount] =" & Val(txtDiscount.Text) & ",[InvDisPer]=" & Val(txtInvDisPer.Text) & ",[InvDiscount]=" & Val(txtInvDiscount.Text) & ",[TaxableAmt] =" & Val(lblTaxableAmt.Text) & "" & ",[NonTaxableAmt]=" & Val(lblNonTaxAmt.Text) & ",[ItemDiscount]=" & Val(lblItemDiscount.Text) & ",[NetAmt]=" & Val(lblNetAmt.Text) & ",[CustomsDuty]=" & Val(txtCustomsDuty.Text) & ",[FreightCharge]=" & Val(txtFreightCharge.Text) & ",[Costfactor]=" & Val(txtCostFactor.Text) & ",[RoundOff] =" & Val(txtRoundOff.Text) & ",[LPONo]='" & Replace(txtLPONo.Text, "'", "''") & "',[BillAmount] =" & Val(lblTotal.Text) & ",[Cancelled] ='False',[Sync]='False' WHERE [VchID] =" & RefID

                    strSql = strSql + strQry + vbCrLf
                Else
                    Dim lVchNo As Integer
                    ' A new voucher takes its ID from GetMaxID and its number from GetVchID for
                    ' this VchType. A result of 0 from either is treated as failure and the save
                    ' stops.
                    RefID = obj.GetMaxID("VchID", "tblPurchase")
                    If RefID = 0 Then
                        Savings = False
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                    lVchNo = obj.GetVchID("AN", "tblPurchase", VchType)
                    If lVchNo = 0 Then
                        Savings = False
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' The number from GetVchID is written to both AN and RefNo. RefId 0 and RefVch
                    ' 'None' are placeholders that the receipt note and purchase order linking
                    ' below may overwrite. Date gets the current time, and Processed, PaymentId
                    ' and PaymentAmt start at 'False', 0 and 0.
                    strQry = "INSERT INTO [tblPurchase]([VchID],[VchNo],[AN],[RefNo],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[StockDate],[LedgerID],[Party],[RefId],[RefVch],[Qty],[Free],[GrossAmt],[OtherExpense],[Amount],[MOP],[TaxAmt],[TaxType],[TaxMode],[Narration],[SalesManID],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[TaxableAmt],[NonTaxableAmt],[ItemDiscount],[NetAmt],[CustomsDuty],[FreightCharge],[RoundOff],[InvDisPer],[InvDiscount],[BillAmount],[PaymentId],[PaymentAmt],[Cancelled],[Sync],[Costfactor],[LPONo],[UserId],[Date],[Processed]) " & _
                    " VALUES (" & RefID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & lVchNo & "," & lVchNo & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "','" & dtpDate.Value & "'," & lPartyID & ",'" + Replace(strParty, "'", "''") + "',0,'None'," & Val(lblQty.Text) & "," & Val(lblFree.Text) & "," & Val(lblGrossAmt.Text) & "," & Val(txtOtherExpense.Text) & "," & Val(lblAmount.Text) & ",'" + Replace(cboMOP.Text, "'", "''") + "'," & Val(lblTaxAmt.Text) & ",'" + Replace(cboTaxType.Text, "'", "''") + "','<NA>',N'" + Replace(txtNarration.Text, "'", "''") + "'," & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" + Replace(cboSalesMan.Text, "'", "''") + "'," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" + Replace(cboCostCenter.Text, "'", "''") + "'," & Val(txtDiscountPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(txtCustomsDuty.Text) & "," & Val(txtFreightCharge.Text) & "," & Val(txtRoundOff.Text) & "," & Val(txtInvDisPer.Text) & "," & Val(txtInvDiscount.Text) & "," & Val(lblTotal.Text) & ",0,0,'False','False'," & Val(txtCostFactor.Text) & ",'" & Replace(txtLPONo.Text, "'", "''") & "'," & UserID & ",'" & Date.Now & "','False')"
                    strSql = strSql + strQry + vbCrLf
                End If


                'Deleting
                If EditMode = True Then

                    ' When editing, dependent rows are not compared with the grid. All of them are
                    ' deleted and then inserted again from the grid. The DELETEs come before the
                    ' INSERTs in the script, so the new rows survive. Each delete has the same
                    ' condition as its insert block below.
                    strQry = "DELETE FROM [tblPurchaseDetails] WHERE [VchID]=" & RefID
                    strSql = strSql + strQry + vbCrLf


                    'Stock Delete
                    If ParentVoucher = "Purchase" Or ParentVoucher = "ReceiptNote" Then
                        If DNP = False Then
                            ' Me.RefID is the same value as the local RefID, which was copied from
                            ' it above. When DNP is True, stock history is neither deleted nor
                            ' written again.
                            strQry = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefID]=" & Me.RefID
                            strSql = strSql + strQry + vbCrLf
                        End If
                    End If

                    'Amount Delete
                    If ParentVoucher = "Purchase" Then
                        strQry = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchID]=" & RefID
                        strSql = strSql + strQry + vbCrLf
                    End If

                    If GSerialNo = True And ParentVoucher = "Purchase" Then
                        strQry = "DELETE FROM [tblSerialNo] WHERE [VchID]=" & RefID
                        strSql = strSql + strQry + vbCrLf
                    End If
                End If

                ' Column 7's text, or "<NA>" when it is blank, is written to the Size column. The
                ' batch type column (BCT) feeds BatchType.
                Dim strBatchType As String
                'Insert into tblPurchaseDetails
                strBatchType = "<NA>"
                For i As Integer = 1 To grd.Rows - 2
                    If grd.Cell(i, 7).Text = "" Then
                        strBatchType = "<NA>"
                    Else
                        strBatchType = grd.Cell(i, 7).Text
                    End If

                    ' Detail rows get SlNo equal to the grid row index, so they are numbered 1, 2,
                    ' 3 in grid order. Text fields go through Replace to double any quotes.
                    strQry = "INSERT INTO [tblPurchaseDetails]  ([VchID],[SlNo],[ItemID],[ItemCode],[ItemName],[SerialNo],[BatchId],[BatchType],[BatchCode],[Qty],[PRate],[CRate],[SRate],[MRP],[TaxPer],[TaxAmount],[Amount],[Free],[DiscountPer],[DiscountAmt]" & ",[ExpDate],[Size],[NetAmt],[TaxInclusive],[blnExp],[GrossAmt],[TaxableAmt],[NonTaxableAmt],[Unit])" & " VALUES(" & RefID & "," & i & "," & Val(grd.Cell(i, 1).Text) & ",N'" & Replace(grd.Cell(i, 2).Text, "'", "''") & "',N'" & Replace(grd.Cell(i, 3).Text, "'", "''") & "','" & Replace(grd.Cell(i, 4).Text, "'", "''") & "'," & Val(grd.Cell(i, 5).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & "," & Val(grd.Cell(i, TPer).Text) & "," & Val(grd.Cell(i, TaxAmt).Text) & "," & Val(grd.Cell(i, Amt).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, DisPer).Text) & "," & Val(grd.Cell(i, DisAmt).Text) & ",'" & Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & Replace(strBatchType, "'", "''") & "'," & Val(grd.Cell(i, NetAmt).Text) & ",'" & Replace(grd.Cell(i, PInc).Text, "'", "''") & "','" & Replace(grd.Cell(i, Exp).Text, "'", "''") & "'," & Val(grd.Cell(i, GroAmt).Text) & "," & Val(grd.Cell(i, txbl).Text) & "," & Val(grd.Cell(i, DisAmt).Text) & ",'" & Replace(grd.Cell(i, Unt).Text, "'", "''") & "')"
                    strSql = strSql + strQry + vbCrLf

                    ' Item master rates are overwritten for each row. Statements run in order, so
                    ' when one item appears in several rows, the rates of the last row win.
                    If GUpdateItemRate = True Then
                        strQry = "UPDATE [tblItemMaster] SET [MRP] =" & Val(grd.Cell(i, 16).Text) & ",[SRate] =" & Val(grd.Cell(i, Rat).Text) & ",[PRate] =" & Val(grd.Cell(i, PRat).Text) & ",[CRate] =" & Val(grd.Cell(i, CRat).Text) & "  WHERE  [ItemID] = " & Val(grd.Cell(i, 1).Text)
                        strSql = strSql + strQry + vbCrLf
                    End If
                Next


                'Insert StockHistory
                If ParentVoucher = "Purchase" Or ParentVoucher = "ReceiptNote" Then

                    If DNP = False Then
                        ' lHisId starts at GetMaxID and goes up after every INSERT, so each stock
                        ' history row in the script gets its own ID.
                        Dim lHisId As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")

                        For i As Integer = 1 To grd.Rows - 2
                            If GSerialNo = True Then
                                ' When GSerialNo is on and the row has serial text, column 4 is
                                ' split on ":" and one stock row is written per serial, each with
                                ' QtyIN 1 and PValue 1 × PRat. For example, "S1:S2:S3" with PRat
                                ' 50 gives three rows, each worth 50. A trailing ":" gives an
                                ' extra row with an empty serial.
                                If grd.Cell(i, 4).Text.Trim <> "" Then
                                    Dim aryStr() As String
                                    aryStr = grd.Cell(i, 4).Text.Split(":")
                                    For Each strSeNo As String In aryStr
                                        Dim strSerialNo As String = strSeNo

                                        Dim iQty As Integer = 1

                                        If grd.Cell(i, 7).Text = "" Then
                                            strBatchType = "<NA>"
                                        Else
                                            strBatchType = grd.Cell(i, 7).Text
                                        End If

                                        ' Each serial row copies the whole row's free quantity
                                        ' from column 9 into FreeQtyIn.
                                        strQry = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[FreeQtyIn],[PRate],[CRate],[SRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue]) " & " VALUES (" & lHisId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & RefID & "," & Val(grd.Cell(i, 1).Text) & "," & Val(grd.Cell(i, 5).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "','" & Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & Replace(strBatchType, "'", "''") & "'," & iQty & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(strSerialNo, "'", "''") & "','False'," & iQty * Val(grd.Cell(i, PRat).Text) & ")"
                                        strSql = strSql + strQry + vbCrLf
                                        lHisId = lHisId + 1
                                    Next
                                Else
                                    ' A row with no serial text writes a single stock row: QtyIN
                                    ' from column 8, and PValue equal to quantity × PRat, so 4 ×
                                    ' 12.5 gives 50.
                                    If grd.Cell(i, 7).Text = "" Then
                                        strBatchType = "<NA>"
                                    Else
                                        strBatchType = grd.Cell(i, 7).Text
                                    End If

                                    strQry = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[FreeQtyIn],[PRate],[CRate],[SRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue]) " & " VALUES (" & lHisId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & RefID & "," & Val(grd.Cell(i, 1).Text) & "," & Val(grd.Cell(i, 5).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "','" & Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & Replace(strBatchType, "'", "''") & "'," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(grd.Cell(i, 4).Text, "'", "''") & "','False'," & (Val(grd.Cell(i, 8).Text) * Val(grd.Cell(i, PRat).Text)) & ")"
                                    strSql = strSql + strQry + vbCrLf
                                    lHisId = lHisId + 1
                                End If
                            Else
                                If grd.Cell(i, 7).Text = "" Then
                                    strBatchType = "<NA>"
                                Else
                                    strBatchType = grd.Cell(i, 7).Text
                                End If

                                ' With GSerialNo off, every row writes one stock row, built the
                                ' same way as the single-row case above.
                                strQry = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[FreeQtyIn],[PRate],[CRate],[SRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue]) " & " VALUES (" & lHisId & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & RefID & "," & Val(grd.Cell(i, 1).Text) & "," & Val(grd.Cell(i, 5).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "','" & Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & Replace(strBatchType, "'", "''") & "'," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(grd.Cell(i, 4).Text, "'", "''") & "','False'," & (Val(grd.Cell(i, 8).Text) * Val(grd.Cell(i, PRat).Text)) & ")"
                                strSql = strSql + strQry + vbCrLf
                                lHisId = lHisId + 1
                            End If
                        Next
                    End If
                End If

                'Insert Into Amount Table
                If ParentVoucher = "Purchase" Then
                    Dim lAccId As Integer
                    ' The next account ID is read here. A 0 stops the save before the script is
                    ' submitted. Statements already added to strSql stay there.
                    lAccId = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                    If lAccId = 0 Then
                        Savings = False
                        Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' VoucherInsert runs before SQLBulkQuery. It receives the voucher ID, the type
                    ' ID and the first free account ID.
                    VoucherInsert(RefID, VchTypeID, lAccId)
                End If

                'Insert into Batch
                If BarCode = True Then
                    Dim ID As Integer
                    Dim SystemBatch As Integer
                    ' ID goes up for each newly inserted batch. SystemBatch goes up only when the
                    ' new batch's type is "System", and it is the value written to the AN column.
                    ID = obj.GetMaxID("BatchId", "tblBatch")
                    SystemBatch = obj.GetBatchID("AN", "tblBatch", "System")

                    For i As Integer = 1 To grd.Rows - 2
                        If grd.Cell(i, 7).Text = "" Then
                            strBatchType = "<NA>"
                        Else
                            strBatchType = grd.Cell(i, 7).Text
                        End If

                        ' The check is repeated with the codes as they stand now, including any
                        ' new System codes assigned above.
                        Dim blnBatchEx As Boolean = CheckBatchExist(grd.Cell(i, 6).Text)

                        ' An existing batch is updated by its code with this row's rates, expiry,
                        ' size and supplier. When editing, the UPDATE is added only if the user
                        ' answered Yes to the batch-rate prompt.
                        If blnBatchEx = True Then
                            strQry = "UPDATE [tblBatch]  SET [PRate] = " & Val(grd.Cell(i, PRat).Text) & ",[CRate]=" & Val(grd.Cell(i, CRat).Text) & ",[SRate] = " & Val(grd.Cell(i, Rat).Text) & ",[MRP] = " & Val(grd.Cell(i, 16).Text) & ",[ExpDate]='" & Replace(grd.Cell(i, EXD).Text, "'", "''") & "',[Size]='" & Replace(strBatchType, "'", "''") & "',[LID]=" & lPartyID & " WHERE [BatchCode] ='" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'"
                            If EditMode Then
                                If blnBatchUpdate Then
                                    strSql = strSql + strQry + vbCrLf
                                End If
                            Else
                                strSql = strSql + strQry + vbCrLf
                            End If
                        Else
                            strQry = "INSERT INTO [tblBatch] ([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[Active],[ItemCode],[ItemName],[Rack],[LID]) VALUES (" & ID & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "'," & SystemBatch & ",'" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," & Val(grd.Cell(i, 1).Text) & "," & Val(grd.Cell(i, PRat).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, Rat).Text) & "," & Val(grd.Cell(i, 16).Text) & ",'" & Replace(grd.Cell(i, EXD).Text, "'", "''") & "','" & Replace(strBatchType, "'", "''") & "','True','" & Replace(grd.Cell(i, 2).Text, "'", "''") & "','" & Replace(grd.Cell(i, 3).Text, "'", "''") & "','0'," & lPartyID & ")"
                            strSql = strSql + strQry + vbCrLf
                            ID = ID + 1
                            If grd.Cell(i, BCT).Text = "System" Then
                                SystemBatch = SystemBatch + 1
                            End If
                        End If
                    Next
                End If

                'Insert into Serial No 
                If GSerialNo = True And ParentVoucher = "Purchase" Then
                    ' Each ":"-separated serial in column 4 becomes a tblSerialNo row linked to
                    ' the item and the voucher, starting with Active 'True' and Out 'False'. SID
                    ' goes up by one per serial.
                    Dim SID As Integer = obj.GetMaxID("SID", "tblSerialNo")
                    For i As Integer = 1 To grd.Rows - 2
                        If grd.Cell(i, 4).Text.Trim <> "" Then
                            Dim aryStr() As String
                            aryStr = grd.Cell(i, 4).Text.Split(":")
                            For Each strSeNo As String In aryStr
                                Dim strSerialNo As String = strSeNo
                                strQry = "INSERT INTO [tblSerialNo] ([SID],[SerialNo],[ItemId],[VchID],[Active],[Out]) VALUES(" & SID & ",'" & Replace(strSerialNo, "'", "''") & "'," & Val(grd.Cell(i, 1).Text) & "," & RefID & ",'True','False')"
                                strSql = strSql + strQry + vbCrLf
                                SID = SID + 1
                            Next
                        End If
                    Next
                End If

                ' The whole script is submitted in one call. If it returns False, the save stops
                ' with the form left as it is, and nothing below runs.
                blnResult = obj.SQLBulkQuery(strSql)

                If blnResult = False Then
                    Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                End If

                ' Linking runs only for new vouchers, after the script has succeeded, as separate
                ' statements whose results are not checked. The source voucher is marked
                ' Processed, and the new voucher's RefId and RefVch point to it. The combo is then
                ' reduced to a single "<NONE>" entry with value "0", and the flag is cleared.
                If EditMode = False Then
                    If DNP = True Then
                        strQry = "UPDATE [tblPurchase] SET [Processed] = 'True' WHERE [VchId]=" & DirectCast(cboReceiptNote.SelectedItem, ValueDescriptionPair).Value
                        obj.ExecuteQuery(strQry)

                        strQry = "UPDATE [tblPurchase] SET [RefId] =" & DirectCast(cboReceiptNote.SelectedItem, ValueDescriptionPair).Value & ",[RefVch] = '" & RefVch & "' WHERE [VchId]=" & RefID
                        obj.ExecuteQuery(strQry)
                        cboReceiptNote.Items.Clear()
                        cboReceiptNote.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                        cboReceiptNote.SelectedIndex = 0
                        DNP = False
                    End If
                    'Purchase Order
                    If SOP = True Then
                        strQry = "UPDATE [tblPurchase] SET [Processed] = 'True' WHERE [VchId]=" & DirectCast(cboPurchaseOrder.SelectedItem, ValueDescriptionPair).Value
                        obj.ExecuteQuery(strQry)
                        strQry = "UPDATE [tblPurchase] SET [RefId] =" & DirectCast(cboPurchaseOrder.SelectedItem, ValueDescriptionPair).Value & ",[RefVch] = '" & RefVch & "' WHERE [VchId]=" & RefID
                        obj.ExecuteQuery(strQry)
                        cboPurchaseOrder.Items.Clear()
                        cboPurchaseOrder.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                        cboPurchaseOrder.SelectedIndex = 0
                        SOP = False
                    End If
                End If

                'Log
                If EditMode = True Then
                    ' Either an EDIT or a CREATE log entry is written, holding the voucher type,
                    ' invoice number, the date as displayed and the total label.
                    obj.Log("EDIT", VchType + " InvNo : " + txtInvNo.Text + ",Date :" + dtpDate.Text + " Amount : " + lblTotal.Text)
                Else
                    obj.Log("CREATE", VchType + " InvNo : " + txtInvNo.Text + ",Date :" + dtpDate.Text + " Amount : " + lblTotal.Text)
                End If

                ' DoEvents lets pending window messages run before printing. Savings is still
                ' True, so a Save click handled here does nothing.
                Application.DoEvents()

                ' BarcodePrint is called while the grid still holds the saved rows, before
                ' NewEntry and Bind are called.
                If chkBarcodePrint.Checked = True Then BarcodePrint()

                ' EditMode is cleared before NewEntry, so the form goes back to creating a new
                ' voucher.
                EditMode = False
                NewEntry()
                Bind()

                ' RunWorkerAsync throws InvalidOperationException when the BackgroundWorker is
                ' already running, so IsBusy is checked first.
                If GTSLive = True AndAlso Not bwTSL.IsBusy Then bwTSL.RunWorkerAsync()
                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                ' Only the exception's message is shown. Statements that ran before the error stay
                ' in effect.
                MsgBox(ex.Message, MsgBoxStyle.Information)
            End Try

            ' This line is reached after a successful save and after a caught exception. It clears
            ' the busy flag so the next Save click is handled.
            Savings = False
        End If

    End Sub

#End Region


End Class
