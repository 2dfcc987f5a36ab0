''' <summary>
''' Edits one row of tblItemMaster, together with its opening stock in tblStockHistory and, when
''' barcoding is on, its tblBatch row. The caller must run LoadWindow before the form shows, because
''' frmItem_Load reads EditMode and RefId to decide between a blank entry and loading an existing
''' item. Load fills the combos with fixed placeholders and then starts the background worker, whose
''' AccessControl pass adds the lookup rows on the UI thread. btnSave_Click checks the input,
''' resolves or creates the category and manufacturer, and builds one newline-joined batch of SQL
''' statements that it runs in a single ExecuteQuery call. On success it either notifies the opener
''' window and closes, or clears the form for the next new item.
''' </summary>
Public Class frmItem
    ''' <summary>
    ''' True when LoadWindow was given an existing item to edit. It switches Load between loading a
    ''' row and starting blank, and switches save between UPDATE and INSERT.
    ''' </summary>
    Dim EditMode As Boolean
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' ItemID of the item being edited. In new mode btnSave_Click assigns it from GetMaxID, so
    ''' after a save it holds the ID of the row just inserted.
    ''' </summary>
    Dim RefId As Integer
    ''' <summary>
    ''' When True, a successful save calls ThirdParty on objWindow with the item code, so the opener
    ''' can pick up the saved item.
    ''' </summary>
    Dim tp As Boolean
    ''' <summary>
    ''' Late-bound opener window. Save calls IsDisposed and ThirdParty on it only when tp is True.
    ''' </summary>
    Dim objWindow = Nothing
    ''' <summary>
    ''' These three values hold the loose-item settings read in Load. AccessControl applies them to
    ''' the controls later in edit mode; they default to no parent and 1 piece.
    ''' </summary>
    Public strLooseItem As String = "-- Parent Item --"
    Public flgLooseItem As Boolean
    Public dclPCS As Double = 1

    Private Sub frmItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same path as the Save button, including its permission checks and
        ' validation.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts at the narrow width. btnExpand_Click switches between this width and the wide
            ' one.
            Me.Size = New Size(382, Me.Height)

            ' The global flags decide which optional features show, before any data arrives.
            chkExpiry.Visible = GExpiry
            chkLooseItem.Enabled = GLooseItem
            ' Each placeholder entry carries value "1". AccessControl skips ID 1 when it adds
            ' database rows, so each placeholder is the only entry with that ID.
            cboCategory.Items.Add(New ValueDescriptionPair("1", "<NONE>"))
            cboCategory.SelectedIndex = 0
            cboMnf.Items.Add(New ValueDescriptionPair("1", "<NONE>"))
            cboMnf.SelectedIndex = 0
            cboUnit.Items.Add(New ValueDescriptionPair("1", "BASIC"))
            cboUnit.SelectedIndex = 0
            cboSalesUnit.Items.Add(New ValueDescriptionPair("1", "BASIC"))
            cboSalesUnit.SelectedIndex = 0
            ' The parent-item combo is bound to a dictionary that holds only the "0" key. Save
            ' reads key 0 as "no parent selected".
            Dim dictIM As Dictionary(Of String, String)
            dictIM = New Dictionary(Of String, String)
            dictIM.Add("0", "-- Parent Item --")
            cboParentItem.DataSource = New BindingSource(dictIM, Nothing)
            cboParentItem.DisplayMember = "Value"
            cboParentItem.ValueMember = "Key"
            cboParentItem.SelectedIndex = 0

            ' NewEntry must run after the placeholders exist, because it sets SelectedIndex 0 on
            ' the unit combos.
            NewEntry()
            ' The worker's DoWork marshals straight back to the UI thread. Its lookups therefore
            ' cannot run until this Load handler returns, and the edit-mode values read below are
            ' already in place by then.
            bw.RunWorkerAsync()
            cboBarcodeType.SelectedIndex = 0

            ' In barcode mode the opening stock box is locked. Without barcoding, the batch, PLU
            ' and expiry inputs are locked instead.
            If BarCode = True Then
                txtOpStock.Enabled = False
            Else
                cboBarcodeType.Enabled = False
                txtBatchCode.Enabled = False
                txtPLUNo.Enabled = False
                chkExpiry.Enabled = False

            End If

            If EditMode = True Then
                Dim strSQL As String
                Dim dt As DataTable

                strSQL = " SELECT [ItemCode],[ItemName],[CategoryID],[Category],[Description],[MRP],[SRate],[PRate],[VAT],[PVAT],[ItemType],[Unit],[Rack],[RawMaterial],[Expiry],[ROL],[MnfID],[Mnf],[BarcodeType],[BatchCode],[PLUNo],[SIncl],[PIncl],[Active],[SaleUnit],[CRatio],[SRate1],[MRP1],[blnSU],[DiscountPer],[LooseItem],[ParentItem],[PCS] FROM [tblItemMaster] WHERE [ItemID] =" & RefId
                dt = obj.GetDataTable(strSQL, False)

                ' The query filters on ItemID, so at most one row is expected. Any further rows
                ' would overwrite the controls.
                For Each dtrow In dt.Rows
                    txtItemName.Text = dtrow.Item("ItemName").ToString()
                    txtItemCode.Text = dtrow.Item("ItemCode").ToString()
                    cboCategory.Text = dtrow.Item("Category").ToString()
                    txtDescription.Text = dtrow.Item("Description").ToString()
                    ' Rates are rounded to GPriceRound decimals and formatted with FixPFormat.
                    ' txt_Leave uses the same format, so loaded values match typed ones.
                    txtSRate.Text = Math.Round(Val(dtrow("SRate")), GPriceRound).ToString(FixPFormat)
                    txtPRate.Text = Math.Round(Val(dtrow("PRate")), GPriceRound).ToString(FixPFormat)
                    txtVAT.Text = dtrow.Item("VAT").ToString()
                    txtPVAT.Text = dtrow.Item("PVAT").ToString()
                    cboItemType.Text = dtrow.Item("ItemType").ToString()
                    cboUnit.Text = dtrow.Item("Unit").ToString()
                    txtRack.Text = dtrow.Item("Rack").ToString()
                    txtROL.Text = dtrow.Item("ROL").ToString()
                    cboMnf.Text = dtrow.Item("Mnf").ToString()
                    ' The stored value's string form ("True" or "False") is converted implicitly
                    ' to Boolean for Checked.
                    chkSales.Checked = dtrow.Item("SIncl").ToString()
                    chkPurchase.Checked = dtrow.Item("PIncl").ToString()
                    chkRowMaterial.Checked = dtrow.Item("RawMaterial").ToString()
                    chkExpiry.Checked = dtrow.Item("Expiry").ToString()
                    cboBarcodeType.Text = dtrow.Item("BarcodeType").ToString()
                    txtBatchCode.Text = dtrow.Item("BatchCode").ToString()
                    txtPLUNo.Text = dtrow.Item("PLUNo").ToString()
                    chkStatus.Checked = dtrow.Item("Active").ToString()
                    chkSalesUnit.Checked = dtrow.Item("blnSU").ToString()
                    txtCRatio.Text = dtrow.Item("CRatio").ToString()
                    cboSalesUnit.Text = dtrow.Item("SaleUnit").ToString()
                    txtSRate1.Text = Math.Round(Val(dtrow.Item("SRate1")), GPriceRound).ToString(FixPFormat)
                    txtMRP1.Text = Math.Round(Val(dtrow.Item("MRP1")), GPriceRound).ToString(FixPFormat)
                    ' The loose-item fields are only buffered here; AccessControl applies them to
                    ' the controls. A NULL keeps the field defaults.
                    If Not IsDBNull(dtrow("LooseItem")) Then flgLooseItem = CBool(dtrow("LooseItem"))
                    If Not IsDBNull(dtrow("ParentItem")) Then strLooseItem = dtrow("ParentItem").ToString()
                    If Not IsDBNull(dtrow("PCS")) Then dclPCS = Val(dtrow("PCS"))

                    If BarCode Then
                        ' For manufacturer-type and WS batches, the rates shown come from tblBatch
                        ' rather than the item master. If several batch rows exist, the last one
                        ' read wins.
                        If cboBarcodeType.Text <> "System" Then
                            Dim strSQL1 As String
                            Dim dt1 As DataTable
                            strSQL1 = "SELECT [PRate],[SRate],[MRP] FROM [tblBatch] WHERE [ItemID]=" & RefId
                            dt1 = obj.GetDataTable(strSQL1, False)
                            For Each dtrow1 In dt1.Rows
                                txtSRate.Text = Math.Round(Val(dtrow1("SRate")), GPriceRound).ToString(FixPFormat)
                                txtPRate.Text = Math.Round(Val(dtrow1("PRate")), GPriceRound).ToString(FixPFormat)
                            Next
                        End If
                    End If
                Next

                Dim ds As DataSet
                ' The opening stock shown is the sum of all 'Opening' history rows for this item.
                ' A NULL sum becomes 0 through Val.
                ds = obj.ExcuteSelectQuery("SELECT SUM([QtyIN]) AS [Opening] FROM [tblStockHistory] WHERE [VchType]='Opening' AND [RefId]=" & RefId, False)
                For Each dtrow1 In ds.Tables(0).Rows
                    txtOpStock.Text = Val(dtrow1.Item("Opening").ToString())
                Next

                ' The barcode type cannot change on an existing item, because save does not move
                ' the item between batch kinds.
                cboBarcodeType.Enabled = False
            End If

        Catch ex As Exception
            ' Any load error is shown and the form stays open with whatever was filled so far.
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Permission level 2 is checked for edits and level 1 for new items. Either refusal
            ' ends the save silently.
            If EditMode = True Then
                If CheckPermission("Item", 2) = False Then Exit Sub
            Else
                If CheckPermission("Item", 1) = False Then Exit Sub
            End If

            If txtItemName.Text = "" Then
                MsgBox("Please Enter Item Name", MsgBoxStyle.Information)
                Exit Sub
            End If

            If txtItemCode.Text = "" Then
                MsgBox("Please Enter Item Code", MsgBoxStyle.Information)
                Exit Sub
            End If

            If cboCategory.Text = "" Then
                MsgBox("Please Select Any Category", MsgBoxStyle.Information)
                Exit Sub
            End If

            If cboMnf.Text = "" Then
                MsgBox("Please Select Any Manufacturer", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Batch and PLU uniqueness is checked only for new items, because the barcode type and
            ' batch are locked while editing.
            If EditMode = False Then
                If BarCode = True Then
                    ' Every type other than "System" needs a user batch code that no existing
                    ' batch uses, as reported by isBatchExist returning nonzero.
                    If cboBarcodeType.Text <> "System" Then
                        If txtBatchCode.Text = "" Then
                            MessageBox.Show("Please Enter Batch Code")
                            Exit Sub
                        Else
                            Dim bt As Integer = obj.isBatchExist(txtBatchCode.Text)
                            If bt <> 0 Then
                                MessageBox.Show("BatchCode already Exist")
                                Exit Sub
                            End If
                        End If
                    End If

                    ' WS items also need a PLU number that no existing item in tblItemMaster uses.
                    If cboBarcodeType.Text = "WS" Then
                        If txtPLUNo.Text = "" Then
                            MessageBox.Show("Please Enter PLU No")
                            Exit Sub
                        Else
                            Dim strSQL As String
                            strSQL = "SELECT [ItemID] FROM [tblItemMaster] WHERE [PLUNo]='" & Replace(txtPLUNo.Text, "'", "''") & "'"
                            Dim isup As Boolean = obj.isExist(strSQL)
                            If isup = True Then
                                MessageBox.Show("PLU No already Exist")
                                Exit Sub
                            End If
                        End If

                    End If
                End If
            End If
            Dim CatId, MnfId As Integer
            Dim strLstInsert As String
            Dim sqlInsert As String
            Dim failed As Boolean
            Dim ParentBtc As String = "MNF"
            Dim ParentID As Integer = 0
            Dim dtgrow As DataRow


            ' If the selected item is not a KeyValuePair or its key is not numeric, the exception
            ' is swallowed and ParentID stays 0, which means "no parent".
            Try
                ParentID = CInt(CType(cboParentItem.SelectedItem, KeyValuePair(Of String, String)).Key)
            Catch ex As Exception
            End Try

            ' A loose item needs a real parent. With barcoding on, the parent must also be an MNF
            ' batch type.
            If chkLooseItem.Checked = True Then
                If ParentID = 0 Then
                    MsgBox("You should select a parent Item", vbOKOnly)
                    Exit Sub
                End If

                If BarCode Then
                    Dim dtParent As DataTable
                    dtParent = obj.GetDataTable("SELECT [BarCodeType],[BatchCode],[LooseItem],[ParentID],[ParentItem],[PCS] FROM [tblItemMaster] WHERE [ItemID]=" & ParentID, False)

                    For Each dtgrow In dtParent.Rows
                        ParentBtc = dtgrow.Item("BarcodeType").ToString()
                    Next

                    ' ParentBtc starts as "MNF", so a parent ID with no matching row passes this
                    ' check.
                    If ParentBtc <> "MNF" Then
                        MsgBox("Parent Item should be MNF BatchType Item", vbOKOnly)
                        Exit Sub
                    End If
                End If
            End If

            ' Item codes must be unique, but only new items are checked. An edit may rename the
            ' code to one that already exists.
            If EditMode = False Then
                If obj.isExist("SELECT [ItemCode] FROM [tblItemMaster] WHERE [ItemCode] ='" & Replace(txtItemCode.Text, "'", "''") & "'") Then
                    MsgBox("ItemCode already Exist", vbOKOnly)
                    Exit Sub
                End If
            End If

            ' GetID's result picks one of three cases. 0 inserts a new upper-cased category under
            ' the next GetMaxID and reloads the combo; -1 falls back to the "<NONE>" entry with ID
            ' 1; any other value is used as is. For example, typing "snacks" when no match exists
            ' inserts "SNACKS" and keeps that text selected.
            CatId = obj.GetID("SELECT [CategoryID] FROM [tblCategories] WHERE [Category] ='" & Replace(cboCategory.Text, "'", "''") & "'")
            If CatId = 0 Then
                Dim tmp As String
                tmp = cboCategory.Text.ToUpper()
                CatId = obj.GetMaxID("[CategoryID]", "[tblCategories]")
                strLstInsert = "INSERT INTO [tblCategories] ([CategoryID],[Category],[Description],[Active],[ParentID],[Parent],[lvl],[POS]) VALUES (" & CatId & ",'" & Replace(cboCategory.Text.ToUpper, "'", "''") & "','','True',0,'<PARENT>',0,'True')"
                If obj.ExecuteQuery(strLstInsert) Then
                    FillItemData(cboCategory, "SELECT [CategoryID],[Category] FROM [tblCategories]", True)
                End If
                ' The ID is written into the selected combo entry because the UPDATE and INSERT
                ' statements below read CategoryID from cboCategory.SelectedItem.
                CType(cboCategory.SelectedItem, ValueDescriptionPair).Value = CatId
                cboCategory.Text = tmp
            ElseIf CatId = -1 Then
                CType(cboCategory.SelectedItem, ValueDescriptionPair).Value = 1
                cboCategory.Text = "<NONE>"
            Else
                CType(cboCategory.SelectedItem, ValueDescriptionPair).Value = CatId
            End If

            ' The manufacturer follows the same three cases as the category: 0 inserts a new
            ' upper-cased row, -1 falls back to "<NONE>" (ID 1), and anything else is used
            ' directly.
            MnfId = obj.GetID("SELECT [MnfID] FROM [tblMnf] WHERE [Mnf] ='" & Replace(cboMnf.Text, "'", "''") & "'")
            If MnfId = 0 Then
                Dim tmp As String
                tmp = cboMnf.Text.ToUpper()
                MnfId = obj.GetMaxID("[MnfId]", "[tblMnf]")
                strLstInsert = "INSERT INTO [tblMnf]([MnfId],[Mnf],[Description],[Active]) VALUES(" & MnfId & ",'" & Replace(cboMnf.Text.ToUpper, "'", "''") & "','','True')"
                If obj.ExecuteQuery(strLstInsert) Then
                    FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", True)
                End If
                CType(cboMnf.SelectedItem, ValueDescriptionPair).Value = MnfId
                cboMnf.Text = tmp
            ElseIf MnfId = -1 Then
                CType(cboMnf.SelectedItem, ValueDescriptionPair).Value = 1
                cboMnf.Text = "<NONE>"
            Else
                CType(cboMnf.SelectedItem, ValueDescriptionPair).Value = MnfId
            End If

            ' Edit mode builds an UPDATE of every editable column; MRP is always written as 0.
            ' Only the statement text is built here, and it runs later inside the combined batch.
            If EditMode = True Then
                sqlInsert = "UPDATE [tblItemMaster] SET [ItemCode] = N'" & Replace(txtItemCode.Text, "'", "''").Trim & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''").Trim & "',[CategoryID] = " & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value _
                & ",[Category]=N'" & Replace(cboCategory.Text, "'", "''") & "'" _
                & ",[Description] = N'" & Replace(txtDescription.Text, "'", "''") & "',[MRP] =0,[SRate] = " & Val(txtSRate.Text) & ",[PRate] =" & Val(txtPRate.Text) _
                & ",[VAT]=" & Val(txtVAT.Text) & ",[PVAT]=" & Val(txtPVAT.Text) _
                & ",[MnfID] =" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value & ",[Mnf]=N'" & Replace(cboMnf.Text, "'", "''") & "'" _
                & ",[BarCodeType]='" & cboBarcodeType.Text & "',[BatchCode]='" & Replace(txtBatchCode.Text, "'", "''") & "',[PLUNo]='" & Replace(txtPLUNo.Text, "'", "''") & "',[ItemType]='" & cboItemType.Text & "',[Unit]='" & Replace(cboUnit.Text, "'", "''") & "',[Rack]='" & Replace(txtRack.Text, "'", "''") & "'" _
                & ",[ROL] =" & Val(txtROL.Text) & ",[SIncl] ='" & chkSales.Checked & "',[Expiry]='" & chkExpiry.Checked & "'" _
                & ",[PIncl] ='" & chkPurchase.Checked & "',[RawMaterial]='" & chkRowMaterial.Checked & "',[Active]='" & chkStatus.Checked & "'" _
                & ",[SaleUnit] = '" & Replace(cboSalesUnit.Text, "'", "''") & "',[CRatio] = " & Val(txtCRatio.Text) _
                & ",[SRate1] = " & Val(txtSRate1.Text) & ",[MRP1] = " & Val(txtMRP1.Text) & ",[blnSU] ='" & chkSalesUnit.Checked & "',[DiscountPer]=" & Val(txtDiscountPer.Text) _
                & ",[LooseItem]='" & chkLooseItem.Checked & "',[ParentID]=" & CType(cboParentItem.SelectedItem, KeyValuePair(Of String, String)).Key & ",[ParentItem]='" & Replace(cboParentItem.Text, "'", "''") & "',[PCS]=" & Val(txtPCS.Text) _
                & " WHERE [ItemID] =" & RefId

                ' IMRowsUpdate is called with the ID, code, name, purchase and sale rates, 0 and
                ' the rack, before the database batch runs.
                IMRowsUpdate(RefId, txtItemCode.Text, txtItemName.Text, Val(txtPRate.Text), Val(txtSRate.Text), 0, txtRack.Text)

            Else
                ' New items take their ID from GetMaxID. A result of 0 aborts the save before any
                ' SQL is built.
                RefId = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
                If RefId = 0 Then Exit Sub
                sqlInsert = "INSERT INTO [tblItemMaster] " & _
                           "([ItemID],[ItemCode],[ItemName],[CategoryID],[Category],[Description],[MRP],[SRate],[PRate],[CRate],[VAT],[PVAT],[MnfID],[Mnf],[ROL],[SIncl],[PIncl],[ItemType],[Unit],[Rack],[RawMaterial],[Expiry],[BarCodeType],[BatchCode],[PLUNo],[Cart],[Active],[SaleUnit],[CRatio],[SRate1],[MRP1],[blnSU],[DiscountPer],[LooseItem],[ParentID],[ParentItem],[PCS]) " _
                           & "VALUES (" & RefId & ",N'" & Replace(txtItemCode.Text, "'", "''").Trim & "',N'" & Replace(txtItemName.Text, "'", "''").Trim & "'," & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(cboCategory.Text, "'", "''") & "',N'" & Replace(txtDescription.Text, "'", "''") & "',0," & Val(txtSRate.Text) & "," & Val(txtPRate.Text) & "," & Val(txtPRate.Text) & "," & Val(txtVAT.Text) & "," & Val(txtPVAT.Text) & "," & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(cboMnf.Text, "'", "''") & "'," & Val(txtROL.Text) & ",'" & chkSales.Checked & "','" & chkPurchase.Checked & "','" & cboItemType.Text & "','" & Replace(cboUnit.Text, "'", "''") & "','" & Replace(txtRack.Text, "'", "''") & "'," & "'" & chkRowMaterial.Checked & "','" & chkExpiry.Checked & "','" & cboBarcodeType.Text & "','" & Replace(txtBatchCode.Text, "'", "''") & "','" & Replace(txtPLUNo.Text, "'", "''") & "','False','" & chkStatus.Checked & "','" & Replace(cboSalesUnit.Text, "'", "''") & "'," & Val(txtCRatio.Text) & "," & Val(txtSRate1.Text) & "," & Val(txtMRP1.Text) & ",'" & chkSalesUnit.Checked & "'," & Val(txtDiscountPer.Text) & ",'" & chkLooseItem.Checked & "'," & CType(cboParentItem.SelectedItem, KeyValuePair(Of String, String)).Key & ",'" & Replace(cboParentItem.Text, "'", "''") & "'," & Val(txtPCS.Text) & ")"
                ' The INSERT writes CRate from the purchase rate and Cart as 'False'. IMRowsAdd
                ' receives the same values as IMRowsUpdate does on edit.
                IMRowsAdd(RefId, txtItemCode.Text, txtItemName.Text, Val(txtPRate.Text), Val(txtSRate.Text), 0, txtRack.Text)
            End If
            ' All statements from here on are joined with newlines and sent together in one
            ' ExecuteQuery call.
            Dim strStockQueries As String = ""
            strStockQueries = strStockQueries & sqlInsert & ControlChars.NewLine

            Dim ObRefId As Integer = RefId

            ' On edit, the existing opening rows are deleted before any new one is added.
            ' Re-saving therefore replaces the opening stock rather than adding to it.
            If EditMode Then
                sqlInsert = "DELETE FROM [tblStockHistory] WHERE  [VchType]='Opening' AND [RefId]=" & RefId
                strStockQueries = strStockQueries & sqlInsert & ControlChars.NewLine
            End If

            ' An opening row is written only for a positive quantity, dated at the financial-year
            ' start. PValue is quantity times purchase rate, so 10 units at 25 give 250; setting
            ' the quantity to 0 on edit leaves only the DELETE.
            If Val(txtOpStock.Text) > 0 Then
                Dim stkhisid As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                sqlInsert = "INSERT INTO [tblStockHistory]([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[QtyIN],[PRate],[SRate],[CRate],[MRP],[Size],[ExpDate],[CostCenterId],[VchTypeID],[PValue]) VALUES (" & stkhisid & ",'Opening','Opening','" & FyStartDate.Date & "'," & ObRefId & "," & ObRefId & "," & Val(txtOpStock.Text) & "," & Val(txtPRate.Text) & "," & Val(txtSRate.Text) & "," & Val(txtPRate.Text) & ",0,'<NA>','',1,0," & Val(txtOpStock.Text) * Val(txtPRate.Text) & ")"
                strStockQueries = strStockQueries & sqlInsert & ControlChars.NewLine
            End If

            ' A "System" batch type only deactivates the item's batches when the item is being
            ' marked inactive on edit. Other types keep the batch rates in step with the item, or
            ' insert a new batch for a new item.
            If BarCode Then
                If cboBarcodeType.Text = "System" Then
                    If EditMode Then
                        If chkStatus.Checked = False Then
                            sqlInsert = "UPDATE [tblBatch] SET [Active] ='" & chkStatus.Checked & "' WHERE [ItemID]=" & RefId
                            strStockQueries = strStockQueries & sqlInsert & ControlChars.NewLine
                        End If
                    End If
                Else
                    If EditMode Then
                        sqlInsert = "UPDATE [tblBatch] SET [PRate] =" & Val(txtPRate.Text) & ",[SRate] =" & Val(txtSRate.Text) & ",[MRP]=0 WHERE [ItemID]=" & RefId
                        If chkStatus.Checked = False Then
                            sqlInsert = "UPDATE [tblBatch] SET [PRate] =" & Val(txtPRate.Text) & ",[SRate] =" & Val(txtSRate.Text) & ",[MRP]=0,[Active]='" & Val(chkStatus.Checked) & "' WHERE [ItemID]=" & RefId
                        End If
                        strStockQueries = strStockQueries & sqlInsert & ControlChars.NewLine
                    Else
                        Dim batchid, anid As Integer
                        ' The new batch gets its row ID from GetMaxID and its AN number from
                        ' GetBatchID for the chosen barcode type. Its MRP is 0 and its size is
                        ' '<NA>'.
                        batchid = obj.GetMaxID("BatchId", "tblBatch")
                        anid = obj.GetBatchID("AN", "tblBatch", cboBarcodeType.Text)
                        sqlInsert = "INSERT INTO [tblBatch] ([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[PLUNo],[ExpDate],[Size],[Active],[ItemCode],[ItemName],[Rack]) VALUES (" & batchid & ",'" & cboBarcodeType.Text & "'," & anid & ",'" & Replace(txtBatchCode.Text, "'", "''") & "'," & RefId & "," & Val(txtPRate.Text) & "," & Val(txtPRate.Text) & "," & Val(txtSRate.Text) & ",0" & ",'" & Replace(txtPLUNo.Text, "'", "''") & "','','<NA>','" & chkStatus.Checked & "',N'" & Replace(txtItemCode.Text, "'", "''") & "',N'" & Replace(txtItemName.Text, "'", "''") & "','" & Replace(txtRack.Text, "'", "''") & "')"
                        strStockQueries = strStockQueries & sqlInsert & ControlChars.NewLine
                    End If

                End If
            End If

            ' A return of 0 from the combined batch marks the save as failed. The form then stays
            ' open and nothing is reset.
            If obj.ExecuteQuery(strStockQueries) = 0 Then
                failed = True
            End If
            ' The new code and name are copied into each related table as separate statements,
            ' outside the main batch, even when the batch reported failure.
            If EditMode Then
                obj.ExecuteQuery("UPDATE [tblBatch] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "',[Rack]='" & Replace(txtRack.Text, "'", "''") & "' WHERE [ItemId] =" & RefId)
                obj.ExecuteQuery("UPDATE [tblSalesDetails] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "' WHERE [ItemId] =" & RefId)
                obj.ExecuteQuery("UPDATE [tblPurchaseDetails] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "'  WHERE [ItemId] =" & RefId)
                obj.ExecuteQuery("UPDATE [tblStockJournalDetails] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "' WHERE [ItemId] = " & RefId)
                obj.ExecuteQuery("UPDATE [tblPurchaseItem] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "' WHERE [ItemID] =" & RefId)
                obj.ExecuteQuery("UPDATE [tblSalesItem] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "' WHERE [ItemID] =" & RefId)
                obj.ExecuteQuery("UPDATE [tblStockTransferDetails] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "' WHERE [ItemID] =" & RefId)
                obj.ExecuteQuery("UPDATE [tblPriceListDetail] SET [ItemCode] =N'" & Replace(txtItemCode.Text, "'", "''") & "',[ItemName] =N'" & Replace(txtItemName.Text, "'", "''") & "' WHERE [ItemId] =" & RefId)
            End If
            If failed = False Then
                ' After an edit the form always closes, first notifying the opener when tp is set.
                If EditMode Then
                    If tp = True Then
                        If (objWindow.IsDisposed = False) Then
                            objWindow.ThirdParty(txtItemCode.Text)
                        End If
                    End If
                    Me.Close()
                Else
                    ' Opened from another window, a new item is passed back and the form closes.
                    ' Opened directly, the form stays open for the next entry.
                    If tp = True Then
                        If (objWindow.IsDisposed = False) Then
                            objWindow.ThirdParty(txtItemCode.Text)
                        End If
                        Me.Close()
                    Else
                        ' The saved name joins the autocomplete list, so later entries can reuse
                        ' it.
                        txtItemName.AutoCompleteCustomSource.Add(txtItemName.Text)

                        ' chkReset chooses a full reset through NewEntry. Otherwise only code,
                        ' name and opening stock are cleared, and category, rates and the other
                        ' fields carry over to the next item.
                        If chkReset.Checked = True Then
                            NewEntry()

                        Else
                            txtItemCode.Text = ""
                            txtItemName.Text = ""
                            txtOpStock.Text = "0"
                            txtItemName.Focus()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Proposes a WS batch code and PLU number when GAutoWSBatch is on. Each pass adds 1000, the
    ''' current AN value from GetBatchID, and an increasing count, and stops at the first code not
    ''' already in tblBatch. For example, with an AN value of 5 the first try is batch "1006" and
    ''' PLU "6"; if that batch exists, the next is "1007" and "7".
    ''' </summary>
    Public Sub GetWSBatch()
        Dim ws, PLU As String
        If GAutoWSBatch = False Then Exit Sub

        Dim res As Boolean
        Dim batch As Integer = 1000
        Dim count As Integer = 1
        Do
            Dim tmpbatch As Integer
            tmpbatch = obj.GetBatchID("AN", "tblBatch", "WS")
            ' The Integer sum is converted implicitly when assigned to the String ws.
            ws = (batch + tmpbatch + count)
            PLU = (tmpbatch + count).ToString
            Dim strSQL As String
            strSQL = "SELECT [ItemID] FROM [tblBatch] WHERE [BatchCode]='" & ws & "'"
            Dim isWS As Boolean = obj.isExist(strSQL)

            count = count + 1
            res = isWS
        Loop While res = True

        txtBatchCode.Text = ws
        ' A PLU number the user has already typed is kept. Only the batch code is always
        ' overwritten.
        If txtPLUNo.Text = "" Then txtPLUNo.Text = PLU
    End Sub

    ''' <summary>
    ''' Puts every entry field back to its new-item default. Rates use the shared rounding format,
    ''' tax fields take the global VAT rate, and the piece count resets to 1.
    ''' </summary>
    Public Sub NewEntry()
        txtItemCode.Text = ""
        txtItemName.Text = ""
        txtDiscountPer.Text = "0"
        txtOpStock.Text = "0"
        txtPRate.Text = Math.Round(Val("0"), GPriceRound).ToString(FixPFormat)
        txtSRate.Text = Math.Round(Val("0"), GPriceRound).ToString(FixPFormat)
        txtROL.Text = 0
        txtDescription.Text = ""
        cboItemType.SelectedIndex = 0
        txtBatchCode.Text = ""
        txtPLUNo.Text = ""
        txtRack.Text = "0"
        cboUnit.SelectedIndex = 0
        cboSalesUnit.SelectedIndex = 0
        txtSRate1.Text = Math.Round(Val("0"), GPriceRound).ToString(FixPFormat)
        txtMRP1.Text = Math.Round(Val("0"), GPriceRound).ToString(FixPFormat)
        txtCRatio.Text = "1"
        txtVAT.Text = GVATPer
        txtPVAT.Text = GVATPer
        txtItemName.Focus()
        chkLooseItem.Checked = False
        ' Key "0" is the "-- Parent Item --" entry, which save reads as "no parent".
        cboParentItem.SelectedValue = "0"
        txtPCS.Text = "1"
    End Sub

    Private Sub txtPRate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPRate.KeyPress
        ' The keystroke is rejected when the current text with the typed character appended is not
        ' numeric. Backspace is always allowed, so "12" followed by "a" is blocked.
        If IsNumeric(txtPRate.Text & e.KeyChar) = False And Asc(e.KeyChar) <> Keys.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtSRate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSRate.KeyPress
        If IsNumeric(txtSRate.Text & e.KeyChar) = False And Asc(e.KeyChar) <> Keys.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' F3 opens the category form as an MDI child and passes this form as its opener.
    ''' </summary>
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        If e.KeyCode = Keys.F3 Then
            Dim frm As New frmCategory
            frm.MdiParent = frmMain
            frm.LoadWindow(False, 0, True, Me)
            frm.Show()
            frm.Activate()
        End If
    End Sub

    Private Sub cboMnf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMnf.KeyDown
        If e.KeyCode = Keys.F3 Then
            Dim frm As New frmManufacturer
            frm.MdiParent = frmMain
            frm.LoadWindow(False, 0, True, Me)
            frm.Show()
            frm.Activate()
        End If
        ' The same key event also reaches SF1_KeyDown, which handles cboMnf.KeyDown as well.
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' These inputs hand their key events to the shared SetFocus helper for keyboard navigation
    ''' between fields.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkSales.KeyDown, chkPurchase.KeyDown, chkRowMaterial.KeyDown, chkStatus.KeyDown, txtDiscountPer.KeyDown, txtItemCode.KeyDown, txtItemName.KeyDown, txtOpStock.KeyDown, txtPLUNo.KeyDown, txtRack.KeyDown, txtROL.KeyDown, txtVAT.KeyDown, txtPVAT.KeyDown, txtPRate.KeyDown, txtSRate.KeyDown, txtBatchCode.KeyDown
        SetFocus(e)
    End Sub

    Private Sub SF1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboUnit.KeyDown, cboMnf.KeyDown, cboCategory.KeyDown, cboBarcodeType.KeyDown, cboItemType.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtROL_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtROL.KeyPress
        If IsNumeric(txtROL.Text & e.KeyChar) = False And Asc(e.KeyChar) <> Keys.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub frmItem_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The form is centred inside frmMain with small fixed offsets. For example, a 1000-wide
        ' main window and a 382-wide form give Left = 500 - 191 - 7 = 302.
        Me.Left = CInt(frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7)
        Me.Top = CInt(frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42)
    End Sub

    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Must be called before the form is shown. It stores the mode, the item ID, whether to call
    ''' back, and the window to call back, all of which Load and save read.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByVal _objWindow As Object = Nothing)
        EditMode = _EditMode
        RefId = _RefId
        tp = _tp
        objWindow = _objWindow

    End Sub

    Private Sub txtItemCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemCode.GotFocus
        ' An empty item code is filled from the item name, cut to 50 characters.
        If txtItemCode.Text = "" Then
            Dim tmp As String = txtItemName.Text
            If tmp.Length > 50 Then
                tmp = tmp.Substring(0, 50)
            End If
            txtItemCode.Text = tmp
        End If

        ' For a new WS item without a batch code, entering the code field also generates the WS
        ' batch and PLU.
        If BarCode Then
            If EditMode = False Then
                If cboBarcodeType.Text = "WS" And txtBatchCode.Text = "" Then
                    GetWSBatch()
                End If
            End If
        End If

    End Sub

    Private Sub cboBarcodeType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBarcodeType.SelectedIndexChanged
        ' "System" batches have no user batch code or PLU, so both boxes are cleared and locked.
        ' MNF allows a batch code but no PLU. Any other type, such as WS, allows both.
        If cboBarcodeType.Text = "System" Then
            txtBatchCode.ReadOnly = True
            txtPLUNo.ReadOnly = True
            txtBatchCode.Text = ""
            txtPLUNo.Text = ""
        ElseIf cboBarcodeType.Text = "MNF" Then
            txtBatchCode.ReadOnly = False
            txtPLUNo.ReadOnly = True
            txtPLUNo.Text = ""
        Else
            txtBatchCode.ReadOnly = False
            txtPLUNo.ReadOnly = False
        End If
        ' Choosing WS on a new item fills in a generated batch code and PLU straight away.
        If EditMode = False Then
            If cboBarcodeType.Text = "WS" Then
                GetWSBatch()
            End If
        End If

    End Sub

    Private Sub frmItem_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each activation puts the cursor back in the item name.
        txtItemName.Focus()
    End Sub

    Private Sub txtSRatePer_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPRatePer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtSRatePer_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPRatePer.KeyPress
        If IsNumeric(txtPRatePer.Text & e.KeyChar) = False And Asc(e.KeyChar) <> Keys.Back Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtMRPPer_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSRatePer.KeyPress
        If IsNumeric(txtSRatePer.Text & e.KeyChar) = False And Asc(e.KeyChar) <> Keys.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtSRatePer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPRatePer.TextChanged
        ' The sale rate is derived from the purchase rate plus the markup percentage, rounded to
        ' GPriceRound decimals. For example, 100 with 20 gives 120.
        txtSRate.Text = Math.Round(Val(txtPRate.Text) + Val(txtPRate.Text) * (Val(txtPRatePer.Text) / 100), GPriceRound).ToString
    End Sub

    Private Sub txtMRPPer_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSRatePer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub bw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        ' DoWork runs on a worker thread, but AccessControl immediately re-invokes itself on the
        ' UI thread because it fills controls.
        AccessControl()

    End Sub

    Private Sub AccessControl()
        ' From the worker thread this call blocks until the UI thread runs the same method, so the
        ' Else branch always runs on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            Dim tdb As New clsdbConnect("")
            Dim dts As DataSet
            Dim strQuery As String
            ' ID 1 is left out of each lookup because Load already added it as the "<NONE>" or
            ' "BASIC" placeholder.
            strQuery = "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [CategoryID]<>1 ORDER BY [CategoryID]"
            dts = tdb.ExcuteSelectQuery(strQuery, False)
            For Each drw As DataRow In dts.Tables(0).Rows
                Me.cboCategory.Items.Add(New ValueDescriptionPair(drw.Item("CategoryID").ToString(), drw.Item("Category").ToString()))
            Next

            strQuery = "SELECT [MnfID],[Mnf] FROM [tblMnf] WHERE [MnfID]<>1 ORDER BY [MnfID]"
            dts = tdb.ExcuteSelectQuery(strQuery, False)
            For Each drw As DataRow In dts.Tables(0).Rows
                Me.cboMnf.Items.Add(New ValueDescriptionPair(drw.Item("MnfID").ToString(), drw.Item("Mnf").ToString()))
            Next

            strQuery = "SELECT [UnitID],[Unit] FROM [tblUnit] WHERE [UnitID]<>1 ORDER BY [UnitID]"
            dts = tdb.ExcuteSelectQuery(strQuery, False)
            For Each drw As DataRow In dts.Tables(0).Rows
                ' The unit and sale-unit combos receive identical unit lists.
                Me.cboUnit.Items.Add(New ValueDescriptionPair(drw.Item("UnitID").ToString(), drw.Item("Unit").ToString()))
                Me.cboSalesUnit.Items.Add(New ValueDescriptionPair(drw.Item("UnitID").ToString(), drw.Item("Unit").ToString()))
            Next
            Me.txtItemName.AutoCompleteCustomSource = acsItem
            ' With loose items enabled, the parent combo is rebound to dictIM with a "0" entry
            ' added and then removed after binding.
            If GLooseItem Then
                dictIM.Add("0", "-- Parent Item --")
                cboParentItem.DataSource = New BindingSource(dictIM, Nothing)
                cboParentItem.DisplayMember = "Value"
                cboParentItem.ValueMember = "Key"
                cboParentItem.SelectedValue = "0"
                dictIM.Remove("0")
            End If

            ' The loose-item values buffered during Load are applied here, after the lists are
            ' loaded. Setting the combo's Text selects the parent by its display name.
            If EditMode And GLooseItem Then
                chkLooseItem.Checked = flgLooseItem
                txtPCS.Text = dclPCS
                cboParentItem.Text = strLooseItem
            End If
        End If
    End Sub

    Private Sub bw_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            ' Reading e.Error.Message throws when the worker had no error, and that exception is
            ' swallowed, so this handler has no visible effect.
            Dim s As String = e.Error.Message
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkLooseItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLooseItem.CheckedChanged
        ' The parent item and piece inputs are usable only while the item is marked loose.
        gbLoose.Enabled = chkLooseItem.Checked

    End Sub
    Dim Expand As Boolean
    Private Sub btnExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpand.Click
        ' Expand records the current state. The form switches between the narrow and wide widths,
        ' and the flag flips afterwards.
        If Expand Then
            btnExpand.Text = "<"
            Me.Size = New Size(382, Me.Height)
        Else
            btnExpand.Text = ">"
            Me.Size = New Size(745, Me.Height)
        End If
        If Expand Then
            Expand = False
        Else
            Expand = True
        End If

    End Sub

    Private Sub chkSalesUnit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSalesUnit.CheckedChanged
        ' Sale-unit settings are editable only while a separate sale unit is enabled.
        gbSalesUnit.Enabled = chkSalesUnit.Checked

    End Sub

    Private Sub txt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSRate1.Enter, txtMRP1.Enter, txtPRate.Enter, txtSRate.Enter
        Dim txt As TextBox
        txt = DirectCast(sender, TextBox)
        ' On entry a zero rate is blanked so typing starts clean, and other values drop their
        ' fixed formatting through Val, so "12.50" becomes "12.5".
        If Val(txt.Text) = 0 Then
            txt.Text = ""
        Else
            txt.Text = Val(txt.Text)
        End If
    End Sub

    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSRate1.Leave, txtMRP1.Leave, txtPRate.Leave, txtSRate.Leave
        Dim txt As TextBox
        txt = DirectCast(sender, TextBox)
        ' On leaving, the value is rounded and formatted again, so a blank box shows the formatted
        ' zero.
        txt.Text = Math.Round(Val(txt.Text), GPriceRound).ToString(FixPFormat)
    End Sub

End Class
