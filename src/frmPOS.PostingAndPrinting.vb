Imports System.Drawing.Printing
Imports System.IO.StringReader
Imports System.Printing
Imports Key.Key
Imports System.Media

Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queues the account rows for one bill by appending INSERT statements to the shared strSql,
    ''' which SaveBill runs later in a single batch. Rows come in Dr/Cr pairs: the Dr row fills
    ''' AmountD, and the Cr row swaps the two ledger columns and fills AmountC. AccId is passed by
    ''' value, so each row's increment only numbers the rows within this call. On an exception, a
    ''' message is shown, and any statements already appended stay in strSql.
    ''' </summary>
    Public Sub VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccId As Integer)
        Dim AccVchDate As Date = dtpDate.Value.Date
        ' The picked date keeps the current time of day. For example, a picked date at 00:00
        ' posted at 09:05:30 becomes that date at 09:05:30, the same rule SaveBill uses for
        ' InvDate.
        AccVchDate = AccVchDate.AddHours(Now.Hour)
        AccVchDate = AccVchDate.AddMinutes(Now.Minute)
        AccVchDate = AccVchDate.AddSeconds(Now.Second)
        ' In the SQL as dd-MMM-yyyy with English month names, read alike on any machine (as the bill's date).
        Dim TrDate As String = AccVchDate.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Dim str As String
        Dim DrLID As Integer
        Dim CrLID As Integer
        Dim Set1 As Short = 0
        Try
            Dim DrClass As String = ""
            Dim drRemarks As String = "To Sales,VAT Collected"
            Dim Particulars As String = ""
            Dim Particulars1 As String = ""
            ' The Set column is 0 for Cash, Card and Mixed and 1 for any other mode text, such as
            ' Credit. Every Cr row below writes 1 regardless of mode.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                Set1 = 0
            Else
                Set1 = 1
            End If
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                ' Cash, Card and Mixed debit ledger 3. Other modes debit the party's ledger taken
                ' from the combo item that exactly matches the typed text. A name with no match
                ' gives index -1, the item lookup throws, and the Catch reports it before any row
                ' is queued.
                DrLID = 3
            Else
                DrLID = CType(cboParty.Items(cboParty.FindStringExact(cboParty.Text)), ValueDescriptionPair).Value
            End If
            Particulars = "Sales"
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                Particulars1 = Particulars
            Else
                Particulars1 = cboParty.Text
            End If
            CrLID = 5
            ' Card plus UPI is the part of the bill moved to the bank ledger. Blank labels count
            ' as 0 through Val.
            Dim CardBankAMT As Double = Val(lblCardAmount.Text) + Val(lblUPIAmount.Text)
            Dim CashAMT As Double = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text)
            ' Sales value is the total less tax and other expense. For Card and Mixed it also
            ' drops the card and UPI part. For example, total 1180, tax 180, card 600 and UPI 100
            ' leave 300 on the sales pair.
            If cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then CashAMT = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) - CardBankAMT
            str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & DrLID & ",'Dr'," & CrLID & ",'To Sales','" & Replace(Particulars1, "'", "''") & "'," & CashAMT & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & "," & Set1 & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
            strSql += str + vbNewLine
            ' Each row takes the next AccountID after the one before it, starting from the value
            ' SaveBill read from GetMaxID.
            AccId += 1
            ' The credit side always uses ledger 5 with the fixed text in Particulars, not the
            ' party name.
            str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & CrLID & ",'Cr'," & DrLID & ",'To Sales','" & Particulars & "'," & CashAMT & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
            strSql += str + vbNewLine
            AccId += 1
            If cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                ' The bank pair is written only when card plus UPI is above zero. It debits the
                ' ledger id held in lblBankLedger.Tag and credits ledger 5. In the example above,
                ' 700 is posted here, so sales and bank together make 1000, the total less tax.
                If CardBankAMT > 0 Then
                    Dim BankLedgerID As Integer = Val(lblBankLedger.Tag)
                    Dim CrLID1 As Integer = 5
                    str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & BankLedgerID & ",'Dr'," & CrLID1 & ",'To Sales','" & Replace(lblBankLedger.Text, "'", "''") & "'," & CardBankAMT & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",0," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql += str + vbNewLine
                    AccId += 1
                    str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & CrLID1 & ",'Cr'," & BankLedgerID & ",'To Sales','" & Replace(lblBankLedger.Text, "'", "''") & "'," & CardBankAMT & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql += str + vbNewLine
                    AccId += 1
                End If
            End If
            ' The tax pair is written only for tax type VAT with a tax amount above zero. It
            ' debits the same ledger as the sales pair and credits the ledger id held in TPer. For
            ' example, a Cash bill of 1180 with tax 180 debits ledger 3 with 1000 and then 180.
            If cboTaxType.Text = "VAT" Then
                If Val(lblTaxAmt.Text) > 0 Then
                    Particulars = "VAT COLLECTED"
                    If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                        Particulars1 = Particulars
                    Else
                        Particulars1 = cboParty.Text
                    End If
                    CrLID = TPer
                    str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & DrLID & ",'Dr'," & CrLID & ",'" & drRemarks & "','" & Replace(Particulars1, "'", "''") & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & "," & Set1 & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql += str + vbNewLine
                    AccId += 1
                    str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & CrLID & ",'Cr'," & DrLID & ",'" & drRemarks & "','" & Particulars & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                    strSql += str + vbNewLine
                    AccId += 1
                End If
            End If
            ' Other expense is queued as its own pair when above zero. It debits the same ledger
            ' as sales and credits the ledger id in ROL, so the debits for a Cash bill add up to
            ' the full total.
            If Val(txtOtherExpense.Text) > 0 Then
                CrLID = ROL
                Particulars = "OTHER EXPENSE"
                If cboMOP.Text = "Cash" Or cboMOP.Text = "Card" Or cboMOP.Text = "Mixed" Then
                    Particulars1 = Particulars
                Else
                    Particulars1 = cboParty.Text
                End If
                str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & DrLID & ",'Dr'," & CrLID & ",'To Sales,Other Expense','" & Replace(Particulars1, "'", "''") & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & "," & Set1 & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                strSql += str + vbNewLine
                AccId += 1
                str = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[VchTypeID],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "','" & VchType & "','" & ParentVoucher & "'," & VchTypeID & ",'" & TrDate & "'," & CrLID & ",'Cr'," & DrLID & ",'To Sales,Other Expense','" & Particulars & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales','False')"
                strSql += str + vbNewLine
                AccId += 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        NewEntry()
    End Sub
    ''' <summary>
    ''' Saves the chosen scheme under a key built from the voucher type, so each voucher type keeps
    ''' its own scheme. It then opens the matching designer as an MDI child of frmMain using the
    ''' form's default instance. Scheme text matching none of the three names opens nothing.
    ''' </summary>
    Private Sub btnPrintDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDesign.Click
        SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
        PrintScheme = cboPrintScheme.Text
        If cboPrintScheme.Text = "POS Print" Then
            frmPOSPrint.MdiParent = frmMain
            frmPOSPrint.LoadWindow(Me, "POSPrint", "")
            frmPOSPrint.Show()
            frmPOSPrint.Activate()
        End If
        If cboPrintScheme.Text = "Thermal Print" Then
            frmRollPrint.MdiParent = frmMain
            frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
            frmRollPrint.Show()
            frmRollPrint.Activate()
        End If
        If cboPrintScheme.Text = "Line Print" Then
            frmLinePrint.MdiParent = frmMain
            frmLinePrint.LoadWindow(Me)
            frmLinePrint.Show()
            frmLinePrint.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Replaces a setting by deleting its row and then inserting the new one, so the key ends with
    ''' a single row holding the new value. Each statement runs as its own ExecuteQuery call, and
    ''' failures are shown in a message box.
    ''' </summary>
    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([KeyName],[KeyValue]) VALUES ('" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub PrintPreview(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub
    ''' <summary>
    ''' A fresh print form is built for each preview and disposed right after. DoEvents lets pending
    ''' window messages run before the form is disposed. Line Print has no preview path and only
    ''' shows a message.
    ''' </summary>
    Public Sub PrintPreview()
        If cboPrintScheme.Text = "Thermal Print" Then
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
    Private Sub Print(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    ''' <summary>
    ''' Print follows the same pattern as PrintPreview, with a new form per call that is disposed
    ''' afterwards. Unlike preview, it also covers Line Print. Scheme text is compared exactly, so
    ''' any other text prints nothing.
    ''' </summary>
    Public Sub Print()
        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmPrint As New frmRollPrint
            frmPrint.LoadWindow(Me, "ThermalWSPrint", "")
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
        If cboPrintScheme.Text = "POS Print" Then
            Dim frmPrint As New frmPOSPrint
            frmPrint.LoadWindow(Me, "POSPrint", "")
            frmPrint.Print()
            Application.DoEvents()
            frmPrint.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Tax type, print options and printer are stored per voucher type under POSWindow_ plus
    ''' VchType. Salesman and counter go under the plain POSWindow key, which every voucher type
    ''' shares. Any exception is ignored, so a failed write leaves the earlier values.
    ''' </summary>
    Public Sub SaveWindow()
        Try
            SetRegValue("POSWindow_" & VchType, "TaxType", cboTaxType.Text)
            SetRegValue("POSWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("POSWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("POSWindow_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("POSWindow", "SalesMan", cboSalesMan.Text)
            SetRegValue("POSWindow", "Counter", cboCounter.Text)
        Catch ex As Exception
        End Try
    End Sub
End Class
