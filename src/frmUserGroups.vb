Imports System.Data.SqlClient
Public Class frmUserGroups
    Dim obj As New clsdbConnect("")

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the names the program passes to CheckPermission: the masters, settings and
    ''' reports, then every voucher type. Columns 1 to 6 are the rights 0 to 5 (view, add,
    ''' edit, delete, cancel, print).
    ''' </summary>
    Private Sub frmUserGroups_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillItemData(cboGroup, "SELECT [UserGroupId],[UserGroup] FROM [tblUserGroup]", False)
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)
        ' Column 0 of each row holds the ModuleName key that both loading and saving match against
        ' tblUserPermissions, so renaming an entry here cuts it off from its stored rights.
        For Each M As String In {"Category", "Item", "Manufacturer", "AccountGroup", "Ledger", "Customer", "Supplier", "Area", "SalesMan", "Employee", "CostCenter", "Counter", "Size", "Unit", "Pack", "Offer", "Scheme", "GroupItem", "Users", "VchType", "Company", "Application", "PettySales", "AccountsReport", "SalesReport", "PurchaseReport", "OrderReport", "StockReport", "StockTransferReport", "GraphicalReport"}
            dgvPermissions.Rows.Add(M)
        Next
        ' Voucher types are added after the fixed names, in VchOrder.
        For Each r As DataRow In obj.GetDataTable("SELECT [VchType] FROM [tblVchType] ORDER BY [VchOrder]", False).Rows
            dgvPermissions.Rows.Add(r("VchType").ToString)
        Next
    End Sub

    ''' <summary>
    ''' Shows the chosen group's cost centre and rights. Group 1 (admin) has every right.
    ''' </summary>
    Private Sub cboGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboGroup.SelectedIndexChanged
        ' A typed name that is not in the list leaves SelectedIndex at -1, and the exit stops the
        ' cast of a missing SelectedItem below.
        If cboGroup.SelectedIndex < 0 Then Exit Sub
        Try
            Dim GroupId As Integer = CType(cboGroup.SelectedItem, ValueDescriptionPair).Value
            ' The cost centre is stored and shown by name, not by id.
            cboCostCenter.Text = clsdbConnect.Command(cn, "SELECT [CostCenter] FROM [tblUserGroup] WHERE [UserGroupId]=@p0", GroupId).ExecuteScalar()
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(clsdbConnect.Command(cn, "SELECT [ModuleName],[Permission] FROM [tblUserPermissions] WHERE [UserGroupId]=@p0", GroupId))
            da.Fill(dt)
            For Each r As DataGridViewRow In dgvPermissions.Rows
                For C As Integer = 1 To 6
                    ' For group 1 every box is ticked whatever is stored. Otherwise a box is
                    ' ticked when dt has a row for this module whose Permission is the column
                    ' index minus one. For example, column 3 looks for Permission 2, the edit
                    ' right.
                    r.Cells(C).Value = GroupId = 1 OrElse dt.Select("[ModuleName]='" & r.Cells(0).Value & "' AND [Permission]=" & (C - 1)).Length > 0
                Next
            Next
        Catch ex As Exception
            ' 64 is the Information style, as on a standard VB message box.
            MsgBox(ex.Message, 0 + 64)
        End Try
    End Sub

    ''' <summary>
    ''' A name not in the list makes a new group. The group's rights are replaced by one
    ''' tblUserPermissions row per ticked box.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Only a user whose own UserGroupId is 1 may save, whatever group is selected.
            If UserGroupId <> 1 Then
                MsgBox("You don't have Permission to do this")
                Exit Sub
            ElseIf cboGroup.Text.Trim = "" Then
                MsgBox("You should enter User Group")
                Exit Sub
            End If

            Dim GroupId As Integer
            ' FindStringExact ignores case, so typing "admin" when "ADMIN" exists updates that
            ' group instead of creating a second one.
            Dim Index As Integer = cboGroup.FindStringExact(cboGroup.Text.Trim)
            If Index >= 0 Then
                GroupId = CType(cboGroup.Items(Index), ValueDescriptionPair).Value
                clsdbConnect.Command(cn, "UPDATE [tblUserGroup] SET [CostCenter]=@p0 WHERE [UserGroupId]=@p1", cboCostCenter.Text, GroupId).ExecuteNonQuery()
            Else
                GroupId = obj.GetMaxID("[UserGroupId]", "[tblUserGroup]")
                clsdbConnect.Command(cn, "INSERT INTO [tblUserGroup]([UserGroupId],[UserGroup],[CostCenter]) VALUES (@p0,@p1,@p2)", GroupId, cboGroup.Text.Trim, cboCostCenter.Text).ExecuteNonQuery()
                ' Adding the new group to the list means a second save under the same name updates
                ' it instead of inserting it again.
                cboGroup.Items.Add(New ValueDescriptionPair(GroupId, cboGroup.Text.Trim))
            End If

            ' All of the group's old rights are cleared first, so a box left unticked removes that
            ' right.
            clsdbConnect.Command(cn, "DELETE FROM [tblUserPermissions] WHERE [UserGroupId]=@p0", GroupId).ExecuteNonQuery()
            For Each r As DataGridViewRow In dgvPermissions.Rows
                For C As Integer = 1 To 6
                    ' Saves Permission as C - 1, the same mapping the load uses, so column 1
                    ' stores 0 (view).
                    If r.Cells(C).Value = True Then clsdbConnect.Command(cn, "INSERT INTO [tblUserPermissions]([UserGroupId],[ModuleName],[Permission]) VALUES (@p0,@p1,@p2)", GroupId, r.Cells(0).Value, C - 1).ExecuteNonQuery()
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message, 0 + 64)
        End Try
    End Sub

    Private Sub frmUserGroups_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 runs the full save, including the group 1 check.
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub SF_KeyDown(sender As Object, e As KeyEventArgs) Handles cboGroup.KeyDown, cboCostCenter.KeyDown
        SetFocus(e)
    End Sub
End Class
