' Supports a vehicle job card form: picking and editing the customer, finding and stepping through
' saved job cards, turning a typed batch code into a filled grid row, and exporting or printing
' the current card. Batch entry starts in the grid's column 2, either typed or chosen through the
' batch search window. BachLoad then fills the row, appends a blank row, shows stock on hand, and
' may hand the row to frmBatchRate, which reports back through BatchRateLoad. The Prev, Next and
' job card number handlers share RowIndex over dtVoucher with EditMode and RefId. Most handlers
' skip work while iLoad is set.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.OleDb
Imports System.ServiceProcess
Imports System.Drawing.Printing
Imports FlexCell
#End Region
Partial Public Class frmJobCard
    Inherits System.Windows.Forms.Form

#Region "Integer"
#End Region

#Region "String"
#End Region

#Region "Boolean"
#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' F3 opens the customer window with no record selected, and F4 opens it on the selected
    ''' customer. Both pass cboParty so that window can refresh the combo.
    ''' </summary>
    Private Sub cboParty_KeyDown(sender As Object, e As KeyEventArgs) Handles cboParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            Using frm As New frmParty
                frm.LoadWindow("Customer", False, 0, True, cboParty)
                frm.ShowDialog()
            End Using
        End If
        If e.KeyCode = Keys.F4 Then
            cboParty.DroppedDown = False
            Dim Party As Integer = 0
            ' If the typed text matches no list item, SelectedItem is Nothing and the cast fails.
            ' The error is swallowed and Party stays 0, so F4 then opens nothing.
            Try
                If cboParty.Text <> "" Then
                    Party = CType(cboParty.SelectedItem, ValueDescriptionPair).Value
                End If
            Catch ex As Exception

            End Try
            If Party <> 0 Then
                Using frm As New frmParty
                    frm.LoadWindow("Customer", True, Party, True, cboParty)
                    frm.ShowDialog()
                End Using
            End If
        End If

        ' Focus goes to the last grid row, which is kept blank for entry. In barcode mode it lands
        ' on column 2, where BachLoad reads the batch code. Otherwise it lands on column 4, the
        ' item code column.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If BarCode Then

                grd.Cell(grd.Rows - 1, 2).SetFocus()
            Else
                grd.Cell(grd.Rows - 1, 4).SetFocus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyPress fires before the key reaches the text box, so the number is built from the current
    ''' text plus e.KeyChar. The lookup starts only once nine characters are already present, that
    ''' is from the tenth keystroke on. When several ledgers share the number, the last row returned
    ''' sets the party text.
    ''' </summary>
    Private Sub txtMobileNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMobileNo.KeyPress
        If txtMobileNo.Text.Trim = "" Then Exit Sub
        If txtMobileNo.Text.Length < 9 Then Exit Sub
        Dim dt As DataTable = obj.GetDataTable("SELECT [LedgerID],[LedgerName],[AliasName] FROM [tblLedger] WHERE [MobileNo]='" & (txtMobileNo.Text & e.KeyChar).Replace("'", "''") & "'", False)
        For Each dr As DataRow In dt.Rows
            cboParty.Text = dr(1).ToString
        Next
    End Sub

    ''' <summary>
    ''' LIKE '%…%' matches any job card whose registration contains the typed text. Id ends up as
    ''' the JCId of the last row returned, or stays 0 when nothing matches, and LoadData is called
    ''' either way.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim Id As Integer = 0
        Dim dt As DataTable = obj.GetDataTable("SELECT [JCId] FROM [tblJobCard] WHERE [RegistrationNo] LIKE '%" & txtRegistrationNo.Text.Replace("'", "''") & "%'", False)
        For Each dr As DataRow In dt.Rows
            Id = CType(dr("JCId"), Integer)
        Next
        LoadData(Id, False)
    End Sub
    Private Sub cboCostCenter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCostCenter.SelectedIndexChanged
        ccc += 1
    End Sub
    ''' <summary>
    ''' Recalculates rows 1 to Rows-2, skipping header row 0 and the blank trailing row. For
    ''' example, with Rows = 5 it recalculates rows 1, 2 and 3.
    ''' </summary>
    Private Sub cboTaxMode_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim n As Integer = grd.Rows - 2
        For i As Integer = 1 To n
            Calculation(i)
        Next
    End Sub
    ''' <summary>
    ''' Export works only for a saved card (EditMode). The report titles are cleared first so
    ''' repeated exports do not stack headings: company name first, then the form caption.
    ''' </summary>
    Private Sub ExcelToolStripButton_Click(sender As Object, e As EventArgs) Handles ExcelToolStripButton.Click
        Try
            If EditMode Then
                Dim fs As New SaveFileDialog()
                fs.Filter = "Excel files (*.XLS)|*.xls"
                fs.FileName = VchName
                If fs.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim tou As String = fs.FileName
                    grd.ReportTitles.Clear()
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(GCompanyName, New System.Drawing.Font("Georgia", 20, System.Drawing.FontStyle.Bold), System.Windows.Forms.HorizontalAlignment.Center, System.Drawing.Color.Black, True, 0))
                    grd.ReportTitles.Add(New FlexCell.ReportTitle(Me.Text, New System.Drawing.Font("Times New Roman", 12, System.Drawing.FontStyle.Bold), System.Windows.Forms.HorizontalAlignment.Center, System.Drawing.Color.Black, True, BCT))
                    grd.ExportToExcel(tou, True, True)
                End If
            Else
                MsgBox("Please Save the Bill")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Row 0 is the header. Any edit in column 2, the batch code, runs BachLoad on the active row
    ''' unless data is being loaded.
    ''' </summary>
    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        If e.Row = 0 Then Exit Sub
        If iLoad Then Exit Sub
        If e.Col = 2 Then
            Dim PreBatch As String = grd.Cell(e.Row, 2).Text
            Dim Batch As String = grd.Cell(e.Row, 2).Text
            BachLoad(Batch)
        End If

    End Sub

    ''' <summary>
    ''' Writes the chosen code into the batch code column of the active row.
    ''' </summary>
    Public Sub BatchSearchLoad(BatchCode As String)
        grd.Cell(grd.ActiveCell.Row, 2).Text = BatchCode
    End Sub

    ''' <summary>
    ''' With MultiBatchRate set, the chosen MRP is written into column 7 first. The lookup below
    ''' then uses that column's value.
    ''' </summary>
    Public Sub BatchRateLoad(_SRate As Double, _MRP As Double, _SOH As Double, _index As Integer, _ExpDate As String, _Size As String)
        If MultiBatchRate Then grd.Cell(_index, 7).Text = _MRP
        Dim MrpValue As Double = Val(grd.Cell(_index, 7).Text)
        ' The MRP is formatted with "R" and the invariant culture so the SQL literal always uses a
        ' dot. For example, 12.5 becomes "12.5" even where the locale writes "12,5". Only inbound
        ' voucher types are read, in StockHisId order.
        Dim dt As DataTable = obj.GetDataTable("Select [PRate],[CRate],[SRate] FROM [tblStockHistory] WHERE ([ParentVoucher]='Purchase' OR [ParentVoucher]='Opening' OR [ParentVoucher]='OpeningStock' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND [BatchCode]='" & grd.Cell(_index, 2).Text.Replace("'", "''") & "' AND [MRP]=" & MrpValue.ToString("R", Globalization.CultureInfo.InvariantCulture) & " ORDER BY [StockHisId]", False)
        ' Each returned row overwrites the sale, cost and purchase rate cells, so the row with the
        ' highest StockHisId supplies the final rates.
        For Each dr As DataRow In dt.Rows
            If MultiBatchRate Then grd.Cell(_index, Rat).Text = dr(2).ToString
            If MultiBatchRate Then grd.Cell(_index, 8).Text = dr(1).ToString
            If MultiBatchRate Then grd.Cell(_index, PRat).Text = dr(0).ToString
        Next
        If GExpiry Then grd.Cell(_index, EXD).Text = _ExpDate
        lblSOH.Text = _SOH
        Calculation(_index)
    End Sub
    ''' <summary>
    ''' Works on the active row, not on a row passed in, so callers must leave the intended row
    ''' active.
    ''' </summary>
    Public Sub BachLoad(BatchCode As String)
        If BatchCode.Trim = "" Then Exit Sub
        Dim row As Integer = grd.ActiveCell.Row
        Dim ds As New DataSet
        Dim i As Integer
        Dim ExpDate As String = ""
        Dim ItemId As Integer
        Dim blnOK As Boolean

        ' Joins the batch to its item master row on ItemID. Item Active is aliased as iActive so
        ' it does not clash with batch Active.
        Dim Query As String = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[CategoryID],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblBatch].[ExpDate],[tblItemMaster].[SIncl]  ,[tblItemMaster].[Description],[tblItemMaster].[Expiry],[tblBatch].[Size],[tblItemMaster].[ItemType],[tblItemMaster].[VAT],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblItemMaster].[CRatio],[tblItemMaster].[SRate1],[tblItemMaster].[MRP1],[tblItemMaster].[blnSU],[tblBatch].[Active],[tblItemMaster].[Active] AS [iActive],[tblItemMaster].[DiscountPer],[tblItemMaster].[LooseItem],[tblItemMaster].[ParentID],[tblItemMaster].[PCS],[tblItemMaster].[MnfID],[tblItemMaster].[Mnf],[tblItemMaster].[ROL] FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[BatchCode]='" & BatchCode.Replace("'", "''") & "'"
        ds = obj.ExcuteSelectQuery(Query, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            ' A deactivated batch or item shows a message and leaves the whole method before any
            ' cell of that row is written.
            If dr("Active").ToString <> "True" Then MsgBox("This Batch is deactivated") : Exit Sub
            If dr("iActive").ToString <> "True" Then MsgBox("This Item is deactivated") : Exit Sub
            ItemId = Val(dr("ItemID"))
            grd.Cell(row, 1).Text = dr("BatchId").ToString
            grd.Cell(row, 3).Text = dr("ItemID").ToString
            grd.Cell(row, 4).Text = dr("ItemCode").ToString
            grd.Cell(row, 5).Text = dr("ItemName").ToString
            grd.Cell(row, 7).Text = dr("MRP").ToString
            grd.Cell(row, PRat).Text = dr("PRate").ToString
            grd.Cell(row, Rat).Text = dr("SRate").ToString
            grd.Cell(row, 8).Text = dr("CRate").ToString
            grd.Cell(row, BCT).Text = dr("BatchType").ToString
            grd.Cell(row, Des).Text = dr("Description").ToString
            grd.Cell(row, Exp).Text = dr("Expiry").ToString
            grd.Cell(row, Unt).Text = dr("Unit").ToString
            grd.Cell(row, ItTp).Text = dr("ItemType").ToString
            Dim Mnf As Integer = Val(dr("MnfID"))
            Dim Cat As Integer = Val(dr("CategoryID"))

            If GExpiry Then ExpDate = dr("ExpDate").ToString
            ' The quantity in column 9 is set to 1 before the row is calculated.
            grd.Cell(row, 9).Text = 1

            i = row
            ' When the filled row is the last one, a new row is appended, so the grid always ends
            ' with a blank entry row where focus then moves.
            If row = grd.Rows - 1 Then
                grd.Rows = grd.Rows + 1
            End If
            Calculation(row)
            grd.Cell(grd.Rows - 1, 0).SetFocus()

            Dim MBR As String = ""
            ' For MNF batches under MultiBatchRate, stock is counted only for this MRP. With
            ' GSize, it is also counted only for this size.
            If MultiBatchRate And dr("BatchType").ToString = "MNF" Then
                MBR = " AND [MRP]=" & Convert.ToString(dr("MRP"), Globalization.CultureInfo.InvariantCulture)
            End If
            Dim Size As String = ""
            If GSize Then
                Size = " AND [Size]='" & dr("Size").ToString.Replace("'", "''") & "'"
            End If
            ' Balance is inward minus outward quantity, plus free inward minus free outward, for
            ' the selected cost center. The result is rounded to GQtyRound places and formatted
            ' with FixQFormat.
            Dim Stock As String = "SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [BatchCode]='" & BatchCode.Replace("'", "''") & "'" & MBR & Size
            lblSOH.Text = Math.Round(obj.QOH(Stock), GQtyRound).ToString(FixQFormat)
            grd.Cell(row, SOH).Text = lblSOH.Text

            ' blnOK records that at least one batch row was found. It gates the follow-up steps so
            ' an unknown code changes nothing more.
            blnOK = True
            If dr("Expiry").ToString = "False" Then
                grd.Cell(row, EXD).Locked = True
            End If
        Next
        If blnOK And Not iLoad Then

            ' Counts the distinct MNF MRP and expiry combinations in this cost center, leaving out
            ' rows flagged deActMBR. More than one combination opens frmBatchRate for row i.
            ' Exactly one writes the expiry directly.
            If MultiBatchRate Or GExpiry Then
                Dim PRT As String = ""
                If MultiBatchRate Then
                    PRT = ",[MRP]"
                End If
                ' This local EXD string hides the form-level EXD used above. In this block the
                ' expiry cell is therefore addressed as column 17.
                Dim EXD As String = ""
                If GExpiry Then
                    EXD = ",[ExpDate]"
                End If
                Query = "SELECT DISTINCT [BatchCode]" & PRT & EXD & " FROM [tblStockHistory] WHERE [BatchCode]='" & BatchCode.Replace("'", "''") & "' AND [BatchType]='MNF' AND ([deActMBR] IS NULL OR [deActMBR]='False') AND [CostCenterId]=" & CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " GROUP BY [BatchCode]" & PRT & EXD
                Dim dt As DataTable = obj.GetDataTable(Query, False)
                If dt.Rows.Count > 1 Then
                    frmBatchRate.Search(Me, i)
                    frmBatchRate.LoadWindow(BatchCode)
                    frmBatchRate.MdiParent = Me.MdiParent
                    frmBatchRate.Show()
                    frmBatchRate.Activate()
                Else
                    If GExpiry Then
                        grd.Cell(i, 17).Text = ExpDate
                    End If
                End If
            End If

            ' Fills the grid's combo box at index 6 with the serial numbers of this item and batch
            ' whose inward quantity still exceeds outward, so sold-out serials are not offered.
            If GSerialNo Then
                Dim SlNo As DataSet = obj.ExcuteSelectQuery("SELECT DISTINCT [SerialNo] FROM [tblStockHistory] WHERE [ItemId]=" & ItemId & " AND [BatchCode]='" & BatchCode.Replace("'", "''") & "'  GROUP BY [SerialNo] HAVING SUM([QtyIN]-[QtyOut])>0", False)
                grd.ComboBox(6).Items.Clear()
                For Each dr As DataRow In SlNo.Tables(0).Rows
                    grd.ComboBox(6).Items.Add(dr("SerialNo").ToString)
                Next
            End If
        End If
    End Sub

    Private Sub cboPrinter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrinter.SelectedIndexChanged
        ' SaveSetting stores the printer name in the per-user registry area under application
        ' "TPG", section "SalesWindow".
        SaveSetting("TPG", "SalesWindow", "Printer", cboPrinter.Text)
    End Sub
    ''' <summary>
    ''' EditMode is recomputed after the move. Stepping back from the last index therefore ends in
    ''' edit mode unless the list has a single row.
    ''' </summary>
    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)

            LoadData(txt.Tag, False)
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    ''' <summary>
    ''' Reaching the last index turns EditMode off and calls NewEntry. For example, with 5 rows,
    ''' moving from index 3 to 4 loads that card and then NewEntry runs.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)

            LoadData(txt.Tag, False)
        End If
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            NewEntry()
        Else
            EditMode = True
        End If
    End Sub

    ''' <summary>
    ''' Wired to KeyUp. The typed number is matched against JCNo without regard to case. Index
    ''' counts the rows before the match, so it becomes the new RowIndex. With no match, VoucherId
    ''' stays 0 and nothing is loaded.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim VoucherId As Integer = 0
            Dim Index As Integer = 0
            For Each dr As DataRow In dtVoucher.Rows
                If dr("JCNo").ToString.ToUpper = txt.Text.ToUpper Then
                    VoucherId = dr("JCId")
                    Exit For
                End If
                Index += 1
            Next
            If VoucherId <> 0 Then
                RowIndex = Index
                EditMode = True
                RefId = VoucherId

                LoadData(VoucherId, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Outside barcode mode with AdvancedSearch on, a letter or digit typed in the item code column
    ''' opens the item search seeded with that character. In barcode mode, a space in the batch
    ''' column opens the batch search. Any exception here is swallowed.
    ''' </summary>
    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As KeyPressEventArgs) Handles grd.KeyPress
        Try
            If AdvancedSearch Then
                If Not BarCode Then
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
            If BarCode Then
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
    ''' Counts ticks and stops the timer on the sixtieth tick.
    ''' </summary>
    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        interval += 1
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = 10 Or interval = 20 Or interval = 40 Or interval = 55 Then

        End If
        If interval = 60 Then
            timer.Stop()
        End If
    End Sub
    ''' <summary>
    ''' AccessControl marshals itself to the form's thread. Each printer name is added through
    ''' Invoke so the combo box is only touched on its owning thread.
    ''' </summary>
    Private Sub bw_DoWork(sender As Object, e As DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
        For Each Printers In PrinterSettings.InstalledPrinters
            Dim fPrinter As String = CType(Printers, String)
            Me.Invoke(Sub() cboPrinter.Items.Add(fPrinter))
        Next

    End Sub

    Private Sub bw_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted

    End Sub

    ''' <summary>
    ''' PDF output needs a saved card whose stored total in lblTotal.Tag still equals the displayed
    ''' total. It also needs Windows 10 or 11, where the "Microsoft Print to PDF" printer used below
    ''' is present.
    ''' </summary>
    Private Sub PDFToolStripButton_Click(sender As Object, e As EventArgs) Handles PDFToolStripButton.Click
        If EditMode Then
            If Val(lblTotal.Tag) = Val(lblTotal.Text) Then
                If My.Computer.Info.OSFullName.Contains("Microsoft Windows 10") Or My.Computer.Info.OSFullName.Contains("Microsoft Windows 11") Then
                    Try

                        If cboPrintScheme.Text = "STANDARD" Then
                            Dim objPrint As New frmJCSTDPrint
                            objPrint.LoadWindow(Me, "STANDARD", "Microsoft Print to PDF", False, "")
                            objPrint.Print()
                            ' DoEvents lets pending window messages from printing run before the
                            ' print form is disposed.
                            System.Windows.Forms.Application.DoEvents()
                            objPrint.Dispose()
                        End If

                        If cboPrintScheme.Text = "POS Print" Then
                            Dim objPrint As New frmPOSPrint
                            objPrint.LoadWindow(Me, "POSPrint", "Microsoft Print to PDF")
                            objPrint.Print()
                            System.Windows.Forms.Application.DoEvents()
                            objPrint.Dispose()
                        End If

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Information)
                    End Try
                Else
                    MsgBox("This feature only available in windows 10 or Higher")
                End If
            Else
                MsgBox("Bill Amount Changed;Please Save the Bill")
            End If
        Else
            MsgBox("Please Save the Bill")
        End If
    End Sub

    ''' <summary>
    ''' Re-invokes itself on the UI thread when called from another thread, because it fills combo
    ''' boxes.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            ' Active employees with designation SALES MAN fill both the service advisor and the
            ' technician lists, and the first entry is preselected in each.
            Dim dtTechnician As DataTable = obj.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN' AND [Active]='True' ORDER BY [EmpID]", False)

            For Each dr As DataRow In dtTechnician.Rows
                cboServiceAdvisor.Items.Add(New ValueDescriptionPair(dr("EmpID").ToString, dr("EmpCode").ToString))
                cboTechnician.Items.Add(New ValueDescriptionPair(dr("EmpID").ToString, dr("EmpCode").ToString))
            Next
            If cboServiceAdvisor.Items.Count > 0 Then cboServiceAdvisor.SelectedIndex = 0
            If cboTechnician.Items.Count > 0 Then cboTechnician.SelectedIndex = 0
            ' Customers are ledgers in the CUSTOMER group or flagged CS.
            Dim dtParty As DataTable = obj.GetDataTable("SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [AccountGroup]='CUSTOMER' OR [CS]='True'", False)

            For Each dr As DataRow In dtParty.Rows
                cboParty.Items.Add(New ValueDescriptionPair(dr("LedgerID").ToString, dr("LedgerName").ToString))
            Next
            If dtParty.Rows.Count > 0 Then
                ' The existing text is assigned again now that the items exist, so the combo can
                ' match it against the loaded list.
                Dim LedgerName As String = cboParty.Text
                If LedgerName.Trim <> "" Then cboParty.Text = LedgerName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ignored during loading. Otherwise the selected ledger's address, mobile number and tax
    ''' number are copied into the form, and the tax number is kept in PartyGSTIN.
    ''' </summary>
    Private Sub cboParty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParty.SelectedIndexChanged
        If iLoad Then Exit Sub
        If cboParty.SelectedItem Is Nothing Then Exit Sub
        Dim Query As String = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays],[DiscountPer],[Address],[MobileNo],[TaxRegNo],[State],[PriceList]  FROM [tblLedger] WHERE [LedgerID]=" & CType(cboParty.SelectedItem, ValueDescriptionPair).Value
        Dim ds As DataSet = obj.ExcuteSelectQuery(Query, False)

        For Each dr As DataRow In ds.Tables(0).Rows
            PartyGSTIN = dr("TaxRegNo").ToString
            ' The discount is overwritten only when the ledger has a nonzero one. A discount
            ' already typed stays for parties without their own.
            If Val(dr("DiscountPer")) <> 0 Then
                txtDisPer.Text = Val(dr("DiscountPer"))
            End If
            txtAddress.Text = dr("Address").ToString
            txtMobileNo.Text = dr("MobileNo").ToString
            txtPartyGSTIN.Text = dr("TaxRegNo").ToString
        Next
    End Sub
End Class
