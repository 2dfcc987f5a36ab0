' Deletes the record in the active row of the edit window's grid when the toolbar Delete button is
' clicked. The ID in grid column 1 is read, the user confirms, and the permission keyed by the
' selected tree node's Name is checked. The handler then branches on that node's Tag. Most
' master-data branches first count rows that refer to the ID in transaction tables and refuse to
' delete if any are found. Voucher branches join several DELETE statements with line breaks and
' send them in one call, using the node Name as the voucher type for stock-history and accounts
' rows. A shared flag then decides whether FillGrid reloads the grid, and some voucher branches
' also start the bwTSL background worker.
#Region "Imports"

Imports System.Math
Imports System.Management
Imports System.Text.RegularExpressions
Imports BarcodeLib
Imports Microsoft.SqlServer
Imports Newtonsoft.Json
Imports QRCoder
Imports System.Web
Imports System.Security.Cryptography

#End Region

Partial Public Class frmEditWindow
    Inherits System.Windows.Forms.Form

#Region "Delete"
    ''' <summary>
    ''' Three inputs come from the form's current state: the active grid row (ID and sometimes name
    ''' or number text), the selected tree node's Name (permission key and voucher type), and its
    ''' Tag (which branch runs). Any exception from a query or a missing node or cell is caught and
    ''' shown in a message box at the end.
    ''' </summary>
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        ' Set to True by a branch once its delete has been issued, whatever the database reports
        ' back. It is the only thing that decides whether the grid is reloaded at the end, so a
        ' refused or unknown delete leaves the grid as it was.
        Dim c As Boolean
        ' Cat, grp and SalesmanExists are only ever set to True, by reference checks. A single hit
        ' among several checks is therefore enough to block a delete. The flag names are shared
        ' across unrelated branches; for example, SalesmanExists also guards ledgers, counters and
        ' account groups.
        Dim Cat As Boolean
        Dim grp As Boolean
        Dim SalesmanExists As Boolean
        Try
            ' With fewer than three grid rows the click ends before any prompt or query is made.
            If grd.Rows < 3 Then Exit Sub
            Dim b As Boolean
            ' Val reads the leading number from the cell text, so "15" gives 15 while blank or
            ' non-numeric text gives 0. That 0 is rejected on the next line before the user is
            ' asked anything.
            Dim ID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            If ID = 0 Then Exit Sub
            ' Answering No ends the handler with nothing changed; only Yes continues to the
            ' permission check.
            If MsgBox("Are you sure want to delete", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
            ' The node Name is used twice: as the permission key below, and as the VchType/TrType
            ' value that selects this voucher's rows in tblStockHistory and tblAccounts.
            Dim VOU As String = trvMain.SelectedNode.Name
            Dim Permission As String = VOU
            ' Three node names map to shorter permission keys, so "Packing" is checked as "Pack".
            ' Every other name is passed through unchanged.
            Select Case Permission
                Case "HSNCODE" : Permission = "HSN"
                Case "VoucherType" : Permission = "VchType"
                Case "Packing" : Permission = "Pack"
                Case Else
            End Select
            Dim sql As String = ""
            Dim temp As String = ""
            ' The permission check comes after the confirmation prompt. When it fails, the handler
            ' returns here without deleting, and no message is shown by this method.
            If Not mdlMain.CheckPermission(Permission, 3) Then Exit Sub
            ' The branch is chosen by the node's Tag, while permission and voucher type come from
            ' its Name. The two can differ, so adding a node needs both values set consistently.
            Select Case trvMain.SelectedNode.Tag.ToString
                Case "Category"
                    ' isDuplicate is given a COUNT query. When it returns True, at least one item
                    ' still uses this category, and the delete is refused with a message.
                    If obj.isDuplicate("SELECT count(*) FROM [tblItemMaster] WHERE [CategoryID]=" & ID) Then Cat = True
                    If Cat = False Then
                        ' The ID is an Integer, so only digits are concatenated into these
                        ' statements. A result of 0 from ExecuteQuery sets b, but c is set either
                        ' way and the grid still reloads.
                        If obj.ExecuteQuery("DELETE FROM [tblCategories] WHERE [CategoryID]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "Manufacturer"
                    If obj.isDuplicate("SELECT count(*) FROM [tblItemMaster] WHERE [MnfID]=" & ID) Then Cat = True
                    If Cat = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblMnf] WHERE [MnfID]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                ' All four reference queries run even when the first already finds rows. An item
                ' used in stock history, sales, stock journal or purchase details cannot be
                ' deleted.
                Case "Item"
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockHistory] WHERE [ItemId]=" & ID) Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblSalesDetails] WHERE [ItemId]=" & ID) Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournalDetails] WHERE [ItemId]=" & ID) Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblPurchaseDetails] WHERE [ItemId]=" & ID) Then grp = True
                    If grp = False Then
                        ' The item row and its tblBatch rows are joined with a line break and sent
                        ' in a single ExecuteQuery call, so both go together.
                        temp = "DELETE FROM [tblItemMaster] WHERE [ItemID]=" & ID
                        sql &= temp & vbCrLf
                        temp = "DELETE FROM [tblBatch] WHERE [ItemID]=" & ID
                        sql &= temp & vbCrLf
                        If obj.ExecuteQuery(sql) = 0 Then b = True
                        ' IMRowsRemove is called with the ID whatever ExecuteQuery returned.
                        mdlMain.IMRowsRemove(ID)
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers.you can deactivate this item", MsgBoxStyle.Information)
                    End If
                Case "Account Group"
                    If obj.isDuplicate("SELECT count(*) FROM [tblLedger] WHERE [AccountGroupID]=" & ID) Then SalesmanExists = True
                    If SalesmanExists = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblAccountGroup] WHERE [AccountGroupID]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "Ledger"
                    ' Ledger IDs below 102 are refused outright: ID 101 stops here, while 102 goes
                    ' on to the reference checks. Because of the Exit Sub, the grid is not
                    ' reloaded.
                    If ID < 102 Then MsgBox("You Can't Delete this default Ledger", MsgBoxStyle.Information) : Exit Sub
                    ' A ledger is blocked if it is the party on any sale, stock journal or
                    ' purchase, or appears as DrLID in tblAccounts.
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [LedgerId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournal] WHERE [LedgerId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblPurchase] WHERE [LedgerId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblAccounts] WHERE [DrLID]=" & ID) Then SalesmanExists = True
                    If SalesmanExists = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblLedger] WHERE [LedgerId]=" & ID) = 0 Then b = True
                        ' LMRowsRemove runs after the delete call whatever its result, as
                        ' IMRowsRemove does for items.
                        mdlMain.LMRowsRemove(ID)
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                ' Customer and Supplier rows are also deleted from tblLedger. Unlike the Ledger
                ' branch, they skip the ID-below-102 guard and the tblPurchase check, and they do
                ' not call LMRowsRemove.
                Case "Customer"
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [LedgerId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournal] WHERE [LedgerId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblAccounts] WHERE [DrLID]=" & ID) Then SalesmanExists = True
                    If SalesmanExists = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblLedger] WHERE [LedgerId]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "Supplier"
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [LedgerId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournal] WHERE [LedgerId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblAccounts] WHERE [DrLID]=" & ID) Then SalesmanExists = True
                    If SalesmanExists = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblLedger] WHERE [LedgerId]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                ' Salesman and Employee run the same four SalesManId checks and both delete from
                ' tblEmployeeMaster by EmpID.
                Case "Salesman"
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblPurchase] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournal] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblAccounts] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If SalesmanExists = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblEmployeeMaster] WHERE [EmpID]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "VoucherType"
                    ' Voucher types are matched by the name text in column 3, not by the ID.
                    ' Doubling single quotes keeps the literal intact, so Cash'Sale is sent as
                    ' 'Cash''Sale'. A non-zero ID in column 1 is still required by the earlier
                    ' check.
                    Dim Vouachtype As String = Replace(grd.Cell(grd.ActiveCell.Row, 3).Text, "'", "''")
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockHistory] WHERE [VchType]='" & Vouachtype & "'") Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [VchType]='" & Vouachtype & "'") Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournal] WHERE [VchType]='" & Vouachtype & "'") Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblPurchase] WHERE [VchType]='" & Vouachtype & "'") Then grp = True
                    If grp = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblVchType] WHERE [VchType]='" & Vouachtype & "'") = 0 Then b = True
                        c = True
                        ' MenuLoad is called right after the delete is issued, whatever its
                        ' result.
                        frmMain.MenuLoad()
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "Employee"
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblPurchase] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournal] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblAccounts] WHERE [SalesManId]=" & ID) Then SalesmanExists = True
                    If SalesmanExists = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblEmployeeMaster] WHERE [EmpID]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "CostCenter"
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockHistory] WHERE [CostCenterId]=" & ID) Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [CostCenterId]=" & ID) Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockJournal] WHERE [CostCenterId]=" & ID) Then grp = True
                    If obj.isDuplicate("SELECT count(*) FROM [tblPurchase] WHERE [CostCenterId]=" & ID) Then grp = True
                    If grp = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblCostCenter] WHERE [CostCenterId]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "Counter"
                    If obj.isDuplicate("SELECT count(*) FROM [tblSales] WHERE [CounterId]=" & ID) Then SalesmanExists = True
                    If SalesmanExists = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblCounter] WHERE [CounterId]=" & ID) = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                ' Units are deleted without any reference check.
                Case "Unit"
                    If obj.ExecuteQuery("DELETE FROM [tblUnit] WHERE [UnitId]=" & ID) = 0 Then b = True
                    c = True
                Case "Size"
                    Dim D As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    ' The Size reference check matches tblStockHistory.Size against the text in
                    ' column 2, while the delete below uses the column-1 ID.
                    If obj.isDuplicate("SELECT count(*) FROM [tblStockHistory] WHERE [Size]='" & Replace(grd.Cell(grd.ActiveCell.Row, 2).Text, "'", "''") & "'") Then grp = True
                    If grp = False Then
                        If obj.ExecuteQuery("DELETE FROM [tblSize] WHERE [SizeId]=" & Val(grd.Cell(grd.ActiveCell.Row, 1).Text) & "") = 0 Then b = True
                        c = True
                    Else
                        MsgBox("You Can't Delete this Item,which associated some vouchers", MsgBoxStyle.Information)
                    End If
                Case "Packing"
                    Dim D As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    ' The pack row and its group-item detail rows are deleted in two separate
                    ' calls. The second call runs even if the first reports 0.
                    If obj.ExecuteQuery("DELETE FROM [tblPack] WHERE [PackId]=" & Val(grd.Cell(grd.ActiveCell.Row, 1).Text) & "") = 0 Then b = True
                    If obj.ExecuteQuery("DELETE FROM [tblGroupItemDetails] WHERE [PackId]=" & Val(grd.Cell(grd.ActiveCell.Row, 1).Text) & "") = 0 Then b = True
                    c = True
                Case "GroupItem"
                    Dim D As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    ' The group item header and its detail rows are also removed in two
                    ' independent calls.
                    If obj.ExecuteQuery("DELETE FROM [tblGroupItem] WHERE [GroupItemId]=" & ID) = 0 Then b = True
                    If obj.ExecuteQuery("DELETE FROM [tblGroupItemDetails] WHERE [GroupItemId]=" & ID) = 0 Then b = True
                    c = True
                Case "Sales"
                    ' The voucher number from column 2 is used only in the log text.
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    ' GetID fetches the RefId stored on this sale. If it is non-zero, that
                    ' referenced sale has Processed set to 'False' before the delete batch runs.
                    ' This update is a separate call, so it stays applied even if the batch fails.
                    Dim RefId As Integer = obj.GetID("SELECT [RefId] FROM [tblSales] WHERE [InvId]=" & ID)
                    If RefId <> Nothing Then obj.ExecuteQuery("UPDATE [tblSales] SET [Processed] = 'False' WHERE [InvId]=" & RefId)
                    ' Header, detail lines, stock history and accounts rows are collected into one
                    ' CRLF-separated string. The last two tables are filtered by VOU plus the ID,
                    ' so rows of other voucher types with the same number are kept.
                    temp = "DELETE FROM [tblSales] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    ' SP_Execute reports success as a Boolean, not a row count, so False sets b
                    ' here where other branches test for 0.
                    If obj.SP_Execute(sql) = False Then b = True
                    ' The log entry is written whether or not the delete call succeeded.
                    obj.Log("DELETE", "Sales  VchNo: " & InvNo)
                    c = True
                    ' RunWorkerAsync would throw while the worker is still busy from an earlier
                    ' delete, so a running sync is not started again.
                    If mdlMain.GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                ' POS follows the Sales branch step for step, including the RefId reset and the
                ' background sync; only the log text differs.
                Case "POS"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    Dim RefId As Integer = obj.GetID("SELECT [RefId] FROM [tblSales] WHERE [InvId]=" & ID)
                    If RefId <> Nothing Then obj.ExecuteQuery("UPDATE [tblSales] SET [Processed] = 'False' WHERE [InvId]=" & RefId)
                    temp = "DELETE FROM [tblSales] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.SP_Execute(sql) = False Then b = True
                    obj.Log("DELETE", "POS  VchNo: " & InvNo)
                    c = True
                    If mdlMain.GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                ' Quotations, like sales orders below, delete only tblSales and tblSalesDetails.
                ' No stock-history or accounts rows are removed, and no sync is started.
                Case "Quotation"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblSales] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    If obj.SP_Execute(sql) = False Then b = True
                    obj.Log("DELETE", "Quotation  VchNo: " & InvNo)
                    c = True
                ' Delivery notes remove stock-history rows as well, but no accounts rows, and then
                ' start the sync.
                Case "DeliveryNote"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblSales] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    If obj.SP_Execute(sql) = False Then b = True
                    obj.Log("DELETE", "Delivery Note  VchNo: " & InvNo)
                    c = True
                    If mdlMain.GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                Case "SalesOrder"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblSales] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    If obj.SP_Execute(sql) = False Then b = True
                    obj.Log("DELETE", "Sales Order  VchNo: " & InvNo)
                    c = True
                ' Sales returns are stored in the stock journal tables keyed by VchId and are sent
                ' through ExecuteQuery, where a return of 0 sets b.
                Case "SalesReturn"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblStockJournal] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockJournalDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "SalesReturn  VchNo: " & InvNo)
                    c = True
                    If mdlMain.GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                ' Purchases clear header, details, stock history and accounts for this voucher
                ' type, then start the sync when GTSLive is set.
                Case "Purchase"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblPurchase] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblPurchaseDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Purchase  VchNo: " & InvNo)
                    c = True
                    If mdlMain.GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                ' Receipt notes remove purchase header, details and stock history but no accounts
                ' rows, and start no sync.
                Case "ReceiptNote"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblPurchase] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblPurchaseDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Receipt Note  VchNo: " & InvNo)
                    c = True
                ' Purchase orders remove only the purchase header and detail rows.
                Case "PurchaseOrder"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblPurchase] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblPurchaseDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Purchase Order  VchNo: " & InvNo)
                    c = True
                ' Purchase returns use the same four stock-journal, history and accounts deletes
                ' as sales returns, told apart by VOU in the last two.
                Case "PurchaseReturn"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblStockJournal] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockJournalDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "PurchaseReturn  VchNo: " & InvNo)
                    c = True
                    If mdlMain.GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
