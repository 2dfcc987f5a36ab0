Imports System.Data.SqlClient
''' <summary>
''' Creates or edits one ledger in tblLedger and posts its opening balance to tblAccounts.
''' LoadWindow sets EditMode and RefId before the form is shown. Load uses them to fill the fields,
''' and btnSave_Click uses them to choose UPDATE or INSERT. A save checks permission and name
''' uniqueness, writes the row, mirrors it through LMRowsUpdate or LMRowsAdd, and calls
''' VoucherInsert for a balance above zero. It then closes the form after an edit, or clears the
''' fields after an add.
''' </summary>
Public Class frmLedger

    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Both are set by LoadWindow. RefId stays 0 for a new entry until btnSave_Click replaces it
    ''' with the id it inserts.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Set when a write changes no rows or VoucherInsert reports failure. It then skips the
        ' mirrored row update, the balance posting and the close or reset.
        Dim err As Boolean
        Try
            If EditMode Then
                ' Edits and additions check different permission levels of the Ledger entry, and a
                ' False result ends the save before anything is written.
                If CheckPermission("Ledger", 2) = False Then Exit Sub
            Else
                If CheckPermission("Ledger", 1) = False Then Exit Sub
            End If
            If txtLedgerName.Text.Trim = "" Then
                MsgBox("You please enter Ledger Name", MsgBoxStyle.Information)
                txtLedgerName.Focus()
                Exit Sub
            End If
            ' Only the record being edited may already have this name.
            If clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblLedger] WHERE [LedgerName]=@p0 AND [LedgerID]<>@p1", txtLedgerName.Text.Trim, If(EditMode, RefId, 0)).ExecuteScalar() > 0 Then
                ' For a new ledger the count excludes id 0, while on an edit of ledger 5 only its
                ' own row is excluded.
                MsgBox("Ledger already Exist")
                Exit Sub
            End If
            If txtAliasName.Text.Trim = "" Then txtAliasName.Text = txtLedgerName.Text
            ' With no group selected, SelectedItem is Nothing and this line throws, so the Catch
            ' shows the message and nothing is written.
            Dim GroupId As Integer = CType(cboAccountGroup.SelectedItem, ValueDescriptionPair).Value
            Dim Type As Object = "Dr"
            If rdoCr.Checked Then Type = "Cr"
            ' Income and expense ledgers get no Type: End of Year carries the balances of the ledgers that have one.
            If {"Direct Income", "Direct Expense", "Indirect Income", "Indirect Expense"}.Contains(clsdbConnect.Command(cn, "SELECT [BaseGroup] FROM [tblAccountGroup] WHERE [AccountGroupID]=@p0", GroupId).ExecuteScalar() & "") Then Type = DBNull.Value
            ' Bit columns are written as the text True/False, as everywhere in the program.
            Dim Values() As Object = {txtLedgerName.Text.Trim, txtAliasName.Text.Trim, GroupId, cboAccountGroup.Text, Type, Val(txtOpBalance.Text), chkCS.Checked.ToString, RefId}
            ' Both statements bind @p0 to @p7 to Values in order, so the column lists must keep
            ' that order, with entry 7 as the ledger id.
            If EditMode Then
                If clsdbConnect.Command(cn, "UPDATE [tblLedger] SET [LedgerName]=@p0,[AliasName]=@p1,[AccountGroupID]=@p2,[AccountGroup]=@p3,[Type]=@p4,[OpBalance]=@p5,[CS]=@p6,[Sync]='False' WHERE [LedgerID]=@p7", Values).ExecuteNonQuery() = 0 Then err = True
                ' The opening balance is posted again below, as frmParty does on an edit.
                clsdbConnect.Command(cn, "DELETE FROM [tblAccounts] WHERE [TrType]='OpeningBalance' AND [VchId]=@p0", RefId).ExecuteNonQuery()
                If Not err Then LMRowsUpdate(RefId, txtLedgerName.Text, txtAliasName.Text, GroupId, cboAccountGroup.Text, chkCS.Checked)
            Else
                RefId = obj.GetMaxID("[LedgerID]", "[tblLedger]")
                Values(7) = RefId
                ' The numbers the sales form reads with Val start at 0, and area and price list at <NONE>.
                If clsdbConnect.Command(cn, "INSERT INTO [tblLedger] ([LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CS],[LedgerID],[CreditLimit],[CreditDays],[DiscountPer],[AreaID],[Area],[PriceListID],[PriceList],[Active],[COP],[Sync]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,0,0,0,1,'<NONE>',0,'<NONE>','True','False','False')", Values).ExecuteNonQuery() = 0 Then err = True
                If Not err Then LMRowsAdd(RefId, txtLedgerName.Text, txtAliasName.Text, GroupId, cboAccountGroup.Text, chkCS.Checked)
            End If
            ' A balance of 0.00 or blank gives Val 0 and posts nothing, so an edit to zero leaves
            ' no opening rows once the DELETE has run.
            If Not err AndAlso Val(txtOpBalance.Text) > 0 Then err = VoucherInsert(RefId)
            If Not err Then
                If EditMode Then
                    Me.Close()
                Else
                    NewEntry()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Posts the opening balance as frmParty does: one row for ledger 1 and one for this ledger
    ''' (AmountD when Dr, AmountC when Cr), both with VchId = the ledger id. True on failure.
    ''' </summary>
    Private Function VoucherInsert(ByVal ID As Integer) As Boolean
        ' @p0 to @p8 are AccountID, TrDate, DrLID, CrLID, Particulars, Particulars1, AmountD,
        ' AmountC and VchId. TrType 'OpeningBalance' with VchId is what btnSave_Click deletes on
        ' an edit.
        Dim Sql As String = "INSERT INTO [tblAccounts] ([AccountID],[TrDate],[DrLID],[CrLID],[Particulars],[Particulars1],[AmountD],[AmountC],[VchId],[VchNo],[TrType],[ParentVoucher],[Set],[Particulars2],[CostCenterId],[SalesManId],[VchTypeID],[RefId],[Sync]) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,'','OpeningBalance','OpeningBalance',0,'Opening Balance',1,1,0,0,'False')"
        Dim AcId As Integer = obj.GetMaxID("[AccountID]", "[tblAccounts]")
        Dim Dr As Double = 0, Cr As Double = Val(txtOpBalance.Text)
        ' A balance of 500 gives Dr 500 and Cr 0 when rdoDr is checked, and Dr 0 and Cr 500
        ' otherwise.
        If rdoDr.Checked Then Dr = Cr : Cr = 0
        ' For 500 Dr, this first row (debit ledger 1, credit this ledger) gets AmountD 0 and
        ' AmountC 500. If it writes nothing, the function returns True without trying the second
        ' row.
        If clsdbConnect.Command(cn, Sql, AcId, FyStartDate.Date, 1, ID, "To " & txtLedgerName.Text, txtLedgerName.Text, Cr, Dr, ID).ExecuteNonQuery() = 0 Then Return True
        ' The mirror row (debit this ledger, credit ledger 1) gets AmountD 500 and AmountC 0 in
        ' that example.
        Return clsdbConnect.Command(cn, Sql, AcId + 1, FyStartDate.Date, ID, 1, "Opening Balance", txtLedgerName.Text, Dr, Cr, ID).ExecuteNonQuery() = 0
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmLedger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmLedger_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            FillItemData(cboAccountGroup, "SELECT [AccountGroupID],[AccountGroup] FROM [tblAccountGroup] ORDER BY [AccountGroup]", True)
            NewEntry()
            If EditMode Then
                Using dr As SqlDataReader = clsdbConnect.Command(cn, "SELECT [LedgerName],[AliasName],[AccountGroup],[Type],[OpBalance],[CS] FROM [tblLedger] WHERE [LedgerID]=@p0", RefId).ExecuteReader()
                    If dr.Read() Then
                        txtLedgerName.Text = dr("LedgerName").ToString
                        txtAliasName.Text = dr("AliasName").ToString
                        ' A stored group name no longer in the list gives -1 and no selection, so
                        ' a later save stops at the group cast.
                        cboAccountGroup.SelectedIndex = cboAccountGroup.FindStringExact(dr("AccountGroup").ToString)
                        ' Any Type other than Cr, including NULL for income and expense ledgers,
                        ' leaves rdoDr checked as NewEntry set it.
                        rdoCr.Checked = dr("Type").ToString = "Cr"
                        txtOpBalance.Text = Val(dr("OpBalance").ToString)
                        chkCS.Checked = dr("CS").ToString = "True"
                    End If
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        txtLedgerName.Text = ""
        txtAliasName.Text = ""
        If cboAccountGroup.Items.Count > 0 Then cboAccountGroup.SelectedIndex = 0
        rdoDr.Checked = True
        txtOpBalance.Text = "0.00"
        chkCS.Checked = False
        txtLedgerName.Focus()
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLedgerName.KeyDown, txtAliasName.KeyDown, cboAccountGroup.KeyDown, rdoDr.KeyDown, rdoCr.KeyDown, txtOpBalance.KeyDown, chkCS.KeyDown
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Call before the form is shown: Load reads EditMode and RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _EditMode As Boolean, Optional _RefId As Integer = 0)
        EditMode = _EditMode
        RefId = _RefId
    End Sub
End Class
