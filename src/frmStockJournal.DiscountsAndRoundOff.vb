' Handles keyboard navigation, numeric entry and the footer totals of the stock journal form, and
' lays the form out when it is resized. The discount, other-expense and round-off boxes each
' recompute lblTotal from lblNetAmt whenever their text changes. The discount-percentage box
' writes the discount amount, which in turn refreshes the total. LoadWindow only stores the
' voucher settings in form fields, and ParentVoucher then decides whether F3/F4 on the party box
' opens customer or supplier details.
Imports Trader.mdlMain
Imports FlexCell

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scans every row of dtSalesMan and returns True if any EmpCode matches EMPCode exactly as
    ''' text. The loop does not stop at the first match, and an empty table gives False.
    ''' </summary>
    Public Function CheckSM(EMPCode As String) As Boolean
        CheckSM = False
        For Each row As DataRow In dtSalesMan.Rows
            If row.Item("EmpCode").ToString = EMPCode Then
                CheckSM = True
            End If
        Next
    End Function

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDate.KeyDown, cboMOP.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' F3 opens the party window for a new entry (edit flag False, id 0). F4 opens the same window
    ''' for the currently selected party's id.
    ''' </summary>
    Private Sub cboParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            If ParentVoucher = "SalesReturn" Then
                Using win As New frmParty
                    win.LoadWindow("Customer", False, 0, True, cboParty)
                    win.ShowDialog()
                End Using
            Else
                Using win As New frmParty
                    win.LoadWindow("Supplier", False, 0, True, cboParty)
                    win.ShowDialog()
                End Using
            End If
        End If
        If e.KeyCode = Keys.F4 Then
            cboParty.DroppedDown = False
            Dim ACS_ACM As Integer = 0
            ' If nothing usable is selected, or the item is not a ValueDescriptionPair, the
            ' exception is swallowed and ACS_ACM stays 0, so no window opens.
            Try
                If cboParty.Text <> "" Then
                    ACS_ACM = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                End If
            Catch ex As Exception

            End Try
            If ACS_ACM <> 0 Then
                Using win As New frmParty
                    If ParentVoucher = "SalesReturn" Then
                        Call win.LoadWindow("Customer", True, ACS_ACM, True, cboParty)
                    Else
                        Call win.LoadWindow("Supplier", True, ACS_ACM, True, cboParty)
                    End If
                    win.ShowDialog()
                End Using
            End If
        End If
        ' Enter or Tab moves to the last grid row: column 2 in barcode mode, otherwise column 4.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If BarCode Then
                grd.Cell(grd.Rows - 1, 2).SetFocus()
            Else
                grd.Cell(grd.Rows - 1, 4).SetFocus()
            End If
        End If
    End Sub

    Private Sub txtOtherExpense_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOtherExpense.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtOtherExpense_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOtherExpense.KeyPress
        ' Tests the text as it would read with the key appended at the end. Backspace (8) is
        ' always let through. For example, "12" then "." gives "12.", which is accepted, while
        ' "12" then "a" is rejected.
        If Not (IsNumeric(txtOtherExpense.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtOtherExpense_TextChanged(sender As Object, e As EventArgs) Handles txtOtherExpense.TextChanged
        ' Total is net + other expense − discount + round-off, rounded to 2 places. Val treats an
        ' empty box as 0. For example, 1000 + 50 − 25 + (−0.40) gives 1024.60.
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Private Sub txtDiscount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDiscount.KeyPress
        If Not (IsNumeric(txtDiscount.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDiscount_TextChanged(sender As Object, e As EventArgs) Handles txtDiscount.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Private Sub txtRoundOff_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRoundOff.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' Also admits the minus sign (45) so round-off can be negative. An empty box plus "-"
        ' fails IsNumeric but passes through this exception.
        If Not (IsNumeric(txtRoundOff.Text + e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 45) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtRoundOff_TextChanged(sender As Object, e As EventArgs) Handles txtRoundOff.TextChanged
        lblTotal.Text = Math.Round(Val(lblNetAmt.Text) + Val(txtOtherExpense.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text), 2).ToString("0.00")
    End Sub

    Public Sub LoadWindow(_VchType As String, _ParentVoucher As String,
     Optional _EditMode As Boolean = False,
     Optional _RefId As Integer = 0)

        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefID = _RefId

    End Sub

    Private Sub cboSalesMan_KeyDown(sender As Object, e As KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscountPer_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDiscountPer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscountPer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDiscountPer.KeyPress
        If Not (IsNumeric(txtDiscountPer.Text + e.KeyChar) Or Asc(e.KeyChar) = 8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDiscountPer_TextChanged(sender As Object, e As EventArgs) Handles txtDiscountPer.TextChanged
        ' Discount is net × percent / 100, so 1000 at 5 gives 50.00. Assigning txtDiscount.Text
        ' fires txtDiscount_TextChanged, which refreshes lblTotal.
        txtDiscount.Text = Math.Round(Val(lblNetAmt.Text) * Val(txtDiscountPer.Text) / 100, 2).ToString("0.00")
    End Sub

    Private Sub txtNarration_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarration.KeyDown
        SetFocus(e)
    End Sub

    Private Sub frmStockJournal_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Layout is skipped while minimized, so that sizes computed from a minimized window are
        ' not applied.
        If Me.WindowState <> Windows.Forms.FormWindowState.Minimized Then
            Dim BC As Integer = 0
            ' Wide screens reserve an extra 120 px of width. The height margin is 125 px above 768
            ' px of screen height and 120 px otherwise.
            If My.Computer.Screen.Bounds.Width > 1024 Then
                BC = 120
            End If
            If My.Computer.Screen.Bounds.Height > 768 Then
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - FreeOut - BC, My.Computer.Screen.Bounds.Height - 125)
            Else
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - FreeOut - BC, My.Computer.Screen.Bounds.Height - 120)
            End If
            grd.Size = New Size(Me.Width - BCT, grd.Size.Height)
            cboParty.Width = Me.Width - cboParty.Location.X - Ntxbl
            tabFooter.Size = New Size(Me.Width - Ntxbl, tabFooter.Height)
            txtNarration.Width = Me.Width - txtNarration.Location.X - DisPer
            ' Amount boxes are right-aligned 40 px from the form's right edge. Each percentage box
            ' sits 3 px left of its amount box. All three labels are offset by txtOtherExpense's
            ' width.
            txtOtherExpense.Left = Me.Width - txtOtherExpense.Width - 40
            txtRoundOff.Left = Me.Width - txtRoundOff.Width - 40
            txtDiscount.Left = Me.Width - txtDiscount.Width - 40
            txtInvDiscount.Left = Me.Width - txtInvDiscount.Width - 40
            txtDiscountPer.Left = Me.Width - txtDiscount.Width - txtDiscountPer.Width - 40 - 3
            txtInvDisPer.Left = Me.Width - txtInvDiscount.Width - txtInvDisPer.Width - 40 - 3
            lblOtherExpense.Left = Me.Width - lblOtherExpense.Width - txtOtherExpense.Width - 40
            lblDiscount.Left = Me.Width - lblDiscount.Width - txtOtherExpense.Width - 40
            lblRoundOff.Left = Me.Width - lblRoundOff.Width - txtOtherExpense.Width - 40
            lblNarration.Left = (Me.Width / 2) - (lblNarration.Width / 2)
            lblTotal.Left = (Me.Width / 2) - (lblTotal.Width / 2)
            lblTotal1.Left = (Me.Width / 2) - (lblTotal1.Width / 2)
            Me.Left = (My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Me.Top = (My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
            ' Controls are stacked bottom-up: narration, its label 2 px above, the footer tabs 2
            ' px above that, and the grid filling down to 4 px above the tabs. Each step reads the
            ' Top set just before it, so the order matters.
            txtNarration.Top = Me.Height - txtNarration.Height - 45
            lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
            tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
            grd.Height = tabFooter.Top - grd.Top - 4

            ' Left is recomputed here, replacing the earlier assignment: the offset is 60 px on
            ' screens wider than 1024 and 10 px otherwise.
            If My.Computer.Screen.Bounds.Width > 1024 Then
                Me.Left = (My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Else
                Me.Left = (My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10
            End If
            Me.Top = (My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
        End If
    End Sub

End Class
