' Shows a popup that searches active items by code or by name as the user types, runs the query on
' a background worker and lists the matches with their stock in a grid. A parent form calls Search
' with the first typed character, itself and a window name. The window name decides which rate
' columns are fetched, whether the parent's voucher limits results to service items, and how a
' chosen item is passed back or focus is restored on close. Key release, the search button and
' Search all start the worker. A request made while it is busy is replayed once from the
' completion handler. Column widths and the code/name choice are read through GetRegValue on load
' and written through SetRegValue on close or reset.
#Region " Imports "
Imports System.ComponentModel
Imports System.Data.SqlClient
#End Region

Public Class frmItemSearch
#Region " Variables "
    ''' <summary>
    ''' Set only by Submit just before it closes the form; while false, FormClosing returns focus to
    ''' the parent's grid.
    ''' </summary>
    Private NormalClosing As Boolean
    Dim obj As New clsdbConnect("")
#End Region

#Region " Class Variables "
    Private Window As String            ' Windows specify varibles so that entire module can use it
    Private VchType As String           ' Windows specify varibles so that entire module can use it.
    ''' <summary>
    ''' Filled on the worker thread by ItemSearch and bound to the grid on the UI thread in
    ''' bw_RunWorkerCompleted; each search replaces it.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Late-bound, so members such as ParentVoucher, ItemLoad, txtItemCode, cboCostCenter, grd and
    ''' ICo are resolved only at run time.
    ''' </summary>
    Dim frm As Object       ' parent from
    ''' <summary>
    ''' Appended to both ON clauses, so it filters stock rows without dropping items; left empty,
    ''' stock from every cost center is summed.
    ''' </summary>
    Dim strCostCenterID As String = ""
    Dim SearchPending As Boolean = False     ' a search was asked for while another was running
#End Region

#Region " Text Boxes "
    Private Sub txtItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
    End Sub
#End Region


#Region " Procedures "
    Sub ItemSearch()            ' first time loading function


        Dim str As String = ""
        Dim strFields As String = ""
        ' PRate and CRate are added to both SELECT and GROUP BY or to neither, because every
        ' non-aggregated column must be grouped.
        If Window = "Sales" And GHidePRate = True Then
        Else
            strFields = ",[tblItemMaster].[PRate],[tblItemMaster].[CRate]"
        End If
        ' VchType is set only for Sales and Purchase in Search, so other windows never get the
        ' service filter.
        If VchType = "Service" Then str = " AND [tblItemMaster].[ItemType]='SERVICE'"
        Dim itemType As String = "ItemCode"
        ' This runs on the worker thread, so control values are read through Invoke when
        ' InvokeRequired is true.
        If CBool(If(InvokeRequired, Me.Invoke(New Func(Of Boolean)(Function() rdoItemName.Checked)), rdoItemName.Checked)) Then itemType = "ItemName"
        ' Doubling quotes keeps the text inside the SQL literal, e.g. O'Neil becomes O''Neil.
        Dim searchText As String = CStr(If(InvokeRequired, Me.Invoke(New Func(Of String)(Function() txtItem.Text)), txtItem.Text)).Replace("'", "''")
        ' The first part takes items that start with the text, the second those containing it
        ' elsewhere; the NOT LIKE keeps one item out of both. For "AB", "ABC" falls in the first
        ' part and "XABY" in the second. SOH is in-qty minus out-qty plus free in minus free out;
        ' with the LEFT JOIN, an item with no stock rows stays with a NULL SOH.
        Dim strSql As String = "SELECT DISTINCT [tblItemMaster].[ItemID]," & _
                "[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]" & strFields & ",[tblItemMaster].[SRate]," & _
                "[tblItemMaster].[MRP],[tblItemMaster].[Rack],[tblItemMaster].[Active],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIn]-[tblStockHistory].[FreeQtyOut]) AS SOH " & _
                " FROM [tblItemMaster] LEFT JOIN [tblStockHistory] ON [tblItemMaster].[ItemID]=[tblStockHistory].[ItemID]" & strCostCenterID & _
                " WHERE [tblItemMaster].[Active]='True' " & str & " AND [tblItemMaster].[" & itemType & "] LIKE '" & searchText & "%'" & _
                " GROUP BY [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[SRate],[tblItemMaster].[MRP],[tblItemMaster].[Rack],[tblItemMaster].[Active]" & strFields & _
                " UNION ALL " & _
                "SELECT DISTINCT [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]" & strFields & ",[tblItemMaster].[SRate]," & _
                "[tblItemMaster].[MRP],[tblItemMaster].[Rack],[tblItemMaster].[Active],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIn]-[tblStockHistory].[FreeQtyOut]) AS SOH " & _
                " FROM [tblItemMaster] LEFT JOIN [tblStockHistory] ON [tblItemMaster].[ItemID]=[tblStockHistory].[ItemID]" & strCostCenterID & _
                " WHERE [tblItemMaster].[Active]='True' " & str & " AND [tblItemMaster].[" & itemType & "] LIKE '%" & searchText & "%' " & _
                " AND NOT [tblItemMaster].[" & itemType & "] LIKE '" & searchText & "%' " & _
                "GROUP BY [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[SRate],[tblItemMaster].[MRP],[tblItemMaster].[Rack],[tblItemMaster].[Active]" & strFields

        dt = obj.GetDataTable(strSql, False)
    End Sub

    Public Sub Search(ByVal c As Char, ByVal _frm As Object, Optional ByVal _Window As String = "")
        txtItem.Focus()
        ' The typed character becomes the whole box text, and the caret goes to the end so more
        ' typing appends.
        txtItem.Text = c            ' sending press character to the item code box
        txtItem.SelectionStart = txtItem.Text.Length
        Window = _Window        ' current windows
        frm = _frm                  ' parent from
        ' Window and frm are set before the worker starts because ItemSearch reads them.
        If Window = "Sales" Or Window = "Purchase" Then
            VchType = frm.ParentVoucher
        End If
        Try
            ' RunWorkerAsync throws when the worker is busy; here that request is dropped without
            ' setting SearchPending.
            bw.RunWorkerAsync()                                             ' background thread starts
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Buttons "
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If bw.IsBusy Then
            SearchPending = True
        Else
            bw.RunWorkerAsync()
        End If
    End Sub
#End Region

#Region " Form "
    Private Sub frmItemSearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centers the form over frmMain, 7 px left and 100 px high; with frmMain 1000 wide and
        ' this form 400, Left = 500 - 200 - 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7

        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 100

    End Sub

    Private Sub frmItemSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes without setting NormalClosing, so the parent grid gets focus back.
        If e.KeyCode = Keys.Escape Then Close()
        ' changing the key down from text box to code grid
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Enter Then
            If e.KeyCode = Keys.Down Then
                If dgv.Focused = False Then
                    If dgv.RowCount > 0 Then dgv.Rows(0).Selected = True
                End If
            End If

            ' The loop keeps the last selected row, so with several selected the highest index is
            ' submitted; with none, row 0 is used.
            If e.KeyCode = Keys.Enter Then
                Dim index As Integer
                Dim sel As Boolean
                Try
                    For i As Integer = 0 To dgv.Rows.Count - 1
                        If dgv.Rows(i).Selected Then
                            sel = True
                            index = i
                        End If
                    Next
                    If sel Then
                        Submit(index)
                    Else
                        If dgv.Rows.Count > 0 Then Submit(0)
                    End If

                Catch ex As Exception
                End Try
            End If
            ' Navigation keys leave here, so the refocus below does not pull focus from the grid.
            Exit Sub
        End If

        ' Any other key sends focus to the text box so typing goes into the search.
        If txtItem.Focused = False Then txtItem.Focus()

    End Sub

    ''' <summary>
    ''' A POS parent first gets the id in txtItemCode.Tag and the name as its text; every parent
    ''' gets ItemLoad with the id. Val turns a non-numeric id into 0. On any error, such as row -1
    ''' from a header click, the form stays open.
    ''' </summary>
    Sub Submit(ByVal index As Integer)
        Try
            If Window = "POS" Then
                Dim id As Integer = CInt(Val(dgv.Rows(index).Cells("ItemId").Value))
                frm.txtItemCode.Tag = id
                frm.txtItemCode.Text = dgv.Rows(index).Cells("ItemName").Value
                frm.ItemLoad(id)
            Else
                Dim id As Integer = CInt(Val(dgv.Rows(index).Cells("ItemId").Value))
                frm.ItemLoad(id)
            End If
            NormalClosing = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmItemSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtItem.Focus()
        ' Only designer columns show. The SOH format becomes e.g. "N2" when GQtyRound is 2, shown
        ' as 1,234.50.
        dgv.AutoGenerateColumns = False
        dgv.Columns("SOH").DefaultCellStyle.Format = "N" & GQtyRound.ToString
        Try
            If Not frm Is Nothing Then
                strCostCenterID = " AND [tblStockHistory].[CostCenterID]=" & CType(frm.cboCostCenter.SelectedItem, ValueDescriptionPair).Value
            End If
        Catch ex As Exception

        End Try
        Dim regItemSearch As String = GetRegValue("ItemSearch", "ItemName")
        ' A stored value must convert with CBool; an empty one keeps the designer choice.
        If regItemSearch <> "" Then rdoItemName.Checked = CBool(regItemSearch)
        GetWindow()
    End Sub

    ''' <summary>
    ''' Each radio button sits over its column header. The ItemCode width must be set before
    ''' rdoItemName.Left is computed, and a bad stored width skips the remaining lines.
    ''' </summary>
    Sub GetWindow()
        Try

            dgv.Columns("ItemCode").Width = GetRegValue("ItemSearch", "ItemCodeWidth")
            rdoItemCode.Left = dgv.Columns("SlNo").Width + 3
            dgv.Columns("ItemName").Width = GetRegValue("ItemSearch", "ItemNameWidth")
            rdoItemName.Left = dgv.Columns("SlNo").Width + dgv.Columns("ItemCode").Width + 3
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmItemSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtItem.Focus()
        txtItem.SelectionStart = txtItem.Text.Length
    End Sub
