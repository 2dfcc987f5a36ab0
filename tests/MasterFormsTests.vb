
' The master forms of the Masters menu and the edit window, driven as a user drives them against
' the SQL Server stand-in (the DEMO company): each creates a record, refuses an empty name and a
' duplicate, reopens the record as the edit window does (LoadWindow(True, id)) and saves a change.
' Rows are made with names of their own and removed again.
<Collection("Database")>
Public Class MasterFormsTests
    ''' <summary>
    ''' A new instance is made for each test, so each test gets its own name: "T" and ten
    ''' upper-cased hex digits of a new GUID. The rows a test makes all start with it (Name, Name
    ''' &amp; "X", Name &amp; "F", Name &amp; "C"), so the LIKE Name% deletes in the Finally blocks
    ''' remove them and nothing else.
    ''' </summary>
    Private ReadOnly Name As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    Private ReadOnly obj As clsdbConnect

    Public Sub New()
        ' The data source and DataBaseName are set before obj is made below, so obj and the forms
        ' all reach the DEMO company database.
        mdlStartUp.SetDataSource(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", "ServerName.ini"))
        DataBaseName = "TPVDEMO"
        obj = New clsdbConnect("")
        ' These shared values stay set for every form the test then opens.
        UserGroupId = 1
        LoginDate = Date.Today
    End Sub

    ''' <summary>
    ''' Every Rows callback passed to Job goes through here, so each callback's query must answer a
    ''' single COUNT(*).
    ''' </summary>
    Private Function Count(Sql As String) As Integer
        Return obj.GetCount(Sql)
    End Function

    ''' <summary>
    ''' The common job: Name is refused empty, saved once, refused again as a duplicate; the
    ''' record reopened by Reopen shows Name and saves Name &amp; "X". Rows counts the rows named N.
    ''' </summary>
    Private Sub Job(Save As Action(Of String), Reopen As Func(Of String), Rows As Func(Of String, Integer))
        ' The counts are the messages each step raises, as FirstRun.Messages counts them. An empty
        ' name gives one message, the first save of Name gives none, and the same name again gives
        ' one, for the duplicate. After that, exactly one row may hold Name.
        Assert.Equal(1, FirstRun.Messages(Sub() Save("")))
        Assert.Equal(0, FirstRun.Messages(Sub() Save(Name)))
        Assert.Equal(1, FirstRun.Messages(Sub() Save(Name)))
        Assert.Equal(1, Rows(Name))
        ' Reopen's result is caught in Shown so that it can be run inside FirstRun.Messages, which
        ' must count no message for it.
        Dim Shown As String = Nothing
        Assert.Equal(0, FirstRun.Messages(Sub() Shown = Reopen()))
        Assert.Equal(Name, Shown)
        ' Save now acts on the form Reopen left in f. Rows(Name) falling to 0 while Name & "X"
        ' reaches 1 shows that the edit renamed the record rather than adding a second one.
        Assert.Equal(0, FirstRun.Messages(Sub() Save(Name & "X")))
        Assert.Equal(0, Rows(Name))
        Assert.Equal(1, Rows(Name & "X"))
    End Sub

    <Fact>
    Public Sub ManufacturerFromItemJoinsItsCombo()
        ' Opened from an item form, the manufacturer window saves once, closes itself and adds the
        ' new name to Item.cboMnf. The "F" suffix keeps this row apart from the rows Job makes.
        Dim Item As New frmItem
        Dim f As New frmManufacturer
        f.LoadWindow(False, 0, True, Item)
        f.Show()
        f.txtMnf.Text = Name & "F"
        Try
            Assert.Equal(0, FirstRun.Messages(Sub() f.btnSave.PerformClick()))
            Assert.True(f.IsDisposed)
            Assert.Contains(Name & "F", Item.cboMnf.Items.Cast(Of Object).Select(Function(o) o.ToString))
            ' A fresh, plain window for Job, since the first one is disposed after its save.
            f = New frmManufacturer
            f.LoadWindow()
            f.Show()
            ' The Save and Reopen lambdas share the variable f. Once Reopen assigns a new form to
            ' it, the following Save types into that reopened form.
            Job(Sub(N)
                    f.txtMnf.Text = N
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    f = New frmManufacturer
                    ' Reopen runs after the first save, so a row named Name exists and GetID finds
                    ' its key.
                    f.LoadWindow(True, obj.GetID("SELECT [MnfID] FROM [tblMnf] WHERE [Mnf]='" & Name & "'"), False, Nothing)
                    f.Show()
                    Return f.txtMnf.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblMnf] WHERE [Mnf]='" & N & "'"))
        Finally
            ' One LIKE removes Name, Name & "X" and Name & "F".
            obj.ExecuteQuery("DELETE FROM [tblMnf] WHERE [Mnf] LIKE '" & Name & "%'")
        End Try
    End Sub

    <Fact>
    Public Sub AreaCreateEditRefuse()
        Dim f As New frmArea
        f.LoadWindow()
        f.Show()
        Try
            Job(Sub(N)
                    f.txtArea.Text = N
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    f = New frmArea
                    f.LoadWindow(True, obj.GetID("SELECT [AreaID] FROM [tblArea] WHERE [Area]='" & Name & "'"), False, Nothing)
                    f.Show()
                    Return f.txtArea.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblArea] WHERE [Area]='" & N & "'"))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblArea] WHERE [Area] LIKE '" & Name & "%'")
        End Try
    End Sub

    ' New groups get ids above 100, the ones the edit window lists.
    <Fact>
    Public Sub AccountGroupCreateEditRefuse()
        ' This form is shown without a LoadWindow call, unlike the area and manufacturer forms.
        Dim f As New frmAccountGroup
        f.Show()
        Try
            Job(Sub(N)
                    f.txtAccountGroup.Text = N
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    Dim Id As Integer = obj.GetID("SELECT [AccountGroupID] FROM [tblAccountGroup] WHERE [AccountGroup]='" & Name & "'")
                    Assert.True(Id > 100)
                    f = New frmAccountGroup
                    f.LoadWindow(True, Id, False)
                    f.Show()
                    Return f.txtAccountGroup.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblAccountGroup] WHERE [AccountGroup]='" & N & "'"))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblAccountGroup] WHERE [AccountGroup] LIKE '" & Name & "%'")
        End Try
    End Sub

    ' A ledger of the CUSTOMER group is in the sales form's party list (frmSales.ComboEventsAndLookups.vb) and carries
    ' its opening balance to the accounts.
    <Fact>
    Public Sub LedgerInCustomerGroupIsASalesParty()
        Dim f As New frmLedger
        f.Show()
        ' The group and the opening balance are set once. Save only changes the name, so both
        ' carry over to the first save and to the edit.
        f.cboAccountGroup.SelectedIndex = f.cboAccountGroup.FindStringExact("CUSTOMER")
        f.txtOpBalance.Text = "150"
        Try
            Job(Sub(N)
                    f.txtLedgerName.Text = N
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    f = New frmLedger
                    f.LoadWindow(True, obj.GetID("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Name & "'"))
                    f.Show()
                    Return f.txtLedgerName.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblLedger] WHERE [LedgerName]='" & N & "'"))
            ' After Job the ledger is named Name & "X". Its key is checked against the sales party
            ' list, where a ledger qualifies by the CUSTOMER group or by CS='True'.
            Dim Id As Integer = obj.GetID("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName]='" & Name & "X'")
            Assert.Contains(obj.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [CS]='True'", False).Rows.Cast(Of DataRow), Function(r) r("LedgerID") = Id)
            ' The opening balance is AmountD less AmountC over the ledger's rows: 150 debit and
            ' nothing credit gives 150.
            Assert.Equal(150, obj.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & Id))
        Finally
            ' Account postings are deleted before the ledgers whose names they carry.
            obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [Particulars1] LIKE '" & Name & "%'")
            obj.ExecuteQuery("DELETE FROM [tblLedger] WHERE [LedgerName] LIKE '" & Name & "%'")
        End Try
    End Sub

    ' A group item is named by the item it stands for (codes Name and Name & "X" here); its
    ' component (code Name & "C") comes back on edit.
    <Fact>
    Public Sub GroupItemCreateEditRefuse()
        ' GetMaxID answers MAX+1, so the three items get the new keys Id, Id+1 and Id+2, with the
        ' codes Name, Name & "X" and Name & "C".
        Dim Id As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        Dim Codes() As String = {"", "X", "C"}
        For i As Integer = 0 To 2
            obj.ExecuteQuery("INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[Active]) VALUES (" & Id + i & ",'" & Name & Codes(i) & "','Item" & i & "','True')")
        Next
        Dim f As New frmGroupItem
        f.Show()
        Try
            Job(Sub(N)
                    ' Each save builds grid row 1 as component Id+2 (code Name & "C") at quantity
                    ' 3.
                    f.cboItemCode.SelectedIndex = f.cboItemCode.FindStringExact(N)
                    f.grd.Cell(1, frmGroupItem.IId).Text = Id + 2
                    f.grd.Cell(1, frmGroupItem.ICo).Text = Name & "C"
                    f.grd.Cell(1, frmGroupItem.Qty).Text = "3"
                    f.grd.Rows = 3
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    f = New frmGroupItem
                    ' The group item is found by the item it stands for, Id, which is coded Name.
                    f.LoadWindow(True, obj.GetID("SELECT [GroupItemId] FROM [tblGroupItem] WHERE [ItemID]=" & Id))
                    f.Show()
                    Assert.Equal(Name & "C", f.grd.Cell(1, frmGroupItem.ICo).Text)
                    Return f.cboItemCode.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblGroupItem] WHERE [ItemCode]='" & N & "'"))
            ' Two saves succeed, the first one and the edit, yet only one detail row with quantity
            ' 3 remains. The edit therefore replaces the details instead of adding to them.
            Assert.Equal(1, Count("SELECT COUNT(*) FROM [tblGroupItemDetails] WHERE [ItemID]=" & Id + 2 & " AND [Qty]=3"))
        Finally
            ' The details go first, then the group item rows, then the three items.
            obj.ExecuteQuery("DELETE FROM [tblGroupItemDetails] WHERE [ItemID]=" & Id + 2)
            obj.ExecuteQuery("DELETE FROM [tblGroupItem] WHERE [ItemCode] LIKE '" & Name & "%'")
            obj.ExecuteQuery("DELETE FROM [tblItemMaster] WHERE [ItemCode] LIKE '" & Name & "%'")
        End Try
    End Sub

    ' The menu opens the price list form empty; a list is reopened by picking it in cboPriceList.
    <Fact>
    Public Sub PriceListCreateEditRefuse()
        Dim f As New frmPriceList
        f.Show()
        ' Rows counts only fixed-rate lists, so this flag has to be kept by both saves.
        f.chkFixedRate.Checked = True
        Try
            Job(Sub(N)
                    f.txtPriceList.Text = N
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    ' The same form is reused here, so f stays as it is and the next Save edits
                    ' the list just picked.
                    f.cboPriceList.SelectedIndex = f.cboPriceList.FindStringExact(Name)
                    Return f.txtPriceList.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblPriceList] WHERE [PriceList]='" & N & "' AND [FixedRate]='True'"))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblPriceList] WHERE [PriceList] LIKE '" & Name & "%'")
        End Try
    End Sub

    <Fact>
    Public Sub LoyaltyCardCreateEditRefuse()
        Dim f As New frmLoyaltyCard
        f.Show()
        ' Rows requires TargetPoint=100 on both the saved card and the edited card.
        f.txtTargetPoint.Text = "100"
        Try
            Job(Sub(N)
                    f.txtCardScheme.Text = N
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    ' As with the price list, the card is reopened in place by picking it from
                    ' cboCard.
                    f.cboCard.SelectedIndex = f.cboCard.FindStringExact(Name)
                    Return f.txtCardScheme.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblLoyaltyCard] WHERE [CardScheme]='" & N & "' AND [TargetPoint]=100"))
        Finally
            obj.ExecuteQuery("DELETE FROM [tblLoyaltyCard] WHERE [CardScheme] LIKE '" & Name & "%'")
        End Try
    End Sub

    ' The voucher number plays the name; the search window reopens a receipt by its VchId.
    <Fact>
    Public Sub ServiceReceiptCreateEditRefuse()
        Dim f As New frmService
        f.Show()
        Try
            Job(Sub(N)
                    f.txtVchNo.Text = N
                    ' Rows counts only receipts of amount 25, so each save enters it again.
                    f.txtAmount.Text = "25"
                    f.btnSave.PerformClick()
                End Sub,
                Function()
                    f = New frmService
                    ' The receipt is found by VchNo=Name, the voucher number saved first.
                    f.LoadWindow(True, obj.GetID("SELECT [VchId] FROM [tblService] WHERE [VchNo]='" & Name & "'"), False, 0)
                    f.Show()
                    Return f.txtVchNo.Text
                End Function,
                Function(N) Count("SELECT COUNT(*) FROM [tblService] WHERE [VchNo]='" & N & "' AND [Amount]=25"))
        Finally
            ' Removes the receipts numbered Name and Name & "X".
            obj.ExecuteQuery("DELETE FROM [tblService] WHERE [VchNo] LIKE '" & Name & "%'")
        End Try
    End Sub
End Class
