' Saves a cash-counter entry when the save toolbar button is clicked. It can first collect the
' payment split through a cash-desk dialog. It then inserts or updates the master row in tblSales
' and rebuilds the detail rows in tblCashCounterDetail from the summary grid, flagging each listed
' sale as processed. After that it posts the accounting voucher, writes a log line, optionally
' previews or prints, and resets the form. Every exit path clears the shared Savings flag, and all
' database work goes through obj.
Imports System.Data.OleDb
Imports System.Deployment.Application
Imports FlexCell
Imports Key

Imports Trader.mdlMain
Imports Trader.clsTaxType
Imports Newtonsoft.Json.Linq
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.UI
Imports QRCoder

Partial Public Class frmCashCounter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stops the save without writing anything when the cash desk is declined, an ID cannot be
    ''' obtained or the master statement fails; later steps run as plain statements and are not
    ''' rolled back.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Try
            ' For mixed payment, the cash-desk dialog receives the total and the current cash,
            ' card, balance and UPI amounts, and the save is abandoned unless isCashDesk is True
            ' after the dialog closes.
            If cboMOP.Text = "Mixed" Then
                Using objMOP As New frmCashDesk
                    objMOP.LoadWindow(Val(lblTotal.Text), EditMode, "Card", Me, Val(lblCash.Text), Val(lblCardAmount.Text), Val(lblBalance.Text), Val(lblUPIAmount.Text))
                    objMOP.ShowDialog()
                End Using
                If isCashDesk = False Then
                    Savings = False
                    Exit Sub
                End If
            End If
            ' The global GCashDesk switch also routes plain cash sales through the dialog; card
            ' and UPI are passed as 0 because only cash applies.
            If GCashDesk = True And cboMOP.Text = "Cash" Then
                Using objMOP As New frmCashDesk
                    objMOP.LoadWindow(Val(lblTotal.Text), EditMode, "Cash", Me, Val(lblCash.Text), 0, Val(lblBalance.Text), 0)
                    objMOP.ShowDialog()
                End Using
                If isCashDesk = False Then
                    Savings = False
                    Exit Sub
                End If
            End If

            Dim ID As Integer
            Dim Vch As Integer
            Dim strSQL As String
            Me.Cursor = Cursors.WaitCursor
            Dim blnFlag As Boolean = True
            ' Edit mode rewrites the existing row found by RefID but leaves InvNo, AN, voucher
            ' type, UserId and Date as first saved. Quotes in text are doubled for SQL, and
            ' numbers go through Val, so Val("12.5abc") gives 12.5 and an empty label gives 0. If
            ' a salesman, cost center or counter combo has no selection, DirectCast of Nothing
            ' makes .Value throw, and the outer Catch shows the message.
            If EditMode = True Then
                ID = RefID
                strSQL = "UPDATE [tblSales] SET " & _
                    "[InvDate] ='" & dtpDate.Value.Date & _
                    "',[MOP] ='" & Replace(cboMOP.Text, "'", "''") & _
                    "',[TaxType] ='VAT'" & _
                    ",[TaxMode]='<NA>'" & _
                    ",[LedgerId] =" & LID & _
                    ",[Party] ='" & Replace(LName, "'", "''") & "'" & _
                    ",[Qty]=" & Val(lblQty.Text) & _
                    ",[Free]=" & Val(lblFree.Text) & _
                    ",[DiscountPer]=" & Val(txtDisPer.Text) & _
                    ",[Discount] =" & Val(txtDiscount.Text) & _
                    ",[TaxAmt] =" & Val(lblTaxAmt.Text) & _
                    ",[GrossAmt] =" & Val(lblGrossAmt.Text) & _
                    ",[NetAmt] =" & Val(lblNetAmt.Text) & _
                    ",[BillAmt] =" & Val(lblTotal.Text) & _
                    ",[Cancelled] ='False' " & _
                    ",[OtherExpense] =" & Val(txtOtherExpense.Text) & _
                    ",[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "'" & _
                    ",[SalesManId] =" & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & _
                    ",[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & _
                    ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "'" & _
                    ",[CounterId]=" & DirectCast(cboCounter.SelectedItem, ValueDescriptionPair).Value & _
                    ",[Counter]='" & Replace(cboCounter.Text, "'", "''") & "'" & _
                    ",[TaxableAmt] =" & Val(lblTaxableAmt.Text) & _
                    " ,[NonTaxableAmt] = " & Val(lblNonTaxAmt.Text) & _
                    ",[ItemDiscount] =" & Val(lblItemDiscount.Text) & _
                    ",[Narration] ='" & Replace(txtNarration.Text, "'", "''") & "'" & _
                    ",[Address]='" & Replace(txtAddress.Text, "'", "''") & "'" & _
                    ",[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "'" & _
                    ",[RoundOff] =" & Val(txtRoundoff.Text) & _
                    ",[Amount] =" & Val(lblAmount.Text) & _
                    ",[Cash]=" & Val(lblCash.Text) & _
                    ",[CardAmount]=" & Val(lblCardAmount.Text) & _
                    ",[Balance]=" & Val(lblBalance.Text) & _
                    ",[BankLedgerId]=" & Val(lblBankLedger.Tag) & _
                    ",[BankLedger]='" & Replace(lblBankLedger.Text, "'", "''") & "'" & _
                    ",[UPIAmount]=" & Val(lblUPIAmount.Text) & _
                    ",[PayMethod]='" & Replace(lblPayMethod.Text, "'", "''") & "'" & _
                    " WHERE [InvId]=" & ID

            Else
                ' A result of 0 from GetMaxID is treated as failure, so nothing is written.
                ID = obj.GetMaxID("InvId", "tblSales")
                If ID = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                End If
                ' GetVchID gives the next number for this voucher type, where 0 means failure. A
                ' result of 1 is taken as the first voucher of the type, so the user may type a
                ' starting number instead. A cancelled or non-numeric answer fails the Integer
                ' conversion, the error is swallowed, and Vch stays 1.
                Vch = obj.GetVchID("AN", "tblSales", VchType)
                If Vch = 0 Then
                    Me.Cursor = Cursors.Default
                    Savings = False
                    Exit Sub
                Else
                    If Vch = 1 Then
                        Try
                            Vch = InputBox("Enter Starting Invoice No", "Invoice", "1")
                        Catch ex As Exception
                        End Try
                    End If
                    ' The shown invoice number is Prefix followed by the number, for example
                    ' Prefix "CC" and Vch 15 give "CC15", and this text is what goes into InvNo.
                    txtInvNo.Text = Prefix & Vch.ToString
                End If
                'Save Master
                strSQL = "INSERT INTO [tblSales] " & _
                    " ([InvId]," & _
                    "[InvNo]," & _
                    "[AN]," & _
                    "[InvDate]," & _
                    "[VchTypeID]," & _
                    "[VchType]," & _
                    "[ParentVoucher]," & _
                    "[MOP]," & _
                    "[TaxType]," & _
                    "[TaxMode]," & _
                    "[LedgerId],[Party]," & _
                    "[RefId]," & _
                    "[RefVch]," & _
                    "[PriceListId]," & _
                    "[PriceList]," & _
                    "[Qty]," & _
                    "[Free]," & _
                    "[DiscountPer]," & _
                    "[Discount]," & _
                    "[TaxAmt]," & _
                    "[GrossAmt]," & _
                    "[ItemDiscount]," & _
                    "[NetAmt]," & _
                    "[BillAmt]," & _
                    "[RoundOff]," & _
                    "[Amount]," & _
                    "[Cancelled]," & _
                    "[OtherExpense]," & _
                    "[SalesMan]," & _
                    "[SalesManId]," & _
                    "[CostCenterId]," & _
                    "[CostCenter]," & _
                    "[CounterId]," & _
                    "[Counter]," & _
                    "[TaxableAmt]," & _
                    "[NonTaxableAmt]," & _
                    "[ReceiptId]," & _
                    "[ReceiptAmt]," & _
                    "[Narration]," & _
                    "[Address]," & _
                    "[MobileNo]," & _
                    "[Cash]," & _
                    "[CardAmount]," & _
                    "[Balance]," & _
                    "[BankLedgerId]," & _
                    "[BankLedger]," & _
                    "[UPIAmount]," & _
                    "[PayMethod]," & _
                    "[CardScheme]," & _
                    "[UserId]," & _
                    "[Date]," & _
                    "[Processed])" & _
                    " VALUES " & _
                      "(" & ID & _
                      ",'" & Replace(txtInvNo.Text, "'", "''") & "'" & _
                      "," & Vch & _
                      ",'" & dtpDate.Value.Date & "'" & _
                      "," & VchTypeID & _
                      ",'" & Replace(VchType, "'", "''") & "'" & _
                      ",'" & Replace(ParentVoucher, "'", "''") & "'" & _
                      ",'" & Replace(cboMOP.Text, "'", "''") & "'" & _
                      "," & "'VAT'" & _
                      "," & "'<NA>'" & _
                      "," & LID & "," & "'" & Replace(LName, "'", "''") & "'" & _
                      "," & 0 & _
                      "," & "'None'" & _
                      "," & 0 & _
                      "," & "'<NONE>'" & _
                      "," & Val(lblQty.Text) & _
                      "," & Val(lblFree.Text) & _
                      "," & Val(txtDisPer.Text) & _
                      "," & Val(txtDiscount.Text) & _
                      "," & Val(lblTaxAmt.Text) & _
                      "," & Val(lblGrossAmt.Text) & _
                      "," & Val(lblItemDiscount.Text) & _
                      "," & Val(lblNetAmt.Text) & _
                      "," & Val(lblTotal.Text) & _
                      "," & Val(txtRoundoff.Text) & _
                      "," & Val(lblAmount.Text) & _
                      "," & "'" & "False" & "'" & _
                      "," & Val(txtOtherExpense.Text) & _
                      ",'" & Replace(cboSalesMan.Text, "'", "''") & "'" & _
                      "," & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & "," & _
                      DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCostCenter.Text, "'", "''") & "'" & "," & _
                      DirectCast(cboCounter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCounter.Text, "'", "''") & "'" & "," & _
                      "" & Val(lblTaxableAmt.Text) & _
                      "," & Val(lblNonTaxAmt.Text) & _
                      ",0,0" & _
                      ",'" & Replace(txtNarration.Text, "'", "''") & "'" & _
                      ",'" & Replace(txtAddress.Text, "'", "''") & "'" & _
                      ",'" & Replace(txtMobileNo.Text, "'", "''") & "'" & _
                      "," & Val(lblCash.Text) & _
                      "," & Val(lblCardAmount.Text) & _
                      "," & Val(lblBalance.Text) & _
                      "," & Val(lblBankLedger.Tag) & _
                      ",'" & Replace(lblBankLedger.Text, "'", "''") & "'" & _
                      "," & Val(lblUPIAmount.Text) & _
                      ",'" & Replace(lblPayMethod.Text, "'", "''") & "'" & _
                      ",'" & "" & "'" & _
                      "," & UserID & _
                      ",'" & Date.Now & "','" & "False" & "')"
            End If
            ' A failed master statement ends the save here, before any detail row is deleted or
            ' inserted.
            blnFlag = obj.SQLSingleQuery(strSQL)
            If blnFlag = False Then
                Savings = False
                Me.Cursor = Cursors.Default : Exit Sub
            End If
            If EditMode = True Then
                ' On edit, all old detail rows for this entry are removed and then rebuilt from
                ' the grid, so rows dropped from the grid do not remain in the table.
                strSQL = "DELETE FROM [tblCashCounterDetail] WHERE [InvId]=" & ID
                blnFlag = obj.SQLSingleQuery(strSQL)
            End If

            ' Rows run from 1 to Rows - 2, which skips row 0 and the grid's last row. Column 0
            ' holds the InvId of a collected sale and is stored as RefID. Columns 5 and 6 map to
            ' BillAmt and Counter in swapped order against the column list, and the tax and net
            ' columns are addressed through TTax and TNet.
            For i As Integer = 1 To grdSUM.Rows - 2
                strSQL = "INSERT INTO [tblCashCounterDetail] " & _
                      "([InvID],[RefID],[InvNo],[InvDate],[Party],[Counter],[BillAmt],[Narration],[Qty],[Free],[GrossAmt],[ItemDiscount],[Amount],[Taxable],[NonTaxable],[TaxAmt],[NetAmt])" & _
                      " VALUES " & _
                      "(" & ID & _
                      "," & Val(grdSUM.Cell(i, 0).Text) & _
                      ",'" & Replace(grdSUM.Cell(i, 2).Text, "'", "''") & "'" & _
                      ",'" & Replace(grdSUM.Cell(i, 3).Text, "'", "''") & "'" & _
                      ",'" & Replace(grdSUM.Cell(i, 4).Text, "'", "''") & "'" & _
                      ",'" & Replace(grdSUM.Cell(i, 6).Text, "'", "''") & "'" & _
                      "," & Val(grdSUM.Cell(i, 5).Text) & _
                      ",'" & Replace(grdSUM.Cell(i, 7).Text, "'", "''") & "'" & _
                      "," & Val(grdSUM.Cell(i, 8).Text) & _
                      "," & Val(grdSUM.Cell(i, 9).Text) & _
                      "," & Val(grdSUM.Cell(i, 10).Text) & _
                      "," & Val(grdSUM.Cell(i, 11).Text) & _
                      "," & Val(grdSUM.Cell(i, 12).Text) & _
                      "," & Val(grdSUM.Cell(i, 13).Text) & _
                      "," & Val(grdSUM.Cell(i, 14).Text) & _
                      "," & Val(grdSUM.Cell(i, TTax).Text) & _
                      "," & Val(grdSUM.Cell(i, TNet).Text) & _
                      ")"
                blnFlag = obj.SQLSingleQuery(strSQL)

                ' Each collected sale is flagged Processed = 'True' in tblSales by the InvId from
                ' column 0; new master rows start as 'False', and these flags are stored as text.
                obj.SQLSingleQuery("UPDATE [tblSales] " & _
                                  " SET [Processed] = 'True'" & _
                                  " WHERE [InvId] = " & Val(grdSUM.Cell(i, 0).Text))

            Next
            ' The next account ID is fetched after the details so that VoucherInsert can post the
            ' entry under it, and 0 again aborts with Savings cleared.
            Dim AccID As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
            If AccID = 0 Then
                Me.Cursor = Cursors.Default
                Savings = False
                Exit Sub
            End If
            ' VoucherInsert ties the ledger voucher to this entry's InvId and voucher type.
            VoucherInsert(ID, VchTypeID, AccID)
            If EditMode = True Then
                ' The log entry records the invoice number, date text and total exactly as shown
                ' on the form.
                obj.Log("EDIT", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            Else
                obj.Log("CREATE", VchType & " InvNo : " & txtInvNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            End If
            ' Printing has its own silent Try because the entry is already saved, so a print
            ' failure must not reach the outer message or skip the form reset.
            Try
                Application.DoEvents()
                Dim blnPrint As Boolean = True
                ' Preview runs on its own and does not affect whether a print follows.
                If chkPrintPreview.Checked = True Then
                    PrintPreview()
                End If
                ' When only auto-print is checked, blnPrint stays True and the bill prints without
                ' asking. When GPrintMessage is True, the Yes/No answer decides, even if
                ' auto-print is unchecked.
                If chkAutoPrint.Checked = True Or GPrintMessage = True Then
                    If GPrintMessage = True Then
                        If MsgBox("do you want to print this Bill", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            blnPrint = True
                        Else
                            blnPrint = False
                        End If
                    End If
                    If blnPrint = True Then Print()
                End If
            Catch ex As Exception
            End Try


            ' EditMode is cleared before the form is rebound and refreshed, so the next click
            ' inserts a new entry instead of updating this one.
            EditMode = False
            Bind()
            NewEntry()
            LoadList()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any unhandled error restores the cursor and shows only its message, and statements
            ' already run before the error stay written.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ' Savings is cleared on both the success and error paths, because the Exit Sub branches
        ' above each clear it themselves.
        Savings = False
    End Sub

End Class
