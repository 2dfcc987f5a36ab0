' Keeps the point-of-sale form's footer totals in step with the item grid and resets the form for
' a new bill. Summation adds up every item row, applies the bill-level expense, discount and
' round-off, then formats each total to two decimals. The grid key handlers call Summation after
' deleting a row and call Calculation after edits to the quantity, free, rate or discount columns.
' NewEntry reduces the grid to one blank entry row, zeroes the totals and fetches the next voucher
' number.
Imports System.Drawing.Printing
Imports FlexCell

Imports Newtonsoft.Json



Partial Public Class frmPOS
    Inherits System.Windows.Forms.Form

    Public Sub Summation()
        lblQty.Text = 0
        lblFree.Text = 0
        lblGrossAmt.Text = 0
        lblTaxAmt.Text = 0
        lblItemDiscount.Text = 0
        lblAmount.Text = 0
        lblNetAmt.Text = 0
        lblTotal.Text = 0
        lblTaxableAmt.Text = 0
        lblNonTaxAmt.Text = 0
        ' Row 0 is the header and the last row is the blank entry row, so only rows 1 to Rows-2
        ' are summed.
        For i As Integer = 1 To grd.Rows - 2
            ' Quantity adds column 8 to column 7, so lblQty counts billed plus free units, while
            ' lblFree shows the free units alone.
            lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(i, 7).Text) + Val(grd.Cell(i, 8).Text)
            lblFree.Text = Val(lblFree.Text) + Val(grd.Cell(i, 8).Text)
            lblGrossAmt.Text = Val(lblGrossAmt.Text) + Val(grd.Cell(i, groAmt).Text)
            lblItemDiscount.Text = Val(lblItemDiscount.Text) + Val(grd.Cell(i, DisAmt).Text)
            lblAmount.Text = Val(lblAmount.Text) + Val(grd.Cell(i, Amt).Text)
            lblTaxAmt.Text = Val(lblTaxAmt.Text) + Val(grd.Cell(i, TaxAmt).Text)
            ' Column 16 counts toward the taxable amount only when the row's tax percent is
            ' non-zero.
            If Val(grd.Cell(i, TPer).Text) <> 0 Then
                lblTaxableAmt.Text = Val(lblTaxableAmt.Text) + Val(grd.Cell(i, 16).Text)
            End If
            lblNonTaxAmt.Text = Val(lblNonTaxAmt.Text) + Val(grd.Cell(i, Ntxbl).Text)
            lblNetAmt.Text = Val(lblNetAmt.Text) + Val(grd.Cell(i, NetAmt).Text)
        Next
        ' For example, net 100.456 + expense 5 - discount 2 + round-off 0 gives 103.456, which is
        ' then rounded to 103.46.
        lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        lblTotal.Text = Math.Round(Val(lblTotal.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")

        ' Auto round-off ignores any existing round-off and rounds the bill to a whole number. For
        ' 103.40, x is 103, the round-off is -0.40 and the total is 103.00. For 103.50, x is 104
        ' and the round-off is 0.50.
        If GAutoRoundoff = True Then
            lblTotal.Text = Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text)
            Dim x As Double = Math.Round((Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text)), 0, MidpointRounding.AwayFromZero)
            txtRoundOff.Text = (x - Val(lblTotal.Text)).ToString("0.00")
            lblTotal.Text = x.ToString("0.00")
        End If

        ' The running totals stay unrounded inside the loop and are rounded only here.
        lblQty.Text = Math.Round(Val(lblQty.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblFree.Text = Math.Round(Val(lblFree.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblGrossAmt.Text = Math.Round(Val(lblGrossAmt.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblItemDiscount.Text = Math.Round(Val(lblItemDiscount.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblAmount.Text = Math.Round(Val(lblAmount.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblTaxAmt.Text = Math.Round(Val(lblTaxAmt.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblTaxableAmt.Text = Math.Round(Val(lblTaxableAmt.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblNonTaxAmt.Text = Math.Round(Val(lblNonTaxAmt.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
        lblNetAmt.Text = Math.Round(Val(lblNetAmt.Text), 2, MidpointRounding.AwayFromZero).ToString("0.00")
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        ' F3 in column 4 opens the item window as an MDI child and passes this form to it.
        If grd.ActiveCell.Col = 4 Then
            If e.KeyCode = Keys.F3 Then
                Dim objItem As New frmItem
                objItem.MdiParent = My.Forms.frmMain
                objItem.LoadWindow(False, 0, True, Me)
                objItem.Show()
                objItem.Activate()
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            ' F8 deletes only item rows, never the header or the trailing entry row, and then
            ' recomputes the totals.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < (grd.Rows - 1) Then
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If

        If e.KeyCode = Keys.Enter Then
        End If
    End Sub
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter on the tax amount column ends the row. Focus returns to the batch code box in
            ' barcode mode, otherwise to the item code box.
            If grd.ActiveCell.Col = TaxAmt Then
                If BarCode = True Then
                    txtBatchCode.Text = ""
                    txtBatchCode.Focus()
                Else
                    txtItemCode.Text = ""
                    txtItemCode.Focus()
                End If
            End If
        End If
        ' This check runs on every key release in these columns, including navigation keys, so the
        ' row is recalculated each time.
        If grd.ActiveCell.Col = 7 Or grd.ActiveCell.Col = Rat Or grd.ActiveCell.Col = DisPer Or grd.ActiveCell.Col = DisAmt Or grd.ActiveCell.Col = 8 Then

            Calculation(grd.ActiveCell.Row)
        End If
    End Sub

    Public Sub NewEntry()
        ' Setting Rows to 1 and then 2 removes all item rows and leaves one fresh blank entry row.
        grd.Rows = 1
        grd.Rows = 2
        lblQty.Text = "0.00"
        lblFree.Text = "0.00"
        lblGrossAmt.Text = "0.00"
        lblItemDiscount.Text = "0.00"
        lblAmount.Text = "0.00"
        lblTaxAmt.Text = "0.00"
        lblTaxableAmt.Text = "0.00"
        lblNonTaxAmt.Text = "0.00"
        lblNetAmt.Text = "0.00"
        lblSOH.Text = "0.00"
        txtOtherExpense.Text = "0.00"
        txtDisPer.Text = "0.00"
        txtDiscount.Text = "0.00"
        txtRoundOff.Text = "0.00"
        cboPriceList.SelectedIndex = 0
        lblTotal.Text = "0.00"
        txtNarration.Text = ""

        ' The invoice number is Prefix followed by the voucher id for this voucher type.
        Dim VchNo As Integer = obj.GetVchID("AN", "tblSales", VchType)
        txtInvNo.Text = Prefix & VchNo.ToString
        dtpDate.Focus()

        txtItemCode.Text = ""
        lblCash.Text = "0.00"
        lblBalance.Text = "0.00"
        lblCardAmount.Text = "0.00"
        lblBankLedger.Text = "BANK"
        lblBankLedger.Tag = "4"

        cboParty.Text = ""
        cboParty.Tag = ""
        strSql = ""

    End Sub

    ''' <summary>
    ''' The date, invoice number and payment mode fields share the same key handling through
    ''' SetFocus.
    ''' </summary>
    Private Sub SF_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDate.KeyDown, txtInvNo.KeyDown, cboMOP.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            Using objParty As New frmParty
                objParty.LoadWindow("Customer", False, 0, True, cboParty)
                objParty.ShowDialog()
            End Using
        End If
        ' Enter or Tab moves to the grid's entry row, at column 2 in barcode mode or column 4
        ' otherwise.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Then
            If BarCode = False Then
                grd.Cell(grd.Rows - 1, 4).SetFocus()
            Else
                grd.Cell(grd.Rows - 1, 2).SetFocus()
            End If
        End If
    End Sub

    Private Sub Save(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click, btnSave.Click
        ' Savings blocks a second save while it is True. It is cleared after SaveBill returns, so
        ' a later click can save again.
        If Savings = False Then
            SaveBill()
            Savings = False
        End If
    End Sub

End Class