#End Region

#Region " Buttons "
    ''' <summary>
    ''' Restores default widths of 200 and 150, saves them at once and moves the radio buttons to
    ''' match.
    ''' </summary>
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            With dgv
                .Columns("ItemCode").Width = 200
                SetRegValue("ItemSearch", "ItemCodeWidth", dgv.Columns("ItemCode").Width)
                rdoItemCode.Left = dgv.Columns("SlNo").Width + 3

                .Columns("ItemName").Width = 150
                SetRegValue("ItemSearch", "ItemNameWidth", dgv.Columns("ItemName").Width)
                rdoItemName.Left = dgv.Columns("SlNo").Width + dgv.Columns("ItemCode").Width + 3
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " txtItem "
    Private Sub txtItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown

        If e.KeyCode = Keys.Down Then                ' if down key is pressed then current focus will be sent to datagrid
            dgv.Focus()
            If dgv.Rows.Count > 0 Then dgv.Rows(0).Selected = True
        End If

        Activate()
        ' F3 opens the item form as a child of frmMain and passes this form to it.
        If e.KeyCode = Keys.F3 Then
            Dim frmNew As New frmItem
            frmNew.MdiParent = frmMain
            frmNew.LoadWindow(False, 0, True, Me)
            frmNew.Show()
            frmNew.Activate()
        End If

    End Sub

    ''' <summary>
    ''' Setting the text does not start a search: TextChanged is empty, and searches start only from
    ''' key release, the button or Search.
    ''' </summary>
    Public Sub ThirdParty(ByVal DisplayMember As String)
        txtItem.Text = DisplayMember
    End Sub

    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv.KeyDown
        Activate()
    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick
        Submit(e.RowIndex)
    End Sub

    Private Sub txtItem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.Enter
        txtItem.SelectionStart = txtItem.Text.Length
    End Sub

    Private Sub txtItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyUp
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
            Exit Sub
        End If
        ' code for background worker
        Try
            ' Up and Down move through the rows and do not start a search; a key released while a
            ' search runs starts another search when that one ends.
            bw.RunWorkerAsync()                          ' for checking KeyUp if any textis changed then background thread will start
        Catch ex As Exception
            ' Several keys released during one run set the same flag, so they cause one rerun,
            ' which reads the latest text.
            SearchPending = True
        End Try
    End Sub
