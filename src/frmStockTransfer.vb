' Lets the user enter, browse and save stock transfer vouchers that move item quantities from one
' cost center to another, with the item lines held in a FlexCell grid. LoadWindow must set the
' voucher type, parent voucher and edit target before the form loads. Load then builds the grid,
' fills the lookup combos, lists existing vouchers with Bind and, in edit mode, reads one voucher
' with LoadData. Item lines arrive by item code (from the combo, or through
' ThirdParty/ThirdPartyP) or by batch code (BachLoad), and Calculation and Summation keep line
' amounts and footer totals current. Save writes the header, the detail lines and a paired out/in
' stock history entry per line inside one transaction on the shared connection.
Imports FlexCell
Public Class frmStockTransfer
    ''' <summary>
    ''' Database helper used for every query here; Save also relies on the shared connection cn and
    ''' transaction Trans.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim RowCount As Integer
    Public VchType As String
    Public ParentVoucher As String
    ''' <summary>
    ''' True when the form shows a saved voucher (RefId), so Save updates it instead of inserting;
    ''' the navigation buttons set it from the position in dt.
    ''' </summary>
    Dim EditMode As Boolean
    Dim RefId As Integer
    Dim PrintScheme As String
    ''' <summary>
    ''' Voucher list of this type ordered by VchId, plus one trailing placeholder row for the next
    ''' new voucher; RowIndex points into it.
    ''' </summary>
    Dim dt As New DataTable
    Dim RowIndex As Integer
    ''' <summary>
    ''' Set while LoadData fills the grid so grd_CellChange doesn't run a batch lookup for each
    ''' restored batch code, which would overwrite saved rates and reset Qty to 1.
    ''' </summary>
    Dim flgLoad As Boolean
    Dim VchTypeID As Integer
    Dim VchName As String
    ''' <summary>
    ''' Grid column indexes. Row 0 is the header and the last row is always a blank entry row, so
    ''' item lines are rows 1 to Rows - 2. Several methods use bare numbers for the same columns: 1
    ''' = BId, 2 = IId, 4 = BCo, 5 = ICo, 6 = INa, 7 = Qty, 8 = PRat, 9 = SRat.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const BId As Integer = 1
    Public Const IId As Integer = 2
    Public Const BCT As Integer = 3
    Public Const BCo As Integer = 4
    Public Const ICo As Integer = 5
    Public Const INa As Integer = 6
    Public Const Qty As Integer = 7
    Public Const PRat As Integer = 8
    Public Const SRat As Integer = 9
    Public Const CRat As Integer = 10
    Public Const MRP As Integer = 11
    Public Const Amt As Integer = 12

    Private Sub frmStockTransfer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' In barcode mode, returning to the form puts the cursor on the batch code cell (column 4)
        ' of the blank entry row so scanning can continue.
        If BarCode = True Then
            grd.Cell(grd.Rows - 1, 4).SetFocus()
        End If
    End Sub

    Private Sub frmStockTransfer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveWindow()
    End Sub

    Private Sub frmStockTransfer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 runs the same Save as the toolbar button; Esc closes the form, which goes through
        ' FormClosing and SaveWindow.
        If e.KeyCode = Keys.F2 Then Save(sender, e)
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub frmStockTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dtTemp As DataTable
            ' Reads the voucher type row for VchType, which LoadWindow must have set; if several
            ' rows match, the last one's name and id win, and if none match VchName and VchTypeID
            ' stay unset.
            dtTemp = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[ParentVoucher],[Prefix],[CostCenter] FROM [tblVchType] WHERE [VchType]='" & Replace(VchType, "'", "''") & "'", False)
            For Each drw As DataRow In dtTemp.Rows
                VchName = drw("VoucherName").ToString
                VchTypeID = drw("VchTypeId").ToString
            Next
            ' SetWindow must run before the item combo is filled, because SetWindow is what turns
            ' the item code column into a combo box when neither BarCode nor AdvancedSearch is on.
            SetWindow()
            If BarCode = False Then
                ' The item code combo is preloaded with active items only when items are picked
                ' from it; in barcode mode items come from batches, and with AdvancedSearch they
                ' come from the search form.
                If AdvancedSearch = False Then FillItemData(grd.ComboBox(ICo), "SELECT [ItemID],[ItemCode] FROM [tblItemMaster] WHERE [Active]='True'", True)
            End If
            FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", True)
            FillItemData(cboFromCostCenter, "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]", True)
            FillItemData(cboToCostCenter, "SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter]", True)
            ' Bind lists the existing vouchers and shows the next new number; NewEntry then clears
            ' the grid, and LoadData restores the voucher LoadWindow asked for when editing.
            Bind()
            NewEntry()
            If EditMode Then
                LoadData(RefId)
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Sub Bind()
        ' Builds dt and leaves the form positioned on its last row, the placeholder for the
        ' voucher Save would insert next; txt shows the number (column 1) and its Tag holds the id
        ' (column 0).
        Dim strSql As String = "SELECT [VchId],[VchNo] FROM [tblStockTransfer]  WHERE [VchType]='" & Replace(VchType, "'", "''") & "' ORDER BY [VchId]"
        dt = obj.GetDataTable(strSql, False)
        Dim drw As DataRow
        drw = dt.NewRow
        ' The placeholder takes its id and number from GetMaxID and GetVchID, the same calls Save
        ' makes when it inserts.
        drw("VchId") = obj.GetMaxID("VchId", "tblStockTransfer")
        drw("VchNo") = obj.GetVchID("AN", "tblStockTransfer", VchType)
        dt.Rows.Add(drw)
        txt.Text = dt.Rows(dt.Rows.Count - 1).Item(1).ToString
        txt.Tag = dt.Rows(dt.Rows.Count - 1).Item(0).ToString
        RowIndex = dt.Rows.Count - 1
    End Sub

    Sub LoadData(ByVal ID As Integer)
        NewEntry()
        ' Clears the grid first, then restores the header fields of voucher ID; if no row matches,
        ' the header fields keep the values left by NewEntry and earlier setup.
        Dim Strsql As String = "SELECT [VchNo],[AN],[VchDate],[Qty],[Amount],[Narration],[SalesManId],[SalesMan],[FromCostCenter],[ToCostCenter],[Date],[UserId] FROM [tblStockTransfer] WHERE [VchId]=" & ID
        Dim ds As DataSet
        ds = obj.ExcuteSelectQuery(Strsql, False)
        For Each drw As DataRow In ds.Tables(0).Rows
            dtpDate.Value = drw("VchDate").ToString
            txtVchNo.Text = drw("VchNo").ToString
            lblQty.Text = Val(drw("Qty")).ToString(FixQFormat)
            txtNarration.Text = drw("Narration").ToString
            cboSalesMan.Text = drw("SalesMan").ToString
            cboFromCostCenter.Text = drw("FromCostCenter").ToString
            cboToCostCenter.Text = drw("ToCostCenter").ToString
            lblTotal.Text = Val(drw("Amount")).ToString(FixBFormat)
        Next
        ' Lines come back in SlNo order, and Save assigns SlNo from the grid row, so they reappear
        ' in the order they were saved.
        Strsql = "SELECT [SlNo],[BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[Qty],[PRate],[CRate],[SRate],[MRP],[Amount]  FROM [tblStockTransferDetails] WHERE [VchId]=" & ID & " ORDER BY [SlNo]"
        ds = obj.ExcuteSelectQuery(Strsql, False)
        For Each drw As DataRow In ds.Tables(0).Rows
            flgLoad = True
            With grd
                ' Each line is written into the current blank last row, and then the grid grows by
                ' one so a blank entry row stays at the bottom.
                .Cell(.Rows - 1, BId).Text = drw("BatchId").ToString 'BatchId
                .Cell(.Rows - 1, BCT).Text = drw("BatchType").ToString  'BatchType
                .Cell(.Rows - 1, BCo).Text = drw("BatchCode").ToString  'BatchCode
                .Cell(.Rows - 1, IId).Text = drw("ItemId").ToString 'ItemId
                .Cell(.Rows - 1, ICo).Text = drw("ItemCode").ToString ' ItemCode
                .Cell(.Rows - 1, 6).Text = drw("ItemName").ToString ' ItemName
                .Cell(.Rows - 1, Qty).Text = Val(drw("Qty")).ToString(FixQFormat) 'Qty
                .Cell(.Rows - 1, PRat).Text = Val(drw("PRate")).ToString(FixPFormat)  'PRate
                .Cell(.Rows - 1, CRat).Text = Val(drw("CRate")).ToString(FixPFormat)  'CRate
                .Cell(.Rows - 1, SRat).Text = Val(drw("SRate")).ToString(FixPFormat)  'SRate
                .Cell(.Rows - 1, MRP).Text = Val(drw("MRP")).ToString(FixPFormat)  'MRP
                .Cell(.Rows - 1, Amt).Text = Val(drw("Amount")).ToString(FixCFormat) 'Amount
                .Rows = .Rows + 1
            End With
        Next
        flgLoad = False
    End Sub

    ''' <summary>
    ''' Sets captions, column visibility, masks and the date range; any error is shown but does not
    ''' stop the form from loading.
    ''' </summary>
    Sub SetWindow()
        Try
            Text = VchName
            With grd
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, BCo).Text = "Batch Code"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, CRat).Text = "C.Rate"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, Amt).Text = "Amount"
            End With
            With grd
                '[Formatting]
                .Column(ICo).Width = 200
                .Column(INa).Width = 150
                .Column(BCo).Width = 150
                .Column(Amt).Width = 100
                ' These columns hold ids, the batch code type and the cost rate, which Save needs
                ' but the user doesn't edit.
                grd.Column(BId).Visible = False
                grd.Column(BCo).Visible = False
                grd.Column(IId).Visible = False
                grd.Column(CRat).Visible = False
                grd.Column(BCT).Visible = False
                ' Barcode mode shows the batch code column and locks the item code, since BachLoad
                ' fills the item from the batch; otherwise, without AdvancedSearch, the item code
                ' becomes an autocomplete combo.
                If BarCode = True Then
                    grd.Column(BCo).Visible = True
                    grd.Column(ICo).Locked = True
                Else
                    If AdvancedSearch = False Then
                        grd.Column(ICo).CellType = CellTypeEnum.ComboBox
                        grd.ComboBox(ICo).AutoComplete = True
                    End If
                End If
                ' Name, MRP and amount are filled by lookups and Calculation, so they are
                ' read-only.
                grd.Column(INa).Locked = True
                grd.Column(MRP).Locked = True
                grd.Column(Amt).Locked = True
                ' Numeric entry of up to 10 characters, with decimal places taken from the global
                ' quantity and price rounding settings.
                grd.Column(Qty).MaxLength = 10 '[QTY]
                grd.Column(Qty).Mask = MaskEnum.Numeric
                grd.Column(Qty).DecimalLength = GQtyRound
                grd.Column(PRat).MaxLength = 10 '[Pur.Rate]
                grd.Column(PRat).Mask = MaskEnum.Numeric
                grd.Column(PRat).DecimalLength = GPriceRound
                grd.Column(SRat).MaxLength = 10 '[Sales Rate]
                grd.Column(SRat).Mask = MaskEnum.Numeric
                grd.Column(SRat).DecimalLength = GPriceRound
                grd.Column(MRP).MaxLength = 10 '[MRP]
                grd.Column(MRP).Mask = MaskEnum.Numeric
                grd.Column(MRP).DecimalLength = GPriceRound
                grd.Column(Qty).Alignment = AlignmentEnum.Center
                grd.Column(PRat).Alignment = AlignmentEnum.Center
                grd.Column(SRat).Alignment = AlignmentEnum.Center
                grd.Column(MRP).Alignment = AlignmentEnum.Center
                grd.Column(Amt).Alignment = AlignmentEnum.Center
            End With
            Try
                ' The date is limited to the financial year and starts at the login date; if the
                ' login date lies outside that range the picker raises an error, which is shown
                ' without stopping the rest of the setup.
                dtpDate.MinDate = FyStartDate
                dtpDate.MaxDate = FyEndDate
                dtpDate.Value = LoginDate
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            GetWindow()
            ' Leaves the grid with only the header and one blank entry row.
            NewEntry()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Takes an item code from outside the grid: looks up its ItemID by code and, in combo mode,
    ''' adds an id/code pair to the combo so grd_ComboClick can resolve it; any error is ignored.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        Try
            Dim Code As Integer
            Code = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            If AdvancedSearch = False Then grd.ComboBox(ICo).Items.Add(New ValueDescriptionPair(Code, DisplayMember))
            ' Only the code cell is set here; unlike ThirdPartyP, the item's name and rates are
            ' not filled.
            grd.Cell(grd.ActiveCell.Row, ICo).Text = DisplayMember
        Catch ex As Exception

        End Try
    End Sub

    Sub grd_ComboClick(ByVal Sender As Object, ByVal e As Grid.ComboClickEventArgs) Handles grd.ComboClick
        Try
            Dim Code As Integer
            ' Combo items are ValueDescriptionPair entries whose Value is the ItemID; any failure,
            ' such as nothing being selected, is ignored.
            Code = CInt(DirectCast(grd.ComboBox(ICo).Items(grd.ComboBox(ICo).SelectedIndex), ValueDescriptionPair).Value)
            ItemLoad(Code)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies the item's name and rates into the active row, adds a blank row when the active row
    ''' was the last one, and moves the cursor to Qty; grd_KeyUp computes the amount later.
    ''' </summary>
    Sub ItemLoad(ByVal ItemID As Integer)
        Dim StrSql As String = "SELECT [ItemCode],[ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & ItemID
        Dim dt As DataTable = obj.GetDataTable(StrSql, False)
        For Each drw As DataRow In dt.Rows
            ' Column 2 is IId; Save requires it to be non-zero on every line.
            grd.Cell(grd.ActiveCell.Row, 2).Text = ItemID.ToString
            ' With AdvancedSearch the code cell isn't a combo, so the code is written from the
            ' item master.
            If AdvancedSearch = True Then grd.Cell(grd.ActiveCell.Row, ICo).Text = drw.Item("ItemCode").ToString
            grd.Cell(grd.ActiveCell.Row, INa).Text = drw.Item("ItemName").ToString
            grd.Cell(grd.ActiveCell.Row, MRP).Text = drw.Item("MRP").ToString
            grd.Cell(grd.ActiveCell.Row, PRat).Text = drw.Item("PRate").ToString 'Purchase Rate
            grd.Cell(grd.ActiveCell.Row, SRat).Text = drw.Item("SRate").ToString 'Sales Rate
            grd.Cell(grd.ActiveCell.Row, CRat).Text = drw.Item("CRate").ToString 'Cost Rate
            If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
            grd.Cell(grd.ActiveCell.Row, Qty).SetFocus()
        Next
    End Sub
    Sub Calculation(ByVal e As Integer)
        ' Amount is Qty times PRate rounded to GCurrencyRound places (e.g. Qty 3 at 12.5 gives
        ' 37.5), then formatted with FixCFormat; the footer totals are recomputed afterwards.
        grd.Cell(e, Amt).Text = Math.Round(Val(grd.Cell(e, Qty).Text) * Val(grd.Cell(e, PRat).Text), GCurrencyRound).ToString(FixCFormat)
        Summation()
    End Sub
    Sub Summation()
        ' Adds Qty and Amount over rows 1 to Rows - 1; the blank entry row adds nothing because
        ' Val of empty text is 0.
        lblQty.Text = 0
        lblTotal.Text = 0
        For i As Integer = 1 To grd.Rows - 1 Step 1
            lblQty.Text = Val(lblQty.Text) + Val(grd.Cell(i, Qty).Text)
            lblTotal.Text = Val(lblTotal.Text) + Val(grd.Cell(i, Amt).Text)
        Next
        ' Only the total amount is rounded, away from zero, to GBillAmountRound places, so with 0
        ' places 2.5 becomes 3 rather than 2.
        lblTotal.Text = Math.Round(Val(lblTotal.Text), GBillAmountRound, MidpointRounding.AwayFromZero).ToString(FixBFormat)
    End Sub

    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.F8 Then
            ' F8 deletes only item lines, never the header row 0 or the blank entry row at the
            ' bottom.
            If grd.ActiveCell.Row > 0 And grd.ActiveCell.Row < grd.Rows - 1 Then
                grd.Row(grd.ActiveCell.Row).Delete()
                Summation()
            End If
        End If
    End Sub

    Private Sub grd_KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyUp
        ' Each key released in the Qty or PRate column recomputes that row's amount and the
        ' totals.
        If grd.ActiveCell.Col = Qty Or grd.ActiveCell.Col = PRat Then Calculation(grd.ActiveCell.Row)
    End Sub

    Sub NewEntry()
        ' Rows are deleted from the bottom up so the remaining indexes stay valid, then the grid
        ' is reset to the header plus one blank entry row.
        RowCount = grd.Rows
        For i As Integer = RowCount - 1 To 1 Step -1
            grd.Row(i).Delete()
        Next
        grd.Rows = 2
        lblQty.Text = "0.00"
        lblTotal.Text = "0.00"
        txtNarration.Text = ""
        ' Shows the value GetMaxID returns for AN; the date, salesman and cost centers keep their
        ' current values.
        txtVchNo.Text = obj.GetMaxID("AN", "tblStockTransfer")
        dtpDate.Focus()
    End Sub

    Private Sub SF_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchNo.KeyDown
        SetFocus(e)
    End Sub

    Private Sub Save(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' Editing an existing voucher checks permission 2 for this voucher type, and a new voucher
        ' checks permission 1.
        If EditMode = True Then
            If CheckPermission(VchType, 2) = False Then Exit Sub
        Else
            If CheckPermission(VchType, 1) = False Then Exit Sub
        End If
        ' Fewer than three rows means only the header and the blank entry row, so there is nothing
        ' to save.
        If grd.Rows < 3 Then
            MsgBox("Please Enter Items to Save", MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim flgErrBatch, flgErrQty, flgErrItem As Boolean
        ' All lines are checked first, and only the first kind of error found is reported, in the
        ' order batch, quantity, item.
        For i As Integer = 1 To grd.Rows - 2 Step 1
            If BarCode = True Then
                If grd.Cell(i, BCo).Text = "" Then flgErrBatch = True
            End If
            If Val(grd.Cell(i, Qty).Text) = 0 Then flgErrQty = True
            If Val(grd.Cell(i, IId).Text) = 0 Then flgErrItem = True
        Next
        If flgErrBatch = True Then
            MsgBox("You should enter Batch Code")
            Exit Sub
        End If
        If flgErrQty = True Then
            MsgBox("Qty should be greater than zero")
            Exit Sub
        End If
        If flgErrItem = True Then
            MsgBox("Select Items Propertly")
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Every statement below runs on the shared connection inside this transaction, so the
            ' header, details and stock history are committed or rolled back together.
            Trans = cn.BeginTransaction
            Dim StrSql As String
            Dim flgErr As Boolean
            Dim RetId As Integer
            Dim i As Integer
            Dim AN As Integer
            If EditMode = True Then
                RetId = RefId
                ' The salesman and both cost center combos must each have a selected item, because
                ' its id is read through DirectCast of SelectedItem; if one is empty that read
                ' fails and the Catch rolls the transaction back.
                StrSql = "UPDATE [tblStockTransfer]" _
                & "SET [VchNo] ='" & Replace(txtVchNo.Text, "'", "''") & "'" _
                & ",[VchDate] = '" & dtpDate.Value.Date & "'" _
                & ",[Qty]=" & Val(lblQty.Text) _
                & ",[Amount] = " & Val(lblTotal.Text) _
                & ",[Narration] = '" & Replace(txtNarration.Text, "'", "''") & "'" _
                & ",[SalesMan] ='" & Replace(cboSalesMan.Text, "'", "''") & "'" _
                & ",[SalesManId] =" & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                & ",[FromCostCenterId]=" & DirectCast(cboFromCostCenter.SelectedItem, ValueDescriptionPair).Value _
                & ",[FromCostCenter]='" & Replace(cboFromCostCenter.Text, "'", "''") & "'" _
                & ",[ToCostCenterId]=" & DirectCast(cboToCostCenter.SelectedItem, ValueDescriptionPair).Value _
                & ",[ToCostCenter]='" & Replace(cboToCostCenter.Text, "'", "''") & "'" _
                & " WHERE [VchId] = " & RefId
            Else
                ' A new voucher gets its VchId and AN from the same helpers Bind used for the
                ' placeholder, and the creating user and current time are stored with it.
                RetId = obj.GetMaxID("VchId", "tblStockTransfer")
                AN = obj.GetVchID("AN", "tblStockTransfer", VchType)
                StrSql = "INSERT INTO [tblStockTransfer] ([VchId],[VchNo],[AN],[VchDate],[VchType],[ParentVoucher],[Qty],[Amount],[Narration],[SalesManId],[SalesMan],[FromCostCenterId],[FromCostCenter],[ToCostCenterId],[ToCostCenter],[UserId],[Date]) VALUES  (" & RetId & ",'" & Replace(txtVchNo.Text, "'", "''") & "'," & AN & ",'" & dtpDate.Value.Date & "','" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "'," & Val(lblQty.Text) & "," & Val(lblTotal.Text) & ",'" & Replace(txtNarration.Text, "'", "''") & "'," & DirectCast(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboSalesMan.Text, "'", "''") & "'" & "," & DirectCast(cboFromCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboFromCostCenter.Text, "'", "''") & "'," & DirectCast(cboToCostCenter.SelectedItem, ValueDescriptionPair).Value & ",'" & Replace(cboToCostCenter.Text, "'", "''") & "'," & UserID & ",'" & Date.Now & "')"
            End If
            ' A failing statement only sets flgErr; the remaining statements still run, and the
            ' decision to commit is made once at the end.
            If obj.ExecuteQuery(StrSql) = ErrorReturn.Error Then flgErr = True
            If EditMode = True Then
                ' When editing, the old detail lines are removed and every current line is
                ' inserted again, so SlNo always matches the grid row number.
                StrSql = "DELETE FROM [tblStockTransferDetails] WHERE [VchId]=" & RetId
                If obj.ExecuteQuery(StrSql) = ErrorReturn.Error Then flgErr = True
            End If
            For i = 1 To grd.Rows - 2
                ' The numbered columns here are 6 = item name, 7 = Qty, 8 = PRate and 9 = SRate.
                StrSql = "INSERT INTO [tblStockTransferDetails]  ([VchId],[SlNo],[BatchId],[BatchType],[BatchCode],[ItemId],[ItemCode],[ItemName],[Qty],[PRate],[CRate],[SRate],[MRP],[Amount]) VALUES(" & RetId & "," & i & "," & Val(grd.Cell(i, BId).Text) & ",'" & Replace(grd.Cell(i, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(i, BCo).Text, "'", "''") & "'," & Val(grd.Cell(i, IId).Text) & ",'" & Replace(grd.Cell(i, ICo).Text, "'", "''") & "','" & Replace(grd.Cell(i, 6).Text, "'", "''") & "'," & Val(grd.Cell(i, 7).Text) & "," & Val(grd.Cell(i, 8).Text) & "," & Val(grd.Cell(i, CRat).Text) & "," & Val(grd.Cell(i, 9).Text) & "," & Val(grd.Cell(i, MRP).Text) & "," & Val(grd.Cell(i, Amt).Text) & ")"
                If obj.ExecuteQuery(StrSql) = ErrorReturn.Error Then
                    flgErr = True
                End If
            Next
            If EditMode = True Then
                ' The edited voucher's stock history is matched by voucher type and RefId, then
                ' rebuilt from the grid.
                StrSql = "DELETE FROM [tblStockHistory] WHERE [VchType]='" & Replace(VchType, "'", "''") & "' AND [RefId]=" & RefId
                If obj.ExecuteQuery(StrSql) = ErrorReturn.Error Then flgErr = True
            End If
            ' Each line posts two history rows with the same item, batch and rates: QtyOut at the
            ' From cost center and QtyIn at the To cost center. Both carry PValue = PRate × Qty,
            ' e.g. 4 at 10 gives 40.
            For j As Integer = 1 To grd.Rows - 2 Step 1
                ' In the values below, columns 2 and 1 are IId and BId.
                Dim HisId As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                StrSql = "INSERT INTO [tblStockHistory]([StockHisId],[VchDate],[VchType],[ParentVoucher],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyOut],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[CostCenterId],[PValue])VALUES (" & HisId & ",'" & dtpDate.Value.Date & "','" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "'," & RetId & "," & Val(grd.Cell(j, 2).Text) & "," & Val(grd.Cell(j, 1).Text) & ",'" & Replace(grd.Cell(j, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(j, BCo).Text, "'", "''") & "'," & Val(grd.Cell(j, 7).Text) & "," & Val(grd.Cell(j, 8).Text) & "," & Val(grd.Cell(j, CRat).Text) & "," & Val(grd.Cell(j, 9).Text) & "," & Val(grd.Cell(j, MRP).Text) & ",'','<NA>'," & DirectCast(cboFromCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & Val(grd.Cell(j, PRat).Text) * Val(grd.Cell(j, Qty).Text) & ")"
                If obj.ExecuteQuery(StrSql) = ErrorReturn.Error Then
                    flgErr = True
                End If

                ' A fresh id is requested for the QtyIn row instead of reusing the QtyOut row's
                ' id.
                HisId = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
                StrSql = "INSERT INTO [tblStockHistory]([StockHisId],[VchDate],[VchType],[ParentVoucher],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIn],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Size],[CostCenterId],[PValue])VALUES (" & HisId & ",'" & dtpDate.Value.Date & "','" & Replace(VchType, "'", "''") & "','" & Replace(ParentVoucher, "'", "''") & "'," & RetId & "," & Val(grd.Cell(j, 2).Text) & "," & Val(grd.Cell(j, 1).Text) & ",'" & Replace(grd.Cell(j, BCT).Text, "'", "''") & "','" & Replace(grd.Cell(j, BCo).Text, "'", "''") & "'," & Val(grd.Cell(j, 7).Text) & "," & Val(grd.Cell(j, 8).Text) & "," & Val(grd.Cell(j, CRat).Text) & "," & Val(grd.Cell(j, 9).Text) & "," & Val(grd.Cell(j, MRP).Text) & ",'','<NA>'," & DirectCast(cboToCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & Val(grd.Cell(j, 7).Text) * Val(grd.Cell(j, 8).Text) & ")"
                If obj.ExecuteQuery(StrSql) = ErrorReturn.Error Then
                    flgErr = True
                End If
            Next
            ' After a commit the form returns to a new entry, and Bind rebuilds the voucher list
            ' so the saved voucher can be browsed and a new placeholder follows it.
            If flgErr = False Then
                Trans.Commit()
                EditMode = False
                NewEntry()
                Bind()
            Else
                Trans.Rollback()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' A committed or rolled-back transaction has no Connection, so only a transaction that
            ' is still open is rolled back here.
            If Trans IsNot Nothing AndAlso Trans.Connection IsNot Nothing Then
                Trans.Rollback()
                Trans.Dispose()
            End If
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Must be called before the form is shown, since Load reads VchType and, when _EditMode is
    ''' set, loads voucher _RefId.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType
        ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefId = _RefId
    End Sub

    Private Sub SF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.KeyDown, cboSalesMan.KeyDown, dtpDate.KeyDown, cboFromCostCenter.KeyDown, cboToCostCenter.KeyDown
        SetFocus(e)
    End Sub

    Private Sub frmSales_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Sizes the form from the screen: 10 px narrower, another 120 px narrower on screens wider
        ' than 1024, and 120 or 125 px shorter; e.g. a 1366 × 768 screen gives 1236 × 648.
        If Me.WindowState <> FormWindowState.Minimized Then
            Dim I As Integer = 0
            If My.Computer.Screen.Bounds.Width > 1024 Then I = 120
            If My.Computer.Screen.Bounds.Height > 768 Then
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - 10 - I, My.Computer.Screen.Bounds.Height - 125)
            Else
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - 10 - I, My.Computer.Screen.Bounds.Height - 120)
            End If
            grd.Size = New Size(Me.Width - 30, grd.Size.Height)
            tabFooter.Size = New Size(Me.Width - 25, tabFooter.Height)
            txtNarration.Width = Me.Width - txtNarration.Location.X - 20
            lblNarration.Left = Me.Width / 2 - lblNarration.Width / 2
            lblTotal.Left = Me.Width / 2 - lblTotal.Width / 2
            lblTotal1.Left = Me.Width / 2 - lblTotal1.Width / 2
            ' The footer is stacked from the bottom up (narration box, its label, then the tab
            ' footer), and the grid takes the remaining height.
            txtNarration.Top = Me.Height - txtNarration.Height - 45
            lblNarration.Top = txtNarration.Top - lblNarration.Height - 2
            tabFooter.Top = lblNarration.Top - tabFooter.Height - 2
            grd.Height = tabFooter.Top - grd.Top - 4
            lblQty.Left = Me.Width - lblQty.Width - 45
            lblQty1.Left = lblQty.Left + (lblQty.Width / 2) - (lblQty1.Width / 2)
            ' The form is centered on frmMain, then shifted left by 60 or 10 px and up by 45 px.
            If My.Computer.Screen.Bounds.Width > 1024 Then
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60
            Else
                Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10
            End If
            Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45
        End If
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        NewEntry()
    End Sub

    ''' <summary>
    ''' Replaces the value for KeyName by deleting the old row and inserting a new one; errors are
    ''' shown, not thrown.
    ''' </summary>
    Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            Dim StrSql As String
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "' AND [SystemName]='" & Replace(My.Computer.Name, "'", "''") & "'")
            StrSql = "INSERT INTO [tblSettings]([KeyName],[ValueName],[SystemName]) VALUES('" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "','" & Replace(GetSystemName(), "'", "''") & "')"
            obj.ExecuteQuery(StrSql)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Sub SaveWindow()
        Try
        Catch ex As Exception

        End Try
    End Sub

    Sub GetWindow()
        Dim StrSql As String = ""
        Try
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ThirdPartyP(ByVal DisplayMember As String)
        Try
            Dim Code As Integer = obj.GetID("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & Replace(DisplayMember, "'", "''") & "'")
            If AdvancedSearch = False Then grd.ComboBox(ICo).Items.Add(New ValueDescriptionPair(Code, DisplayMember))
            grd.Cell(grd.ActiveCell.Row, ICo).Text = DisplayMember
            Dim StrSql As String = "SELECT [ItemName],[MRP],[SRate],[SIncl],[PRate],[CRate] FROM [tblItemMaster] WHERE [ItemID]=" & Code
            Dim dt As DataTable = obj.GetDataTable(StrSql, False)
            For Each drw As DataRow In dt.Rows
                grd.Cell(grd.ActiveCell.Row, 2).Text = Code.ToString
                grd.Cell(grd.ActiveCell.Row, 6).Text = drw.Item("ItemName").ToString
                grd.Cell(grd.ActiveCell.Row, MRP).Text = drw.Item("MRP").ToString
                grd.Cell(grd.ActiveCell.Row, PRat).Text = drw.Item("PRate").ToString 'Purchase Rate
                grd.Cell(grd.ActiveCell.Row, SRat).Text = drw.Item("SRate").ToString 'Sales Rate
                grd.Cell(grd.ActiveCell.Row, CRat).Text = drw.Item("CRate").ToString 'Cost Rate
                If grd.ActiveCell.Row = grd.Rows - 1 Then grd.Rows = grd.Rows + 1
                grd.Cell(grd.ActiveCell.Row, Qty).SetFocus()
            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick

    End Sub

    Private Sub grd_CellChange(ByVal Sender As Object, ByVal e As Grid.CellChangeEventArgs) Handles grd.CellChange
        If flgLoad = True Then Exit Sub
        If e.Row = 0 Then Exit Sub
        ' Only changes to the batch code cell trigger a lookup; the header row and rows written by
        ' LoadData are skipped.
        If e.Col = BCo Then BachLoad(grd.Cell(e.Row, BCo).Text)
    End Sub
    Public Sub BatchSearchLoad(ByVal BatchCode As String)
        ' Only writes the code, so that grd_CellChange can pass it on to BachLoad.
        grd.Cell(grd.ActiveCell.Row, BCo).Text = BatchCode
    End Sub
    ''' <summary>
    ''' Looks up the batch by code, joined with its item; blank input is ignored, and an unknown
    ''' code leaves the row unchanged.
    ''' </summary>
    Public Sub BachLoad(ByVal BatchCode As String)
        If BatchCode.Trim = "" Then Exit Sub
        Dim ds As New DataSet
        Dim Strsql As String = "SELECT [tblBatch].[BatchId],[tblItemMaster].[BarCodeType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[PRate],[tblBatch].[CRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblItemMaster].[SIncl]   FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblBatch].[BatchCode]='" & Replace(BatchCode, "'", "''") & "'"
        ds = obj.ExcuteSelectQuery(Strsql, False)
        For Each drw As DataRow In ds.Tables(0).Rows
            With grd
                .Cell(grd.ActiveCell.Row, BId).Text = drw("BatchId").ToString 'Batchid
                .Cell(grd.ActiveCell.Row, BCT).Text = drw("BarCodeType").ToString 'BatchType
                .Cell(grd.ActiveCell.Row, IId).Text = drw("ItemID").ToString 'ItemId
                .Cell(grd.ActiveCell.Row, ICo).Text = drw("ItemCode").ToString ' ItemCode
                .Cell(grd.ActiveCell.Row, INa).Text = drw("ItemName").ToString ' ItemName
                .Cell(grd.ActiveCell.Row, MRP).Text = drw("MRP").ToString ' MRP
                .Cell(grd.ActiveCell.Row, PRat).Text = drw("PRate").ToString 'Purchase Rate
                .Cell(grd.ActiveCell.Row, SRat).Text = drw("SRate").ToString 'Sales Rate
                .Cell(grd.ActiveCell.Row, CRat).Text = drw("CRate").ToString 'Cost Rate
                ' A batch starts with quantity 1, and its amount is computed at once.
                .Cell(grd.ActiveCell.Row, Qty).Text = 1 'Qty Rate
                Calculation(.ActiveCell.Row)
                ' After the grid grows, focus goes to the batch code cell of the new blank row,
                ' ready for the next code.
                If .ActiveCell.Row = .Rows - 1 Then .Rows = .Rows + 1
                .Cell(.Rows - 1, BCo).SetFocus()
            End With
        Next
    End Sub


    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Stepping onto the last row of dt (the placeholder) calls LoadData with its id and leaves
        ' EditMode False, so Save inserts; any earlier row is a saved voucher opened for editing.
        ' For example, with 4 saved vouchers dt has 5 rows and index 4 is the new one.
        If RowIndex < dt.Rows.Count - 1 Then
            RowIndex += 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' Follows the same positioning rule as btnNext, moving one row back.
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
        If RowIndex > 0 Then
            RowIndex -= 1
            txt.Text = dt.Rows(RowIndex).Item(1).ToString
            txt.Tag = dt.Rows(RowIndex).Item(0).ToString
            RefId = Val(txt.Tag)
            LoadData(txt.Tag)
        End If
        If RowIndex = dt.Rows.Count - 1 Then
            EditMode = False
        Else
            EditMode = True
        End If
    End Sub

    Private Sub dtpDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDate.KeyDown
        ' Enter or Tab jumps into the blank entry row: batch code (4) in barcode mode, item code
        ' (5) otherwise.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If BarCode = True Then
                grd.Cell(grd.Rows - 1, 4).SetFocus()
            Else
                grd.Cell(grd.Rows - 1, 5).SetFocus()
            End If
        End If
    End Sub

    Private Sub grd_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grd.KeyPress
        Try
            ' Search forms open only when AdvancedSearch is on. A letter or digit typed in item
            ' code column 5 opens the item search seeded with that key, and, when BarCode is also
            ' on, a space in batch code column 4 opens the batch search; both receive this form
            ' and the StockTransfer tag.
            If AdvancedSearch = True Then
                If grd.ActiveCell.Col = 5 Then
                    If Char.IsLetterOrDigit(e.KeyChar) Then
                        If e.KeyChar <> " " Then
                            frmItemSearch.MdiParent = Me.MdiParent
                            frmItemSearch.Search(e.KeyChar, Me, "StockTransfer")
                            frmItemSearch.Show()
                            frmItemSearch.Activate()
                        End If
                    End If
                End If
                If BarCode = True Then
                    If grd.ActiveCell.Col = 4 Then
                        If e.KeyChar = " " Then
                            frmBatchSearch.MdiParent = Me.MdiParent
                            frmBatchSearch.Search(e.KeyChar, Me, "StockTransfer")
                            frmBatchSearch.Show()
                            frmBatchSearch.Activate()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
