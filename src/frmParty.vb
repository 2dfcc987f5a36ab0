' Edits one customer or supplier ledger row in tblLedger together with its opening balance, which
' is kept either as one amount or, when chkCOP is checked, as grid rows per cost center, salesman
' and date. The caller sets party kind, mode and target through LoadWindow before the form loads.
' Load lays out the grid, starts the worker whose AccessControl fills the combos, clears the
' fields and, in edit mode, reads the ledger and its opening rows back from tblAccounts. Saving
' writes the ledger, in edit mode renames it in dependent tables and drops its old opening rows,
' then rewrites tblLedgerDetails and tblAccounts. The grid always ends in one blank row that
' saving skips.
Imports System.Windows.Forms
Public Class frmParty
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column indexes used by every grid access below; row 0 is the header row that SetWindow
    ''' labels. CCId and SMId are hidden and hold the ids behind the visible CC and SM combo texts.
    ''' </summary>
    Public Const CCId As Integer = 1
    Public Const CC As Integer = 2
    Public Const SMId As Integer = 3
    Public Const SM As Integer = 4
    Public Const VD As Integer = 5
    Public Const Dr As Integer = 6
    Public Const Cr As Integer = 7

    ''' <summary>
    ''' Party is compared with "Customer" in Load (anything else is treated as supplier) and is also
    ''' the key passed to CheckPermission.
    ''' </summary>
    Private Party As String
    Private EditMode As Boolean
    ''' <summary>
    ''' When tp is set, a successful save pushes the ledger code into Ctrl and closes the form.
    ''' </summary>
    Private tp As Boolean
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' RefId is the LedgerID being edited; it is only read when EditMode is set.
    ''' </summary>
    Private RefId As Integer
    Private Ctrl As Control
    ''' <summary>
    ''' Expand starts False, so the first btnExpand click widens the form.
    ''' </summary>
    Private Expand As Boolean
    ''' <summary>
    ''' F2 runs the same path as the Save button, permission check included.
    ''' </summary>
    Private Sub frmParty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmParty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' 382 is the collapsed width that btnExpand also returns to; the wider 760 shows the
            ' opening-balance grid.
            Me.Size = New Size(382, Me.Height)
            Call SetWindow()
            ' The combo lists are filled by the worker while the rest of Load runs, so the area,
            ' cost center, salesman and price list items may not be there yet when the fields
            ' below are set.
            bw.RunWorkerAsync()
            ' The account group combo gets a single fixed entry, value 10 for customers and 11 for
            ' suppliers. Its Value is written as AccountGroupID on save, and the Dr or Cr default
            ' follows the party kind.
            If Party = "Customer" Then
                cboAccountGroup.Items.Add(New ValueDescriptionPair("10", "CUSTOMER"))
                cboAccountGroup.SelectedIndex = 0
                rdoDr.Checked = True
                Me.Text = "Customer"
                chkCS.Text = "Act As Supplier"
            Else
                cboAccountGroup.Items.Add(New ValueDescriptionPair("11", "SUPPLIER"))
                cboAccountGroup.SelectedIndex = 0
                rdoCr.Checked = True
                Me.Text = "Supplier"
                chkCS.Text = "Act As Customer"
                cboPriceList.Enabled = False
            End If
            ' NewEntry runs in both modes. In edit mode it clears the fields and resets the grid
            ' before the stored values are copied in.
            Call NewEntry()
            If EditMode Then
                Dim sSql As String = "SELECT [LedgerName],[AliasName],[Type],[OpBalance],[Address],[Country],[State],[PhoneNo],[MobileNo],[EmailId],[CreditLimit],[CreditDays],[DiscountPer],[TaxRegNo],[Area],[PriceList],[CS],[COP] FROM [tblLedger] WHERE [LedgerID]=" & RefId
                Dim oDS As DataSet = obj.ExcuteSelectQuery(sSql, False)
                ' The query filters on LedgerID, so this loop copies at most the single matching
                ' row into the controls.
                For Each oDR As DataRow In oDS.Tables(0).Rows
                    ' The stored AliasName goes into txtName and LedgerName into txtCode; save
                    ' writes them back the same way round.
                    txtName.Text = oDR("AliasName").ToString
                    txtCode.Text = oDR("LedgerName").ToString
                    txtOpBalance.Text = oDR("OpBalance").ToString
                    txtAddress.Text = oDR("Address").ToString
                    txtCountry.Text = oDR("Country").ToString
                    txtState.Text = oDR("State").ToString
                    txtPhoneNo.Text = oDR("PhoneNo").ToString
                    txtMobileNo.Text = oDR("MobileNo").ToString
                    txtEmailId.Text = oDR("EmailId").ToString
                    txtCreditDays.Text = oDR("CreditDays").ToString
                    txtCreditLimit.Text = oDR("CreditLimit").ToString
                    txtDisPer.Text = oDR("DiscountPer").ToString
                    txtOpBalance.Text = oDR("OpBalance").ToString
                    txtTaxRegNo.Text = oDR("TaxRegNo").ToString
                    cboArea.Text = oDR("Area").ToString
                    cboPriceList.Text = oDR("PriceList").ToString
                    If oDR("Type").ToString = "Dr" Then
                        rdoDr.Checked = True
                        rdoCr.Checked = False
                    Else
                        rdoDr.Checked = False
                        rdoCr.Checked = True
                    End If
                    ' CS and COP are read as their text ("True"/"False") and converted. A null COP
                    ' leaves chkCOP unchecked. Setting chkCOP here raises chkCOP_CheckedChanged,
                    ' which enables either the single-amount group or the grid.
                    chkCS.Checked = CBool(oDR("CS").ToString)
                    If Not IsDBNull(oDR("COP")) Then chkCOP.Checked = CBool(oDR("COP").ToString)
                Next
                ' Setting Rows to 1 and then 2 leaves the header plus one empty row, the state the
                ' loop below and the save loop rely on.
                grd.Rows = 1
                grd.Rows = 2
                If chkCOP.Checked = False Then
                    Try
                        ' Only the ledger-side rows (DrLID = this ledger) are summed.
                        ' VoucherInsert puts a Dr party's amount in AmountD and a Cr party's in
                        ' AmountC on that row. So 500 saved as Dr reads back as 500, and 500 saved
                        ' as Cr reads back as -500, shown as 500 through Math.Abs. The Dr/Cr radio
                        ' already holds the sign.
                        Dim oDt As DataTable = obj.GetDataTable("SELECT SUM([tblAccounts].[AmountD]) - SUM([tblAccounts].[AmountC]) AS Balance FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblAccounts].[TrType] = 'OpeningBalance' AND [tblLedger].[LedgerId]=" & RefId, False)
                        Dim oDR As DataRow
                        For Each oDR In oDt.Rows
                            ' Errors in this lookup are swallowed, so the opening balance stays at
                            ' the value copied from tblLedger.
                            txtOpBalance.Text = Math.Abs(Val(oDR("Balance")))
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        ' Grouping by cost center, date and salesman rebuilds one grid row per
                        ' group from the ledger-side rows that VoucherInsertOPD wrote. Saved rows
                        ' sharing all three come back merged, with their debits and credits added
                        ' together.
                        sSql = "SELECT [tblAccounts].[CostCenterId],[tblAccounts].[TrDate],[tblAccounts].[SalesManID],SUM([tblAccounts].[AmountD]) AS [Debit],SUM([tblAccounts].[AmountC]) AS [Credit] " & _
                        " FROM [tblAccounts],[tblLedger] WHERE [tblAccounts].[DrLID] = [tblLedger].[LedgerID] AND [tblAccounts].[TrType] = 'OpeningBalance' AND [tblLedger].[LedgerId]=" & RefId & " GROUP BY [tblAccounts].[CostCenterId],[tblAccounts].[TrDate],[tblAccounts].[SalesManID]"
                        Dim oDt As DataTable = obj.GetDataTable(sSql, False)
                        Dim oDR, oDR1 As DataRow
                        For Each oDR In oDt.Rows
                            ' Each group is written into the current last (blank) row, and Rows is
                            ' then increased, so one empty row stays at the bottom.
                            grd.Cell(grd.Rows - 1, CCId).Text = oDR("CostCenterID").ToString
                            sSql = "SELECT [CostCenter] FROM [tblCostCenter] WHERE [CostCenterId]=" & oDR("CostCenterID").ToString
                            Dim oDt1 As DataTable = obj.GetDataTable(sSql, False)
                            For Each oDR1 In oDt1.Rows
                                grd.Cell(grd.Rows - 1, CC).Text = oDR1("CostCenter").ToString
                            Next
                            grd.Cell(grd.Rows - 1, SMId).Text = oDR("SalesManID").ToString
                            sSql = "SELECT [EmpCode] FROM [tblEmployeeMaster] WHERE [EmpID]=" & oDR("SalesManID").ToString
                            Dim oDt2 As DataTable = obj.GetDataTable(sSql, False)
                            For Each oDR1 In oDt2.Rows
                                grd.Cell(grd.Rows - 1, SM).Text = oDR1("EmpCode").ToString
                            Next
                            ' dd-MM-yyyy is the same format the save loop parses back with
                            ' ParseExact; the two must stay in step.
                            grd.Cell(grd.Rows - 1, VD).Text = Convert.ToDateTime(oDR("TrDate")).ToString("dd-MM-yyyy")
                            grd.Cell(grd.Rows - 1, Dr).Text = Val(oDR("Debit")).ToString("0.00")
                            grd.Cell(grd.Rows - 1, Cr).Text = Val(oDR("Credit")).ToString("0.00")
                            grd.Rows += 1
                        Next
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            ' A failure anywhere in Load is shown as a message and the form stays open with
            ' whatever was filled so far.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, because Load reads every value it sets. _Ctrl is
    ''' the caller's control that receives the new or renamed ledger when _tp is True.
    ''' </summary>
    Public Sub LoadWindow(ByVal _Party As String, ByVal _EditMode As Boolean, Optional ByVal _RefId As Integer = 0, Optional ByVal _tp As Boolean = False, Optional ByRef _Ctrl As Control = Nothing)
        Party = _Party
        EditMode = _EditMode
        tp = _tp
        RefId = _RefId
        Ctrl = _Ctrl
    End Sub

    ''' <summary>
    ''' Only sets up the grid's header row and column behaviour. The CC and SM combo items are
    ''' filled later by AccessControl.
    ''' </summary>
    Public Sub SetWindow()
        Try
            With grd
                .Cell(0, CCId).Text = "CostCenterID"
                .Cell(0, CC).Text = "Cost Center"
                .Cell(0, SMId).Text = "SalesManId"
                .Cell(0, SM).Text = "SalesMan"
                .Cell(0, VD).Text = "VchDate"
                .Cell(0, Dr).Text = "Debit"
                .Cell(0, Cr).Text = "Credit"
            End With
            With grd
                .Column(CC).Width = 100
                .Column(SM).Width = 100
                ' The id columns are hidden but still read on save, where they supply CostCenterID
                ' and SalesManID.
                .Column(CCId).Visible = False
                .Column(SMId).Visible = False

                ' Debit and credit cells take at most 10 characters with 2 decimals.
                .Column(Cr).MaxLength = 10
                .Column(Cr).Mask = CType(6, FlexCell.MaskEnum)
                .Column(Cr).DecimalLength = 2

                .Column(Dr).MaxLength = 10
                .Column(Dr).Mask = CType(6, FlexCell.MaskEnum)
                .Column(Dr).DecimalLength = 2

                ' Dates come from a calendar cell, and the save loop expects its text in
                ' dd-MM-yyyy form.
                .Column(VD).CellType = FlexCell.CellTypeEnum.Calendar
                .Column(CC).CellType = FlexCell.CellTypeEnum.ComboBox
                .ComboBox(CC).AutoComplete = True
                .Column(SM).CellType = FlexCell.CellTypeEnum.ComboBox
                .ComboBox(SM).AutoComplete = True

                .Column(Cr).Alignment = CType(10, FlexCell.AlignmentEnum)
                .Column(Dr).Alignment = CType(10, FlexCell.AlignmentEnum)
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmParty_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form over frmMain's outer size, shifted by fixed offsets. It runs on every
        ' resize, including the width change from btnExpand.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Editing passes level 2 and adding passes level 1 to CheckPermission for this party kind;
        ' a refusal ends the save with nothing written.
        If EditMode Then
            If CheckPermission(Party, 2) = False Then
                Exit Sub
            End If
        Else
            If CheckPermission(Party, 1) = False Then
                Exit Sub
            End If
        End If

        Dim Type As String
        ' Type stores which radio was chosen. VoucherInsert reads rdoCr directly, not this value.
        If rdoCr.Checked Then Type = "Cr" Else Type = "Dr"

        ' Name and code are both required, though txtName_LostFocus normally fills the code from
        ' the name.
        If txtName.Text = "" Then
            MsgBox("You Must Enter Name", MsgBoxStyle.Information)
            Exit Sub
        ElseIf txtCode.Text = "" Then
            MsgBox("You Must Enter Code", MsgBoxStyle.Information)
            Exit Sub
        End If
        Try
            ' Only new entries are checked for a duplicate, and only on LedgerName, the code
            ' field.
            If EditMode = False Then
                If obj.isExist("SELECT [LedgerName] FROM [tblLedger] WHERE [LedgerName] ='" & Replace(txtCode.Text, "'", "''") & "'") Then
                    MsgBox("Party already Exist", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End If

            Dim sSql As String
            ' A typed area missing from tblArea is inserted under the id from GetMaxID. The combo
            ' is then refilled, and the typed text is kept and put back because refilling replaces
            ' the list.
            If obj.isExist("SELECT [Area] FROM [tblArea] WHERE [Area] ='" & Replace(cboArea.Text, "'", "''") & "'") Then
            Else
                Dim AreaId As Integer = obj.GetMaxID("[AreaID]", "[tblArea]")
                sSql = "INSERT INTO [tblArea] ([AreaID],[Area],[Description],[Active]) VALUES(" & AreaId & ",'" & Replace(cboArea.Text, "'", "''") & "','','True')"
                Dim _Area As String = cboArea.Text
                If obj.ExecuteQuery(sSql) Then
                    FillItemData(cboArea, "SELECT [AreaID],[Area] FROM [tblArea]", True)
                    cboArea.Text = _Area
                End If
            End If

            ' "<NONE>" is a plain string that AccessControl puts at index 0, not a
            ' ValueDescriptionPair. The cast is therefore done only when another entry is shown;
            ' otherwise id 0 and "<NONE>" are stored.
            Dim PriceListId As Integer = 0
            Dim PriceList As String = "<NONE>"
            If cboPriceList.Text <> "<NONE>" Then PriceListId = CInt(DirectCast(cboPriceList.SelectedItem, ValueDescriptionPair).Value) : PriceList = cboPriceList.Text

            Dim LId As Integer = 0
            ' Every text field has its quotes doubled before it is placed in the SQL. Code and
            ' name are written as N'' literals and trimmed, and numbers go through Val, so empty
            ' or non-numeric text becomes 0.
            If EditMode Then
                LId = RefId
                sSql = "UPDATE [tblLedger] SET [LedgerName] = N'" & Replace(txtCode.Text, "'", "''").Trim & "',[AliasName] =N'" & Replace(txtName.Text, "'", "''").Trim & "',[AccountGroup] ='" & cboAccountGroup.Text & "',[Type] ='" & Type & "',[OpBalance] = " & Val(txtOpBalance.Text) & ",[Address] = '" & Replace(txtAddress.Text, "'", "''") & _
                "',[Country]='" & Replace(txtCountry.Text, "'", "''") & "',[State]='" & Replace(txtState.Text, "'", "''") & "',[PhoneNo] = '" & Replace(txtPhoneNo.Text, "'", "''") & "',[CreditLimit] = " & Val(txtCreditLimit.Text) & ",[CreditDays]=" & Val(txtCreditDays.Text) & ",[DiscountPer] =" & Val(txtDisPer.Text) & ",[MobileNo]='" & Replace(txtMobileNo.Text, "'", "''") & _
                "',[EmailId]='" & Replace(txtEmailId.Text, "'", "''") & "',[AccountGroupID] = " & DirectCast(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value & ",[TaxRegNo] ='" & Replace(txtTaxRegNo.Text, "'", "''") & "'" & ",[AreaID]=" & DirectCast(cboArea.SelectedItem, ValueDescriptionPair).Value & ",[Area]='" & Replace(cboArea.Text, "'", "''") & "',[PriceListID]=" & PriceListId & ",[PriceList]='" & Replace(PriceList, "'", "''") & "',[CS]='" & chkCS.Checked & "',[COP]='" & chkCOP.Checked & "',[Sync]='False' WHERE [LedgerID]=" & RefId
                ' The LM row helpers run before the ledger SQL itself is executed, so they update
                ' regardless of that query's outcome.
                LMRowsUpdate(RefId, txtCode.Text, txtName.Text, CInt(DirectCast(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value), cboAccountGroup.Text, chkCS.Checked)
            Else
                ' For a new ledger, the value GetMaxID returns for LedgerID becomes the new row's
                ' key and is used for every detail and voucher row written below.
                LId = obj.GetMaxID("LedgerID", "tblLedger")
                sSql = "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[Type],[OpBalance],[Address],[Country],[State],[PhoneNo],[CreditLimit],[CreditDays],[DiscountPer],[TaxRegNo],[AccountGroupID],[AreaID],[Area],[MobileNo],[EmailId],[PriceListID],[PriceList],[CS],[Active],[COP],[Sync]) VALUES(" & LId & ",N'" & Replace(txtCode.Text, "'", "''").Trim & "',N'" & Replace(txtName.Text, "'", "''").Trim & "','" & cboAccountGroup.Text & "','" & Type & "'," & Val(txtOpBalance.Text) & ",'" & Replace(txtAddress.Text, "'", "''") & "','" & Replace(txtCountry.Text, "'", "''") & "','" & Replace(txtState.Text, "'", "''") & "','" & Replace(txtPhoneNo.Text, "'", "''") & "'," & Val(txtCreditLimit.Text) & "," & Val(txtCreditDays.Text) & "," & Val(txtDisPer.Text) & ",'" & Replace(txtTaxRegNo.Text, "'", "''") & "'," & DirectCast(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value & "," & DirectCast(cboArea.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboArea.Text, "'", "''") & "','" & Replace(txtMobileNo.Text, "'", "''") & "','" & Replace(txtEmailId.Text, "'", "''") & "'," & PriceListId & ",'" & Replace(PriceList, "'", "''") & "','" & chkCS.Checked & "','True','" & chkCOP.Checked & "','False')"
                LMRowsAdd(LId, txtCode.Text, txtName.Text, CInt(DirectCast(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value), cboAccountGroup.Text, chkCS.Checked)
            End If
            ' Ret gates the later steps: the single opening voucher, handing the code back to the
            ' caller, and closing or resetting the form.
            Dim Ret As Integer = obj.ExecuteQuery(sSql)
            If EditMode Then
                ' Other tables keep the ledger code as text beside its id, so an edit rewrites
                ' that text wherever the id matches.
                obj.ExecuteQuery("UPDATE [tblAccountsVoucherDetails] SET [DrLedger] = N'" & Replace(txtCode.Text, "'", "''").Trim & "' WHERE [DrLId] =" & LId)
                obj.ExecuteQuery("UPDATE [tblAccountsVoucherDetails] SET [CrLedger] = N'" & Replace(txtCode.Text, "'", "''").Trim & "' WHERE [CrLId] =" & LId)
                obj.ExecuteQuery("UPDATE [tblJournalDetails] SET [DrLedger] = N'" & Replace(txtCode.Text, "'", "''").Trim & "' WHERE [DrLId] =" & LId)
                obj.ExecuteQuery("UPDATE [tblJournalDetails] SET [CrLedger] = N'" & Replace(txtCode.Text, "'", "''").Trim & "' WHERE [CrLId] =" & LId)
                obj.ExecuteQuery("UPDATE [tblSales] SET [Party] = N'" & Replace(txtCode.Text, "'", "''").Trim & "' WHERE [LedgerId] =" & LId)
                obj.ExecuteQuery("UPDATE [tblPurchase] SET [Party] = N'" & Replace(txtCode.Text, "'", "''").Trim & "' WHERE [LedgerId] =" & LId)
                obj.ExecuteQuery("UPDATE [tblStockJournal] SET [Party] = N'" & Replace(txtCode.Text, "'", "''").Trim & "' WHERE [LedgerId] =" & LId)
            End If

            ' The details and opening-balance rows are fully replaced on edit. Both VoucherInsert
            ' and VoucherInsertOPD tag their rows with VchId = ledger id, so this delete removes
            ' all earlier opening rows of either kind before the grid or single amount is written
            ' again.
            If EditMode Then
                sSql = "DELETE FROM [tblLedgerDetails] WHERE [LedgerID]=" & LId
                obj.ExecuteQuery(sSql)
            End If
            If EditMode Then
                sSql = "DELETE FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [VchId]=" & RefId
                obj.ExecuteQuery(sSql)
            End If
            ' Rows 1 through Rows-2 skip the header and the blank trailing row. With only the
            ' blank row present, the loop does not run.
            For i As Integer = 1 To grd.Rows - 2
                Dim VchDate As Date = FyStartDate
                ' A blank date falls back to FyStartDate, the same date VoucherInsert uses.
                If grd.Cell(i, VD).Text.Trim <> "" Then VchDate = DateTime.ParseExact(grd.Cell(i, VD).Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
                Dim CCName As String
                Dim CostCenterNo As Integer
                Dim SManName As String
                Dim SManId As Integer

                ' A row with no cost center is saved under id 1, named "MAIN", and one with no
                ' salesman under id 1, named "<DEFAULT>". The ids otherwise come from the hidden
                ' columns that grd_ComboClick fills.
                If grd.Cell(i, CC).Text.Trim = "" Then
                    CostCenterNo = 1
                    CCName = "MAIN"
                Else
                    CostCenterNo = Val(grd.Cell(i, CCId).Text)
                    CCName = grd.Cell(i, CC).Text
                End If
                If grd.Cell(i, SM).Text.Trim = "" Then
                    SManId = 1
                    SManName = "<DEFAULT>"
                Else
                    SManId = Val(grd.Cell(i, SMId).Text)
                    SManName = grd.Cell(i, SM).Text
                End If

                Dim sSql1 As String = "INSERT INTO [tblLedgerDetails] ([LedgerID],[SlNo],[CostCenterID],[Costcenter],[SalesManID],[SalesMan],[VchDate],[Debit],[Credit]) VALUES (" & LId & "," & i & "," & CostCenterNo & ",'" & Replace(CCName, "'", "''") & "'," & SManId & ",'" & Replace(SManName, "'", "''") & "','" & VchDate & "'," & Val(grd.Cell(i, Dr).Text) & "," & Val(grd.Cell(i, Cr).Text) & ")"
                obj.ExecuteQuery(sSql1)
                ' Each grid row produces a details row plus a pair of tblAccounts rows with the
                ' same debit and credit.
                VoucherInsertOPD(LId, VchDate, CostCenterNo, SManId, Val(grd.Cell(i, Dr).Text), Val(grd.Cell(i, Cr).Text))
            Next
            ' The single opening voucher is written only for a positive amount when per-row entry
            ' is off. A zero or negative entry writes none; its direction comes from the Dr/Cr
            ' radio, not the sign.
            If Val(txtOpBalance.Text) > 0 And chkCOP.Checked = False Then
                If Ret <> 0 Then VoucherInsert(LId)
            End If
            If Ret <> 0 Then
                ' When opened for another form, an edit copies the new code into Ctrl. An add
                ' looks up the new LedgerID by code and adds it to Ctrl's items. The form then
                ' closes.
                If tp Then
                    If EditMode Then
                        Ctrl.Text = txtCode.Text
                    Else
                        Dim Id As Integer = obj.GetID("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(txtCode.Text, "'", "''") & "'")
                        AddItemData(Ctrl, Id, txtCode.Text)
                    End If
                    Me.Close()
                End If
                If EditMode Then
                    Me.Close()
                Else
                    ' After an add, the name joins the autocomplete list and the form is cleared
                    ' for the next entry. After an edit, the form closes.
                    txtName.AutoCompleteCustomSource.Add(txtName.Text)
                    NewEntry()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' These fields share SetFocus for moving between fields by key.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown, txtMobileNo.KeyDown, txtEmailId.KeyDown, txtCreditLimit.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.LostFocus
        ' Leaving the name field always overwrites the code with the name, in edit mode too, so a
        ' hand-typed code must be entered after the name.
        txtCode.Text = txtName.Text
    End Sub

    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboAccountGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAccountGroup.KeyDown
        SetFocus(e)
    End Sub

    Private Sub rdoCr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rdoCr.KeyDown
        SetFocus(e)
    End Sub

    Private Sub rdoDr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rdoDr.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' The address field has no SetFocus handler.
    ''' </summary>
    Private Sub txtAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyDown
    End Sub

    Private Sub txtCreditDays_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCreditDays.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtOpBalance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpBalance.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtPhoneNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhoneNo.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtTaxRegNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxRegNo.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' The text shown is for the next click: "&gt;" while narrow, "&lt;" while wide. Expand is
    ''' flipped after resizing.
    ''' </summary>
    Private Sub btnExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpand.Click
        If Expand = True Then
            btnExpand.Text = "<"
            Me.Size = New Size(382, Me.Height)
        Else
            btnExpand.Text = ">"
            Me.Size = New Size(760, Me.Height)
        End If
        If Expand = True Then Expand = False Else Expand = True
    End Sub

    ''' <summary>
    ''' Resets the entry fields and the grid to header plus one blank row. The combos, radios and
    ''' check boxes keep their current state.
    ''' </summary>
    Public Sub NewEntry()
        txtAddress.Text = ""
        txtCode.Text = ""
        txtCreditDays.Text = "0"
        txtCreditLimit.Text = "0.00"
        txtMobileNo.Text = ""
        txtEmailId.Text = ""
        txtName.Text = ""
        txtOpBalance.Text = "0.00"
        txtPhoneNo.Text = ""
        txtTaxRegNo.Text = ""
        txtDisPer.Text = "0"
        txtName.Focus()
        grd.Rows = 1
        grd.Rows = 2
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the single opening balance as two tblAccounts rows that pair the ledger with ledger
    ''' id 1, under cost center 1, salesman 1 and FyStartDate. The ledger's own row (DrLID = ID)
    ''' carries the amount in AmountC for a Cr party and AmountD for a Dr party; the row for ledger
    ''' 1 carries it on the other side.
    ''' </summary>
    Public Function VoucherInsert(ByVal ID As Integer) As Boolean
        Dim NarrJournal As String = "Opening Balance"
        Dim Particular As String = "To " & txtCode.Text
        Dim DrId As Integer = 1
        Dim CrID As Integer = ID
        Dim DrCol As String
        Dim CrCol As String

        If rdoCr.Checked = True Then
            DrCol = "[AmountD]"
            CrCol = "[AmountC]"
        Else
            DrCol = "[AmountC]"
            CrCol = "[AmountD]"
        End If
        ' The second row takes the next id after the first, so the two rows of the pair always
        ' have consecutive AccountIDs.
        Dim AcId As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
        Dim sSql As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[Particulars],[Particulars1]," & DrCol & ",[VchId],[Set],[Particulars2],[CostCenterId],[SalesManId],[VchTypeID],[RefId],[Sync]) VALUES(" & AcId & ",'','OpeningBalance','OpeningBalance','" & FyStartDate.Date & "'," & DrId & "," & CrID & ",'" & Replace(Particular, "'", "''") & "','" & Replace(txtCode.Text, "'", "''") & "'," & Val(txtOpBalance.Text) & "," & ID & ",0,'" & NarrJournal & "',1,1,0,0,'False')"
        If obj.ExecuteQuery(sSql) = 0 Then VoucherInsert = True
        AcId = AcId + 1
        sSql = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[CrLID],[Particulars],[Particulars1]," & CrCol & ",[VchId],[Set],[Particulars2],[CostCenterId],[SalesManId],[VchTypeID],[RefId],[Sync]) VALUES(" & AcId & ",'','OpeningBalance','OpeningBalance','" & FyStartDate.Date & "'," & CrID & "," & DrId & ",'" & NarrJournal & "','" & Replace(txtCode.Text, "'", "''") & "'," & Val(txtOpBalance.Text) & "," & ID & ",0,'" & NarrJournal & "',1,1,0,0,'False')"
        If obj.ExecuteQuery(sSql) = 0 Then VoucherInsert = True
    End Function

    Private Sub chkCOP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCOP.CheckedChanged
        ' Exactly one of the two opening-balance entry modes is usable at a time: the
        ' single-amount group or the grid.
        If chkCOP.Checked = True Then
            gbOPB.Enabled = False
            grd.Enabled = True
        Else
            gbOPB.Enabled = True
            grd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes one grid row as a pair of tblAccounts rows. The ledger's own row (DrLID = ID, marked
    ''' 'Cr') keeps the entered debit and credit as they are; the row for ledger 1 (marked 'Dr') has
    ''' them swapped. For example, debit 200 and credit 0 gives the ledger row AmountD 200 and the
    ''' ledger-1 row AmountC 200. Load's grouped query reads only the ledger rows back.
    ''' </summary>
    Public Function VoucherInsertOPD(ByVal ID As Integer, ByVal VchDate As Date, ByVal CostCenterId As Integer, ByVal SalesManID As Integer, ByVal AmountD As Double, ByVal AmountC As Double) As Boolean
        Dim NarrJournal As String = "Opening Balance"
        Dim Particular As String = "To " & txtCode.Text
        Dim DrId As Integer = 1
        Dim CrID As Integer = ID
        Dim AcId As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
        Dim sSql As String = "INSERT INTO [tblAccounts]([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[AmountC],[VchId],[Set],[Particulars2],[CostCenterId],[SalesManID],[VchTypeID],[RefId],[Sync]) " & _
        "VALUES(" & AcId & ",'','OpeningBalance','OpeningBalance','" & VchDate & "'," & DrId & ",'Dr'," & CrID & ",'" & Replace(Particular, "'", "''") & "','" & Replace(txtCode.Text, "'", "''") & "'," & AmountC & "," & AmountD & "," & ID & ",0,'" & NarrJournal & "'," & CostCenterId & "," & SalesManID & ",0,0,'False')"
        If obj.ExecuteQuery(sSql) = 0 Then VoucherInsertOPD = True
        AcId = AcId + 1
        sSql = "INSERT INTO [tblAccounts]([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[AmountC],[VchId],[Set],[Particulars2],[CostCenterId],[SalesManID],[VchTypeID],[RefId],[Sync]) " & _
        "VALUES(" & AcId & ",'','OpeningBalance','OpeningBalance','" & VchDate & "'," & CrID & ",'Cr'," & DrId & ",'" & NarrJournal & "','" & Replace(txtCode.Text, "'", "''") & "'," & AmountD & "," & AmountC & "," & ID & ",0,'" & NarrJournal & "'," & CostCenterId & "," & SalesManID & ",0,0,'False')"
        If obj.ExecuteQuery(sSql) = 0 Then VoucherInsertOPD = True
    End Function

    ''' <summary>
    ''' Runs on the worker thread; AccessControl marshals itself back to the UI thread.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub

    Private Sub cboArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboArea.KeyDown
        ' F3 opens the area form as an MDI child of frmMain and hands it this form.
        If e.KeyCode = Keys.F3 Then
            Dim frm As New frmArea
            frm.MdiParent = (frmMain)
            frm.LoadWindow(False, 0, True, Me)
            frm.Show()
            frm.Activate()
        End If
    End Sub

    Private Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            ' Picking a cost center copies its id into the hidden CCId cell. On the last row it
            ' also appends a new blank row, keeping the trailing blank row that save skips, then
            ' moves to the salesman cell.
            If e.Index = CC Then
                grd.Cell(grd.ActiveCell.Row, CCId).Text = DirectCast(grd.ComboBox(CC).Items(grd.ComboBox(CC).SelectedIndex), ValueDescriptionPair).Value
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                grd.Cell(grd.ActiveCell.Row, SM).SetFocus()
            End If
            ' Picking a salesman copies its id into the hidden SMId cell and moves to the date
            ' cell.
            If e.Index = SM Then
                grd.Cell(grd.ActiveCell.Row, SMId).Text = DirectCast(grd.ComboBox(SM).Items(grd.ComboBox(SM).SelectedIndex), ValueDescriptionPair).Value
                grd.Cell(grd.ActiveCell.Row, VD).SetFocus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' F8 deletes only a data row. The header row and the blank trailing row cannot be
            ' removed.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then grd.Row(grd.ActiveCell.Row).Delete()
        End If
    End Sub

    Private Sub AccessControl()
        ' DoWork runs on a worker thread, so the fill is sent back with Invoke and runs on the UI
        ' thread; the worker only waits for it. Where Mono's window has no handle yet, it runs on the
        ' worker beside Load, so its queries go through the accessor's lock.
        If Me.InvokeRequired Then
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf AccessControl))
        Else
            FillItemData(cboArea, "SELECT [AreaID],[Area] FROM [tblArea] ORDER BY [AreaID]", True)
            FillItemData(grd.ComboBox(CC), "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True'", True)
            FillItemData(grd.ComboBox(SM), "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Active]='True'", True)
            If GPriceList Then FillItemData(cboPriceList, "SELECT [PriceListID],[PriceList] FROM [tblPriceList] WHERE [Active]='True' ORDER BY [PriceListID]", False)
            ' "<NONE>" goes in at index 0 even when price lists are turned off, so selecting index
            ' 0 always works and save can tell an unset price list by its text.
            cboPriceList.Items.Insert(0, "<NONE>")
            cboPriceList.SelectedIndex = 0
            If EditMode Then
                ' In edit mode the stored price list is selected again once the list is filled,
                ' where the list holds it.
                Dim PriceList As String = Convert.ToString(obj.GetValue("SELECT [PriceList] FROM [tblLedger] WHERE [LedgerID]=@p0", RefId))
                If cboPriceList.FindStringExact(PriceList) >= 0 Then cboPriceList.SelectedIndex = cboPriceList.FindStringExact(PriceList)
            End If
            cboPriceList.Enabled = GPriceList
            ' acsLM becomes the name field's autocomplete source, and new names are added to it
            ' after each save.
            txtName.AutoCompleteCustomSource = acsLM
        End If
    End Sub


End Class
