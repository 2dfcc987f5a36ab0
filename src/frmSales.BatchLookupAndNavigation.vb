' Runs the sales form's item-entry grid and its voucher navigation. A batch code typed or scanned
' into column 2 of grd is read as a plain code, a weighed or counted barcode, or a QR string
' holding several codes, and is passed to BachLoad. BachLoad expands a package into its member
' batches and hands each one to BatchDetailLoad, which fills a row from tblBatch and
' tblItemMaster. BatchDetailLoad then grows the grid and shows stock on hand, and depending on
' mdlMain settings it can open frmBatchRate, apply a price list, update the pole display and list
' the party's past rates. The shared iLoad flag must be set around programmatic writes to grid
' cells so that grd_CellChange and cboParty_SelectedIndexChanged ignore them. Prev/Next and the
' number box move through dtVoucher through RowIndex, EditMode and RefId, and picking a party
' loads its ledger details, balances and open source vouchers.
#Region "Imports"

Imports System.Data.SqlClient
Imports FlexCell
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

#End Region

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form


#Region "Form Events"
    ''' <summary>
    ''' Row 0 is the header row, and iLoad is set while code writes the cell itself, so neither case
    ''' is treated as user input.
    ''' </summary>
    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        If e.Row = 0 Then Exit Sub
        If iLoad Then Exit Sub

        Dim BatchCode As String
        Dim WMFlag As Boolean
        ' Only column 2 (batch code) drives lookups; edits to any other column fall through with
        ' nothing done.
        If e.Col = 2 Then
            'Code for passing batch code
            BatchCode = grd.Cell(e.Row, 2).Text
            Dim Wt As String = "1"
            Dim nBatchCode As String = grd.Cell(e.Row, 2).Text
            ' A fixed-length scale barcode is the prefix, then GWSBatchLength batch characters,
            ' then five quantity digits. With a weight prefix, digits such as 01250 after the
            ' batch become "01.250", which BatchDetailLoad reads with Val as 1.25.
            If BatchCode.Length = GWSBarcodeLength Then
                If BatchCode.Substring(0, GWSPrefixLength) = mdlMain.GWeightPrefix Then
                    WMFlag = True
                    nBatchCode = BatchCode.Substring(mdlMain.GWSPrefixLength, mdlMain.GWSBatchLength)
                    Wt = BatchCode.Substring(mdlMain.GWSPrefixLength + mdlMain.GWSBatchLength, 2) & "." & BatchCode.Substring(mdlMain.GWSPrefixLength + mdlMain.GWSBatchLength + 2, 3)
                    ' The cell is overwritten with just the batch part under iLoad, so this write
                    ' does not re-enter the handler with the shortened code.
                    iLoad = True
                    grd.Cell(e.Row, 2).Text = nBatchCode
                    iLoad = False
                    BachLoad(nBatchCode, WMFlag, Wt)
                End If
                ' With the pieces prefix, the five digits are kept whole as a count: "00003"
                ' becomes a quantity of 3.
                If BatchCode.Substring(0, GWSPrefixLength) = mdlMain.GPcsPrefix Then
                    WMFlag = True
                    nBatchCode = BatchCode.Substring(mdlMain.GWSPrefixLength, mdlMain.GWSBatchLength)
                    Wt = BatchCode.Substring(mdlMain.GWSPrefixLength + mdlMain.GWSBatchLength, 5)
                    iLoad = True
                    grd.Cell(e.Row, 2).Text = nBatchCode
                    iLoad = False
                    BachLoad(nBatchCode, WMFlag, Wt)
                End If
            End If
            'Code for passing batch code from QR Code
            If BatchCode.Length > mdlMain.GWSBarcodeLength Then
                ' A QR string is several codes, each starting with GQRPrefix. For text P+A+P+B,
                ' the Replace gives " A B", dropping the first character gives "A B", and the
                ' split yields A and B, each loaded in turn.
                If BatchCode.Substring(0, 2) = mdlMain.GQRPrefix Then
                    WMFlag = True
                    BatchCode = BatchCode.Replace(mdlMain.GQRPrefix, " ")
                    BatchCode = BatchCode.Substring(1, BatchCode.Length - 1)

                    Dim sQR() As String = BatchCode.Split(" "c)
                    For Each s As String In sQR
                        BatchCode = s
                        ' Inside the QR path the offsets are fixed: three prefix characters, then
                        ' a four-character batch starting at index 3, then the quantity starting
                        ' at index 7.
                        If BatchCode.Substring(0, 3) = mdlMain.GWeightPrefix Then
                            nBatchCode = BatchCode.Substring(3, 4)
                            Wt = BatchCode.Substring(7, 2) & "." & BatchCode.Substring(9, 3)
                        End If
                        If BatchCode.Substring(0, 3) = mdlMain.GPcsPrefix Then
                            nBatchCode = BatchCode.Substring(3, 4)
                            Wt = BatchCode.Substring(7, 5)
                        End If
                        iLoad = True
                        ' Each segment is written to whatever row is active. BatchDetailLoad ends
                        ' by calling SetFocus on the grid's last row, which is what sends the next
                        ' segment to a fresh row.
                        grd.Cell(grd.ActiveCell.Row, 2).Text = nBatchCode
                        iLoad = False
                        BachLoad(nBatchCode, WMFlag, Wt)
                    Next
                End If
            End If
            ' WMFlag stays False when no barcode or QR prefix matched, including a code of the
            ' barcode length with an unknown prefix, so the text is looked up as typed with
            ' quantity "1".
            If WMFlag = False Then
                BachLoad(BatchCode, WMFlag, Wt)
            End If
        End If
    End Sub
