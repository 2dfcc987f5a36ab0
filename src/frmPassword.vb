Public Class frmPassword
    Dim obj As New clsdbConnect("")
    Dim Caller As Object
    Dim PUserName As String

    ''' <summary>
    ''' Caller is the form asking; its public Authenticate field is cleared here and set by a
    ''' right password, so closing the dialog refuses the action. UserName is the user
    ''' ("admin", "manager") whose password allows the action; the admin's password allows it too.
    ''' </summary>
    Public Sub LoadWindow(ByVal _Caller As Object, ByVal _UserName As String)
        Caller = _Caller
        PUserName = _UserName
        Caller.Authenticate = False
    End Sub

    ''' <summary>
    ''' A wrong password closes the dialog too: the caller then refuses the action.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            Caller.Authenticate = CInt(clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblUser] WHERE ([UserName]=@p0 OR [UserName]='admin') AND [Password]=@p1 AND [Active]='True'", PUserName, txtPassword.Text).ExecuteScalar()) > 0
        Catch ex As Exception
            MsgBox(ex.Message, 0 + 64)
        End Try
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
