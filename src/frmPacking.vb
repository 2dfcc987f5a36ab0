''' <summary>
''' Lets the user define a packed item as a list of component items with quantities. The header is
''' stored in tblPack and the components in tblPackDetails. The caller sets the mode through
''' LoadWindow before the form loads. Load then fills the item combos, resets the grid and, in edit
''' mode, reloads the stored pack. Choosing a code in the grid combo looks up that item's id and
''' name and grows the grid so a blank row stays at the end. Save validates the rows, then writes
''' the header and all detail rows inside a transaction that commits only if every statement
''' succeeded.
''' </summary>
Public Class frmPacking
    '-----------------Column Constant for Item Details Grid-------------
    Public Const SNo As Integer = 0
    ''' <summary>
    ''' Grid column indexes. IId is a hidden column holding the item id, which save and the combo
    ''' lookup depend on.
    ''' </summary>
    Public Const IId As Integer = 1
    Public Const ICo As Integer = 2
    Public Const INa As Integer = 3
    Public Const Qty As Integer = 4
    '-------------------------------------------------------------------
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' EditMode and RefId come from LoadWindow and decide at Load and Save whether an existing
    ''' PackId is reloaded and updated or a new one is inserted.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer, PrintScheme As String
    ''' <summary>
    ''' Reused by Load, first for the single header row and then for the detail rows.
    ''' </summary>
    Dim dt As New DataTable()
    Dim RowIndex As Integer
    Dim flgLoad As Boolean
    '-------------------------------------------------------------------
    Private Sub frmItemPack_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillItemData(cboItemCode, "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", False)
        ' The placeholder sits at index 0 with value "0". Other handlers recognise it by its text
        ' "-- Select --", not by its value.
        cboItemCode.Items.Insert(0, New ValueDescriptionPair("0", "-- Select --"))
        cboItemCode.SelectedIndex = 0

        SetWindow()
        FillItemData(grd.ComboBox(ICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
        ' NewEntry leaves only the header row and one empty row. In edit mode the stored data is
        ' written over this fresh state.
        NewEntry()

        If EditMode = True Then
            ' The packed item is restored by setting the combo's text to the stored ItemCode, not
            ' by selecting its id.
            dt = obj.GetDataTable("SELECT [ItemId],[ItemCode],[ItemName],[Active],[UserId],[Date] FROM [tblPack] WHERE [PackId]=" & RefId, False)
            For Each dr As DataRow In dt.Rows
                cboItemCode.Text = dr.Item("ItemCode").ToString()
                chkActive.Checked = CBool(dr.Item("Active").ToString())
            Next
            dt = obj.GetDataTable("SELECT [PackId],[SlNo],[ItemId],[ItemCode],[ItemName],[Qty] FROM [tblPackDetails] WHERE [PackId]=" & RefId, False)
            ' Detail rows start at grid row 1 because row 0 holds the headers. Each record adds
            ' one row, so two records fill rows 1 and 2, grow Rows from 2 to 4 and leave row 3
            ' empty.
            Dim j As Integer = 1
            For Each dr As DataRow In dt.Rows
                grd.Cell(j, IId).Text = dr.Item("ItemID").ToString
                grd.Cell(j, ICo).Text = dr.Item("ItemCode").ToString
                grd.Cell(j, INa).Text = dr.Item("ItemName").ToString
                grd.Cell(j, Qty).Text = dr.Item("Qty").ToString
                j = j + 1
                grd.Rows = grd.Rows + 1
            Next
        End If
    End Sub
    '-------------------------------------------------------------------
    Sub SetWindow()
        Try
            With grd
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, Qty).Text = "Qty"
            End With
            With grd
                .Column(ICo).Width = 200
                .Column(INa).Width = 150
                .Column(IId).Visible = False
                .Column(ICo).CellType = CType(1, FlexCell.CellTypeEnum)
                .ComboBox(ICo).AutoComplete = True
                .Column(INa).Locked = True
                ' Qty entry is limited to 10 characters and displays 2 decimal places.
                .Column(Qty).MaxLength = 10
                .Column(Qty).Mask = CType(6, FlexCell.MaskEnum)
                .Column(Qty).DecimalLength = 2
                .Column(Qty).Alignment = CType(10, FlexCell.AlignmentEnum)
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    '-------------------------------------------------------------------
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub
    '-------------------------------------------------------------------
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Editing an existing pack and creating a new one require different permission levels on
        ' "Pack".
        If EditMode = True Then
            If CheckPermission("Pack", 2) = False Then Exit Sub
        Else
            If CheckPermission("Pack", 1) = False Then Exit Sub
        End If
        Dim Error_Find As Boolean, IsZero As Boolean, IsItemAvail As Boolean
        ' Fewer than 3 rows means only the header and the trailing empty row exist, so no item was
        ' entered.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Checks rows 1 to Rows-2, skipping the trailing empty row. Val gives 0 for blank or
        ' non-numeric text, so a missing quantity or an unresolved item id both fail here.
        For i As Integer = 1 To grd.Rows - 2
            If Val(grd.Cell(i, Qty).Text) = 0 Then IsZero = True
            If Val(grd.Cell(i, IId).Text) = 0 Then IsItemAvail = True
        Next
        If IsZero = True Then
            MsgBox("Qty should be greater than zero", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If IsItemAvail = True Then
            MsgBox("Select Items Propertly", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If CStr(cboItemCode.Text) = "-- Select --" OrElse cboItemCode.SelectedItem Is Nothing Then
            MsgBox("Please Choose Packed Item", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Trans = cn.BeginTransaction()

            Dim index As Integer, sSQL As String
            If EditMode = True Then
                index = RefId
                sSQL = "UPDATE [tblPack] SET [ItemId]=" & CType(cboItemCode.SelectedItem, ValueDescriptionPair).Value & _
                      ",[ItemCode]='" & Replace(CStr(cboItemCode.Text), "'", "''") & _
                      "',[ItemName]='" & Replace(CStr(lblItemName.Text), "'", "''") & _
                      "',[Active]='" & CStr(chkActive.Checked) & _
                    "' WHERE [PackId] = " & RefId
            Else
                ' A new pack takes its PackId from GetMaxID. The same index is used as the foreign
                ' key on every detail row below.
                index = obj.GetMaxID("PackId", "tblPack")
                sSQL = "INSERT INTO [tblPack] ([PackId],[ItemId],[ItemCode],[ItemName],[Active],[UserId],[Date]) VALUES  (" & _
                     index & "," & CType(cboItemCode.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(CStr(cboItemCode.Text), "'", "''") & "','" & Replace(CStr(lblItemName.Text), "'", "''") & "','" & CStr(chkActive.Checked) & "'," & _
                     UserID & ",'" & Date.Now & "')"
            End If
            ' A result of 0 from ExecuteQuery counts as a failure. Failures are collected in
            ' Error_Find, and only at the end does the code choose between commit and rollback.
            If obj.ExecuteQuery(sSQL) = 0 Then Error_Find = True

            If EditMode = True Then
                ' In edit mode the old detail rows are deleted, and the current grid is then
                ' written back in full.
                sSQL = "DELETE FROM [tblPackDetails] WHERE [PackId]=" & RefId
                If obj.ExecuteQuery(sSQL) = 0 Then Error_Find = True
            End If

            ' SlNo is the grid row number, so details are renumbered 1 to n on every save.
            For i As Integer = 1 To grd.Rows - 2
                sSQL = "INSERT INTO [tblPackDetails] ([PackId],[SlNo],[ItemId],[ItemCode],[ItemName],[Qty]) " & _
                    "VALUES (" & index & "," & i & "," & Val(grd.Cell(i, IId).Text) & ",'" & Replace(grd.Cell(i, ICo).Text, "'", "''") & "','" & Replace(grd.Cell(i, INa).Text, "'", "''") & "'," & Val(grd.Cell(i, Qty).Text) & ")"
                If obj.ExecuteQuery(sSQL) = 0 Then Error_Find = True
            Next
            If Error_Find = False Then
                Trans.Commit()
                ' After a commit the form returns to new-entry mode, so a further save inserts a
                ' new pack instead of updating RefId.
                EditMode = False
                NewEntry()
            Else
                Trans.Rollback()
                MsgBox("Pack was not saved", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' The rollback runs only while the transaction still has a connection, that is, before
            ' it has been committed or rolled back.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    '-------------------------------------------------------------------
    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Dim dtCode As DataTable, Id As Integer
        Try
            ' The item id comes from the Value of the selected combo entry. Any exception in the
            ' lookup, such as having no selection, is silently ignored.
            Id = CInt(CType(grd.ComboBox(ICo).Items(grd.ComboBox(ICo).SelectedIndex), ValueDescriptionPair).Value)
            dtCode = obj.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName] FROM [tblItemMaster] WHERE [ItemID]=" & Id, False)
            For Each dr As DataRow In dtCode.Rows
                grd.Cell(grd.ActiveCell.Row, IId).Text = dr.Item("ItemID").ToString()
                grd.Cell(grd.ActiveCell.Row, INa).Text = dr.Item("ItemName").ToString()
                grd.Cell(grd.ActiveCell.Row, Qty).SetFocus()
                ' When the last row gets an item, one more row is added so an empty row stays
                ' available for the next entry.
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            Next
        Catch ex As Exception
        End Try
    End Sub
    '-------------------------------------------------------------------
    Sub NewEntry()
        ' Rows are deleted from the bottom up so the remaining indexes stay valid. Row 0, the
        ' header, is kept.
        For i As Integer = grd.Rows - 1 To 1 Step -1
            grd.Row(i).Delete()
        Next
        grd.Rows = 2
        cboItemCode.SelectedIndex = 0
        lblItemName.Text = ""
        cboItemCode.Focus()
    End Sub
    '-------------------------------------------------------------------
    Private Sub cboItemCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboItemCode.SelectedIndexChanged
        ' The placeholder has no item behind it, so no lookup is done for it.
        If CStr(cboItemCode.Text) = "-- Select --" Then Exit Sub
        Dim dt As DataTable
        dt = obj.GetDataTable("SELECT [ItemCode],[ItemName] FROM [tblItemMaster] WHERE [ItemID]=" & CType(cboItemCode.SelectedItem, ValueDescriptionPair).Value, False)
        For Each dr As DataRow In dt.Rows
            lblItemName.Text = dr.Item("ItemName").ToString()
        Next
    End Sub

    '-------------------------------------------------------------------
    Private Sub frmItemPack_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Places the form about the centre of frmMain, shifted 60 left and 45 up.
        Me.Left = CInt(frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60)
        Me.Top = CInt(frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45)
    End Sub
    '------------------------------------------------------------------------------
End Class