#End Region

#Region "Functions"

    ''' <summary>
    ''' This write is not wrapped in iLoad, so grd_CellChange handles it like a typed code and runs
    ''' the full lookup for the active row.
    ''' </summary>
    Public Sub BatchSearchLoad(ByVal BatchCode As String)
        grd.Cell(grd.ActiveCell.Row, 2).Text = BatchCode
    End Sub
    ''' <summary>
    ''' Puts the chosen batch's rate and MRP into row _index only when multi-batch rates are on, and
    ''' its expiry only when expiry tracking is on. The stock figure always goes to lblSOH, and the
    ''' row is then recalculated.
    ''' </summary>
    Public Sub BatchRateLoad(_SRate As Double, _MRP As Double, _SOH As Double, _index As Integer, ByVal _ExpDate As String)
        If mdlMain.MultiBatchRate = True Then grd.Cell(_index, Rat).Text = _SRate
        If mdlMain.MultiBatchRate = True Then grd.Cell(_index, 7).Text = _MRP
        If mdlMain.GExpiry = True Then grd.Cell(_index, EXD).Text = _ExpDate
        lblSOH.Text = _SOH
        Calculation(_index)
    End Sub
    ''' <summary>
    ''' Loads into the active row. When packing is on and the code belongs to an active group item,
    ''' the group's members fill consecutive rows from there instead.
    ''' </summary>
    Public Sub BachLoad(ByVal BatchCode As String, Optional ByVal WMFlag As Boolean = False, Optional ByVal Wt As String = "1")
        If BatchCode.Trim = "" Then Exit Sub
        Dim Index As Integer
        Index = grd.ActiveCell.Row
        If GPacking = True Then
            Dim dtPDet As DataTable
            Dim PackageIndex As Integer
            Dim dr As DataRow
            Dim PackFound As Boolean
            ' If several active groups contain an item with this batch code, the loop keeps the
            ' GroupItemId of the last row returned.
            dtPDet = obj.GetDataTable("SELECT [tblGroupItem].[GroupItemId] FROM [tblGroupItem],[tblItemMaster] WHERE [tblGroupItem].[ItemId]=[tblItemMaster].[ItemId] AND [tblGroupItem].[Active]='True' AND [tblItemMaster].[BatchCode]='" & BatchCode.Replace("'", "''") & "'", False)
            PackageIndex = 0
            For Each dr In dtPDet.Rows
                PackageIndex = CInt(dr("GroupItemId").ToString)
                PackFound = True
            Next
            If PackFound = True Then
                ' Members come in SlNo order, and each one goes into the row after the previous
                ' member.
                dtPDet = obj.GetDataTable("SELECT [tblGroupItemDetails].[ItemId],[tblItemMaster].[BatchCode],[tblGroupItemDetails].[Qty] FROM [tblGroupItemDetails],[tblItemMaster] WHERE [tblGroupItemDetails].[ItemId]=[tblItemMaster].[ItemId] AND [tblGroupItemDetails].[GroupItemId]=" & PackageIndex & " ORDER BY [tblGroupItemDetails].[SlNo]", False)
                For Each dr In dtPDet.Rows
                    BatchCode = dr("BatchCode").ToString
                    BatchDetailLoad(BatchCode, Index, WMFlag, Wt)
                    ' A member that was not loaded leaves the last row empty, so it is skipped.
                    If Index = grd.Rows - 1 Then Continue For
                    ' The group's member quantity replaces the default quantity of 1 that
                    ' BatchDetailLoad set, and the batch code is rewritten under iLoad so the grid
                    ' does not trigger another lookup.
                    grd.Cell(Index, 8).Text = dr("Qty").ToString
                    iLoad = True
                    grd.Cell(Index, 2).Text = dr("BatchCode").ToString
                    iLoad = False
                    Calculation(Index)
                    Index += 1
                Next
            Else
                BatchDetailLoad(BatchCode, Index, WMFlag, Wt)
            End If
        Else
            BatchDetailLoad(BatchCode, Index, WMFlag, Wt)
        End If

    End Sub
    ''' <summary>
    ''' Fills grid row index from the batch and item record for BatchCode. If Wt is given with
    ''' WMFlag, it sets the quantity from it. After the row is filled, follow-up steps run that
    ''' depend on mdlMain options.
    ''' </summary>
    Public Sub BatchDetailLoad(ByVal BatchCode As String, ByVal index As Integer, Optional ByVal WMFlag As Boolean = False, Optional ByVal Wt As String = "1")
        If BatchCode.Trim = "" Then Exit Sub

        Dim Dr As DataRow
        Dim dsTemp As New DataSet
        Dim sSQL As String
        Dim sTemp As String = ""
        Dim j As Integer
        Dim ItemID As Integer
        Dim BatchFound As Boolean

        sSQL = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode]," &
            "[tblItemMaster].[ItemName],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblBatch].[ExpDate],[tblItemMaster].[SIncl]  ,[tblItemMaster].[Description],[tblItemMaster].[Expiry],[tblBatch].[Size],[tblItemMaster].[ItemType],[tblItemMaster].[VAT],[tblItemMaster].[Unit],[tblItemMaster].[SaleUnit],[tblItemMaster].[CRatio]," &
            "[tblItemMaster].[SRate1],[tblItemMaster].[MRP1],[tblItemMaster].[blnSU],[tblBatch].[Active],[tblItemMaster].[Active] AS [iActive],[tblItemMaster].[DiscountPer],[tblItemMaster].[LooseItem],[tblItemMaster].[ParentID],[tblItemMaster].[PCS],[tblItemMaster].[Mnf],[tblItemMaster].[ROL] FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[BatchCode]='" & BatchCode.Replace("'", "''") & "'"
        ' An unknown code returns no rows, which leaves BatchFound False and skips everything
        ' after the loop.
        dsTemp = obj.ExcuteSelectQuery(sSQL, False)
        For Each Dr In dsTemp.Tables(0).Rows
            ' An inactive batch or item ends the whole method after the message, so the row is
            ' left as it was and none of the follow-up steps run.
            If Dr("Active").ToString <> "True" Then
                MsgBox("This Batch is deactivated")
                Exit Sub
            End If
            If Dr("iActive").ToString <> "True" Then
                MsgBox("This Item is deactivated")
                Exit Sub
            End If
            grd.Cell(index, 1).Text = Dr("BatchId").ToString
            grd.Cell(index, 3).Text = Dr("ItemID").ToString
            ItemID = CInt(Val(Dr("ItemID")))
            grd.Cell(index, 4).Text = Dr("ItemCode").ToString
            grd.Cell(index, 5).Text = Dr("ItemName").ToString
            grd.Cell(index, 7).Text = Dr("MRP").ToString
            grd.Cell(index, PRat).Text = Dr("PRate").ToString
            grd.Cell(index, Rat).Text = Dr("SRate").ToString
            grd.Cell(index, CRat).Text = Dr("CRate").ToString
            grd.Cell(index, taxInc).Text = Dr("SIncl").ToString
            grd.Cell(index, BCT).Text = Dr("BatchType").ToString
            grd.Cell(index, Des).Text = Dr("Description").ToString
            grd.Cell(index, Exp).Text = Dr("Expiry").ToString
            grd.Cell(index, Sze).Text = Dr("Size").ToString

            grd.Cell(index, Unt).Text = Dr("Unit").ToString
            grd.Cell(index, Rto).Text = Dr("CRatio").ToString
            grd.Cell(index, SUnt).Text = Dr("SaleUnit").ToString
            grd.Cell(index, bSU).Text = Dr("blnSU").ToString

            grd.Cell(index, 16).Text = Dr("DiscountPer").ToString

            ' These columns are only written when the value is not null. A null leaves whatever
            ' the cell already held.
            If IsDBNull(Dr("LooseItem")) = False Then grd.Cell(index, bLI).Text = Dr("LooseItem").ToString
            If IsDBNull(Dr("ParentID")) = False Then grd.Cell(index, PId).Text = Dr("ParentID").ToString
            If IsDBNull(Dr("PCS")) = False Then grd.Cell(index, PCs).Text = Dr("PCS").ToString
            If IsDBNull(Dr("Mnf")) = False Then grd.Cell(index, Mnf).Text = Dr("Mnf").ToString
            If IsDBNull(Dr("ROL")) = False Then grd.Cell(index, ROL).Text = Dr("ROL").ToString
            ' The tax percent is 0 unless chkTax is ticked, in which case the item's VAT rate is
            ' used.
            grd.Cell(index, TPer).Text = 0
            If chkTax.Checked = True Then grd.Cell(index, TPer).Text = Dr("VAT").ToString
            If mdlMain.GSalesUnit = True Then
                ' The Unt combo list belongs to the column, so it is rebuilt for every item
                ' loaded. Only items with blnSU set get their two units listed.
                grd.ComboBox(Unt).Items.Clear()
                If CBool(Dr("blnSU")) = True Then
                    grd.ComboBox(Unt).Items.Add(Dr("Unit").ToString)
                    grd.ComboBox(Unt).Items.Add(Dr("SaleUnit").ToString)
                    grd.Cell(index, Unt).Text = Dr("SaleUnit").ToString
                    grd.Cell(index, Rat).Text = Dr("SRate1").ToString
                    ' In the sale unit, purchase and cost rates are per sale unit. For example, a
                    ' PRate of 120 with a CRatio of 12 gives 10, rounded to GPriceRound places.
                    grd.Cell(index, PRat).Text = Math.Round(Val(Dr("PRate")) / Val(Dr("CRatio")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
                    grd.Cell(index, CRat).Text = Math.Round(Val(Dr("CRate")) / Val(Dr("CRatio")), mdlMain.GPriceRound).ToString(mdlMain.FixPFormat)
                End If
            End If

            ' The batch's expiry is kept in sTemp and only written after the loop, once it is
            ' known that no rate picker is needed.
            If mdlMain.GExpiry = True Then sTemp = Dr("ExpDate").ToString
            grd.Cell(index, 8).Text = 1
            j = index
            If WMFlag = True Then
                grd.Cell(index, 8).Text = Val(Wt)
                grd.Cell(index, 2).Text = BatchCode
            End If
            ' When the last, blank row is filled, a new blank row is added, so the grid always
            ' ends with an empty entry row. BachLoad relies on this to detect a member that failed
            ' to load.
            If index = grd.Rows - 1 Then grd.Rows += 1
            Calculation(index)
            grd.Cell(grd.Rows - 1, 0).SetFocus()
            ' Stock on hand is inward minus outward quantity, free quantities included, for this
            ' batch in the selected cost center. It is rounded to GQtyRound and shown both in
            ' lblSOH and in the row's SOH column.
            lblSOH.Text = Math.Round(obj.QOH("SELECT SUM([QtyIN]- [QtyOut]+[FreeQtyIN]- [FreeQtyOut]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [BatchCode]='" & BatchCode.Replace("'", "''") & "'"), mdlMain.GQtyRound).ToString(mdlMain.FixQFormat)
            grd.Cell(index, SOH).Text = lblSOH.Text

            BatchFound = True
        Next
        If BatchFound = True Then
            If mdlMain.MultiBatchRate = True Or mdlMain.GExpiry = True Then
                Dim mList As String
                Dim eList As String
                Dim dtTemp As DataTable
                mList = ""
                If mdlMain.MultiBatchRate = True Then mList = ",[MRP]"
                eList = ""
                If mdlMain.GExpiry = True Then eList = ",[ExpDate]"
                ' Counts the distinct MRP and/or expiry combinations from active purchases of this
                ' manufacturer batch. For example, two purchases at MRP 50 and 55 give two rows.
                sSQL = "SELECT DISTINCT [BatchCode]" & mList & eList & " FROM [tblStockHistory] WHERE [BatchCode]='" & BatchCode.Replace("'", "''") & "' AND [BatchType]='MNF' AND [ParentVoucher]='Purchase' AND [deActMBR] IS NULL GROUP BY [BatchCode]" & mList & eList & ""
                dtTemp = obj.GetDataTable(sSQL, False)

                ' More than one combination opens frmBatchRate for row j so the user can choose.
                ' With one or none, the batch's own expiry is used.
                If dtTemp.Rows.Count > 1 Then
                    frmBatchRate.Search(Me, j)
                    frmBatchRate.LoadWindow(BatchCode)
                    frmBatchRate.MdiParent = Me.MdiParent
                    frmBatchRate.Show()
                    frmBatchRate.Activate()
                Else
                    If mdlMain.GExpiry = True Then grd.Cell(j, EXD).Text = sTemp
                End If
            End If
            If mdlMain.GPriceList = True Then PriceListBatchLoad(j, ItemID)
            If mdlMain.GPoleDisplay = True Then
                Dim ITem As String
                ' The item name is padded with 25 spaces so that Substring can cut it to Amt
                ' characters even when the name is short.
                ITem = grd.Cell(j, 5).Text & "                         "
                ITem = ITem.Substring(0, Amt)
                ITem = ITem & Val(grd.Cell(j, Rat).Text).ToString & "   Total " & Val(lblTotal.Text).ToString & "                         "
                ' Rate and running total are appended, and the line is cut to 40 characters before
                ' it is sent with PoleDisplay.
                ITem = ITem.Substring(0, 40)
                mdlMain.PoleDisplay(ITem)
                Application.DoEvents()
            End If
            ' With customer rates on and a party chosen, grdCustomerRate is cut back to its header
            ' row and refilled with one row per earlier invoice line for this item and party.
            If mdlMain.GCustomerRate = True And cboParty.Text.Trim <> "" Then
                Dim sSQLTemp As String
                sSQLTemp = "SELECT [tblSales].[InvNo],[tblSales].[InvDate],[tblSalesDetails].[Rate] FROM [tblSales],[tblSalesDetails]" &
                    " WHERE [tblSales].[InvId]=[tblSalesDetails].[InvId] AND [tblSalesDetails].[ItemID]=" & Val(grd.Cell(j, 3).Text) & " AND [tblSales].[LedgerId]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value
                Dim dtTemp As DataTable
                dtTemp = obj.GetDataTable(sSQLTemp, False)
                grdCustomerRate.Rows = 1
                For Each RateRow As DataRow In dtTemp.Rows
                    With grdCustomerRate
                        .Rows += 1
                        .Cell(.Rows - 1, 1).Text = RateRow("InvNo").ToString
                        .Cell(.Rows - 1, 2).Text = Convert.ToDateTime(RateRow("InvDate")).ToString("dd-MMM-yyyy")
                        .Cell(.Rows - 1, 3).Text = RateRow("Rate").ToString
                    End With
                Next
            End If
        End If
    End Sub
    Private Sub cboPrinter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPrinter.SelectedIndexChanged
        ' Stores the chosen printer name with SaveSetting so the selection can be read back in a
        ' later session.
        SaveSetting("TPV", "SalesWindow", "Printer", cboPrinter.Text)
    End Sub

    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        ' Does nothing at the first record. Otherwise it steps back one voucher: column 1 of
        ' dtVoucher is the number shown in txt and column 0 is the id kept in Tag and RefId.
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefId = CInt(Val(txt.Tag))
            LoadData(CInt(txt.Tag))
        End If
        ' The last position in dtVoucher counts as not editing; any earlier position is an edit of
        ' a saved voucher.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        ' Clearing DNP and SOP lets the next party change rebuild the delivery-note and
        ' sales-order lists.
        DNP = False
        SOP = False
        JC = False
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        If RowIndex < dtVoucher.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dtVoucher.Rows(RowIndex).Item(1).ToString
            txt.Tag = dtVoucher.Rows(RowIndex).Item(0).ToString
            RefId = CInt(Val(txt.Tag))
            LoadData(CInt(txt.Tag))
        End If
        ' Reaching the last position loads that record and then calls NewEntry, so that position
        ' is handled as a new entry, matching btnPrev's EditMode rule. Pressing Next while already
        ' there calls NewEntry again.
        If RowIndex = dtVoucher.Rows.Count - 1 Then
            EditMode = False
            NewEntry()
        Else
            EditMode = True
        End If
        DNP = False
        SOP = False
        JC = False
    End Sub

    ''' <summary>
    ''' Runs on KeyUp. Enter looks up the typed invoice number without regard to case, and j counts
    ''' the rows before the match so RowIndex lines up with btnPrev and btnNext.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txt.KeyUp
        If e.KeyCode = Keys.Enter Then
            Dim SInvId As Integer
            SInvId = 0
            Dim j As Integer
            j = 0
            For Each dr As DataRow In dtVoucher.Rows
                If dr("InvNo").ToString.ToUpper = txt.Text.ToUpper Then
                    SInvId = CInt(dr("InvId"))
                    Exit For
                End If
                j = j + 1
            Next
            ' An SInvId of 0 means no match was found, so the current voucher stays loaded.
            If SInvId <> 0 Then
                RowIndex = j
                EditMode = True
                RefId = SInvId
                LoadData(SInvId)
            End If
        End If
    End Sub
    Private Sub cboParty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParty.SelectedIndexChanged
        If iLoad Then Exit Sub
        Dim sSQL As String
        Dim dsTemp As DataSet
        Dim dr As DataRow
        sSQL = "SELECT [LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[Type],[OpBalance],[CreditLimit],[CreditDays]," &
            "[DiscountPer],[Address],[MobileNo],[TaxRegNo],[State],[PriceList]  FROM [tblLedger] WHERE [LedgerID]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value
        dsTemp = obj.ExcuteSelectQuery(sSQL, False)

        For Each dr In dsTemp.Tables(0).Rows
            PartyGSTIN = dr("TaxRegNo").ToString
            ' A discount of zero in the ledger leaves any discount already typed in place.
            If Val(dr("DiscountPer")) <> 0 Then txtDisPer.Text = Val(dr("DiscountPer"))
            cboPriceList.Text = dr("PriceList").ToString
            txtAddress.Text = dr("Address").ToString
            txtMobileNo.Text = dr("MobileNo").ToString
            txtPartyGSTIN.Text = dr("TaxRegNo").ToString
            CreditLimit = Val(dr("CreditLimit"))
            CreditDays = CInt(Val(dr("CreditDays")))
        Next

        If mdlMain.GLoyaltyCard = True Then
            sSQL = "SELECT SUM([Credit])-SUM([Debit]) AS [Balance] FROM [tblPoints] WHERE [CustomerId]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value
            ' Loyalty points are total credits minus total debits in tblPoints for this customer.
            lblPoint.Text = obj.GetID(sSQL)
        End If

        If mdlMain.GNoteProcessing = True Then
            ' The unprocessed delivery-note list is rebuilt only while DNP is False. "<NONE>" with
            ' id 0 is always first and is selected, and RefVch ends up as the VchType of the last
            ' row listed.
            If DNP = False Then
                sSQL = "SELECT [InvId],[InvNo],[InvDate],[VchType] FROM [tblSales] WHERE [Processed]='False' AND [ParentVoucher]='DeliveryNote' AND [LedgerId]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value
                Dim dtTemp As DataTable
                dtTemp = obj.GetDataTable(sSQL, False)
                cboDeliveryNote.Items.Clear()
                cboDeliveryNote.Items.Add(New mdlMain.ListItem3(0, "<NONE>", "<NONE>"))
                For Each dr In dtTemp.Rows
                    cboDeliveryNote.Items.Add(New mdlMain.ListItem3(CInt(dr("InvId").ToString), "Vch No :" & dr("InvNo").ToString & " Date :" & Convert.ToDateTime(dr("InvDate")).ToString("dd-MMM-yyyy"), dr("InvNo").ToString))
                    RefVch = dr("VchType").ToString
                Next
                cboDeliveryNote.SelectedIndex = 0
            End If
        End If

        If mdlMain.GOrderProcessing = True Then
            ' Sales orders follow the same rule under SOP: unprocessed orders for this party after
            ' a "<NONE>" entry with id 0.
            If SOP = False Then
                sSQL = "SELECT [InvId],[InvNo],[InvDate],[VchType] FROM [tblSales] WHERE [Processed]='False' AND [ParentVoucher]='SalesOrder' AND [LedgerId]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value
                Dim dtTemp As DataTable
                dtTemp = obj.GetDataTable(sSQL, False)
                cboSalesOrder.Items.Clear()
                cboSalesOrder.Items.Add(New mdlMain.ListItem3(0, "<NONE>", "<NONE>"))
                For Each dr In dtTemp.Rows
                    cboSalesOrder.Items.Add(New mdlMain.ListItem3(CInt(dr("InvId").ToString), "Vch No :" & dr("InvNo").ToString & " Date :" & Convert.ToDateTime(dr("InvDate")).ToString("dd-MMM-yyyy"), dr("InvNo").ToString))
                    RefVch = dr("VchType").ToString
                Next
                cboSalesOrder.SelectedIndex = 0
            End If
        End If

        If mdlMain.GJobCard = True Then
            sSQL = "SELECT [JCId],[JCNo],[JCDate],[VchType] FROM [tblJobCard] WHERE [Processed]='False' AND [LedgerId]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value
            Dim dtTemp As DataTable
            dtTemp = obj.GetDataTable(sSQL, False)
            cboJobCard.Items.Clear()
            cboJobCard.Items.Add(New mdlMain.ValueDescriptionPair("0", "<NONE>"))
            For Each dr In dtTemp.Rows
                cboJobCard.Items.Add(New mdlMain.ValueDescriptionPair(dr("JCId").ToString, "Vch No :" & dr("JCNo").ToString & " Date :" & Convert.ToDateTime(dr("JCDate")).ToString("dd-MMM-yyyy")))
                RefVch = dr("VchType").ToString
            Next
            cboJobCard.SelectedIndex = 0
        End If
        ' The all-time previous balance is only shown when entering a new voucher, not when
        ' editing one.
        If EditMode = False Then
            sSQL = "SELECT (SUM([AmountD])-SUM([AmountC])) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value
            lblPrevBalance.Text = Val(obj.GetValue(sSQL))
        End If
        Dim ob As Double
        ' The ledger balance covers only the fiscal year up to the login date. A positive figure
        ' shows as Dr, a negative one shows as Cr in absolute value (for example -250.5 gives
        ' "250.50 Cr"), and zero leaves the label blank.
        ob = obj.GetAmount("SELECT SUM([AmountD])-SUM([AmountC]) AS Balance FROM [tblAccounts] WHERE [DrLID]=" & CType(cboParty.SelectedItem, mdlMain.ValueDescriptionPair).Value & " AND [TrDate] BETWEEN '" & mdlMain.FyStartDate & "' AND '" & mdlMain.LoginDate & "'")
        If ob > 0 Then
            lblLedgerBalance.Text = Math.Abs(ob).ToString("0.00") & " Dr"
        ElseIf ob < 0 Then
            lblLedgerBalance.Text = Math.Abs(ob).ToString("0.00") & " Cr"
        Else
            lblLedgerBalance.Text = ""
        End If
    End Sub

#End Region

End Class
