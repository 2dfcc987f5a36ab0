' Opens the record selected in the grid in its own editing form, choosing the form from the node
' selected in the tree view. The id comes from column 1 of the grid's active row and is stored in
' RefId before the target form's LoadWindow receives it. Master records are matched by node text.
' They are either shown modally, after which the grid is refilled, or shown as MDI children of
' frmMain. Vouchers are matched by node tag and each gets a new form instance. Both matches run
' one after the other inside a single Try, and any exception raised there ends in a message box.
Partial Public Class frmEditWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs trvMain to have a selected node; if SelectedNode is Nothing, reading its Text throws,
    ''' and the Catch below turns that into a message. The method returns without opening anything
    ''' when the id cell yields 0.
    ''' </summary>
    Public Sub ShowWindow()
        Try
            ' The first dispatch compares the node's visible text, so a caption that differs from
            ' these strings matches nothing. There is no Case Else, so an unmatched text falls
            ' through to the tag dispatch below.
            Select Case trvMain.SelectedNode.Text
                Case "Category"
                    ' Val reads the leading number of column 1 of the active row, so "27" and "27
                    ' kg" both give 27, while an empty or non-numeric cell gives 0, which the next
                    ' line treats as no record. RefId is assigned rather than declared in this
                    ' method, so the id stays set after the call returns.
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' LoadWindow runs before the form is displayed so it opens already filled with
                    ' record RefId; the same True, RefId, False, Nothing argument pattern recurs
                    ' for several master forms below.
                    frmCategory.LoadWindow(True, RefId, False, Nothing)
                    ' ShowDialog blocks until the user closes the form, so the Dispose and
                    ' FillGrid lines after it run only once editing is finished.
                    frmCategory.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so its
                    ' resources are released explicitly here before control returns to the grid.
                    frmCategory.Dispose()

                    ' FillGrid reloads the list after the dialog has closed, so changes saved in
                    ' the dialog are visible. The non-modal cases further down do not refill,
                    ' because Show returns at once.
                    FillGrid()
                Case "Manufacturer"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmManufacturer.LoadWindow(True, RefId, False, Nothing)
                    frmManufacturer.ShowDialog()
                    frmManufacturer.Dispose()

                    FillGrid()
                Case "Item"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmItem.LoadWindow(True, RefId, False, Nothing)
                    ' Non-modal path: MdiParent is set before Show so the form opens inside
                    ' frmMain rather than as a separate window, and Activate gives it focus.
                    ' Nothing follows the Show call, so the grid is not refreshed when this form
                    ' is later saved.
                    frmItem.MdiParent = frmMain
                    frmItem.Show()
                    frmItem.Activate()
                Case "Account Group"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Account Group's LoadWindow takes three arguments, one fewer than Category's,
                    ' but it follows the same modal sequence of show, dispose and refill.
                    frmAccountGroup.LoadWindow(True, RefId, False)
                    frmAccountGroup.ShowDialog()
                    frmAccountGroup.Dispose()

                    FillGrid()
                Case "Ledger"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Ledger passes only the flag and the id, the shorter LoadWindow form used by
                    ' most of the later master cases.
                    frmLedger.LoadWindow(True, RefId)
                    frmLedger.MdiParent = frmMain
                    frmLedger.Show()
                    frmLedger.Activate()
                Case "Customer"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Customer and Supplier share frmParty. The two calls differ only in the
                    ' leading string, so frmParty receives the node kind alongside RefId.
                    frmParty.LoadWindow("Customer", True, RefId, False, Nothing)
                    frmParty.MdiParent = frmMain
                    frmParty.Show()
                    frmParty.Activate()
                Case "Supplier"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmParty.LoadWindow("Supplier", True, RefId, False, Nothing)
                    frmParty.MdiParent = frmMain
                    frmParty.Show()
                    frmParty.Activate()
                Case "Area"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmArea.LoadWindow(True, RefId, False, Nothing)
                    frmArea.MdiParent = frmMain
                    frmArea.Show()
                    frmArea.Activate()
                Case "Salesman"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmSalesMan.LoadWindow(True, RefId, False, Nothing)
                    frmSalesMan.MdiParent = frmMain
                    frmSalesMan.Show()
                    frmSalesMan.Activate()
                Case "Voucher Type"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmVchType.LoadWindow(True, RefId)
                    frmVchType.MdiParent = frmMain
                    frmVchType.Show()
                    frmVchType.Activate()
                Case "Employee"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmEmployee.LoadWindow(True, RefId, False, Nothing)
                    frmEmployee.MdiParent = frmMain
                    frmEmployee.Show()
                    frmEmployee.Activate()
                Case "Cost Center"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmCostCenter.LoadWindow(True, RefId)
                    frmCostCenter.MdiParent = frmMain
                    frmCostCenter.Show()
                    frmCostCenter.Activate()
                Case "Counter"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmCounter.LoadWindow(True, RefId)
                    frmCounter.MdiParent = frmMain
                    frmCounter.Show()
                    frmCounter.Activate()
                Case "Unit"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmUnit.LoadWindow(True, RefId)
                    frmUnit.MdiParent = frmMain
                    frmUnit.Show()
                    frmUnit.Activate()
                Case "Size"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmSize.LoadWindow(True, RefId)
                    frmSize.MdiParent = frmMain
                    frmSize.Show()
                    frmSize.Activate()
                Case "Packing"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmPacking.LoadWindow(True, RefId)
                    frmPacking.MdiParent = frmMain
                    frmPacking.Show()
                    frmPacking.Activate()
                Case "Offer"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmOffer.LoadWindow(True, RefId)
                    frmOffer.MdiParent = frmMain
                    frmOffer.Show()
                    frmOffer.Activate()
                Case "Group Item"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmGroupItem.LoadWindow(True, RefId)
                    frmGroupItem.MdiParent = frmMain
                    frmGroupItem.Show()
                    frmGroupItem.Activate()
                Case "Users"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    frmUser.LoadWindow(True, RefId)
                    frmUser.MdiParent = frmMain
                    frmUser.Show()
                    frmUser.Activate()
            End Select

            ' The second dispatch runs even after a master case above has already opened a form,
            ' and it keys on Tag rather than Text. The selected node must carry a non-Nothing Tag
            ' for this line to complete.
            Select Case trvMain.SelectedNode.Tag.ToString
                Case "SalesOrder"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Each voucher case builds a New form, so several vouchers can be open side by
                    ' side, unlike the master forms above, which are referenced by a single name.
                    ' The node's Name and Tag go to LoadWindow with True and RefId, letting one
                    ' class such as frmSales serve Sales Order, Sales, Quotation, Delivery Note
                    ' and Service.
                    Dim frmVoucher As New frmSales

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Sales"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmSales

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "POS"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' BarCode selects the form class. True opens frmBatchPOS, which is given no
                    ' MdiParent and so appears as a top-level window outside frmMain. False opens
                    ' frmPOS as an MDI child.
                    If BarCode = True Then
                        Dim frmVoucher As New frmBatchPOS

                        frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)

                        frmVoucher.Show()
                        frmVoucher.Activate()
                    Else
                        Dim frmVoucher As New frmPOS

                        frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                        frmVoucher.MdiParent = frmMain
                        frmVoucher.Show()
                        frmVoucher.Activate()
                    End If
                Case "Quotation"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmSales

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "SalesReturn"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Sales Return opens in frmStockJournal rather than frmSales. The same class
                    ' also handles Purchase Return and Physical Stock.
                    Dim frmVoucher As New frmStockJournal

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "PurchaseOrder"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' frmPurchase handles Purchase Order, Purchase and Receipt Note. The Name and
                    ' Tag passed to LoadWindow are the only per-case difference in the call.
                    Dim frmVoucher As New frmPurchase

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Purchase"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmPurchase

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "PurchaseReturn"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmStockJournal

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "OpeningStock"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Opening Stock has a class of its own but uses the same four-argument
                    ' LoadWindow call as the other voucher forms.
                    Dim frmVoucher As New frmOpeningStock

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "DeliveryNote"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmSales

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "ReceiptNote"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmPurchase

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Receipt"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' frmAccounts serves Receipt, Payment, Credit Note and Debit Note.
                    Dim frmVoucher As New frmAccounts

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Payment"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmAccounts

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Journal"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Journal and Contra share frmJournal and differ only in the node Name and Tag
                    ' passed in.
                    Dim frmVoucher As New frmJournal

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Contra"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmJournal

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "CreditNote"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmAccounts

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "DebitNote"
                    ' Debit Note is the only case that checks a permission, PartyLedger with
                    ' AddVoucher. It does so before reading the grid, so a user who is refused
                    ' leaves with RefId unchanged.
                    If Not CheckPermission(PermissionType.PartyLedger, Permission.AddVoucher) Then Exit Sub

                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmAccounts

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "PhysicalStock"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmStockJournal

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "StockTransfer"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    ' Stock Transfer, Production, Cash Counter and Job Card each have a dedicated
                    ' form class. They follow the same load, parent, show and activate sequence as
                    ' the shared voucher forms.
                    Dim frmVoucher As New frmStockTransfer

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Production"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmProduction

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "Service"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmSales

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "CashCounter"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmCashCounter

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
                Case "JobCard"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = 0 Then Exit Sub

                    Dim frmVoucher As New frmJobCard

                    frmVoucher.LoadWindow(trvMain.SelectedNode.Name, trvMain.SelectedNode.Tag.ToString, True, RefId)
                    frmVoucher.MdiParent = frmMain
                    frmVoucher.Show()
                    frmVoucher.Activate()
            End Select
        Catch ex As Exception
            ' Any exception from the tree, the grid, the permission check or a form's LoadWindow
            ' ends up here. Its message is shown and the method returns without rethrowing, so the
            ' caller never sees the failure.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
