' Manages the batch codes, batch prices and serial numbers of items. On load, a BackgroundWorker
' calls AccessControl, which marshals back to the UI thread and binds one item dictionary to three
' item combo boxes. Picking an item in the first combo fills its batch combo and loads that
' batch's rates for editing, renaming or price updates. Picking an item in the second or
' serial-number combo fills a checkable list that drives deletion. Every query goes through the
' single obj field, and combos hold KeyValuePair entries whose Key is the ItemID as text.
Imports System.ComponentModel
Imports QRCoder

Public Class frmBarcodeManager
    ''' <summary>
    ''' Shared database helper used by every query and update on this form.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Private Sub frmBarCodeManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The worker binds the item combos while loading continues; the batch list starts
            ' empty until an item is chosen in cboItemCode2.
            bw.RunWorkerAsync()

            lv.Items.Clear()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboItemCode1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboItemCode1.SelectedIndexChanged
        Dim ItemId As Integer
        Dim sql As String
        Dim dt As DataTable
        ' The placeholder at index 0 is a plain dictionary entry, so it is tested by text before
        ' any cast to its key.
        If cboItemCode1.Text = "<Item Code>" Then
            ItemId = 0
            txtItemName1.Text = ""
            Exit Sub
        Else
            ' The dictionary key is the ItemID stored as a string, so it is converted to Integer
            ' before it is used in SQL.
            ItemId = CType(CType(cboItemCode1.SelectedItem, KeyValuePair(Of String, String)).Key, Integer)
            sql = "SELECT [ItemID],[ItemCode],[ItemName] " _
                & "FROM [tblItemMaster] " _
                & "WHERE [Active]='True' AND [ItemID]=" & ItemId
            dt = obj.GetDataTable(sql, False)
            ' If several rows came back, the name from the last row would be the one shown.
            For Each dr As DataRow In dt.Rows
                txtItemName1.Text = dr("ItemName").ToString
            Next
            FillItemData(cboBatchCode1, "SELECT [BatchId],[BatchCode]  " _
                & "FROM [tblBatch] " _
                & "WHERE [ItemID]=" & ItemId, False)
            ' The placeholder is inserted after filling so that index 0 never maps to a real
            ' batch, and selecting it runs cboBatchCode1_SelectedIndexChanged, which resets the
            ' rate fields.
            cboBatchCode1.Items.Insert(0, "<Batch Code>")
            cboBatchCode1.SelectedIndex = 0
        End If
    End Sub

    Private Sub cboItemCode2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboItemCode2.SelectedIndexChanged
        Dim ItemId As Integer
        If cboItemCode2.Text = "<Item Code>" Then
            ItemId = 0
        Else
            ItemId = CType(CType(cboItemCode2.SelectedItem, KeyValuePair(Of String, String)).Key, Integer)

            LoadBatchList(ItemId)
        End If
    End Sub

    Private Sub SF_KeyDown(ByVal sender As System.Object, _
                          ByVal e As System.Windows.Forms.KeyEventArgs)
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' Keeps the form centred on frmMain with fixed offsets; for example, a main width of 1000 and
    ''' a form width of 600 give Left = 500 - 300 - 7 = 193.
    ''' </summary>
    Private Sub frmBarCodeManager_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = (frmMain.Size.Width / 2) - Me.Size.Width / 2 - 7
        Me.Top = (frmMain.Size.Height / 2) - Me.Size.Height / 2 - 42
    End Sub

    Private Sub frmBarCodeManager_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes each checked batch unless tblStockHistory still references its code, then reloads
    ''' the list for the item in cboItemCode2 when no delete reported zero rows.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim Is_Err As Boolean
        Dim IsDelete As Boolean

        Try
            For i = 0 To lv.Items.Count - 1
                If lv.Items(i).Checked = True Then
                    ' Column 0 of lv holds BatchId and SubItems(1) holds BatchCode, matching the
                    ' layout built by LoadBatchList.
                    If obj.isDuplicate("SELECT COUNT(*) FROM [tblStockHistory] WHERE [BatchCode]='" & Replace(lv.Items(i).SubItems(1).Text, "'", "''") & "'") = True Then
                        MsgBox("This Batch '" & lv.Items(i).SubItems(1).Text & "' in stock; so it does not delete")
                    Else
                        ' A return value of 0 from Execute is treated as a failed delete; this
                        ' suppresses both the success message and the reload.
                        If obj.Execute("DELETE FROM [tblBatch] WHERE [BatchId]=" & Val(lv.Items(i).Text), True) = 0 Then
                            Is_Err = True
                        End If
                        IsDelete = True
                    End If
                End If
            Next
            If Is_Err = False Then
                If IsDelete = True Then
                    MsgBox("Batch Successfully Deleted", vbInformation)
                End If
                ' If the placeholder is still selected, its key "0" reloads an empty list.
                LoadBatchList(CType(CType(cboItemCode2.SelectedItem, KeyValuePair(Of String, String)).Key, Integer))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' The checked items are copied with ToList first, because removing from lv while
        ' enumerating CheckedItems directly would change the collection mid-loop; this removes
        ' rows only from the view, not from the database.
        For Each it As ListViewItem In lv.CheckedItems.Cast(Of ListViewItem).ToList
            lv.Items.Remove(it)
        Next
    End Sub

    ''' <summary>
    ''' Renames the selected batch. The three checks require an item, a batch and a non-empty new
    ''' code before any SQL runs.
    ''' </summary>
    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        Dim ItemId As Integer
        Dim BatchType As String
        Dim sql As String
        Dim dt As DataTable
        Try
            If cboItemCode1.Text = "<Item Code>" Then
                MessageBox.Show("Please Select an Item")
                Exit Sub
            End If
            If cboBatchCode1.Text = "<Batch Code>" Then
                MessageBox.Show("Please Select a Batch Code")
                Exit Sub
            End If
            If txtNewBatchCode1.Text = "" Then
                MessageBox.Show("Please enter new Batch Code")
                Exit Sub
            End If

            BatchType = ""
            ' Reads the batch's own ItemID and BatchType; if no row matches, BatchType stays empty
            ' and only tblBatch is updated.
            sql = "SELECT [BatchType],[BatchCode],[ItemID],[Active] " _
                & " FROM [tblBatch]" _
                & " WHERE [BatchId]=" & CType(cboBatchCode1.SelectedItem, ValueDescriptionPair).Value

            dt = obj.GetDataTable(sql, False)
            For Each dr As DataRow In dt.Rows
                ItemId = Val(dr("ItemID"))
                BatchType = dr("BatchType").ToString
            Next
            ' For an MNF batch, the new code is written to every row of this item in the item
            ' master and the five transaction tables, matched by ItemId rather than by the old
            ' code.
            If BatchType = "MNF" Then
                sql = "UPDATE [tblItemMaster] " _
                    & "SET [BatchCode] ='" & Replace(txtNewBatchCode1.Text, "'", "''") & "' " _
                    & "WHERE [ItemID] = " & ItemId
                obj.ExecuteQuery(sql)
                sql = "UPDATE [tblStockHistory] " _
                    & "SET [BatchCode] ='" & Replace(txtNewBatchCode1.Text, "'", "''") & "' " _
                    & "WHERE [ItemId] =" & ItemId
                obj.ExecuteQuery(sql)
                sql = "UPDATE [tblStockJournalDetails] " _
                    & "SET [BatchCode] = '" & Replace(txtNewBatchCode1.Text, "'", "''") & "' " _
                    & "WHERE [ItemId] =" & ItemId
                obj.ExecuteQuery(sql)
                sql = "UPDATE [tblSalesDetails] " _
                    & "SET [BatchCode] ='" & Replace(txtNewBatchCode1.Text, "'", "''") & "' " _
                    & "WHERE  [ItemId] =" & ItemId
                obj.ExecuteQuery(sql)
                sql = "UPDATE [tblPurchaseDetails] " _
                    & "SET [BatchCode] ='" & Replace(txtNewBatchCode1.Text, "'", "''") & "' " _
                    & "WHERE [ItemId] = " & ItemId
                obj.ExecuteQuery(sql)
                sql = "UPDATE [tblStockTransferDetails] " _
                    & "SET [BatchCode] ='" & Replace(txtNewBatchCode1.Text, "'", "''") & "' " _
                    & "WHERE [ItemId] = " & ItemId
                obj.ExecuteQuery(sql)
            End If
            ' The batch row itself is always renamed, restricted to both the selected item and the
            ' selected batch.
            sql = "UPDATE [tblBatch] " _
                & "SET [BatchCode] = '" & Replace(txtNewBatchCode1.Text, "'", "''") & "' " _
                & "WHERE [ItemID] = " & CType(cboItemCode1.SelectedItem, KeyValuePair(Of String, String)).Key _
                & " AND [BatchId] = " & CType(cboBatchCode1.SelectedItem, ValueDescriptionPair).Value
            obj.ExecuteQuery(sql)

            ' The combo is refilled so that it shows the new code, and the placeholder is
            ' reselected, which clears the rate fields through its change handler.
            FillItemData(cboBatchCode1, "SELECT [BatchId],[BatchCode] " _
             & "FROM [tblBatch] " _
             & "WHERE [ItemID]=" & CType(cboItemCode1.SelectedItem, KeyValuePair(Of String, String)).Key, False)
            cboBatchCode1.Items.Insert(0, "<Batch Code>")
            cboBatchCode1.SelectedIndex = 0
            txtNewBatchCode1.Text = ""
            MsgBox("BatchCode Changed")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds lv with one row per batch of the item: BatchId as the item text and BatchCode as
    ''' the first subitem.
    ''' </summary>
    Public Sub LoadBatchList(ByVal ItemId As Integer)
        Dim ds As DataSet
        Dim Sql As String
        Dim i As Integer
        Try
            Sql = "SELECT [BatchId],[BatchCode] " _
                  & "FROM [tblBatch] " _
                  & "WHERE [ItemId]=" & ItemId
            ds = obj.ExcuteSelectQuery(Sql, False)

            lv.Items.Clear()
            For Each dr As DataRow In ds.Tables(0).Rows
                lv.Items.Add(dr("BatchId").ToString)
                ' Because the list was just cleared, i always equals the index of the item added
                ' on the previous line.
                lv.Items(i).SubItems.Add(dr("BatchCode").ToString)
                i = i + 1
            Next

        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)

        End Try
    End Sub
    ''' <summary>
    ''' Saves the edited rates and Active flag for the selected batch, and copies the rates to the
    ''' item master when the batch type is MNF.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim ItemId As Integer
        Dim BatchType As String
        Dim sql As String
        Dim dt As DataTable
        Try
            If cboItemCode1.Text = "<Item Code>" Then
                MessageBox.Show("Please Select an Item")
                Exit Sub
            End If
            If cboBatchCode1.Text = "<Batch Code>" Then
                MessageBox.Show("Please Select a Batch Code")
                Exit Sub
            End If
            ' When GPriceRangeLimit is on, saving needs P.Rate <= S.Rate; for example, P 10 with S
            ' 8 shows the message and stops, while P 10 with S 10 passes.
            If GPriceRangeLimit = True Then
                If Val(txtPRate1.Text) <= Val(txtSRate1.Text) Then

                Else
                    MsgBox("S.Rate should be greater than or equal to P.Rate")
                    Exit Sub
                End If
            End If

            BatchType = ""
            sql = "SELECT [BatchType],[BatchCode],[ItemID],[Active] " _
                & " FROM [tblBatch]" _
                & " WHERE [BatchId]=" & CType(cboBatchCode1.SelectedItem, ValueDescriptionPair).Value

            dt = obj.GetDataTable(sql, False)
            For Each dr As DataRow In dt.Rows
                ItemId = Val(dr("ItemID"))
                BatchType = dr("BatchType").ToString
            Next
            ' CRate is given the purchase rate and MRP is reset to 0; concatenating
            ' chkActive.Checked writes the Boolean as the text True or False, the form that the
            ' [Active]='True' filter elsewhere compares against.
            sql = "UPDATE [tblBatch] " _
                & "SET [PRate] = " & Val(txtPRate1.Text) _
                & ",[CRate] = " & Val(txtPRate1.Text) _
                & ",[SRate] = " & Val(txtSRate1.Text) _
                & ",[MRP] =0" _
                & ",[Active]='" & chkActive.Checked & "' " _
                & "WHERE [ItemID] = " & CType(cboItemCode1.SelectedItem, KeyValuePair(Of String, String)).Key _
                & " AND [BatchId] = " & CType(cboBatchCode1.SelectedItem, ValueDescriptionPair).Value
            obj.ExecuteQuery(sql)
            If BatchType = "MNF" Then
                sql = "UPDATE [tblItemMaster] " _
                    & "SET [PRate] = " & Val(txtPRate1.Text) _
                    & ",[CRate] = " & Val(txtPRate1.Text) _
                    & ",[SRate] = " & Val(txtSRate1.Text) _
                    & ",[MRP] =0 " _
                    & "FROM [tblItemMaster] " _
                    & "WHERE [ItemID] = " & ItemId
                obj.ExecuteQuery(sql)
            End If

            MsgBox("Batch details Updated")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the fields to defaults first, so the placeholder or a batch with no matching row
    ''' leaves zeros, a blank expiry and Active checked.
    ''' </summary>
    Private Sub cboBatchCode1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBatchCode1.SelectedIndexChanged
        txtPRate1.Text = "0.00"
        txtSRate1.Text = "0.00"
        txtExpDate.Text = ""
        chkActive.Checked = True
        If cboBatchCode1.Text = "<Batch Code>" Then
            Exit Sub
        End If
        Dim sql As String = "SELECT [PRate],[CRate],[SRate],[MRP],[Active],[ExpDate] " _
           & "FROM [tblBatch] " _
           & "WHERE [BatchId]=" & CType(cboBatchCode1.SelectedItem, ValueDescriptionPair).Value

        Dim dt As DataTable = obj.GetDataTable(sql, False)
        For Each dr As DataRow In dt.Rows
            txtPRate1.Text = dr("PRate").ToString
            txtSRate1.Text = dr("SRate").ToString
            ' The Active value is converted from its text form (True/False) to the Boolean for the
            ' checkbox.
            chkActive.Checked = dr("Active").ToString
            ' ExpDate may be NULL, and then the box stays blank.
            If IsDBNull(dr("ExpDate")) = False Then
                txtExpDate.Text = dr("ExpDate").ToString
            End If
        Next dr
    End Sub
    ''' <summary>
    ''' Stores one setting by deleting any row with this key for the current computer name, then
    ''' inserting a new row with an ID from GetMaxID.
    ''' </summary>
    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Dim sql As String
        Dim ID As Integer

        Try
            sql = "DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "' AND [SystemName]='" & My.Computer.Name & "'"
            obj.ExecuteQuery(sql)
            ID = obj.GetMaxID("[ID]", "[tblSettings]")
            sql = "INSERT INTO [tblSettings]([ID],[KeyName],[KeyValue],[SystemName]) " _
            & "VALUES('" & ID & "','" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "','" & GetSystemName() & "')"
            obj.ExecuteQuery(sql)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the item dictionary to all three item combos; when called from the worker thread, it
    ''' re-invokes itself on the UI thread and the worker waits until it finishes.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Dim Ctrol_del As New MethodInvoker(AddressOf AccessControl)
            Me.Invoke(Ctrol_del)
        Else
            Dim dic As New Dictionary(Of String, String)
            dic.Add("0", "<Item Code>")
            For Each dr As DataRow In dtIM.Rows
                Try
                    ' Keys and values are converted to strings; a duplicate ItemID makes Add
                    ' throw, and the empty Catch skips that row so that the first occurrence is
                    ' kept.
                    dic.Add(dr("ItemID"), dr("ItemCode"))
                Catch ex As Exception

                End Try
            Next
            ' Each combo gets its own BindingSource so that their selections move independently
            ' while sharing one dictionary.
            cboItemCode1.DataSource = New BindingSource(dic, Nothing)
            cboItemCode1.DisplayMember = "Value"
            cboItemCode1.ValueMember = "Key"
            ' Setting index 0 selects the placeholder and fires each combo's change handler.
            cboItemCode1.SelectedIndex = 0

            cboItemCode2.DataSource = New BindingSource(dic, Nothing)
            cboItemCode2.DisplayMember = "Value"
            cboItemCode2.ValueMember = "Key"
            cboItemCode2.SelectedIndex = 0

            cboItemCodeSN.DataSource = New BindingSource(dic, Nothing)
            cboItemCodeSN.DisplayMember = "Value"
            cboItemCodeSN.ValueMember = "Key"
            cboItemCodeSN.SelectedIndex = 0
        End If
    End Sub
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            ' Any exception from DoWork arrives in e.Error; when the work succeeded, e.Error is
            ' Nothing and the Catch absorbs the resulting exception.
            Dim Err = e.Error.Message
        Catch ex As Exception
        End Try
    End Sub
    Private Sub cboItemCodeSN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboItemCodeSN.SelectedIndexChanged
        Dim ItemId As Integer
        If cboItemCodeSN.Text = "<Item Code>" Then
            ItemId = 0
        Else
            ItemId = CType(CType(cboItemCodeSN.SelectedItem, KeyValuePair(Of String, String)).Key, Integer)
            LoadSerialNo(ItemId)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds lvSN with one row per serial number of the item: SID as the item text and SerialNo
    ''' as the first subitem, in the same way as LoadBatchList.
    ''' </summary>
    Public Sub LoadSerialNo(ByVal ItemId As Integer)
        Dim ds As DataSet
        Dim Sql As String
        Dim i As Integer
        Try
            Sql = "SELECT [SID],[SerialNo] " _
                  & "FROM [tblSerialNo] " _
                  & "WHERE [ItemId]=" & ItemId
            ds = obj.ExcuteSelectQuery(Sql, False)

            lvSN.Items.Clear()
            For Each dr As DataRow In ds.Tables(0).Rows
                lvSN.Items.Add(dr("SID").ToString)
                lvSN.Items(i).SubItems.Add(dr("SerialNo").ToString)
                i = i + 1
            Next

        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)

        End Try
    End Sub

    ''' <summary>
    ''' Deletes checked serial numbers unless tblStockHistory still references them, using the same
    ''' error and reload rules as btnDelete_Click.
    ''' </summary>
    Private Sub btnDeleteSN_Click(sender As Object, e As EventArgs) Handles btnDeleteSN.Click
        Dim Is_Err As Boolean
        Dim IsDelete As Boolean

        Try
            For i = 0 To lvSN.Items.Count - 1
                If lvSN.Items(i).Checked = True Then
                    If obj.isDuplicate("SELECT COUNT(*) FROM [tblStockHistory] WHERE [SerialNo]='" & Replace(lvSN.Items(i).SubItems(1).Text, "'", "''") & "'") = True Then
                        MsgBox("This Serial No '" & lvSN.Items(i).SubItems(1).Text & "' in stock; so it does not delete")
                    Else
                        If obj.Execute("DELETE FROM [tblSerialNo] WHERE [SID]=" & Val(lvSN.Items(i).Text), True) = 0 Then
                            Is_Err = True
                        End If
                        IsDelete = True
                    End If
                End If
            Next
            If Is_Err = False Then
                If IsDelete = True Then
                    MsgBox("SerialNo Successfully Deleted", vbInformation)
                End If
                ' Reloads for the item currently chosen in cboItemCodeSN; the placeholder key "0"
                ' gives an empty list.
                LoadSerialNo(CType(CType(cboItemCodeSN.SelectedItem, KeyValuePair(Of String, String)).Key, Integer))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread; AccessControl sends the control work back to the UI thread.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub

    ''' <summary>
    ''' Shared by all three refresh buttons. It reloads item data through frmMain and then rebinds
    ''' every combo, which resets all three to the placeholder.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click, btnRefresh2.Click, btnRefreshN.Click
        frmMain.LoadItem()
        AccessControl()
    End Sub

End Class
