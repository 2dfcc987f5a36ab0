''' <summary>
''' Windows form that adds a new cost center or edits an existing one in tblCostCenter. The caller
''' sets the mode and row key through LoadWindow before the form loads. Load then fills the code's
''' autocomplete list and, when editing, both text boxes. Save checks permission, rejects a
''' duplicate or empty code, and runs an UPDATE or an INSERT built from the text boxes.
''' </summary>
Public Class frmCostCenter
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    ''' <summary>
    ''' Key of the row being edited; in add mode each save overwrites it with the new row's key.
    ''' </summary>
    Dim RefId As Integer

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim Query As String
        Dim Result As Boolean
        Try
            If EditMode Then
                If Not CheckPermission("CostCenter", SysPermissions.Update) Then Exit Sub
                ' Parameterised lookup that skips the row being edited, so saving an unchanged
                ' code is not taken as a duplicate.
                If clsdbConnect.Command(cn, "SELECT [CostCenter] FROM [tblCostCenter] WHERE [CostCenter]=@p0 AND [CostCenterID]<>@p1", txtCostCenter.Text, RefId).ExecuteScalar() IsNot Nothing Then
                    MsgBox("CostCenter already Exist")
                    Exit Sub
                End If
            Else
                If Not CheckPermission("CostCenter", SysPermissions.Add) Then Exit Sub

                ' Duplicate codes are checked before the empty check, when editing (other rows
                ' only) as when adding. Doubling apostrophes keeps a quote typed in the code inside
                ' the SQL string literal.
                If obj.isExist("SELECT [CostCenter] FROM [tblCostCenter] WHERE [CostCenter] ='" & txtCostCenter.Text.Replace("'", "''") & "'") Then
                    MsgBox("CostCenter already Exist")
                    Exit Sub
                End If
            End If

            If txtCostCenter.Text = "" Then
                MsgBox("You please enter CostCenter", MsgBoxStyle.Information)
                txtCostCenter.Focus()
                Exit Sub
            End If

            If EditMode Then
                Query = "UPDATE [tblCostCenter] SET [CostCenter] ='" & txtCostCenter.Text.Replace("'", "''") & "',[Description] = '" & txtDescription.Text.Replace("'", "''") & "' WHERE [CostCenterID]=" & RefId
                If obj.ExecuteQuery(Query) = 0 Then Result = True
            Else
                ' The new key comes from GetMaxID, not from the database on insert, and is kept in
                ' RefId.
                RefId = obj.GetMaxID("[CostCenterID]", "[tblCostCenter]")

                ' New rows are always stored with Active set to 'True'.
                Query = "INSERT INTO [tblCostCenter] ([CostCenterID],[CostCenter],[Description],[Active]) VALUES(" & RefId & ",'" & txtCostCenter.Text.Replace("'", "''") & "','" & txtDescription.Text.Replace("'", "''") & "','True')"
                If obj.ExecuteQuery(Query) = 0 Then Result = True
            End If

            ' Result is set only when ExecuteQuery returns 0. Any other return closes the form
            ' when editing, or clears the boxes for another entry when adding. A return of 0
            ' leaves the form open unchanged.
            If Not Result Then
                If EditMode Then
                    Me.Close()
                    Exit Sub
                End If

                txtCostCenter.Text = ""
                txtDescription.Text = ""
                txtCostCenter.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmCostCenter_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        txtCostCenter.Focus()
    End Sub

    Private Sub frmCostCenter_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Calling the save handler directly runs the same permission, duplicate and empty checks
        ' as clicking Save.
        If e.KeyCode = Windows.Forms.Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmCostCenter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DsRes As DataSet
        Dim DR As DataRow
        Try
            DsRes = obj.ExcuteSelectQuery("SELECT [CostCenter] FROM [tblCostCenter]", False)
            For Each DR In DsRes.Tables(0).Rows
                txtCostCenter.AutoCompleteCustomSource.Add(DR("CostCenter").ToString)
            Next

            If EditMode Then
                ' If no row matches RefId, the loop runs zero times and both boxes stay empty.
                DsRes = obj.ExcuteSelectQuery("SELECT [CostCenter],[Description] FROM [tblCostCenter] WHERE [CostCenterID]=" & RefId, False)
                For Each DR In DsRes.Tables(0).Rows
                    txtCostCenter.Text = DR("CostCenter").ToString
                    txtDescription.Text = DR("Description").ToString
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub frmCostCenter_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Centres the form on frmMain with fixed offsets, e.g. main width 1000 and form width 400
        ' give Left = 500 - 200 - 7 = 293.
        Me.Left = CInt(frmMain.Size.Width / 2 - Size.Width / 2 - 7)
        Me.Top = CInt(frmMain.Size.Height / 2 - Size.Height / 2 - 100)
    End Sub

    Private Sub txtCostCenter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCostCenter.KeyDown
        SetFocus(e)
    End Sub
    Private Sub txtDescription_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDescription.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' Must be called before the form loads, because Load reads EditMode and RefId; if _RefId is
    ''' omitted, it is 0.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

End Class
