''' <summary>
''' Lists saved vouchers of the type picked in the tree trvMain, dated between dtpFrom and dtpTo,
''' and lets the user open, add, delete, cancel, print or export them. Choosing a node, pressing F5
''' or clicking btnShow runs FillGrid, which queries the matching table through obj, binds the
''' result to grd, narrows it by txtVchNo and locks it. The hidden grid column 1 holds each row's
''' record Id. ShowWindow, the delete handler and the cancel handler read that Id from the active
''' row. Every action branches on the selected node's text, so the same node strings must match in
''' each Select Case.
''' </summary>
Public Class frmSearchWindow
    ''' <summary>
    ''' Holds the result of the latest FillGrid query. grd is bound to its first table, so each
    ''' refresh replaces it and the bound rows with it.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Database helper behind every select, delete, update and log call in this form.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Id of the voucher last opened by ShowWindow, taken from the hidden column 1 of the active
    ''' grid row.
    ''' </summary>
    Dim RefId As Integer

    ''' <summary>
    ''' Choosing a node moves pbx behind the grid and reloads the list, so switching voucher type is
    ''' itself a new search with the current dates and voucher number.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        pbx.SendToBack()
        FillGrid()
    End Sub

    ''' <summary>
    ''' Form-level keys: Escape closes only this search window, and F5 repeats the search with
    ''' whatever node, dates and voucher number are set now.
    ''' </summary>
    Private Sub frmEditWindow_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F5 Then
            FillGrid()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the window before it is first shown: the tree is expanded, the theme colour is
    ''' applied, both date pickers are limited to the financial year and pbx is placed over the
    ''' grid.
    ''' </summary>
    Private Sub frmEditWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.trvMain.ExpandAll()
        ' Only Theme 1 changes the colour of the grid's empty area. Any other value keeps the
        ' colour the control already has.
        If Theme = 1 Then
            ' Each component is cast to Byte and back to Integer, which keeps it inside the 0 to
            ' 255 range FromArgb accepts.
            grd.BackColorBkg = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(105, Byte), Integer))
        End If
        ' A DateTimePicker throws when Value falls outside its MinDate to MaxDate range, for
        ' example when LoginDate is later than FyEndDate. The empty Catch then skips whatever
        ' settings come after the failing one.
        Try
            ' MinDate is set before MaxDate on each picker. The financial-year bounds FyStartDate
            ' and FyEndDate are not fields of this form.
            Me.dtpFrom.MinDate = FyStartDate
            Me.dtpFrom.MaxDate = FyEndDate
            Me.dtpTo.MinDate = FyStartDate
            Me.dtpTo.MaxDate = FyEndDate
            ' By default the range runs from the first day of the year to LoginDate, so the first
            ' search covers everything entered so far in the year.
            Me.dtpFrom.Value = FyStartDate
            Me.dtpTo.Value = LoginDate
        Catch ex As Exception

        End Try
        ' pbx covers the grid until a tree node is chosen. trvMain_AfterSelect sends it back.
        Me.pbx.BringToFront()
    End Sub

    ''' <summary>
    ''' Stretches the form to nearly the full screen width, fits the grid to the new width and
    ''' centres the form over frmMain.
    ''' </summary>
    Private Sub frmEditWindow_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A minimized form has no usable size to work from, so nothing is moved or resized.
        If WindowState = FormWindowState.Minimized Then
            Return
        End If
        ' The width is the screen width minus 130 pixels, and the height is kept. On a 1366-pixel
        ' screen this gives 1236. Setting Size here raises Resize again, but the second pass
        ' computes the same width and changes nothing further.
        Me.Size = New Size(My.Computer.Screen.Bounds.Width - 30 - 100, Me.Height)
        ' The grid keeps its left position and ends 10 pixels inside the form's right edge. For
        ' example, a form width of 1236 and a grid X of 200 give a grid width of 1026.
        Me.grd.Size = New Size(Me.Width - Me.grd.Location.X - 10, Me.grd.Size.Height)
        ' Centres on frmMain's outer size, then shifts 60 pixels left and 45 pixels up. For
        ' frmMain at 1366x768 and this form at 1236x600, Left is 683-618-60 = 5 and Top is
        ' 384-300-45 = 39. CInt rounds the halves.
        Me.Left = CInt(frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60)
        Me.Top = CInt(frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45)
    End Sub

    ''' <summary>
    ''' Runs the search with the dates and voucher number as currently entered.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        FillGrid()
    End Sub

    ''' <summary>
    ''' Left arrow returns focus to the tree, the counterpart of Right arrow in trvMain_KeyDown.
    ''' Enter opens the active row the same way a double-click does.
    ''' </summary>
    Private Sub grd_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        If e.KeyCode = Keys.Left Then
            Me.trvMain.Select()
        End If
        If e.KeyCode = Keys.Enter Then
            ShowWindow()
        End If
    End Sub

    ''' <summary>
    ''' A double-click opens the voucher in the active row through ShowWindow.
    ''' </summary>
    Private Sub grd_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        ShowWindow()
    End Sub

    ''' <summary>
    ''' Rebuilds the list for the selected node in a fixed order. It runs one SELECT per voucher
    ''' type over the date range, binds the result, keeps only rows matching txtVchNo, then hides
    ''' the Id column and locks the rest. Node selection, F5, btnShow and a committed delete all
    ''' call it.
    ''' </summary>
    Public Sub FillGrid()
        ' Only the calendar dates are kept, so any time part left on the pickers cannot narrow the
        ' range.
        Dim dtpFrm As Date = Me.dtpFrom.Value.Date
        Dim dtpT As Date = Me.dtpTo.Value.Date
        ' Moves the upper bound to 23:59:59 on the To date, so BETWEEN also includes vouchers
        ' stamped later that day. A To date of 31 March becomes 31 March 23:59:59, while the From
        ' bound stays at midnight.
        dtpT = dtpT.AddHours(23)
        dtpT = dtpT.AddMinutes(59)
        dtpT = dtpT.AddSeconds(59)
        Dim qry As String = ""
        Try
            ' The node text picks the table and the VchType literal. When no node is selected,
            ' reading .Text throws and the Catch below shows the message.
            Select Case Me.trvMain.SelectedNode.Text
                Case "Sales Order"
                    ' The dates are joined into the SQL as text, so their format follows the
                    ' current culture's Date-to-String conversion. Sales-side types share
                    ' tblSales, differ only in VchType and list the newest InvId first.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate],[Party],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] as [Taxable Amt],[TaxAmt] AS [Tax Amount],[NetAmt],[SalesMan],[OtherExpense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='SalesOrder' AND [InvDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    ' Grid column 4 shows the fourth selected column, Party, widened to 150
                    ' pixels. The widths set in the other cases use the same numbering.
                    grd.Column(4).Width = 150
                Case "Sales"
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate],[Party],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] as [Taxable Amt],[TaxAmt] AS [Tax Amount],[NetAmt],[SalesMan],[OtherExpense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='Sales' AND [InvDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Petty Sales"
                    ' Same columns as Sales. Only the VchType literal PettySales differs.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate],[Party],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] as [Item Discount],[TaxableAmt] as [Taxable Amt],[TaxAmt] AS [Tax Amount],[NetAmt],[SalesMan],[OtherExpense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='PettySales' AND [InvDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "POS"
                    ' POS invoices are also stored in tblSales, under VchType POS, with the same
                    ' columns as other invoices.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate],[Party],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] as [Taxable Amt],[TaxAmt] AS [Tax Amount],[NetAmt],[SalesMan],[OtherExpense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='POS' AND [InvDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Quotation"
                    ' Quotations are tblSales rows with VchType Quotation.
                    ' DeleteToolStripButton_Click removes only their header and detail rows.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate],[Party],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] as [Item Discount],[TaxableAmt] as [Taxable Amt],[TaxAmt] AS [Tax Amount],[NetAmt],[SalesMan],[OtherExpense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='Quotation' AND [InvDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Sales Return"
                    ' Both kinds of return are kept in tblStockJournal with a VchID key and a
                    ' BillAmount column, not in the sales or purchase tables.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[Party],[MOP],[TaxType],[GrossAmt],[TaxableAmt],[TaxAmt],[NetAmt],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] FROM [tblStockJournal] WHERE [VchType]='SalesReturn' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Purchase Order"
                    ' Purchase-side lists read tblPurchase and key on VchID, so their hidden
                    ' column 1 holds VchID rather than InvId.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[Party],[MOP],[TaxType],[GrossAmt],[TaxableAmt],[TaxAmt],[NetAmt],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] FROM [tblPurchase] WHERE [VchType]='PurchaseOrder' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Purchase"
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[Party],[MOP],[TaxType],[GrossAmt],[TaxableAmt],[TaxAmt],[NetAmt],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] FROM [tblPurchase] WHERE [VchType]='Purchase' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Purchase Return"
                    ' Purchase Return reads tblStockJournal, the same table as Sales Return, and
                    ' the two are told apart only by VchType.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[Party],[MOP],[TaxType],[GrossAmt],[TaxableAmt],[TaxAmt],[NetAmt],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] FROM [tblStockJournal] WHERE [VchType]='PurchaseReturn' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Opening Stock"
                    ' Opening Stock shows quantity columns and no party, so no column is widened.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[GrossAmt] FROM [tblStockJournal] WHERE [VchType]='OpeningStock' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                Case "Delivery Note"
                    ' Delivery notes are sales-side rows in tblSales, with the invoice column
                    ' layout.
                    ds = obj.ExcuteSelectQuery("SELECT [InvId],[InvNo],[InvDate],[Party],[MOP],[TaxType],[GrossAmt] as [Gross Amount],[ItemDiscount] AS [Item Discount],[TaxableAmt] as [Taxable Amt],[TaxAmt] AS [Tax Amount],[NetAmt],[SalesMan],[OtherExpense],[Discount],[RoundOff],[BillAmt] as [Bill Amount] FROM [tblSales] WHERE [VchType]='DeliveryNote' AND [InvDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [InvId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Receipt Note"
                    ' Receipt notes are purchase-side rows in tblPurchase, with the purchase
                    ' column layout.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[Party],[MOP],[TaxType],[GrossAmt],[TaxableAmt],[TaxAmt],[NetAmt],[OtherExpense] as [Other Expense],[Discount],[RoundOff],[BillAmount] FROM [tblPurchase] WHERE [VchType]='ReceiptNote' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                Case "Receipt"
                    ' In the accounts-voucher layout, column 4 is Ledger, 6 is SalesMan and 7 is
                    ' Narration, counting VchId as column 1.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[Vchdate],[Ledger],[Amount],[SalesMan],[Narration] FROM [tblAccountsVoucher] WHERE [VchType]='Receipt' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                Case "Payment"
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[Vchdate],[Ledger],[Amount],[SalesMan],[Narration]  FROM [tblAccountsVoucher] WHERE [VchType]='Payment' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                Case "Journal"
                    ' Journal and Contra share tblJournal. With VchId as column 1, column 6 is
                    ' Narration.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate],[VchType],[Amount],[Narration] FROM [tblJournal] WHERE [VchType]='Journal' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(6).Width = 250
                Case "Contra"
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate],[VchType],[Amount],[Narration] FROM [tblJournal] WHERE [VchType]='Contra' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(6).Width = 250
                Case "Credit Note"
                    ' Credit and debit notes share tblAccountsVoucher with receipts and payments,
                    ' and use the same column layout and widths.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[Vchdate],[Ledger],[Amount],[SalesMan],[Narration] FROM [tblAccountsVoucher] WHERE [VchType]='CreditNote' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                Case "Debit Note"
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[Vchdate],[Ledger],[Amount],[SalesMan],[Narration]  FROM [tblAccountsVoucher] WHERE [VchType]='DebitNote' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchId] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(4).Width = 150
                    grd.Column(6).Width = 150
                    grd.Column(7).Width = 200
                Case "Physical Stock"
                    ' Physical Stock selects ten columns. Column 8 is SalesMan and column 10 is
                    ' Narration.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[QtyIN],[QtyOut],[FreeIN],[FreeOut],[SalesMan],[GrossAmt],[Narration] FROM [tblStockJournal] WHERE [VchType]='PhysicalStock' AND [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(8).Width = 150
                    grd.Column(10).Width = 200
                Case "Production"
                    ' tblProduction is queried without a VchType filter, so every production
                    ' voucher in the range appears. Column 6 is SalesMan and column 8 is
                    ' Narration.
                    ds = obj.ExcuteSelectQuery("SELECT [VchID],[VchNo],[VchDate],[QtyIN],[QtyOut],[SalesMan],[Amount],[Narration]  FROM [tblProduction] WHERE [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchID] DESC", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(6).Width = 150
                    grd.Column(8).Width = 200
                Case "Service Receipt"
                    ' Service receipts also have no VchType filter. Unlike the other lists they
                    ' sort by VchId ascending, oldest first. Column 6 is Narration.
                    ds = obj.ExcuteSelectQuery("SELECT [VchId],[VchNo],[VchDate],[ServiceTax],[Amount],[Narration] FROM [tblService] WHERE  [VchDate] BETWEEN '" & dtpFrm & "' AND '" & dtpT & "' ORDER BY [VchId]", False)
                    grd.DataSource = ds.Tables(0)
                    grd.Column(6).Width = 250
                Case Else
                    ' Leaving here also skips the filter and the column setup, so the grid keeps
                    ' whatever the previous search bound.
                    Exit Sub
            End Select
            ' A number in Vch No keeps only the vouchers of that number (grid column 2, the
            ' second column of every SELECT).
            For i As Integer = grd.Rows - 1 To 1 Step -1
                ' Rows are visited from the bottom up, so removing one does not shift the indexes
                ' still to be checked, and the header row 0 is never checked. VB's And evaluates
                ' both sides, but an empty box always keeps the row. Matching compares exact text,
                ' so 12 does not keep 0012.
                If Me.txtVchNo.Text <> "" And grd.Cell(i, 2).Text <> Me.txtVchNo.Text Then
                    grd.Row(i).Delete()
                End If
            Next
            ' Column 1 holds the record Id, which is InvId, VchID or VchId depending on the table.
            ' It is hidden but is still read by ShowWindow and by the delete and cancel handlers.
            grd.Column(1).Visible = False
            ' Locking columns 2 through the last makes the list read-only. Editing happens in the
            ' voucher forms that ShowWindow opens.
            For i As Integer = 2 To grd.Cols - 1
                grd.Column(i).Locked = True
            Next
        Catch ex As Exception
            ' A query or grid error, including having no selected node, stops the search at that
            ' point and is shown as an information box.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the voucher in the active row, together with the rows tied to it, inside one
    ''' transaction. It commits only when no DELETE returned 0, then reloads the list.
    ''' </summary>
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        Try
            ' A general delete check comes first. Each case below also checks the named permission
            ' for its own voucher type.
            If CheckPermission(3, TransactionPermission.Delete) = False Then
                Exit Sub
            End If
            ' In the layout FillData builds, a header plus one trailing row make two rows. Fewer
            ' than three rows therefore means there is no voucher row to delete.
            If Me.grd.Rows < 3 Then
                Exit Sub
            End If
            ' Set to True when any DELETE returns 0. That one result makes the whole delete roll
            ' back.
            Dim red As Boolean
            ' Val turns an empty or non-numeric Id cell into 0, which stops here before the
            ' confirmation is shown.
            Dim VchID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            If VchID = 0 Then
                Exit Sub
            End If
            ' The user confirms before the transaction starts, so answering No touches nothing.
            Dim ans As Integer = MsgBox("Are you sure want to delete", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If ans = vbNo Then
                Exit Sub
            End If
            ' The transaction begun on cn is committed or rolled back after the Select Case,
            ' depending on red.
            Trans = cn.BeginTransaction
            ' Marks that a case ran its deletes, so the list is reloaded only after a commit.
            Dim res As Boolean
            Select Case Me.trvMain.SelectedNode.Text
                Case "Sales"
                    If CheckPermission("Sales", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    ' The voucher number is read before any row is deleted, so the log entry can
                    ' name it.
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Invoice-type vouchers are removed in order: the header, the detail lines,
                    ' the stock movements and then the ledger postings. Each statement must return
                    ' non-zero. For example, an invoice with no tblAccounts rows sets red and
                    ' rolls back all four statements.
                    If obj.ExecuteQuery("DELETE FROM [tblSales] WHERE [InvId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblSalesDetails] WHERE [InvId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    ' Stock history points to the invoice through RefId and is filtered by
                    ' VchType, so the same Id used by another voucher type is left alone.
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='Sales' AND [RefId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    ' Ledger rows point to the voucher through VchId, with TrType naming the
                    ' voucher type.
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='Sales' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    ' Log is called whether or not red was set, and before the Commit or Rollback
                    ' below.
                    obj.Log("DELETE", "Sales  VchNo: " & vchNo)
                    res = True
                Case "Petty Sales"
                    If CheckPermission("PettySales", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    If obj.ExecuteQuery("DELETE FROM [tblSales] WHERE [InvId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblSalesDetails] WHERE [InvId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    ' Petty Sales repeats the Sales steps, with the PettySales literal in both the
                    ' stock-history filter and the ledger filter.
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='PettySales' AND [RefId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='PettySales' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "PettySales  VchNo: " & vchNo)
                    res = True
                Case "Quotation"
                    If CheckPermission("Quotation", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Quotations have only header and detail rows, so just these two statements
                    ' decide red.
                    If obj.ExecuteQuery("DELETE FROM [tblSales] WHERE [InvId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblSalesDetails] WHERE [InvId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Quotation  VchNo: " & vchNo)
                    res = True
                Case "Sales Return"
                    If CheckPermission("SalesReturn", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Returns are removed from tblStockJournal and tblStockJournalDetails by
                    ' VchId. Their stock and ledger rows are then removed as they are for
                    ' invoices.
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournal] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournalDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='SalesReturn' AND [RefId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='SalesReturn' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "SalesReturn  VchNo: " & vchNo)
                    res = True
                Case "Purchase"
                    If CheckPermission("Purchase", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Purchase removes the tblPurchase header and the tblPurchaseDetails lines
                    ' keyed on VchId, then its stock and ledger rows.
                    If obj.ExecuteQuery("DELETE FROM [tblPurchase] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblPurchaseDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='Purchase' AND [RefId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='Purchase' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Purchase  VchNo: " & vchNo)
                    res = True
                Case "Purchase Return"
                    If CheckPermission("PurchaseReturn", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Purchase Return follows the Sales Return steps with the PurchaseReturn
                    ' literal.
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournal] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournalDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='PurchaseReturn' AND [RefId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='PurchaseReturn' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "PurchaseReturn  VchNo: " & vchNo)
                    res = True
                Case "Opening Stock"
                    If CheckPermission("OpeningStock", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Opening Stock has no ledger postings, so only the header, the details and
                    ' the stock history are removed, and those three statements decide red.
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournal] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournalDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='OpeningStock' AND [RefId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "OpeningStock  VchNo: " & vchNo)
                    res = True
                Case "Receipt"
                    If CheckPermission("Receipt", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    Try
                        Dim amt As Double
                        Dim oldamt As Double
                        Dim red1 As Boolean
                        ' Before the voucher goes, the amount it applied to sales invoices is
                        ' taken back. Sales rows whose ReceiptId is this voucher are looked up
                        ' first, because the voucher's own detail Amount is still needed.
                        Dim dt As DataTable = obj.GetDataTable("SELECT [ReceiptAmt] FROM [tblSales] WHERE [ReceiptId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text), False)
                        For Each dr As DataRow In dt.Rows
                            ' When several rows match, amt ends as the ReceiptAmt of the last row
                            ' read. red1 records that at least one linked invoice exists.
                            amt = Val(dr("ReceiptAmt"))
                            red1 = True
                        Next
                        If red1 = True Then
                            ' The detail Amount is read only when a linked invoice exists, since
                            ' otherwise there is nothing to adjust.
                            dt = obj.GetDataTable("SELECT [Amount] FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text), False)
                            For Each dr As DataRow In dt.Rows
                                ' Likewise, oldamt keeps the Amount of the last detail line read.
                                oldamt = Val(dr("Amount"))
                            Next
                            ' Every invoice with this ReceiptId gets the same new value. For
                            ' example, a ReceiptAmt of 1000 and a detail Amount of 400 set
                            ' ReceiptAmt to 600. The result of this UPDATE does not feed red.
                            obj.ExecuteQuery("UPDATE [tblSales] SET [ReceiptAmt] =" & amt - oldamt & " WHERE [ReceiptId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text))
                        End If
                    Catch ex As Exception
                    End Try
                    ' The empty Catch swallows any error in the adjustment above, so these deletes
                    ' still run.
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='Receipt' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Receipt  VchNo: " & vchNo)
                    res = True
                Case "Payment"
                    If CheckPermission("Payment", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    Try
                        Dim amt As Double
                        Dim oldamt As Double
                        Dim red1 As Boolean
                        ' Payment mirrors Receipt on the purchase side. It reduces
                        ' tblPurchase.PaymentAmt on the rows whose PaymentId is this voucher.
                        Dim dt As DataTable = obj.GetDataTable("SELECT [PaymentAmt] FROM [tblPurchase] WHERE [PaymentId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text), False)
                        For Each dr As DataRow In dt.Rows
                            amt = Val(dr("PaymentAmt"))
                            red1 = True
                        Next
                        If red1 = True Then
                            dt = obj.GetDataTable("SELECT [Amount] FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text), False)
                            For Each dr As DataRow In dt.Rows
                                oldamt = Val(dr("Amount"))
                            Next
                            ' For example, a PaymentAmt of 2500 and a detail Amount of 500 leave
                            ' 2000 on every matching purchase row.
                            obj.ExecuteQuery("UPDATE [tblPurchase] SET [PaymentAmt] =" & amt - oldamt & " WHERE [PaymentId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text))
                        End If
                    Catch ex As Exception
                    End Try
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='Payment' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Payment  VchNo: " & vchNo)
                    res = True
                Case "Journal"
                    If CheckPermission("Journal", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Journal vouchers are removed from tblJournal and tblJournalDetails, and then
                    ' their ledger rows under TrType Journal.
                    If obj.ExecuteQuery("DELETE FROM [tblJournal] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblJournalDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='Journal' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Journal  VchNo: " & vchNo)
                    res = True
                Case "Contra"
                    ' Contra is checked against the Journal permission key, but its ledger rows
                    ' are removed under TrType Contra.
                    If CheckPermission("Journal", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    If obj.ExecuteQuery("DELETE FROM [tblJournal] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblJournalDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='Contra' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Contra  VchNo: " & vchNo)
                    res = True
                Case "Credit Note"
                    If CheckPermission("CreditNote", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Credit and debit notes follow the Receipt steps without the invoice-amount
                    ' adjustment.
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='CreditNote' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "CreditNote  VchNo: " & vchNo)
                    res = True
                Case "Debit Note"
                    If CheckPermission("DebitNote", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucher] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccountsVoucherDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='DebitNote' AND [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "DebitNote  VchNo: " & vchNo)
                    res = True
                Case "Physical Stock"
                    If CheckPermission("PhysicalStock", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Physical Stock removes the header, the details and the stock history. It has
                    ' no ledger rows.
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournal] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockJournalDetails] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='PhysicalStock' AND [RefId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "PhysicalStock  VchNo: " & vchNo)
                    res = True
                Case "Production"
                    If CheckPermission("Production", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    ' Production removes its header and the rows in tblPurchaseItem and
                    ' tblSalesItem that share its VchId.
                    If obj.ExecuteQuery("DELETE FROM [tblProduction] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblPurchaseItem] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblSalesItem] WHERE  [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Production  VchNo: " & vchNo)
                    res = True
                Case "Service Receipt"
                    ' Service receipts are checked against the permission key Service, not the
                    ' node text.
                    If CheckPermission("Service", TransactionPermission.Delete) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    If obj.ExecuteQuery("DELETE FROM [tblService] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    If obj.ExecuteQuery("DELETE FROM [tblService] WHERE [VchId]=" & Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)) = 0 Then
                        red = True
                    End If
                    obj.Log("DELETE", "Service  VchNo: " & vchNo)
                    res = True
                ' Node texts with no case here, such as Sales Order, POS, Purchase Order, Delivery
                ' Note and Receipt Note, delete nothing.
                Case Else
                    Exit Sub
            End Select


            ' Commit is called only when no statement returned 0, and only then is the list
            ' reloaded. Otherwise Rollback is called and the grid keeps the row.
            If red = False Then
                Trans.Commit()
                If res = True Then
                    FillGrid()
                End If
            Else
                Trans.Rollback()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Marks a sales-side invoice as cancelled instead of deleting it. Only the Sales, Petty Sales
    ''' and POS nodes are handled.
    ''' </summary>
    Private Sub CancelToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelToolStripButton.Click
        Try
            ' A zero Id, from an empty or non-numeric cell, stops here before any permission
            ' check.
            Dim VchID As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            If VchID = 0 Then
                MsgBox("Please select a Sales Invoice", MsgBoxStyle.Information)
                Exit Sub
            End If
            Select Case Me.trvMain.SelectedNode.Text
                Case "Sales"
                    ' The Cancel permission for the voucher type is checked before the user is
                    ' asked to confirm.
                    If CheckPermission("Sales", TransactionPermission.Cancel) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    Dim ans As Integer = MsgBox("Are you sure want to Cancel the Invoice", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If ans = vbNo Then
                        Exit Sub
                    End If
                    Dim red As Boolean
                    ' Cancelled is set to the text 'True' on the tblSales row. The list is not
                    ' reloaded here, and the FillGrid queries do not filter on Cancelled.
                    If obj.ExecuteQuery("UPDATE [tblSales] SET [Cancelled] = 'True' WHERE [InvId] = " & VchID) = 0 Then
                        red = True
                    End If
                    ' The log entry is written even when the update returned 0. Only the success
                    ' message depends on red.
                    obj.Log("CANCEL", "Sales  VchNo: " & vchNo)
                    If red = False Then
                        MsgBox("Cancelled your sales Invoice")
                    End If
                Case "Petty Sales"
                    If CheckPermission("PettySales", TransactionPermission.Cancel) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    Dim ans As Integer = MsgBox("Are you sure want to Cancel the Invoice", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If ans = vbNo Then
                        Exit Sub
                    End If
                    Dim red As Boolean
                    If obj.ExecuteQuery("UPDATE [tblSales] SET [Cancelled] = 'True' WHERE [InvId] = " & VchID) = 0 Then
                        red = True
                    End If
                    obj.Log("CANCEL", "PettySales  VchNo: " & vchNo)
                    If red = False Then
                        MsgBox("Cancelled your sales Invoice")
                    End If
                Case "POS"
                    ' POS cancellation checks the POS permission key, although the delete handler
                    ' has no POS case.
                    If CheckPermission("POS", TransactionPermission.Cancel) = False Then
                        Exit Sub
                    End If
                    Dim vchNo As String = Me.grd.Cell(Me.grd.ActiveCell.Row, 2).Text
                    Dim ans As Integer = MsgBox("Are you sure want to Cancel the Invoice", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
                    If ans = vbNo Then
                        Exit Sub
                    End If
                    Dim red As Boolean
                    If obj.ExecuteQuery("UPDATE [tblSales] SET [Cancelled] = 'True' WHERE [InvId] = " & VchID) = 0 Then
                        red = True
                    End If
                    obj.Log("CANCEL", "POS  VchNo: " & vchNo)
                    If red = False Then
                        MsgBox("Cancelled your sales Invoice")
                    End If
                Case Else
                    ' Any other node, including every non-invoice voucher type, gets this message
                    ' and nothing changes.
                    MsgBox("Please Select a Sales Invoice")
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Right arrow in the tree moves focus to the grid, the counterpart of the Left arrow in
    ''' grd_KeyDown.
    ''' </summary>
    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        If e.KeyCode = Keys.Right Then
            Me.grd.Select()
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub

    ''' <summary>
    ''' Opens the voucher in the active row in a new edit window of the form that handles its type,
    ''' as an MDI child of frmMain. It is called by Enter, by a double-click and by the Open button.
    ''' </summary>
    Sub ShowWindow()
        Try
            Select Case Me.trvMain.SelectedNode.Text
                Case "Sales Order"
                    ' The Id comes from the hidden column 1 and is kept in the RefId field.
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    ' For an Integer, Nothing is 0, so this stops on an unselected or header row.
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    ' A new instance is created each time, so several vouchers can be open for
                    ' editing at once.
                    Dim frm As New frmSales
                    ' LoadWindow takes (VchType, ParentVoucher, EditMode, RefId); each built-in
                    ' voucher type is its own parent voucher in tblVchType.
                    frm.LoadWindow("SalesOrder", "SalesOrder", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Sales"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmSales
                    frm.LoadWindow("Sales", "Sales", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Petty Sales"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmSales
                    frm.LoadWindow("PettySales", "PettySales", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "POS"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    ' POS invoices open in frmPOS, while the other tblSales types open in
                    ' frmSales.
                    Dim frm As New frmPOS
                    frm.LoadWindow("POS", "POS", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Quotation"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmSales
                    frm.LoadWindow("Quotation", "Quotation", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Sales Return"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    ' Returns, opening stock and physical stock open in frmStockJournal, matching
                    ' the table FillGrid reads them from.
                    Dim frm As New frmStockJournal
                    frm.LoadWindow("SalesReturn", "SalesReturn", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Purchase Order"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    ' Purchase-side types from tblPurchase open in frmPurchase.
                    Dim frm As New frmPurchase
                    frm.LoadWindow("PurchaseOrder", "PurchaseOrder", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Purchase"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmPurchase
                    frm.LoadWindow("Purchase", "Purchase", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Purchase Return"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmStockJournal
                    frm.LoadWindow("PurchaseReturn", "PurchaseReturn", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Opening Stock"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmStockJournal
                    frm.LoadWindow("OpeningStock", "OpeningStock", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Delivery Note"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmSales
                    frm.LoadWindow("DeliveryNote", "DeliveryNote", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Receipt Note"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmPurchase
                    frm.LoadWindow("ReceiptNote", "ReceiptNote", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Receipt"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    ' Receipts, payments, credit notes and debit notes open in frmAccounts.
                    Dim frm As New frmAccounts
                    frm.LoadWindow("Receipt", "Receipt", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Payment"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmAccounts
                    frm.LoadWindow("Payment", "Payment", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Journal"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    ' Journal and Contra both open in frmJournal, told apart only by the type
                    ' literal.
                    Dim frm As New frmJournal
                    frm.LoadWindow("Journal", "Journal", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Contra"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmJournal
                    frm.LoadWindow("Contra", "Contra", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Credit Note"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmAccounts
                    frm.LoadWindow("CreditNote", "CreditNote", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Debit Note"
                    ' Debit Note is the only case that checks a View permission before opening.
                    ' The other cases open without a check here.
                    If CheckPermission(3, TransactionPermission.View) = False Then
                        Exit Sub
                    End If
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmAccounts
                    frm.LoadWindow("DebitNote", "DebitNote", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Physical Stock"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmStockJournal
                    frm.LoadWindow("PhysicalStock", "PhysicalStock", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Production"
                    RefId = Val(Me.grd.Cell(Me.grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmProduction
                    frm.LoadWindow("Production", "Production", True, RefId)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
                Case "Service Receipt"
                    RefId = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
                    If RefId = Nothing Then
                        Exit Sub
                    End If
                    Dim frm As New frmService
                    ' frmService.LoadWindow takes its arguments in a different order from the
                    ' other forms, with True first and RefId second.
                    frm.LoadWindow(True, RefId, False, 0)
                    frm.MdiParent = frmMain
                    frm.Show()
                    frm.Activate()
            End Select
        Catch ex As Exception
            ' Errors, such as having no selected node or no active cell, are reported with a plain
            ' message box.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the first table of a DataSet into grd cell by cell instead of binding it. Captions go
    ''' into row 0 from column 1 and records go from row 1. For 3 columns and 2 records, Cols ends
    ''' at 5 and Rows at 4, which leaves column 4 and row 3 empty.
    ''' </summary>
    Public Sub FillData(ByVal ds As DataSet)
        ' Starting at two columns makes column 1 exist before the first caption is written. Each
        ' pass then adds the next column before it is needed.
        grd.Cols = 2
        For j As Integer = 0 To ds.Tables(0).Columns.Count - 1
            grd.Cell(0, j + 1).Text = ds.Tables(0).Columns(j).Caption
            grd.Cols += 1
        Next
        ' Rows starts at two for the same reason, so row 1 exists for the first record.
        grd.Rows = 2
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            For j As Integer = 0 To ds.Tables(0).Columns.Count - 1
                ' Each value is stored as its ToString text, so a DBNull becomes an empty string
                ' and numbers become plain text.
                grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i)(j).ToString
            Next
            grd.Rows += 1
        Next
    End Sub

    ''' <summary>
    ''' Prints the grid's current contents through the grid control's own print routine.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        grd.Print()
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        grd.PrintPreview()
    End Sub

    ''' <summary>
    ''' Opens a blank voucher form for the selected type after an Add permission check, passing
    ''' False as the edit flag and 0 as the Id.
    ''' </summary>
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        Try
            Select Case Me.trvMain.SelectedNode.Text
                Case "Sales"
                    ' Add checks use numbered permissions, 3 for most types and 7 for Quotation,
                    ' unlike the named keys used by delete and cancel.
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    ' Sales, Petty Sales and Quotation each get a new frmSales instance, with
                    ' MdiParent set before LoadWindow.
                    Dim frm As New frmSales
                    frm.MdiParent = frmMain
                    frm.LoadWindow("Sales", "Sales", False, 0)
                    frm.Show()
                    frm.Activate()
                Case "Petty Sales"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    Dim frm As New frmSales
                    frm.MdiParent = frmMain
                    frm.LoadWindow("PettySales", "PettySales", False, 0)
                    frm.Show()
                    frm.Activate()
                Case "Quotation"
                    If CheckPermission(7, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    Dim frm As New frmSales
                    frm.MdiParent = frmMain
                    frm.LoadWindow("Quotation", "Quotation", False, 0)
                    frm.Show()
                    frm.Activate()
                Case "Sales Return"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    ' Sales Return, Purchase and Purchase Return each get a new frmStockJournal
                    ' instance.
                    Dim frm As New frmStockJournal
                    frm.MdiParent = frmMain
                    frm.LoadWindow("SalesReturn", "SalesReturn", False, 0)
                    frm.Show()
                    frm.Activate()
                Case "Purchase"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    Dim frm As New frmStockJournal
                    frm.MdiParent = frmMain
                    frm.LoadWindow("Purchase", "Purchase", False, 0)
                    frm.Show()
                    frm.Activate()
                Case "Purchase Return"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    Dim frm As New frmStockJournal
                    frm.MdiParent = frmMain
                    frm.LoadWindow("PurchaseReturn", "PurchaseReturn", False, 0)
                    frm.Show()
                    frm.Activate()
                Case "Opening Stock"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    Dim frm As New frmStockJournal
                    frm.MdiParent = frmMain
                    frm.LoadWindow("OpeningStock", "OpeningStock", False, 0)
                    frm.Show()
                    frm.Activate()
                Case "Receipt"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    ' From here on, the cases use the form class name itself. That refers to the
                    ' form's default instance, so repeated clicks address one window per form
                    ' class instead of creating new ones.
                    frmAccounts.MdiParent = frmMain
                    frmAccounts.LoadWindow("Receipt", "Receipt", False, 0)
                    frmAccounts.Show()
                    frmAccounts.Activate()
                Case "Payment"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmAccounts.MdiParent = frmMain
                    frmAccounts.LoadWindow("Payment", "Payment", False, 0)
                    frmAccounts.Show()
                    frmAccounts.Activate()
                Case "Journal"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmJournal.MdiParent = frmMain
                    frmJournal.LoadWindow("Journal", "Journal", False, 0)
                    frmJournal.Show()
                    frmJournal.Activate()
                Case "Contra"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmJournal.LoadWindow("Contra", "Contra", False, 0)
                    frmJournal.MdiParent = frmMain
                    frmJournal.Show()
                    frmJournal.Activate()
                Case "Credit Note"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmAccounts.LoadWindow("CreditNote", "CreditNote", False, 0)
                    frmAccounts.MdiParent = frmMain
                    frmAccounts.Show()
                    frmAccounts.Activate()
                Case "Debit Note"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmAccounts.LoadWindow("DebitNote", "DebitNote", False, 0)
                    frmAccounts.MdiParent = frmMain
                    frmAccounts.Show()
                    frmAccounts.Activate()
                Case "Physical Stock"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmStockJournal.LoadWindow("PhysicalStock", "PhysicalStock", False, 0)
                    frmStockJournal.MdiParent = frmMain
                    frmStockJournal.Show()
                    frmStockJournal.Activate()
                Case "Production"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmProduction.LoadWindow("Production", "Production", False, 0)
                    frmProduction.MdiParent = frmMain
                    frmProduction.Show()
                    frmProduction.Activate()
                Case "Service Receipt"
                    If CheckPermission(3, TransactionPermission.Add) = False Then
                        Exit Sub
                    End If
                    frmService.MdiParent = frmMain
                    frmService.Show()
                    frmService.Activate()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The Open button takes the same path as Enter and a double-click.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        ShowWindow()
    End Sub

    ''' <summary>
    ''' Exports the grid to a file the user picks. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub ExcelToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelToolStrip.Click
        Try
            Dim sfd As New SaveFileDialog
            ' Only .xls is offered and the suggested name is Excel. The chosen path is passed
            ' straight to the grid's own export method.
            sfd.Filter = "Excel files (*.XLS)|*.xls"
            sfd.FileName = "Excel"
            If sfd.ShowDialog = DialogResult.OK Then
                Dim path As String = sfd.FileName
                grd.ExportToExcel(path, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the Excel export, but uses the grid's PDF export and suggests the name pdf.
    ''' </summary>
    Private Sub PDFToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDFToolStrip.Click
        Try
            Dim sfd As New SaveFileDialog
            sfd.Filter = "PDF files (*.PDF)|*.pdf"
            sfd.FileName = "pdf"
            If sfd.ShowDialog = DialogResult.OK Then
                Dim path As String = sfd.FileName
                grd.ExportToPDF(path)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub ToolStrip_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip.ItemClicked

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FillGrid()
    End Sub
End Class
