Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Compression
Imports System.Text

''' <summary>
''' The program's shared state: session, company, licence and settings globals (filled at login by
''' frmLogin.FixSettings), the item/ledger caches, the shared data objects, and the helpers the
''' forms call: permissions, combo filling, registry and tblSettings values, print schemes, the
''' pole display, schema upgrade and the live / e-commerce sync.
''' </summary>
Module mdlMain
    ' Session, company and licence.
    Public ClientID, DataSource, ServerModel, Role, UserName, DisplayName, Password, UserGroup, DataBaseName, PNAME, LicenseKey As String
    Public GCompanyCode, GCompanyName, GCompanyAddress, GCompanyGSTIN, GCompanyState, GCountry, GCostCenter, GCostCenterIds, GCounterName, EOFCompanyCode As String
    Public UserID, UserGroupId, Theme, GCounterID As Integer
    Public FyStartDate, FyEndDate, LoginDate, RegExpiryDate As Date
    Public ClientLicense, IsRegistered, RegExpiry, EOFCompany As Boolean

    ' Settings (tblSettings) and the number formats built from the rounding settings.
    Public FixCFormat, FixPFormat, FixQFormat, FixBFormat As String
    Public GCurrencyRound, GPriceRound, GQtyRound, GBillAmountRound, GWSBarcodeLength, GWSBatchLength, GWSPrefixLength, GEComSyncInterval As Integer
    Public GVATPer As Double
    Public GBarCodeENC, GPcsPrefix, GQRPrefix, GWeightPrefix, GAutoBackupPath, GFTPUrl, GFTPUser, GFTPPassword, GMailAddress, GMailPassword As String
    Public GPaise, GRupees, GPoleDisplayPort, GPrefixBatch, GTSLServerName, GTSLUserName, GTSLPassword As String
    Public AdvancedSearch, BarCode, MultiBatchRate, BillWise, GCustomerRate, GExpiry, GJobCard, GLabelPrinting, GLoyaltyCard, GNoteProcessing, GOrderProcessing As Boolean
    Public GPoleDisplay, GPriceList, GPrintMNFBarcode, GSalesUnit, GTSLive, GAllowZeroBill, GAutoBackup, GAutoRoundoff, GAutoWSBatch, GBlockNegativeStock As Boolean
    Public GCashDesk, GCounter, GCreditManager, GDisableCashDiscount, GDiscountPermission, GEComAutoSync, GFree, GGroupItem, GHidePRate, GIncludeExpense As Boolean
    Public GInvoiceDiscount, GItemDescription, GItemDiscount, GLockCostCenter, GLockDate, GLockMixedMode, GLockSaleRate, GLooseItem, GOffer, GPacking As Boolean
    Public GPayroll, GPriceRangeLimit, GPrintMessage, GROLReminder, GScheme, GSecondDisplay, GSerialNo, GShowPRate, GSize, GSummarizeInvoice, GTSLAutoSync, GUpdateItemRate As Boolean

    ' Shared data objects: clsdbConnect's members are Shared, so SQL needs no instance.
    Public SQL As clsdbConnect
    Public SQLReg As New clsRegConnect
    Public cn As SqlConnection
    Public Trans As SqlTransaction

    ' Item and ledger caches, filled by frmMain.LoadItem / LoadLedger and kept in step by the
    ' IMRows* / LMRows* procedures.
    Public dtIM, dtLM As DataTable
    Public dictIM As New Dictionary(Of String, String)
    Public acsItem As New AutoCompleteStringCollection
    Public acsLM As New AutoCompleteStringCollection
    Public lstITEM As New List(Of KeyValuePair(Of String, String))
    Public lstCUST As New List(Of KeyValuePair(Of String, String))
    Public lstSUPP As New List(Of KeyValuePair(Of String, String))

    ''' <summary>Registry values of the program (GetSetting / SaveSetting) live under this name.</summary>
    Private Const AppName As String = "TPV"

    ''' <summary>A combo item: Description is shown, Value is the id.</summary>
    Public Class ValueDescriptionPair
        Public Property Value As Object
        Public Property Description As String

        Public Sub New(Value As Object, Description As String)
            Me.Value = Value
            Me.Description = Description
        End Sub

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>A voucher combo item: the voucher id and number behind the shown text.</summary>
    Public Class ListItem3
        Public Property VchId As Integer
        Public Property VchNo As String
        Private ReadOnly Text As String

        Public Sub New(VchId As Integer, Text As String, VchNo As String)
            Me.VchId = VchId
            Me.Text = Text
            Me.VchNo = VchNo
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>A voucher-type combo item showing VchType.</summary>
    Public Class VTListItem
        Public Property VchTypeId As Integer
        Public Property VchType As String
        Public Property ParentVoucher As String

        Public Sub New(VchTypeId As Integer, VchType As String, ParentVoucher As String)
            Me.VchTypeId = VchTypeId
            Me.VchType = VchType
            Me.ParentVoucher = ParentVoucher
        End Sub

        Public Overrides Function ToString() As String
            Return VchType
        End Function
    End Class

    ''' <summary>
    ''' Whether the logged-in user's group has the right Action (0 view, 1 add, 2 edit, 3 delete,
    ''' 4 cancel, 5 print) on ModuleName (a voucher type, form name, number or PermissionType value).
    ''' The admin group (1) has every right; any other group has the rights of its rows in
    ''' tblUserPermissions. A refusal is told to the user, as the callers just leave.
    ''' </summary>
    Public Function CheckPermission(ModuleName As Object, Action As Integer) As Boolean
        If UserGroupId = 1 Then Return True
        Dim Granted As Boolean
        Try
            Granted = CInt(clsdbConnect.Command(cn, "SELECT COUNT(*) FROM [tblUserPermissions] WHERE [UserGroupId]=@p0 AND [ModuleName]=@p1 AND [Permission]=@p2",
                                                UserGroupId, ModuleName.ToString, Action).ExecuteScalar()) > 0
        Catch ex As Exception
        End Try
        If Not Granted Then MsgBox("You have no permission for this action", MsgBoxStyle.Information)
        Return Granted
    End Function

    ''' <summary>
    ''' Fills a ComboBox (WinForms or a FlexCell grid combo) with one ValueDescriptionPair per row of
    ''' a (id, text) query, selecting the first when SelectFirst; a TextBox gets the query's values
    ''' as its auto-complete list.
    ''' </summary>
    Public Sub FillItemData(Ctrl As Object, Sql As String, SelectFirst As Boolean)
        Dim dt As DataTable = clsdbConnect.GetDataTable(Sql)
        If TypeOf Ctrl Is TextBox Then
            Dim src As AutoCompleteStringCollection = DirectCast(Ctrl, TextBox).AutoCompleteCustomSource
            src.Clear()
            For Each r As DataRow In dt.Rows
                src.Add(r(0).ToString)
            Next
            Exit Sub
        End If
        Ctrl.Items.Clear()
        For Each r As DataRow In dt.Rows
            Ctrl.Items.Add(New ValueDescriptionPair(r(0), r(1).ToString))
        Next
        If SelectFirst And Ctrl.Items.Count > 0 Then Ctrl.SelectedIndex = 0
    End Sub

    ''' <summary>Adds one item to a combo of another form (after its master was created there).</summary>
    Public Sub AddItemData(Ctrl As Object, ID As Integer, Text As String)
        Ctrl.Items.Add(New ValueDescriptionPair(ID, Text))
    End Sub

    ''' <summary>Enter in a field moves on to the next one of its window, as Tab does.</summary>
    Public Sub SetFocus(e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        For Each f As Form In Application.OpenForms
            If f.ContainsFocus And Not f.IsMdiContainer Then f.SelectNextControl(f.ActiveControl, True, True, True, True) : Exit Sub
        Next
    End Sub

    Public Function GetRegValue(Section As String, Key As String) As String
        Return GetSetting(AppName, Section, Key, "")
    End Function

    Public Sub SetRegValue(Section As String, Key As String, Value As String)
        SaveSetting(AppName, Section, Key, Value)
    End Sub

    ''' <summary>The KeyValue of a tblSettings key of the company; "" when it has none.</summary>
    Public Function GetSettings(Key As String) As String
        Try
            Dim v As Object = clsdbConnect.Command(cn, "SELECT [KeyValue] FROM [tblSettings] WHERE [KeyName]=@p0", Key).ExecuteScalar()
            If v IsNot Nothing AndAlso Not IsDBNull(v) Then Return v.ToString
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>Stores a tblSettings key of the company (Booleans as True/False), adding the row when missing.</summary>
    Public Sub SetSettings(Key As String, Value As String)
        If clsdbConnect.Command(cn, "UPDATE [tblSettings] SET [KeyValue]=@p1 WHERE [KeyName]=@p0", Key, Value).ExecuteNonQuery() = 0 Then
            clsdbConnect.Command(cn, "INSERT INTO [tblSettings] ([ID],[KeyName],[KeyValue],[SystemName]) VALUES (@p0,@p1,@p2,@p3)",
                                 clsdbConnect.GetMaxID("[ID]", "[tblSettings]"), Key, Value, GetSystemName()).ExecuteNonQuery()
        End If
    End Sub

    Public Function GetSystemName() As String
        Return Environment.MachineName
    End Function

    ''' <summary>The compressed template stored for a voucher type and scheme (Byte()), or Nothing.</summary>
    Public Function GetPrintScheme(VchType As String, Scheme As String) As Object
        Try
            Dim v As Object = clsdbConnect.Command(cn, "SELECT [Template] FROM [tblPrintScheme] WHERE [VchType]=@p0 AND [Scheme]=@p1", VchType, Scheme).ExecuteScalar()
            If v IsNot Nothing AndAlso Not IsDBNull(v) Then Return v
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>GZip of the text in the given encoding (the form print templates are stored in).</summary>
    Public Function CompressString(Text As String, Enc As Encoding) As Byte()
        Using ms As New MemoryStream
            Using gz As New GZipStream(ms, CompressionMode.Compress)
                Dim b As Byte() = Enc.GetBytes(Text)
                gz.Write(b, 0, b.Length)
            End Using
            Return ms.ToArray
        End Using
    End Function

    Public Function DecompressString(Data As MemoryStream, Enc As Encoding) As String
        Using gz As New GZipStream(Data, CompressionMode.Decompress), sr As New StreamReader(gz, Enc)
            Return sr.ReadToEnd
        End Using
    End Function

    ' Item cache: dtIM holds [ItemID],[ItemCode],[ItemName],[Active] of active items.
    Public Sub IMRowsAdd(ItemID As Integer, ItemCode As String, ItemName As String, PRate As Double, SRate As Double, Qty As Double, Rack As String)
        If dtIM IsNot Nothing Then dtIM.Rows.Add(ItemID, ItemCode, ItemName, "True")
        acsItem.Add(ItemName)
        dictIM(ItemID.ToString) = ItemCode
        lstITEM.Add(New KeyValuePair(Of String, String)(ItemID.ToString, ItemCode))
    End Sub

    Public Sub IMRowsUpdate(ItemID As Integer, ItemCode As String, ItemName As String, PRate As Double, SRate As Double, Qty As Double, Rack As String)
        IMRowsRemove(ItemID)
        IMRowsAdd(ItemID, ItemCode, ItemName, PRate, SRate, Qty, Rack)
    End Sub

    Public Sub IMRowsRemove(ItemID As Integer)
        If dtIM IsNot Nothing Then
            For Each r As DataRow In dtIM.Select("[ItemID]=" & ItemID)
                acsItem.Remove(r("ItemName").ToString)
                dtIM.Rows.Remove(r)
            Next
        End If
        dictIM.Remove(ItemID.ToString)
        lstITEM.RemoveAll(Function(p) p.Key = ItemID.ToString)
    End Sub

    ' Ledger cache: dtLM holds [LedgerID],[LedgerName],[AliasName],[AccountGroupID],[AccountGroup],[CS]
    ' of active ledgers; the party forms keep the code in LedgerName and the name in AliasName.
    Public Sub LMRowsAdd(LedgerID As Integer, LedgerCode As String, LedgerName As String, AccountGroupID As Integer, AccountGroup As String, CS As Boolean)
        If dtLM IsNot Nothing Then dtLM.Rows.Add(LedgerID, LedgerCode, LedgerName, AccountGroupID, AccountGroup, CS.ToString)
        acsLM.Add(LedgerName)
        Dim p As New KeyValuePair(Of String, String)(LedgerID.ToString, LedgerCode)
        If AccountGroup = "CUSTOMER" Or CS Then lstCUST.Add(p)
        If AccountGroup = "SUPPLIER" Or CS Then lstSUPP.Add(p)
    End Sub

    Public Sub LMRowsUpdate(LedgerID As Integer, LedgerCode As String, LedgerName As String, AccountGroupID As Integer, AccountGroup As String, CS As Boolean)
        LMRowsRemove(LedgerID)
        LMRowsAdd(LedgerID, LedgerCode, LedgerName, AccountGroupID, AccountGroup, CS)
    End Sub

    Public Sub LMRowsRemove(LedgerID As Integer)
        If dtLM IsNot Nothing Then
            For Each r As DataRow In dtLM.Select("[LedgerID]=" & LedgerID)
                acsLM.Remove(r("AliasName").ToString)
                dtLM.Rows.Remove(r)
            Next
        End If
        lstCUST.RemoveAll(Function(p) p.Key = LedgerID.ToString)
        lstSUPP.RemoveAll(Function(p) p.Key = LedgerID.ToString)
    End Sub

    ''' <summary>
    ''' The amount in words with the currency names of the settings Rupees and Paise, e.g.
    ''' "Dirham One Hundred Twenty and Fils Fifty Only"; the fraction has GCurrencyRound digits.
    ''' </summary>
    Public Function InWords(Amount As String) As String
        Dim Digits As Integer = If(GCurrencyRound > 0, GCurrencyRound, 2)
        Dim Value As Decimal = Math.Round(Math.Abs(CDec(Val(Amount))), Digits, MidpointRounding.AwayFromZero)
        Dim Whole As Long = CLng(Math.Truncate(Value))
        Dim Fraction As Long = CLng((Value - Whole) * CDec(10 ^ Digits))
        Dim s As String = GRupees & " " & Words(Whole)
        If Fraction > 0 Then s &= " and " & GPaise & " " & Words(Fraction)
        Return s.Trim & " Only"
    End Function

    Private Function Words(n As Long) As String
        Dim Ones() As String = {"Zero", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Eleven", "Twelve",
                                "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
        Dim Tens() As String = {"", "", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}
        If n < 20 Then Return Ones(n)
        If n < 100 Then Return Tens(n \ 10) & If(n Mod 10 > 0, " " & Ones(n Mod 10), "")
        For Each u In {New With {.Size = 1000000000L, .Name = "Billion"}, New With {.Size = 1000000L, .Name = "Million"},
                       New With {.Size = 1000L, .Name = "Thousand"}, New With {.Size = 100L, .Name = "Hundred"}}
            If n >= u.Size Then Return Words(n \ u.Size) & " " & u.Name & If(n Mod u.Size > 0, " " & Words(n Mod u.Size), "")
        Next
        Return ""
    End Function

    ''' <summary>Kuwaiti cash rounding: the amount to the nearest multiple of Unit (e.g. 0.005 KD), halves up.</summary>
    Public Function RoundKuwaitCashAmount(Amount As Decimal, Unit As Decimal) As Decimal
        Return Math.Round(Amount / Unit, 0, MidpointRounding.AwayFromZero) * Unit
    End Function

    ''' <summary>Shows the text (two 20-character lines) on the customer pole display at GPoleDisplayPort.</summary>
    Public Sub PoleDisplay(Text As String)
        Try
            Using Port As New Ports.SerialPort(GPoleDisplayPort, 9600)
                Port.Open()
                Port.Write(Chr(12) & Text)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Brings a company database ("" = the logged-in one) up to the schema the program expects:
    ''' the tables the data classes keep their log, print schemes and permissions in, and the
    ''' columns later versions read (company year end and licence expiry, user cost centres). What
    ''' is there already fails to be added and stays as it is. Manual (from the settings window)
    ''' reports the end; the login and new-company calls are silent.
    ''' </summary>
    Public Sub UpdateDB(Manual As Boolean, DBName As String, AtLogin As Boolean)
        If DBName = "" Then DBName = DataBaseName
        Dim T As String = "[" & DBName.Replace("]", "]]") & "].[dbo]."
        Dim Server As New clsServerConnect
        For Each Sql As String In {
            "CREATE TABLE " & T & "[tblLog] ([LogId] int IDENTITY(1,1), [LogDate] datetime, [UserName] nvarchar(50), [Action] nvarchar(50), [Description] nvarchar(max))",
            "CREATE TABLE " & T & "[tblPrintScheme] ([VchType] nvarchar(50), [Scheme] nvarchar(50), [Template] varbinary(max))",
            "CREATE TABLE " & T & "[tblUserPermissions] ([UserGroupId] int, [ModuleName] nvarchar(100), [Permission] int)",
            "ALTER TABLE " & T & "[tblCompanyMaster] ADD [ClientID] varchar(20) NULL",
            "ALTER TABLE " & T & "[tblCompanyMaster] ADD [EOFCompany] bit NULL",
            "ALTER TABLE " & T & "[tblCompanyMaster] ADD [EOFCompanyCode] nvarchar(50) NULL",
            "ALTER TABLE " & T & "[tblCompanyMaster] ADD [RegExpiry] bit NULL",
            "ALTER TABLE " & T & "[tblCompanyMaster] ADD [RegExpiryDate] datetime NULL",
            "ALTER TABLE " & T & "[tblUser] ADD [CostCenterIds] nvarchar(max) NULL"}
            Server.ExecuteQuery(Sql)
        Next
        Server.CloseConnection()
        If Manual Then MsgBox("Database updated", MsgBoxStyle.Information)
    End Sub

    ''' <summary>Pushes the unsynced sales and stock to the live server (frmTSLive.Sync, off the UI thread).</summary>
    Public Sub TSLAutoSync()
        Using f As New frmTSLive
            f.Sync()
        End Using
    End Sub

    ''' <summary>After the company's data was cleared, removes what the live server holds for the TSL user.</summary>
    Public Sub TSLAutoSyncClear()
        Using Live As New SqlConnection(clsdbConnect.ConnectionString(GTSLServerName, "VATLive", GTSLUserName, GTSLPassword))
            Dim ID As Object = clsdbConnect.Command(Live, "SELECT [UserId] FROM [tblUser] WHERE [UserName]=@p0 AND [Password]=@p1 AND [Active]='True'", GTSLUserName, GTSLPassword).ExecuteScalar()
            If ID Is Nothing Then Exit Sub
            clsdbConnect.Command(Live, "DELETE FROM [tblSales] WHERE [UserId]=@p0" & vbCrLf & "DELETE FROM [tblSalesItem] WHERE [UserID]=@p0" & vbCrLf &
                                 "DELETE FROM [tblStock] WHERE [UserId]=@p0", ID).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Sends the items ticked (Cart) in frmECommerce's grid, with their rates and stock, as
    ''' products.json to the folder of the settings FTPUrl / FTPUser / FTPPassword.
    ''' </summary>
    Public Sub EComSync()
        Try
            Dim Items As New List(Of frmECommerce.userdetails)
            With frmECommerce.grd
                For r As Integer = 1 To .Rows - 2
                    If .Cell(r, frmECommerce.Car).Text <> "1" And .Cell(r, frmECommerce.Car).Text <> "True" Then Continue For
                    Dim dt As New DataTable
                    dt.Load(clsdbConnect.Command(cn, "SELECT [ItemID],[MRP],[SRate],(SELECT SUM([Qty]) FROM [tblStock] WHERE [ItemID]=@p0) AS [Qty] FROM [tblItemMaster] WHERE [ItemID]=@p0",
                                                 CInt(Val(.Cell(r, frmECommerce.IId).Text))).ExecuteReader())
                    For Each dr As DataRow In dt.Rows
                        Items.Add(New frmECommerce.userdetails With {.id = dr("ItemID"), .regular_price = dr("MRP").ToString, .sale_price = dr("SRate").ToString, .stock_quantity = Val(dr("Qty").ToString)})
                    Next
                Next
            End With
            Dim Request As Net.FtpWebRequest = Net.WebRequest.Create(GFTPUrl.TrimEnd("/"c) & "/products.json")
            Request.Method = Net.WebRequestMethods.Ftp.UploadFile
            Request.Credentials = New Net.NetworkCredential(GFTPUser, GFTPPassword)
            Dim Data As Byte() = Encoding.UTF8.GetBytes(Newtonsoft.Json.JsonConvert.SerializeObject(Items))
            Using s As Stream = Request.GetRequestStream()
                s.Write(Data, 0, Data.Length)
            End Using
            Request.GetResponse().Close()
            MsgBox("Sync Completed")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Module
