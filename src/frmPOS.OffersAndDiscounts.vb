' Handles the credit checks, item offers, date-bound discount schemes and footer amount fields of
' the point-of-sale form. CreditManager returns True to block a credit sale. Offer scans the item
' grid for active offers and lists them in frmShowOffer. Scheme sets a discount percent from
' tblScheme. The footer fields form a chain: a change to txtDisPer rewrites txtDiscount, and that
' change recomputes lblTotal. So a percent set by Scheme or typed by the user reaches the total,
' and edits to other expense or round-off recompute the same total.
Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only copies the arguments into the form's fields; no query runs and no control changes here.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub
    ''' <summary>
    ''' Returns True, after showing a message, when a credit sale for ledger LId breaches the limit
    ''' or the age of unpaid credit; otherwise returns False. A non-credit payment mode exits at
    ''' once with the default False.
    ''' </summary>
    Public Function CreditManager(ByVal LId As Integer) As Boolean
        If cboMOP.Text <> "Credit" Then Exit Function
        Dim TotalCredit As Double
        If CreditLimit > 0 Then
            ' The aggregate yields one row, so the loop adds one Balance, which is debits minus
            ' credits. For example, debits 5000 and credits 2000 give 3000, which blocks the sale
            ' when CreditLimit is 2500.
            Dim MSQL As String = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountD])- SUM([AmountC]) AS Balance" & _
                        " FROM [tblAccounts] WHERE [CrLID]=" & LId
            Dim dt As DataTable = obj.GetDataTable(MSQL, False)
            For Each dr As DataRow In dt.Rows
                TotalCredit += Val(dr!Balance)
            Next
            If TotalCredit > CreditLimit Then MsgBox("Credit Limit Exceeded !!!") : Return True

        End If
        If CreditDays > 0 Then
            ' Rows are ordered by InvDate, so the first row is the oldest unpaid credit invoice of
            ' the Sales, PettySales or POS vouchers.
            Dim MSQL As String = "SELECT [InvId],[InvNo],[InvDate] FROM [tblSales] WHERE [MOP] ='Credit' AND " & _
                                "([ParentVoucher]='Sales' OR [ParentVoucher]='PettySales' OR [ParentVoucher]='POS') AND " & _
                                " ([BillAmt]-[ReceiptAmt])>0" & _
                                " AND [LedgerId]=" & LId & " ORDER BY [InvDate]"
            dt = obj.GetDataTable(MSQL, False)
            Dim FDate As Date
            Dim Flag As Boolean
            ' Only the first row is read before the loop exits; Flag stays False when no unpaid
            ' invoice exists, and the check then passes.
            For Each dr As DataRow In dt.Rows
                FDate = Convert.ToDateTime(dr!InvDate)
                Flag = True
                Exit For
            Next
            If Flag Then
                ' Days counts whole days only. An invoice 40 days old with CreditDays 30 is
                ' blocked, while one 30 days and some hours old is not, because 30 is not greater
                ' than 30.
                Dim CreditsinceDays As Integer = (Now - FDate).Days
                If CreditsinceDays > CreditDays Then
                    MsgBox("Credit Days Exceeded !!!")
                    Return True
                End If
            Else

            End If
        End If
        Return False
    End Function
#Region "Offer Calculation"
    ''' <summary>
    ''' Each grid row is looked up twice, once for "Same Item" offers and once for "Other Item"
    ''' offers. Every match is gathered into dtINs, which is shown only if at least one offer
    ''' matched.
    ''' </summary>
    Public Sub Offer()

        Dim dtINs As New DataTable
        dtINs.Columns.Add("ItemID")
        dtINs.Columns.Add("ItemName")
        dtINs.Columns.Add("Free")
        dtINs.Columns.Add("ISO")
        dtINs.Columns.Add("BatchCode")
        Dim Exist As Boolean = False
        ' The bill's date and time as dd-MMM-yyyy with English month names, read alike on any machine.
        Dim BillDate As String = dtpDate.Value.ToString("dd-MMM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        ' Skips grid row 0 and the last grid row. Column 3 holds the item id used in the lookups.
        For i As Integer = 1 To grd.Rows - 2
            Dim MSQL As String
            MSQL = "SELECT [OfferType],[AppItemID] AS [ItemID],[AppItemCode],[AppItemName] AS [ItemName]," & _
                    "[Active],[Free],[Qty] " & _
            " FROM [tblItemOffer] WHERE [tblItemOffer].[Active]='True' AND [OfferType]='Same Item' AND [tblItemOffer].[OfferStartDate]<='" & BillDate & "' AND [tblItemOffer].[OfferEndDate]>='" & BillDate & "'" & _
                     " AND [AppItemID]=" & Val(grd.Cell(i, 3).Text)

            Dim dt As DataTable = obj.GetDataTable(MSQL, False)
            'Same Item
            For Each dr As DataRow In dt.Rows
                Dim newRow As DataRow = dtINs.NewRow()
                newRow!ItemID = dr!ItemID.ToString
                newRow!ItemName = dr!ItemName.ToString
                newRow!Free = dr!Free.ToString
                newRow!ISO = "Same"
                ' The free quantity goes into column 8 only when the quantity in column 7 strictly
                ' exceeds the offer Qty. With an offer Qty of 5, a quantity of 6 qualifies and 5
                ' does not, yet the offer is still listed either way.
                If Val(grd.Cell(i, 7).Text) > Val(dr!Qty) Then
                    grd.Cell(i, 8).Text = newRow!Free.ToString
                End If
                ' Summation is called once for each matched offer row, after any change to column
                ' 8.
                Summation()
                dtINs.Rows.Add(newRow)
                Exist = True
            Next
            'Other Item
            MSQL = "SELECT [tblItemOfferDetails].[OfferItemId] AS [ItemID],[tblItemOfferDetails].[OfferItemName] AS [ItemName]," & _
                    "[tblItemOfferDetails].[Free],[tblItemOfferDetails].[BatchCode]" & _
            " FROM [tblItemOffer],[tblItemOfferDetails] " & _
            " WHERE [tblItemOffer].[VchId]=[tblItemOfferDetails].[VchId] AND [tblItemOffer].[Active]='True'" & _
            " AND [tblItemOffer].[OfferType]='Other Item' AND [tblItemOffer].[OfferStartDate]<='" & BillDate & "'" & _
            " AND [tblItemOffer].[OfferEndDate]>='" & BillDate & "'" & _
            " AND [tblItemOffer].[AppItemId]=" & Val(grd.Cell(i, 3).Text)
            dt = obj.GetDataTable(MSQL, False)
            For Each dr As DataRow In dt.Rows
                Dim newRow As DataRow = dtINs.NewRow()
                newRow!ItemID = dr!ItemID.ToString
                newRow!ItemName = dr!ItemName.ToString
                newRow!Free = dr!Free.ToString
                newRow!ISO = "Other"
                newRow!BatchCode = dr!BatchCode.ToString
                Summation()
                dtINs.Rows.Add(newRow)
                Exist = True
            Next

        Next
        If Exist Then
            ' The table and this form are passed in before the modal dialog opens.
            frmShowOffer.LoadWindow(dtINs, Me)
            frmShowOffer.ShowDialog()
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Matches schemes by date only, with no time. If several schemes are active, the loop keeps
    ''' the values from the last row returned.
    ''' </summary>
    Public Sub Scheme()
        Dim MSQL As String = "SELECT [BillAmt],[DiscountPer] FROM [tblScheme] WHERE [Active]='True' AND [FromDate]<='" & _
                            dtpDate.Value.ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & "' AND [ToDate]>='" & _
                            dtpDate.Value.ToString("dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture) & "'"
        Dim dt As DataTable = obj.GetDataTable(MSQL, False)
        Dim Exists As Boolean = False
        Dim BAmt As Double
        Dim Discount As Double
        For Each dr As DataRow In dt.Rows
            BAmt = dr!BillAmt.ToString
            Discount = dr!DiscountPer.ToString
            Exists = True
        Next
        If Exists Then
            ' The total must strictly exceed BillAmt: a total of 1000 against a BillAmt of 1000
            ' gets no discount.
            If Val(Me.lblTotal.Text) > BAmt Then
                ' Setting the percent fires txtDisPer_TextChanged, which recomputes txtDiscount
                ' and then lblTotal.
                Me.txtDisPer.Text = Discount
                Summation()
            End If
        End If
    End Sub

    Private Sub txtDisPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisPer.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress
        ' Accepts a key when the current text with the character appended stays numeric, or when
        ' the key is backspace (code 8). The character is tested as if appended at the end,
        ' whatever the caret position.
        If Not (IsNumeric(txtDisPer.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.TextChanged
        ' The discount is a percent of the net amount: 1250 at 10 gives 125.00.
        Me.txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(txtDisPer.Text) / 100, 2).ToString("0.00")
    End Sub

    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not (IsNumeric(txtDiscount.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        ' Total = net + other expense − discount + round-off, so 1000 + 50 − 100 + 0.50 gives
        ' 950.50.
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        If Not (IsNumeric(txtOtherExpense.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtOtherExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Private Sub txtOtherExpense_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseClick
        ' A single click selects the whole value so that typing replaces it; a double click clears
        ' that selection.
        txtOtherExpense.SelectAll()
    End Sub
    Private Sub txtOtherExpense_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseDoubleClick
        txtOtherExpense.DeselectAll()
    End Sub
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown, txtOtherExpense.KeyDown, txtNarration.KeyDown, txtRoundOff.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        If Not (IsNumeric(txtRoundOff.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' While GAutoRoundoff is True, editing the round-off leaves the total alone. Otherwise the
        ' total is rounded to GBillAmountRound places and formatted with FixBFormat, unlike the
        ' fixed two places used by the other handlers.
        If GAutoRoundoff = True Then Exit Sub
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub
    Private Sub frmSales_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The sizing below runs only when the form is not minimized.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        If My.Computer.Screen.Bounds.Width > 1024 Then
            ' Wide screens subtract a fixed 130 from the width; narrower screens subtract CRat
            ' instead.
            Me.Size = New Size(My.Computer.Screen.Bounds.Width - 30 - 100, My.Computer.Screen.Bounds.Height - 120)
        Else
            Me.Size = New Size(My.Computer.Screen.Bounds.Width - CRat, My.Computer.Screen.Bounds.Height - 120)
        End If
        tabDetails.Width = Me.Width - tabDetails.Left - Amt
        flpItem.Width = Me.Width - tabDetails.Left - 28
        Dim TabWidth As Short = tabDetails.Width
        ' The party box fills the tab width less the mobile box. The mobile label and box are then
        ' placed 3 pixels to its right.
        cboParty.Width = TabWidth - txtMobileNo.Width - 5
        flpCategory.Width = Me.Width - ROL
        txtMobileNo.Location = New Point(cboParty.Location.X + cboParty.Width + 3, txtMobileNo.Location.Y)
        lblMobileNo.Location = New Point(cboParty.Location.X + cboParty.Width + 3, lblMobileNo.Location.Y)
        If My.Computer.Screen.Bounds.Width > 1024 Then
            ' Centres the form on frmMain, then shifts it left. For example, frmMain 1366 wide and
            ' the form 1236 wide give 683 − 618 − 60 = 5.
            Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
        Else
            Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10
        End If
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
    End Sub

End Class
