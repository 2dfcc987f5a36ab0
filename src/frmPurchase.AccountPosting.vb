' Builds the ledger postings for a purchase voucher as SQL INSERT text and saves the purchase
' window's settings. VoucherInsert reads the form's controls and works out each amount. For every
' posting it appends a debit row and a mirrored credit row to the shared Me.strSql buffer,
' numbering the rows upward from the AccID it is given. It executes none of these statements. The
' New toolbar button clears EditMode before calling NewEntry, and SaveWindow stores the tax type,
' salesman, printing choices and two grid column widths through SetRegValue.
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ID is written as both VchId and RefId of every row. AccID is a local copy, so the numbering
    ''' it advances here is not seen by the caller. The statements are only added to Me.strSql, one
    ''' per line.
    ''' </summary>
    Public Sub VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccID As Integer)
        Dim d As DateTime
        d = dtpDate.Value.Date
        Dim Dr As Integer
        Dim Cr As Integer
        ' Keeps the day chosen in dtpDate and stamps it with the current clock time, so picking a
        ' day at 14:07:09 gives that day at 14:07:09; all rows of the voucher share this value.
        d = d.AddHours(Now.Hour)
        d = d.AddMinutes(Now.Minute)
        d = d.AddSeconds(Now.Second)
        Dim TrDetail1 As String = ""
        Dim TrDetail2 As String = ""
        Dim TrDetail3 As String = ""
        ' TaxType becomes the Set column of every credit row (0 for Cash, 1 for any other mode of
        ' payment); the debit rows always write Set as 1.
        Dim TaxType As Short = 0

        Try
            If cboMOP.Text = "Cash" Then
                TaxType = 0
            Else
                TaxType = 1
            End If
            TrDetail1 = "By Purchase,VAT Paid"
            ' For Cash the credit side is the fixed ledger value 3; otherwise it is the Value of
            ' the selected party. If no party is selected, reading Value throws, and the Catch at
            ' the end handles it.
            If cboMOP.Text = "Cash" Then
                Cr = 3
            Else
                Cr = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
            End If
            Dr = 6
            TrDetail2 = "PURCHASE"
            ' TrDetail3 labels the credit row. For Cash it repeats the posting's own caption;
            ' otherwise it is the party's name.
            If cboMOP.Text = "Cash" Then
                TrDetail3 = TrDetail2
            Else
                TrDetail3 = Replace(cboParty.Text, "'", "''")
            End If
            ' The main posting excludes tax, and when GIncludeExpense is set it also excludes
            ' other expense and freight. For example, total 1150, tax 150, other expense 20 and
            ' freight 30 give 950. Customs duty is never subtracted. Val returns 0 for blank or
            ' non-numeric text.
            Dim Amount As Double = Val(lblTotal.Text) - Val(lblTaxAmt.Text)
            If GIncludeExpense Then
                Amount = Amount - Val(txtOtherExpense.Text) - Val(txtFreightCharge.Text)
            End If
            ' Doubling single quotes lets the text sit inside the quoted SQL literals below
            ' without ending them early.
            Dim InvNo As String = Replace(txtInvNo.Text, "'", "''")
            Dim Narration As String = Replace(txtNarration.Text, "'", "''")
            Dim VchTypeText As String = Replace(Me.VchType, "'", "''")
            Dim ParentVoucherText As String = Replace(Me.ParentVoucher, "'", "''")
            ' Debit row: the amount goes to AmountD, DrLID is Dr and CrLID is Cr, with the posting
            ' caption as Particulars1.
            Dim strSql As String = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
            "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
            "VALUES(" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Dr & ",'Dr'," & Cr & ",'" & TrDetail1 & "','" & TrDetail2 & "'," & Amount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

            Me.strSql &= strSql & vbCrLf

            AccID = AccID + 1

            ' Credit row: the same data with DrLID and CrLID swapped, the amount in AmountC, the
            ' party or caption in Particulars1, and TaxType as Set.
            strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
            "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
            "VALUES(" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Cr & ",'Cr'," & Dr & ",'" & TrDetail1 & "','" & TrDetail3 & "'," & Amount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "'," & TaxType & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

            Me.strSql &= strSql & vbCrLf


            ' Each optional charge below adds one more debit/credit pair and uses the next two
            ' AccID values. Starting from 100 with only other expense present, the rows are
            ' numbered 100 and 101 for the purchase and 102 and 103 for the expense, leaving AccID
            ' at 104.
            AccID = AccID + 1
            If Val(txtOtherExpense.Text) > 0 Then
                ' Cr and Dr are reassigned only when ParentVoucher is "Purchase". For any other
                ' parent voucher, this pair reuses whatever Cr and Dr the previous pair left.
                If ParentVoucher = "Purchase" Then
                    If cboMOP.Text = "Cash" Then
                        Cr = 3
                    Else
                        Cr = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    ' TaxAmt is used as it stands here as the debit-side value.
                    Dr = TaxAmt
                End If
                TrDetail2 = "OTHER EXPENSE"
                If cboMOP.Text = "Cash" Then
                    TrDetail3 = TrDetail2
                Else
                    TrDetail3 = Replace(cboParty.Text, "'", "''")
                End If
                strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES (" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Dr & ",'Dr'," & Cr & ",'" & TrDetail1 & "','" & TrDetail2 & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

                Me.strSql &= strSql & vbCrLf

                AccID = AccID + 1

                strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES (" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Cr & ",'Cr'," & Dr & ",'" & TrDetail1 & "','" & TrDetail3 & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "'," & TaxType & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

                Me.strSql &= strSql & vbCrLf

                AccID = AccID + 1
            End If

            ' Freight follows the same pattern as other expense, with TPer as the debit-side value
            ' and the freight amount in both rows.
            If Val(txtFreightCharge.Text) > 0 Then
                If ParentVoucher = "Purchase" Then
                    If cboMOP.Text = "Cash" Then
                        Cr = 3
                    Else
                        Cr = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    Dr = TPer
                End If
                TrDetail2 = "FREIGHT CHARGES"
                If cboMOP.Text = "Cash" Then
                    TrDetail3 = TrDetail2
                Else
                    TrDetail3 = Replace(cboParty.Text, "'", "''")
                End If
                strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES (" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Dr & ",'Dr'," & Cr & ",'" & TrDetail1 & "','" & TrDetail2 & "'," & Val(txtFreightCharge.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"
                Me.strSql &= strSql & vbCrLf

                AccID = AccID + 1

                strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES (" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Cr & ",'Cr'," & Dr & ",'" & TrDetail1 & "','" & TrDetail3 & "'," & Val(txtFreightCharge.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "'," & TaxType & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

                Me.strSql &= strSql & vbCrLf

                AccID = AccID + 1
            End If

            ' Customs duty posts with the fixed debit-side value 33 but, unlike the two charges
            ' above, is never deducted from the main Amount.
            If Val(txtCustomsDuty.Text) > 0 Then
                If ParentVoucher = "Purchase" Then
                    If cboMOP.Text = "Cash" Then
                        Cr = 3
                    Else
                        Cr = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                    End If
                    Dr = 33
                End If
                TrDetail2 = "CUSTOMS DUTY"
                If cboMOP.Text = "Cash" Then
                    TrDetail3 = TrDetail2
                Else
                    TrDetail3 = Replace(cboParty.Text, "'", "''")
                End If

                strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES (" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Dr & ",'Dr'," & Cr & ",'" & TrDetail1 & "','" & TrDetail2 & "'," & Val(txtCustomsDuty.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"
                Me.strSql &= strSql & vbCrLf

                AccID = AccID + 1

                strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES (" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Cr & ",'Cr'," & Dr & ",'" & TrDetail1 & "','" & TrDetail3 & "'," & Val(txtCustomsDuty.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "'," & TaxType & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

                Me.strSql &= strSql & vbCrLf

                AccID = AccID + 1
            End If

            ' The tax pair is written only when the tax type reads "VAT" and the tax amount is
            ' positive. Cr is not reset here, so it keeps the value from the last pair written
            ' above.
            If cboTaxType.Text = "VAT" Then
                If Val(lblTaxAmt.Text) > 0 Then
                    Dr = txbl
                    TrDetail2 = "VAT PAID"
                    If cboMOP.Text = "Cash" Then
                        TrDetail3 = TrDetail2
                    Else
                        TrDetail3 = Replace(cboParty.Text, "'", "''")
                    End If

                    ' AccID is replaced by what obj.GetMaxID returns for tblAccounts, so the tax
                    ' rows do not continue the local numbering used by the earlier rows.
                    AccID = obj.GetMaxID("[AccountID]", "[tblAccounts]")
                    strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                    "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                    "VALUES(" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Dr & ",'Dr'," & Cr & ",'" & TrDetail1 & "','" & TrDetail2 & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

                    Me.strSql &= strSql & vbCrLf

                    AccID = AccID + 1

                    strSql = "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate]," & _
                    "[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                    "VALUES(" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchTypeText & "','" & ParentVoucherText & "','" & d & "'," & Cr & ",'Cr'," & Dr & ",'" & TrDetail1 & "','" & TrDetail3 & "'," & Val(lblTaxAmt.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Narration & "'," & TaxType & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'By Purchase','False')"

                    Me.strSql &= strSql & vbCrLf

                    AccID = AccID + 1
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a combo box with no selected item, only shows a message.
            ' Statements appended before the failure stay in Me.strSql.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtInvNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvNo.KeyDown
        ' Every key press in the invoice number box is passed to SetFocus along with its event
        ' data.
        SetFocus(e)
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' EditMode is cleared first, so NewEntry runs with the form already out of edit mode.
        EditMode = False
        NewEntry()
    End Sub

    Public Sub SaveWindow()
        ' Any error while saving settings is swallowed, and the rest of the settings after the
        ' failing one are not written.
        Try
            ' Most settings are keyed by voucher type, so each purchase variant remembers its own
            ' choices.
            SetRegValue("PurchaseWindow_" & VchType, "TaxType", cboTaxType.Text)
            ' The salesman is keyed by GCompanyCode instead, so one choice is shared by every
            ' voucher type of the company.
            SetRegValue("PurchaseWindow_" & GCompanyCode, "SalesMan", cboSalesMan.Text)
            SetRegValue("PurchaseWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("PurchaseWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("PurchaseWindow_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("PurchaseWindow_" & VchType, "BarcodePrint", chkBarcodePrint.Checked)
            SetRegValue("PurchaseWindow_" & VchType, "BarcodePrinter", cboBarcodePrinter.Text)
            ' Stores the current widths of the grid columns at indexes ICo and INa.
            SetRegValue("PurchaseWindow_" & VchType, "ICo", grd.Column(ICo).Width)
            SetRegValue("PurchaseWindow_" & VchType, "INa", grd.Column(INa).Width)
        Catch ex As Exception

        End Try
    End Sub


End Class
