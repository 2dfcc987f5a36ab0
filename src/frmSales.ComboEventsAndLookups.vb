' Event handlers and lookup loaders for the sales entry form. They re-price or re-tax grid rows,
' pull a delivery note or sales order into the form, match a party from a typed mobile number,
' cancel a saved invoice, export it to PDF and read loyalty-card settings. Lookup tables are
' filled by the DoWork handler into shared DataTables, and the timer later copies them into the
' combos. The flgLedgerLoad, flgSalesManLoad, flgCostCenterLoad and flgCounterLoad flags keep
' those items from being added twice. EditMode separates a saved voucher, whose combo text is
' kept, from a new one, which gets defaults.
Imports System.Drawing.Printing
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Ledger Load "
#End Region
    ''' <summary>
    ''' Opens a search window from the grid. In advanced search without barcode mode, a letter or
    ''' digit typed in column 4 opens item search, seeded with that character. In barcode mode, a
    ''' space typed in column 2 opens batch search.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Try
            If AdvancedSearch = True Then
                If BarCode = False Then
                    If grd.ActiveCell.Col = 4 Then
                        If Char.IsLetterOrDigit(e.KeyChar) Then
                            frmItemSearch.MdiParent = Me.MdiParent
                            frmItemSearch.Search(e.KeyChar, Me, "Sales")
                            frmItemSearch.Show()
                            frmItemSearch.Activate()
                        End If
                    End If
                End If
            End If
            If BarCode = True Then
                If grd.ActiveCell.Col = 2 Then
                    If e.KeyChar = " " Then
                        frmBatchSearch.MdiParent = Me.MdiParent
                        frmBatchSearch.Search(e.KeyChar, Me, "Sales")
                        frmBatchSearch.Show()
                        frmBatchSearch.Activate()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only when GPriceList is set. Each branch visits rows 1 to Rows - 2, so row 0 and the
    ''' last row are skipped: with 5 rows, only rows 1, 2 and 3 are re-priced.
    ''' </summary>
    Private Sub cboPriceList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPriceList.SelectedIndexChanged
        If GPriceList Then
            If BarCode Then
                If cboPriceList.Text = "<NONE>" Then
                    Dim i As Integer
                    For i = 1 To grd.Rows - 2
                        ' "<NONE>" restores the batch's own SRate, looked up by the batch code in
                        ' column 2 with quotes doubled. If no batch matches, the rate stays as it
                        ' was, but Calculation still runs. If several rows match, the last one
                        ' wins.
                        Dim dt As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grd.Cell(i, 2).Text, "'", "''") & "'", False)
                        For Each Dr As DataRow In dt.Rows
                            grd.Cell(i, Rat).Text = Dr.Item("SRate").ToString
                        Next
                        Calculation(i)
                    Next
                Else
                    Dim i As Integer
                    For i = 1 To grd.Rows - 2
                        ' Val turns a blank or non-numeric item id in column 3 into 0. That id and
                        ' the row index are passed on for the chosen price list.
                        Dim Id As Integer = Val(grd.Cell(i, 3).Text)
                        PriceListBatchLoad(i, Id)
                    Next
                End If
            Else
                If cboPriceList.Text = "<NONE>" Then
                    Dim i As Integer
                    For i = 1 To grd.Rows - 2
                        ' Same as the barcode branch, but the rate comes from the item master by
                        ' the item id in column 3.
                        Dim dt As DataTable = obj.GetDataTable("SELECT [SRate] FROM [tblItemMaster] WHERE [ItemID]='" & Replace(grd.Cell(i, 3).Text, "'", "''") & "'", False)
                        For Each Dr As DataRow In dt.Rows
                            grd.Cell(i, Rat).Text = Dr.Item("SRate").ToString
                        Next
                        Calculation(i)
                    Next
                Else
                    Dim i As Integer
                    For i = 1 To grd.Rows - 2
                        Dim Id As Integer = Val(grd.Cell(i, 3).Text)
                        PriceListLoad(i, Id)
                    Next
                End If
            End If

        End If
    End Sub

    Private Sub cboDeliveryNote_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDeliveryNote.SelectedIndexChanged
        If cboDeliveryNote.Text = "<NONE>" Then Exit Sub
        ' The flag is set before LoadData runs. The voucher id and number both come from the
        ' ListItem3 held by the selected entry.
        DNP = True
        LoadData(CType(cboDeliveryNote.SelectedItem, ListItem3).VchId)
        lblDeliveryNoteNo.Text = CType(cboDeliveryNote.SelectedItem, ListItem3).VchNo
    End Sub

    Private Sub cboSalesOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSalesOrder.SelectedIndexChanged
        If cboSalesOrder.Text = "<NONE>" Then Exit Sub
        ' Mirrors the delivery note handler, but sets SOP and fills the sales order number label.
        SOP = True
        LoadData(CType(cboSalesOrder.SelectedItem, ListItem3).VchId)
        lblSalesOrderNo.Text = CType(cboSalesOrder.SelectedItem, ListItem3).VchNo
    End Sub

    Private Sub txtMobileNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobileNo.KeyPress
        ' KeyPress fires before the key reaches Text, so the query appends e.KeyChar to get the
        ' full number. A lookup needs 9 characters already typed: after "987654321", pressing '0'
        ' searches for "9876543210".
        If txtMobileNo.Text.Trim = "" Then Exit Sub
        If txtMobileNo.Text.Length < 9 Then
            Exit Sub
        End If
        Dim dt As DataTable = obj.GetDataTable("SELECT [LedgerID],[LedgerName],[AliasName] FROM [tblLedger] WHERE [MobileNo]='" & Replace(txtMobileNo.Text & e.KeyChar, "'", "''") & "'", False)
        For Each Dr As DataRow In dt.Rows
            ' If several ledgers share the number, the last row's name is left in cboParty.
            cboParty.Text = Dr.Item("LedgerName").ToString
        Next
    End Sub

    ''' <summary>
    ''' Cancels only a saved Sales voucher, and only after the permission check, a non-zero RefId
    ''' and a Yes answer.
    ''' </summary>
    Private Sub CancelToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelToolStripButton.Click
        Try
            If EditMode = True Then
                If CheckPermission(VchType, Permission.Cancel) = False Then Exit Sub
                Dim InvNo As String = txtInvNo.Text
                If RefId = 0 Then Exit Sub
                If ParentVoucher = "Sales" Then
                    If MsgBox("Are you sure want to Cancel the Invoice", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                    Dim flag As Boolean = False
                    ' flag becomes True if any of the three statements affects zero rows. The log
                    ' entry and the success message appear only when all three changed at least
                    ' one row.
                    If obj.ExecuteQuery("UPDATE [tblSales] SET [Cancelled] = 'True' WHERE [InvId] = " & RefId) = 0 Then flag = True
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefId]=" & RefId) = 0 Then flag = True
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType & "' AND [VchId]=" & RefId) = 0 Then flag = True
                    If flag = False Then
                        obj.Log("CANCEL", VchType & " VchNo: " & InvNo)
                        MsgBox("Cancelled your sales Invoice")
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' interval counts ticks. Loaders are tried at ticks 1, 3, 5, 10, 20, 40 and 55, and the timer
    ''' stops at tick 60.
    ''' </summary>
    Private Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer.Tick
        interval += 1
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = 10 Or interval = 20 Or interval = 40 Or interval = 55 Then
            ' A loader runs only once its table has rows, so a table still empty at one tick is
            ' picked up at a later one.
            If dtLedger.Rows.Count > 0 Then LedgerLoad()
            If dtSalesMan.Rows.Count > 0 Then SalesManLoad()
            If dtCostCenter.Rows.Count > 0 Then CostCenterLoad()
            If dtCounter.Rows.Count > 0 Then CounterLoad()
        End If
        If interval = 60 Then timer.Stop()
    End Sub

    ''' <summary>
    ''' Fills the shared tables and touches no controls; the timer's loaders read them afterwards.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        dtLedger = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [CS]='True'")
        dtCostCenter = SQL.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]")
        dtCounter = SQL.GetDataTable("SELECT [CounterID],[Counter] FROM [tblCounter]")
        dtBankList = SQL.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroupID]=16")
    End Sub

    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        ' When the background load finishes, each installed printer name is added to cboPrinter.
        For Each Printer As String In PrinterSettings.InstalledPrinters
            cboPrinter.Items.Add(Printer)
        Next
    End Sub

    ''' <summary>
    ''' Items are added only while the flag is False. The flag is set only when the table has rows,
    ''' so a call on an empty table adds nothing and leaves the next call free to fill the combo.
    ''' Reassigning the current text lets it match the newly added items.
    ''' </summary>
    Public Sub LedgerLoad()
        If flgLedgerLoad = False Then
            For Each DRow As DataRow In dtLedger.Rows
                cboParty.Items.Add(New ValueDescriptionPair(DRow.Item("LedgerID").ToString, DRow.Item("LedgerName").ToString))
            Next
        End If
        If dtLedger.Rows.Count > 0 Then
            flgLedgerLoad = True
            Dim Txt As String = cboParty.Text
            If Txt.Trim <> "" Then
                cboParty.Text = Txt
            End If
        End If
    End Sub
    ''' <summary>
    ''' In edit mode the salesman already shown is kept. For a new voucher the first entry is
    ''' selected, then replaced by the per-company registry default when one is stored.
    ''' </summary>
    Public Sub SalesManLoad()
        If flgSalesManLoad = False Then
            For Each DRow As DataRow In dtSalesMan.Rows
                cboSalesMan.Items.Add(New ValueDescriptionPair(DRow.Item("EmpID").ToString, DRow.Item("EmpCode").ToString))
            Next
        End If
        If dtSalesMan.Rows.Count > 0 Then
            flgSalesManLoad = True
            If EditMode = True Then
                Dim Txt As String = cboSalesMan.Text
                If Txt.Trim <> "" Then
                    cboSalesMan.Text = Txt
                End If
            Else
                ' SelectedIndex = 0 is safe to set here because the table has rows, so the first
                ' pass added at least one item.
                cboSalesMan.SelectedIndex = 0
                Dim DefSM As String = GetRegValue("SalesWindow_" & GCompanyCode, "SalesMan")
                If DefSM <> "" Then cboSalesMan.Text = DefSM
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects the first cost center only when the text is blank, then always sets the text to
    ''' CostCenter.
    ''' </summary>
    Public Sub CostCenterLoad()
        If flgCostCenterLoad = False Then
            For Each DRow As DataRow In dtCostCenter.Rows
                cboCostCenter.Items.Add(New ValueDescriptionPair(DRow.Item("CostCenterID").ToString, DRow.Item("CostCenter").ToString))
            Next
        End If
        If dtCostCenter.Rows.Count > 0 Then
            flgCostCenterLoad = True
            If cboCostCenter.Text = "" Then cboCostCenter.SelectedIndex = 0
            cboCostCenter.Text = CostCenter
        End If
    End Sub
    Public Sub CounterLoad()
        If flgCounterLoad = False Then
            For Each DRow As DataRow In dtCounter.Rows
                cboCounter.Items.Add(New ValueDescriptionPair(DRow.Item("CounterID").ToString, DRow.Item("Counter").ToString))
            Next
        End If
        If dtCounter.Rows.Count > 0 Then
            flgCounterLoad = True
            If EditMode = True Then
                Dim Txt As String = cboCounter.Text
                If Txt.Trim <> "" Then
                    cboCounter.Text = Txt
                End If
            Else
                cboCounter.SelectedIndex = 0
                ' This registry key has no company code, unlike the salesman default.
                Dim DefC As String = GetRegValue("SalesWindow", "Counter")
                If DefC <> "" Then cboCounter.Text = DefC
                'Shop Counter Allocate
                If GCounter Then cboCounter.Text = GCounterName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecking zeroes the tax column on rows 1 to Rows - 2. Checking reloads each item's VAT by
    ''' the id in column 3. Either way, each row is recalculated.
    ''' </summary>
    Private Sub chkTax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTax.CheckedChanged
        gbMode.Enabled = chkTax.Checked
        Dim i As Integer
        For i = 1 To grd.Rows - 2
            If Not chkTax.Checked Then
                grd.Cell(i, TPer).Text = 0
            Else
                Dim ds As New DataSet
                Dim str As String = "SELECT [VAT] FROM [tblItemMaster] WHERE  [tblItemMaster].[ItemID]=" & Val(grd.Cell(i, 3).Text)
                ds = obj.ExcuteSelectQuery(str, False)
                For Each row As DataRow In ds.Tables(0).Rows
                    grd.Cell(i, TPer).Text = row.Item("VAT").ToString
                Next
            End If
            Calculation(i)
        Next
    End Sub

    Private Sub PDFToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDFToolStripButton.Click
        If EditMode = True Then
            ' lblTotal.Tag is compared with the displayed total. Any numeric difference means
            ' unsaved changes, and export is refused.
            If Val(lblTotal.Tag) <> Val(lblTotal.Text) Then
                MsgBox("Bill Amount Changed;Please Save the Bill")
                Exit Sub
            End If
            ' The OS check guards the "Microsoft Print to PDF" printer name passed to every print
            ' form.
            If My.Computer.Info.OSFullName.Contains("Microsoft Windows 10") Or My.Computer.Info.OSFullName.Contains("Microsoft Windows 11") Then
                Try
                    ' The scheme checks are separate If blocks, so a scheme not listed here
                    ' exports nothing. Inside each block, the local obj hides the form-level obj.
                    If cboPrintScheme.Text = "STANDARD" Then
                        Dim obj As New frmSTDPrint
                        obj.LoadWindow(Me, "STANDARD", "Microsoft Print to PDF")
                        obj.Print()

                        ' DoEvents lets pending messages run before the print form is disposed.
                        Application.DoEvents()
                        obj.Dispose()
                    End If
                    If cboPrintScheme.Text = "RETAIL" Then
                        Dim obj As New frmSTDPrint
                        obj.LoadWindow(Me, "RETAIL", "Microsoft Print to PDF")
                        obj.Print()
                        Application.DoEvents()
                        obj.Dispose()
                    End If
                    If cboPrintScheme.Text = "Thermal Print" Then
                        Dim obj As New frmRollPrint
                        obj.LoadWindow(Me, "ThermalWSPrint", "Microsoft Print to PDF")
                        obj.Print()
                        Application.DoEvents()
                        obj.Dispose()
                    End If
                    If cboPrintScheme.Text = "POS Print" Then
                        Dim obj As New frmPOSPrint
                        obj.LoadWindow(Me, "POSPrint", "Microsoft Print to PDF")
                        obj.Print()
                        Application.DoEvents()
                        obj.Dispose()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information)
                End Try
            Else
                MsgBox("This feature only available in windows 10 or Higher")
            End If
        End If
    End Sub

    Private Sub cboCardScheme_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCardScheme.SelectedIndexChanged
        If cboCardScheme.Text = "<NONE>" Then Exit Sub
        If GLoyaltyCard = True Then
            ' The selected ValueDescriptionPair's Value is joined into the query unquoted as
            ' CardId. If no card row comes back, SalesValue, TargetPoint and PointDiscount keep
            ' their earlier values.
            Dim dtsch As DataTable = obj.GetDataTable("SELECT [CardID],[CardScheme],[StartDate],[EndDate],[SalesValue],[TargetPoint],[Discount] FROM [tblLoyaltyCard] WHERE [CardId]=" & CType(cboCardScheme.SelectedItem, ValueDescriptionPair).Value, False)
            For Each drs As DataRow In dtsch.Rows
                SalesValue = drs.Item("SalesValue").ToString
                TargetPoint = drs.Item("TargetPoint").ToString
                PointDiscount = drs.Item("Discount").ToString
            Next
        End If
    End Sub

End Class
