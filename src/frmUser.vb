Imports System.Windows.Forms

Public Class frmUser
    ''' <summary>
    ''' One connection object serves both the group lookup and user lookup on load and the insert or
    ''' update on save.
    ''' </summary>
    Dim obj As New clsdbConnect("")

    ''' <summary>
    ''' EditMode and RefId are set only through LoadWindow, and frmUser_Load and btnSave_Click both
    ''' read them, so LoadWindow must run before the form is shown.
    ''' </summary>
    Dim EditMode As Boolean
    Dim RefId As Integer
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Only a UserGroupId of 1 may save. The checks run in order and the first failing one
            ' reports and stops.
            If UserGroupId <> 1 Then
                MsgBox("You don't have Permission to do this")
                Exit Sub
            ElseIf txtUserName.Text = "" Then
                MsgBox("You should enter User Name")
                Exit Sub
            ElseIf txtPassword.Text = "" Then
                MsgBox("You should enter Password")
                Exit Sub
            ElseIf txtPassword.Text <> txtConPassword.Text Then
                MsgBox("Check your Password")
                Exit Sub
            End If

            Dim sql As String = ""
            If EditMode = True Then
                ' UserName is left out of the update, which matches its textbox being disabled in
                ' edit mode. Doubling single quotes keeps quoted text from ending the SQL literal
                ' early.
                sql = "UPDATE [tblUser] SET [UserGroupId] = " & CType(cboGroup.SelectedItem, ValueDescriptionPair).Value & ",[DisplayName] ='" & txtDisplayName.Text.Replace("'", "''") & "'" & ",[Password]='" & txtPassword.Text.Replace("'", "''") & "',[Active] ='" & chkStatus.Checked & "' WHERE [UserId] = " & RefId
            Else
                ' The new UserID is supplied explicitly from GetMaxID instead of being left to the
                ' database.
                Dim nextId As Integer = obj.GetMaxID("[UserId]", "[tblUser]")
                ' CostCenterIds is always stored as '1' for new users, and Active is stored as the
                ' Boolean's text.
                sql = "INSERT INTO [tblUser]([UserID],[DisplayName],[UserName],[Password],[UserGroupID],[Active],[CostCenterIds]) VALUES (" & nextId & ",'" & txtDisplayName.Text.Replace("'", "''") & "','" & txtUserName.Text.Replace("'", "''") & "','" & txtPassword.Text.Replace("'", "''") & "'," & CType(cboGroup.SelectedItem, ValueDescriptionPair).Value & ",'" & chkStatus.Checked & "','1')"
            End If

            If obj.ExecuteQuery(sql) Then
                ' An edit closes the form, while an add clears the text fields but keeps the group
                ' and status so another user can be entered.
                If EditMode = True Then
                    Me.Close()
                Else
                    txtDisplayName.Text = ""
                    txtUserName.Text = ""
                    txtPassword.Text = ""
                    txtConPassword.Text = ""
                    txtDisplayName.Focus()

                End If
            End If

        Catch ex As Exception
            ' 0 + 64 gives an OK button with the information icon.
            MsgBox(ex.Message, 0 + 64)
        End Try

    End Sub

    Private Sub frmUser_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 saves through the same validation as the Save button.
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The groups are loaded first so that setting cboGroup.Text to the stored group name can
        ' match an entry.
        FillItemData(cboGroup, "SELECT [UserGroupId],[UserGroup] FROM [tblUserGroup]", True)
        If EditMode = True Then
            Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [tblUser].[DisplayName],[tblUser].[UserName],[tblUser].[Password],[tblUserGroup].[UserGroup],[tblUser].[Active]  FROM [tblUserGroup],[tblUser] WHERE [tblUser].[UserGroupId]=[tblUserGroup].[UserGroupId] AND [tblUser].[UserId]=" & RefId, False)
            ' If no row matches RefId, the fields stay empty.
            For Each row In ds.Tables(0).Rows
                txtDisplayName.Text = row.Item("DisplayName").ToString
                txtUserName.Text = row.Item("UserName").ToString
                cboGroup.Text = row.Item("UserGroup").ToString
                txtPassword.Text = row.Item("Password").ToString
                txtConPassword.Text = row.Item("Password").ToString
                ' The stored Active text converts implicitly to Boolean, so a value other than
                ' True or False would throw here.
                chkStatus.Checked = row.Item("Active").ToString
            Next
            txtUserName.Enabled = False
        End If
    End Sub

    Sub LoadWindow(ByVal _EditMode As Boolean, Optional _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Private Sub frmUser_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The form is recentred on frmMain only when it is resized, with fixed offsets of 7 and
        ' 100 pixels.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 100
    End Sub

    ''' <summary>
    ''' All input controls share one key handler that passes the key to SetFocus.
    ''' </summary>
    Private Sub SF_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDisplayName.KeyDown, txtUserName.KeyDown, txtPassword.KeyDown, txtConPassword.KeyDown, chkStatus.KeyDown, cboGroup.KeyDown
        SetFocus(e)
    End Sub
End Class
