' Applies the bill-level money rules of the batch point-of-sale form: the credit check for the
' chosen ledger, item offers, bill-wide schemes, and the discount, other expense and round-off
' fields. The discount, other expense and round-off boxes each rebuild lblTotal from lblNetAmt
' when their text changes, so a value put in txtDisPer flows into txtDiscount and then into
' lblTotal. Offer and Scheme query the database with the bill date from dtpDate, write their
' results into the grid or into txtDisPer, and call Summation. The key handlers reject non-numeric
' input, and when GDiscountPermission is set they open frmPassword and rely on it setting
' Authenticate. The resize handler fills the screen and places the controls relative to the form's
' right edge.
Partial Public Class frmBatchPOS
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"
#End Region

#Region "Load Window"
    ''' <summary>
    ''' Only copies the voucher type, parent voucher, edit flag and reference id into form fields
    ''' for the rest of the form to read; it loads nothing itself.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub

#End Region

#Region "Credit Manager"
    ''' <summary>
    ''' Returns True, after showing a message, when a credit sale must be stopped. Only the "Credit"
    ''' payment mode runs the checks; any other mode returns False without querying.
    ''' </summary>
    Function CreditManager(ByVal LId As Integer) As Boolean
        Select Case cboMOP.Text
            Case "Credit"
                Dim CrLimitAmt As Double
                Dim SQL As String
                Dim dt As DataTable
                ' A CreditLimit of zero or less skips this check. Balance is the ledger's debits
                ' minus its credits over all its tblAccounts rows. For example, debits of 12000
                ' and credits of 5000 give 7000, which exceeds a limit of 5000.
                If CreditLimit > 0 Then
                    SQL = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & LId
                    dt = obj.GetDataTable(SQL, False)
                    For Each DR As DataRow In dt.Rows
                        ' The aggregate query yields a single row, so this adds its Balance once.
                        CrLimitAmt += Val(DR("Balance"))
                    Next
                    If CrLimitAmt > CreditLimit Then
                        MsgBox("Credit Limit Exceeded !!!")
                        Return True
                    End If
                End If
                ' Only the oldest unpaid credit sale counts. Rows are ordered by InvDate, and the
                ' loop stops after the first one.
                If CreditDays > 0 Then
                    Dim editDate As Date
                    Dim EditModeEnabled As Boolean
                    SQL = "SELECT [InvId],[InvNo],[InvDate] FROM [tblSales] WHERE [MOP] ='Credit' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='PettySales' OR [ParentVoucher]='POS') AND  ([BillAmt]-[ReceiptAmt])>0 AND [LedgerId]=" & LId & " ORDER BY [InvDate]"
                    dt = obj.GetDataTable(SQL, False)
                    For Each DR As DataRow In dt.Rows
                        editDate = Convert.ToDateTime(DR("InvDate"))
                        EditModeEnabled = True
                        Exit For
                    Next
                    If EditModeEnabled Then
                        ' Counts the whole days from the invoice date to now. An invoice 35 days
                        ' old against CreditDays of 30 is blocked, while one exactly 30 days old
                        ' passes.
                        Dim result = (Date.Now) - editDate
                        Dim days As Integer = result.Days
                        If days > CreditDays Then
                            MsgBox("Credit Days Exceeded !!!")
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        ' With no unpaid credit invoice, the sale is allowed.
                        Return False
                    End If
                Else
                    Return False
                End If
            Case Else
                Return False
        End Select
    End Function

#End Region

#Region "Offer"
    ''' <summary>
    ''' Collects every offer that applies to the billed items into dt, tagged "Same" or "Other", and
    ''' shows them in frmShowOffer only if at least one was found.
    ''' </summary>
    Sub Offer()
        Dim dt As New DataTable

        dt.Columns.Add("ItemID")
        dt.Columns.Add("ItemName")
        dt.Columns.Add("Free")
        dt.Columns.Add("ISO")
        dt.Columns.Add("BatchCode")
        Dim OfferFound As Boolean = False
        ' The bill's date and time as dd-MMM-yyyy with English month names, read alike on any machine.
        Dim BillDate As String = dtpDate.Value.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        ' Walks grid rows 1 through Rows-2, so row 0 and the last row are never checked. Column 3
        ' supplies the item id matched against AppItemId.
        For i = 1 To grd.Rows - 2
            ' Matches active "Same Item" offers whose threshold Qty is at or below the row's
            ' quantity and whose period contains the bill date. The dates are compared as
            ' dd-MMM-yyyy text, so the database must read them as dates.
            Dim SQL As String = "SELECT [OfferType],[AppItemID] AS [ItemID],[AppItemCode],[AppItemName] AS [ItemName],[Active],[Free],[Qty] " & _
                " FROM [tblItemOffer] WHERE [tblItemOffer].[Active]='True' AND [OfferType]='Same Item' AND [tblItemOffer].[Qty]<=" & Val(grd.Cell(i, Qty).Text) & " AND [tblItemOffer].[OfferStartDate]<='" & BillDate & "' AND [tblItemOffer].[OfferEndDate]>='" & BillDate & "' AND [AppItemID]=" & Val(grd.Cell(i, 3).Text)

            Dim dtOffer As DataTable = obj.GetDataTable(SQL, False)
            For Each DR As DataRow In dtOffer.Rows
                Dim row As DataRow
                row = dt.NewRow()
                row("ItemID") = DR("ItemID").ToString
                row("ItemName") = DR("ItemName").ToString
                row("Free") = DR("Free").ToString
                row("ISO") = "Same"
                ' Writes the offer's Free count into the row's Free cell. For example, a quantity
                ' of 10 against an offer of Qty 5 and Free 1 writes 1. If several offers match,
                ' the last one written stays.
                If Val(grd.Cell(i, Qty).Text) >= Val(DR("Qty")) Then
                    grd.Cell(i, Free).Text = row("Free").ToString
                End If
                ' Summation runs once for each offer row found, so totals are recomputed after
                ' every grid change.
                Summation()
                dt.Rows.Add(row)
                OfferFound = True
            Next

            ' "Other Item" offers join the header with its detail lines on VchId. Each line names
            ' a different free item and batch. These go only into dt for frmShowOffer and are not
            ' written into the grid.
            SQL = "SELECT [tblItemOfferDetails].[OfferItemId] AS [ItemID],[tblItemOfferDetails].[OfferItemName] AS [ItemName],[tblItemOfferDetails].[Free],[tblItemOfferDetails].[BatchCode],[tblItemOffer].[Qty]" & _
                " FROM [tblItemOffer],[tblItemOfferDetails] " & _
                " WHERE [tblItemOffer].[VchId]=[tblItemOfferDetails].[VchId] AND [tblItemOffer].[Active]='True' AND [tblItemOffer].[OfferType]='Other Item' AND [tblItemOffer].[Qty]<=" & Val(grd.Cell(i, Qty).Text) & " AND [tblItemOffer].[OfferStartDate]<='" & BillDate & "' AND [tblItemOffer].[OfferEndDate]>='" & BillDate & "' AND [tblItemOffer].[AppItemId]=" & Val(grd.Cell(i, 3).Text)

            dtOffer = obj.GetDataTable(SQL, False)
            For Each DR As DataRow In dtOffer.Rows
                Dim row As DataRow
                row = dt.NewRow()
                row("ItemID") = DR("ItemID").ToString
                row("ItemName") = DR("ItemName").ToString
                row("Free") = DR("Free").ToString
                row("ISO") = "Other"
                row("BatchCode") = DR("BatchCode").ToString
                Summation()
                dt.Rows.Add(row)
                OfferFound = True
            Next

        Next
        If OfferFound Then
            ' The dialog is modal, so Offer returns only after frmShowOffer closes.
            frmShowOffer.LoadWindow(dt, Me)
            frmShowOffer.ShowDialog()
        End If
    End Sub
#End Region

#Region "Scheme"
    ''' <summary>
    ''' Applies a bill-wide percentage discount from tblScheme when the total is above the scheme's
    ''' amount. Only the date part of the bill date is compared here.
    ''' </summary>
    Sub Scheme()
        Dim dt As DataTable
        Dim SQL As String
        ' FromDate and ToDate are compared with the date part only.
        SQL = "SELECT [BillAmt],[DiscountPer] FROM [tblScheme] WHERE [Active]='True' AND [FromDate]<='" & dtpDate.Value.ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & "' AND [ToDate]>='" & dtpDate.Value.ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & "'"
        dt = obj.GetDataTable(SQL, False)
        Dim Found As Boolean = False
        Dim amt As Double
        Dim per As Double
        ' If several schemes are active, each row overwrites amt and per, so the last row returned
        ' wins. The query has no ORDER BY, so that order is whatever the database gives.
        For Each DR As DataRow In dt.Rows
            amt = DR("BillAmt").ToString
            per = DR("DiscountPer").ToString
            Found = True
        Next
        If Found Then
            ' The total must be strictly greater than BillAmt. For example, BillAmt 1000,
            ' DiscountPer 5 and a total of 1200 put 5 into txtDisPer, whose TextChanged handler
            ' then recomputes the discount and the total.
            If Val(lblTotal.Text) > amt Then
                txtDisPer.Text = per
                Summation()
            End If
        End If
    End Sub

#End Region

#Region "Is Other Branch Sales Man"
    ''' <summary>
    ''' Returns True when any row of dtSalesMan has exactly this EmpCode, using a case-sensitive
    ''' string compare. Otherwise the function's default of False is returned.
    ''' </summary>
    Public Function CheckSM(ByVal EMPCode As String) As Boolean
        For Each DR As DataRow In dtSalesMan.Rows
            If DR("EmpCode").ToString = EMPCode Then
                CheckSM = True
            End If
        Next
    End Function

#End Region

#Region "Get Dis% Event"
    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.TextChanged
        ' The discount is the percentage of lblNetAmt, rounded to two places; for example, net 850
        ' at 10% gives 85.00. Changing txtDiscount fires its own handler, which updates lblTotal.
        txtDiscount.Text = Math.Round((Val(lblNetAmt.Text) * Val(txtDisPer.Text)) / 100, 2).ToString("0.00")
    End Sub
#End Region

#Region "Discount"
    Private Sub txtDisPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisPer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress
        ' A key is kept only if the current text with the key appended at the end is still
        ' numeric, or if it is backspace (8). When discount permission is required and not yet
        ' granted, a manager password prompt opens, and the key is dropped unless Authenticate is
        ' True afterwards. Once Authenticate is True, later keys skip the prompt.
        If Not (IsNumeric(txtDisPer.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
        If GDiscountPermission And Not Authenticate Then
            Using obj As New frmPassword
                obj.LoadWindow(Me, "manager")
                obj.ShowDialog()
            End Using
            If Not (Authenticate) Then e.Handled = True
        End If
    End Sub

#End Region

#Region "Calculate Discount"
    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        ' Total is net plus other expense, minus discount, plus round-off, rounded to
        ' GBillAmountRound places and shown with FixBFormat. For example, 1000 + 50 - 100 + 0.4
        ' gives 950.4. The same formula is repeated in the other expense and round-off handlers.
        lblTotal.Text = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text)) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        ' Same filtering and manager-password gate as the discount percent box.
        If Not (IsNumeric(txtDiscount.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
        If GDiscountPermission And Not Authenticate Then
            Using obj As New frmPassword
                obj.LoadWindow(Me, "manager")
                obj.ShowDialog()
            End Using
            If Not (Authenticate) Then e.Handled = True
        End If
    End Sub

#End Region

#Region "Other Expense"
    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        ' Numeric filter only; unlike the discount boxes, other expense asks for no password.
        If Not (IsNumeric(txtOtherExpense.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Private Sub txtOtherExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        lblTotal.Text = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text)) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    Private Sub txtOtherExpense_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseClick
        txtOtherExpense.SelectAll()
    End Sub

    Private Sub txtOtherExpense_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseDoubleClick
        txtOtherExpense.DeselectAll()
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherExpense.KeyDown, txtRoundOff.KeyDown, txtInvDiscount.KeyDown, txtInvDisPer.KeyDown, cboSalesMan.KeyDown
        SetFocus(e)
    End Sub

#End Region

#Region "RoundOff"

    Private Sub txtRoundOff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' Besides digits and backspace, accepts the minus key (45) so that a negative round-off
        ' can be typed.
        If Not (IsNumeric(txtRoundOff.Text & e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 45) Then e.Handled = True
    End Sub

    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' When GAutoRoundoff is on, edits here leave lblTotal unchanged.
        If Not GAutoRoundoff Then lblTotal.Text = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text)) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

#End Region

#Region "Form Resize"
    Private Sub frmSales_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Unless minimized, the form is forced to the full screen width, 40 pixels less than the
        ' screen height, and the top-left corner.
        If Me.WindowState <> FormWindowState.Minimized Then
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height - 40)
            ' The right-hand customer and details column starts 370 pixels from the right edge; on
            ' a 1366-wide form that is 996. The grid and top group box stop a further bLI pixels
            ' short of it.
            Dim TotalWidth As Integer = 370
            lblCustomer.Left = Me.Width - TotalWidth
            cboParty.Left = Me.Width - TotalWidth
            txtAddress.Left = Me.Width - TotalWidth
            txtMobileNo.Left = Me.Width - TotalWidth


            tabDetails.Left = Me.Width - TotalWidth
            lblLedgerBalance.Left = cboParty.Left + cboParty.Width - lblLedgerBalance.Width - CRat
            plCal.Left = Me.Width - TotalWidth

            TotalWidth = TotalWidth + bLI
            grd.Width = Me.Width - TotalWidth
            gbTop.Width = Me.Width - TotalWidth

            ' CRat plus gbTop.Width is gbTop's right edge in form coordinates. The date labels sit
            ' 150 pixels in from it.
            Dim Left As Integer = CRat
            Left = Left + gbTop.Width
            Left = Left - 150

            lblDate.Left = Left
            Left = Left - lblDate1.Width
            lblDate1.Left = Left

            ' The New, Print, Hold and Save buttons share one left edge, right-aligned to gbTop.
            ' The expense, round-off and discount boxes are right-aligned 2 pixels to their left,
            ' with each label placed before its box.
            Left = CRat
            Left = Left + gbTop.Width
            Left = Left - btnNew.Width
            btnNew.Left = Left
            btnPrint.Left = Left
            btnHold.Left = Left
            btnSave.Left = Left

            Left = Left - 2
            txtOtherExpense.Left = Left - txtOtherExpense.Width
            lblOtherExpense.Left = txtOtherExpense.Left - lblOtherExpense.Width

            txtRoundOff.Left = Left - txtRoundOff.Width
            lblRoundOff.Left = Left - txtRoundOff.Width - lblRoundOff.Width
            txtDiscount.Left = Left - txtDiscount.Width
            txtInvDiscount.Left = Left - txtInvDiscount.Width

            txtDisPer.Left = Left - txtDiscount.Width - txtDisPer.Width - 1
            txtInvDisPer.Left = Left - txtInvDiscount.Width - txtInvDisPer.Width - 1
            lblDiscount.Left = Left - txtDiscount.Width - txtDisPer.Width - 1 - lblDiscount.Width


            ' Remove, minus and plus buttons are laid out right to left from Save with 2-pixel
            ' gaps, and txtBatchCode stretches to fill the space left of them.
            Left = btnSave.Left - 2

            btnRemove.Left = Left - btnRemove.Width
            gbMOP.Left = Left - gbMOP.Width - 2

            Left = btnRemove.Left - 2
            btnMinus.Left = Left - btnRemove.Width
            Left = btnMinus.Left - 2
            btnPLUS.Left = Left - btnMinus.Width

            Left = btnPLUS.Left - CRat - 2
            txtBatchCode.Width = Left

            Left = gbTop.Width + CRat
            btnClose.Left = Left - btnClose.Width

            btnADD.Left = Me.Width - btnADD.Width - TaxAmt


            ' On screens wider than 1024 pixels the total label is centred over the grid;
            ' otherwise it sits just left of gbMOP.
            If My.Computer.Screen.Bounds.Width > 1024 Then
                lblTotal.Left = (grd.Width / 2) - (lblTotal.Width / 2)
            Else
                lblTotal.Left = gbMOP.Left - lblTotal.Width
            End If

            Me.Left = 0
            Me.Top = 0
        End If
    End Sub

#End Region
End Class
