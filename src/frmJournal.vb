' Windows form for entering, browsing and saving journal vouchers. Each grid row pairs a debit
' ledger with a credit ledger, an amount and a short note. LoadWindow must run before the form
' loads, because Load reads VchType, ParentVoucher, EditMode and RefId. Bind keeps dt as the list
' of stored vouchers of this type, plus one extra row for the next new voucher, and Prev/Next move
' RowIndex through it. On save, SaveVoucher and VoucherInsert add every statement to the shared
' strSql, and SQLBulkQuery sends them as one batch; the Savings flag stops a second save from
' starting while one runs.
Imports FlexCell
Public Class frmJournal
    Inherits Form
    Dim VchType As String
    Dim ParentVoucher As String
    ''' <summary>
    ''' True only while SaveVoucher is running; every exit after it is set puts it back to False.
    ''' </summary>
    Dim Savings As Boolean
    ''' <summary>
    ''' Holds the statements for one save, separated by line breaks. It is cleared by NewEntry and
    ''' restarted by SaveVoucher.
    ''' </summary>
    Dim strSql As String
    ''' <summary>
    ''' When True, saving updates voucher RefId and replaces its detail and account rows instead of
    ''' inserting a new voucher.
    ''' </summary>
    Dim obj As New clsdbConnect("") : Dim EditMode As Boolean
    Dim RefId As Integer : Dim AN As Integer
    ''' <summary>
    ''' dt holds the stored VchId/VchNo pairs plus a final row for the next new voucher; RowIndex is
    ''' the position shown, and the last index means a new entry.
    ''' </summary>
    Dim dt As New DataTable : Dim RowIndex As Integer
    Dim CostCenter As String = "MAIN"
    Dim VchTypeID As Integer
    Dim VchName As String
    ''' <summary>
    ''' Grid column indexes. DId and CId are hidden columns holding ledger ids, DLr and CLr hold the
    ''' ledger names, so code written as SNo+1..SNo+5 means DId..Amt.
    ''' </summary>
    Public Const SNo As Integer = 0, DId As Integer = 1, DLr As Integer = 2, CId As Integer = 3, CLr As Integer = 4, Amt As Integer = 5, ShN As Integer = 6

    Private Sub frmAccounts_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        dtpDate.Focus()
    End Sub
    Private Sub frmAccounts_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 saves, Escape closes the form and the Sleep key starts a new entry.
        If e.KeyCode = Keys.F2 Then Save(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Sleep Then NewButton(sender, e)
    End Sub
    Private Sub frmAccounts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
        FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter]", True)
        ' If several rows match, the last one wins; if none match, VchName stays empty and
        ' CostCenter keeps "MAIN". The VchTypeId string is converted to the Integer field.
        Dim dtx As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
        For Each row As DataRow In dtx.Rows()
            VchName = row("VoucherName").ToString
            CostCenter = row("CostCenter").ToString
            VchTypeID = row("VchTypeId").ToString
        Next
        ' SetWindow must come after the loop because it uses VchName and CostCenter.
        SetWindow()
        ' For a Contra voucher both ledger combos list only ledgers in account groups 16 or 17;
        ' for any other voucher type they list all ledgers.
        If ParentVoucher = "Contra" Then FillItemData(grd.ComboBox(SNo + 2), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=16 OR [AccountGroupID]=17", True) : FillItemData(grd.ComboBox(SNo + 4), "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=16 OR [AccountGroupID]=17", True) Else FillItemData(grd.ComboBox(SNo + 2), "SELECT [LedgerID],[LedgerName] FROM [tblLedger]", True) : FillItemData(grd.ComboBox(SNo + 4), "SELECT [LedgerID],[LedgerName] FROM [tblLedger]", True)
        cboDrCr.SelectedIndex = 0
        ' Bind and NewEntry give a blank new voucher; LoadData then fills it when the form was
        ' opened for editing.
        Call Bind()
        NewEntry()
        If EditMode = True Then LoadData(RefId)
    End Sub
    Public Sub LoadWindow(_VchType As String, _ParentVoucher As String, _EditMode As Boolean, Optional _RefId As Integer = 0)
        VchType = _VchType : ParentVoucher = _ParentVoucher : EditMode = _EditMode : RefId = _RefId
    End Sub
    ''' <summary>
    ''' Loads the stored vouchers of this type in VchId order and appends a row with the next VchId
    ''' and next voucher number. Example: three stored vouchers give four rows, RowIndex 3, and txt
    ''' shows the new number.
    ''' </summary>
    Sub Bind()
        Dim strSqlx As String = "SELECT [VchId],[VchNo] FROM [tblJournal] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [VchId]"
        dt = obj.GetDataTable(strSqlx, False)
        Dim rowx As DataRow
        rowx = dt.NewRow()
        rowx("VchId") = obj.GetMaxID("VchId", "tblJournal")
        rowx("VchNo") = obj.GetVchID("AN", "tblJournal", VchType)
        dt.Rows.Add(rowx)
        txt.Text = dt.Rows.Item(dt.Rows.Count - 1).Item(1).ToString
        txt.Tag = dt.Rows.Item(dt.Rows.Count - 1).Item(0).ToString
        RowIndex = dt.Rows.Count - 1
    End Sub
    ''' <summary>
    ''' The queries filter on the RefId field, so callers set RefId before calling.
    ''' </summary>
    Sub LoadData(ID As Integer)
        ' Resets the grid to a header and one blank row, so loaded rows fill from row 1.
        NewEntry()
        Dim strSqlx As String = "SELECT [VchNo],[VchDate],[VchType],[Amount],[SalesMan],[Narration],[CostCenter] FROM [tblJournal] WHERE [VchId]=" & RefId
        Dim dset As DataSet = obj.ExcuteSelectQuery(strSqlx, False)
        Dim j As Integer
        For Each row As DataRow In dset.Tables(0).Rows
            txtVchNo.Text = row("VchNo").ToString
            dtpDate.Value = row("VchDate")
            lblAmount.Text = Val(row("Amount")).ToString("0.00")
            cboSalesMan.Text = row("SalesMan").ToString
            txtNarration.Text = row("Narration").ToString
            cboCostCenter.Text = row("CostCenter").ToString
        Next
        strSqlx = "SELECT [SLNo],[DrLId],[DrLedger],[DrCr],[CrLId],[CrLedger],[Amount],[ShortNote] FROM [tblJournalDetails] WHERE [VchId]=" & RefId & " ORDER BY [SlNo]"
        dset = obj.ExcuteSelectQuery(strSqlx, False)
        j = 1
        ' Each detail row fills grid row j and adds one row, so a blank row stays at the end.
        ' Example: two detail rows take the grid from 2 to 4 rows.
        For Each row As DataRow In dset.Tables(0).Rows
            grd.Cell(j, SNo).Text = row("SLNo")
            grd.Cell(j, DId).Text = row("DrLId")
            grd.Cell(j, DLr).Text = row("DrLedger")
            grd.Cell(j, CId).Text = row("CrLId")
            grd.Cell(j, CLr).Text = row("CrLedger")
            grd.Cell(j, Amt).Text = row("Amount")
            grd.Cell(j, ShN).Text = row("ShortNote")
            grd.Rows = grd.Rows + 1
            j += 1
        Next
    End Sub
    Private Sub frmAccounts_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Centres the form on frmMain's size, with fixed offsets of 7 and 42 pixels.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub
    Private Sub Save(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        If Savings = True Then Exit Sub
        SaveVoucher()
    End Sub
    Sub SaveVoucher()
        ' In client mode the network and then the server are checked before anything is built;
        ' either failure ends the save with a message.
        If ServerModel.ToUpper = "CLIENT" Then
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure !!!; Check your network cable or Wi-Fi", vbExclamation) : Exit Sub
            Else
                Dim c3 As New CT
                If c3.ServerTest = False Then
                    MsgBox("Server is not Responding !!!" + vbCrLf + "1.Check your Network (Cable or Wi-Fi)" + vbCrLf + "2.Check your Server Computer is Active" + vbCrLf + "3.Make sure SQL Server is running", vbInformation)
                    Exit Sub
                End If
            End If
        End If
        ' Set only after the connection checks, so those exits need no reset.
        Savings = True
        If EditMode = True Then
            ' Permission code 2 is checked for editing and code 1 for a new voucher.
            If CheckPermission(VchType, 2) = False Then Savings = False : Exit Sub
        Else
            If CheckPermission(VchType, 1) = False Then Savings = False : Exit Sub
        End If
        ' The grid always ends with a blank row, so data rows are 1 to Rows-2, and Rows <= 2 means
        ' there are no entries.
        If grd.Rows <= 2 Then MsgBox("Please Enter Voucher entries", vbInformation) : Savings = False : Exit Sub
        For k As Integer = 1 To grd.Rows - 2
            ' Each ledger is checked by the name shown in its combo column, not by the hidden id.
            If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(grd.Cell(k, SNo + 2).Text, "'", "''") & "'") = False Then
                MessageBox.Show("Debit Ledger does not exist; Create New Ledger and choose") : Savings = False : Exit Sub
            End If
            If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Replace(grd.Cell(k, SNo + 4).Text, "'", "''") & "'") = False Then
                MessageBox.Show("Credit Ledger does not exist; Create New Ledger and choose") : Savings = False : Exit Sub
            End If
        Next
        ' This local VchTypeID hides the field of the same name and is read again from tblVchType.
        Dim VchTypeID As Integer = obj.GetID("SELECT [VchTypeID] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'")
        Try
            Dim ID As Integer : Dim qry As String : Dim AccID As Integer
            If EditMode = True Then
                ID = RefId
                qry = "UPDATE [tblJournal]SET [VchNo] = '" & Replace(txtVchNo.Text, "'", "''") & "',[VchDate] = '" & dtpDate.Value.Date & "',[SalesManId]= " & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",[SalesMan]='" & Replace(cboSalesMan.Text, "'", "''") & "',[Amount] = " & Val(lblAmount.Text) & ",[Narration] = '" & Replace(txtNarration.Text, "'", "''") & "',[CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "',[UserId] = " & UserID & ",[Date] = '" & Now & "'" & " WHERE [VchId] = " & ID
            Else
                ' A new voucher takes its VchId from GetMaxID and its AN from GetVchID; a zero
                ' from either stops the save.
                ID = obj.GetMaxID("VchId", "tblJournal")
                If ID = Nothing Then Savings = False : Trans.Rollback() : Exit Sub
                Dim ANx As Integer = obj.GetVchID("AN", "tblJournal", VchType)
                If ANx = Nothing Then Savings = False : Trans.Rollback() : Exit Sub
                qry = "INSERT INTO [tblJournal]([VchId],[VchNo],[AN],[VchDate],[VchTypeID],[VchType],[ParentVoucher],[SalesManId],[SalesMan],[Amount],[Narration],[CostCenterId],[CostCenter],[UserId],[Date]) VALUES  (" & ID & ",'" & Replace(txtVchNo.Text, "'", "''") & "'," & ANx & ",'" & dtpDate.Value.Date.ToString("dd-MMM-yyyy") & "'," & VchTypeID & ",'" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "'," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & Val(lblAmount.Text) & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboCostCenter.Text, "'", "''") & "'," & UserID & ",'" & Now.ToString("dd-MMM-yyyy HH:mm:ss") & "')"
            End If
            ' All statements build up in strSql, including those VoucherInsert appends, and
            ' nothing reaches the database until SQLBulkQuery sends them together. Each save
            ' starts strSql afresh with this statement.
            strSql = qry & vbCrLf
            ' For an edit, the old detail and account rows are deleted in the same batch, after
            ' the header update, so the current grid rows can be inserted again.
            If EditMode = True Then
                qry = "DELETE FROM [tblJournalDetails] WHERE [VchId]=" & ID
                strSql &= qry & vbCrLf
                qry = "DELETE FROM [tblAccounts] WHERE [TrType]='" & Replace(VchType, "'", "''") & "' AND [VchId]=" & ID
                strSql &= qry & vbCrLf
            End If
            ' First AccountID for this save; zero stops the save before anything is sent.
            AccID = obj.GetMaxID("[AccountID]", "[tblAccounts]")
            If AccID = 0 Then Me.Cursor = Cursors.Default : Savings = False : Exit Sub
            ' Each grid row adds one detail insert and two account inserts. VoucherInsert uses
            ' AccID and AccID+1, so AccID moves on by 2. Example: a start of 100 gives 100/101 for
            ' row 1 and 102/103 for row 2. Every detail row stores the same cboDrCr text.
            For i As Integer = 1 To grd.Rows - 2
                qry = "INSERT INTO [tblJournalDetails]([VchId],[SLNo],[DrLId],[DrLedger],[DrCr],[CrLId],[CrLedger],[Amount],[ShortNote]) VALUES (" & ID & "," & i & "," & CInt(grd.Cell(i, DId).Text) & ",'" & Replace(grd.Cell(i, DLr).Text, "'", "''") & "','" & Replace(cboDrCr.Text, "'", "''") & "'," & CInt(grd.Cell(i, CId).Text) & ",'" & Replace(grd.Cell(i, CLr).Text, "'", "''") & "'," & Val(grd.Cell(i, Amt).Text) & ",'" & Replace(grd.Cell(i, ShN).Text, "'", "''") & "')"
                strSql &= qry & vbCrLf
                VoucherInsert(ID, i, VchTypeID, AccID)
                AccID = AccID + 2
            Next
            ' The whole batch goes out in one call. On failure the form keeps its entries so the
            ' user can retry.
            Dim bAns As Boolean = obj.SQLBulkQuery(strSql)
            If bAns = False Then Me.Cursor = Cursors.Default : Savings = False : Exit Sub
            If EditMode = True Then
                obj.Log("EDIT", VchType & " VchNo: " & txtVchNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblAmount.Text)
            Else
                obj.Log("CREATE", VchType & " VchNo: " & txtVchNo.Text & ",Date :" & dtpDate.Text & " Amount : " & lblAmount.Text)
            End If
            ' After a successful save the form returns to a new entry, and Bind reloads dt so the
            ' saved voucher can be reached with Prev.
            EditMode = False : NewEntry() : Bind() : Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default : MsgBox(ex.Message, vbInformation)
        End Try
        Savings = False
    End Sub
    ''' <summary>
    ''' Appends two tblAccounts inserts for grid row index. The debit row puts the amount in AmountD
    ''' with Particulars "To &lt;credit ledger&gt;". The credit row puts it in AmountC with the
    ''' ledger ids swapped and Particulars "By &lt;debit ledger&gt;". Any exception ends the appends
    ''' for this row without a message.
    ''' </summary>
    Sub VoucherInsert(ID As Integer, index As Integer, VchTypeID As Integer, AccID As Integer)
        Dim _TrDate As Date = dtpDate.Value.Date
        ' The transaction time is the voucher date combined with the current clock time.
        _TrDate = _TrDate.AddHours(Now.Hour) : _TrDate = _TrDate.AddMinutes(Now.Minute) : _TrDate = _TrDate.AddSeconds(Now.Second)
        Dim Particulars1 As String = ""
        Try
            Particulars1 = "To " + grd.Cell(index, SNo + 4).Text
            Dim qry As String
            qry = "INSERT INTO [tblAccounts]" & _
                    "                ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr]," & _
                    "[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) " & _
                    "VALUES(" & AccID & "," & ID & ",'" & Replace(txtVchNo.Text, "'", "''") & "'," & VchTypeID & ",'" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "','" & _TrDate & "'," _
                    & CInt(grd.Cell(index, SNo + 1).Text) & "," & "'Dr'," & CInt(grd.Cell(index, SNo + 3).Text) & ",'" & Replace(Particulars1, "'", "''") & "','" & Replace(grd.Cell(index, SNo + 2).Text, "'", "''") & "'," & Val(grd.Cell(index, SNo + 5).Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & Replace(Particulars1, "'", "''") & "','False')"
            strSql &= qry & vbCrLf
            ' AccID is passed ByVal, so this step changes only the local copy; the caller moves
            ' its own counter on by 2.
            AccID = AccID + 1
            Particulars1 = "By " & grd.Cell(index, SNo + 2).Text
            qry = "INSERT INTO [tblAccounts]" & _
                            " ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC]" & _
                            ",[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2],[Sync]) VALUES(" & AccID & "," & ID & ",'" & Replace(txtVchNo.Text, "'", "''") & "'," & _
                            VchTypeID & ",'" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "','" & _TrDate & "'," & CInt(grd.Cell(index, SNo + 3).Text) & "," & "'Cr'," & CInt(grd.Cell(index, SNo + 1).Text) & ",'" & Replace(Particulars1, "'", "''") & "','" & Replace(grd.Cell(index, SNo + 4).Text, "'", "''") & "'," & Val(grd.Cell(index, SNo + 5).Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",N'" & Replace(txtNarration.Text, "'", "''") _
                            & "',1," & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'" & Replace(Particulars1, "'", "''") & "','False')"
            strSql &= qry & vbCrLf
        Catch ex As Exception

        End Try
    End Sub
    Sub NewEntry()
        ' Setting Rows to 1 and then 2 removes every data row and leaves one blank row. The
        ' voucher number comes from GetVchID, and the pending batch in strSql is cleared.
        lblAmount.Text = "0.00" : grd.Rows = 1 : grd.Rows = 2 : txtVchNo.Text = obj.GetVchID("AN", "tblJournal", VchType) : strSql = "" : txtNarration.Text = "" : dtpDate.Focus()
    End Sub
    Private Sub cboLedger_KeyDown(sender As Object, e As KeyEventArgs)
    End Sub
    ''' <summary>
    ''' Choosing a debit ledger writes its id to the hidden DId cell and moves to the credit column.
    ''' Choosing a credit ledger writes the CId cell, adds a row if this is the last one, and moves
    ''' to the amount. Errors are ignored.
    ''' </summary>
    Private Sub grd_ComboClick(Sender As Object, e As Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            If e.Index = SNo + 2 Then
                Dim ID As Integer = CType(grd.ComboBox(SNo + 2).Items.Item(grd.ComboBox(SNo + 2).SelectedIndex), ValueDescriptionPair).Value
                grd.Cell(grd.ActiveCell.Row, SNo + 1).Text = ID : grd.Cell(grd.ActiveCell.Row, SNo + 4).SetFocus()
            End If
            If e.Index = SNo + 4 Then
                Dim ID As Integer = CType(grd.ComboBox(SNo + 4).Items.Item(grd.ComboBox(SNo + 4).SelectedIndex), ValueDescriptionPair).Value
                grd.Cell(grd.ActiveCell.Row, SNo + 3).Text = ID
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                grd.Cell(grd.ActiveCell.Row, SNo + 5).SetFocus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only a key released in the amount column recalculates the total. Rows 1 to Rows-1 are
    ''' summed, and the blank last row adds Val("") = 0. Example: 150.5 and 49.5 give "200.00".
    ''' </summary>
    Private Sub grd_KeyUp(Sender As Object, e As KeyEventArgs) Handles grd.KeyUp
        If grd.ActiveCell.Col = SNo + 5 Then
            lblAmount.Text = 0
            For i As Integer = 1 To grd.Rows - 1
                lblAmount.Text = Val(lblAmount.Text) + Val(grd.Cell(i, SNo + 5).Text)
            Next
            lblAmount.Text = Math.Round(Val(lblAmount.Text), 2).ToString("0.00")
        End If
    End Sub
    Private Sub NewButton(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        EditMode = False
        NewEntry()
    End Sub
    ''' <summary>
    ''' Key presses in the header fields go to the shared SetFocus handler.
    ''' </summary>
    Private Sub SF_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarration.KeyDown, cboSalesMan.KeyDown, cboDrCr.KeyDown, dtpDate.KeyDown, txtVchNo.KeyDown
        SetFocus(e)
    End Sub
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        grd.Print()
    End Sub
    Private Sub PrintPreviewToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripButton.Click
        grd.PrintPreview()
    End Sub
    ''' <summary>
    ''' Builds the grid columns: the id columns are hidden, the ledger columns become
    ''' auto-completing combos, and Amount takes numbers with two decimals and up to 10 characters.
    ''' It also applies the cost centre and the date range.
    ''' </summary>
    Sub SetWindow()
        Dim x As String = VchName : Me.Text = x
        With grd
            .Cell(0, SNo).Text = "SNo"
            .Cell(0, DId).Text = "DrLId"
            .Cell(0, DLr).Text = "Debit Ledger"
            .Cell(0, CId).Text = "CrLId"
            .Cell(0, CLr).Text = "Credit Ledger"
            .Cell(0, Amt).Text = "Amount"
            .Cell(0, ShN).Text = "Short Note"
            .Column(DId).Visible = False : .Column(CId).Visible = False
            .Column(DLr).Width = 200 : .Column(CLr).Width = 200
            .Column(Amt).Width = 120 : .Column(ShN).Width = 200
            .Column(DLr).CellType = CellTypeEnum.ComboBox
            .ComboBox(DLr).AutoComplete = True
            .Column(CLr).CellType = CellTypeEnum.ComboBox
            .ComboBox(CLr).AutoComplete = True
            .Column(Amt).Mask = MaskEnum.Numeric
            .Column(Amt).DecimalLength = 2
            .Column(Amt).MaxLength = 10
            .Column(Amt).Alignment = AlignmentEnum.GeneralRight
        End With
        cboCostCenter.Text = CostCenter
        ' Non-admin users, or a global cost-centre lock, cannot change the cost centre.
        If UserGroup <> "ADMIN" Then cboCostCenter.Enabled = False
        If GLockCostCenter = True Then cboCostCenter.Enabled = False
        Try
            ' Limits the date to the financial year and sets it to the login date. A
            ' DateTimePicker rejects values outside its range, and any such error is ignored.
            dtpDate.MinDate = FyStartDate : dtpDate.MaxDate = FyEndDate : dtpDate.Value = LoginDate
        Catch ex As Exception
        End Try
    End Sub
    'NAVIGATION
    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        ' EditMode is set by position both before and after the move: the last row of dt is the
        ' new-voucher row, and every earlier row is a stored voucher.
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        ' RefId is set before LoadData because LoadData's queries read RefId, not their argument.
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dt.Rows.Item(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows.Item(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub
    ''' <summary>
    ''' Moving onto the final row loads the next-voucher id, which has no stored rows, so NewEntry
    ''' inside LoadData leaves a blank form and EditMode becomes False.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        If RowIndex < dt.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dt.Rows.Item(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows.Item(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

End Class
