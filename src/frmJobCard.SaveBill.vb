' Saves a job card from the form's grid and header fields. SaveBill checks connectivity,
' permissions and input, optionally merges duplicate rows with Summarize, and recalculates every
' row through BillValidate. It then collects the header UPDATE or INSERT, the detail DELETE and
' the row INSERTs into strSql and runs them as one batch. After a successful save it logs, prints
' and resets the form. LoadWindow must set the voucher type, parent voucher, edit mode and record
' id before SaveBill runs, because SaveBill reads them. SendWA stores values in form fields for
' the bwWA worker to read.
Imports System.ComponentModel
Imports System.Math
Imports QRCoder
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Web

Partial Public Class frmJobCard
    Inherits Form

#Region "Save Section"
    Public Sub SaveBill()
        ' Only a client install checks the network and the server, so a server machine goes
        ' straight to the checks below.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then MsgBox("Network failure !!!; Check your network cable or Wi-Fi", vbExclamation) : Exit Sub
            Dim C As New CT
            If C.ServerTest = False Then MsgBox("Server is not Responding !!!" & vbCrLf & "1.Check your Network (Cable or Wi-Fi)" & vbCrLf & "2.Check your Server Computer is Active" & vbCrLf & "3.Make sure SQL Server is running", vbInformation) : Exit Sub
        End If
        ' Savings marks a save in progress. Each early exit below clears it, and so does the final
        ' line after the Try.
        Savings = True

        'Check Write Permission
        If EditMode = True Then
            ' Permission code 2 is checked when editing and 1 when creating, each against VchType.
            If CheckPermission(VchType, 2) = False Then
                Savings = False
                Exit Sub
            End If
        Else
            If CheckPermission(VchType, 1) = False Then
                Savings = False
                Exit Sub
            End If
        End If
        'Voucher No Validation
        If txtJCNo.Text = "" Then MsgBox("Please enter a valid Job Card No", vbInformation) : Savings = False : Exit Sub
        'Party Validation
        If cboParty.Text = "" Then MsgBox("You must select a Party for Job Card", vbInformation) : Savings = False : Exit Sub
        'Job Title Validation
        If cboJobTitle.Text = "" Then MsgBox("You must enter Job Title/Description", vbInformation) : Savings = False : Exit Sub
        ' A blank advisor is replaced with "<DEFAULT>" rather than rejected.
        If cboServiceAdvisor.Text.Trim = "" Then cboServiceAdvisor.Text = "<DEFAULT>"
        'Grid Validation
        Dim Barch As Boolean
        Dim Testing, PVal, ExpCheck As Boolean
        ' Every grid loop here runs from row 1 to Rows - 2, so it skips row 0 and the last grid
        ' row.
        For R = 1 To grd.Rows - 2
            If BarCode = True Then
                If grd.Cell(R, 2).Text = "" Then Barch = True
            End If
            ' A row fails only when Qty (column 9) and Free are both zero, so a row with only free
            ' quantity passes.
            If Val(grd.Cell(R, 9).Text) + Val(grd.Cell(R, Free).Text) = 0 Then Testing = True
            ' Column 3 holds the ItemId that is saved below, so zero means no item was picked for
            ' that row.
            If Val(grd.Cell(R, 3).Text) = 0 Then PVal = True
            If grd.Cell(R, Exp).Text = "True" And Trim(grd.Cell(R, EXD).Text) = "" Then ExpCheck = True
        Next
        ' Only the first failing rule is reported, in this order: batch code, then quantity, then
        ' item.
        If Barch = True Then MsgBox("You should enter Batch Code") : Savings = False : Exit Sub
        If Testing = True Then MsgBox("Qty should be greater than zero") : Savings = False : Exit Sub
        If PVal = True Then MsgBox("Select Items Propertly") : Savings = False : Exit Sub
        'Negative Stock Validation
        For R = 1 To grd.Rows - 2
            ' The negative stock block applies only to new entries that did not come from a
            ' Quotation or SalesOrder. Example: stock on hand 5 and Qty 7 gives -2, so a STOCK
            ' ITEM row is refused and its row number is reported.
            If GBlockNegativeStock = True And EditMode = False And ParentVoucher <> "Quotation" And ParentVoucher <> "SalesOrder" Then
                If (Val(grd.Cell(R, SOH).Text) - Val(grd.Cell(R, 9).Text) < 0) And grd.Cell(R, ItTp).Text = "STOCK ITEM" Then MsgBox("Negative Stock is not allowed;Item Name ='" & grd.Cell(R, 5).Text & "' Serial No:" & R.ToString) : Savings = False : Exit Sub
            End If
        Next
        '=============== ASSIGN CSENTRE =============
        Dim CCId As Integer = CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value
        ' By default the cost center comes from the combo's selected pair and its text.
        Dim CCName As String = cboCostCenter.Text
        ' For the ONLINE role with GLockCostCenter set, the fixed CostCenterId and CostCenter
        ' replace the combo's selection.
        If Role = "ONLINE" Then
            If GLockCostCenter = True Then CCId = CostCenterId : CCName = CostCenter
        End If
        ' Merging runs before BillValidate, so the rows left after merging are recalculated before
        ' their values are written.
        If GSummarizeInvoice = True Then Summarize()
        BillValidate() 'Validate before save
        Try
            '================ GET PARTY ID ============
            Dim LedgerId As Integer
            Dim Party As String
            If cboParty.Text = "" Then
                LedgerId = 100 : Party = "<GENERAL CUSTOMER>"
            Else
                ' The typed name is looked up in tblLedger. If it exists, the ID is taken from the
                ' combo's selected pair, not from the query. Otherwise ledger 100 is used and the
                ' typed name is kept as Party.
                If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(cboParty.Text, "'", "''") & "'") = True Then LedgerId = CType(cboParty.SelectedItem, ValueDescriptionPair).Value : Party = cboParty.Text Else LedgerId = 100 : Party = cboParty.Text
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim a As String
            Dim JobCardId As Integer
            Dim SN As Boolean = True
            '=============  SAVE MODULE ====================
            If EditMode = True Then
                ' Editing targets the record id that LoadWindow stored.
                JobCardId = Me.RefId
                ' Cancelled is written as False on every edit. Single quotes in text are doubled
                ' so each value stays inside its SQL literal.
                a = "UPDATE [tblJobCard] SET [JCDate] ='" & dtpJCDate.Value & "',[JobTitle]='" & Replace(cboJobTitle.Text, "'", "''") & "',[LedgerId] =" & LedgerId & ",[Party] ='" & Replace(Party, "'", "''") & "',[ServiceItem]='" & Replace(txtServiceItem.Text, "'", "''") & "',[RegistrationNo]='" & Replace(txtRegistrationNo.Text, "'", "''") & "',[MeterReading]='" & Replace(txtMeterReading.Text, "'", "''") & "',[Fuel]='" & Replace(txtFuel.Text, "'", "''") & "',[DeliveryDate]='" & dtpDeliveryDate.Value & "',[Complaints]='" & Replace(txtComplaints.Text, "'", "''") & "',[Remarks]='" & Replace(txtRemarks.Text, "'", "''") & "',[Qty]=" & Val(lblQty.Text) & ",[Free]=" & Val(lblFree.Text) & ",[GrossAmt]=" & Val(lblGrossAmt.Text) & ",[DiscountPer]=" & Val(txtDisPer.Text) & ",[Discount] =" & Val(txtDiscount.Text) & ",[BillAmt] =" & Val(lblTotal.Text) & ",[Cancelled] ='" & False & "',[OtherExpense] =" & Val(txtOtherExpense.Text) & ",[ServiceAdvisor] ='" & Replace(cboServiceAdvisor.Text, "'", "''") & "',[ServiceAdvisorId] =" & CType(cboServiceAdvisor.SelectedItem, ValueDescriptionPair).Value & ",[Technician] ='" & Replace(cboTechnician.Text, "'", "''") & "',[TechnicianId] =" & CType(cboTechnician.SelectedItem, ValueDescriptionPair).Value & ",[CostCenterId]=" & CCId & ",[CostCenter]='" & Replace(CCName, "'", "''") & "'" & ",[ItemDiscount] =" & Val(lblItemDiscount.Text) & ",[Narration] ='" & Replace(txtNarration.Text, "'", "''") & "',[Address]='" & Replace(txtAddress.Text, "'", "''") & "',[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "',[PartyGSTIN]='" & Replace(txtPartyGSTIN.Text, "'", "''") & "'" & ",[RoundOff] =" & Val(txtRoundOff.Text) & ",[Amount] =" & Val(lblAmount.Text) & " WHERE [JCId]=" & JobCardId
                ' The statement is only appended here. Nothing reaches the database until the
                ' whole batch runs after the detail rows.
                strSql = strSql & a & vbCrLf
            Else
                '============ AUTO ID AND VCH NO ==========
                JobCardId = obj.GetMaxID("JCId", "tblJobCard") : If JobCardId = 0 Then Me.Cursor = Cursors.Default : Savings = False : Exit Sub
                ' Zero from either ID call stops the save without touching the database.
                Dim autoNo As Integer = obj.GetVchID("AN", "tblJobCard", VchType) : If autoNo = 0 Then Me.Cursor = Cursors.Default : Savings = False : Exit Sub
                ' When the next number comes back as 1, the user may type a starting number.
                ' Cancelling or entering non-numeric text makes CInt throw, the exception is
                ' swallowed, and the number stays 1.
                If autoNo = 1 Then
                    Try
                        autoNo = CInt(InputBox("Enter Starting Job Card No", "Job Card", "1"))
                    Catch ex As Exception
                    End Try
                End If
                ''======================== NEW VCH NO ====================
                txtJCNo.Text = Prefix & autoNo.ToString
                ' These steps keep the chosen day but stamp the current time. Example: any time on
                ' the picked day becomes 14:05:30 on that day if that is now.
                dtpJCDate.Value = dtpJCDate.Value.Date
                dtpJCDate.Value = dtpJCDate.Value.AddHours(Now.Hour)
                dtpJCDate.Value = dtpJCDate.Value.AddMinutes(Now.Minute)
                dtpJCDate.Value = dtpJCDate.Value.AddSeconds(Now.Second)
                ' A new record gets UserId, the current moment in Date, and Cancelled and
                ' Processed set to False. The UPDATE above never writes Processed.
                a = "INSERT INTO [tblJobCard] ([JCId],[JCNo],[AN],[JCDate],[VchTypeID],[VchType],[ParentVoucher],[JobTitle],[LedgerId],[Party],[ServiceItem],[RegistrationNo],[MeterReading],[Fuel],[DeliveryDate],[Complaints],[Remarks],[Qty],[Free],[GrossAmt],[DiscountPer],[Discount],[ItemDiscount],[BillAmt],[RoundOff],[Amount],[OtherExpense],[ServiceAdvisor],[ServiceAdvisorId],[Technician],[TechnicianId],[CostCenterId],[CostCenter],[Narration],[Address],[MobileNo],[PartyGSTIN],[UserId],[Date],[Cancelled],[Processed]) VALUES (" & JobCardId & ",'" & txtJCNo.Text & "'," & autoNo & ",'" & dtpJCDate.Value & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & Replace(cboJobTitle.Text, "'", "''") & "'," & LedgerId & ",'" & Replace(Party, "'", "''") & "','" & Replace(txtServiceItem.Text, "'", "''") & "','" & Replace(txtRegistrationNo.Text, "'", "''") & "','" & Replace(txtMeterReading.Text, "'", "''") & "','" & Replace(txtFuel.Text, "'", "''") & "','" & dtpDeliveryDate.Value & "','" & Replace(txtComplaints.Text, "'", "''") & "','" & Replace(txtRemarks.Text, "'", "''") & "'," & Val(lblQty.Text) & "," & Val(lblFree.Text) & "," & Val(lblGrossAmt.Text) & "," & Val(txtDisPer.Text) & "," & Val(txtDiscount.Text) & "," & Val(lblItemDiscount.Text) & "," & Val(lblTotal.Text) & "," & Val(txtRoundOff.Text) & "," & Val(lblAmount.Text) & "," & Val(txtOtherExpense.Text) & ",'" & Replace(cboServiceAdvisor.Text, "'", "''") & "'," & CType(cboServiceAdvisor.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboTechnician.Text, "'", "''") & "'," & CType(cboTechnician.SelectedItem, ValueDescriptionPair).Value & "," & CCId & ",'" & Replace(CCName, "'", "''") & "'" & ",'" & Replace(txtNarration.Text, "'", "''") & "','" & Replace(txtAddress.Text, "'", "''") & "','" & Replace(txtMobileNo.Text, "'", "''") & "','" & Replace(txtPartyGSTIN.Text, "'", "''") & "'" & "," & UserID & ",'" & Date.Now & "','" & False & "','" & False & "')"
                strSql = strSql & a & vbCrLf
            End If
            '=== DELETING ROWS ===
            If EditMode = True Then
                ' Edits replace all detail rows: the old ones are deleted and every grid row is
                ' inserted again.
                a = "DELETE FROM [tblJobCardDetails] WHERE [JCId]=" & JobCardId
                strSql = strSql & a & vbCrLf
            End If
            '=== MAIN GRID BUILDING ===
            For R = 1 To grd.Rows - 2
                ' SlNo is the grid row number. ItemCode, ItemName and Description use N'' literals
                ' so Unicode text is kept. Numeric cells go through Val, so blank or non-numeric
                ' cells are stored as 0.
                a = "INSERT INTO [tblJobCardDetails]([JCId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[SerialNo],[Description],[Qty],[Free],[Rate],[PRate],[CRate],[MRP],[GrossAmt],[ItemDiscountPer],[ItemDiscount],[ExpDate],[Amount],[blnExp],[ItemType],[Unit]) VALUES(" & JobCardId & "," & R & "," & Val(grd.Cell(R, 1).Text) & ",'" & Replace(grd.Cell(R, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(R, 2).Text, "'", "''") & "'," & Val(grd.Cell(R, 3).Text) & ",N'" & Replace(grd.Cell(R, 4).Text, "'", "''") & "',N'" & Replace(grd.Cell(R, 5).Text, "'", "''") & "','" & Replace(grd.Cell(R, 6).Text, "'", "''") & "',N'" & Replace(grd.Cell(R, Des).Text, "'", "''") & "'," & Val(grd.Cell(R, 9).Text) & "," & Val(grd.Cell(R, Free).Text) & "," & Val(grd.Cell(R, Rat).Text) & "," & Val(grd.Cell(R, PRat).Text) & "," & Val(grd.Cell(R, 8).Text) & "," & Val(grd.Cell(R, 7).Text) & "," & Val(grd.Cell(R, groAmt).Text) & "," & Val(grd.Cell(R, DisPer).Text) & "," & Val(grd.Cell(R, 16).Text) & ",'" & Replace(grd.Cell(R, EXD).Text, "'", "''") & "'," & Val(grd.Cell(R, Amt).Text) & ",'" & Replace(grd.Cell(R, Exp).Text, "'", "''") & "','" & Replace(grd.Cell(R, ItTp).Text, "'", "''") & "','" & Replace(grd.Cell(R, Unt).Text, "'", "''") & "')"
                strSql = strSql & a & vbCrLf
            Next
            'Registering to LOG 
            SN = obj.SQLBulkQuery(strSql)
            ' If the batch fails, nothing is logged or printed and the form is not reset, so the
            ' entries remain for another try.
            If SN = False Then Me.Cursor = Cursors.Default : Savings = False : Exit Sub
            ' The log text records the action, the voucher type, the number, the date and the
            ' total.
            If EditMode = True Then obj.Log("EDIT", VchType & " JCNo : " & txtJCNo.Text & ",Date :" & dtpJCDate.Text & " Amount : " & lblTotal.Text) Else obj.Log("CREATE", VchType & " JCNo : " & txtJCNo.Text & ",Date :" & dtpJCDate.Text & " Amount : " & lblTotal.Text)
            '#B-2: PRINT IF AUTO PRINT IS CHECKED
            Try
                ' DoEvents lets the form repaint before printing starts.
                Application.DoEvents()
                ' print1 starts True, so auto print prints without asking unless GPrintMessage
                ' asks first. Print preview is independent of both settings.
                Dim print1 As Boolean = True
                If chkPrintPreview.Checked = True Then PrintPreview()
                If chkAutoPrint.Checked = True Or GPrintMessage = True Then
                    If GPrintMessage = True Then
                        If MsgBox("do you want to print this Bill", vbInformation + vbYesNo + vbDefaultButton1) = vbYes Then print1 = True Else print1 = False
                    End If
                    ' Print errors are swallowed, so a failed print does not undo or report on the
                    ' completed save.
                    If print1 = True Then Print()
                End If
            Catch ex As Exception
            End Try


            'BILL SAVE COMPLETED SUCCESFULLY !!!
            '************************************
            EditMode = False : NewEntry() : Bind()
            ' If bwTSL is still busy from an earlier save, it is not started again: RunWorkerAsync
            ' would throw.
            If GTSLive = True AndAlso Not bwTSL.IsBusy Then bwTSL.RunWorkerAsync()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' On an exception the message is shown and the form is not reset, so the user's
            ' entries remain.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ' Reached after both success and a caught exception, ending the in-progress state.
        Savings = False
    End Sub
    ''' <summary>
    ''' Runs Calculation for each grid row between the first row and the last grid row, which is
    ''' skipped.
    ''' </summary>
    Public Sub BillValidate()
        For R As Integer = 1 To grd.Rows - 2
            Calculation(R) 'COMPLETE CALCULATION OF GRID
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Only stores the arguments in form fields. SaveBill uses EditMode and RefId to choose between
    ''' UPDATE and INSERT and to pick the record to update.
    ''' </summary>
    Public Sub LoadWindow(_VchType As String, _ParentVoucher As String, Optional _EditMode As Boolean = False, Optional _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId

    End Sub
    ''' <summary>
    ''' Merges duplicate rows into the first matching row by adding Qty (column 9) only; Free is not
    ''' added. With BarCode set, rows match when batch code, rate, column 7 and expiry all match.
    ''' Otherwise only column 4 must match. Example: with data rows 1 to 3 and the last grid row at
    ''' 4, if row 3 matches row 1, its Qty is added, it is deleted and row becomes 3. j goes back to
    ''' 2, then becomes 3, and the j &lt; row check ends the inner loop.
    ''' </summary>
    Public Sub Summarize()
        If BarCode = True Then
            Dim row As Integer = grd.Rows - 1
            For i As Integer = 1 To row - 1
                For j As Integer = i + 1 To row
                    ' A VB For loop fixes its upper bound when it starts, so this check against
                    ' the shrinking row count stops the scan at the last grid row and at rows
                    ' shifted up by deletions.
                    If j < row Then
                        If grd.Cell(i, 2).Text = grd.Cell(j, 2).Text And Val(grd.Cell(i, Rat).Text) = Val(grd.Cell(j, Rat).Text) And Val(grd.Cell(i, 7).Text) = Val(grd.Cell(j, 7).Text) And Trim(grd.Cell(i, EXD).Text) = Trim(grd.Cell(j, EXD).Text) Then
                            grd.Cell(i, 9).Text = Val(grd.Cell(i, 9).Text) + Val(grd.Cell(j, 9).Text)
                            grd.Row(j).Delete()
                            row = row - 1
                            ' Stepping j back makes the row that moved up into position j be
                            ' compared next.
                            j = j - 1
                            ' The merged row is recalculated because its quantity changed.
                            Calculation(i)
                        End If
                    Else
                        Exit For
                    End If
                Next
            Next
        Else
            Dim row As Integer = grd.Rows - 1
            For i As Integer = 1 To row - 1
                For j As Integer = i + 1 To row
                    If j < row Then
                        If grd.Cell(i, 4).Text = grd.Cell(j, 4).Text Then
                            grd.Cell(i, 9).Text = Val(grd.Cell(i, 9).Text) + Val(grd.Cell(j, 9).Text)
                            grd.Row(j).Delete()
                            row = row - 1
                            j = j - 1
                            Calculation(i)
                        End If
                    Else
                        Exit For
                    End If
                Next
            Next
        End If

    End Sub
    ''' <summary>
    ''' The three values are stored in form fields for bwWA to read. The worker is started only for
    ''' the STANDARD, RETAIL and Thermal Print schemes. For any other scheme the values are stored
    ''' and nothing is sent.
    ''' </summary>
    Public Sub SendWA(_MobileNo As String, _InvNo As String, _BillAmt As Double)
        WAMobileNo = _MobileNo
        WAInvNo = _InvNo
        WABillAmt = _BillAmt
        If cboPrintScheme.Text = "STANDARD" Or cboPrintScheme.Text = "RETAIL" Or cboPrintScheme.Text = "Thermal Print" Then bwWA.RunWorkerAsync()
    End Sub


End Class
