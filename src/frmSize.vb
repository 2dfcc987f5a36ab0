Public Class frmSize
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' EditMode and RefId are set by LoadWindow before the form is shown, and both the Load and
    ''' Save handlers branch on them; the class-level tp is shadowed by the local tp in
    ''' btnSave_Click.
    ''' </summary>
    Dim EditMode As Boolean, tp As Boolean, RefId As Integer
    Dim objItem = Nothing
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim tp As Boolean
        Try
            ' Editing needs UPDATE permission and creating needs CREATE; only a new size is
            ' checked against existing rows for a duplicate, and that check runs before the
            ' empty-text check.
            If EditMode = True Then
                If CheckPermission("Size", Modules.clsPermission.UPDATE) = False Then Exit Sub
            Else
                If CheckPermission("Size", Modules.clsPermission.CREATE) = False Then Exit Sub
                If obj.isExist("SELECT [Size] FROM [tblSize] WHERE [Size] ='" & Replace(txtSize.Text, "'", "''") & "'") = True Then
                    MsgBox("Size already Exist") : Exit Sub
                End If
            End If
            If txtSize.Text = "" Then
                MsgBox("You please enter Size", MsgBoxStyle.Information)
                txtSize.Focus()
                Exit Sub
            End If
            Dim TSQL As String
            If EditMode = True Then
                TSQL = "UPDATE [tblSize] SET [Size] ='" & Replace(txtSize.Text, "'", "''") & "' WHERE [SizeID]=" & RefId
            Else
                    ' The new key comes from obj.GetMaxID and is kept in RefId.
                    RefId = obj.GetMaxID("[SizeID]", "[tblSize]")
                    TSQL = "INSERT INTO [tblSize] ([SizeID],[Size],[Active]) VALUES(" & RefId & ",'" & Replace(txtSize.Text, "'", "''") & "','True')"
            End If
            ' A result of 0 sets tp, which leaves the form untouched; any other result closes the
            ' form when editing, or clears the box for the next entry when creating.
            If obj.ExecuteQuery(TSQL) = 0 Then
                tp = True
            End If
            If tp = False Then
                If EditMode = True Then
                    Me.Close()
                Else
                    txtSize.Text = ""
                    txtSize.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmSize_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Every existing size is added to the text box's autocomplete list.
            Dim ds = obj.ExcuteSelectQuery("SELECT [Size] FROM [tblSize]", False)
            For Each objItem As DataRow In ds.Tables(0).Rows
                With txtSize
                    .AutoCompleteCustomSource.Add(objItem("Size").ToString)
                End With
            Next
            If EditMode = True Then
                ds = obj.ExcuteSelectQuery("SELECT [Size] FROM [tblSize] WHERE [SizeID]=" & RefId, False)
                ' If several rows match, the last one's value stays in the box; if none match, it
                ' stays empty.
                For Each objItem As DataRow In ds.Tables(0).Rows
                    txtSize.Text = objItem("Size").ToString
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmSize_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The form is centred on frmMain, shifted 7 left and 100 up; for example, a main width of
        ' 1000 and form width of 400 give Left = 500 - 200 - 7 = 293.
        Me.Left = CInt(((frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 100)
    End Sub

    Private Sub frmSize_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' Omitting _RefId gives 0, since Nothing is Integer's default.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = Nothing)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Private Sub txtSize_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSize.KeyDown
        SetFocus(e)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
