' Partial form class that checks a supplier's credit, recomputes per-row cost rates and the bill
' total when discount or expense amounts change, handles key navigation, and lays out the controls
' on resize. LoadWindow stores ParentVoucher, which CreditManager reads to decide whether a check
' applies, so it has to run first. Editing the discount percent writes txtDiscount, whose
' TextChanged handler then recomputes the grid's cost column and lblTotal. The round-off, discount
' and other-expense handlers all build lblTotal from the same formula.
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after showing a limit or days message; every early exit and every passing
    ''' check returns the default False. The checks run only for a Purchase voucher paid on Credit
    ''' that has a nonzero limit or nonzero days.
    ''' </summary>
    Public Function CreditManager(ByVal LId As Integer) As Boolean
        If ParentVoucher <> "Purchase" Then Exit Function
        If cboMOP.Text <> "Credit" Then Exit Function
        If CreditLimit = 0 And CreditDays = 0 Then Exit Function

        ' The aggregate gives a single row. If its values cannot be read, the empty Catch below
        ' swallows the error and the outstanding amount stays zero.
        Dim sSQL As String = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountC])- SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & LId
        Dim dt As DataTable = obj.GetDataTable(sSQL, False)
        Dim dblOSAmt As Double
        For Each dr As DataRow In dt.Rows
            Try
                ' These are the rows whose contra ledger is the supplier, so the Balance is
                ' negative while money is owed. A debit-side balance (an advance) lowers the
                ' outstanding amount.
                dblOSAmt -= Val(dr("Balance"))
            Catch ex As Exception
            End Try
        Next
        ' Worked example: AmountC sums to 2000 and AmountD to 5000, so Balance is -3000 and
        ' dblOSAmt is 3000. With a limit of 2500 this returns True. An amount exactly equal to the
        ' limit passes.
        If CreditLimit > 0 Then
            If dblOSAmt > CreditLimit Then
                MsgBox("Credit Limit Exceeded !!!")
                Return True
            End If
        End If

        ' The days check runs only when something is outstanding and CreditDays is positive.
        If CreditDays > 0 And dblOSAmt > 0 Then
            Dim dtPurchaseDate As DateTime, IsDate As Boolean
            sSQL = "SELECT [VchId],[VchNo],[VchDate] FROM [tblPurchase] WHERE [MOP] ='Credit' AND [ParentVoucher]='Purchase'  AND [LedgerId]=" & LId & " ORDER BY [VchDate]"
            dt = obj.GetDataTable(sSQL, False)
            ' The rows come back in ascending date order and each pass overwrites the date, so
            ' after the loop it holds the latest credit purchase date. IsDate stays False when no
            ' rows match.
            For Each dr As DataRow In dt.Rows
                dtPurchaseDate = Convert.ToDateTime(dr("VchDate"))
                IsDate = True
            Next

            If IsDate = True Then
                ' The difference is truncated to whole days. Example: if LoginDate is 40 days
                ' after that purchase and CreditDays is 30, the check fails. A gap of exactly 30
                ' days passes.
                Dim NoDays As Integer = (LoginDate - dtPurchaseDate).Days
                If NoDays > CreditDays Then
                    MsgBox("Credit Days Exceeded !!!")
                    Return True
                Else
                End If
            Else
            End If
        Else
        End If
    End Function

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOtherExpense.KeyDown, cboMOP.KeyDown, dtpDate.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' F3 opens frmParty with ledger id 0. F4 opens it with the id of the selected supplier. Both
    ''' calls pass cboParty to the dialog.
    ''' </summary>
    Private Sub cboParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            Using frm As New frmParty
                frm.LoadWindow("Supplier", False, 0, True, cboParty)
                frm.ShowDialog()
            End Using
        End If
        If e.KeyCode = Keys.F4 Then
            ' The dropdown is closed first so the list is not left open behind the modal dialog.
            cboParty.DroppedDown = False
            Dim LedgerId As Integer = 0
            Try
                ' If the selected item is missing or not a ValueDescriptionPair, the empty Catch
                ' leaves the id at 0 and the dialog is skipped.
                If cboParty.Text <> "" Then LedgerId = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
            Catch ex As Exception
            End Try
            If LedgerId <> 0 Then
                Using objfrm As New frmParty
                    objfrm.LoadWindow("Supplier", True, LedgerId, True, cboParty)
                    objfrm.ShowDialog()
                End Using
            End If
        End If
        ' Enter or Tab moves focus into column 2 of the grid's last row.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then grd.Cell(grd.Rows - 1, 2).SetFocus()
    End Sub

    Private Sub txtRoundOff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRoundOff.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' The candidate text is the current text with the key appended at the end, whatever the
        ' caret position. It must be numeric, or the key must be backspace (8) or minus (45). For
        ' example, "12" followed by "a" is rejected.
        If Not IsNumeric(txtRoundOff.Text & e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 45 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' Total is net minus discount plus round-off. Example: net 1000, discount 50 and round-off
        ' 0.4 give 950.4. With GIncludeExpense set, an expense of 20 and freight of 10 raise it to
        ' 980.4.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        If GIncludeExpense = True Then lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        ' The intermediate text is read back with Val before it is rounded to GBillAmountRound
        ' decimals and formatted.
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    ''' <summary>
    ''' Only stores the arguments; nothing is loaded or drawn here.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefID = _RefId

    End Sub
    ''' <summary>
    ''' Returns True if any row's EmpCode matches, and False for an empty table. The loop does not
    ''' stop at the first match.
    ''' </summary>
    Public Function CheckSM(ByVal EMPCode As String) As Boolean
        For Each dr As DataRow In dtSalesMan.Rows
            If dr("EmpCode").ToString = EMPCode Then CheckSM = True
        Next
    End Function

    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscountPer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscountPer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscountPer.KeyPress
        ' Unlike the round-off box, minus is not accepted here, only digits that keep the text
        ' numeric and backspace.
        If Not IsNumeric(txtDiscountPer.Text & e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscountPer.TextChanged
        ' Assigning txtDiscount fires its TextChanged handler, so the percent also drives the cost
        ' rates and the total. Example: net 2000 at 5 percent gives a discount of 100.
        txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(txtDiscountPer.Text) / 100, 4)
    End Sub

    Private Sub txtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not IsNumeric(txtDiscount.Text & e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        Dim dblGross As Double, i As Integer
        ' An exception stops the loop part way; rows already updated keep their new cost rates,
        ' and the total below is still recomputed.
        Try
            dblGross = Val(lblGrossAmt.Text)

            ' Row 0 and the grid's last row are left unchanged.
            For i = 1 To grd.Rows - 2

                ' Each charge is spread in proportion to the row's share of the gross amount.
                ' Example: gross 1000, row rate 200, other expense 50 and discount 100 give ot 10
                ' and od 20, so the cost rate is 190.00 when the other charges are zero.
                If dblGross > 0 Then
                    Dim ot As Double = (Val(txtOtherExpense.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim od As Double = (Val(txtDiscount.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim fc As Double = (Val(txtFreightCharge.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim cd As Double = (Val(txtCustomsDuty.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim co As Double = (Val(txtCostFactor.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    ' The cost rate is worked out the same way as in the other expense handler.
                    grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, PRat).Text) + ot + fc + cd - od + co, GPriceRound).ToString("0.00")
                Else
                    ' A gross amount of zero or less sets the cost rate to 0 instead of dividing
                    ' by it.
                    grd.Cell(i, CRat).Text = 0
                End If


            Next
        Catch ex As Exception
        End Try
        ' Same total formula as the round-off handler, so the order of edits does not change the
        ' result.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        If GIncludeExpense = True Then lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    Private Sub txtOtherExpense_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        If Not IsNumeric(txtOtherExpense.Text & e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same per-row distribution and total as the discount handler, rerun when the other expense
    ''' changes.
    ''' </summary>
    Private Sub txtOtherExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherExpense.TextChanged
        Dim dblGross As Double, i As Integer
        Try
            dblGross = Val(lblGrossAmt.Text)

            For i = 1 To grd.Rows - 2
                If dblGross > 0 Then
                    Dim ot As Double = (Val(txtOtherExpense.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim od As Double = (Val(txtDiscount.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim fc As Double = (Val(txtFreightCharge.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim cd As Double = (Val(txtCustomsDuty.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    Dim co As Double = (Val(txtCostFactor.Text) / dblGross) * Val(grd.Cell(i, PRat).Text)
                    grd.Cell(i, CRat).Text = Math.Round(Val(grd.Cell(i, PRat).Text) + ot + fc + cd - od + co, GPriceRound).ToString("0.00")
                Else
                    grd.Cell(i, CRat).Text = 0
                End If
            Next
        Catch ex As Exception
        End Try
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        If GIncludeExpense = True Then lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound).ToString(FixBFormat)
    End Sub

    Private Sub txtNarration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Minimized windows are skipped. Otherwise the size comes from the screen bounds less Unt and
    ''' a further 120 pixels on screens wider than 1024.
    ''' </summary>
    Private Sub frmStockJournal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        Dim Right1 As Integer = 0
        If My.Computer.Screen.Bounds.Width > 1024 Then Right1 = 120
        If My.Computer.Screen.Bounds.Height > 768 Then
            Me.Size = New Size(My.Computer.Screen.Bounds.Width - Unt - Right1, My.Computer.Screen.Bounds.Height - 125)
        Else
            Me.Size = New Size(My.Computer.Screen.Bounds.Width - Unt - Right1, My.Computer.Screen.Bounds.Height - 120)
        End If

        ' Widths of the grid, party box, footer tab and narration box follow from the new form
        ' width.
        grd.Size = New Size(Me.Width - Exp, grd.Size.Height)
        cboParty.Width = Me.Width - cboParty.Location.X - TaxAmt
        tabFooter.Size = New Size(Me.Width - TaxAmt, tabFooter.Height)
        txtNarration.Width = Me.Width - txtNarration.Location.X - DisAmt

        txtOtherExpense.Left = Me.Width - txtOtherExpense.Width - 40
        txtRoundOff.Left = Me.Width - txtRoundOff.Width - 40
        txtDiscount.Left = Me.Width - txtDiscount.Width - 40
        txtInvDiscount.Left = Me.Width - txtInvDiscount.Width - 40
        ' The percent boxes sit just left of their amount boxes with a 3-pixel gap.
        txtDiscountPer.Left = Me.Width - txtDiscount.Width - txtDiscountPer.Width - 40 - 3
        txtInvDisPer.Left = Me.Width - txtInvDiscount.Width - txtInvDisPer.Width - 40 - 3

        lblOtherExpense.Left = Me.Width - lblOtherExpense.Width - txtOtherExpense.Width - 40
        lblDiscount.Left = Me.Width - lblDiscount.Width - txtOtherExpense.Width - 40
        lblRoundOff.Left = Me.Width - lblRoundOff.Width - txtOtherExpense.Width - 40

        lblLedgerBalance.Left = cboParty.Left + cboParty.Width - lblLedgerBalance.Width - Unt
        lblNarration.Left = Me.Width / 2 - lblNarration.Width / 2
        lblTotal.Left = Me.Width / 2 - lblTotal.Width / 2
        lblTotal1.Left = Me.Width / 2 - lblTotal1.Width / 2

        ' Controls are stacked from the bottom up, and each Top reads the one set just before it,
        ' so this order must be kept. The grid then takes whatever height is left above the
        ' footer.
        txtNarration.Top = Me.Height - txtNarration.Height - 45
        lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
        tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
        grd.Height = tabFooter.Top - grd.Top - 4
        If My.Computer.Screen.Bounds.Width > 1024 Then
            ' The form is centred on frmMain, shifted 60 pixels left on wide screens and 10
            ' otherwise.
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60
        Else
            Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10
        End If
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub

End Class
