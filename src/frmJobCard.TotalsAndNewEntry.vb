Imports System.Data.SqlClient
Partial Public Class frmJobCard
    Inherits System.Windows.Forms.Form

#Region "Calculations"
    ''' <summary>
    ''' Rebuilds every footer total from scratch by summing the grid's item rows, then applies other
    ''' expense, discount and round off to get the bill total. Any exception is swallowed by the
    ''' empty Catch, so the labels can be left part-way updated.
    ''' </summary>
    Sub Summation()
        Try
            lblQty.Text = 0
            lblFree.Text = 0
            lblGrossAmt.Text = 0
            lblItemDiscount.Text = 0
            lblAmount.Text = 0
            lblTotal.Text = 0

            ' Row 0 and the last row are skipped, leaving only the filled item rows. After
            ' NewEntry the grid has 2 rows, so this loop runs zero times and every total stays 0.
            For i As Integer = 1 To grd.Rows - 2
                ' Quantity counts free units too, so lblFree is a part of lblQty. For example, 5
                ' in column 9 plus 1 free adds 6 to quantity and 1 to free.
                lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(i, 9).Text) + Val(grd.Cell(i, Free).Text)
                lblFree.Text = Val(lblFree.Text) + Val(grd.Cell(i, Free).Text)
                lblGrossAmt.Text = Val(lblGrossAmt.Text) + Val(grd.Cell(i, groAmt).Text)
                lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grd.Cell(i, 16).Text)
                lblAmount.Text = Val(lblAmount.Text) + Val(grd.Cell(i, Amt).Text)
            Next

            '---------------Apply Round Off-------
            lblTotal.Text = Val(lblAmount.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
            ' The total is built from the unrounded amount sum, because lblAmount is only rounded
            ' further down.
            lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
            ' When auto round off is on, AutoRoundoff overwrites both lblTotal and any round off
            ' the user typed.
            If GAutoRoundoff = True Or VchAutoRoundoff = True Then AutoRoundoff()

            lblQty.Text = Math.Round(Val(lblQty.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            lblFree.Text = Math.Round(Val(lblFree.Text), GQtyRound, MidpointRounding.AwayFromZero).ToString(FixQFormat)
            lblGrossAmt.Text = Math.Round(Val(lblGrossAmt.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
            lblItemDiscount.Text = Math.Round(Val(lblItemDiscount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString("0.00")
            lblAmount.Text = Math.Round(Val(lblAmount.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString(FixCFormat)
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Rounds amount + other expense - discount to a whole number, with midpoints rounded away from
    ''' zero. The difference goes into txtRoundOff. For example, 1234.50 becomes 1235 with a round
    ''' off of 0.50, and 1234.40 becomes 1234 with -0.40.
    ''' </summary>
    Sub AutoRoundoff()
        lblTotal.Text = Val(lblAmount.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text)
        Dim fTotalVal As Double
        fTotalVal = Math.Round(Val(lblAmount.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text), 0, MidpointRounding.AwayFromZero)
        txtRoundOff.Text = (fTotalVal - Val(lblTotal.Text)).ToString("0.00")
        lblTotal.Text = fTotalVal.ToString("0.00")
    End Sub
#End Region

