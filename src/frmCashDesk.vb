''' <summary>
''' Splits a bill amount across cash, card and bank payments and writes that split back onto a
''' calling form. The caller must call LoadWindow before the form loads, because Load reads the
''' amount, mode, edit flag and any earlier split that LoadWindow stores. Load fills the bank list,
''' restores the bank name last saved by SaveWindow and locks fields by mode. Each payment edit
''' recomputes the balance. Save checks that the payments cover the bill, copies the values onto the
''' caller's labels and closes the form.
''' </summary>
Public Class frmCashDesk
    ''' <summary>
    ''' Late-bound object, so the caller's lblCash, lblUPIAmount, lblCardAmount, lblBalance,
    ''' lblBankLedger and isCashDesk members are resolved only when Save runs.
    ''' </summary>
    Dim frm = Nothing
    Dim Mode As String
    Dim EditMode As Boolean
    Dim CashAmt As Double
    Dim CardAmt As Double
    Dim Balance As Double
    Dim iLoad As Boolean
    Dim Amount As Double
    Dim UPIAmt As Double

    Private Sub frmCashDesk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F2 Then
            Save()
        End If

        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmCashDesk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        iLoad = True
        ' Only rows whose AccountGroupID is "16" become bank choices; each item keeps the ledger
        ' ID as its value and the ledger name as its text.
        For Each k In dtLM.Rows
            If k("AccountGroupID").ToString = "16" Then cboBank.Items.Add(New ValueDescriptionPair(k("LedgerID").ToString, k("LedgerName").ToString))
        Next
        cboBank.SelectedIndex = 0
        ' Runs after index 0 is selected, so a saved bank name replaces the default first entry.
        GetWindow()
        lblAmount.Text = Amount.ToString(FixBFormat)
        If EditMode Then
            txtCashPay.Text = CashAmt
            txtCardPay.Text = CardAmt
            txtBankPay.Text = UPIAmt
            Summation()
        End If
        ' Cash mode leaves only the cash box editable. Card mode leaves only the card box editable
        ' but keeps the bank list enabled. Any other mode leaves everything open.
        If Mode = "Cash" Then
            txtCardPay.ReadOnly = True
            txtCardPay.TabStop = False
            txtBankPay.ReadOnly = True
            txtBankPay.TabStop = False
            cboBank.Enabled = False
            cboBank.TabStop = False
        End If
        If Mode = "Card" Then
            txtCashPay.ReadOnly = True
            txtCashPay.TabStop = False
            txtBankPay.ReadOnly = True
            txtBankPay.TabStop = False
        End If
        iLoad = False
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
    End Sub
    Sub Save()
        Try
            ' Val reads an empty box as 0. Overpaying is accepted: with a bill of 500, cash 200
            ' and card 300 sum to 500 and pass. Paying 600 in cash also passes and leaves a
            ' balance of -100.
            If CDec(Val(txtCashPay.Text)) + CDec(Val(txtCardPay.Text)) + CDec(Val(txtBankPay.Text)) < CDec(Val(lblAmount.Text)) Then
                MsgBox("Please don't enter less Amount than Bill Amount")
                Exit Sub
            Else
                If frm IsNot Nothing Then
                    frm.lblCash.Text = Val(txtCashPay.Text).ToString(FixBFormat)
                    frm.lblUPIAmount.Text = Val(txtBankPay.Text).ToString(FixBFormat)
                    frm.lblCardAmount.Text = Val(txtCardPay.Text).ToString(FixBFormat)
                    frm.lblBalance.Text = Val(lblBalance.Text).ToString(FixBFormat)
                    ' Passes the selected ledger ID to the caller through Tag.
                    frm.lblBankLedger.Tag = CType(cboBank.SelectedItem, ValueDescriptionPair).Value
                    frm.lblBankLedger.Text = cboBank.Text
                    frm.isCashDesk = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Reached after success or after a caught error, but not after the shortfall's Exit Sub,
        ' which keeps the form open for correction.
        Me.Close()
    End Sub

    Private Sub frmCashDesk_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub

    Public Sub LoadWindow(ByVal _Amount As Double, ByVal _EditMode As Boolean, ByVal _Mode As String, Optional ByVal _frm As Object = Nothing, Optional ByVal _CashAmt As Double = 0, Optional ByVal _CardAmt As Double = 0, Optional ByVal _Balance As Double = 0, Optional ByVal _UPIAmt As Double = 0)
        frm = _frm
        Mode = _Mode
        EditMode = _EditMode
        CashAmt = _CashAmt
        CardAmt = _CardAmt
        Amount = _Amount
        Balance = _Balance
        UPIAmt = _UPIAmt
    End Sub

    Private Sub txtCash_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBankPay.TextChanged, txtCashPay.TextChanged, txtCardPay.TextChanged
        Summation()
    End Sub
    Sub Summation()
        ' Bill minus all payments: positive means still owed, negative means overpaid.
        lblBalance.Text = (Val(lblAmount.Text) - (Val(txtCashPay.Text) + Val(txtCardPay.Text) + Val(txtBankPay.Text))).ToString(FixBFormat)
    End Sub

    Private Sub txtCash_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCashPay.KeyPress
        ' A key is kept only if the text with that character appended at the end is numeric, or if
        ' the key is Backspace (8). The card and bank boxes use the same rule.
        If Not (IsNumeric(txtCashPay.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCashPay.KeyDown, txtCardPay.KeyDown, cboBank.KeyDown, txtBankPay.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtCardAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCardPay.KeyPress
        If Not (IsNumeric(txtCardPay.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Private Sub frmCashDesk_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including Escape, so the bank choice is always remembered.
        SaveWindow()
    End Sub

    Private Sub txtUPIAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBankPay.KeyPress
        If Not (IsNumeric(txtBankPay.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Sub SaveWindow()
        Try
            ' Errors are swallowed so that saving the setting can never block closing.
            SetRegValue("CashDesk", "BANK", cboBank.Text)
        Catch ex As Exception
        End Try
    End Sub
    Sub GetWindow()
        Dim BANK As String = ""
        Try
            BANK = GetRegValue("CashDesk", "BANK")
            If BANK <> "" Then
                cboBank.Text = BANK
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
