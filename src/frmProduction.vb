Imports System.IO
Public Class frmProduction
    ''' <summary>
    ''' Column indexes shared by both grids. In each grid, column 1 holds the batch id, 2 the item
    ''' id and 3 the batch type, and Qty through Amt occupy 7 to 12. That is why Save can write raw
    ''' numbers 6 to 12 in place of these names. SOH, PId and RQty share their values with MBc, NBc
    ''' and fPId, so one physical column means different things in each grid.
    ''' </summary>
    Public Const SNo As Integer = 0, BId As Integer = 1, IId As Integer = 2, BCT As Integer = 3, BCo As Integer = 4, ICo As Integer = 5, INa As Integer = 6, Qty As Integer = 7, PRat As Integer = 8, SRat As Integer = 9, CRat As Integer = 10, MRP As Integer = 11, Amt As Integer = 12, SOH As Integer = 13, PId As Integer = 14, RQty As Integer = 15
    ''' <summary>
    ''' In grdFG, column 13 is set to "True" for items whose barcode type is MNF, and column 14
    ''' marks rows given a generated batch code. In grdRM, column 13 is captioned SOH and holds the
    ''' stock balance that Save's negative-stock check reads.
    ''' </summary>
    Public Const MBc As Integer = 13, NBc As Integer = 14
    ''' <summary>
    ''' The finished-goods grid orders item code (4), item name (5) and batch code (6) differently
    ''' from grdRM, where batch code is 4, item code 5 and name 6. Column 15 holds the group item id
    ''' in grdFG and the per-unit component quantity in grdRM.
    ''' </summary>
    Public Const fICo As Integer = 4, fINa As Integer = 5, fBCo As Integer = 6, fPId As Integer = 15
    ''' <summary>
    ''' Helper through which this form runs its lookups, id generation and SQL statements.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim RowCount As Integer
    ''' <summary>
    ''' Set by LoadWindow before the form loads. VchType filters the voucher-type lookup, the
    ''' navigation list and the stock-history delete, and both values are written into each saved
    ''' row.
    ''' </summary>
    Public VchType, ParentVoucher As String
    ''' <summary>
    ''' When EditMode is True, Save updates voucher RefId and replaces its item and stock rows;
    ''' otherwise it inserts a new voucher.
    ''' </summary>
    Dim EditMode As Boolean, RefId As Integer, PrintScheme As String, Prefix As String, VchName As String
    ''' <summary>
    ''' dt is the navigation list built by Bind: saved vouchers of this type plus one trailing row
    ''' for the next new number. RowIndex is the current position in it, moved by btnNext and
    ''' btnPrev.
    ''' </summary>
    Dim dt As New DataTable, RowIndex As Integer
    ''' <summary>
    ''' Raised while code itself writes batch codes into grdRM, so grdPurchase_CellChange does not
    ''' expand them again through BachLoad.
    ''' </summary>
    Dim flgLoad As Boolean
    ''' <summary>
    ''' CostCenter defaults to "MAIN" until a voucher-type row overrides it; VchTypeID is written
    ''' into tblProduction and tblStockHistory.
    ''' </summary>
    Dim CostCenter As String = "MAIN", VchTypeID As Integer
    Private Sub frmProduction_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub
    ''' <summary>
    ''' Stores the finished-goods column widths whenever the form closes.
    ''' </summary>
    Private Sub frmProduction_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveWindow()
    End Sub
    ''' <summary>
    ''' F2 runs the same Save routine as the toolbar button, and Escape closes the form, which also
    ''' saves the widths.
    ''' </summary>
    Private Sub frmProduction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then Call Save(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' Load depends on LoadWindow having set VchType first. It reads the voucher-type settings,
    ''' starts the background printer listing, lays out the grids, fills the combos, builds the
    ''' navigation list, clears the form and, in edit mode, loads voucher RefId.
    ''' </summary>
    Private Sub frmProduction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            ' If several rows match, the last one wins; if none match, the name, prefix, cost
            ' center and type id keep their defaults.
            Dim tbl As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & VchType & "'", False)
            For Each dRow As DataRow In tbl.Rows
                VchName = dRow("VoucherName").ToString : Prefix = dRow("Prefix").ToString : CostCenter = dRow("CostCenter").ToString : VchTypeID = dRow("VchTypeId").ToString
            Next
            ' The worker runs AccessControl, which hands the printer-list fill back to the UI
            ' thread.
            bw.RunWorkerAsync()
            Call SetWindow()
            ' In barcode mode the raw-material item combo is left empty, because raw materials are
            ' entered by batch code through BachLoad. The finished-goods combo is filled in both
            ' branches unless AdvancedSearch makes item entry go through the search form instead.
            If BarCode Then
                If Not AdvancedSearch Then Call FillItemData(grdFG.ComboBox(fICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            Else
                If Not AdvancedSearch Then Call FillItemData(grdFG.ComboBox(fICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
                Call FillItemData(grdRM.ComboBox(ICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            End If
            Call FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
            Call FillItemData(cboCostCenter, "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]", True)
            ' Bind runs after the combos are filled and before NewEntry, so the voucher list and
            ' the next number are ready when the blank entry appears.
            Call Bind()
            Call NewEntry()
            If EditMode Then Call LoadData(RefId)
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the navigation list from the saved vouchers in VchId order, then appends one row
    ''' holding the next VchId and voucher number and positions on it. For example, saved ids 3 and
    ''' 5 give rows [3, 5, next], and RowIndex becomes 2.
    ''' </summary>
    Public Sub Bind()
        Dim strQuery As String = "SELECT [VchId],[VchNo] FROM [tblProduction] WHERE [VchType]='" & VchType & "' ORDER BY [VchId]"
        dt = obj.GetDataTable(strQuery, False)
        Dim dr As DataRow = dt.NewRow
        dr.Item("VchId") = obj.GetMaxID("VchId", "tblProduction")
        dr.Item("VchNo") = obj.GetVchID("AN", "tblProduction", VchType)
        dt.Rows.Add(dr)
        ' txt displays VchNo (column 1), and its Tag keeps VchId (column 0), which btnNext and
        ' btnPrev pass to LoadData.
        txt.Text = dt.Rows(dt.Rows.Count - 1).Item(1).ToString
        txt.Tag = dt.Rows(dt.Rows.Count - 1).Item(0).ToString
        RowIndex = dt.Rows.Count - 1
    End Sub
    ''' <summary>
    ''' Clears the form through NewEntry, then fills the header from tblProduction. Finished goods
    ''' come from tblSalesItem and raw materials from tblPurchaseItem, both ordered by SlNo. Each
    ''' stored row is written into the grid's blank last row, and then a new blank row is appended,
    ''' so each grid still ends with one empty entry row.
    ''' </summary>
    Public Sub LoadData(ByVal ID As Integer)
        Call NewEntry()
        Dim ds As DataSet
        Dim strQuery As String
        strQuery = "SELECT [VchNo],[AN],[VchDate],[QtyIn],[QtyOut],[Amount],[Narration],[SalesManId],[SalesMan],[CostCenter],[Date],[UserId] FROM [tblProduction] WHERE [VchId]=" & ID

        ds = obj.ExcuteSelectQuery(strQuery, False)
        For Each dRow As DataRow In ds.Tables(0).Rows
            ' If no voucher has this id, the loop does nothing and the form stays as NewEntry left
            ' it.
            dtpDate.Value = dRow.Item("VchDate").ToString
            txtVchNo.Text = dRow.Item("VchNo").ToString
            lblQtyIn.Text = dRow.Item("QtyIn").ToString
            lblQtyOut.Text = dRow.Item("QtyOut").ToString
            txtNarration.Text = dRow.Item("Narration").ToString
            cboSalesMan.Text = dRow.Item("SalesMan").ToString
            cboCostCenter.Text = dRow.Item("CostCenter").ToString
            ' Val turns a null or non-numeric amount into 0 before it is shown with two decimals.
            lblTotal.Text = Val(dRow.Item("Amount")).ToString("0.00")
        Next
        strQuery = "SELECT [VchId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[Qty],[PRate],[SRate],[MRP],[Amount]  FROM [tblSalesItem] WHERE [VchId]=" & ID & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(strQuery, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            With grdFG
                ' Column 1 is the batch id (BId), and these rows use the finished-goods layout, so
                ' the batch code goes to fBCo rather than BCo.
                .Cell(grdFG.Rows - 1, 1).Text = dr("BatchId").ToString
                .Cell(grdFG.Rows - 1, BCT).Text = dr("BatchType").ToString
                .Cell(grdFG.Rows - 1, fBCo).Text = dr("BatchCode").ToString
                .Cell(grdFG.Rows - 1, IId).Text = dr("ItemId").ToString
                .Cell(grdFG.Rows - 1, fICo).Text = dr("ItemCode").ToString
                .Cell(grdFG.Rows - 1, fINa).Text = dr("ItemName").ToString
                .Cell(grdFG.Rows - 1, Qty).Text = dr("Qty").ToString
                .Cell(grdFG.Rows - 1, PRat).Text = dr("PRate").ToString
                .Cell(grdFG.Rows - 1, SRat).Text = dr("SRate").ToString
                .Cell(grdFG.Rows - 1, MRP).Text = dr("MRP").ToString
                .Cell(grdFG.Rows - 1, Amt).Text = dr("Amount").ToString
                grdFG.Rows = grdFG.Rows + 1
            End With
        Next
        strQuery = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[Qty],[PRate],[SRate],[MRP],[Amount]  FROM [tblPurchaseItem] WHERE [VchId]=" & ID & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(strQuery, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            ' Set inside the loop so that writing BCo below does not trigger BachLoad through the
            ' CellChange handler. It is cleared once all rows are in.
            flgLoad = True
            With grdRM
                ' Same append-then-grow pattern as the finished-goods loop, using the raw-material
                ' layout (BCo, ICo, INa).
                .Cell(grdRM.Rows - 1, 1).Text = dr("BatchId").ToString
                .Cell(grdRM.Rows - 1, BCT).Text = dr("BatchType").ToString
                .Cell(grdRM.Rows - 1, BCo).Text = dr("BatchCode").ToString
                .Cell(grdRM.Rows - 1, IId).Text = dr("ItemId").ToString
                .Cell(grdRM.Rows - 1, ICo).Text = dr("ItemCode").ToString
                .Cell(grdRM.Rows - 1, INa).Text = dr("ItemName").ToString
                .Cell(grdRM.Rows - 1, Qty).Text = dr("Qty").ToString
                .Cell(grdRM.Rows - 1, PRat).Text = dr("PRate").ToString
                .Cell(grdRM.Rows - 1, SRat).Text = dr("SRate").ToString
                .Cell(grdRM.Rows - 1, MRP).Text = dr("MRP").ToString
                .Cell(grdRM.Rows - 1, Amt).Text = dr("Amount").ToString
                grdRM.Rows = grdRM.Rows + 1
            End With
        Next
        flgLoad = False
    End Sub
    ''' <summary>
    ''' Sets captions, widths, visibility, entry masks and locks for both grids, limits the date
    ''' picker to the financial year, restores the printer settings and clears the form. Load calls
    ''' it before the item combos are filled.
    ''' </summary>
    Public Sub SetWindow()
        Try
            Text = VchName
            With grdFG
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, fBCo).Text = "Batch Code"
                .Cell(0, fICo).Text = "Item Code"
                .Cell(0, fINa).Text = "Item Name"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, Amt).Text = "Amount"
                ' These two flag columns get captions but are hidden just below; ItemLoad and Save
                ' use them only internally.
                .Cell(0, MBc).Text = "Mnf BatchCode"
                .Cell(0, NBc).Text = "New BatchCode"
            End With
            With grdRM
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, BCo).Text = "Batch Code"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, Amt).Text = "Amount"
                ' Column 13 of grdRM shows the stock balance that ItemDetailLoadP fills and Save
                ' checks against the entered quantity.
                .Cell(0, MBc).Text = "SOH"
                .Cell(0, PId).Text = "PackId"
                .Cell(0, RQty).Text = "RM Qty"
            End With
            grdFG.Column(fICo).Width = 200
            grdFG.Column(fINa).Width = 150
            grdFG.Column(fBCo).Width = 150
            grdFG.Column(Amt).Width = 100
            ' The batch id, item id, batch type, cost rate and flag columns stay hidden but keep
            ' the values Save writes to the database.
            grdFG.Column(BId).Visible = False
            grdFG.Column(fBCo).Visible = False
            grdFG.Column(2).Visible = False
            grdFG.Column(MBc).Visible = False
            grdFG.Column(NBc).Visible = False
            grdFG.Column(CRat).Visible = False
            grdFG.Column(BCT).Visible = False
            ' In barcode mode the finished-goods batch code becomes a visible autocomplete combo;
            ' ItemLoad refills its list with the chosen item's batches.
            If BarCode Then
                grdFG.Column(fBCo).Visible = True : grdFG.Column(fBCo).CellType = FlexCell.CellTypeEnum.ComboBox : grdFG.ComboBox(fBCo).AutoComplete = True
            End If
            ' Without AdvancedSearch the item code column is an autocomplete combo. With it, the
            ' column stays plain text and grdSales_KeyPress opens the search form instead.
            If Not AdvancedSearch Then grdFG.Column(fICo).CellType = FlexCell.CellTypeEnum.ComboBox : grdFG.ComboBox(fICo).AutoComplete = True
            grdFG.Column(fINa).Locked = True
            grdFG.Column(Amt).Locked = True
            ' Numeric entry columns take at most 10 characters; quantity decimals follow GQtyRound
            ' and rate decimals follow GPriceRound.
            grdFG.Column(Qty).MaxLength = 10 : grdFG.Column(Qty).Mask = CType(6, FlexCell.MaskEnum) : grdFG.Column(Qty).DecimalLength = GQtyRound
            grdFG.Column(PRat).MaxLength = 10 : grdFG.Column(PRat).Mask = CType(6, FlexCell.MaskEnum) : grdFG.Column(PRat).DecimalLength = GPriceRound
            grdFG.Column(SRat).MaxLength = 10 : grdFG.Column(SRat).Mask = CType(6, FlexCell.MaskEnum) : grdFG.Column(SRat).DecimalLength = GPriceRound
            grdFG.Column(MRP).MaxLength = 10 : grdFG.Column(MRP).Mask = CType(6, FlexCell.MaskEnum) : grdFG.Column(MRP).DecimalLength = GPriceRound
            grdFG.Column(Qty).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdFG.Column(PRat).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdFG.Column(SRat).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdFG.Column(MRP).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdFG.Column(Amt).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdRM.Column(ICo).Width = 200
            grdRM.Column(INa).Width = 150
            grdRM.Column(BCo).Width = 150
            grdRM.Column(Amt).Width = 100
            grdRM.Column(BId).Visible = False
            grdRM.Column(BCo).Visible = False
            grdRM.Column(2).Visible = False
            grdRM.Column(CRat).Visible = False
            grdRM.Column(3).Visible = False
            grdRM.Column(NBc).Visible = False
            grdRM.Column(RQty).Visible = False
            ' In barcode mode raw materials are identified by batch code, so the item code column
            ' is locked and gets filled by BatchDetailLoad.
            If BarCode Then
                grdRM.Column(BCo).Visible = True
                grdRM.Column(ICo).Locked = True

            Else
                ' fINa equals ICo (both 5), so the autocomplete setting lands on grdRM's item code
                ' combo.
                grdRM.Column(ICo).CellType = FlexCell.CellTypeEnum.ComboBox : grdRM.ComboBox(fINa).AutoComplete = True
            End If
            grdRM.Column(INa).Locked = True
            grdRM.Column(MRP).Locked = True
            grdRM.Column(Amt).Locked = True
            ' The stock column is computed, so it stays read-only.
            grdRM.Column(MBc).Locked = True
            grdRM.Column(Qty).MaxLength = 10 : grdRM.Column(Qty).Mask = CType(6, FlexCell.MaskEnum) : grdRM.Column(Qty).DecimalLength = GQtyRound
            grdRM.Column(PRat).MaxLength = 10 : grdRM.Column(PRat).Mask = CType(6, FlexCell.MaskEnum) : grdRM.Column(PRat).DecimalLength = GPriceRound
            grdRM.Column(SRat).MaxLength = 10 : grdRM.Column(SRat).Mask = CType(6, FlexCell.MaskEnum) : grdRM.Column(SRat).DecimalLength = GPriceRound
            grdRM.Column(MRP).MaxLength = 10 : grdRM.Column(MRP).Mask = CType(6, FlexCell.MaskEnum) : grdRM.Column(MRP).DecimalLength = GPriceRound
            grdRM.Column(Qty).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdRM.Column(PRat).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdRM.Column(SRat).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdRM.Column(MRP).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdRM.Column(Amt).Alignment = CType(10, FlexCell.AlignmentEnum)
            grdRM.Column(MBc).Alignment = CType(10, FlexCell.AlignmentEnum)
            ' Nested Try: if the login date falls outside the financial-year range, the message
            ' shows but the rest of the layout still completes.
            Try
                dtpDate.MinDate = FyStartDate : dtpDate.MaxDate = FyEndDate : dtpDate.Value = LoginDate
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Call GetWindow()
            Call NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' On a finished-goods combo pick, an item code selection loads that item's details into the
    ''' active row, and a batch code selection loads that batch's rates. Any error, such as reading
    ''' with no selection, is swallowed.
    ''' </summary>
    Public Sub grd_ComboClick(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grdFG.ComboClick
        Try
            If grdFG.ActiveCell.Col = fICo Then
                ' The combo items are ValueDescriptionPair entries whose Value is the ItemID that
                ' FillItemData loaded.
                Dim ItemID As Integer = CType(grdFG.ComboBox(fICo).Items(grdFG.ComboBox(fICo).SelectedIndex), ValueDescriptionPair).Value
                Call ItemLoad(ItemID)
            End If
            If grdFG.ActiveCell.Col = fBCo Then
                Dim BatchCode As String = grdFG.ComboBox(fBCo).GetItemText(grdFG.ComboBox(fBCo).SelectedIndex)
                Call BatchRateLoad(BatchCode)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the rates of the batch with this code into the active finished-goods row and
    ''' recalculates its amount. If several batches share the code, the last one's rates stay; if
    ''' none match, the row is unchanged.
    ''' </summary>
    Public Sub BatchRateLoad(ByVal BatchCode As String)
        Try
            Dim strQuery As String
            Dim ds As DataSet
            strQuery = "SELECT [BatchId],[BatchCode],[PRate],[CRate],[SRate],[MRP] FROM [tblBatch] WHERE [BatchCode]='" & Replace(BatchCode, "'", "''") & "'"
            ds = obj.ExcuteSelectQuery(strQuery, False)
            For Each dr As DataRow In ds.Tables(0).Rows
                grdFG.Cell(grdFG.ActiveCell.Row, MRP).Text = dr.Item("MRP").ToString
                grdFG.Cell(grdFG.ActiveCell.Row, PRat).Text = dr.Item("PRate").ToString
                grdFG.Cell(grdFG.ActiveCell.Row, CRat).Text = dr.Item("CRate").ToString
                grdFG.Cell(grdFG.ActiveCell.Row, SRat).Text = dr.Item("SRate").ToString
                CalculationS(grdFG.ActiveCell.Row)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Takes an item code chosen outside the grid and resolves it to an ItemID. It adds the code to
    ''' the combo list when combos are in use, writes it into the active row, then loads the item as
    ''' a combo pick would.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim vID As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            If Not AdvancedSearch Then grdFG.ComboBox(fICo).Items.Add(New ValueDescriptionPair(vID, DisplayMember))
            grdFG.Cell(grdFG.ActiveCell.Row, fICo).Text = DisplayMember
            Call ItemLoad(vID)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Fills the active finished-goods row from the item master. In barcode mode it also sets a
    ''' batch code: items of type System get a generated code, and others take the item's own batch
    ''' code. When the active row was the blank last row, a new blank row is appended, focus moves
    ''' to Qty, and group components are pulled in when GGroupItem is on.
    ''' </summary>
    Public Sub ItemLoad(ByVal ItemID As Integer)
        Dim strQuery As String = "SELECT [ItemCode],[ItemName],[MRP],[SRate],[BarCodeType],[BatchCode],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
        Dim tbl As DataTable = obj.GetDataTable(strQuery, False)
        For Each dRow As DataRow In tbl.Rows
            grdFG.Cell(grdFG.ActiveCell.Row, 2).Text = ItemID.ToString
            grdFG.Cell(grdFG.ActiveCell.Row, fICo).Text = dRow("ItemCode").ToString
            grdFG.Cell(grdFG.ActiveCell.Row, fINa).Text = dRow("ItemName").ToString
            grdFG.Cell(grdFG.ActiveCell.Row, MRP).Text = dRow("MRP").ToString
            grdFG.Cell(grdFG.ActiveCell.Row, PRat).Text = dRow("PRate").ToString
            grdFG.Cell(grdFG.ActiveCell.Row, SRat).Text = dRow("SRate").ToString
            grdFG.Cell(grdFG.ActiveCell.Row, CRat).Text = dRow("CRate").ToString
            grdFG.Cell(grdFG.ActiveCell.Row, BCT).Text = dRow("BarCodeType").ToString
            ' Marks manufacturer-barcoded items in the hidden column 13 of the finished-goods
            ' grid.
            If dRow("BarCodeType").ToString = "MNF" Then grdFG.Cell(grdFG.ActiveCell.Row, MBc).Text = "True"
            If BarCode Then
                If dRow("BarCodeType") = "System" Then
                    ' The displayed code is GPrefixBatch followed by 1000 + the id GetBatchID
                    ' returns + inc. inc starts at 1 and grows by one for each earlier data row
                    ' already marked as new. For example, an id of 40 with one marked row gives
                    ' 1000 + 40 + 2 = 1042.
                    Dim vID As Integer = obj.GetBatchID("AN", "tblBatch", "System")
                    Dim FixID As Integer = 1000, inc As Integer = 1
                    ' Rows 1 to Rows-2 are all the data rows, excluding the header and the
                    ' trailing blank row.
                    For row As Integer = 1 To grdFG.Rows - 2
                        If grdFG.Cell(row, NBc).Text = "True" Then inc = inc + 1
                    Next
                    grdFG.Cell(grdFG.ActiveCell.Row, fBCo).Text = GPrefixBatch & (FixID + vID + inc).ToString : grdFG.Cell(grdFG.ActiveCell.Row, NBc).Text = "True"
                    ' Lists this item's existing batch codes, so the user can pick one instead;
                    ' that pick then goes through BatchRateLoad.
                    Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [BatchCode] FROM [tblBatch] WHERE [ItemID]=" & ItemID & " ORDER BY [BatchCode]", False)
                    grdFG.ComboBox(fBCo).Items.Clear()
                    For Each dr As DataRow In ds.Tables(0).Rows
                        grdFG.ComboBox(fBCo).Items.Add(dr("BatchCode").ToString)
                    Next
                Else
                    grdFG.Cell(grdFG.ActiveCell.Row, fBCo).Text = dRow("BatchCode").ToString
                End If
            End If
            ' Keeps the grid's rule that the last row is always an empty entry row.
            If grdFG.ActiveCell.Row = grdFG.Rows - 1 Then grdFG.Rows = grdFG.Rows + 1
            grdFG.Cell(grdFG.ActiveCell.Row, Qty).SetFocus()
            Dim LastRow As Integer = grdFG.ActiveCell.Row
            ' LastRow is captured before GroupItemLoad appends rows to grdRM, so the group id and
            ' purchase rate are written back to this finished-goods row.
            If GGroupItem Then Call GroupItemLoad(ItemID, LastRow)
        Next
    End Sub
    ''' <summary>
    ''' Looks up the group defined for a finished item (the last match, if several) and appends each
    ''' of its components to the end of grdRM. Each component row stores its per-unit quantity in
    ''' column 15 and the group id in column 14. The finished row gets the group id in column 15,
    ''' which CalculationS uses to rescale the components.
    ''' </summary>
    Public Sub GroupItemLoad(ByVal ItemId As Integer, ByVal SRow As Integer)
        Dim strText As String = "SELECT [GroupItemId] FROM [tblGroupItem] WHERE [ItemId]=" & ItemId
        Dim dt As DataTable = obj.GetDataTable(strText, False)
        Dim vGroupItemId As Integer = 0, Gflag As Boolean = False
        For Each dr As DataRow In dt.Rows
            vGroupItemId = dr("GroupItemId").ToString
            Gflag = True
        Next
        If Gflag Then
            dt = obj.GetDataTable("SELECT [SlNo],[ItemId],[ItemCode],[ItemName],[Qty]  FROM [tblGroupItemDetails] WHERE [GroupItemId]=" & vGroupItemId & " ORDER BY [SlNo]", False)
            ' RQty and fPId are both 15, so CalculationS reads back this group id from the same
            ' cell.
            grdFG.Cell(SRow, RQty).Text = vGroupItemId
            Dim tQty As Double = 0
            ' The finished row's purchase rate becomes the running sum of component PRate times
            ' per-unit quantity. For example, component A at 10 × 2 and component B at 5 × 3 set
            ' it to 20 and then to 35.
            For Each dr As DataRow In dt.Rows
                With grdRM
                    strText = "SELECT  [ItemID],[ItemCode],[ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & dr("ItemId").ToString
                    Dim tbl As DataTable = obj.GetDataTable(strText, False)
                    For Each pRow As DataRow In tbl.Rows
                        .Cell(grdRM.Rows - 1, 2).Text = pRow("ItemID").ToString
                        .Cell(grdRM.Rows - 1, ICo).Text = pRow("ItemCode").ToString
                        .Cell(grdRM.Rows - 1, INa).Text = pRow("ItemName").ToString
                        .Cell(grdRM.Rows - 1, MRP).Text = pRow("MRP").ToString
                        .Cell(grdRM.Rows - 1, PRat).Text = pRow("PRate").ToString
                        .Cell(grdRM.Rows - 1, SRat).Text = pRow("SRate").ToString
                        .Cell(grdRM.Rows - 1, CRat).Text = pRow("CRate").ToString
                        ' Qty starts as the quantity for one finished unit; CalculationS
                        ' multiplies it once a finished quantity is typed.
                        .Cell(grdRM.Rows - 1, Qty).Text = dr("Qty").ToString
                        .Cell(grdRM.Rows - 1, fPId).Text = dr("Qty").ToString
                        .Cell(grdRM.Rows - 1, PId).Text = vGroupItemId
                        tQty = tQty + Val(.Cell(grdRM.Rows - 1, PRat).Text) * Val(.Cell(grdRM.Rows - 1, fPId).Text)
                        grdFG.Cell(SRow, PRat).Text = tQty
                        CalculationP(grdRM.Rows - 1)
                        grdRM.Rows = grdRM.Rows + 1
                    Next
                End With
            Next
        End If
    End Sub
    ''' <summary>
    ''' fINa (5) is the same column as ICo in grdRM, so this reads the raw-material item combo and
    ''' loads the picked item.
    ''' </summary>
    Public Sub grd_ComboClickP(ByVal Sender As Object, ByVal e As FlexCell.Grid.ComboClickEventArgs) Handles grdRM.ComboClick
        Try
            Dim ItemID As Integer = CType(grdRM.ComboBox(fINa).Items(grdRM.ComboBox(fINa).SelectedIndex), ValueDescriptionPair).Value
            ItemLoadP(ItemID)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' With GPacking on and an active pack for the item, the pack's components are written into
    ''' consecutive rows starting at the active row. For example, a two-component pack picked on row
    ''' 3 fills rows 3 and 4. In every other case the picked item itself is loaded into the active
    ''' row.
    ''' </summary>
    Public Sub ItemLoadP(ByVal ItemID As Integer)
        Dim rIndex As Integer = grdRM.ActiveCell.Row
        If GPacking Then
            Dim dt As DataTable = obj.GetDataTable("SELECT [PackId] FROM [tblPack] WHERE [Active]='True' AND [ItemId]=" & ItemID, False)
            Dim vPackId As Integer = 0, Gflag As Boolean = False
            For Each dr As DataRow In dt.Rows
                vPackId = dr("PackId").ToString
                Gflag = True
            Next
            If Gflag Then
                dt = obj.GetDataTable("SELECT [ItemId],[ItemCode],[ItemName],[Qty] FROM [tblGroupItemDetails] WHERE [PackId]=" & vPackId & " ORDER BY [SlNo]", False)
                For Each dr As DataRow In dt.Rows
                    ' The ItemID parameter is reused to hold each component's id in turn.
                    ItemID = dr("ItemId").ToString
                    Call ItemDetailLoadP(ItemID, rIndex)
                    grdRM.Cell(rIndex, fINa).Text = dr("ItemCode").ToString
                    ' The component quantity from the pack replaces whatever ItemDetailLoadP left,
                    ' and then the amount is recalculated.
                    grdRM.Cell(rIndex, Qty).Text = dr("Qty").ToString
                    Call CalculationP(rIndex)
                    rIndex = rIndex + 1
                Next
            Else
                Call ItemDetailLoadP(ItemID, rIndex)
            End If
        Else
            Call ItemDetailLoadP(ItemID, rIndex)
        End If
    End Sub
    ''' <summary>
    ''' Fills raw-material row index from the item master and adds a blank row when index was the
    ''' last row. Column 13 gets the item's stock: the sum of QtyIN minus QtyOut over all its
    ''' tblStockHistory rows.
    ''' </summary>
    Public Sub ItemDetailLoadP(ByVal ItemID As Integer, ByVal index As Integer)
        Dim strQuery As String = "SELECT [ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
        Dim tbl As DataTable = obj.GetDataTable(strQuery, False)
        For Each dRow As DataRow In tbl.Rows
            grdRM.Cell(index, IId).Text = ItemID.ToString
            grdRM.Cell(index, INa).Text = dRow("ItemName").ToString
            grdRM.Cell(index, MRP).Text = dRow("MRP").ToString
            grdRM.Cell(index, PRat).Text = dRow("PRate").ToString
            grdRM.Cell(index, SRat).Text = dRow("SRate").ToString
            grdRM.Cell(index, CRat).Text = dRow("CRate").ToString
            grdRM.Cell(index, MBc).Text = obj.QOH("SELECT SUM([QtyIN]- [QtyOut]) AS Balance FROM [tblStockHistory] WHERE [ItemId]=" & ItemID)
            If index = grdRM.Rows - 1 Then grdRM.Rows = grdRM.Rows + 1
            grdRM.Cell(index, Qty).SetFocus()
        Next
    End Sub
    ''' <summary>
    ''' Amount is quantity times sales rate, rounded to GCurrencyRound places; for example, 3 × 12.5
    ''' gives 37.5. Components of a group item are then rescaled, and the totals are recomputed.
    ''' </summary>
    Public Sub CalculationS(ByVal e As Integer)
        grdFG.Cell(e, Amt).Text = Math.Round((Val(grdFG.Cell(e, Qty).Text) * Val(grdFG.Cell(e, SRat).Text)), GCurrencyRound)
        If GGroupItem Then
            ' Column 15 holds the group id set by GroupItemLoad; 0 means the row has no components
            ' to rescale.
            Dim RQ As Integer = Val(grdFG.Cell(e, fPId).Text)
            If RQ <> 0 Then
                For row As Integer = 1 To grdRM.Rows - 2
                    If Val(grdRM.Cell(row, PId).Text) = RQ Then
                        ' Each component row of this group gets per-unit quantity times finished
                        ' quantity. For example, 2 per unit with 5 finished units gives 10.
                        grdRM.Cell(row, Qty).Text = Val(grdRM.Cell(row, fPId).Text) * Val(grdFG.Cell(e, Qty).Text)
                        CalculationP(row)
                    End If
                Next
            End If
        End If
        SummationS()
    End Sub
    ''' <summary>
    ''' Raw-material amount uses the purchase rate, not the sales rate, and only the outgoing
    ''' quantity total is refreshed.
    ''' </summary>
    Public Sub CalculationP(ByVal e As Integer)
        grdRM.Cell(e, Amt).Text = Math.Round(Val(grdRM.Cell(e, Qty).Text) * Val(grdRM.Cell(e, PRat).Text), GCurrencyRound)
        SummationP()
    End Sub
    ''' <summary>
    ''' Sums quantity and amount over data rows 1 to Rows-2, leaving out the header and the blank
    ''' entry row. The total is rounded away from zero and shown with two decimals; for example,
    ''' with 0 decimal places, 2.5 becomes 3 and shows as "3.00".
    ''' </summary>
    Public Sub SummationS()
        lblQtyIn.Text = 0 : lblTotal.Text = 0
        For I As Integer = 1 To grdFG.Rows - 2
            lblQtyIn.Text = Val(lblQtyIn.Text) + Val(grdFG.Cell(I, Qty).Text)
            lblTotal.Text = Val(lblTotal.Text) + Val(grdFG.Cell(I, Amt).Text)
        Next
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GCurrencyRound, MidpointRounding.AwayFromZero).ToString("0.00")
    End Sub
    ''' <summary>
    ''' Only the quantity is totalled for raw materials; the voucher amount comes from the finished
    ''' goods alone.
    ''' </summary>
    Public Sub SummationP()
        lblQtyOut.Text = 0
        For I As Integer = 1 To grdRM.Rows - 2
            lblQtyOut.Text = Val(lblQtyOut.Text) + Val(grdRM.Cell(I, Qty).Text)
        Next
    End Sub
    ''' <summary>
    ''' F3 in the item code column opens a new item form in create mode, passing this form in. F8
    ''' deletes the active row, but never the header or the blank entry row, and then refreshes the
    ''' totals.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdFG.KeyDown
        If grdFG.ActiveCell.Col = fICo Then
            If e.KeyCode = Keys.F3 Then
                Dim Itm As New frmItem
                Itm.MdiParent = frmMain
                Itm.LoadWindow(False, 0, True, Me)
                Itm.Show()
                Itm.Activate()
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            If grdFG.ActiveCell.Row > 0 And grdFG.ActiveCell.Row < grdFG.Rows - 1 Then grdFG.Row(grdFG.ActiveCell.Row).Delete() : SummationS()
        End If
    End Sub
    Private Sub grd_KeyDownP(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdRM.KeyDown
        If e.KeyCode = Keys.F8 Then
            If grdRM.ActiveCell.Row > 0 And grdRM.ActiveCell.Row < grdRM.Rows - 1 Then grdRM.Row(grdRM.ActiveCell.Row).Delete() : SummationP()
        End If
    End Sub
    ''' <summary>
    ''' Recalculates on every key release in Qty or SRate, so the amount follows the value while it
    ''' is typed.
    ''' </summary>
    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdFG.KeyUp
        If grdFG.ActiveCell.Col = Qty Or grdFG.ActiveCell.Col = SRat Then Call CalculationS(grdFG.ActiveCell.Row)
    End Sub
    Private Sub grd_KeyUpP(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdRM.KeyUp
        If grdRM.ActiveCell.Col = Qty Or grdRM.ActiveCell.Col = PRat Then Call CalculationP(grdRM.ActiveCell.Row)
    End Sub
    ''' <summary>
    ''' Setting Rows to 1 and then 2 drops every data row and leaves the header plus one blank entry
    ''' row. The loops' 1 to Rows-2 bounds and Save's Rows &lt; 3 test rely on that layout. EditMode
    ''' and the combo selections are left as they were.
    ''' </summary>
    Public Sub NewEntry()
        grdFG.Rows = 1
        grdFG.Rows = 2
        grdRM.Rows = 1
        grdRM.Rows = 2
        lblQtyIn.Text = "0.00"
        lblQtyOut.Text = "0.00"
        lblTotal.Text = "0.00"
        txtNarration.Text = ""
        txtVchNo.Text = obj.GetVchID("AN", "tblProduction", VchType)
        dtpDate.Focus()
    End Sub
    Private Sub SF_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' Checks permission, validates both grids, optionally blocks stock shortfalls and settles
    ''' batch codes. It then writes the header, item rows, stock history and batch rows inside one
    ''' transaction, committing only if no statement reported 0. After a commit it prints labels
    ''' when auto-print is on and resets to a fresh entry.
    ''' </summary>
    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        If EditMode Then
            If Not CheckPermission(VchType, AccessType.EditVoucher) Then Exit Sub
        Else
            If Not CheckPermission(VchType, AccessType.NewVoucher) Then Exit Sub
        End If
        Dim blnFlag As Boolean, BCNull As Boolean, BCzero As Boolean, BCid As Boolean
        ' Fewer than 3 rows means only the header and the blank entry row, so there is nothing to
        ' save.
        If grdFG.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
        ElseIf grdRM.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
        Else
            ' Problems are collected as flags across all rows and reported in a fixed priority:
            ' missing batch code, then zero quantity, then missing item.
            For row As Integer = 1 To grdRM.Rows - 2
                If BarCode Then
                    If grdRM.Cell(row, BCo).Text = "" Then BCNull = True
                End If
                If Val(grdRM.Cell(row, Qty).Text) = 0 Then BCzero = True
                If Val(grdRM.Cell(row, IId).Text) = 0 Then BCid = True
            Next
            For row As Integer = 1 To grdFG.Rows - 2
                If Val(grdFG.Cell(row, Qty).Text) = 0 Then BCzero = True
                If Val(grdFG.Cell(row, IId).Text) = 0 Then BCid = True
            Next
            If BCNull Then
                MsgBox("You should enter Batch Code")
                Exit Sub
            ElseIf BCzero Then
                MsgBox("Qty should be greater than zero")
                Exit Sub
            ElseIf BCid Then
                MsgBox("Select Items Propertly")
                Exit Sub
            End If
            ' Applies to new vouchers only, and uses the stock figures in column 13 of grdRM.
            ' blnFlag is still False at this point, so every row with positive stock is also
            ' checked for shortfall. For example, stock 5 against quantity 8 gives -3 and stops
            ' the save.
            If GBlockNegativeStock And Not EditMode Then
                For row As Integer = 1 To grdRM.Rows - 2
                    If Val(grdRM.Cell(row, MBc).Text) <= 0 Then
                        MsgBox("Negative Stock is not allowed;Item Name ='" & grdRM.Cell(row, INa).Text & "' Serial No:" & row.ToString)
                        Exit Sub
                    ElseIf Not blnFlag Then
                        If Val(grdRM.Cell(row, MBc).Text) - Val(grdRM.Cell(row, Qty).Text) < 0 Then
                            MsgBox("Stock is not enough;Item Name ='" & grdRM.Cell(row, INa).Text & "' Serial No:" & row.ToString)
                            Exit Sub
                        End If
                    End If
                Next
            End If
            ' System-type rows whose batch code is not yet in tblBatch are renumbered in row order
            ' as GPrefixBatch plus the batch id + 1000, + 1001 and so on. For example, an id of 40
            ' with two such rows gives codes ending 1040 and 1041. Codes already stored keep their
            ' value and have their new-code flag cleared.
            If BarCode Then
                Dim vID As Integer = obj.GetBatchID("AN", "tblBatch", "System")
                Dim FixID As Integer = 999, inc As Integer = 1
                For row As Integer = 1 To grdFG.Rows - 2
                    If grdFG.Cell(row, BCT).Text = "System" Then
                        Dim flgBatchCode As Boolean = obj.isExist("SELECT [ItemID] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grdFG.Cell(row, fBCo).Text, "'", "''") & "'")
                        If flgBatchCode Then
                            grdFG.Cell(row, NBc).Text = "False"
                        Else
                            FixID = FixID + 1
                            grdFG.Cell(row, fBCo).Text = GPrefixBatch & (vID + FixID).ToString()
                        End If
                    End If
                Next
                ' Check Duplicate BatchCode
                For row As Integer = 1 To grdFG.Rows - 2
                    ' A code stored in tblBatch under a different ItemID aborts the save before
                    ' the transaction begins.
                    If obj.isBatchDuplicate("SELECT [BatchId] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grdFG.Cell(row, fBCo).Text, "'", "''") & "' AND [ItemID]<>" & Val(grdFG.Cell(row, IId).Text)) Then MsgBox("This Batch ( " & grdFG.Cell(row, fBCo).Text & " ) assigned for another Item ( SlNo:" & row.ToString("00") & " )") : Exit Sub
                Next
            End If
            Try
                Cursor = Cursors.WaitCursor
                ' Every statement below runs while this transaction is open; the flag decides
                ' whether it ends in Commit or Rollback.
                Trans = cn.BeginTransaction

                ' vchid is the voucher id for every child row, AN is the voucher's number for new
                ' vouchers, and stkid is the next stock-history id.
                Dim strQuery As String, vchid As Integer, AN As Integer, stkid As Integer
                If EditMode Then
                    vchid = RefId
                    ' Edit mode rewrites the header in place, keeping VchId, AN, VchType and
                    ' UserId.
                    strQuery = "UPDATE [tblProduction]SET [VchNo] ='" &
                        Replace(txtVchNo.Text, "'", "''") & "',[VchDate] = '" & dtpDate.Value.Date & "',[QtyIN]=" & Val(lblQtyIn.Text) & ",[QtyOut]=" & Val(lblQtyOut.Text) & ",[Amount] = " & Val(lblTotal.Text) & ",[Narration] = '" & Replace(txtNarration.Text, "'", "''") & "',[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "',[SalesManId] =" & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",[CostCenterId]=" & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",[CostCenter]='" & Replace(cboCostCenter.Text, "'", "''") & "'" & " WHERE [VchId] = " & RefId

                Else
                    ' New vouchers take their id and number from the same helpers Bind uses for
                    ' the placeholder row.
                    vchid = obj.GetMaxID("VchId", "tblProduction")
                    AN = obj.GetVchID("AN", "tblProduction", VchType)
                    strQuery = "INSERT INTO [tblProduction] ([VchId],[VchNo],[AN],[VchDate],[VchTypeID],[VchType],[ParentVoucher],[QtyIN],[QtyOut],[Amount],[Narration],[SalesManId],[SalesMan],[CostCenterId],[CostCenter],[UserId],[Date]) VALUES  (" &
                            vchid & ",'" & Replace(txtVchNo.Text, "'", "''") & "'," & AN & ",'" & dtpDate.Value.Date & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "'," & Val(lblQtyIn.Text) & "," & Val(lblQtyOut.Text) & "," & Val(lblTotal.Text) & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'," & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & Replace(cboCostCenter.Text, "'", "''") & "'," & UserId & ",'" & Date.Now & "')"

                End If
                ' Any statement reporting 0 sets blnFlag, which sends the whole save to Rollback
                ' at the end.
                If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                ' In edit mode the old child rows are deleted and re-inserted, not updated.
                If EditMode Then
                    strQuery = "DELETE FROM [tblPurchaseItem] WHERE [VchId]=" & vchid
                    If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                End If
                For I As Integer = 1 To grdRM.Rows - 2
                    ' SlNo is the grid row number. The raw indexes 6 to 12 stand for INa, Qty,
                    ' PRat, CRat (10), SRat (9), MRP and Amt, in the order of the column list.
                    strQuery = "INSERT INTO [tblPurchaseItem]  ([VchId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[Qty],[PRate],[CRate],[SRate],[MRP],[Amount]) VALUES(" & vchid & "," & I & "," & Val(grdRM.Cell(I, 1).Text) & ",'" & Replace(grdRM.Cell(I, BCT).Text, "'", "''") & "','" & Replace(grdRM.Cell(I, BCo).Text, "'", "''") & "'," & Val(grdRM.Cell(I, IId).Text) & ",'" & Replace(grdRM.Cell(I, ICo).Text, "'", "''") & "','" & Replace(grdRM.Cell(I, 6).Text, "'", "''") & "'," & Val(grdRM.Cell(I, 7).Text) & "," & Val(grdRM.Cell(I, 8).Text) & "," & Val(grdRM.Cell(I, 10).Text) & "," & Val(grdRM.Cell(I, 9).Text) & "," & Val(grdRM.Cell(I, 11).Text) & "," & Val(grdRM.Cell(I, 12).Text) & ")"
                    If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                Next
                If EditMode Then
                    strQuery = "DELETE FROM [tblSalesItem] WHERE [VchId]=" & vchid
                    If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                End If
                ' Finished goods go to tblSalesItem in the same column order, with batch code and
                ' item fields from the finished-goods layout.
                For I As Integer = 1 To grdFG.Rows - 2
                    strQuery = "INSERT INTO [tblSalesItem]([VchId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[Qty],[PRate],[CRate],[SRate],[MRP],[Amount]) VALUES(" & vchid & "," & I & "," & Val(grdFG.Cell(I, 1).Text) & ",'" & Replace(grdFG.Cell(I, BCT).Text, "'", "''") & "','" & Replace(grdFG.Cell(I, fBCo).Text, "'", "''") & "'," & Val(grdFG.Cell(I, IId).Text) & ",'" & Replace(grdFG.Cell(I, fICo).Text, "'", "''") & "','" & Replace(grdFG.Cell(I, fINa).Text, "'", "''") & "'," & Val(grdFG.Cell(I, 7).Text) & "," & Val(grdFG.Cell(I, PRat).Text) & "," & Val(grdFG.Cell(I, CRat).Text) & "," & Val(grdFG.Cell(I, SRat).Text) & "," & Val(grdFG.Cell(I, MRP).Text) & "," & Val(grdFG.Cell(I, Amt).Text) & ")"
                    If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                Next
                If EditMode Then
                    strQuery = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType & "' AND [RefId]=" & RefId
                    If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                End If
                ' The ids run on from this value: raw-material rows first, then finished-goods
                ' rows, one per row.
                stkid = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")

                For row As Integer = 1 To grdRM.Rows - 2
                    ' Raw materials are booked as QtyOut and finished goods as QtyIN, each with
                    ' RefId set to the voucher id. PValue is quantity times purchase rate.
                    strQuery = "INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyOut],[PRate],[CRate],[SRate],[MRP],[ExpDate],[CostCenterId],[PValue])" &
                    "VALUES (" & stkid & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & vchid & "," & Val(grdRM.Cell(row, IId).Text) & "," & Val(grdRM.Cell(row, 1).Text) & ",'" & Replace(grdRM.Cell(row, BCT).Text, "'", "''") & "','" & Replace(grdRM.Cell(row, BCo).Text, "'", "''") & "'," & Val(grdRM.Cell(row, Qty).Text) & "," & Val(grdRM.Cell(row, PRat).Text) & "," & Val(grdRM.Cell(row, 10).Text) & "," & Val(grdRM.Cell(row, 9).Text) & "," & Val(grdRM.Cell(row, 11).Text) & ",'',"
                    strQuery = strQuery & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & "," & Val(grdRM.Cell(row, Qty).Text) * Val(grdRM.Cell(row, PRat).Text) & ")"
                    If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                    stkid = stkid + 1
                Next
                For row As Integer = 1 To grdFG.Rows - 2
                    strQuery = "INSERT INTO [tblStockHistory] ([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIN],[PRate],[CRate],[SRate],[MRP],[ExpDate],[CostCenterId],[PValue])" &
                    "VALUES (" & stkid & "," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value.Date & "'," & vchid & "," & Val(grdFG.Cell(row, IId).Text) & "," & Val(grdFG.Cell(row, 1).Text) & ",'" & Replace(grdFG.Cell(row, BCT).Text, "'", "''") & "','" & Replace(grdFG.Cell(row, fBCo).Text, "'", "''") & "'," & Val(grdFG.Cell(row, 7).Text) & "," & Val(grdFG.Cell(row, PRat).Text) & "," & Val(grdFG.Cell(row, CRat).Text) & "," & Val(grdFG.Cell(row, SRat).Text) & "," & Val(grdFG.Cell(row, MRP).Text) & ",'',"
                    strQuery = strQuery & CType(cboCostCenter.SelectedItem, mdlMain.ValueDescriptionPair).Value & "," & Val(grdFG.Cell(row, 7).Text) * Val(grdFG.Cell(row, PRat).Text) & ")"
                    If obj.ExecuteQuery(strQuery) = 0 Then blnFlag = True
                    stkid = stkid + 1
                Next
                ' After the stock rows, barcode mode brings tblBatch in line. Existing codes get
                ' the rates now in the grid, and new codes are inserted as active batches for the
                ' row's item. These statements do not set blnFlag.
                If BarCode Then
                    For row As Integer = 1 To grdFG.Rows - 2
                        Dim flgBatchCode As Boolean = obj.isExist("SELECT [ItemID] FROM [tblBatch] WHERE [BatchCode]='" & Replace(grdFG.Cell(row, fBCo).Text, "'", "''") & "'")
                        If flgBatchCode Then
                            strQuery = "UPDATE [tblBatch] SET [PRate] = " & Val(grdFG.Cell(row, PRat).Text) & ",[CRate] = " & Val(grdFG.Cell(row, CRat).Text) & ",[SRate] = " & Val(grdFG.Cell(row, SRat).Text) & ",[MRP] = " & Val(grdFG.Cell(row, MRP).Text) & "  WHERE [BatchCode] ='" & Replace(grdFG.Cell(row, fBCo).Text, "'", "''") & "'"
                        Else
                            Dim BId As Integer = obj.GetMaxID("BatchId", "tblBatch")
                            Dim bNo As Integer = obj.GetBatchID("AN", "tblBatch", "System")
                            strQuery = "INSERT INTO [tblBatch]  ([BatchId],[BatchType],[AN],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[Active],[ItemCode],[ItemName],[Rack]) VALUES (" & BId & ",'" & Replace(grdFG.Cell(row, BCT).Text, "'", "''") & "'," & bNo & ",'" & Replace(grdFG.Cell(row, fBCo).Text, "'", "''") & "'," & Val(grdFG.Cell(row, IId).Text) & "," & Val(grdFG.Cell(row, PRat).Text) & "," & Val(grdFG.Cell(row, CRat).Text) & "," & Val(grdFG.Cell(row, SRat).Text) & "," & Val(grdFG.Cell(row, MRP).Text) & ",'True','" & Replace(grdFG.Cell(row, fICo).Text, "'", "''") & "','" & Replace(grdFG.Cell(row, fINa).Text, "'", "''") & "','0')"
                        End If
                        obj.ExecuteQuery(strQuery)
                    Next
                End If
                ' A successful commit clears EditMode and rebuilds the navigation list, so the
                ' form returns to the placeholder for the next voucher.
                If Not blnFlag Then
                    Trans.Commit()
                    If chkAutoPrint.Checked Then BarcodePrint()
                    EditMode = False
                    Call NewEntry() : Call Bind()
                Else
                    Trans.Rollback()
                End If
                Cursor = Cursors.Default
            Catch ex As Exception
                Cursor = Cursors.Default
                ' The connection check stops a second Rollback on a transaction that already
                ' committed or rolled back.
                If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then Trans.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Information)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Must be called before the form is shown, because Load reads these values.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType : ParentVoucher = _ParentVoucher : EditMode = _EditMode : RefId = _RefId
    End Sub
    ''' <summary>
    ''' Passes the key to the shared SetFocus helper used for field-to-field movement.
    ''' </summary>
    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.KeyDown, cboSalesMan.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' Sizes the form from the screen size, leaving 120 extra pixels of width on screens wider than
    ''' 1024. For example, a 1366×768 screen gives 1236×648. It then stacks the totals, salesman and
    ''' narration controls above the bottom edge and centers the form on frmMain.
    ''' </summary>
    Private Sub frmSales_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not Me.WindowState = FormWindowState.Minimized Then
            Dim LastWidth As Integer = 0
            If My.Computer.Screen.Bounds.Width > 1024 Then LastWidth = 120
            If My.Computer.Screen.Bounds.Height > 768 Then
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - 10 - LastWidth, My.Computer.Screen.Bounds.Height - 125)
            Else
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - 10 - LastWidth, My.Computer.Screen.Bounds.Height - 120)
            End If
            gbPurchase.Size = New Size(Me.Size.Width - 25, gbPurchase.Size.Height)
            gbSales.Width = Me.Size.Width - 25
            gbSales.Height = Me.Size.Height - gbSales.Top - 135
            grdRM.Size = New Size(Size.Width - 40, grdRM.Size.Height)
            grdFG.Width = Me.Size.Width - 40 : grdFG.Height = gbSales.Height - 35

            txtNarration.Width = Me.Width - 40
            lblNarration.Left = Me.Width / 2 - lblNarration.Width / 2
            txtNarration.Top = Me.Height - txtNarration.Height - 45
            lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
            cboSalesMan.Top = txtNarration.Top - 32
            lblSalesMan.Top = txtNarration.Top - 48
            lblTotal.Top = txtNarration.Top - 56
            lblTotal1.Top = txtNarration.Top - 60
            gbPrint.Top = txtNarration.Top - 63
            chkAutoPrint.Top = txtNarration.Top - 65
            lblQtyIn.Top = txtNarration.Top - 44
            lblQtyOut.Top = txtNarration.Top - 44
            lblQtyIn1.Top = txtNarration.Top - 51
            lblQtyOut1.Top = txtNarration.Top - 51
            lblTotal.Left = Me.Width / 2 - lblTotal.Width / 2
            lblTotal1.Left = Me.Width / 2 - lblTotal1.Width / 2
            lblQtyIn.Left = Me.Size.Width - 40 - lblQtyIn.Width - lblQtyOut.Width - 2
            lblQtyOut.Left = Me.Size.Width - 40 - lblQtyOut.Width
            lblQtyIn1.Left = Me.Size.Width - 40 - lblQtyOut.Width - 2 - lblQtyIn.Width / 2 - lblQtyIn1.Width / 2
            lblQtyOut1.Left = Me.Size.Width - 40 - lblQtyOut.Width / 2 - lblQtyOut1.Width / 2
            If My.Computer.Screen.Bounds.Width > 1024 Then Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60 Else Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10
            Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
        End If
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        Call NewEntry()
    End Sub
    ''' <summary>
    ''' Replaces a per-machine setting by deleting any stored row for this key and then inserting
    ''' the new value.
    ''' </summary>
    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & KeyName & "' AND [SystemName]='" & My.Computer.Name & "'")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([KeyName],[ValueName],[SystemName]) VALUES('" & KeyName & "','" & KeyValue & "','" & GetSystemName() & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the finished-goods column widths in the user settings store; errors are ignored.
    ''' </summary>
    Public Sub SaveWindow()
        Try
            SaveSetting("TPV", "Production", "ICo", grdFG.Column(fICo).Width)
            SaveSetting("TPV", "Production", "INa", grdFG.Column(fINa).Width)
            SaveSetting("TPV", "Production", "Qty", grdFG.Column(Qty).Width)
            SaveSetting("TPV", "Production", "MRP", grdFG.Column(MRP).Width)
            SaveSetting("TPV", "Production", "Amt", grdFG.Column(Amt).Width)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' An empty string means no value is stored, so the control keeps its default. AutoPrint is
    ''' stored as text and converted back to Boolean.
    ''' </summary>
    Public Sub GetWindow()
        Dim strValue As String = ""
        Try
            strValue = GetSetting("TPV", "ProductionWindow", "Printer")
            If strValue <> "" Then cboPrinter.Text = strValue
            strValue = GetSetting("TPV", "ProductionWindow", "AutoPrint")
            If strValue <> "" Then chkAutoPrint.Checked = CType(strValue, Boolean)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Raw-material counterpart of ThirdParty. fINa (5) is grdRM's item code column, so the code
    ''' lands in the item code combo and cell before the item's rates are filled.
    ''' </summary>
    Public Sub ThirdPartyP(ByVal DisplayMember As String)
        Try
            Dim vID As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            If Not AdvancedSearch Then grdRM.ComboBox(fINa).Items.Add(New ValueDescriptionPair(vID, DisplayMember))
            grdRM.Cell(grdRM.ActiveCell.Row, fINa).Text = DisplayMember
            Dim strQuery As String = "SELECT [ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & vID
            Dim tbl As DataTable = obj.GetDataTable(strQuery, False)
            For Each dRow As DataRow In tbl.Rows
                grdRM.Cell(grdRM.ActiveCell.Row, 2).Text = vID.ToString
                grdRM.Cell(grdRM.ActiveCell.Row, INa).Text = dRow("ItemName").ToString
                grdRM.Cell(grdRM.ActiveCell.Row, MRP).Text = dRow("MRP").ToString
                grdRM.Cell(grdRM.ActiveCell.Row, PRat).Text = dRow("PRate").ToString
                grdRM.Cell(grdRM.ActiveCell.Row, SRat).Text = dRow("SRate").ToString
                grdRM.Cell(grdRM.ActiveCell.Row, CRat).Text = dRow("CRate").ToString
                If grdRM.ActiveCell.Row = grdRM.Rows - 1 Then grdRM.Rows = grdRM.Rows + 1
                grdRM.Cell(grdRM.ActiveCell.Row, Qty).SetFocus()
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes one block of label text per finished-goods row into a data file, then sends that file
    ''' to the selected printer. Each template line is copied with its placeholders
    ''' &lt;ItemName&gt;, &lt;BCODE&gt;, &lt;PRICE&gt;, &lt;MRP&gt; and &lt;N&gt; replaced by the
    ''' row's values. When the template file is missing, the output file is still created empty and
    ''' sent to the printer.
    ''' </summary>
    Public Sub BarcodePrint()
        Dim TemplateTxt As String = Application.StartupPath & "\Resources\BarcodeTemplate.ini"
        If Not Directory.Exists("C:/TSDATA/Data") Then Directory.CreateDirectory("C:/TSDATA/Data")
        Dim sw As New StreamWriter("C:\TSDATA\Data\BarcodePrint.txt")
        Try
        If File.Exists(TemplateTxt) Then
            Dim strTxt() As String = File.ReadAllLines(TemplateTxt)
            For row As Integer = 1 To grdFG.Rows - 2
                ' Split counts the <Split> tags met so far for this row and carries across
                ' template lines, so only <N> tags after a <Split> show divided quantities.
                Dim Split As Integer = 0, flgSplit As Boolean = False
                For Each Stx As String In strTxt
                    Dim spl As String = "", flg1 = False, flg As Boolean = False
                    Dim tmpC() As Char = Stx.ToCharArray(), template As String = "", sPos As Integer = 0, fPos As Integer = 0, inc As Integer = 0
                    For Each ch As Char In tmpC
                        ' Characters from '<' up to, but not including, '>' collect in spl, and
                        ' sPos records the column where the tag began. Characters outside tags are
                        ' copied to template as they are.
                        If CType(ch, String) = "<" Then flg1 = True : flg = False : sPos = inc
                        If CType(ch, String) = ">" Then flg1 = False : flg = True : fPos = inc
                        If flg1 = True AndAlso flg = False Then
                            spl = spl & CType(ch, String)
                        ElseIf flg1 = False AndAlso flg = True Then
                            If spl = "<Split" Then
                                Split = Split + 1 : flgSplit = True
                            End If
                            If spl = "<ItemName" Then
                                ' Each value is placed at the column where its tag started, after
                                ' cutting or padding template to that length. For example, in
                                ' "AB<MRP>" with MRP 50, "AB" is padded to "AB ", and 50 is
                                ' inserted at 2, giving "AB50 ". <BCODE> pads to sPos without the
                                ' extra character.
                                template = template.PadRight(sPos + 1, " ")
                                template = template.Substring(0, sPos + 1)
                                template = template.Insert(sPos, grdFG.Cell(row, fINa).Text)
                            End If
                            If spl = "<BCODE" Then
                                template = template.PadRight(sPos, " ")
                                template = template.Substring(0, sPos)
                                template = template.Insert(sPos, grdFG.Cell(row, fBCo).Text)
                            End If
                            If spl = "<PRICE" Then
                                template = template.PadRight(sPos + 1, " ")
                                template = template.Substring(0, sPos + 1)
                                template = template.Insert(sPos, grdFG.Cell(row, SRat).Text)
                            End If
                            If spl = "<MRP" Then
                                template = template.PadRight(sPos + 1, " ")
                                template = template.Substring(0, sPos + 1)
                                template = template.Insert(sPos, grdFG.Cell(row, MRP).Text)
                            End If
                            If spl = "<N" Then
                                template = template.PadRight(sPos + 1, " ")
                                template = template.Substring(0, sPos + 1)
                                Dim strQty As String = grdFG.Cell(row, Qty).Text
                                ' Once a <Split> has been seen, odd quantities are raised by one
                                ' and divided by the number of splits. For example, with two
                                ' splits, 7 gives 4 and 6 gives 3.
                                If flgSplit Then
                                    Dim rQty As Integer = 0
                                    If Val(grdFG.Cell(row, Qty).Text) Mod 2 = 0 Then
                                        rQty = Val(grdFG.Cell(row, Qty).Text) / Split
                                    Else
                                        rQty = (Val(grdFG.Cell(row, Qty).Text) + 1) / Split
                                    End If
                                    strQty = rQty
                                End If

                                template = template.Insert(sPos, strQty)
                            End If
                            spl = "" : flg = False
                        Else
                            template = template & CType(ch, String)
                        End If
                        inc = inc + 1
                    Next
                    sw.WriteLine(template)
                Next
            Next
        End If
        Finally
        ' Closed in Finally, so the file is released before the printer routine reads it.
        sw.Close() : sw.Dispose()
        End Try
        Dim oLPT As New clsLinePrinter
        oLPT.BillPrint(cboPrinter.Text, "C:\TSDATA\Data\BarcodePrint.txt")
    End Sub
    Private Sub grd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdFG.MouseClick
    End Sub
    Private Sub HideMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grdFG.Column(grdFG.ActiveCell.Col).Visible = False
    End Sub
    ''' <summary>
    ''' Double-clicking an item name opens that item in the item form for editing; rows without an
    ''' item id are ignored.
    ''' </summary>
    Private Sub grd_MouseDoubleClickS(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdFG.MouseDoubleClick
        If grdFG.ActiveCell.Col = fINa Then
            Dim ItemID As Integer = Val(grdFG.Cell(grdFG.ActiveCell.Row, IId).Text)
            If ItemID = 0 Then Exit Sub
            frmItem.LoadWindow(True, ItemID, True, Me)
            frmItem.MdiParent = frmMain
            frmItem.Show()
            frmItem.Activate()
        End If
    End Sub
    Private Sub grd_MouseDoubleClickP(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRM.MouseDoubleClick
    End Sub
    ''' <summary>
    ''' Restores default widths for the finished-goods columns and stores them at the same time.
    ''' </summary>
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            SaveSetting("TPV", "Production", "ICo", 200)
            grdFG.Column(fICo).Width = 200
            SaveSetting("TPV", "Production", "INa", 150)
            grdFG.Column(fINa).Width = 150
            SaveSetting("TPV", "Production", "Qty", 80)
            grdFG.Column(Qty).Width = 80
            SaveSetting("TPV", "Production", "MRP", 80)
            grdFG.Column(MRP).Width = 80
            SaveSetting("TPV", "Production", "SRat", 80)
            grdFG.Column(SRat).Width = 80
            SaveSetting("TPV", "Production", "PRat", 80)
            grdFG.Column(PRat).Width = 80
            SaveSetting("TPV", "Production", "Amt", 80)
            grdFG.Column(Amt).Width = 80
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes a batch code chosen outside the grid into the active raw-material row, in the column
    ''' that grdPurchase_CellChange reacts to.
    ''' </summary>
    Public Sub BatchSearchLoad(ByVal BatchCode As String)
        grdRM.Cell(grdRM.ActiveCell.Row, BCo).Text = BatchCode
    End Sub
    ''' <summary>
    ''' Runs on the worker thread; AccessControl marshals itself back to the UI thread.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        Call AccessControl()
    End Sub
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim strRes As String = e.Error.Message
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Skips changes made while flgLoad is raised and changes to the header row; a batch code
    ''' change expands into item details through BachLoad.
    ''' </summary>
    Private Sub grdPurchase_CellChange(ByVal Sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grdRM.CellChange
        If flgLoad Then Exit Sub
        If e.Row = 0 Then Exit Sub
        If e.Col = BCo Then Call BachLoad(grdRM.Cell(e.Row, BCo).Text)
    End Sub
    ''' <summary>
    ''' Batch-code counterpart of ItemLoadP. When packing is on and the batch's item has an active
    ''' pack, each component is loaded by its own batch code into consecutive rows starting at the
    ''' active row, with the pack's quantity. Otherwise only the given code is loaded.
    ''' </summary>
    Public Sub BachLoad(ByVal BatchCode As String)
        Dim rIndex As Integer = grdRM.ActiveCell.Row
        If GPacking Then
            Dim dt As DataTable = obj.GetDataTable("SELECT [tblPack].[PackId] FROM [tblPack],[tblItemMaster] WHERE [tblPack].[ItemId]=[tblItemMaster].[ItemId] AND [tblPack].[Active]='True' AND [tblItemMaster].[BatchCode]='" & Replace(BatchCode, "'", "''") & "'", False)
            Dim vPackId As Integer = 0, Gflag As Boolean = False
            For Each dr As DataRow In dt.Rows
                vPackId = dr("PackId").ToString
                Gflag = True
            Next
            If Gflag Then
                dt = obj.GetDataTable("SELECT [tblGroupItemDetails].[ItemId],[tblItemMaster].[BatchCode],[tblGroupItemDetails].[Qty] FROM [tblGroupItemDetails],[tblItemMaster] WHERE [tblGroupItemDetails].[ItemId]=[tblItemMaster].[ItemId] AND [tblGroupItemDetails].[PackId]=" & vPackId & " ORDER BY [tblGroupItemDetails].[SlNo]", False)
                For Each dr As DataRow In dt.Rows
                    Call BatchDetailLoad(dr("BatchCode").ToString, rIndex)
                    grdRM.Cell(rIndex, Qty).Text = dr("Qty").ToString
                    ' flgLoad is raised around this write so that setting BCo does not re-enter
                    ' BachLoad through CellChange.
                    flgLoad = True : grdRM.Cell(rIndex, BCo).Text = dr("BatchCode").ToString : flgLoad = False
                    Call CalculationP(rIndex)
                    rIndex = rIndex + 1
                Next
            Else
                Call BatchDetailLoad(BatchCode, rIndex)
            End If
        Else
            Call BatchDetailLoad(BatchCode, rIndex)
        End If
    End Sub
    ''' <summary>
    ''' Blank codes are ignored. The batch is joined to its item and written into row index using
    ''' raw indexes 1, 3, 2, 5 and 6, which are BId, BCT, IId, ICo and INa. Quantity defaults to 1,
    ''' and focus then moves to the blank last row for the next entry.
    ''' </summary>
    Public Sub BatchDetailLoad(ByVal BatchCode As String, ByVal index As Integer)
        If BatchCode.Trim = "" Then Exit Sub
        Dim ds As New DataSet
        Dim strQuery As String = "SELECT [tblBatch].[BatchId],[tblItemMaster].[BarCodeType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblItemMaster].[SIncl]   FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[BatchCode]='" & Replace(BatchCode, "'", "''") & "'"
        ds = obj.ExcuteSelectQuery(strQuery, False)
        For Each dr As DataRow In ds.Tables(0).Rows
            With grdRM
                .Cell(index, 1).Text = dr("BatchId").ToString
                .Cell(index, 3).Text = dr("BarCodeType").ToString
                .Cell(index, 2).Text = dr("ItemID").ToString
                .Cell(index, 5).Text = dr("ItemCode").ToString
                .Cell(index, 6).Text = dr("ItemName").ToString
                .Cell(index, MRP).Text = dr("MRP").ToString
                .Cell(index, PRat).Text = dr("PRate").ToString
                .Cell(index, SRat).Text = dr("SRate").ToString
                .Cell(index, CRat).Text = dr("CRate").ToString
                .Cell(index, Qty).Text = 1
                CalculationP(index) : If index = grdRM.Rows - 1 Then grdRM.Rows = grdRM.Rows + 1
                grdRM.Cell(grdRM.Rows - 1, 0).SetFocus()
            End With
        Next
    End Sub
    ''' <summary>
    ''' The last row of dt is the placeholder for a new voucher, so EditMode is False only there.
    ''' When the placeholder is reached, LoadData queries its id; if no voucher has that id yet,
    ''' only the NewEntry reset shows.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If RowIndex < dt.Rows.Count - 1 Then
            RowIndex = RowIndex + 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            Call LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
    End Sub
    ''' <summary>
    ''' Moves one voucher back in the list and loads it. Every row except the placeholder puts the
    ''' form in edit mode.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
        If RowIndex > 0 Then
            RowIndex = RowIndex - 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            Call LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then EditMode = False Else EditMode = True
    End Sub

    ''' <summary>
    ''' Enter or Tab on the date jumps to the raw-material entry row: the batch code column in
    ''' barcode mode, the item code column otherwise.
    ''' </summary>
    Private Sub dtpDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDate.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Then
            If BarCode Then
                grdRM.Cell(grdRM.Rows - 1, BCo).SetFocus()
            Else
                grdRM.Cell(grdRM.Rows - 1, ICo).SetFocus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 4 is BCo in grdRM; in barcode mode, a space there opens the batch search form.
    ''' </summary>
    Private Sub grdPurchase_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdRM.KeyPress
        If BarCode Then
            If grdRM.ActiveCell.Col = 4 Then
                If CType(e.KeyChar, String) = " " Then
                    frmBatchSearch.MdiParent = Me.MdiParent
                    frmBatchSearch.Search(e.KeyChar, Me, "Production")
                    frmBatchSearch.Show()
                    frmBatchSearch.Activate()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Persists the printer choice in the section that GetWindow reads on load.
    ''' </summary>
    Private Sub cboPrinter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrinter.SelectedIndexChanged
        SaveSetting("TPV", "ProductionWindow", "Printer", cboPrinter.Text)
    End Sub
    Private Sub chkAutoPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoPrint.CheckedChanged
        SaveSetting("TPV", "ProductionWindow", "AutoPrint", chkAutoPrint.Checked)
    End Sub
    ''' <summary>
    ''' With AdvancedSearch on, typing a letter or digit in the item code column opens the item
    ''' search form, seeded with that character.
    ''' </summary>
    Private Sub grdSales_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdFG.KeyPress
        Try
            If AdvancedSearch Then
                If grdFG.ActiveCell.Col = fICo Then
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        frmItemSearch.MdiParent = Me.MdiParent
                        frmItemSearch.Show()
                        frmItemSearch.Activate()
                        frmItemSearch.Search(e.KeyChar, Me, "Production")
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The printer list is read on the worker thread, but the combo may only be filled on the UI
    ''' thread, so the call re-invokes itself there when needed.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            For Each strPrint As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters : cboPrinter.Items.Add(strPrint) : Next
        End If
    End Sub
End Class
