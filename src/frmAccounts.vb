Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

Public Class frmAccounts
    ''' <summary>
    ''' Shared database helper for the form. Every select, lookup, immediate update and the final
    ''' bulk save in this file goes through this one instance.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Voucher type code used to filter tblVchType, tblAccountsVoucher and tblAccounts, and to
    ''' build the registry and settings keys. LoadWindow sets it, and frmAccounts_Load reads it.
    ''' </summary>
    Public VchType As String
    ''' <summary>
    ''' Voucher kind compared against "Receipt", "Payment", "CreditNote" and "DebitNote". It picks
    ''' the grid's ledger list, the Dr/Cr direction of every saved row and the posting layout in
    ''' VoucherInsert. Any other value falls into the default or Payment-style branches.
    ''' </summary>
    Public ParentVoucher As String
    ''' <summary>
    ''' Scratch ledger ids and names for the grid row being saved. SaveVoucher's loop sets these
    ''' four fields for each row before VoucherInsert reads them, so the two must run in that order.
    ''' </summary>
    Public CrLid As Integer
    Public DrLid As Integer
    Public CrLedger As String
    Public DrLedger As String
    ''' <summary>
    ''' Re-entry guard for SaveVoucher. It is set once the checks begin, and every exit path after
    ''' that sets it back to False, so a second F2 or Save click during a save is ignored.
    ''' </summary>
    Public Savings As Boolean

    ''' <summary>
    ''' Column indexes of the entry grid. Row 0 holds the headers written in SetWindow, and data
    ''' rows start at 1. The last row is kept blank for new entry, so loops over data use 1 To
    ''' grd.Rows - 2.
    ''' </summary>
    Public Const SNo = 0
    Public Const Lr = 1
    Public Const BId = 2
    Public Const BNo = 3
    Public Const BAt = 4
    Public Const Amt = 5
    Public Const TPer = 6
    Public Const TAmt = 7
    Public Const Net = 8

    ''' <summary>
    ''' True while an existing voucher (RefId) is shown. It switches SaveVoucher between UPDATE and
    ''' INSERT and between permission codes 2 and 1. It also locks the bill column and stops bill
    ''' lists from loading.
    ''' </summary>
    Private EditMode As Boolean
    Private RefId As Integer
    Dim AN As Integer
    ''' <summary>
    ''' Filled from the matching tblVchType row in frmAccounts_Load. VchTypeID is written into each
    ''' header and posting row.
    ''' </summary>
    Dim VchTypeID As Integer
    Dim VchName As String

    ''' <summary>
    ''' Navigation list: saved vouchers of this VchType in VchId order, plus one trailing row for
    ''' the next new voucher, built by Bind. RowIndex is the current position used by btnPrev and
    ''' btnNext.
    ''' </summary>
    Dim dt As New DataTable
    Dim RowIndex As Integer
    ''' <summary>
    ''' Starts as "MAIN" and is replaced by the CostCenter column of tblVchType when a row matches.
    ''' SetWindow then shows it in cboCostCenter.
    ''' </summary>
    Dim CostCenter As String = "MAIN"
    ''' <summary>
    ''' Holds every SQL statement of one save, separated by newlines, so they go to the server
    ''' together in one SQLBulkQuery call. NewEntry clears it.
    ''' </summary>
    Dim strSql As String

    Private Sub frmAccounts_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        dtpDate.Focus()
    End Sub

    Private Sub frmAccounts_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 saves, Escape closes, and the Sleep key starts a new entry. The form must receive
        ' keys before its child controls for these to fire while a control has focus.
        If e.KeyCode = Keys.F2 Then Save(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Sleep Then NewButton(sender, e)
    End Sub

    ''' <summary>
    ''' Load order matters. Combos are filled before SetWindow, because SetWindow and GetWindow set
    ''' their Text. The PartyDetails setting is read before SetWindow decides party-field
    ''' visibility. Bind and NewEntry prepare the blank voucher before LoadData, which calls
    ''' NewEntry again, overwrites it for edits.
    ''' </summary>
    Private Sub frmAccounts_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        cboTax.SelectedIndex = 0
        cboPrintScheme.SelectedIndex = 0
        FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
        FillItemData(cboParty, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=10 OR [AccountGroupID]=11", False)
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)
        ' When several rows match, the last one wins. When none match, VchTypeID stays 0 and
        ' CostCenter keeps "MAIN".
        Dim tb = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & VchType & "'", False)
        For Each r As DataRow In tb.Rows
            VchName = r("VoucherName").ToString
            VchTypeID = r("VchTypeID").ToString
            CostCenter = r("CostCenter").ToString
        Next
        tb = obj.GetDataTable("SELECT [LedgerID],[LedgerName],[AccountGroupID] FROM [tblLedger] WHERE [AccountGroupID]=16 OR [AccountGroupID]=17", False)
        For Each r As DataRow In tb.Rows
            ' Each item carries the ledger id (LID) and account group (AGID). SaveVoucher and
            ' VoucherInsert cast SelectedItem back to LMListItem3 to read them.
            cboLedger.Items.Add(New LMListItem3(r.Item("LedgerID"), r.Item("LedgerName").ToString, r.Item("AccountGroupID")))
        Next
        ' An item is selected first because several later casts of cboLedger.SelectedItem expect a
        ' selected ledger.
        cboLedger.SelectedIndex = 0
        cboLedger.Text = "CASH"

        Dim ds = obj.ExcuteSelectQuery("SELECT [KeyName],[KeyValue] FROM [tblSettings]", False)
        For Each r As DataRow In ds.Tables(0).Rows
            ' The stored text "True" or "False" converts implicitly to Boolean. When it differs
            ' from the box's current state, chkPartyDetails_CheckedChanged runs and rewrites the
            ' same settings row.
            If r("KeyName").ToString = "PartyDetails" Then chkPartyDetails.Checked = r("KeyValue").ToString
        Next

        SetWindow()

        ' Each voucher kind gives the grid's ledger dropdown its own tblLedger filter. Any other
        ' ParentVoucher lists every ledger.
        If ParentVoucher = "Receipt" Then
            FillItemData(grd.ComboBox(Lr), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [LedgerID]>99 OR [AccountGroupID]=1", True)
        ElseIf ParentVoucher = "Payment" Then
            FillItemData(grd.ComboBox(Lr), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [LedgerID]>99 OR [AccountGroupID]=9", True)
        ElseIf ParentVoucher = "CreditNote" Then
            FillItemData(grd.ComboBox(Lr), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=10", True)
        ElseIf ParentVoucher = "DebitNote" Then
            FillItemData(grd.ComboBox(Lr), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=11", True)
        Else
            FillItemData(grd.ComboBox(Lr), "SELECT [LedgerID],[LedgerName] FROM [tblLedger]", True)
        End If

        ' "COLLECTED" or "PAID" is put at index 0 so the next line selects it by default. In
        ' cheque mode, SaveVoucher writes tblAccounts postings only for these two statuses.
        If ParentVoucher = "Receipt" Then cboChequeStatus.Items.Insert(0, "COLLECTED")
        If ParentVoucher = "Payment" Then cboChequeStatus.Items.Insert(0, "PAID")

        cboChequeStatus.SelectedIndex = 0

        FillItemData(cboBank, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupId]=16 AND [LedgerName]<>'BANK'", True)
        Bind()
        NewEntry()
        If EditMode = True Then LoadData(RefId)


        ' The saved scheme is applied only when it names one of the two schemes that Print and
        ' PrintPreview handle. Otherwise the index 0 choice set above stays.
        Dim Conf = GetSettings(VchType & "_" & "CURRENT PRINTSCHEME")
        If Conf <> "" Then
            If Conf = "Thermal Print" Or Conf = "STANDARD" Then cboPrintScheme.Text = Conf
        End If


        ' Filling the printer list in bw_DoWork keeps printer enumeration off the form's load
        ' path.
        bw.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Persists print options per voucher type and the salesman per company code. Any error is
    ''' swallowed so closing the form never fails.
    ''' </summary>
    Sub SaveWindow()
        Try
            SetRegValue("SalesWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("SalesWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("SalesWindow_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("SalesWindow_" & GCompanyCode, "SalesMan", cboSalesMan.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of SaveWindow. An empty registry value means nothing was saved and the control keeps
    ''' its current state. "True" and "False" convert implicitly to the checkboxes' Boolean.
    ''' </summary>
    Sub GetWindow()
        Dim str As String = ""
        Try
            str = GetRegValue("SalesWindow_" & VchType, "AutoPrint")
            If str <> "" Then chkAutoPrint.Checked = str

            str = GetRegValue("SalesWindow_" & VchType, "PrintPreview")
            If str <> "" Then chkPrintPreview.Checked = str

            str = GetRegValue("SalesWindow_" & VchType, "Printer")
            If str <> "" Then cboPrinter.Text = str

            str = GetRegValue("SalesWindow_" & GCompanyCode, "SalesMan")
            If str <> "" Then cboSalesMan.Text = str
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Must be called before the form loads, because frmAccounts_Load reads all four values. RefId
    ''' defaults to 0 for a new voucher.
    ''' </summary>
    Sub LoadWindow(_VchType As String, _ParentVoucher As String, _EditMode As Boolean, Optional _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    ''' <summary>
    ''' Resets the form with NewEntry, then fills the header controls from tblAccountsVoucher and
    ''' the grid from tblAccountsVoucherDetails. An id with no rows leaves the blank new-entry form.
    ''' </summary>
    Sub LoadData(ID As Integer)
        NewEntry()
        ' Data rows start at 1 under the header. Each detail row is written into the current blank
        ' row, and then one more row is added. For example, 3 details take grd.Rows from 2 to 5,
        ' keeping a blank last row.
        Dim Row = 1
        Dim sqlstr As String = "SELECT [VchId],[AN],[VchNo],[Vchdate],[VchType],[Ledger],[Amount],[SalesManID],[SalesMan],[Narration],[ChequeNo],[BankName],[ChequeStatus],[ChequeDate],[Notes],[BillWiseNarration],[TaxMode],[Party],[TRN],[UserId],[Date],[PrevBalance] FROM [tblAccountsVoucher] WHERE [VchId]=" & ID
        Dim ds = obj.ExcuteSelectQuery(sqlstr, False)
        For Each r As DataRow In ds.Tables(0).Rows
            txtVchNo.Text = r("VchNo").ToString
            dtpDate.Value = r("Vchdate")
            cboLedger.Text = r("Ledger").ToString
            ' Val followed by "0.00" formatting gives two decimals, so 1250.5 is shown as
            ' "1250.50".
            lblAmount.Text = Val(r("Amount")).ToString("0.00")
            cboSalesMan.Text = r("SalesMan").ToString
            txtNarration.Text = r("Narration").ToString
            lblBillWiseNarration.Text = r("BillWiseNarration").ToString
            txtChequeNo.Text = r("ChequeNo").ToString
            txtNotes.Text = r("Notes").ToString
            cboBank.Text = r("BankName").ToString
            cboChequeStatus.Text = r("ChequeStatus").ToString
            ' Optional columns are applied only when not NULL, so the controls otherwise keep the
            ' defaults NewEntry gave them.
            If IsDBNull(r("ChequeDate")) = False Then dtpChequeDate.Value = r("ChequeDate")
            If IsDBNull(r("TaxMode")) = False Then cboTax.Text = r("TaxMode").ToString
            If IsDBNull(r("Party")) = False Then cboParty.Text = r("Party").ToString
            If IsDBNull(r("TRN")) = False Then txtTRN.Text = r("TRN").ToString
            If IsDBNull(r("PrevBalance")) = False Then lblPrevBalance.Text = Val(r("PrevBalance"))
        Next
        sqlstr = "SELECT [DrLId],[DrLedger],[DrCr],[CrLId],[CrLedger],[InvId],[InvNo],[BillAmt],[Amount],[TaxPer],[TaxAmt],[NetAmt] FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & ID
        ds = obj.ExcuteSelectQuery(sqlstr, False)
        For Each r As DataRow In ds.Tables(0).Rows
            ' The Dr/Cr combo holds one value for the whole voucher, so the last detail row's DrCr
            ' is what remains shown.
            cboDrCr.Text = r("DrCr").ToString
            ' The grid shows the counter-ledger: the credited one for these VchType values and the
            ' debited one otherwise. This test compares VchType, while SaveVoucher chooses the
            ' side by ParentVoucher.
            If VchType = "Receipt" Or VchType = "CreditNote" Then
                grd.Cell(Row, Lr).Text = r("CrLedger").ToString
            Else
                grd.Cell(Row, Lr).Text = r("DrLedger").ToString
            End If
            grd.Cell(Row, BId).Text = Val(r("InvId"))
            grd.Cell(Row, BNo).Text = r("InvNo").ToString
            grd.Cell(Row, BAt).Text = Val(r("BillAmt")).ToString
            grd.Cell(Row, Amt).Text = Val(r("Amount")).ToString("0.00")
            grd.Cell(Row, TPer).Text = Val(r("TaxPer")).ToString("0.00")
            grd.Cell(Row, TAmt).Text = Val(r("TaxAmt")).ToString("0.00")
            grd.Cell(Row, Net).Text = Val(r("NetAmt")).ToString("0.00")
            grd.Rows = grd.Rows + 1
            Row = Row + 1
        Next
    End Sub

    Private Sub frmAccounts_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Centres the form inside frmMain with fixed offsets. For example, with frmMain 1200 wide
        ' and this form 800 wide, Left = 600 - 400 - 7 = 193.
        Me.Left = (frmMain.Size.Width / 2) - (Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Size.Height / 2) - 42
    End Sub

    ''' <summary>
    ''' Rebuilds the navigation list and appends a placeholder row holding the next VchId and
    ''' voucher number. txt, txt.Tag and RowIndex are then pointed at that last row, so navigation
    ''' starts on the new entry.
    ''' </summary>
    Sub Bind()
        Dim sqlstr As String = "SELECT [VchId],[VchNo] FROM [tblAccountsVoucher] " & _
                               "WHERE [VchType]='" & VchType & "' " & _
                               "ORDER BY [VchId]"
        dt = obj.GetDataTable(sqlstr, False)
        Dim dr As DataRow = dt.NewRow
        dr.Item("VchId") = obj.GetMaxID("VchId", "tblAccountsVoucher")
        dr.Item("VchNo") = obj.GetVchID("AN", "tblAccountsVoucher", VchType)
        dt.Rows.Add(dr)
        txt.Text = dt.Rows(dt.Rows.Count - 1).Item(1).ToString
        txt.Tag = dt.Rows(dt.Rows.Count - 1).Item(0).ToString
        RowIndex = dt.Rows.Count - 1
    End Sub

    Private Sub Save(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' Drops the request while a save is still running, for example when DoEvents during
        ' printing lets another F2 through.
        If Savings = True Then Exit Sub
        SaveVoucher()
    End Sub

    ''' <summary>
    ''' Save sequence: check the server (client model only), check permission, validate the grid and
    ''' cheque fields, and build the header statement. On edit it also queues deletion of the old
    ''' details and postings. It then queues each row's detail and postings, runs the batch once,
    ''' logs, prints, and resets to a new entry.
    ''' </summary>
    Sub SaveVoucher()
        Dim ChequeMode As Boolean
        Dim BS As Boolean

        ' In the client model a missing network or a failed ServerTest stops the save before
        ' Savings is set, so there is nothing to reset.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                Dim serverCheck As New CT
                If serverCheck.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" & vbNewLine & "1.Check your Network (Cable or Wi-Fi)" & vbNewLine & "2.Check your Server Computer is Active" & vbNewLine & "3.Make sure SQL Server is running", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If
        End If

        Savings = True

        ' Editing checks permission code 2 on ParentVoucher, and creating checks code 1. A denial
        ' clears the guard and stops.
        If EditMode = True Then
            If CheckPermission(ParentVoucher, 2) = False Then
                Savings = False
                Exit Sub
            End If
        Else
            If CheckPermission(ParentVoucher, 1) = False Then
                Savings = False
                Exit Sub
            End If
        End If

        ' Two rows are only the header and the blank entry row, so at least one filled row is
        ' required.
        If grd.Rows <= 2 Then
            MsgBox("Please Enter Voucher entries", MsgBoxStyle.Information)
            Savings = False
            Exit Sub
        End If

        If txtChequeNo.Text.Trim <> "" Then
            ChequeMode = True
        End If

        ' Cheque mode requires the header ledger's group to be 16, which the message names a bank
        ' ledger, and a bank name.
        If ChequeMode = True Then

            If DirectCast(cboLedger.SelectedItem, LMListItem3).AGID <> 16 Then
                MsgBox("Please Select Bank Ledger", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If

            If cboBank.Text = "" Then
                MsgBox("Please Enter Bank Name", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        Else
            ' Reached only when the cheque number is whitespace. The trimmed test above failed,
            ' but the raw text is not empty.
            If txtChequeNo.Text <> "" Then
                MsgBox("If you are mentioned cheque No; Please Select Bank Ledger", MsgBoxStyle.Information)
                Savings = False
                Exit Sub
            End If
        End If

        ' Every data row's ledger name must exist in tblLedger, with quotes doubled. The first
        ' unknown name stops the save before any SQL is built.
        For I = 1 To grd.Rows - 2
            If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(grd.Cell(I, Lr).Text, "'", "''") & "'") = False Then
                MessageBox.Show("Ledger does not exist; Create New Ledger and choose")
                Savings = False
                Exit Sub
            End If
        Next

        Try
            Dim sqlstr As String
            Dim VchId As Integer

            ' Edit keeps VchId = RefId and rewrites the header in place. AN, BillWiseNarration,
            ' UserId, Date and PrevBalance are not touched by this UPDATE.
            If EditMode = True Then
                VchId = RefId
                sqlstr = "UPDATE [tblAccountsVoucher] SET [VchNo] = '" & Replace(txtVchNo.Text, "'", "''") & "'," & _
                                     "[VchDate] = '" & dtpDate.Value.Date & "'," & _
                                     "[LId]=" & DirectCast(cboLedger.SelectedItem, LMListItem3).LID & "," & _
                                     "[Ledger]=N'" & Replace(cboLedger.Text, "'", "''") & "'," & _
                                     "[Amount] = " & Val(lblAmount.Text) & "," & _
                                     "[SalesManID] = " & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",[SalesMan] = '" & Replace(cboSalesMan.Text, "'", "''") & "'," & _
                                     "[Narration] = N'" & Replace(txtNarration.Text, "'", "''") & "',[ChequeNo] = '" & Replace(txtChequeNo.Text, "'", "''") & "',[BankName] = '" & Replace(cboBank.Text, "'", "''") & "',[ChequeStatus] = '" & cboChequeStatus.Text & "'," & _
                                     "[ChequeDate] ='" & dtpChequeDate.Value.Date & "',[Notes] = '" & Replace(txtNotes.Text, "'", "''") & "',[TaxMode]='" & cboTax.Text & "',[CostCenterId]=" & DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "',[Party]='" & Replace(cboParty.Text, "'", "''") & "',[TRN]='" & Replace(txtTRN.Text, "'", "''") & "' WHERE  [VchId] =" & RefId

            Else
                ' A new voucher takes the next VchId and AN from the helper. A result of 0 is
                ' treated as failure and aborts before anything is written.
                VchId = obj.GetMaxID("[VchId]", "[tblAccountsVoucher]")
                If VchId = 0 Then
                    Savings = False
                    Exit Sub
                End If
                AN = obj.GetVchID("[AN]", "[tblAccountsVoucher]", VchType)
                If AN = 0 Then
                    Savings = False
                    Exit Sub
                End If
                ' Header insert. It stamps UserID and the current time into [UserId] and [Date],
                ' and stores the party's previous balance taken from lblPrevBalance.
                sqlstr = "INSERT INTO [tblAccountsVoucher]([VchId],[VchNo],[AN],[VchDate],[VchTypeID],[VchType],[ParentVoucher],[LId],[Ledger],[Amount],[SalesManID],[SalesMan],[Narration],[ChequeNo],[BankName],[ChequeStatus],[ChequeDate],[Notes],[BillWiseNarration],[TaxMode],[CostCenterId],[CostCenter],[Party],[TRN],[UserId],[Date],[PrevBalance]) " & _
                                     "VALUES (" & VchId & ",'" & Replace(txtVchNo.Text, "'", "''") & "'," & _
                                             AN & ",'" & dtpDate.Value.Date & "'," & _
                                               VchTypeID & ",'" & _
                                               VchType & "','" & _
                                               ParentVoucher & "'," & _
                                               DirectCast(cboLedger.SelectedItem, LMListItem3).LID & ",N'" & _
                                               Replace(cboLedger.Text, "'", "''") & "'," & _
                                               Val(lblAmount.Text) & "," & _
                                         DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & _
                                         Replace(cboSalesMan.Text, "'", "''") & "',N'" & _
                                         Replace(txtNarration.Text, "'", "''") & "','" & _
                                         Replace(txtChequeNo.Text, "'", "''") & "','" & _
                                         Replace(cboBank.Text, "'", "''") & "','" & _
                                         cboChequeStatus.Text & "','" & _
                                         dtpChequeDate.Value.Date & "'" & _
                                               ",'" & _
                                               Replace(txtNotes.Text, "'", "''") & "','" & _
                                               Replace(lblBillWiseNarration.Text, "'", "''") & "','" & _
                                               cboTax.Text & "'," & _
                                               DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & _
                                         Replace(cboCostCenter.Text, "'", "''") & "','" & _
                                         Replace(cboParty.Text, "'", "''") & "','" & _
                                         Replace(txtTRN.Text, "'", "''") & "'," & _
                                               UserID & ",'" & _
                                               Now & "'," & _
                                         Val(lblPrevBalance.Text) & ")"
            End If

            ' The header statement goes first in the batch, so detail and posting rows follow it
            ' in one execution.
            strSql = sqlstr & vbNewLine

            ' On edit, the old details and this voucher's tblAccounts rows (matched by TrType and
            ' VchId) are deleted in the same batch, so the rows re-added below replace them.
            If EditMode = True Then
                sqlstr = "DELETE FROM [tblAccountsVoucherDetails] WHERE  [VchId]=" & VchId
                strSql = strSql & sqlstr & vbNewLine
                sqlstr = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchId]=" & VchId
                strSql = strSql & sqlstr & vbNewLine
            End If

            ' Starting AccountID for the postings that VoucherInsert appends. A result of 0 aborts
            ' the save.
            Dim AccID As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
            If AccID = 0 Then
                Cursor = Cursors.Default
                Savings = False
                Exit Sub
            End If
            ' For each filled row, Receipt and CreditNote debit the header ledger and credit the
            ' row's ledger. Payment and DebitNote do the reverse. Column 1 is the Lr ledger
            ' column.
            For i = 1 To grd.Rows - 2
                If ParentVoucher = "Receipt" Or ParentVoucher = "CreditNote" Then
                    DrLid = DirectCast(cboLedger.SelectedItem, LMListItem3).LID
                    DrLedger = cboLedger.Text
                    CrLid = obj.getLedgerID(grd.Cell(i, 1).Text)
                    CrLedger = grd.Cell(i, 1).Text
                End If

                If ParentVoucher = "Payment" Or ParentVoucher = "DebitNote" Then
                    CrLid = DirectCast(cboLedger.SelectedItem, LMListItem3).LID
                    CrLedger = cboLedger.Text
                    DrLid = obj.getLedgerID(grd.Cell(i, 1).Text)
                    DrLedger = grd.Cell(i, 1).Text
                End If

                ' For new vouchers with a bill picked, the bill row in tblSales or tblPurchase and
                ' the header's BillWiseNarration are updated right away through obj.Execute. This
                ' runs apart from the batch in strSql.
                If EditMode = False Then

                    If grd.Cell(i, BNo).Text <> "" Then
                        If ParentVoucher = "Receipt" Then
                            obj.Execute("UPDATE [tblSales] SET [ReceiptId]=" & Val(grd.Cell(i, BId).Text) & ",[ReceiptAmt]=" & Val(grd.Cell(i, Amt).Text) & " WHERE [InvId] =" & Val(grd.Cell(i, BId).Text), True)
                        End If
                        If ParentVoucher = "Payment" Then
                            obj.Execute("UPDATE [tblPurchase] SET [PaymentId]=" & Val(grd.Cell(i, BId).Text) & ",[PaymentAmt]=" & Val(grd.Cell(i, Amt).Text) & " WHERE [VchId] =" & Val(grd.Cell(i, BId).Text), True)
                        End If
                        obj.Execute("UPDATE [tblAccountsVoucher] SET [BillWiseNarration] ='Bill Settlement' WHERE [VchId] =" & VchId, True)
                        BS = True
                    End If

                End If

                ' The text takes the row's bill number, the last bill amount shown in txtBillAmt
                ' and the row amount. For example: "Bill Settled VchNo : 12 Bill Amt :1000.00 Paid
                ' :600".
                Dim BSNarration As String = ""
                If BS = True Then
                    BSNarration = "Bill Settled VchNo : " & grd.Cell(i, BNo).Text & " Bill Amt :" & txtBillAmt.Text & " Paid :" & Val(grd.Cell(i, Amt).Text)
                End If

                ' Without a cheque, each row always gets a detail row plus postings. With a
                ' cheque, the detail row is always queued, but postings are added only when the
                ' status is PAID or COLLECTED. Any other status saves the voucher with no
                ' tblAccounts rows.
                If ChequeMode = False Then
                    sqlstr = "INSERT INTO [tblAccountsVoucherDetails]([VchId],[DrLId],[DrLedger],[DrCr],[CrLId],[CrLedger],[InvId],[InvNo],[BillAmt],[Amount],[ShortNote],[BillWiseNarration],[TaxPer],[TaxAmt],[NetAmt]) " & _
                                 "VALUES(" & VchId & "," & _
                                            DrLid & ",N'" & _
                                            Replace(DrLedger, "'", "''") & "','" & _
                                            cboDrCr.Text & "'," & _
                                            CrLid & ",N'" & _
                                            Replace(CrLedger, "'", "''") & "'," & _
                                            Val(grd.Cell(i, BId).Text) & ",'" & _
                                            Replace(grd.Cell(i, BNo).Text, "'", "''") & "'," & _
                                            Val(grd.Cell(i, BAt).Text) & "," & _
                                            Val(grd.Cell(i, Amt).Text) & "," & _
                                            "'" & "','" & Replace(BSNarration, "'", "''") & "'," & Val(grd.Cell(i, TPer).Text) & "," & Val(grd.Cell(i, TAmt).Text) & "," & Val(grd.Cell(i, Net).Text) & ")"
                    strSql = strSql & sqlstr & vbNewLine

                    VoucherInsert(VchId, i, VchTypeID, AccID, BS)
                Else
                    sqlstr = "INSERT INTO [tblAccountsVoucherDetails]([VchId],[DrLId],[DrLedger],[DrCr],[CrLId],[CrLedger],[InvId],[InvNo],[BillAmt],[Amount],[ShortNote],[BillWiseNarration],[TaxPer],[TaxAmt],[NetAmt]) " & _
                                 "VALUES (" & VchId & "," & _
                                            DrLid & ",N'" & _
                                            Replace(DrLedger, "'", "''") & "','" & _
                                            cboDrCr.Text & "'," & _
                                            CrLid & ",N'" & _
                                            Replace(CrLedger, "'", "''") & "'," & _
                                            Val(grd.Cell(i, BId).Text) & ",'" & _
                                            Replace(grd.Cell(i, BNo).Text, "'", "''") & "'," & _
                                            Val(grd.Cell(i, BAt).Text) & "," & _
                                            Val(grd.Cell(i, Amt).Text) & ",'','" & _
                                            Replace(BSNarration, "'", "''") & "'," & Val(grd.Cell(i, TPer).Text) & "," & Val(grd.Cell(i, TAmt).Text) & "," & Val(grd.Cell(i, Net).Text) & ")"
                    strSql = strSql & sqlstr & vbNewLine
                    If cboChequeStatus.Text = "PAID" Or cboChequeStatus.Text = "COLLECTED" Then
                        VoucherInsert(VchId, i, VchTypeID, AccID, BS)
                    End If
                End If

            Next

            ' The whole batch runs in one call. On False the form keeps its contents and the guard
            ' is cleared, so the user can correct and save again.
            Dim T = obj.SQLBulkQuery(strSql)

            If T = False Then
                Cursor = Cursors.Default
                Savings = False
                Exit Sub
            End If

            If EditMode = True Then
                obj.Log("EDIT", VchType & " VchNo : " & txtVchNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblAmount.Text)
            Else
                obj.Log("CREATE", VchType & " VchNo : " & txtVchNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblAmount.Text)
            End If

            ' Printing errors are swallowed so they cannot hide a save that has already completed.
            ' DoEvents lets the form repaint before the print forms open.
            Try
                Application.DoEvents()
                Dim result As Boolean = True
                If chkPrintPreview.Checked Then PrintPreview()
                If chkAutoPrint.Checked Or GPrintMessage = True Then
                    ' With GPrintMessage the user is asked first. With only auto-print set, result
                    ' stays True and the voucher prints without asking.
                    If GPrintMessage = True Then If MsgBox("do you want to print this Voucher", MsgBoxStyle.Information + vbYesNo) = vbYes Then result = True Else result = False
                    If result = True Then Print()
                End If
            Catch ex As Exception

            End Try

            ' Resets to a blank new voucher and rebuilds the navigation list, so the saved voucher
            ' appears in it and the placeholder moves to the next id.
            EditMode = False
            NewEntry()
            Bind()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

        Savings = False

    End Sub

    ''' <summary>
    ''' Appends tblAccounts rows for one grid row to strSql. Nothing is executed here. It reads
    ''' CrLid, DrLid, CrLedger and DrLedger as set by SaveVoucher for that row, and amounts come
    ''' from the grid's Amt and TAmt cells.
    ''' </summary>
    Public Sub VoucherInsert(ID As Integer, index As Integer, VchTypeID As Integer, AccID As Integer, Optional bs As Boolean = False)
        Dim d As Date
        ' TrDate is the picked voucher day plus the current clock time. For example, a picked day
        ' at 00:00 becomes that day at 14:05:09 when saved at 14:05:09.
        d = dtpDate.Value.Date
        d = d.AddHours(Now.Hour)
        d = d.AddMinutes(Now.Minute)
        d = d.AddSeconds(Now.Second)
        Dim sqlstr As String
        Dim Particulars As String = ""
        Dim Particulars1 As String = ""

        ' Particulars text depends on the header ledger's group: 17 gives cash wording and 16
        ' gives bank wording. Any other group leaves both texts empty. Receipts with a settled
        ' bill append the bill number from column 3 (BNo).
        If DirectCast(cboLedger.SelectedItem, LMListItem3).AGID = 17 Then
            If ParentVoucher = "Receipt" Then
                Particulars = "By Cash"
                If bs Then Particulars = "By Cash" & " Bill Settled VchNo : " & grd.Cell(index, 3).Text
                Particulars1 = "To " & CrLedger
            Else
                Particulars = "To Cash"
                Particulars1 = "By " & DrLedger
            End If
        End If

        If DirectCast(cboLedger.SelectedItem, LMListItem3).AGID = 16 Then
            If ParentVoucher = "Receipt" Then
                Particulars = "By Bank"
                If bs Then Particulars = "By Bank" & " Bill Settled VchNo : " & grd.Cell(index, 3).Text
                Particulars1 = "To " & CrLedger
            Else
                Particulars = "To Bank"
                Particulars1 = "By " & DrLedger
            End If
        End If

        Try
            ' Each grid row yields two mirrored rows. The first puts DrLid in DrLID with the
            ' amount in AmountD. The second (below) puts CrLid in DrLID with the amount in
            ' AmountC. The Dr/Cr and Set labels differ by voucher kind.
            If ParentVoucher = "Receipt" Or ParentVoucher = "CreditNote" Then
                sqlstr = "INSERT INTO [tblAccounts] " & _
                "               ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                "VALUES(" & AccID & "," & _
                            ID & ",'" & _
                            Replace(txtVchNo.Text, "'", "''") & "'," & _
                            VchTypeID & ",'" & _
                            VchType & "','" & _
                            ParentVoucher & "','" & _
                            d & "'," & _
                            DrLid & ",'Dr'," & _
                            CrLid & ",'" & Replace(Particulars1, "'", "''") & "','" & _
                            Replace(CrLedger, "'", "''") & "'," & Val(grd.Cell(index, Amt).Text) & "," & _
                            DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                            Replace(txtNarration.Text, "'", "''") & "',0," & _
                            DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                            Val(grd.Cell(index, BId).Text) & ",'" & Replace(Particulars, "'", "''") & "','False')"
                strSql = strSql & sqlstr & vbNewLine
                AccID = AccID + 1

            ElseIf ParentVoucher = "DebitNote" Then
                sqlstr = "INSERT INTO [tblAccounts] " & _
                  " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                  "VALUES(" & AccID & "," & _
                              ID & ",'" & _
                              Replace(txtVchNo.Text, "'", "''") & "'," & _
                              VchTypeID & ",'" & _
                              VchType & "','" & _
                              ParentVoucher & "','" & _
                              d & "'," & _
                              DrLid & ",'Cr'," & _
                              CrLid & ",'" & Replace(Particulars, "'", "''") & "','" & _
                              Replace(DrLedger, "'", "''") & "'," & Val(grd.Cell(index, Amt).Text) & "," & _
                              DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                              Replace(txtNarration.Text, "'", "''") & "',1," & _
                              DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                              Val(grd.Cell(index, BId).Text) & ",'" & Replace(Particulars, "'", "''") & "','False')"
                strSql = strSql & sqlstr & vbNewLine
                AccID = AccID + 1

            Else
                sqlstr = "INSERT INTO [tblAccounts] " & _
                 " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                  "VALUES(" & AccID & "," & _
                      ID & ",'" & _
                      Replace(txtVchNo.Text, "'", "''") & "'," & _
                      VchTypeID & ",'" & _
                      VchType & "','" & _
                      ParentVoucher & "','" & _
                      d & "'," & _
                      DrLid & ",'Cr'," & _
                      CrLid & ",'" & Replace(Particulars, "'", "''") & "','" & _
                      Replace(DrLedger, "'", "''") & "'," & Val(grd.Cell(index, Amt).Text) & "," & _
                      DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                      Replace(txtNarration.Text, "'", "''") & "',1," & _
                      DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                      Val(grd.Cell(index, BId).Text) & ",'" & Replace(Particulars, "'", "''") & "','False')"
                strSql = strSql & sqlstr & vbNewLine
                AccID = AccID + 1
                ' Only the Payment-style branch adds tax. With VAT chosen and a tax amount above
                ' 0, ledger 23 gets the tax in AmountD here. For example, 1000 at 5% gives 50.
                If cboTax.Text = "VAT" And Val(grd.Cell(index, TAmt).Text) > 0 Then
                    Dim VATLgId As Integer = 23
                    sqlstr = "INSERT INTO [tblAccounts] " & _
                 " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                  "VALUES(" & AccID & "," & _
                      ID & ",'" & _
                      Replace(txtVchNo.Text, "'", "''") & "'," & _
                      VchTypeID & ",'" & _
                      VchType & "','" & _
                      ParentVoucher & "','" & _
                      d & "'," & _
                      VATLgId & ",'Cr'," & _
                      CrLid & ",'VAT PAID','VAT PAID'," & _
                      Val(grd.Cell(index, TAmt).Text) & "," & _
                      DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                      Replace(txtNarration.Text, "'", "''") & "',1," & _
                      DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                      Val(grd.Cell(index, BId).Text) & ",'" & Replace(Particulars, "'", "''") & "','False')"
                    strSql = strSql & sqlstr & vbNewLine
                    AccID = AccID + 1
                End If
            End If

            ' The mirrored row puts the other ledger in DrLID with AmountC. Balance queries in
            ' this form sum AmountD - AmountC per DrLID. For a 500 receipt into the header ledger,
            ' the header ledger ends +500 and the party ledger ends -500.
            If ParentVoucher = "Receipt" Or ParentVoucher = "CreditNote" Then
                sqlstr = "INSERT INTO [tblAccounts] " & _
                " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                  "VALUES(" & AccID & "," & _
                      ID & ",'" & _
                      Replace(txtVchNo.Text, "'", "''") & "'," & _
                      VchTypeID & ",'" & _
                      VchType & "','" & _
                      ParentVoucher & "','" & _
                      d & "'," & _
                      CrLid & ",'Cr'," & _
                      DrLid & ",'" & Replace(Particulars, "'", "''") & "','" & _
                      Replace(CrLedger, "'", "''") & "'," & _
                      Val(grd.Cell(index, Amt).Text) & "," & _
                      DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                      Replace(txtNarration.Text, "'", "''") & "',1," & _
                      DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                      Val(grd.Cell(index, BId).Text) & ",'" & Replace(Particulars, "'", "''") & "','False')"
                strSql = strSql & sqlstr & vbNewLine
                AccID = AccID + 1
            ElseIf ParentVoucher = "DebitNote" Then
                sqlstr = "INSERT INTO [tblAccounts] " & _
                " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                  "VALUES(" & AccID & "," & _
                      ID & ",'" & _
                      Replace(txtVchNo.Text, "'", "''") & "'," & _
                      VchTypeID & ",'" & _
                      VchType & "','" & _
                      ParentVoucher & "','" & _
                      d & "'," & _
                      CrLid & ",'Dr'," & _
                      DrLid & ",'" & Replace(Particulars1, "'", "''") & "','" & _
                      Replace(CrLedger, "'", "''") & "'," & _
                      Val(grd.Cell(index, Amt).Text) & "," & _
                      DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                      Replace(txtNarration.Text, "'", "''") & "',0," & _
                      DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                      Val(grd.Cell(index, BId).Text) & ",'" & Replace(Particulars, "'", "''") & "','False')"
                strSql = strSql & sqlstr & vbNewLine
                AccID = AccID + 1
            Else
                sqlstr = "INSERT INTO [tblAccounts] " & _
               " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                  "VALUES(" & AccID & "," & _
                      ID & ",'" & _
                      Replace(txtVchNo.Text, "'", "''") & "'," & _
                      VchTypeID & ",'" & _
                      VchType & "','" & _
                      ParentVoucher & "','" & _
                      d & "'," & _
                      CrLid & ",'Dr'," & _
                      DrLid & ",'" & Replace(Particulars1, "'", "''") & "','" & _
                      Replace(CrLedger, "'", "''") & "'," & _
                      Val(grd.Cell(index, Amt).Text) & "," & _
                      DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                      Replace(txtNarration.Text, "'", "''") & "',0," & _
                      DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                      Val(grd.Cell(index, BId).Text) & ",'" & Replace(Particulars, "'", "''") & "','False')"
                strSql = strSql & sqlstr & vbNewLine
                AccID = AccID + 1
                ' Matching credit for the VAT row above, so the header ledger is credited the tax
                ' (AmountC) as well as the base amount.
                If cboTax.Text = "VAT" And Val(grd.Cell(index, TAmt).Text) > 0 Then
                    Dim VATLgId As Integer = 23
                    sqlstr = "INSERT INTO [tblAccounts] " & _
                        " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                         "VALUES(" & AccID & "," & _
                             ID & ",'" & _
                             Replace(txtVchNo.Text, "'", "''") & "'," & _
                             VchTypeID & ",'" & _
                             VchType & "','" & _
                             ParentVoucher & "','" & _
                             d & "'," & _
                             CrLid & ",'Dr'," & _
                             VATLgId & ",'VAT PAID','VAT PAID'," & _
                             Val(grd.Cell(index, TAmt).Text) & "," & _
                             DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & _
                             Replace(txtNarration.Text, "'", "''") & "',0," & _
                             DirectCast(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & _
                             ID & ",'" & Replace(Particulars, "'", "''") & "','False')"
                    strSql = strSql & sqlstr & vbNewLine
                    AccID = AccID + 1
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Clears the header fields and totals for a fresh voucher. It does not touch EditMode, RefId
    ''' or the combos' selections.
    ''' </summary>
    Sub NewEntry()
        lblAmount.Text = "0.00"
        ' Cutting the grid to the header row and then back to two leaves one empty entry row under
        ' the header.
        grd.Rows = 1
        grd.Rows = 2
        ' Shows the next voucher number, which the user may change for Payment vouchers.
        ' SaveVoucher stores this text as VchNo and fetches AN again at save time.
        txtVchNo.Text = obj.GetVchID("AN", "tblAccountsVoucher", VchType)
        txtChequeNo.Text = ""
        txtNarration.Text = ""
        txtNotes.Text = ""
        txtBillAmt.Text = "0.00"
        txtPaid.Text = "0.00"
        lblBillWiseNarration.Text = ""
        lblLedgerBal.Text = ""
        cboParty.Text = ""
        txtTRN.Text = ""
        ' Drops any statements left over from an earlier save that ended before its batch ran.
        strSql = ""
        tabAccounts.SelectTab(0)
        dtpDate.Focus()
    End Sub

    Private Sub cboLedger_KeyDown(sender As Object, e As KeyEventArgs) Handles cboLedger.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Then
            ' Enter or Tab moves to the ledger cell of the blank last row, where the next entry
            ' goes.
            grd.Cell(grd.Rows - 1, Lr).SetFocus()
        End If
    End Sub

    ''' <summary>
    ''' Picking a ledger adds a blank row when the pick was on the last row. It loads that ledger's
    ''' open credit bills (new vouchers only), pre-fills VAT for payments and shows the ledger
    ''' balance. Picking a bill fills the row from that bill's postings. Any error is swallowed.
    ''' </summary>
    Private Sub grd_ComboClick(Sender As Object, e As FlexCell.Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            If e.Index = Lr Then
                ' The grid combo was filled with ValueDescriptionPair items, so Value is the
                ' ledger id.
                Dim LId As Integer = DirectCast(grd.ComboBox(Lr).Items(grd.ComboBox(Lr).SelectedIndex), ValueDescriptionPair).Value
                If grd.ActiveCell.Row = grd.Rows - 1 Then
                    grd.Rows = grd.Rows + 1
                End If
                If EditMode = True Then
                    grd.Cell(grd.ActiveCell.Row, Amt).SetFocus()
                Else
                    If ParentVoucher = "Receipt" Then
                        FillItemData(grd.ComboBox(BNo), "SELECT [InvId],[InvNo] FROM [tblSales] WHERE [MOP] ='Credit' AND [ParentVoucher]='Sales'  AND [LedgerId]=" & LId, True)
                    End If
                    If ParentVoucher = "Payment" Then
                        FillItemData(grd.ComboBox(BNo), "SELECT [VchId],[VchNo] FROM [tblPurchase] WHERE [MOP] ='Credit' AND [ParentVoucher]='Purchase' AND [LedgerId]=" & LId, True)
                    End If
                    ' With BillWise on, focus goes to the bill column so a bill can be picked.
                    ' Otherwise it goes straight to the amount.
                    If BillWise = True Then grd.Cell(grd.ActiveCell.Row, BNo).SetFocus() Else grd.Cell(grd.ActiveCell.Row, Amt).SetFocus()
                End If
                If ParentVoucher = "Payment" Then
                    If cboTax.Text = "VAT" Then
                        grd.Cell(grd.ActiveCell.Row, TPer).Text = GVATPer
                    End If
                End If
                ' Balance over the financial year up to the login date. Positive shows Dr,
                ' negative shows Cr, and zero leaves the label blank. For example, -350.5 becomes
                ' "350.50 Cr".
                Dim CBal As Double = obj.GetAmount("SELECT SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LId & " AND [TrDate] BETWEEN '" & FyStartDate & "' AND '" & LoginDate & "'")
                If CBal > 0 Then
                    lblLedgerBal.Text = Abs(CBal).ToString("0.00") & " Dr"
                ElseIf CBal < 0 Then
                    lblLedgerBal.Text = Abs(CBal).ToString("0.00") & " Cr"
                Else
                    lblLedgerBal.Text = ""
                End If
                ' Val reads only the leading number, so "350.50 Cr" stores 350.5 without the side,
                ' and a blank label stores 0.
                lblPrevBalance.Text = Val(lblLedgerBal.Text)
            End If

            If e.Index = BNo Then
                ' The chosen bill's id is kept in the hidden BId column. SaveVoucher later uses it
                ' for the bill-table update and for RefId in the postings.
                Dim InvId As Integer = DirectCast(grd.ComboBox(BNo).Items(grd.ComboBox(BNo).SelectedIndex), ValueDescriptionPair).Value
                grd.Cell(grd.ActiveCell.Row, BId).Text = InvId
                Dim LId As Integer = obj.getLedgerID(grd.Cell(grd.ActiveCell.Row, Lr).Text)
                Dim ds As New DataSet
                ' Receipts treat AmountD as the bill and AmountC as paid, and Payment swaps them.
                ' For a 1000 bill with 400 paid, the row's Amount becomes 600.00, and the
                ' narration ends "Pending :600.00".
                Dim sqlstr As String = "SELECT SUM([AmountD]) AS [Amount],SUM([AmountC]) AS [Paid],(SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LId & " AND [RefId]=" & InvId & " AND ([ParentVoucher]='Sales' OR [ParentVoucher]='Receipt')"
                If VchType = "Payment" Then sqlstr = "SELECT SUM([AmountC]) AS [Amount],SUM([AmountD]) AS [Paid],(SUM([AmountC])-SUM([AmountD])) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & LId & " AND [RefId]=" & InvId & " AND ([ParentVoucher]='Purchase' OR [ParentVoucher]='Payment')"
                ds = obj.ExcuteSelectQuery(sqlstr, False)
                For Each r As DataRow In ds.Tables(0).Rows
                    grd.Cell(grd.ActiveCell.Row, BAt).Text = Val(r("Amount"))
                    txtBillAmt.Text = Val(r("Amount")).ToString("0.00")
                    txtPaid.Text = Val(r("Paid")).ToString("0.00")
                    grd.Cell(grd.ActiveCell.Row, Amt).Text = Val(r("Balance")).ToString("0.00")
                    lblBillWiseNarration.Text = "Bill No :" & grd.Cell(grd.ActiveCell.Row, BNo).Text & ", Bill Amt :" & Val(r("Amount")).ToString("0.00") & ", Paid :" & Val(r("Paid")).ToString("0.00") & ", Pending :" & (Val(r("Amount")) - Val(r("Paid"))).ToString("0.00")
                    Calculation(grd.ActiveCell.Row)
                    Summation()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboTax_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTax.SelectedIndexChanged
        ' VAT shows the tax columns and puts GVATPer on every data row. Any other choice hides
        ' them and zeroes the rate. Each row is recalculated so Net and the total follow the
        ' change.
        If cboTax.Text = "VAT" Then
            grd.Column(TPer).Visible = True
            grd.Column(TAmt).Visible = True
            grd.Column(Net).Visible = True
            For i = 1 To grd.Rows - 2
                grd.Cell(i, TPer).Text = GVATPer
                Calculation(i)
            Next
        Else
            grd.Column(TPer).Visible = False
            grd.Column(TAmt).Visible = False
            grd.Column(Net).Visible = False
            For i = 1 To grd.Rows - 2
                grd.Cell(i, TPer).Text = 0
                Calculation(i)
            Next
        End If
    End Sub

    Private Sub grd_KeyUp(Sender As Object, e As KeyEventArgs) Handles grd.KeyUp
        ' Recomputes the row while an amount is typed, so the tax, net and total labels stay
        ' current.
        If grd.ActiveCell.Col = Amt Then
            Calculation(grd.ActiveCell.Row)
        End If
    End Sub

    Private Sub cboParty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParty.SelectedIndexChanged
        ' Fills the TRN box from the chosen party's tax registration number. Only the last
        ' matching row's value remains.
        Dim dt As DataTable = obj.GetDataTable("SELECT [PhoneNo],[MobileNo],[TaxRegNo] FROM [tblLedger] WHERE [LedgerID]=" & DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value, False)
        For Each r As DataRow In dt.Rows
            txtTRN.Text = r("TaxRegNo").ToString
        Next
    End Sub

    Private Sub chkPartyDetails_CheckedChanged(sender As Object, e As EventArgs) Handles chkPartyDetails.CheckedChanged
        Try
            ' The setting is replaced rather than updated: the old row is deleted and a new one
            ' inserted with the next ID and "True" or "False". frmAccounts_Load reads that text
            ' back.
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='PartyDetails'")
            Dim ID As Integer = obj.GetMaxID("[ID]", "[tblSettings]")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([ID],[KeyName],[KeyValue],[SystemName]) VALUES('" & ID & "','PartyDetails','" & chkPartyDetails.Checked & "','" & GetSystemName() & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnPrintDesign_Click(sender As Object, e As EventArgs) Handles btnPrintDesign.Click
        ' Stores the chosen scheme under this voucher type, so frmAccounts_Load restores it next
        ' time, then opens the matching print form.
        SetSettings(VchType & "_" & "CURRENT PRINTSCHEME", cboPrintScheme.Text)
        If cboPrintScheme.Text = "STANDARD" Then
            frmAccPrint.MdiParent = frmMain
            frmAccPrint.LoadWindow(Me, "STANDARD", "")
            frmAccPrint.Show()
            frmAccPrint.Activate()
        End If

        If cboPrintScheme.Text = "Thermal Print" Then
            frmAccRollPrint.MdiParent = frmMain
            frmAccRollPrint.LoadWindow(Me, "Thermal Print", "")
            frmAccRollPrint.Show()
            frmAccRollPrint.Activate()
        End If
    End Sub

    Private Sub bw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        ' Runs on the worker thread. Each Add goes through Invoke because cboPrinter belongs to
        ' the UI thread.
        For Each printer In PrinterSettings.InstalledPrinters
            Me.Invoke(Sub() cboPrinter.Items.Add(printer.ToString))
        Next
    End Sub

    Private Sub frmAccounts_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveWindow()
    End Sub

    ''' <summary>
    ''' Tax = Amt × TPer / 100 and Net = Amt + Tax, each rounded to GCurrencyRound places. For
    ''' example, 1000 at 5% gives 50.00 tax and 1050.00 net. The total is then refreshed.
    ''' </summary>
    Sub Calculation(ByVal e As Integer)
        grd.Cell(e, TAmt).Text = Math.Round(Val(grd.Cell(e, Amt).Text) * Val(grd.Cell(e, TPer).Text) / 100, GCurrencyRound).ToString(FixCFormat)
        grd.Cell(e, Net).Text = Math.Round(Val(grd.Cell(e, Amt).Text) + Val(grd.Cell(e, TAmt).Text), GCurrencyRound).ToString(FixCFormat)
        Summation()
    End Sub

    ''' <summary>
    ''' The total is the sum of the Net column over every row after the header. The blank last row
    ''' adds 0, and a row counts only once Calculation has filled its Net cell.
    ''' </summary>
    Sub Summation()
        lblAmount.Text = 0
        For e As Integer = 1 To grd.Rows - 1
            lblAmount.Text = Val(lblAmount.Text) + Val(grd.Cell(e, Net).Text)
        Next
        lblAmount.Text = Val(lblAmount.Text).ToString(FixBFormat)
    End Sub

    Private Sub cboLedger_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLedger.SelectedIndexChanged
        ' Shows the header ledger's balance with the same query and Dr/Cr rule used for grid
        ' ledgers in grd_ComboClick.
        Dim CBal As Double = obj.GetAmount("SELECT SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & DirectCast(cboLedger.SelectedItem, LMListItem3).LID & " AND [TrDate] BETWEEN '" & FyStartDate & "' AND '" & LoginDate & "'")
        If CBal > 0 Then
            lblLedgerBalance.Text = Abs(CBal).ToString("0.00") & " Dr"
        ElseIf CBal < 0 Then
            lblLedgerBalance.Text = Abs(CBal).ToString("0.00") & " Cr"
        Else
            lblLedgerBalance.Text = ""
        End If
    End Sub

    Private Sub PDFToolStripButton_Click(sender As Object, e As EventArgs) Handles PDFToolStripButton.Click
        ' PDF output works only while a saved voucher is shown. It requires an OS name containing
        ' Windows 10 or 11, and passes "Microsoft Print to PDF" as the printer to the chosen print
        ' form.
        If EditMode = True Then
            If My.Computer.Info.OSFullName.Contains("Microsoft Windows 10") Or My.Computer.Info.OSFullName.Contains("Microsoft Windows 11") Then
                Try
                    If cboPrintScheme.Text = "STANDARD" Then
                        Dim frmAccSPrint As New frmAccPrint
                        frmAccSPrint.LoadWindow(Me, "STANDARD", "Microsoft Print to PDF")
                        frmAccSPrint.Print()
                        Application.DoEvents()
                        frmAccSPrint.Dispose()
                    End If
                    If cboPrintScheme.Text = "Thermal Print" Then
                        Dim frmAccSPrint As New frmAccRollPrint
                        frmAccSPrint.LoadWindow(Me, "Thermal Print", "Microsoft Print to PDF")
                        frmAccSPrint.Print()
                        Application.DoEvents()
                        frmAccSPrint.Dispose()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information)
                End Try
            Else
                MsgBox("This feature only available in windows 10 or Higher")
            End If
        End If
    End Sub

    Private Sub grd_KeyDown(Sender As Object, e As KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' F8 deletes the active data row. Row 0 and the blank last row are excluded, and the
            ' total is recomputed.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If
    End Sub

    Private Sub NewButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' Leaves edit mode so the next save inserts a new voucher. RowIndex and the navigation
        ' list are not moved.
        EditMode = False
        NewEntry()
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtChequeNo.KeyDown, cboBank.KeyDown, dtpChequeDate.KeyDown, txtNotes.KeyDown, cboChequeStatus.KeyDown, dtpDate.KeyDown, txtVchNo.KeyDown, txtNarration.KeyDown, cboDrCr.KeyDown
        SetFocus(e)
    End Sub

    Private Sub tabAccounts_Selected(sender As Object, e As TabControlEventArgs) Handles tabAccounts.Selected
        ' Moves focus to the first field of whichever tab was selected.
        If e.TabPageIndex = 1 Then txtChequeNo.Focus()
        If e.TabPageIndex = 0 Then dtpDate.Focus()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    ''' <summary>
    ''' Lays out the grid for the voucher kind, sets the title and Dr/Cr default, and applies
    ''' cost-centre locks and party visibility. It limits the date to the financial year, then
    ''' restores saved print settings through GetWindow last so they override defaults.
    ''' </summary>
    Sub SetWindow()
        With grd
            .Cell(0, SNo).Text = "SNo"
            .Cell(0, Lr).Text = "Ledger"
            .Cell(0, BNo).Text = "VchNo"
            .Cell(0, Amt).Text = "Amount"
            .Cell(0, TPer).Text = "Tax(%)"
            .Cell(0, TAmt).Text = "Tax Amt"
            .Cell(0, Net).Text = "Net Amt"
            .Column(Lr).Width = 250
            .Column(Amt).Width = 120
            .Column(Lr).CellType = 1
            .ComboBox(Lr).AutoComplete = True
            .Column(BId).Visible = False
            .Column(BAt).Visible = False
            ' The bill column shows only with BillWise. It is locked in edit mode, where bills are
            ' not re-settled, and is hidden below for debit and credit notes.
            .Column(BNo).Visible = BillWise
            .Column(TPer).Visible = False
            .Column(TAmt).Visible = False
            .Column(Net).Visible = False
            .Column(TAmt).Locked = True
            .Column(Net).Locked = True
            If EditMode = True Then
                .Column(BNo).Locked = True
            Else
                .Column(BNo).CellType = 1
                .ComboBox(BNo).AutoComplete = True
            End If

            If ParentVoucher = "DebitNote" Or ParentVoucher = "CreditNote" Then .Column(BNo).Visible = False
            .Column(Amt).Mask = 6
            .Column(Amt).DecimalLength = 2
            .Column(Amt).MaxLength = 10

            .Column(Amt).Alignment = 10
            .Column(TPer).Alignment = 10
            .Column(TAmt).Alignment = 10
            .Column(Net).Alignment = 10
        End With
        Me.Text = VchType
        If ParentVoucher = "DebitNote" Then Me.Text = "Debit Note"
        If ParentVoucher = "CreditNote" Then Me.Text = "Credit Note"
        ' Receipts and credit notes default to Dr and the rest to Cr. SaveVoucher stores this text
        ' in each detail row's DrCr.
        If ParentVoucher = "Receipt" Or ParentVoucher = "CreditNote" Then cboDrCr.Text = "Dr" Else cboDrCr.Text = "Cr"
        cboCostCenter.Text = CostCenter
        ' Only the ADMIN group may change the cost centre, and GLockCostCenter locks it for
        ' everyone.
        If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
        If GLockCostCenter = True Then cboCostCenter.Enabled = False

        cboParty.Visible = chkPartyDetails.Checked
        lblParty.Visible = chkPartyDetails.Checked
        txtTRN.Visible = chkPartyDetails.Checked
        lblTRN.Visible = chkPartyDetails.Checked

        If ParentVoucher = "Payment" Then
            txtVchNo.ReadOnly = False
            cboTax.Visible = True
            lblTax.Text = "Tax :"
        End If
        If BillWise = False Then
            tabSum.TabPages.Remove(tabBillWise)
        End If

        ' If LoginDate falls outside the financial-year range, the assignment throws, and the
        ' picker keeps its earlier date.
        Try
            dtpDate.MinDate = FyStartDate
            dtpDate.MaxDate = FyEndDate
            dtpDate.Value = LoginDate.Date
        Catch ex As Exception
        End Try

        GetWindow()
    End Sub

    ''' <summary>
    ''' Draws a one-page voucher inside MarginBounds: company name and address, a title band ending
    ''' 150 units below the top, a column header ending at 180, one line per data row, and a footer
    ''' 100 units above the bottom with the total, amount text and signatory.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pd.PrintPage
        Dim rptTitle As String = VchType
        If ParentVoucher = "DebitNote" Then rptTitle = "DEBIT NOTE"
        If ParentVoucher = "CreditNote" Then rptTitle = "CREDIT NOTE"
        If ParentVoucher = "Receipt" Then rptTitle = "RECEIPT"
        If ParentVoucher = "Payment" Then rptTitle = "PAYMENT"
        Dim p As New Pen(Brushes.Black)
        e.Graphics.DrawRectangle(p, e.MarginBounds)
        Dim Pad As Integer = 5
        Dim brush As New SolidBrush(Color.Black)
        Dim f As Font
        Dim pt As Point
        Dim YPos As Integer = 0
        Dim XPos As Integer = 0

        f = New Font("Georgia", 18, FontStyle.Bold)
        YPos = e.MarginBounds.Top + 5
        Dim rf As New RectangleF(e.MarginBounds.Left, YPos, e.MarginBounds.Width, f.Height)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.DrawString(GCompanyName, f, Brushes.Black, rf, sf)

        YPos = YPos + f.Height + 5
        f = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        rf = New RectangleF(e.MarginBounds.Left, YPos, e.MarginBounds.Width, f.Height)
        e.Graphics.DrawString(GCompanyAddress, f, Brushes.Black, rf, sf)

        ' Places the title so it ends just above the line drawn 150 units below the top margin.
        YPos = e.MarginBounds.Top + 150 - f.Height - 5
        f = New Font("Times New Roman", 14, FontStyle.Bold)
        rf = New RectangleF(e.MarginBounds.Left, YPos, e.MarginBounds.Width, f.Height)
        e.Graphics.DrawString(rptTitle, f, Brushes.Black, rf, sf)

        f = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        pt = New Point(e.MarginBounds.Right - 200, e.MarginBounds.Top + 150 - (f.Height * 2) - 10)
        e.Graphics.DrawString("Vch No : " & txtVchNo.Text, f, Brushes.Black, pt)
        pt = New Point(e.MarginBounds.Right - 200, e.MarginBounds.Top + 150 - (f.Height) - 5)
        e.Graphics.DrawString("Date : " & dtpDate.Text, f, Brushes.Black, pt)
        e.Graphics.DrawLine(p, e.MarginBounds.Left, e.MarginBounds.Top + 150, e.MarginBounds.Right, e.MarginBounds.Top + 150)

        f = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        YPos = e.MarginBounds.Top + 150 + Pad
        pt = New Point(e.MarginBounds.Left + Pad, YPos)
        e.Graphics.DrawString("SNo", f, Brushes.Black, pt)
        pt = New Point(e.MarginBounds.Left + 100 + Pad, YPos)
        e.Graphics.DrawString("Ledger", f, Brushes.Black, pt)
        pt = New Point(e.MarginBounds.Right - 200, YPos)
        e.Graphics.DrawString("Amount", f, Brushes.Black, pt)
        e.Graphics.DrawLine(p, e.MarginBounds.Left, e.MarginBounds.Top + 180, e.MarginBounds.Right, e.MarginBounds.Top + 180)
        e.Graphics.DrawLine(p, e.MarginBounds.Left + 100, e.MarginBounds.Top + 150, e.MarginBounds.Left + 100, e.MarginBounds.Bottom - 100)

        f = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        YPos = e.MarginBounds.Top + 180 + Pad
        ' Rows start 5 units below the header line and step by the font height plus 5. Only filled
        ' rows are printed, so the blank last row is skipped.
        For Row As Integer = 1 To grd.Rows - 2
            pt = New Point(e.MarginBounds.Left + Pad, YPos)
            e.Graphics.DrawString(Row.ToString, f, Brushes.Black, pt)
            pt = New Point(e.MarginBounds.Left + 100 + Pad, YPos)
            e.Graphics.DrawString(grd.Cell(Row, Lr).Text, f, Brushes.Black, pt)
            pt = New Point(e.MarginBounds.Right - 200, YPos)
            e.Graphics.DrawString(Val(grd.Cell(Row, Amt).Text).ToString("0.00"), f, Brushes.Black, pt)
            YPos = YPos + f.Height + Pad
        Next

        e.Graphics.DrawLine(p, e.MarginBounds.Right - 200, e.MarginBounds.Top + 150, e.MarginBounds.Right - 200, e.MarginBounds.Bottom - 100)
        e.Graphics.DrawLine(p, e.MarginBounds.Left, e.MarginBounds.Bottom - 100, e.MarginBounds.Right, e.MarginBounds.Bottom - 100)

        YPos = e.MarginBounds.Bottom - 100 + Pad
        f = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        pt = New Point(e.MarginBounds.Right - 200, YPos)
        e.Graphics.DrawString(Val(lblAmount.Text).ToString("0.00"), f, Brushes.Black, pt)


        YPos = YPos + f.Height + Pad
        pt = New Point(e.MarginBounds.Left + Pad, YPos)
        e.Graphics.DrawString(InWords(lblAmount.Text), f, Brushes.Black, pt)
        f = New Font("Times New Roman", 12, FontStyle.Bold)
        pt = New Point(e.MarginBounds.Right - 250, e.MarginBounds.Bottom - f.Height - 20)
        e.Graphics.DrawString("Authorized Signatory", f, Brushes.Black, pt)
    End Sub

    ''' <summary>
    ''' Builds a fresh document with this form's own page layout and attaches pd_PrintPage to it.
    ''' PaperSize is in hundredths of an inch, so 827 by 584 is 8.27 by 5.84 inches. Margins of 50
    ''' leave MarginBounds 727 by 484.
    ''' </summary>
    Private Function PreparePrintDocument() As PrintDocument
        Dim pd As New PrintDocument
        Dim ps As New PageSettings
        Dim m As New Drawing.Printing.Margins(50, 50, 50, 50)
        ps.Margins = m
        Dim sz As New System.Drawing.Printing.PaperSize("Custom", 827, 584)
        ps.PaperSize = sz
        pd.DefaultPageSettings = ps
        AddHandler pd.PrintPage, AddressOf pd_PrintPage
        Return pd
    End Function

    ''' <summary>
    ''' Delegates to the print form for the chosen scheme. Any other scheme text does nothing.
    ''' </summary>
    Sub PrintPreview()
        If cboPrintScheme.Text = "STANDARD" Then
            Dim frmAccSPrint As New frmAccPrint
            frmAccSPrint.LoadWindow(Me, "STANDARD", "")
            frmAccSPrint.PrintPreview()
            Application.DoEvents()
            frmAccSPrint.Dispose()
        End If

        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmAccSPrint As New frmAccRollPrint
            frmAccSPrint.LoadWindow(Me, "Thermal Print", "")
            frmAccSPrint.PrintPreview()
            Application.DoEvents()
            frmAccSPrint.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Previews this form's own layout through PreparePrintDocument and pd_PrintPage instead of the
    ''' scheme forms.
    ''' </summary>
    Sub PrintPreview1()
        Try
            Dim printDlg As New PrintPreviewDialog
            printDlg.PrintPreviewControl.Zoom = 1
            printDlg.Width = 1000
            printDlg.Height = 700
            Dim pd As New PrintDocument
            pd = PreparePrintDocument()
            printDlg.Document = pd
            printDlg.ShowDialog()
            pd.Dispose()
            printDlg.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints this form's own layout directly to the default printer of the prepared document.
    ''' </summary>
    Sub Print1()
        Try
            Dim pd As New PrintDocument
            pd = PreparePrintDocument()
            pd.Print()
            pd.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Sub Print()
        ' Permission code 5 is checked against VchType, while SaveVoucher checks ParentVoucher.
        If Not CheckPermission(VchType, 5) Then Exit Sub
        If cboPrintScheme.Text = "STANDARD" Then
            Dim frmAccSPrint As New frmAccPrint
            frmAccSPrint.LoadWindow(Me, "STANDARD", "")
            frmAccSPrint.Print()
            Application.DoEvents()
            frmAccSPrint.Dispose()
        End If

        If cboPrintScheme.Text = "Thermal Print" Then
            Dim frmAccSPrint As New frmAccRollPrint
            frmAccSPrint.LoadWindow(Me, "Thermal Print", "")
            frmAccSPrint.Print()
            Application.DoEvents()
            frmAccSPrint.Dispose()
        End If
    End Sub


    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' Only the trailing placeholder row of dt is a new voucher, so EditMode is True on every
        ' other row. For example, with 4 saved vouchers plus the placeholder, Prev from index 4
        ' loads index 3 for editing.
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            ' LoadData resets the form first, so the previous voucher's rows never mix with the
            ' loaded ones.
            LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Moving onto the placeholder row loads an id with no saved rows, which leaves the blank
        ' form from NewEntry, and EditMode becomes False.
        If RowIndex < dt.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
    End Sub

End Class
