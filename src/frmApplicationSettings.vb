''' <summary>
''' Lets a user view and change application-wide settings and run database maintenance tasks. On
''' load, the form copies module-level globals and voucher-type rows into its controls. Saving (the
''' Save button or F2) writes back only the controls on the currently selected tab: each setting
''' becomes one tblSettings row through SetSettings and is also copied into its global, and some
''' tabs update frmMain menus or tblCompanyMaster directly. The maintenance buttons first show the
''' password dialog and go on only if the Authenticate field is True when it closes. They clear
''' transactions or masters, reset the sales-inclusive flag on every item, renumber vouchers of one
''' type, or rebuild tblStock from stock history.
''' </summary>
Public Class frmApplicationSettings
    ''' <summary>
    ''' Every database call in this form goes through this one helper instance, except
    ''' btnSetup_Click, which creates its own.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' The password dialog receives this form through LoadWindow, and each maintenance handler
    ''' reads this flag once the dialog closes to decide whether to continue. Only some handlers set
    ''' it back to False afterwards, so in the others it stays True until something resets it.
    ''' </summary>
    Public Authenticate As Boolean
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The permission check covers the whole save, so a refusal returns before any tab's values
        ' are written.
        If CheckPermission("Application", Permission.CanModify) = False Then Exit Sub
        Dim set_key As String
        Dim val_key As String

        ' Each tab block only runs when its tab is selected, so edits left on other tabs are not
        ' saved by this click. Inside a block every setting follows the same pattern: store the
        ' text in tblSettings, then update the matching global so the running program sees the
        ' change without reloading.
        If tabMain.SelectedIndex = 0 Then
            set_key = "UPDATEITEMRATE"
            ' Boolean.ToString stores the text "True" or "False" in KeyValue.
            val_key = chkUpdateItemRate.Checked.ToString
            GUpdateItemRate = chkUpdateItemRate.Checked
            SetSettings(set_key, val_key)

            set_key = "ADVANCEDSEARCH"
            val_key = chkAdvancedSearch.Checked.ToString
            AdvancedSearch = chkAdvancedSearch.Checked
            SetSettings(set_key, val_key)

            set_key = "Free"
            val_key = chkFree.Checked.ToString
            GFree = chkFree.Checked
            SetSettings(set_key, val_key)

            set_key = "ItemDiscount"
            val_key = chkItemDiscount.Checked.ToString
            GItemDiscount = chkItemDiscount.Checked
            SetSettings(set_key, val_key)

            set_key = "QtyRound"
            ' The up-down Value is a Decimal that is implicitly converted to text for storage,
            ' while the global receives CInt of it, which rounds to the nearest whole number.
            val_key = upQtyRound.Value
            GQtyRound = CInt(upQtyRound.Value)
            SetSettings(set_key, val_key)

            set_key = "PriceRound"
            val_key = upPriceRound.Value
            GPriceRound = CInt(upPriceRound.Value)
            SetSettings(set_key, val_key)

            set_key = "CurrencyRound"
            val_key = upCurrencyRound.Value
            GCurrencyRound = CInt(upCurrencyRound.Value)
            SetSettings(set_key, val_key)

            set_key = "BillAmountRound"
            val_key = upBillAmountRound.Value
            GBillAmountRound = CInt(upBillAmountRound.Value)
            SetSettings(set_key, val_key)

            set_key = "LoyaltyCard"
            val_key = chkLoyaltyCard.Checked.ToString
            GLoyaltyCard = chkLoyaltyCard.Checked
            SetSettings(set_key, val_key)
            ' The main window's menus are updated at once, so enabling or disabling the feature
            ' needs no restart.
            frmMain.PointReportToolStripMenuItem.Visible = GLoyaltyCard
            frmMain.LoyaltyCardToolStripMenuItem.Visible = GLoyaltyCard
            ' The Offer menu stays visible if any of the three features is on; for example, offers
            ' off, schemes off and loyalty on still shows it.
            frmMain.OfferToolStripMenuItem.Visible = GOffer Or GScheme Or GLoyaltyCard

            set_key = "OrderProcessing"
            val_key = chkOrderProcessing.Checked.ToString
            GOrderProcessing = chkOrderProcessing.Checked
            SetSettings(set_key, val_key)

            set_key = "NoteProcessing"
            val_key = chkNoteProcessing.Checked.ToString
            GNoteProcessing = chkNoteProcessing.Checked
            SetSettings(set_key, val_key)

            set_key = "VATPer"
            val_key = txtVATPer.Text
            ' The raw text is stored, but the global takes Val of it, which reads only the leading
            ' number: "12.5%" gives 12.5 and "abc" gives 0. The stored value and the global can
            ' therefore differ until the next load.
            GVATPer = Val(txtVATPer.Text)
            SetSettings(set_key, val_key)

            set_key = "BlockNegativeStock"
            val_key = chkBlockNegativeStock.Checked.ToString
            GBlockNegativeStock = chkBlockNegativeStock.Checked
            SetSettings(set_key, val_key)

            set_key = "PriceRangeLimit"
            val_key = chkPriceRangeLimit.Checked.ToString
            GPriceRangeLimit = chkPriceRangeLimit.Checked
            SetSettings(set_key, val_key)

            set_key = "PrintMessage"
            val_key = chkPrintMessage.Checked.ToString
            GPrintMessage = chkPrintMessage.Checked
            SetSettings(set_key, val_key)

            set_key = "LockCostCenter"
            val_key = chkLockCostCenter.Checked.ToString
            GLockCostCenter = chkLockCostCenter.Checked
            SetSettings(set_key, val_key)

            set_key = "LockMixedMode"
            val_key = chkLockMixedMode.Checked.ToString
            GLockMixedMode = chkLockMixedMode.Checked
            SetSettings(set_key, val_key)

            set_key = "PrintMNFBarcode"
            val_key = chkPrintMNFBarcode.Checked.ToString
            GPrintMNFBarcode = chkPrintMNFBarcode.Checked
            SetSettings(set_key, val_key)

            set_key = "IncludeExpense"
            val_key = chkIncludeExpense.Checked.ToString
            GIncludeExpense = chkIncludeExpense.Checked
            SetSettings(set_key, val_key)

            set_key = "InvoiceDiscount"
            val_key = chkInvoiceDiscount.Checked.ToString
            GInvoiceDiscount = chkInvoiceDiscount.Checked
            SetSettings(set_key, val_key)

            ' These format strings must be built after the rounding globals above are set; for
            ' example, GCurrencyRound = 2 gives "F2", which formats with two decimals.
            FixCFormat = "F" & GCurrencyRound
            FixBFormat = "F" & GBillAmountRound
            FixQFormat = "F" & GQtyRound
            FixPFormat = "F" & GPriceRound
            MsgBox("Settings Saved", MsgBoxStyle.Information)
        End If


        ' Holds the second tab's settings; none of them affect frmMain except the counter flag.
        If tabMain.SelectedIndex = 1 Then
            set_key = "SummarizeInvoice"
            val_key = chkSummarizeInvoice.Checked.ToString
            GSummarizeInvoice = chkSummarizeInvoice.Checked
            SetSettings(set_key, val_key)

            set_key = "Counter"
            val_key = chkCounter.Checked.ToString
            GCounter = chkCounter.Checked
            SetSettings(set_key, val_key)
            ' All three counter menus follow the single counter flag.
            frmMain.CounterToolStripMenuItem.Visible = GCounter
            frmMain.OpenCounterToolStripMenuItem.Visible = GCounter
            frmMain.CloseCounterToolStripMenuItem.Visible = GCounter

            set_key = "LockDate"
            val_key = chkLockDate.Checked.ToString
            GLockDate = chkLockDate.Checked
            SetSettings(set_key, val_key)

            set_key = "CashDesk"
            val_key = chkCashDesk.Checked.ToString
            GCashDesk = chkCashDesk.Checked
            SetSettings(set_key, val_key)

            set_key = "LOCKSALERATE"
            ' The LOCKSALERATE key and GLockSaleRate take their value from chkEditSaleRate, and
            ' Load reads GLockSaleRate back into that same box, so the pairing must stay the same
            ' in both places.
            val_key = chkEditSaleRate.Checked.ToString
            GLockSaleRate = chkEditSaleRate.Checked
            SetSettings(set_key, val_key)

            set_key = "ItemDescription"
            val_key = chkItemDescription.Checked.ToString
            GItemDescription = chkItemDescription.Checked
            SetSettings(set_key, val_key)

            set_key = "HidePRate"
            val_key = chkHidePRate.Checked.ToString
            GHidePRate = chkHidePRate.Checked
            SetSettings(set_key, val_key)

            set_key = "AutoRoundOff"
            val_key = chkAutoRoundoff.Checked.ToString
            GAutoRoundoff = chkAutoRoundoff.Checked
            SetSettings(set_key, val_key)

            set_key = "DisableCashDiscount"
            val_key = chkDisableCashDiscount.Checked.ToString
            GDisableCashDiscount = chkDisableCashDiscount.Checked
            SetSettings(set_key, val_key)

            set_key = "DiscountPermission"
            val_key = chkDiscountPermission.Checked.ToString
            GDiscountPermission = chkDiscountPermission.Checked
            SetSettings(set_key, val_key)

            set_key = "AllowZeroBill"
            val_key = chkAllowZeroBill.Checked.ToString
            GAllowZeroBill = chkAllowZeroBill.Checked
            SetSettings(set_key, val_key)

            set_key = "CustomerRate"
            val_key = chkCustomerRate.Checked.ToString
            GCustomerRate = chkCustomerRate.Checked
            SetSettings(set_key, val_key)

            set_key = "ROLReminder"
            val_key = chkROLReminder.Checked.ToString
            GROLReminder = chkROLReminder.Checked
            SetSettings(set_key, val_key)

            set_key = "ShowPRate"
            val_key = chkShowPRate.Checked.ToString
            GShowPRate = chkShowPRate.Checked
            SetSettings(set_key, val_key)

            set_key = "LooseItem"
            val_key = chkLooseItem.Checked.ToString
            GLooseItem = chkLooseItem.Checked
            SetSettings(set_key, val_key)

            MsgBox("Settings Saved", MsgBoxStyle.Information)
        End If


        ' Item i of the checklist was added in Load with its VchTypeId as the pair's Value, so the
        ' index walk updates each voucher type with its own check state. The Boolean is joined
        ' into the SQL as the text 'True' or 'False'.
        If tabMain.SelectedIndex = 2 Then
            For i As Integer = 0 To clbVch.Items.Count - 1
                obj.ExecuteQuery("UPDATE [tblVchType] SET [Active] = '" & clbVch.GetItemChecked(i) & "' WHERE [VchTypeId] =" & CType(clbVch.Items(i), ValueDescriptionPair).Value)
            Next
            ' MenuLoad is called only after every Active flag has been written, so it reads the
            ' updated rows.
            frmMain.MenuLoad()
            MsgBox("Settings Saved", MsgBoxStyle.Information)
        End If


        ' The fourth tab mixes batch options with feature switches that show or hide frmMain
        ' menus.
        If tabMain.SelectedIndex = 3 Then
            set_key = "BATCHCODE"
            ' Without ToString, the Boolean is implicitly converted to the same "True"/"False"
            ' text.
            val_key = chkBarcode.Checked
            BarCode = chkBarcode.Checked
            SetSettings(set_key, val_key)
            ' The statement has no WHERE clause, so the batch flag is written to every row of
            ' tblCompanyMaster.
            obj.ExecuteQuery("UPDATE [tblCompanyMaster] SET [BatchCode] = '" & chkBarcode.Checked & "'")

            set_key = "MultipleBatchRate"
            val_key = chkMultipleBatchRate.Checked.ToString
            MultiBatchRate = chkMultipleBatchRate.Checked
            SetSettings(set_key, val_key)

            set_key = "ExpiryDate"
            val_key = chkExpiryDate.Checked.ToString
            GExpiry = chkExpiryDate.Checked
            SetSettings(set_key, val_key)

            set_key = "Size"
            val_key = chkSize.Checked.ToString
            GSize = chkSize.Checked
            SetSettings(set_key, val_key)
            frmMain.SizeToolStripMenuItem.Visible = GSize

            set_key = "PrefixBatch"
            val_key = txtBatchPrefix.Text
            GPrefixBatch = txtBatchPrefix.Text
            SetSettings(set_key, val_key)

            set_key = "BillWise"
            val_key = chkBillWise.Checked
            BillWise = chkBillWise.Checked
            SetSettings(set_key, val_key)

            set_key = "PRICELIST"
            val_key = chkPriceList.Checked.ToString
            GPriceList = chkPriceList.Checked
            SetSettings(set_key, val_key)
            frmMain.PriceListToolStripMenuItem.Visible = GPriceList

            set_key = "SalesUnit"
            val_key = chkSalesUnit.Checked.ToString
            GSalesUnit = chkSalesUnit.Checked
            SetSettings(set_key, val_key)

            set_key = "CreditManager"
            val_key = chkCreditManager.Checked.ToString
            GCreditManager = chkCreditManager.Checked
            SetSettings(set_key, val_key)

            set_key = "Offer"
            val_key = chkOffer.Checked.ToString
            GOffer = chkOffer.Checked
            SetSettings(set_key, val_key)
            frmMain.ItemOfferToolStripMenuItem.Visible = GOffer

            set_key = "Scheme"
            val_key = chkScheme.Checked.ToString
            GScheme = chkScheme.Checked
            SetSettings(set_key, val_key)
            frmMain.SchemeToolStripMenuItem.Visible = GScheme
            ' This line reads the loyalty checkbox rather than GLoyaltyCard, because the global is
            ' only updated below; that way the menu matches the value being saved.
            frmMain.OfferToolStripMenuItem.Visible = GOffer Or GScheme Or chkLoyaltyCard.Checked

            ' The same LoyaltyCard key is also saved from the first tab; because SetSettings
            ' deletes before inserting, only the value saved most recently is kept.
            set_key = "LoyaltyCard"
            val_key = chkLoyaltyCard.Checked.ToString
            GLoyaltyCard = chkLoyaltyCard.Checked
            SetSettings(set_key, val_key)
            frmMain.LoyaltyCardToolStripMenuItem.Visible = GLoyaltyCard
            frmMain.PointReportToolStripMenuItem.Visible = GLoyaltyCard

            set_key = "Packing"
            val_key = chkPacking.Checked.ToString
            GPacking = chkPacking.Checked
            SetSettings(set_key, val_key)
            frmMain.PackingToolStripMenuItem.Visible = GPacking

            set_key = "Payroll"
            val_key = chkPayroll.Checked.ToString
            GPayroll = chkPayroll.Checked
            SetSettings(set_key, val_key)
            frmMain.PayrollToolStripMenuItem.Visible = GPayroll

            set_key = "LabelPrinting"
            val_key = chkLabelPrinting.Checked.ToString
            GLabelPrinting = chkLabelPrinting.Checked
            SetSettings(set_key, val_key)

            set_key = "AutoWSBatch"
            val_key = chkAutoWSBatch.Checked.ToString
            GAutoWSBatch = chkAutoWSBatch.Checked
            SetSettings(set_key, val_key)

            set_key = "SerialNo"
            val_key = chkSerialNo.Checked
            GSerialNo = chkSerialNo.Checked
            SetSettings(set_key, val_key)

            set_key = "SecondDisplay"
            val_key = chkSecondDisplay.Checked
            GSecondDisplay = chkSecondDisplay.Checked
            SetSettings(set_key, val_key)

            set_key = "PoleDisplay"
            val_key = chkPoleDisplay.Checked.ToString
            GPoleDisplay = chkPoleDisplay.Checked
            SetSettings(set_key, val_key)

            set_key = "PoleDisplayPort"
            ' The port and currency word texts are stored exactly as typed, with no validation.
            val_key = txtPoleDisplayPort.Text
            GPoleDisplayPort = txtPoleDisplayPort.Text
            SetSettings(set_key, val_key)

            set_key = "Rupees"
            val_key = txtRupees.Text
            GRupees = txtRupees.Text
            SetSettings(set_key, val_key)

            set_key = "Paise"
            val_key = txtPaise.Text
            GPaise = txtPaise.Text
            SetSettings(set_key, val_key)

            set_key = "GroupItem"
            val_key = chkGroupItem.Checked.ToString
            GGroupItem = chkGroupItem.Checked
            SetSettings(set_key, val_key)
            frmMain.GroupItemToolStripMenuItem.Visible = GGroupItem

            set_key = "TSLive"
            val_key = chkTSLive.Checked.ToString
            GTSLive = chkTSLive.Checked
            SetSettings(set_key, val_key)
            frmMain.TSLiveToolStripMenuItem.Visible = GTSLive

            MsgBox("Settings Saved", MsgBoxStyle.Information)
        End If


        ' The backup folder is saved as typed or chosen; btnBackupPath_Click only fills the text
        ' box.
        If tabMain.SelectedIndex = 4 Then
            set_key = "AUTOBACKUP"
            val_key = chkAutoBackup.Checked.ToString
            GAutoBackup = chkAutoBackup.Checked
            SetSettings(set_key, val_key)

            set_key = "AUTOBACKUPPATH"
            val_key = txtBackupPath.Text
            GAutoBackupPath = txtBackupPath.Text
            SetSettings(set_key, val_key)
            MsgBox("Settings Saved", MsgBoxStyle.Information)
        End If


        If tabMain.SelectedIndex = 5 Then
            ' Both values go to every row of tblCompanyMaster. The DateTime is joined into the SQL
            ' using its default string conversion, so the date text follows the current culture's
            ' format.
            obj.ExecuteQuery("UPDATE [tblCompanyMaster] SET [RegExpiry]='" & chkRegExpiry.Checked & "',[RegExpiryDate] = '" & dtpRegExpiryDate.Value & "'")
            RegExpiry = chkRegExpiry.Checked
            RegExpiryDate = dtpRegExpiryDate.Value
            MsgBox("Settings Saved", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Write a configuration SubProcedure.
    ''' </summary>
    ''' <param name="KeyName">Name of the configuration.</param>
    ''' <param name="KeyValue">Value for the configuration.</param>

    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        ' Replaces a key by deleting every row with that KeyName and then inserting one new row,
        ' so each key ends with a single row whatever system wrote it. Single quotes in the key
        ' and value are doubled before being joined into the SQL. The new row's ID is the value
        ' GetMaxID returns for the ID column, and the machine name from GetSystemName is recorded
        ' with it. Any exception is shown in a message box and not rethrown, so btnSave_Click
        ' carries on with the next setting. If the insert fails after the delete has succeeded,
        ' the key has no row until it is saved again.
        Try
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            Dim SetId As Integer = obj.GetMaxID("[ID]", "[tblSettings]")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([ID],[KeyName],[KeyValue],[SystemName]) VALUES('" & SetId & "','" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "','" & GetSystemName() & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub frmApplicationSettings_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 runs the same save path as the button, including the permission check; Escape closes
        ' the form.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub frmApplicationSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Copies each global into its control; the tab blocks in btnSave_Click write these same
        ' pairs back, so a new setting needs a line here and a line there.
        chkEditSaleRate.Checked = GLockSaleRate
        chkUpdateItemRate.Checked = GUpdateItemRate
        chkFree.Checked = GFree
        chkItemDiscount.Checked = GItemDiscount
        chkItemDescription.Checked = GItemDescription
        chkOffer.Checked = GOffer
        chkScheme.Checked = GScheme
        chkPrintMNFBarcode.Checked = GPrintMNFBarcode
        chkLoyaltyCard.Checked = GLoyaltyCard
        chkCreditManager.Checked = GCreditManager
        chkInvoiceDiscount.Checked = GInvoiceDiscount
        chkAdvancedSearch.Checked = AdvancedSearch
        chkCounter.Checked = GCounter
        chkCashDesk.Checked = GCashDesk
        chkPriceList.Checked = GPriceList
        chkPacking.Checked = GPacking
        chkLabelPrinting.Checked = GLabelPrinting
        chkAutoWSBatch.Checked = GAutoWSBatch
        chkCustomerRate.Checked = GCustomerRate
        chkROLReminder.Checked = GROLReminder
        ' A NumericUpDown throws if the assigned value is outside its Minimum–Maximum range, and
        ' Load stops at that point.
        upQtyRound.Value = GQtyRound
        upPriceRound.Value = GPriceRound
        upCurrencyRound.Value = GCurrencyRound
        upBillAmountRound.Value = GBillAmountRound
        chkAutoRoundoff.Checked = GAutoRoundoff
        chkSummarizeInvoice.Checked = GSummarizeInvoice
        chkOrderProcessing.Checked = GOrderProcessing
        chkNoteProcessing.Checked = GNoteProcessing
        chkExpiryDate.Checked = GExpiry
        chkSize.Checked = GSize
        ' The group box takes the checkbox's state before BarCode is applied; the assignment
        ' further down fixes it through the CheckedChanged handler if the value changes.
        gbBatchCode.Enabled = chkBarcode.Checked
        txtBatchPrefix.Text = GPrefixBatch
        chkLooseItem.Checked = GLooseItem

        ' The numeric global is implicitly converted to text here.
        txtVATPer.Text = GVATPer
        chkBlockNegativeStock.Checked = GBlockNegativeStock
        chkHidePRate.Checked = GHidePRate
        chkLockDate.Checked = GLockDate
        chkPriceRangeLimit.Checked = GPriceRangeLimit
        chkPrintMessage.Checked = GPrintMessage
        chkSalesUnit.Checked = GSalesUnit
        chkLockCostCenter.Checked = GLockCostCenter
        chkLockMixedMode.Checked = GLockMixedMode
        chkPoleDisplay.Checked = GPoleDisplay
        txtPoleDisplayPort.Text = GPoleDisplayPort
        chkDisableCashDiscount.Checked = GDisableCashDiscount
        chkDiscountPermission.Checked = GDiscountPermission
        chkAllowZeroBill.Checked = GAllowZeroBill
        chkGroupItem.Checked = GGroupItem
        chkShowPRate.Checked = GShowPRate
        chkAutoBackup.Checked = GAutoBackup
        txtBackupPath.Text = GAutoBackupPath
        ' If this assignment changes the checkbox, chkBarcode_CheckedChanged runs: it sets
        ' gbBatchCode.Enabled and, when the box becomes unchecked, clears the multi-batch, expiry
        ' and size boxes. The expiry and size boxes were filled above and can be cleared by this,
        ' while chkMultipleBatchRate is filled afterwards.
        chkBarcode.Checked = BarCode
        chkSecondDisplay.Checked = GSecondDisplay
        txtRupees.Text = GRupees
        txtPaise.Text = GPaise
        chkTSLive.Checked = GTSLive

        If GCompanyCode <> "DEMO" Then
            ' For any company code other than "DEMO", the batch checkbox is locked when
            ' isDuplicate reports True for the stock history count query.
            If obj.isDuplicate("SELECT COUNT(*) FROM [tblStockHistory]") = True Then chkBarcode.Enabled = False
        End If
        chkMultipleBatchRate.Checked = MultiBatchRate
        chkBillWise.Checked = BillWise
        chkPayroll.Checked = GPayroll
        chkSerialNo.Checked = GSerialNo
        ' Items are added in VchOrder order, with each row's Active value as the check state;
        ' btnSave_Click maps each item back to its row through the pair's Value.
        Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[VchType],[VchOrder],[ParentVoucher],[Active] FROM [tblVchType] ORDER BY [VchOrder]", False)
        For Each ro As DataRow In dt.Rows
            clbVch.Items.Add(New ValueDescriptionPair(ro("VchTypeId"), ro("VoucherName")), ro("Active"))
        Next
        ' The renumbering combo lists only active voucher types whose parent is Sales, POS,
        ' Receipt or Payment.
        dt = obj.GetDataTable("SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS' OR [ParentVoucher]='Receipt' OR [ParentVoucher]='Payment')", False)
        For Each ro As DataRow In dt.Rows
            cboVchType.Items.Add(New ValueDescriptionPair(ro("VchTypeId"), ro("VchType")))
        Next
        ' If the query returns no rows, setting index 0 throws, and the rest of Load does not run.
        cboVchType.SelectedIndex = 0
        ' A DateTimePicker throws when given a value outside its MinDate–MaxDate range; the error
        ' is ignored and the picker keeps its current value.
        Try
            chkRegExpiry.Checked = RegExpiry
            dtpRegExpiryDate.Value = RegExpiryDate
        Catch ex As Exception
        End Try
        ' These three checks unlock setup, registration expiry and database update only for the
        ' user names "dealer" and "trader".
        If UserName = "dealer" Or UserName = "trader" Then btnSetup.Visible = True
        If UserName = "dealer" Or UserName = "trader" Then
            chkRegExpiry.Enabled = True
            dtpRegExpiryDate.Enabled = True
        End If
        If UserName = "dealer" Or UserName = "trader" Then btnUpdate.Enabled = True
        tabMain.Focus()
    End Sub
    ''' <summary>
    ''' Clears transactions but keeps batch rows.
    ''' </summary>
    Private Sub btnClearTransactions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearTransactions.Click
        Using Pwd As New frmPassword
            Pwd.LoadWindow(Me, "admin")
            Pwd.ShowDialog()
        End Using
        ' Proceeds only if the password dialog left Authenticate True.
        If Authenticate = False Then Exit Sub
        If MsgBox("This Operation will delete All the Transactions,Please Backup your Data before perform this Operation", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then Exit Sub
        ClearTrans(False) 'boolean set as false so that batch is not cleared
        MsgBox("Transactions deleted Successfully", MsgBoxStyle.Information)
    End Sub
    Private Sub btnClearMasters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearMasters.Click
        Using Pwd As New frmPassword
            Pwd.LoadWindow(Me, "admin")
            Pwd.ShowDialog()
        End Using
        If Authenticate = False Then Exit Sub
        If MsgBox("This Operation will Clear All the Data.Please Backup your Data before perform this Operation", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then Exit Sub
        ' Keeps rows at or below fixed ID thresholds and rows with sentinel names such as '<NONE>'
        ' or 'MAIN'; for example, ledgers with LedgerID 1 to 101 remain. Every other master row is
        ' deleted.
        obj.ExecuteQuery("DELETE FROM [tblAccountGroup] WHERE [AccountGroupID]>100")
        obj.ExecuteQuery("DELETE FROM [tblCategories] WHERE Category <> '<NONE>' ")
        obj.ExecuteQuery("DELETE FROM [tblEmployeeMaster] WHERE [EmpCode]<>'<DEFAULT>'")
        obj.ExecuteQuery("DELETE FROM [tblItemMaster]")
        obj.ExecuteQuery("DELETE FROM [tblLedger] WHERE [LedgerID]>101")
        obj.ExecuteQuery("DELETE FROM [tblMnf] WHERE [Mnf]<>'<NONE>'")
        obj.ExecuteQuery("DELETE FROM [tblArea] WHERE [Area]<>'<NONE>'")
        obj.ExecuteQuery("DELETE FROM [tblBatch]")
        obj.ExecuteQuery("DELETE FROM [tblPriceList]")
        obj.ExecuteQuery("DELETE FROM [tblVchType] WHERE [VchTypeId]>21")
        obj.ExecuteQuery("DELETE FROM [tblCostCenter] WHERE [CostCenter]<>'MAIN'")
        obj.ExecuteQuery("DELETE FROM [tblSize] WHERE [Size]<>'<NA>'")
        obj.ExecuteQuery("DELETE FROM [tblSerialNo]")
        obj.ExecuteQuery("DELETE FROM [tblCounter] WHERE [Counter]<>'<COUNTER>'")
        obj.ExecuteQuery("DELETE FROM [tblUnit] WHERE [UnitID]>6")
        ' The tblBatch rows were already deleted above, so passing True deletes an empty table a
        ' second time.
        ClearTrans(True)  'boolean set as true so that batch is cleared
        MsgBox("Data Cleard Successfully", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Empties every transaction table the program writes to; Batch decides whether tblBatch is
    ''' emptied as well. Statements run one after another with no shared transaction in this code.
    ''' </summary>
    Sub ClearTrans(ByVal Batch As Boolean)
        obj.ExecuteQuery("DELETE FROM [tblSales]")
        obj.ExecuteQuery("DELETE FROM [tblSalesDetails]")
        obj.ExecuteQuery("DELETE FROM [tblPurchase]")
        obj.ExecuteQuery("DELETE FROM [tblPurchaseDetails]")
        obj.ExecuteQuery("DELETE FROM [tblStockTransfer]")
        obj.ExecuteQuery("DELETE FROM [tblStockTransferDetails]")
        obj.ExecuteQuery("DELETE FROM [tblStockJournal]")
        obj.ExecuteQuery("DELETE FROM [tblStockJournalDetails]")
        obj.ExecuteQuery("DELETE FROM [tblStockHistory]")
        If Batch = True Then obj.ExecuteQuery("DELETE FROM [tblBatch]")
        obj.ExecuteQuery("DELETE FROM [tblAccountsVoucher]")
        obj.ExecuteQuery("DELETE FROM [tblAccountsVoucherDetails]")
        obj.ExecuteQuery("DELETE FROM [tblJournal]")
        obj.ExecuteQuery("DELETE FROM [tblJournalDetails]")
        obj.ExecuteQuery("DELETE FROM [tblAccounts]")
        obj.ExecuteQuery("DELETE FROM [tblService]")
        obj.ExecuteQuery("DELETE FROM [tblServiceDetails]")
        obj.ExecuteQuery("DELETE FROM [tblProduction]")
        obj.ExecuteQuery("DELETE FROM [tblSalesItem]")
        obj.ExecuteQuery("DELETE FROM [tblPurchaseItem]")
        obj.ExecuteQuery("DELETE FROM [tblPriceListDetail]")
        obj.ExecuteQuery("DELETE FROM [tblDeleteTransHistory]")
        obj.ExecuteQuery("DELETE FROM [tblDeleteAccountsHistory]")
        obj.ExecuteQuery("DELETE FROM [tblStock]")
        ' With the TSLive feature on, TSLAutoSyncClear runs on the background worker.
        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy from an
        ' earlier call.
        If GTSLive = True Then bwTSL.RunWorkerAsync()
    End Sub
    Private Sub frmApplicationSettings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Centres the form on frmMain and then shifts it 105 pixels left and 65 pixels up. For
        ' example, a main window 1000 wide and a form 600 wide gives (500 − 300) − 105 = 95. The
        ' Double result is rounded when it is assigned to the Integer property.
        Me.Left = ((frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 105
        Me.Top = ((frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 65
    End Sub
    Private Sub btnBackupPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupPath.Click
        ' Creates the default backup folder if it is missing, and then opens the browser at the
        ' path currently typed in the box.
        If Not IO.Directory.Exists("C:\TSDATA\TPV\Backup") Then IO.Directory.CreateDirectory("C:\TSDATA\TPV\Backup")
        Dim fd As New FolderBrowserDialog
        fd.SelectedPath = txtBackupPath.Text
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then txtBackupPath.Text = fd.SelectedPath
    End Sub
    Private Sub chkAutoBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoBackup.CheckedChanged
        ' The folder is ensured whenever the checkbox changes, in either direction.
        If Not IO.Directory.Exists("C:\TSDATA\TPV\Backup") Then IO.Directory.CreateDirectory("C:\TSDATA\TPV\Backup")
    End Sub
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        UpdateDB(True, "", False)
    End Sub
    Private Sub chkBarcode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBarcode.CheckedChanged
        ' Unchecking the barcode box also unchecks its three dependent options; checking it again
        ' does not restore them.
        gbBatchCode.Enabled = chkBarcode.Checked
        If chkBarcode.Checked = False Then
            chkMultipleBatchRate.Checked = chkBarcode.Checked
            chkExpiryDate.Checked = chkBarcode.Checked
            chkSize.Checked = chkBarcode.Checked
        End If
    End Sub
    Private Sub chkMultipleBatchRate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMultipleBatchRate.CheckedChanged

    End Sub
    Private Sub chkExpiryDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpiryDate.CheckedChanged

    End Sub
    Private Sub chkSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSize.CheckedChanged

    End Sub
    Private Sub btnSalesExcl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesExcl.Click
        Using Pwd As New frmPassword
            Pwd.LoadWindow(Me, "admin")
            Pwd.ShowDialog()
        End Using
        If Authenticate = False Then Exit Sub
        Try
            ' Sets SIncl to 'False' with one UPDATE per item. An exception part-way through leaves
            ' the earlier items already changed.
            Dim dt As DataTable = obj.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName] FROM [tblItemMaster]", False)
            For Each ro As DataRow In dt.Rows
                Dim I_ID As Integer = Val(ro("ItemID"))
                obj.ExecuteQuery("UPDATE [tblItemMaster] SET [SIncl] ='False' WHERE [ItemID] =" & I_ID)
            Next
            MsgBox("Exclusive Upadted")
            ' Resetting the flag makes the next maintenance action ask for the password again.
            Authenticate = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnSalesIncl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalesIncl.Click
        Using Pwd As New frmPassword
            Pwd.LoadWindow(Me, "admin")
            Pwd.ShowDialog()
        End Using
        If Authenticate = False Then Exit Sub
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName] FROM [tblItemMaster]", False)
            For Each ro As DataRow In dt.Rows
                Dim I_ID As Integer = Val(ro("ItemID"))
                ' Mirror of btnSalesExcl_Click, setting every item's SIncl to 'True'.
                obj.ExecuteQuery("UPDATE [tblItemMaster] SET [SIncl] ='True' WHERE [ItemID] =" & I_ID)
            Next
            MsgBox("Inclusive Upadted")
            Authenticate = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub btnReindex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReindex.Click
        Using Pwd As New frmPassword
            Pwd.LoadWindow(Me, "admin")
            Pwd.ShowDialog()
        End Using
        If Authenticate = False Then Exit Sub
        Try
            Dim dt As DataTable
            Dim dr As DataRow
            Dim parent_voucher As String = ""
            Dim vch_prefix As String = ""
            ' Looks up the selected voucher type's parent and prefix. The loop keeps the last
            ' row's values; if no row is found, both stay "", no branch below matches, and only
            ' Authenticate is reset.
            dt = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[VchType],[ParentVoucher],[Prefix] FROM [tblVchType] WHERE [VchTypeId]=" & CType(cboVchType.SelectedItem, ValueDescriptionPair).Value, False)
            For Each dr In dt.Rows
                parent_voucher = dr("ParentVoucher").ToString
                vch_prefix = dr("Prefix").ToString
            Next

            If parent_voucher = "Sales" Or parent_voucher = "POS" Then
                Dim x As Integer = 1
                Try
                    ' InputBox returns text. Cancel or non-numeric input throws when converted, so
                    ' renumbering is abandoned.
                    x = InputBox("Enter Starting Invoice No", "Invoice", 1)
                Catch ex As Exception
                    Authenticate = False
                    Exit Sub
                End Try
                ' A starting number of 0 is treated as 1; negative numbers are used as entered.
                If x = 0 Then x = 1
                ' Sales rows are matched on the combo's displayed text and renumbered in InvId
                ' order. For example, prefix "S", start 5 and InvIds 10, 12, 15 give S5, S6, S7
                ' with AN 5, 6, 7. The matching tblAccounts rows receive the same VchNo through
                ' TrType and VchId = InvId.
                Dim dt_inv As DataTable = obj.GetDataTable("SELECT [InvId],[InvNo],[AN] FROM [tblSales] WHERE [VchType]='" & Replace(cboVchType.Text, "'", "''") & "' ORDER BY [InvId]", False)
                For Each dr In dt_inv.Rows
                    Dim inv_id As Integer = Val(dr("InvId"))
                    Dim inv_no As String = vch_prefix & x.ToString
                    obj.ExecuteQuery("UPDATE [tblSales] SET [InvNo] ='" & inv_no & "',[AN] =" & x & " WHERE [InvId] =" & inv_id)
                    obj.ExecuteQuery("UPDATE [tblAccounts] SET [VchNo]='" & inv_no & "' WHERE [TrType]='" & Replace(cboVchType.Text, "'", "''") & "' AND [VchId]=" & inv_id)
                    x = x + 1
                Next
                MsgBox("Reindexing Completed")
            End If
            If parent_voucher = "Receipt" Or parent_voucher = "Payment" Then
                Dim x As Integer = 1
                Try
                    x = InputBox("Enter Starting Voucher No", "Voucher", 1)
                Catch ex As Exception
                    Authenticate = False
                    Exit Sub
                End Try
                If x = 0 Then x = 1
                ' Receipts and payments are renumbered the same way but without a prefix, so VchNo
                ' is the plain counter.
                Dim dt_inv As DataTable = obj.GetDataTable("SELECT [VchId],[VchNo],[AN] FROM [tblAccountsVoucher] WHERE [VchType]='" & Replace(cboVchType.Text, "'", "''") & "' ORDER BY [VchId]", False)
                For Each dr In dt_inv.Rows
                    Dim vch_id As Integer = Val(dr("VchId"))
                    Dim vch_no As String = x.ToString
                    obj.ExecuteQuery("UPDATE [tblAccountsVoucher] SET [VchNo] ='" & vch_no & "',[AN] =" & x & " WHERE [VchId] =" & vch_id)
                    obj.ExecuteQuery("UPDATE [tblAccounts] SET [VchNo]='" & vch_no & "' WHERE [TrType]='" & Replace(cboVchType.Text, "'", "''") & "' AND [VchId]=" & vch_id)
                    x = x + 1
                Next
                MsgBox("Reindexing Completed")
            End If
            If parent_voucher = "Journal" Or parent_voucher = "Contra" Then
                Dim x As Integer = 1
                Try
                    x = InputBox("Enter Starting Voucher No", "Voucher", 1)
                Catch ex As Exception
                    Authenticate = False
                    Exit Sub
                End Try
                If x = 0 Then x = 1
                ' Journal and contra vouchers follow the same pattern on tblJournal, keeping
                ' tblAccounts in step by VchId.
                Dim dt_inv As DataTable = obj.GetDataTable("SELECT [VchId],[VchNo],[AN] FROM [tblJournal] WHERE [VchType]='" & Replace(cboVchType.Text, "'", "''") & "' ORDER BY [VchId]", False)
                For Each dr In dt_inv.Rows
                    Dim vch_id As Integer = Val(dr("VchId"))
                    Dim vch_no As String = x.ToString
                    obj.ExecuteQuery("UPDATE [tblJournal] SET [VchNo] ='" & vch_no & "',[AN] =" & x & " WHERE [VchId] =" & vch_id)
                    obj.ExecuteQuery("UPDATE [tblAccounts] SET [VchNo]='" & vch_no & "' WHERE [TrType]='" & Replace(cboVchType.Text, "'", "''") & "' AND [VchId]=" & vch_id)
                    x = x + 1
                Next
                MsgBox("Reindexing Completed")
            End If
            Authenticate = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnClearTransWithBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearTransWithBatch.Click
        Using Pwd As New frmPassword
            Pwd.LoadWindow(Me, "admin")
            Pwd.ShowDialog()
        End Using
        If Authenticate = False Then Exit Sub
        If MsgBox("This Operation will delete All the Transactions,Please Backup your Data before perform this Operation", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then Exit Sub
        ClearTrans(True)  'boolean set as True so that Batch rate is also cleared
        MsgBox("Transactions deleted Successfully", MsgBoxStyle.Information)
    End Sub
    Private Sub btnClearSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSales.Click
        Using Pwd As New frmPassword
            Pwd.LoadWindow(Me, "admin")
            Pwd.ShowDialog()
        End Using
        If Authenticate = False Then Exit Sub
        If MsgBox("This Operation will delete All the Sales", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then Exit Sub
        ' Order matters here: the detail rows are deleted through a T-SQL DELETE with a JOIN on
        ' their header, so they must go before the header rows are deleted on the next line.
        obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE ([ParentVoucher]='Sales' OR [ParentVoucher]='POS')")
        obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE ([ParentVoucher]='Sales' OR  [ParentVoucher]='POS')")
        obj.ExecuteQuery("DELETE SD FROM [tblSales] S INNER JOIN [tblSalesDetails] SD ON S.[InvID] = SD.[InvID] AND (S.[ParentVoucher]='Sales' OR S.[ParentVoucher]='POS')")
        obj.ExecuteQuery("DELETE FROM [tblSales] WHERE ([ParentVoucher]='Sales' OR [ParentVoucher]='POS')")
        MsgBox("Sales deleted Successfully", MsgBoxStyle.Information)
        Authenticate = False
    End Sub
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        ' The button is disabled while tblStock is rebuilt and re-enabled only after the loop
        ' completes.
        btnSetup.Enabled = False
        Dim setup As New clsServerConnect
        Dim msg As String = ""
        Dim localobj As New clsdbConnect("")
        localobj.Execute("DELETE FROM [tblStock]", True)
        ' Rebuilds stock by item and cost centre from history: Qty is the sum of QtyIN − QtyOut,
        ' Free works the same way, and the rates are averages. For example, history rows in 10/out
        ' 3 and in 5/out 0 give Qty 12.
        Dim dt As DataTable = localobj.GetDataTable("SELECT [ItemId],[CostCenterId],SUM([QtyIN]-[QtyOut]) As [Qty],SUM([FreeQtyIn]-[FreeQtyOut]) As [Free],AVG([PRate]) As [PRate],AVG([CRate]) As [CRate],AVG([SRate]) As [SRate] FROM [tblStockHistory] group by [ItemId],[CostCenterId] order by [ItemId]", False)
        For Each ro As DataRow In dt.Rows
            ' Values are joined into the SQL as they come from the row, and each rebuilt row is
            ' marked Sync 'False'.
            localobj.Execute("INSERT INTO [tblStock] ([ItemID],[Qty],[Free],[PRate],[CRate],[SRate],[CostCenterID],[Sync]) VALUES (" & ro("ItemID") & "," & ro("Qty") & "," & ro("Free") & "," & ro("PRate") & "," & ro("CRate") & "," & ro("SRate") & "," & ro("CostCenterID") & ",'False')", True)
        Next
        MsgBox("Updated")
        btnSetup.Enabled = True
    End Sub
    Private Sub chkRegExpiry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRegExpiry.CheckedChanged

    End Sub
    Private Sub bwTSL_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwTSL.DoWork
        ' Runs on the BackgroundWorker's thread, started from ClearTrans, so TSLAutoSyncClear runs
        ' off the UI thread.
        TSLAutoSyncClear()
    End Sub
End Class
