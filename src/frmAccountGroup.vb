Imports System.Data.SqlClient
Public Class frmAccountGroup

    ''' <summary>
    ''' Creating this points the shared connection cn at the logged-in company's database, and every
    ''' query below uses cn directly.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' RefId is also overwritten with the id given to each new group in btnSave_Click.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim err As Boolean
        Try
            If EditMode Then
                ' Edits need permission level 2 on AccountGroup and new groups need level 1;
                ' without it the save stops here.
                If CheckPermission("AccountGroup", 2) = False Then Exit Sub
            Else
                If CheckPermission("AccountGroup", 1) = False Then Exit Sub
            End If
            If txtAccountGroup.Text = "" Then
                MsgBox("You please enter Account Group", MsgBoxStyle.Information)
                txtAccountGroup.Focus()
                Exit Sub
            End If
            ' Only the record being edited may already have this name.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblAccountGroup] WHERE [AccountGroup]=@p0 AND [AccountGroupID]<>@p1", txtAccountGroup.Text, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                MsgBox("Account Group already Exist")
                Exit Sub
            End If
            If EditMode Then
                ' err records only that no group row was updated, and it keeps the window open
                ' instead of closing it.
                If clsdbConnect.Command(cn, "UPDATE [tblAccountGroup] SET [AccountGroup]=@p0,[BaseGroup]=@p1 WHERE [AccountGroupID]=@p2", txtAccountGroup.Text, cboBaseGroup.Text, RefId).ExecuteNonQuery() = 0 Then err = True
                ' Ledger rows keep the group name as text, so a rename is copied to them.
                clsdbConnect.Command(cn, "UPDATE [tblLedger] SET [AccountGroup]=@p0 WHERE [AccountGroupID]=@p1", txtAccountGroup.Text, RefId).ExecuteNonQuery()
            Else
                ' Ids up to 100 belong to the system groups; the edit window lists only those above.
                RefId = Math.Max(obj.GetMaxID("[AccountGroupID]", "[tblAccountGroup]"), 101)
                ' For example, a highest id of 57 gives 58, which is raised to 101, while a
                ' highest id of 150 gives 151. GetMaxID's 0 on error also becomes 101.
                If clsdbConnect.Command(cn, "INSERT INTO [tblAccountGroup] ([AccountGroupID],[AccountGroup],[BaseGroup]) VALUES (@p0,@p1,@p2)", RefId, txtAccountGroup.Text, cboBaseGroup.Text).ExecuteNonQuery() = 0 Then err = True
            End If
            ' A saved edit closes the window and a saved add clears the fields for the next group;
            ' otherwise the entries stay.
            If Not err Then
                If EditMode Then
                    Me.Close()
                Else
                    NewEntry()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAccountGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the full save, permission checks included.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmAccountGroup_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' NewEntry runs first, so a RefId with no row leaves blank fields and the first base
            ' group.
            NewEntry()
            If EditMode Then
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [AccountGroup],[BaseGroup] FROM [tblAccountGroup] WHERE [AccountGroupID]=@p0", RefId).ExecuteReader()
                    If dr.Read() Then
                        txtAccountGroup.Text = dr("AccountGroup").ToString
                        ' FindStringExact answers -1 for a base group that is not in the list,
                        ' which leaves the combo box with no selection.
                        cboBaseGroup.SelectedIndex = cboBaseGroup.FindStringExact(dr("BaseGroup").ToString)
                    End If
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        txtAccountGroup.Text = ""
        ' This needs at least one base group in the list, since index 0 is the default for a new
        ' entry.
        cboBaseGroup.SelectedIndex = 0
        txtAccountGroup.Focus()
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAccountGroup.KeyDown, cboBaseGroup.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Call before the form is shown: Load reads EditMode and RefId. _tp is not used here.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional _RefId As Integer = 0, Optional _tp As Boolean = False)
        ' This only stores the values; a new group's id comes from btnSave_Click, not from _RefId.
        EditMode = _EditMode
        RefId = _RefId
    End Sub
End Class
