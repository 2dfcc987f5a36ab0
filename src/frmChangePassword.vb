''' <summary>
''' Changes the password of the user in UserID. Saving requires a non-empty new password that equals
''' its confirmation before it updates tblUser. Only when that succeeds does it copy the new
''' password into Password and close the form. F2 runs the same save path, and Escape closes.
''' </summary>
Public Class frmChangePassword
    Dim obj As New clsdbConnect("")

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The old password is checked in the UPDATE itself: no row changes when it is wrong.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            If txtPassword.Text = "" Then
                MsgBox("You should enter Password")
                Exit Sub
            ElseIf txtPassword.Text <> txtConPassword.Text Then
                MsgBox("Check your Password")
                Exit Sub
            End If

            If clsdbConnect.Command(cn, "UPDATE [tblUser] SET [Password]=@p0 WHERE [UserId]=@p1 AND [Password]=@p2", txtPassword.Text, UserID, txtOldPassword.Text).ExecuteNonQuery() = 0 Then
                MsgBox("Old Password is incorrect")
                Exit Sub
            End If
            ' This line runs only when the update changed a row, so Password matches what is now
            ' stored.
            Password = txtPassword.Text
            Me.Close()
        Catch ex As Exception
            ' Style 64 shows the information icon, and any database error leaves the form open.
            MsgBox(ex.Message, 0 + 64)
        End Try
    End Sub

    Private Sub frmChangePassword_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SF_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOldPassword.KeyDown, txtPassword.KeyDown, txtConPassword.KeyDown
        SetFocus(e)
    End Sub
End Class
