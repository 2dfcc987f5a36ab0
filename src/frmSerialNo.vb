''' <summary>
''' Gathers serial numbers typed one per line and writes them into the active row of a purchase
''' form's grid. LoadWindow must run first to bind that form and seed the text box with a character.
''' OK then stores the colon-joined non-blank lines in column 4 and their count in column 8, and
''' recalculates the row.
''' </summary>
Public Class frmSerialNo
    Dim ItemId As Integer
    Dim index As Integer
    Dim frm As New frmPurchase
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Empty text closes the dialog without changing the grid.
        If txtSerialNo.Text = "" Then
            Me.Close()
            Return
        End If

        Dim m As Integer = 0
        index = frm.grd.ActiveCell.Row
        Dim str() As String = txtSerialNo.Lines
        Dim str1 As String = ""
        ' Whitespace-only lines are skipped, but kept lines are not trimmed, so lines A1, blank,
        ' B2 give A1:B2 and a count of 2.
        For Each s In str
            If s.Trim <> "" Then
                str1 &= s & ":"
                m += 1
            End If
        Next
        ' Drops the trailing colon.
        If str1.Length > 0 Then str1 = str1.Substring(0, str1.Length - 1)

        ''UPDATE THAT SERIAL NO IN TABLE
        frm.grd.Cell(index, 4).Text = str1
        frm.grd.Cell(index, 8).Text = m.ToString
        frm.grd.Cell(index, 8).SetFocus()
        frm.Calculation(index)
        Me.Close()
    End Sub

    Public Sub LoadWindow(_frm As frmPurchase, c As Char)
        frm = _frm
        txtSerialNo.Text = c
    End Sub

    Private Sub frmSerialNo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmSerialNo_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        txtSerialNo.Focus()
        ' Puts the caret after the seeded character so typing continues from it.
        txtSerialNo.SelectionStart = txtSerialNo.Text.Length
    End Sub

    Private Sub frmSerialNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Me.Activate()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub txtSerialNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSerialNo.TextChanged

    End Sub

    Private Sub txtSerialNo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSerialNo.KeyDown
        Me.Activate()
    End Sub

    Private Sub txtSerialNo_Enter(sender As Object, e As System.EventArgs) Handles txtSerialNo.Enter
        txtSerialNo.SelectionStart = txtSerialNo.Text.Length
    End Sub
End Class
