' Posts a batch POS sale to the accounts as SQL text, and handles the bill's print scheme,
' printing and saved window options. VoucherInsert turns the bill's totals into Dr/Cr pairs of
' INSERT rows on tblAccounts and appends them to the form's strSql. The caller must run strSql
' afterwards and supplies the first AccountID and the voucher ID. The print handlers choose
' frmRollPrint, frmPOSPrint or frmLinePrint by the exact text of cboPrintScheme, and
' btnPrintDesign_Click also stores that choice through SetSettings. SaveWindow stores checkbox and
' combo states under keys built from VchType.
Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a '...' SQL literal, so O'Neil becomes
    ''' O''Neil. Nothing is treated as an empty string.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        Return Replace(If(value, ""), "'", "''")
    End Function

    ''' <summary>
    ''' Appends the sale's ledger rows to strSql without running them. It returns False when every
    ''' step ran and True when an exception was caught. AccId is passed by value and raised by one
    ''' per row, so the caller's copy does not move. ID is written as both VchId and RefId. Each
    ''' posting is a pair with the same amount: the Dr row names the debit ledger in DrLID and the
    ''' credit ledger in CrLID, and the Cr row swaps them.
    ''' </summary>
    Public Function VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccId As Integer) As Boolean
        ' Keeps the day picked in dtpDate and adds the current clock time, so a day picked at
        ' 14:07:09 becomes that day at 14:07:09. Hour, minute and second each read the clock
        ' separately.
        Dim TrD As Date = dtpDate.Value.Date
        TrD = TrD.AddHours(Now.Hour)
        TrD = TrD.AddMinutes(Now.Minute)
        TrD = TrD.AddSeconds(Now.Second)
        ' In the SQL as dd-MMM-yyyy with English month names, read alike on any machine (as the bill's date).
        Dim TrDate As String = TrD.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Dim mobile As String
        Dim CRLID As Integer
        Dim drL As Integer
        Const SalesLid As Integer = 3
        Const SalesPer As Integer = 5
        Dim Rmk1 As String = ""
        Dim Rmk As String = ""
        Dim crR As String = "To Sales,VAT Collected"
        Dim drR As String = ""
        Dim ref As Short
        Try
            VoucherInsert = False
            ' Cash, Card and Mixed are the only counter modes. Any other mode is posted against
            ' the listed party of the name in cboParty, and a name not in the list throws into the Catch.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                ' ref becomes the Set value of the Dr rows, while the Cr rows always use 1.
                ref = 0
            Else
                ref = 1
            End If
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                ' Counter sales debit the fixed ledger SalesLid (3) instead of a party ledger.
                CRLID = SalesLid
            Else
                CRLID = CType(cboParty.Items(cboParty.FindStringExact(cboParty.Text)), ValueDescriptionPair).Value
            End If
            drR = "Sales"
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                ' mobile fills Particulars1 on the Dr rows. It is the posting's label for counter
                ' modes and the party name otherwise.
                mobile = drR
            Else
                mobile = cboParty.Text
            End If
            ' drL is the credit ledger of the sale pair. It is later reused for the other-expense
            ' and tax pairs.
            drL = SalesPer
            ' Val reads only the leading number of the text, so an empty or non-numeric box counts
            ' as 0.
            Dim CardPay As Double = Val(txtCardPay.Text) + Val(txtBankPay.Text)
            ' The net sale leaves out tax and other expense, which get their own pairs. Card and
            ' Mixed also take out the card and bank part. For example, a total of 1150 with tax 50
            ' and other expense 100 gives 1000, and with card 600 and bank 0 it gives 400.
            Dim drAmt As Double = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text)
            If cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                drAmt = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) - CardPay
            End If
            ' A zero net skips the pair, as when a card sale is paid in full by card. A negative
            ' net is still posted.
            If drAmt <> 0 Then
                Rmk1 = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "'," & VchTypeID & ",'" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & CRLID & ",'Dr'," & drL & ",'To Sales','" & SqlLiteral(mobile) & "'," & drAmt & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & "," & ref & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                strSql = strSql & Rmk1 & vbCrLf
                ' Each row takes the next AccountID, so the Dr and Cr rows of a pair are numbered
                ' one after the other.
                AccId = AccId + 1
                ' The Cr row always uses "Sales" as Particulars1 and Set 1, in every mode.
                Rmk = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "'," & VchTypeID & ",'" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & drL & ",'Cr'," & CRLID & ",'To Sales','" & SqlLiteral(drR) & "'," & drAmt & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                strSql = strSql & Rmk & vbCrLf
                AccId = AccId + 1
            End If

            If cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                ' The card pair debits the selected bank ledger and credits ledger 5 with card
                ' plus bank pay. It is only written for Card or Mixed, so in Cash mode the card
                ' and bank amounts stay inside the net sale.
                If CardPay > 0 Then
                    Dim BankLID As Integer = CType(cboBank.SelectedItem, ValueDescriptionPair).Value
                    Dim CardPerId As Integer = 5
                    Rmk1 = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "'," & VchTypeID & ",'" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & BankLID & ",'Dr'," & CardPerId & ",'To Sales','" & SqlLiteral(cboBank.Text) & "'," & CardPay & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & ",0," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql = strSql & Rmk1 & vbCrLf
                    AccId = AccId + 1
                    Rmk = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "'," & VchTypeID & ",'" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & CardPerId & ",'Cr'," & BankLID & ",'To Sales','" & SqlLiteral(cboBank.Text) & "'," & CardPay & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql = strSql & Rmk & vbCrLf
                    AccId = AccId + 1
                End If
            End If

            If Val(txtOtherExpense.Text) > 0 Then
                ' Other expense credits ledger TPer, while the debit stays on CRLID (the sales
                ' ledger or the party).
                drL = TPer
                drR = "OTHER EXPENSE"
                If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                    mobile = drR
                Else
                    mobile = cboParty.Text
                End If

                Rmk1 = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "'," & VchTypeID & ",'" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & CRLID & ",'Dr'," & drL & ",'To Sales,Other Expense','" & SqlLiteral(mobile) & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & "," & ref & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                strSql = strSql & Rmk1 & vbCrLf
                AccId = AccId + 1
                Rmk = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "'," & VchTypeID & ",'" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & drL & ",'Cr'," & CRLID & ",'To Sales,Other Expense','" & SqlLiteral(drR) & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                strSql = strSql & Rmk & vbCrLf
                AccId = AccId + 1
            End If
            ' The tax pair is written only when chkTax is checked and the tax is positive. It
            ' credits taxInc and uses crR as Particulars. These two inserts leave VchTypeID out of
            ' the column list.
            If chkTax.Checked = True Then
                If Val(lblTaxAmt.Text) > 0 Then
                    drR = "VAT COLLECTED"
                    If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                        mobile = drR
                    Else
                        mobile = cboParty.Text
                    End If
                    drL = taxInc
                    Rmk1 = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "','" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & CRLID & ",'Dr'," & drL & ",'" & SqlLiteral(crR) & "','" & SqlLiteral(mobile) & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & "," & ref & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql = strSql & Rmk1 & vbCrLf
                    AccId = AccId + 1
                    Rmk = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & SqlLiteral(txtInvNo.Text) & "','" & SqlLiteral(VchType) & "','" & SqlLiteral(ParentVoucher) & "','" & TrDate & "'," & drL & ",'Cr'," & CRLID & ",'" & SqlLiteral(crR) & "','" & SqlLiteral(drR) & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & SqlLiteral(txtNarration.Text) & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql = strSql & Rmk & vbCrLf
                    AccId = AccId + 1
                End If
            End If
        Catch ex As Exception
            ' Rows appended before the failure stay in strSql. After the message box, the True
            ' result is the only signal to the caller.
            MsgBox(ex.Message)
            VoucherInsert = True
        End Try
    End Function

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NewEntry()
    End Sub


    Private Sub btnPrintDesign_Click(sender As Object, e As EventArgs) Handles btnPrintDesign.Click
        ' The scheme is saved before any window opens, so it is stored even when the text matches
        ' none of the three schemes.
        SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        PrintScheme = cboPrintScheme.Text
        If cboPrintScheme.Text = "Thermal Print" Then
            ' Uses the form's default instance as an MDI child of frmMain. LoadWindow receives
            ' this form and a layout name.
            frmRollPrint.MdiParent = frmMain
            frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
            frmRollPrint.Show()
            frmRollPrint.Activate()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            frmPOSPrint.MdiParent = frmMain
            frmPOSPrint.LoadWindow(Me, "POSPrint", "")
            frmPOSPrint.Show()
            frmPOSPrint.Activate()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            frmLinePrint.MdiParent = frmMain
            frmLinePrint.LoadWindow(Me)
            frmLinePrint.Show()
            frmLinePrint.Activate()
        End If
    End Sub

    Public Sub SetSettings(KeyName As String, KeyValue As String)
        Try
            ' Deleting and then inserting keeps one row per key. The two statements run
            ' separately, so if the insert fails the old value is already gone and only a message
            ' shows.
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([KeyName],[KeyValue]) VALUES ('" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PrintPreview(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If cboPrintScheme.Text = "Thermal Print" Then
            ' Uses a fresh hidden instance each time and disposes of it afterwards. DoEvents lets
            ' pending window messages run before Dispose.
            Dim frmPrint As New frmRollPrint
            frmPrint.LoadWindow(Me, "ThermalWSPrint", "")
            frmPrint.PrintPreview()
            Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim frmPrint As New frmPOSPrint
            frmPrint.LoadWindow(Me, "POSPrint", "")
            frmPrint.PrintPreview()
            Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            MsgBox("Line Print has no Preview available")
        End If
    End Sub

    ''' <summary>
    ''' Follows the PrintPreview pattern, but Line Print prints here too. Scheme text outside the
    ''' three names prints nothing.
    ''' </summary>
    Private Sub Print()
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmPrint As New frmRollPrint
            frmPrint.LoadWindow(Me, "ThermalWSPrint", "")
            frmPrint.Print()
            Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "POS Print" Then
            Dim frmPrint As New frmPOSPrint
            frmPrint.LoadWindow(Me, "POSPrint", "")
            frmPrint.Print()
            Application.DoEvents()
            frmPrint.Dispose()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            Dim frmPrint As New frmLinePrint
            frmPrint.LoadWindow(Me)
            frmPrint.Print()
            Application.DoEvents()
            frmPrint.Dispose()
        End If
    End Sub

    Public Sub SaveWindow()
        ' Any error stops the remaining writes and is swallowed without a message.
        Try
            ' Per-type options are stored under "BatchPOS_" plus VchType, so each voucher type
            ' keeps its own. SalesMan and Counter go under the shared "BatchPOS" section.
            SetRegValue("BatchPOS_" & VchType, "TaxType", chkTax.Checked)
            SetRegValue("BatchPOS_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("BatchPOS_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("BatchPOS_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("BatchPOS", "SalesMan", cboSalesMan.Text)
            SetRegValue("BatchPOS", "Counter", cboCounter.Text)
            SetRegValue("BatchPOS_" & VchType, "BANK", cboBank.Text)
        Catch ex As Exception
        End Try
    End Sub

End Class
