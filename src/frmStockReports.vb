' Builds stock and stock-value reports for a chosen date range and set of cost centres, and opens
' each one in a new frmReports window inside frmMain. On load, a background worker hands
' AccessControl back to the UI thread, which fills the cost-centre list and the category,
' manufacturer, size, item and supplier pickers. Meanwhile the load handler adds or removes tree
' nodes according to global feature flags. Selecting a tree node decides which picker is visible,
' and btnShow_Click switches on that same node name to choose a report. Some reports are passed to
' frmReports helpers as ids and dates, and the rest are built here as SQL text and handed to
' LoadStock or FillExpData.
Imports System.Data.SqlClient

Public Class frmStockReports
    ''' <summary>
    ''' Form-level connection helper, used by btnShow_Click to look up sub-categories; AccessControl
    ''' creates its own local helper instead of using this one.
    ''' </summary>
    Private obj As New clsdbConnect("")
    Private ds As DataSet
    Private dtItem As DataTable
    Private itemLoad As Boolean
    ''' <summary>
    ''' Escape closes the form. F5 reruns the current report through the same handler as the Show
    ''' button, so it goes through the same permission check, cost-centre check and node switch as a
    ''' click.
    ''' </summary>
    Private Sub frmStockReports_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F5 Then
            btnShow_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Starts the background fill of the pickers first, then shapes the report tree and the date
    ''' range. The node names added or removed here must match the Case labels in
    ''' trvMain_AfterSelect and btnShow_Click, because both switch on SelectedNode.Name; a node
    ''' added here without a matching Case shows no picker change and opens no report.
    ''' </summary>
    Private Sub frmStockReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' AccessControl marshals itself back onto this UI thread, so the picker lists are
            ' filled only once this handler has returned and the UI thread is free to run the
            ' queued call.
            bw.RunWorkerAsync()
            cboStockValue.SelectedIndex = 0

            ' With the barcode flag on, a batch code node is added, and expiry and size nodes
            ' follow under their own flags. With it off, the supplier node is removed instead,
            ' since the supplier report joins stock history to batches by batch code.
            If BarCode = True Then
                trvMain.Nodes("StockValue").Nodes.Add("StockValueBatchCode", "Batch Code")
                If GExpiry = True Then
                    trvMain.Nodes("StockValue").Nodes.Add("StockValueExpiry", "Batch Expiry")
                End If
                If GSize = True Then
                    trvMain.Nodes("StockValue").Nodes.Add("StockValueSize", "Batch Size")
                End If
            Else
                trvMain.Nodes("StockValue").Nodes("StockValueSupplier").Remove()
            End If
            ' The serial number node depends only on its own flag, whatever the barcode setting.
            If GSerialNo = True Then
                trvMain.Nodes("StockValue").Nodes.Add("StockValueSerialNo", "Serial No")
            End If

            trvMain.ExpandAll()
            ' Selecting the first child of the first root raises AfterSelect, which sets the
            ' initial picker visibility. This relies on the designer tree having at least one root
            ' with at least one child.
            trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)
            ' The default range runs from the financial-year start to the login date. Both pickers
            ' are then bounded to the financial year, so a report never spans two years.
            dtpFrom.Value = FyStartDate
            dtpTo.Value = LoginDate
            dtpFrom.MinDate = FyStartDate
            dtpFrom.MaxDate = FyEndDate
            dtpTo.MinDate = FyStartDate
            dtpTo.MaxDate = FyEndDate

        Catch ex As Exception
            ' Any failure above, for example a StockValue or StockValueSupplier node missing from
            ' the designer tree, skips the remaining setup steps and is only reported in a message
            ' box.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Shows only the picker that matches the report chosen in the tree and relabels lblWise for
    ''' it; the stock-value rate combo and its label appear only for the StockValue reports. A node
    ''' name not listed here, such as the StockValue root, leaves every control as it was.
    ''' </summary>
    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        Dim Key As String = trvMain.SelectedNode.Name

        Select Case Key
            Case "StockCategory"
                cboCategory.Visible = True
                cboItem.Visible = False
                cboMnf.Visible = False
                cboSupplier.Visible = False
                cboStockValue.Visible = False
                lblStockValue.Visible = False
                lblWise.Text = "Category :"
                lblSize.Visible = False
                cboSize.Visible = False
            ' The moving-item reports filter by item, so they share the item picker with the plain
            ' item report.
            Case "StockItem", "FastMovingItems", "SlowMovingItems", "NonMovingItems"
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboSupplier.Visible = False
                cboStockValue.Visible = False
                lblStockValue.Visible = False
                lblWise.Text = "Item :"
                lblSize.Visible = False
                cboSize.Visible = False
            ' The reorder-level report filters by manufacturer, which is why it shares this picker
            ' with the manufacturer stock report.
            Case "StockMnf", "ReorderLevel"
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = True
                cboSupplier.Visible = False
                cboStockValue.Visible = False
                lblStockValue.Visible = False
                lblWise.Text = "Manufacturer :"
                lblSize.Visible = False
                cboSize.Visible = False
            Case "StockValueCategory"
                cboCategory.Visible = True
                cboItem.Visible = False
                cboMnf.Visible = False
                cboSupplier.Visible = False
                cboStockValue.Visible = True
                lblStockValue.Visible = True
                lblWise.Text = "Category :"
                lblSize.Visible = False
                cboSize.Visible = False
            ' Batch code and expiry reports filter by item and are valued with the rate combo, so
            ' they show the same pair of controls as the item value report.
            Case "StockValueItem", "StockValueBatchCode", "StockValueExpiry"
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboSupplier.Visible = False
                cboStockValue.Visible = True
                lblStockValue.Visible = True
                lblWise.Text = "Item :"
                lblSize.Visible = False
                cboSize.Visible = False
            Case "StockValueSerialNo"
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboSupplier.Visible = False
                cboStockValue.Visible = True
                lblStockValue.Visible = True
                lblWise.Text = "Item :"
            Case "StockValueMnf"
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = True
                cboSupplier.Visible = False
                cboStockValue.Visible = True
                lblStockValue.Visible = True
                lblWise.Text = "Manufacturer :"
                lblSize.Visible = False
                cboSize.Visible = False
            ' Only the size report shows the size picker, because it filters by item and size
            ' together.
            Case "StockValueSize"
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                cboSupplier.Visible = False
                cboStockValue.Visible = True
                lblStockValue.Visible = True
                lblWise.Text = "Item :"
                lblSize.Visible = True
                cboSize.Visible = True
            Case "StockValueSupplier"
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                cboSupplier.Visible = True
                cboStockValue.Visible = True
                lblStockValue.Visible = True
                lblWise.Text = "Supplier :"
                lblSize.Visible = False
                cboSize.Visible = False

        End Select
    End Sub

    ''' <summary>
    ''' Builds and opens the report for the selected tree node. The order of steps matters:
    ''' permission check, then the cost-centre list, then the date range, and only then the
    ''' per-report branch, so no report window is created when a check fails.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' A False result from CheckPermission for StockReport ends the handler before any report
        ' window is created.
        If CheckPermission("StockReport", 0) = False Then Exit Sub
        Dim CostCenterIds As String = ""
        Dim HasCostcenter As Boolean = False
        ' Joins the Value of each checked ValueDescriptionPair into a comma list for SQL IN
        ' clauses. For example, checking entries with ids 1 and 3 gives "1,3"; the first id is
        ' written without a leading comma, so the list never starts or ends with one.
        For x As Integer = 0 To clbCostCenter.Items.Count - 1
            If clbCostCenter.GetItemChecked(x) Then
                If CostCenterIds = "" Then
                    CostCenterIds = DirectCast(clbCostCenter.Items.Item(x), ValueDescriptionPair).Value
                Else
                    CostCenterIds &= "," & DirectCast(clbCostCenter.Items.Item(x), ValueDescriptionPair).Value
                End If
                HasCostcenter = True
            End If
        Next
        ' An empty list would produce IN (), so at least one checked cost centre is required
        ' before any report is built.
        If HasCostcenter = False Then
            MsgBox("Please choose atleast one CostCenter")
            Exit Sub
        End If
        ' Appended to most queries below. Because it names the table in full as tblStockHistory,
        ' it only fits queries that use that name; the StockItem <ALL> query aliases the table as
        ' s and therefore embeds CostCenterIds directly in each CROSS APPLY.
        Dim CostcenterCondition As String = " AND [tblStockHistory].[CostCenterId] IN (" & CostCenterIds & ") "
        ' Both dates drop their time part, then ToDate is moved to 23:59:59 so that BETWEEN
        ' includes every voucher on the last day. Example: To = 31-Mar becomes 31-Mar 23:59:59.
        ' From stays at 00:00:00 and is written to SQL as dd-MMM-yyyy only.
        Dim FromDate As DateTime = dtpFrom.Value.Date
        Dim ToDate As DateTime = dtpTo.Value.Date
        ToDate = ToDate.AddHours(23)
        ToDate = ToDate.AddMinutes(59)
        ToDate = ToDate.AddSeconds(59)

        ' One new report window per click, made an MDI child of frmMain. Each branch below shows
        ' and activates it before filling it; a node name that matches no Case leaves the window
        ' unshown.
        Dim frmRep As New frmReports
        frmRep.MdiParent = frmMain
        Dim sql As String = ""
        Dim Condition As String = ""
        Dim rptHeader As String = ""
        ' Switches on the same node names as trvMain_AfterSelect, so each branch reads the picker
        ' that handler made visible.
        Select Case trvMain.SelectedNode.Name
            Case "StockCategory"
                ' The "<ALL>" text check must come first. Index 0 of this combo is a plain string
                ' inserted by AccessControl, and only the other entries can be cast to
                ' ValueDescriptionPair.
                If Me.cboCategory.Text = "<ALL>" Then
                    Condition = ""
                    ' Report titles embed the pickers' displayed text, so they follow the date
                    ' pickers' on-screen format rather than the format used in SQL.
                    rptHeader = "Stock Consolidated Report - Category Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmRep.Show()
                    frmRep.Activate()
                    ' For all categories, the breakdown is produced by frmReports.FillRowData,
                    ' which receives the cost-centre list and day-bounded dates instead of SQL.
                    frmRep.FillRowData("Category", rptHeader, CostCenterIds, FromDate, ToDate)
                Else
                    Condition = "  AND [tblItemMaster].[CategoryID]=" & DirectCast(Me.cboCategory.SelectedItem, ValueDescriptionPair).Value
                    rptHeader = "Stock Consolidated Report - Category Wise [" & cboCategory.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmRep.Show()
                    frmRep.Activate()
                    ' A single category goes to FillGroupData, which receives the category id
                    ' together with the cost-centre list and the dates.
                    frmRep.FillGroupData(DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value, "Category", rptHeader, CostCenterIds, FromDate, ToDate)
                End If
            Case "StockItem"
                ' The item combo is bound to KeyValuePair entries, with key "0" displayed as
                ' "<ALL>". The text check selects the all-items query; otherwise the Key holds the
                ' ItemID.
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Consolidated Report - Item Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' Each CROSS APPLY computes one column for the current item from
                    ' tblStockHistory. An item with no matching rows gets NULL in that column
                    ' rather than 0. Balance is only the net movement inside the range. Example:
                    ' 10 in, 4 out, 2 free in, 0 free out gives 8. Opening nets the same way the
                    ' opening vouchers plus every row dated before FromDate.
                    sql = "SELECT i.[ItemCode] as [Item Code],i.[ItemName] as [Item Name],ba.[Balance],op.[Opening],sa.[Sales],pu.[Purchase],sr.[Sales Return],pr.[Purch.Return],fi.[Free In],fo.[Free Out],oi.[Other In],oo.[Other Out] FROM [tblItemMaster] i                   	               " & vbNewLine &
                          "                    CROSS APPLY	(select SUM(([QtyIN]-[QtyOut]) + ([FreeQtyIn]-[FreeQtyOut])) as [Balance] From tblStockHistory s where VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & ") )ba" & vbNewLine &
                          "                    CROSS APPLY	(select SUM(([QtyIN]-[QtyOut]) + ([FreeQtyIn]-[FreeQtyOut])) as [Opening] From tblStockHistory s where ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "') AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))op" & vbNewLine &
                          "	                CROSS APPLY	(select SUM([QtyOut]) as [Sales] From tblStockHistory s where  ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))sa" & vbNewLine &
                          "	                CROSS APPLY	(select SUM([QtyIN]) as [Purchase] From tblStockHistory s where  [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))pu" & vbNewLine &
                          "	                CROSS APPLY	(select SUM([QtyIN]) as [Sales Return] From tblStockHistory s where  [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))sr" & vbNewLine &
                          "	                CROSS APPLY (select SUM([QtyOut]) as [Purch.Return] From tblStockHistory s where [ParentVoucher]='PurchaseReturn' AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))pr" & vbNewLine &
                          "	                CROSS APPLY	(select SUM([FreeQtyIn]) as [Free In] From tblStockHistory s where  VchDate BETWEEN  '" & FromDate.ToString("dd-MMM-yyyy") & "'  AND  '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & ") )fi" & vbNewLine &
                          "	                CROSS APPLY	(select SUM([FreeQtyOut]) as [Free Out] From tblStockHistory s where  VchDate BETWEEN  '" & FromDate.ToString("dd-MMM-yyyy") & "'  AND  '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))fo" & vbNewLine &
                          "	                CROSS APPLY	(select SUM([QtyIN]) as [Other In] From tblStockHistory s where ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer' OR [ParentVoucher]='StockAdj') AND [VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))oi" & vbNewLine &
                          "	                CROSS APPLY	(select SUM([QtyOut]) as [Other Out] From tblStockHistory s where ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer' OR [ParentVoucher]='StockAdj') AND [VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' AND s.[ItemID]=i.ItemID AND s.[CostCenterId] IN (" & CostCenterIds & "))oo"
                Else
                    ' In the single-item query, this Condition and the cost-centre filter are
                    ' repeated inside every column subquery, so each column totals only that item.
                    ' The outer query returns one DISTINCT row for the item code and name, and
                    ' only when the item has history rows in the range; otherwise the report is
                    ' empty.
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Consolidated Report - Item Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    '[QtyIN] - Purchase,Openstock,sales return

                    sql = "SELECT DISTINCT tblItemMaster.ItemCode AS [Item Code],tblItemMaster.ItemName AS [Item Name],(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) AS Balance From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "'" & Condition & CostcenterCondition & ") AS Balance,(select SUM((tblStockHistory.QtyIN-tblStockHistory.QtyOut) + (tblStockHistory.FreeQtyIn-tblStockHistory.FreeQtyOut)) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='OpeningStock' OR [ParentVoucher]='Opening' OR VchDate < '" & FromDate.ToString("dd-MMM-yyyy") & "')" & Condition & CostcenterCondition & ") AS Opening,(select SUM([tblStockHistory].[QtyOut]) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Sales' OR [ParentVoucher]='POS') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS Sales,(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND [ParentVoucher]='Purchase' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS Purchase,(select SUM(tblStockHistory.QtyIN)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='SalesReturn' AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS [Sales Return],(select SUM(tblStockHistory.QtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND [ParentVoucher]='PurchaseReturn' AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS [Purch.Return],(select SUM(tblStockHistory.FreeQtyIn)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS [Free In],(select SUM(tblStockHistory.FreeQtyOut)  From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND  VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS [Free Out],(select SUM(tblStockHistory.QtyIN) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID AND ([ParentVoucher]='Production' OR [ParentVoucher]='ReceiptNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND [VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS [Other In],(select SUM(tblStockHistory.QtyOut) From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND ([ParentVoucher]='Production' OR [ParentVoucher]='DeliveryNote' OR [ParentVoucher]='PhysicalStock' OR [ParentVoucher]='StockTransfer') AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition & ") AS [Other Out] From tblStockHistory,tblItemMaster where tblStockHistory.ItemID=tblItemMaster.ItemID  AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' " & Condition & CostcenterCondition
                End If
                ' Both StockItem branches end with this shared LoadStock call, so each branch must
                ' have set sql and rptHeader by this point.
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2", "")
            Case "StockMnf"
                ' Same split as the category report: all manufacturers go to FillRowData, and a
                ' single manufacturer goes to FillGroupData with its MnfID.
                If cboMnf.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Consolidated Report - Manufacturer Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.FillRowData("Mnf", rptHeader, CostCenterIds, FromDate, ToDate)
                Else
                    Condition = " AND [tblItemMaster].[MnfID]= " & DirectCast(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    rptHeader = "Stock Consolidated Report - Manufacturer Wise [" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.FillGroupData(DirectCast(cboMnf.SelectedItem, ValueDescriptionPair).Value, "Mnf", rptHeader, CostCenterIds, FromDate, ToDate)
                End If
            Case "StockValueCategory"
                ' Chooses the rate column used to value stock. PRate is the default and is
                ' replaced when the rate combo reads C.Rate, S.Rate or MRP; any other text keeps
                ' PRate. The same choice is repeated in every StockValue branch below.
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "tblStockHistory.[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "tblStockHistory.[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "tblStockHistory.[MRP]"
                End If
                If Me.cboCategory.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Category Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' Groups by category, item and unit, so Qty is the net non-free movement
                    ' inside the range and Value is that Qty times the plain average rate of the
                    ' grouped rows. Example: rows of +10 at rate 5 and -4 at rate 7 give Qty 6,
                    ' Unit Cost 6 and Value 36. The average is taken per row, not weighted by
                    ' quantity.
                    sql = "SELECT DISTINCT [tblItemMaster].[Category],[tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS Qty,[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS [Unit Cost],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG(" & strRateColumn & ")) AS Value FROM [tblItemMaster],[tblStockHistory],[tblCategories] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[CategoryID]=[tblCategories].[CategoryID] " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[Category],[tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[Category],[tblItemMaster].[ItemName]"
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.LoadStock(sql, rptHeader, "1,2", "2,4")
                Else
                    ' Starts as a single-category equality and is widened to an IN list below if
                    ' the category has sub-categories.
                    Condition = " AND [tblCategories].[CategoryID] = " & DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value
                    ' Looks up the direct children of the chosen category by ParentID so that
                    ' their stock is reported together with the parent's. Only one level is
                    ' fetched; grandchildren are not.
                    sql = "SELECT [CategoryID],[Category] FROM [tblCategories] WHERE [ParentID]=" & DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value
                    Dim dt As DataTable = obj.GetDataTable(sql, False)
                    Dim SubCatID As String = ""
                    Dim SubCatFound As Boolean = False
                    For Each dr As DataRow In dt.Rows
                        ' Each child id is added with a leading comma, so appending the list to
                        ' the parent id forms a valid IN list. For parent 5 with children 12 and
                        ' 13 this yields IN (5,12,13). With no children, Condition stays the
                        ' single equality.
                        SubCatID = SubCatID & "," & dr("CategoryID").ToString
                        SubCatFound = True
                    Next
                    If SubCatFound Then
                        Condition = " AND [tblCategories].[CategoryID] IN (" & DirectCast(cboCategory.SelectedItem, ValueDescriptionPair).Value & SubCatID & ")"
                    End If
                    rptHeader = "Stock Value Report - Category Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' Without the category column, rows are grouped by item and unit only,
                    ' covering the chosen category and its direct children together.
                    sql = "SELECT DISTINCT [tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [Qty],[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS [Unit Cost],(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG(" & strRateColumn & ")) AS Value FROM [tblItemMaster],[tblStockHistory],[tblCategories] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[CategoryID]=tblCategories.CategoryID " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemName]"
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.LoadStock(sql, rptHeader, "1", "2,4")
                End If
            Case "StockValueItem"
                ' Same item filter as the plain item report: key "0" means all items, otherwise
                ' the Key is the ItemID.
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Item Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Value Report - Item Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "tblStockHistory.[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "tblStockHistory.[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "tblStockHistory.[MRP]"
                End If
                ' Grouped by item code, name and unit, giving one row per item, with Qty and Value
                ' worked out as in the category value report.
                sql = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS [Qty],[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value " & _
                    " FROM tblItemMaster,tblStockHistory WHERE tblStockHistory.ItemID=tblItemMaster.ItemID " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2", "3,5")
            Case "StockValueMnf"
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "[tblStockHistory].[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "[tblStockHistory].[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "[tblStockHistory].[MRP]"
                End If
                ' For all manufacturers, rows are grouped and ordered by manufacturer and then
                ' item. For a single manufacturer, the manufacturer column is dropped and the
                ' filter applies to tblMnf.MnfID, which the join ties to tblItemMaster.MnfID.
                If cboMnf.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Manufacturer Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    sql = "SELECT DISTINCT [tblMnf].[Mnf] AS [Manufacturer],[tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [Qty],[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS [Unit Cost],(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value FROM tblMnf,tblItemMaster,tblStockHistory  WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND tblItemMaster.MnfID=tblMnf.MnfID " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblMnf].[Mnf],[tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblMnf].[Mnf],[tblItemMaster].[ItemName]"
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.LoadStock(sql, rptHeader, "1,2", "2,4")
                Else
                    Condition = " AND tblMnf.MnfID = " & DirectCast(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    rptHeader = "Stock Value Report - Manufacturer Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    sql = "SELECT DISTINCT [tblItemMaster].[ItemName] AS [Item Name],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS Qty,[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS [Unit Cost],(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value FROM tblMnf,tblItemMaster,tblStockHistory  WHERE tblStockHistory.ItemID=tblItemMaster.ItemID AND tblItemMaster.MnfID=tblMnf.MnfID " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemName]"
                    frmRep.MdiParent = frmMain
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.LoadStock(sql, rptHeader, "1", "2,4")
                End If
            Case "StockValueBatchCode"
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Item Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Value Report - Item Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "tblStockHistory.[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "tblStockHistory.[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "tblStockHistory.[MRP]"
                End If
                ' Adds tblStockHistory.BatchCode to the grouping, so an item with stock in several
                ' batches gets one row per batch, each with its own Qty, average rate and Value.
                sql = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[BatchCode] AS [Batch Code],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS Qty,[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value " & _
                    " FROM tblItemMaster,tblStockHistory WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblStockHistory].[BatchCode],[tblItemMaster].[Unit] ORDER BY  [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2", "3,5")
            Case "StockValueSize"
                ' Unlike the other item branches, the item choice here only sets Condition; the
                ' report title is built from the size choice below.
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                Else
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                End If
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "tblStockHistory.[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "tblStockHistory.[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "tblStockHistory.[MRP]"
                End If
                ' Stays empty for all sizes. In that case Size is both a report column and a
                ' grouping key, giving one row per item and size.
                Dim SizeCondition As String = ""
                If cboSize.Text = "<ALL>" Then
                    rptHeader = "Stock Value Report - Size Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    sql = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[Size],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS [Qty],[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value " & _
                    " FROM tblItemMaster,tblStockHistory WHERE tblStockHistory.ItemID=tblItemMaster.ItemID " & Condition & CostcenterCondition & SizeCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblStockHistory].[Size],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.LoadStock(sql, rptHeader, "1,2", "3,5")
                Else
                    ' A single size becomes an equality filter on tblStockHistory.Size, with
                    ' single quotes doubled so that a size text such as 5'10 stays one SQL
                    ' literal. Size then leaves both the columns and the grouping.
                    SizeCondition = " AND [tblStockHistory].[Size]='" & cboSize.Text.Replace("'", "''") & "' "
                    rptHeader = "Stock Value Report - Size Wise [" & cboSize.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    sql = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS [Qty],[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value " & _
                    " FROM tblItemMaster,tblStockHistory WHERE tblStockHistory.ItemID=tblItemMaster.ItemID " & Condition & CostcenterCondition & SizeCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                    frmRep.Show()
                    frmRep.Activate()
                    frmRep.LoadStock(sql, rptHeader, "1,2", "3,5")
                End If
            Case "StockValueSerialNo"
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Report - Item Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND tblItemMaster.ItemID = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Report - Item Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "tblStockHistory.[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "tblStockHistory.[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "tblStockHistory.[MRP]"
                End If
                ' Groups by serial number, so each serial number of an item gets its own row with
                ' Qty, average rate and Value.
                sql = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[SerialNo] AS [Serial No],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS Qty,[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value " & _
                    " FROM tblItemMaster,tblStockHistory WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblStockHistory].[SerialNo],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2", "3,5")
            Case "StockValueSupplier"
                ' The supplier combo is bound to KeyValuePair entries where key "0" is "<ALL>";
                ' otherwise the Key is matched against tblBatch.LID.
                If cboSupplier.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Supplier Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblBatch].[LID] = " & DirectCast(cboSupplier.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Value Report - Supplier Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "[tblStockHistory].[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "[tblStockHistory].[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "[tblStockHistory].[MRP]"
                End If
                ' Joins stock history to tblBatch on BatchCode instead of ItemID, and takes item
                ' code and name from tblBatch, so history rows whose batch code has no tblBatch
                ' row are left out. Qty in this report also adds free quantities in and out.
                sql = "SELECT DISTINCT [tblBatch].[ItemCode] AS [Item Code],[tblBatch].[ItemName] AS [Item Name],[tblBatch].[BatchCode] AS [Batch Code],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS Qty,AVG(" & strRateColumn & ") AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG(" & strRateColumn & ")) AS Value " & _
                    " FROM [tblBatch],[tblStockHistory] WHERE [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] " & Condition & CostcenterCondition & " AND [VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblBatch].[ItemName],[tblBatch].[ItemCode],[tblBatch].[BatchCode] ORDER BY [tblBatch].[ItemCode],[tblBatch].[ItemName]"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2", "3,5")
            Case "StockValueExpiry"
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Item Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Value Report - Item Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                Dim strRateColumn As String = "[tblStockHistory].[PRate]"
                If cboStockValue.Text = "C.Rate" Then
                    strRateColumn = "tblStockHistory.[CRate]"
                End If
                If cboStockValue.Text = "S.Rate" Then
                    strRateColumn = "tblStockHistory.[SRate]"
                End If
                If cboStockValue.Text = "MRP" Then
                    strRateColumn = "tblStockHistory.[MRP]"
                End If
                ' Takes only items flagged Expiry='True' that have a non-empty ExpDate, grouped
                ' per batch and expiry date. The SQL has no VchDate filter; the raw picker values
                ' go to FillExpData instead of the day-bounded FromDate and ToDate used by the
                ' other branches.
                sql = "SELECT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[BatchCode] AS [Batch Code],[tblStockHistory].[ExpDate] AS [Exp.Date],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS Qty,[tblItemMaster].[Unit],AVG(" & strRateColumn & ") AS Cost,(SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])* AVG(" & strRateColumn & ")) AS Value " & _
                    "FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[Expiry]='True' AND [tblStockHistory].[ExpDate]<>'' AND [tblStockHistory].[ExpDate] IS NOT NULL " & Condition & CostcenterCondition & " GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblStockHistory].[BatchCode],[tblStockHistory].[ExpDate],[tblItemMaster].[Unit] ORDER BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]"
                frmRep.Show()
                frmRep.Activate()
                frmRep.FillExpData(sql, rptHeader, dtpFrom.Value, dtpTo.Value, "1,2")
            Case "FastMovingItems"
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Fast Moving Items [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Value Report - Fast Moving Items From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                ' Qty is the total outgoing quantity in the range, and SOH is the net non-free
                ' movement in the range, not an all-time balance. Sorting by outgoing quantity
                ' descending puts the busiest items first. Rate is always the average SRate,
                ' whatever the rate combo shows.
                sql = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],SUM(tblStockHistory.QtyOut) AS [Qty],AVG([tblStockHistory].[SRate]) AS [Rate],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS SOH " & _
                    " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & CostcenterCondition & Condition & " AND [VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[Mnf] ORDER BY SUM(tblStockHistory.QtyOut) DESC"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2,3", "3,5")
            Case "SlowMovingItems"
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Slow Moving Items [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Value Report - Slow Moving Items From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                ' Same columns as the fast-moving report, but sorted ascending by outgoing
                ' quantity so the least-sold items come first. Items with no history rows in the
                ' range do not appear, because the two tables are inner-joined.
                sql = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],SUM(tblStockHistory.QtyOut) AS [Qty],AVG([tblStockHistory].[SRate]) AS Rate,SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [SOH] " & _
                    "FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & Condition & CostcenterCondition & " AND VchDate BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblItemMaster].[Mnf] ORDER BY SUM(tblStockHistory.QtyOut)"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2,3", "3,5")
            Case "NonMovingItems"
                If cboItem.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Non Moving Items [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblItemMaster].[ItemID] = " & DirectCast(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    rptHeader = "Stock Value Report - Non Moving Items From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                ' Lists each item's net movement in the range, largest first, with no
                ' outgoing-quantity column. As in the other movement reports, only items with
                ' history rows in the range appear.
                sql = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],AVG([tblStockHistory].[SRate]) AS [Rate],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [SOH] " & _
                    " FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & CostcenterCondition & Condition & " AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[Mnf] ORDER BY SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) DESC"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2,3", "3,5")
            Case "ReorderLevel"
                If cboMnf.Text = "<ALL>" Then
                    Condition = ""
                    rptHeader = "Stock Value Report - Reorder Level [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                Else
                    Condition = " AND [tblItemMaster].[MnfID] = " & DirectCast(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    rptHeader = "Stock Value Report - Reorder Level [" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                End If
                ' Compares each item's ROL with its net non-free movement in the range and keeps
                ' only rows where ROL is greater; Req.Qty is the gap. Example: ROL 50 with SOH 20
                ' gives Req.Qty 30, while SOH 50 drops the row because 50 is not greater than 50.
                sql = "SELECT DISTINCT [tblItemMaster].[ItemCode] AS [Item Code],[tblItemMaster].[ItemName] AS [Item Name],[tblItemMaster].[Mnf] AS [Manufacturer],[tblItemMaster].[ROL],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [SOH],[tblItemMaster].[ROL]-SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS [Req.Qty] " & _
                    "FROM [tblItemMaster],[tblStockHistory] WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] " & CostcenterCondition & Condition & " AND [tblStockHistory].[VchDate] BETWEEN '" & FromDate.ToString("dd-MMM-yyyy") & "' AND '" & ToDate.ToString("dd-MMM-yyyy HH:mm:ss") & "' GROUP BY [tblItemMaster].[ItemName],[tblItemMaster].[ItemCode],[tblItemMaster].[Mnf],[tblItemMaster].[ROL] HAVING [tblItemMaster].[ROL]>SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut])"
                frmRep.Show()
                frmRep.Activate()
                frmRep.LoadStock(sql, rptHeader, "1,2,3", "3,5")
         End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Recentres the form within frmMain whenever its size changes, using half-size differences and
    ''' fixed pixel offsets; the Double results are converted to Integer on assignment.
    ''' </summary>
    Private Sub frmStockReports_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub
    ''' <summary>
    ''' Each picker, the tree and both date pickers pass their key presses to the shared SetFocus
    ''' helper.
    ''' </summary>
    Private Sub cboStockValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboStockValue.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboItem.KeyDown
        SetFocus(e)
    End Sub
    Private Sub cboMnf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMnf.KeyDown
        SetFocus(e)
    End Sub
    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub
    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        SetFocus(e)
    End Sub
    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        SetFocus(e)
    End Sub
    ''' <summary>
    ''' Checks or unchecks every cost centre to match chkSelectAll. Clearing it leaves none checked,
    ''' and btnShow_Click then refuses to build a report.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        For x As Integer = 0 To clbCostCenter.Items.Count - 1
            clbCostCenter.SetItemChecked(x, chkSelectAll.Checked)
        Next
    End Sub
    ''' <summary>
    ''' Runs on the worker thread, but AccessControl immediately marshals back to the UI thread, so
    ''' every database read and control update happens there.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        AccessControl()
    End Sub
    ''' <summary>
    ''' Fills every picker. Controls may only be changed on the UI thread, so a call from another
    ''' thread is re-sent through Invoke, which blocks the caller until the UI thread has run this
    ''' method.
    ''' </summary>
    Private Sub AccessControl()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            Dim obj As New clsdbConnect("")
            'CostCenter
            clbCostCenter.Items.Clear()
            ' Lists only active cost centres, in id order.
            Dim dt As DataTable = obj.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
            For Each dr As DataRow In dt.Rows
                ' User group 1 sees every active cost centre. Other users see those whose id
                ' appears in the comma list GCostCenterIds, compared as text. Each added entry
                ' starts checked, so reports cover all of the user's cost centres by default.
                If UserGroupId = 1 Then
                    clbCostCenter.Items.Add(New ValueDescriptionPair(dr("CostCenterId"), dr("CostCenter").ToString), True)
                Else
                    Dim arr = GCostCenterIds.Split(",")
                    For Each ii As String In arr
                        If dr("CostCenterId").ToString = ii Then
                            clbCostCenter.Items.Add(New ValueDescriptionPair(dr("CostCenterId"), dr("CostCenter").ToString), True)
                        End If
                    Next
                End If
            Next
            'category
            FillItemData(cboCategory, "SELECT [CategoryID],[Category],[Description] FROM [tblCategories]", False)
            ' FillItemData fills the combo first. "<ALL>" is then inserted as a plain string at
            ' index 0 and selected, which is why btnShow_Click checks the text before casting
            ' SelectedItem.
            cboCategory.Items.Insert(0, "<ALL>")
            cboCategory.SelectedIndex = 0
            'manufacturer
            FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", False)
            cboMnf.Items.Insert(0, "<ALL>")
            cboMnf.SelectedIndex = 0
            ' Only active sizes are loaded, with "<ALL>" inserted and selected the same way; the
            ' size report compares cboSize.Text directly, so no cast is needed for this combo.
            FillItemData(cboSize, "SELECT [SizeID],[Size] FROM [tblSize] WHERE [Active]='True'", False)
            cboSize.Items.Insert(0, "<ALL>")
            cboSize.SelectedIndex = 0
            'Item
            Dim AllItems As New Dictionary(Of String, String)()
            ' Key "0" is the "<ALL>" entry. Item ids from the shared dtIM table become string
            ' keys, and item codes become the displayed text. A repeated ItemID, or an ItemID of
            ' 0, would make Add throw, because Dictionary keys must be unique.
            AllItems.Add("0", "<ALL>")
            For Each drItem As DataRow In dtIM.Rows
                AllItems.Add(drItem("ItemID"), drItem("ItemCode"))
            Next
            ' Binding through a BindingSource makes SelectedItem a KeyValuePair(Of String,
            ' String), which the item branches in btnShow_Click cast to read the Key.
            cboItem.DataSource = New BindingSource(AllItems, Nothing)
            cboItem.DisplayMember = "Value"
            cboItem.ValueMember = "Key"
            cboItem.SelectedIndex = 0
            'Supplier
            lstSUPP.Insert(0, New KeyValuePair(Of String, String)("0", "<ALL>"))
            ' The shared lstSUPP list gets a temporary "<ALL>" entry at index 0, the combo binds
            ' to a copy of that list, and the entry is then removed. This leaves lstSUPP as it was
            ' while the combo keeps its own "<ALL>" row.
            cboSupplier.DataSource = New BindingSource(New List(Of KeyValuePair(Of String, String))(lstSUPP), Nothing)
            cboSupplier.DisplayMember = "Value"
            cboSupplier.ValueMember = "Key"
            lstSUPP.RemoveAt(0)
        End If
    End Sub

    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            Dim temp As String = e.Error.Message
        Catch ex As Exception

        End Try
    End Sub
End Class
