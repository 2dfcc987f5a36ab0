''' <summary>
''' A Windows Forms dialog that adds or edits a row in tblCategories, which holds a two-level
''' hierarchy of a top-level category and its children. LoadWindow must set the mode, the category
''' ID, the caller flag and the calling form before the form loads, because Load reads them to
''' pre-fill the fields. btnSave_Click checks permission and duplicate names, writes the row, and
''' then either closes, resets for another entry, or pushes the new category into the calling form's
''' combo box.
''' </summary>
Public Class frmCategory

    Dim obj As New clsdbConnect("")
    Dim EditMode, tp As Boolean, RefId As Integer
    Dim objItem As Object = Nothing

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sql As String, i As Integer, isDone As Boolean
        Try
            If EditMode Then
                If CheckPermission("Category", 2) = False Then Exit Sub
                ' In edit mode, the row's own ID is excluded so that saving under its current name
                ' does not count as a duplicate.
                If clsdbConnect.Command(cn, "SELECT [Category] FROM [tblCategories] WHERE [Category]=@p0 AND [CategoryID]<>@p1", txtCategory.Text, RefId).ExecuteScalar() IsNot Nothing Then
                    MsgBox("Category already Exist")
                    Exit Sub
                End If
            Else
                If CheckPermission("Category", 1) = False Then Exit Sub
                If (obj.isExist("SELECT [Category] FROM [tblCategories] WHERE [Category] ='" & Replace(txtCategory.Text, "'", "''") & "'")) Then
                    MsgBox("Category already Exist")
                    Exit Sub
                End If
            End If
            If (txtCategory.Text = "") Then
                MsgBox("You please enter Category", MsgBoxStyle.Information)
                txtCategory.Focus()
                Exit Sub
            End If
            i = 0
            ' The "0" value is the <PARENT> placeholder inserted during Load. Choosing it stores
            ' lvl 0, a top-level category, and any real parent stores lvl 1.
            If CType(cboParent.SelectedItem, ValueDescriptionPair).Value <> "0" Then
                i = 1
            End If
            If EditMode Then
                sql = "UPDATE [tblCategories] SET [Category] ='" & Replace(txtCategory.Text, "'", "''") & "',[ParentID] =" & CType(cboParent.SelectedItem, ValueDescriptionPair).Value & ",[Parent]='" & Replace(cboParent.Text, "'", "''") & "',[lvl]=" & i & ",[Description] = '" & Replace(txtDescription.Text, "'", "''") & "',[POS]='" & chkPOS.Checked & "' WHERE [CategoryID]=" & RefId
                ' A result of 0 sets isDone, and every follow-up step below runs only while isDone
                ' is still False.
                If (obj.ExecuteQuery(sql) = 0) Then
                    isDone = True
                End If
                ' tblItemMaster keeps its own copy of the category name, so a rename has to be
                ' written there too.
                sql = "UPDATE [tblItemMaster] SET [Category] ='" & Replace(txtCategory.Text, "'", "''") & "' WHERE [CategoryID] =" & RefId
                obj.ExecuteQuery(sql)
            Else
                ' The value returned by GetMaxID becomes the new CategoryID. RefId is reused later
                ' for the parent-list entry.
                RefId = obj.GetMaxID("[CategoryID]", "[tblCategories]")
                sql = "INSERT INTO [tblCategories] ([CategoryID],[Category],[ParentID],[Parent],[lvl],[Description],[Active],[POS]) VALUES(" & RefId & ",'" & Replace(txtCategory.Text, "'", "''") & "'," & CType(cboParent.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboParent.Text, "'", "''") & "'," & i & ",'" & Replace(txtDescription.Text, "'", "''") & "','" & "True" & "','" & chkPOS.Checked & "')"
                If (obj.ExecuteQuery(sql) = 0) Then
                    isDone = True
                End If
                ' Only top-level categories can be parents, because Load fills the parent list
                ' with lvl 0 rows. A new child is therefore not added here.
                If Not isDone AndAlso i = 0 Then
                    cboParent.Items.Add(New ValueDescriptionPair(RefId, txtCategory.Text))
                End If
            End If
            If Not isDone Then
                If tp Then
                    ' objItem is a late-bound Object. IsDisposed and cboCategory are resolved at
                    ' run time on whatever form the caller passed in.
                    If (objItem.IsDisposed = False) Then
                        ' Looked up by name, which relies on names being unique; the duplicate
                        ' check runs when adding and when editing.
                        Dim newId As Integer = obj.GetID("SELECT [CategoryID] FROM [tblCategories] WHERE [Category]='" & Replace(txtCategory.Text, "'", "''") & "'")
                        AddItemData(objItem.cboCategory, newId, txtCategory.Text)
                    End If
                    Me.Close()
                ElseIf EditMode Then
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

    Private Sub frmCategory_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txtCategory.Focus()
    End Sub

    Private Sub frmCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 runs the same path as the Save button, including its permission and duplicate
            ' checks.
            btnSave_Click(sender, e)
        End If
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub frmCategory_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            FillItemData(txtCategory, "SELECT [Category] FROM [tblCategories]", True)
            ' The parent list is limited to lvl 0 rows, which keeps the hierarchy at two levels.
            FillItemData(cboParent, "SELECT [CategoryId],[Category] FROM [tblCategories] WHERE [lvl]=0", False)
            cboParent.Items.Insert(0, New ValueDescriptionPair("0", "<PARENT>"))
            cboParent.SelectedIndex = 0
            NewEntry()
            If (EditMode) Then
                Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [Category],[Parent],[Description],[POS] FROM [tblCategories] WHERE [CategoryID]=" & RefId, False)
                For Each rw In ds.Tables(0).Rows
                    txtCategory.Text = rw.Item("Category").ToString()
                    ' The parent is selected by its stored display name, not by ParentID.
                    cboParent.Text = rw.Item("Parent").ToString()
                    txtDescription.Text = rw.Item("Description").ToString()
                    ' POS was saved as the text of a Boolean ("True" or "False"), so CBool
                    ' converts it back.
                    chkPOS.Checked = CBool(rw.Item("POS").ToString())
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the fields for another entry and keeps the form open. It is used after each
    ''' successful add that was not opened by another form.
    ''' </summary>
    Public Sub NewEntry()
        txtCategory.Text = ""
        cboParent.SelectedIndex = 0
        txtDescription.Text = ""
        chkPOS.Checked = True
        txtCategory.Focus()
    End Sub

    Private Sub frmCategory_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Centres the form on frmMain with fixed offsets. For example, a frmMain width of 1000 and
        ' a form width of 400 give 500 − 200 − 7 = 293.
        Me.Left = ((frmMain.Size.Width / 2) - (Size.Width / 2)) - 7
        Me.Top = ((frmMain.Size.Height / 2) - (Size.Height / 2)) - 100
    End Sub

    Private Sub txtCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCategory.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Only stores the values passed in. Call it before the form is shown, so that Load sees
    ''' EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional _RefId As Integer = 0, Optional _tp As Boolean = False, Optional _objItem As Object = Nothing)
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        objItem = _objItem
    End Sub

    Private Sub tvCategory_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs)
        MsgBox(e.Node.Level)
    End Sub
End Class
