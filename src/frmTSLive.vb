''' <summary>
''' A form for editing the settings of a live sync, which pushes local sales, deleted sales vouchers
''' and stock changes to the remote VATLive database. Sync logs in against the remote user table to
''' get a user id. It then sends three batches in order: deletions, sales headers with their items,
''' and stock rows. After a row's remote writes succeed, Sync sets that row's local Sync flag to
''' 'True'. Sync reads the GTSL globals, which btnSave_Click sets and saves and the load handler
''' shows in the form.
''' </summary>
Public Class frmTSLive
    Private Sub btnSync_Click(sender As System.Object, e As System.EventArgs) Handles btnSync.Click
        ' Sync only runs when a network is present. Any exception stops the rest of the sync and
        ' is shown as a message, so rows that were not reached stay unsynced for the next run.
        If My.Computer.Network.IsAvailable = False Then
            MsgBox("Network is not available")
        Else
            Try
                Sync()
                MsgBox("Sync Completed")

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Public Sub Sync()

        Dim db As New clsdbConnect("")
        Dim dbLive As New clsLive

        ' Single quotes are doubled so that names with apostrophes still form valid SQL literals.
        Dim l_dt As DataTable = dbLive.GetDataTable("SELECT [UserId],[Active] FROM [VATLive].[dbo].[tblUser] WHERE [UserName]='" & Replace(GTSLUserName, "'", "''") & "' AND [Password]='" & Replace(GTSLPassword, "'", "''") & "'")
        Dim l_nID As Integer, l_bActive As Boolean

        Dim l_dr As System.Data.DataRow
        ' If there are several matches, the last row wins. If no row matches, the loop never runs,
        ' l_bActive stays False, and the check below rejects the login.
        For Each l_dr In l_dt.Rows
            l_nID = l_dr("UserId")
            l_bActive = l_dr("Active")
        Next l_dr
        If l_bActive = False Then Throw New Exception("Invalid user name or password, or the account is inactive")

        ' Deletions are sent first, and each removes both the header and the items for that
        ' voucher id. The local history row is flagged only after both remote deletes succeed.
        l_dt = db.GetDataTable("SELECT [VchID],[VchType] FROM [tblDeleteTransHistory] WHERE ([VchType]='Sales' OR [VchType]='POS') AND [Sync]='False' ORDER BY [VchId]", False)
        For Each l_dr In l_dt.Rows
            If Not IsDBNull(l_dr("VchID")) Then
                dbLive.ExecuteQuery("DELETE FROM [VATLive].[dbo].[tblSales] WHERE [UserId]=" & l_nID & " AND [InvId]=" & l_dr("VchID"))
                dbLive.ExecuteQuery("DELETE FROM [VATLive].[dbo].[tblSalesItem] WHERE [UserId]=" & l_nID & " AND [InvID]=" & l_dr("VchID"))

                db.Execute("UPDATE [tblDeleteTransHistory] SET [Sync] ='True' WHERE ([VchType]='Sales' OR [VchType]='POS') AND [VchId] =" & l_dr("VchID"), True)
            End If
        Next l_dr

        ' Lets the UI process pending messages between batches, because the whole sync runs on the
        ' UI thread.
        Application.DoEvents()
        Dim l_bCancelled As Boolean = False

        l_dt = db.GetDataTable("SELECT [InvId],[InvNo],[InvDate],[Qty],[Party],[BillAmt],[Cancelled] FROM [tblSales] WHERE ([VchType]='Sales' OR [VchType]='POS') AND [Sync]='False' ORDER BY [InvId]", False)
        For Each l_dr In l_dt.Rows
            l_bCancelled = l_dr("Cancelled")
            ' Deleting and then inserting acts as a replace keyed on UserId and InvId. For a
            ' cancelled invoice only the delete runs, so cancelling removes the invoice from the
            ' live database.
            dbLive.ExecuteQuery("DELETE FROM [VATLive].[dbo].[tblSales] WHERE [UserId]=" & l_nID & " AND [InvId]=" & l_dr("InvID"))
            If l_bCancelled = False Then
                dbLive.ExecuteQuery("INSERT INTO [VATLive].[dbo].[tblSales] ([InvId],[InvNo],[InvDate],[Party],[Qty],[BillAmt],[UserID]) VALUES (" & l_dr("InvID") & ",'" & Replace(l_dr("InvNo").ToString, "'", "''") & "','" & l_dr("InvDate").ToString & "','" & Replace(l_dr("Party").ToString, "'", "''") & "'," & Val(l_dr("Qty")) & "," & Val(l_dr("BillAmt")) & "," & l_nID & ")")
            End If

            ' Items are always cleared and are reinserted only for invoices that are not
            ' cancelled, which keeps the remote items matching the header.
            dbLive.ExecuteQuery("DELETE FROM [VATLive].[dbo].[tblSalesItem] WHERE [UserId]=" & l_nID & " AND [InvID]=" & l_dr("InvID").ToString)
            Dim l_dt1 As DataTable = db.GetDataTable("SELECT [InvID],[ItemId],[ItemCode],[ItemName],[Qty],[Rate],[Amount] FROM [tblSalesDetails] WHERE [InvID]=" & l_dr("InvID").ToString, False)
            Dim l_dr1 As DataRow
            For Each l_dr1 In l_dt1.Rows
                If l_bCancelled = False Then dbLive.ExecuteQuery("INSERT INTO [VATLive].[dbo].[tblSalesItem] ([InvID],[ItemID],[ItemCode],[ItemName],[Qty],[Rate],[Amount],[UserID]) VALUES (" & l_dr1("InvID") & "," & l_dr1("ItemID") & ",'" & Replace(l_dr1("ItemCode").ToString, "'", "''") & "','" & Replace(l_dr1("ItemName").ToString, "'", "''") & "'," & l_dr1("Qty") & "," & l_dr1("Rate") & "," & l_dr1("Amount") & "," & l_nID & ")")
            Next l_dr1
            ' The flag is set only after every item insert, so a failure partway through leaves
            ' the invoice to be resent in full.
            db.Execute("UPDATE [tblSales] SET [Sync] ='True' WHERE [InvId] =" & l_dr("InvID"), True)
        Next l_dr

        Application.DoEvents()
        l_dt = db.GetDataTable("SELECT [tblStock].[ItemID],[tblItemMaster].[ItemName],[tblStock].[Qty],[tblStock].[Free],[tblStock].[PRate],[tblStock].[CRate],[tblStock].[SRate],[tblStock].[CostCenterID] FROM [tblItemMaster],[tblStock] WHERE [tblItemMaster].[ItemID]=[tblStock].[ItemID] AND [tblStock].[Sync]='False' ORDER BY [tblStock].[ItemID]", False)
        For Each l_dr In l_dt.Rows
            ' The remote rows are keyed by ItemID alone. If several local stock rows share an
            ' ItemID, each one replaces the last, and only the final one remains remotely.
            dbLive.ExecuteQuery("DELETE FROM [VATLive].[dbo].[tblStock] WHERE [UserId]=" & l_nID & " AND [ItemID]=" & l_dr("ItemID"))
            dbLive.ExecuteQuery("INSERT INTO [VATLive].[dbo].[tblStock] ([ItemID],[ItemName],[Qty],[Free],[PRate],[UserID]) VALUES (" & l_dr("ItemID") & ",'" & Replace(l_dr("ItemName").ToString, "'", "''") & "'," & Val(l_dr("Qty")) & "," & Val(l_dr("Free")) & "," & Val(l_dr("PRate")) & "," & l_nID & ")")
            db.ExecuteQuery("UPDATE [tblStock] SET [Sync] ='True' WHERE [ItemID] =" & l_dr("ItemID"))
        Next l_dr
    End Sub

    ''' <summary>
    ''' Fills the controls from the globals that btnSave_Click keeps.
    ''' </summary>
    Private Sub WebAPI_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtUserName.Text = GTSLUserName
        txtPassword.Text = GTSLPassword
        chkAutoSync.Checked = GTSLAutoSync
        txtServerName.Text = GTSLServerName
    End Sub

    Private Sub frmWebAPI_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' Centres the form over frmMain and shifts it up and to the left. For example, with a main
        ' width of 1000 and a form width of 400, Left is 500 - 200 - 60 = 240.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 60
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 45
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Try
            ' Each setting is written to its global, so the next Sync uses it at once, and is also
            ' persisted through SetSettings.
            Dim l_sKey As String = "TSLUserName"
            Dim l_sValue As String = txtUserName.Text
            GTSLUserName = txtUserName.Text
            SetSettings(l_sKey, l_sValue)
            l_sKey = "TSLPassword"
            l_sValue = txtPassword.Text
            GTSLPassword = txtPassword.Text
            SetSettings(l_sKey, l_sValue)
            l_sKey = "TSLServerName"
            l_sValue = txtServerName.Text
            GTSLServerName = txtServerName.Text
            SetSettings(l_sKey, l_sValue)
            l_sKey = "TSLAutoSync"
            ' The Boolean is converted to its string form before it is stored.
            l_sValue = chkAutoSync.Checked
            GTSLAutoSync = chkAutoSync.Checked
            SetSettings(l_sKey, l_sValue)

            ' Starts or stops frmMain's tmTSL timer to match the auto-sync choice.
            If chkAutoSync.Checked = True Then
                frmMain.tmTSL.Start()
            Else
                frmMain.tmTSL.Stop()
            End If

            MsgBox("Saved")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
