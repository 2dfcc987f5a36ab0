''' <summary>
''' A dialog that finds stock batches from the text typed in txtItem and hands the chosen batch code
''' back to the form that opened it. Search records the calling form and its window name, then
''' starts the BackgroundWorker bw. Its DoWork runs BatchSearch, which fills the shared dt field,
''' and its completion handler binds dt to dgv. A key released while bw is busy sets SearchPending,
''' so one more search runs afterwards. In scan mode, Enter runs BatchScan instead, which matches on
''' batch code alone. Submit returns the chosen row's BatchCode and sets NormalClosing so that
''' FormClosing does not put focus back on the caller's grid.
''' </summary>
Public Class frmBatchSearch
    ''' <summary>
    ''' Submit sets this before closing. While it is still False, FormClosing treats the close as a
    ''' cancel and moves focus back to a cell in the caller's grid.
    ''' </summary>
    Dim NormalClosing As Boolean
    Dim obj As New clsdbConnect("")
    ''' <summary>
    ''' Late-bound caller passed to Search. BachLoad, BatchSearchLoad, grd, BCo and ICo are all
    ''' resolved on it at run time.
    ''' </summary>
    Dim frm As Object
    ''' <summary>
    ''' Caller's window name from Search. It decides whether rate columns are queried, which
    ''' callback Submit uses, and which grid column gets focus on cancel.
    ''' </summary>
    Dim Window As String
    ''' <summary>
    ''' Shared between threads: BatchSearch replaces it on the worker, and the UI thread binds it to
    ''' dgv after the worker ends or after a synchronous search.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Text spliced into every BatchSearch query between the JOIN and the WHERE clause.
    ''' </summary>
    Dim strCostCenterID As String = ""
    Dim ScanMode As Boolean
    ''' <summary>
    ''' Collapses keystrokes made during a running search into a single rerun, so the grid ends up
    ''' matching the latest text.
    ''' </summary>
    Dim SearchPending As Boolean

    ''' <summary>
    ''' Runs on bw's worker thread and also on the UI thread from the Enter key, so it reads
    ''' controls through Invoke when InvokeRequired is true. The first query joins two result sets
    ''' with UNION ALL: up to 100 prefix matches on the chosen field, then up to 100 matches that
    ''' contain the text but do not start with it. For example, the text "ab" lists "abc" before
    ''' "xabc". Any exception leaves dt as an empty table.
    ''' </summary>
    Public Sub BatchSearch()
        Try
            Dim CanProceed As Boolean = False
            Dim strC As String = ""
            ' PRate and CRate are omitted only for Sales, BPOS or StockJournal when GHidePRate is
            ' set. strC goes into both the SELECT and the GROUP BY, because every column that is
            ' not aggregated must be grouped.
            If ((Window = "Sales" Or Window = "BPOS" Or Window = "StockJournal") And GHidePRate = True) Then

            Else
                strC = ",[tblBatch].[PRate],[tblBatch].[CRate]"
            End If
            Dim strItem As String = "ItemCode"
            If CBool(If(InvokeRequired, Me.Invoke(New Func(Of Boolean)(Function() rdoItemName.Checked)), rdoItemName.Checked)) Then
                strItem = "ItemName"
            End If
            ' Single quotes are doubled so the typed text stays inside the SQL string literal.
            Dim strText As String = CStr(If(InvokeRequired, Me.Invoke(New Func(Of String)(Function() txtItem.Text)), txtItem.Text)).Replace("'", "''")
            Dim q As String = ""
            ' SOH is the stock on hand per batch: paid quantity in minus out, plus free quantity
            ' in minus free out, summed over the stock history rows.
            q = "SELECT DISTINCT TOP (100)[tblBatch].[ItemID],[tblBatch].[ItemCode],[tblBatch].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate]" & strC & ",[tblBatch].[Rack],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIn]-[tblStockHistory].[FreeQtyOut]) AS SOH FROM [tblBatch] LEFT JOIN [tblStockHistory] ON [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] " & strCostCenterID & " WHERE [tblBatch].[Active]='True' AND [tblBatch].[" & strItem & "] LIKE '" & strText & "%' " & " GROUP BY [tblBatch].[ItemID],[tblBatch].[ItemCode],[tblBatch].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate],[tblBatch].[Rack]" & strC & " UNION ALL " & "SELECT DISTINCT TOP (100)[tblBatch].[ItemID],[tblBatch].[ItemCode],[tblBatch].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate]" & strC & ",[tblBatch].[Rack],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIn]-[tblStockHistory].[FreeQtyOut]) AS SOH FROM [tblBatch] LEFT JOIN [tblStockHistory] ON [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] " & strCostCenterID & " WHERE [tblBatch].[Active]='True' AND [tblBatch].[" & strItem & "] LIKE '%" & strText & "%' AND NOT [tblBatch].[" & strItem & "] LIKE '" & strText & "%'" & " GROUP BY [tblBatch].[ItemID],[tblBatch].[ItemCode],[tblBatch].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate],[tblBatch].[Rack]" & strC
            dt = obj.GetDataTable(q, False)
            If dt.Rows.Count > 0 Then
                CanProceed = True
            End If

            ' Fallback when neither name search matched: match the text as a batch-code prefix
            ' instead.
            If CanProceed = False Then
                q = "SELECT DISTINCT TOP (100) [tblBatch].[ItemID],[tblBatch].[ItemCode],[tblBatch].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate]" & strC & ",[tblBatch].[Rack],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIn]-[tblStockHistory].[FreeQtyOut]) AS SOH FROM [tblBatch] " &
            " LEFT JOIN [tblStockHistory] ON [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] " & strCostCenterID & " WHERE [tblBatch].[Active]='True' AND [tblBatch].[BatchCode] LIKE '" & strText & "%' GROUP BY [tblBatch].[ItemID],[tblBatch].[ItemCode],[tblBatch].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate],[tblBatch].[Rack]" & strC

                Application.DoEvents()
                Dim dt2 As DataTable = obj.GetDataTable(q, False)
                ' Rows are copied one at a time into the empty dt so it keeps the first query's
                ' columns. The rate columns are skipped under the same condition that left them
                ' out of strC.
                For Each dtr As DataRow In dt2.Rows
                    Dim drNew As DataRow
                    drNew = dt.NewRow()
                    drNew("ItemID") = dtr("ItemID")
                    drNew("ItemCode") = dtr("ItemCode")
                    drNew("ItemName") = dtr("ItemName")
                    drNew("SRate") = dtr("SRate")
                    If ((Window = "Sales" Or Window = "BPOS" Or Window = "StockJournal") And GHidePRate = True) Then

                    Else
                        drNew("CRate") = dtr("CRate")
                        drNew("PRate") = dtr("PRate")
                    End If
                    drNew("MRP") = dtr("MRP")
                    drNew("Rack") = dtr("Rack")
                    drNew("BatchCode") = dtr("BatchCode")
                    drNew("SOH") = dtr("SOH")
                    dt.Rows.Add(drNew)
                Next
            End If
        Catch ex As Exception
            dt = New DataTable
        End Try
    End Sub

    ''' <summary>
    ''' Stores the caller and its window name, puts the caret at the end of the text, and starts bw.
    ''' If bw is already busy, this call does not queue a rerun, unlike txtItem_KeyUp.
    ''' </summary>
    Public Sub Search(ByVal c As Char, ByVal _frm As Object, Optional ByVal _Window As String = "")
        txtItem.Focus()
        txtItem.SelectionStart = txtItem.Text.Length
        Window = _Window
        frm = _frm
        Me.Activate()
        Try
            If bw.IsBusy Then
            Else
                bw.RunWorkerAsync()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The button text names the mode that is now active: "Scan" once ScanMode is True, otherwise
    ''' "Search".
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        If ScanMode = True Then
            ScanMode = False
            btnSearch.Text = "Search"
        Else
            ScanMode = True
            btnSearch.Text = "Scan"
        End If
        txtItem.Focus()

    End Sub

    Private Sub frmItemSearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Centres the form horizontally on frmMain and places it 100 pixels above the vertical
        ' centre. For example, with frmMain 1000 wide and the form 400 wide, Left = 500 - 200 - 7
        ' = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 100
    End Sub

    ''' <summary>
    ''' Escape closes the form without setting NormalClosing, so the caller regains focus. Down
    ''' moves focus into the grid when it has rows. Enter outside the text box submits the selected
    ''' row, or the first row if none is selected. Other keys return focus to txtItem so typing
    ''' lands in the search box.
    ''' </summary>
    Private Sub frmItemSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        Dim CurRow As Integer
        Dim SelectedCell As Boolean
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Then
            If e.KeyCode = Keys.Down Then
                If Not dgv.Focused Then
                    If dgv.RowCount > 0 Then
                        dgv.Focus()
                    End If
                End If
            End If
            Me.Activate()
            If e.KeyCode = Keys.Enter Then
                If Me.ActiveControl.Name = txtItem.Name Then
                    ' Enter in the text box searches synchronously and submits the first row,
                    ' once a running search has ended. In scan mode the KeyUp handler scans
                    ' instead.
                    If ScanMode = False Then
                        ' Pumps messages until the background search ends, so it cannot replace dt
                        ' during this synchronous search and bind.
                        Do While bw.IsBusy
                            Application.DoEvents()
                        Loop
                        BatchSearch()
                        dgv.DataSource = dt
                        Application.DoEvents()
                        If dgv.Rows.Count > 0 Then
                            Submit(0)
                        End If
                    End If
                Else
                    Try
                        ' If several rows are selected, the last one found is kept.
                        For Row As Integer = 0 To dgv.Rows.Count - 1
                            If (dgv.Rows(Row).Selected = True) Then
                                SelectedCell = True
                                CurRow = Row
                            End If
                        Next
                        If SelectedCell = True Then
                            Submit(CurRow)
                        Else

                            If dgv.Rows.Count > 0 Then
                                Submit(0)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        Else
            If Not txtItem.Focused Then
                txtItem.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' POS and BPOS receive the batch through BachLoad, and every other window through
    ''' BatchSearchLoad. A bad index, such as -1 from a header click, throws; the exception is
    ''' swallowed and the form stays open.
    ''' </summary>
    Public Sub Submit(ByVal index As Integer)
        Try
            Dim strBatch As String
            strBatch = dgv.Rows(index).Cells("BatchCode").Value
            If Window = "POS" Then
                frm.BachLoad(strBatch)
            ElseIf Window = "BPOS" Then
                frm.BachLoad(strBatch)
            Else
                frm.BatchSearchLoad(strBatch)
                NormalClosing = True
                Me.Close()
            End If
            NormalClosing = True
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmItemSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtItem.Focus()
        ' Only the columns defined on the grid are shown; binding dt adds none.
        dgv.AutoGenerateColumns = False
        ' GQtyRound sets the SOH decimals. For example, 2 gives format "N2", so 12.5 shows as
        ' 12.50.
        dgv.Columns("SOH").DefaultCellStyle.Format = "N" & GQtyRound.ToString
        ' Restores the saved name/code choice. An empty stored value keeps the designer default.
        Dim [IN] As String = GetRegValue("ItemSearch", "ItemName")
        If [IN] <> "" Then
            rdoItemName.Checked = CBool([IN])
        End If
        GetWindow()
    End Sub

    ''' <summary>
    ''' Sets default widths of 200 and 150 and saves them. The radio buttons are then realigned over
    ''' their columns: rdoItemCode sits 3 pixels past SlNo, and rdoItemName sits past SlNo plus
    ''' ItemCode.
    ''' </summary>
    Private Sub ResetMenuItem_Click(sender As Object, e As EventArgs) Handles ResetMenuItem.Click
        Try
            With dgv
                dgv.Columns("ItemCode").Width = 200
                SetRegValue("ItemSearch", "ItemCodeWidth", dgv.Columns("ItemCode").Width)
                rdoItemCode.Left = dgv.Columns("SlNo").Width + 3
                dgv.Columns("ItemName").Width = 150
                SetRegValue("ItemSearch", "ItemNameWidth", dgv.Columns("ItemName").Width)
                rdoItemName.Left = dgv.Columns("SlNo").Width + dgv.Columns("ItemCode").Width + 3
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the saved widths. If a value is missing or not numeric, the conversion throws and
    ''' the remaining lines are skipped, leaving the designer widths.
    ''' </summary>
    Public Sub GetWindow()
        Try
            dgv.Columns("ItemCode").Width = GetRegValue("ItemSearch", "ItemCodeWidth")
            rdoItemCode.Left = dgv.Columns("SlNo").Width + 3
            dgv.Columns("ItemName").Width = GetRegValue("ItemSearch", "ItemNameWidth")
            rdoItemName.Left = dgv.Columns("SlNo").Width + dgv.Columns("ItemCode").Width + 3
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmItemSearch_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtItem.Focus()
        ' Puts the caret at the end so new typing appends to the existing text.
        txtItem.SelectionStart = txtItem.Text.Length
    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick
        ' A click on the header row gives RowIndex -1, which Submit absorbs.
        Submit(e.RowIndex)
    End Sub

    Private Sub txtItem_Enter(sender As Object, e As EventArgs) Handles txtItem.Enter
        txtItem.SelectionStart = txtItem.Text.Length
    End Sub

    ''' <summary>
    ''' Up and Down are ignored so grid navigation does not trigger a requery. Every other key
    ''' release starts a search, or marks one as pending if bw is busy.
    ''' </summary>
    Private Sub txtItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyUp
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
        Else
            Try
                If ScanMode = True Then
                    If e.KeyCode = Keys.Enter Then
                        BatchScan()
                    End If
                Else

                    If bw.IsBusy Then
                        SearchPending = True
                    Else
                        bw.RunWorkerAsync()
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and reads txtItem directly. Item code, name, rack and rates come from
    ''' tblItemMaster, and both the item and the batch must be active. There is no TOP limit and no
    ''' fallback query. On error, the grid keeps its previous rows.
    ''' </summary>
    Public Sub BatchScan()
        Try
            Dim strC As String = ""
            ' Rates are hidden for the same windows as in BatchSearch.
            If ((Window = "Sales" Or Window = "BPOS" Or Window = "StockJournal") And GHidePRate = True) Then

            Else
                strC = ",[tblItemMaster].[PRate],[tblItemMaster].[CRate]"
            End If
            Dim q As String = "SELECT [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate]" & strC & ",[tblItemMaster].[Rack],SUM(([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) + ([tblStockHistory].[FreeQtyIn]-[tblStockHistory].[FreeQtyOut])) AS SOH FROM [tblItemMaster] INNER JOIN [tblBatch] ON [tblItemMaster].[ItemID]=[tblBatch].[ItemID] LEFT JOIN [tblStockHistory] ON [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] WHERE [tblItemMaster].[Active]='True' AND [tblBatch].[Active]='True' AND [tblBatch].[BatchCode] LIKE '" & txtItem.Text.Replace("'", "''") & "%' GROUP BY [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[BatchCode],[tblBatch].[MRP],[tblBatch].[SRate],[tblItemMaster].[Rack]" & strC
            dt = obj.GetDataTable(q, False)
            dgv.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        ' The result travels through the dt field rather than e.Result.
        BatchSearch()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It binds the finished table, then starts one more search if keys
    ''' arrived during this one.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            dgv.DataSource = dt
            If SearchPending Then
                SearchPending = False
                bw.RunWorkerAsync()
            End If
        Catch ex As Exception
        End Try
        Me.Activate()
        txtItem.Focus()
    End Sub

    ''' <summary>
    ''' On cancel, the caller's grid focuses the active row's BCo column for Sales and StockJournal,
    ''' or its ICo column for Purchase. The field choice and column widths are saved on every close.
    ''' </summary>
    Private Sub frmBatchSearch_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If NormalClosing = False Then
            Try
                If Window = "Sales" Then
                    frm.grd.Cell(frm.grd.ActiveCell.Row, frm.BCo).SetFocus()
                End If
                If Window = "Purchase" Then
                    frm.grd.Cell(frm.grd.ActiveCell.Row, frm.ICo).SetFocus()
                End If
                If Window = "StockJournal" Then
                    frm.grd.Cell(frm.grd.ActiveCell.Row, frm.BCo).SetFocus()
                End If
            Catch ex As Exception

            End Try
        End If
        SetRegValue("ItemSearch", "ItemName", rdoItemName.Checked)
        SaveWindow()
    End Sub

    ''' <summary>
    ''' Saves the two column widths read back by GetWindow on the next load.
    ''' </summary>
    Public Sub SaveWindow()
        Try
            SetRegValue("ItemSearch", "ItemCodeWidth", dgv.Columns("ItemCode").Width)
            SetRegValue("ItemSearch", "ItemNameWidth", dgv.Columns("ItemName").Width)
        Catch ex As Exception

        End Try
    End Sub
End Class
