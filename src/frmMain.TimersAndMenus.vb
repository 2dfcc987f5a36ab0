' Handles the main MDI window's menu and toolbar clicks and runs its background jobs. Most menu
' handlers attach a shared form instance as an MDI child, show it and bring it to the front. A
' timer starts bwItem to fill the item and ledger lookup tables and autocomplete lists, and the IL
' flag stops it from running again once a load has finished. Another worker checks registration
' online and reveals the trial label when the server reports status 2. A second timer runs the TSL
' sync on its own worker while auto-sync is enabled.
Imports System.DateTime
Imports System.IO
Imports Newtonsoft.Json
Imports QRCoder
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports BarcodeLib.Barcode
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the form's default instance, so repeated clicks reuse one window. MdiParent is set
    ''' before Show, and Activate brings an already open window to the front. The other menu
    ''' handlers below follow the same pattern.
    ''' </summary>
    Private Sub ECommerceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ECommerceToolStripMenuItem.Click
        frmECommerce.MdiParent = Me
        frmECommerce.Show()
        frmECommerce.Activate()
    End Sub

    ''' <summary>
    ''' Keeps retrying the lookup load until bwItem sets IL. RunWorkerAsync throws while the worker
    ''' is still busy, and the Catch discards that exception, so a tick during a load does nothing.
    ''' </summary>
    Private Sub tmMain_Tick(sender As Object, e As EventArgs) Handles tmMain.Tick
        Try
            If IL = False Then
                bwItem.RunWorkerAsync()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs off the UI thread. IL is set only after both loads return. If either load throws, the
    ''' work ends with that error, IL stays False and the next tick tries again.
    ''' </summary>
    Private Sub bwItem_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwItem.DoWork
        LoadItem()
        LoadLedger()
        IL = True
    End Sub

    ''' <summary>
    ''' Rebuilds the item lookups from scratch: a new autocomplete collection, then a cleared list
    ''' and dictionary, so a reload does not append duplicates. dictIM.Add throws if the same ItemID
    ''' appears twice.
    ''' </summary>
    Sub LoadItem()
        dtIM = SQL.GetDataTable("SELECT [ItemID],[ItemCode],[ItemName],[Active] FROM [tblItemMaster] WHERE [Active]='True'")
        acsItem = New AutoCompleteStringCollection()
        lstITEM.Clear()
        dictIM.Clear()
        For Each dRow As DataRow In dtIM.Rows
            acsItem.Add(dRow.Item("ItemName"))
            ' lstITEM and dictIM hold the same ItemID-to-ItemCode pairs, one as an ordered list
            ' and one for lookup by ID. The autocomplete collection holds item names instead.
            If dRow.Item("Active").ToString = "True" Then lstITEM.Add(New KeyValuePair(Of String, String)(dRow.Item("ItemID").ToString, dRow.Item("ItemCode").ToString))
            If dRow.Item("Active").ToString = "True" Then dictIM.Add(dRow.Item("ItemID").ToString, dRow.Item("ItemCode").ToString)
        Next

    End Sub

    ''' <summary>
    ''' acsLM is replaced on each call and lstCUST and lstSUPP are cleared, so all three reflect
    ''' only the latest query.
    ''' </summary>
    Sub LoadLedger()
        dtLM = SQL.GetDataTable("SELECT [LedgerID],[LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[CS] FROM [tblLedger] WHERE [Active]='True'")
        acsLM = New AutoCompleteStringCollection()
        lstCUST.Clear()
        lstSUPP.Clear()
        For Each dRow As DataRow In dtLM.Rows
            ' A ledger goes to customers when its group is CUSTOMER or CS is True, and to
            ' suppliers when its group is SUPPLIER or CS is True. For example, a SUPPLIER row with
            ' CS True lands in both lists, while a row in another group with CS False lands in
            ' neither.
            If dRow.Item("AccountGroup").ToString = "CUSTOMER" Or dRow.Item("CS").ToString = "True" Then lstCUST.Add(New KeyValuePair(Of String, String)(dRow.Item("LedgerID").ToString, dRow.Item("LedgerName").ToString))
            ' Autocomplete offers the alias name, not the ledger name stored in the customer and
            ' supplier lists.
            acsLM.Add(dRow.Item("AliasName"))
            If dRow.Item("AccountGroup").ToString = "SUPPLIER" Or dRow.Item("CS").ToString = "True" Then lstSUPP.Add(New KeyValuePair(Of String, String)(dRow.Item("LedgerID").ToString, dRow.Item("LedgerName").ToString))
        Next
    End Sub

    Private Sub bwItem_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwItem.RunWorkerCompleted

    End Sub

    Private Sub LabelPrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LabelPrintToolStripMenuItem.Click
        frmBarcodePrint.MdiParent = Me
        frmBarcodePrint.Show()
        frmBarcodePrint.Activate()
    End Sub

    Private Sub QueryAnalyserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QueryAnalyserToolStripMenuItem.Click
        frmControlPanel.MdiParent = Me
        frmControlPanel.Show()
        frmControlPanel.Activate()
    End Sub

    Private Sub UnitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnitToolStripMenuItem.Click
        frmUnit.MdiParent = Me
        frmUnit.Show()
        frmUnit.Activate()
    End Sub

    Private Sub MBRManagerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MBRManagerToolStripMenuItem.Click
        frmMBR.MdiParent = Me
        frmMBR.Show()
        frmMBR.Activate()
    End Sub

    ''' <summary>
    ''' Wired to both the menu item and the toolbar button. Nothing closes unless the user answers
    ''' Yes.
    ''' </summary>
    Private Sub CloseAllFormsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseAllFormsToolStripMenuItem.Click, btnCloseAll.Click
        Try
            If MsgBox("Do you want to close all forms?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For Each FRM As Form In Me.MdiChildren
                    ' The login window stays a hidden child after login; closing it ends the program.
                    If TypeOf FRM IsNot frmLogin Then FRM.Close()
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub AnyDeskToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnyDeskToolStripMenuItem.Click
        Try
            ' Launches a helper executable expected in the application's startup folder. A missing
            ' file or a failed start is reported in a message box.
            Shell(Application.StartupPath & "\AnyDesk.exe ", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub EmployeeToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles EmployeeToolStripMenuItem.Click
        frmEmployee.MdiParent = Me
        frmEmployee.Show()
        frmEmployee.Activate()
    End Sub

    ''' <summary>
    ''' Opens a fixed web address in a browser only when PNAME matches a fixed value. For any other
    ''' PNAME the click does nothing.
    ''' </summary>
    Private Sub ToolStripStatusUrl_Click(sender As Object, e As EventArgs) Handles ToolStripStatusUrl.Click
        If PNAME = "VENDOR CO" Then
            Process.Start("iexplore", "https://vendor.example")
        End If
    End Sub

    Private Sub LoyaltyCardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoyaltyCardToolStripMenuItem.Click
        frmLoyaltyCard.MdiParent = Me
        frmLoyaltyCard.Show()
        frmLoyaltyCard.Activate()
    End Sub

    Private Sub VATReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VATReportsToolStripMenuItem.Click
        frmVATReport.MdiParent = Me
        frmVATReport.Show()
        frmVATReport.Activate()
    End Sub

    Private Sub PayrollToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PayrollToolStripMenuItem.Click
        frmPayroll.MdiParent = Me
        frmPayroll.Show()
        frmPayroll.Activate()
    End Sub

    Private Sub ChequeRegisterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChequeRegisterToolStripMenuItem.Click
        frmChequeRegister.MdiParent = Me
        frmChequeRegister.Show()
        frmChequeRegister.Activate()
    End Sub

    Private Sub TestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestToolStripMenuItem.Click
        Test.MdiParent = Me
        Test.Show()
        Test.Activate()
    End Sub

    ''' <summary>
    ''' Opens the same form as the label print menu item.
    ''' </summary>
    Private Sub BarcodePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BarcodePrintToolStripMenuItem.Click
        frmBarcodePrint.MdiParent = Me
        frmBarcodePrint.Show()
        frmBarcodePrint.Activate()
    End Sub

    Private Sub VoucherReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VoucherReportToolStripMenuItem.Click
        frmVoucherReport.MdiParent = Me
        frmVoucherReport.Show()
        frmVoucherReport.Activate()
    End Sub

    ''' <summary>
    ''' This routine can only clear IsRegistered, never set it. No network, a failed server test or
    ''' any status other than 2 leaves the flag as it was.
    ''' </summary>
    Private Sub bwReg_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwReg.DoWork
        If My.Computer.Network.IsAvailable Then
            If SQLReg.ServerTest = True Then
                If SQLReg.GetRegStatus = 2 Then
                    IsRegistered = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs back on the UI thread, so the trial label is shown here rather than in DoWork.
    ''' </summary>
    Private Sub bwReg_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwReg.RunWorkerCompleted
        Try
            If IsRegistered = False Then
                lblTrial.Visible = True
            End If
            Dim mes As String = e.Error.Message
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GroupItemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GroupItemToolStripMenuItem.Click
        frmGroupItem.MdiParent = Me
        frmGroupItem.Show()
        frmGroupItem.Activate()
    End Sub

    Private Sub SoftwareUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoftwareUpdateToolStripMenuItem.Click
        Try
            ' Passes the fixed argument TPV to the updater on its command line.
            Shell(Application.StartupPath & "\Updater.exe " & "TPV", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Checks IsBusy first, so a tick during a running sync is skipped. Setting GTSLAutoSync to
    ''' False stops syncing without stopping the timer.
    ''' </summary>
    Private Sub tmTSL_Tick(sender As Object, e As EventArgs) Handles tmTSL.Tick
        If GTSLAutoSync = True AndAlso Not bwTSL.IsBusy Then
            bwTSL.RunWorkerAsync()
        End If
    End Sub

    Private Sub bwTSL_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwTSL.DoWork
        TSLAutoSync()
    End Sub

    Private Sub bwTSL_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwTSL.RunWorkerCompleted
        Try
            Dim mes As String = e.Error.Message
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MigrationReportToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles MigrationReportToolStripMenuItem.Click
        frmMigrationReport.MdiParent = Me
        frmMigrationReport.Show()
        frmMigrationReport.Activate()
    End Sub

    Private Sub btnKeyboard_Click(sender As Object, e As EventArgs) Handles btnKeyboard.Click
        Try
            ' Starts the Windows on-screen keyboard from its fixed system path. Any failure to
            ' start it is shown to the user.
            Dim path As String = "C:\Windows\System32\osk.exe"
            System.Diagnostics.Process.Start(path)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub StockTransferReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockTransferReportsToolStripMenuItem.Click
        frmStockTransferReport.MdiParent = Me
        frmStockTransferReport.Show()
        frmStockTransferReport.Activate()
    End Sub

    Private Sub OpenCounterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenCounterToolStripMenuItem.Click
        frmOpenCounter.MdiParent = Me
        frmOpenCounter.Show()
        frmOpenCounter.Activate()
    End Sub

    Private Sub CloseCounterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseCounterToolStripMenuItem.Click
        frmCloseCounter.MdiParent = Me
        frmCloseCounter.Show()
        frmCloseCounter.Activate()
    End Sub

    Private Sub AnalysisReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnalysisReportsToolStripMenuItem.Click
        frmAnalysisReport.MdiParent = Me
        frmAnalysisReport.Show()
        frmAnalysisReport.Activate()
    End Sub

    ''' <summary>
    ''' Follows the same MDI child pattern as the other menu handlers. Because the default instance
    ''' is reused, a second click only brings the open window forward.
    ''' </summary>
    Private Sub TSLiveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TSLiveToolStripMenuItem.Click
        frmTSLive.MdiParent = Me
        frmTSLive.Show()
        frmTSLive.Activate()
    End Sub


End Class
