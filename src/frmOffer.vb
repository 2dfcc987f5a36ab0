''' <summary>
''' Maintains item offers: one master row in tblItemOffer and its free-item detail rows in
''' tblItemOfferDetails, edited through header controls and the FlexCell grid grd. LoadWindow must
''' run before the form loads, because Load reads EditMode and RefId. Load then builds the grid and
''' item lists, Bind builds the navigation list, NewEntry clears the screen, and LoadData fills it
''' when editing. btnNext and btnPrev move through the list, and the position switches EditMode.
''' Save writes the master and detail rows in one transaction on the shared cn/Trans, then resets to
''' a new entry and rebinds.
''' </summary>
Public Class frmOffer
    ''' <summary>
    ''' Column indexes into grd used by the save logic; they must match the layout SetWindow builds
    ''' and the cells grd_ComboClick writes.
    ''' </summary>
    Public Const SNo = 0
    Public Const IId = 1
    Public Const ICo = 2
    Public Const INa = 3
    Public Const Fre = 4
    Public Const BCo = 5
    Dim obj As New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer
    ''' <summary>
    ''' Saved offers (VchId, VchNo) ordered by VchId, plus one appended row holding the next new id;
    ''' RowIndex is the navigation cursor into it.
    ''' </summary>
    Dim dt As New DataTable
    Dim RowIndex As Integer
    Dim blnBind As Boolean
    Private Sub frmOffer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same path as the Save button, including its permission and validation
        ' checks.
        If e.KeyCode = Keys.F2 Then
            SaveToolStripButton_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    
    Private Sub frmOffer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetWindow()
        ' This local table shadows the form-level dt, so the navigation list is not touched here.
        Dim dt As DataTable
        dt = obj.GetDataTable("SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", False)
        ' Index 0 is a placeholder with value "0"; save rejects it by its text, and
        ' cboItem_SelectedIndexChanged clears the name for it.
        cboItem.Items.Add(New ValueDescriptionPair("0", "-- Select --"))
        cboItem.SelectedIndex = 0
        For Each dr As DataRow In dt.Rows
            cboItem.Items.Add(New ValueDescriptionPair(dr("ItemID").ToString, dr("ItemCode").ToString))
            ' The grid's item-code column gets the same items, so grd_ComboClick can read ItemID
            ' from the combo entry's Value.
            grd.ComboBox(2).Items.Add(New ValueDescriptionPair(dr("ItemID").ToString, dr("ItemCode").ToString))
        Next
        cboOfferType.SelectedIndex = 0
        Bind()
        ' NewEntry runs after Bind so txtVchNo and the grid start clean before any edit load.
        NewEntry()
        If EditMode Then
            LoadData(RefId)
        End If
    End Sub

    Public Sub LoadData(ByVal Id As Integer)
        ' NewEntry leaves a header row and one blank row, which the detail loop below relies on.
        NewEntry()
        Dim strSQL As String
        Dim ds As DataSet
        
        strSQL = "SELECT [VchId],[VchNo],[OfferName],[AppItemId],[AppItemCode],[AppItemName],[Qty],[Free],[OfferStartDate],[OfferEndDate],[OfferType],[Active] FROM [tblItemOffer] WHERE [VchId]=" & Id
        ds = obj.ExcuteSelectQuery(strSQL, False)

        For Each dr As DataRow In ds.Tables(0).Rows
            txtVchNo.Text = dr("VchNo").ToString()
            txtOfferName.Text = dr("OfferName").ToString()
            cboItem.Text = dr("AppItemCode").ToString()
            txtItemName.Text = dr("AppItemName").ToString()
            txtQty.Text = Val(dr("Qty"))
            txtFree.Text = Val(dr("Free"))
            dtpStartDate.Value = dr("OfferStartDate").ToString()
            dtpEndDate.Value = dr("OfferEndDate").ToString()
            cboOfferType.Text = dr("OfferType").ToString()
            ' The stored value is converted from its string form, so it must be text that converts
            ' to Boolean, such as "True" or "False".
            chkActive.Checked = dr("Active").ToString()
        Next dr

        strSQL = "SELECT [OfferItemId],[OfferItemCode],[OfferItemName],[Free],[BatchCode] FROM [tblItemOfferDetails] WHERE [VchId]=" & RefId & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(strSQL, False)

        ' Each detail fills the current last, blank row and then appends a new blank one. Two
        ' details give Rows 2→3→4, with data in rows 1–2 and row 3 empty for entry.
        For Each dr As DataRow In ds.Tables(0).Rows
            With grd
                .Cell(grd.Rows - 1, 1).Text = dr("OfferItemId").ToString()
                .Cell(grd.Rows - 1, 2).Text = dr("OfferItemCode").ToString()
                .Cell(grd.Rows - 1, 3).Text = dr("OfferItemName").ToString()
                .Cell(grd.Rows - 1, 4).Text = dr("Free").ToString()
                .Cell(grd.Rows - 1, 5).Text = dr("BatchCode").ToString()
                grd.Rows = grd.Rows + 1
            End With
        Next dr
    End Sub

    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Public Sub Bind()
        Dim dr As DataRow
        Dim strSQL As String = "SELECT [VchId],[VchNo] FROM [tblItemOffer] ORDER BY [VchId]"
        dt = obj.GetDataTable(strSQL, False)
        ' A placeholder row for the next new offer is appended after the saved offers, so the list
        ' always ends on "new entry".
        dr = dt.NewRow
        dr("VchId") = obj.GetMaxID("VchId", "tblItemOffer")
        dr("VchNo") = obj.GetVchID("AN", "tblItemOffer", "")
        dt.Rows.Add(dr)


        txt.Text = dt.Rows(dt.Rows.Count - 1).Item(1).ToString
        txt.Tag = dt.Rows(dt.Rows.Count - 1).Item(0).ToString
        ' Starting on the placeholder means btnPrev reaches the newest saved offer first.
        RowIndex = dt.Rows.Count - 1
    End Sub

    Public Sub SetWindow()
        Try
            With grd
                .Cell(0, 0).Text = "SlNo"
                .Cell(0, 2).Text = "Item Code"
                .Cell(0, 3).Text = "Item Name"
                .Cell(0, 4).Text = "Free Qty"
                .Cell(0, 5).Text = "BatchCode"
            End With

            With grd
                .Column(2).Width = 200
                .Column(3).Width = 150
                ' Column 1 is hidden and holds the ItemID that grd_ComboClick writes and the save
                ' loop checks for zero.
                .Column(1).Visible = False

                ' Column 2 becomes a combo cell, which grd_ComboClick handles.
                .Column(2).CellType = CType(1, FlexCell.CellTypeEnum)
                .ComboBox(2).AutoComplete = True
                .Column(3).Locked = True
                .Column(4).MaxLength = 10
                ' Column 4 takes the free quantity: numeric, up to 10 characters and 2 decimals.
                .Column(4).Mask = CType(6, FlexCell.MaskEnum)
                .Column(4).DecimalLength = 2
                .Column(4).Alignment = CType(10, FlexCell.AlignmentEnum)
                ' Column 5 is hidden; it carries the batch code looked up with the item, so it is
                ' saved without being shown.
                .Column(5).Visible = False
            End With

            With Me
                Try
                    ' The start picker defaults to FyStartDate and the end picker to FyEndDate,
                    ' and both are limited to that range. The inner Try reports a range error
                    ' here.
                    .dtpStartDate.MinDate = FyStartDate
                    .dtpStartDate.Value = FyStartDate
                    .dtpStartDate.MaxDate = FyEndDate
                    .dtpEndDate.MinDate = FyStartDate
                    .dtpEndDate.Value = FyEndDate
                    .dtpEndDate.MaxDate = FyEndDate
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Public Sub NewEntry()
        txtOfferName.Text = ""
        ' Rows are deleted from the bottom up so lower indexes don't shift while deleting; then
        ' Rows=2 leaves the header plus one blank entry row.
        For i As Integer = grd.Rows - 1 To 1 Step -1
            grd.Row(i).Delete()
        Next
        grd.Rows = 2
        txtFree.Text = ""
        txtQty.Text = ""
        txtItemName.Text = ""
        cboItem.SelectedIndex = 0
        txtVchNo.Text = obj.GetMaxID("AN", "tblItemOffer")
        ' Quantity defaults to 1 so the save check for a nonzero quantity passes unless the user
        ' clears it.
        txtQty.Text = "1"
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        NewEntry()
    End Sub

    Public Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            ' Reads ItemID from the chosen combo entry; if no entry is selected, the indexer
            ' throws and the Catch shows the message.
            Dim ICode As Integer = CInt(CType(grd.ComboBox(2).Items.Item(grd.ComboBox(2).SelectedIndex), ValueDescriptionPair).Value)
            Dim strSQL As String = "SELECT [ItemName],[MRP],[SRate],[BatchCode] FROM [tblItemMaster] WHERE [ItemID]=" & ICode
            Dim dt As DataTable = obj.GetDataTable(strSQL, False)
            For Each dr As DataRow In dt.Rows
                ' The ItemID goes into hidden column 1, where the save validation treats 0 as "no
                ' item selected".
                grd.Cell(grd.ActiveCell.Row, 1).Text = ICode.ToString()
                grd.Cell(grd.ActiveCell.Row, 3).Text = dr("ItemName").ToString()
                grd.Cell(grd.ActiveCell.Row, 5).Text = dr("BatchCode").ToString()
                ' Picking an item on the last row appends a fresh blank row, keeping the rule that
                ' the final grid row is always empty and unsaved.
                If grd.ActiveCell.Row = grd.Rows - 1 Then
                    grd.Rows = grd.Rows + 1
                End If
                ' Focus moves to the free-quantity cell of the same row for the next entry.
                grd.Cell(grd.ActiveCell.Row, 4).SetFocus()
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
   
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        If EditMode Then
            ' The permission checked depends on mode: Edit when updating a loaded offer, Add when
            ' inserting.
            If Not CheckPermission("Offer", E_Permission.Edit) Then Exit Sub
        Else
            If Not CheckPermission("Offer", E_Permission.Add) Then Exit Sub
        End If
        Dim blnError As Boolean
        Dim blnFree As Boolean
        Dim blnItem As Boolean

        If txtOfferName.Text = "" Then
            MsgBox("Please Enter Offer Name", MsgBoxStyle.Information)
            Exit Sub
        End If

        If cboItem.Text = "-- Select --" Then
            MsgBox("Please Choose Applied Item", MsgBoxStyle.Information)
            Exit Sub
        End If

        If Val(txtQty.Text) = 0 Then
            MsgBox("Please Enter Qty Item", MsgBoxStyle.Information)
            Exit Sub
        End If

        If cboOfferType.Text = "Same Item" Then
            If Val(txtFree.Text) = 0 Then
                MsgBox("Please Enter Free Item", MsgBoxStyle.Information)
                Exit Sub
            End If
        Else
            ' Rows counts the header and the trailing blank row, so fewer than 3 means no data
            ' row. With one item picked, Rows=3.
            If grd.Rows < 3 Then
                MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

        ' Only rows 1 to Rows-2 are data; the last row is the blank entry row. In "Same Item" mode
        ' Rows is 2, so the loop does not run.
        For i As Integer = 1 To grd.Rows - 2
            If Val(grd.Cell(i, Fre).Text) = 0 Then
                blnFree = True
            End If
            If Val(grd.Cell(i, IId).Text) = 0 Then
                blnItem = True
            End If
        Next

        If blnFree Then
            MsgBox("Qty should be greater than zero")
            Exit Sub
        End If

        If blnItem Then
            MsgBox("Select Items Propertly")
            Exit Sub
        End If

        Try
            Cursor = Cursors.WaitCursor
            'Begin for Transaction
            Trans = cn.BeginTransaction()

            Dim strSQL As String
            Dim MVchId As Integer
            Dim VchNo As Integer

            ' Edit updates the master by RefId. Insert takes a new VchId from GetMaxID and a VchNo
            ' from GetVchID, stores txtVchNo's text as VchNo, and stores the GetVchID result in
            ' AN.
            If EditMode Then
                'Updating values in Master Table
                MVchId = RefId
                strSQL = "UPDATE [tblItemOffer]" & _
                        "SET [OfferName]='" & Replace(txtOfferName.Text, "'", "''") & "'" & _
                        ",[AppItemId]=" & CType(cboItem.SelectedItem, ValueDescriptionPair).Value & _
                        ",[AppItemCode]='" & Replace(cboItem.Text, "'", "''") & "'" & _
                        ",[AppItemName]='" & Replace(txtItemName.Text, "'", "''") & "'" & _
                        ",[OfferType]='" & cboOfferType.Text & "'" & _
                        ",[Qty]=" & Val(txtQty.Text) & _
                        ",[Free]=" & Val(txtFree.Text) & _
                        ",[OfferStartDate] = '" & dtpStartDate.Value.Date & "'" & _
                        ",[OfferEndDate] = '" & dtpEndDate.Value.Date & "'" & _
                        ",[Active]='" & chkActive.Checked & "' " & _
                        "WHERE [VchId] = " & RefId
            Else
                'Inserting values into Master Tabel
                MVchId = obj.GetMaxID("VchId", "tblItemOffer")
                VchNo = obj.GetVchID("AN", "tblItemOffer", "")
                strSQL = "INSERT INTO [tblItemOffer] " & _
                        "([VchId],[VchNo],[AN],[OfferName],[AppItemId],[AppItemCode],[AppItemName],[OfferStartDate],[OfferEndDate],[OfferType],[Qty],[Free],[UserId],[Date],[Active]) " & _
                        "VALUES " & _
                        " (" & MVchId & ",'" & txtVchNo.Text & "'," & VchNo & ",'" & Replace(txtOfferName.Text, "'", "''") & "'," & CType(cboItem.SelectedItem, ValueDescriptionPair).Value & _
                        ",'" & Replace(cboItem.Text, "'", "''") & "','" & Replace(txtItemName.Text, "'", "''") & "'" & _
                        ",'" & dtpStartDate.Value & "','" & dtpEndDate.Value & "','" & cboOfferType.Text & _
                        "'," & Val(txtQty.Text) & _
                        "," & Val(txtFree.Text) & _
                        "," & UserID & ",'" & Date.Now & "','" & chkActive.Checked & "')"
            End If

            ' A zero result from ExecuteQuery marks the save as failed, and the whole transaction
            ' is rolled back below.
            If obj.ExecuteQuery(strSQL) = 0 Then
                blnError = True
            End If

            ' On edit, all old detail rows are removed and the grid is re-inserted, so the stored
            ' details always equal the grid contents.
            If EditMode Then
                'Deleting Details of Item Offer
                strSQL = "DELETE FROM [tblItemOfferDetails] WHERE [VchId]=" & MVchId
                obj.ExecuteQuery(strSQL)
            End If

            For i As Integer = 1 To grd.Rows - 2
                ' SlNo is the grid row index (1..n), which LoadData uses in ORDER BY to restore
                ' the same row order.
                strSQL = "INSERT INTO [tblItemOfferDetails] " & _
                            " ([VchId],[SlNo],[OfferItemId],[OfferItemCode],[OfferItemName],[Free],[BatchCode])" & _
                            " VALUES" & _
                            "(" & MVchId & "," & i & "," & Val(grd.Cell(i, IId).Text) & ",'" & Replace(grd.Cell(i, ICo).Text, "'", "''") & "','" & Replace(grd.Cell(i, INa).Text, "'", "''") & "'," & Val(grd.Cell(i, Fre).Text) & ",'" & Replace(grd.Cell(i, BCo).Text, "'", "''") & "')"
                If obj.ExecuteQuery(strSQL) = 0 Then
                    blnError = True
                End If
            Next

            If blnError = False Then
                'Commiting Transaction
                Trans.Commit()
                ' After commit the form returns to new-entry mode, and Bind rebuilds the list so
                ' the saved offer can be browsed and a new placeholder id is taken.
                EditMode = False
                NewEntry()
                Bind()
            Else
                'Rollback the Transactions
                Trans.Rollback()
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            ' After Commit or Rollback the transaction's Connection is Nothing, so this avoids
            ' rolling back a transaction that is already finished.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmOffer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Centers the form over frmMain, shifted left 60 and up 45. Example: main width 1000
            ' and form width 400 give Left = 500 − 200 − 60 = 240.
            Me.Left = (My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Me.Top = (My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
        End If
    End Sub

    ''' <summary>
    ''' One handler passes KeyDown from these five header controls to the common SetFocus routine.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboOfferType.KeyDown, dtpEndDate.KeyDown, chkActive.KeyDown, dtpStartDate.KeyDown, txtOfferName.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboOfferType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOfferType.SelectedIndexChanged
        ' "Same Item" reduces the grid to one blank row and disables it, so only txtFree is
        ' entered. Other types make txtFree read-only and use the grid, matching the save checks.
        If cboOfferType.Text = "Same Item" Then
            For i As Integer = grd.Rows - 1 To 1 Step -1
                grd.Row(i).Delete()
            Next
            grd.Rows = 2
            txtFree.ReadOnly = False
            grd.Enabled = False
        Else
            txtFree.ReadOnly = True
            grd.Enabled = True
        End If
    End Sub

    Private Sub cboItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboItem.SelectedIndexChanged

        ' For index 0 the lookup still runs with ItemID 0; the name stays cleared unless an item
        ' with that ID exists.
        If cboItem.SelectedIndex = 0 Then txtItemName.Text = ""
        ' Index −1 (no selection, or text not in the list) skips the lookup, because SelectedItem
        ' would be Nothing.
        If cboItem.SelectedIndex < 0 Then Exit Sub
        Dim dt As DataTable = obj.GetDataTable("SELECT [ItemName] FROM [tblItemMaster] WHERE [ItemID]=" & CType(cboItem.SelectedItem, ValueDescriptionPair).Value, False)
        For Each dr As DataRow In dt.Rows
            txtItemName.Text = dr("ItemName").ToString
        Next
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If RowIndex < dt.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            ' Moving onto the placeholder row loads its new id, which has no saved rows, so
            ' LoadData's NewEntry leaves the form empty.
            LoadData(txt.Tag)
            blnBind = True
        End If
        ' Mode follows the position: the last row (placeholder) saves as an insert, and any
        ' earlier row saves as an update of RefId. Example: 3 saved offers plus the placeholder
        ' give Count=4, and RowIndex 3 means insert.
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click

        ' This early mode setting is replaced by the check after the move; only the final If
        ' decides EditMode.
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If

        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
            blnBind = True
        End If
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        ' In "Other Item" mode a key in the quantity box sends focus to the item-code cell of the
        ' blank last row for detail entry.
        If cboOfferType.Text = "Other Item" Then
            grd.Cell(grd.Rows - 1, 2).SetFocus()
        End If
    End Sub

   
End Class
