''' <summary>
''' Adds or renames one row of tblUnit, using obj and the shared connection cn. LoadWindow has to be
''' called before the form loads, because Load and Save both read EditMode and RefId. In edit mode
''' the form fills txtUnit from the row with that UnitID and updates that row. In add mode it
''' inserts a new row under a key taken from GetMaxID. Save checks permission and duplicate names
''' before it writes, and Load fills the autocomplete list with every existing unit.
''' </summary>
Public Class frmUnit
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode Then
                If CheckPermission("Unit", 2) = False Then Exit Sub
                ' The duplicate test leaves out the row being edited, so saving a unit under its
                ' own unchanged name passes.
                If clsdbConnect.Command(cn, "SELECT [Unit] FROM [tblUnit] WHERE [Unit]=@p0 AND [UnitID]<>@p1", txtUnit.Text, RefId).ExecuteScalar() IsNot Nothing Then
                    MsgBox("Unit already Exist")
                    Exit Sub
                End If
            Else
                If CheckPermission("Unit", 1) = False Then Exit Sub
                ' Single quotes are doubled so the name stays a single SQL literal, for example
                ' a'b becomes 'a''b'.
                If obj.isExist("SELECT [Unit] FROM [tblUnit] WHERE [Unit] ='" & txtUnit.Text.Replace("'", "''") & "'") Then
                    MsgBox("Unit already Exist")
                    Exit Sub
                End If
            End If
            ' The empty check comes after the duplicate lookup, so an empty name is looked up
            ' first.
            If txtUnit.Text = "" Then
                MsgBox("You please enter Unit", MsgBoxStyle.Information)
                txtUnit.Focus()
                Exit Sub
            End If
            Dim SQL As String
            If EditMode = True Then
                SQL = "UPDATE [tblUnit]" & _
                " SET [Unit] ='" & txtUnit.Text.Replace("'", "''") & "' WHERE [UnitID]=" & RefId

            Else
                'Add Mode 
                RefId = obj.GetMaxID("[UnitID]", "[tblUnit]")
                SQL = "INSERT INTO [tblUnit] ([UnitID],[Unit]) VALUES(" & RefId & ",'" & txtUnit.Text.Replace("'", "''") & "')"
            End If
            Dim err As Boolean
            ' When ExecuteQuery returns 0 the save counts as failed, and the form stays open with
            ' the text unchanged.
            If obj.ExecuteQuery(SQL) = 0 Then err = True
            If err = False Then
                ' After an edit the form closes. After an add it clears the box so the next unit
                ' can be typed straight away.
                If EditMode Then
                    Me.Close()
                Else
                    txtUnit.Text = ""
                    txtUnit.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmCounter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim ds As DataSet
            Dim dr As DataRow
            ds = obj.ExcuteSelectQuery("SELECT [Unit] FROM [tblUnit]", False)
            For Each dr In ds.Tables(0).Rows()
                txtUnit.AutoCompleteCustomSource.Add(dr("Unit").ToString)
            Next
            If EditMode Then
                ds = obj.ExcuteSelectQuery("SELECT [Unit] FROM [tblUnit] WHERE [UnitID]=" & RefId, False)
                ' If several rows matched, the last row read would be the one left in txtUnit.
                For Each dr In ds.Tables(0).Rows()
                    txtUnit.Text = dr("Unit").ToString
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub frmCounter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = (frmMain.Size.Height) / 2 - Me.Size.Height / 2 - 100
    End Sub

    Private Sub frmCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same save as the button, including its permission and duplicate checks.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' In add mode _RefId can be left at 0, because Save replaces RefId with the key from GetMaxID
    ''' before inserting.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Private Sub txtCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.KeyDown
        mdlMain.SetFocus(e)
    End Sub

    Private Sub txtDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        mdlMain.SetFocus(e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub
End Class
