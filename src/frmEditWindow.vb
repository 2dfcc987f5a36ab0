' A form that shows a grid of records for the voucher type picked in a tree, filtered by a from/to
' date range. On load, it adds one child under the "Transactions" node for each active row of
' tblVchType, in VchOrder order, and limits both date pickers to the financial year. Selecting a
' node, pressing F5 or clicking Show refreshes the grid through FillGrid. Enter or a double-click
' on the grid opens the current row through ShowWindow. Resizing fits the form to the screen and
' centres it over frmMain.
Partial Public Class frmEditWindow
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents DeleteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CancelToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExcelToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents PDFToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtNarration As System.Windows.Forms.TextBox
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents txtSerialNo As System.Windows.Forms.TextBox
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents lblSerialNo As System.Windows.Forms.Label
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Load queries through this connection object, so it must be assigned before the form loads.
    ''' </summary>
    Dim obj As clsdbConnect

    ''' <summary>
    ''' Hides and clears the item, name, narration and serial inputs so values from the previous
    ''' node do not carry over, then reloads the grid for the new node.
    ''' </summary>
    Private Sub trvMain_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvMain.AfterSelect
        Me.txtItemName.Visible = False
        Me.lblItemName.Visible = False
        Me.txtItemName.Text = ""
        Me.txtItem.Visible = False
        Me.lblItem.Visible = False
        Me.txtItem.Text = ""
        Me.lblNote.Visible = False
        Me.txtNarration.Visible = False
        Me.txtNarration.Text = ""
        Me.txtSerialNo.Visible = False
        Me.lblSerialNo.Visible = False
        Me.txtSerialNo.Text = ""
        FillGrid()
    End Sub

    Private Sub frmEditWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F5 Then FillGrid()
    End Sub

    Private Sub frmEditWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        trvMain.Nodes("Transactions").Nodes.Clear()
        Dim dtTemp As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[VchType],[ParentVoucher],[CostCenterId],[CostCenter] FROM [tblVchType] WHERE [Active]='True' ORDER BY [VchOrder]", False)
        For Each dtr As DataRow In dtTemp.Rows
            Dim TV As New TreeNode
            ' The node key is the VchType code, so a node can be found by that code; Tag holds the
            ' parent voucher as text.
            TV.Name = dtr("VchType").ToString
            TV.Text = dtr("VoucherName").ToString
            TV.Tag = dtr("ParentVoucher").ToString
            trvMain.Nodes("Transactions").Nodes.Add(TV)
        Next
        trvMain.ExpandAll()
        ' Assigning SelectedNode raises AfterSelect, so FillGrid first runs here, before the date
        ' pickers below get their financial-year values.
        trvMain.SelectedNode = trvMain.Nodes(0).Nodes(0)

        ' An out-of-range MinDate, MaxDate or Value throws. The empty Catch then skips every later
        ' assignment and leaves the pickers partly set.
        Try
            dtpFrom.MinDate = FyStartDate
            dtpFrom.MaxDate = FyEndDate
            dtpTo.MinDate = FyStartDate
            dtpTo.MaxDate = FyEndDate

            dtpFrom.Value = FyStartDate
            dtpTo.Value = LoginDate
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmEditWindow_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Example: on a 1366x768 screen, wdt is 120 and the height is not above 768, so Size
            ' is (1366-10-120, 768-120) = (1236, 648).
            Dim wdt As Integer = 0
            If My.Computer.Screen.Bounds.Width > 1024 Then
                wdt = 120
            End If
            If My.Computer.Screen.Bounds.Height > 768 Then
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - 10 - wdt, My.Computer.Screen.Bounds.Height - 125)
            Else
                Me.Size = New Size(My.Computer.Screen.Bounds.Width - 10 - wdt, My.Computer.Screen.Bounds.Height - 120)
            End If


            ' Stretches the grid to 20 px short of the form's right edge and 40 px short of its
            ' bottom; the tree gets the same bottom margin.
            grd.Size = New Size(Me.Width - grd.Location.X - 20, grd.Size.Height)
            grd.Height = Me.Height - grd.Top - 40
            trvMain.Height = Me.Height - trvMain.Top - 40

            If My.Computer.Screen.Bounds.Width > 1024 Then
                ' Centres on frmMain's size, not its position, then shifts left. Example: with
                ' frmMain 1366 wide and this form 1236, Left = 683 - 618 - 60 = 5.
                Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 60)
            Else
                Me.Left = CInt((frmMain.Size.Width / 2) - (Me.Size.Width / 2) - 10)
            End If
            Me.Top = CInt((frmMain.Size.Height / 2) - (Me.Size.Height / 2) - 45)
        End If
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        FillGrid()
    End Sub

    Private Sub grd_KeyDown(Sender As Object, e As KeyEventArgs) Handles grd.KeyDown
        ' Left arrow moves focus from the grid back to the tree.
        If e.KeyCode = Keys.Left Then trvMain.Select()
        If e.KeyCode = Keys.Enter Then ShowWindow()
    End Sub

    Private Sub grd_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles grd.MouseDoubleClick
        ShowWindow()
    End Sub
End Class
