' Cancels the sales or POS invoice selected in the grid and moves focus from the tree to the grid
' on the Right arrow key. The cancel handler reads the invoice id from column 1 and the number
' from column 2 of the grid's active row. The selected tree node's Tag picks the branch, and its
' Name is the voucher type used to find the invoice's stock-history and account rows. Each branch
' checks permission, asks for confirmation, flags the invoice cancelled and unsynced, deletes
' those rows, and logs the cancel. When GTSLive is set, it then starts the background sync worker.
Partial Public Class frmEditWindow
    Inherits System.Windows.Forms.Form

    Dim RefId As Integer

    Private Sub CancelToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelToolStripButton.Click
        Try
            Dim flgErr As Boolean
            ' Val gives 0 for blank or non-numeric text, so the zero check below also covers an
            ' empty or header row; "12abc" gives 12.
            Dim RefId As Integer = Val(grd.Cell(grd.ActiveCell.Row, 1).Text)
            If RefId = 0 Then
                MsgBox("Please select a Sales Invoice", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim VchType As String = trvMain.SelectedNode.Name
            ' A tree with no selected node throws here, and the Catch shows the exception's
            ' message.
            Select Case trvMain.SelectedNode.Tag.ToString
                Case "Sales"

                    If CheckPermission("Sales", 4) = False Then
                        Exit Sub
                    End If
                    Dim InvoiceNo As String
                    InvoiceNo = grd.Cell(grd.ActiveCell.Row, 2).Text

                    If MsgBox("Are you sure want to Cancel the Invoice", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then
                        Exit Sub
                    End If
                    ' A statement that affects 0 rows sets flgErr but does not stop the rest. So
                    ' an invoice with no stock or account rows is still flagged cancelled, only
                    ' without the success message.
                    If obj.ExecuteQuery("UPDATE [tblSales] SET [Cancelled]='True',[Sync]='False' WHERE [InvId] = " & RefId) = 0 Then flgErr = True
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType.Replace("'", "''") & "' AND [RefId]=" & RefId) = 0 Then flgErr = True
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType.Replace("'", "''") & "' AND [VchId]=" & RefId) = 0 Then flgErr = True
                    ' The log entry is written whether or not flgErr was set.
                    obj.Log("CANCEL", "Sales  VchNo: " & InvoiceNo)
                    If flgErr = False Then
                        MsgBox("Cancelled your sales Invoice", MsgBoxStyle.OkOnly)
                    End If
                    ' The IsBusy check matters because calling RunWorkerAsync while the worker is
                    ' still running throws.
                    If GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                ' The POS branch repeats the Sales steps, with its own permission name and log
                ' label.
                Case "POS"
                    If CheckPermission("POS", 4) = False Then
                        Exit Sub
                    End If
                    Dim POSNo As String
                    POSNo = grd.Cell(grd.ActiveCell.Row, 2).Text

                    If MsgBox("Are you sure want to Cancel the Invoice", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then
                        Exit Sub
                    End If
                    If obj.ExecuteQuery("UPDATE [tblSales] SET [Cancelled]='True',[Sync]='False' WHERE [InvId] = " & RefId) = 0 Then flgErr = True
                    If obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]='" & VchType.Replace("'", "''") & "' AND [RefId]=" & RefId) = 0 Then flgErr = True
                    If obj.ExecuteQuery("DELETE FROM [tblAccounts] WHERE [TrType]='" & VchType.Replace("'", "''") & "' AND [VchId]=" & RefId) = 0 Then flgErr = True
                    obj.Log("CANCEL", "POS  VchNo: " & POSNo)
                    If flgErr = False Then
                        MsgBox("Cancelled your sales Invoice", MsgBoxStyle.OkOnly)
                    End If
                    If GTSLive AndAlso Not bwTSL.IsBusy Then
                        bwTSL.RunWorkerAsync()
                    End If
                Case Else
                    MsgBox("Please Select a Sales Invoice", MsgBoxStyle.OkOnly)
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub trvMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvMain.KeyDown
        ' The Right arrow key moves focus from the tree to the grid.
        If e.KeyCode = Keys.Right Then
            grd.Select()
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub
End Class
