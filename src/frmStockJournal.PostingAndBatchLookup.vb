' Builds the ledger postings for a sales-return or purchase-return voucher and handles barcode and
' batch entry in the item grid. VoucherInsert appends paired debit and credit INSERT statements to
' the shared strSql. Typing a code into grid column 2 raises grd_CellChange, which splits
' weighed-item barcodes and passes the code to BachLoad. BachLoad fills the row from the batch and
' item tables, works out stock on hand and calls Calculation. btnNext steps through dtVoucher with
' LoadData, and flgLoad is the shared flag that stops programmatic cell writes from starting
' another lookup.
Imports BarcodeLib.Barcode
Imports System.Drawing.Printing
Imports FlexCell.Grid
Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

#Region "Insert Accounts Table"
    ''' <summary>
    ''' Appends up to three debit and credit pairs to strSql without running them: the net goods
    ''' amount, then VAT, then other expense. Each pair uses the same two ledgers, swapped between
    ''' rows, and the same amount. AccID is passed ByVal, so the caller's counter does not advance.
    ''' If an exception occurs, statements already appended stay in strSql and only a message box is
    ''' shown.
    ''' </summary>
    Sub VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccID As Integer)
        Dim dtDate As Date = dtpDate.Value.Date
        dtDate = dtDate.AddHours(Now.Hour)
        dtDate = dtDate.AddMinutes(Now.Minute)
        dtDate = dtDate.AddSeconds(Now.Second)
        Dim expName As String = "" 'Expense Head Name
        Dim chr As String = ""
        Dim chrS As String = ""
        Dim chrP As String = ""
        Dim DrLID As Integer, CrLID As Integer
        ' Set1 goes only into the credit rows: 0 when the mode of payment is Cash, otherwise 1.
        ' Debit rows always write 1.
        Dim Set1 As Int16 = 0
        Try
            If cboMOP.Text = "Cash" Then
                Set1 = 0
            Else
                Set1 = 1
            End If
            ' If ParentVoucher is neither "PurchaseReturn" nor "SalesReturn", the narration
            ' strings stay empty and DrLID stays 0.
            If ParentVoucher = "PurchaseReturn" Then
                ' Debit - Supplier /Cash  ,Credit -  Purchase,VAT
                expName = "By Purchase,VAT Paid"
                chr = "PURCHASE RETURN"
                chrP = "By Purchase"
            End If
            If ParentVoucher = "SalesReturn" Then
                expName = "To Sales,VAT Collected"
                chr = "SALES RETURN"
                chrP = "To Sales"
            End If
            ' For a purchase return this value is overwritten with 8 below, so it only matters for
            ' sales returns.
            If cboMOP.Text = "Cash" Then
                CrLID = 3
            Else
                CrLID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
            End If
            ' Sales return: the Cash ledger or the selected party is credited and ledger 7 is
            ' debited. chrS names the credited side, using the voucher label for cash or the party
            ' name otherwise.
            If ParentVoucher = "SalesReturn" Then
                If cboMOP.Text = "Cash" Then
                    CrLID = 3
                Else
                    CrLID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                End If
                If cboMOP.Text = "Cash" Then
                    chrS = chr
                Else
                    chrS = cboParty.Text
                End If
                DrLID = 7
            End If

            ' Purchase return is the mirror case: the party or Cash ledger is debited and ledger 8
            ' is credited.
            If ParentVoucher = "PurchaseReturn" Then
                If cboMOP.Text = "Cash" Then
                    DrLID = 3
                Else
                    DrLID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                End If
                If cboMOP.Text = "Cash" Then
                    chrS = chr
                Else
                    chrS = cboParty.Text
                End If
                CrLID = 8
            End If

            ' Net amount is total minus tax minus other expense. For example, 1150 - 50 - 100
            ' gives 1000. The statement is only appended here; executing strSql is left to the
            ' caller.
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
            & "VALUES(" & AccID & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & DrLID & ",'Dr'," & CrLID & ",'" & expName & "','" & chr & "'," & Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & chrP & "','" & "False" & "')" & vbCrLf
            ' AccID advances after every row, so each statement in the batch gets its own
            ' AccountID.
            AccID += 1
            'By Default Cash at hand account
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                         & "VALUES(" & AccID & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & CrLID & ",'Cr'," & DrLID & ",'" & expName & "','" & Replace(chrS, "'", "''") & "'," & Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") & "'," & Set1 & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & chrP & "','" & "False" & "')" & vbCrLf
            ' The credit row repeats the same amount with DrLID and CrLID swapped, which keeps the
            ' pair balanced.
            AccID += 1
            ' A VAT pair for lblTaxAmt is only posted when the tax type is VAT. A sales return
            ' debits EXD, and a purchase return credits Amt.
            If cboTaxType.Text = "VAT" Then
                If ParentVoucher = "SalesReturn" Then
                    If cboMOP.Text = "Cash" Then
                        CrLID = 3
                    Else
                        CrLID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    If cboMOP.Text = "Cash" Then
                        chrS = chr
                    Else
                        chrS = cboParty.Text
                    End If
                    DrLID = EXD
                ElseIf ParentVoucher = "PurchaseReturn" Then
                    If cboMOP.Text = "Cash" Then
                        DrLID = 3
                    Else
                        DrLID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    If cboMOP.Text = "Cash" Then
                        chrS = chr
                    Else
                        chrS = cboParty.Text
                    End If
                    CrLID = Amt
                End If
                ' chr is renamed after chrS has been taken. With Cash, the debit row therefore
                ' reads "VAT COLLECTED" while the credit row still reads "SALES RETURN".
                If ParentVoucher = "PurchaseReturn" Then
                    chr = "VAT PAID"
                End If
                If ParentVoucher = "SalesReturn" Then
                    chr = "VAT COLLECTED"
                End If
                strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                             & "VALUES(" & AccID & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & DrLID & ",'Dr'," & CrLID & ",'" & expName & "','" & chr & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & chrP & "','" & "False" & "')" & vbCrLf
                AccID += 1
                'By Default Cash at hand
                strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                               & "VALUES(" & AccID & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & CrLID & ",'Cr'," & DrLID & ",'" & expName & "','" & Replace(chrS, "'", "''") & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") & "'," & Set1 & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & chrP & "','" & "False" & "')" & vbCrLf
                AccID += 1
            End If
            ' Other Expense
            If Val(txtOtherExpense.Text) > 0 Then
                ' Other expense uses Ntxbl: it is debited on a sales return and credited on a
                ' purchase return.
                If ParentVoucher = "SalesReturn" Then
                    If cboMOP.Text = "Cash" Then
                        CrLID = 3
                    Else
                        CrLID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    If cboMOP.Text = "Cash" Then
                        chrS = chr
                    Else
                        chrS = cboParty.Text
                    End If
                    DrLID = Ntxbl
                ElseIf ParentVoucher = "PurchaseReturn" Then
                    If cboMOP.Text = "Cash" Then
                        DrLID = 3
                    Else
                        DrLID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    If cboMOP.Text = "Cash" Then
                        chrS = chr
                    Else
                        chrS = cboParty.Text
                    End If
                    CrLID = Ntxbl
                End If

                ' chrS was copied from chr before this rename. With Cash and VAT, the credit row
                ' carries "VAT PAID" or "VAT COLLECTED"; without VAT it carries the return label.
                chr = "OTHER EXPENSE"
                strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                 & "VALUES(" & AccID & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & DrLID & ",'Dr'," & CrLID & ",'" & expName & "','" & chr & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & chrP & "','" & "False" & "')" & vbCrLf
                AccID += 1
                'By Default Cash at hand
                strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                           & "VALUES(" & AccID & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & CrLID & ",'Cr'," & DrLID & ",'" & expName & "','" & Replace(chrS, "'", "''") & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") & "'," & Set1 & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & chrP & "','" & "False" & "')" & vbCrLf
                AccID += 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The Enter and navigation key handling for the voucher number box is delegated to SetFocus.
    ''' </summary>
    Private Sub txtVchNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvNo.KeyDown

        SetFocus(e)
    End Sub
    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load
    End Sub
    ''' <summary>
    ''' Clears edit mode before NewEntry, so the next save is treated as a new voucher.
    ''' </summary>
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        EditMode = False
        NewEntry()
    End Sub

    ''' <summary>
    ''' Only runs the batch lookup for column 2. It skips blank cells, the header row and any change
    ''' made while flgLoad is set.
    ''' </summary>
    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        If Trim(grd.Cell(e.Row, e.Col).Text) = "" Then
            Exit Sub

        End If
        If flgLoad Then Exit Sub
        If e.Row = 0 Then Exit Sub
        Dim WFlag As Boolean
        If e.Col = 2 Then
            Dim WFlagWt As String = "1"
            Dim Svalue As String = grd.Cell(e.Row, 2).Text
            Dim BatchCode As String = grd.Cell(e.Row, 2).Text
            ' A barcode whose length equals PRat and starts with "222" or "111" is treated as a
            ' weighed item. For example, "22298765432" gives batch "98765" and weight "54.32". A
            ' "111" code of the same shape gives "5432" instead.
            If Svalue.Length = PRat Then
                If Svalue.Substring(0, 3) = "222" Then
                    WFlag = True
                    BatchCode = Svalue.Substring(3, 5)
                    WFlagWt = Svalue.Substring(7, 2) & "." & Svalue.Substring(9, 2)
                End If
                If Svalue.Substring(0, 3) = "111" Then
                    WFlag = True
                    BatchCode = Svalue.Substring(3, 5)
                    WFlagWt = Svalue.Substring(7, 4)
                End If
            End If
            ' For a weighed code, only the extracted batch code is looked up. Any other text is
            ' looked up whole with a weight of "1".
            If WFlag Then
                Svalue = BatchCode
            End If
            BachLoad(Svalue, WFlag, WFlagWt)
        End If
    End Sub
    ''' <summary>
    ''' Writing the code into column 2 lets grd_CellChange carry out the same lookup as typed entry.
    ''' </summary>
    Sub BatchSearchLoad(ByVal BatchCode As String)

        grd.Cell(grd.ActiveCell.Row, 2).Text = BatchCode
    End Sub

    ''' <summary>
    ''' Looks up batches whose BatchCode matches exactly, joined to their item. When nothing
    ''' matches, the row, focus and stock label are left unchanged. Every cell written goes to the
    ''' currently active row.
    ''' </summary>
    Sub BachLoad(ByVal BatchCode As String, Optional ByVal WMFlag As Boolean = False, Optional ByVal Wt As String = "1")
        Dim ds As DataSet = New DataSet
        Dim sql As String = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblItemMaster].[SIncl]  ,[tblItemMaster].[PIncl],[tblItemMaster].[Expiry],[tblBatch].[Size],[tblItemMaster].[VAT],[tblItemMaster].[PVAT],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblItemMaster].[CRatio],[tblItemMaster].[blnSU],[tblItemMaster].[SRate1] FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[BatchCode]='" & Replace(BatchCode, "'", "''") & "'"
        ds = obj.ExcuteSelectQuery(sql, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            grd.Cell(grd.ActiveCell.Row, 1).Text = dr("BatchId").ToString
            grd.Cell(grd.ActiveCell.Row, BCT).Text = dr("BatchType").ToString
            grd.Cell(grd.ActiveCell.Row, 3).Text = dr("ItemID").ToString
            grd.Cell(grd.ActiveCell.Row, 4).Text = dr("ItemCode").ToString
            grd.Cell(grd.ActiveCell.Row, 5).Text = dr("ItemName").ToString
            grd.Cell(grd.ActiveCell.Row, MRP).Text = dr("MRP").ToString
            grd.Cell(grd.ActiveCell.Row, PRat).Text = dr("PRate").ToString
            grd.Cell(grd.ActiveCell.Row, CRat).Text = dr("CRate").ToString
            grd.Cell(grd.ActiveCell.Row, SRat).Text = dr("SRate").ToString
            grd.Cell(grd.ActiveCell.Row, PInc).Text = dr("PIncl").ToString
            grd.Cell(grd.ActiveCell.Row, SInc).Text = dr("SIncl").ToString
            grd.Cell(grd.ActiveCell.Row, Exp).Text = dr("Expiry").ToString
            grd.Cell(grd.ActiveCell.Row, Sze).Text = dr("Size").ToString
            grd.Cell(grd.ActiveCell.Row, Unt).Text = dr("Unit").ToString
            grd.Cell(grd.ActiveCell.Row, Rto).Text = dr("CRatio").ToString
            grd.Cell(grd.ActiveCell.Row, SUnt).Text = dr("SaleUnit").ToString
            grd.Cell(grd.ActiveCell.Row, bSU).Text = dr("blnSU").ToString
            ' Quantity defaults to 1. A weighed barcode replaces it with Val(Wt), so "54.32"
            ' becomes 54.32.
            grd.Cell(grd.ActiveCell.Row, Qty).Text = 1
            If WMFlag = True Then
                grd.Cell(grd.ActiveCell.Row, Qty).Text = Val(Wt)
                ' The short batch code replaces the scanned barcode in column 2. flgLoad is held
                ' True during the write so the CellChange it raises returns early, then it is
                ' restored to its previous value.
                Dim wasLoading As Boolean = flgLoad
                flgLoad = True
                grd.Cell(grd.ActiveCell.Row, 2).Text = BatchCode
                flgLoad = wasLoading
            End If
            ' The tax percent stays 0 unless the tax type is VAT. In that case a purchase return
            ' takes the item's PVAT and every other voucher takes VAT.
            grd.Cell(grd.ActiveCell.Row, TPer).Text = 0

            If cboTaxType.Text = "VAT" Then
                If ParentVoucher = "PurchaseReturn" Then
                    grd.Cell(grd.ActiveCell.Row, TPer).Text = dr("PVAT").ToString
                Else
                    grd.Cell(grd.ActiveCell.Row, TPer).Text = dr("VAT").ToString
                End If
            End If

            ' For a sales return with GSalesUnit on, the unit combo is cleared. It is refilled
            ' with both units only when blnSU is true, which also selects the sale unit and its
            ' rate SRate1.
            If ParentVoucher = "SalesReturn" Then
                If GSalesUnit Then
                    grd.ComboBox(Unt).Items.Clear()
                    If CBool(dr("blnSU")) = True Then
                        grd.ComboBox(Unt).Items.Add(dr("Unit").ToString)
                        grd.ComboBox(Unt).Items.Add(dr("SaleUnit").ToString)
                        grd.Cell(grd.ActiveCell.Row, Unt).Text = dr("SaleUnit").ToString
                        grd.Cell(grd.ActiveCell.Row, Rat).Text = dr("SRate1").ToString
                    End If
                End If
            End If

            Dim filterss As String = ""
            ' 27.03.2012 - Multi batch
            If MultiBatchRate And dr("BatchType").ToString = "MNF" Then
                filterss = " AND [MRP]=" & Convert.ToString(dr("MRP"), Globalization.CultureInfo.InvariantCulture) 'get batchcode of a MNF
            End If
            Dim strPurchase = ""
            If GSize Then strPurchase = " AND [Size]='" & Replace(dr("Size").ToString, "'", "''") & "'"
            ' Stock on hand is the sum of QtyIN - QtyOut + FreeQtyIN - FreeQtyOut for this cost
            ' center and batch. For example, 10 - 3 + 2 - 0 gives 9. The result is rounded to
            ' GQtyRound places and formatted with FixQFormat.
            lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [BatchCode]='" & Replace(BatchCode, "'", "''") & "'" & filterss & strPurchase), GQtyRound).ToString(FixQFormat)
            grd.Cell(grd.ActiveCell.Row, SOH).Text = lblSOH.Text
            Calculation(grd.ActiveCell.Row)
            ' Filling the last row adds a blank row, so there is always an empty line to focus for
            ' the next entry.
            If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            grd.Cell(grd.Rows - 1, 0).SetFocus()
        Next
    End Sub
    ''' <summary>
    ''' Advances RowIndex through dtVoucher and loads that voucher by its id in column 0, while
    ''' column 1 is shown in txt. Landing on the last row resets the form to a new entry right after
    ''' loading it. Every earlier row is kept in edit mode.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then Exit Sub
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            RowIndex += 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString

            RefID = CInt(Val(txt.Tag))
            LoadData(txt.Tag)
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            NewEntry()
        Else
            EditMode = True
        End If

    End Sub
End Class
