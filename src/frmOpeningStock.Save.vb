' Saves a voucher of the kind held in ParentVoucher (opening stock, purchase order or another
' purchase) from the item grid into the database. The Save handler first runs its checks
' (permission, party, grid rows, batch codes, expiry dates) and stops with a message at the first
' one that fails. It then resolves the ledger, opens a transaction on cn and writes the header to
' tblPurchase and the rows to tblPurchaseDetails and tblStockHistory. In barcode mode it also
' creates or updates rows in tblBatch. In edit mode the old detail and stock-history rows for
' RefID are deleted before the grid is written again. Failed header, delete, detail or history
' statements set blnError, and that flag alone decides between commit and rollback.
Partial Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the save button is clicked. Every check before BeginTransaction returns without
    ''' writing anything, so no transaction is opened unless they all pass.
    ''' </summary>
    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' Editing an existing voucher needs the permission passed as 2 for VchType, and creating
        ' one needs the permission passed as 1.
        If EditMode = True Then
            If CheckPermission(VchType, 2) = False Then Exit Sub
        Else
            If CheckPermission(VchType, 1) = False Then Exit Sub
        End If


        ' Purchase orders always need a named party. Other vouchers need one only when the mode of
        ' payment is Credit, so a voucher with no party falls back to the general supplier further
        ' down.
        If ParentVoucher = "PurchaseOrder" Then
            If cboParty.Text = "" Then
                MsgBox("You must select a Party for Purchase Order", MsgBoxStyle.Information)
                Exit Sub
            End If
        Else
            If cboMOP.Text = "Credit" And cboParty.Text = "" Then
                MsgBox("You must select a Party for Credit Purchase", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If


        ' The item loops read rows 1 to Rows-2, so row 0 and the last row are never treated as
        ' items. Three rows is therefore the least that holds one item line.
        If grd.Rows < 3 Then
            MsgBox("Please enter items to save", MsgBoxStyle.Information)
            Exit Sub
        ElseIf Val(lblTotal.Text) = 0 Then
            MsgBox("Zero invoice is not allowed", MsgBoxStyle.Information)
            Exit Sub
        Else
            Dim n As Integer
            Dim blnNotValid As Boolean
            Dim BSalesUnitError As Boolean
            Dim blnZeroEntry As Boolean
            Dim blnExpiry As Boolean
            ' This pass only raises flags, and the messages come afterwards in a fixed order. A
            ' grid with several problems reports the batch code first, then quantity, then item
            ' selection, and expiry last.
            For n = 1 To grd.Rows - 2
                If BarCode = True Then
                    ' Column 5 is the batch code written to BatchCode later, and it is required
                    ' only in barcode mode.
                    If grd.Cell(n, 5).Text = "" Then
                        blnNotValid = True
                    End If
                End If
                ' A row is refused when its quantity (column 7) and free quantity (column 8) add
                ' up to zero, so a row with only free quantity passes.
                If Val(grd.Cell(n, 7).Text) + Val(grd.Cell(n, 8).Text) = 0 Then
                    blnZeroEntry = True
                End If
                ' Column 1 holds the ItemID, and zero means no item was picked for the row.
                If Val(grd.Cell(n, 1).Text) = 0 Then
                    BSalesUnitError = True
                End If
                ' The Exp column holds the text True for items that carry an expiry. This flag is
                ' acted on only for opening stock further down.
                If grd.Cell(n, Exp).Text = "True" And Trim(grd.Cell(n, EXD).Text) = "" Then
                    blnExpiry = True
                End If
            Next
            If blnNotValid = True Then
                MsgBox("You should enter Batch Code")
                Exit Sub
            End If
            If blnZeroEntry = True Then
                MsgBox("Qty should be greater than zero")
                Exit Sub
            End If
            If BSalesUnitError = True Then
                MsgBox("Select Items Propertly")
                Exit Sub
            End If


            ' Batch codes are generated and cross-checked only in barcode mode. Otherwise column 5
            ' is saved as typed.
            If BarCode = True Then
                If chkAutoBatch.Checked = True Then
                    ' A row whose batch type is System and whose code is not in tblBatch gets a
                    ' new code: GPrefixBatch plus the number from GetBatchID offset by VchAN.
                    ' VchAN starts at 999 and grows only for rows whose NBc reads True. For
                    ' example, if GetBatchID returns 40 for two such rows, they become
                    ' GPrefixBatch & 1040 and GPrefixBatch & 1041.
                    Dim VchAN As Integer = 999
                    For N = 1 To grd.Rows - 2
                        If grd.Cell(N, BCT).Text = "System" Then
                            Dim blnBatchexist As Boolean = obj.isExist("SELECT [ItemID] FROM [tblBatch] WHERE [BatchCode]='" & grd.Cell(N, 5).Text.Replace("'", "''") & "'")
                            If blnBatchexist = True Then
                                ' A System code already present in tblBatch keeps its text, and
                                ' NBc becomes False so the row no longer counts as a new batch.
                                grd.Cell(N, NBc).Text = "False"
                            Else
                                Dim BatchAN As Integer = obj.GetBatchID("AN", "tblBatch", "System")
                                If grd.Cell(N, NBc).Text = "True" Then
                                    VchAN = VchAN + 1
                                End If
                                grd.Cell(N, 5).Text = GPrefixBatch & (BatchAN + VchAN).ToString
                            End If
                        End If
                    Next
                End If
                ' This runs after generation, so typed and generated codes are both checked. A
                ' code already stored for a different ItemID stops the save and names the grid
                ' row, e.g. SlNo:03.
                For n = 1 To grd.Rows - 2
                    If obj.isBatchDuplicate("SELECT [BatchId] FROM [tblBatch] WHERE [BatchCode]='" & grd.Cell(n, 5).Text.Replace("'", "''") & "' AND [ItemID]<>" & Val(grd.Cell(n, 1).Text)) = True Then
                        MsgBox("This Batch Code (" & grd.Cell(n, 5).Text & ") assigned for another Item(SlNo:" & n.ToString("00") & ")")
                        Exit Sub
                    End If
                Next
            End If
            ' Missing expiry dates block the save only for opening stock with GExpiry on. Other
            ' vouchers save with an empty ExpDate.
            If ParentVoucher = "OpeningStock" Then
                If GExpiry = True Then
                    If blnExpiry = True Then
                        MsgBox("You should enter Expiry Date for Expiry Item")
                        Exit Sub
                    End If
                End If
            End If

            Dim m_Party As String
            Dim m_LedID As Integer
            Try


                ' With no party chosen, the voucher is booked to ledger 101 under the name
                ' <GENERAL SUPPLIER>.
                If cboParty.Text = "" Then
                    m_LedID = 101
                    m_Party = "<GENERAL SUPPLIER>"

                Else
                    ' The name must match a ledger, and the ID is taken from that ledger.
                    If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & cboParty.Text.Replace("'", "''") & "'") = True Then
                        m_LedID = obj.getLedgerID(cboParty.Text)
                        m_Party = cboParty.Text
                    Else
                        MsgBox("Supplier does not exist;Create new supplier Press F3")
                        Exit Sub
                    End If
                End If
                ' The credit check runs only when creating a voucher with GCreditManager on. A
                ' True result from CreditManager for the ledger ends the save before any write.
                If EditMode = False Then
                    If GCreditManager = True Then
                        If CreditManager(m_LedID) = True Then
                            Exit Sub
                        End If
                    End If
                End If


                ' VchTypeID is looked up by the VchType name and stored on the header and on every
                ' stock-history row.
                Dim m_VchTypeID As Integer = obj.GetID("SELECT [VchTypeID] FROM [tblVchType] WHERE [VchType]='" & VchType & "'")


                Me.Cursor = Cursors.WaitCursor
                Dim Sql As String
                Dim blnError As Boolean
                ' Every write from here to the commit or rollback is issued while this transaction
                ' is open. If an exception is thrown, the Catch block below rolls the transaction
                ' back.
                Trans = cn.BeginTransaction

                Dim VchSlNo As Integer

                ' In edit mode the header keeps its VchID (RefID), and VchSlNo ties the details
                ' and stock history below to that same ID.
                If EditMode = True Then
                    VchSlNo = RefID
                    ' The update rewrites the totals, party, tax and other header fields and
                    ' resets Cancelled and Sync to False. It leaves AN, VchTypeID, ParentVoucher,
                    ' the reference and payment fields, UserId, Date and Processed as they were.
                    Sql = "UPDATE [tblPurchase] SET [VchNo] ='" & txtInvNo.Text.Replace("'", "''") & "'," & _
                               "[VchType] ='" & VchType & "'," & _
                               "[VchDate] ='" & dtpDate.Value.Date & "'," & _
                                 "[StockDate]='" & dtpDate.Value & "'," & _
                               "[LedgerID] =" & m_LedID & "," & _
                               "[Qty]=" & lblQty.Text & "," & _
                                "[Free]=" & lblFree.Text & "," & _
                               "[Party] ='" & m_Party.Replace("'", "''") & "'," & _
                               "[GrossAmt]=" & lblGrossAmt.Text & "," & _
                               "[OtherExpense] =" & Val(txtOtherExpense.Text) & "," & _
                               "[Amount] =" & Val(lblAmount.Text) & "," & _
                               "[MOP] ='" & cboMOP.Text.Replace("'", "''") & "'," & _
                               "[TaxAmt] =" & Val(lblTaxAmt.Text) & "," & _
                               "[TaxType] = '" & cboTaxType.Text.Replace("'", "''") & "'," & _
                               "[TaxMode]='<NA>'," & _
                               "[Narration] ='" & txtNarration.Text.Replace("'", "''") & "'," & _
                               "[SalesManID] =" & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",[SalesMan] ='" & cboSalesMan.Text.Replace("'", "''") & "'," & _
                               "[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",[CostCenter]='" & cboCostCenter.Text.Replace("'", "''") & "'," & _
                                "[DiscountPer]=" & Val(txtDiscountPer.Text) & "," & _
                                "[Discount] =" & Val(txtDiscount.Text) & "," & _
                                "[TaxableAmt] =" & Val(lblTaxableAmt.Text) & _
                                "," & "[NonTaxableAmt]=" & Val(lblNonTaxAmt.Text) & "," & _
                                "[ItemDiscount]=" & Val(lblItemDiscount.Text) & "," & _
                                "[NetAmt]=" & Val(lblNetAmt.Text) & "," & _
                                "[CustomsDuty]=" & Val(txtCustomsDuty.Text) & "," & _
                                "[FreightCharge]=" & Val(txtFreightCharge.Text) & "," & _
                                "[RoundOff] =" & Val(txtRoundOff.Text) & "," & _
                                "[BillAmount] =" & Val(lblTotal.Text) & "," & _
                                "[Cancelled] ='False',[Sync]='False'" & _
                             " WHERE [VchID] =" & RefID
                Else
                    ' A new voucher takes its VchID from GetMaxID on tblPurchase and its AN from
                    ' GetVchID for this VchType. VchID then keys the details and stock history
                    ' through VchSlNo.
                    Dim VchID As Integer = obj.GetMaxID("VchID", "tblPurchase")
                    Dim VchAN As Integer = obj.GetVchID("AN", "tblPurchase", VchType)
                    Dim VchCmp As String = "<NA>"
                    VchSlNo = VchID

                    ' New headers start with RefId 0, RefVch None and zero payment, not cancelled,
                    ' synced or processed. They also record UserID and the current time.
                    Sql = "INSERT INTO [tblPurchase]" & _
                    "([VchID],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[StockDate],[LedgerID],[Party],[RefId],[RefVch],[Qty],[Free],[GrossAmt],[OtherExpense],[Amount],[MOP],[TaxAmt],[TaxType],[TaxMode],[Narration],[SalesManID],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[TaxableAmt],[NonTaxableAmt],[ItemDiscount],[NetAmt],[CustomsDuty],[FreightCharge],[RoundOff],[BillAmount],[PaymentId],[PaymentAmt],[Cancelled],[Sync],[UserId],[Date],[Processed]) " & _
                              " VALUES (" & VchID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchAN & "," & m_VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "','" & dtpDate.Value & "'," & m_LedID & ",'" & m_Party.Replace("'", "''") & "',0,'None'," & Val(lblQty.Text) & "," & Val(lblFree.Text) & "," & Val(lblGrossAmt.Text) & "," & Val(txtOtherExpense.Text) & "," & Val(lblAmount.Text) & ",'" & cboMOP.Text.Replace("'", "''") & "'," & Val(lblTaxAmt.Text) & ",'" & cboTaxType.Text.Replace("'", "''") & "','" & VchCmp & "','" & txtNarration.Text.Replace("'", "''") & "'," & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & cboSalesMan.Text.Replace("'", "''") & "'," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & cboCostCenter.Text.Replace("'", "''") & "'," & Val(txtDiscountPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(txtCustomsDuty.Text) & "," & Val(txtFreightCharge.Text) & "," & Val(txtRoundOff.Text) & "," & Val(lblTotal.Text) & ",0,0,'False','False'," & UserID & ",'" & Date.Now & "','False')"

                End If


                ' ExecuteQuery returning 0 counts as a failed write. The method carries on, so
                ' every later step still runs, and the flag is read only at the end.
                If obj.ExecuteQuery(Sql) = 0 Then
                    blnError = True
                End If
                Dim batchv As String = "<NA>"
                ' Old detail rows are deleted and every grid row is inserted again, so removed or
                ' reordered lines are reflected. A delete that affects no rows sets blnError, and
                ' the edit then rolls back.
                If EditMode = True Then
                    Sql = "DELETE FROM [tblPurchaseDetails] WHERE [VchID]=" & VchSlNo
                    If obj.ExecuteQuery(Sql) = 0 Then
                        blnError = True
                    End If
                End If
                ' SlNo follows the grid row number, so grid row 1 is stored as SlNo 1.
                For SlNo As Integer = 1 To grd.Rows - 2
                    ' Column 6 goes into the Size field, with <NA> stored when it is empty.
                    If grd.Cell(SlNo, 6).Text = "" Then
                        batchv = "<NA>"
                    Else
                        batchv = grd.Cell(SlNo, 6).Text.Replace("'", "''")
                    End If
                    ' The insert is built in two parts. Its values must stay in the same order as
                    ' the column list, which ends with Unit (column 9), SUnit, CRatio and blnSU.
                    Sql = "INSERT INTO [tblPurchaseDetails] " & _
                            " ([VchID],[SlNo],[ItemID],[ItemCode],[ItemName],[BatchId],[BatchType],[BatchCode],[Qty],[PRate],[CRate],[SRate],[MRP],[TaxPer],[TaxAmount],[Amount],[Free],[DiscountPer],[DiscountAmt],[ExpDate],[Size],[NetAmt],[TaxInclusive],[blnExp],[GrossAmt],[TaxableAmt],[NonTaxableAmt],[Unit],[SUnit],[CRatio],[blnSU])" & _
                            " VALUES(" & VchSlNo & "," & _
                            "" & SlNo & "," & _
                            "" & Val(grd.Cell(SlNo, 1).Text) & ",'" & grd.Cell(SlNo, 2).Text.Replace("'", "''") & "'," & _
                            "'" & grd.Cell(SlNo, 3).Text.Replace("'", "''") & "'," & _
                            "" & Val(grd.Cell(SlNo, 4).Text) & ",'" & grd.Cell(SlNo, BCT).Text.Replace("'", "''") & "','" & grd.Cell(SlNo, 5).Text.Replace("'", "''") & "'," & _
                            "" & Val(grd.Cell(SlNo, 7).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, PRate).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, CRat).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, SRate).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, MRP).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, TPer).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, TaxAmt).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, Amt).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, 8).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, DisPer).Text) & "," & _
                            "" & Val(grd.Cell(SlNo, 16).Text) & ",'" & grd.Cell(SlNo, EXD).Text.Replace("'", "''") & "'," & _
                            "'" & batchv & "'," & _
                            "" & Val(grd.Cell(SlNo, NetAmt).Text) & "," & _
                            "'" & grd.Cell(SlNo, PInc).Text.Replace("'", "''") & "',"
                    Sql = Sql & "'" & grd.Cell(SlNo, Exp).Text.Replace("'", "''") & "'," & _
                    "" & Val(grd.Cell(SlNo, GroAmt).Text) & "," & _
                    "" & Val(grd.Cell(SlNo, txbl).Text) & "," & _
                    "" & Val(grd.Cell(SlNo, Ntxbl).Text) & "," & _
                    "'" & grd.Cell(SlNo, 9).Text.Replace("'", "''") & "'," & _
                    "'" & grd.Cell(SlNo, SUnt).Text.Replace("'", "''") & "'," & _
                    "" & Val(grd.Cell(SlNo, Rto).Text) & "," & _
                    "'" & grd.Cell(SlNo, bSU).Text.Replace("'", "''") & "')"
                    If obj.ExecuteQuery(Sql) = 0 Then
                        blnError = True
                    End If
                    ' With GUpdateItemRate on, each row's rates are copied to the item master. The
                    ' result is not checked, so a failed update never sets blnError.
                    If GUpdateItemRate = True Then
                        Sql = "UPDATE [tblItemMaster] SET [MRP] =" & Val(grd.Cell(SlNo, MRP).Text) & ",[SRate] =" & Val(grd.Cell(SlNo, SRate).Text) & ",[PRate] =" & Val(grd.Cell(SlNo, PRate).Text) & ",[CRate] =" & Val(grd.Cell(SlNo, CRat).Text) & "  WHERE  [ItemID] = " & Val(grd.Cell(SlNo, 1).Text)
                        ' A row entered in the item's sales unit (GSalesUnit on, bSU True and
                        ' column 9 equal to SUnt) writes MRP and SRate into MRP1 and SRate1
                        ' instead.
                        If GSalesUnit = True And grd.Cell(SlNo, bSU).Text = "True" And grd.Cell(SlNo, 9).Text = grd.Cell(SlNo, SUnt).Text Then
                            Sql = "UPDATE [tblItemMaster] SET [PRate] =" & Val(grd.Cell(SlNo, PRate).Text) & ",[CRate] =" & Val(grd.Cell(SlNo, CRat).Text) & ",[MRP1] =" & Val(grd.Cell(SlNo, MRP).Text) & ",[SRate1] =" & Val(grd.Cell(SlNo, SRate).Text) & " WHERE [ItemID] = " & Val(grd.Cell(SlNo, 1).Text)
                        End If
                        obj.ExecuteQuery(Sql)
                    End If
                Next
                'Updating Stock History
                If EditMode = True Then
                    ' Stock history for this voucher is found by VchType and RefID and removed
                    ' before the rows are written again.
                    Sql = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefID]=" & RefID
                    If obj.ExecuteQuery(Sql) = 0 Then
                        blnError = True
                    End If
                End If

                For SlNo As Integer = 1 To grd.Rows - 2
                    ' The ID is fetched again for every row, each time after the previous row's
                    ' insert.
                    Dim MaxSHID As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                    If grd.Cell(SlNo, 6).Text = "" Then
                        batchv = "<NA>"
                    Else
                        batchv = grd.Cell(SlNo, 6).Text.Replace("'", "''")
                    End If
                    ' QtyIN is stored in the base unit, so a row entered in the sales unit is
                    ' divided by its ratio: 24 with Rto 12 gives 2. PValue below still uses the
                    ' grid quantity times PRate, which is 24 × PRate in that example.
                    Dim QtyIn As Double = Val(grd.Cell(SlNo, 7).Text)
                    If GSalesUnit = True Then
                        If grd.Cell(SlNo, bSU).Text = "True" Then
                            If grd.Cell(SlNo, 9).Text = grd.Cell(SlNo, SUnt).Text Then
                                QtyIn = Val(grd.Cell(SlNo, 7).Text) / Val(grd.Cell(SlNo, Rto).Text)
                            End If
                        End If
                    End If
                    If grd.Cell(SlNo, 6).Text = "" Then
                        batchv = "<NA>"
                    Else
                        batchv = grd.Cell(SlNo, 6).Text.Replace("'", "''")
                    End If
                    Sql = "INSERT INTO [tblStockHistory]" & _
                    "([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[FreeQtyIn],[PRate],[CRate],[SRate],[MRP],[CostCenterId],[Sync],[PValue]) " & _
                  " VALUES (" & MaxSHID & "," & m_VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & VchSlNo & "," & Val(grd.Cell(SlNo, 1).Text) & "," & Val(grd.Cell(SlNo, 4).Text) & ",'" & grd.Cell(SlNo, BCT).Text.Replace("'", "''") & "','" & grd.Cell(SlNo, 5).Text.Replace("'", "''") & "','" & grd.Cell(SlNo, EXD).Text.Replace("'", "''") & "','" & batchv & "'," & QtyIn & "," & Val(grd.Cell(SlNo, 8).Text) & "," & Val(grd.Cell(SlNo, PRate).Text) & "," & Val(grd.Cell(SlNo, CRat).Text) & "," & Val(grd.Cell(SlNo, SRate).Text) & "," & Val(grd.Cell(SlNo, MRP).Text) & "," & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'False'," & Val(grd.Cell(SlNo, 7).Text) * Val(grd.Cell(SlNo, PRate).Text) & ")"

                    If obj.ExecuteQuery(Sql) = 0 Then
                        blnError = True
                    End If
                Next

                ' In barcode mode each row's batch is written to tblBatch. An existing code gets
                ' the row's rates, expiry and size. A new code is inserted with the BatchId from
                ' GetMaxID and the AN from GetBatchID, with Active True and Rack 0.
                If BarCode = True Then
                    For SlNo As Integer = 1 To grd.Rows - 2
                        Dim blnBatchExist As Boolean = obj.isExist("SELECT [ItemID] FROM [tblBatch] WHERE [BatchCode]='" & grd.Cell(SlNo, 5).Text.Replace("'", "''") & "'")
                        If grd.Cell(SlNo, 6).Text = "" Then
                            batchv = "<NA>"
                        Else
                            batchv = grd.Cell(SlNo, 6).Text.Replace("'", "''")
                        End If
                        If blnBatchExist = True Then
                            Sql = "UPDATE [tblBatch] SET [PRate] = " & Val(grd.Cell(SlNo, PRate).Text) & ",[CRate]=" & Val(grd.Cell(SlNo, CRat).Text) & ",[SRate] = " & Val(grd.Cell(SlNo, SRate).Text) & ",[MRP] = " & Val(grd.Cell(SlNo, MRP).Text) & ",[ExpDate]='" & grd.Cell(SlNo, EXD).Text.Replace("'", "''") & "',[Size]='" & batchv & "' WHERE [BatchCode] ='" & grd.Cell(SlNo, 5).Text.Replace("'", "''") & "'"
                        Else
                            Dim BatchID As Integer = obj.GetMaxID("BatchId", "tblBatch")
                            Dim Batchan As Integer = obj.GetBatchID("AN", "tblBatch", "System")
                            Sql = "INSERT INTO [tblBatch] " & _
                            "([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[Active],[ItemCode],[ItemName],[Rack]) " & _
                         "VALUES (" & BatchID & ",'" & grd.Cell(SlNo, BCT).Text.Replace("'", "''") & "'," & Batchan & ",'" & grd.Cell(SlNo, 5).Text.Replace("'", "''") & "'," & Val(grd.Cell(SlNo, 1).Text) & "," & Val(grd.Cell(SlNo, PRate).Text) & "," & Val(grd.Cell(SlNo, CRat).Text) & "," & Val(grd.Cell(SlNo, SRate).Text) & "," & Val(grd.Cell(SlNo, MRP).Text) & ",'" & grd.Cell(SlNo, EXD).Text.Replace("'", "''") & "','" & batchv & "','True','" & grd.Cell(SlNo, 2).Text.Replace("'", "''") & "','" & grd.Cell(SlNo, 3).Text.Replace("'", "''") & "','0')"

                        End If
                        ' This result is not checked, so a failed batch write does not set
                        ' blnError.
                        obj.ExecuteQuery(Sql)
                    Next
                End If
                ' The log entry is written before the commit decision, so it is made whether the
                ' voucher commits or rolls back.
                If EditMode = True Then
                    obj.Log("EDIT", VchType & " VchNo : " & txtInvNo.Text)
                Else
                    obj.Log("CREATE", VchType & " VchNo : " & txtInvNo.Text)
                End If

                ' Only after a commit is the form reset. Barcodes print first if chosen, then
                ' EditMode is cleared, NewEntry runs and Bind reloads.
                If Not blnError Then
                    Trans.Commit()
                    If chkAutoPrint.Checked = True Then
                        BarcodePrint()
                    End If
                    EditMode = False
                    NewEntry()
                    Call Bind()
                Else
                    ' On rollback the form keeps its contents and its edit state, so the same
                    ' voucher can be saved again.
                    Trans.Rollback()
                    Me.Cursor = Cursors.Default
                    MsgBox("Voucher was not saved", MsgBoxStyle.Information)
                End If
                ' The background worker runs after both a commit and a rollback, unless it is
                ' still busy.
                If GTSLive AndAlso Not bwTSL.IsBusy Then bwTSL.RunWorkerAsync()
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                ' The rollback is attempted only when a transaction exists and still reports a
                ' connection. In ADO.NET a transaction that has already been committed or rolled
                ' back no longer reports one.
                If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
                Me.Cursor = Cursors.Default
                MsgBox(ex.Message, MsgBoxStyle.Information)
            End Try
        End If
    End Sub
End Class
