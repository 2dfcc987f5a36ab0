
' The admin forms, driven as a user drives them, against the SQL Server stand-in (the DEMO
' company, TPVDEMO, after the program's first-run start).
<Collection("Database")>
Public Class AdminFormsTests
    ' frmPassword sets this field of its caller.
    Public Authenticate As Boolean
    Dim obj As clsdbConnect

    Public Sub New()
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        UserGroupId = 1
    End Sub

    Private Function PasswordDialog(Text As String) As Boolean
        Dim f As New frmPassword
        f.LoadWindow(Me, "manager")
        f.Show()
        f.txtPassword.Text = Text
        f.btnOK.PerformClick()
        Return Authenticate
    End Function

    ' CheckPermission with the message box it shows on a refusal closed.
    Private Function Allowed(ModuleName As String, Action As Integer) As Boolean
        Dim Result As Boolean
        FirstRun.Messages(Sub() Result = CheckPermission(ModuleName, Action))
        Return Result
    End Function

    ' The discount/settings password: a wrong one is refused, the admin's is taken.
    <Fact>
    Public Sub PasswordRefusesWrongAndAcceptsRight()
        Dim Pwd As String = obj.GetDataTable("SELECT [Password] FROM [tblUser] WHERE [UserName]='admin'", False).Rows(0)(0).ToString
        Assert.False(PasswordDialog(Pwd & "x"))
        Assert.True(PasswordDialog(Pwd))
    End Sub

    ' A group saved in frmUserGroups with only the view right on Sales may view but not add sales.
    <Fact>
    Public Sub GroupWithoutAddRightCannotAddSales()
        Dim Group As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10)
        Dim f As New frmUserGroups
        f.Show()
        f.cboGroup.Text = Group
        For Each r As DataGridViewRow In f.dgvPermissions.Rows
            If r.Cells(0).Value = "Sales" Then r.Cells(1).Value = True
        Next
        f.btnSave.PerformClick()
        f.Close()
        UserGroupId = obj.GetID("SELECT [UserGroupId] FROM [tblUserGroup] WHERE [UserGroup]='" & Group & "'")
        Try
            Assert.NotEqual(0, UserGroupId)
            Assert.True(Allowed("Sales", 0))
            Assert.False(Allowed("Sales", 1))
        Finally
            UserGroupId = 1
        End Try
    End Sub

    ' After Change Password the login takes the new password and no longer the old one.
    <Fact>
    Public Sub ChangedPasswordIsTheOneTheNextLoginNeeds()
        Dim Name As String = "t" & Guid.NewGuid.ToString("N").Substring(0, 10)
        UserID = obj.GetMaxID("[UserId]", "[tblUser]")
        obj.ExecuteQuery("INSERT INTO [tblUser]([UserID],[DisplayName],[UserName],[Password],[UserGroupID],[Active],[CostCenterIds]) VALUES (" & UserID & ",'Test','" & Name & "','old',1,'True','1')")
        Try
            Dim f As New frmChangePassword
            f.Show()
            f.txtOldPassword.Text = "old"
            f.txtPassword.Text = "new"
            f.txtConPassword.Text = "new"
            f.btnSave.PerformClick()
            Dim Login As New frmLogin
            Login.cboCompany.Items.Add(New ValueDescriptionPair("DEMO", "DEMO"))
            Login.cboCompany.SelectedIndex = 0
            Login.txtUserName.Text = Name
            Login.txtPassword.Text = "new"
            Assert.True(Login.LoginCheck())
            Login.txtPassword.Text = "old"
            Assert.False(Login.LoginCheck())
        Finally
            obj.ExecuteQuery("DELETE FROM [tblUser] WHERE [UserName]='" & Name & "'")
        End Try
    End Sub
End Class
