' Runs the purchase voucher form's lookups and combo events: it jumps to a voucher by number,
' fills a grid row from a batch code, loads party details with pending receipt notes and purchase
' orders, and recalculates item rows when the tax type or invoice discount changes. bw_DoWork
' fetches the ledger, salesman and cost-center tables in the background. LedgerLoad, SalesManLoad
' and CostCenterLoad then copy those tables into their combos, called from drop-down events and
' from timer ticks. The flgLedgerLoad, flgSalesManLoad and flgCostCenterLoad flags keep each combo
' from being filled twice. Row-wide changes loop rows 1 to Rows-2, so the last grid row stays the
' empty entry row.
Imports System.Drawing.Printing
Imports FlexCell
Imports Microsoft.Win32
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wired to KeyUp despite its name. On Enter it scans dtVoucher for a VchNo matching the typed
    ''' text, ignoring case. RowIndex counts the rows passed before the match, so a match in the
    ''' third row gives 2. That position is stored in Me.RowIndex before LoadData opens the voucher
    ''' in edit mode.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Return Then
            Dim ID, RowIndex As Integer
            ID = 0 : RowIndex = 0
            For Each dRow As DataRow In dtVoucher.Rows
                If dRow("VchNo").ToString.ToUpper = txt.Text.ToUpper Then ID = dRow("VchID") : Exit For
                RowIndex += 1
            Next
            ' If no row matches, ID stays 0 and the form is left as it was.
            If ID Then Me.RowIndex = RowIndex : EditMode = True : RefID = ID : LoadData(ID)
        End If
    End Sub
    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub
    ''' <summary>
    ''' Fills the active grid row from the batch whose code equals BatchCode. Only service items are
    ''' searched for Service vouchers and only stock items otherwise. Single quotes in the code are
    ''' doubled so the SQL literal stays intact. Each returned row writes into the same active row,
    ''' so with several matches the last one wins.
    ''' </summary>
    Public Sub BatchSearchLoad(ByVal BatchCode As String)
        Dim ItemType As String = "STOCK ITEM"
        If VchType = "Service" Then ItemType = "SERVICE"
        Dim dtSearch As New DataSet
        Dim strQuery As String = ""
        Dim ItemID As Integer
        strQuery = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode]," & _
                 "[tblItemMaster].[ItemName],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblBatch].[ExpDate],[tblItemMaster].[PIncl]  ,[tblItemMaster].[VAT]," & _
                 "[tblItemMaster].[PVAT],[tblItemMaster].[Description],[tblItemMaster].[Expiry],[tblItemMaster].[BarCodeType]  " & _
                 "FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[ItemType]='" & ItemType & "' AND [tblBatch].[BatchCode]='" & Replace(BatchCode, "'", "''") & "'"

        dtSearch = obj.ExcuteSelectQuery(strQuery, False)
        For Each drSearch As DataRow In dtSearch.Tables(0).Rows
            ItemID = drSearch.Item("ItemID").ToString
            grd.Cell(grd.ActiveCell.Row, 1).Text = ItemID
            If AdvancedSearch = True Then grd.Cell(grd.ActiveCell.Row, 2).Text = drSearch.Item("ItemCode").ToString
            grd.Cell(grd.ActiveCell.Row, 3).Text = drSearch.Item("ItemName").ToString
            grd.Cell(grd.ActiveCell.Row, 16).Text = drSearch.Item("MRP").ToString
            grd.Cell(grd.ActiveCell.Row, PRat).Text = drSearch.Item("PRate").ToString
            grd.Cell(grd.ActiveCell.Row, CRat).Text = drSearch.Item("CRate").ToString
            grd.Cell(grd.ActiveCell.Row, Rat).Text = drSearch.Item("SRate").ToString
            grd.Cell(grd.ActiveCell.Row, PInc).Text = drSearch.Item("PIncl").ToString
            grd.Cell(grd.ActiveCell.Row, Exp).Text = drSearch.Item("Expiry").ToString
            ' Tax percent is taken from the item's PVAT only when the tax type is VAT; otherwise
            ' the TPer cell keeps its current value.
            If cboTaxType.Text = "VAT" Then grd.Cell(grd.ActiveCell.Row, TPer).Text = drSearch.Item("PVAT").ToString
            grd.Cell(grd.ActiveCell.Row, 5).Text = drSearch.Item("BatchId").ToString
            grd.Cell(grd.ActiveCell.Row, BCT).Text = drSearch.Item("BarCodeType").ToString
            ' For items with System barcodes, NBc is set to "True". The column 6 combo is refilled
            ' with every batch code of that item, sorted, so the user can pick another batch.
            If drSearch.Item("BarCodeType") = "System" Then
                grd.Cell(grd.ActiveCell.Row, NBc).Text = "True"
                Dim dtBatch As DataSet = obj.ExcuteSelectQuery("SELECT [BatchCode] FROM [tblBatch] WHERE [ItemID]=" & ItemID & " ORDER BY [BatchCode]", False)
                grd.ComboBox(6).Items.Clear()
                For Each drbatch As DataRow In dtBatch.Tables(0).Rows
                    grd.ComboBox(6).Items.Add(drbatch.Item("BatchCode").ToString)
                Next
            End If
            grd.Cell(grd.ActiveCell.Row, 6).Text = drSearch.Item("BatchCode").ToString
            ' Filling the last row appends a new blank row, which keeps an entry row at the
            ' bottom. Focus then moves to column 8.
            If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            grd.Cell(grd.ActiveCell.Row, 8).SetFocus()
            ' Stock on hand is the sum of QtyIN minus QtyOut over the item's whole stock history.
            lblSOH.Text = obj.QOH("SELECT SUM([QtyIN]- [QtyOut]) AS Balance FROM [tblStockHistory] WHERE [ItemId]=" & ItemID)
        Next
    End Sub
    ''' <summary>
    ''' Double-clicking the item-name column opens the item form as an MDI child for the item ID
    ''' held in column 1. A row with no item (ID 0) is ignored.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        If grd.ActiveCell.Col = INa Then
            Dim ItemId As Integer
            ItemId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            If ItemId = 0 Then Exit Sub
            With frmItem
                .LoadWindow(True, ItemId, True, Me)
                .MdiParent = frmMain
                .Show()
                .Activate()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Reads the selected party's GSTIN, credit limit and credit days, then refreshes the
    ''' pending-document lists and the ledger balance. The cast assumes the selected item is a
    ''' ValueDescriptionPair.
    ''' </summary>
    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged
        Dim strQuery As String
        strQuery = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type]," & _
                    "[OpBalance],[CreditLimit],[CreditDays],[Address],[TaxRegNo],[State] FROM [tblLedger] WHERE [LedgerID]=" & DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value
        Dim dsCost As DataSet = obj.ExcuteSelectQuery(strQuery, False)
        For Each drCost As DataRow In dsCost.Tables(0).Rows
            PartyGSTIN = drCost.Item("TaxRegNo").ToString
            CreditLimit = Val(drCost.Item("CreditLimit"))
            CreditDays = Val(drCost.Item("CreditDays"))
        Next
        ' Unprocessed receipt notes for this party are listed only while DNP is false. DNP is set
        ' when a note is loaded, so loading a note does not rebuild this list. "<NONE>" with value
        ' 0 is always added first and selected, and the note handler skips it. RefVch ends up
        ' holding the VchType of the last note listed.
        If GNoteProcessing Then
            If DNP = False Then
                Dim dtReceiptNotes As DataTable
                strQuery = "SELECT [VchId],[VchNo],[VchDate],[VchType] FROM [tblPurchase] WHERE [Processed]='False'" & _
                            " AND [ParentVoucher]='ReceiptNote' AND [LedgerId]=" & DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value
                dtReceiptNotes = obj.GetDataTable(strQuery, False)
                cboReceiptNote.Items.Clear()
                cboReceiptNote.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each dr As DataRow In dtReceiptNotes.Rows
                    cboReceiptNote.Items.Add(New ValueDescriptionPair(dr("VchId").ToString, "Vch No :" & dr("VchNo").ToString & " Date :" & Convert.ToDateTime(dr("VchDate")).ToString("dd-MMM-yyyy")))
                    RefVch = dr("VchType").ToString
                Next
                cboReceiptNote.SelectedIndex = 0
            End If
        End If
        ' Works the same way for unprocessed purchase orders, guarded by SOP instead of DNP.
        If GOrderProcessing Then
            If SOP = False Then
                Dim dtOrders As DataTable
                strQuery = "SELECT [VchId],[VchNo],[VchDate],[VchType] FROM [tblPurchase] WHERE [Processed]='False'" & _
                            " AND [ParentVoucher]='PurchaseOrder' AND [LedgerId]=" & DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value
                dtOrders = obj.GetDataTable(strQuery, False)
                cboPurchaseOrder.Items.Clear()
                cboPurchaseOrder.Items.Add(New ValueDescriptionPair("0", "<NONE>"))
                For Each dr As DataRow In dtOrders.Rows
                    cboPurchaseOrder.Items.Add(New ValueDescriptionPair(dr("VchId").ToString, "Vch No :" & dr("VchNo").ToString & " Date :" & Convert.ToDateTime(dr("VchDate")).ToString("dd-MMM-yyyy")))
                    RefVch = dr("VchType").ToString
                Next
                cboPurchaseOrder.SelectedIndex = 0
            End If
        End If
        Dim Balance As Double
        ' Balance is debits minus credits for this ledger from the financial-year start to the
        ' login date. For example, 1500 in debits and 2000 in credits gives -500, shown as "500.00
        ' Cr". A zero balance leaves the label blank.
        Balance = obj.GetAmount("SELECT SUM([AmountD])- SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value & " AND [TrDate] BETWEEN '" & FyStartDate & "' AND '" & LoginDate & "'")

        If Balance > 0 Then
            lblLedgerBalance.Text = Math.Abs(Balance).ToString("0.00") & " Dr"
        ElseIf Balance < 0 Then
            lblLedgerBalance.Text = Math.Abs(Balance).ToString("0.00") & " Cr"
        Else
            lblLedgerBalance.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Resets the item-code and item-name column widths to 200 and 150. It saves them under a
    ''' registry key that includes VchType, so each voucher type keeps its own layout. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            grd.Column(ICo).Width = 200
            SetRegValue("PurchaseWindow_" & VchType, "ICo", grd.Column(ICo).Width)
            grd.Column(INa).Width = 150
            SetRegValue("PurchaseWindow_" & VchType, "INa", grd.Column(INa).Width)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub bwTSL_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwTSL.DoWork
        TSLAutoSync()
    End Sub
    ''' <summary>
    ''' With advanced search on, a letter or digit typed in column 2 opens item search, seeded with
    ''' that character. With BarCode also on, a space in column 2 opens batch search instead. Any
    ''' key in column 4 opens the serial number window with that key. Errors are ignored.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Try
            If AdvancedSearch Then
                If grd.ActiveCell.Col = 2 Then
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        If e.KeyChar <> " " Then
                            With frmItemSearch
                                .MdiParent = Me.MdiParent
                                .Search(e.KeyChar, Me, "Purchase")
                                .Show()
                                .Activate()
                            End With
                        End If
                    End If
                End If
                If BarCode Then
                    If grd.ActiveCell.Col = 2 Then
                        If e.KeyChar = " " Then
                            With frmBatchSearch
                                .MdiParent = Me.MdiParent
                                .Search(e.KeyChar, Me, "Purchase")
                                .Show()
                                .Activate()
                            End With
                        End If
                    End If
                End If
            End If
            If grd.ActiveCell.Col = 4 Then
                With frmSerialNo
                    .MdiParent = Me.MdiParent
                    .LoadWindow(Me, e.KeyChar)
                    .Show()
                    .Activate()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reapplies the tax percent on each item row and recalculates the row. The percent is 0 for
    ''' "&lt;NONE&gt;" and otherwise the item's PVAT. If the item lookup returns no row, the cell
    ''' keeps its old value.
    ''' </summary>
    Private Sub cboTaxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxType.SelectedIndexChanged
        Dim i As Integer
        For i = 1 To grd.Rows - 2
            If cboTaxType.Text = "<NONE>" Then
                grd.Cell(i, TPer).Text = 0
            Else
                Dim dtVAT As DataTable = obj.GetDataTable("SELECT [PVAT] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(i, 1).Text), False)
                For Each drVAT As DataRow In dtVAT.Rows
                    grd.Cell(i, TPer).Text = drVAT("PVAT").ToString
                Next
            End If
            Calculation(i)
        Next
    End Sub
    ''' <summary>
    ''' Stores the barcode printer combo's text under the PurchaseWindow settings.
    ''' </summary>
    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        SaveSetting("TPV", "PurchaseWindow", "Printer", cboBarcodePrinter.Text)
    End Sub
    ''' <summary>
    ''' Stores the barcode auto-print checkbox state under the PurchaseWindow settings.
    ''' </summary>
    Private Sub chkAutoPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoPrint.CheckedChanged
        SaveSetting("TPV", "PurchaseWindow", "AutoPrint", chkBarcodePrint.Checked)
    End Sub
    ''' <summary>
    ''' A real order selection sets SOP, so later party changes do not rebuild the order list, and
    ''' then loads that order's voucher into the form.
    ''' </summary>
    Private Sub cboPurchaseOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPurchaseOrder.SelectedIndexChanged
        If cboPurchaseOrder.Text = "<NONE>" Then Exit Sub
        SOP = True
        LoadData(DirectCast(cboPurchaseOrder.SelectedItem, ValueDescriptionPair).Value)
    End Sub
    ''' <summary>
    ''' A real receipt-note selection sets DNP, so the note list is not rebuilt, and then loads the
    ''' note's voucher.
    ''' </summary>
    Private Sub cboReceiptNote_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReceiptNote.SelectedIndexChanged
        If cboReceiptNote.Text = "<NONE>" Then Exit Sub
        DNP = True
        LoadData(DirectCast(cboReceiptNote.SelectedItem, ValueDescriptionPair).Value)
    End Sub
    ''' <summary>
    ''' Fills the shared tables that the three Load methods read: salesmen, ledgers in the SUPPLIER
    ''' group or flagged CS, and cost centers. Printer names are added through Invoke because the
    ''' combo belongs to the UI thread.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        dtLedger = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='SUPPLIER' OR [CS]='True'")
        dtCostCenter = SQL.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]")

        For Each PrinterName As String In PrinterSettings.InstalledPrinters
            cboBarcodePrinter.Invoke(Sub() cboBarcodePrinter.Items.Add(PrinterName))
        Next

    End Sub
    ''' <summary>
    ''' Any worker error is read and discarded. When e.Error is Nothing, the access throws and is
    ''' caught.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim str As String = e.Error.Message
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds each ledger to cboParty once. The flag is set only after dtLedger has rows, so a call
    ''' made before the background load finishes adds nothing and can be retried. The current text
    ''' is reassigned so it can match an item that is now present.
    ''' </summary>
    Public Sub LedgerLoad()
        If Not flgLedgerLoad Then
            For Each dRow As DataRow In dtLedger.Rows
                cboParty.Items.Add(New ValueDescriptionPair(dRow("LedgerID").ToString, dRow("LedgerName").ToString))
            Next
        End If
        If dtLedger.Rows.Count > 0 Then
            flgLedgerLoad = True
            Dim str As String = cboParty.Text
            If Not str.Trim = "" Then cboParty.Text = str
        End If
    End Sub
    ''' <summary>
    ''' In edit mode the existing salesman text is kept. For a new voucher the first salesman is
    ''' selected, then replaced by the one saved in the registry for the company code, if any.
    ''' </summary>
    Public Sub SalesManLoad()
        If Not flgSalesManLoad Then
            For Each dRow As DataRow In dtSalesMan.Rows
                cboSalesMan.Items.Add(New ValueDescriptionPair(dRow("EmpID").ToString, dRow("EmpCode").ToString))
            Next
        End If
        If dtSalesMan.Rows.Count > 0 Then
            flgSalesManLoad = True
            If EditMode Then
                Dim str As String = cboSalesMan.Text
                If Not str.Trim = "" Then cboSalesMan.Text = str
            Else
                cboSalesMan.SelectedIndex = 0
                Dim str As String
                str = GetRegValue("PurchaseWindow_" & GCompanyCode, "SalesMan")
                If str <> "" Then cboSalesMan.Text = str
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects the first cost center when the combo is blank, then sets its text to CostCenter.
    ''' </summary>
    Public Sub CostCenterLoad()
        If Not flgCostCenterLoad Then
            For Each dRow As DataRow In dtCostCenter.Rows
                cboCostCenter.Items.Add(New ValueDescriptionPair(dRow("CostCenterID").ToString, dRow("CostCenter").ToString))
            Next
        End If
        If dtCostCenter.Rows.Count > 0 Then
            flgCostCenterLoad = True
            If cboCostCenter.Text = "" Then cboCostCenter.SelectedIndex = 0
            cboCostCenter.Text = CostCenter
        End If
    End Sub
    Private Sub cboParty_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParty.DropDown
        LedgerLoad()
    End Sub
    Private Sub cboSalesMan_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSalesMan.DropDown
        SalesManLoad()
    End Sub
    ''' <summary>
    ''' Counts ticks and retries the loads on ticks 1, 3, 5, 10, 20, 40 and 55, skipping any table
    ''' that is still empty. The timer stops at tick 60.
    ''' </summary>
    Private Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer.Tick
        interval += 1
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = 10 Or interval = 20 Or interval = 40 Or interval = 55 Then
            If dtLedger.Rows.Count > 0 Then LedgerLoad()
            If dtSalesMan.Rows.Count > 0 Then SalesManLoad()
            If dtCostCenter.Rows.Count > 0 Then CostCenterLoad()
        End If
        If interval = 60 Then timer.Stop()
    End Sub
    ''' <summary>
    ''' Shows or hides the three rate-per columns together and saves the choice to the registry.
    ''' </summary>
    Private Sub chkRatePerCal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRatePerCal.CheckedChanged
        grd.Column(SRP).Visible = chkRatePerCal.Checked
        grd.Column(MEP).Visible = chkRatePerCal.Checked
        grd.Column(SMP).Visible = chkRatePerCal.Checked
        SetRegValue("PurchaseWindow", "RatePerCal", chkRatePerCal.Checked)
    End Sub
    ''' <summary>
    ''' Turns the invoice discount amount into a percent of gross, so 50 on a gross of 1000 gives
    ''' 5.00. That percent is applied to every item row's DisPer and each row is recalculated. A
    ''' zero gross exits first to avoid dividing by zero.
    ''' </summary>
    Private Sub txtInvDiscount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDiscount.KeyUp
        If Val(lblGrossAmt.Text) = 0 Then Exit Sub
        Dim Per As Double
        Per = Math.Round(Val(txtInvDiscount.Text) * 100 / Val(lblGrossAmt.Text), 2).ToString("0.00")
        txtInvDisPer.Text = Per
        Dim r As Integer
        For r = 1 To grd.Rows - 2
            grd.Cell(r, DisPer).Text = Per
            Calculation(r)
        Next
    End Sub
    ''' <summary>
    ''' Works the other way round: 5 percent of a 1000 gross gives an amount of 50.00. The percent
    ''' is then applied to every item row and each row is recalculated.
    ''' </summary>
    Private Sub txtInvDisPer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDisPer.KeyUp
        txtInvDiscount.Text = Math.Round(Val(lblGrossAmt.Text) * Val(txtInvDisPer.Text) / 100, 2).ToString("0.00")
        Dim r As Integer
        For r = 1 To grd.Rows - 2
            grd.Cell(r, DisPer).Text = Val(txtInvDisPer.Text)
            Calculation(r)
        Next
    End Sub
    ''' <summary>
    ''' On entry, a zero value shows as blank, and any other value loses its formatting, so "12.50"
    ''' becomes "12.5".
    ''' </summary>
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostFactor.Enter, txtInvDiscount.Enter, txtInvDisPer.Enter, txtDiscount.Enter, txtDiscountPer.Enter, txtOtherExpense.Enter, txtFreightCharge.Enter, txtRoundOff.Enter
        With DirectCast(sender, TextBox)
            If Val(.Text) = 0 Then
                .Text = ""
            Else
                .Text = Val(.Text)
            End If
        End With
    End Sub
    ''' <summary>
    ''' On leaving, the value is rounded to GCurrencyRound decimals and formatted with FixCFormat,
    ''' so a blank field becomes a formatted zero.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostFactor.Leave, txtInvDiscount.Leave, txtInvDisPer.Leave, txtDiscount.Leave, txtDiscountPer.Leave, txtOtherExpense.Leave, txtFreightCharge.Leave, txtRoundOff.Leave
        Dim txt As TextBox = DirectCast(sender, TextBox)
        txt.Text = Math.Round(Val(txt.Text), GCurrencyRound).ToString(FixCFormat)
    End Sub
End Class
