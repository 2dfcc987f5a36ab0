' Opening-stock entry form logic that blocks credit purchases over a supplier's credit limit or
' credit days, spreads the discount and other expense across grid rows, keeps the total label
' current, and lays out controls on resize. LoadWindow must run before the form is used, because
' CreditManager reads ParentVoucher. Changing txtDiscountPer writes txtDiscount, which triggers
' the per-row spread and the total. The discount, other-expense and round-off handlers all
' recompute lblTotal from lblNetAmt, so that label must be filled before they fire.
Partial Public Class frmOpeningStock
    Inherits System.Windows.Forms.Form
    'If in edit mode,show the existing sales invoice record 
    'RefID will point to EntryID in edit mode
    'if form loaded through save & new then entryID will be zero and we need to load from grid duriing edit mode
    'VchType denotes Invoice voucher like Sales,Purchase,Sales return...etc
    'If VchType has RetailPurchase,Purchase,then ParentVoucher will be purchase
    'If VchType has RetailSales,Sales,then ParentVoucher will be sales

    Public Function CreditManager(ByVal LId As Integer) As Boolean
        Dim CrLimit As Double
        Dim Sql As String
        If ParentVoucher = "Purchase" Then
            If cboMOP.Text = "Credit" Then
                ' The query returns one aggregate row per ledger: total credited minus total
                ' debited. For example, AmountC 5000 and AmountD 2000 give a Balance of 3000,
                ' which exceeds a CreditLimit of 2500.
                If CreditLimit > 0 Then
                    'Check Credit Limit
                    Sql = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountC])- SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & LId
                    Dim dt As DataTable = obj.GetDataTable(Sql, False)
                    For Each dr As DataRow In dt.Rows
                        ' Any error while reading Balance is ignored, leaving CrLimit at 0 so the
                        ' limit is treated as not exceeded.
                        Try
                            CrLimit += Val(dr("Balance"))
                        Catch ex As Exception

                        End Try
                    Next
                    If CrLimit > CreditLimit Then
                        MsgBox("Credit Limit Exceeded !!!")
                        Return True
                    End If
                End If
                If CreditDays > 0 Then
                    'Check Credit Days
                    Sql = "SELECT [VchId],[VchNo],[VchDate] FROM [tblPurchase] WHERE [MOP] ='Credit' AND [ParentVoucher]='Purchase' AND  ([BillAmount]-[PaymentAmt])>0 AND [LedgerId]=" & LId & " ORDER BY [VchDate]"
                    dt = obj.GetDataTable(Sql, False)
                    Dim VchDate As DateTime
                    Dim bFound As Boolean = False
                    For Each dr As DataRow In dt.Rows
                        VchDate = Convert.ToDateTime(dr("VchDate"))
                        bFound = True
                        Exit For
                    Next
                    If bFound = True Then
                        ' If the oldest open bill is 10 days before LoginDate and CreditDays is 7,
                        ' then 10 > 7 and the purchase is blocked. Exactly 7 days is allowed.
                        Dim BillDays As Integer = (LoginDate - VchDate).Days
                        If BillDays > CreditDays Then
                            MsgBox("Credit Days Exceeded !!!")
                            Return True
                        Else
                        End If
                    Else
                        'No records
                    End If
                Else
                    'No credit defined
                End If
            Else
                'Cash Billing
            End If
        Else
            'Not purchase billing
        End If
    End Function
    ''' <summary>
    ''' One handler serves several controls so they all share the same SetFocus keyboard navigation.
    ''' </summary>
    Private Sub SF_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOtherExpense.KeyDown, cboMOP.KeyDown, dtpDate.KeyDown

        SetFocus(e)

    End Sub



    Private Sub cboParty_KeyDown(sender As Object, e As KeyEventArgs) Handles cboParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            'Call for ledger creation window now
            Using fP As New frmParty()
                fP.LoadWindow("Supplier", False, 0, True, cboParty)
                fP.ShowDialog()
            End Using
        End If
        ' Enter or Tab jumps straight to column 2 of the grid's last row.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Then
            grd.Cell(grd.Rows - 1, 2).SetFocus()
        End If
    End Sub


    Private Sub txtRoundOff_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRoundOff.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' A key is accepted only if the current text with the character appended is still numeric,
        ' or if it is Backspace. For example, "12" followed by "a" is rejected. The same filter
        ' appears on the discount-percent, discount and other-expense boxes.
        If Not (IsNumeric(txtRoundOff.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) Then e.Handled = True
    End Sub

    Private Sub txtRoundOff_TextChanged(sender As Object, e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' For example, a net amount of 1000, a discount of 50 and a round-off of 0.25 give 950.25.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
    End Sub

    ''' <summary>
    ''' Only stores the values. RefID and EditMode matter for edit mode, and ParentVoucher decides
    ''' whether CreditManager checks anything.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefID = _RefId
    End Sub

    Private Sub cboSalesMan_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub


    Private Sub txtDiscountPer_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDiscountPer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDisPer_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscountPer.KeyPress
        If Not (IsNumeric(txtDiscountPer.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) Then e.Handled = True
    End Sub

    Private Sub txtDisPer_TextChanged(sender As Object, e As System.EventArgs) Handles txtDiscountPer.TextChanged
        ' For example, a net amount of 2000 at 5 percent writes 100. Setting txtDiscount.Text
        ' raises txtDiscount_TextChanged, which updates the grid and the total.
        txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(txtDiscountPer.Text) / 100, 4)
    End Sub

    Private Sub txtDiscount_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not (IsNumeric(txtDiscount.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) Then e.Handled = True
    End Sub

    Private Sub txtDiscount_TextChanged(sender As Object, e As System.EventArgs) Handles txtDiscount.TextChanged
        Try
            Dim TotalAmt As Double = Val(lblGrossAmt.Text)
            ' Rows 1 through Rows - 2 are updated, so row 0 and the last row are left untouched.
            For i As Integer = 1 To grd.Rows - 2
                If TotalAmt > 0 Then
                    ' Each charge is shared in proportion to the row's PRate over the gross
                    ' amount. For example, with a gross of 1000, a row PRate of 200, other expense
                    ' 100 and discount 50: DPA = 20 and DPC = 10, so CRat becomes 210.00.
                    Dim DPA As Double = Val(txtOtherExpense.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    Dim DPC As Double = Val(txtDiscount.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    Dim DPF As Double = Val(txtFreightCharge.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    Dim DPD As Double = Val(txtCustomsDuty.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    ' The value is rounded to GPriceRound places and then formatted with two
                    ' decimals.
                    grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, PRate).Text) + DPA + DPF + DPD - DPC, GPriceRound).ToString("0.00")
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception

        End Try
        ' This runs even if the grid loop failed, because the Try above swallows any exception.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
    End Sub

    Private Sub txtOtherExpense_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        If Not (IsNumeric(txtOtherExpense.Text & e.KeyChar) Or Asc(e.KeyChar) = Keys.Back) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Uses the same proportional spread as the discount handler, so editing either box refreshes
    ''' every row's CRat.
    ''' </summary>
    Private Sub txtOtherExpense_TextChanged(sender As Object, e As System.EventArgs) Handles txtOtherExpense.TextChanged
        Try
            Dim TotalAmt As Double = Val(lblGrossAmt.Text)
            For i As Integer = 1 To grd.Rows - 2
                If TotalAmt > 0 Then
                    Dim DPA As Double = Val(txtOtherExpense.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    Dim DPC As Double = Val(txtDiscount.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    Dim DPF As Double = Val(txtFreightCharge.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    Dim DPD As Double = Val(txtCustomsDuty.Text) / TotalAmt * Val(grd.Cell(i, PRate).Text)
                    grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, PRate).Text) + DPA + DPF + DPD - DPC, GPriceRound).ToString("0.00")
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception

        End Try
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
    End Sub

    Private Sub txtNarration_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.KeyDown
        SetFocus(e)
    End Sub

    Private Sub frmStockJournal_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Resizing is skipped while minimized, since the screen-based sizing below would otherwise
        ' restore a full-size window.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Dim D As Integer = 0
        ' Screens wider than 1024 pixels take an extra 120 pixels off the form width.
        If My.Computer.Screen.Bounds.Width > 1024 Then
            D = 120
        End If
        If My.Computer.Screen.Bounds.Height > 768 Then 'For 17" display
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - PRate - D, My.Computer.Screen.Bounds.Height - 125)
        Else
            Me.Size = New System.Drawing.Size(My.Computer.Screen.Bounds.Width - PRate - D, My.Computer.Screen.Bounds.Height - 120)
        End If
        grd.Size = New Size(Me.Width - bSU, grd.Size.Height)
        cboParty.Width = Me.Width - cboParty.Location.X - NBc
        tabFooter.Size = New Size(Me.Width - NBc, tabFooter.Height)
        txtNarration.Width = Me.Width - txtNarration.Location.X - Ntxbl
        ' The amount boxes are right-aligned 40 pixels from the form's edge. The labels are placed
        ' to their left using txtOtherExpense's width.
        txtOtherExpense.Left = Me.Width - txtOtherExpense.Width - 40
        txtRoundOff.Left = Me.Width - txtRoundOff.Width - 40
        txtDiscount.Left = Me.Width - txtDiscount.Width - 40
        txtDiscountPer.Left = Me.Width - txtDiscount.Width - txtDiscountPer.Width - 40 - 3
        lblOtherExpense.Left = Me.Width - lblOtherExpense.Width - txtOtherExpense.Width - 40
        lblDiscount.Left = Me.Width - lblDiscount.Width - txtOtherExpense.Width - 40
        lblRoundOff.Left = Me.Width - lblRoundOff.Width - txtOtherExpense.Width - 40
        lblNarration.Left = Me.Width / 2 - lblNarration.Width / 2
        lblTotal.Left = Me.Width / 2 - lblTotal.Width / 2
        lblTotal1.Left = Me.Width / 2 - lblTotal1.Width / 2
        ' The bottom is stacked upward: the narration box sits 45 pixels above the bottom, its
        ' label 2 pixels above that, the footer tabs 2 pixels above the label, and the grid fills
        ' down to 4 pixels above the footer.
        txtNarration.Top = Me.Height - txtNarration.Height - 45
        lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
        tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
        grd.Height = tabFooter.Top - grd.Top - 4
        ' The form is centred on frmMain, then shifted left by 60 pixels on wide screens or 10
        ' otherwise, and raised by 45 pixels.
        If My.Computer.Screen.Bounds.Width > 1024 Then
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60 'Windows taskbar is on left
        Else
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10 'Windows taskbar is on left
        End If
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub


End Class