#Region "Statics"
                ' Opening stock shares tblPurchase and tblPurchaseDetails with purchases by VchId.
                ' VOU alone separates its stock-history rows, and no accounts rows are deleted.
                Case "OpeningStock"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblPurchase] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblPurchaseDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "OpeningStock  VchNo: " & InvNo)
                    c = True
                    If mdlMain.GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                ' Receipt, Payment, CreditNote and DebitNote share tblAccountsVoucher and its
                ' details. They differ only in the TrType value from VOU and in the log text.
                Case "Receipt"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Receipt  VchNo: " & InvNo)
                    c = True
                Case "Payment"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Payment  VchNo: " & InvNo)
                    c = True
                ' Journal and Contra both live in tblJournal and tblJournalDetails, with accounts
                ' rows picked out by their own TrType.
                Case "Journal"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblJournal] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblJournalDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Journal  VchNo: " & InvNo)
                    c = True
                Case "Contra"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblJournal] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblJournalDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Contra  VchNo: " & InvNo)
                    c = True
                Case "CreditNote"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "CreditNote  VchNo: " & InvNo)
                    c = True
                Case "DebitNote"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "DebitNote  VchNo: " & InvNo)
                    c = True
                ' Physical stock uses the stock journal tables plus stock history, and removes no
                ' accounts rows.
                Case "PhysicalStock"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblStockJournal] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockJournalDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "PhysicalStock  VchNo: " & InvNo)
                    c = True
