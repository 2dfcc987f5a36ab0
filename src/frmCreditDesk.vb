''' <summary>
''' Credit sale desk (frmSales with GCashDesk, MOP Credit): shows the party's position, the bill
''' plus the previous balance, and takes the amount received now back to the caller's Quick
''' Receipt. Closing without OK leaves the caller's receipt as it was.
''' </summary>
Public Class frmCreditDesk
    Dim frm As Object
    Dim Total As Double

    Public Sub LoadWindow(ByVal _frm As Object, ByVal BillAmount As Double, ByVal PrevBalance As Double, ByVal QuickReceipt As Double)
        frm = _frm
        Total = BillAmount + PrevBalance
        lblParty.Text = frm.cboParty.Text
        lblBillAmount.Text = BillAmount.ToString(FixBFormat)
        lblPrevBalance.Text = PrevBalance.ToString(FixCFormat)
        lblTotal.Text = Total.ToString(FixCFormat)
        txtReceipt.Text = QuickReceipt.ToString(FixCFormat)
    End Sub

    Private Sub txtReceipt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReceipt.TextChanged
        lblBalance.Text = (Total - Val(txtReceipt.Text)).ToString(FixCFormat)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        frm.txtQuickReceipt.Text = Val(txtReceipt.Text).ToString(FixCFormat)
        Me.Close()
    End Sub
End Class
