' Posts the opening-stock entry into tblAccounts as double-entry voucher rows and keeps the form's
' layout and choices in the registry between sessions. VoucherInsert writes one debit row and one
' credit row for the net purchase amount, then another pair for VAT, other expense, freight and
' customs duty when each applies, all sharing the voucher ID, invoice number and timestamp.
' GetWindow restores the saved choices and SaveWindow writes them back, and SaveWindow runs when
' the form closes unless the user cancels. The toolbar buttons start a new entry or print
' barcodes.
Option Strict Off
Option Explicit On
Partial Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True if ExecuteQuery returned 0 for any insert, since blnVoucher is only ever set to
    ''' True and never reset; any exception, such as a missing combo selection, shows its message
    ''' and also returns True. ID is stored as VchId on every row, so all rows of one voucher can be
    ''' found by it.
    ''' </summary>
    Public Function VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer) As Boolean
        Dim blnVoucher As Boolean
        Dim dtmDate As Date
        ' The picker supplies only the day and the current clock supplies the time, so a picker
        ' day with the clock at 14:07:33 gives that day at 14:07:33.
        dtmDate = dtpDate.Value.Date
        dtmDate = dtmDate.AddHours(Now.Hour)
        dtmDate = dtmDate.AddMinutes(Now.Minute)
        dtmDate = dtmDate.AddSeconds(Now.Second)
        Dim strSQL As String
        Dim strParticulars, strParticulars1, strParticulars2 As String, lngParty As Integer
        Dim lngAcCode As Integer, intSet As Short
        Try
            ' intSet goes only into the Set column of each credit row; every debit row writes a
            ' literal 1 there instead.
            If cboMOP.Text = "Cash" Then  'For Out Flow of Money
                intSet = 0
            Else
                intSet = 1
            End If

            ' The same Particulars text is used on every row this method writes, whichever
            ' component the row is for.
            strParticulars = "By Purchase,VAT Paid"
            ' When ParentVoucher is not "Purchase", no block assigns lngParty or lngAcCode, so
            ' every row carries 0 for both ledger IDs.
            If ParentVoucher = "Purchase" Then
                'this voucher is like purchase
                If cboMOP.Text = "Cash" Then 'Cash Ac
                    lngParty = 3
                Else 'Party Ac
                    ' SelectedItem must be a ValueDescriptionPair; with no selection the cast
                    ' yields Nothing, reading Value throws, and the Catch returns True before any
                    ' further row is written.
                    lngParty = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                End If
                lngAcCode = 6 'Purchase A/c
            End If
            ' The debit row's Particulars1 holds the component label; the credit row holds that
            ' same label for cash and the party name otherwise.
            strParticulars1 = "PURCHASE"
            If cboMOP.Text = "Cash" Then
                strParticulars2 = strParticulars1
            Else
                strParticulars2 = cboParty.Text
            End If
            'Insert Main Data
            Dim maxid As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
            ' Debit row: DrLID is the account code, CrLID the party, and AmountD is the total less
            ' tax, so a total of 1180 with tax 180 posts 1000. Val reads only the leading number
            ' in each label, so non-numeric text counts as 0. The date is inserted as text in the
            ' Date's default string form.
            strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES(" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngAcCode & ",'" & "Dr" & "'," & lngParty & ",'" & strParticulars & "','" & strParticulars1 & "'," & Val(lblTotal.Text) - Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
            ' The ExecuteQuery result is only tested for 0; a different result leaves blnVoucher
            ' as it was and the method goes on to the next insert.
            If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
            ' GetMaxID is called again before each insert rather than adding 1 locally, so each
            ' row's AccountID is read after the previous row was written.
            maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
            ' Credit row mirrors the debit row with the two ledger columns swapped, the same
            ' amount in AmountC, and intSet in Set.
            strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES(" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngParty & ",'" & "Cr" & "'," & lngAcCode & ",'" & strParticulars & "','" & Replace(strParticulars2, "'", "''") & "'," & Val(lblTotal.Text) - Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & intSet & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
            If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True

            ' The VAT pair is written only when the tax type text is exactly "VAT", and it posts
            ' the lblTaxAmt value on both sides.
            If cboTaxType.Text = "VAT" Then
                If ParentVoucher = "Purchase" Then
                    'this voucher is like purchase
                    If cboMOP.Text = "Cash" Then  'Cash Ac
                        lngParty = 3
                    Else  'Party Ac
                        lngParty = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    lngAcCode = PInc ' VAT Paid A/c
                End If
                ' Each component block overwrites strParticulars1 and strParticulars2, so nothing
                ' from the previous pair carries into these rows.
                strParticulars1 = "VAT PAID"
                If cboMOP.Text = "Cash" Then
                    strParticulars2 = strParticulars1
                Else
                    strParticulars2 = cboParty.Text
                End If
                'Insert Tax Data
                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES(" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngAcCode & ",'" & "Dr" & "'," & lngParty & ",'" & strParticulars & "','" & strParticulars1 & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES(" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngParty & ",'" & "Cr" & "'," & lngAcCode & ",'" & strParticulars & "','" & Replace(strParticulars2, "'", "''") & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & intSet & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
            End If
            ' Zero, negative or non-numeric other expense skips this pair entirely; the freight
            ' and customs blocks below use the same test.
            If Val(txtOtherExpense.Text) > 0 Then
                If ParentVoucher = "Purchase" Then
                    'this voucher is like purchase
                    If cboMOP.Text = "Cash" Then  'Cash Ac
                        lngParty = 3
                    Else  'Party Ac
                        lngParty = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    lngAcCode = NBc 'Other Expense A/c
                End If
                strParticulars1 = "OTHER EXPENSE"
                If cboMOP.Text = "Cash" Then
                    strParticulars2 = strParticulars1
                Else
                    strParticulars2 = cboParty.Text
                End If
                'Insert Other Expense Data
                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                ' This pair's column list leaves out VchTypeID, so these two rows get no VchTypeID
                ' value, unlike every other pair.
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES (" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngAcCode & ",'" & "Dr" & "'," & lngParty & ",'" & strParticulars & "','" & strParticulars1 & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES (" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngParty & ",'" & "Cr" & "'," & lngAcCode & ",'" & strParticulars & "','" & Replace(strParticulars2, "'", "''") & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & intSet & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
            End If
            ' The freight pair is built exactly like the main pair, posting Val of the freight
            ' text on both sides.
            If Val(txtFreightCharge.Text) > 0 Then
                If ParentVoucher = "Purchase" Then
                    'this voucher is like purchase
                    If cboMOP.Text = "Cash" Then 'Cash Ac
                        lngParty = 3
                    Else  'Party Ac
                        lngParty = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    lngAcCode = 31 'Freight Charges A/c
                End If
                strParticulars1 = "FREIGHT CHARGES"
                If cboMOP.Text = "Cash" Then
                    strParticulars2 = strParticulars1
                Else
                    strParticulars2 = cboParty.Text
                End If
                'Insert freight charges Data

                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES (" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngAcCode & ",'" & "Dr" & "'," & lngParty & ",'" & strParticulars & "','" & strParticulars1 & "'," & Val(txtFreightCharge.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES (" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngParty & ",'" & "Cr" & "'," & lngAcCode & ",'" & strParticulars & "','" & Replace(strParticulars2, "'", "''") & "'," & Val(txtFreightCharge.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & intSet & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
            End If
            ' Customs duty follows the same pattern, posting Val of txtCustomsDuty on both sides.
            If Val(txtCustomsDuty.Text) > 0 Then
                'Insert Customs Duty Data
                If ParentVoucher = "Purchase" Then
                    'this voucher is like purchase
                    If cboMOP.Text = "Cash" Then 'Cash Ac
                        lngParty = 3
                    Else  'Party Ac
                        lngParty = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    lngAcCode = 33 'Customs Duty A/c
                End If
                strParticulars1 = "CUSTOMS DUTY"
                If cboMOP.Text = "Cash" Then
                    strParticulars2 = strParticulars1
                Else
                    strParticulars2 = cboParty.Text
                End If
                'insert customs duty
                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES (" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngAcCode & ",'" & "Dr" & "'," & lngParty & ",'" & strParticulars & "','" & strParticulars1 & "'," & Val(txtCustomsDuty.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
                maxid = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strSQL = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId]) VALUES (" & maxid & "," & ID & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtmDate & "'," & lngParty & ",'" & "Cr" & "'," & lngAcCode & ",'" & strParticulars & "','" & Replace(strParticulars2, "'", "''") & "'," & Val(txtCustomsDuty.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & intSet & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ")"
                If obj.ExecuteQuery(strSQL) = 0 Then blnVoucher = True
            End If
            ' A row that fails partway leaves the rows already inserted in place, because the
            ' inserts run one by one with no enclosing transaction.
            Return blnVoucher
        Catch ex As Exception
            MsgBox(ex.Message)
            Return True
        End Try
    End Function

    Private Sub txtInvNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvNo.KeyDown
        ' Every key press in the invoice number box goes to SetFocus with its event arguments.
        SetFocus(e)
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' EditMode is cleared before NewEntry runs, so the closing prompt in
        ' frmPurchase_FormClosing applies to the new entry.
        EditMode = False
        NewEntry()
    End Sub

    ''' <summary>
    ''' Values are stored as strings under "OpeningStockWindow_" plus VchType, so each voucher type
    ''' keeps its own settings; SalesMan alone uses the plain key and is shared across all types.
    ''' Any registry error is swallowed and the remaining writes are skipped.
    ''' </summary>
    Public Sub SaveWindow()
        Try
            ' The tax type saved here is what GetWindow restores into cboTaxType, which decides
            ' whether VoucherInsert writes the VAT pair.
            Call SetRegValue("OpeningStockWindow_" & VchType, "TaxType", cboTaxType.Text)
            Call SetRegValue("OpeningStockWindow_" & VchType, "AutoPrint", CStr(chkAutoPrint.Checked))
            Call SetRegValue("OpeningStockWindow_" & VchType, "Printer", cboPrinter.Text)
            Call SetRegValue("OpeningStockWindow", "SalesMan", cboSalesMan.Text)
            ' Only the widths of grid columns 2 and 3 are persisted; other columns keep their
            ' default widths.
            Call SetRegValue("OpeningStockWindow_" & VchType, "ICo", CStr(grd.Column(2).Width))
            Call SetRegValue("OpeningStockWindow_" & VchType, "INa", CStr(grd.Column(3).Width))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' An empty stored value leaves the corresponding control unchanged. The order matters because
    ''' one failure jumps to the empty Catch and skips every later read.
    ''' </summary>
    Public Sub GetWindow()
        Dim strValue As String = ""
        Try
            strValue = CType(GetRegValue("OpeningStockWindow_" & VchType, "Printer"), String)
            If strValue <> "" Then
                cboPrinter.Text = strValue
            End If
            strValue = CType(GetRegValue("OpeningStockWindow_" & VchType, "AutoPrint"), String)
            If strValue <> "" Then
                ' SaveWindow stores this value with CStr, producing "True" or "False", which CType
                ' converts back to a Boolean.
                chkAutoPrint.Checked = CType(strValue, Boolean)
            End If
            strValue = CType(GetRegValue("OpeningStockWindow_" & VchType, "TaxType"), String)
            If strValue <> "" Then
                cboTaxType.Text = strValue
            End If
            strValue = CType(GetRegValue("OpeningStockWindow", "SalesMan"), String)
            If strValue <> "" Then
                cboSalesMan.Text = strValue
            End If
            ' These width reads have no empty check, so on a first run the empty value fails
            ' conversion to Short and the Catch skips both widths, leaving the defaults.
            grd.Column(2).Width = CType(GetRegValue("OpeningStockWindow_" & VchType, "ICo"), Short)
            grd.Column(3).Width = CType(GetRegValue("OpeningStockWindow_" & VchType, "INa"), Short)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmPurchase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The prompt appears only for a grid with more than two rows outside edit mode; both
        ' conditions are evaluated because And does not short-circuit.
        If grd.Rows > 2 And EditMode = False Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                ' Cancelling the close exits before SaveWindow, so choices are saved only when the
                ' form actually closes.
                e.Cancel = True
                Exit Sub
            End If
        End If
        SaveWindow()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' The print button runs the barcode print routine only; this handler does not post or save
        ' anything.
        BarcodePrint()
    End Sub

End Class
