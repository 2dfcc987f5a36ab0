' Event handlers for the stock journal form, covering five areas. The user can step back through
' vouchers with the previous button or jump to one by typing its number. A background worker loads
' the party, salesman and cost-center lists into tables, and the combos are filled from those
' tables on dropdown or on a few timer ticks. Window preferences are saved and restored per
' voucher type through the registry helpers. Print, preview and print design go to one of four
' scheme forms, and only when the parent voucher is a sales or purchase return. Invoice-level
' discount edits are pushed into every item row, and each row is then recalculated.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FlexCell

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form

    'user defined variable
    'table for Voucher load

    'columns

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click

        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If

        ' Only steps back when not already on the first row. Column 0 of dtVoucher is the voucher
        ' id and column 1 the voucher number. For example, RowIndex 3 becomes 2, row 2's number is
        ' shown and its id drives RefID and LoadData.
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dtVoucher.Rows(RowIndex)(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex)(0).ToString
            RefID = Val(txt.Tag)
            LoadData(txt.Tag)
        End If

        ' Recomputed after the move, so the last row of dtVoucher always ends in non-edit mode and
        ' any other row in edit mode.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub txt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim i As Integer = 0
            Dim r As Integer = 0
            ' Case-insensitive linear search on VchNo. r counts the rows before the match, so it
            ' becomes the RowIndex that btnPrev later steps back from.
            For Each row As DataRow In dtVoucher.Rows

                If row("VchNo").ToString.ToUpper = txt.Text.ToUpper Then
                    i = row("VchId")
                    Exit For
                End If
                r = r + 1
            Next

            ' The Integer id is tested as a Boolean, so no match (i still 0) loads nothing. A
            ' voucher whose VchId is 0 would also be ignored.
            If i Then
                RowIndex = r
                EditMode = True
                RefID = i
                LoadData(i)
            End If
        End If
    End Sub

    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        ' Restores the item code and item name column widths and persists them at once, so
        ' GetWindow reopens with these widths.
        grd.Column(ICo).Width = 200
        SetRegValue("StockJournalWindow_" + VchType, "ICo", grd.Column(ICo).Width)
        grd.Column(INa).Width = 150
        SetRegValue("StockJournalWindow_" + VchType, "INa", grd.Column(INa).Width)
    End Sub

    Private Sub cboParty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged
        ' Only TaxRegNo is used from this lookup. If no ledger row matches, PartyGSTIN keeps its
        ' previous value.
        Dim strQuery As String = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[Address],[TaxRegNo],[State] " &
        " FROM [tblLedger] WHERE [LedgerID]=" & Val(DirectCast(cboParty.SelectedItem, ValueDescriptionPair).Value)
        Dim ds As DataSet = obj.ExcuteSelectQuery(strQuery, False)
        For Each row As DataRow In ds.Tables(0).Rows
            PartyGSTIN = row("TaxRegNo").ToString
        Next
    End Sub

    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        ' Any exception here is swallowed so a keystroke never breaks grid entry. The two checks
        ' are independent: with advanced search on, a letter or digit typed in column 4 opens item
        ' search seeded with that character. In barcode mode, a space typed in column 2 opens
        ' batch search.
        Try
            If AdvancedSearch Then
                If grd.ActiveCell.Col = 4 Then
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        frmItemSearch.MdiParent = Me.MdiParent
                        frmItemSearch.Search(e.KeyChar, Me, "StockJournal")
                        frmItemSearch.Show()
                        frmItemSearch.Activate()
                    End If
                End If
            End If
            If BarCode Then
                If grd.ActiveCell.Col = 2 Then
                    If e.KeyChar = " " Then
                        frmBatchSearch.MdiParent = Me.MdiParent
                        frmBatchSearch.Search(e.KeyChar, Me, "StockJournal")
                        frmBatchSearch.Show()
                        frmBatchSearch.Activate()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bwTSL_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwTSL.DoWork
        TSLAutoSync()
    End Sub

    Private Sub cboTaxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxType.SelectedIndexChanged

        ' Rows 1 to Rows-2 skip the header row and the last grid row. Column 3 holds the item id,
        ' and each row is recalculated after its tax percent changes.
        For r As Integer = 1 To grd.Rows - 2
            ' With "<NONE>" every row's tax percent becomes 0. Otherwise it is reloaded from the
            ' item master's VAT, and a row whose id finds no item keeps its old percent.
            If cboTaxType.Text = "<NONE>" Then
                grd.Cell(r, TPer).Text = 0
            Else
                Dim dt As DataTable = obj.GetDataTable("SELECT [VAT] FROM [tblItemMaster] WHERE [ItemID]=" & Val(grd.Cell(r, 3).Text), False)
                For Each row As DataRow In dt.Rows
                    grd.Cell(r, TPer).Text = row("VAT").ToString
                Next
            End If

            Calculation(r)
        Next
    End Sub

    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        ' Double-clicking the item name opens that item's master window. Rows with no item id in
        ' column 3 are ignored.
        If grd.ActiveCell.Col = INa Then
            Dim itemId As Integer
            itemId = Val(grd.Cell(grd.ActiveCell.Row, 3).Text)
            If itemId = 0 Then Exit Sub
            frmItem.LoadWindow(True, itemId, True, Me)
            frmItem.MdiParent = frmMain
            frmItem.Show()
            frmItem.Activate()
        End If
    End Sub

    Private Sub btnRateAutoCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRateAutoCal.Click
        ' Toggles the flag and shows or hides the SRP column and column 16 together.
        If RatePerCal = True Then
            RatePerCal = False
        Else
            RatePerCal = True
        End If

        grd.Column(SRP).Visible = RatePerCal
        grd.Column(16).Visible = RatePerCal
    End Sub

    Private Sub frmStockJournal_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' In barcode mode, reactivating the form puts the cursor in column 2 of the last grid row,
        ' ready for the next scan.
        If BarCode Then
            grd.Cell(grd.Rows - 1, 2).SetFocus()
        End If
    End Sub

    Private Sub bw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork

        ' Runs on the worker thread, so it only fills the DataTables and leaves combo filling to
        ' LedgerLoad, SalesManLoad and CostCenterLoad on the UI thread.
        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        dtCostCenter = SQL.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]")

        ' Sales returns list customers and everything else lists suppliers. Ledgers with CS set to
        ' 'True' appear in both.
        If ParentVoucher = "SalesReturn" Then
            dtLedger = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [CS]='True'")
        Else
            dtLedger = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='SUPPLIER' OR [CS]='True'")
        End If

        For Each sPrinter As String In Printing.PrinterSettings.InstalledPrinters
            ' Each printer name is added through Invoke because cboPrinter belongs to the UI
            ' thread.
            cboPrinter.Invoke(Sub() cboPrinter.Items.Add(sPrinter))
        Next
    End Sub

    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            ' Worker failures surface only as a message box, and the lookup tables may then be
            ' incomplete.
            If e.Error IsNot Nothing Then
                MsgBox(e.Error.Message)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub LedgerLoad()
        ' The flag keeps items from being added twice. It is set only once the table has rows, so
        ' a call made before any rows arrive can retry later.
        If (Not flgLedgerLoad) Then
            For Each row As DataRow In dtLedger.Rows
                cboParty.Items.Add(New ValueDescriptionPair(row("LedgerID").ToString, row("LedgerName").ToString))
            Next
        End If

        If dtLedger.Rows.Count > 0 Then
            flgLedgerLoad = True
            Dim s As String = cboParty.Text
            ' Reassigning the existing text after the items exist lets a name that was typed or
            ' restored earlier select its matching entry.
            If s.Trim <> "" Then cboParty.Text = s
        End If
    End Sub

    Public Sub SalesManLoad()
        If (Not flgSalesManLoad) Then
            For Each row As DataRow In dtSalesMan.Rows
                cboSalesMan.Items.Add(New ValueDescriptionPair(row("EmpID").ToString, row("EmpCode").ToString))
            Next
        End If

        If dtSalesMan.Rows.Count > 0 Then
            flgSalesManLoad = True

            ' An edited voucher keeps the salesman already shown. A new voucher selects the first
            ' entry, then the last salesman saved by SaveWindow if one exists.
            If EditMode Then
                Dim s As String = cboSalesMan.Text
                If s.Trim <> "" Then
                    cboSalesMan.Text = s
                End If
            Else
                cboSalesMan.SelectedIndex = 0
                Dim s As String = GetRegValue("StockJournalWindow", "SalesMan")
                If s <> "" Then
                    cboSalesMan.Text = s
                End If
            End If
        End If

    End Sub

    Public Sub CostCenterLoad()
        If (Not flgCostCenterLoad) Then
            For Each row As DataRow In dtCostCenter.Rows
                cboCostCenter.Items.Add(New ValueDescriptionPair(row("CostCenterID").ToString, row("CostCenter").ToString))
            Next
        End If

        If dtCostCenter.Rows.Count > 0 Then
            flgCostCenterLoad = True
            ' Selects the first cost center when none is shown, then applies the CostCenter value.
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

    Private Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer.Tick
        ' Counts timer ticks. On the listed tick counts the three loaders are called, so the
        ' combos fill once the background worker has produced rows. The loaders' flags make repeat
        ' calls just reapply the shown text.
        interval = interval + 1

        If interval = 1 Or interval = 3 Or interval = 5 Or interval = FreeOut Or interval = DisPer Or interval = 40 Or interval = 55 Then
            If (dtLedger.Rows.Count > 0) Then LedgerLoad()
            If (dtSalesMan.Rows.Count > 0) Then SalesManLoad()
            If (dtCostCenter.Rows.Count > 0) Then CostCenterLoad()
        End If

        ' After 60 ticks the polling stops for good, and any later filling happens only through
        ' the dropdown handlers.
        If interval = 60 Then
            timer.Stop()
        End If
    End Sub

    Public Sub SaveWindow()
        Try
            ' All settings are keyed by voucher type except SalesMan, which is shared by every
            ' stock journal type. Save errors are ignored.
            SetRegValue("StockJournalWindow_" + VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("StockJournalWindow_" + VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("StockJournalWindow_" + VchType, "Printer", cboPrinter.Text)
            SetRegValue("StockJournalWindow", "SalesMan", cboSalesMan.Text)
            SetRegValue("StockJournalWindow_" + VchType, "ICo", grd.Column(ICo).Width)
            SetRegValue("StockJournalWindow_" + VchType, "INa", grd.Column(INa).Width)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub GetWindow()
        Dim tmp As String = ""
        Try
            ' An empty registry value leaves the control's default. Stored Boolean text is
            ' converted back on assignment.
            tmp = GetRegValue("StockJournalWindow_" + VchType, "AutoPrint")
            If tmp <> "" Then chkAutoPrint.Checked = tmp

            tmp = GetRegValue("StockJournalWindow_" + VchType, "PrintPreview")
            If tmp <> "" Then chkPrintPreview.Checked = tmp

            tmp = GetRegValue("StockJournalWindow_" + VchType, "Printer")
            If tmp <> "" Then cboPrinter.Text = tmp

            tmp = GetRegValue("StockJournalWindow", "SalesMan")
            If tmp <> "" Then cboSalesMan.Text = tmp

            ' Widths are read last. If a width value is missing and the conversion throws, Catch
            ' ends the method after the earlier settings have already been applied.
            grd.Column(ICo).Width = GetRegValue("StockJournalWindow_" + VchType, "ICo")
            grd.Column(INa).Width = GetRegValue("StockJournalWindow_" + VchType, "INa")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnPrintDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDesign.Click

        ' Print design is offered only for return vouchers. The chosen scheme is saved as the
        ' current scheme for this voucher type before its designer form opens.
        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
            SetSettings(VchType + "_CURRENT PRINTSCHEME", cboPrintScheme.Text)
            ' Each of the four scheme names opens its own print form, and any other scheme text
            ' does nothing.
            If cboPrintScheme.Text = "STANDARD" Then
                frmSTDPrint.MdiParent = frmMain
                frmSTDPrint.LoadWindow(Me, "STANDARD", "")
                frmSTDPrint.Show()
                frmSTDPrint.Activate()
            End If

            If cboPrintScheme.Text = "Thermal Print" Then
                frmRollPrint.MdiParent = frmMain
                frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
                frmRollPrint.Show()
                frmRollPrint.Activate()
            End If

            If cboPrintScheme.Text = "POS Print" Then
                frmPOSPrint.MdiParent = frmMain
                frmPOSPrint.LoadWindow(Me, "POSPrint", "")
                frmPOSPrint.Show()
                frmPOSPrint.Activate()
            End If

            If cboPrintScheme.Text = "Line Print" Then
                frmLinePrint.MdiParent = frmMain
                frmLinePrint.LoadWindow(Me)
                frmLinePrint.Show()
                frmLinePrint.Activate()
            End If
        End If

    End Sub

    Private Sub Print(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Public Sub Print()

        ' A fresh print form is created for each print and loaded from this form. DoEvents lets
        ' pending window messages run before that form is disposed.
        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
            If cboPrintScheme.Text = "STANDARD" Then
                Dim fObj As New frmSTDPrint
                fObj.LoadWindow(Me, "STANDARD", "")
                fObj.Print()
                Windows.Forms.Application.DoEvents()
                fObj.Dispose()
            End If

            If cboPrintScheme.Text = "Thermal Print" Then
                Dim fObj As New frmRollPrint
                fObj.LoadWindow(Me, "ThermalWSPrint", "")
                fObj.Print()
                Windows.Forms.Application.DoEvents()
                fObj.Dispose()
            End If

            If cboPrintScheme.Text = "POS Print" Then
                Dim fObj As New frmPOSPrint
                fObj.LoadWindow(Me, "POSPrint", "")
                fObj.Print()
                Windows.Forms.Application.DoEvents()
                fObj.Dispose()
            End If

            If cboPrintScheme.Text = "Line Print" Then
                Dim fObj As New frmLinePrint
                fObj.LoadWindow(Me)
                fObj.Print()
                Windows.Forms.Application.DoEvents()
                fObj.Dispose()
            End If
        End If
    End Sub

    Private Sub PrintPreview(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub

    Public Sub PrintPreview()

        ' Mirrors Print but calls PrintPreview. Line Print only shows a message because it has no
        ' preview.
        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
            If cboPrintScheme.Text = "STANDARD" Then
                Dim fObj As New frmSTDPrint
                fObj.LoadWindow(Me, "STANDARD", "")
                fObj.PrintPreview()
                Windows.Forms.Application.DoEvents()
                fObj.Dispose()
            End If

            If cboPrintScheme.Text = "Thermal Print" Then
                Dim fObj As New frmRollPrint
                fObj.LoadWindow(Me, "ThermalWSPrint", "")
                fObj.PrintPreview()
                Windows.Forms.Application.DoEvents()
                fObj.Dispose()
            End If

            If cboPrintScheme.Text = "POS Print" Then
                Dim fObj As New frmPOSPrint
                fObj.LoadWindow(Me, "POSPrint", "")
                fObj.PrintPreview()
                Windows.Forms.Application.DoEvents()
                fObj.Dispose()
            End If

            If cboPrintScheme.Text = "Line Print" Then
                MsgBox("Line Print has no Preview available")
            End If
        End If

    End Sub

    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvDisPer.Enter, txtInvDiscount.Enter, txtOtherExpense.Enter, txtRoundOff.Enter, txtDiscountPer.Enter, txtDiscount.Enter
        ' Shared by the six amount and percent boxes. On entry a zero value is cleared for typing,
        ' and any other value is reduced to its plain number.
        Dim txt As TextBox = DirectCast(sender, TextBox)
        If Val(txt.Text) = 0 Then
            txt.Text = ""
        Else
            txt.Text = Val(txt.Text)
        End If
    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvDisPer.Leave, txtInvDiscount.Leave, txtOtherExpense.Leave, txtRoundOff.Leave, txtDiscountPer.Leave, txtDiscount.Leave
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ' On leaving, the value is rounded to GCurrencyRound decimal places and shown in
        ' FixCFormat.
        txt.Text = Math.Round(Val(txt.Text), GCurrencyRound).ToString(FixCFormat)
    End Sub

    Private Sub txtInvDiscount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDiscount.KeyUp
        Dim dblDisPer As Double = 0
        ' The typed discount amount is turned into a percent of the gross amount: 50 on a gross of
        ' 1000 gives 5.00. A zero gross leaves the percent at 0.
        If Val(lblGrossAmt.Text) <> 0 Then dblDisPer = Math.Round(((Val(txtInvDiscount.Text) * 100) / Val(lblGrossAmt.Text)), 2).ToString("0.00")
        txtInvDisPer.Text = dblDisPer
        ' The same percent is written into every item row's discount percent column, and each row
        ' is recalculated, so the invoice discount is spread evenly across all items.
        For r As Integer = 1 To grd.Rows - 2
            grd.Cell(r, DisPer).Text = dblDisPer
            Calculation(r)
        Next
    End Sub

    Private Sub txtInvDisPer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDisPer.KeyUp
        ' The reverse of the amount handler: 5 percent of a gross of 1000 gives an amount of
        ' 50.00. Every item row then gets the typed percent and is recalculated.
        txtInvDiscount.Text = Math.Round(((Val(lblGrossAmt.Text) * Val(txtInvDisPer.Text)) / 100), 2).ToString("0.00")
        For r As Integer = 1 To grd.Rows - 2
            grd.Cell(r, DisPer).Text = Val(txtInvDisPer.Text)
            Calculation(r)
        Next
    End Sub

End Class
