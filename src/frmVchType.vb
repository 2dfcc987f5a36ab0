''' <summary>
''' Creates and edits voucher type records in tblVchType. The caller passes the mode and record id
''' through LoadWindow before the form loads. The Load handler then fills the name autocomplete list
''' and the cost center list and, in edit mode, the stored values. Saving builds an INSERT or UPDATE
''' from the controls; after a successful update it copies the type code into the VchType column of
''' eight transaction tables with the same VchTypeID. A successful save reloads the main menu, then
''' closes in edit mode or clears the fields for the next entry.
''' </summary>
Public Class frmVchType
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Set only by LoadWindow; it picks the permission checked, whether the duplicate-name check
    ''' runs, which SQL is built and what happens after saving.
    ''' </summary>
    Dim EditMode As Boolean
    Dim tp As Boolean
    ''' <summary>
    ''' In edit mode this is the record being changed; on create it is replaced by the GetMaxID
    ''' result before the insert.
    ''' </summary>
    Dim RefId As Integer
    Dim objItem As Object = Nothing

    ''' <summary>
    ''' Doubles each single quote so the text fits inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim SQLStr As String
        Dim chk As Boolean
        Try
            If EditMode = True Then
                ' A False result ends the save before any SQL is built.
                If CheckPermission("VchType", UserAction.Edit) = False Then Exit Sub
            Else
                If CheckPermission("VchType", UserAction.Create) = False Then Exit Sub

                ' Name uniqueness is checked only when creating, and before the empty-name check
                ' below.
                If obj.isExist("SELECT [VoucherName] FROM [tblVchType] WHERE [VoucherName] ='" + SqlText(txtVoucherName.Text) + "'") Then
                    MsgBox("Voucher Name already Exist", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End If
            If txtVoucherName.Text = "" Then
                MsgBox("You please enter VchType", MsgBoxStyle.Information)
                txtVoucherName.Focus()
                Exit Sub
            End If

            If EditMode = True Then
                ' With no cost center selected, SelectedItem is Nothing, so reading Value throws
                ' and the Catch shows the message.
                SQLStr = "UPDATE [tblVchType] SET [VoucherName] ='" + SqlText(txtVoucherName.Text) + "',[VchType]='" + SqlText(txtVchType.Text) + "',[ParentVoucher] = '" + SqlText(cboParentVoucher.Text) + "',[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",[CostCenter]='" & SqlText(cboCostCenter.Text) & "',[Prefix]='" & SqlText(txtPrefix.Text) & "' WHERE [VchTypeId]=" & RefId
            Else
                ' RefId is reassigned here so the insert and any later use of RefId refer to the
                ' new id.
                RefId = obj.GetMaxID("[VchTypeId]", "[tblVchType]")
                Dim PVchId As Integer
                PVchId = obj.GetPVchID("[VchOrder]", "[tblVchType]", cboParentVoucher.Text)
                SQLStr = "INSERT INTO [tblVchType] " & _
                    " ([VchTypeId],[VoucherName],[VchType],[ParentVoucher],[VchOrder],[CostCenterId],[CostCenter],[Prefix],[Active]) VALUES(" & RefId & ",'" + SqlText(txtVoucherName.Text) + "','" + SqlText(txtVchType.Text) + "','" + SqlText(cboParentVoucher.Text) + "'," & PVchId & "," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & SqlText(cboCostCenter.Text) & "','" & SqlText(txtPrefix.Text) & "','True')"
            End If

            ' A result of 0 sets chk, which skips the follow-up updates, the menu reload and the
            ' close or reset; any other result counts as success.
            If obj.ExecuteQuery(SQLStr) = 0 Then
                chk = True
            End If

            If EditMode = True AndAlso chk = False Then
                ' These statements run one after another and their results are not checked; each
                ' one rewrites the stored type code so that existing rows show the edited value.
                obj.Execute("UPDATE [tblSales] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
                obj.Execute("UPDATE [tblPurchase] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
                obj.Execute("UPDATE [tblStockJournal] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
                obj.Execute("UPDATE [tblStockHistory] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
                obj.Execute("UPDATE [tblAccounts] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
                obj.Execute("UPDATE [tblAccountsVoucher] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
                obj.Execute("UPDATE [tblJournal] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
                obj.Execute("UPDATE [tblProduction] SET [VchType]='" + SqlText(txtVchType.Text) + "' WHERE [VchTypeID]=" & RefId.ToString, False)
            End If

            If chk = False Then
                frmMain.MenuLoad()
                If EditMode = True Then
                    Me.Close()
                Else
                    ' In create mode the form stays open for another entry; the parent and cost
                    ' center selections are kept.
                    NewEntry()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        txtVoucherName.Text = ""
        txtVchType.Text = ""
        txtPrefix.Text = ""
        txtVoucherName.Focus()
    End Sub

    Private Sub frmVchType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ds As DataSet
        Dim dr As DataRow
        Try
            ds = obj.ExcuteSelectQuery("SELECT [VoucherName] FROM [tblVchType]", False)
            For Each dr In ds.Tables(0).Rows
                txtVoucherName.AutoCompleteCustomSource.Add(dr("VoucherName").ToString)
            Next
            ' Default parent selection; in edit mode the stored value replaces it below.
            cboParentVoucher.SelectedIndex = 2
            FillItemData(cboCostCenter, "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]", True)
            ' Clearing the name runs TextChanged, which also clears txtVchType.
            NewEntry()
            If EditMode = True Then
                ds = obj.ExcuteSelectQuery("SELECT [VoucherName],[VchType],[ParentVoucher],[CostCenter],[Prefix] FROM [tblVchType] WHERE [VchTypeId]=" & RefId.ToString, False)
                For Each dr In ds.Tables(0).Rows
                    ' Setting the name runs TextChanged, which overwrites txtVchType; the next
                    ' line then restores the stored code, so this order matters.
                    txtVoucherName.Text = dr("VoucherName").ToString
                    txtVchType.Text = dr("VchType").ToString
                    cboParentVoucher.Text = dr("ParentVoucher").ToString
                    cboCostCenter.Text = dr("CostCenter").ToString
                    txtPrefix.Text = dr("Prefix").ToString

                    ' For ids below 22 only the prefix stays editable.
                    If RefId < 22 Then
                        txtVoucherName.Enabled = False
                        txtVchType.Enabled = False
                        cboParentVoucher.Enabled = False
                        cboCostCenter.Enabled = False
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmVchType_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centers the form on frmMain, shifted 7 left and 100 up; e.g. main width 1000 and form
        ' width 400 give 500 - 200 - 7 = 293.
        Me.Left = ((frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7
        Me.Top = ((frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 100
    End Sub

    Private Sub frmVchType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 runs the same save path as the button.
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Must run before the form loads, because Load reads EditMode and RefId; the default id of 0
    ''' fits create mode.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    ''' <summary>
    ''' Despite its name, this handles txtVoucherName key presses and passes them to SetFocus.
    ''' </summary>
    Private Sub txtVchType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVoucherName.KeyDown
        SetFocus(e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtVoucherName_TextChanged(sender As Object, e As EventArgs) Handles txtVoucherName.TextChanged
        ' The type code is the name without spaces, cut to 20 characters; e.g. "Purchase Order
        ' Against Indent" gives "PurchaseOrderAgainst".
        txtVchType.Text = Replace(txtVoucherName.Text, " ", "")
        If txtVchType.Text.Length > 20 Then
            txtVchType.Text = txtVchType.Text.Substring(0, 20)
        End If
    End Sub

    Private Sub cboParentVoucher_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParentVoucher.SelectedIndexChanged

    End Sub
End Class
