''' <summary>
''' Builds stock transfer reports from the database and shows them in a new frmReports child window.
''' On load, a background worker calls AccessControl, which re-invokes itself on the UI thread to
''' fill the cost center list and the filter combos. Selecting a node in trvMain chooses which
''' filter combo is visible, and btnShow_Click uses the same node name to pick one of four queries.
''' Each query combines a whole-day date range, the checked source cost centers, the destination
''' cost center and an optional voucher type. The queries rely on the "&lt;ALL&gt;" entries that
''' AccessControl puts at the top of each combo.
''' </summary>
Public Class frmStockTransferReport

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
#Region "Check Permission"
        If CheckPermission("StockTransferReport", PermissionType.Others) = False Then Exit Sub
#End Region
        Dim strReportQuery As String
        Dim strSubTitle As String
        Dim strSalesMan As String
        Dim strVchType As String
        Dim strCostCenterId As String

        ' Only the date parts of the pickers are used, so dateTo is moved to 23:59:59 below;
        ' without that, BETWEEN would stop at midnight and leave out every transfer made later on
        ' the last chosen day.
        Dim dateFrom As DateTime = dtpFrom.Value.Date
        Dim dateTo As DateTime = dtpTo.Value.Date
        dateTo = dateTo.AddHours(23)
        dateTo = dateTo.AddMinutes(59)
        dateTo = dateTo.AddSeconds(59)

        ' The checked cost center values are joined with commas for an IN list; for example,
        ' checked items with values 2 and 5 give "2,5" and the filter " AND [FromCostCenterID] IN
        ' (2,5) ". The result flag stops the report when nothing is checked, because an empty IN
        ' () list would not be valid.
        Dim gstrCostCenterIds As String = ""
        Dim result As Boolean = False
        For i As Integer = 0 To clbCostCenter.Items.Count - 1
            If clbCostCenter.GetItemChecked(i) = True Then
                If gstrCostCenterIds = "" Then
                    gstrCostCenterIds = CType(clbCostCenter.Items(i), ValueDescriptionPair).Value
                Else
                    gstrCostCenterIds = gstrCostCenterIds & "," & CType(clbCostCenter.Items(i), ValueDescriptionPair).Value
                End If
                result = True
            End If
        Next
        If result = False Then
            MsgBox("Please choose atleast one CostCenter")
            Exit Sub
        End If
        strCostCenterId = " AND [FromCostCenterID] IN (" + gstrCostCenterIds + ") "
        ' The destination filter is always an equality test on the selected cost center, so every
        ' report is limited to one destination.
        Dim strDestCostCenter As String = " AND [ToCostCenterID]=" & CType(cboDestCostCenter.SelectedItem, ValueDescriptionPair).Value

        Dim frmRep As New frmReports
        Try
            ' The selected tree node name decides the query; any other node, such as a parent
            ' node, leaves through Case Else, and the frmRep created above is never shown.
            Select Case trvMain.SelectedNode.Name

                Case "DayBookSalesMan"
                    ' "<ALL>" is the entry AccessControl inserts at index 0, so matching it by
                    ' text drops the salesman filter.
                    If cboSalesMan.Text = "<ALL>" Then
                        strSalesMan = ""
                        strSubTitle = "Stock Transfer Report - SalesMan Wise [<ALL>] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    Else
                        strSalesMan = " AND [SalesManID] =" & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value
                        strSubTitle = "Stock Transfer Report - SalesMan Wise From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        strVchType = ""
                    Else
                        ' Single quotes are doubled because the voucher type is placed inside a
                        ' quoted SQL literal.
                        strVchType = " AND [VchType]='" & Replace(cboVchType.Text, "'", "''") & "'"
                    End If
                    strReportQuery = "SELECT [VchId],[VchNo],[VchDate] AS [Date],[VchType],[FromCostCenter] AS [CostCenter (OUT)],[ToCostCenter] AS [CostCenter (IN)],[Qty],[Amount],[SalesMan],[Narration] " _
                    & "FROM [tblStockTransfer] " _
                    & "WHERE [VchDate] BETWEEN '" & dateFrom.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' " & strSalesMan & strVchType _
                    & strCostCenterId & strDestCostCenter _
                    & " ORDER BY [VchDate],[VchID]"
                    ' Column 1 of the report grid is hidden before LoadWindow fills the grid.
                    frmRep.grd.Column(1).Visible = False
                    frmRep.LoadWindow(strReportQuery, strSubTitle, "10", "")

                Case "DayBookItem"
                    ' Two checks are needed: an empty combo, and typed text that matches no bound
                    ' entry, which leaves SelectedItem as Nothing even though Text is not empty.
                    If cboItem.Text = "" Then
                        MsgBox("Please enter Item", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        strVchType = ""
                    Else
                        strVchType = " AND [tblStockTransfer].[VchType]='" & Replace(cboVchType.Text, "'", "''") & "' "
                    End If
                    Dim strItem As String = ""
                    strSubTitle = "Stock Transfer Report - Item [" & cboItem.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    If cboItem.Text <> "<ALL>" Then
                        If cboItem.SelectedItem Is Nothing Then
                            MsgBox("Please enter Item", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        ' cboItem is bound to a Dictionary, so its items are KeyValuePair(Of
                        ' String, String) and the key holds the ItemID.
                        strItem = " AND [tblStockTransferDetails].[ItemId]=" & CType(cboItem.SelectedItem, KeyValuePair(Of String, String)).Key
                    End If
                    ' Rows are grouped per item. Rate is a plain average of PRate, while Amount is
                    ' the sum of Qty*PRate; for example, lines of 2 at 10 and 8 at 20 give Qty 10,
                    ' Rate 15 and Amount 180.
                    strReportQuery = "SELECT [tblStockTransferDetails].[ItemCode] AS [Item Code],[tblStockTransferDetails].[ItemName] AS [Item Name],SUM([tblStockTransferDetails].[Qty]) AS Qty,AVG([tblStockTransferDetails].[PRate]) AS Rate,SUM([tblStockTransferDetails].[Qty]*[tblStockTransferDetails].[PRate]) AS Amount " _
                    & " FROM [tblStockTransfer],[tblStockTransferDetails] " _
                    & "WHERE [tblStockTransfer].[VchId]=[tblStockTransferDetails].[VchId] " _
                    & "AND [tblStockTransfer].[VchDate] BETWEEN '" & dateFrom.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' " & strItem & strVchType _
                    & strCostCenterId & strDestCostCenter _
                    & " GROUP BY [tblStockTransferDetails].[ItemCode],[tblStockTransferDetails].[ItemName]" _
                    & " ORDER BY [tblStockTransferDetails].[ItemCode]"
                    frmRep.LoadWindow(strReportQuery, strSubTitle, "1,2", "")

                Case "DayBookCategory"
                    If cboVchType.Text = "<ALL>" Then
                        strVchType = ""
                    Else
                        strVchType = " AND [tblStockTransfer].[VchType]='" & Replace(cboVchType.Text, "'", "''") & "' "
                    End If
                    If cboCategory.Text = "" Then
                        MsgBox("Please enter Category", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    Dim strCategory As String = ""
                    If cboCategory.Text <> "<ALL>" Then
                        strCategory = " AND [tblItemMaster].[CategoryID]=" & CType(cboCategory.SelectedItem, ValueDescriptionPair).Value
                    End If
                    strSubTitle = "Stock Transfer Report - Category [" & cboCategory.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' Joining tblItemMaster provides both the category used for grouping and the
                    ' CategoryID used by the filter.
                    strReportQuery = "SELECT [tblItemMaster].[Category],SUM([tblStockTransferDetails].[Qty]) AS Qty,AVG([tblStockTransferDetails].[PRate]) AS Rate,SUM([tblStockTransferDetails].[Qty] * [tblStockTransferDetails].[PRate]) AS Amount " _
                    & " FROM [tblStockTransfer],[tblStockTransferDetails],[tblItemMaster]" _
                    & " WHERE [tblStockTransfer].[VchId]=[tblStockTransferDetails].[VchId]" _
                    & " AND [tblStockTransferDetails].[ItemId]=[tblItemMaster].[ItemId]" _
                    & " AND [tblStockTransfer].[VchDate] BETWEEN '" & dateFrom.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' " & strCategory & strVchType _
                    & strCostCenterId & strDestCostCenter _
                    & " GROUP BY [tblItemMaster].[Category]"
                    frmRep.LoadWindow(strReportQuery, strSubTitle, "1", "")

                Case "DayBookMnf"
                    If cboMnf.Text = "" Then
                        MsgBox("Please enter Manufacturer", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If cboVchType.Text = "<ALL>" Then
                        strVchType = ""
                    Else
                        strVchType = " AND [tblStockTransfer].[VchType]='" & Replace(cboVchType.Text, "'", "''") & "' "
                    End If
                    Dim strMnf As String = ""
                    If cboMnf.Text <> "<ALL>" Then
                        strMnf = " AND [tblItemMaster].[MnfID]=" & CType(cboMnf.SelectedItem, ValueDescriptionPair).Value
                    End If
                    strSubTitle = "Stock Transfer Report - Manufacturer [" & cboMnf.Text & "] From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]"
                    ' Built the same way as the category report, but it groups and filters on
                    ' manufacturer columns of tblItemMaster.
                    strReportQuery = "SELECT [tblItemMaster].[Mnf] AS Manufacturer,SUM([tblStockTransferDetails].[Qty]) AS Qty,AVG([tblStockTransferDetails].[PRate]) AS Rate,SUM([tblStockTransferDetails].[Qty] * [tblStockTransferDetails].[PRate]) AS Amount " _
                    & " FROM [tblStockTransfer],[tblStockTransferDetails],[tblItemMaster] " _
                    & "WHERE [tblStockTransfer].[VchId]=[tblStockTransferDetails].[VchId] " _
                    & "AND [tblStockTransferDetails].[ItemId]=[tblItemMaster].[ItemId] " _
                    & "AND [tblStockTransfer].[VchDate] BETWEEN '" & dateFrom.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' AND '" & dateTo.ToString("dd-MMM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "' " & strMnf & strVchType _
                    & strCostCenterId & strDestCostCenter _
                    & " GROUP BY [tblItemMaster].[Mnf]"
                    frmRep.LoadWindow(strReportQuery, strSubTitle, "1", "")
                Case Else
                    Exit Sub
            End Select

            ' The report is shown as an MDI child of frmMain only after LoadWindow has returned
            ' without an exception; any failure while building or loading the report reaches the
            ' Catch and appears as a message.
            frmRep.MdiParent = frmMain
            frmRep.Show()


            frmRep.Activate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmStockTransferReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form, and F5 runs the same code path as the Show button.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmStockTransferReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The worker runs AccessControl, which marshals back to the UI thread, so the combos are
        ' filled after this handler returns.
        bw.RunWorkerAsync()
        trvMain.ExpandAll()
        ' Both pickers are given values and are then limited to the financial year from
        ' FyStartDate to FyEndDate.
        dtpFrom.Value = FyStartDate
        dtpTo.Value = LoginDate
        dtpFrom.MinDate = FyStartDate
        dtpFrom.MaxDate = FyEndDate
        dtpTo.MinDate = FyStartDate
        dtpTo.MaxDate = FyEndDate
        ' Selecting the first child of the first root node raises AfterSelect, which sets which
        ' filter combo is visible when the form opens.
        trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)
    End Sub

    Private Sub trvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvMain.AfterSelect
        ' Only one filter combo is visible at a time, matching the filter that btnShow_Click reads
        ' for the same node name; a node name not listed here leaves the visibility unchanged.
        Select Case trvMain.SelectedNode.Name

            Case "DayBookSalesMan"
                cboSalesMan.Visible = True
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "SalesMan :"

            Case "DayBookItem"
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = True
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Item :"


            Case "DayBookCategory"
                cboSalesMan.Visible = False
                cboCategory.Visible = True
                cboItem.Visible = False
                cboMnf.Visible = False
                lblWise.Visible = True
                lblWise.Text = "Category :"

            Case "DayBookMnf"
                cboSalesMan.Visible = False
                cboCategory.Visible = False
                cboItem.Visible = False
                cboMnf.Visible = True
                lblWise.Visible = True
                lblWise.Text = "Manufacturer :"


        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub frmStockTransferReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centers the form within frmMain, with small fixed offsets; for example, a main width of
        ' 1000 and a form width of 400 give Left = 500 - 200 - 7 = 293.
        Me.Left = (frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 7
        Me.Top = (frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 42
    End Sub

    Private Sub cboCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCategory.KeyDown
        ' Each filter control, the tree and the date pickers pass their key events to the shared
        ' SetFocus routine.
        SetFocus(e)
    End Sub

    Private Sub cboItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboItem.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboMnf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMnf.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub

    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFrom.KeyDown
        SetFocus(e)
    End Sub

    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpTo.KeyDown
        SetFocus(e)
    End Sub

    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        SetFocus(e)
    End Sub

    Private Sub cboVchType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboVchType.KeyDown
        SetFocus(e)
    End Sub

    Private Sub AccessControl()
        ' When called from the background worker thread, the method re-queues itself on the UI
        ' thread and returns, so every control update below runs on the thread that owns the
        ' controls.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
            Exit Sub
        End If

        Dim dbCon As New clsdbConnect("")

        ' Only active cost centers are listed, and all of them start checked. Group 1 sees every
        ' one; other users see only the ids found in the comma-separated GCostCenterIds, and an id
        ' that appears twice there is added twice.
        clbCostCenter.Items.Clear()
        Dim dt As DataTable = dbCon.GetDataTable("SELECT [CostCenterId],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterId]", False)
        For Each row As DataRow In dt.Rows
            If UserGroupId = 1 Then
                clbCostCenter.Items.Add(New ValueDescriptionPair(row("CostCenterId"), row("CostCenter").ToString), True)
            Else
                Dim arrCount() As String = GCostCenterIds.Split(",")
                For Each c As String In arrCount
                    If row("CostCenterId").ToString = c Then
                        clbCostCenter.Items.Add(New ValueDescriptionPair(row("CostCenterId"), row("CostCenter").ToString), True)
                    End If
                Next
            End If
        Next

        FillItemData(cboVchType, "SELECT [VchTypeId],[VchType] FROM [tblVchType] WHERE [Active]='True' AND [ParentVoucher]='StockTransfer' ORDER BY [VchOrder]", False)
        ' "<ALL>" is inserted after filling and selected, so the default is no filter, and
        ' btnShow_Click tests for this exact text. The same pattern is used for the salesman,
        ' category and manufacturer combos.
        cboVchType.Items.Insert(0, "<ALL>")
        cboVchType.SelectedIndex = 0

        ' The destination combo gets all cost centers, active or not, and has no "<ALL>" entry,
        ' because btnShow_Click always filters on it.
        FillItemData(cboDestCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] ORDER BY [CostCenterID]", True)

        FillItemData(cboSalesMan, "SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'", False)
        cboSalesMan.Items.Insert(0, "<ALL>")
        cboSalesMan.SelectedIndex = 0


        FillItemData(cboCategory, "SELECT [CategoryID],[Category],[Description] FROM [tblCategories]", False)
        cboCategory.Items.Insert(0, "<ALL>")
        cboCategory.SelectedIndex = 0

        FillItemData(cboMnf, "SELECT [MnfID],[Mnf] FROM [tblMnf]", False)
        cboMnf.Items.Insert(0, "<ALL>")
        cboMnf.SelectedIndex = 0

        ' The "<ALL>" entry uses key "0", and item rows are added by ItemID. Dictionary.Add throws
        ' on a repeated key, so dtIM must not contain duplicate ItemIDs or an ItemID of "0".
        Dim Source As New Dictionary(Of String, String)
        Source.Add("0", "<ALL>")
        For Each r As DataRow In dtIM.Rows
            Source.Add(r("ItemID"), r("ItemCode"))
        Next
        ' Binding through a BindingSource shows ItemCode as the display text and keeps ItemID as
        ' the value.
        cboItem.DataSource = New BindingSource(Source, Nothing)
        cboItem.DisplayMember = "Value"
        cboItem.ValueMember = "Key"
        cboItem.SelectedIndex = 0
    End Sub

    Private Sub bw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        ' The worker does no data work of its own here, because AccessControl immediately moves
        ' onto the UI thread.
        AccessControl()
    End Sub
End Class
