Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Savings flag stays True while SaveVoucher is running, so a second click on the save
    ''' button during a save is ignored instead of building and running a second batch.
    ''' </summary>
    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        If Not Savings = True Then
            Call SaveVoucher()
        End If
    End Sub

    ''' <summary>
    ''' Validates the form, then collects the header, detail, stock history and (for returns)
    ''' accounts statements into the form-level strSql, sends them as one batch through
    ''' obj.SQLBulkQuery, and on success logs the action, optionally prints and resets the form;
    ''' every exit after Savings is set returns it to False.
    ''' </summary>
    Public Sub SaveVoucher()
        Dim strValue As String, VoucherId As Integer, PartyLedgerName As String, PartyId As Integer, RowIndex As Integer, BoolBatchCode As Boolean, blnQty As Boolean, blnPrice As Boolean, blnExpiry As Boolean
        Dim blnInsert As Boolean, Size As String = "<NA>"

        ' In the client setup the save stops before touching the database if there is no network
        ' or CT.ServerTest fails; Savings is not yet set at this point, so these exits need not
        ' clear it.
        If ServerModel.ToUpper = "CLIENT" Then
            If Not My.Computer.Network.IsAvailable Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                Dim client As New CT
                If client.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" & vbCrLf + "1.Check your Network (Cable or Wi-Fi)" & vbCrLf + "2.Check your Server Computer is Active" & vbCrLf + "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If
        End If
        ' From here on, every early exit must set Savings back to False, otherwise later saves
        ' would be blocked for the rest of the session.
        Savings = True
        ' Editing is checked with permission code 2 and creating with code 1 for the same VchType.
        If EditMode = True Then
            If CheckPermission(VchType, 2) = False Then
                Savings = False : Exit Sub
            End If
        Else
            If CheckPermission(VchType, 1) = False Then
                Savings = False : Exit Sub
            End If
        End If
        ' The row loops read rows 1 to Rows-2, so Rows = 3 gives exactly one item row; below 3
        ' there is nothing to save.
        If (grd.Rows < 3) Then
            MsgBox("Please enter items to save", MsgBoxStyle.Information) : Savings = False : Exit Sub
        End If

        If txtInvNo.Text.Trim = "" Then
            MsgBox("Please enter Voucher No", MsgBoxStyle.Information) : Savings = False : Exit Sub
        End If
        ' A blank salesman becomes "<DEFAULT>", which must still pass CheckSM like any typed name.
        If cboSalesMan.Text.Trim = "" Then cboSalesMan.Text = "<DEFAULT>"
        If CheckSM(cboSalesMan.Text) = False Then
            MsgBox("This SalesMan does not exist", MsgBoxStyle.Information) : Savings = False : Exit Sub
        End If
        ' The loop only raises flags; the messages come after the loop, so a bad row anywhere
        ' blocks the save, and only the first failing check in the order below is reported.
        For RowIndex = 1 To grd.Rows - 2
            ' When BarCode is on, any row with an empty batch code in column 2 blocks the save.
            If BarCode = True Then
                If grd.Cell(RowIndex, 2).Text = "" Then BoolBatchCode = True
            End If
            ' Physical stock vouchers may carry zero quantities, so the quantity check is skipped
            ' for them; for others a row whose columns 7, 8, 9 and FreeOut sum to 0, such as
            ' 0+0+0+0, is rejected.
            If ParentVoucher <> "PhysicalStock" Then
                If Val(grd.Cell(RowIndex, 7).Text) + Val(grd.Cell(RowIndex, 8).Text) + Val(grd.Cell(RowIndex, 9).Text) + Val(grd.Cell(RowIndex, FreeOut).Text) = 0 Then blnQty = True
            End If
            ' Column 3 is written below as the ItemID, so a zero there means no item was picked
            ' for the row.
            If Val(grd.Cell(RowIndex, 3).Text) = 0 Then
                blnPrice = True
            End If
            ' The Exp column holds the text "True" for expiry-tracked items, which then need a
            ' non-blank EXD date.
            If grd.Cell(RowIndex, Exp).Text = "True" And Trim(grd.Cell(RowIndex, EXD).Text) = "" Then
                blnExpiry = True
            End If
        Next
        If BoolBatchCode = True Then
            MsgBox("You should enter Batch Code", MsgBoxStyle.OkOnly) : Savings = False : Exit Sub
        ElseIf blnQty = True Then
            MsgBox("Qty should be greater than zero", MsgBoxStyle.OkOnly) : Savings = False : Exit Sub
        ElseIf blnPrice = True Then
            MsgBox("Select Items Propertly", MsgBoxStyle.OkOnly) : Savings = False : Exit Sub
        ElseIf ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
            If GExpiry = True Then
                If blnExpiry = True Then
                    MsgBox("You should enter Expiry Date for Expiry Item", MsgBoxStyle.OkOnly) : Savings = False : Exit Sub
                End If
            End If
        End If
        Dim strQry As String = ""
        Try
            ' With no party chosen, the voucher falls back to ledger 101 "<GENERAL SUPPLIER>", or
            ' to 100 "<GENERAL CUSTOMER>" for a sales return.
            If cboParty.Text = "" Then
                PartyId = 101 : PartyLedgerName = "<GENERAL SUPPLIER>"
                If ParentVoucher = "SalesReturn" Then
                    PartyId = 100 : PartyLedgerName = "<GENERAL CUSTOMER>"
                End If
            Else
                ' The party id comes from the ValueDescriptionPair bound to the selected combo
                ' item, while the stored name is the combo text.
                PartyId = CType(cboParty.SelectedItem, ValueDescriptionPair).Value : PartyLedgerName = cboParty.Text
            End If
            Me.Cursor = Cursors.WaitCursor
            If EditMode = True Then
                ' An edit keeps the original voucher id RefID, so the UPDATE and the re-inserted
                ' child rows refer to the same VchID.
                VoucherId = RefID
                ' Text fields have single quotes doubled before being embedded, and numeric fields
                ' pass through Val, so label text such as "12.5x" is stored as 12.5 and
                ' non-numeric text as 0.
                strValue = "UPDATE [tblStockJournal] SET " _
                                                        + "[VchNo] ='" & Replace(txtInvNo.Text, "'", "''") & "'," _
                                                        + "[VchDate] ='" & dtpDate.Value.Date & "'," _
                                                        + "[StockDate]='" & dtpDate.Value.Date & "'," _
                                                        + "[LedgerID] =" & PartyId & "," _
                                                        + "[Party] ='" & Replace(PartyLedgerName, "'", "''") & "'," _
                                                        + "[QtyIN]=" & Val(lblQtyIn.Text) & "," _
                                                        + "[QtyOut]=" & Val(lblQtyOut.Text) & "," _
                                                        + "[FreeIN]=" & Val(lblFreeIn.Text) & "," _
                                                        + "[FreeOut]=" & Val(lblFreeOut.Text) & "," _
                                                        + "[GrossAmt]=" & Val(lblGrossAmt.Text) & "," _
                                                        + "[OtherExpense] =" & Val(txtOtherExpense.Text) & "," _
                                                        + "[Amount] =" & Val(lblAmount.Text) & "," _
                                                        + "[MOP] ='" & Replace(cboMOP.Text, "'", "''") & "'," _
                                                        + "[TaxAmt] =" & Val(lblTaxAmt.Text) & "," _
                                                        + "[TaxType] = '" & Replace(cboTaxType.Text, "'", "''") & "',[TaxMode]='<NA>'," _
                                                        + "[Narration] =N'" & Replace(txtNarration.Text, "'", "''") & "'," _
                                                        + "[SalesManID] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                                                        & ",[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "'," _
                                                        + "[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value _
                                                        & ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "'," _
                                                        + "[DiscountPer]=" & Val(txtDiscountPer.Text) & "," _
                                                        + "[Discount] =" & Val(txtDiscount.Text) & "," _
                                                        + "[TaxableAmt] =" & Val(lblTaxableAmt.Text) & "," _
                                                        + "" _
                                                        + "[NonTaxableAmt]=" & Val(lblNonTaxAmt.Text) & "," _
                                                        + "[ItemDiscount]=" & lblItemDiscount.Text & "," _
                                                        + "[NetAmt]=" & Val(lblNetAmt.Text) & "," _
                                                        + "[RoundOff] =" & Val(txtRoundOff.Text) & "," _
                                                        + "[BillAmount] =" & Val(lblTotal.Text) _
                                                        & " WHERE [VchID] =" & VoucherId


                ' Statements are only appended to strSql here; nothing reaches the database until
                ' SQLBulkQuery runs the whole batch.
                strSql = strSql & strValue & vbCrLf
            Else
                ' A new voucher takes its VchID from GetMaxID; a result of 0 aborts the save,
                ' rolling back Trans and restoring the cursor.
                VoucherId = obj.GetMaxID("VchID", "tblStockJournal")
                If VoucherId = 0 Then Me.Cursor = System.Windows.Forms.Cursors.Default : Trans.Rollback() : Savings = False : Exit Sub
                ' The AN value is fetched per VchType from tblStockJournal, and 0 likewise aborts.
                Dim Ann As Integer = obj.GetVchID("AN", "tblStockJournal", VchType)
                If Ann = 0 Then Me.Cursor = System.Windows.Forms.Cursors.Default : Trans.Rollback() : Savings = False : Exit Sub
                ' New headers are stored as not cancelled and not processed, stamped with the
                ' current UserID and Date.Now, and also record VchTypeID, VchType and
                ' ParentVoucher, which the UPDATE path leaves unchanged.
                strValue = "INSERT INTO [tblStockJournal]([VchID],[VchNo],[AN],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[StockDate],[LedgerID],[Party],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[GrossAmt],[OtherExpense],[Amount],[MOP],[TaxAmt],[TaxType],[TaxMode],[Narration],[SalesManID],[SalesMan],[CostCenterId],[CostCenter],[DiscountPer],[Discount],[TaxableAmt],[NonTaxableAmt],[ItemDiscount],[NetAmt],[RoundOff],[BillAmount],[Cancelled],[UserId],[Date],[Processed]) " _
                                                    + " VALUES (" & VoucherId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & Ann & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "','" & dtpDate.Value.Date & "'," & PartyId & ",'" & Replace(PartyLedgerName, "'", "''") & "'," & Val(lblQtyIn.Text) & "," & Val(lblQtyOut.Text) & "," & Val(lblFreeIn.Text) & "," & Val(lblFreeOut.Text) & "," & Val(lblGrossAmt.Text) & "," & Val(txtOtherExpense.Text) & "," & Val(lblAmount.Text) & ",'" & Replace(cboMOP.Text, "'", "''") & "'," & Val(lblTaxAmt.Text) & ",'" & Replace(cboTaxType.Text, "'", "''") & "','<NA>',N'" & Replace(txtNarration.Text, "'", "''") & "'," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCostCenter.Text, "'", "''") & "'," & Val(txtDiscountPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(lblTaxableAmt.Text) & "," & Val(lblNonTaxAmt.Text) & "," & Val(lblItemDiscount.Text) & "," & Val(lblNetAmt.Text) & "," & Val(txtRoundOff.Text) & "," & Val(lblTotal.Text) & ",'False'," & UserID & ",'" & Date.Now & "','False')"

                strSql = strSql & strValue & vbCrLf
            End If
            ' When editing, the old detail and stock history rows (and for returns the accounts
            ' rows) are deleted in the batch before the new rows are appended, so the re-inserted
            ' rows follow the deletes and are not removed by them.
            If EditMode Then
                strValue = "DELETE FROM [tblStockJournalDetails] WHERE [VchID]=" & RefID
                strSql = strSql & strValue & vbCrLf
                strValue = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefID]=" & RefID
                strSql = strSql & strValue & vbCrLf
                If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
                    strValue = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchID]=" & RefID
                    strSql = strSql & strValue & vbCrLf
                End If
            End If

            ' Each grid row becomes one detail row whose SlNo is its grid row index, starting at
            ' 1.
            For RowIndex = 1 To grd.Rows - 2

                ' An empty size cell is stored as "<NA>" so the Size column never receives an
                ' empty string.
                If grd.Cell(RowIndex, Sze).Text = "" Then
                    Size = "<NA>"
                Else
                    Size = grd.Cell(RowIndex, Sze).Text
                End If
                strValue = "INSERT INTO [tblStockJournalDetails]([VchID],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[SerialNo],[QtyIN],[QtyOut],[FreeIn],[FreeOut],[Unit],[PRate],[CRate],[SRate],[MRP],[TaxPer],[TaxAmount],[Amount],[DiscountPer],[DiscountAmt],[ExpDate],[Size],[TaxInclusive],[GrossAmt],[TaxableAmt],[NonTaxableAmt],[NetAmt],[PIncl],[SIncl],[blnExp],[SUnit],[CRatio],[blnSU])" _
                        + " VALUES (" & VoucherId _
                        & "," & RowIndex _
                        & "," & Val(grd.Cell(RowIndex, 1).Text) & ",'" & Replace(grd.Cell(RowIndex, BCT).Text, "'", "''") _
                        & "','" & Replace(grd.Cell(RowIndex, 2).Text, "'", "''") _
                        & "'," & Val(grd.Cell(RowIndex, 3).Text) _
                        & ",N'" & Replace(grd.Cell(RowIndex, 4).Text, "'", "''") _
                        & "',N'" & Replace(grd.Cell(RowIndex, 5).Text, "'", "''") & "','" & Replace(grd.Cell(RowIndex, 6).Text, "'", "''") _
                        & "'," & Val(grd.Cell(RowIndex, 7).Text) _
                        & "," & Val(grd.Cell(RowIndex, 8).Text) _
                        & "," & Val(grd.Cell(RowIndex, 9).Text) _
                        & "," & Val(grd.Cell(RowIndex, FreeOut).Text) _
                        & ",'" & Replace(grd.Cell(RowIndex, Unt).Text, "'", "''") _
                        & "'," & Val(grd.Cell(RowIndex, PRat).Text) _
                        & "," & Val(grd.Cell(RowIndex, CRat).Text) _
                        & "," & Val(grd.Cell(RowIndex, SRat).Text) _
                        & "," & Val(grd.Cell(RowIndex, MRP).Text) _
                        & "," & Val(grd.Cell(RowIndex, TPer).Text) _
                        & "," & Val(grd.Cell(RowIndex, TaxAmt).Text) _
                        & "," & Val(grd.Cell(RowIndex, Amt).Text) _
                        & "," & Val(grd.Cell(RowIndex, DisPer).Text) _
                        & "," & Val(grd.Cell(RowIndex, DisAmt).Text) _
                        & ",'" & Replace(grd.Cell(RowIndex, EXD).Text, "'", "''") & "'" _
                        & ",'" & Replace(Size, "'", "''") _
                        & "','" & Replace(grd.Cell(RowIndex, TaxInc).Text, "'", "''") _
                        & "'," & Val(grd.Cell(RowIndex, GroAmt).Text) _
                        & "," & Val(grd.Cell(RowIndex, txbl).Text) _
                        & "," & Val(grd.Cell(RowIndex, Ntxbl).Text) _
                        & "," & Val(grd.Cell(RowIndex, NetAmt).Text) _
                        & ",'" & Replace(grd.Cell(RowIndex, PInc).Text, "'", "''") _
                        & "','" & Replace(grd.Cell(RowIndex, SInc).Text, "'", "''") _
                        & "','" & Replace(grd.Cell(RowIndex, Exp).Text, "'", "''") _
                        & "','" & Replace(grd.Cell(RowIndex, SUnt).Text, "'", "''") _
                        & "'," & Val(grd.Cell(RowIndex, Rto).Text) _
                       & ",'" & Replace(grd.Cell(RowIndex, bSU).Text, "'", "''") & "')"
                strSql = strSql & strValue & vbCrLf
                ' Only opening stock vouchers with GUpdateItemRate on push the row rates back into
                ' tblItemMaster; CRate is taken from the PRat column, the same value as PRate.
                If GUpdateItemRate = True Then
                    If ParentVoucher = "OpeningStock" Then
                        strValue = "UPDATE [tblItemMaster] SET " _
                                    + "[MRP] =" & Val(grd.Cell(RowIndex, MRP).Text) _
                                    & ",[SRate] =" & Val(grd.Cell(RowIndex, SRat).Text) _
                                    & ",[PRate] =" & Val(grd.Cell(RowIndex, PRat).Text) _
                                    & ",[CRate] =" & Val(grd.Cell(RowIndex, PRat).Text) _
                                    & "  WHERE  [ItemID] = " & Val(grd.Cell(RowIndex, 3).Text)

                        strSql = strSql & strValue & vbCrLf
                    End If
                End If
            Next

            ' StockHisId is read once and then incremented by 1 per row in the loop, so if
            ' GetMaxID returns 50, three rows get 50, 51 and 52; the ids are fixed before the
            ' batch runs.
            Dim StockHisId As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")

            'Update Stock
            For RowIndex = 1 To grd.Rows - 2
                If grd.Cell(RowIndex, Sze).Text = "" Then
                    Size = "<NA>"
                Else
                    Size = grd.Cell(RowIndex, Sze).Text
                End If
                ' PValue is (QtyIN - QtyOut) * PRate, so 10 in at rate 5 gives 50 and 4 out at
                ' rate 5 gives -20; free quantities do not count, and Sync starts as 'False'.
                strValue = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[Size],[QtyIN],[QtyOut],[FreeQtyIn],[FreeQtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[SerialNo],[Sync],[PValue]) " _
                       + " VALUES (" & StockHisId _
                       & "," & VchTypeID & ",'" _
                       & VchType _
                       & "','" _
                       & ParentVoucher & "','" _
                       & dtpDate.Value.Date _
                       & "'," & VoucherId _
                       & "," & Val(grd.Cell(RowIndex, 3).Text) _
                       & "," & Val(grd.Cell(RowIndex, 1).Text) _
                       & ",'" & Replace(grd.Cell(RowIndex, BCT).Text, "'", "''") _
                       & "','" & Replace(grd.Cell(RowIndex, 2).Text, "'", "''") _
                       & "','" & Replace(grd.Cell(RowIndex, EXD).Text, "'", "''") _
                       & "','" & Replace(Size, "'", "''") _
                       & "'," & Val(grd.Cell(RowIndex, 7).Text) _
                       & "," & Val(grd.Cell(RowIndex, 8).Text) _
                       & "," & Val(grd.Cell(RowIndex, 9).Text) _
                       & "," & Val(grd.Cell(RowIndex, FreeOut).Text) _
                       & "," & Val(grd.Cell(RowIndex, PRat).Text) _
                       & "," & Val(grd.Cell(RowIndex, SRat).Text) _
                       & "," & Val(grd.Cell(RowIndex, CRat).Text) _
                       & "," & Val(grd.Cell(RowIndex, MRP).Text) _
                       & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value _
                       & ",'" & Replace(grd.Cell(RowIndex, 6).Text, "'", "''") _
                       & "','" & "False" _
                       & "'," & (Val(grd.Cell(RowIndex, 7).Text) - Val(grd.Cell(RowIndex, 8).Text)) * Val(grd.Cell(RowIndex, PRat).Text) & ")"
                strSql = strSql & strValue & vbCrLf
                StockHisId = StockHisId + 1
            Next

            ' Returns also post accounting entries; VoucherInsert is called with the voucher id,
            ' type id and a starting account id before the batch is executed.
            If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then

                Dim AccountsId As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                ' A zero account id aborts the save before anything is executed, resetting Savings
                ' and the cursor.
                If AccountsId = 0 Then Savings = False : Me.Cursor = System.Windows.Forms.Cursors.Default : Exit Sub

                Call VoucherInsert(VoucherId, VchTypeID, AccountsId)
            End If

            ' The header, details, stock history, item rate updates and deletes all run in this
            ' single SQLBulkQuery call.
            blnInsert = obj.SQLBulkQuery(strSql)

            ' On a failed batch the form is left as entered, so the user can correct it and save
            ' again.
            If blnInsert = False Then Me.Cursor = System.Windows.Forms.Cursors.Default : Savings = False : Exit Sub

            ' The log entry records EDIT or CREATE with the voucher number, the date as displayed
            ' and the bill total.
            If EditMode = True Then
                obj.Log("EDIT", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)

            Else
                obj.Log("CREATE", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            End If

            ' Only returns are printed, and any error from preview or printing is swallowed so a
            ' saved voucher is not reported as a failed save.
            If (ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn") Then

                Try

                    If chkPrintPreview.Checked = True Then
                        PrintPreview()
                    End If
                    If chkAutoPrint.Checked = True Then
                        Print()
                    End If
                Catch ex As Exception
                End Try

            End If
            ' EditMode is cleared before NewEntry and Bind, so the reset form starts as a new
            ' voucher.
            EditMode = False
            NewEntry() : Bind()
            ' The bwTSL background worker is started only when GTSLive is on and it is not already
            ' running, since RunWorkerAsync cannot be called on a busy worker.
            If GTSLive = True AndAlso Not bwTSL.IsBusy Then
                bwTSL.RunWorkerAsync()
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' Any exception while building or running the batch restores the cursor and shows its
            ' message; Savings is then cleared after the Try block on both the success and error
            ' paths.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        Savings = False
    End Sub


End Class