#Region "Grid Events"
    ''' <summary>
    ''' F3 in column 4 opens a blank item form. F4 opens the item whose ID is in column 3 of the
    ''' active row. F8 deletes the active row and recomputes the totals.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If grd.ActiveCell.Col = 4 Then
            If e.KeyCode = Keys.F3 Then
                Dim frmI As New frmItem
                frmI.MdiParent = frmMain
                frmI.LoadWindow(False, 0, True, Me)
                frmI.Show()
                frmI.Activate()
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            Dim nItemID As Integer
            ' Val gives 0 for empty or non-numeric text, so no item form opens for a blank row.
            nItemID = Val(grd.Cell(grd.ActiveCell.Row, 3).Text)

            If nItemID <> 0 Then
                Dim frmI As New frmItem
                frmI.MdiParent = frmMain
                frmI.LoadWindow(True, nItemID, True, Me)
                frmI.Show()
                frmI.Activate()
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            ' Row 0 and the trailing entry row cannot be deleted.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If
    End Sub

    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in the amount column sends focus back to the entry row. It lands on column 2
            ' in barcode mode and on column 4 otherwise.
            If grd.ActiveCell.Col = Amt Then
                If BarCode Then
                    grd.Cell(grd.Rows - 1, 2).SetFocus()
                Else
                    grd.Cell(grd.Rows - 1, 4).SetFocus()
                End If
            End If
        End If

        If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
            ' This runs only on item rows. Column 9, rate and discount percent re-run Calculation
            ' for that row.
            If grd.ActiveCell.Col = 9 Or grd.ActiveCell.Col = Rat Or grd.ActiveCell.Col = DisPer Then Calculation(grd.ActiveCell.Row)
            ' Column 16 is derived first through CalculateRevDis and then passed to Calculation.
            If grd.ActiveCell.Col = 16 Then CalculateRevDis(grd.ActiveCell.Row) : Calculation(grd.ActiveCell.Row)
            ' Free quantity changes only the totals, so only Summation is run.
            If grd.ActiveCell.Col = Free Then Summation()
        End If

    End Sub
#End Region

    Sub NewEntry()

        ' Dropping to 1 row and then setting 2 clears every item row and leaves a single empty
        ' entry row.
        grd.Rows = 1
        grd.Rows = 2

        lblQty.Text = Val("0").ToString(FixQFormat)
        lblFree.Text = Val("0").ToString(FixQFormat)
        lblItemDiscount.Text = "0.00"
        lblAmount.Text = Val("0").ToString(FixCFormat)
        lblSOH.Text = Val("0").ToString(FixQFormat)
        txtOtherExpense.Text = "0.00"
        txtDisPer.Text = "0.00"
        txtDiscount.Text = "0.00"
        txtRoundOff.Text = "0.00"
        lblTotal.Text = Val("0").ToString(FixBFormat)
        txtNarration.Text = ""

        Dim nVchNo As Integer
        ' The next voucher number comes from obj.GetVchID for tblJobCard and VchType, shown with
        ' Prefix in front.
        nVchNo = obj.GetVchID("AN", "tblJobCard", VchType)
        txtJCNo.Text = Prefix & nVchNo.ToString
        dtpJCDate.Focus()
        ' In barcode mode this takes focus away from the date picker and gives it to the grid's
        ' entry row.
        If BarCode Then grd.Cell(grd.Rows - 1, 2).SetFocus()

        cboJobTitle.Text = ""
        txtServiceItem.Text = ""
        txtRegistrationNo.Text = ""
        txtMeterReading.Text = ""
        txtFuel.Text = ""
        txtComplaints.Text = ""
        txtRemarks.Text = ""
        ' The party's Tag is reset to "100", not 0, and the F4 handler reads it as the party ID.
        cboParty.Text = "" : cboParty.Tag = "100"
        txtAddress.Text = ""
        txtMobileNo.Text = ""
        txtPartyGSTIN.Text = ""

        lblTotal.Tag = "0"
        txtJCNo.Tag = "0"
        strSql = ""
        ' If LoginDate is outside a picker's allowed range, the exception is ignored and that
        ' picker keeps its earlier date.
        Try
            dtpJCDate.Value = LoginDate
            dtpDeliveryDate.Value = LoginDate
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SF_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJCNo.KeyDown, dtpJCDate.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F3 Then
            ' The party form opens modally, and Using disposes it once the dialog closes.
            Using frmP As New frmParty
                frmP.LoadWindow("Customer", False, 0, True, Me)
                frmP.ShowDialog()
            End Using
        End If
        If e.KeyCode = Keys.F4 Then
            Dim nPartyID As Integer = 0
            Try
                ' A party ID is read from the Tag only while the party text is not empty.
                If cboParty.Text <> "" Then nPartyID = Val(cboParty.Tag)
            Catch ex As Exception

            End Try
            If nPartyID <> 0 Then
                Using frmP As New frmParty
                    frmP.LoadWindow("Customer", True, nPartyID, True, Me)
                    frmP.ShowDialog()
                End Using
            End If
        End If
        ' Enter or Tab moves focus into the grid's entry row, using the same column choice as the
        ' grid's Enter handling.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If BarCode Then
                grd.Cell(grd.Rows - 1, 2).SetFocus()
            Else
                grd.Cell(grd.Rows - 1, 4).SetFocus()
            End If
        End If
    End Sub

    Private Sub Save(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        ' SaveBill is skipped while Savings is True.
        If Savings = False Then SaveBill()
    End Sub
End Class
