Imports System.IO
Public Class frmLogin
    ''' <summary>
    ''' Connection shared by frmLogin_Load, FixSettings and CompanyLocked. It is created with
    ''' "TPVSETUP" in frmLogin_Load or CompanyLocked, so FixSettings depends on one of those having
    ''' run first. LoginCheck declares its own local obj and does not touch this one.
    ''' </summary>
    Dim obj As clsdbConnect
    ''' <summary>
    ''' Runs the whole sign-in. The credentials are checked against the selected company first. Only
    ''' on success are the registry, the global settings and the main form prepared before this form
    ''' is hidden.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Me.Cursor = Cursors.WaitCursor
        ' The button stays disabled while the check runs, so a second click cannot start another
        ' one. Both branches reach the re-enable and cursor reset at the end.
        btnLogin.Enabled = False
        If LoginCheck() = True Then
            ' SaveWindow runs before FixSettings, so the chosen company, user name and password
            ' choice are stored even if settings loading later shows an error. FixSettings catches
            ' its own failures, so login continues either way.
            SaveWindow()
            FixSettings()
            UpdateDB(False, "", True)
            frmMain.mnuMain.Enabled = True
            frmMain.StatusStrip.Enabled = True
            frmMain.plMenu.Enabled = True
            ' Menus are enabled and loaded only now, after FixSettings has filled the global flags
            ' and values set from the settings table.
            frmMain.MenuLoad()
            ' Hide is used instead of Close, so the FormClosing handler does not run and the
            ' application is not ended.
            Me.Hide()
            frmMain.tmMain.Start()
            ' GCounter is set from the "Counter" key inside FixSettings, so this test must stay
            ' after that call.
            If GCounter = True Then
                frmOpenCounter.MdiParent = frmMain
                frmOpenCounter.Show()
                frmOpenCounter.Activate()
            End If
        Else
            Me.Cursor = Cursors.Default
            MsgBox("Access is denied your UserName or Password may be incorrect", MsgBoxStyle.Information)
        End If
        btnLogin.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close started by the user ends the whole application; closes with any other
        ' reason leave it running.
        If e.CloseReason = CloseReason.UserClosing Then
            Application.Exit()
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            obj = New clsdbConnect("TPVSETUP")
            ' Lists unlocked companies that belong to this ClientID or to the '00000000000'
            ' ClientID, ordered by CompanyID. Any query failure is shown in a message box and
            ' leaves the combo empty, but SetWindow still runs afterwards.
            Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [CompanyCode],[CompanyName] FROM [tblCompany] WHERE [Lock]='False' AND ([ClientID]='" & ClientID & "' OR [ClientID]='00000000000') ORDER BY [CompanyID]", False)
            For Each r In ds.Tables(0).Rows
                ' The DEMO company shows its bare name. Every other entry is shown as "(CODE)
                ' Name", so code ABC with name Stores becomes "(ABC) Stores". The item value is
                ' always the code, which LoginCheck uses to build the database name.
                If r("CompanyCode").ToString = "DEMO" Then
                    cboCompany.Items.Add(New ValueDescriptionPair(r.Item("CompanyCode").ToString(), r("CompanyName").ToString()))
                Else
                    cboCompany.Items.Add(New ValueDescriptionPair(r.Item("CompanyCode").ToString(), "(" & r("CompanyCode").ToString() & ") " & r("CompanyName").ToString()))
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        SetWindow()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Copies company, user and settings rows into global variables, in a fixed order. Each loop
    ''' keeps the values of the last row it reads, and a query that returns no rows leaves the
    ''' earlier globals as they were. One outer Try covers everything, so the first failing
    ''' conversion stops the rest of the method and shows its message.
    ''' </summary>
    Public Sub FixSettings()
        Try
            Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [CompanyCode],[CompanyName],[Address],[State],[TaxRegNo],[PhoneNo],[FyStartDate],[FyEndDate],[Country] FROM [tblCompanyMaster]", False)
            For Each r As DataRow In ds.Tables(0).Rows
                GCompanyCode = r("CompanyCode").ToString
                GCompanyName = r("CompanyName").ToString
                GCompanyAddress = r("Address").ToString
                GCompanyState = r("State").ToString
                GCompanyGSTIN = r("TaxRegNo").ToString
                FyStartDate = CDate(r("FyStartDate").ToString)
                FyEndDate = CDate(r("FyEndDate").ToString)
                DataBaseName = "TPV" & r("CompanyCode").ToString()
                ' The main window title combines PNAME, which SetWindow reads from Brand.txt, with
                ' the company name and the financial year, both dates in dd-MMM-yyyy form.
                frmMain.Text = PNAME & " [" & r("CompanyName").ToString & "] From [" & FyStartDate.ToString("dd-MMM-yyyy") & "] To [" & FyEndDate.Date.ToString("dd-MMM-yyyy") & "]"
                GCountry = r("Country").ToString
            Next

            ' LoginDate is pushed to the last second of the picked day. A picker value at 14:10
            ' becomes that same day at 23:59:59, so anything stamped earlier that day falls on or
            ' before it.
            LoginDate = dtpLoginDate.Value.Date
            LoginDate = LoginDate.AddHours(23)
            LoginDate = LoginDate.AddMinutes(59)
            LoginDate = LoginDate.AddSeconds(59)

            ' Repeats the credential match from LoginCheck, this time through the form-level
            ' connection, to read the user's group, display name and cost center. Single quotes in
            ' the input are doubled, so O'Neil is sent as O''Neil.
            ds = obj.ExcuteSelectQuery("SELECT [tblUserGroup].[UserGroupId],[tblUserGroup].[UserGroup],[tblUser].[UserId],[tblUser].[DisplayName],[tblUser].[UserName],[tblUser].[Password],[tblUserGroup].[CostCenter] FROM [tblUserGroup],[tblUser] WHERE [tblUserGroup].[UserGroupId]=[tblUser].[UserGroupId] AND [tblUser].[UserName]='" & txtUserName.Text.Replace("'", "''") & "' AND [tblUser].[Password]='" & txtPassword.Text.Replace("'", "''") & "' AND [tblUser].[Active]='True'", False)
            For Each r As DataRow In ds.Tables(0).Rows
                DisplayName = r("DisplayName").ToString
                UserName = r("UserName").ToString
                UserID = CInt(r("UserID").ToString)
                Password = r("Password").ToString
                UserGroup = r("UserGroup").ToString
                UserGroupId = CInt(r("UserGroupId").ToString)
                GCostCenter = r("CostCenter").ToString
            Next

            frmMain.ToolStripStatusUserName.Text = DisplayName
            frmMain.ToolStripStatusServerName.Text = DataSource
            frmMain.ToolStripStatusType.Text = ServerModel

            ds = obj.ExcuteSelectQuery("SELECT [KeyName],[KeyValue] FROM [tblSettings]", False)
            ' Each row is tested against every key name. Unknown keys are ignored, and keys that
            ' are absent leave their global at its prior value. CBool accepts text such as "True"
            ' or "False", and CInt needs a whole-number string. Any other text throws, which ends
            ' FixSettings through the outer Catch.
            For Each r As DataRow In ds.Tables(0).Rows
                If r("KeyName").ToString = "VATPer" Then GVATPer = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "LOCKSALERATE" Then GLockSaleRate = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "UPDATEITEMRATE" Then GUpdateItemRate = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "PRICELIST" Then GPriceList = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "CashDesk" Then GCashDesk = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "QtyRound" Then GQtyRound = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "PriceRound" Then GPriceRound = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "CurrencyRound" Then GCurrencyRound = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "BillAmountRound" Then GBillAmountRound = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "AutoRoundOff" Then GAutoRoundoff = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "DisableCashDiscount" Then GDisableCashDiscount = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "DiscountPermission" Then GDiscountPermission = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "GroupItem" Then GGroupItem = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "PrintMNFBarcode" Then GPrintMNFBarcode = CBool(r("KeyValue").ToString)

                If r("KeyName").ToString = "IncludeExpense" Then GIncludeExpense = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "InvoiceDiscount" Then GInvoiceDiscount = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "SummarizeInvoice" Then GSummarizeInvoice = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "OrderProcessing" Then GOrderProcessing = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "NoteProcessing" Then GNoteProcessing = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "CreditManager" Then GCreditManager = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "Free" Then GFree = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "ItemDiscount" Then GItemDiscount = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "ItemDescription" Then GItemDescription = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "Counter" Then GCounter = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "HidePRate" Then GHidePRate = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "LockDate" Then GLockDate = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "PriceRangeLimit" Then GPriceRangeLimit = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "PrintMessage" Then GPrintMessage = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "LockMixedMode" Then GLockMixedMode = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "AllowZeroBill" Then GAllowZeroBill = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "CustomerRate" Then GCustomerRate = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "ROLReminder" Then GROLReminder = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "ShowPRate" Then GShowPRate = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "LooseItem" Then GLooseItem = CBool(r("KeyValue").ToString)

                If r("KeyName").ToString = "ADVANCEDSEARCH" Then AdvancedSearch = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "AUTOBACKUP" Then GAutoBackup = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "AUTOBACKUPPATH" Then GAutoBackupPath = r("KeyValue").ToString
                If r("KeyName").ToString = "BATCHCODE" Then BarCode = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "MultipleBatchRate" Then MultiBatchRate = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "ExpiryDate" Then GExpiry = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "Size" Then GSize = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "PrefixBatch" Then GPrefixBatch = r("KeyValue").ToString
                If r("KeyName").ToString = "BARCODEENC" Then GBarCodeENC = r("KeyValue").ToString
                If r("KeyName").ToString = "BillWise" Then BillWise = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "SerialNo" Then GSerialNo = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "Offer" Then GOffer = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "LoyaltyCard" Then GLoyaltyCard = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "MailAddress" Then GMailAddress = r("KeyValue").ToString
                If r("KeyName").ToString = "MailPassword" Then GMailPassword = r("KeyValue").ToString
                If r("KeyName").ToString = "Packing" Then GPacking = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "Payroll" Then GPayroll = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "LabelPrinting" Then GLabelPrinting = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "BlockNegativeStock" Then GBlockNegativeStock = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "AutoWSBatch" Then GAutoWSBatch = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "SalesUnit" Then GSalesUnit = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "LockCostCenter" Then GLockCostCenter = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "SecondDisplay" Then GSecondDisplay = CBool(r("KeyValue").ToString)

                If r("KeyName").ToString = "Rupees" Then GRupees = r("KeyValue").ToString
                If r("KeyName").ToString = "Paise" Then GPaise = r("KeyValue").ToString
                If r("KeyName").ToString = "PoleDisplay" Then GPoleDisplay = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "PoleDisplayPort" Then GPoleDisplayPort = r("KeyValue").ToString

                If r("KeyName").ToString = "WeightPrefix" Then GWeightPrefix = r("KeyValue").ToString
                If r("KeyName").ToString = "PcsPrefix" Then GPcsPrefix = r("KeyValue").ToString
                If r("KeyName").ToString = "WSPrefix" Then GQRPrefix = r("KeyValue").ToString
                If r("KeyName").ToString = "WSBarcodeLength" Then GWSBarcodeLength = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "WSBatchLength" Then GWSBatchLength = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "WSPrefixLength" Then GWSPrefixLength = CInt(r("KeyValue").ToString)
                If r("KeyName").ToString = "Scheme" Then GScheme = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "FTPUrl" Then GFTPUrl = r("KeyValue").ToString
                If r("KeyName").ToString = "FTPUser" Then GFTPUser = r("KeyValue").ToString
                If r("KeyName").ToString = "FTPPassword" Then GFTPPassword = r("KeyValue").ToString

                If r("KeyName").ToString = "EComAutoSync" Then GEComAutoSync = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "EComSyncInterval" Then GEComSyncInterval = CInt(r("KeyValue").ToString)

                If r("KeyName").ToString = "TSLive" Then GTSLive = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "TSLUserName" Then GTSLUserName = r("KeyValue").ToString
                If r("KeyName").ToString = "TSLPassword" Then GTSLPassword = r("KeyValue").ToString
                If r("KeyName").ToString = "TSLAutoSync" Then GTSLAutoSync = CBool(r("KeyValue").ToString)
                If r("KeyName").ToString = "TSLServerName" Then GTSLServerName = r("KeyValue").ToString
            Next

            ' Builds standard numeric format strings from the rounding settings. With
            ' CurrencyRound 2 the format is "F2", so 12.5 displays as "12.50". If the settings
            ' loop failed earlier, these lines are not reached and the formats keep their previous
            ' values.
            FixCFormat = "F" & GCurrencyRound
            FixBFormat = "F" & GBillAmountRound
            FixQFormat = "F" & GQtyRound
            FixPFormat = "F" & GPriceRound

            If UserName = "dealer" Then frmMain.TestToolStripMenuItem.Visible = True

            Try
                ' Uses UserName as returned by the user query above, not the typed text. When that
                ' query found no row, the previous value is used.
                Dim StrQuery As String = "SELECT [CostCenterIds] FROM [tblUser] WHERE [UserName]='" & UserName.Replace("'", "''") & "'"
                ' Failures here are swallowed, so a missing CostCenterIds column just leaves
                ' GCostCenterIds unchanged.
                ds = obj.ExcuteSelectQuery(StrQuery, True)
                For Each r As DataRow In ds.Tables(0).Rows
                    GCostCenterIds = r("CostCenterIds").ToString
                Next
            Catch ex As Exception

            End Try

            Try
                ' Failures here are also swallowed, so the four company and registration globals
                ' keep their previous values when the columns are absent or a value does not
                ' convert.
                Dim myDt1 As DataTable = obj.GetDataTable("SELECT [EOFCompanyCode],[EOFCompany],[RegExpiry],[RegExpiryDate] FROM [tblCompanyMaster]", True)
                For Each r As DataRow In myDt1.Rows
                    EOFCompanyCode = r("EOFCompanyCode").ToString
                    EOFCompany = CBool(r("EOFCompany").ToString)
                    RegExpiry = CBool(r("RegExpiry").ToString)
                    RegExpiryDate = CDate(r("RegExpiryDate").ToString)
                Next
            Catch ex As Exception

            End Try

            ' Applies only on a client install whose company is flagged EOFCompany. The resources
            ' folder of EOFCompanyCode is copied to a folder named for the current company, but
            ' only when the source exists and the destination does not. An existing destination
            ' folder is therefore never overwritten.
            If ServerModel.ToUpper = "CLIENT" And EOFCompany = True Then
                Dim FP As String = Application.StartupPath & "\Resources\" & GCompanyCode
                Dim EP As String = Application.StartupPath & "\Resources\" & EOFCompanyCode
                If Directory.Exists(EP) Then
                    If Not Directory.Exists(FP) Then
                        My.Computer.FileSystem.CopyDirectory(EP, FP)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the selected company's database, named "TPV" plus its code, reports an
    ''' active user with this name and password. It returns False without querying when no company
    ''' is selected.
    ''' </summary>
    Public Function LoginCheck() As Boolean
        If cboCompany.SelectedItem Is Nothing Then Return False
        Dim CC As String = CType(cboCompany.SelectedItem, ValueDescriptionPair).Value
        ' The local obj shadows the form field, so this check leaves the shared connection
        ' untouched.
        Dim obj As New clsdbConnect("TPV" & CC)
        Dim bcheck As Boolean = obj.isExist("SELECT [UserID] FROM [tblUser] WHERE [UserName]='" & txtUserName.Text.Replace("'", "''") & "' AND [Password]='" & txtPassword.Text.Replace("'", "''") & "' AND [Active]='True'")

        Return bcheck
    End Function

    Public Sub SaveWindow()
        ' Values are written under the "Login" section and read back by SetWindow on the next
        ' start.
        SetRegValue("Login", "Company", cboCompany.Text)
        SetRegValue("Login", "UserID", txtUserName.Text)
        If chkSavePasword.Checked = True Then
            SetRegValue("Login", "Password", txtPassword.Text)
        Else
            ' An empty string is written when the box is unchecked. A password saved on an earlier
            ' login is therefore overwritten rather than kept.
            SetRegValue("Login", "Password", "")
        End If
        SetRegValue("Login", "Save", chkSavePasword.Checked)
    End Sub

    ''' <summary>
    ''' Fills the login fields. The first company is selected as a default, then each non-empty
    ''' registry value overrides its field. Branding from files next to the executable is applied
    ''' last.
    ''' </summary>
    Public Sub SetWindow()
        If cboCompany.Items.Count > 0 Then cboCompany.SelectedIndex = 0
        dtpLoginDate.Value = Now

        Dim Company As String = GetRegValue("Login", "Company")
        Dim UserID As String = GetRegValue("Login", "UserID")
        Dim Password As String = GetRegValue("Login", "Password")
        Dim bSaved As String = GetRegValue("Login", "Save")

        ' The saved company is matched by its display text, so it depends on the display format
        ' built in frmLogin_Load or CompanyLocked.
        If Company <> "" And cboCompany.Items.Count > 0 Then cboCompany.Text = Company
        If UserID <> "" Then txtUserName.Text = UserID
        If Password <> "" Then txtPassword.Text = Password

        ' Only the exact strings "True" or "False" change the check box; any other stored text
        ' leaves it as it was.
        If bSaved <> "" Then
            If bSaved = "True" Then chkSavePasword.Checked = True
            If bSaved = "False" Then chkSavePasword.Checked = False
        End If

        Try
            Dim FP1 As String = Application.StartupPath & "\Brand.txt"
            If File.Exists(FP1) Then
                Dim contents() As String = File.ReadAllLines(FP1)
                For Each line As String In contents
                    ' Lines are split on every colon and only the first two parts are used. The
                    ' key is compared in upper case, so "pname:My Shop" sets the label to "My
                    ' Shop" and PNAME to "MY SHOP". A value that contains a colon is cut off at
                    ' it. A PNAME line with no colon throws, and the empty Catch then also skips
                    ' the icon step.
                    Dim Lin() As String = line.Split(CType(":", Char))
                    If Lin(0).ToString().ToUpper = "PNAME" Then lblPName.Text = Lin(1).ToString : PNAME = lblPName.Text.ToUpper
                Next
            End If
            ' A file named icon.ico beside the executable replaces the form icon when present.
            FP1 = Application.StartupPath & "\icon.ico"
            If File.Exists(FP1) Then
                Me.Icon = New Drawing.Icon(FP1)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.KeyDown, txtPassword.KeyDown, cboCompany.KeyDown, dtpLoginDate.KeyDown, chkSavePasword.KeyDown
        ' All five input controls send their key presses to SetFocus with the same event
        ' arguments.
        SetFocus(e)
    End Sub

    ''' <summary>
    ''' Reloads the company list without the Lock filter or the ordering used at load, and shows
    ''' items as "Name (CODE)". Selecting index 0 throws when the list is empty, and the Catch
    ''' reports that in a message box.
    ''' </summary>
    Public Sub CompanyLocked()
        Try
            obj = New clsdbConnect("TPVSETUP")
            Dim ds As DataSet = obj.ExcuteSelectQuery("SELECT [CompanyCode],[CompanyName] FROM [tblCompany] WHERE [ClientID]='" & ClientID & "' OR [ClientID]='00000000000'", False)
            cboCompany.Items.Clear()
            For Each r In ds.Tables(0).Rows
                cboCompany.Items.Add(New ValueDescriptionPair(r.Item("CompanyCode").ToString(), r.Item("CompanyName").ToString & " (" & r.Item("CompanyCode").ToString & ")"))
            Next
            cboCompany.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+U is the only key combination handled here, and it reloads the list through
        ' CompanyLocked.
        If e.Control And e.KeyCode = Keys.U Then CompanyLocked()
    End Sub

End Class
