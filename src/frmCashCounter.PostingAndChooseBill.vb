' Posts a cash-counter sale into tblAccounts as paired debit and credit rows, copies ticked bills
' from the list grid into the summary grid, and sizes the form's grids to the screen.
' VoucherInsert reads amounts, party, salesman and cost centre directly from the form's controls,
' so these must be filled and selected before it runs. It numbers rows from the AccId it is given
' and reports failure through its Boolean result. ChooseBill copies each ticked grdList row into
' grdSUM, adds the totals stored in tblSales, and calls LoadDetails and Summation once per bill.
' The Resize handler lays out the grids and group boxes from the form width.
Imports FlexCell
Partial Public Class frmCashCounter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True if any insert affects zero rows or an exception is raised, so False means every
    ''' row was written. AccId is the AccountID for the first row, and each later row takes the next
    ''' number, except the two tax rows.
    ''' </summary>
    Public Function VoucherInsert(ID As Integer, VchTypeID As Integer, AccId As Integer) As Boolean
        Dim d As Date
        ' Keeps the picked voucher date but adds the current time of day. For example, the 5th
        ' picked at 14:32:07 stores the 5th at 14:32:07. The value is later put into the SQL
        ' through VB's default Date-to-string conversion, so its format follows the current
        ' culture.
        d = dtpDate.Value.Date
        d = d.AddHours(Now().Hour)
        d = d.AddMinutes(Now().Minute)
        d = d.AddSeconds(Now().Second)
        Dim VchError As Boolean
        Dim FromID As Integer
        Dim SubID As Integer
        Dim toID As Short = 0
        Try
            Dim strQuery As String
            Dim Particulars As String = ""
            Dim SetOfAccounts As String = "To Sales,VAT Collected"
            Dim OfAccount As String = ""
            ' toID goes into the Set column of the debit rows: 0 for Cash or Mixed, 1 for any
            ' other mode.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
                toID = 0
            Else
                toID = 1
            End If
            ' Cash and Mixed sales debit fixed ledger 3. Other modes debit the selected party, so
            ' cboParty must then hold a ValueDescriptionPair.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
                FromID = 3
            Else
                FromID = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
            End If
            OfAccount = "Sales"
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
                Particulars = OfAccount
            Else
                Particulars = cboParty.Text
            End If

            ' Ledger 5 is credited by the sales pair and by the card pair below.
            SubID = 5

            ' The card portion comes from lblUPIAmount when the pay method is UPI, and from
            ' lblCardAmount otherwise. Val returns 0 for empty or non-numeric text.
            Dim CardAmount As Double = Val(lblCardAmount.Text)
            If lblPayMethod.Text = "UPI" Then
                CardAmount = Val(lblUPIAmount.Text)
            End If
            ' For example, a total of 1180 with tax 180 and no other expense gives 1000. In Mixed
            ' mode with 400 paid by card it becomes 600, because the card portion is posted as its
            ' own pair.
            Dim GrossAmount As Double = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text)
            If cboMOP.Text = "Mixed" Then
                GrossAmount = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) - CardAmount
            End If

            ' Debit row: FromID is Dr against SubID, with the amount in AmountD. Text fields have
            ' quotes doubled, and numbers are concatenated directly. VchId and RefId both receive
            ' ID. A salesman or cost centre with nothing selected throws here, and the Catch below
            ' turns that into True.
            strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & FromID & ",'Dr'," & SubID & ",'To Sales','" & Replace(Particulars, "'", "''") & "'," & GrossAmount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & "," & toID & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
            ' Every statement except the tax pair is also appended to strSql, one per line.
            strSql = strSql & strQuery & vbCrLf
            If obj.ExecuteQuery(strQuery) = 0 Then VchError = True

            AccId = AccId + 1
            ' Mirror credit row: the ledgers are swapped, the amount goes in AmountC, and Set is
            ' fixed at 1.
            strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & SubID & ",'Cr'," & FromID & ",'To Sales','" & OfAccount & "'," & GrossAmount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
            strSql = strSql & strQuery & vbCrLf
            If obj.ExecuteQuery(strQuery) = 0 Then VchError = True

            AccId = AccId + 1

            'Sales Register insert for Card Amount
            If cboMOP.Text = "Mixed" Then
                If CardAmount > 0 Then
                    ' The card pair debits the ledger stored in lblBankLedger.Tag against ledger
                    ' 5. Its debit row uses Set 0 whatever the mode.
                    Dim CardLedgerId As Integer = Val(lblBankLedger.Tag)
                    Dim Card As Integer = 5
                    strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & CardLedgerId & ",'Dr'," & Card & ",'To Sales','" & Replace(lblBankLedger.Text, "'", "''") & "'," & CardAmount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",0," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
                    strSql = strSql & strQuery & vbCrLf
                    If obj.ExecuteQuery(strQuery) = 0 Then VchError = True

                    AccId = AccId + 1
                    strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & Card & ",'Cr'," & CardLedgerId & ",'To Sales','" & Replace(lblBankLedger.Text, "'", "''") & "'," & CardAmount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
                    strSql = strSql & strQuery & vbCrLf
                    If obj.ExecuteQuery(strQuery) = 0 Then VchError = True

                    AccId = AccId + 1
                End If
            End If

            ' The other-expense pair uses the TaxAmt member as its contra ledger instead of 5. Its
            ' amount is txtOtherExpense.
            If Val(txtOtherExpense.Text) > 0 Then
                SubID = TaxAmt
                OfAccount = "OTHER EXPENSE"
                If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
                    Particulars = OfAccount
                Else
                    Particulars = cboParty.Text
                End If

                strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & FromID & ",'Dr'," & SubID & ",'To Sales,Other Expense','" & Replace(Particulars, "'", "''") & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & "," & toID & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
                strSql = strSql & strQuery & vbCrLf
                If obj.ExecuteQuery(strQuery) = 0 Then VchError = True

                AccId = AccId + 1
                strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & SubID & ",'Cr'," & FromID & ",'To Sales,Other Expense','" & OfAccount & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
                strSql = strSql & strQuery & vbCrLf
                If obj.ExecuteQuery(strQuery) = 0 Then VchError = True
                AccId = AccId + 1
            End If
            ' The tax pair uses ledger 22 and the lblTaxAmt amount. Its AccountIDs come from
            ' obj.GetMaxID before each insert rather than from the running AccId.
            If Val(lblTaxAmt.Text) > 0 Then
                OfAccount = "VAT COLLECTED"
                If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
                    Particulars = OfAccount
                Else
                    Particulars = cboParty.Text
                End If
                SubID = 22
                AccId = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & FromID & ",'Dr'," & SubID & ",'" & SetOfAccounts & "','" & Replace(Particulars, "'", "''") & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & "," & toID & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
                If obj.ExecuteQuery(strQuery) = 0 Then VchError = True
                AccId = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                strQuery = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId]) VALUES(" & AccId & ",'" & Replace(txtInvNo.Text, "'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & d & "'," & SubID & ",'Cr'," & FromID & ",'" & SetOfAccounts & "','" & OfAccount & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & ID & ",1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ")"
                If obj.ExecuteQuery(strQuery) = 0 Then VchError = True
            End If
            Return VchError
        Catch ex As Exception
            ' Shows the error and reports failure. Rows inserted before the exception are not
            ' removed here.
            MsgBox(ex.Message)
            Return True
        End Try
    End Function


    Private Sub btnChooseBill_Click(sender As Object, e As EventArgs) Handles btnChooseBill.Click
        ChooseBill()
    End Sub

    Public Sub ChooseBill()
        ' Setting Rows to 1 and then 2 drops every data row and leaves one blank row. The last row
        ' of grdSUM is always the one being filled.
        grdSUM.Rows = 1
        grdSUM.Rows = 2
        grd.Rows = 1
        grd.Rows = 2
        Dim R As Integer
        Dim strQuery As String
        Dim dt As DataTable

        ' Scans rows 1 to Rows-2, skipping header row 0 and the final row of grdList. A column 1
        ' value of "1" marks a ticked bill.
        For R = 1 To grdList.Rows - 2
            If grdList.Cell(R, 1).Text = "1" Then
                ' Copies columns 0 and 2 to 7 as they are. Column 0 holds the InvId used for the
                ' lookup and for LoadDetails.
                grdSUM.Cell(grdSUM.Rows - 1, 0).Text = grdList.Cell(R, 0).Text
                grdSUM.Cell(grdSUM.Rows - 1, 2).Text = grdList.Cell(R, 2).Text
                grdSUM.Cell(grdSUM.Rows - 1, 3).Text = grdList.Cell(R, 3).Text
                grdSUM.Cell(grdSUM.Rows - 1, 4).Text = grdList.Cell(R, 4).Text
                grdSUM.Cell(grdSUM.Rows - 1, 7).Text = grdList.Cell(R, 7).Text
                grdSUM.Cell(grdSUM.Rows - 1, 6).Text = grdList.Cell(R, 6).Text
                grdSUM.Cell(grdSUM.Rows - 1, 5).Text = grdList.Cell(R, 5).Text


                strQuery = "SELECT [InvId],[InvNo],[AN],[InvDate],[VchType],[ParentVoucher],[MOP],[TaxType],[TaxMode],[LedgerId],[Party] ,[RefId],[RefVch],[Qty],[Free],[GrossAmt],[ItemDiscount]" & _
                        " ,[Amount],[TaxableAmt],[NonTaxableAmt],[TaxAmt],[NetAmt],[DiscountPer],[Discount],[OtherExpense],[RoundOff],[BillAmt],[SalesManId],[SalesMan],[Narration],[Cancelled],[UserId],[Date]" & _
                        ",[Processed],[ReceiptAmt],[ReceiptId],[PriceListId],[PriceList],[Cash],[Balance],[CardAmount],[BankLedgerId],[BankLedger],[CostCenterId],[CostCenter],[CounterId],[Counter],[Address]" & _
                        ",[MobileNo],[VchTypeId],[CardScheme],[PayMethod],[UPIAmount] FROM [tblSales] WHERE [InvId]=" & Val(grdList.Cell(R, 0).Text)
                ' The row stays in the grid, and LoadDetails still runs, even if no tblSales
                ' record matches; the numeric columns are then left blank.
                dt = obj.GetDataTable(strQuery, False)
                For Each dr As DataRow In dt.Rows
                    With grdSUM
                        .Cell(grdSUM.Rows - 1, 8).Text = dr("Qty").ToString
                        .Cell(grdSUM.Rows - 1, 9).Text = dr("Free").ToString
                        .Cell(grdSUM.Rows - 1, 10).Text = dr("GrossAmt").ToString
                        .Cell(grdSUM.Rows - 1, 11).Text = dr("ItemDiscount").ToString
                        .Cell(grdSUM.Rows - 1, 12).Text = dr("Amount").ToString
                        .Cell(grdSUM.Rows - 1, 13).Text = dr("TaxableAmt").ToString
                        .Cell(grdSUM.Rows - 1, 14).Text = dr("NonTaxableAmt").ToString
                        ' The tax and net columns use the TTax and TNet indices rather than fixed
                        ' numbers.
                        .Cell(grdSUM.Rows - 1, TTax).Text = dr("TaxAmt").ToString
                        .Cell(grdSUM.Rows - 1, TNet).Text = dr("NetAmt").ToString
                    End With
                    ' LID and LName are overwritten for each bill, so after the loop they hold the
                    ' party of the last ticked bill.
                    LID = Val(dr("LedgerId"))
                    LName = dr("Party").ToString
                Next
                ' Adds a fresh blank row so the next bill is written below this one. Summation
                ' then runs after each bill, not once at the end.
                grdSUM.Rows = grdSUM.Rows + 1
                LoadDetails(Val(grdList.Cell(R, 0).Text))
                Summation()
            End If
        Next
    End Sub

    Private Sub frmCashCounter_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Layout is skipped while minimized.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        ' Width is the screen width minus 130, and the height is unchanged; for example, 1920
        ' gives 1790.
        Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - 30 - 100, Me.Height)
        ' grdList and TabControl1 take the form width minus TNet and 300. grdSUM fills the tab
        ' width less 10, and the two group boxes sit 280 from the right edge.
        grdList.Size = New System.Drawing.Size(Me.Width - TNet - 300, grdList.Size.Height)
        TabControl1.Size = New System.Drawing.Size(Me.Width - TNet - 300, TabControl1.Size.Height)
        grdSUM.Size = New System.Drawing.Size(TabControl1.Width - 10, grdSUM.Size.Height)
        gbSUM.Left = Me.Width - 280
        GroupBox1.Left = Me.Width - 280
        ' Centres on frmMain, shifted 60 left and 45 up. For example, with frmMain at 1920x1080
        ' and a 1790x700 form, Left is 960-895-60 = 5 and Top is 540-350-45 = 145.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
    End Sub
End Class