#End Region
                ' Production removes its header, rows in tblPurchaseItem and tblSalesItem, and
                ' stock history, all keyed by VchId in one batch.
                Case "Production"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblProduction] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblPurchaseItem] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblSalesItem] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Production  VchNo: " & InvNo)
                    c = True
                ' Stock transfers remove the header, details and this voucher type's stock
                ' history; no accounts rows are touched.
                Case "StockTransfer"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblStockTransfer] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockTransferDetails] WHERE [VchId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VOU & "' AND [RefId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "StockTransfer  VchNo: " & InvNo)
                    c = True
                ' Service vouchers are stored in the sales tables but have no stock-history
                ' delete, only accounts rows for this TrType.
                Case "Service"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblSales] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblSalesDetails] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "Service  VchNo: " & InvNo)
                    c = True
                ' Cash-counter entries keep their lines in tblCashCounterDetail rather than
                ' tblSalesDetails.
                Case "CashCounter"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblSales] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblCashCounterDetail] WHERE [InvId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblAccounts] WHERE [TrType]='" & VOU & "' AND [VchId]=" & ID : sql &= temp & vbCrLf
                    If obj.ExecuteQuery(sql) = 0 Then b = True
                    obj.Log("DELETE", "CashCounter  VchNo: " & InvNo)
                    c = True
                ' Job cards are the one branch where success gates the rest: the log entry and c
                ' are set only when SQLBulkQuery returns True. A failed delete is therefore
                ' neither logged nor followed by a grid reload.
                Case "JobCard"
                    Dim InvNo As String = grd.Cell(grd.ActiveCell.Row, 2).Text
                    temp = "DELETE FROM [tblJobCard] WHERE [JCId]=" & ID : sql &= temp & vbCrLf
                    temp = "DELETE FROM [tblJobCardDetails] WHERE [JCId]=" & ID : sql &= temp & vbCrLf
                    If obj.SQLBulkQuery(sql) = True Then obj.Log("DELETE", "Job Card  VchNo: " & InvNo) : c = True
                ' An unrecognised Tag returns here after the user has already confirmed and
                ' permission has passed. Nothing is deleted and the grid is not reloaded.
                Case Else
                    Exit Sub
            End Select

            ' FillGrid reloads the grid once, after whichever branch set c. A refused delete keeps
            ' the current rows on screen.
            If c = True Then FillGrid()
        Catch ex As Exception
            ' The exception message is shown as information. Statements that had already run
            ' before the failure, such as the RefId reset, are not undone here.
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub
#End Region

End Class