#End Region

#Region " Background Worker "
    ''' <summary>
    ''' Exceptions thrown by ItemSearch come back in e.Error of the completion handler.
    ''' </summary>
    Private Sub bw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        ItemSearch()            ' first time loading function
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. An error clears the grid and shows its message. The flag is cleared
    ''' before restarting, so keys released during the rerun queue one more.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted
        Try
            If e.Error Is Nothing Then
                dgv.DataSource = dt
            Else
                dgv.DataSource = Nothing
                MsgBox(e.Error.Message)
            End If
            txtItem.Focus()
            txtItem.SelectionStart = txtItem.Text.Length
        Catch ex As Exception
        End Try
        Activate()
        If SearchPending Then
            SearchPending = False
            bw.RunWorkerAsync()
        End If
    End Sub
#End Region

    Private Sub frmItemSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only when Escape or another path closed the form without a pick, focus goes back to the
        ' parent's active row at column frm.ICo.
        If Not NormalClosing Then
            Try
                If Window = "Sales" Then
                    frm.grd.Cell(frm.grd.ActiveCell.Row, frm.ICo).SetFocus()
                End If
                If Window = "Purchase" Then
                    frm.grd.Cell(frm.grd.ActiveCell.Row, frm.ICo).SetFocus()
                End If
                If Window = "StockJournal" Then
                    frm.grd.Cell(frm.grd.ActiveCell.Row, frm.ICo).SetFocus()
                End If

            Catch ex As Exception
            End Try

        End If
        ' Runs on every close, Submit included, so the choice and widths persist.
        SetRegValue("ItemSearch", "ItemName", CStr(rdoItemName.Checked))
        SaveWindow()
    End Sub

    Sub SaveWindow()
        Try
            SetRegValue("ItemSearch", "ItemCodeWidth", dgv.Columns("ItemCode").Width)
            SetRegValue("ItemSearch", "ItemNameWidth", dgv.Columns("ItemName").Width)

        Catch ex As Exception
        End Try
    End Sub
End Class
