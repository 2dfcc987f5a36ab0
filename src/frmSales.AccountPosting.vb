Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the sales voucher's accounting entries to strSql as INSERT statements for tblAccounts,
    ''' one debit row and one credit row per posting, and does not run them. AccId is the AccountID
    ''' of the first row and goes up by one after every row. It is passed ByVal, so the caller does
    ''' not see how far it advanced. The result is False once the statements are built and True
    ''' after an exception has been shown.
    ''' </summary>
    Function VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccId As Integer) As Boolean
        ' The transaction time is the picker's date with the current clock time added. For
        ' example, a run at 14:05:09 gives that date at 14:05:09, whatever time the picker holds.
        Dim TrDate As Date = dtpDate.Value.Date
        TrDate = TrDate.AddHours(Now.Hour)
        TrDate = TrDate.AddMinutes(Now.Minute)
        TrDate = TrDate.AddSeconds(Now.Second)
        ' This text goes into the SQL as a quoted literal, so the database must accept the
        ' dd-MMM-yyyy HH:mm:ss form.
        Dim TrDateText As String = TrDate.ToString("dd-MMM-yyyy HH:mm:ss")
        Dim blErr As Boolean
        Dim TrID, LID As Integer
        Dim MOP As Short = 0

        Try
            Dim Particulars, Particulars1, Particulars2, Particulars3 As String
            Particulars = ""
            Particulars1 = ""
            Particulars2 = "To Sales,VAT Collected"
            Particulars3 = ""
            Dim LPar As String = ""
            ' Doubling single quotes keeps the text valid inside the quoted SQL literals below.
            ' The same is done for party and ledger names.
            Dim InvNo As String = txtInvNo.Text.Replace("'", "''")
            Dim Narr As String = txtNarration.Text.Replace("'", "''")

            ' MOP is 0 for the Cash, Card and Mixed modes and 1 for any other mode. It is written
            ' to the [Set] column of the sales, other-expense and tax debit rows, while every
            ' credit row uses 1.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                MOP = 0
            Else
                MOP = 1
            End If
            ' In the Cash, Card and Mixed modes the debit side is ledger 3. Otherwise it is the
            ' selected party, and an empty party selection throws here and is caught below.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                TrID = 3
            Else
                TrID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
            End If
            Particulars3 = "Sales"
            ' LPar is the text shown in Particulars1 of debit rows. It is the fixed account
            ' caption in the cash-type modes and the party name otherwise.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                LPar = Particulars3
            Else
                LPar = cboParty.Text.Replace("'", "''")
            End If

            ' Ledger 5 is the credit side of the main sales pair and of the bank pair.
            LID = 5
            ' Val gives 0 for blank or non-numeric label text, so a missing card or UPI amount
            ' counts as 0.
            Dim CreditCardAmount As Double = Val(lblCardAmount.Text) + Val(lblUPIAmount.Text)
            Dim CashAmount As Double = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text)
            ' In the Card and Mixed modes the card and UPI part is taken out of the cash pair and
            ' posted as the bank pair. For example, total 1180, tax 180, other expense 0, card 600
            ' and UPI 100 give 1180 - 180 - 0 - 700 = 300.
            If cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then CashAmount = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) - CreditCardAmount
            ' Only a zero amount skips this pair, so a negative result is still written.
            If CashAmount <> 0 Then
                Particulars1 = "INSERT INTO [tblAccounts] " _
                           & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                           & "[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                           & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "',"

                Particulars1 = Particulars1 & TrID & ",'Dr'," & LID & ",'To Sales','" & LPar & "'," & CashAmount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," _
                                            & ID & "," & MOP & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID _
                                            & ",'To Sales','False'" & ")"
                ' Each statement ends with a line break, and the pairs are added in this order:
                ' sales, bank, other expense, quick receipt and tax.
                strSql = strSql & Particulars1 & vbCrLf
                AccId = AccId + 1
                Particulars1 = "INSERT INTO [tblAccounts] " _
                          & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                          & "[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                          & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "'," & LID & ",'Cr'," _
                          & TrID & ",'To Sales','" & Particulars3 & "'," & CashAmount & "," _
                          & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                          & ID & ",'To Sales','False'" & ")"
                strSql = strSql & Particulars1 & vbCrLf
                AccId = AccId + 1
            End If
            ' The bank pair debits the ledger held in lblBankLedger.Tag and credits ledger 5. A
            ' Tag that is not numeric gives ledger 0 through Val.
            If cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                If CreditCardAmount > 0 Then
                    Dim BankLID As Integer = Val(lblBankLedger.Tag)
                    Dim BankLedger As String = lblBankLedger.Text.Replace("'", "''")
                    LID = 5
                    Particulars1 = "INSERT INTO [tblAccounts] " _
                       & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                       & "[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                       & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "'," & BankLID & ",'Dr'," _
                       & LID & ",'To Sales','" & BankLedger & "'," & CreditCardAmount & "," _
                       & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," & ID & ",0," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                       & ID & ",'To Sales','False'" & ")"
                    ' The bank debit row writes 0 to [Set] directly instead of MOP.
                    strSql = strSql & Particulars1 & vbCrLf
                    AccId = AccId + 1
                    Particulars1 = "INSERT INTO [tblAccounts] " _
                                & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                                & "[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                                & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "'," & LID & ",'Cr'," _
                                & BankLID & ",'To Sales','" & BankLedger & "'," & CreditCardAmount & "," _
                                & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                                & ID & ",'To Sales','False'" & ")"
                    strSql = strSql & Particulars1 & vbCrLf
                    AccId = AccId + 1
                End If
            End If
            ' The other-expense pair debits the sales debit side and credits the ledger in taxInc.
            ' Particulars3 is changed here and is still in effect for the quick receipt rows
            ' below.
            If Val(txtOtherExpense.Text) > 0 Then
                LID = taxInc
                Particulars3 = "OTHER EXPENSE"
                If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                    LPar = Particulars3
                Else
                    LPar = cboParty.Text.Replace("'", "''")
                End If
                Particulars1 = "INSERT INTO [tblAccounts] " _
                        & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                        & "[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                        & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "'," & TrID & ",'Dr'," _
                        & LID & ",'To Sales,Other Expense','" & LPar & "'," & Val(txtOtherExpense.Text) & "," _
                        & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," & ID & "," & MOP & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                        & ID & ",'To Sales','False'" & ")"
                strSql = strSql & Particulars1 & vbCrLf
                AccId = AccId + 1
                Particulars1 = "INSERT INTO [tblAccounts] " _
                    & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                    & "[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                    & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "'," & LID & ",'Cr'," _
                    & TrID & ",'To Sales,Other Expense','" & Particulars3 & "'," & Val(txtOtherExpense.Text) & "," _
                    & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                    & ID & ",'To Sales','False'" & ")"
                strSql = strSql & Particulars1 & vbCrLf
                AccId = AccId + 1
            End If
            ' A quick receipt is posted only in the Credit mode. Its column list leaves out
            ' VchTypeID and ParentVoucher and puts VchId second, so the values must follow that
            ' order.
            If Val(txtQuickReceipt.Text) > 0 And cboMOP.Text = "Credit" Then
                ' Here ledger 3 is debited and the party is credited, the reverse of the sales
                ' debit. LPar is the party name at this point because the mode is Credit.
                LID = 3
                Particulars1 = "INSERT INTO [tblAccounts] " _
                        & "([AccountID],[VchId],[VchNo],[TrType],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                        & "[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                        & "VALUES(" & AccId & "," & ID & ",'" & InvNo & "','" & VchType & "','" & TrDateText & "'," & LID & ",'Dr'," _
                        & TrID & ",'Quick Receipt','" & LPar & "'," & Val(txtQuickReceipt.Text) & "," _
                        & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "',0," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                        & ID & ",'To Sales','False'" & ")"
                strSql = strSql & Particulars1 & vbCrLf
                AccId = AccId + 1
                ' Particulars1 of this credit row takes the last Particulars3, which is Sales or
                ' OTHER EXPENSE depending on whether the other-expense pair was added.
                Particulars1 = "INSERT INTO [tblAccounts] " _
                        & "([AccountID],[VchId],[VchNo],[TrType],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                        & "[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                        & "VALUES(" & AccId & "," & ID & ",'" & InvNo & "','" & VchType & "','" & TrDateText & "'," & TrID & ",'Cr'," _
                        & LID & ",'Quick Receipt','" & Particulars3 & "'," & Val(txtQuickReceipt.Text) & "," _
                        & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                        & ID & ",'To Sales','False'" & ")"
                strSql = strSql & Particulars1 & vbCrLf
                AccId = AccId + 1
            End If
            ' The tax pair needs both the tax box ticked and a positive tax amount. It debits the
            ' sales debit side and credits the ledger in Ntxbl.
            If chkTax.Checked = True Then
                If Val(lblTaxAmt.Text) > 0 Then
                    Particulars3 = "VAT COLLECTED"
                    LPar = ""
                    If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                        LPar = Particulars3
                    Else
                        LPar = cboParty.Text.Replace("'", "''")
                    End If
                    LID = Ntxbl
                    ' The Particulars column of both tax rows uses Particulars2, the fixed caption
                    ' set at the start.
                    Particulars1 = "INSERT INTO [tblAccounts] " _
                            & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                            & "[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                            & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "'," & TrID & ",'Dr'," _
                            & LID & ",'" & Particulars2 & "','" & LPar & "'," & Val(lblTaxAmt.Text) & "," _
                            & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," & ID & "," & MOP & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                            & ID & ",'To Sales','False'" & ")"
                    strSql = strSql & Particulars1 & vbCrLf
                    AccId = AccId + 1
                    Particulars1 = "INSERT INTO [tblAccounts] " _
                            & "([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars]," _
                            & "[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " _
                            & "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDateText & "'," & LID & ",'Cr'," _
                            & TrID & ",'" & Particulars2 & "','" & Particulars3 & "'," & Val(lblTaxAmt.Text) & "," _
                            & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narr & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," _
                            & ID & ",'To Sales','False'" & ")"
                    strSql = strSql & Particulars1 & vbCrLf
                    AccId = AccId + 1
                End If
            End If
            ' blErr is not assigned in this function, so a run that reaches this point returns
            ' False.
            VoucherInsert = blErr
        Catch ex As Exception
            ' An error here, for example an empty salesman or cost centre selection, stops the
            ' build. Statements already added to strSql stay there.
            MsgBox(ex.Message)
            VoucherInsert = True
        End Try
    End Function

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        ' EditMode is cleared before NewEntry runs, so NewEntry already sees the new value if it
        ' reads it.
        EditMode = False
        NewEntry()
    End Sub

End Class
