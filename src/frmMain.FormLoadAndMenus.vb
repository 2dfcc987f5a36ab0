' Runs the main MDI window: it starts the program, hosts the menu commands and handles closing. On
' load it fits itself to the screen and checks that the network and database server respond. It
' then upgrades the setup database once, shows the login window and reads this machine's
' registration row to set Role, IsRegistered and LicenseKey, and applies branding files and
' regional date formats before MenuLoad runs. Most menu handlers attach a shared default form
' instance as an MDI child, show it and bring it forward. The finance reports create a new
' frmFinanceReport on each click, so several can be open at once. Closing asks for confirmation
' unless it comes from Application.Exit.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Management
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices.WindowsRuntime
Imports Key
Imports Microsoft.Win32
Imports Trader.mdlExchange
Imports Trader.mdlMethods
Imports Trader.mdlMethods.Receipt

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub OpenFile(sender As System.Object, e As System.EventArgs)
        Dim openFile As New OpenFileDialog()
        openFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' The filter pairs each label with a pattern, separated by '|', so text files are offered
        ' first and all files second.
        openFile.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If openFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim _FilePath As String = openFile.FileName

        End If
    End Sub


    Private Sub SaveAsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim saveFile As New SaveFileDialog()
        saveFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        saveFile.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If saveFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim _FilePath As String = saveFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' Me.Close is not an ApplicationExitCall, so frmMain_FormClosing still asks the user to
    ''' confirm.
    ''' </summary>
    Private Sub ExitToolsStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The item and manufacturer handlers pass the same LoadWindow arguments; the default form
    ''' instance is reused while it stays open, so repeated clicks bring one window forward instead
    ''' of opening copies.
    ''' </summary>
    Private Sub CategoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CategoryToolStripMenuItem.Click
        frmCategory.MdiParent = Me
        frmCategory.LoadWindow(False, 0, False, Nothing)
        frmCategory.Show()
        frmCategory.Activate()
    End Sub

    Private Sub ItemMasterToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ItemMasterToolStripMenuItem.Click
        frmItem.MdiParent = Me
        frmItem.LoadWindow(False, 0, False, Nothing)
        frmItem.Show()
        frmItem.Activate()
    End Sub

    Private Sub ManufacturerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManufacturerToolStripMenuItem.Click
        frmManufacturer.MdiParent = Me
        frmManufacturer.LoadWindow(False, 0, False, Nothing)
        frmManufacturer.Show()
        frmManufacturer.Activate()
    End Sub

    ''' <summary>
    ''' Account groups and ledgers are shown without a LoadWindow call, so they start in whatever
    ''' state their own load code sets.
    ''' </summary>
    Private Sub AccountGroupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AccountGroupToolStripMenuItem.Click
        frmAccountGroup.MdiParent = Me
        frmAccountGroup.Show()
        frmAccountGroup.Activate()
    End Sub

    Private Sub LedgerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LedgerToolStripMenuItem.Click
        frmLedger.MdiParent = Me
        frmLedger.Show()
        frmLedger.Activate()
    End Sub

    Private Sub EmployeeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        frmSalesMan.MdiParent = Me
        frmSalesMan.Show()
        frmSalesMan.Activate()
    End Sub


    ''' <summary>
    ''' Closes on confirmation, running AutoBackup first when GAutoBackup is set and then closing
    ''' the database connection.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Exit raises this event with ApplicationExitCall, so the Exit menu and the
        ' startup failures in frmMain_Load close without this question.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then
            If MsgBox("Are you want to Quit", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                ' Cancelling keeps the program open and skips both the backup and the connection
                ' close.
                e.Cancel = True
            Else
                ' Any error from the backup or the close is caught here, and the window still
                ' closes.
                Try
                    If GAutoBackup Then
                        AutoBackup()
                    End If
                    ' The connection is closed only after AutoBackup returns, so the backup runs
                    ' while it is still open.
                    Dim _ClsDBConnect As clsDBConnect = New clsDBConnect("")
                    _ClsDBConnect.CloseConnection()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Gives btnJournal and btnProduction the same green fill with a slightly darker border.
    ''' </summary>
    Public Sub Skin()
        btnJournal.BackColor = Color.FromArgb(33, 117, 102)
        btnJournal.FlatAppearance.BorderColor = Color.FromArgb(38, 98, 87)
        btnProduction.BackColor = Color.FromArgb(33, 117, 102)
        btnProduction.FlatAppearance.BorderColor = Color.FromArgb(38, 98, 87)
    End Sub

    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The side panel is placed again here: the font autoscaling at the end of
        ' InitializeComponent moves it by the scale factor after Resize has placed it.
        frmMain_Resize(sender, e)
        ' The main menu and status strip are disabled before any other startup work and before the
        ' login window appears.
        mnuMain.Enabled = False
        StatusStrip.Enabled = False

        'Back Ground
        Try
            ' The wallpaper is optional: a missing file keeps the default background, and an
            ' unreadable image is caught and ignored.
            Dim _Path As String = Application.StartupPath + "\WallPaper.jpg"
            If System.IO.File.Exists(_Path) = True Then
                Me.BackgroundImage = System.Drawing.Image.FromFile(_Path)
            End If
        Catch ex As Exception

        End Try

        ' ServerModel is compared without regard to case. Only "CLIENT" checks the network first,
        ' and every other value takes the SQL Server branch.
        If ServerModel.ToUpper = "CLIENT" Then
            'NETWORK Check
            If My.Computer.Network.IsAvailable = False Then
                MsgBox("Network failure; Check your network cable or Wi-Fi",
                    MsgBoxStyle.Exclamation)
                ' Application.Exit does not stop this method from running, so Exit Sub is needed
                ' to keep the rest of startup from running against a missing server.
                Application.Exit()
                Exit Sub
            End If
            'Find Sever
            Dim _CT As CT = New CT()
            If _CT.ServerTest = False Then
                MsgBox("Server is not Responding !!!" + vbCrLf + "------------------------------------------" + vbCrLf +
                       "1.Check your Network (Cable or Wi-Fi)" + vbCrLf +
                       "2.Check your Server Computer is Active" + vbCrLf +
                       "3.Turn off Windows Firewall.", MsgBoxStyle.Information)
                Application.Exit()
                Exit Sub
            End If
        Else
            'SQL Server Connectivity Check 
            Dim _CT As CT = New CT()
            If _CT.ServerTest = False Then
                MsgBox("SQL Server Connection Failure !!!" + vbCrLf + "------------------------------------------" + vbCrLf +
                       "1.Make sure SQL Server is running" + vbCrLf +
                       "2.Check SQL Server Name is Correct or not" + vbCrLf +
                       "3.Check whether database is initilized or not.", MsgBoxStyle.Information)
                Application.Exit()
                Exit Sub
            End If
        End If

        Dim FX As clsServerConnect
        Try
            FX = New clsServerConnect()
            Dim I As Integer = 0
            ' Runs the one-time schema upgrade. Any Build value other than 1 triggers it: for
            ' example, with Build 0 the ClientID column is added, filled and Build is set to 1,
            ' and the next start skips it. An exception anywhere here skips the rest of the
            ' upgrade.
            I = FX.GetID("SELECT [Build] FROM [TPVSETUP].[dbo].[tblVersion]")

            If I = 1 Then

            Else
                Dim A As Integer = FX.Execute("ALTER TABLE [TPVSETUP].[dbo].[tblCompany] ADD [ClientID] [varchar](20) NULL", False)
                ' Existing company rows get a fixed ClientID only when the ALTER call returns a
                ' nonzero result.
                If A <> 0 Then
                    FX.Execute("UPDATE [TPVSETUP].[dbo].[tblCompany] SET [ClientID]='00000000000'", False)
                End If

                FX.Execute("UPDATE [TPVSETUP].[dbo].[tblVersion] SET [Build] = 1", False)
            End If
        Catch ex As Exception

        End Try

        'First Window
        frmLogin.MdiParent = Me
        ' Show does not block, so the licence check below runs while the login window is already
        ' open.
        frmLogin.Show()
        frmLogin.Activate()

        'Activation Key check

        'Get Client Id
        Try
            Dim _clsDBConnect As clsDBConnect = New clsDBConnect("TPVSETUP")
            Dim _ClientID As String = ""

            ' An ONLINE server takes its id from mdlMain.ClientId; every other case asks Register
            ' for this machine's code, which then selects the registration row.
            If Role = "ONLINE" And ServerModel.ToUpper = "SERVER" Then
                _ClientID = mdlMain.ClientId
            Else
                _ClientID = Register.GetAuthenticationCode
            End If

            ' Single quotes in the id are doubled so the value stays inside the SQL string
            ' literal.
            Dim _Query As String = "SELECT [PID],[PCO],[SKey],[PKey],[AC],[SM],[RegDate],[IsReg] FROM [tblRegister] WHERE [AuthCode]='" + Replace(_ClientID, "'", "''") + "'"
            Dim _Dt As DataTable = New DataTable
            _Dt = _clsDBConnect.GetDataTable(_Query, False)

            Dim _SKey As String = "", _PKey As String = "", _PCO As String = ""
            Dim _IsReg As Boolean = False
            Dim _Row As DataRow

            ' Only rows whose IsReg is true contribute, and a later matching row overwrites the
            ' keys from an earlier one. ClientLicense and _IsReg are only ever set to true in this
            ' loop, never cleared.
            For Each _Row In _Dt.Rows
                If IsDBNull(_Row.Item("IsReg")) = False Then
                    If _Row.Item("IsReg") = True Then
                        _IsReg = True
                        If IsDBNull(_Row.Item("SM")) = False Then
                            If _Row.Item("SM").ToString = "C" Then
                                ClientLicense = True
                            End If
                        End If

                        If IsDBNull(_Row.Item("SKey")) = False Then
                            _SKey = _Row.Item("SKey").ToString
                        End If
                        If IsDBNull(_Row.Item("PKey")) = False Then
                            _PKey = _Row.Item("PKey").ToString
                        End If
                        If IsDBNull(_Row.Item("AC")) = False Then
                            _PCO = _Row.Item("AC").ToString
                        End If
                    End If
                End If
            Next

            ' All three values must be non-empty. Otherwise Role, IsRegistered and LicenseKey keep
            ' their earlier values, and the trial label stays visible.
            If _SKey = "" Or _PKey = "" Or _PCO = "" Then
            Else
                ' Both tests run, so a key containing both "TVO" and "TPV" ends up with Role
                ' "PREMIUM".
                If _PKey.Contains("TVO") Then
                    Role = "ONLINE"
                End If
                If _PKey.Contains("TPV") Then
                    Role = "PREMIUM"
                End If
                Dim _IsReged As Boolean = False
                ' Register.Activate is called in both models, but its result decides registration
                ' only when the model is not "CLIENT". Clients depend on the stored IsReg flag and
                ' ClientLicense instead.
                _IsReged = Register.Activate(_PKey, _SKey, _PCO, _ClientID)

                If ServerModel.ToUpper = "CLIENT" Then
                    If _IsReg = True And ClientLicense = True Then
                        IsRegistered = True
                    End If
                Else
                    If _IsReged = True Then
                        IsRegistered = True
                    End If
                End If

                ' IsRegistered may already be true from before this check; the label is hidden in
                ' either case.
                If IsRegistered = True Then
                    lblTrial.Visible = False
                End If
                ' The two keys are joined by a hyphen, so PKey "A1" and SKey "B2" give "A1-B2".
                LicenseKey = _PKey + "-" + _SKey

            End If

        Catch ex As Exception

            ' The error is shown, and startup continues unregistered.
            MessageBox.Show(ex.Message)
        End Try

        ' The worker starts whatever the result of the check, including after an error above.
        bwReg.RunWorkerAsync()

        Try
            Dim _Path As String = Application.StartupPath + "\Brand.txt"
            If System.IO.File.Exists(_Path) = True Then
                Dim _File2 = System.IO.File.ReadAllLines(_Path)
                ' Each line is read as key:value, with the key case-insensitive. Only the text up
                ' to the next colon is kept, so "PNAME:Shop:Main" sets the title to "Shop". A line
                ' without a colon throws, and the catch below skips the icon and the product text.
                For Each Line In _File2
                    Dim WholeString As String = Line
                    Dim Words As String() = WholeString.Split(New Char() {":"c})
                    If Words(0).ToString.ToUpper = "PNAME" Then
                        Me.Text = Words(1).ToString
                    End If

                    If Words(0).ToString.ToUpper = "STATUS" Then
                        Me.ToolStripStatusUrl.Text = Words(1).ToString
                    End If
                Next
            End If

            _Path = Application.StartupPath + "\icon.ico"
            If System.IO.File.Exists(_Path) = True Then
                Me.Icon = New Icon(_Path)
            End If

            Me.ToolStripStatusProduct.Text = Role + " VAT " + My.Application.Info.Version.ToString
        Catch ex As Exception

        End Try

        Try
            ' Writes to the current user's regional settings, so these date and time formats apply
            ' to every program run by that user. If the key cannot be opened, the resulting
            ' exception is caught and the formats stay unchanged.
            Using ReadKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Control Panel\International", True)
                ReadKey.SetValue("sShortDate", "dd-MMM-yyyy")
                ReadKey.SetValue("sLongDate", "dddd,dd,MMMM,yyyy")
                ReadKey.SetValue("sTimeFormat", "hh:mm:ss tt")
                ReadKey.SetValue("sShortTime", "hh:mm tt")
                ReadKey.SetValue("sLongTime", "hh:mm:ss tt")
            End Using
        Catch ex As Exception

        End Try
        ' MenuLoad runs last, after Role and IsRegistered have been decided.
        MenuLoad()
    End Sub

    ''' <summary>
    ''' Keeps the form at full screen width and 30 px short of full height at the top-left corner,
    ''' whatever size the user tries to set. Setting Size raises Resize again only when the size
    ''' actually changes, so the second pass stops.
    ''' </summary>
    Private Sub frmMain_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        Me.Size = New Size(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height - 30)
        Me.Location = New Point(My.Computer.Screen.Bounds.Left, My.Computer.Screen.Bounds.Top)

        ' The side panel starts 24 px from the top and is 46 px shorter than the form. On a
        ' 1920x1080 screen, a 200 px panel is 1004 px tall at x 1705, and btnMenu sits 3 px
        ' further right at 1708.
        plMenu.Size = New Size(plMenu.Width, Me.Height - 24 - 22)
        plMenu.Location = New Point(Me.Width - plMenu.Width - 15, 24)
        btnMenu.Left = Me.Width - plMenu.Width - 12
    End Sub

    ''' <summary>
    ''' The customer and supplier commands share one frmParty instance, and LoadWindow's first
    ''' argument picks the mode. Opening suppliers while customers are shown reloads that same
    ''' window.
    ''' </summary>
    Private Sub CustomerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CustomerToolStripMenuItem.Click
        frmParty.MdiParent = Me
        frmParty.LoadWindow("Customer", False, 0, False, Nothing)
        frmParty.Show()
        frmParty.Activate()
    End Sub

    Private Sub SupplierToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SupplierToolStripMenuItem.Click
        frmParty.MdiParent = Me

        frmParty.LoadWindow("Supplier", False, 0, False, Nothing)
        frmParty.Show()
        frmParty.Activate()
    End Sub

    Private Sub EditWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EditWindowToolStripMenuItem.Click
        frmEditWindow.MdiParent = Me
        frmEditWindow.Show()
        frmEditWindow.Activate()
    End Sub

    Private Sub StockReportsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles StockReportsToolStripMenuItem.Click
        frmStockReports.MdiParent = Me
        frmStockReports.Show()
        frmStockReports.Activate()
    End Sub

    Private Sub SalesRepToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalesRepToolStripMenuItem.Click
        frmSalesReport.MdiParent = Me
        frmSalesReport.Show()
        frmSalesReport.Activate()
    End Sub

    Private Sub PurchaseReportsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PurchaseReportsToolStripMenuItem.Click
        frmPurchaseReport.MdiParent = Me
        frmPurchaseReport.Show()
        frmPurchaseReport.Activate()
    End Sub

    Private Sub ApplicatonSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ApplicatonSettingsToolStripMenuItem.Click
        frmApplicationSettings.MdiParent = Me
        frmApplicationSettings.Show()
        frmApplicationSettings.Activate()
    End Sub

    Private Sub CreateCompanyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CreateCompanyToolStripMenuItem.Click
        frmCompany.MdiParent = Me
        frmCompany.Show()
        frmCompany.Activate()
    End Sub

    ''' <summary>
    ''' A new frmFinanceReport is created on every click, so a trial balance can stay open beside
    ''' other finance reports.
    ''' </summary>
    Private Sub TrialBalanceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TrialBalanceToolStripMenuItem.Click
        Dim _Child = New frmFinanceReport
        _Child.MdiParent = Me
        _Child.LoadWindow("TrialBalance")
        _Child.Show()
        _Child.Activate()
    End Sub

    Private Sub AccountsReportsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AccountsReportsToolStripMenuItem.Click
        frmAccountsReports.MdiParent = Me
        frmAccountsReports.Show()
        frmAccountsReports.Activate()
    End Sub

    Private Sub UserGroupsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        frmUserGroups.MdiParent = Me
        frmUserGroups.Show()
        frmUserGroups.Activate()
    End Sub

    Private Sub NewUserToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        frmUser.MdiParent = Me
        frmUser.Show()
        frmUser.Activate()
    End Sub

    ''' <summary>
    ''' Runs AutoBackup first. Application.Exit then closes with ApplicationExitCall, so
    ''' frmMain_FormClosing neither asks nor backs up a second time, and its connection close is
    ''' skipped on this path.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        If GAutoBackup Then
            AutoBackup()
        End If

        Application.Exit()
    End Sub

    Private Sub BackupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BackupToolStripMenuItem.Click

        Try
            ' The arguments are joined with single spaces: the data source, TPVSETUP, the company
            ' code, the word Backup and the client id. A value containing a space becomes two
            ' arguments. Shell starts the program and returns without waiting for it.
            Shell(Application.StartupPath + "\bkrt.exe " + DataSource + " TPVSETUP " + GCompanyCode + " Backup " + ClientID, AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

    Private Sub LogOffToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Application.Restart()
    End Sub

    Private Sub CalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculator.Click, CalculatorToolStripMenuItem.Click
        Try
            ' Shared by btnCalculator and the menu item. The path is fixed, and a failed start is
            ' reported in a message box.
            Shell("C:\WINDOWS\system32\calc.exe", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try

    End Sub

    Private Sub AboutUsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutUsToolStripMenuItem.Click
        frmAboutBox.MdiParent = Me
        frmAboutBox.Show()
        frmAboutBox.Activate()
    End Sub

    Private Sub UserGroupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UserGroupToolStripMenuItem.Click
        frmUserGroups.MdiParent = Me
        frmUserGroups.Show()
        frmUserGroups.Activate()
    End Sub

    Private Sub ChangePasswordToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ChangePasswordToolStripMenuItem1.Click
        frmChangePassword.MdiParent = Me
        frmChangePassword.Show()
        frmChangePassword.Activate()
    End Sub

    Private Sub UserToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UserToolStripMenuItem.Click
        frmUser.MdiParent = Me
        frmUser.Show()
        frmUser.Activate()
    End Sub

    Private Sub LogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogToolStripMenuItem.Click
        ' Restarting the application is how this command logs the user off.
        Application.Restart()

    End Sub

    ''' <summary>
    ''' Uses the same default frmSalesMan instance, so the window opened here is the same one any
    ''' other salesman command shows.
    ''' </summary>
    Private Sub SalesmanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanToolStripMenuItem.Click
        frmSalesMan.MdiParent = Me
        frmSalesMan.Show()
        frmSalesMan.Activate()
    End Sub

    Private Sub DaybookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaybookToolStripMenuItem.Click
        ' Each finance report gets its own window, chosen by the name passed to LoadWindow.
        Dim _Child = New frmFinanceReport
        _Child.MdiParent = Me
        _Child.LoadWindow("Daybook")
        _Child.Show()
        _Child.Activate()
    End Sub

    Private Sub ProfitLossToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfitLossToolStripMenuItem.Click
        Dim _Child = New frmFinanceReport
        _Child.MdiParent = Me
        _Child.LoadWindow("ProfitLoss")
        _Child.Show()
        _Child.Activate()
    End Sub

    Private Sub BalanceSheetToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BalanceSheetToolStripMenuItem.Click
        Dim _Child = New frmFinanceReport
        _Child.MdiParent = Me
        _Child.LoadWindow("BalanceSheet")
        _Child.Show()
        _Child.Activate()

    End Sub

    ''' <summary>
    ''' End-of-year uses the shared default instance, so only one such window is open at a time.
    ''' </summary>
    Private Sub EndOfYearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndOfYearToolStripMenuItem.Click
        frmEOY.MdiParent = Me
        frmEOY.Show()
        frmEOY.Activate()
    End Sub

    ''' <summary>
    ''' The barcode manager follows the same default-instance pattern as the other single-window
    ''' commands.
    ''' </summary>
    Private Sub BarcodeManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarcodeManagerToolStripMenuItem.Click
        frmBarcodeManager.MdiParent = Me
        frmBarcodeManager.Show()
        frmBarcodeManager.Activate()
    End Sub

End Class
