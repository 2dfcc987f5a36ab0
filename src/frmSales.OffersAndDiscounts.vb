' Extends the sales form with the work around the item grid: merging duplicate lines, checking a
' credit customer against a limit and an age rule, finding item offers and bill-amount schemes,
' writing a reward-points row, and keeping the footer totals in step as the discount, expense and
' round-off boxes change. LoadWindow must run first, because CreditManager reads ParentVoucher and
' RewardPoints reads EditMode and VchType. The footer boxes form a chain: a percentage in
' txtDisPer rewrites txtDiscount, whose TextChanged handler recomputes lblTotal, and Scheme starts
' the same chain by setting txtDisPer. All database access goes through obj, with SQL built by
' joining strings.
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only stores the arguments in form fields. Later calls read them: ParentVoucher gates
    ''' CreditManager, and EditMode and VchType decide what RewardPoints deletes and writes.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    ''' <summary>
    ''' Merges grid rows that describe the same line by adding the later row's column 8 quantity
    ''' into the earlier row and deleting the later row. The last grid row (index Rows - 1) is never
    ''' compared. In barcode mode, rows match on column 2, the Rat and column 7 values and the
    ''' trimmed EXD text; otherwise they match on column 4 alone.
    ''' </summary>
    Public Sub Summarize()
        If BarCode Then
            With grd
                Dim J As Integer
                Dim I As Integer
                Dim R As Integer

                R = .Rows - 1
                ' VB evaluates For bounds once, so shrinking R does not shorten either loop; the I
                ' >= R test below is what stops the scan after deletions.
                For J = 1 To R - 1
                    For I = J + 1 To R
                        If I >= R Then Exit For
                        If .Cell(J, 2).Text = .Cell(I, 2).Text And Val(.Cell(J, Rat).Text) = Val(.Cell(I, Rat).Text) And Val(.Cell(J, 7).Text) = Val(.Cell(I, 7).Text) And Trim(.Cell(J, EXD).Text) = Trim(.Cell(I, EXD).Text) Then
                            .Cell(J, 8).Text = Val(.Cell(J, 8).Text) + Val(.Cell(I, 8).Text)
                            .Row(I).Delete()
                            R -= 1
                            I -= 1
                            ' Row J's quantity has changed, so its amounts are recomputed at once.
                            Calculation(J)
                        End If
                    Next
                Next
            End With
        Else
            With grd
                Dim J As Integer
                Dim I As Integer
                Dim R As Integer

                R = .Rows - 1
                For J = 1 To R - 1
                    For I = J + 1 To R
                        If I >= R Then Exit For
                        If .Cell(J, 4).Text = .Cell(I, 4).Text Then
                            .Cell(J, 8).Text = Val(.Cell(J, 8).Text) + Val(.Cell(I, 8).Text)
                            .Row(I).Delete()
                            R -= 1
                            I -= 1
                            Calculation(J)
                        End If
                    Next
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns True when a credit sale must be stopped, after showing a message. It returns False
    ''' for non-Sales vouchers, non-credit payment, or when both CreditLimit and CreditDays are
    ''' zero.
    ''' </summary>
    Public Function CreditManager(ByVal LId As Integer) As Boolean
        If ParentVoucher = "Sales" Then
            If cboMOP.Text = "Credit" Then
                If CreditLimit = 0 And CreditDays = 0 Then
                    Exit Function
                End If

                Dim CL As Double
                ' The aggregate yields one row. If its Balance cannot be converted, the empty
                ' Catch drops the error and CL stays 0.
                Dim SQL As String = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountC])- SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & LId
                Dim dt As DataTable = obj.GetDataTable(SQL, False)
                For Each ro As DataRow In dt.Rows
                    Try
                        CL += Math.Abs(Val(ro.Item("Balance")))
                    Catch ex As Exception
                    End Try
                Next
                If CreditLimit > 0 Then
                    ' The current bill counts toward the limit. Example: limit 10000, balance 8000
                    ' and bill 2500 give 10500, so the sale is blocked. This check returns before
                    ' the age check runs.
                    If CL + Val(lblTotal.Text) > CreditLimit Then
                        MsgBox("Credit Limit(" & CreditLimit & ") Exceeded !!!; Balance=" & CL)
                        CreditManager = True
                        Exit Function
                    End If
                End If

                If CreditDays > 0 And CL > 0 Then
                    Dim D As Date
                    Dim G As Boolean

                    ' Rows come in ascending InvDate order, and the loop keeps overwriting D, so D
                    ' ends as the date of the last row. G records whether any row existed.
                    SQL = "SELECT [InvId],[InvNo],[InvDate] FROM [tblSales] WHERE [MOP] ='Credit' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND [LedgerId]=" & LId & " ORDER BY [InvDate]"
                    dt = obj.GetDataTable(SQL, False)
                    For Each ro As DataRow In dt.Rows
                        D = Convert.ToDateTime(ro.Item("InvDate"))
                        G = True
                    Next
                    If G = True Then
                        ' Age in whole days from that invoice date to LoginDate. Example: an
                        ' invoice 40 days old with CreditDays 30 blocks the sale.
                        Dim COD As Integer = (LoginDate - D).Days

                        If COD > CreditDays Then
                            MsgBox("Credit Days(" & CreditDays & ") Exceeded !!!; Balance=" & CL)
                            CreditManager = True
                        Else

                        End If
                    Else

                    End If
                Else

                End If
            Else

            End If
        Else

        End If
    End Function

    ''' <summary>
    ''' For each grid row except the last, collects active, in-date offers on the row's item (column
    ''' 3) whose threshold quantity is at most the row quantity (column 8). It then shows all of
    ''' them at once in frmShowOffer.
    ''' </summary>
    Public Sub Offer()
        Dim SQL As String
        Dim dt As DataTable
        Dim dr As DataRow

        ' Columns added without a type are strings, so every value is stored with ToString. ISO
        ' marks whether the free goods are the same item or another item.
        Dim dtOffer As New DataTable
        dtOffer.Columns.Add("ItemID")
        dtOffer.Columns.Add("ItemName")
        dtOffer.Columns.Add("Free")
        dtOffer.Columns.Add("ISO")
        dtOffer.Columns.Add("BatchCode")

        Dim GotOffer As Boolean = False
        With grd
            Dim R As Integer
            For R = 1 To .Rows - 2
                SQL = "SELECT [OfferType],[AppItemID] AS [ItemID],[AppItemCode],[AppItemName] AS [ItemName],[Active],[Free],[Qty] " & _
                       " FROM [tblItemOffer] WHERE [tblItemOffer].[Active]='True' AND [OfferType]='Same Item' AND [tblItemOffer].[Qty]<=" & Val(.Cell(R, 8).Text) & _
                       " AND [tblItemOffer].[OfferStartDate]<='" & dtpDate.Value & "' AND [tblItemOffer].[OfferEndDate]>='" & dtpDate.Value & "' AND [AppItemID]=" & Val(.Cell(R, 3).Text)

                dt = obj.GetDataTable(SQL, False)
                For Each ro As DataRow In dt.Rows
                    dr = dtOffer.NewRow
                    dr("ItemID") = ro("ItemID").ToString
                    dr("ItemName") = ro("ItemName").ToString
                    dr("Free") = ro("Free").ToString
                    dr("ISO") = "Same"

                    If Val(.Cell(R, 8).Text) >= Val(ro("Qty")) Then
                        ' A same-item offer writes its free quantity straight into the row's Free
                        ' column. Other-item offers below only go into the list for the dialog.
                        .Cell(R, Free).Text = dr("Free").ToString
                    End If
                    Summation()

                    dtOffer.Rows.Add(dr)
                    GotOffer = True
                Next

                SQL = "SELECT [tblItemOfferDetails].[OfferItemId] AS [ItemID],[tblItemOfferDetails].[OfferItemName] AS [ItemName],[tblItemOfferDetails].[Free],[tblItemOfferDetails].[BatchCode] " & _
                       " FROM [tblItemOffer],[tblItemOfferDetails] WHERE [tblItemOffer].[VchId]=[tblItemOfferDetails].[VchId] AND [tblItemOffer].[Active]='True' AND [tblItemOffer].[OfferType]='Other Item'" & _
                       " AND [tblItemOffer].[Qty]<=" & Val(.Cell(R, 8).Text) & _
                       " AND [tblItemOffer].[OfferStartDate]<='" & dtpDate.Value & "' AND [tblItemOffer].[OfferEndDate]>='" & dtpDate.Value & "' AND [tblItemOffer].[AppItemId]=" & Val(.Cell(R, 3).Text)

                dt = obj.GetDataTable(SQL, False)
                For Each ro As DataRow In dt.Rows
                    dr = dtOffer.NewRow
                    dr("ItemID") = ro("ItemID").ToString
                    dr("ItemName") = ro("ItemName").ToString
                    dr("Free") = ro("Free").ToString
                    dr("ISO") = "Other"
                    dr("BatchCode") = ro("BatchCode").ToString

                    Summation()

                    dtOffer.Rows.Add(dr)
                    GotOffer = True
                Next
            Next

            ' The dialog opens only once, after every row has been scanned, and only when some
            ' offer matched.
            If GotOffer Then
                frmShowOffer.LoadWindow(dtOffer, Me)
                frmShowOffer.ShowDialog()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the bill-level discount of an active scheme that covers the voucher date. When
    ''' several schemes match, the last row returned decides, and the query gives no order.
    ''' </summary>
    Public Sub Scheme()
        Dim SQL As String

        SQL = "SELECT [BillAmt],[DiscountPer] FROM [tblScheme] WHERE [Active]='True' AND [FromDate]<='" & dtpDate.Value.Date & "' AND [ToDate]>='" & dtpDate.Value.Date & "'"
        Dim dt As DataTable = obj.GetDataTable(SQL, False)
        Dim Found As Boolean = False
        Dim BillAmt As Double, DiscountPer As Double
        For Each dr As DataRow In dt.Rows
            BillAmt = dr("BillAmt").ToString
            DiscountPer = dr("DiscountPer").ToString
            Found = True
        Next
        If Found Then
            ' The bill must be strictly above BillAmt. Example: BillAmt 5000, DiscountPer 5 and a
            ' total of 6000 set 5%, and txtDisPer's TextChanged handler then computes the discount
            ' amount.
            If Val(lblTotal.Text) > BillAmt Then
                txtDisPer.Text = DiscountPer
                Summation()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the customer by mobile number; the last match wins, and with no match ID stays 0 and
    ''' Name stays empty. Text values have single quotes doubled before they go into the SQL.
    ''' </summary>
    Public Sub RewardPoints(ByVal VchId As Integer)
        Dim ID As Integer, Name As String = ""
        Dim SQL As String
        SQL = "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & "'"
        Dim dt As DataTable = obj.GetDataTable(SQL, False)
        For Each dr As DataRow In dt.Rows
            ID = dr("LedgerID").ToString
            Name = dr("LedgerName").ToString
        Next

        ' On edit, this voucher's existing points rows are removed first, so saving again does not
        ' add a second row.
        If EditMode = True Then
            SQL = "DELETE FROM [tblPoints] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' AND [VchId]=" & VchId
            obj.ExecuteQuery(SQL)
        End If

        Dim Balance As Integer, Credit As Double = 0, Debit As Double = 0
        Dim iCount As Integer
        ' The new key comes from obj.GetMaxID, which is read before the insert runs.
        iCount = obj.GetMaxID("PointId", "tblPoints")
        SQL = " INSERT INTO [tblPoints] ([PointId],[VchId],[VchDate],[VchNo],[VchType],[CustomerId],[CustomerName],[Points],[Credit],[Debit]) VALUES (" & iCount & "," & VchId & ",'" & dtpDate.Value & "','" & Replace(txtInvNo.Text, "'", "''") & "','" & Replace(VchType, "'", "''") & "'," & ID & ",'" & Replace(Name, "'", "''") & "'," & Balance & "," & Debit & "," & Credit & ")"
        obj.ExecuteQuery(SQL)
    End Sub

    ''' <summary>
    ''' Returns True when any row of dtSalesMan has an EmpCode equal to the given code, and
    ''' otherwise the default False.
    ''' </summary>
    Public Function CheckSM(ByVal EMPCode As String) As Boolean
        For Each dr As DataRow In dtSalesMan.Rows
            If dr("EmpCode").ToString = EMPCode Then
                CheckSM = True
            End If
        Next
    End Function

    Private Sub txtDisPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisPer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress
        ' The test checks the current text with the new key added at the end, whatever the caret
        ' position. Backspace (8) is always let through.
        If IsNumeric(txtDisPer.Text & e.KeyChar) = False And Asc(e.KeyChar) <> 8 Then e.Handled = True
        ' While discounts need a manager and Authenticate is still False, each key opens the
        ' password form. Authenticate is read again after the form closes, and if it is still
        ' False the key is discarded. Once it is True, no further prompt appears.
        If GDiscountPermission And Authenticate = False Then
            Using f As New frmPassword
                f.LoadWindow(Me, "manager")
                f.ShowDialog()
            End Using
            If Authenticate = False Then e.Handled = True
        End If
    End Sub

    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisPer.TextChanged
        ' Discount is a percentage of the net amount, rounded to 2 places. Example: net 1234.50 at
        ' 10% gives 123.45. Setting txtDiscount fires its TextChanged handler, which then
        ' refreshes lblTotal.
        txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(txtDisPer.Text) / 100, 2).ToString("0.00")
    End Sub

    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        ' Same numeric filter and manager prompt as the percentage box, so typing an amount
        ' directly gets the same checks.
        If IsNumeric(txtDiscount.Text & e.KeyChar) = False And Asc(e.KeyChar) <> 8 Then e.Handled = True
        If GDiscountPermission And Authenticate = False Then
            Using f As New frmPassword
                f.LoadWindow(Me, "manager")
                f.ShowDialog()
            End Using
            If Authenticate = False Then e.Handled = True
        End If
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        ' Total = net + other expense - discount + round-off, rounded to GBillAmountRound places.
        ' Example: 1000 + 50 - 100 + (-0.25) gives 949.75.
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        If IsNumeric(txtOtherExpense.Text & e.KeyChar) = False And Asc(e.KeyChar) <> 8 Then e.Handled = True
    End Sub

    Private Sub txtOtherExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    ''' <summary>
    ''' A single click selects the whole value so that typing replaces it; a double click clears the
    ''' selection.
    ''' </summary>
    Private Sub txtOtherExpense_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseClick
        txtOtherExpense.SelectAll()
    End Sub

    Private Sub txtOtherExpense_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOtherExpense.MouseDoubleClick
        txtOtherExpense.DeselectAll()
    End Sub

    ''' <summary>
    ''' Shared handler, so all four boxes move focus the same way through SetFocus.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherExpense.KeyDown, txtNarration.KeyDown, cboSalesMan.KeyDown, txtRoundOff.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' Also allows the minus sign (45), so a negative round-off can be entered; IsNumeric alone
        ' rejects a lone "-".
        If IsNumeric(txtRoundOff.Text & e.KeyChar) = False And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 45 Then e.Handled = True
    End Sub

    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' When GAutoRoundoff is set, editing this box leaves lblTotal unchanged.
        If GAutoRoundoff = False Then lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    Private Sub frmSales_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout is skipped while minimized, when the form's size does not reflect the screen.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Dim Diff As Integer = 0
        ' On screens wider than 1024 the form is a further 120 pixels narrower, and the horizontal
        ' centring below uses a larger offset.
        If My.Computer.Screen.Bounds.Width > 1024 Then Diff = 120
        If My.Computer.Screen.Bounds.Height > 768 Then
            ' The size depends only on the screen bounds, so the Resize that this assignment can
            ' raise computes the same size again.
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Unt - Diff, My.Computer.Screen.Bounds.Height - 125)
        Else
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - Unt - Diff, My.Computer.Screen.Bounds.Height - 120)
        End If
        grd.Size = New System.Drawing.Size(Me.Width - SOH, grd.Size.Height)
        cboParty.Width = Me.Width - cboParty.Location.X - taxInc - txtMobileNo.Width
        If GPriceList Then cboParty.Width = Me.Width - cboParty.Location.X - taxInc - txtMobileNo.Width - cboPriceList.Width - 4

        txtMobileNo.Left = cboParty.Location.X + cboParty.Width + 3
        If GPriceList Then txtMobileNo.Left = cboParty.Location.X + cboParty.Width + 3 + cboPriceList.Width + 4

        lblMobileNo.Left = txtMobileNo.Left
        lblLedgerBalance.Left = cboParty.Left + cboParty.Width - lblLedgerBalance.Width - Unt
        tabFooter.Size = New System.Drawing.Size(Me.Width - taxInc, tabFooter.Height)
        txtNarration.Width = Me.Width - txtNarration.Location.X - Amt
        ' The footer boxes are right-aligned 40 pixels from the form edge. The percentage boxes
        ' sit just left of their amount boxes, and the labels are placed using txtOtherExpense's
        ' width.
        txtOtherExpense.Left = Me.Width - txtOtherExpense.Width - 40
        txtRoundOff.Left = Me.Width - txtRoundOff.Width - 40
        txtDiscount.Left = Me.Width - txtDiscount.Width - 40
        txtInvDiscount.Left = Me.Width - txtInvDiscount.Width - 40
        txtDisPer.Left = Me.Width - txtDiscount.Width - txtDisPer.Width - 40 - 1
        txtInvDisPer.Left = Me.Width - txtInvDiscount.Width - txtInvDisPer.Width - 40 - 1
        lblOtherExpense.Left = Me.Width - lblOtherExpense.Width - txtOtherExpense.Width - 40
        lblDiscount.Left = Me.Width - lblDiscount.Width - txtOtherExpense.Width - 40
        lblRoundOff.Left = Me.Width - lblRoundOff.Width - txtOtherExpense.Width - 40
        lblNarration.Left = Me.Width / 2 - lblNarration.Width / 2
        lblTotal.Left = Me.Width / 2 - lblTotal.Width / 2
        lblTotal1.Left = Me.Width / 2 - lblTotal1.Width / 2
        ' The footer is stacked upward from the bottom edge: narration box, its label, then
        ' tabFooter, and the grid takes whatever height is left above.
        txtNarration.Top = Me.Height - txtNarration.Height - 45
        lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
        tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
        grd.Height = tabFooter.Top - grd.Top - 4

        If My.Computer.Screen.Bounds.Width > 1024 Then
            ' Centres the form inside frmMain, shifted left by 60 or 10 pixels depending on screen
            ' width.
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60
        Else
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10
        End If

        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub
End Class
